' Creates a ticket header by handing each argument of NuevoTicket1 to the SQL Server stored
' procedure dbo.gestion_NuevoTicket1 and returning the integer that procedure ends with. Control
' runs in a straight line: open a new connection from the given string, build one SqlCommand with
' one typed parameter per argument plus a return-value parameter, execute it, read the return
' value, then close the connection in a Finally block. No state is kept between calls, because
' each call creates and owns its own connection and command. Only the first five arguments are
' required, and every later one falls back to a fixed default when omitted.
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Returns the value of the procedure's RETURN statement. Each optional argument is always
    ''' placed on the command, so when a caller omits one, its VB default is what the procedure
    ''' receives. Leaving Fecha out, for instance, sends the date 1/1/2000 rather than today's date.
    ''' Reaching a late argument such as idusuario by position would need every argument before it,
    ''' so a named argument (idusuario:=5) is the direct way to set it. Failures surface as
    ''' exceptions rather than as a special return value.
    ''' </summary>
    Public Function NuevoTicket1(ByVal CadenaConexion As String,
                                 ByVal Ejercicio As Integer,
                                 ByVal Centro As Integer, _
                                 ByVal Serie As String, ByVal Numero As Integer, _
                                 Optional ByVal Serieoferta As String = "", _
                                 Optional ByVal Numerooferta As Integer = 0, _
                                 Optional ByVal Seriepedido As String = "", _
                                 Optional ByVal Numeropedido As Integer = 0, _
                                 Optional ByVal Seriealbaran As String = "", _
                                 Optional ByVal Numeroalbaran As Integer = 0, _
                                 Optional ByVal Seriefactura As String = "", _
                                 Optional ByVal Numerofactura As Integer = 0, _
                                 Optional ByVal idcliente As Integer = 0, _
                                 Optional ByVal Dto As Double = 0, _
                                 Optional ByVal Dtopp As Double = 0, _
                                 Optional ByVal Idfpago As Integer = 0, _
                                 Optional ByVal Fecha As Date = #1/1/2000#, _
                                 Optional ByVal Entregado As Double = 0, _
                                 Optional ByVal Observaciones As String = "", _
                                 Optional ByVal Facturado As Boolean = False, _
                                 Optional ByVal Contabilizado As Boolean = False, _
                                 Optional ByVal pagado As Boolean = False,
                                 Optional ByVal Naturaleza As String = "",
                                 Optional ByVal Idcuenta As String = "", _
                                 Optional ByVal Idcuentaabono As String = "", _
                                 Optional ByVal Iva As Integer = 0,
                                 Optional ByVal Bultos As Integer = 0, _
                                 Optional ByVal Idagente1 As Integer = 0,
                                 Optional ByVal Comision1 As Double = 0, _
                                 Optional ByVal Idagente2 As Integer = 0,
                                 Optional ByVal Comision2 As Double = 0, _
                                 Optional ByVal Idmoneda As Integer = 0,
                                 Optional ByVal Kilos As Double = 0, _
                                 Optional ByVal Completo As Boolean = False,
                                 Optional ByVal idzona As Integer = 0,
                                 Optional ByVal Idrepartidor As Integer = 0, _
                                 Optional ByVal Aceptado As Boolean = False,
                                 Optional ByVal Portes As Double = 0,
                                 Optional ByVal Suplidos As Double = 0,
                                 Optional ByVal Pverde As Boolean = False,
                                 Optional ByVal Reqfinanciero As Double = 0,
                                 Optional ByVal Fecsalida As Date = #1/1/2000#,
                                 Optional ByVal Idtipoportes As Integer = 0, _
                                 Optional ByVal Idtransporte As Integer = 0, _
                                 Optional ByVal Expedicion As String = "", _
                                 Optional ByVal tracking As String = "", _
                                 Optional ByVal fecprevistasalida As Date = #1/1/2000#, Optional ByVal idcodigoespecia As Integer = 0, _
                                 Optional ByVal fecprevisto As Date = #1/1/2000#, Optional ByVal caja As Integer = 0, _
                                 Optional ByVal feccontable As Date = #1/1/2000#, Optional ByVal idincidencias As Integer = 0, _
                                 Optional ByVal fecservicio As Date = #1/1/2000#, Optional ByVal fecvisita As Date = #1/1/2000#, _
                                 Optional ByVal liqcomision1 As Boolean = False, _
                                 Optional ByVal liqcomision2 As Boolean = False, _
                                 Optional ByVal idtecnico As Integer = 0, _
                                 Optional ByVal fecreparacion As Date = #1/1/2000#, _
                                 Optional ByVal bi1 As Double = 0, _
                                 Optional ByVal bi2 As Double = 0, _
                                 Optional ByVal bi3 As Double = 0, _
                                 Optional ByVal bi4 As Double = 0, _
                                 Optional ByVal bi5 As Double = 0, _
                                 Optional ByVal bi6 As Double = 0, _
                                 Optional ByVal bi7 As Double = 0, _
                                 Optional ByVal iva1 As Double = 0, _
                                 Optional ByVal iva2 As Double = 0, _
                                 Optional ByVal iva3 As Double = 0, _
                                 Optional ByVal iva4 As Double = 0, _
                                 Optional ByVal iva5 As Double = 0, _
                                 Optional ByVal iva6 As Double = 0, _
                                 Optional ByVal iva7 As Double = 0, _
                                 Optional ByVal irq1 As Double = 0, _
                                 Optional ByVal irq2 As Double = 0, _
                                 Optional ByVal irq3 As Double = 0, _
                                 Optional ByVal irq4 As Double = 0, _
                                 Optional ByVal irq5 As Double = 0, _
                                 Optional ByVal irq6 As Double = 0, _
                                 Optional ByVal irq7 As Double = 0, _
                                 Optional ByVal irpf1 As Double = 0, _
                                 Optional ByVal irpf2 As Double = 0, _
                                 Optional ByVal irpf3 As Double = 0, _
                                 Optional ByVal irpf4 As Double = 0, _
                                 Optional ByVal irpf5 As Double = 0, _
                                 Optional ByVal irpf6 As Double = 0, _
                                 Optional ByVal irpf7 As Double = 0, _
                                 Optional ByVal asunto As String = "", _
                                 Optional ByVal personacontacto As String = "", _
                                 Optional ByVal feccomienzo As Date = #1/1/2000#, Optional ByVal fecfinalizacion As Date = #1/1/2000#, _
                                 Optional ByVal estado As Integer = 0, _
                                 Optional ByVal abono As Boolean = False, _
                                 Optional ByVal fectope As Date = #1/1/2000#, _
                                 Optional ByVal idtipoporte As Integer = 0 _
                                 , Optional ByVal idusuario As Integer = 0 _
                                 ) As Integer
        ' Inicializaciones
        Dim intStatus As Integer = 0
        ' A new connection is made on every call and is shared with nothing else in Crea. It is
        ' closed in the Finally after the command runs. A malformed CadenaConexion makes this
        ' constructor throw ArgumentException before the Try below, so that case never reaches the
        ' SqlException handler or its message box.
        Dim SQLconexion As New SqlConnection(CadenaConexion)


        ' Comprobar si la conexion esta abierta y si no, la abre

        Try
            ' Open is where network, server and login failures appear, as SqlException. Other
            ' exception types raised here, such as InvalidOperationException, are not caught, so
            ' they skip the message box and go straight to the caller.
            If SQLconexion.State <> ConnectionState.Open Then
                SQLconexion.Open()
            End If
        Catch ex As SqlException
            ' Only SqlException is caught here. It is shown in a modal box that blocks until the
            ' user closes it and is then rethrown, so the command is not built or run.
            MessageBox.Show(ex.Message)
            ' Throw with no argument rethrows the same exception object with its original stack
            ' trace. After the user dismisses the box, the caller therefore sees the original
            ' SqlException, not a new one.
            Throw
        End Try


        ' Declaración de comados SQL
        Dim SocioNueva As New SqlCommand()
        ' Everything inside this With block applies to this single command: its connection, its
        ' parameter collection and its execution. The connection is used only by this command and
        ' by the Finally that closes it.
        With SocioNueva

            ' Le decimos cual es la conexion y que nombre tiene el procedimiento almacenado
            .Connection = SQLconexion
            ' The procedure name is fixed. SqlClient passes stored-procedure parameters by name,
            ' so each name string given to a SqlParameter below must match a parameter the
            ' procedure declares. A name the procedure does not know makes ExecuteNonQuery fail
            ' with SqlException.
            .CommandText = "dbo.gestion_NuevoTicket1"

            ' Le tenemos que decir que es un procedimiento almacenado
            .CommandType = CommandType.StoredProcedure

            ' Añadimos los parametros que nos hacen falta

            Dim prmEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
            ' Each argument is copied into its parameter as it is, with no range or consistency
            ' check on the client, so every rule about what makes a valid ticket is left to the
            ' procedure.
            prmEjercicio.Value = Ejercicio
            .Parameters.Add(prmEjercicio)

            ' The VB argument Centro feeds the procedure parameter @Idcentro. Only the name string
            ' inside the SqlParameter constructor has to match the procedure; renaming the VB
            ' argument changes nothing on the server side.
            Dim prmIdcentro As New SqlParameter("@Idcentro", SqlDbType.Int)
            prmIdcentro.Value = Centro
            .Parameters.Add(prmIdcentro)

            ' Char with no Size set lets SqlClient take the length from the value, so a Serie of
            ' "A" is sent as a one-character char. The same self-sizing applies to every Char
            ' parameter below.
            Dim prmSerie As New SqlParameter("@Serie", SqlDbType.Char)
            prmSerie.Value = Serie
            .Parameters.Add(prmSerie)

            ' An Integer is sent as SqlDbType.Decimal. With no Precision or Scale set, a Numero of
            ' 125 arrives as the decimal 125, and every whole Integer value fits.
            Dim prmNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
            prmNumero.Value = Numero
            .Parameters.Add(prmNumero)

            ' The oferta, pedido, albaran and factura pairs follow the same Char series and
            ' Decimal number pattern as Serie and Numero. When omitted, each pair is still sent
            ' with its VB defaults as ordinary values.
            Dim prmSerieoferta As New SqlParameter("@Serieoferta", SqlDbType.Char)
            prmSerieoferta.Value = Serieoferta
            .Parameters.Add(prmSerieoferta)

            Dim prmNumerooferta As New SqlParameter("@Numerooferta", SqlDbType.Decimal)
            prmNumerooferta.Value = Numerooferta
            .Parameters.Add(prmNumerooferta)

            Dim prmSeriepedido As New SqlParameter("@Seriepedido", SqlDbType.Char)
            prmSeriepedido.Value = Seriepedido
            .Parameters.Add(prmSeriepedido)

            Dim prmNumeropedido As New SqlParameter("@Numeropedido", SqlDbType.Decimal)
            prmNumeropedido.Value = Numeropedido
            .Parameters.Add(prmNumeropedido)

            Dim prmSeriealbaran As New SqlParameter("@Seriealbaran", SqlDbType.Char)
            prmSeriealbaran.Value = Seriealbaran
            .Parameters.Add(prmSeriealbaran)

            Dim prmNumeroalbaran As New SqlParameter("@Numeroalbaran", SqlDbType.Decimal)
            prmNumeroalbaran.Value = Numeroalbaran
            .Parameters.Add(prmNumeroalbaran)

            Dim prmSeriefactura As New SqlParameter("@Seriefactura", SqlDbType.Char)
            prmSeriefactura.Value = Seriefactura
            .Parameters.Add(prmSeriefactura)

            Dim prmNumerofactura As New SqlParameter("@Numerofactura", SqlDbType.Decimal)
            prmNumerofactura.Value = Numerofactura
            .Parameters.Add(prmNumerofactura)

            ' Unlike the other id arguments, which go as Int, idcliente goes out as Decimal. The
            ' number itself is unchanged, so an idcliente of 4021 arrives as 4021.
            Dim prmIdcliente As New SqlParameter("@Idcliente", SqlDbType.Decimal)
            prmIdcliente.Value = idcliente
            .Parameters.Add(prmIdcliente)

            ' Float is SQL Server's 8-byte floating type, the same width as a VB Double, so Dto,
            ' Dtopp and the other Float parameters pass without loss. A discount of 12.5 arrives
            ' as 12.5.
            Dim prmDto As New SqlParameter("@Dto", SqlDbType.Float)
            prmDto.Value = Dto
            .Parameters.Add(prmDto)

            Dim prmDtopp As New SqlParameter("@Dtopp", SqlDbType.Float)
            prmDtopp.Value = Dtopp
            .Parameters.Add(prmDtopp)

            ' Idfpago and the other Int parameters map VB Integer to SQL int one to one. An
            ' omitted id therefore arrives as 0, and what 0 means is decided by the procedure.
            Dim prmIdfpago As New SqlParameter("@Idfpago", SqlDbType.Int)
            prmIdfpago.Value = Idfpago
            .Parameters.Add(prmIdfpago)

            ' Date is a value type, so an omitted date sends 1/1/2000, which lies inside SQL
            ' datetime's range. A caller that passes Nothing explicitly gets Date.MinValue,
            ' 1/1/0001, which is earlier than the 1753 start of that range. In that case the
            ' parameter cannot be converted and the command throws at execution.
            Dim prmFecha As New SqlParameter("@Fecha", SqlDbType.DateTime)
            prmFecha.Value = Fecha
            .Parameters.Add(prmFecha)

            ' Money holds four decimal places, so a Double amount is carried at that scale. An
            ' Entregado of 20 arrives as 20.0000.
            Dim prmEntregado As New SqlParameter("@Entregado", SqlDbType.Money)
            prmEntregado.Value = Entregado
            .Parameters.Add(prmEntregado)

            ' NVarChar with no Size also sizes itself to the text, so Observaciones is sent as
            ' Unicode at its full length. Any limit on its length is applied by the procedure or
            ' its column, not here.
            Dim prmObservaciones As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
            prmObservaciones.Value = Observaciones
            .Parameters.Add(prmObservaciones)

            ' Bit parameters carry True as 1 and False as 0. All the flags in this method default
            ' to False, so an omitted flag reaches the procedure as 0.
            Dim prmFacturado As New SqlParameter("@Facturado", SqlDbType.Bit)
            prmFacturado.Value = Facturado
            .Parameters.Add(prmFacturado)

            Dim prmContabilizado As New SqlParameter("@Contabilizado", SqlDbType.Bit)
            prmContabilizado.Value = Contabilizado
            .Parameters.Add(prmContabilizado)

            Dim prmPagado As New SqlParameter("@Pagado", SqlDbType.Bit)
            prmPagado.Value = pagado
            .Parameters.Add(prmPagado)

            Dim prmNaturaleza As New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
            prmNaturaleza.Value = Naturaleza
            .Parameters.Add(prmNaturaleza)

            ' Both account codes are strings sent as Char, following the same self-sizing rule as
            ' Serie.
            Dim prmIdcuenta As New SqlParameter("@Idcuenta", SqlDbType.Char)
            prmIdcuenta.Value = Idcuenta
            .Parameters.Add(prmIdcuenta)

            Dim prmIdcuentaabono As New SqlParameter("@Idcuentaabono", SqlDbType.Char)
            prmIdcuentaabono.Value = Idcuentaabono
            .Parameters.Add(prmIdcuentaabono)

            ' Iva is a single Integer sent as Int. It is a separate parameter from the Double
            ' amounts iva1 to iva7 further down, which go as Money.
            Dim prmIva As New SqlParameter("@Iva", SqlDbType.Int)
            prmIva.Value = Iva
            .Parameters.Add(prmIva)

            ' Bultos is declared Integer but is sent as Decimal, as Numero is, so a count of 3
            ' arrives as the decimal 3.
            Dim prmBultos As New SqlParameter("@Bultos", SqlDbType.Decimal)
            prmBultos.Value = Bultos
            .Parameters.Add(prmBultos)

            ' The agent and commission values form two pairs: an Int id alongside a Float
            ' commission. Each pair goes to its own pair of parameters, with no link enforced
            ' between them on this side.
            Dim prmIdagente1 As New SqlParameter("@Idagente1", SqlDbType.Int)
            prmIdagente1.Value = Idagente1
            .Parameters.Add(prmIdagente1)

            Dim prmComision1 As New SqlParameter("@Comision1", SqlDbType.Float)
            prmComision1.Value = Comision1
            .Parameters.Add(prmComision1)

            Dim prmIdagente2 As New SqlParameter("@Idagente2", SqlDbType.Int)
            prmIdagente2.Value = Idagente2
            .Parameters.Add(prmIdagente2)

            Dim prmComision2 As New SqlParameter("@Comision2", SqlDbType.Float)
            prmComision2.Value = Comision2
            .Parameters.Add(prmComision2)

            Dim prmIdmoneda As New SqlParameter("@idmoneda", SqlDbType.Int)
            prmIdmoneda.Value = Idmoneda
            .Parameters.Add(prmIdmoneda)

            ' Kilos is a Double sent as Float, so a fractional weight such as 2.75 keeps its
            ' decimals.
            Dim prmKilos As New SqlParameter("@Kilos", SqlDbType.Float)
            prmKilos.Value = Kilos
            .Parameters.Add(prmKilos)

            Dim prmCompleto As New SqlParameter("@Completo", SqlDbType.Bit)
            prmCompleto.Value = Completo
            .Parameters.Add(prmCompleto)

            Dim prmIdzona As New SqlParameter("@Idzona", SqlDbType.Int)
            prmIdzona.Value = idzona
            .Parameters.Add(prmIdzona)

            Dim prmIdrepartidor As New SqlParameter("@Idrepartidor", SqlDbType.Int)
            prmIdrepartidor.Value = Idrepartidor
            .Parameters.Add(prmIdrepartidor)

            Dim prmAceptado As New SqlParameter("@Aceptado", SqlDbType.Bit)
            prmAceptado.Value = Aceptado
            .Parameters.Add(prmAceptado)

            ' Portes and Suplidos are Money, with the same four-decimal scale as Entregado.
            Dim prmPortes As New SqlParameter("@Portes", SqlDbType.Money)
            prmPortes.Value = Portes
            .Parameters.Add(prmPortes)

            Dim prmSuplidos As New SqlParameter("@Suplidos", SqlDbType.Money)
            prmSuplidos.Value = Suplidos
            .Parameters.Add(prmSuplidos)

            Dim prmPverde As New SqlParameter("@Pverde", SqlDbType.Bit)
            prmPverde.Value = Pverde
            .Parameters.Add(prmPverde)

            Dim prmReqfinanciero As New SqlParameter("@Reqfinanciero", SqlDbType.Float)
            prmReqfinanciero.Value = Reqfinanciero
            .Parameters.Add(prmReqfinanciero)

            Dim prmFecsalida As New SqlParameter("@Fecsalida", SqlDbType.DateTime)
            prmFecsalida.Value = Fecsalida
            .Parameters.Add(prmFecsalida)

            ' @Idtipoportes here and @idtipoporte near the end are two separate parameters fed by
            ' two separate arguments, Idtipoportes and idtipoporte. Setting one does not set the
            ' other.
            Dim prmIdtipoportes As New SqlParameter("@Idtipoportes", SqlDbType.Int)
            prmIdtipoportes.Value = Idtipoportes
            .Parameters.Add(prmIdtipoportes)

            Dim prmIdtransporte As New SqlParameter("@Idtransporte", SqlDbType.Int)
            prmIdtransporte.Value = Idtransporte
            .Parameters.Add(prmIdtransporte)

            ' Expedicion and tracking are Char, so each one is sized from the string passed in.
            Dim prmexpedicion As New SqlParameter("@expedicion", SqlDbType.Char)
            prmexpedicion.Value = Expedicion
            .Parameters.Add(prmexpedicion)

            Dim prmtracking As New SqlParameter("@tracking", SqlDbType.Char)
            prmtracking.Value = tracking
            .Parameters.Add(prmtracking)

            ' The planned, expected, accounting, service, visit and repair dates below are all
            ' DateTime. They share Fecha's default of 1/1/2000 and the same out-of-range behaviour
            ' if a caller passes Nothing.
            Dim prmfecprevistasalida As New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
            prmfecprevistasalida.Value = fecprevistasalida
            .Parameters.Add(prmfecprevistasalida)

            Dim prmidcodigoespecia As New SqlParameter("@idcodigoespecia", SqlDbType.Int)
            prmidcodigoespecia.Value = idcodigoespecia
            .Parameters.Add(prmidcodigoespecia)

            Dim prmfecprevisto As New SqlParameter("@fecprevisto", SqlDbType.DateTime)
            prmfecprevisto.Value = fecprevisto
            .Parameters.Add(prmfecprevisto)

            Dim prmcaja As New SqlParameter("@caja", SqlDbType.Int)
            prmcaja.Value = caja
            .Parameters.Add(prmcaja)

            Dim prmfeccontable As New SqlParameter("@feccontable", SqlDbType.DateTime)
            prmfeccontable.Value = feccontable
            .Parameters.Add(prmfeccontable)

            Dim prmidincidencias As New SqlParameter("@idincidencias", SqlDbType.Int)
            prmidincidencias.Value = idincidencias
            .Parameters.Add(prmidincidencias)

            Dim prmfecservicio As New SqlParameter("@fecservicio", SqlDbType.DateTime)
            prmfecservicio.Value = fecservicio
            .Parameters.Add(prmfecservicio)

            Dim prmfecvisita As New SqlParameter("@fecvisita", SqlDbType.DateTime)
            prmfecvisita.Value = fecvisita
            .Parameters.Add(prmfecvisita)

            ' The two commission-settlement flags are Bit and default to False, so both
            ' commissions arrive as not settled unless the caller says otherwise.
            Dim prmliqcomision1 As New SqlParameter("@liqcomision1", SqlDbType.Bit)
            prmliqcomision1.Value = liqcomision1
            .Parameters.Add(prmliqcomision1)

            Dim prmliqcomision2 As New SqlParameter("@liqcomision2", SqlDbType.Bit)
            prmliqcomision2.Value = liqcomision2
            .Parameters.Add(prmliqcomision2)

            Dim prmidtecnico As New SqlParameter("@idtecnico", SqlDbType.Int)
            prmidtecnico.Value = idtecnico
            .Parameters.Add(prmidtecnico)

            Dim prmfecreparacion As New SqlParameter("@fecreparacion", SqlDbType.DateTime)
            prmfecreparacion.Value = fecreparacion
            .Parameters.Add(prmfecreparacion)

            ' The bi, iva, irq and irpf groups each send seven Money values, numbered 1 to 7.
            ' Every slot a caller omits goes as 0.0000, so a ticket that uses only slot 1 still
            ' sends all twenty-eight amounts.
            Dim prmbi1 As New SqlParameter("@bi1", SqlDbType.Money)
            prmbi1.Value = bi1
            .Parameters.Add(prmbi1)

            Dim prmbi2 As New SqlParameter("@bi2", SqlDbType.Money)
            prmbi2.Value = bi2
            .Parameters.Add(prmbi2)

            Dim prmbi3 As New SqlParameter("@bi3", SqlDbType.Money)
            prmbi3.Value = bi3
            .Parameters.Add(prmbi3)

            Dim prmbi4 As New SqlParameter("@bi4", SqlDbType.Money)
            prmbi4.Value = bi4
            .Parameters.Add(prmbi4)

            Dim prmbi5 As New SqlParameter("@bi5", SqlDbType.Money)
            prmbi5.Value = bi5
            .Parameters.Add(prmbi5)

            Dim prmbi6 As New SqlParameter("@bi6", SqlDbType.Money)
            prmbi6.Value = bi6
            .Parameters.Add(prmbi6)

            Dim prmbi7 As New SqlParameter("@bi7", SqlDbType.Money)
            prmbi7.Value = bi7
            .Parameters.Add(prmbi7)

            Dim prmiva1 As New SqlParameter("@iva1", SqlDbType.Money)
            prmiva1.Value = iva1
            .Parameters.Add(prmiva1)

            Dim prmiva2 As New SqlParameter("@iva2", SqlDbType.Money)
            prmiva2.Value = iva2
            .Parameters.Add(prmiva2)

            Dim prmiva3 As New SqlParameter("@iva3", SqlDbType.Money)
            prmiva3.Value = iva3
            .Parameters.Add(prmiva3)

            Dim prmiva4 As New SqlParameter("@iva4", SqlDbType.Money)
            prmiva4.Value = iva4
            .Parameters.Add(prmiva4)

            Dim prmiva5 As New SqlParameter("@iva5", SqlDbType.Money)
            prmiva5.Value = iva5
            .Parameters.Add(prmiva5)

            Dim prmiva6 As New SqlParameter("@iva6", SqlDbType.Money)
            prmiva6.Value = iva6
            .Parameters.Add(prmiva6)

            Dim prmiva7 As New SqlParameter("@iva7", SqlDbType.Money)
            prmiva7.Value = iva7
            .Parameters.Add(prmiva7)

            Dim prmirq1 As New SqlParameter("@irq1", SqlDbType.Money)
            prmirq1.Value = irq1
            .Parameters.Add(prmirq1)

            Dim prmirq2 As New SqlParameter("@irq2", SqlDbType.Money)
            prmirq2.Value = irq2
            .Parameters.Add(prmirq2)

            Dim prmirq3 As New SqlParameter("@irq3", SqlDbType.Money)
            prmirq3.Value = irq3
            .Parameters.Add(prmirq3)

            Dim prmirq4 As New SqlParameter("@irq4", SqlDbType.Money)
            prmirq4.Value = irq4
            .Parameters.Add(prmirq4)

            Dim prmirq5 As New SqlParameter("@irq5", SqlDbType.Money)
            prmirq5.Value = irq5
            .Parameters.Add(prmirq5)

            Dim prmirq6 As New SqlParameter("@irq6", SqlDbType.Money)
            prmirq6.Value = irq6
            .Parameters.Add(prmirq6)

            Dim prmirq7 As New SqlParameter("@irq7", SqlDbType.Money)
            prmirq7.Value = irq7
            .Parameters.Add(prmirq7)

            Dim prmirpf1 As New SqlParameter("@irpf1", SqlDbType.Money)
            prmirpf1.Value = irpf1
            .Parameters.Add(prmirpf1)

            Dim prmirpf2 As New SqlParameter("@irpf2", SqlDbType.Money)
            prmirpf2.Value = irpf2
            .Parameters.Add(prmirpf2)

            Dim prmirpf3 As New SqlParameter("@irpf3", SqlDbType.Money)
            prmirpf3.Value = irpf3
            .Parameters.Add(prmirpf3)

            Dim prmirpf4 As New SqlParameter("@irpf4", SqlDbType.Money)
            prmirpf4.Value = irpf4
            .Parameters.Add(prmirpf4)

            Dim prmirpf5 As New SqlParameter("@irpf5", SqlDbType.Money)
            prmirpf5.Value = irpf5
            .Parameters.Add(prmirpf5)

            Dim prmirpf6 As New SqlParameter("@irpf6", SqlDbType.Money)
            prmirpf6.Value = irpf6
            .Parameters.Add(prmirpf6)

            Dim prmirpf7 As New SqlParameter("@irpf7", SqlDbType.Money)
            prmirpf7.Value = irpf7
            .Parameters.Add(prmirpf7)

            ' Asunto and personacontacto are NVarChar, so they are sent as Unicode and sized from
            ' their text, as Observaciones is.
            Dim prmasunto As New SqlParameter("@asunto", SqlDbType.NVarChar)
            prmasunto.Value = asunto
            .Parameters.Add(prmasunto)

            Dim prmpersonacontacto As New SqlParameter("@personacontacto", SqlDbType.NVarChar)
            prmpersonacontacto.Value = personacontacto
            .Parameters.Add(prmpersonacontacto)

            Dim prmfeccomienzo As New SqlParameter("@feccomienzo", SqlDbType.DateTime)
            prmfeccomienzo.Value = feccomienzo
            .Parameters.Add(prmfeccomienzo)

            Dim prmfecfinalizacion As New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
            prmfecfinalizacion.Value = fecfinalizacion
            .Parameters.Add(prmfecfinalizacion)

            ' Estado is sent as a plain Int. Which numbers are valid states is not checked here.
            Dim prmestado As New SqlParameter("@estado", SqlDbType.Int)
            prmestado.Value = estado
            .Parameters.Add(prmestado)

            Dim prmabono As New SqlParameter("@abono", SqlDbType.Bit)
            prmabono.Value = abono
            .Parameters.Add(prmabono)

            ' Fectope is the last date parameter and follows the same DateTime rules as Fecha.
            Dim prmfectope As New SqlParameter("@fectope", SqlDbType.DateTime)
            prmfectope.Value = fectope
            .Parameters.Add(prmfectope)

            Dim prmidtipoporte As New SqlParameter("@idtipoporte", SqlDbType.Int)
            prmidtipoporte.Value = idtipoporte
            .Parameters.Add(prmidtipoporte)

            ' Idusuario defaults to 0, so the procedure receives 0 for the user unless the caller
            ' supplies one.
            Dim prmidusuario As New SqlParameter("@idusuario", SqlDbType.Int)
            prmidusuario.Value = idusuario
            .Parameters.Add(prmidusuario)

            ' A ReturnValue parameter receives the integer from the procedure's RETURN statement.
            ' Its name is only the key used to read it back below. SQL Server supplies 0 when the
            ' procedure ends without an explicit RETURN value.
            Dim prmReturnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            prmReturnValue.Direction = ParameterDirection.ReturnValue
            .Parameters.Add(prmReturnValue)


            '' Ejecutar 
            Try
                ' ExecuteNonQuery runs the procedure, and any result sets it selects are not read.
                ' The return parameter is filled only after the call completes. If the procedure
                ' raises an error, SqlException leaves the method after the Finally has closed the
                ' connection, so no status is returned for a failed run.
                .ExecuteNonQuery()

                ' CShort narrows the value to Short, and the assignment widens it back to Integer.
                ' A return of 57 yields 57, but any value outside -32768 to 32767, such as 40000,
                ' throws OverflowException here. That happens after the procedure has already run,
                ' and this method does not undo anything the procedure changed.
                intStatus = CShort(.Parameters("@RETURN_VALUE").Value)

            Finally
                ' Cierra la conexion
                SQLconexion.Close()
            End Try

        End With

        ' This line is reached only when execution and the conversion both succeed. The result is
        ' therefore the procedure's own return value, never a leftover from the initialisation of
        ' intStatus.
        Return intStatus
    End Function

End Class
End Namespace
