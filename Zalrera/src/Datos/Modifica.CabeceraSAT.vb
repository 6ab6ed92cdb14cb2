Imports System.Data.SqlClient
Imports System.Windows.Forms
Namespace Datos
Partial Public Class Modifica
    ''' <summary>
    ''' Sends every field of a technical service order to dbo.gestion_ActualizaSATC and returns that
    ''' procedure's RETURN code. Each argument maps to one procedure parameter. The procedure, not
    ''' this method, decides what is updated and what each code means. Optional arguments a caller
    ''' omits are sent with their defaults (0, False, 1 Jan 2000), never as NULL.
    ''' </summary>
    Function ActualizaSAT1(ByVal CadenaConexion As String, _
                      ByVal Ejercicio As Integer, _
                      ByVal Centro As Integer, _
                      ByVal Serie As String, _
                      ByVal Numero As Integer, _
                      ByVal Serieticke As String, _
                      ByVal Numeroticke As Integer, _
                      ByVal Serieoferta As String, _
                      ByVal NumeroOferta As Integer, _
                      ByVal Seriepedido As String, _
                      ByVal NumeroPedido As Integer, _
                      ByVal Seriefactura As String, _
                      ByVal Numerofactura As Integer, _
                      ByVal idcliente As Integer, _
                      ByVal Dto As Double, _
                      ByVal Dtopp As Double, _
                      ByVal Idfpago As Integer, _
                      ByVal Fecha As DateTime, _
                      ByVal Entregado As Double, _
                      ByVal Observaciones As String, _
                      ByVal Facturado As Boolean, _
                      ByVal Contabilizado As Boolean, _
                      ByVal pagado As Boolean, _
                      ByVal Naturaleza As String, _
                      ByVal Idcuenta As String, _
                      ByVal Idcuentaabono As String, _
                      ByVal Iva As Integer, _
                      ByVal Bultos As Integer, _
                      ByVal Idagente1 As Integer, _
                      ByVal Comision1 As Double, _
                      ByVal Idagente2 As Integer, _
                      ByVal Comision2 As Double, _
                      ByVal Idmoneda As Integer, _
                      ByVal Kilos As Double, _
                      ByVal Completo As Boolean, _
                      ByVal idzona As Integer, _
                      ByVal Idrepartidor As Integer, _
                      ByVal Aceptado As Boolean, _
                      ByVal Portes As Double, _
                      ByVal Suplidos As Double, _
                      ByVal Pverde As Boolean, _
                      ByVal Reqfinanciero As Double, _
                      ByVal Fecsalida As DateTime, _
                      ByVal Idtipoportes As Integer, _
                      ByVal Idtransporte As Integer, _
                      ByVal Expedicion As String, _
                      ByVal tracking As String, _
                      ByVal fecprevistasalida As DateTime, _
                      ByVal idcodigoespecia As Integer, _
                      ByVal fecprevisto As DateTime, _
                      ByVal caja As Integer, _
                      ByVal feccontable As DateTime, _
                      ByVal idincidencias As Integer, _
                      ByVal fecservicio As DateTime, _
                      ByVal fecvisita As DateTime, _
                      ByVal liqcomision1 As Boolean, _
                      ByVal liqcomision2 As Boolean, _
                      ByVal idtecnico As Integer, _
                      ByVal fecreparacion As DateTime, _
                      ByVal bi1 As Double, _
                      ByVal bi2 As Double, _
                      ByVal bi3 As Double, _
                      ByVal bi4 As Double, _
                      ByVal bi5 As Double, _
                      ByVal bi6 As Double, _
                      ByVal bi7 As Double, _
                      ByVal iva1 As Double, _
                      ByVal iva2 As Double, _
                      ByVal iva3 As Double, _
                      ByVal iva4 As Double, _
                      ByVal iva5 As Double, _
                      ByVal iva6 As Double, _
                      ByVal iva7 As Double, _
                      ByVal irq1 As Double, _
                      ByVal irq2 As Double, _
                      ByVal irq3 As Double, _
                      ByVal irq4 As Double, _
                      ByVal irq5 As Double, _
                      ByVal irq6 As Double, _
                      ByVal irq7 As Double, _
                      ByVal irpf1 As Double, _
                      ByVal irpf2 As Double, _
                      ByVal irpf3 As Double, _
                      ByVal irpf4 As Double, _
                      ByVal irpf5 As Double, _
                      ByVal irpf6 As Double, _
                      ByVal irpf7 As Double, _
                      ByVal rectificativa As Integer, _
                      ByVal serierectificativa As String, _
                      ByVal numerorectificativa As Integer, _
                      ByVal asunto As String, _
                      ByVal personacontacto As String, _
                      ByVal feccomienzo As DateTime, _
                      ByVal fecfinalizacion As DateTime, _
                      ByVal estado As Integer, _
                      ByVal fectope As DateTime, _
                      ByVal idusuario As Integer, _
      Optional ByVal idproveedor As Integer = 0, _
        Optional ByVal idserviciocontratado As Integer = 0, _
        Optional ByVal idportes As Integer = 0, _
        Optional ByVal idcde As Integer = 0, _
        Optional ByVal idreembolso As Integer = 0, _
        Optional ByVal copia As Boolean = False, _
        Optional ByVal fechacopia As DateTime = #1/1/2000#) As Integer


        ' A new connection is built on every call from the caller's string and closed at the end
        ' of the method, so no connection state is shared between calls.
        Dim CONN As New System.Data.SqlClient.SqlConnection(CadenaConexion)

        ' CONN was created just above and has never been opened, so its State is Closed and the
        ' test always leads to Open. Opening here, before any parameter is built, means an
        ' unreachable server or a rejected login stops the method before the command is assembled.
        Try
            If CONN.State <> ConnectionState.Open Then CONN.Open()
        Catch sql As SqlException
            ' Only a SqlException reaches this handler. The message box is modal, so the call
            ' blocks until the user dismisses it. Throw then rethrows the same exception with its
            ' stack trace, so the caller still sees the failure and gets no return code. Other
            ' exception types from Open skip the message box and go straight to the caller.
            MessageBox.Show(sql.Message)
            Throw
        End Try

        ' The command lives only for this call and is disposed in the Finally block at the end. It
        ' carries no Transaction, so the client does not wrap the update in one, and any grouping
        ' of the writes is up to the procedure.
        Dim command As New SqlCommand
        ' SqlClient does not require the connection to be set before the parameters are added. It
        ' only has to be set and open by the time ExecuteNonQuery runs.
        command.Connection = CONN
        ' With CommandType.StoredProcedure, SqlClient binds parameters by name. The order of the
        ' Add calls below does not matter, but every name must match a parameter declared by the
        ' procedure. A misspelled or extra name makes the call fail. Names such as
        ' @idcodigoespecia must stay exactly as they are.
        command.CommandText = "dbo.gestion_ActualizaSATC"
        ' With StoredProcedure, CommandText is taken as the procedure name rather than as SQL
        ' text. The schema-qualified dbo.gestion_ActualizaSATC is called directly, and the values
        ' travel as typed parameters, never spliced into a statement.
        command.CommandType = CommandType.StoredProcedure
        ' @Ejercicio and @Idcentro travel as Int, the same width as the VB Integer arguments, so
        ' any Integer value fits without conversion.
        Dim ParameterEjercicio As New System.Data.SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        ParameterEjercicio.Value = Ejercicio
        command.Parameters.Add(ParameterEjercicio)
        ' The argument is named Centro but the procedure parameter is @Idcentro. Only the quoted
        ' string matters for binding, so renaming the VB argument has no effect on the call, while
        ' changing the string does.
        Dim ParameterCentro As New System.Data.SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        ParameterCentro.Value = Centro
        command.Parameters.Add(ParameterCentro)
        ' Char and NVarChar parameters are created without a size, so SqlClient takes the size
        ' from the length of each string. The server then fits the value to the length declared in
        ' the procedure. A string argument left as Nothing is not sent as NULL. SqlClient treats
        ' it as not supplied, so the procedure's default applies, or the call fails if there is
        ' none.
        Dim ParameterSerie As New System.Data.SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ' Serie is sent exactly as passed, with no trimming or change of case here. To the client
        ' "a" and "A" are different values, and whether the server treats them alike depends on
        ' its collation.
        ParameterSerie.Value = Serie
        command.Parameters.Add(ParameterSerie)
        ' Integer arguments such as the series numbers and some ids are sent as decimal. An
        ' Integer has no fractional part, so nothing is lost in the conversion; 1234 arrives as
        ' 1234.
        Dim ParameterNumero As New System.Data.SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        ParameterNumero.Value = Numero
        command.Parameters.Add(ParameterNumero)
        ' Serieticke and Numeroticke form a series-plus-number pair in the same Char and Decimal
        ' shape as Serie and Numero. The oferta, pedido and factura pairs below repeat that shape.
        Dim ParameterSerieticke As New System.Data.SqlClient.SqlParameter("@Serieticke", SqlDbType.Char)
        ParameterSerieticke.Value = Serieticke
        command.Parameters.Add(ParameterSerieticke)

        Dim ParameterNumeroticke As New System.Data.SqlClient.SqlParameter("@Numeroticke", SqlDbType.Decimal)
        ParameterNumeroticke.Value = Numeroticke
        command.Parameters.Add(ParameterNumeroticke)

        Dim ParameterSerieoferta As New System.Data.SqlClient.SqlParameter("@Serieoferta", SqlDbType.Char)
        ParameterSerieoferta.Value = Serieoferta
        command.Parameters.Add(ParameterSerieoferta)
        ' The VB argument NumeroOferta supplies the value for the quoted @Numerooferta. The
        ' difference in capitals between the two does not affect binding, because the VB argument
        ' name is never sent to the server.
        Dim ParameterNumerooferta As New System.Data.SqlClient.SqlParameter("@Numerooferta", SqlDbType.Decimal)
        ParameterNumerooferta.Value = NumeroOferta
        command.Parameters.Add(ParameterNumerooferta)
        ' The pedido and factura pairs are the ones this method shares with
        ' ActualizaPresupuestoVentas1. That method has albaran where this one has ticket and
        ' oferta, so a positional argument list written for one call lines up with different
        ' fields if reused for the other.
        Dim ParameterSeriepedido As New System.Data.SqlClient.SqlParameter("@Seriepedido", SqlDbType.Char)
        ParameterSeriepedido.Value = Seriepedido
        command.Parameters.Add(ParameterSeriepedido)
        Dim ParameterNumeropedido As New System.Data.SqlClient.SqlParameter("@Numeropedido", SqlDbType.Decimal)
        ParameterNumeropedido.Value = NumeroPedido
        command.Parameters.Add(ParameterNumeropedido)

        Dim ParameterSeriefactura As New System.Data.SqlClient.SqlParameter("@Seriefactura", SqlDbType.Char)
        ParameterSeriefactura.Value = Seriefactura
        command.Parameters.Add(ParameterSeriefactura)
        Dim ParameterNumerofactura As New System.Data.SqlClient.SqlParameter("@Numerofactura", SqlDbType.Decimal)
        ParameterNumerofactura.Value = Numerofactura
        command.Parameters.Add(ParameterNumerofactura)

        ' The client id goes as Decimal like the document numbers, while the payment, agent,
        ' currency and zone ids further down go as Int. The server converts each sent type to the
        ' type the procedure declares for that parameter.
        Dim ParameterIdcliente As New System.Data.SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        ParameterIdcliente.Value = idcliente
        command.Parameters.Add(ParameterIdcliente)
        ' Float maps one to one to a .NET Double, so discounts, commissions, kilos and the other
        ' Float values arrive without rounding.
        Dim ParameterDto As New System.Data.SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        ' Dto and Dtopp are passed through as given, with no range check here. A value such as 150
        ' or -5 reaches the procedure unchanged, and any limit is the procedure's to enforce.
        ParameterDto.Value = Dto
        command.Parameters.Add(ParameterDto)
        Dim ParameterDtopp As New System.Data.SqlClient.SqlParameter("@Dtopp", SqlDbType.Float)
        ParameterDtopp.Value = Dtopp
        command.Parameters.Add(ParameterDtopp)
        Dim ParameterIdfpago As New System.Data.SqlClient.SqlParameter("@Idfpago", SqlDbType.Int)
        ParameterIdfpago.Value = Idfpago
        command.Parameters.Add(ParameterIdfpago)
        ' SqlDbType.DateTime only holds 1 Jan 1753 to 31 Dec 9999, at a resolution of about 1/300
        ' second. A Date left at its default (1 Jan 0001) throws when the command executes. Every
        ' date argument here and below must stay inside that range.
        Dim ParameterFecha As New System.Data.SqlClient.SqlParameter("@Fecha", SqlDbType.DateTime)
        ' The full Date, including the time of day, is sent. At DateTime's 1/300-second steps the
        ' milliseconds are rounded: 10:15:30.001 goes in as 10:15:30.000, and 23:59:59.999 rounds
        ' up to 00:00:00.000 of the next day.
        ParameterFecha.Value = Fecha
        command.Parameters.Add(ParameterFecha)
        ' Money keeps four decimal places within a range of about plus or minus 922 trillion. The
        ' Double amounts (entregado, portes, suplidos and the bi, iva, irq and irpf values) are
        ' converted to it, so digits past the fourth decimal are not kept.
        Dim ParameterEntregado As New System.Data.SqlClient.SqlParameter("@Entregado", SqlDbType.Money)
        ParameterEntregado.Value = Entregado
        command.Parameters.Add(ParameterEntregado)
        ' NVarChar carries Unicode, so any character in Observaciones survives. The Char
        ' parameters are non-Unicode, so a character outside the code page of the server's
        ' collation can be replaced on the way in.
        Dim ParameterObservaciones As New System.Data.SqlClient.SqlParameter("@Observaciones", SqlDbType.NVarChar)
        ParameterObservaciones.Value = Observaciones
        command.Parameters.Add(ParameterObservaciones)
        ' Bit sends True as 1 and False as 0. The same holds for every Boolean below, including
        ' @copia.
        Dim ParameterFacturado As New System.Data.SqlClient.SqlParameter("@Facturado", SqlDbType.Bit)
        ParameterFacturado.Value = Facturado
        command.Parameters.Add(ParameterFacturado)
        Dim ParameterContabilizado As New System.Data.SqlClient.SqlParameter("@Contabilizado", SqlDbType.Bit)
        ParameterContabilizado.Value = Contabilizado
        command.Parameters.Add(ParameterContabilizado)
        ' The argument is pagado in lower case and the parameter is @Pagado. Facturado,
        ' Contabilizado and Pagado are sent exactly as given, and any consistency between the
        ' three flags is left to the procedure.
        Dim ParameterPagado As New System.Data.SqlClient.SqlParameter("@Pagado", SqlDbType.Bit)
        ParameterPagado.Value = pagado
        command.Parameters.Add(ParameterPagado)
        ' Naturaleza goes as Unicode NVarChar, while the two account fields that follow go as
        ' fixed-length, non-Unicode Char.
        Dim ParameterNaturaleza As New System.Data.SqlClient.SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        ParameterNaturaleza.Value = Naturaleza
        command.Parameters.Add(ParameterNaturaleza)
        ' Idcuenta and Idcuentaabono arrive as fixed-length text. The server pads a shorter value
        ' with trailing spaces to the length the procedure declares and cuts a longer one. For
        ' example, a four-character value bound to a char(10) parameter gains six trailing spaces.
        Dim ParameterIdcuenta As New System.Data.SqlClient.SqlParameter("@Idcuenta", SqlDbType.Char)
        ParameterIdcuenta.Value = Idcuenta
        command.Parameters.Add(ParameterIdcuenta)
        Dim ParameterIdcuentaabono As New System.Data.SqlClient.SqlParameter("@Idcuentaabono", SqlDbType.Char)
        ParameterIdcuentaabono.Value = Idcuentaabono
        command.Parameters.Add(ParameterIdcuentaabono)

        ' @Iva goes as Int, while iva1 to iva7 further down go as money. The two are separate
        ' procedure parameters and must not be swapped.
        Dim ParameterIva As New System.Data.SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        ParameterIva.Value = Iva
        command.Parameters.Add(ParameterIva)
        ' Bultos is an Integer argument sent as Decimal, so a whole count such as 12 arrives as 12
        ' with no fraction. Kilos further down is a Double sent as Float and keeps its fraction.
        Dim ParameterBultos As New System.Data.SqlClient.SqlParameter("@Bultos", SqlDbType.Decimal)
        ParameterBultos.Value = Bultos
        command.Parameters.Add(ParameterBultos)
        ' Agent ids and commissions come in two numbered pairs, Idagente1 with Comision1 and
        ' Idagente2 with Comision2. The ids go as Int and the commissions as Float, and since
        ' binding is by name, each value must keep its own suffix.
        Dim ParameterIdagente1 As New System.Data.SqlClient.SqlParameter("@Idagente1", SqlDbType.Int)
        ParameterIdagente1.Value = Idagente1
        command.Parameters.Add(ParameterIdagente1)
        Dim ParameterComision1 As New System.Data.SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        ParameterComision1.Value = Comision1
        command.Parameters.Add(ParameterComision1)
        Dim ParameterIdagente2 As New System.Data.SqlClient.SqlParameter("@Idagente2", SqlDbType.Int)
        ParameterIdagente2.Value = Idagente2
        command.Parameters.Add(ParameterIdagente2)
        Dim ParameterComision2 As New System.Data.SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        ParameterComision2.Value = Comision2
        command.Parameters.Add(ParameterComision2)
        Dim ParameterIdmoneda As New System.Data.SqlClient.SqlParameter("@idmoneda", SqlDbType.Int)
        ParameterIdmoneda.Value = Idmoneda
        command.Parameters.Add(ParameterIdmoneda)

        Dim ParameterKilos As New System.Data.SqlClient.SqlParameter("@Kilos", SqlDbType.Float)
        ParameterKilos.Value = Kilos
        command.Parameters.Add(ParameterKilos)
        Dim ParameterCompleto As New System.Data.SqlClient.SqlParameter("@Completo", SqlDbType.Bit)
        ParameterCompleto.Value = Completo
        command.Parameters.Add(ParameterCompleto)
        Dim ParameterIdzona As New System.Data.SqlClient.SqlParameter("@Idzona", SqlDbType.Int)
        ParameterIdzona.Value = idzona
        command.Parameters.Add(ParameterIdzona)
        Dim ParameterIdrepartidor As New System.Data.SqlClient.SqlParameter("@Idrepartidor", SqlDbType.Int)
        ParameterIdrepartidor.Value = Idrepartidor
        command.Parameters.Add(ParameterIdrepartidor)
        Dim ParameterAceptado As New System.Data.SqlClient.SqlParameter("@Aceptado", SqlDbType.Bit)
        ParameterAceptado.Value = Aceptado
        command.Parameters.Add(ParameterAceptado)
        ' Portes and Suplidos are Double arguments sent as Money, so each is held to four
        ' decimals. A value such as 7.25 needs only two places and arrives exactly as 7.25.
        Dim ParameterPortes As New System.Data.SqlClient.SqlParameter("@Portes", SqlDbType.Money)
        ParameterPortes.Value = Portes
        command.Parameters.Add(ParameterPortes)
        Dim ParameterSuplidos As New System.Data.SqlClient.SqlParameter("@Suplidos", SqlDbType.Money)
        ParameterSuplidos.Value = Suplidos
        command.Parameters.Add(ParameterSuplidos)
        Dim ParameterPverde As New System.Data.SqlClient.SqlParameter("@Pverde", SqlDbType.Bit)
        ParameterPverde.Value = Pverde
        command.Parameters.Add(ParameterPverde)
        ' Reqfinanciero is a Double sent as Float, not Money, so unlike Portes and Suplidos it
        ' keeps more than four decimal places.
        Dim ParameterReqfinanciero As New System.Data.SqlClient.SqlParameter("@Reqfinanciero", SqlDbType.Float)
        ParameterReqfinanciero.Value = Reqfinanciero
        command.Parameters.Add(ParameterReqfinanciero)
        Dim ParameterFecsalida As New System.Data.SqlClient.SqlParameter("@Fecsalida", SqlDbType.DateTime)
        ParameterFecsalida.Value = Fecsalida
        command.Parameters.Add(ParameterFecsalida)
        Dim ParameterIdtipoportes As New System.Data.SqlClient.SqlParameter("@Idtipoportes", SqlDbType.Int)
        ParameterIdtipoportes.Value = Idtipoportes
        command.Parameters.Add(ParameterIdtipoportes)
        Dim ParameterIdtransporte As New System.Data.SqlClient.SqlParameter("@Idtransporte", SqlDbType.Int)
        ParameterIdtransporte.Value = Idtransporte
        command.Parameters.Add(ParameterIdtransporte)
        ' Expedicion and tracking are strings sent as fixed-length Char, so the padding and
        ' cutting described for the account fields apply to them too.
        Dim ParameterExpedicion As New System.Data.SqlClient.SqlParameter("@expedicion", SqlDbType.Char)
        ParameterExpedicion.Value = Expedicion
        command.Parameters.Add(ParameterExpedicion)
        Dim ParameterTracking As New System.Data.SqlClient.SqlParameter("@tracking", SqlDbType.Char)
        ParameterTracking.Value = tracking
        command.Parameters.Add(ParameterTracking)
        Dim Parameterfecprevistasalida As New System.Data.SqlClient.SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        Parameterfecprevistasalida.Value = fecprevistasalida
        command.Parameters.Add(Parameterfecprevistasalida)
        ' The VB variable says idcodigoespecial and the quoted name says @idcodigoespecia. Only
        ' the quoted string is sent, so the variable name has no effect on which parameter
        ' receives the value.
        Dim Parameteridcodigoespecial As New System.Data.SqlClient.SqlParameter("@idcodigoespecia", SqlDbType.Int)
        Parameteridcodigoespecial.Value = idcodigoespecia
        command.Parameters.Add(Parameteridcodigoespecial)
        Dim Parameterfecprevisto As New System.Data.SqlClient.SqlParameter("@fecprevisto", SqlDbType.DateTime)
        Parameterfecprevisto.Value = fecprevisto
        command.Parameters.Add(Parameterfecprevisto)
        Dim Parametercaja As New System.Data.SqlClient.SqlParameter("@caja", SqlDbType.Int)
        Parametercaja.Value = caja
        command.Parameters.Add(Parametercaja)
        Dim Parameterfeccontable As New System.Data.SqlClient.SqlParameter("@feccontable", SqlDbType.DateTime)
        Parameterfeccontable.Value = feccontable
        command.Parameters.Add(Parameterfeccontable)
        Dim Parameteridincidencias As New System.Data.SqlClient.SqlParameter("@idincidencias", SqlDbType.Int)
        Parameteridincidencias.Value = idincidencias
        command.Parameters.Add(Parameteridincidencias)
        Dim Parameterfecservicio As New System.Data.SqlClient.SqlParameter("@fecservicio", SqlDbType.DateTime)
        Parameterfecservicio.Value = fecservicio
        command.Parameters.Add(Parameterfecservicio)
        Dim Parameterfecvisita As New System.Data.SqlClient.SqlParameter("@fecvisita", SqlDbType.DateTime)
        Parameterfecvisita.Value = fecvisita
        command.Parameters.Add(Parameterfecvisita)
        ' liqcomision1 and liqcomision2 are two separate Bit flags, numbered like Comision1 and
        ' Comision2 above. They are sent as given, and this method does not relate them to the
        ' commission amounts.
        Dim Parameterliqcomision1 As New System.Data.SqlClient.SqlParameter("@liqcomision1", SqlDbType.Bit)
        Parameterliqcomision1.Value = liqcomision1
        command.Parameters.Add(Parameterliqcomision1)
        Dim Parameterliqcomision2 As New System.Data.SqlClient.SqlParameter("@liqcomision2", SqlDbType.Bit)
        Parameterliqcomision2.Value = liqcomision2
        command.Parameters.Add(Parameterliqcomision2)
        Dim Parameteridtecnico As New System.Data.SqlClient.SqlParameter("@idtecnico", SqlDbType.Int)
        Parameteridtecnico.Value = idtecnico
        command.Parameters.Add(Parameteridtecnico)
        Dim Parameterfecreparacion As New System.Data.SqlClient.SqlParameter("@fecreparacion", SqlDbType.DateTime)
        Parameterfecreparacion.Value = fecreparacion
        command.Parameters.Add(Parameterfecreparacion)
        ' The bi, iva, irq and irpf groups are each added as a numbered set from 1 to 7. Only the
        ' name ties a value to a procedure parameter, so each index must keep its matching suffix.
        ' For example, bi3 must go to @bi3 and irpf3 to @irpf3.
        Dim Parameterbi1 As New System.Data.SqlClient.SqlParameter("@bi1", SqlDbType.Money)
        ' bi1 to bi7 are seven separate amounts that this method neither sums nor checks. Any
        ' relation between a bi slot and the iva, irq and irpf slots with the same number is left
        ' to the procedure.
        Parameterbi1.Value = bi1
        command.Parameters.Add(Parameterbi1)
        Dim Parameterbi2 As New System.Data.SqlClient.SqlParameter("@bi2", SqlDbType.Money)
        Parameterbi2.Value = bi2
        command.Parameters.Add(Parameterbi2)
        Dim Parameterbi3 As New System.Data.SqlClient.SqlParameter("@bi3", SqlDbType.Money)
        Parameterbi3.Value = bi3
        command.Parameters.Add(Parameterbi3)
        Dim Parameterbi4 As New System.Data.SqlClient.SqlParameter("@bi4", SqlDbType.Money)
        Parameterbi4.Value = bi4
        command.Parameters.Add(Parameterbi4)
        Dim Parameterbi5 As New System.Data.SqlClient.SqlParameter("@bi5", SqlDbType.Money)
        Parameterbi5.Value = bi5
        command.Parameters.Add(Parameterbi5)
        Dim Parameterbi6 As New System.Data.SqlClient.SqlParameter("@bi6", SqlDbType.Money)
        Parameterbi6.Value = bi6
        command.Parameters.Add(Parameterbi6)
        Dim Parameterbi7 As New System.Data.SqlClient.SqlParameter("@bi7", SqlDbType.Money)
        Parameterbi7.Value = bi7
        command.Parameters.Add(Parameterbi7)
        Dim Parameteriva1 As New System.Data.SqlClient.SqlParameter("@iva1", SqlDbType.Money)
        Parameteriva1.Value = iva1
        command.Parameters.Add(Parameteriva1)
        Dim Parameteriva2 As New System.Data.SqlClient.SqlParameter("@iva2", SqlDbType.Money)
        Parameteriva2.Value = iva2
        command.Parameters.Add(Parameteriva2)
        Dim Parameteriva3 As New System.Data.SqlClient.SqlParameter("@iva3", SqlDbType.Money)
        Parameteriva3.Value = iva3
        command.Parameters.Add(Parameteriva3)
        Dim Parameteriva4 As New System.Data.SqlClient.SqlParameter("@iva4", SqlDbType.Money)
        Parameteriva4.Value = iva4
        command.Parameters.Add(Parameteriva4)
        Dim Parameteriva5 As New System.Data.SqlClient.SqlParameter("@iva5", SqlDbType.Money)
        Parameteriva5.Value = iva5
        command.Parameters.Add(Parameteriva5)
        Dim Parameteriva6 As New System.Data.SqlClient.SqlParameter("@iva6", SqlDbType.Money)
        Parameteriva6.Value = iva6
        command.Parameters.Add(Parameteriva6)
        Dim Parameteriva7 As New System.Data.SqlClient.SqlParameter("@iva7", SqlDbType.Money)
        Parameteriva7.Value = iva7
        command.Parameters.Add(Parameteriva7)
        Dim Parameterirq1 As New System.Data.SqlClient.SqlParameter("@irq1", SqlDbType.Money)
        Parameterirq1.Value = irq1
        command.Parameters.Add(Parameterirq1)
        Dim Parameterirq2 As New System.Data.SqlClient.SqlParameter("@irq2", SqlDbType.Money)
        Parameterirq2.Value = irq2
        command.Parameters.Add(Parameterirq2)
        Dim Parameterirq3 As New System.Data.SqlClient.SqlParameter("@irq3", SqlDbType.Money)
        Parameterirq3.Value = irq3
        command.Parameters.Add(Parameterirq3)
        Dim Parameterirq4 As New System.Data.SqlClient.SqlParameter("@irq4", SqlDbType.Money)
        Parameterirq4.Value = irq4
        command.Parameters.Add(Parameterirq4)
        Dim Parameterirq5 As New System.Data.SqlClient.SqlParameter("@irq5", SqlDbType.Money)
        Parameterirq5.Value = irq5
        command.Parameters.Add(Parameterirq5)
        Dim Parameterirq6 As New System.Data.SqlClient.SqlParameter("@irq6", SqlDbType.Money)
        Parameterirq6.Value = irq6
        command.Parameters.Add(Parameterirq6)
        Dim Parameterirq7 As New System.Data.SqlClient.SqlParameter("@irq7", SqlDbType.Money)
        Parameterirq7.Value = irq7
        command.Parameters.Add(Parameterirq7)
        Dim Parameterirpf1 As New System.Data.SqlClient.SqlParameter("@irpf1", SqlDbType.Money)
        Parameterirpf1.Value = irpf1
        command.Parameters.Add(Parameterirpf1)
        Dim Parameterirpf2 As New System.Data.SqlClient.SqlParameter("@irpf2", SqlDbType.Money)
        Parameterirpf2.Value = irpf2
        command.Parameters.Add(Parameterirpf2)
        Dim Parameterirpf3 As New System.Data.SqlClient.SqlParameter("@irpf3", SqlDbType.Money)
        Parameterirpf3.Value = irpf3
        command.Parameters.Add(Parameterirpf3)
        Dim Parameterirpf4 As New System.Data.SqlClient.SqlParameter("@irpf4", SqlDbType.Money)
        Parameterirpf4.Value = irpf4
        command.Parameters.Add(Parameterirpf4)
        Dim Parameterirpf5 As New System.Data.SqlClient.SqlParameter("@irpf5", SqlDbType.Money)
        Parameterirpf5.Value = irpf5
        command.Parameters.Add(Parameterirpf5)
        Dim Parameterirpf6 As New System.Data.SqlClient.SqlParameter("@irpf6", SqlDbType.Money)
        Parameterirpf6.Value = irpf6
        command.Parameters.Add(Parameterirpf6)
        Dim Parameterirpf7 As New System.Data.SqlClient.SqlParameter("@irpf7", SqlDbType.Money)
        Parameterirpf7.Value = irpf7
        command.Parameters.Add(Parameterirpf7)
        ' The rectificativa group is sent here but not by ActualizaPresupuestoVentas1. It is an
        ' Int, then a series sent as Char and a number sent as Decimal, the same shape as the
        ' other series-and-number pairs.
        Dim Parameterrectificativa As New System.Data.SqlClient.SqlParameter("@rectificativa", SqlDbType.Int)
        Parameterrectificativa.Value = rectificativa
        command.Parameters.Add(Parameterrectificativa)
        Dim Parameterserierectificativa As New System.Data.SqlClient.SqlParameter("@serierectificativa", SqlDbType.Char)
        Parameterserierectificativa.Value = serierectificativa
        command.Parameters.Add(Parameterserierectificativa)
        Dim Parameternumerorectificativa As New System.Data.SqlClient.SqlParameter("@numerorectificativa", SqlDbType.Decimal)
        Parameternumerorectificativa.Value = numerorectificativa
        command.Parameters.Add(Parameternumerorectificativa)
        ' asunto and personacontacto are NVarChar like Observaciones, so they keep any Unicode
        ' text. Their length limit is whatever the procedure declares for them.
        Dim Parameterasunto As New System.Data.SqlClient.SqlParameter("@asunto", SqlDbType.NVarChar)
        Parameterasunto.Value = asunto
        command.Parameters.Add(Parameterasunto)
        Dim Parameterpersonacontacto As New System.Data.SqlClient.SqlParameter("@personacontacto", SqlDbType.NVarChar)
        Parameterpersonacontacto.Value = personacontacto
        command.Parameters.Add(Parameterpersonacontacto)
        ' feccomienzo and fecfinalizacion are sent independently, and nothing here checks that the
        ' start comes first. A start of 5 May with an end of 1 May reaches the procedure as given.
        Dim Parameterfeccomienzo As New System.Data.SqlClient.SqlParameter("@feccomienzo", SqlDbType.DateTime)
        Parameterfeccomienzo.Value = feccomienzo
        command.Parameters.Add(Parameterfeccomienzo)
        Dim Parameterfecfinalizacion As New System.Data.SqlClient.SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        Parameterfecfinalizacion.Value = fecfinalizacion
        command.Parameters.Add(Parameterfecfinalizacion)
        ' estado is a plain Int code. Its allowed values are set by the procedure and its tables,
        ' not checked here.
        Dim Parameterestado As New System.Data.SqlClient.SqlParameter("@estado", SqlDbType.Int)
        Parameterestado.Value = estado
        command.Parameters.Add(Parameterestado)
        ' The variable is named fechatope, but it binds to @fectope, which matches the argument
        ' fectope.
        Dim Parameterfechatope As New System.Data.SqlClient.SqlParameter("@fectope", SqlDbType.DateTime)
        Parameterfechatope.Value = fectope
        command.Parameters.Add(Parameterfechatope)
        Dim Parameteridusuario As New System.Data.SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        Parameteridusuario.Value = idusuario
        command.Parameters.Add(Parameteridusuario)

        ' @idproveedor goes as decimal, unlike the other optional ids, which go as Int. When the
        ' caller omits it, 0 is sent.
        Dim Parameteridproveedor As New System.Data.SqlClient.SqlParameter("@idproveedor", SqlDbType.Decimal)
        Parameteridproveedor.Value = idproveedor
        command.Parameters.Add(Parameteridproveedor)

        ' The Optional defaults are compiled into each calling site. Changing a default in this
        ' signature reaches a caller only once that caller is recompiled.
        Dim Parameteridserviciocontratado As New System.Data.SqlClient.SqlParameter("@idserviciocontratado", SqlDbType.Int)
        Parameteridserviciocontratado.Value = idserviciocontratado
        command.Parameters.Add(Parameteridserviciocontratado)

        Dim Parameteridportes As New System.Data.SqlClient.SqlParameter("@idportes", SqlDbType.Int)
        Parameteridportes.Value = idportes
        command.Parameters.Add(Parameteridportes)

        Dim Parameteridcde As New System.Data.SqlClient.SqlParameter("@idcde", SqlDbType.Int)
        Parameteridcde.Value = idcde

        command.Parameters.Add(Parameteridcde)

        Dim Parameteridreembolso As New System.Data.SqlClient.SqlParameter("@idreembolso", SqlDbType.Int)
        Parameteridreembolso.Value = idreembolso
        command.Parameters.Add(Parameteridreembolso)

        ' When copia is False and no fechacopia is given, 1 Jan 2000 is still sent for
        ' @fechacopia. The procedure always receives a date here, never NULL.
        Dim Parametercopia As New System.Data.SqlClient.SqlParameter("@copia", SqlDbType.Bit)
        Parametercopia.Value = copia
        command.Parameters.Add(Parametercopia)

        Dim Parameterfechacopia As New System.Data.SqlClient.SqlParameter("@fechacopia", SqlDbType.DateTime)
        Parameterfechacopia.Value = fechacopia
        command.Parameters.Add(Parameterfechacopia)

        ' A ReturnValue parameter receives the integer from the procedure's RETURN statement. Its
        ' name is only a client-side key used to read it back below. If the procedure ends without
        ' a RETURN, SQL Server returns 0.
        Dim Parameterresultado As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' A ReturnValue parameter sends nothing to the server, so no Value is set on it. SqlClient
        ' fills its Value from the procedure's RETURN once execution finishes.
        Parameterresultado.Direction = ParameterDirection.ReturnValue
        command.Parameters.Add(Parameterresultado)

        ' The return value is filled in only after this call completes. An error the procedure
        ' raises with severity above 10 comes back from here as a SqlException and leaves the
        ' method before the value is read.
        Try
            ' ExecuteNonQuery's own result, the affected row count, is discarded, and only the
            ' RETURN code is used. Right after it, the code is narrowed with CShort, so a code
            ' outside -32768 to 32767, such as 70000, throws OverflowException, while 0, 1 or -1
            ' come back unchanged.
            command.ExecuteNonQuery()

            ' The value is read back through the same key that was given when the return parameter was
            ' added. Renaming one without the other makes this lookup fail.
            ActualizaSAT1 = CShort(command.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Dispose and Close sit in Finally, so they run whether ExecuteNonQuery, the parameter
            ' lookup or the CShort conversion throws. Any such exception then continues to the
            ' caller after the cleanup.
            command.Dispose()
            ' With SqlClient's default pooling, Close hands the physical connection back to the
            ' pool for the next call with the same connection string rather than dropping it.
            CONN.Close()
        End Try
        ' Inside a Function, the function's own name serves as a local holding its result, so this
        ' returns the value stored in the Try. The line is reached only when no exception
        ' occurred, so a caller never gets a code from a failed call.
        Return ActualizaSAT1
    End Function
End Class
End Namespace
