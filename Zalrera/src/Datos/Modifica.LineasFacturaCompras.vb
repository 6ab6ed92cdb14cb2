' Calls the stored procedure dbo.gestion_ActualizaFacturaComprasL once per call, passing each
' argument as a named, typed SQL parameter and returning the procedure's integer return code.
' Control runs in a fixed order: a new SqlConnection is built from the given connection string and
' opened, the command and its input parameters are assembled, a ReturnValue parameter is appended,
' the procedure is executed, and the command and connection are released in a Finally block. No
' state is kept between calls, and every call owns its own connection and command. Failures reach
' the caller as exceptions; a message box appears first only when opening the connection raises a
' SqlException.
Namespace Datos
Partial Public Class Modifica

    Public Function ActualizaFacturaCompras2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Pverde As Integer, ByVal Iva As Integer, ByVal Almacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Talla As Integer, ByVal Color As Integer, ByVal Modelo As Integer, ByVal Acabado As Integer, ByVal Placa As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Partida As Integer, ByVal Incidencia As Integer, ByVal Peso As Double, ByVal Embalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Articulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Usuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer) As Integer
        ' A fresh connection is created on every call and is never shared, so the caller does not
        ' need to open or close anything.
        Dim _Connection As New SqlClient.SqlConnection(CadenaConexion)
        ' Stays 0 until the return value is read after a successful execution. On any failure an
        ' exception leaves the function, so the caller never receives this default.
        Dim _Return As Integer
        Dim _Command As SqlClient.SqlCommand
        ' Each parameter object is created, given its value and added to the command once. The
        ' variables only give each step a name; nothing reads them after the Add.
        Dim p_Ejercicio, p_Idcentro, p_Serie, p_Numero, p_Idproveedor, p_Nli, p_Idarticulo, p_Descripcion, p_Cantidad As SqlClient.SqlParameter
        Dim p_Precio, p_Dto, p_Dtolinea, p_Comision1, p_Comision2, p_Idpverde, p_Iva, p_Idalmacen As SqlClient.SqlParameter
        Dim p_Dtokilo, p_Dtoeuros, p_Comisioneuros1, p_Comisioneuros2, p_Canservida, p_Lineacompleta As SqlClient.SqlParameter
        Dim p_Cajas As SqlClient.SqlParameter
        Dim p_Largo, p_Ancho, p_Alto As SqlClient.SqlParameter
        Dim p_Nserie As SqlClient.SqlParameter
        Dim p_Idtalla, p_Idcolor, p_Idmodelo, p_Idacabado, p_Idplaca As SqlClient.SqlParameter
        Dim p_Suplemento, p_Tipo As SqlClient.SqlParameter
        Dim p_Cantidadb, p_Idpartida, p_Idincidencia, p_Peso, p_Idembalaje As SqlClient.SqlParameter
        Dim p_Descripcion2, p_Observaciones As SqlClient.SqlParameter
        Dim p_Idarticulo_2 As SqlClient.SqlParameter
        Dim p_Seriedoc As SqlClient.SqlParameter
        Dim p_Numerodoc, p_Idusuario As SqlClient.SqlParameter
        Dim p_Fijo, p_Marco As SqlClient.SqlParameter
        Dim p_lateralizquierdoalto, p_lateralizquierdoancho As SqlClient.SqlParameter
        Dim p_lateralderechoalto, p_lateralderechoancho As SqlClient.SqlParameter
        Dim p_frontalalto, p_frontalancho As SqlClient.SqlParameter
        Dim p_tipomarco As SqlClient.SqlParameter
        Dim p_tipoplegable As SqlClient.SqlParameter
        Dim p_plegablederechoalto, p_plegablederechoancho As SqlClient.SqlParameter
        Dim p_plegableizquierdoalto, p_plegableizquierdoancho, p_ruta As SqlClient.SqlParameter
        Dim p_lateralfijoanguloalto As SqlClient.SqlParameter
        Dim p_lateralfijoanguloancho As SqlClient.SqlParameter
        Dim p_lateralfijofrontalalto As SqlClient.SqlParameter
        Dim p_lateralfijofrontalancho As SqlClient.SqlParameter
        Dim p_serieticke As SqlClient.SqlParameter
        Dim p_numeroticke As SqlClient.SqlParameter
        Dim p_serieoferta As SqlClient.SqlParameter
        Dim p_numerooferta As SqlClient.SqlParameter
        Dim p_seriepedido As SqlClient.SqlParameter
        Dim p_numeropedido As SqlClient.SqlParameter
        Dim p_seriealbaran As SqlClient.SqlParameter
        Dim p_numeroalbaran As SqlClient.SqlParameter
        Dim p_Return As SqlClient.SqlParameter

        Try

            ' If Open raises a SqlException, the message is shown and the exception is passed on to
            ' the caller.
            If _Connection.State <> ConnectionState.Open Then
                _Connection.Open()
            End If
        Catch exc As SqlClient.SqlException
            ' Only SqlException is caught. Other exceptions from Open, such as
            ' InvalidOperationException for a bad connection state, skip the message box and go
            ' straight to the caller. MessageBox.Show is modal, so the rethrow waits until the
            ' user dismisses the box.
            MessageBox.Show(exc.Message)
            ' A bare Throw rethrows the same exception with its original stack trace. The command
            ' is never built, so no parameter work is done for a failed connection.
            Throw
        End Try

        'Defino el command (el comando) antes de los parámetros
        _Command = New SqlClient.SqlCommand
        ' The command must be bound to the connection opened above, because ExecuteNonQuery needs
        ' an open connection assigned to the command.
        _Command.Connection = _Connection
        _Command.CommandText = "dbo.gestion_ActualizaFacturaComprasL"
        ' With StoredProcedure, SqlClient sends each parameter by its name. The names must match
        ' the procedure's declared parameters, but the order of the Add calls does not matter.
        _Command.CommandType = CommandType.StoredProcedure

        ' Each block follows the same pattern: create the parameter with a name and SqlDbType, set
        ' its Value, then add it. The SqlDbType decides how the .NET value is converted before it
        ' is sent.
        p_Ejercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        p_Ejercicio.Value = Ejercicio
        _Command.Parameters.Add(p_Ejercicio)

        p_Idcentro = New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        p_Idcentro.Value = Centro
        _Command.Parameters.Add(p_Idcentro)

        ' No Size is set on this Char parameter, so SqlClient infers the length from the string
        ' value. A Serie of "A" goes as one character.
        p_Serie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ' If Serie is Nothing, the parameter Value is null. SqlClient then sends no value, so the
        ' procedure's default for @Serie applies, or the call fails if it has none. The same holds
        ' for every String argument below.
        p_Serie.Value = Serie
        _Command.Parameters.Add(p_Serie)

        ' The Integer Numero is converted to Decimal with no precision or scale set. For example,
        ' 1234 is sent as decimal 1234.
        p_Numero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        p_Numero.Value = Numero
        _Command.Parameters.Add(p_Numero)

        p_Idproveedor = New SqlClient.SqlParameter("@Idproveedor", SqlDbType.Decimal)
        ' The Cliente argument is what fills @Idproveedor; no argument named for a supplier
        ' exists.
        p_Idproveedor.Value = Cliente
        _Command.Parameters.Add(p_Idproveedor)

        p_Nli = New SqlClient.SqlParameter("@Nli", SqlDbType.Int)
        p_Nli.Value = Nli
        _Command.Parameters.Add(p_Nli)

        ' NVarChar keeps Unicode characters in the article code. Its length is also inferred from
        ' the value.
        p_Idarticulo = New SqlClient.SqlParameter("@Idarticulo", SqlDbType.NVarChar)
        p_Idarticulo.Value = Articulo
        _Command.Parameters.Add(p_Idarticulo)

        p_Descripcion = New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        p_Descripcion.Value = Descripcion
        _Command.Parameters.Add(p_Descripcion)

        ' A Double goes to Float (an 8-byte floating-point value in SQL Server) without rounding
        ' on the client side.
        p_Cantidad = New SqlClient.SqlParameter("@Cantidad", SqlDbType.Float)
        p_Cantidad.Value = Cantidad
        _Command.Parameters.Add(p_Cantidad)

        p_Precio = New SqlClient.SqlParameter("@Precio", SqlDbType.Float)
        p_Precio.Value = Precio
        _Command.Parameters.Add(p_Precio)

        p_Dto = New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        p_Dto.Value = Dto
        _Command.Parameters.Add(p_Dto)

        p_Dtolinea = New SqlClient.SqlParameter("@Dtolinea", SqlDbType.Float)
        p_Dtolinea.Value = Dtolinea
        _Command.Parameters.Add(p_Dtolinea)

        p_Comision1 = New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        p_Comision1.Value = Comision1
        _Command.Parameters.Add(p_Comision1)

        p_Comision2 = New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        p_Comision2.Value = Comision2
        _Command.Parameters.Add(p_Comision2)

        p_Idpverde = New SqlClient.SqlParameter("@Idpverde", SqlDbType.Int)
        p_Idpverde.Value = Pverde
        _Command.Parameters.Add(p_Idpverde)

        p_Iva = New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        p_Iva.Value = Iva
        _Command.Parameters.Add(p_Iva)

        p_Idalmacen = New SqlClient.SqlParameter("@Idalmacen", SqlDbType.Int)
        p_Idalmacen.Value = Almacen
        _Command.Parameters.Add(p_Idalmacen)

        p_Dtokilo = New SqlClient.SqlParameter("@Dtokilo", SqlDbType.Float)
        p_Dtokilo.Value = Dtokilo
        _Command.Parameters.Add(p_Dtokilo)

        ' Money holds at most four decimal places, so Dtoeuros and the two Comisioneuros values
        ' lose any finer digits of the Double when converted.
        p_Dtoeuros = New SqlClient.SqlParameter("@Dtoeuros", SqlDbType.Money)
        p_Dtoeuros.Value = Dtoeuros
        _Command.Parameters.Add(p_Dtoeuros)

        p_Comisioneuros1 = New SqlClient.SqlParameter("@Comisioneuros1", SqlDbType.Money)
        p_Comisioneuros1.Value = Comisioneuros1
        _Command.Parameters.Add(p_Comisioneuros1)

        p_Comisioneuros2 = New SqlClient.SqlParameter("@Comisioneuros2", SqlDbType.Money)
        p_Comisioneuros2.Value = Comisioneuros2
        _Command.Parameters.Add(p_Comisioneuros2)

        p_Canservida = New SqlClient.SqlParameter("@Canservida", SqlDbType.Float)
        p_Canservida.Value = Canservida
        _Command.Parameters.Add(p_Canservida)

        ' The Boolean is sent as Bit: True becomes 1 and False becomes 0.
        p_Lineacompleta = New SqlClient.SqlParameter("@Lineacompleta", SqlDbType.Bit)
        p_Lineacompleta.Value = Lineacompleta
        _Command.Parameters.Add(p_Lineacompleta)

        ' The Integer Cajas is sent as Decimal, like Numero, so 12 boxes arrive as 12.
        p_Cajas = New SqlClient.SqlParameter("@Cajas", SqlDbType.Decimal)
        p_Cajas.Value = Cajas
        _Command.Parameters.Add(p_Cajas)

        p_Largo = New SqlClient.SqlParameter("@Largo", SqlDbType.Float)
        p_Largo.Value = Largo
        _Command.Parameters.Add(p_Largo)

        p_Ancho = New SqlClient.SqlParameter("@Ancho", SqlDbType.Float)
        p_Ancho.Value = Ancho
        _Command.Parameters.Add(p_Ancho)

        p_Alto = New SqlClient.SqlParameter("@Alto", SqlDbType.Float)
        p_Alto.Value = Alto
        _Command.Parameters.Add(p_Alto)

        p_Nserie = New SqlClient.SqlParameter("@Nserie", SqlDbType.Char)
        p_Nserie.Value = Nserie
        _Command.Parameters.Add(p_Nserie)

        p_Idtalla = New SqlClient.SqlParameter("@Idtalla", SqlDbType.Int)
        p_Idtalla.Value = Talla
        _Command.Parameters.Add(p_Idtalla)

        p_Idcolor = New SqlClient.SqlParameter("@Idcolor", SqlDbType.Int)
        p_Idcolor.Value = Color
        _Command.Parameters.Add(p_Idcolor)

        p_Idmodelo = New SqlClient.SqlParameter("@Idmodelo", SqlDbType.Int)
        p_Idmodelo.Value = Modelo
        _Command.Parameters.Add(p_Idmodelo)

        p_Idacabado = New SqlClient.SqlParameter("@Idacabado", SqlDbType.Int)
        p_Idacabado.Value = Acabado
        _Command.Parameters.Add(p_Idacabado)

        p_Idplaca = New SqlClient.SqlParameter("@Idplaca", SqlDbType.Int)
        p_Idplaca.Value = Placa
        _Command.Parameters.Add(p_Idplaca)

        p_Suplemento = New SqlClient.SqlParameter("@Suplemento", SqlDbType.Float)
        p_Suplemento.Value = Suplemento
        _Command.Parameters.Add(p_Suplemento)

        p_Tipo = New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        p_Tipo.Value = Tipo
        _Command.Parameters.Add(p_Tipo)

        p_Cantidadb = New SqlClient.SqlParameter("@Cantidadb", SqlDbType.Float)
        p_Cantidadb.Value = Cantidadb
        _Command.Parameters.Add(p_Cantidadb)

        p_Idpartida = New SqlClient.SqlParameter("@Idpartida", SqlDbType.Int)
        p_Idpartida.Value = Partida
        _Command.Parameters.Add(p_Idpartida)

        p_Idincidencia = New SqlClient.SqlParameter("@Idincidencia", SqlDbType.Int)
        p_Idincidencia.Value = Incidencia
        _Command.Parameters.Add(p_Idincidencia)

        p_Peso = New SqlClient.SqlParameter("@Peso", SqlDbType.Float)
        p_Peso.Value = Peso
        _Command.Parameters.Add(p_Peso)

        p_Idembalaje = New SqlClient.SqlParameter("@Idembalaje", SqlDbType.Int)
        p_Idembalaje.Value = Embalaje
        _Command.Parameters.Add(p_Idembalaje)

        ' Descripcion2 and Observaciones use Char rather than NVarChar. Their length is inferred
        ' from the value, and their characters are sent as non-Unicode text.
        p_Descripcion2 = New SqlClient.SqlParameter("@Descripcion2", SqlDbType.Char)
        p_Descripcion2.Value = Descripcion2
        _Command.Parameters.Add(p_Descripcion2)

        p_Observaciones = New SqlClient.SqlParameter("@Observaciones", SqlDbType.Char)
        p_Observaciones.Value = Observaciones
        _Command.Parameters.Add(p_Observaciones)

        ' The variable carries an underscore, but the SQL name is @Idarticulo2. The lookup on the
        ' server uses only the string given here.
        p_Idarticulo_2 = New SqlClient.SqlParameter("@Idarticulo2", SqlDbType.NVarChar)
        p_Idarticulo_2.Value = Articulo2
        _Command.Parameters.Add(p_Idarticulo_2)

        p_Seriedoc = New SqlClient.SqlParameter("@Seriedoc", SqlDbType.Char)
        p_Seriedoc.Value = Seriedoc
        _Command.Parameters.Add(p_Seriedoc)

        ' Numerodoc pairs with @Seriedoc above: a Char series plus a Decimal number, in the same
        ' form as Serie and Numero.
        p_Numerodoc = New SqlClient.SqlParameter("@Numerodoc", SqlDbType.Decimal)
        p_Numerodoc.Value = Numerodoc
        _Command.Parameters.Add(p_Numerodoc)

        p_Idusuario = New SqlClient.SqlParameter("@Idusuario", SqlDbType.Int)
        p_Idusuario.Value = Usuario
        _Command.Parameters.Add(p_Idusuario)

        ' Fijo and Marco go as Bit, like Lineacompleta. The lateral, frontal and plegable measures
        ' that follow are Float values passed through unchanged.
        p_Fijo = New SqlClient.SqlParameter("@Fijo", SqlDbType.Bit)
        p_Fijo.Value = Fijo
        _Command.Parameters.Add(p_Fijo)

        p_Marco = New SqlClient.SqlParameter("@Marco", SqlDbType.Bit)
        p_Marco.Value = Marco
        _Command.Parameters.Add(p_Marco)

        p_lateralizquierdoalto = New SqlClient.SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        p_lateralizquierdoalto.Value = lateralizquierdoalto
        _Command.Parameters.Add(p_lateralizquierdoalto)

        p_lateralizquierdoancho = New SqlClient.SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        p_lateralizquierdoancho.Value = lateralizquierdoancho
        _Command.Parameters.Add(p_lateralizquierdoancho)

        p_lateralderechoalto = New SqlClient.SqlParameter("@lateralderechoalto", SqlDbType.Float)
        p_lateralderechoalto.Value = lateralderechoalto
        _Command.Parameters.Add(p_lateralderechoalto)

        p_lateralderechoancho = New SqlClient.SqlParameter("@lateralderechoancho", SqlDbType.Float)
        p_lateralderechoancho.Value = lateralderechoancho
        _Command.Parameters.Add(p_lateralderechoancho)

        p_frontalalto = New SqlClient.SqlParameter("@frontalalto", SqlDbType.Float)
        p_frontalalto.Value = frontalalto
        _Command.Parameters.Add(p_frontalalto)

        p_frontalancho = New SqlClient.SqlParameter("@frontalancho", SqlDbType.Float)
        p_frontalancho.Value = frontalancho
        _Command.Parameters.Add(p_frontalancho)

        ' tipomarco and tipoplegable are plain Int codes. They are not checked here, so any
        ' Integer reaches the procedure.
        p_tipomarco = New SqlClient.SqlParameter("@tipomarco", SqlDbType.Int)
        p_tipomarco.Value = tipomarco
        _Command.Parameters.Add(p_tipomarco)

        p_tipoplegable = New SqlClient.SqlParameter("@tipoplegable", SqlDbType.Int)
        p_tipoplegable.Value = tipoplegable
        _Command.Parameters.Add(p_tipoplegable)

        p_plegablederechoalto = New SqlClient.SqlParameter("@plegablederechoalto", SqlDbType.Float)
        p_plegablederechoalto.Value = plegablederechoalto
        _Command.Parameters.Add(p_plegablederechoalto)

        p_plegablederechoancho = New SqlClient.SqlParameter("@plegablederechoancho", SqlDbType.Float)
        p_plegablederechoancho.Value = plegablederechoancho
        _Command.Parameters.Add(p_plegablederechoancho)

        p_plegableizquierdoalto = New SqlClient.SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        p_plegableizquierdoalto.Value = plegableizquierdoalto
        _Command.Parameters.Add(p_plegableizquierdoalto)

        p_plegableizquierdoancho = New SqlClient.SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        p_plegableizquierdoancho.Value = plegableizquierdoancho
        _Command.Parameters.Add(p_plegableizquierdoancho)

        ' ruta is NVarChar with an inferred length, so a long path is sent whole rather than cut
        ' to a fixed size.
        p_ruta = New SqlClient.SqlParameter("@ruta", SqlDbType.NVarChar)
        p_ruta.Value = ruta
        _Command.Parameters.Add(p_ruta)

        p_lateralfijoanguloalto = New SqlClient.SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        p_lateralfijoanguloalto.Value = lateralfijoanguloalto
        _Command.Parameters.Add(p_lateralfijoanguloalto)

        p_lateralfijoanguloancho = New SqlClient.SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        p_lateralfijoanguloancho.Value = lateralfijoanguloancho
        _Command.Parameters.Add(p_lateralfijoanguloancho)

        p_lateralfijofrontalalto = New SqlClient.SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        p_lateralfijofrontalalto.Value = lateralfijofrontalalto
        _Command.Parameters.Add(p_lateralfijofrontalalto)

        p_lateralfijofrontalancho = New SqlClient.SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        p_lateralfijofrontalancho.Value = lateralfijofrontalancho
        _Command.Parameters.Add(p_lateralfijofrontalancho)

        ' The four document references (serieticke/numeroticke, serieoferta/numerooferta,
        ' seriepedido/numeropedido, seriealbaran/numeroalbaran) each follow the Char series plus
        ' Decimal number pattern used for Serie and Numero.
        p_serieticke = New SqlClient.SqlParameter("@serieticke", SqlDbType.Char)
        p_serieticke.Value = serieticke
        _Command.Parameters.Add(p_serieticke)

        p_numeroticke = New SqlClient.SqlParameter("@numeroticke", SqlDbType.Decimal)
        p_numeroticke.Value = numeroticke
        _Command.Parameters.Add(p_numeroticke)

        p_serieoferta = New SqlClient.SqlParameter("@serieoferta", SqlDbType.Char)
        p_serieoferta.Value = serieoferta
        _Command.Parameters.Add(p_serieoferta)

        p_numerooferta = New SqlClient.SqlParameter("@numerooferta", SqlDbType.Decimal)
        p_numerooferta.Value = numerooferta
        _Command.Parameters.Add(p_numerooferta)

        p_seriepedido = New SqlClient.SqlParameter("@seriepedido", SqlDbType.Char)
        p_seriepedido.Value = seriepedido
        _Command.Parameters.Add(p_seriepedido)

        p_numeropedido = New SqlClient.SqlParameter("@numeropedido", SqlDbType.Decimal)
        p_numeropedido.Value = numeropedido
        _Command.Parameters.Add(p_numeropedido)

        p_seriealbaran = New SqlClient.SqlParameter("@seriealbaran", SqlDbType.Char)
        p_seriealbaran.Value = seriealbaran
        _Command.Parameters.Add(p_seriealbaran)

        p_numeroalbaran = New SqlClient.SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        p_numeroalbaran.Value = numeroalbaran
        _Command.Parameters.Add(p_numeroalbaran)

        'Siempre el parámetro del RETURN_VALUE
        p_Return = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' Marked as ReturnValue, the parameter is not sent to the server. Its Value is filled with
        ' the procedure's RETURN code only after execution completes.
        p_Return.Direction = ParameterDirection.ReturnValue
        _Command.Parameters.Add(p_Return)

        Try
            ' The rows-affected count returned by ExecuteNonQuery is discarded; only the
            ' procedure's RETURN code is used. An error raised by the procedure surfaces here as a
            ' SqlException and skips the read below.
            _Command.ExecuteNonQuery()

            'Recogemos los parametros de salida
            _Return = CShort(_Command.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The command is disposed before the connection is closed. Both steps run on success,
            ' on a failed execution and on a failed conversion.
            _Command.Dispose()
            ' Close runs whether or not execution succeeds. With pooling enabled by default, Close
            ' returns the connection to the pool.
            _Connection.Close()
        End Try

        ' Reached only after a successful execute and conversion, so the value is always the
        ' procedure's own RETURN code.
        Return _Return


    End Function

End Class
End Namespace
