' Sends one article's field values to the SQL Server stored procedure
' dbo.gestion_ActualizaArticulo and returns the procedure's integer return code. ActualizaArticulo
' opens its own connection from the connection string it is given. It then builds one typed
' SqlParameter per argument, plus one return-value parameter, and runs the procedure with
' ExecuteNonQuery. Afterwards it disposes the command and closes the connection. Calls share no
' state: each call creates, uses and releases its own connection and command, so callers need no
' set-up or call order.
Option Strict Off
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Every optional argument is always added as a parameter. Leaving one out therefore sends its
    ''' default value (empty string, 0, False or 1 January 2000) to the procedure rather than
    ''' omitting it. Nothing here validates or relates the arguments to each other, so any
    ''' consistency between fields is left to the caller and the procedure. The result is whatever
    ''' code the procedure returns, and it is only returned when the whole call succeeds.
    ''' </summary>
    Public Function ActualizaArticulo(ByVal CadenaConexion As String, Optional ByVal Codigo As String = "", Optional ByVal Descripcion As String = "", Optional ByVal Detalle As String = "", Optional ByVal CBarras As String = "", Optional ByVal CBarrasProveedor As String = "", Optional ByVal Ctaventas As String = "", Optional ByVal Ctacompras As String = "", Optional ByVal IdFamilia As Integer = 0, Optional ByVal IdMarca As Integer = 0, Optional ByVal IdModelo As Integer = 0, Optional ByVal IdColor As Integer = 0, Optional ByVal IdAcabado As Integer = 0, Optional ByVal TipoServicio As Integer = 0, Optional ByVal IdMateria As Integer = 0, Optional ByVal FAlta As DateTime = #1/1/2000#, Optional ByVal FBaja As DateTime = #1/1/2000#, Optional ByVal FEdicion As DateTime = #1/1/2000#, Optional ByVal Ivasn As Boolean = False, Optional ByVal Localizacion As String = "", Optional ByVal Unimedida As Integer = 0, Optional ByVal Peso As Double = 0, Optional ByVal PesoCaja As Double = 0, Optional ByVal UniCaja As Double = 0, Optional ByVal Aranceles As Double = 0, Optional ByVal FCaducidad As DateTime = #1/1/2000#, Optional ByVal Volumen As Double = 0, Optional ByVal Alto As Double = 0, Optional ByVal Ancho As Double = 0, Optional ByVal Largo As Double = 0, Optional ByVal Tara As Double = 0, Optional ByVal SotckIni As Double = 0, Optional ByVal StockMini As Double = 0, Optional ByVal StockMax As Double = 0, Optional ByVal PendienteRecibir As Double = 0, Optional ByVal PendienteServir As Double = 0, Optional ByVal Iva As Integer = 0, Optional ByVal Servicio As Boolean = False, Optional ByVal UsoInterno As Boolean = False, Optional ByVal Compuesto As Boolean = False, Optional ByVal Deteriorado As Boolean = False, Optional ByVal Robado As Boolean = False, Optional ByVal Perdido As Boolean = False, Optional ByVal Obsoleto As Boolean = False, Optional ByVal Inventaria As Boolean = False, Optional ByVal Novedad As Boolean = False, Optional ByVal ControlExistencias As Boolean = False, Optional ByVal Listar As Boolean = False, Optional ByVal Web As Boolean = False, Optional ByVal FormaVenta As Integer = 0, Optional ByVal Precauciones As Integer = 0, Optional ByVal DescripcionOferta As String = "", Optional ByVal TipoEnvase As Integer = 0, Optional ByVal RefProv As String = "", Optional ByVal IdAutor As Integer = 0, Optional ByVal IdEditorial As Integer = 0, Optional ByVal IdCollecion As Integer = 0, Optional ByVal UnidadVolumen As Integer = 0, Optional ByVal Observaciones As String = "", Optional ByVal Pvp1 As Double = 0, Optional ByVal Pvp2 As Double = 0, Optional ByVal Pvp3 As Double = 0, Optional ByVal Pvp4 As Double = 0, Optional ByVal pvpTpv As Double = 0, Optional ByVal Dto1 As Double = 0, Optional ByVal Dto2 As Double = 0, Optional ByVal Dto3 As Double = 0, Optional ByVal Dto4 As Double = 0, Optional ByVal DtoTpv As Double = 0, Optional ByVal Ean As Integer = 0, Optional ByVal IdProveedor As Double = 0, Optional ByVal CantUltima As Integer = 0, Optional ByVal Existencias As Double = 0, Optional ByVal activarpeyme As Boolean = False, Optional ByVal Lote As String = "", Optional ByVal UnidadLote As Double = 0, Optional ByVal ControlNserie As Boolean = False, Optional ByVal ControlLote As Boolean = False, Optional ByVal DiasLote As Integer = 0, Optional ByVal Garantia As Integer = 0, Optional ByVal fenvase As DateTime = #1/1/2000#, Optional ByVal PrecioTalla As Boolean = False, Optional ByVal PrecioColor As Boolean = False, Optional ByVal SoloWeb As Boolean = False, Optional ByVal www As String = "", Optional ByVal Ofertasn As Boolean = False, Optional ByVal PvpOferta As Decimal = 0, Optional ByVal FiniOferta As DateTime = #1/1/2000#, Optional ByVal FFinOferta As DateTime = #1/1/2000#, Optional ByVal IdDepartamentoWeb As Integer = 0, Optional ByVal IdSeccion As Integer = 0, Optional ByVal Consultar As Boolean = False, Optional ByVal Factumes As Integer = 0, Optional ByVal Desdemes As Integer = 0, Optional ByVal tasapverde As Boolean = False, Optional ByVal MargenComercial1 As Double = 0, Optional ByVal Portes As Double = 0, Optional ByVal Imagen As String = "", Optional ByVal WebConsulta As String = "", Optional ByVal ArticuloKit As Boolean = False, Optional ByVal FUltCompra As DateTime = #1/1/2000#, Optional ByVal UltCantCompra As Double = 0, Optional ByVal UltPrecioCompra As Double = 0, Optional ByVal fultfactura As DateTime = #1/1/2000#, Optional ByVal Coste As Double = 0, Optional ByVal IdDisponibilidad As Integer = 0, Optional ByVal FeclPrevistaLlegada As DateTime = #1/1/2000#, Optional ByVal IdUsuario As Integer = 0, Optional ByVal UltPrecioCoste As Double = 0, Optional ByVal MargenComercial2 As Double = 0, Optional ByVal MargenComercial3 As Double = 0, Optional ByVal MargenComercial4 As Double = 0, Optional ByVal MargenComercialTpv As Double = 0, Optional ByVal MargenComercialOferta As Double = 0, Optional ByVal Isbn As String = "", Optional ByVal IdPlaca As Integer = 0, Optional ByVal UnidadesPlaca As Integer = 0, Optional ByVal DtoExposicion As Boolean = False, Optional ByVal ImporteDescuentoExposicion As Double = 0, Optional ByVal UnidadMedidaSale As Integer = 0, Optional ByVal IdAcrilico As Integer = 0, Optional ByVal IdSerigrafia As Integer = 0, Optional ByVal UnidadEntra As Double = 0, Optional ByVal UnidadSale As Double = 0, Optional ByVal EquivalenciaEntra As String = "", Optional ByVal EquivalenciaSale As String = "", Optional ByVal BloqueDe As String = "", Optional ByVal PrecioSalida As Double = 0) As Integer
        ' A new connection object is created on each call. With SqlClient's default pooling, the
        ' Close at the end returns the physical connection to the pool rather than tearing it
        ' down. A malformed connection string makes this constructor throw before the Try below,
        ' so no message box appears for that case.
        Dim Conn As New SqlConnection(CadenaConexion)
        ' Holds 0 until the procedure's code is read after execution. If any step throws, the
        ' method exits through the exception and this value is never returned.
        Dim ReturnValue As Integer
        'Se abre conexion
        Try
            ' A freshly constructed SqlConnection is in the Closed state, so this test always
            ' passes here and Open always runs.
            If Conn.State <> ConnectionState.Open Then Conn.Open()
        Catch ex As SqlException
            ' Shows the server's error text to the user before passing the failure on. Only
            ' SqlException is caught here, so other failures from Open, such as
            ' InvalidOperationException, propagate without the message box.
            MessageBox.Show(ex.Message)
            ' A bare Throw rethrows the same exception with its original stack trace, so the
            ' caller still sees the failure and no command is built.
            Throw
        End Try
        ' The command is disposed in the Finally block after execution, together with closing the
        ' connection.
        Dim cmd As New SqlCommand
        With cmd
            .Connection = Conn
            .CommandText = "dbo.gestion_ActualizaArticulo"
            ' With CommandType.StoredProcedure, SqlClient calls the procedure by name and binds
            ' parameters by name, so the order in which they are added below does not matter.
            ' Every name must match a parameter of dbo.gestion_ActualizaArticulo, though. An
            ' unknown name, or a required procedure parameter that is not supplied, makes
            ' ExecuteNonQuery throw SqlException.
            .CommandType = CommandType.StoredProcedure
            ' @idcodigo is sent as NVarChar, which is Unicode, while most text arguments below go
            ' as Char, which is fixed-length and non-Unicode. No Size is set on any text
            ' parameter, so SqlClient takes the length from the value actually sent.
            Dim idcodigoParam As New SqlParameter("@idcodigo", SqlDbType.NVarChar)
            ' If a caller explicitly passes Nothing for a string argument, the parameter's Value
            ' is null. SqlClient then treats the parameter as not supplied instead of sending SQL
            ' NULL, so the same rule applies to every string parameter below.
            idcodigoParam.Value = Codigo
            .Parameters.Add(idcodigoParam)
            ' Char parameters carry non-Unicode text, so characters outside the database's code
            ' page may not survive the conversion. The NVarChar parameters (@idcodigo and the last
            ' three text fields) do not have this limit.
            Dim descripcionParam As New SqlParameter("@descripcion", SqlDbType.Char)
            descripcionParam.Value = Descripcion
            .Parameters.Add(descripcionParam)
            Dim detalleParam As New SqlParameter("@detalle", SqlDbType.Char)
            detalleParam.Value = Detalle
            .Parameters.Add(detalleParam)
            Dim codbarrasParam As New SqlParameter("@codbarras", SqlDbType.Char)
            codbarrasParam.Value = CBarras
            .Parameters.Add(codbarrasParam)
            Dim codbarrasprovParam As New SqlParameter("@codbarrasprov", SqlDbType.Char)
            codbarrasprovParam.Value = CBarrasProveedor
            .Parameters.Add(codbarrasprovParam)
            Dim ctaventasParam As New SqlParameter("@ctaventas", SqlDbType.Char)
            ctaventasParam.Value = Ctaventas
            .Parameters.Add(ctaventasParam)
            Dim ctacomprasParam As New SqlParameter("@ctacompras", SqlDbType.Char)
            ctacomprasParam.Value = Ctacompras
            .Parameters.Add(ctacomprasParam)
            ' Integer identifiers go as Int. An omitted one is sent as the number 0, not as NULL,
            ' because the Visual Basic Integer defaults cannot represent NULL.
            Dim idfamiliaParam As New SqlParameter("@idfamilia", SqlDbType.Int)
            idfamiliaParam.Value = IdFamilia
            .Parameters.Add(idfamiliaParam)
            Dim idmarcaParam As New SqlParameter("@idmarca", SqlDbType.Int)
            idmarcaParam.Value = IdMarca
            .Parameters.Add(idmarcaParam)
            Dim idmodeloParam As New SqlParameter("@idmodelo", SqlDbType.Int)
            idmodeloParam.Value = IdModelo
            .Parameters.Add(idmodeloParam)
            Dim idcolorParam As New SqlParameter("@idcolor", SqlDbType.Int)
            idcolorParam.Value = IdColor
            .Parameters.Add(idcolorParam)
            Dim idacabadoParam As New SqlParameter("@idacabado", SqlDbType.Int)
            idacabadoParam.Value = IdAcabado
            .Parameters.Add(idacabadoParam)
            Dim tiposervicioParam As New SqlParameter("@tiposervicio", SqlDbType.Int)
            tiposervicioParam.Value = TipoServicio
            .Parameters.Add(tiposervicioParam)
            Dim idmateriaParam As New SqlParameter("@idmateria", SqlDbType.Int)
            idmateriaParam.Value = IdMateria
            .Parameters.Add(idmateriaParam)
            ' DateTime parameters only accept SQL Server datetime's range, which starts at 1
            ' January 1753. The default of 1 January 2000 is inside that range. A caller passing
            ' DateTime.MinValue (year 1) makes ExecuteNonQuery fail with an overflow, and the same
            ' applies to every DateTime parameter below.
            Dim faltaParam As New SqlParameter("@falta", SqlDbType.DateTime)
            faltaParam.Value = FAlta
            .Parameters.Add(faltaParam)
            Dim fbajaParam As New SqlParameter("@fbaja", SqlDbType.DateTime)
            fbajaParam.Value = FBaja
            .Parameters.Add(fbajaParam)
            Dim fedicionParam As New SqlParameter("@fedicion", SqlDbType.DateTime)
            fedicionParam.Value = FEdicion
            .Parameters.Add(fedicionParam)
            ' Bit parameters send True as 1 and False as 0. An omitted flag therefore always
            ' arrives as 0.
            Dim ivasnParam As New SqlParameter("@ivasn", SqlDbType.Bit)
            ivasnParam.Value = Ivasn
            .Parameters.Add(ivasnParam)
            Dim localizacionParam As New SqlParameter("@localizacion", SqlDbType.Char)
            localizacionParam.Value = Localizacion
            .Parameters.Add(localizacionParam)
            Dim unimedidaParam As New SqlParameter("@unimedida", SqlDbType.Int)
            unimedidaParam.Value = Unimedida
            .Parameters.Add(unimedidaParam)
            ' Float is SQL Server's double-precision type, so Double arguments like this one are
            ' sent without any loss of precision.
            Dim pesoParam As New SqlParameter("@peso", SqlDbType.Float)
            pesoParam.Value = Peso
            .Parameters.Add(pesoParam)
            Dim pesocajaParam As New SqlParameter("@pesocaja", SqlDbType.Float)
            pesocajaParam.Value = PesoCaja
            .Parameters.Add(pesocajaParam)


            Dim unicajaParam As New SqlParameter("@unicaja", SqlDbType.Float)
            unicajaParam.Value = UniCaja
            .Parameters.Add(unicajaParam)

            ' Aranceles is a Double but is sent as Money. Money keeps four decimal places and
            ' spans roughly plus or minus 922 trillion, and a value outside that range fails when
            ' the command runs.
            Dim arancelesParam As New SqlParameter("@aranceles", SqlDbType.Money)
            arancelesParam.Value = Aranceles
            .Parameters.Add(arancelesParam)
            Dim fcaducidadParam As New SqlParameter("@fcaducidad", SqlDbType.DateTime)
            fcaducidadParam.Value = FCaducidad
            .Parameters.Add(fcaducidadParam)

            Dim volumenParam As New SqlParameter("@volumen", SqlDbType.Float)
            volumenParam.Value = Volumen
            .Parameters.Add(volumenParam)
            Dim altoParam As New SqlParameter("@alto", SqlDbType.Float)
            altoParam.Value = Alto
            .Parameters.Add(altoParam)

            Dim anchoParam As New SqlParameter("@ancho", SqlDbType.Float)
            anchoParam.Value = Ancho
            .Parameters.Add(anchoParam)
            Dim largoParam As New SqlParameter("@largo", SqlDbType.Float)
            largoParam.Value = Largo
            .Parameters.Add(largoParam)

            Dim taraParam As New SqlParameter("@tara", SqlDbType.Float)
            taraParam.Value = Tara
            .Parameters.Add(taraParam)

            ' The argument SotckIni feeds @stockini. Argument and parameter names differ in
            ' spelling here, so match against the procedure by the parameter name.
            Dim stockiniParam As New SqlParameter("@stockini", SqlDbType.Float)
            stockiniParam.Value = SotckIni
            .Parameters.Add(stockiniParam)

            Dim stockminiParam As New SqlParameter("@stockmini", SqlDbType.Float)
            stockminiParam.Value = StockMini
            .Parameters.Add(stockminiParam)


            Dim stockmaxParam As New SqlParameter("@stockmax", SqlDbType.Float)
            stockmaxParam.Value = StockMax
            .Parameters.Add(stockmaxParam)

            Dim pendienterecibirParam As New SqlParameter("@pendienterecibir", SqlDbType.Float)
            pendienterecibirParam.Value = PendienteRecibir
            .Parameters.Add(pendienterecibirParam)

            Dim pendienteservirParam As New SqlParameter("@pendienteservir", SqlDbType.Float)
            pendienteservirParam.Value = PendienteServir
            .Parameters.Add(pendienteservirParam)

            ' @iva carries an Integer as Int, so the value is whatever the caller passes, with no
            ' range check in this method.
            Dim ivaParam As New SqlParameter("@iva", SqlDbType.Int)
            ivaParam.Value = Iva
            .Parameters.Add(ivaParam)

            ' From here to @web, the Boolean arguments each map one-to-one to a Bit parameter of
            ' the same name.
            Dim servicioParam As New SqlParameter("@servicio", SqlDbType.Bit)
            servicioParam.Value = Servicio
            .Parameters.Add(servicioParam)

            Dim usointernoParam As New SqlParameter("@usointerno", SqlDbType.Bit)
            usointernoParam.Value = UsoInterno
            .Parameters.Add(usointernoParam)

            Dim compuestoParam As New SqlParameter("@compuesto", SqlDbType.Bit)
            compuestoParam.Value = Compuesto
            .Parameters.Add(compuestoParam)

            Dim deterioradoParam As New SqlParameter("@deteriorado", SqlDbType.Bit)
            deterioradoParam.Value = Deteriorado
            .Parameters.Add(deterioradoParam)

            Dim robadoParam As New SqlParameter("@robado", SqlDbType.Bit)
            robadoParam.Value = Robado
            .Parameters.Add(robadoParam)

            Dim perdidoParam As New SqlParameter("@perdido", SqlDbType.Bit)
            perdidoParam.Value = Perdido
            .Parameters.Add(perdidoParam)

            Dim obsoletoParam As New SqlParameter("@obsoleto", SqlDbType.Bit)
            obsoletoParam.Value = Obsoleto
            .Parameters.Add(obsoletoParam)

            Dim inventariaParam As New SqlParameter("@inventaria", SqlDbType.Bit)
            inventariaParam.Value = Inventaria
            .Parameters.Add(inventariaParam)

            Dim novedadParam As New SqlParameter("@novedad", SqlDbType.Bit)
            novedadParam.Value = Novedad
            .Parameters.Add(novedadParam)

            Dim controlexistenciasParam As New SqlParameter("@controlexistencias", SqlDbType.Bit)
            controlexistenciasParam.Value = ControlExistencias
            .Parameters.Add(controlexistenciasParam)

            Dim listarParam As New SqlParameter("@listar", SqlDbType.Bit)
            listarParam.Value = Listar
            .Parameters.Add(listarParam)

            Dim webParam As New SqlParameter("@web", SqlDbType.Bit)
            webParam.Value = Web
            .Parameters.Add(webParam)

            Dim formaventaParam As New SqlParameter("@formaventa", SqlDbType.Int)
            formaventaParam.Value = FormaVenta
            .Parameters.Add(formaventaParam)

            Dim precaucionesParam As New SqlParameter("@precauciones", SqlDbType.Int)
            precaucionesParam.Value = Precauciones
            .Parameters.Add(precaucionesParam)

            ' @descripcionoferta goes as Char like the other descriptive text. Unlike @idcodigo,
            ' characters outside the database code page are therefore not preserved.
            Dim descripcionofertaParam As New SqlParameter("@descripcionoferta", SqlDbType.Char)
            descripcionofertaParam.Value = DescripcionOferta
            .Parameters.Add(descripcionofertaParam)

            ' This is the only parameter added with mixed case, @TipoEnvase. SQL Server usually
            ' matches parameter names case-insensitively, but that depends on the server's
            ' collation.
            Dim tipoenvaseParam As New SqlParameter("@TipoEnvase", SqlDbType.Int)
            tipoenvaseParam.Value = TipoEnvase
            .Parameters.Add(tipoenvaseParam)

            Dim refprovParam As New SqlParameter("@refprov", SqlDbType.Char)
            refprovParam.Value = RefProv
            .Parameters.Add(refprovParam)

            Dim idautorParam As New SqlParameter("@idautor", SqlDbType.Int)
            idautorParam.Value = IdAutor
            .Parameters.Add(idautorParam)

            Dim ideditorialParam As New SqlParameter("@ideditorial", SqlDbType.Int)
            ideditorialParam.Value = IdEditorial
            .Parameters.Add(ideditorialParam)

            ' The argument IdCollecion is sent under the name @idcoleccion. The spelling differs,
            ' so search by the parameter name when tracing it to the procedure.
            Dim idcoleccionParam As New SqlParameter("@idcoleccion", SqlDbType.Int)
            idcoleccionParam.Value = IdCollecion
            .Parameters.Add(idcoleccionParam)

            Dim unidadvolumenParam As New SqlParameter("@unidadvolumen", SqlDbType.Int)
            unidadvolumenParam.Value = UnidadVolumen
            .Parameters.Add(unidadvolumenParam)

            ' @observaciones is free text sent as Char, and its length follows the value passed,
            ' since no Size is set.
            Dim observacionesParam As New SqlParameter("@observaciones", SqlDbType.Char)
            observacionesParam.Value = Observaciones
            .Parameters.Add(observacionesParam)

            ' The five sale prices, @pvp1 to @pvp4 and @pvptpv, go as Money. A Double such as 12.5
            ' is sent as 12.5000, four decimal places being the Money scale.
            Dim pvp1Param As New SqlParameter("@pvp1", SqlDbType.Money)
            pvp1Param.Value = Pvp1
            .Parameters.Add(pvp1Param)

            Dim pvp2Param As New SqlParameter("@pvp2", SqlDbType.Money)
            pvp2Param.Value = Pvp2
            .Parameters.Add(pvp2Param)

            Dim pvp3Param As New SqlParameter("@pvp3", SqlDbType.Money)
            pvp3Param.Value = Pvp3
            .Parameters.Add(pvp3Param)

            Dim pvp4Param As New SqlParameter("@pvp4", SqlDbType.Money)
            pvp4Param.Value = Pvp4
            .Parameters.Add(pvp4Param)

            Dim pvptpvParam As New SqlParameter("@pvptpv", SqlDbType.Money)
            pvptpvParam.Value = pvpTpv
            .Parameters.Add(pvptpvParam)


            ' The discounts, unlike the prices, go as Float. They therefore keep full Double
            ' precision instead of being held to four decimal places.
            Dim dto1Param As New SqlParameter("@dto1", SqlDbType.Float)
            dto1Param.Value = Dto1
            .Parameters.Add(dto1Param)

            Dim dto2Param As New SqlParameter("@dto2", SqlDbType.Float)
            dto2Param.Value = Dto2
            .Parameters.Add(dto2Param)

            Dim dto3Param As New SqlParameter("@dto3", SqlDbType.Float)
            dto3Param.Value = Dto3
            .Parameters.Add(dto3Param)

            Dim dto4Param As New SqlParameter("@dto4", SqlDbType.Float)
            dto4Param.Value = Dto4
            .Parameters.Add(dto4Param)

            Dim dtotpvParam As New SqlParameter("@dtotpv", SqlDbType.Float)
            dtotpvParam.Value = DtoTpv
            .Parameters.Add(dtotpvParam)

            ' Ean is an Integer sent as Int. Values above 2147483647 cannot even be passed to this
            ' method.
            Dim eanParam As New SqlParameter("@ean", SqlDbType.Int)
            eanParam.Value = Ean
            .Parameters.Add(eanParam)

            ' IdProveedor is a Double but goes as SqlDbType.Decimal with no Precision or Scale
            ' set. SqlClient converts the Double when the command executes.
            Dim idproveedorParam As New SqlParameter("@idproveedor", SqlDbType.Decimal)
            idproveedorParam.Value = IdProveedor
            .Parameters.Add(idproveedorParam)

            ' CantUltima is an Integer sent as Float. Every Integer value converts exactly to a
            ' double, so nothing is lost.
            Dim cantultimaParam As New SqlParameter("@cantultima", SqlDbType.Float)
            cantultimaParam.Value = CantUltima
            .Parameters.Add(cantultimaParam)

            Dim existenciasParam As New SqlParameter("@existencias", SqlDbType.Float)
            existenciasParam.Value = Existencias
            .Parameters.Add(existenciasParam)

            Dim activarpeymeParam As New SqlParameter("@activarpeyme", SqlDbType.Bit)
            activarpeymeParam.Value = activarpeyme
            .Parameters.Add(activarpeymeParam)

            ' The lot fields follow. @lote is Char text, @unidadlote a Float quantity and
            ' @diaslote an Int, with the two lot and serial-number flags sent as Bit.
            Dim loteParam As New SqlParameter("@lote", SqlDbType.Char)
            loteParam.Value = Lote
            .Parameters.Add(loteParam)

            Dim unidadloteParam As New SqlParameter("@unidadlote", SqlDbType.Float)
            unidadloteParam.Value = UnidadLote
            .Parameters.Add(unidadloteParam)

            Dim controlnserieParam As New SqlParameter("@controlnserie", SqlDbType.Bit)
            controlnserieParam.Value = ControlNserie
            .Parameters.Add(controlnserieParam)

            Dim controlloteParam As New SqlParameter("@controllote", SqlDbType.Bit)
            controlloteParam.Value = ControlLote
            .Parameters.Add(controlloteParam)

            Dim diasloteParam As New SqlParameter("@diaslote", SqlDbType.Int)
            diasloteParam.Value = DiasLote
            .Parameters.Add(diasloteParam)

            Dim garantiaParam As New SqlParameter("@garantia", SqlDbType.Int)
            garantiaParam.Value = Garantia
            .Parameters.Add(garantiaParam)

            ' fenvase defaults to 1 January 2000 like the other dates, and that value is sent as a
            ' real date, not as NULL.
            Dim fenvaseParam As New SqlParameter("@fenvase", SqlDbType.DateTime)
            fenvaseParam.Value = fenvase
            .Parameters.Add(fenvaseParam)

            Dim preciotallaParam As New SqlParameter("@preciotalla", SqlDbType.Bit)
            preciotallaParam.Value = PrecioTalla
            .Parameters.Add(preciotallaParam)

            Dim preciocolorParam As New SqlParameter("@preciocolor", SqlDbType.Bit)
            preciocolorParam.Value = PrecioColor
            .Parameters.Add(preciocolorParam)

            Dim solowebParam As New SqlParameter("@soloweb", SqlDbType.Bit)
            solowebParam.Value = SoloWeb
            .Parameters.Add(solowebParam)

            Dim wwwParam As New SqlParameter("@www", SqlDbType.Char)
            wwwParam.Value = www
            .Parameters.Add(wwwParam)

            Dim ofertasnParam As New SqlParameter("@ofertasn", SqlDbType.Bit)
            ofertasnParam.Value = Ofertasn
            .Parameters.Add(ofertasnParam)

            ' PvpOferta is the only Decimal argument. It is sent as Money, so any digits beyond
            ' four decimal places are not kept.
            Dim pvpofertaParam As New SqlParameter("@pvpoferta", SqlDbType.Money)
            pvpofertaParam.Value = PvpOferta
            .Parameters.Add(pvpofertaParam)

            ' @finioferta and @ffinoferta are sent independently. This method does not check that
            ' the start date precedes the end date.
            Dim finiofertaParam As New SqlParameter("@finioferta", SqlDbType.DateTime)
            finiofertaParam.Value = FiniOferta
            .Parameters.Add(finiofertaParam)

            Dim ffinofertaParam As New SqlParameter("@ffinoferta", SqlDbType.DateTime)
            ffinofertaParam.Value = FFinOferta
            .Parameters.Add(ffinofertaParam)

            ' IdDepartamentoWeb is sent as @iddepartamentoweb.
            Dim iddepartamentoswebParam As New SqlParameter("@iddepartamentoweb", SqlDbType.Int)
            iddepartamentoswebParam.Value = IdDepartamentoWeb
            .Parameters.Add(iddepartamentoswebParam)

            Dim idseccionParam As New SqlParameter("@idseccion", SqlDbType.Int)
            idseccionParam.Value = IdSeccion
            .Parameters.Add(idseccionParam)

            Dim consultarParam As New SqlParameter("@consultar", SqlDbType.Bit)
            consultarParam.Value = Consultar
            .Parameters.Add(consultarParam)

            ' @factumes and @desdemes are plain Int values and are not checked against any range
            ' here.
            Dim factumesParam As New SqlParameter("@factumes", SqlDbType.Int)
            factumesParam.Value = Factumes
            .Parameters.Add(factumesParam)

            Dim desdemesParam As New SqlParameter("@desdemes", SqlDbType.Int)
            desdemesParam.Value = Desdemes
            .Parameters.Add(desdemesParam)

            Dim tasapverdeParam As New SqlParameter("@tasapverde", SqlDbType.Float)
            tasapverdeParam.Value = tasapverde
            .Parameters.Add(tasapverdeParam)

            ' Commercial margins go as Float, while the related prices and costs go as Money.
            ' Margin values keep full Double precision.
            Dim margencomercial1Param As New SqlParameter("@margencomercial1", SqlDbType.Float)
            margencomercial1Param.Value = MargenComercial1
            .Parameters.Add(margencomercial1Param)

            ' @portes goes as Money, with the same four-decimal scale as the prices.
            Dim portesParam As New SqlParameter("@portes", SqlDbType.Money)
            portesParam.Value = Portes
            .Parameters.Add(portesParam)

            ' @imagen and @webconsulta go as non-Unicode Char text.
            Dim imagenParam As New SqlParameter("@imagen", SqlDbType.Char)
            imagenParam.Value = Imagen
            .Parameters.Add(imagenParam)

            Dim webconsultaParam As New SqlParameter("@webconsulta", SqlDbType.Char)
            webconsultaParam.Value = WebConsulta
            .Parameters.Add(webconsultaParam)

            Dim articulokitParam As New SqlParameter("@articulokit", SqlDbType.Bit)
            articulokitParam.Value = ArticuloKit
            .Parameters.Add(articulokitParam)

            ' The last-purchase fields follow: a date, a Float quantity and a Money price. Each
            ' defaults independently, so passing only some of them sends defaults for the rest.
            Dim fultcompraParam As New SqlParameter("@fultcompra", SqlDbType.DateTime)
            fultcompraParam.Value = FUltCompra
            .Parameters.Add(fultcompraParam)

            Dim ultcantcompraParam As New SqlParameter("@ultcantcompra", SqlDbType.Float)
            ultcantcompraParam.Value = UltCantCompra
            .Parameters.Add(ultcantcompraParam)

            Dim ultpreciocompraParam As New SqlParameter("@ultpreciocompra", SqlDbType.Money)
            ultpreciocompraParam.Value = UltPrecioCompra
            .Parameters.Add(ultpreciocompraParam)

            Dim fultfacturaParam As New SqlParameter("@fultfactura", SqlDbType.DateTime)
            fultfacturaParam.Value = fultfactura
            .Parameters.Add(fultfacturaParam)

            ' @coste goes as Money, so a Double cost such as 3.14159 is sent at Money's
            ' four-decimal scale.
            Dim costeParam As New SqlParameter("@coste", SqlDbType.Money)
            costeParam.Value = Coste
            .Parameters.Add(costeParam)

            ' @iddisponibilidad and the expected-arrival date that follows are independent
            ' parameters; nothing here ties one to the other.
            Dim iddisponibilidadParam As New SqlParameter("@iddisponibilidad", SqlDbType.Int)
            iddisponibilidadParam.Value = IdDisponibilidad
            .Parameters.Add(iddisponibilidadParam)

            Dim feclprevistallegadaParam As New SqlParameter("@feclprevistallegada", SqlDbType.DateTime)
            feclprevistallegadaParam.Value = FeclPrevistaLlegada
            .Parameters.Add(feclprevistallegadaParam)

            ' @idusuario is sent like any other Int argument. An omitted value arrives as 0.
            Dim idusuarioParam As New SqlParameter("@idusuario", SqlDbType.Int)
            idusuarioParam.Value = IdUsuario
            .Parameters.Add(idusuarioParam)

            ' @ultpreciocoste goes as Money, like @coste, while the margins that follow go as
            ' Float.
            Dim ultpreciocosteParam As New SqlParameter("@ultpreciocoste", SqlDbType.Money)
            ultpreciocosteParam.Value = UltPrecioCoste
            .Parameters.Add(ultpreciocosteParam)

            Dim margencomercial2Param As New SqlParameter("@margencomercial2", SqlDbType.Float)
            margencomercial2Param.Value = MargenComercial2
            .Parameters.Add(margencomercial2Param)

            Dim margencomercial3Param As New SqlParameter("@margencomercial3", SqlDbType.Float)
            margencomercial3Param.Value = MargenComercial3
            .Parameters.Add(margencomercial3Param)

            Dim margencomercial4Param As New SqlParameter("@margencomercial4", SqlDbType.Float)
            margencomercial4Param.Value = MargenComercial4
            .Parameters.Add(margencomercial4Param)

            Dim margencomercialtpvParam As New SqlParameter("@margencomercialtpv", SqlDbType.Float)
            margencomercialtpvParam.Value = MargenComercialTpv
            .Parameters.Add(margencomercialtpvParam)

            Dim margencomercialofertaParam As New SqlParameter("@margencomercialoferta", SqlDbType.Float)
            margencomercialofertaParam.Value = MargenComercialOferta
            .Parameters.Add(margencomercialofertaParam)

            ' @isbn is sent as Char text without any format check in this method.
            Dim isbnParam As New SqlParameter("@isbn", SqlDbType.Char)
            isbnParam.Value = Isbn
            .Parameters.Add(isbnParam)

            Dim idplacaParam As New SqlParameter("@idplaca", SqlDbType.Int)
            idplacaParam.Value = IdPlaca
            .Parameters.Add(idplacaParam)

            Dim unidadesplacaParam As New SqlParameter("@unidadesplaca", SqlDbType.Int)
            unidadesplacaParam.Value = UnidadesPlaca
            .Parameters.Add(unidadesplacaParam)

            ' @dtoexposicion (Bit) and @impdtoexposicion (Money) are sent independently. An amount
            ' is sent even when the flag is False.
            Dim dtoexposicionParam As New SqlParameter("@dtoexposicion", SqlDbType.Bit)
            dtoexposicionParam.Value = DtoExposicion
            .Parameters.Add(dtoexposicionParam)

            ' The argument ImporteDescuentoExposicion is sent as @impdtoexposicion.
            Dim impdtoexposicionParam As New SqlParameter("@impdtoexposicion", SqlDbType.Money)
            impdtoexposicionParam.Value = ImporteDescuentoExposicion
            .Parameters.Add(impdtoexposicionParam)

            Dim unidadmedidasaleParam As New SqlParameter("@unidadmedidasale", SqlDbType.Int)
            unidadmedidasaleParam.Value = UnidadMedidaSale
            .Parameters.Add(unidadmedidasaleParam)

            ' @idacrilico and @idserigrafia are further Int identifiers, with 0 sent when omitted.
            Dim idacrilicoParam As New SqlParameter("@idacrilico", SqlDbType.Int)
            idacrilicoParam.Value = IdAcrilico
            .Parameters.Add(idacrilicoParam)

            Dim idserigrafiaParam As New SqlParameter("@idserigrafia", SqlDbType.Int)
            idserigrafiaParam.Value = IdSerigrafia
            .Parameters.Add(idserigrafiaParam)

            ' @unidadentra and @unidadsale go as Float, while their equivalence texts that follow
            ' go as NVarChar.
            Dim unidadentraParam As New SqlParameter("@unidadentra", SqlDbType.Float)
            unidadentraParam.Value = UnidadEntra
            .Parameters.Add(unidadentraParam)

            Dim unidadsaleParam As New SqlParameter("@unidadsale", SqlDbType.Float)
            unidadsaleParam.Value = UnidadSale
            .Parameters.Add(unidadsaleParam)

            ' These last three text parameters use NVarChar, so Unicode text in them reaches the
            ' server intact.
            Dim equivalenciaentraParam As New SqlParameter("@equivalenciaentra", SqlDbType.NVarChar)
            equivalenciaentraParam.Value = EquivalenciaEntra
            .Parameters.Add(equivalenciaentraParam)

            Dim equivalenciasaleParam As New SqlParameter("@equivalenciasale", SqlDbType.NVarChar)
            equivalenciasaleParam.Value = EquivalenciaSale
            .Parameters.Add(equivalenciasaleParam)

            Dim bloquedeParam As New SqlParameter("@bloquede", SqlDbType.NVarChar)
            bloquedeParam.Value = BloqueDe
            .Parameters.Add(bloquedeParam)

            ' @preciosalida is the last input parameter and goes as Money.
            Dim preciosalidaParam As New SqlParameter("@preciosalida", SqlDbType.Money)
            preciosalidaParam.Value = PrecioSalida
            .Parameters.Add(preciosalidaParam)

            ' Receives the integer the procedure passes to RETURN. A procedure that ends without
            ' an explicit RETURN gives 0. Because its Direction is ReturnValue, this parameter is
            ' not sent as an input; its name only serves to look it up after execution.
            Dim returnParam As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            returnParam.Direction = ParameterDirection.ReturnValue
            .Parameters.Add(returnParam)
            Try
                ' Runs the procedure and discards the affected-row count that ExecuteNonQuery
                ' returns, so the method reports only the return code. A SqlException raised here,
                ' for example from a missing parameter or a value out of range, gets no message
                ' box. It propagates after the Finally block has run.
                .ExecuteNonQuery()
                ' The code passes through CShort before being stored in an Integer, so only values
                ' from -32768 to 32767 get through. A code of 3 becomes 3, while 40000 raises
                ' OverflowException, which leaves the method after the Finally cleanup.
                ReturnValue = CShort(.Parameters("@RETURN_VALUE").Value)
            Finally
                ' Disposing the command does not close its connection, which is why the connection
                ' is closed separately afterwards.
                cmd.Dispose()
                ' The connection is closed whether or not the steps above completed without an exception.
                Conn.Close()
            End Try
        End With
        ' Reached only when execution and the read of the return code both succeeded. The meaning
        ' of each code comes from dbo.gestion_ActualizaArticulo.
        Return ReturnValue
    End Function

End Class
End Namespace
