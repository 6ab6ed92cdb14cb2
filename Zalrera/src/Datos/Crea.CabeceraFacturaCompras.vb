' Sends a complete set of header fields as typed parameters to the stored procedure
' dbo.gestion_NuevoFacturaCompras1 and returns the integer that procedure gives back with RETURN.
' Control runs straight through one function: open a new connection, build one SqlParameter per
' argument, add a return-value slot, run the command, read the slot, and close the connection in a
' Finally block. Nothing is shared between calls, because each call builds its own connection and
' command. Option Strict Off lets the Object held by the return-value parameter be assigned to an
' Integer with no explicit conversion.
Option Strict Off
Option Explicit On
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Omitted optional arguments are still sent, carrying the defaults declared here (zero, False,
    ''' or the date 1 January 2000), so the procedure receives the same full parameter list on every
    ''' call. The result is the procedure's RETURN value. If opening the connection or running the
    ''' procedure throws, the exception reaches the caller and no value is returned.
    ''' </summary>
    Public Function NuevoFacturaCompras1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, Optional ByVal serieticke As String = "", Optional ByVal numeroticke As Integer = 0, Optional ByVal serieoferta As String = "", Optional ByVal numerooferta As Integer = 0, Optional ByVal seriepedido As String = "", Optional ByVal numeropedido As Integer = 0, Optional ByVal Seriealbaran As String = "", Optional ByVal Numeroalbaran As Integer = 0, Optional ByVal Seriefactura As String = "", Optional ByVal Numerofactura As Integer = 0, Optional ByVal idcliente As Integer = 0, Optional ByVal Dto As Double = 0, Optional ByVal Dtopp As Double = 0, Optional ByVal Idfpago As Integer = 0, Optional ByVal Fecha As Date = #1/1/2000#, Optional ByVal Entregado As Double = 0, Optional ByVal Observaciones As String = "", Optional ByVal Facturado As Boolean = False, Optional ByVal Contabilizado As Boolean = False, Optional ByVal pagado As Boolean = False, Optional ByVal Naturaleza As String = "", Optional ByVal Idcuenta As String = "", Optional ByVal Idcuentaabono As String = "", Optional ByVal Iva As Integer = 0, Optional ByVal Bultos As Integer = 0, Optional ByVal Idagente1 As Integer = 0, Optional ByVal Comision1 As Double = 0, Optional ByVal Idagente2 As Integer = 0, Optional ByVal Comision2 As Double = 0, Optional ByVal Idmoneda As Integer = 0, Optional ByVal Kilos As Double = 0, Optional ByVal Completo As Boolean = False, Optional ByVal idzona As Integer = 0, Optional ByVal Idrepartidor As Integer = 0, Optional ByVal Aceptado As Boolean = False, Optional ByVal Portes As Double = 0, Optional ByVal Suplidos As Double = 0, Optional ByVal Pverde As Boolean = False, Optional ByVal Reqfinanciero As Double = 0, Optional ByVal Fecsalida As Date = #1/1/2000#, Optional ByVal Idtipoportes As Integer = 0, Optional ByVal Idtransporte As Integer = 0, Optional ByVal Expedicion As String = "", Optional ByVal tracking As String = "", Optional ByVal fecprevistasalida As Date = #1/1/2000#, Optional ByVal idcodigoespecia As Integer = 0, Optional ByVal fecprevisto As Date = #1/1/2000#, Optional ByVal caja As Integer = 0, Optional ByVal feccontable As Date = #1/1/2000#, Optional ByVal idincidencias As Integer = 0, Optional ByVal fecservicio As Date = #1/1/2000#, Optional ByVal fecvisita As Date = #1/1/2000#, Optional ByVal liqcomision1 As Boolean = False, Optional ByVal liqcomision2 As Boolean = False, Optional ByVal idtecnico As Integer = 0, Optional ByVal fecreparacion As Date = #1/1/2000#, Optional ByVal bi1 As Double = 0, Optional ByVal bi2 As Double = 0, Optional ByVal bi3 As Double = 0, Optional ByVal bi4 As Double = 0, Optional ByVal bi5 As Double = 0, Optional ByVal bi6 As Double = 0, Optional ByVal bi7 As Double = 0, Optional ByVal iva1 As Double = 0, Optional ByVal iva2 As Double = 0, Optional ByVal iva3 As Double = 0, Optional ByVal iva4 As Double = 0, Optional ByVal iva5 As Double = 0, Optional ByVal iva6 As Double = 0, Optional ByVal iva7 As Double = 0, Optional ByVal irq1 As Double = 0, Optional ByVal irq2 As Double = 0, Optional ByVal irq3 As Double = 0, Optional ByVal irq4 As Double = 0, Optional ByVal irq5 As Double = 0, Optional ByVal irq6 As Double = 0, Optional ByVal irq7 As Double = 0, Optional ByVal irpf1 As Double = 0, Optional ByVal irpf2 As Double = 0, Optional ByVal irpf3 As Double = 0, Optional ByVal irpf4 As Double = 0, Optional ByVal irpf5 As Double = 0, Optional ByVal irpf6 As Double = 0, Optional ByVal irpf7 As Double = 0, Optional ByVal rectificativa As Integer = 0, Optional ByVal serierectificativa As String = "", Optional ByVal numerorectificativa As Integer = 0, Optional ByVal asunto As String = "", Optional ByVal personacontacto As String = "", Optional ByVal feccomienzo As Date = #1/1/2000#, Optional ByVal fecfinalizacion As Date = #1/1/2000#, Optional ByVal estado As Integer = 0, Optional ByVal fectope As Date = #1/1/2000#, Optional ByVal idusuario As Integer = 0, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = False, Optional ByVal fechacopia As Date = #1/1/2000#) As Integer

        Dim cn As New SqlConnection(CadenaConexion)

        Try
            ' The connection was created two lines above, so its state is always Closed here and
            ' Open always runs.
            If cn.State <> ConnectionState.Open Then cn.Open()
        Catch ex As SqlException
            ' The message box is modal, so the user sees the server's message before the exception
            ' continues. Only SqlException is caught here; any other exception from Open reaches
            ' the caller without a message box.
            MessageBox.Show(ex.Message)
            ' The rethrow keeps the original stack trace, and because of it no parameters are
            ' built and the function returns nothing.
            Throw
        End Try

        Dim cm As New SqlCommand
        ' valor is assigned only after a successful execution. Any path that skips that assignment
        ' leaves by an exception, so the function never returns it unset.
        Dim valor As Integer
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_NuevoFacturaCompras1"
        ' With CommandType.StoredProcedure, CommandText is just the procedure name and SqlClient
        ' sends each parameter by name. The order of the Add calls below does not matter to the
        ' server, but every name must match a parameter the procedure declares.
        cm.CommandType = CommandType.StoredProcedure

        Dim prmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        cm.Parameters.Add(prmEjercicio)

        Dim prmIdcentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        prmIdcentro.Value = Centro
        cm.Parameters.Add(prmIdcentro)

        ' No Size is set on this Char parameter, so the length sent follows the value supplied.
        ' The same holds for every Char and NVarChar parameter below.
        Dim prmSerieNumero As New SqlParameter("@Serie", SqlDbType.Char)
        prmSerieNumero.Value = Serie
        cm.Parameters.Add(prmSerieNumero)

        ' Numero is an Integer but is sent as Decimal. For example, 125 reaches the server as the
        ' decimal 125 with no fractional part. The other document numbers, the two party ids and
        ' Bultos follow the same Integer-to-Decimal pattern.
        Dim prmNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        prmNumero.Value = Numero
        cm.Parameters.Add(prmNumero)

        ' Each related document (ticket, offer, order, invoice) is referenced by a Char series
        ' plus a Decimal number, built with the same two-parameter pattern as Serie and Numero.
        Dim prmSerieTicke As New SqlParameter("@Serieticke", SqlDbType.Char)
        prmSerieTicke.Value = serieticke
        cm.Parameters.Add(prmSerieTicke)

        Dim prmnumeroticke As New SqlParameter("@Numeroticke", SqlDbType.Decimal)
        prmnumeroticke.Value = numeroticke
        cm.Parameters.Add(prmnumeroticke)

        Dim prmseroferta As New SqlParameter("@Serieoferta", SqlDbType.Char)
        prmseroferta.Value = serieoferta
        cm.Parameters.Add(prmseroferta)

        Dim prmnumerooferta As New SqlParameter("@Numerooferta", SqlDbType.Decimal)
        prmnumerooferta.Value = numerooferta
        cm.Parameters.Add(prmnumerooferta)

        Dim prmserpedido As New SqlParameter("@Seriepedido", SqlDbType.Char)
        prmserpedido.Value = seriepedido
        cm.Parameters.Add(prmserpedido)

        Dim prmNumeropedido As New SqlParameter("@Numeropedido", SqlDbType.Decimal)
        prmNumeropedido.Value = numeropedido
        cm.Parameters.Add(prmNumeropedido)

        Dim prmserfra As New SqlParameter("@Seriefactura", SqlDbType.Char)
        prmserfra.Value = Seriefactura
        cm.Parameters.Add(prmserfra)

        Dim prmnumfra As New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        prmnumfra.Value = Numerofactura
        cm.Parameters.Add(prmnumfra)

        ' The customer id is an Integer but is typed Decimal for the server, like idproveedor
        ' further down.
        Dim prmidcliente As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        prmidcliente.Value = idcliente
        cm.Parameters.Add(prmidcliente)

        ' Float is SQL Server's 8-byte floating type, the same width as a Double, so a discount
        ' such as 12.5 arrives unchanged.
        Dim prmDto As New SqlParameter("@Dto", SqlDbType.Float)
        prmDto.Value = Dto
        cm.Parameters.Add(prmDto)

        Dim prmDtopp As New SqlParameter("@Dtopp", SqlDbType.Float)
        prmDtopp.Value = Dtopp
        cm.Parameters.Add(prmDtopp)

        Dim prmFpago As New SqlParameter("@Idfpago", SqlDbType.Int)
        prmFpago.Value = Idfpago
        cm.Parameters.Add(prmFpago)

        ' A DateTime parameter accepts only dates from 1753 onward. The 1 January 2000 default
        ' used by every date argument is inside that range, so callers that omit dates still
        ' succeed.
        Dim prmFecha As New SqlParameter("@Fecha", SqlDbType.DateTime)
        prmFecha.Value = Fecha
        cm.Parameters.Add(prmFecha)

        ' The Double is sent as Money, which keeps four decimal places. A value such as 10.123456
        ' therefore cannot reach the server with all of its digits. The same applies to Portes,
        ' Suplidos and the bi, iva, req and irpf groups.
        Dim prmEntregado As New SqlParameter("@Entregado", SqlDbType.Money)
        prmEntregado.Value = Entregado
        cm.Parameters.Add(prmEntregado)

        ' NVarChar carries Unicode text, unlike the Char parameters, so observations may contain
        ' characters outside a single code page.
        Dim prmObservaciones As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        prmObservaciones.Value = Observaciones
        cm.Parameters.Add(prmObservaciones)

        ' Booleans go out as Bit: True is sent as 1 and False as 0. The same applies to every Bit
        ' parameter in this method.
        Dim prmFacturado As New SqlParameter("@Facturado", SqlDbType.Bit)
        prmFacturado.Value = Facturado
        cm.Parameters.Add(prmFacturado)

        Dim prmContabilizado As New SqlParameter("@Contabilizado", SqlDbType.Bit)
        prmContabilizado.Value = Contabilizado
        cm.Parameters.Add(prmContabilizado)

        Dim prmPagado As New SqlParameter("@Pagado", SqlDbType.Bit)
        prmPagado.Value = pagado
        cm.Parameters.Add(prmPagado)

        Dim prmNaturaleza As New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        prmNaturaleza.Value = Naturaleza
        cm.Parameters.Add(prmNaturaleza)

        ' Both account identifiers are strings sent as Char, not numbers, so any formatting in the
        ' caller's text reaches the server as typed.
        Dim prmCuenta As New SqlParameter("@Idcuenta", SqlDbType.Char)
        prmCuenta.Value = Idcuenta
        cm.Parameters.Add(prmCuenta)

        Dim prmCuentaabono As New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        prmCuentaabono.Value = Idcuentaabono
        cm.Parameters.Add(prmCuentaabono)

        ' Iva is a single Integer, separate from the Money amounts iva1 to iva7 sent further down.
        Dim prmIva As New SqlParameter("@Iva", SqlDbType.Int)
        prmIva.Value = Iva
        cm.Parameters.Add(prmIva)

        Dim prmBultos As New SqlParameter("@Bultos", SqlDbType.Decimal)
        prmBultos.Value = Bultos
        cm.Parameters.Add(prmBultos)

        Dim prmIdagente1 As New SqlParameter("@Idagente1", SqlDbType.Int)
        prmIdagente1.Value = Idagente1
        cm.Parameters.Add(prmIdagente1)

        Dim prmComision1 As New SqlParameter("@Comision1", SqlDbType.Float)
        prmComision1.Value = Comision1
        cm.Parameters.Add(prmComision1)

        Dim prmIdagente2 As New SqlParameter("@Idagente2", SqlDbType.Int)
        prmIdagente2.Value = Idagente2
        cm.Parameters.Add(prmIdagente2)

        Dim prmComision2 As New SqlParameter("@Comision2", SqlDbType.Float)
        prmComision2.Value = Comision2
        cm.Parameters.Add(prmComision2)

        ' The parameter name is written in lower case here. The server matches it to the
        ' procedure's parameter the same way it matches all the other names.
        Dim prmIdmoneda As New SqlParameter("@idmoneda", SqlDbType.Int)
        prmIdmoneda.Value = Idmoneda
        cm.Parameters.Add(prmIdmoneda)

        Dim prmKilos As New SqlParameter("@Kilos", SqlDbType.Float)
        prmKilos.Value = Kilos
        cm.Parameters.Add(prmKilos)

        Dim prmCompleto As New SqlParameter("@Completo", SqlDbType.Bit)
        prmCompleto.Value = Completo
        cm.Parameters.Add(prmCompleto)

        Dim prmIdzona As New SqlParameter("@Idzona", SqlDbType.Int)
        prmIdzona.Value = idzona
        cm.Parameters.Add(prmIdzona)

        Dim prmRepartidor As New SqlParameter("@Idrepartidor", SqlDbType.Int)
        prmRepartidor.Value = Idrepartidor
        cm.Parameters.Add(prmRepartidor)

        Dim prmAceptado As New SqlParameter("@Aceptado", SqlDbType.Bit)
        prmAceptado.Value = Aceptado
        cm.Parameters.Add(prmAceptado)

        Dim prmportes As New SqlParameter("@Portes", SqlDbType.Money)
        prmportes.Value = Portes
        cm.Parameters.Add(prmportes)

        Dim prmsuplidos As New SqlParameter("@Suplidos", SqlDbType.Money)
        prmsuplidos.Value = Suplidos
        cm.Parameters.Add(prmsuplidos)

        Dim prmpverde As New SqlParameter("@Pverde", SqlDbType.Bit)
        prmpverde.Value = Pverde
        cm.Parameters.Add(prmpverde)

        Dim prmReqFinanciero As New SqlParameter("@Reqfinanciero", SqlDbType.Float)
        prmReqFinanciero.Value = Reqfinanciero
        cm.Parameters.Add(prmReqFinanciero)

        ' Fecsalida and the other date parameters below are sent as given, with the same 1753
        ' lower bound as Fecha.
        Dim prmFecsalida As New SqlParameter("@Fecsalida", SqlDbType.DateTime)
        prmFecsalida.Value = Fecsalida
        cm.Parameters.Add(prmFecsalida)

        Dim prmidtipoportes As New SqlParameter("@Idtipoportes", SqlDbType.Int)
        prmidtipoportes.Value = Idtipoportes
        cm.Parameters.Add(prmidtipoportes)

        Dim prmtransporte As New SqlParameter("@Idtransporte", SqlDbType.Int)
        prmtransporte.Value = Idtransporte
        cm.Parameters.Add(prmtransporte)

        ' Expedicion and tracking are free text sent as Char, sized by their values.
        Dim prmexpedicion As New SqlParameter("@expedicion", SqlDbType.Char)
        prmexpedicion.Value = Expedicion
        cm.Parameters.Add(prmexpedicion)

        Dim prmtracking As New SqlParameter("@tracking", SqlDbType.Char)
        prmtracking.Value = tracking
        cm.Parameters.Add(prmtracking)

        Dim prmfecprevistasalida As New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        prmfecprevistasalida.Value = fecprevistasalida
        cm.Parameters.Add(prmfecprevistasalida)

        Dim prmidcodigoespecia As New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        prmidcodigoespecia.Value = idcodigoespecia
        cm.Parameters.Add(prmidcodigoespecia)

        Dim prmfecprevisto As New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        prmfecprevisto.Value = fecprevisto
        cm.Parameters.Add(prmfecprevisto)

        Dim prmcaja As New SqlParameter("@caja", SqlDbType.Int)
        prmcaja.Value = caja
        cm.Parameters.Add(prmcaja)

        Dim prmfeccontable As New SqlParameter("@feccontable", SqlDbType.DateTime)
        prmfeccontable.Value = feccontable
        cm.Parameters.Add(prmfeccontable)

        Dim prmidincidencias As New SqlParameter("@idincidencias", SqlDbType.Int)
        prmidincidencias.Value = idincidencias
        cm.Parameters.Add(prmidincidencias)

        Dim prmfeservicio As New SqlParameter("@fecservicio", SqlDbType.DateTime)
        prmfeservicio.Value = fecservicio
        cm.Parameters.Add(prmfeservicio)

        Dim prmfecvisita As New SqlParameter("@fecvisita", SqlDbType.DateTime)
        prmfecvisita.Value = fecvisita
        cm.Parameters.Add(prmfecvisita)

        Dim prmliqcomision1 As New SqlParameter("@liqcomision1", SqlDbType.Bit)
        prmliqcomision1.Value = liqcomision1
        cm.Parameters.Add(prmliqcomision1)

        Dim prmliqcomision2 As New SqlParameter("@liqcomision2", SqlDbType.Bit)
        prmliqcomision2.Value = liqcomision2
        cm.Parameters.Add(prmliqcomision2)

        Dim prmidtecnico As New SqlParameter("@idtecnico", SqlDbType.Int)
        prmidtecnico.Value = idtecnico
        cm.Parameters.Add(prmidtecnico)

        Dim prmfecreparacion As New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        prmfecreparacion.Value = fecreparacion
        cm.Parameters.Add(prmfecreparacion)

        ' Twenty-eight Money values follow in four groups of seven, in this order: bi1 to bi7,
        ' iva1 to iva7, req1 to req7, and irpf1 to irpf7. Each argument goes only to the server
        ' parameter with the same suffix.
        Dim prmbi1 As New SqlParameter("@bi1", SqlDbType.Money)
        prmbi1.Value = bi1
        cm.Parameters.Add(prmbi1)

        Dim prmbi2 As New SqlParameter("@bi2", SqlDbType.Money)
        prmbi2.Value = bi2
        cm.Parameters.Add(prmbi2)

        Dim prmbi3 As New SqlParameter("@bi3", SqlDbType.Money)
        prmbi3.Value = bi3
        cm.Parameters.Add(prmbi3)

        Dim prmbi4 As New SqlParameter("@bi4", SqlDbType.Money)
        prmbi4.Value = bi4
        cm.Parameters.Add(prmbi4)

        Dim prmbi5 As New SqlParameter("@bi5", SqlDbType.Money)
        prmbi5.Value = bi5
        cm.Parameters.Add(prmbi5)

        Dim prmbi6 As New SqlParameter("@bi6", SqlDbType.Money)
        prmbi6.Value = bi6
        cm.Parameters.Add(prmbi6)

        Dim prmbi7 As New SqlParameter("@bi7", SqlDbType.Money)
        prmbi7.Value = bi7
        cm.Parameters.Add(prmbi7)

        Dim prmiva1 As New SqlParameter("@iva1", SqlDbType.Money)
        prmiva1.Value = iva1
        cm.Parameters.Add(prmiva1)

        Dim prmiva2 As New SqlParameter("@iva2", SqlDbType.Money)
        prmiva2.Value = iva2
        cm.Parameters.Add(prmiva2)

        Dim prmiva3 As New SqlParameter("@iva3", SqlDbType.Money)
        prmiva3.Value = iva3
        cm.Parameters.Add(prmiva3)

        Dim prmiva4 As New SqlParameter("@iva4", SqlDbType.Money)
        prmiva4.Value = iva4
        cm.Parameters.Add(prmiva4)

        Dim prmiva5 As New SqlParameter("@iva5", SqlDbType.Money)
        prmiva5.Value = iva5
        cm.Parameters.Add(prmiva5)

        Dim prmiva6 As New SqlParameter("@iva6", SqlDbType.Money)
        prmiva6.Value = iva6
        cm.Parameters.Add(prmiva6)

        Dim prmiva7 As New SqlParameter("@iva7", SqlDbType.Money)
        prmiva7.Value = iva7
        cm.Parameters.Add(prmiva7)


        ' The Visual Basic arguments irq1 to irq7 are sent under the names @req1 to @req7. When
        ' renaming either side, keep the string names here in step with the procedure, not with
        ' the argument names.
        Dim prmirq1 As New SqlParameter("@req1", SqlDbType.Money)
        prmirq1.Value = irq1
        cm.Parameters.Add(prmirq1)

        Dim prmirq2 As New SqlParameter("@req2", SqlDbType.Money)
        prmirq2.Value = irq2
        cm.Parameters.Add(prmirq2)

        Dim prmirq3 As New SqlParameter("@req3", SqlDbType.Money)
        prmirq3.Value = irq3
        cm.Parameters.Add(prmirq3)

        Dim prmirq4 As New SqlParameter("@req4", SqlDbType.Money)
        prmirq4.Value = irq4
        cm.Parameters.Add(prmirq4)

        Dim prmirq5 As New SqlParameter("@req5", SqlDbType.Money)
        prmirq5.Value = irq5
        cm.Parameters.Add(prmirq5)

        Dim prmirq6 As New SqlParameter("@req6", SqlDbType.Money)
        prmirq6.Value = irq6
        cm.Parameters.Add(prmirq6)

        Dim prmirq7 As New SqlParameter("@req7", SqlDbType.Money)
        prmirq7.Value = irq7
        cm.Parameters.Add(prmirq7)

        Dim prmirpf1 As New SqlParameter("@irpf1", SqlDbType.Money)
        prmirpf1.Value = irpf1
        cm.Parameters.Add(prmirpf1)

        Dim prmirpf2 As New SqlParameter("@irpf2", SqlDbType.Money)
        prmirpf2.Value = irpf2
        cm.Parameters.Add(prmirpf2)

        Dim prmirpf3 As New SqlParameter("@irpf3", SqlDbType.Money)
        prmirpf3.Value = irpf3
        cm.Parameters.Add(prmirpf3)

        Dim prmirpf4 As New SqlParameter("@irpf4", SqlDbType.Money)
        prmirpf4.Value = irpf4
        cm.Parameters.Add(prmirpf4)

        Dim prmirpf5 As New SqlParameter("@irpf5", SqlDbType.Money)
        prmirpf5.Value = irpf5
        cm.Parameters.Add(prmirpf5)

        Dim prmirpf6 As New SqlParameter("@irpf6", SqlDbType.Money)
        prmirpf6.Value = irpf6
        cm.Parameters.Add(prmirpf6)

        Dim prmirpf7 As New SqlParameter("@irpf7", SqlDbType.Money)
        prmirpf7.Value = irpf7
        cm.Parameters.Add(prmirpf7)

        ' The rectifying-document reference uses an Int flag followed by a Char series and a
        ' Decimal number, matching the series-and-number pattern of the other references.
        Dim prmrectif As New SqlParameter("@rectificativa", SqlDbType.Int)
        prmrectif.Value = rectificativa
        cm.Parameters.Add(prmrectif)

        Dim prmserierectif As New SqlParameter("@serierectificativa", SqlDbType.Char)
        prmserierectif.Value = serierectificativa
        cm.Parameters.Add(prmserierectif)

        Dim prmrectfifnumero As New SqlParameter("@numerorectificativa", SqlDbType.Decimal)
        prmrectfifnumero.Value = numerorectificativa
        cm.Parameters.Add(prmrectfifnumero)

        ' The variable name does not matter to the call; only the string @asunto decides which
        ' procedure parameter receives the subject text.
        Dim prmtablasubyacente As New SqlParameter("@asunto", SqlDbType.NVarChar)
        prmtablasubyacente.Value = asunto
        cm.Parameters.Add(prmtablasubyacente)

        Dim prmpersonacontacto As New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        prmpersonacontacto.Value = personacontacto
        cm.Parameters.Add(prmpersonacontacto)

        Dim prmfeccomienzo As New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        prmfeccomienzo.Value = feccomienzo
        cm.Parameters.Add(prmfeccomienzo)

        Dim prmfecfinalizacion As New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        prmfecfinalizacion.Value = fecfinalizacion
        cm.Parameters.Add(prmfecfinalizacion)

        Dim prmestado As New SqlParameter("@estado", SqlDbType.Int)
        prmestado.Value = estado
        cm.Parameters.Add(prmestado)

        Dim prmfectope As New SqlParameter("@fectope", SqlDbType.DateTime)
        prmfectope.Value = fectope
        cm.Parameters.Add(prmfectope)

        Dim prmidusuario As New SqlParameter("@idusuario", SqlDbType.Int)
        prmidusuario.Value = idusuario
        cm.Parameters.Add(prmidusuario)

        ' The supplier id is an Integer sent as Decimal, matching how idcliente is sent above.
        Dim prmidproveedor As New SqlParameter("@idproveedor", SqlDbType.Decimal)
        prmidproveedor.Value = idproveedor
        cm.Parameters.Add(prmidproveedor)

        Dim prmidserviciocontratado As New SqlParameter("@idserviciocontratado", SqlDbType.Int)
        prmidserviciocontratado.Value = idserviciocontratado
        cm.Parameters.Add(prmidserviciocontratado)

        Dim prmidportes As New SqlParameter("@idportes", SqlDbType.Int)
        prmidportes.Value = idportes
        cm.Parameters.Add(prmidportes)

        Dim prmidcde As New SqlParameter("@idcde", SqlDbType.Int)
        prmidcde.Value = idcde
        cm.Parameters.Add(prmidcde)

        Dim prmidreembolso As New SqlParameter("@idreembolso", SqlDbType.Int)
        prmidreembolso.Value = idreembolso
        cm.Parameters.Add(prmidreembolso)

        ' copia and fechacopia are the last input parameters added. Like every argument, they are
        ' always sent even when the caller omits them.
        Dim prmcopia As New SqlParameter("@copia", SqlDbType.Bit)
        prmcopia.Value = copia
        cm.Parameters.Add(prmcopia)

        Dim prmfechacopia As New SqlParameter("@fechacopia", SqlDbType.DateTime)
        prmfechacopia.Value = fechacopia
        cm.Parameters.Add(prmfechacopia)

        ' A ReturnValue parameter sends nothing. After execution it holds the integer from the
        ' procedure's RETURN statement, which is why it is typed Int.
        Dim prmRet As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmRet.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(prmRet)

        Try
            ' The row count returned by ExecuteNonQuery is discarded, so the procedure's result
            ' reaches the caller only through the return-value parameter.
            cm.ExecuteNonQuery()
            ' The parameter is looked up by name, so this string must match the one used when the
            ' parameter was created. Option Strict Off lets the Object value be assigned to an
            ' Integer without an explicit conversion.
            valor = cm.Parameters.Item("@RETURN_VALUE").Value
        Finally
            ' Finally closes the connection both after success and when ExecuteNonQuery or the
            ' read throws. In the failing case the exception continues to the caller once the
            ' connection is closed.
            cn.Close()
        End Try
        ' The procedure's return code is passed back unchanged; deciding what each value means is
        ' up to the caller.
        Return valor

    End Function

End Class
End Namespace
