' Sends changes for a purchase-order line and for a customer shipping address to SQL Server, each
' through one stored procedure, and hands that procedure's RETURN code back to the caller. Both
' functions take the same path: build a fresh SqlConnection from the given string, open it, load a
' SqlCommand of type StoredProcedure with one typed SqlParameter per argument plus a ReturnValue
' parameter, run ExecuteNonQuery, read the code, then dispose the command and close the connection
' in a Finally block. Each call uses only local variables and owns its own connection and command,
' so nothing is carried between calls and no call order is required.
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Returns the code set by the RETURN statement of dbo.gestion_ActualizaPedidoComprasL; SQL
    ''' Server gives 0 when a procedure ends without an explicit RETURN. The caller receives a value
    ''' only when opening and execution both succeed, because any failure leaves as an exception, so
    ''' no return code stands for "not run".
    ''' </summary>
    Public Function ActualizaPedidoCompras2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, _
    ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Pverde As Integer, ByVal Iva As Integer, ByVal Almacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, _
    ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Talla As Integer, ByVal Color As Integer, ByVal Modelo As Integer, ByVal Acabado As Integer, ByVal Placa As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Partida As Integer, ByVal Incidencia As Integer, ByVal Peso As Double, ByVal Embalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Articulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Usuario As Integer, _
    ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, _
    ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer, ByVal seriefactura As String, ByVal numerofactura As Integer) As Integer
        'Crear nueva conexión.
        Dim sqlconexion As New SqlConnection(CadenaConexion)
        ' Retorno starts at 0 but is only returned after being assigned from the executed command,
        ' since any exception skips the Return statement.
        Dim Retorno As Integer
        'Abrir conexión
        Try
            ' A SqlConnection built on the line above is always Closed, so this test passes and
            ' Open runs on every call.
            If sqlconexion.State <> ConnectionState.Open Then
                sqlconexion.Open()
            End If
        Catch ex As SqlException
            ' A failed Open is shown to the user and then passed on to the caller.
            MessageBox.Show(ex.Message)
            ' Throw with no argument keeps the original stack trace, and the command below is
            ' never built when opening fails.
            Throw
        End Try
        'Crear elementos de la orden de Sql llamada sqlcomando
        Dim SqlComando As New SqlCommand
        SqlComando.Connection = sqlconexion
        ' The dbo prefix makes the procedure name resolve the same way whatever the login's
        ' default schema is.
        SqlComando.CommandText = "dbo.gestion_ActualizaPedidoComprasL"
        ' With StoredProcedure, SqlClient binds each parameter to the procedure by its @name, so
        ' the order of the Add calls below and the unordered Par numbers need not follow the
        ' procedure's declaration; changing a name string, however, breaks the binding.
        SqlComando.CommandType = CommandType.StoredProcedure
        'Pasar parámetros
        Dim Par1 As New SqlParameter("@Ejercicio", SqlDbType.Int)
        Par1.Value = Ejercicio
        SqlComando.Parameters.Add(Par1)

        Dim Par13 As New SqlParameter("@Idcentro", SqlDbType.Int)
        Par13.Value = Centro
        SqlComando.Parameters.Add(Par13)

        ' No Size is given, so SqlClient infers the Char length from the value itself; a
        ' one-letter series is sent as a single character.
        Dim Par18 As New SqlParameter("@Serie", SqlDbType.Char)
        Par18.Value = Serie
        SqlComando.Parameters.Add(Par18)

        ' Numero is an Integer but goes out as Decimal; every Integer converts exactly, so 1234
        ' arrives as 1234. The other Decimal parameters built from Integers below behave the same
        ' way.
        Dim Par26 As New SqlParameter("@Numero", SqlDbType.Decimal)
        Par26.Value = Numero
        SqlComando.Parameters.Add(Par26)

        Dim Par29 As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        Par29.Value = Cliente
        SqlComando.Parameters.Add(Par29)

        Dim Par34 As New SqlParameter("@Nli", SqlDbType.Int)
        Par34.Value = Nli
        SqlComando.Parameters.Add(Par34)

        Dim Par39 As New SqlParameter("@Idarticulo", SqlDbType.NVarChar)
        Par39.Value = Articulo
        SqlComando.Parameters.Add(Par39)

        Dim Par40 As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        Par40.Value = Descripcion
        SqlComando.Parameters.Add(Par40)

        ' Double values go out as Float, SQL Server's 8-byte floating type, so quantities, prices
        ' and discounts pass through without conversion loss.
        Dim Par41 As New SqlParameter("@Cantidad", SqlDbType.Float)
        Par41.Value = Cantidad
        SqlComando.Parameters.Add(Par41)

        Dim Par2 As New SqlParameter("@Precio", SqlDbType.Float)
        Par2.Value = Precio
        SqlComando.Parameters.Add(Par2)

        Dim Par3 As New SqlParameter("@Dto", SqlDbType.Float)
        Par3.Value = Dto
        SqlComando.Parameters.Add(Par3)

        Dim Par4 As New SqlParameter("@Dtolinea", SqlDbType.Float)
        Par4.Value = Dtolinea
        SqlComando.Parameters.Add(Par4)

        Dim Par5 As New SqlParameter("@Comision1", SqlDbType.Float)
        Par5.Value = Comision1
        SqlComando.Parameters.Add(Par5)

        Dim Par6 As New SqlParameter("@Comision2", SqlDbType.Float)
        Par6.Value = Comision2
        SqlComando.Parameters.Add(Par6)

        Dim Par7 As New SqlParameter("@Idpverde", SqlDbType.Int)
        Par7.Value = Pverde
        SqlComando.Parameters.Add(Par7)

        Dim Par8 As New SqlParameter("@Iva", SqlDbType.Int)
        Par8.Value = Iva
        SqlComando.Parameters.Add(Par8)

        Dim Par9 As New SqlParameter("@Idalmacen", SqlDbType.Int)
        Par9.Value = Almacen
        SqlComando.Parameters.Add(Par9)

        Dim Par10 As New SqlParameter("@Dtokilo", SqlDbType.Float)
        Par10.Value = Dtokilo
        SqlComando.Parameters.Add(Par10)

        ' Money holds only four decimal places, so digits beyond the fourth, such as the final 7
        ' in 12.34567, do not reach the procedure intact; the two Comisioneuros parameters below
        ' are converted the same way.
        Dim Par11 As New SqlParameter("@Dtoeuros", SqlDbType.Money)
        Par11.Value = Dtoeuros
        SqlComando.Parameters.Add(Par11)

        Dim Par14 As New SqlParameter("@Comisioneuros1", SqlDbType.Money)
        Par14.Value = Comisioneuros1
        SqlComando.Parameters.Add(Par14)

        Dim Par15 As New SqlParameter("@Comisioneuros2", SqlDbType.Money)
        Par15.Value = Comisioneuros2
        SqlComando.Parameters.Add(Par15)

        Dim Par17 As New SqlParameter("@Canservida", SqlDbType.Float)
        Par17.Value = Canservida
        SqlComando.Parameters.Add(Par17)

        ' A Boolean sent as Bit arrives as 1 for True and 0 for False; Fijo and Marco further down
        ' follow the same mapping.
        Dim Par19 As New SqlParameter("@Lineacompleta", SqlDbType.Bit)
        Par19.Value = Lineacompleta
        SqlComando.Parameters.Add(Par19)

        ' Cajas is an Integer carried as Decimal, converted exactly as Numero is.
        Dim Par20 As New SqlParameter("@Cajas", SqlDbType.Decimal)
        Par20.Value = Cajas
        SqlComando.Parameters.Add(Par20)

        Dim Par21 As New SqlParameter("@Largo", SqlDbType.Float)
        Par21.Value = Largo
        SqlComando.Parameters.Add(Par21)

        Dim Par22 As New SqlParameter("@Ancho", SqlDbType.Float)
        Par22.Value = Ancho
        SqlComando.Parameters.Add(Par22)

        Dim Par23 As New SqlParameter("@Alto", SqlDbType.Float)
        Par23.Value = Alto
        SqlComando.Parameters.Add(Par23)

        Dim Par24 As New SqlParameter("@Nserie", SqlDbType.Char)
        Par24.Value = Nserie
        SqlComando.Parameters.Add(Par24)

        Dim Par25 As New SqlParameter("@Idtalla", SqlDbType.Int)
        Par25.Value = Talla
        SqlComando.Parameters.Add(Par25)

        Dim Par27 As New SqlParameter("@Idcolor", SqlDbType.Int)
        Par27.Value = Color
        SqlComando.Parameters.Add(Par27)

        Dim Par28 As New SqlParameter("@Idmodelo", SqlDbType.Int)
        Par28.Value = Modelo
        SqlComando.Parameters.Add(Par28)

        Dim Par30 As New SqlParameter("@Idacabado", SqlDbType.Int)
        Par30.Value = Acabado
        SqlComando.Parameters.Add(Par30)

        Dim Par31 As New SqlParameter("@Idplaca", SqlDbType.Int)
        Par31.Value = Placa
        SqlComando.Parameters.Add(Par31)

        Dim Par32 As New SqlParameter("@Suplemento", SqlDbType.Float)
        Par32.Value = Suplemento
        SqlComando.Parameters.Add(Par32)

        Dim Par33 As New SqlParameter("@Tipo", SqlDbType.Int)
        Par33.Value = Tipo
        SqlComando.Parameters.Add(Par33)

        Dim Par35 As New SqlParameter("@Cantidadb", SqlDbType.Float)
        Par35.Value = Cantidadb
        SqlComando.Parameters.Add(Par35)

        Dim Par36 As New SqlParameter("@Idpartida", SqlDbType.Int)
        Par36.Value = Partida
        SqlComando.Parameters.Add(Par36)

        Dim Par16 As New SqlParameter("@Idincidencia", SqlDbType.Int)
        Par16.Value = Incidencia
        SqlComando.Parameters.Add(Par16)

        Dim Par38 As New SqlParameter("@Peso", SqlDbType.Float)
        Par38.Value = Peso
        SqlComando.Parameters.Add(Par38)

        Dim Par37 As New SqlParameter("@Idembalaje", SqlDbType.Int)
        Par37.Value = Embalaje
        SqlComando.Parameters.Add(Par37)

        ' Descripcion2 and Observaciones use Char, a non-Unicode type, while Descripcion above
        ' uses NVarChar, so these two are sent in the server's non-Unicode encoding rather than as
        ' Unicode text.
        Dim Par12 As New SqlParameter("@Descripcion2", SqlDbType.Char)
        Par12.Value = Descripcion2
        SqlComando.Parameters.Add(Par12)

        Dim Par42 As New SqlParameter("@Observaciones", SqlDbType.Char)
        Par42.Value = Observaciones
        SqlComando.Parameters.Add(Par42)

        Dim Par44 As New SqlParameter("@Idarticulo2", SqlDbType.NVarChar)
        Par44.Value = Articulo2
        SqlComando.Parameters.Add(Par44)

        Dim Par81 As New SqlParameter("@Seriedoc", SqlDbType.Char)
        Par81.Value = Seriedoc
        SqlComando.Parameters.Add(Par81)

        Dim Par82 As New SqlParameter("@Numerodoc", SqlDbType.Decimal)
        Par82.Value = Numerodoc
        SqlComando.Parameters.Add(Par82)

        Dim Par83 As New SqlParameter("@Idusuario", SqlDbType.Int)
        Par83.Value = Usuario
        SqlComando.Parameters.Add(Par83)

        Dim Par83b As New SqlParameter("@Fijo", SqlDbType.Bit)
        Par83b.Value = Fijo
        SqlComando.Parameters.Add(Par83b)

        Dim Par83c As New SqlParameter("@Marco", SqlDbType.Bit)
        Par83c.Value = Marco
        SqlComando.Parameters.Add(Par83c)

        ' The measurements from here through @lateralfijofrontalancho are passed as Float exactly
        ' as received; nothing here checks them, so zero or negative values reach the procedure
        ' unchanged.
        Dim Par83e As New SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        Par83e.Value = lateralizquierdoalto
        SqlComando.Parameters.Add(Par83e)

        Dim Par83f As New SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        Par83f.Value = lateralizquierdoancho
        SqlComando.Parameters.Add(Par83f)

        Dim Par83g As New SqlParameter("@lateralderechoalto", SqlDbType.Float)
        Par83g.Value = lateralderechoalto
        SqlComando.Parameters.Add(Par83g)

        Dim Par83h As New SqlParameter("@lateralderechoancho", SqlDbType.Float)
        Par83h.Value = lateralderechoancho
        SqlComando.Parameters.Add(Par83h)

        Dim Par83i As New SqlParameter("@frontalalto", SqlDbType.Float)
        Par83i.Value = frontalalto
        SqlComando.Parameters.Add(Par83i)

        Dim Par83j As New SqlParameter("@frontalancho", SqlDbType.Float)
        Par83j.Value = frontalancho
        SqlComando.Parameters.Add(Par83j)

        ' tipomarco and tipoplegable are passed as the Integers received, with no range check on
        ' this side.
        Dim Par83k As New SqlParameter("@tipomarco", SqlDbType.Int)
        Par83k.Value = tipomarco
        SqlComando.Parameters.Add(Par83k)

        Dim Par83l As New SqlParameter("@tipoplegable", SqlDbType.Int)
        Par83l.Value = tipoplegable
        SqlComando.Parameters.Add(Par83l)

        Dim Par83m As New SqlParameter("@plegablederechoalto", SqlDbType.Float)
        Par83m.Value = plegablederechoalto
        SqlComando.Parameters.Add(Par83m)

        Dim Par83n As New SqlParameter("@plegablederechoancho", SqlDbType.Float)
        Par83n.Value = plegablederechoancho
        SqlComando.Parameters.Add(Par83n)

        Dim Par83o As New SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        Par83o.Value = plegableizquierdoalto
        SqlComando.Parameters.Add(Par83o)

        Dim Par83p As New SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        Par83p.Value = plegableizquierdoancho
        SqlComando.Parameters.Add(Par83p)

        ' ruta is NVarChar with its length inferred from the string, so the client sends the full
        ' path whatever its length.
        Dim Par83q As New SqlParameter("@ruta", SqlDbType.NVarChar)
        Par83q.Value = ruta
        SqlComando.Parameters.Add(Par83q)

        Dim Par83r As New SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        Par83r.Value = lateralfijoanguloalto
        SqlComando.Parameters.Add(Par83r)

        Dim Par83s As New SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        Par83s.Value = lateralfijoanguloancho
        SqlComando.Parameters.Add(Par83s)

        Dim Par83t As New SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        Par83t.Value = lateralfijofrontalalto
        SqlComando.Parameters.Add(Par83t)

        Dim Par83u As New SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        Par83u.Value = lateralfijofrontalancho
        SqlComando.Parameters.Add(Par83u)

        ' Five pairs follow, for ticke, oferta, pedido, albaran and factura, each with the series
        ' as Char and the number as Decimal, the same typing used for Seriedoc and Numerodoc.
        Dim Par83v As New SqlParameter("@serieticke", SqlDbType.Char)
        Par83v.Value = serieticke
        SqlComando.Parameters.Add(Par83v)

        Dim Par83w As New SqlParameter("@numeroticke", SqlDbType.Decimal)
        Par83w.Value = numeroticke
        SqlComando.Parameters.Add(Par83w)

        Dim Par83x As New SqlParameter("@serieoferta", SqlDbType.Char)
        Par83x.Value = serieoferta
        SqlComando.Parameters.Add(Par83x)

        Dim Par83y As New SqlParameter("@numerooferta", SqlDbType.Decimal)
        Par83y.Value = numerooferta
        SqlComando.Parameters.Add(Par83y)

        Dim Par83z As New SqlParameter("@seriepedido", SqlDbType.Char)
        Par83z.Value = seriepedido
        SqlComando.Parameters.Add(Par83z)

        Dim Par83aa As New SqlParameter("@numeropedido", SqlDbType.Decimal)
        Par83aa.Value = numeropedido
        SqlComando.Parameters.Add(Par83aa)

        Dim Par83ab As New SqlParameter("@seriealbaran", SqlDbType.Char)
        Par83ab.Value = seriealbaran
        SqlComando.Parameters.Add(Par83ab)

        Dim Par83ac As New SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        Par83ac.Value = numeroalbaran
        SqlComando.Parameters.Add(Par83ac)

        Dim Par83ad As New SqlParameter("@seriefactura", SqlDbType.Char)
        Par83ad.Value = seriefactura
        SqlComando.Parameters.Add(Par83ad)

        Dim Par83ae As New SqlParameter("@numerofactura", SqlDbType.Decimal)
        Par83ae.Value = numerofactura
        SqlComando.Parameters.Add(Par83ae)

        ' The procedure's RETURN value is placed in this parameter once ExecuteNonQuery completes.
        ' Only the ReturnValue direction ties it to the procedure, but the lookup after execution
        ' reads it back by this exact name, so both must stay the same. CInt then reads the full
        ' Integer value the procedure returned.
        Dim ParDevuelto As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParDevuelto.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(ParDevuelto)
        'Ejecucion del comando
        Try
            ' The rows-affected count from ExecuteNonQuery is discarded, so the method's result
            ' depends only on the RETURN code and not on how many rows the procedure touched.
            SqlComando.ExecuteNonQuery()
            'Recogemos los parámetros devueltos
            Retorno = CInt(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' This block runs whether or not execution throws, so an error raised by the procedure
            ' still releases the command and closes the connection before the exception reaches
            ' the caller. Disposing a command does not close its connection, which is why Close is
            ' still needed afterwards.
            SqlComando.Dispose()
            ' Close hands the physical connection back to the pool when pooling is on, which is
            ' the SqlClient default.
            sqlconexion.Close()
        End Try
        ' Reached only after a successful execution, when Retorno holds the procedure's code.
        Return Retorno
    End Function

    ''' <summary>
    ''' Updates the shipping address for customer Cliente and line Nli through
    ''' dbo.gestion_ActualizaDireccionEnvioClienteL and returns the procedure's RETURN code.
    ''' Connection handling, error display and result handling match ActualizaPedidoCompras2.
    ''' </summary>
    Public Function ActualizaDireccionEnvioCliente2(ByVal CadenaConexion As String, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal direccion As String, ByVal cpostal As String, ByVal poblacion As String, ByVal provincia As String, ByVal contacto As String, ByVal telefono As String, ByVal fax As String, ByVal pais As String) As Integer
        'Crear nueva conexión.
        Dim sqlconexion As New SqlConnection(CadenaConexion)
        Dim Retorno As Integer
        'Abrir conexión
        Try
            ' As in ActualizaPedidoCompras2, the connection built just above is always Closed, so
            ' Open runs on every call and a failure there is shown and rethrown before any command
            ' exists.
            If sqlconexion.State <> ConnectionState.Open Then
                sqlconexion.Open()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        'Crear elementos de la orden de Sql llamada sqlcomando
        Dim SqlComando As New SqlCommand
        SqlComando.Connection = sqlconexion
        SqlComando.CommandText = "dbo.gestion_ActualizaDireccionEnvioClienteL"
        SqlComando.CommandType = CommandType.StoredProcedure
        'Pasar parámetros

        Dim Par29 As New SqlParameter("@idcliente", SqlDbType.Decimal)
        Par29.Value = Cliente
        SqlComando.Parameters.Add(Par29)

        ' Both Cliente and Nli go out as Decimal here, whereas ActualizaPedidoCompras2 sends its
        ' Nli as Int; any Integer converts exactly either way.
        Dim Par30 As New SqlParameter("@nli", SqlDbType.Decimal)
        Par30.Value = Nli
        SqlComando.Parameters.Add(Par30)

        ' All address fields are sent as NVarChar with lengths inferred from each string, so
        ' accented or non-Latin text travels as Unicode.
        Dim Par1 As New SqlParameter("@direccion", SqlDbType.NVarChar)
        Par1.Value = direccion
        SqlComando.Parameters.Add(Par1)

        Dim Par2 As New SqlParameter("@poblacion", SqlDbType.NVarChar)
        Par2.Value = poblacion
        SqlComando.Parameters.Add(Par2)

        Dim Par3 As New SqlParameter("@provincia", SqlDbType.NVarChar)
        Par3.Value = provincia
        SqlComando.Parameters.Add(Par3)
        ' Binding is by name, so adding @cpostal after @provincia, in a different order from the
        ' function's arguments, has no effect on the call.
        Dim Par4 As New SqlParameter("@cpostal", SqlDbType.NVarChar)
        Par4.Value = cpostal
        SqlComando.Parameters.Add(Par4)

        Dim Par5 As New SqlParameter("@telefono", SqlDbType.NVarChar)
        Par5.Value = telefono
        SqlComando.Parameters.Add(Par5)
        Dim Par6 As New SqlParameter("@contacto", SqlDbType.NVarChar)
        Par6.Value = contacto
        SqlComando.Parameters.Add(Par6)
        Dim Par7 As New SqlParameter("@fax", SqlDbType.NVarChar)
        Par7.Value = fax
        SqlComando.Parameters.Add(Par7)
        Dim Par8 As New SqlParameter("@pais", SqlDbType.NVarChar)
        Par8.Value = pais
        SqlComando.Parameters.Add(Par8)

        ' As in ActualizaPedidoCompras2, the value read back goes through CInt, so the full
        ' Integer RETURN code is passed on.
        Dim ParDevuelto As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParDevuelto.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(ParDevuelto)
        'Ejecucion del comando
        Try
            ' A failure here skips the read of the RETURN code and leaves through the Finally
            ' block carrying the exception.
            SqlComando.ExecuteNonQuery()
            'Recogemos los parámetros devueltos
            Retorno = CInt(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Cleanup mirrors ActualizaPedidoCompras2: the command is disposed and the connection
            ' closed on success and on error alike.
            SqlComando.Dispose()
            sqlconexion.Close()
        End Try
        ' The code is 0 both when the procedure ends without a RETURN and when it returns 0
        ' explicitly, so callers cannot tell those two cases apart.
        Return Retorno
    End Function

End Class
End Namespace
