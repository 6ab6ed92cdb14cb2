' Runs the stored procedure dbo.gestion_NuevoFacturaCompras2 for a single document line and hands
' back the procedure's integer return code. Its one function opens its own connection from the
' given connection string and builds a stored-procedure command. Each argument other than the
' connection string becomes one typed, named input parameter. It then adds a return-value
' parameter and executes the command. The connection is closed and the command disposed whether or
' not execution succeeds, so the function holds no state between calls and callers need no set-up
' order.
Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' The result is whatever integer the stored procedure RETURNs, narrowed to Short before being
    ''' widened back to Integer. Any meaning of the code (new line number, status, error flag) is
    ''' decided inside the procedure, not here. Every value is sent exactly as received: nothing is
    ''' validated, defaulted or rounded in Visual Basic, so range and business checks belong to the
    ''' caller or the procedure.
    ''' </summary>
    Public Function NuevoFacturaVentasComprasL(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Cliente As Integer, ByVal Nli As Integer, ByVal Articulo As String, ByVal Descripcion As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Dto As Double, ByVal Dtolinea As Double, ByVal Comision1 As Double, ByVal Comision2 As Double, ByVal Idpverde As Integer, ByVal Iva As Integer, ByVal Idalmacen As Integer, ByVal Dtokilo As Double, ByVal Dtoeuros As Double, ByVal Comisioneuros1 As Double, ByVal Comisioneuros2 As Double, ByVal Canservida As Double, ByVal Lineacompleta As Boolean, ByVal Cajas As Integer, ByVal Largo As Double, ByVal Ancho As Double, ByVal Alto As Double, ByVal Nserie As String, ByVal Idtalla As Integer, ByVal Idcolor As Integer, ByVal idmodelo As Integer, ByVal Idacabado As Integer, ByVal Idplaca As Integer, ByVal Suplemento As Double, ByVal Tipo As Integer, ByVal Cantidadb As Double, ByVal Idpartida As Integer, ByVal Idincidencia As Integer, ByVal Peso As Double, ByVal Idembalaje As Integer, ByVal Descripcion2 As String, ByVal Observaciones As String, ByVal Idarticulo2 As String, ByVal Seriedoc As String, ByVal Numerodoc As Integer, ByVal Idusuario As Integer, ByVal Fijo As Boolean, ByVal Marco As Boolean, ByVal lateralizquierdoalto As Double, ByVal lateralizquierdoancho As Double, ByVal lateralderechoalto As Double, ByVal lateralderechoancho As Double, ByVal frontalalto As Double, ByVal frontalancho As Double, ByVal tipomarco As Integer, ByVal tipoplegable As Integer, ByVal plegablederechoalto As Double, ByVal plegablederechoancho As Double, ByVal plegableizquierdoalto As Double, ByVal plegableizquierdoancho As Double, ByVal ruta As String, ByVal lateralfijoanguloalto As Double, ByVal lateralfijoanguloancho As Double, ByVal lateralfijofrontalalto As Double, ByVal lateralfijofrontalancho As Double, ByVal serieticke As String, ByVal numeroticke As Integer, ByVal serieoferta As String, ByVal numerooferta As Integer, ByVal seriepedido As String, ByVal numeropedido As Integer, ByVal seriealbaran As String, ByVal numeroalbaran As Integer) As Integer
        ' The connection is created per call and is not shared with other methods, so each line
        ' costs one open/close cycle. Any pooling comes from the provider, keyed on the exact
        ' connection string.
        Dim cn As New SqlClient.SqlConnection(CadenaConexion)
        ' A failed open is shown in a message box and then rethrown, so no command is run against
        ' a closed connection.
        Try
            ' A new SqlConnection always starts Closed, so in practice this Open runs on every
            ' call. The state check only matters if the object were reused.
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        ' With CommandType.StoredProcedure, SqlClient binds parameters by name rather than
        ' position. Every name below must therefore match a parameter declared by the procedure,
        ' while the order they are added in does not matter.
        Dim cm As New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_NuevoFacturaCompras2"
        cm.CommandType = CommandType.StoredProcedure
        Dim prmEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        cm.Parameters.Add(prmEjercicio)
        ' The argument Centro is sent as @Idcentro. Likewise Cliente goes as @Idcliente and
        ' Articulo as @Idarticulo, so the procedure sees different names from the Visual Basic
        ' arguments.
        Dim prmIdcentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        prmIdcentro.Value = Centro
        cm.Parameters.Add(prmIdcentro)
        ' Char parameters are created without a Size, so SqlClient sizes each one from the string
        ' it carries. If a value is Nothing, the parameter is sent with no value: the procedure
        ' then uses its declared default, or fails if it has none. Sending SQL NULL needs
        ' DBNull.Value instead.
        Dim prmSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        prmSerie.Value = Serie
        cm.Parameters.Add(prmSerie)
        ' Integer arguments such as Numero, Cliente and Nli are declared as Decimal parameters and
        ' converted on send. For example, Numero 1542 travels as decimal 1542 with no fractional
        ' part.
        Dim prmNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        prmNumero.Value = Numero
        cm.Parameters.Add(prmNumero)
        Dim prmCliente As New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        prmCliente.Value = Cliente
        cm.Parameters.Add(prmCliente)
        Dim prmNli As New SqlClient.SqlParameter("@Nli", SqlDbType.Decimal)
        prmNli.Value = Nli
        cm.Parameters.Add(prmNli)
        Dim prmArticulo As New SqlClient.SqlParameter("@Idarticulo", SqlDbType.Char)
        prmArticulo.Value = Articulo
        cm.Parameters.Add(prmArticulo)
        ' Descripcion and @ruta use NVarChar, so they keep Unicode text. The other text parameters
        ' are Char, which is a non-Unicode type whose handling of accented characters depends on
        ' the server collation.
        Dim prmDescripcion As New SqlClient.SqlParameter("@Descripcion", SqlDbType.NVarChar)
        prmDescripcion.Value = Descripcion
        cm.Parameters.Add(prmDescripcion)
        ' Float parameters map directly to Double, so quantities, discounts and dimensions reach
        ' the server with full double precision.
        Dim prmCantidad As New SqlClient.SqlParameter("@Cantidad", SqlDbType.Float)
        prmCantidad.Value = Cantidad
        cm.Parameters.Add(prmCantidad)
        ' Money parameters hold at most four decimal places, so a Double price is rounded when
        ' converted. For instance, 12.34567 is stored as 12.3457. The same applies to Dtoeuros and
        ' both Comisioneuros values.
        Dim prmPrecio As New SqlClient.SqlParameter("@Precio", SqlDbType.Money)
        prmPrecio.Value = Precio
        cm.Parameters.Add(prmPrecio)
        Dim prmDto As New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        prmDto.Value = Dto
        cm.Parameters.Add(prmDto)
        Dim prmDtolinea As New SqlClient.SqlParameter("@Dtolinea", SqlDbType.Float)
        prmDtolinea.Value = Dtolinea
        cm.Parameters.Add(prmDtolinea)
        Dim prmComision1 As New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        prmComision1.Value = Comision1
        cm.Parameters.Add(prmComision1)
        Dim prmComision2 As New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        prmComision2.Value = Comision2
        cm.Parameters.Add(prmComision2)
        Dim prmidpverde As New SqlClient.SqlParameter("@Idpverde", SqlDbType.Int)
        prmidpverde.Value = Idpverde
        cm.Parameters.Add(prmidpverde)
        Dim prmIva As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        prmIva.Value = Iva
        cm.Parameters.Add(prmIva)
        Dim prmidalmacen As New SqlClient.SqlParameter("@Idalmacen", SqlDbType.Int)
        prmidalmacen.Value = Idalmacen
        cm.Parameters.Add(prmidalmacen)
        Dim prmdtokilo As New SqlClient.SqlParameter("@Dtokilo", SqlDbType.Float)
        prmdtokilo.Value = Dtokilo
        cm.Parameters.Add(prmdtokilo)
        Dim prmdtoeuros As New SqlClient.SqlParameter("@Dtoeuros", SqlDbType.Money)
        prmdtoeuros.Value = Dtoeuros
        cm.Parameters.Add(prmdtoeuros)
        Dim prmComisioneuros1 As New SqlClient.SqlParameter("@Comisioneuros1", SqlDbType.Money)
        prmComisioneuros1.Value = Comisioneuros1
        cm.Parameters.Add(prmComisioneuros1)
        Dim prmComisioneuros2 As New SqlClient.SqlParameter("@Comisioneuros2", SqlDbType.Money)
        prmComisioneuros2.Value = Comisioneuros2
        cm.Parameters.Add(prmComisioneuros2)
        Dim prmCanservida As New SqlClient.SqlParameter("@Canservida", SqlDbType.Float)
        prmCanservida.Value = Canservida
        cm.Parameters.Add(prmCanservida)
        ' Boolean arguments go as Bit: True becomes 1 and False becomes 0. The same holds for Fijo
        ' and Marco further down.
        Dim prmLineacompleta As New SqlClient.SqlParameter("@Lineacompleta", SqlDbType.Bit)
        prmLineacompleta.Value = Lineacompleta
        cm.Parameters.Add(prmLineacompleta)
        Dim prmCajas As New SqlClient.SqlParameter("@Cajas", SqlDbType.Int)
        prmCajas.Value = Cajas
        cm.Parameters.Add(prmCajas)
        Dim prmLargo As New SqlClient.SqlParameter("@Largo", SqlDbType.Float)
        prmLargo.Value = Largo
        cm.Parameters.Add(prmLargo)
        Dim prmAncho As New SqlClient.SqlParameter("@Ancho", SqlDbType.Float)
        prmAncho.Value = Ancho
        cm.Parameters.Add(prmAncho)
        Dim prmAlto As New SqlClient.SqlParameter("@Alto", SqlDbType.Float)
        prmAlto.Value = Alto
        cm.Parameters.Add(prmAlto)
        Dim prmNserie As New SqlClient.SqlParameter("@Nserie", SqlDbType.Char)
        prmNserie.Value = Nserie
        cm.Parameters.Add(prmNserie)
        Dim prmIdtalla As New SqlClient.SqlParameter("@Idtalla", SqlDbType.Int)
        prmIdtalla.Value = Idtalla
        cm.Parameters.Add(prmIdtalla)
        Dim prmIdcolor As New SqlClient.SqlParameter("@Idcolor", SqlDbType.Int)
        prmIdcolor.Value = Idcolor
        cm.Parameters.Add(prmIdcolor)
        Dim prmIdmodelo As New SqlClient.SqlParameter("@Idmodelo", SqlDbType.Int)
        prmIdmodelo.Value = idmodelo
        cm.Parameters.Add(prmIdmodelo)
        Dim prmIdacabado As New SqlClient.SqlParameter("@Idacabado", SqlDbType.Int)
        prmIdacabado.Value = Idacabado
        cm.Parameters.Add(prmIdacabado)
        Dim prmIdplaca As New SqlClient.SqlParameter("@Idplaca", SqlDbType.Int)
        prmIdplaca.Value = Idplaca
        cm.Parameters.Add(prmIdplaca)
        Dim prmSuplemento As New SqlClient.SqlParameter("@Suplemento", SqlDbType.Float)
        prmSuplemento.Value = Suplemento
        cm.Parameters.Add(prmSuplemento)
        Dim prmTipo As New SqlClient.SqlParameter("@Tipo", SqlDbType.Int)
        prmTipo.Value = Tipo
        cm.Parameters.Add(prmTipo)
        Dim prmCantidadb As New SqlClient.SqlParameter("@Cantidadb", SqlDbType.Float)
        prmCantidadb.Value = Cantidadb
        cm.Parameters.Add(prmCantidadb)
        Dim prmIdpartida As New SqlClient.SqlParameter("@Idpartida", SqlDbType.Int)
        prmIdpartida.Value = Idpartida
        cm.Parameters.Add(prmIdpartida)
        Dim prmIdincidencia As New SqlClient.SqlParameter("@Idincidencia", SqlDbType.Int)
        prmIdincidencia.Value = Idincidencia
        cm.Parameters.Add(prmIdincidencia)
        Dim prmPeso As New SqlClient.SqlParameter("@Peso", SqlDbType.Float)
        prmPeso.Value = Peso
        cm.Parameters.Add(prmPeso)
        Dim prmIdembalaje As New SqlClient.SqlParameter("@Idembalaje", SqlDbType.Int)
        prmIdembalaje.Value = Idembalaje
        cm.Parameters.Add(prmIdembalaje)
        ' Descripcion2 and Observaciones are Char, unlike Descripcion above. Any trailing-space
        ' padding or truncation therefore follows the procedure's own declared lengths, not this
        ' code.
        Dim prmDescripcion2 As New SqlClient.SqlParameter("@Descripcion2", SqlDbType.Char)
        prmDescripcion2.Value = Descripcion2
        cm.Parameters.Add(prmDescripcion2)
        Dim prmObservaciones As New SqlClient.SqlParameter("@Observaciones", SqlDbType.Char)
        prmObservaciones.Value = Observaciones
        cm.Parameters.Add(prmObservaciones)
        Dim prmidarticulo2 As New SqlClient.SqlParameter("@Idarticulo2", SqlDbType.Char)
        prmidarticulo2.Value = Idarticulo2
        cm.Parameters.Add(prmidarticulo2)
        Dim prmSeriedoc As New SqlClient.SqlParameter("@Seriedoc", SqlDbType.Char)
        prmSeriedoc.Value = Seriedoc
        cm.Parameters.Add(prmSeriedoc)
        ' Numerodoc, like the ticket, offer, order and delivery-note numbers below, is an Integer
        ' sent as Decimal. Each is paired with a Char series parameter so that series and number
        ' travel together.
        Dim prmNumerodoc As New SqlClient.SqlParameter("@Numerodoc", SqlDbType.Decimal)
        prmNumerodoc.Value = Numerodoc
        cm.Parameters.Add(prmNumerodoc)
        Dim prmIdusuario As New SqlClient.SqlParameter("@Idusuario", SqlDbType.Int)
        prmIdusuario.Value = Idusuario
        cm.Parameters.Add(prmIdusuario)
        Dim prmfijo As New SqlClient.SqlParameter("@Fijo", SqlDbType.Bit)
        prmfijo.Value = Fijo
        cm.Parameters.Add(prmfijo)
        Dim prmmarco As New SqlClient.SqlParameter("@Marco", SqlDbType.Bit)
        prmmarco.Value = Marco
        cm.Parameters.Add(prmmarco)
        Dim prmlateralizquierdoalto As New SqlClient.SqlParameter("@lateralizquierdoalto", SqlDbType.Float)
        prmlateralizquierdoalto.Value = lateralizquierdoalto
        cm.Parameters.Add(prmlateralizquierdoalto)
        Dim prmlateralizquierdoancho As New SqlClient.SqlParameter("@lateralizquierdoancho", SqlDbType.Float)
        prmlateralizquierdoancho.Value = lateralizquierdoancho
        cm.Parameters.Add(prmlateralizquierdoancho)
        Dim prmlateralderechoalto As New SqlClient.SqlParameter("@lateralderechoalto", SqlDbType.Float)
        prmlateralderechoalto.Value = lateralderechoalto
        cm.Parameters.Add(prmlateralderechoalto)
        Dim prmlateralderechoancho As New SqlClient.SqlParameter("@lateralderechoancho", SqlDbType.Float)
        prmlateralderechoancho.Value = lateralderechoancho
        cm.Parameters.Add(prmlateralderechoancho)
        Dim prmfrontalalto As New SqlClient.SqlParameter("@frontalalto", SqlDbType.Float)
        prmfrontalalto.Value = frontalalto
        cm.Parameters.Add(prmfrontalalto)
        Dim prmfrontalancho As New SqlClient.SqlParameter("@frontalancho", SqlDbType.Float)
        prmfrontalancho.Value = frontalancho
        cm.Parameters.Add(prmfrontalancho)
        Dim prmtipomarco As New SqlClient.SqlParameter("@tipomarco", SqlDbType.Int)
        prmtipomarco.Value = tipomarco
        cm.Parameters.Add(prmtipomarco)
        Dim prmtipoplegable As New SqlClient.SqlParameter("@tipoplegable", SqlDbType.Int)
        prmtipoplegable.Value = tipoplegable
        cm.Parameters.Add(prmtipoplegable)
        Dim prmplegablederechoalto As New SqlClient.SqlParameter("@plegablederechoalto", SqlDbType.Float)
        prmplegablederechoalto.Value = plegablederechoalto
        cm.Parameters.Add(prmplegablederechoalto)
        Dim prmplegablederechoancho As New SqlClient.SqlParameter("@plegablederechoancho", SqlDbType.Float)
        prmplegablederechoancho.Value = plegablederechoancho
        cm.Parameters.Add(prmplegablederechoancho)
        Dim prmplegableizquierdoalto As New SqlClient.SqlParameter("@plegableizquierdoalto", SqlDbType.Float)
        prmplegableizquierdoalto.Value = plegableizquierdoalto
        cm.Parameters.Add(prmplegableizquierdoalto)
        Dim prmplegableizquierdoancho As New SqlClient.SqlParameter("@plegableizquierdoancho", SqlDbType.Float)
        prmplegableizquierdoancho.Value = plegableizquierdoancho
        cm.Parameters.Add(prmplegableizquierdoancho)
        ' @ruta is the only text parameter after Descripcion sent as NVarChar, so a path with
        ' non-ASCII characters keeps them.
        Dim prmruta As New SqlClient.SqlParameter("@ruta", SqlDbType.NVarChar)
        prmruta.Value = ruta
        cm.Parameters.Add(prmruta)
        Dim prmlateralfijoanguloalto As New SqlClient.SqlParameter("@lateralfijoanguloalto", SqlDbType.Float)
        prmlateralfijoanguloalto.Value = lateralfijoanguloalto
        cm.Parameters.Add(prmlateralfijoanguloalto)
        Dim prmlateralfijoanguloancho As New SqlClient.SqlParameter("@lateralfijoanguloancho", SqlDbType.Float)
        prmlateralfijoanguloancho.Value = lateralfijoanguloancho
        cm.Parameters.Add(prmlateralfijoanguloancho)
        Dim prmlateralfijofrontalalto As New SqlClient.SqlParameter("@lateralfijofrontalalto", SqlDbType.Float)
        prmlateralfijofrontalalto.Value = lateralfijofrontalalto
        cm.Parameters.Add(prmlateralfijofrontalalto)
        Dim prmlateralfijofrontalancho As New SqlClient.SqlParameter("@lateralfijofrontalancho", SqlDbType.Float)
        prmlateralfijofrontalancho.Value = lateralfijofrontalancho
        cm.Parameters.Add(prmlateralfijofrontalancho)
        ' The four series/number pairs that follow are sent exactly as given. Passing an empty
        ' series or a zero number is the caller's way of leaving a reference unset, and how that
        ' is read is up to the procedure.
        Dim prmserieticke As New SqlClient.SqlParameter("@serieticke", SqlDbType.Char)
        prmserieticke.Value = serieticke
        cm.Parameters.Add(prmserieticke)
        Dim prmnumeroticke As New SqlClient.SqlParameter("@numeroticke", SqlDbType.Decimal)
        prmnumeroticke.Value = numeroticke
        cm.Parameters.Add(prmnumeroticke)
        Dim prmserieoferta As New SqlClient.SqlParameter("@serieoferta", SqlDbType.Char)
        prmserieoferta.Value = serieoferta
        cm.Parameters.Add(prmserieoferta)
        Dim prmnumerooferta As New SqlClient.SqlParameter("@numerooferta", SqlDbType.Decimal)
        prmnumerooferta.Value = numerooferta
        cm.Parameters.Add(prmnumerooferta)
        Dim prmseriepedido As New SqlClient.SqlParameter("@seriepedido", SqlDbType.Char)
        prmseriepedido.Value = seriepedido
        cm.Parameters.Add(prmseriepedido)
        Dim prmnumeropedido As New SqlClient.SqlParameter("@numeropedido", SqlDbType.Decimal)
        prmnumeropedido.Value = numeropedido
        cm.Parameters.Add(prmnumeropedido)
        Dim prmseriealbaran As New SqlClient.SqlParameter("@seriealbaran", SqlDbType.Char)
        prmseriealbaran.Value = seriealbaran
        cm.Parameters.Add(prmseriealbaran)
        Dim prmnumeroalbaran As New SqlClient.SqlParameter("@numeroalbaran", SqlDbType.Decimal)
        prmnumeroalbaran.Value = numeroalbaran
        cm.Parameters.Add(prmnumeroalbaran)

        ' This parameter has to be added with Direction ReturnValue for SqlClient to capture the
        ' RETURN value. Without it, the read after ExecuteNonQuery would fail because no parameter
        ' named @RETURN_VALUE would exist in the collection.
        Dim prmReturnValue As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmReturnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(prmReturnValue)
        Try
            ' ExecuteNonQuery ignores any result sets the procedure produces. Only the
            ' return-value parameter is read afterwards, and it is filled once execution
            ' completes.
            cm.ExecuteNonQuery()
            ' The value is narrowed with CShort, so a return code outside -32768 to 32767 raises
            ' an OverflowException here instead of being returned. The Finally block still runs in
            ' that case. A SQL error during execution also propagates to the caller with no
            ' message box, unlike a failure to open.
            NuevoFacturaVentasComprasL = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed on success and on any exception from execution or from the
            ' conversion above, so a failing line does not leave the connection open.
            cn.Close()
            ' Disposing the command after closing releases it. The parameter objects become
            ' unreachable once this method returns.
            cm.Dispose()
        End Try
    End Function

End Class
End Namespace
