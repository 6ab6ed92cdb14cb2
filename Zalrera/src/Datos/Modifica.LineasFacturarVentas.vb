' Sends one sales line's values to the SQL Server stored procedure
' dbo.gestion_ActualizaFacturarVentasL and returns that procedure's integer return value. The
' single method opens its own SqlConnection, builds one typed SqlParameter per argument plus a
' return-value parameter, runs the command and then disposes the command and the connection. The
' class shares no state with this method: each call uses only its arguments and its local
' connection. Option Strict Off lets the Object-to-Short conversion of the return value compile
' without an explicit cast.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Microsoft.VisualBasic

Namespace Datos
Partial Public Class Modifica


#Region "Ventas"

    ''' <summary>
    ''' Each argument maps to exactly one procedure parameter of a fixed SQL type, and nothing is
    ''' validated or transformed on the client side. Strings are sent as given, and numbers and
    ''' booleans keep their values. Callers therefore pass every field of the line, including the
    ''' ones they do not change. The result is whatever the procedure returns, narrowed through
    ''' Short before it is widened back to Integer.
    ''' </summary>
    Public Function ActualizaFacturarVentas2(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
    ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, _
    ByVal Nli As Integer, _
    ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, _
    ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Pverde As Integer, ByVal Iva As Integer, ByVal Almacen As Integer, _
    ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, _
    ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Talla As Integer, ByVal Color As Integer, ByVal Modelo As Integer, ByVal Acabado As Integer, ByVal Placa As Integer, _
    ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Partida As Integer, ByVal Incidencia As Integer, ByVal Peso As Double, ByVal Embalaje As Integer, _
    ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Articulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Usuario As Integer, _
    ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, _
    ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, _
    ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer _
    ) As Integer

        ' This method creates the connection for this call alone and closes it after the command
        ' has run. An exception from ExecuteNonQuery propagates to the caller after the Close.
        Dim cn As New SqlConnection(CadenaConexion)

        ' The connection is new, so its state is normally Closed and Open always runs. The check
        ' only avoids opening a connection twice.
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            ' The failure is shown to the user as a message box, and then Throw rethrows the same
            ' exception with its stack intact. The caller still gets the SqlException, and no
            ' command is built or executed. This path shows UI from the data layer, so it assumes
            ' a WinForms context.
            MessageBox.Show(ex.Message)
            Throw
        End Try

        ' Each SqlParameter variable holds one argument. Its name inside the procedure is set
        ' where it is created, not here, and several differ from the variable name (for example
        ' Cliente becomes @Idcliente and Almacen becomes @Idalmacen).
        Dim parEjercicio As SqlParameter
        Dim parSerie As SqlParameter
        Dim parNumero As SqlParameter
        Dim parCliente As SqlParameter
        Dim parNli As SqlParameter
        Dim parArticulo As SqlParameter
        Dim parDescripcion As SqlParameter
        Dim parCantidad As SqlParameter
        Dim parPrecio As SqlParameter
        Dim parDto As SqlParameter
        Dim parDtolinea As SqlParameter
        Dim parComision1 As SqlParameter
        Dim parComision2 As SqlParameter
        Dim parPverde As SqlParameter
        Dim parIva As SqlParameter
        Dim parAlmacen As SqlParameter
        Dim parCentro As SqlParameter
        Dim parDtokilo As SqlParameter
        Dim parDtoeuros As SqlParameter
        Dim parComisioneuros1 As SqlParameter
        Dim parComisioneuros2 As SqlParameter
        Dim parCanservida As SqlParameter
        Dim parLineacompleta As SqlParameter
        Dim parCajas As SqlParameter
        Dim parLargo As SqlParameter
        Dim parAncho As SqlParameter
        Dim parAlto As SqlParameter
        Dim parNserie As SqlParameter
        Dim parTalla As SqlParameter
        Dim parColor As SqlParameter
        Dim parModelo As SqlParameter
        Dim parAcabado As SqlParameter
        Dim parPlaca As SqlParameter
        Dim parSuplemento As SqlParameter
        Dim parTipo As SqlParameter
        Dim parCantidadb As SqlParameter
        Dim parPartida As SqlParameter
        Dim parIncidencia As SqlParameter
        Dim parPeso As SqlParameter
        Dim parEmbalaje As SqlParameter
        Dim parDescripcion2 As SqlParameter
        Dim parObservaciones As SqlParameter
        Dim parArticulo2 As SqlParameter
        Dim parSeriedoc As SqlParameter
        Dim parNumerodoc As SqlParameter
        Dim parUsuario As SqlParameter

        ' These parameters carry the frame and folding-panel measurements: alto/ancho pairs as
        ' Float, two Bit flags, two Int type codes, and an NVarChar path.
        Dim parIdFijo As SqlParameter
        Dim parIdMarco As SqlParameter
        Dim parLateralizquierdoalto As SqlParameter
        Dim parLateralizquierdoancho As SqlParameter
        Dim parLateralderechoalto As SqlParameter
        Dim parLateralderechoancho As SqlParameter
        Dim parFrontalalto As SqlParameter
        Dim parFrontalancho As SqlParameter
        Dim partipomarco As SqlParameter
        Dim parIdtipoplegable As SqlParameter
        Dim parPlegablederechoalto As SqlParameter
        Dim parPlegablederechoancho As SqlParameter
        Dim parPlegableizquierdoalto As SqlParameter
        Dim parPlegableizquierdoancho As SqlParameter
        Dim parRuta As SqlParameter
        Dim parLateralfijoanguloalto As SqlParameter
        Dim parLateralfijoanguloancho As SqlParameter
        Dim parLateralfijofrontalalto As SqlParameter
        Dim parLateralfijofrontalancho As SqlParameter

        ' These series/number pairs reference other documents. Each series is Char and each number
        ' is Decimal, matching Seriedoc/Numerodoc.
        Dim ptrserieticke As SqlParameter
        Dim ptrnumeroticke As SqlParameter
        Dim ptrserieoferta As SqlParameter
        Dim ptrnumerooferta As SqlParameter
        Dim ptrseriepedido As SqlParameter
        Dim ptrnumeropedido As SqlParameter
        Dim ptrseriealbaran As SqlParameter
        Dim ptrnumeroalbaran As SqlParameter
        ' This parameter receives the procedure's RETURN value after execution. It is the only
        ' value read back; all other parameters are input only.
        Dim parRetorno As SqlParameter

        ' The command is tied to this method's own connection and is never given a transaction.
        ' Whatever atomicity the update has must come from the procedure itself.
        Dim cms As New SqlCommand
        Dim Retorno As Integer

        cms.Connection = cn

        ' With CommandType.StoredProcedure, SqlClient sends the parameters by name. Their order in
        ' the collection does not have to match the procedure's declaration, but every name must
        ' exist in it, or the server rejects the call.
        cms.CommandText = "dbo.gestion_ActualizaFacturarVentasL"
        cms.CommandType = CommandType.StoredProcedure
        ' SqlDbType.Int maps to a .NET Integer, so the VB Integer arguments pass through
        ' unchanged.
        parEjercicio = New SqlParameter("@Ejercicio", SqlDbType.Int)
        parEjercicio.Value = Ejercicio
        cms.Parameters.Add(parEjercicio)

        parCentro = New SqlParameter("@Idcentro", SqlDbType.Int)
        parCentro.Value = Centro
        cms.Parameters.Add(parCentro)

        ' No Size is set on Char and NVarChar parameters, so SqlClient sizes each one from the
        ' actual string length. For example, "A" is sent as char(1), and the server then pads or
        ' truncates to the procedure's declared length. A Nothing string leaves Value as Nothing
        ' rather than DBNull.Value, and SqlClient then treats the parameter as not supplied.
        parSerie = New SqlParameter("@Serie", SqlDbType.Char)
        parSerie.Value = Serie
        cms.Parameters.Add(parSerie)

        ' An Integer sent as SqlDbType.Decimal becomes a decimal with scale 0. For example, Numero
        ' = 1523 arrives as 1523, and the procedure's own precision limits the range.
        parNumero = New SqlParameter("@Numero", SqlDbType.Decimal)
        parNumero.Value = Numero
        cms.Parameters.Add(parNumero)

        ' The Cliente argument is sent to the procedure as @Idcliente, and as a Decimal even
        ' though the argument is an Integer.
        parCliente = New SqlParameter("@Idcliente", SqlDbType.Decimal)
        parCliente.Value = Cliente
        cms.Parameters.Add(parCliente)

        parNli = New SqlParameter("@Nli", SqlDbType.Int)
        parNli.Value = Nli
        cms.Parameters.Add(parNli)

        ' Articulo is sent as @Idarticulo using Unicode NVarChar, while the series and description
        ' fields further down use non-Unicode Char.
        parArticulo = New SqlParameter("@Idarticulo", SqlDbType.NVarChar)
        parArticulo.Value = Articulo
        cms.Parameters.Add(parArticulo)

        parDescripcion = New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        parDescripcion.Value = Descripcion
        cms.Parameters.Add(parDescripcion)

        ' SqlDbType.Float is SQL float, a 64-bit double, so the Double quantity and price values
        ' are sent without rounding on the client.
        parCantidad = New SqlParameter("@Cantidad", SqlDbType.Float)
        parCantidad.Value = Cantidad
        cms.Parameters.Add(parCantidad)

        parPrecio = New SqlParameter("@Precio", SqlDbType.Float)
        parPrecio.Value = Precio
        cms.Parameters.Add(parPrecio)

        parDto = New SqlParameter("@Dto", SqlDbType.Float)
        parDto.Value = Dto
        cms.Parameters.Add(parDto)

        parDtolinea = New SqlParameter("@Dtolinea", SqlDbType.Float)
        parDtolinea.Value = Dtolinea
        cms.Parameters.Add(parDtolinea)

        parComision1 = New SqlParameter("@Comision1", SqlDbType.Float)
        parComision1.Value = Comision1
        cms.Parameters.Add(parComision1)

        parComision2 = New SqlParameter("@Comision2", SqlDbType.Float)
        parComision2.Value = Comision2
        cms.Parameters.Add(parComision2)

        parPverde = New SqlParameter("@Idpverde", SqlDbType.Int)
        parPverde.Value = Pverde
        cms.Parameters.Add(parPverde)

        parIva = New SqlParameter("@Iva", SqlDbType.Int)
        parIva.Value = Iva
        cms.Parameters.Add(parIva)

        parAlmacen = New SqlParameter("@Idalmacen", SqlDbType.Int)
        parAlmacen.Value = Almacen
        cms.Parameters.Add(parAlmacen)

        parDtokilo = New SqlParameter("@Dtokilo", SqlDbType.Float)
        parDtokilo.Value = Dtokilo
        cms.Parameters.Add(parDtokilo)

        ' Money parameters receive Double values, which SqlClient converts to decimal. SQL money
        ' keeps four decimal places, so 12.345678 is stored as 12.3457.
        parDtoeuros = New SqlParameter("@Dtoeuros", SqlDbType.Money)
        parDtoeuros.Value = Dtoeuros
        cms.Parameters.Add(parDtoeuros)

        parComisioneuros1 = New SqlParameter("@Comisioneuros1", SqlDbType.Money)
        parComisioneuros1.Value = Comisioneuros1
        cms.Parameters.Add(parComisioneuros1)

        parComisioneuros2 = New SqlParameter("@Comisioneuros2", SqlDbType.Money)
        parComisioneuros2.Value = Comisioneuros2
        cms.Parameters.Add(parComisioneuros2)

        parCanservida = New SqlParameter("@Canservida", SqlDbType.Float)
        parCanservida.Value = Canservida
        cms.Parameters.Add(parCanservida)

        ' A Boolean sent as Bit arrives as 1 for True and 0 for False.
        parLineacompleta = New SqlParameter("@Lineacompleta", SqlDbType.Bit)
        parLineacompleta.Value = Lineacompleta
        cms.Parameters.Add(parLineacompleta)

        ' Cajas is an Integer but is sent as Decimal with scale 0. For example, 12 boxes arrive as
        ' 12.
        parCajas = New SqlParameter("@Cajas", SqlDbType.Decimal)
        parCajas.Value = Cajas
        cms.Parameters.Add(parCajas)

        parLargo = New SqlParameter("@Largo", SqlDbType.Float)
        parLargo.Value = Largo
        cms.Parameters.Add(parLargo)

        parAncho = New SqlParameter("@Ancho", SqlDbType.Float)
        parAncho.Value = Ancho
        cms.Parameters.Add(parAncho)

        parAlto = New SqlParameter("@Alto", SqlDbType.Float)
        parAlto.Value = Alto
        cms.Parameters.Add(parAlto)

        ' Nserie uses fixed Char, so its length follows the string passed, as with Serie.
        parNserie = New SqlParameter("@Nserie", SqlDbType.Char)
        parNserie.Value = Nserie
        cms.Parameters.Add(parNserie)

        parTalla = New SqlParameter("@Idtalla", SqlDbType.Int)
        parTalla.Value = Talla
        cms.Parameters.Add(parTalla)

        parColor = New SqlParameter("@Idcolor", SqlDbType.Int)
        parColor.Value = Color
        cms.Parameters.Add(parColor)

        parModelo = New SqlParameter("@Idmodelo", SqlDbType.Int)
        parModelo.Value = Modelo
        cms.Parameters.Add(parModelo)

        parAcabado = New SqlParameter("@Idacabado", SqlDbType.Int)
        parAcabado.Value = Acabado
        cms.Parameters.Add(parAcabado)

        parPlaca = New SqlParameter("@Idplaca", SqlDbType.Int)
        parPlaca.Value = Placa
        cms.Parameters.Add(parPlaca)

        parSuplemento = New SqlParameter("@Suplemento", SqlDbType.Float)
        parSuplemento.Value = Suplemento
        cms.Parameters.Add(parSuplemento)

        parTipo = New SqlParameter("@Tipo", SqlDbType.Int)
        parTipo.Value = Tipo
        cms.Parameters.Add(parTipo)

        parCantidadb = New SqlParameter("@Cantidadb", SqlDbType.Float)
        parCantidadb.Value = Cantidadb
        cms.Parameters.Add(parCantidadb)

        parPartida = New SqlParameter("@Idpartida", SqlDbType.Int)
        parPartida.Value = Partida
        cms.Parameters.Add(parPartida)

        parIncidencia = New SqlParameter("@Idincidencia", SqlDbType.Int)
        parIncidencia.Value = Incidencia
        cms.Parameters.Add(parIncidencia)

        parPeso = New SqlParameter("@Peso", SqlDbType.Float)
        parPeso.Value = Peso
        cms.Parameters.Add(parPeso)

        parEmbalaje = New SqlParameter("@Idembalaje", SqlDbType.Int)
        parEmbalaje.Value = Embalaje
        cms.Parameters.Add(parEmbalaje)

        ' Descripcion2 and Observaciones are sent as Char, not NVarChar. Characters outside the
        ' server's code page for that column may not survive the conversion.
        parDescripcion2 = New SqlParameter("@Descripcion2", SqlDbType.Char)
        parDescripcion2.Value = Descripcion2
        cms.Parameters.Add(parDescripcion2)

        parObservaciones = New SqlParameter("@Observaciones", SqlDbType.Char)
        parObservaciones.Value = Observaciones
        cms.Parameters.Add(parObservaciones)

        parArticulo2 = New SqlParameter("@Idarticulo2", SqlDbType.NVarChar)
        parArticulo2.Value = Articulo2
        cms.Parameters.Add(parArticulo2)

        parSeriedoc = New SqlParameter("@Seriedoc", SqlDbType.Char)
        parSeriedoc.Value = Seriedoc
        cms.Parameters.Add(parSeriedoc)

        ' Seriedoc and Numerodoc form a second series/number pair beside Serie and Numero, with
        ' the same Char and Decimal typing.
        parNumerodoc = New SqlParameter("@Numerodoc", SqlDbType.Decimal)
        parNumerodoc.Value = Numerodoc
        cms.Parameters.Add(parNumerodoc)

        parUsuario = New SqlParameter("@Idusuario", SqlDbType.Int)
        parUsuario.Value = Usuario
        cms.Parameters.Add(parUsuario)

        ' Fijo and Marco are sent as Bit flags under the names @Fijo and @Marco, even though the
        ' variables carry an "Id" prefix.
        parIdFijo = New SqlParameter("@Fijo", SqlDbType.Bit)
        parIdFijo.Value = Fijo
        cms.Parameters.Add(parIdFijo)

        parIdMarco = New SqlParameter("@Marco", SqlDbType.Bit)
        parIdMarco.Value = Marco
        cms.Parameters.Add(parIdMarco)

        ' The lateral, frontal, folding and fixed-angle measurements are all sent as Float in
        ' alto/ancho pairs. Each value passes unchanged, and zero is sent as 0, not as NULL.
        parLateralizquierdoalto = New SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        parLateralizquierdoalto.Value = lateralizquierdoalto
        cms.Parameters.Add(parLateralizquierdoalto)

        parLateralizquierdoancho = New SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        parLateralizquierdoancho.Value = lateralizquierdoancho
        cms.Parameters.Add(parLateralizquierdoancho)

        parLateralderechoalto = New SqlParameter("@lateralderechoalto", SqlDbType.Float)
        parLateralderechoalto.Value = lateralderechoalto
        cms.Parameters.Add(parLateralderechoalto)

        parLateralderechoancho = New SqlParameter("@lateralderechoancho", SqlDbType.Float)
        parLateralderechoancho.Value = lateralderechoancho
        cms.Parameters.Add(parLateralderechoancho)

        parFrontalalto = New SqlParameter("@frontalalto", SqlDbType.Float)
        parFrontalalto.Value = frontalalto
        cms.Parameters.Add(parFrontalalto)

        parFrontalancho = New SqlParameter("@frontalancho", SqlDbType.Float)
        parFrontalancho.Value = frontalancho
        cms.Parameters.Add(parFrontalancho)

        ' tipomarco and tipoplegable are Int codes; what each value means is defined on the server
        ' side.
        partipomarco = New SqlParameter("@tipomarco", SqlDbType.Int)
        partipomarco.Value = tipomarco
        cms.Parameters.Add(partipomarco)

        parIdtipoplegable = New SqlParameter("@tipoplegable", SqlDbType.Int)
        parIdtipoplegable.Value = tipoplegable
        cms.Parameters.Add(parIdtipoplegable)

        parPlegablederechoalto = New SqlParameter("@plegablederechoalto", SqlDbType.Float)
        parPlegablederechoalto.Value = plegablederechoalto
        cms.Parameters.Add(parPlegablederechoalto)

        parPlegablederechoancho = New SqlParameter("@plegablederechoancho", SqlDbType.Float)
        parPlegablederechoancho.Value = plegablederechoancho
        cms.Parameters.Add(parPlegablederechoancho)

        parPlegableizquierdoalto = New SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        parPlegableizquierdoalto.Value = plegableizquierdoalto
        cms.Parameters.Add(parPlegableizquierdoalto)

        parPlegableizquierdoancho = New SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        parPlegableizquierdoancho.Value = plegableizquierdoancho
        cms.Parameters.Add(parPlegableizquierdoancho)

        ' ruta goes as NVarChar, sized from the string passed, so a long path is not cut on the
        ' client.
        parRuta = New SqlParameter("@ruta", SqlDbType.NVarChar)
        parRuta.Value = ruta
        cms.Parameters.Add(parRuta)

        parLateralfijoanguloalto = New SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        parLateralfijoanguloalto.Value = lateralfijoanguloalto
        cms.Parameters.Add(parLateralfijoanguloalto)

        parLateralfijoanguloancho = New SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        parLateralfijoanguloancho.Value = lateralfijoanguloancho
        cms.Parameters.Add(parLateralfijoanguloancho)

        parLateralfijofrontalalto = New SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        parLateralfijofrontalalto.Value = lateralfijofrontalalto
        cms.Parameters.Add(parLateralfijofrontalalto)

        parLateralfijofrontalancho = New SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        parLateralfijofrontalancho.Value = lateralfijofrontalancho
        cms.Parameters.Add(parLateralfijofrontalancho)

        ' The ticket, offer, order and delivery-note references are sent as separate series/number
        ' pairs. Each number is an Integer converted to Decimal with scale 0.
        ptrserieticke = New SqlParameter("@serieticke", SqlDbType.Char)
        ptrserieticke.Value = serieticke
        cms.Parameters.Add(ptrserieticke)

        ptrnumeroticke = New SqlParameter("@numeroticke", SqlDbType.Decimal)
        ptrnumeroticke.Value = numeroticke
        cms.Parameters.Add(ptrnumeroticke)

        ptrserieoferta = New SqlParameter("@serieoferta", SqlDbType.Char)
        ptrserieoferta.Value = serieoferta
        cms.Parameters.Add(ptrserieoferta)

        ptrnumerooferta = New SqlParameter("@numerooferta", SqlDbType.Decimal)
        ptrnumerooferta.Value = numerooferta
        cms.Parameters.Add(ptrnumerooferta)

        ptrseriepedido = New SqlParameter("@seriepedido", SqlDbType.Char)
        ptrseriepedido.Value = seriepedido
        cms.Parameters.Add(ptrseriepedido)

        ptrnumeropedido = New SqlParameter("@numeropedido", SqlDbType.Decimal)
        ptrnumeropedido.Value = numeropedido
        cms.Parameters.Add(ptrnumeropedido)

        ptrseriealbaran = New SqlParameter("@seriealbaran", SqlDbType.Char)
        ptrseriealbaran.Value = seriealbaran
        cms.Parameters.Add(ptrseriealbaran)

        ptrnumeroalbaran = New SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        ptrnumeroalbaran.Value = numeroalbaran
        cms.Parameters.Add(ptrnumeroalbaran)

        ' A ReturnValue parameter gets its value only after ExecuteNonQuery completes. Its name
        ' does not have to match anything in the procedure.
        parRetorno = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parRetorno.Direction = ParameterDirection.ReturnValue
        cms.Parameters.Add(parRetorno)

        ' ExecuteNonQuery's affected-row count is discarded; only the procedure's RETURN value
        ' decides the result. The Finally block releases the command and the connection whether
        ' execution succeeds or throws.
        Try
            cms.ExecuteNonQuery()

            ' CShort narrows the returned Int to the range -32768 to 32767, and the result is
            ' widened back to Integer. A return of 5 yields 5, while 40000 would raise
            ' OverflowException. That exception passes through Finally and reaches the caller, so
            ' Return is never reached.
            Retorno = CShort(cms.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The command is disposed before the connection is closed, so nothing is left bound to
            ' an open connection.
            cms.Dispose()
            cn.Close()
            cn.Dispose()
        End Try
        ' Retorno is reached only after a successful execute and conversion, so it always holds
        ' the procedure's value rather than the Integer default of 0.
        Return Retorno

    End Function

#End Region

End Class
End Namespace
