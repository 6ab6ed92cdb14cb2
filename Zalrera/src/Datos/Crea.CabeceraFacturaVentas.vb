' Sends one record of sales-document header fields to the stored procedure
' dbo.gestion_NuevoFacturaVentas1 over a SqlClient connection built from the given connection
' string, and returns the procedure's integer return code. The single method first opens the
' connection. It then builds one typed SqlParameter per argument, executes the command, reads the
' return value and closes the connection in a Finally block. Nothing is shared between calls,
' because each call creates, uses and closes its own connection and command. A SqlException from
' Open is shown in a message box before being rethrown, while failures during execution reach the
' caller without one.
Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Only the connection string, Ejercicio, Centro, Serie and Numero are required. Every other
    ''' argument is optional, and when it is left out its default value is sent rather than a
    ''' database NULL: 0 for numbers, False for flags, an empty string for text and #1/1/2000# for
    ''' dates. The result is the procedure's RETURN value, which passes through a Short before being
    ''' returned as Integer. The method is an instance member, so callers need a Crea object.
    ''' </summary>
    Function NuevoFacturaVentas1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, _
        ByVal Numero As Integer, Optional ByVal serieticke As String = "", Optional ByVal numeroticke As Integer = 0, Optional ByVal serieoferta As String = "", _
        Optional ByVal numerooferta As Integer = 0, Optional ByVal seriepedido As String = "", Optional ByVal numeropedido As Integer = 0, _
        Optional ByVal Seriealbaran As String = "", Optional ByVal Numeroalbaran As Integer = 0, Optional ByVal Seriefactura As String = "", Optional ByVal Numerofactura As Integer = 0, Optional ByVal idcliente As Integer = 0, _
        Optional ByVal Dto As Double = 0, Optional ByVal Dtopp As Double = 0, _
        Optional ByVal Idfpago As Integer = 0, Optional ByVal Fecha As Date = #1/1/2000#, Optional ByVal Entregado As Double = 0, _
        Optional ByVal Observaciones As String = "", Optional ByVal Facturado As Boolean = False, Optional ByVal Contabilizado As Boolean = False, _
        Optional ByVal pagado As Boolean = False, Optional ByVal Naturaleza As String = "", Optional ByVal Idcuenta As String = "", Optional ByVal Idcuentaabono As String = "", _
        Optional ByVal Iva As Integer = 0, Optional ByVal Bultos As Integer = 0, Optional ByVal Idagente1 As Integer = 0, _
        Optional ByVal Comision1 As Double = 0, Optional ByVal Idagente2 As Integer = 0, Optional ByVal Comision2 As Double = 0, Optional ByVal Idmoneda As Integer = 0, Optional ByVal Kilos As Double = 0, Optional ByVal Completo As Boolean = False, Optional ByVal idzona As Integer = 0, _
        Optional ByVal Idrepartidor As Integer = 0, _
        Optional ByVal Aceptado As Boolean = False, Optional ByVal Portes As Double = 0, _
        Optional ByVal Suplidos As Double = 0, _
        Optional ByVal Pverde As Boolean = False, Optional ByVal Reqfinanciero As Double = 0, _
        Optional ByVal Fecsalida As Date = #1/1/2000#, Optional ByVal Idtipoportes As Integer = 0, Optional ByVal Idtransporte As Integer = 0, _
        Optional ByVal Expedicion As String = "", Optional ByVal tracking As String = "", Optional ByVal fecprevistasalida As Date = #1/1/2000#, Optional ByVal idcodigoespecia As Integer = 0, Optional ByVal fecprevisto As Date = #1/1/2000#, Optional ByVal caja As Integer = 0, Optional ByVal feccontable As Date = #1/1/2000#, Optional ByVal idincidencias As Integer = 0, Optional ByVal fecservicio As Date = #1/1/2000#, Optional ByVal fecvisita As Date = #1/1/2000#, Optional ByVal liqcomision1 As Boolean = False, Optional ByVal liqcomision2 As Boolean = False, Optional ByVal idtecnico As Integer = 0, Optional ByVal fecreparacion As Date = #1/1/2000#, Optional ByVal bi1 As Double = 0, Optional ByVal bi2 As Double = 0, Optional ByVal bi3 As Double = 0, Optional ByVal bi4 As Double = 0, Optional ByVal bi5 As Double = 0, Optional ByVal bi6 As Double = 0, Optional ByVal bi7 As Double = 0, Optional ByVal iva1 As Double = 0, Optional ByVal iva2 As Double = 0, Optional ByVal iva3 As Double = 0, Optional ByVal iva4 As Double = 0, Optional ByVal iva5 As Double = 0, Optional ByVal iva6 As Double = 0, Optional ByVal iva7 As Double = 0, _
        Optional ByVal irq1 As Double = 0, Optional ByVal irq2 As Double = 0, Optional ByVal irq3 As Double = 0, Optional ByVal irq4 As Double = 0, Optional ByVal irq5 As Double = 0, Optional ByVal irq6 As Double = 0, Optional ByVal irq7 As Double = 0, Optional ByVal irpf1 As Double = 0, Optional ByVal irpf2 As Double = 0, Optional ByVal irpf3 As Double = 0, Optional ByVal irpf4 As Double = 0, Optional ByVal irpf5 As Double = 0, Optional ByVal irpf6 As Double = 0, Optional ByVal irpf7 As Double = 0, Optional ByVal rectificativa As Integer = 0, Optional ByVal serierectificativa As String = "", Optional ByVal numerorectificativa As Integer = 0, Optional ByVal asunto As String = "", Optional ByVal personacontacto As String = "", _
        Optional ByVal feccomienzo As Date = #1/1/2000#, Optional ByVal fecfinalizacion As Date = #1/1/2000#, Optional ByVal estado As Integer = 0, Optional ByVal fectope As Date = #1/1/2000#, Optional ByVal idusuario As Integer = 0, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = Nothing, Optional ByVal idcde As Integer = Nothing, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Integer = 0, Optional ByVal fechacopia As Date = #1/1/2000#) As Integer

        ' The connection is created on each call from CadenaConexion. A malformed connection
        ' string makes this constructor throw before the Try below is reached, so no message box
        ' is shown for that case.
        Dim objConexion As New SqlClient.SqlConnection(CadenaConexion)

        ' Open sits in its own Try so that a failure to connect is reported before any command is
        ' built.
        Try
            ' A newly constructed connection is always Closed, so this test always passes here and
            ' Open is always called.
            If objConexion.State <> ConnectionState.Open Then
                objConexion.Open()
            End If
        Catch e As SqlClient.SqlException
            ' When Open fails, the message is shown and the exception is passed on to the caller
            ' instead of running the procedure.
            MessageBox.Show(e.Message)
            ' Throw with no argument rethrows the same SqlException with its stack trace intact.
            ' Exceptions from Open that are not a SqlException, such as InvalidOperationException,
            ' skip the message box and propagate directly.
            Throw
        End Try

        ' codigo holds the procedure's return value. Because it is a Short, a return code outside
        ' -32768 to 32767 fails on conversion where it is assigned after execution; it is not
        ' truncated.
        Dim codigo As Short
        Dim objComando As New SqlClient.SqlCommand()

        objComando.Connection = objConexion
        ' With CommandType.StoredProcedure, SqlClient calls the procedure by name and binds each
        ' parameter by its @name. The order of the Add calls below therefore does not decide which
        ' argument goes where, but every name must match a parameter the procedure declares, or
        ' execution fails.
        objComando.CommandText = "dbo.gestion_NuevoFacturaVentas1"
        objComando.CommandType = CommandType.StoredProcedure

        ' Each argument gets its own SqlParameter with an explicit SqlDbType, so on execution the
        ' value is converted to that SQL type instead of one inferred from the .NET type.
        Dim prmEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        objComando.Parameters.Add(prmEjercicio)

        ' The argument Centro is sent under the parameter name @Idcentro.
        Dim prmCentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        prmCentro.Value = Centro
        objComando.Parameters.Add(prmCentro)

        ' Char parameters here are declared without a size, so SqlClient takes the size from the
        ' string assigned. An empty Serie goes out as an empty string, not as NULL.
        Dim prmSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        prmSerie.Value = Serie
        objComando.Parameters.Add(prmSerie)

        ' Numero is an Integer but is sent as Decimal, so a value such as 1234 converts without
        ' loss.
        Dim prmNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        prmNumero.Value = Numero
        objComando.Parameters.Add(prmNumero)

        ' The ticket, offer and order references each travel as a series and number pair. When
        ' they are left out, each pair goes out as an empty string and 0.
        Dim prmserieticke As New SqlClient.SqlParameter("@Serieticke", SqlDbType.Char)
        prmserieticke.Value = serieticke
        objComando.Parameters.Add(prmserieticke)

        Dim prmnumeroticke As New SqlClient.SqlParameter("@Numeroticke", SqlDbType.Decimal)
        prmnumeroticke.Value = numeroticke
        objComando.Parameters.Add(prmnumeroticke)

        Dim prmserieoferta As New SqlClient.SqlParameter("@Serieoferta", SqlDbType.Char)
        prmserieoferta.Value = serieoferta
        objComando.Parameters.Add(prmserieoferta)

        Dim prmnumerooferta As New SqlClient.SqlParameter("@Numerooferta", SqlDbType.Decimal)
        prmnumerooferta.Value = numerooferta
        objComando.Parameters.Add(prmnumerooferta)

        Dim prmseriepedido As New SqlClient.SqlParameter("@Seriepedido", SqlDbType.Char)
        prmseriepedido.Value = seriepedido
        objComando.Parameters.Add(prmseriepedido)

        Dim prmnumeropedido As New SqlClient.SqlParameter("@Numeropedido", SqlDbType.Decimal)
        prmnumeropedido.Value = numeropedido
        objComando.Parameters.Add(prmnumeropedido)

        ' Despite the variable names, this pair binds @Seriefactura and @Numerofactura to the
        ' Seriefactura and Numerofactura arguments.
        Dim prmSeriealbaran As New SqlClient.SqlParameter("@Seriefactura", SqlDbType.Char)
        prmSeriealbaran.Value = Seriefactura
        objComando.Parameters.Add(prmSeriealbaran)

        Dim prmNumeroalbaran As New SqlClient.SqlParameter("@Numerofactura", SqlDbType.Decimal)
        prmNumeroalbaran.Value = Numerofactura
        objComando.Parameters.Add(prmNumeroalbaran)

        ' idcliente is sent as Decimal, as idproveedor is further down, while most other
        ' identifiers use Int.
        Dim prmIdcliente As New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        prmIdcliente.Value = idcliente
        objComando.Parameters.Add(prmIdcliente)

        ' The discounts are Double and go out as Float, which holds a Double's full precision, so
        ' no rounding happens on the way.
        Dim prmdto As New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        prmdto.Value = Dto
        objComando.Parameters.Add(prmdto)

        Dim prmdtopp As New SqlClient.SqlParameter("@Dtopp", SqlDbType.Float)
        prmdtopp.Value = Dtopp
        objComando.Parameters.Add(prmdtopp)

        Dim prmIdfpago As New SqlClient.SqlParameter("@Idfpago", SqlDbType.Int)
        prmIdfpago.Value = Idfpago
        objComando.Parameters.Add(prmIdfpago)

        ' Fecha is sent as DateTime, and the SQL datetime type covers only the years 1753 to 9999.
        ' A caller passing an uninitialised Date (year 1) therefore makes ExecuteNonQuery fail,
        ' while the #1/1/2000# default stays in range. The same holds for every other date
        ' argument below.
        Dim prmFecha As New SqlClient.SqlParameter("@Fecha", SqlDbType.DateTime)
        prmFecha.Value = Fecha
        objComando.Parameters.Add(prmFecha)

        ' Money keeps four decimal places, so a Double such as 10.123456 reaches the server as
        ' 10.1235. The conversion happens when the command executes, not at this assignment.
        Dim prmEntregado As New SqlClient.SqlParameter("@Entregado", SqlDbType.Money)
        prmEntregado.Value = Entregado
        objComando.Parameters.Add(prmEntregado)

        ' NVarChar without a size also takes its length from the value, and it carries Unicode
        ' text, whereas the Char parameters go out as non-Unicode text.
        Dim prmObservaciones As New SqlClient.SqlParameter("@Observaciones", SqlDbType.NVarChar)
        prmObservaciones.Value = Observaciones
        objComando.Parameters.Add(prmObservaciones)

        ' Booleans go out as Bit, with True becoming 1 and False becoming 0.
        Dim prmFacturado As New SqlClient.SqlParameter("@Facturado", SqlDbType.Bit)
        prmFacturado.Value = Facturado
        objComando.Parameters.Add(prmFacturado)

        Dim prmContabilizado As New SqlClient.SqlParameter("@Contabilizado", SqlDbType.Bit)
        prmContabilizado.Value = Contabilizado
        objComando.Parameters.Add(prmContabilizado)


        Dim prmPagado As New SqlClient.SqlParameter("@Pagado", SqlDbType.Bit)
        prmPagado.Value = pagado
        objComando.Parameters.Add(prmPagado)

        Dim prmNaturaleza As New SqlClient.SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        prmNaturaleza.Value = Naturaleza
        objComando.Parameters.Add(prmNaturaleza)

        Dim prmIdcuenta As New SqlClient.SqlParameter("@Idcuenta", SqlDbType.Char)
        prmIdcuenta.Value = Idcuenta
        objComando.Parameters.Add(prmIdcuenta)

        Dim prmIdcuentaabono As New SqlClient.SqlParameter("@Idcuentaabono", SqlDbType.Char)
        prmIdcuentaabono.Value = Idcuentaabono
        objComando.Parameters.Add(prmIdcuentaabono)

        ' Iva is a single Int, separate from the seven Money amounts iva1 to iva7 that are sent
        ' further down.
        Dim prmIva As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        prmIva.Value = Iva
        objComando.Parameters.Add(prmIva)

        ' Bultos is an Integer sent as Decimal, the same way as Numero.
        Dim prmBultos As New SqlClient.SqlParameter("@Bultos", SqlDbType.Decimal)
        prmBultos.Value = Bultos
        objComando.Parameters.Add(prmBultos)

        Dim prmIdagente1 As New SqlClient.SqlParameter("@Idagente1", SqlDbType.Int)
        prmIdagente1.Value = Idagente1
        objComando.Parameters.Add(prmIdagente1)

        Dim prmComision1 As New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        prmComision1.Value = Comision1
        objComando.Parameters.Add(prmComision1)

        Dim prmIdagente2 As New SqlClient.SqlParameter("@Idagente2", SqlDbType.Int)
        prmIdagente2.Value = Idagente2
        objComando.Parameters.Add(prmIdagente2)

        Dim prmComision2 As New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        prmComision2.Value = Comision2
        objComando.Parameters.Add(prmComision2)

        Dim prmIdmoneda As New SqlClient.SqlParameter("@idmoneda", SqlDbType.Int)
        prmIdmoneda.Value = Idmoneda
        objComando.Parameters.Add(prmIdmoneda)

        ' Kilos goes out as Float, so a fractional weight such as 2.5 passes unchanged.
        Dim prmKilos As New SqlClient.SqlParameter("@Kilos", SqlDbType.Float)
        prmKilos.Value = Kilos
        objComando.Parameters.Add(prmKilos)

        Dim prmCompleto As New SqlClient.SqlParameter("@Completo", SqlDbType.Bit)
        prmCompleto.Value = Completo
        objComando.Parameters.Add(prmCompleto)

        Dim prmidzona As New SqlClient.SqlParameter("@Idzona", SqlDbType.Int)
        prmidzona.Value = idzona
        objComando.Parameters.Add(prmidzona)

        Dim prmIdrepartidor As New SqlClient.SqlParameter("@Idrepartidor", SqlDbType.Int)
        prmIdrepartidor.Value = Idrepartidor
        objComando.Parameters.Add(prmIdrepartidor)

        Dim prmAceptado As New SqlClient.SqlParameter("@Aceptado", SqlDbType.Bit)
        prmAceptado.Value = Aceptado
        objComando.Parameters.Add(prmAceptado)

        ' Portes and Suplidos use Money like Entregado, so they are rounded to four decimals in
        ' the same way.
        Dim prmPortes As New SqlClient.SqlParameter("@Portes", SqlDbType.Money)
        prmPortes.Value = Portes
        objComando.Parameters.Add(prmPortes)

        Dim prmSuplidos As New SqlClient.SqlParameter("@Suplidos", SqlDbType.Money)
        prmSuplidos.Value = Suplidos
        objComando.Parameters.Add(prmSuplidos)

        Dim prmPverde As New SqlClient.SqlParameter("@Pverde", SqlDbType.Bit)
        prmPverde.Value = Pverde
        objComando.Parameters.Add(prmPverde)

        Dim prmReqfinanciero As New SqlClient.SqlParameter("@Reqfinanciero", SqlDbType.Float)
        prmReqfinanciero.Value = Reqfinanciero
        objComando.Parameters.Add(prmReqfinanciero)

        ' Fecsalida follows the same DateTime range rule as Fecha.
        Dim prmFecSalida As New SqlClient.SqlParameter("@Fecsalida", SqlDbType.DateTime)
        prmFecSalida.Value = Fecsalida
        objComando.Parameters.Add(prmFecSalida)

        Dim prmIdTipoPortes As New SqlClient.SqlParameter("@Idtipoportes", SqlDbType.Int)
        prmIdTipoPortes.Value = Idtipoportes
        objComando.Parameters.Add(prmIdTipoPortes)

        Dim prmIdTransporte As New SqlClient.SqlParameter("@Idtransporte", SqlDbType.Int)
        prmIdTransporte.Value = Idtransporte
        objComando.Parameters.Add(prmIdTransporte)


        Dim prmexpedicion As New SqlClient.SqlParameter("@expedicion", SqlDbType.Char)
        prmexpedicion.Value = Expedicion
        objComando.Parameters.Add(prmexpedicion)

        Dim prmtracking As New SqlClient.SqlParameter("@tracking", SqlDbType.Char)
        prmtracking.Value = tracking
        objComando.Parameters.Add(prmtracking)


        ' The planned dates that follow are also DateTime, so each must lie between 1753 and 9999
        ' whenever a caller supplies it.
        Dim prmfecprevistasalida As New SqlClient.SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        prmfecprevistasalida.Value = fecprevistasalida
        objComando.Parameters.Add(prmfecprevistasalida)

        Dim prmidcodigoespecia As New SqlClient.SqlParameter("@idcodigoespecia", SqlDbType.Int)
        prmidcodigoespecia.Value = idcodigoespecia
        objComando.Parameters.Add(prmidcodigoespecia)

        Dim prmfecprevisto As New SqlClient.SqlParameter("@fecprevisto", SqlDbType.DateTime)
        prmfecprevisto.Value = fecprevisto
        objComando.Parameters.Add(prmfecprevisto)


        Dim prmcaja As New SqlClient.SqlParameter("@caja", SqlDbType.Int)
        prmcaja.Value = caja
        objComando.Parameters.Add(prmcaja)

        Dim prmfeccontable As New SqlClient.SqlParameter("@feccontable", SqlDbType.DateTime)
        prmfeccontable.Value = feccontable
        objComando.Parameters.Add(prmfeccontable)

        Dim prmidincidencias As New SqlClient.SqlParameter("@idincidencias", SqlDbType.Int)
        prmidincidencias.Value = idincidencias
        objComando.Parameters.Add(prmidincidencias)

        Dim prmfecservicio As New SqlClient.SqlParameter("@fecservicio", SqlDbType.DateTime)
        prmfecservicio.Value = fecservicio
        objComando.Parameters.Add(prmfecservicio)


        Dim prmfecvisita As New SqlClient.SqlParameter("@fecvisita", SqlDbType.DateTime)
        prmfecvisita.Value = fecvisita
        objComando.Parameters.Add(prmfecvisita)


        Dim prmliqcomision1 As New SqlClient.SqlParameter("@liqcomision1", SqlDbType.Bit)
        prmliqcomision1.Value = liqcomision1
        objComando.Parameters.Add(prmliqcomision1)

        Dim prmliqcomision2 As New SqlClient.SqlParameter("@liqcomision2", SqlDbType.Bit)
        prmliqcomision2.Value = liqcomision2
        objComando.Parameters.Add(prmliqcomision2)

        Dim prmidtecnico As New SqlClient.SqlParameter("@idtecnico", SqlDbType.Int)
        prmidtecnico.Value = idtecnico
        objComando.Parameters.Add(prmidtecnico)

        Dim prmfecreparacion As New SqlClient.SqlParameter("@fecreparacion", SqlDbType.DateTime)
        prmfecreparacion.Value = fecreparacion
        objComando.Parameters.Add(prmfecreparacion)

        ' The bi, iva, req and irpf groups are four parallel sets of Money amounts, indexed 1 to
        ' 7. Each slot is sent on its own, so a slot the caller does not fill goes out as 0 even
        ' when the matching slot in another group has a value.
        Dim prmbi1 As New SqlClient.SqlParameter("@bi1", SqlDbType.Money)
        prmbi1.Value = bi1
        objComando.Parameters.Add(prmbi1)

        Dim prmbi2 As New SqlClient.SqlParameter("@bi2", SqlDbType.Money)
        prmbi2.Value = bi2
        objComando.Parameters.Add(prmbi2)

        Dim prmbi3 As New SqlClient.SqlParameter("@bi3", SqlDbType.Money)
        prmbi3.Value = bi3
        objComando.Parameters.Add(prmbi3)

        Dim prmbi4 As New SqlClient.SqlParameter("@bi4", SqlDbType.Money)
        prmbi4.Value = bi4
        objComando.Parameters.Add(prmbi4)

        Dim prmbi5 As New SqlClient.SqlParameter("@bi5", SqlDbType.Money)
        prmbi5.Value = bi5
        objComando.Parameters.Add(prmbi5)

        Dim prmbi6 As New SqlClient.SqlParameter("@bi6", SqlDbType.Money)
        prmbi6.Value = bi6
        objComando.Parameters.Add(prmbi6)

        Dim prmbi7 As New SqlClient.SqlParameter("@bi7", SqlDbType.Money)
        prmbi7.Value = bi7
        objComando.Parameters.Add(prmbi7)

        Dim prmiva1 As New SqlClient.SqlParameter("@iva1", SqlDbType.Money)
        prmiva1.Value = iva1
        objComando.Parameters.Add(prmiva1)

        Dim prmiva2 As New SqlClient.SqlParameter("@iva2", SqlDbType.Money)
        prmiva2.Value = iva2
        objComando.Parameters.Add(prmiva2)

        Dim prmiva3 As New SqlClient.SqlParameter("@iva3", SqlDbType.Money)
        prmiva3.Value = iva3
        objComando.Parameters.Add(prmiva3)

        Dim prmiva4 As New SqlClient.SqlParameter("@iva4", SqlDbType.Money)
        prmiva4.Value = iva4
        objComando.Parameters.Add(prmiva4)

        Dim prmiva5 As New SqlClient.SqlParameter("@iva5", SqlDbType.Money)
        prmiva5.Value = iva5
        objComando.Parameters.Add(prmiva5)

        Dim prmiva6 As New SqlClient.SqlParameter("@iva6", SqlDbType.Money)
        prmiva6.Value = iva6
        objComando.Parameters.Add(prmiva6)

        Dim prmiva7 As New SqlClient.SqlParameter("@iva7", SqlDbType.Money)
        prmiva7.Value = iva7
        objComando.Parameters.Add(prmiva7)

        ' The irq arguments feed the parameters named @req1 to @req7, so the argument and
        ' parameter names differ in this group.
        Dim prmreq1 As New SqlClient.SqlParameter("@req1", SqlDbType.Money)
        prmreq1.Value = irq1
        objComando.Parameters.Add(prmreq1)

        Dim prmreq2 As New SqlClient.SqlParameter("@req2", SqlDbType.Money)
        prmreq2.Value = irq2
        objComando.Parameters.Add(prmreq2)

        Dim prmreq3 As New SqlClient.SqlParameter("@req3", SqlDbType.Money)
        prmreq3.Value = irq3
        objComando.Parameters.Add(prmreq3)

        Dim prmreq4 As New SqlClient.SqlParameter("@req4", SqlDbType.Money)
        prmreq4.Value = irq4
        objComando.Parameters.Add(prmreq4)

        Dim prmreq5 As New SqlClient.SqlParameter("@req5", SqlDbType.Money)
        prmreq5.Value = irq5
        objComando.Parameters.Add(prmreq5)

        Dim prmreq6 As New SqlClient.SqlParameter("@req6", SqlDbType.Money)
        prmreq6.Value = irq6
        objComando.Parameters.Add(prmreq6)

        Dim prmreq7 As New SqlClient.SqlParameter("@req7", SqlDbType.Money)
        prmreq7.Value = irq7
        objComando.Parameters.Add(prmreq7)

        Dim prmirpf1 As New SqlClient.SqlParameter("@irpf1", SqlDbType.Money)
        prmirpf1.Value = irpf1
        objComando.Parameters.Add(prmirpf1)

        Dim prmirpf2 As New SqlClient.SqlParameter("@irpf2", SqlDbType.Money)
        prmirpf2.Value = irpf2
        objComando.Parameters.Add(prmirpf2)

        Dim prmirpf3 As New SqlClient.SqlParameter("@irpf3", SqlDbType.Money)
        prmirpf3.Value = irpf3
        objComando.Parameters.Add(prmirpf3)

        Dim prmirpf4 As New SqlClient.SqlParameter("@irpf4", SqlDbType.Money)
        prmirpf4.Value = irpf4
        objComando.Parameters.Add(prmirpf4)

        Dim prmirpf5 As New SqlClient.SqlParameter("@irpf5", SqlDbType.Money)
        prmirpf5.Value = irpf5
        objComando.Parameters.Add(prmirpf5)

        Dim prmirpf6 As New SqlClient.SqlParameter("@irpf6", SqlDbType.Money)
        prmirpf6.Value = irpf6
        objComando.Parameters.Add(prmirpf6)

        Dim prmirpf7 As New SqlClient.SqlParameter("@irpf7", SqlDbType.Money)
        prmirpf7.Value = irpf7
        objComando.Parameters.Add(prmirpf7)

        ' rectificativa is an Int, and its own series and number pair follows it. With the
        ' defaults, 0, an empty string and 0 are sent.
        Dim prmRectificativa As New SqlClient.SqlParameter("@rectificativa", SqlDbType.Int)
        prmRectificativa.Value = rectificativa
        objComando.Parameters.Add(prmRectificativa)

        Dim prmSerierect As New SqlClient.SqlParameter("@serierectificativa", SqlDbType.Char)
        prmSerierect.Value = serierectificativa
        objComando.Parameters.Add(prmSerierect)

        Dim prmNumerorect As New SqlClient.SqlParameter("@numerorectificativa", SqlDbType.Decimal)
        prmNumerorect.Value = numerorectificativa
        objComando.Parameters.Add(prmNumerorect)

        ' asunto and personacontacto use NVarChar like Observaciones, so their length also comes
        ' from the value.
        Dim prmasunto As New SqlClient.SqlParameter("@asunto", SqlDbType.NVarChar)
        prmasunto.Value = asunto
        objComando.Parameters.Add(prmasunto)

        Dim prmpersonacontacto As New SqlClient.SqlParameter("@personacontacto", SqlDbType.NVarChar)
        prmpersonacontacto.Value = personacontacto
        objComando.Parameters.Add(prmpersonacontacto)

        Dim prmfeccomienzo As New SqlClient.SqlParameter("@feccomienzo", SqlDbType.DateTime)
        prmfeccomienzo.Value = feccomienzo
        objComando.Parameters.Add(prmfeccomienzo)

        Dim prmfecfinalizacion As New SqlClient.SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        prmfecfinalizacion.Value = fecfinalizacion
        objComando.Parameters.Add(prmfecfinalizacion)

        Dim prmestado As New SqlClient.SqlParameter("@estado", SqlDbType.Int)
        prmestado.Value = estado
        objComando.Parameters.Add(prmestado)

        Dim prmfectope As New SqlClient.SqlParameter("@fectope", SqlDbType.DateTime)
        prmfectope.Value = fectope
        objComando.Parameters.Add(prmfectope)

        Dim prmidusuario As New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        prmidusuario.Value = idusuario
        objComando.Parameters.Add(prmidusuario)

        ' idproveedor goes out as Decimal, while idusuario and idserviciocontratado use Int.
        Dim prmidproveedor As New SqlClient.SqlParameter("@idproveedor", SqlDbType.Decimal)
        prmidproveedor.Value = idproveedor
        objComando.Parameters.Add(prmidproveedor)

        Dim prmidserviciocontratado As New SqlClient.SqlParameter("@idserviciocontratado", SqlDbType.Int)
        prmidserviciocontratado.Value = idserviciocontratado
        objComando.Parameters.Add(prmidserviciocontratado)

        ' idportes and idcde default to Nothing, which VB turns into 0 for an Integer parameter.
        ' They therefore reach the procedure as 0 and never as a database NULL.
        Dim prmidportes As New SqlClient.SqlParameter("@idportes", SqlDbType.Int)
        prmidportes.Value = idportes
        objComando.Parameters.Add(prmidportes)

        Dim prmidcde As New SqlClient.SqlParameter("@idcde", SqlDbType.Int)
        prmidcde.Value = idcde
        objComando.Parameters.Add(prmidcde)

        Dim prmidreembolso As New SqlClient.SqlParameter("@idreembolso", SqlDbType.Int)
        prmidreembolso.Value = idreembolso
        objComando.Parameters.Add(prmidreembolso)

        Dim prmcopia As New SqlClient.SqlParameter("@copia", SqlDbType.Int)
        prmcopia.Value = copia
        objComando.Parameters.Add(prmcopia)

        ' fechacopia is the last input parameter and defaults to #1/1/2000# like the other dates.
        Dim prmfechacopia As New SqlClient.SqlParameter("@fechacopia", SqlDbType.DateTime)
        prmfechacopia.Value = fechacopia
        objComando.Parameters.Add(prmfechacopia)

        ' This parameter has the ReturnValue direction, so it carries no input. Once
        ' ExecuteNonQuery completes, it holds the integer from the procedure's RETURN statement,
        ' and SQL Server yields 0 when a procedure ends without an explicit RETURN value.
        Dim prmRETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        objComando.Parameters.Add(prmRETURN_VALUE)

        Try
            ' ExecuteNonQuery runs the procedure, and the row count it returns is discarded, so
            ' only the return value is kept. A SqlException raised here reaches the caller without
            ' a message box, after the Finally has closed the connection.
            objComando.ExecuteNonQuery()

            ' Looking the parameter up by name finds the same object as prmRETURN_VALUE. Its boxed
            ' Integer is converted to Short here, so an out-of-range code throws at this line,
            ' which is still inside the Try, so the connection is still closed.
            codigo = objComando.Parameters("@RETURN_VALUE").Value
        Finally
            ' Close runs whether execution succeeded or threw, so every path that got past Open
            ' releases the connection.
            objConexion.Close()
        End Try
        ' The Short is widened back to Integer, so the caller gets the procedure's return code,
        ' for example 5 when the procedure ends with RETURN 5.
        Return codigo

    End Function

End Class
End Namespace
