' Creates one work-order header row by calling the stored procedure dbo.gestion_NuevoOrdenTrabajo1
' and hands back the integer that procedure returns. Control runs straight through a single
' function: it opens a fresh connection, binds every argument to a named, typed SQL parameter,
' adds a return-value slot, executes, reads that slot and closes the connection. No state is kept
' between calls, so each call is independent and needs no setup beyond a working connection
' string. Connection errors are shown to the user and then rethrown; execution errors reach the
' caller directly after the connection is closed.
Namespace Datos
Partial Public Class Crea

#Region "Crear"

    ''' <summary>
    ''' Only the connection string, Ejercicio, Centro, Serie and Numero are required; every other
    ''' argument has a default of an empty string, zero, False or the date 1/1/2000. Defaults are
    ''' sent as real values, never as DBNull, so the procedure cannot tell an omitted argument from
    ''' one passed with the same value. For example, a call giving only the five required arguments
    ''' sends 0 for every amount, False for every flag and 1/1/2000 for all fourteen date
    ''' parameters. The result is whatever integer the procedure returns.
    ''' </summary>
    Function NuevoOrdenTrabajo1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, Optional ByVal Seriealbaran As String = "", Optional ByVal Numeroalbaran As Integer = 0, _
                                 Optional ByVal Seriefactura As String = "", Optional ByVal Numerofactura As Integer = 0, Optional ByVal idcliente As Integer = 0, Optional ByVal Dto As Double = 0, Optional ByVal Dtopp As Double = 0, _
                                 Optional ByVal Idfpago As Integer = 0, Optional ByVal Fecha As Date = #1/1/2000#, Optional ByVal Entregado As Double = 0, Optional ByVal Observaciones As String = "", _
                                 Optional ByVal Facturado As Boolean = False, Optional ByVal Contabilizado As Boolean = False, Optional ByVal pagado As Boolean = False, Optional ByVal Naturaleza As String = "", Optional ByVal Idcuenta As String = "", Optional ByVal Idcuentaabono As String = "", _
                                 Optional ByVal Iva As Integer = 0, Optional ByVal Bultos As Integer = 0, _
                                 Optional ByVal Idagente1 As Integer = 0, Optional ByVal Comision1 As Double = 0, _
                                 Optional ByVal Idagente2 As Integer = 0, Optional ByVal Comision2 As Double = 0, Optional ByVal Idmoneda As Integer = 0, _
                                 Optional ByVal Kilos As Double = 0, Optional ByVal Completo As Boolean = False, Optional ByVal idzona As Integer = 0, Optional ByVal Idrepartidor As Integer = 0, Optional ByVal Aceptado As Boolean = False, _
                                 Optional ByVal Portes As Double = 0, Optional ByVal Suplidos As Double = 0, Optional ByVal Pverde As Boolean = False, Optional ByVal Reqfinanciero As Double = 0, Optional ByVal Fecsalida As Date = #1/1/2000#, Optional ByVal Idtipoportes As Integer = 0, Optional ByVal Idtransporte As Integer = 0, Optional ByVal Expedicion As String = "", _
                                 Optional ByVal tracking As String = "", Optional ByVal fecprevistasalida As Date = #1/1/2000#, Optional ByVal idcodigoespecia As Integer = 0, Optional ByVal fecprevisto As Date = #1/1/2000#, Optional ByVal caja As Integer = 0, _
                                 Optional ByVal feccontable As Date = #1/1/2000#, Optional ByVal idincidencias As Integer = 0, Optional ByVal fecservicio As Date = #1/1/2000#, Optional ByVal fecvisita As Date = #1/1/2000#, Optional ByVal liqcomision1 As Boolean = False, Optional ByVal liqcomision2 As Boolean = False, Optional ByVal idtecnico As Integer = 0, Optional ByVal fecreparacion As Date = #1/1/2000#, _
                                 Optional ByVal bi1 As Double = 0, Optional ByVal bi2 As Double = 0, Optional ByVal bi3 As Double = 0, Optional ByVal bi4 As Double = 0, Optional ByVal bi5 As Double = 0, Optional ByVal bi6 As Double = 0, Optional ByVal bi7 As Double = 0, _
                                 Optional ByVal iva1 As Double = 0, Optional ByVal iva2 As Double = 0, Optional ByVal iva3 As Double = 0, Optional ByVal iva4 As Double = 0, Optional ByVal iva5 As Double = 0, Optional ByVal iva6 As Double = 0, Optional ByVal iva7 As Double = 0, _
                                 Optional ByVal irq1 As Double = 0, Optional ByVal irq2 As Double = 0, Optional ByVal irq3 As Double = 0, Optional ByVal irq4 As Double = 0, Optional ByVal irq5 As Double = 0, Optional ByVal irq6 As Double = 0, Optional ByVal irq7 As Double = 0, _
                                 Optional ByVal irpf1 As Double = 0, Optional ByVal irpf2 As Double = 0, Optional ByVal irpf3 As Double = 0, Optional ByVal irpf4 As Double = 0, Optional ByVal irpf5 As Double = 0, Optional ByVal irpf6 As Double = 0, Optional ByVal irpf7 As Double = 0, _
                                 Optional ByVal asunto As String = "", Optional ByVal personacontacto As String = "", Optional ByVal feccomienzo As Date = #1/1/2000#, Optional ByVal fecfinalizacion As Date = #1/1/2000#, Optional ByVal estado As Integer = 0, Optional ByVal fectope As Date = #1/1/2000#, Optional ByVal idusuario As Integer = 0, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = 0, _
                                 Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = False, Optional ByVal fechacopia As Date = #1/1/2000#) As Integer

        ' The connection belongs to this call alone. It is opened just below and closed in the
        ' Finally block after execution, so callers never receive or share it.
        Dim conex As New SqlClient.SqlConnection(CadenaConexion)

        Try

            ' A newly built SqlConnection starts Closed, so the Open here runs on every call. The
            ' state check only guards against opening an already open connection twice.
            If conex.State <> ConnectionState.Open Then conex.Open()

        Catch ex As SqlClient.SqlException

            ' Only SqlException is caught here. The user sees its message and the exception is
            ' passed on to the caller.
            MessageBox.Show(ex.Message)
            ' A bare Throw rethrows the same exception with its original stack trace. The caller
            ' still sees the failure after the message box, and no command is built on a
            ' connection that failed to open.
            Throw

        End Try

        ' The command runs without an explicit transaction, so the insert is committed as soon as
        ' the procedure itself finishes.
        Dim com As New SqlClient.SqlCommand

        ' Holds the procedure's return value. It starts at 0, but when execution throws, the
        ' exception leaves the function, so that 0 is never returned for a failed call.
        Dim Intresultado As Integer

        With com

            .Connection = conex
            ' With CommandType.StoredProcedure, SqlClient sends the parameters by name. The order
            ' of the Add calls below therefore does not matter, but each name must match a
            ' parameter the procedure declares.
            .CommandText = "dbo.gestion_NuevoOrdenTrabajo1"
            .CommandType = CommandType.StoredProcedure

            Dim prmEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
            prmEjercicio.Value = Ejercicio
            .Parameters.Add(prmEjercicio)

            Dim prmidcentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
            prmidcentro.Value = Centro
            .Parameters.Add(prmidcentro)

            ' No Size is given for Char and NVarChar parameters, so SqlClient takes the length
            ' from the string value assigned to each one.
            Dim prmSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
            prmSerie.Value = Serie
            .Parameters.Add(prmSerie)

            ' Numero is an Integer argument but is bound as Decimal. An integer converts to
            ' decimal without loss, so 1234 arrives as 1234.
            Dim prmNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
            prmNumero.Value = Numero
            .Parameters.Add(prmNumero)

            ' The delivery-note series and number travel as a pair, Char and Decimal like Serie
            ' and Numero. When omitted, both take their defaults together.
            Dim seriealb As New SqlClient.SqlParameter("@Seriealbaran", SqlDbType.Char)
            seriealb.Value = Seriealbaran
            .Parameters.Add(seriealb)
            Dim numeroalb As New SqlClient.SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
            numeroalb.Value = Numeroalbaran
            .Parameters.Add(numeroalb)

            ' The invoice series and number follow the same Char and Decimal pairing as the
            ' delivery-note pair above.
            Dim Serief As New SqlClient.SqlParameter("@Seriefactura", SqlDbType.Char)
            Serief.Value = Seriefactura
            .Parameters.Add(Serief)
            Dim numerof As New SqlClient.SqlParameter("@Numerofactura", SqlDbType.Decimal)
            numerof.Value = Numerofactura
            .Parameters.Add(numerof)

            ' idcliente is bound as Decimal, the same as Numero and idproveedor, even though the
            ' argument is an Integer.
            Dim prmIdcliente As New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
            prmIdcliente.Value = idcliente
            .Parameters.Add(prmIdcliente)

            ' Float is SQL Server's double-precision type. The Double discount values therefore
            ' pass through with no rounding, unlike the Money parameters.
            Dim prmDescuento As New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
            prmDescuento.Value = Dto
            .Parameters.Add(prmDescuento)

            Dim prmDtopp As New SqlClient.SqlParameter("@Dtopp", SqlDbType.Float)
            prmDtopp.Value = Dtopp
            .Parameters.Add(prmDtopp)

            Dim prmIdfpago As New SqlClient.SqlParameter("@Idfpago", SqlDbType.Int)
            prmIdfpago.Value = Idfpago
            .Parameters.Add(prmIdfpago)

            ' SQL DateTime only accepts dates from 1753 onward. A Date below that, such as
            ' Date.MinValue, is rejected when the command executes, while the 1/1/2000 default is
            ' within range. The same applies to every DateTime parameter below.
            Dim prmFecha As New SqlClient.SqlParameter("@Fecha", SqlDbType.DateTime)
            prmFecha.Value = Fecha
            .Parameters.Add(prmFecha)

            ' Money keeps four decimal places, so any finer fraction in the Double argument does
            ' not survive the conversion. Portes, Suplidos and all the bi, iva, irq and irpf
            ' amounts share this rule.
            Dim prmEntregado As New SqlClient.SqlParameter("@Entregado", SqlDbType.Money)
            prmEntregado.Value = Entregado
            .Parameters.Add(prmEntregado)

            ' NVarChar keeps the text as Unicode, unlike the Char parameters used for series,
            ' accounts and codes.
            Dim prmObservaciones As New SqlClient.SqlParameter("@Observaciones", SqlDbType.NVarChar)
            prmObservaciones.Value = Observaciones
            .Parameters.Add(prmObservaciones)

            ' Bit parameters send True as 1 and False as 0. Each Boolean argument below is bound
            ' the same way.
            Dim prmFacturado As New SqlClient.SqlParameter("@Facturado", SqlDbType.Bit)
            prmFacturado.Value = Facturado
            .Parameters.Add(prmFacturado)

            Dim prmContabilizado As New SqlClient.SqlParameter("@Contabilizado", SqlDbType.Bit)
            prmContabilizado.Value = Contabilizado
            .Parameters.Add(prmContabilizado)

            Dim prmPagado As New SqlClient.SqlParameter("@Pagado", SqlDbType.Bit)
            prmPagado.Value = pagado
            .Parameters.Add(prmPagado)

            Dim prmNaturaleza As New SqlClient.SqlParameter("@Naturaleza", SqlDbType.NVarChar)
            prmNaturaleza.Value = Naturaleza
            .Parameters.Add(prmNaturaleza)

            ' Both account identifiers are Strings bound as Char, not numbers, so any leading
            ' zeros or letters in them reach the procedure unchanged.
            Dim prmIdcuenta As New SqlClient.SqlParameter("@Idcuenta", SqlDbType.Char)
            prmIdcuenta.Value = Idcuenta
            .Parameters.Add(prmIdcuenta)

            Dim prmIdcuentaabono As New SqlClient.SqlParameter("@Idcuentaabono", SqlDbType.Char)
            prmIdcuentaabono.Value = Idcuentaabono
            .Parameters.Add(prmIdcuentaabono)

            ' This is a single Int value named @Iva. It is separate from the seven Money
            ' parameters @iva1 to @iva7 bound further down.
            Dim prmIva As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
            prmIva.Value = Iva
            .Parameters.Add(prmIva)

            ' Bultos is an Integer bound as Decimal, following the same pattern as Numero.
            Dim prmBultos As New SqlClient.SqlParameter("@Bultos", SqlDbType.Decimal)
            prmBultos.Value = Bultos
            .Parameters.Add(prmBultos)

            ' Each agent id is followed by its commission, bound as Float. Agent 1 and agent 2 are
            ' bound in matching pairs.
            Dim prmIdagente1 As New SqlClient.SqlParameter("@Idagente1", SqlDbType.Int)
            prmIdagente1.Value = Idagente1
            .Parameters.Add(prmIdagente1)

            Dim prmComision1 As New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
            prmComision1.Value = Comision1
            .Parameters.Add(prmComision1)

            Dim prmIdagente2 As New SqlClient.SqlParameter("@Idagente2", SqlDbType.Int)
            prmIdagente2.Value = Idagente2
            .Parameters.Add(prmIdagente2)

            Dim prmComision2 As New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
            prmComision2.Value = Comision2
            .Parameters.Add(prmComision2)

            Dim prmIdmoneda As New SqlClient.SqlParameter("@idmoneda", SqlDbType.Int)
            prmIdmoneda.Value = Idmoneda
            .Parameters.Add(prmIdmoneda)

            Dim prmKilos As New SqlClient.SqlParameter("@Kilos", SqlDbType.Float)
            prmKilos.Value = Kilos
            .Parameters.Add(prmKilos)

            Dim prmCompleto As New SqlClient.SqlParameter("@Completo", SqlDbType.Bit)
            prmCompleto.Value = Completo
            .Parameters.Add(prmCompleto)

            Dim prmidzona As New SqlClient.SqlParameter("@Idzona", SqlDbType.Int)
            prmidzona.Value = idzona
            .Parameters.Add(prmidzona)

            ' The zone and delivery-person ids are plain Int keys with 0 as their default.
            Dim prmidrepa As New SqlClient.SqlParameter("@Idrepartidor", SqlDbType.Int)
            prmidrepa.Value = Idrepartidor
            .Parameters.Add(prmidrepa)

            Dim prmacep As New SqlClient.SqlParameter("@Aceptado", SqlDbType.Bit)
            prmacep.Value = Aceptado
            .Parameters.Add(prmacep)

            Dim prmPortes As New SqlClient.SqlParameter("@Portes", SqlDbType.Money)
            prmPortes.Value = Portes
            .Parameters.Add(prmPortes)

            Dim prmSuplidos As New SqlClient.SqlParameter("@Suplidos", SqlDbType.Money)
            prmSuplidos.Value = Suplidos
            .Parameters.Add(prmSuplidos)

            Dim prmpverde As New SqlClient.SqlParameter("@Pverde", SqlDbType.Bit)
            prmpverde.Value = Pverde
            .Parameters.Add(prmpverde)

            Dim prmReqfinanciero As New SqlClient.SqlParameter("@Reqfinanciero", SqlDbType.Float)
            prmReqfinanciero.Value = Reqfinanciero
            .Parameters.Add(prmReqfinanciero)

            ' Fecsalida, fecprevistasalida, fecprevisto, feccontable, fecservicio, fecvisita and
            ' fecreparacion are all independent DateTime parameters. No ordering between them is
            ' checked here.
            Dim prmFecsalida As New SqlClient.SqlParameter("@Fecsalida", SqlDbType.DateTime)
            prmFecsalida.Value = Fecsalida
            .Parameters.Add(prmFecsalida)

            Dim prmIdtipoportes As New SqlClient.SqlParameter("@Idtipoportes", SqlDbType.Int)
            prmIdtipoportes.Value = Idtipoportes
            .Parameters.Add(prmIdtipoportes)

            Dim prmIdtransporte As New SqlClient.SqlParameter("@Idtransporte", SqlDbType.Int)
            prmIdtransporte.Value = Idtransporte
            .Parameters.Add(prmIdtransporte)

            ' The expedition and tracking strings are bound as Char with their length taken from
            ' the value.
            Dim prmexpe As New SqlClient.SqlParameter("@expedicion", SqlDbType.Char)
            prmexpe.Value = Expedicion
            .Parameters.Add(prmexpe)

            Dim prmtrac As New SqlClient.SqlParameter("@tracking", SqlDbType.Char)
            prmtrac.Value = tracking
            .Parameters.Add(prmtrac)

            Dim prmfecpresal As New SqlClient.SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
            prmfecpresal.Value = fecprevistasalida
            .Parameters.Add(prmfecpresal)

            Dim prmid_cod_es As New SqlClient.SqlParameter("@idcodigoespecia", SqlDbType.Int)
            prmid_cod_es.Value = idcodigoespecia
            .Parameters.Add(prmid_cod_es)

            Dim prmfecprevisto As New SqlClient.SqlParameter("@fecprevisto", SqlDbType.DateTime)
            prmfecprevisto.Value = fecprevisto
            .Parameters.Add(prmfecprevisto)

            Dim prmcaja As New SqlClient.SqlParameter("@caja", SqlDbType.Int)
            prmcaja.Value = caja
            .Parameters.Add(prmcaja)

            Dim prmfeccontable As New SqlClient.SqlParameter("@feccontable", SqlDbType.DateTime)
            prmfeccontable.Value = feccontable
            .Parameters.Add(prmfeccontable)

            Dim prmidincidencias As New SqlClient.SqlParameter("@idincidencias", SqlDbType.Int)
            prmidincidencias.Value = idincidencias
            .Parameters.Add(prmidincidencias)

            Dim prmfecservicio As New SqlClient.SqlParameter("@fecservicio", SqlDbType.DateTime)
            prmfecservicio.Value = fecservicio
            .Parameters.Add(prmfecservicio)

            Dim prmfecvisita As New SqlClient.SqlParameter("@fecvisita", SqlDbType.DateTime)
            prmfecvisita.Value = fecvisita
            .Parameters.Add(prmfecvisita)

            ' The two commission-settled flags mirror the agent 1 and agent 2 pairs above.
            Dim prmliqcomision1 As New SqlClient.SqlParameter("@liqcomision1", SqlDbType.Bit)
            prmliqcomision1.Value = liqcomision1
            .Parameters.Add(prmliqcomision1)

            Dim prmliqcomision2 As New SqlClient.SqlParameter("@liqcomision2", SqlDbType.Bit)
            prmliqcomision2.Value = liqcomision2
            .Parameters.Add(prmliqcomision2)

            Dim prmidtecnico As New SqlClient.SqlParameter("@idtecnico", SqlDbType.Int)
            prmidtecnico.Value = idtecnico
            .Parameters.Add(prmidtecnico)

            Dim prmfecreparacion As New SqlClient.SqlParameter("@fecreparacion", SqlDbType.DateTime)
            prmfecreparacion.Value = fecreparacion
            .Parameters.Add(prmfecreparacion)

            ' The amounts bi, iva, irq and irpf each come in seven numbered slots, giving 28 Money
            ' parameters in all. They are passed through one by one, with no totals or
            ' cross-checks computed here.
            Dim prmbi1 As New SqlClient.SqlParameter("@bi1", SqlDbType.Money)
            prmbi1.Value = bi1
            .Parameters.Add(prmbi1)

            Dim prmbi2 As New SqlClient.SqlParameter("@bi2", SqlDbType.Money)
            prmbi2.Value = bi2
            .Parameters.Add(prmbi2)

            Dim prmbi3 As New SqlClient.SqlParameter("@bi3", SqlDbType.Money)
            prmbi3.Value = bi3
            .Parameters.Add(prmbi3)

            Dim prmbi4 As New SqlClient.SqlParameter("@bi4", SqlDbType.Money)
            prmbi4.Value = bi4
            .Parameters.Add(prmbi4)

            Dim prmbi5 As New SqlClient.SqlParameter("@bi5", SqlDbType.Money)
            prmbi5.Value = bi5
            .Parameters.Add(prmbi5)

            Dim prmbi6 As New SqlClient.SqlParameter("@bi6", SqlDbType.Money)
            prmbi6.Value = bi6
            .Parameters.Add(prmbi6)

            Dim prmbi7 As New SqlClient.SqlParameter("@bi7", SqlDbType.Money)
            prmbi7.Value = bi7
            .Parameters.Add(prmbi7)

            Dim prmiva1 As New SqlClient.SqlParameter("@iva1", SqlDbType.Money)
            prmiva1.Value = iva1
            .Parameters.Add(prmiva1)

            Dim prmiva2 As New SqlClient.SqlParameter("@iva2", SqlDbType.Money)
            prmiva2.Value = iva2
            .Parameters.Add(prmiva2)

            Dim prmiva3 As New SqlClient.SqlParameter("@iva3", SqlDbType.Money)
            prmiva3.Value = iva3
            .Parameters.Add(prmiva3)

            Dim prmiva4 As New SqlClient.SqlParameter("@iva4", SqlDbType.Money)
            prmiva4.Value = iva4
            .Parameters.Add(prmiva4)

            Dim prmiva5 As New SqlClient.SqlParameter("@iva5", SqlDbType.Money)
            prmiva5.Value = iva5
            .Parameters.Add(prmiva5)

            Dim prmiva6 As New SqlClient.SqlParameter("@iva6", SqlDbType.Money)
            prmiva6.Value = iva6
            .Parameters.Add(prmiva6)

            Dim prmiva7 As New SqlClient.SqlParameter("@iva7", SqlDbType.Money)
            prmiva7.Value = iva7
            .Parameters.Add(prmiva7)

            Dim prmirq1 As New SqlClient.SqlParameter("@irq1", SqlDbType.Money)
            prmirq1.Value = irq1
            .Parameters.Add(prmirq1)

            Dim prmirq2 As New SqlClient.SqlParameter("@irq2", SqlDbType.Money)
            prmirq2.Value = irq2
            .Parameters.Add(prmirq2)

            Dim prmirq3 As New SqlClient.SqlParameter("@irq3", SqlDbType.Money)
            prmirq3.Value = irq3
            .Parameters.Add(prmirq3)

            Dim prmirq4 As New SqlClient.SqlParameter("@irq4", SqlDbType.Money)
            prmirq4.Value = irq4
            .Parameters.Add(prmirq4)

            Dim prmirq5 As New SqlClient.SqlParameter("@irq5", SqlDbType.Money)
            prmirq5.Value = irq5
            .Parameters.Add(prmirq5)

            Dim prmirq6 As New SqlClient.SqlParameter("@irq6", SqlDbType.Money)
            prmirq6.Value = irq6
            .Parameters.Add(prmirq6)

            Dim prmirq7 As New SqlClient.SqlParameter("@irq7", SqlDbType.Money)
            prmirq7.Value = irq7
            .Parameters.Add(prmirq7)

            Dim prmirpf1 As New SqlClient.SqlParameter("@irpf1", SqlDbType.Money)
            prmirpf1.Value = irpf1
            .Parameters.Add(prmirpf1)

            Dim prmirpf2 As New SqlClient.SqlParameter("@irpf2", SqlDbType.Money)
            prmirpf2.Value = irpf2
            .Parameters.Add(prmirpf2)

            Dim prmirpf3 As New SqlClient.SqlParameter("@irpf3", SqlDbType.Money)
            prmirpf3.Value = irpf3
            .Parameters.Add(prmirpf3)

            Dim prmirpf4 As New SqlClient.SqlParameter("@irpf4", SqlDbType.Money)
            prmirpf4.Value = irpf4
            .Parameters.Add(prmirpf4)

            Dim prmirpf5 As New SqlClient.SqlParameter("@irpf5", SqlDbType.Money)
            prmirpf5.Value = irpf5
            .Parameters.Add(prmirpf5)

            Dim prmirpf6 As New SqlClient.SqlParameter("@irpf6", SqlDbType.Money)
            prmirpf6.Value = irpf6
            .Parameters.Add(prmirpf6)

            Dim prmirpf7 As New SqlClient.SqlParameter("@irpf7", SqlDbType.Money)
            prmirpf7.Value = irpf7
            .Parameters.Add(prmirpf7)

            ' The subject and contact-person texts are bound as Unicode NVarChar.
            Dim prmasunto As New SqlClient.SqlParameter("@asunto", SqlDbType.NVarChar)
            prmasunto.Value = asunto
            .Parameters.Add(prmasunto)

            Dim prmpersonacontacto As New SqlClient.SqlParameter("@personacontacto", SqlDbType.NVarChar)
            prmpersonacontacto.Value = personacontacto
            .Parameters.Add(prmpersonacontacto)

            ' The start, end and deadline dates are sent without any check that start comes before
            ' end or before the deadline.
            Dim prmfeccomienzo As New SqlClient.SqlParameter("@feccomienzo", SqlDbType.DateTime)
            prmfeccomienzo.Value = feccomienzo
            .Parameters.Add(prmfeccomienzo)

            Dim prmfecfinalizacion As New SqlClient.SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
            prmfecfinalizacion.Value = fecfinalizacion
            .Parameters.Add(prmfecfinalizacion)

            ' estado is bound as a plain Int, and 0 is sent when it is omitted.
            Dim prmestado As New SqlClient.SqlParameter("@estado", SqlDbType.Int)
            prmestado.Value = estado
            .Parameters.Add(prmestado)

            Dim prmfectope As New SqlClient.SqlParameter("@fectope", SqlDbType.DateTime)
            prmfectope.Value = fectope
            .Parameters.Add(prmfectope)

            Dim prmidusuario As New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
            prmidusuario.Value = idusuario
            .Parameters.Add(prmidusuario)

            ' idproveedor is bound as Decimal, like idcliente, while the ids bound after it use
            ' Int.
            Dim prmidproveedor As New SqlClient.SqlParameter("@idproveedor", SqlDbType.Decimal)
            prmidproveedor.Value = idproveedor
            .Parameters.Add(prmidproveedor)

            Dim prmidserviciocontratado As New SqlClient.SqlParameter("@idserviciocontratado", SqlDbType.Int)
            prmidserviciocontratado.Value = idserviciocontratado
            .Parameters.Add(prmidserviciocontratado)

            Dim prmidportes As New SqlClient.SqlParameter("@idportes", SqlDbType.Int)
            prmidportes.Value = idportes
            .Parameters.Add(prmidportes)

            Dim prmidcde As New SqlClient.SqlParameter("@idcde", SqlDbType.Int)
            prmidcde.Value = idcde
            .Parameters.Add(prmidcde)

            Dim prmidreembolso As New SqlClient.SqlParameter("@idreembolso", SqlDbType.Int)
            prmidreembolso.Value = idreembolso
            .Parameters.Add(prmidreembolso)

            ' The copy flag and its date are separate arguments. Nothing here ties fechacopia to
            ' copia being True.
            Dim prmcopia As New SqlClient.SqlParameter("@copia", SqlDbType.Bit)
            prmcopia.Value = copia
            .Parameters.Add(prmcopia)

            Dim prmfechacopia As New SqlClient.SqlParameter("@fechacopia", SqlDbType.DateTime)
            prmfechacopia.Value = fechacopia
            .Parameters.Add(prmfechacopia)

            ' A ReturnValue parameter receives the integer from the procedure's RETURN statement,
            ' not a result set or output parameter. Its name does not have to match anything in
            ' the procedure. If the procedure ends without an explicit RETURN value, SQL Server
            ' supplies 0.
            Dim Prmretorno As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            Prmretorno.Direction = ParameterDirection.ReturnValue
            .Parameters.Add(Prmretorno)

            Try
                ' ExecuteNonQuery's rows-affected count is discarded. The return-value parameter
                ' only holds its value once this call has completed.
                .ExecuteNonQuery()         ' execute command

                ' The value is read as Integer, matching the Int return value parameter.
                Intresultado = CType(.Parameters("@RETURN_VALUE").Value, Integer)
            Finally
                ' Runs whether execution succeeds or throws, so the connection is closed on both
                ' paths. The return value has already been read into Intresultado by this point.
                conex.Close()
            End Try

        End With

        ' Returns the procedure's integer exactly as received. This function gives it no meaning
        ' and no further check.
        Return (Intresultado)

    End Function

#End Region

End Class
End Namespace
