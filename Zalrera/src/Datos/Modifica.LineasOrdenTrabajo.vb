' Updates one work-order line by passing every field of the line as a named argument to the stored
' procedure dbo.gestion_ActualizaOrdenTrabajoL and returning that procedure's integer return
' status. The single function opens its own connection, builds the command parameter by parameter,
' runs it once and then disposes the command and closes the connection whether the run succeeds or
' fails. Nothing is kept between calls, so calls are independent of each other and need no
' particular order. Errors on opening are shown to the user and rethrown; errors while executing
' reach the caller without a message box.
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' The caller supplies all values; none are checked or defaulted here. A string argument that
    ''' is Nothing leaves that SqlParameter's Value null, which SqlClient treats as not supplied, so
    ''' the call then works only if the procedure declares a default for that parameter. The result
    ''' is the procedure's RETURN value, narrowed through Short.
    ''' </summary>
    Public Function ActualizaOrdenTrabajo2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Pverde As Integer, ByVal Iva As Integer, ByVal Almacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Talla As Integer, ByVal Color As Integer, ByVal Modelo As Integer, ByVal Acabado As Integer, ByVal Placa As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Partida As Integer, ByVal Incidencia As Integer, ByVal Peso As Double, ByVal Embalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Articulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Usuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer, ByVal seriefactura As String, ByVal numerofactura As Integer) As Integer

        ' The connection belongs to this call alone and is closed in the Finally block below. A
        ' malformed connection string makes this constructor throw before any message box is
        ' shown.
        Dim Conectar As SqlConnection = New SqlConnection(CadenaConexion)
        Dim retorno As Integer
        Dim Sql As SqlCommand
        ' The para variables are only handles, and their numbers carry no meaning: what the
        ' procedure sees is the name string given to each SqlParameter. Several of them are
        ' assigned twice further down, and a few are never assigned at all.
        Dim para01, para02, para03, para04, para05, para06, para07, para08, para09, para10, para11, para12, para13, para14, para15, para16, para17, para18, para19, para20, para21, para22, para23, para24, para25, para26, para27, para28, para29, para30, para31, para32, para33, para34, para35, para36, para37, para38, para39, para40, para41, para42, para43, para44, para45, para46, para47, para48, para49, para50, para51, para52, para53, para54, para55, para56, para57, para58, para59, para60, para61, para62, para63, para64, para65, para66, para67, para68, para69, para70, para71, para72, para73, para74 As SqlParameter
        Dim parareturn As SqlParameter
        Try
            ' A failed Open shows the message here and is then passed on to the caller.
            If Conectar.State <> ConnectionState.Open Then Conectar.Open()
        Catch e As SqlException
            MessageBox.Show(e.Message)
            ' Throw without an argument rethrows the same SqlException with its original stack
            ' trace. Exceptions of other types raised while opening are not caught here.
            Throw
        End Try
        Sql = New SqlCommand()
        Sql.Connection = Conectar
        Sql.CommandText = "dbo.gestion_ActualizaOrdenTrabajoL"
        ' With CommandType.StoredProcedure, SqlClient binds arguments by name, so the order of the
        ' Add calls below need not follow the procedure's declared order. Every name added must
        ' exist in the procedure, because an unknown parameter name makes the execution fail.
        Sql.CommandType = CommandType.StoredProcedure
        para01 = New SqlParameter("@Ejercicio", SqlDbType.Int)
        para01.Value = Ejercicio
        Sql.Parameters.Add(para01)
        para14 = New SqlParameter("@Idcentro", SqlDbType.Int)
        para14.Value = Centro
        Sql.Parameters.Add(para14)
        para29 = New SqlParameter("@Serie", SqlDbType.Char)
        para29.Value = Serie
        Sql.Parameters.Add(para29)
        ' Numero is an Integer but is declared Decimal here; an Integer converts exactly, for
        ' example 1520 is sent as 1520.
        para38 = New SqlParameter("@Numero", SqlDbType.Decimal)
        para38.Value = Numero
        Sql.Parameters.Add(para38)
        para46 = New SqlParameter("@Idcliente", SqlDbType.Decimal)
        para46.Value = Cliente
        Sql.Parameters.Add(para46)
        para53 = New SqlParameter("@Nli", SqlDbType.Int)
        para53.Value = Nli
        Sql.Parameters.Add(para53)
        ' No size is set on the string parameters, so SqlClient takes the size from the value's
        ' length, for example a 7-character code is sent as nvarchar(7).
        para58 = New SqlParameter("@Idarticulo", SqlDbType.NVarChar)
        para58.Value = Articulo
        Sql.Parameters.Add(para58)
        para60 = New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        para60.Value = Descripcion
        Sql.Parameters.Add(para60)
        para61 = New SqlParameter("@Cantidad", SqlDbType.Float)
        para61.Value = Cantidad
        Sql.Parameters.Add(para61)
        para02 = New SqlParameter("@Precio", SqlDbType.Float)
        para02.Value = Precio
        Sql.Parameters.Add(para02)
        para03 = New SqlParameter("@Dto", SqlDbType.Float)
        para03.Value = Dto
        Sql.Parameters.Add(para03)
        para04 = New SqlParameter("@Dtolinea", SqlDbType.Float)
        para04.Value = Dtolinea
        Sql.Parameters.Add(para04)
        para05 = New SqlParameter("@Comision1", SqlDbType.Float)
        para05.Value = Comision1
        Sql.Parameters.Add(para05)
        para06 = New SqlParameter("@Comision2", SqlDbType.Float)
        para06.Value = Comision2
        Sql.Parameters.Add(para06)
        para07 = New SqlParameter("@Idpverde", SqlDbType.Int)
        para07.Value = Pverde
        Sql.Parameters.Add(para07)
        para08 = New SqlParameter("@Iva", SqlDbType.Int)
        para08.Value = Iva
        Sql.Parameters.Add(para08)
        para09 = New SqlParameter("@Idalmacen", SqlDbType.Int)
        para09.Value = Almacen
        Sql.Parameters.Add(para09)
        para10 = New SqlParameter("@Dtokilo", SqlDbType.Float)
        para10.Value = Dtokilo
        Sql.Parameters.Add(para10)
        ' Money keeps at most four decimal places, so any further digits of the Double are not
        ' kept in the value sent. The two Comisioneuros parameters that follow are sent the same
        ' way.
        para11 = New SqlParameter("@Dtoeuros", SqlDbType.Money)
        para11.Value = Dtoeuros
        Sql.Parameters.Add(para11)
        para12 = New SqlParameter("@Comisioneuros1", SqlDbType.Money)
        para12.Value = Comisioneuros1
        Sql.Parameters.Add(para12)
        para13 = New SqlParameter("@Comisioneuros2", SqlDbType.Money)
        para13.Value = Comisioneuros2
        Sql.Parameters.Add(para13)
        para15 = New SqlParameter("@Canservida", SqlDbType.Float)
        para15.Value = Canservida
        Sql.Parameters.Add(para15)
        ' A Boolean goes to a Bit parameter as 1 for True and 0 for False.
        para16 = New SqlParameter("@Lineacompleta", SqlDbType.Bit)
        para16.Value = Lineacompleta
        Sql.Parameters.Add(para16)
        ' Cajas is an Integer sent as Decimal, the same exact conversion as for Numero.
        para17 = New SqlParameter("@Cajas", SqlDbType.Decimal)
        para17.Value = Cajas
        Sql.Parameters.Add(para17)
        para18 = New SqlParameter("@Largo", SqlDbType.Float)
        para18.Value = Largo
        Sql.Parameters.Add(para18)
        para19 = New SqlParameter("@Ancho", SqlDbType.Float)
        para19.Value = Ancho
        Sql.Parameters.Add(para19)
        para20 = New SqlParameter("@Alto", SqlDbType.Float)
        para20.Value = Alto
        Sql.Parameters.Add(para20)
        ' For Char parameters, a string such as "A" is sent as char(1), since the length comes
        ' from the value.
        para21 = New SqlParameter("@Nserie", SqlDbType.Char)
        para21.Value = Nserie
        Sql.Parameters.Add(para21)
        para22 = New SqlParameter("@Idtalla", SqlDbType.Int)
        para22.Value = Talla
        Sql.Parameters.Add(para22)
        para23 = New SqlParameter("@Idcolor", SqlDbType.Int)
        para23.Value = Color
        Sql.Parameters.Add(para23)
        para24 = New SqlParameter("@Idmodelo", SqlDbType.Int)
        para24.Value = Modelo
        Sql.Parameters.Add(para24)
        para25 = New SqlParameter("@Idacabado", SqlDbType.Int)
        para25.Value = Acabado
        Sql.Parameters.Add(para25)
        para26 = New SqlParameter("@Idplaca", SqlDbType.Int)
        para26.Value = Placa
        Sql.Parameters.Add(para26)
        para27 = New SqlParameter("@Suplemento", SqlDbType.Float)
        para27.Value = Suplemento
        Sql.Parameters.Add(para27)
        para28 = New SqlParameter("@Tipo", SqlDbType.Int)
        para28.Value = Tipo
        Sql.Parameters.Add(para28)
        para30 = New SqlParameter("@Cantidadb", SqlDbType.Float)
        para30.Value = Cantidadb
        Sql.Parameters.Add(para30)
        para31 = New SqlParameter("@Idpartida", SqlDbType.Int)
        para31.Value = Partida
        Sql.Parameters.Add(para31)
        para32 = New SqlParameter("@Idincidencia", SqlDbType.Int)
        para32.Value = Incidencia
        Sql.Parameters.Add(para32)
        para33 = New SqlParameter("@Peso", SqlDbType.Float)
        para33.Value = Peso
        Sql.Parameters.Add(para33)
        para34 = New SqlParameter("@Idembalaje", SqlDbType.Int)
        para34.Value = Embalaje
        Sql.Parameters.Add(para34)
        para35 = New SqlParameter("@Descripcion2", SqlDbType.Char)
        para35.Value = Descripcion2
        Sql.Parameters.Add(para35)
        para36 = New SqlParameter("@Observaciones", SqlDbType.Char)
        para36.Value = Observaciones
        Sql.Parameters.Add(para36)
        para37 = New SqlParameter("@Idarticulo2", SqlDbType.NVarChar)
        para37.Value = Articulo2
        Sql.Parameters.Add(para37)
        para39 = New SqlParameter("@Seriedoc", SqlDbType.Char)
        para39.Value = Seriedoc
        Sql.Parameters.Add(para39)
        para40 = New SqlParameter("@Numerodoc", SqlDbType.Decimal)
        para40.Value = Numerodoc
        Sql.Parameters.Add(para40)
        para41 = New SqlParameter("@Idusuario", SqlDbType.Int)
        para41.Value = Usuario
        Sql.Parameters.Add(para41)
        para42 = New SqlParameter("@Fijo", SqlDbType.Bit)
        para42.Value = Fijo
        Sql.Parameters.Add(para42)
        para43 = New SqlParameter("@Marco", SqlDbType.Bit)
        para43.Value = Marco
        Sql.Parameters.Add(para43)
        para44 = New SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        para44.Value = lateralizquierdoalto
        Sql.Parameters.Add(para44)
        para45 = New SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        para45.Value = lateralizquierdoancho
        Sql.Parameters.Add(para45)
        ' Reassigning para46 does not remove the @Idcliente parameter created earlier: that object
        ' is already in Sql.Parameters and stays there, so both are sent. The same holds where
        ' para53, para58, para60 and para61 are reused below.
        para46 = New SqlParameter("@lateralderechoalto", SqlDbType.Float)
        para46.Value = lateralderechoalto
        Sql.Parameters.Add(para46)
        para47 = New SqlParameter("@lateralderechoancho", SqlDbType.Float)
        para47.Value = lateralderechoancho
        Sql.Parameters.Add(para47)
        para48 = New SqlParameter("@frontalalto", SqlDbType.Float)
        para48.Value = frontalalto
        Sql.Parameters.Add(para48)
        para49 = New SqlParameter("@frontalancho", SqlDbType.Float)
        para49.Value = frontalancho
        Sql.Parameters.Add(para49)
        para50 = New SqlParameter("@tipomarco", SqlDbType.Int)
        para50.Value = tipomarco
        Sql.Parameters.Add(para50)
        para51 = New SqlParameter("@tipoplegable", SqlDbType.Int)
        para51.Value = tipoplegable
        Sql.Parameters.Add(para51)
        para52 = New SqlParameter("@plegablederechoalto", SqlDbType.Float)
        para52.Value = plegablederechoalto
        Sql.Parameters.Add(para52)
        para53 = New SqlParameter("@plegablederechoancho", SqlDbType.Float)
        para53.Value = plegablederechoancho
        Sql.Parameters.Add(para53)
        para54 = New SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        para54.Value = plegableizquierdoalto
        Sql.Parameters.Add(para54)
        para55 = New SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        para55.Value = plegableizquierdoancho
        Sql.Parameters.Add(para55)
        ' ruta is sent as NVarChar with its size also taken from the string's length.
        para56 = New SqlParameter("@ruta", SqlDbType.NVarChar)
        para56.Value = ruta
        Sql.Parameters.Add(para56)
        para57 = New SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        para57.Value = lateralfijoanguloalto
        Sql.Parameters.Add(para57)
        para58 = New SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        para58.Value = lateralfijoanguloancho
        Sql.Parameters.Add(para58)
        para59 = New SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        para59.Value = lateralfijofrontalalto
        Sql.Parameters.Add(para59)
        para60 = New SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        para60.Value = lateralfijofrontalancho
        Sql.Parameters.Add(para60)
        ' Five series and number pairs follow, all built the same way: the series as Char and the
        ' number, an Integer, as Decimal.
        para61 = New SqlParameter("@serieticke", SqlDbType.Char)
        para61.Value = serieticke
        Sql.Parameters.Add(para61)
        para62 = New SqlParameter("@numeroticke", SqlDbType.Decimal)
        para62.Value = numeroticke
        Sql.Parameters.Add(para62)
        para63 = New SqlParameter("@serieoferta", SqlDbType.Char)
        para63.Value = serieoferta
        Sql.Parameters.Add(para63)
        para64 = New SqlParameter("@numerooferta", SqlDbType.Decimal)
        para64.Value = numerooferta
        Sql.Parameters.Add(para64)
        para65 = New SqlParameter("@seriepedido", SqlDbType.Char)
        para65.Value = seriepedido
        Sql.Parameters.Add(para65)
        para66 = New SqlParameter("@numeropedido", SqlDbType.Decimal)
        para66.Value = numeropedido
        Sql.Parameters.Add(para66)
        para67 = New SqlParameter("@seriealbaran", SqlDbType.Char)
        para67.Value = seriealbaran
        Sql.Parameters.Add(para67)
        para68 = New SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        para68.Value = numeroalbaran
        Sql.Parameters.Add(para68)
        para69 = New SqlParameter("@seriefactura", SqlDbType.Char)
        para69.Value = seriefactura
        Sql.Parameters.Add(para69)
        para70 = New SqlParameter("@numerofactura", SqlDbType.Decimal)
        para70.Value = numerofactura
        Sql.Parameters.Add(para70)
        ' The ReturnValue direction captures the procedure's RETURN status instead of passing an
        ' argument; its name is only used to read the value back after execution.
        parareturn = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parareturn.Direction = ParameterDirection.ReturnValue
        Sql.Parameters.Add(parareturn)
        Try
            ' The affected-row count that ExecuteNonQuery returns is discarded; only the return
            ' status is used. The return parameter is filled only once the procedure has finished.
            Sql.ExecuteNonQuery()
            ' CShort narrows the status to the -32768 to 32767 range before it is widened back to
            ' Integer; a status such as 40000 raises an OverflowException, which leaves through
            ' the Finally block, so no value is returned.
            retorno = CShort(Sql.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The Finally block runs after success and after any exception from execution or from
            ' reading the status, so the command is disposed and the connection is closed in every
            ' case that reaches this Try.
            Sql.Dispose()
            Conectar.Close()
        End Try
        ' A procedure that ends without an explicit RETURN reports 0, so 0 here may mean either
        ' that status or that no status was set.
        Return retorno
    End Function

End Class
End Namespace
