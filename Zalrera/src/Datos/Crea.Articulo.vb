Imports System.Data.SqlClient
Namespace Datos
    Partial Public Class Crea


        ''' <summary>
        ''' Creates a product by sending every argument to the stored procedure
        ''' dbo.gestion_NuevoArticulo and returns that procedure's RETURN value. Omitted arguments
        ''' are not sent as NULL. They go to the database as real values: an empty string, 0, False
        ''' or 1 January 2000, and the procedure stores them like any other data. That date default
        ''' sits inside the SQL Server datetime range of 1753 to 9999, whereas Date.MinValue (year
        ''' 1) would be rejected when converted to SqlDbType.DateTime.
        ''' </summary>
        Public Function NuevoArticulo(ByVal CadenaConexion As String, _
         Optional ByVal Codigo As String = "", _
         Optional ByVal Descripcion As String = "", _
         Optional ByVal Detalle As String = "", _
         Optional ByVal CBarras As String = "", _
         Optional ByVal CBarrasProveedor As String = "", _
         Optional ByVal Ctaventas As String = "", _
         Optional ByVal Ctacompras As String = "", _
         Optional ByVal IdFamilia As Integer = 0, _
         Optional ByVal IdMarca As Integer = 0, _
         Optional ByVal IdModelo As Integer = 0, _
         Optional ByVal IdColor As Integer = 0, _
         Optional ByVal IdAcabado As Integer = 0, _
         Optional ByVal TipoServicio As Integer = 0, _
         Optional ByVal IdMateria As Integer = 0, _
         Optional ByVal FAlta As Date = #1/1/2000#, _
         Optional ByVal FBaja As Date = #1/1/2000#, _
         Optional ByVal FEdicion As Date = #1/1/2000#, _
         Optional ByVal Ivasn As Boolean = False, _
         Optional ByVal Localizacion As String = "", _
         Optional ByVal Unimedida As Integer = 0, _
         Optional ByVal Peso As Double = 0, _
         Optional ByVal PesoCaja As Double = 0, _
         Optional ByVal UniCaja As Double = 0, _
         Optional ByVal Aranceles As Double = 0, _
         Optional ByVal FCaducidad As Date = #1/1/2000#, _
         Optional ByVal Volumen As Double = 0, _
         Optional ByVal Alto As Double = 0, _
         Optional ByVal Ancho As Double = 0, _
         Optional ByVal Largo As Double = 0, _
         Optional ByVal Tara As Double = 0, _
         Optional ByVal SotckIni As Double = 0, _
         Optional ByVal StockMini As Double = 0, _
         Optional ByVal StockMax As Double = 0, _
         Optional ByVal PendienteRecibir As Double = 0, _
         Optional ByVal PendienteServir As Double = 0, _
         Optional ByVal Iva As Integer = 0, _
         Optional ByVal Servicio As Boolean = False, _
         Optional ByVal UsoInterno As Boolean = False, _
         Optional ByVal Compuesto As Boolean = False, _
         Optional ByVal Deteriorado As Boolean = False, _
         Optional ByVal Robado As Boolean = False, _
         Optional ByVal Perdido As Boolean = False, _
         Optional ByVal Obsoleto As Boolean = False, _
         Optional ByVal Inventaria As Boolean = False, _
         Optional ByVal Novedad As Boolean = False, _
         Optional ByVal ControlExistencias As Boolean = False, _
         Optional ByVal Listar As Boolean = False, _
         Optional ByVal Web As Boolean = False, _
         Optional ByVal FormaVenta As Integer = 0, _
         Optional ByVal Precauciones As Integer = 0, _
         Optional ByVal DescripcionOferta As String = "", _
         Optional ByVal TipoEnvase As Integer = 0, _
         Optional ByVal RefProv As String = "", _
         Optional ByVal IdAutor As Integer = 0, _
         Optional ByVal IdEditorial As Integer = 0, _
         Optional ByVal IdCollecion As Integer = 0, _
         Optional ByVal UnidadVolumen As Integer = 0, _
         Optional ByVal Observaciones As String = "", _
         Optional ByVal Pvp1 As Double = 0, _
         Optional ByVal Pvp2 As Double = 0, _
         Optional ByVal Pvp3 As Double = 0, _
         Optional ByVal Pvp4 As Double = 0, _
         Optional ByVal pvpTpv As Double = 0, _
         Optional ByVal Dto1 As Double = 0, _
         Optional ByVal Dto2 As Double = 0, _
         Optional ByVal Dto3 As Double = 0, _
         Optional ByVal Dto4 As Double = 0, _
         Optional ByVal DtoTpv As Double = 0, _
         Optional ByVal Ean As Integer = 0, _
         Optional ByVal IdProveedor As Double = 0, _
         Optional ByVal CantUltima As Integer = 0, _
         Optional ByVal Existencias As Double = 0, _
         Optional ByVal activarpeyme As Boolean = False, _
         Optional ByVal Lote As String = "", _
         Optional ByVal UnidadLote As Double = 0, _
         Optional ByVal ControlNserie As Boolean = False, _
         Optional ByVal ControlLote As Boolean = False, _
         Optional ByVal DiasLote As Integer = 0, _
         Optional ByVal Garantia As Integer = 0, _
         Optional ByVal fenvase As Date = #1/1/2000#, _
         Optional ByVal PrecioTalla As Boolean = False, _
         Optional ByVal PrecioColor As Boolean = False, _
         Optional ByVal SoloWeb As Boolean = False, _
         Optional ByVal www As String = "", _
         Optional ByVal Ofertasn As Boolean = False, _
         Optional ByVal PvpOferta As Decimal = 0, _
         Optional ByVal FiniOferta As Date = #1/1/2000#, _
         Optional ByVal FFinOferta As Date = #1/1/2000#, _
         Optional ByVal IdDepartamentoWeb As Integer = 0, _
         Optional ByVal IdSeccion As Integer = 0, _
         Optional ByVal Consultar As Boolean = False, _
         Optional ByVal Factumes As Integer = 0, _
         Optional ByVal Desdemes As Integer = 0, _
         Optional ByVal tasapverde As Boolean = False, _
         Optional ByVal MargenComercial1 As Double = 0, _
         Optional ByVal Portes As Double = 0, _
         Optional ByVal Imagen As String = "", _
         Optional ByVal WebConsulta As String = "", _
         Optional ByVal ArticuloKit As Boolean = False, _
         Optional ByVal FUltCompra As Date = #1/1/2000#, _
         Optional ByVal UltCantCompra As Double = 0, _
         Optional ByVal UltPrecioCompra As Double = 0, _
         Optional ByVal fultfactura As Date = #1/1/2000#, _
         Optional ByVal Coste As Double = 0, _
         Optional ByVal IdDisponibilidad As Integer = 0, _
         Optional ByVal FeclPrevistaLlegada As Date = #1/1/2000#, _
         Optional ByVal IdUsuario As Integer = 0, _
         Optional ByVal UltPrecioCoste As Double = 0, _
         Optional ByVal MargenComercial2 As Double = 0, _
         Optional ByVal MargenComercial3 As Double = 0, _
         Optional ByVal MargenComercial4 As Double = 0, _
         Optional ByVal MargenComercialTpv As Double = 0, _
         Optional ByVal MargenComercialOferta As Double = 0, _
         Optional ByVal Isbn As String = "", _
         Optional ByVal IdPlaca As Integer = 0, _
         Optional ByVal UnidadesPlaca As Integer = 0, _
         Optional ByVal DtoExposicion As Boolean = False, _
         Optional ByVal ImporteDescuentoExposicion As Double = 0, _
         Optional ByVal UnidadMedidaSale As Integer = 0, _
         Optional ByVal IdAcrilico As Integer = 0, _
         Optional ByVal IdSerigrafia As Integer = 0, _
         Optional ByVal UnidadEntra As Double = 0, _
         Optional ByVal UnidadSale As Double = 0, _
         Optional ByVal EquivalenciaEntra As String = "", _
         Optional ByVal EquivalenciaSale As String = "", _
         Optional ByVal BloqueDe As String = "", _
         Optional ByVal PrecioSalida As Double = 0) As Integer

            ' The connection is opened here and closed only at the end of this function, so it
            ' stays open across the whole parameter build and the call.
            Dim cn As New SqlConnection(CadenaConexion)
            ' A newly constructed SqlConnection starts Closed, so this condition is always true
            ' here and Open is always attempted.
            Try
                ' A wrong server name, bad credentials or an unreachable server shows up at this
                ' Open call as a SqlException. This happens before any parameter is built, so a
                ' failed connection never reaches the procedure.
                If cn.State <> ConnectionState.Open Then cn.Open()
            Catch ex As SqlException
                ' Only SqlException is caught and shown to the user, then passed on to the caller.
                ' Any other exception raised by Open goes straight to the caller.
                MessageBox.Show(ex.Message)
                ' Throw with no operand rethrows the same SqlException with its original stack
                ' trace. MessageBox.Show is modal, so the rethrow waits until the user closes the
                ' box. Nothing below runs and no command is created.
                Throw
            End Try

            ' A new SqlCommand keeps the default CommandTimeout of 30 seconds, and none is set
            ' here. A procedure run that takes longer ends with a timeout SqlException at
            ' ExecuteNonQuery below, which then goes through the same Finally as any other
            ' execution error.
            Dim cmdInsertar As New SqlCommand()
            ' No SqlTransaction is attached to the command. Whatever the procedure writes is
            ' committed or rolled back by the procedure's own statements, not by this function.
            cmdInsertar.Connection = cn
            ' With CommandType.StoredProcedure, SqlClient binds each parameter by its name, not by
            ' its position. Every name added below must match a parameter declared by the
            ' procedure, or SQL Server rejects the call. Reordering these blocks has no effect on
            ' binding.
            cmdInsertar.CommandText = "dbo.gestion_NuevoArticulo"
            ' With this command type, CommandText is read as a procedure name only. The dbo schema
            ' is written out, so the call resolves to the same procedure whatever the login's
            ' default schema is.
            cmdInsertar.CommandType = CommandType.StoredProcedure
            ' No Size is given for the text parameters, so SqlClient takes the size from each
            ' value's length. An empty string is sent as a zero-length value, not as NULL.
            Dim paramIdArticulo As New SqlParameter("@idcodigo", SqlDbType.NVarChar)
            ' Leaving Codigo out sends "" as a real value. A caller that explicitly passes Nothing
            ' instead makes Value Nothing, and SqlClient does not send a parameter whose Value is
            ' Nothing. The procedure then uses its own default for @idcodigo or rejects the call
            ' as missing a parameter. The same holds for every String argument below.
            paramIdArticulo.Value = Codigo
            cmdInsertar.Parameters.Add(paramIdArticulo)
            ' Char parameters are non-Unicode and fixed-length, so the server converts the text to
            ' the database code page. NVarChar parameters, such as @idcodigo, keep the Unicode
            ' text as given.
            Dim paramDescripcion As New SqlParameter("@descripcion", SqlDbType.Char)
            ' A character that the database code page cannot represent does not survive the Char
            ' conversion and is stored as a substitute character. The same text sent through
            ' @idcodigo would arrive unchanged.
            paramDescripcion.Value = Descripcion
            cmdInsertar.Parameters.Add(paramDescripcion)
            Dim paramDetalle As New SqlParameter("@detalle", SqlDbType.Char)
            paramDetalle.Value = Detalle
            cmdInsertar.Parameters.Add(paramDetalle)
            Dim paramCBarras As New SqlParameter("@codbarras", SqlDbType.Char)
            ' Barcodes travel as text, so leading zeros are kept: "0012345" arrives exactly as
            ' typed. No length, format or check-digit test is made here; the procedure receives
            ' whatever string the caller gives.
            paramCBarras.Value = CBarras
            cmdInsertar.Parameters.Add(paramCBarras)
            Dim paramCBarrasProveedor As New SqlParameter("@codbarrasprov", SqlDbType.Char)
            paramCBarrasProveedor.Value = CBarrasProveedor
            cmdInsertar.Parameters.Add(paramCBarrasProveedor)
            Dim paramCtaventas As New SqlParameter("@ctaventas", SqlDbType.Char)
            ' Both account codes are plain text passed straight through. Nothing here checks that
            ' either one exists, and an omitted account arrives as a zero-length string.
            paramCtaventas.Value = Ctaventas
            cmdInsertar.Parameters.Add(paramCtaventas)
            Dim paramCtacompras As New SqlParameter("@ctacompras", SqlDbType.Char)
            paramCtacompras.Value = Ctacompras
            cmdInsertar.Parameters.Add(paramCtacompras)
            ' Id parameters default to 0, and the procedure receives 0 rather than NULL when no
            ' reference was chosen.
            Dim paramIdFamilia As New SqlParameter("@idfamilia", SqlDbType.Int)
            ' A call that names only Codigo and Descripcion sends 0 in @idfamilia and in every
            ' other Id parameter below. From this function's side, "nothing chosen" and a real key
            ' of 0 look the same to the procedure.
            paramIdFamilia.Value = IdFamilia
            cmdInsertar.Parameters.Add(paramIdFamilia)
            Dim paramIdMarca As New SqlParameter("@idmarca", SqlDbType.Int)
            paramIdMarca.Value = IdMarca
            cmdInsertar.Parameters.Add(paramIdMarca)
            Dim paramIdModelo As New SqlParameter("@idmodelo", SqlDbType.Int)
            paramIdModelo.Value = IdModelo
            cmdInsertar.Parameters.Add(paramIdModelo)
            Dim paramIdColor As New SqlParameter("@idcolor", SqlDbType.Int)
            paramIdColor.Value = IdColor
            cmdInsertar.Parameters.Add(paramIdColor)
            Dim paramIdAcabado As New SqlParameter("@idacabado", SqlDbType.Int)
            paramIdAcabado.Value = IdAcabado
            cmdInsertar.Parameters.Add(paramIdAcabado)
            Dim paramTipoServicio As New SqlParameter("@tiposervicio", SqlDbType.Int)
            ' TipoServicio is an Integer code sent as given, independently of the Servicio flag
            ' further down. For example, TipoServicio = 3 with Servicio = False reaches the
            ' procedure unchanged.
            paramTipoServicio.Value = TipoServicio
            cmdInsertar.Parameters.Add(paramTipoServicio)
            Dim paramIdMateria As New SqlParameter("@idmateria", SqlDbType.Int)
            paramIdMateria.Value = IdMateria
            cmdInsertar.Parameters.Add(paramIdMateria)
            ' SQL datetime stores times in steps of about 1/300 second, so a time-of-day part may
            ' come back slightly rounded. For example, 10:00:00.001 becomes 10:00:00.000.
            Dim paramFAlta As New SqlParameter("@falta", SqlDbType.DateTime)
            ' SqlDbType.DateTime ignores the Date's Kind and applies no time-zone conversion.
            ' FAlta = Now therefore stores the client machine's local clock time.
            paramFAlta.Value = FAlta
            cmdInsertar.Parameters.Add(paramFAlta)
            Dim paramFBaja As New SqlParameter("@fbaja", SqlDbType.DateTime)
            ' Nothing here compares FBaja with FAlta. With both omitted they are equal at 1
            ' January 2000, and a FBaja earlier than FAlta is sent just the same.
            paramFBaja.Value = FBaja
            cmdInsertar.Parameters.Add(paramFBaja)
            Dim paramFEdicion As New SqlParameter("@fedicion", SqlDbType.DateTime)
            paramFEdicion.Value = FEdicion
            cmdInsertar.Parameters.Add(paramFEdicion)
            ' Bit parameters take the Boolean directly: True is stored as 1 and False as 0.
            Dim paramIvasn As New SqlParameter("@ivasn", SqlDbType.Bit)
            ' The VAT flag and the @iva rate further down are sent independently. For example,
            ' Ivasn = False together with Iva = 21 reaches the procedure as those two separate
            ' values, with no adjustment between them.
            paramIvasn.Value = Ivasn
            cmdInsertar.Parameters.Add(paramIvasn)
            Dim paramLocalizacion As New SqlParameter("@localizacion", SqlDbType.Char)
            paramLocalizacion.Value = Localizacion
            cmdInsertar.Parameters.Add(paramLocalizacion)
            Dim paramUnimedida As New SqlParameter("@unimedida", SqlDbType.Int)
            paramUnimedida.Value = Unimedida
            cmdInsertar.Parameters.Add(paramUnimedida)
            Dim paramPeso As New SqlParameter("@peso", SqlDbType.Float)
            ' SQL Server float is an 8-byte floating type, the same size as a .NET Double. Peso
            ' and every other Float parameter therefore arrive without the four-decimal rounding
            ' that the Money parameters get.
            paramPeso.Value = Peso
            cmdInsertar.Parameters.Add(paramPeso)
            Dim paramPesoCaja As New SqlParameter("@pesocaja", SqlDbType.Float)
            paramPesoCaja.Value = PesoCaja
            cmdInsertar.Parameters.Add(paramPesoCaja)
            Dim paramUnicaja As New SqlParameter("@unicaja", SqlDbType.Float)
            ' UniCaja is a Double, so a fractional units-per-box value such as 0.5 is passed
            ' through as 0.5 rather than truncated to a whole number.
            paramUnicaja.Value = UniCaja
            cmdInsertar.Parameters.Add(paramUnicaja)
            ' Money keeps four decimal places, so a Double is rounded when stored. For example,
            ' 12.345678 becomes 12.3457. The range is about ±922 trillion.
            Dim paramAranceles As New SqlParameter("@aranceles", SqlDbType.Money)
            paramAranceles.Value = Aranceles
            cmdInsertar.Parameters.Add(paramAranceles)
            Dim paramFCaducidad As New SqlParameter("@fcaducidad", SqlDbType.DateTime)
            paramFCaducidad.Value = FCaducidad
            cmdInsertar.Parameters.Add(paramFCaducidad)
            Dim paramVolumen As New SqlParameter("@volumen", SqlDbType.Float)
            ' Volumen is not derived from the three dimensions below. Alto = 2, Ancho = 3 and
            ' Largo = 4 with Volumen omitted sends 0 for @volumen, not 24.
            paramVolumen.Value = Volumen
            cmdInsertar.Parameters.Add(paramVolumen)
            Dim paramAlto As New SqlParameter("@alto", SqlDbType.Float)
            paramAlto.Value = Alto
            cmdInsertar.Parameters.Add(paramAlto)
            Dim paramAncho As New SqlParameter("@ancho", SqlDbType.Float)
            paramAncho.Value = Ancho
            cmdInsertar.Parameters.Add(paramAncho)
            Dim paramLargo As New SqlParameter("@largo", SqlDbType.Float)
            paramLargo.Value = Largo
            cmdInsertar.Parameters.Add(paramLargo)
            Dim paramTara As New SqlParameter("@tara", SqlDbType.Float)
            paramTara.Value = Tara
            cmdInsertar.Parameters.Add(paramTara)
            Dim paramStockIni As New SqlParameter("@stockini", SqlDbType.Float)
            ' The argument is spelled SotckIni while the parameter is @stockini. Callers that use
            ' named arguments must write SotckIni, or the call does not compile.
            paramStockIni.Value = SotckIni
            cmdInsertar.Parameters.Add(paramStockIni)
            Dim paramStockmini As New SqlParameter("@stockmini", SqlDbType.Float)
            ' StockMini and StockMax are not compared here. A minimum of 50 with a maximum of 10
            ' reaches the procedure as those two numbers.
            paramStockmini.Value = StockMini
            cmdInsertar.Parameters.Add(paramStockmini)
            Dim paramStockmax As New SqlParameter("@stockmax", SqlDbType.Float)
            paramStockmax.Value = StockMax
            cmdInsertar.Parameters.Add(paramStockmax)
            Dim paramPendienterecibir As New SqlParameter("@pendienterecibir", SqlDbType.Float)
            paramPendienterecibir.Value = PendienteRecibir
            cmdInsertar.Parameters.Add(paramPendienterecibir)
            Dim paramPendienteservir As New SqlParameter("@pendienteservir", SqlDbType.Float)
            paramPendienteservir.Value = PendienteServir
            cmdInsertar.Parameters.Add(paramPendienteservir)
            Dim paramIva As New SqlParameter("@iva", SqlDbType.Int)
            paramIva.Value = Iva
            cmdInsertar.Parameters.Add(paramIva)
            Dim paramServicio As New SqlParameter("@servicio", SqlDbType.Bit)
            ' The flags from @servicio to @web are independent Bits. No combination is rejected
            ' here; Robado and Perdido can both be True, or Obsoleto and Novedad both set, and all
            ' of them are sent as given.
            paramServicio.Value = Servicio
            cmdInsertar.Parameters.Add(paramServicio)
            Dim paramUsointerno As New SqlParameter("@usointerno", SqlDbType.Bit)
            paramUsointerno.Value = UsoInterno
            cmdInsertar.Parameters.Add(paramUsointerno)
            Dim paramCompuesto As New SqlParameter("@compuesto", SqlDbType.Bit)
            paramCompuesto.Value = Compuesto
            cmdInsertar.Parameters.Add(paramCompuesto)
            Dim paramDeteriorado As New SqlParameter("@deteriorado", SqlDbType.Bit)
            paramDeteriorado.Value = Deteriorado
            cmdInsertar.Parameters.Add(paramDeteriorado)
            Dim paramRobado As New SqlParameter("@robado", SqlDbType.Bit)
            paramRobado.Value = Robado
            cmdInsertar.Parameters.Add(paramRobado)
            Dim paramPerdido As New SqlParameter("@perdido", SqlDbType.Bit)
            paramPerdido.Value = Perdido
            cmdInsertar.Parameters.Add(paramPerdido)
            Dim paramObsoleto As New SqlParameter("@obsoleto", SqlDbType.Bit)
            paramObsoleto.Value = Obsoleto
            cmdInsertar.Parameters.Add(paramObsoleto)
            Dim paramInventaria As New SqlParameter("@inventaria", SqlDbType.Bit)
            paramInventaria.Value = Inventaria
            cmdInsertar.Parameters.Add(paramInventaria)
            Dim paramNovedad As New SqlParameter("@novedad", SqlDbType.Bit)
            paramNovedad.Value = Novedad
            cmdInsertar.Parameters.Add(paramNovedad)
            Dim paramControlexistencias As New SqlParameter("@controlexistencias", SqlDbType.Bit)
            paramControlexistencias.Value = ControlExistencias
            cmdInsertar.Parameters.Add(paramControlexistencias)
            Dim paramListar As New SqlParameter("@listar", SqlDbType.Bit)
            paramListar.Value = Listar
            cmdInsertar.Parameters.Add(paramListar)
            Dim paramWeb As New SqlParameter("@web", SqlDbType.Bit)
            paramWeb.Value = Web
            cmdInsertar.Parameters.Add(paramWeb)
            Dim paramFormaventa As New SqlParameter("@formaventa", SqlDbType.Int)
            ' FormaVenta and Precauciones are Integer codes passed through unchanged. Their
            ' meaning and any check against a list of valid codes is not done in this function.
            paramFormaventa.Value = FormaVenta
            cmdInsertar.Parameters.Add(paramFormaventa)
            Dim paramPrecauciones As New SqlParameter("@precauciones", SqlDbType.Int)
            paramPrecauciones.Value = Precauciones
            cmdInsertar.Parameters.Add(paramPrecauciones)
            Dim paramDecripcionoferta As New SqlParameter("@descripcionoferta", SqlDbType.Char)
            ' The offer description is sent whether or not Ofertasn is True. Nothing links this
            ' text to the offer flag or the offer dates.
            paramDecripcionoferta.Value = DescripcionOferta
            cmdInsertar.Parameters.Add(paramDecripcionoferta)
            Dim paramTipoEnvase As New SqlParameter("@TipoEnvase", SqlDbType.Int)
            paramTipoEnvase.Value = TipoEnvase
            cmdInsertar.Parameters.Add(paramTipoEnvase)
            Dim paramRefprov As New SqlParameter("@refprov", SqlDbType.Char)
            paramRefprov.Value = RefProv
            cmdInsertar.Parameters.Add(paramRefprov)
            Dim paramIdAutor As New SqlParameter("@idautor", SqlDbType.Int)
            paramIdAutor.Value = IdAutor
            cmdInsertar.Parameters.Add(paramIdAutor)
            Dim paramIdEditorial As New SqlParameter("@ideditorial", SqlDbType.Int)
            paramIdEditorial.Value = IdEditorial
            cmdInsertar.Parameters.Add(paramIdEditorial)
            Dim paramIdColeccion As New SqlParameter("@idcoleccion", SqlDbType.Int)
            ' The argument is spelled IdCollecion while the parameter is @idcoleccion. A
            ' named-argument call must use the argument's spelling.
            paramIdColeccion.Value = IdCollecion
            cmdInsertar.Parameters.Add(paramIdColeccion)
            Dim paramUnidadVolumen As New SqlParameter("@unidadvolumen", SqlDbType.Int)
            paramUnidadVolumen.Value = UnidadVolumen
            cmdInsertar.Parameters.Add(paramUnidadVolumen)
            Dim paramObservaciones As New SqlParameter("@observaciones", SqlDbType.Char)
            paramObservaciones.Value = Observaciones
            cmdInsertar.Parameters.Add(paramObservaciones)
            ' The price parameters are passed as Money and the discounts as Float, so prices are
            ' rounded to four decimals while discounts keep their Double value.
            Dim paramPvp1 As New SqlParameter("@pvp1", SqlDbType.Money)
            ' Pvp1 = 19.99 as a Double is not exactly 19.99 in binary. The Money conversion still
            ' rounds it to four decimals, so the stored price reads 19.9900.
            paramPvp1.Value = Pvp1
            cmdInsertar.Parameters.Add(paramPvp1)
            Dim paramPvp2 As New SqlParameter("@pvp2", SqlDbType.Money)
            paramPvp2.Value = Pvp2
            cmdInsertar.Parameters.Add(paramPvp2)
            Dim paramPvp3 As New SqlParameter("@pvp3", SqlDbType.Money)
            paramPvp3.Value = Pvp3
            cmdInsertar.Parameters.Add(paramPvp3)
            Dim paramPvp4 As New SqlParameter("@pvp4", SqlDbType.Money)
            paramPvp4.Value = Pvp4
            cmdInsertar.Parameters.Add(paramPvp4)
            Dim paramPvptpv As New SqlParameter("@pvptpv", SqlDbType.Money)
            paramPvptpv.Value = pvpTpv
            cmdInsertar.Parameters.Add(paramPvptpv)
            ' Discounts and commercial margins are sent exactly as the caller gives them. No range
            ' or percentage check is made here, so any checking or meaning of the values is left
            ' to the caller and the procedure.
            Dim paramDto1 As New SqlParameter("@dto1", SqlDbType.Float)
            ' No price is computed from a discount here. Pvp1 = 100 with Dto1 = 10 sends 100 and
            ' 10 as two separate values, and any net price is left to whatever reads them later.
            paramDto1.Value = Dto1
            cmdInsertar.Parameters.Add(paramDto1)
            Dim paramDto2 As New SqlParameter("@dto2", SqlDbType.Float)
            paramDto2.Value = Dto2
            cmdInsertar.Parameters.Add(paramDto2)
            Dim paramDto3 As New SqlParameter("@dto3", SqlDbType.Float)
            paramDto3.Value = Dto3
            cmdInsertar.Parameters.Add(paramDto3)
            Dim paramDto4 As New SqlParameter("@dto4", SqlDbType.Float)
            paramDto4.Value = Dto4
            cmdInsertar.Parameters.Add(paramDto4)
            Dim paramDtotpv As New SqlParameter("@dtotpv", SqlDbType.Float)
            paramDtotpv.Value = DtoTpv
            cmdInsertar.Parameters.Add(paramDtotpv)
            Dim paramEan As New SqlParameter("@ean", SqlDbType.Int)
            paramEan.Value = Ean
            cmdInsertar.Parameters.Add(paramEan)
            Dim paramIdProveedor As New SqlParameter("@idproveedor", SqlDbType.Decimal)
            ' IdProveedor is a Double sent as Decimal, and no Precision or Scale is set. SqlClient
            ' converts the value and takes the precision and scale from it, so 42 arrives as the
            ' decimal 42.
            paramIdProveedor.Value = IdProveedor
            cmdInsertar.Parameters.Add(paramIdProveedor)

            Dim paramCantUltima As New SqlParameter("@cantultima", SqlDbType.Float)
            ' CantUltima is an Integer sent as Float. Every Integer converts exactly to a double,
            ' so 12 arrives as 12 with no loss.
            paramCantUltima.Value = CantUltima
            cmdInsertar.Parameters.Add(paramCantUltima)
            Dim paramExistencias As New SqlParameter("@existencias", SqlDbType.Float)
            ' Existencias is sent separately from the starting stock. SotckIni = 10 with
            ' Existencias omitted sends 10 in @stockini and 0 in @existencias; nothing here copies
            ' one into the other.
            paramExistencias.Value = Existencias
            cmdInsertar.Parameters.Add(paramExistencias)
            Dim paramActivarpeyme As New SqlParameter("@activarpeyme", SqlDbType.Bit)
            paramActivarpeyme.Value = activarpeyme
            cmdInsertar.Parameters.Add(paramActivarpeyme)
            Dim paramLote As New SqlParameter("@lote", SqlDbType.Char)
            ' The lot text and the ControlLote and ControlNserie flags are sent independently.
            ' Setting ControlLote = True does not require a non-empty Lote here.
            paramLote.Value = Lote
            cmdInsertar.Parameters.Add(paramLote)
            Dim paramUnidadLote As New SqlParameter("@unidadlote", SqlDbType.Float)
            paramUnidadLote.Value = UnidadLote
            cmdInsertar.Parameters.Add(paramUnidadLote)
            Dim paramControlNserie As New SqlParameter("@controlnserie", SqlDbType.Bit)
            paramControlNserie.Value = ControlNserie
            cmdInsertar.Parameters.Add(paramControlNserie)
            Dim paramControlLote As New SqlParameter("@controllote", SqlDbType.Bit)
            paramControlLote.Value = ControlLote
            cmdInsertar.Parameters.Add(paramControlLote)
            Dim paramDiasLote As New SqlParameter("@diaslote", SqlDbType.Int)
            ' DiasLote and Garantia are whole numbers. A negative or zero value is not rejected in
            ' this function.
            paramDiasLote.Value = DiasLote
            cmdInsertar.Parameters.Add(paramDiasLote)
            Dim paramGarantia As New SqlParameter("@garantia", SqlDbType.Int)
            paramGarantia.Value = Garantia
            cmdInsertar.Parameters.Add(paramGarantia)
            Dim paramFEnvase As New SqlParameter("@fenvase", SqlDbType.DateTime)
            paramFEnvase.Value = fenvase
            cmdInsertar.Parameters.Add(paramFEnvase)

            Dim paramPrecioTalla As New SqlParameter("@preciotalla", SqlDbType.Bit)
            ' PrecioTalla and PrecioColor only send the two flags. No prices by size or colour are
            ' passed through this call.
            paramPrecioTalla.Value = PrecioTalla
            cmdInsertar.Parameters.Add(paramPrecioTalla)
            Dim paramPrecioColor As New SqlParameter("@preciocolor", SqlDbType.Bit)
            paramPrecioColor.Value = PrecioColor
            cmdInsertar.Parameters.Add(paramPrecioColor)
            Dim paramSoloWeb As New SqlParameter("@soloweb", SqlDbType.Bit)
            paramSoloWeb.Value = SoloWeb
            cmdInsertar.Parameters.Add(paramSoloWeb)
            ' @www is sent as Char like the other free-text fields, so it goes through the same
            ' non-Unicode code page conversion.
            Dim paramWebt As New SqlParameter("@www", SqlDbType.Char)
            paramWebt.Value = www
            cmdInsertar.Parameters.Add(paramWebt)
            Dim paramOfertaSn As New SqlParameter("@ofertasn", SqlDbType.Bit)
            paramOfertaSn.Value = Ofertasn
            cmdInsertar.Parameters.Add(paramOfertaSn)
            ' PvpOferta is a Decimal, unlike the other prices, but it is still stored as Money, so
            ' it is rounded to four decimals just the same.
            Dim paramPvpOferta As New SqlParameter("@pvpoferta", SqlDbType.Money)
            paramPvpOferta.Value = PvpOferta
            cmdInsertar.Parameters.Add(paramPvpOferta)
            Dim paramFiniOferta As New SqlParameter("@finioferta", SqlDbType.DateTime)
            ' An omitted offer period sends 1 January 2000 for both start and end, so the period
            ' starts and ends on the same day. Neither the order of the two dates nor Ofertasn
            ' stops them being sent.
            paramFiniOferta.Value = FiniOferta
            cmdInsertar.Parameters.Add(paramFiniOferta)
            Dim paramFFinOferta As New SqlParameter("@ffinoferta", SqlDbType.DateTime)
            paramFFinOferta.Value = FFinOferta
            cmdInsertar.Parameters.Add(paramFFinOferta)
            Dim paramIdDepartamentoWeb As New SqlParameter("@iddepartamentoweb", SqlDbType.Int)
            paramIdDepartamentoWeb.Value = IdDepartamentoWeb
            cmdInsertar.Parameters.Add(paramIdDepartamentoWeb)
            Dim paramIdSeccion As New SqlParameter("@idseccion", SqlDbType.Int)
            paramIdSeccion.Value = IdSeccion
            cmdInsertar.Parameters.Add(paramIdSeccion)
            Dim paramConsultar As New SqlParameter("@consultar", SqlDbType.Bit)
            paramConsultar.Value = Consultar
            cmdInsertar.Parameters.Add(paramConsultar)
            Dim paramFactumes As New SqlParameter("@factumes", SqlDbType.Int)
            ' Factumes and Desdemes are Integers passed raw. A value outside 1 to 12, such as 13
            ' or 0, is not checked here.
            paramFactumes.Value = Factumes
            cmdInsertar.Parameters.Add(paramFactumes)
            Dim paramDesdemes As New SqlParameter("@desdemes", SqlDbType.Int)
            paramDesdemes.Value = Desdemes
            cmdInsertar.Parameters.Add(paramDesdemes)
            Dim paramtasapverde As New SqlParameter("@tasapverde", SqlDbType.Float)
            paramtasapverde.Value = tasapverde
            cmdInsertar.Parameters.Add(paramtasapverde)
            Dim paramMcomercial1 As New SqlParameter("@margencomercial1", SqlDbType.Float)
            paramMcomercial1.Value = MargenComercial1
            cmdInsertar.Parameters.Add(paramMcomercial1)
            Dim paramportes As New SqlParameter("@portes", SqlDbType.Money)
            ' Portes is rounded like every Money value. 4.99999 is stored as 5.0000 and 4.12344 as
            ' 4.1234.
            paramportes.Value = Portes
            cmdInsertar.Parameters.Add(paramportes)
            Dim paramImagen As New SqlParameter("@imagen", SqlDbType.Char)
            ' Imagen is only a string, so only that text reaches the database. This function reads
            ' no file and checks no path.
            paramImagen.Value = Imagen
            cmdInsertar.Parameters.Add(paramImagen)
            Dim paramWebConsulta As New SqlParameter("@webconsulta", SqlDbType.Char)
            paramWebConsulta.Value = WebConsulta
            cmdInsertar.Parameters.Add(paramWebConsulta)
            Dim paramArticuloKit As New SqlParameter("@articulokit", SqlDbType.Bit)
            paramArticuloKit.Value = ArticuloKit
            cmdInsertar.Parameters.Add(paramArticuloKit)
            Dim paramFUltcompra As New SqlParameter("@fultcompra", SqlDbType.DateTime)
            ' The last-purchase date, quantity and price are taken from the caller as given. This
            ' function does not look up earlier purchases to fill them in.
            paramFUltcompra.Value = FUltCompra
            cmdInsertar.Parameters.Add(paramFUltcompra)
            Dim paramUltCantcompra As New SqlParameter("@ultcantcompra", SqlDbType.Float)
            paramUltCantcompra.Value = UltCantCompra
            cmdInsertar.Parameters.Add(paramUltCantcompra)
            Dim paramUltPrecioCompra As New SqlParameter("@ultpreciocompra", SqlDbType.Money)
            paramUltPrecioCompra.Value = UltPrecioCompra
            cmdInsertar.Parameters.Add(paramUltPrecioCompra)
            Dim paramFultFactura As New SqlParameter("@fultfactura", SqlDbType.DateTime)
            paramFultFactura.Value = fultfactura
            cmdInsertar.Parameters.Add(paramFultFactura)
            Dim paramCoste As New SqlParameter("@coste", SqlDbType.Money)
            ' Coste and the later @ultpreciocoste both go as Money, so both are rounded to four
            ' decimals. Neither one is derived from the purchase price above.
            paramCoste.Value = Coste
            cmdInsertar.Parameters.Add(paramCoste)
            Dim paramIdDisponibilidad As New SqlParameter("@iddisponibilidad", SqlDbType.Int)
            paramIdDisponibilidad.Value = IdDisponibilidad
            cmdInsertar.Parameters.Add(paramIdDisponibilidad)
            Dim paramFeclPrevistallegada As New SqlParameter("@feclprevistallegada", SqlDbType.DateTime)
            ' Like the other dates, an omitted expected arrival date sends 1 January 2000 rather
            ' than leaving the value empty.
            paramFeclPrevistallegada.Value = FeclPrevistaLlegada
            cmdInsertar.Parameters.Add(paramFeclPrevistallegada)
            Dim paramIdUsuario As New SqlParameter("@idusuario", SqlDbType.Int)
            paramIdUsuario.Value = IdUsuario
            cmdInsertar.Parameters.Add(paramIdUsuario)
            Dim paramUltPrecioCoste As New SqlParameter("@ultpreciocoste", SqlDbType.Money)
            paramUltPrecioCoste.Value = UltPrecioCoste
            cmdInsertar.Parameters.Add(paramUltPrecioCoste)
            Dim paramMCOmercial2 As New SqlParameter("@margencomercial2", SqlDbType.Float)
            ' Margins are not computed from prices and cost. Pvp1 = 120 and Coste = 100 with
            ' MargenComercial1 omitted still sends 0 as the margin.
            paramMCOmercial2.Value = MargenComercial2
            cmdInsertar.Parameters.Add(paramMCOmercial2)
            Dim paramMCOmercial3 As New SqlParameter("@margencomercial3", SqlDbType.Float)
            paramMCOmercial3.Value = MargenComercial3
            cmdInsertar.Parameters.Add(paramMCOmercial3)
            Dim paramMCOmercial4 As New SqlParameter("@margencomercial4", SqlDbType.Float)
            paramMCOmercial4.Value = MargenComercial4
            cmdInsertar.Parameters.Add(paramMCOmercial4)
            Dim paramMCOmercialTpv As New SqlParameter("@margencomercialtpv", SqlDbType.Float)
            paramMCOmercialTpv.Value = MargenComercialTpv
            cmdInsertar.Parameters.Add(paramMCOmercialTpv)
            Dim paramMCOmercialOferta As New SqlParameter("@margencomercialoferta", SqlDbType.Float)
            paramMCOmercialOferta.Value = MargenComercialOferta
            cmdInsertar.Parameters.Add(paramMCOmercialOferta)
            Dim paramIsbn As New SqlParameter("@isbn", SqlDbType.Char)
            ' An ISBN is kept as text, so hyphens or a leading zero given by the caller are stored
            ' as typed.
            paramIsbn.Value = Isbn
            cmdInsertar.Parameters.Add(paramIsbn)
            Dim paramIdPlaca As New SqlParameter("@idplaca", SqlDbType.Int)
            paramIdPlaca.Value = IdPlaca
            cmdInsertar.Parameters.Add(paramIdPlaca)
            Dim paramUnidadPlaca As New SqlParameter("@unidadesplaca", SqlDbType.Int)
            paramUnidadPlaca.Value = UnidadesPlaca
            cmdInsertar.Parameters.Add(paramUnidadPlaca)
            Dim paramDtoExposicion As New SqlParameter("@dtoexposicion", SqlDbType.Bit)
            paramDtoExposicion.Value = DtoExposicion
            cmdInsertar.Parameters.Add(paramDtoExposicion)
            Dim paramImpDtoExposicion As New SqlParameter("@impdtoexposicion", SqlDbType.Money)
            ' The display-discount amount goes as Money while DtoExposicion is a separate Bit. A
            ' non-zero amount is sent even when the flag is False.
            paramImpDtoExposicion.Value = ImporteDescuentoExposicion
            cmdInsertar.Parameters.Add(paramImpDtoExposicion)
            Dim paramUnidadMedidaSale As New SqlParameter("@unidadmedidasale", SqlDbType.Int)
            paramUnidadMedidaSale.Value = UnidadMedidaSale
            cmdInsertar.Parameters.Add(paramUnidadMedidaSale)
            Dim paramIdAcrilico As New SqlParameter("@idacrilico", SqlDbType.Int)
            paramIdAcrilico.Value = IdAcrilico
            cmdInsertar.Parameters.Add(paramIdAcrilico)
            Dim paramIdSerigrafia As New SqlParameter("@idserigrafia", SqlDbType.Int)
            paramIdSerigrafia.Value = IdSerigrafia
            cmdInsertar.Parameters.Add(paramIdSerigrafia)

            Dim paramUnidadEntra As New SqlParameter("@unidadentra", SqlDbType.Float)
            ' The incoming and outgoing unit quantities are Floats. No conversion between them, or
            ' against the equivalence texts below, is calculated here.
            paramUnidadEntra.Value = UnidadEntra
            cmdInsertar.Parameters.Add(paramUnidadEntra)

            Dim paramUnidadSale As New SqlParameter("@unidadsale", SqlDbType.Float)
            paramUnidadSale.Value = UnidadSale
            cmdInsertar.Parameters.Add(paramUnidadSale)

            ' The equivalence and block fields use NVarChar, so their text reaches the procedure
            ' as Unicode without code page conversion.
            Dim paramEquivalenciaEntra As New SqlParameter("@equivalenciaentra", SqlDbType.NVarChar)
            paramEquivalenciaEntra.Value = EquivalenciaEntra
            cmdInsertar.Parameters.Add(paramEquivalenciaEntra)

            Dim paramEquivalenciaSale As New SqlParameter("@equivalenciasale", SqlDbType.NVarChar)
            paramEquivalenciaSale.Value = EquivalenciaSale
            cmdInsertar.Parameters.Add(paramEquivalenciaSale)

            Dim paramBloqueDe As New SqlParameter("@bloquede", SqlDbType.NVarChar)
            paramBloqueDe.Value = BloqueDe
            cmdInsertar.Parameters.Add(paramBloqueDe)

            Dim paramPreciosalida As New SqlParameter("@preciosalida", SqlDbType.Money)
            ' PrecioSalida is an ordinary input parameter rounded as Money. It is added just
            ' before the return-value parameter, though binding does not depend on that position.
            paramPreciosalida.Value = PrecioSalida
            cmdInsertar.Parameters.Add(paramPreciosalida)

            ' A ReturnValue parameter receives the integer given by the procedure's RETURN
            ' statement; its name does not bind to anything in the procedure. The same name string
            ' is used to read the value back after execution, so both places must stay identical.
            Dim paramResultado As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            paramResultado.Direction = ParameterDirection.ReturnValue
            cmdInsertar.Parameters.Add(paramResultado)
            ' The row count returned by ExecuteNonQuery is discarded. The only result this
            ' function reports is the procedure's RETURN value. Because no reader is left open,
            ' that value is already filled in once this call returns.
            Dim resultado As Integer
            Try
                ' Errors raised inside the procedure, such as a constraint violation or RAISERROR
                ' at severity 11 or above, arrive here as SqlException. Unlike a failed Open, they
                ' are not shown in a message box. The Finally closes the connection, and the
                ' exception reaches the caller without a result being returned. Messages of
                ' severity 10 or below do not throw.
                cmdInsertar.ExecuteNonQuery()

                ' CShort narrows the returned Int to a Short before it is widened back into
                ' resultado. A code such as 5 comes back as 5, but only codes from -32768 to 32767
                ' pass; any other code raises OverflowException here, after the procedure has
                ' already run.
                resultado = CShort(cmdInsertar.Parameters.Item("@RETURN_VALUE").Value)
            Finally
                ' Close returns the connection to the ADO.NET pool. It is reached whether or not
                ' the call above throws.
                cn.Close()
            End Try

            ' The meaning of each return code is set by dbo.gestion_NuevoArticulo, so callers must
            ' read it against that procedure's RETURN statements.
            Return resultado

        End Function
    End Class
End Namespace
