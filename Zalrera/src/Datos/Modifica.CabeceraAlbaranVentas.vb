Namespace Datos
Partial Public Class Modifica

#Region "Albaranes"

    ''' <summary>Actualiza el albarán de ventas cabecera</summary>
    ''' <param name="fechacopia">Fecha en la que se ha realizado la copia</param>
    ''' <param name="copia">Le indicamos que es una copia de albarán de ventas</param>
    Function ActualizaAlbaranVentas1(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal Serieticke As String, ByVal Numeroticke As Integer, ByVal Serieoferta As String, ByVal NumeroOferta As Integer, ByVal Seriepedido As String, ByVal NumeroPedido As Integer, ByVal Seriefactura As String, ByVal Numerofactura As Integer, ByVal idcliente As Integer, ByVal Dto As Double, ByVal Dtopp As Double, ByVal Idfpago As Integer, ByVal Fecha As Date, ByVal Entregado As Double, ByVal Observaciones As String, ByVal Facturado As Boolean, ByVal Contabilizado As Boolean, ByVal pagado As Boolean, ByVal Naturaleza As String, ByVal Idcuenta As String, ByVal Idcuentaabono As String, ByVal Iva As Integer, ByVal Bultos As Integer, ByVal Idagente1 As Integer, ByVal Comision1 As Double, ByVal Idagente2 As Integer, ByVal Comision2 As Double, ByVal Idmoneda As Integer, ByVal Kilos As Double, ByVal Completo As Boolean, ByVal idzona As Integer, ByVal Idrepartidor As Integer, ByVal Aceptado As Boolean, ByVal Portes As Double, ByVal Suplidos As Double, ByVal Pverde As Boolean, ByVal Reqfinanciero As Double, ByVal Fecsalida As Date, ByVal Idtipoportes As Integer, ByVal Idtransporte As Integer, ByVal Expedicion As String, ByVal tracking As String, ByVal fecprevistasalida As Date, ByVal idcodigoespecia As Integer, ByVal fecprevisto As Date, ByVal caja As Integer, ByVal feccontable As Date, ByVal idincidencias As Integer, ByVal fecservicio As Date, ByVal fecvisita As Date, ByVal liqcomision1 As Boolean, ByVal liqcomision2 As Boolean, ByVal idtecnico As Integer, ByVal fecreparacion As Date, ByVal bi1 As Double, ByVal bi2 As Double, ByVal bi3 As Double, ByVal bi4 As Double, ByVal bi5 As Double, ByVal bi6 As Double, ByVal bi7 As Double, ByVal iva1 As Double, ByVal iva2 As Double, ByVal iva3 As Double, ByVal iva4 As Double, ByVal iva5 As Double, ByVal iva6 As Double, ByVal iva7 As Double, ByVal irq1 As Double, ByVal irq2 As Double, ByVal irq3 As Double, ByVal irq4 As Double, ByVal irq5 As Double, ByVal irq6 As Double, ByVal irq7 As Double, ByVal irpf1 As Double, ByVal irpf2 As Double, ByVal irpf3 As Double, ByVal irpf4 As Double, ByVal irpf5 As Double, ByVal irpf6 As Double, ByVal irpf7 As Double, ByVal asunto As String, ByVal personacontacto As String, ByVal feccomienzo As Date, ByVal fecfinalizacion As Date, ByVal estado As Integer, ByVal fectope As Date, ByVal idusuario As Integer, Optional ByVal idproveedor As Integer = 0, Optional ByVal idserviciocontratado As Integer = 0, Optional ByVal idportes As Integer = 0, Optional ByVal idcde As Integer = 0, Optional ByVal idreembolso As Integer = 0, Optional ByVal copia As Boolean = False, Optional ByVal fechacopia As Date = #1/1/2000#) As Integer

        ' All header fields go to the database in one stored-procedure call, and the procedure's
        ' own result code is returned. No argument is checked here, so the range rules of each SQL
        ' type apply directly to what the caller passes.
        Dim conn As New SqlClient.SqlConnection(CadenaConexion)
        ' Declared without a value and assigned twice further down: first to the input
        ' @fechacopia, then to the return parameter. Only the second of those objects has
        ' ReturnValue direction.
        Dim paramReturn As SqlClient.SqlParameter
        ' Stays 0 until the result is read after the call. If execution or that read throws, the
        ' exception leaves through Finally and this value is never returned, so a returned 0
        ' always comes from the procedure itself.
        Dim retval As Integer
        Try
            ' The connection was created just above and starts Closed, so this test always passes
            ' and Open runs on every call. Each call therefore works on a connection of its own.
            If conn.State <> ConnectionState.Open Then
                ' Opening before any parameter is built means a failed connection stops the method
                ' before the command exists, so on that path there is no command to dispose.
                conn.Open()
            End If
        Catch exc As SqlClient.SqlException
            ' Only SqlException is caught here, shown and rethrown; any other exception from Open
            ' reaches the caller.
            MessageBox.Show(exc.Message)
            ' A bare Throw rethrows the same SqlException with its original stack trace. The
            ' caller receives it after the user has already seen the message, and nothing below
            ' runs.
            Throw

        End Try

        ' Created outside the Try at the end of the method; the Finally there disposes it whether
        ' execution succeeds or fails.
        Dim cmd1 As New SqlClient.SqlCommand

        ' Inside this With block a leading dot means cmd1, both for the setup and for the execute
        ' and read at the end.
        With cmd1
            ' Assigning the connection does not open it. ExecuteNonQuery relies on the Open done
            ' above and would throw InvalidOperationException on a closed connection.
            .Connection = conn
            ' A stored-procedure call binds each parameter by its name. Every "@..." name below
            ' must match the procedure exactly, but the order they are added in does not matter.
            .CommandText = "dbo.gestion_ActualizaAlbaranVentasC"
            ' In this mode CommandText holds only the procedure name, not SQL text, and the
            ' ReturnValue parameter added at the end is filled from the procedure's RETURN
            ' statement.
            .CommandType = CommandType.StoredProcedure

            ' An Integer maps straight to SQL int, so the Int parameters need no conversion and
            ' raise no range issue.
            Dim paramejer As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
            paramejer.Value = Ejercicio
            .Parameters.Add(paramejer)
            ' The argument is called Centro but the SQL parameter is @Idcentro. The string on this
            ' line is what binds, so a rename must follow the procedure's name, not the
            ' argument's.
            Dim paramcentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
            paramcentro.Value = Centro
            .Parameters.Add(paramcentro)
            ' Char parameters have no Size set, so the length is taken from each string. A Nothing
            ' string is not sent as SQL NULL; SqlClient treats it as an unsupplied parameter, so
            ' the procedure must then have a default for it.
            Dim paramserie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
            paramserie.Value = Serie
            .Parameters.Add(paramserie)
            ' Integer values go into Decimal parameters with no precision or scale set. SqlClient
            ' derives both from the value, and a whole number converts exactly.
            Dim paramnumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
            paramnumero.Value = Numero
            .Parameters.Add(paramnumero)


            ' The ticket, offer, order and invoice references each arrive as a pair: a Char series
            ' plus a Decimal number. Each pair is built the same way as the document's own @Serie
            ' and @Numero above.
            Dim paramserieticke As New SqlClient.SqlParameter("@Serieticke", SqlDbType.Char)

            paramserieticke.Value = Serieticke
            .Parameters.Add(paramserieticke)
            Dim paramnumeroticke As New SqlClient.SqlParameter("@Numeroticke", SqlDbType.Decimal)

            paramnumeroticke.Value = Numeroticke
            .Parameters.Add(paramnumeroticke)
            Dim paramserieoferta As New SqlClient.SqlParameter("@Serieoferta", SqlDbType.Char)

            paramserieoferta.Value = Serieoferta
            .Parameters.Add(paramserieoferta)
            Dim paramnumerooferta As New SqlClient.SqlParameter("@Numerooferta", SqlDbType.Decimal)

            paramnumerooferta.Value = NumeroOferta
            .Parameters.Add(paramnumerooferta)
            Dim paramseriepedido As New SqlClient.SqlParameter("@Seriepedido", SqlDbType.Char)

            paramseriepedido.Value = Seriepedido
            .Parameters.Add(paramseriepedido)
            Dim paramnumeropedido As New SqlClient.SqlParameter("@Numeropedido", SqlDbType.Decimal)

            paramnumeropedido.Value = NumeroPedido
            .Parameters.Add(paramnumeropedido)
            Dim paramseriefactura As New SqlClient.SqlParameter("@Seriefactura", SqlDbType.Char)
            paramseriefactura.Value = Seriefactura
            .Parameters.Add(paramseriefactura)
            Dim paramnumerofactura As New SqlClient.SqlParameter("@Numerofactura", SqlDbType.Decimal)
            paramnumerofactura.Value = Numerofactura
            .Parameters.Add(paramnumerofactura)
            ' idcliente is sent as Decimal, unlike the Int ids such as Idfpago or Idagente1. The
            ' Integer widens exactly, so a value such as 12345 arrives as 12345.
            Dim paramidcliente As New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
            paramidcliente.Value = idcliente
            .Parameters.Add(paramidcliente)

            ' Float is SQL's 8-byte floating type, the same width as Double. Dto, Dtopp, the two
            ' commissions, Kilos and Reqfinanciero therefore reach the procedure without the
            ' four-decimal cut that Money applies.
            Dim paramdto As New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
            paramdto.Value = Dto
            .Parameters.Add(paramdto)
            Dim paramdtopp As New SqlClient.SqlParameter("@Dtopp", SqlDbType.Float)
            paramdtopp.Value = Dtopp
            .Parameters.Add(paramdtopp)
            Dim paramfpago As New SqlClient.SqlParameter("@Idfpago", SqlDbType.Int)
            paramfpago.Value = Idfpago
            .Parameters.Add(paramfpago)
            ' SQL datetime accepts only dates from 1753-01-01 onwards. A Date left at its default
            ' (0001-01-01), here or in any later DateTime parameter, makes the call fail before
            ' the procedure runs.
            Dim paramfecha As New SqlClient.SqlParameter("@Fecha", SqlDbType.DateTime)
            paramfecha.Value = Fecha
            .Parameters.Add(paramfecha)
            ' Money keeps four decimal places, so any finer fraction of the Double is lost when
            ' the value reaches the database.
            Dim paramentregado As New SqlClient.SqlParameter("@Entregado", SqlDbType.Money)
            paramentregado.Value = Entregado
            .Parameters.Add(paramentregado)
            ' NVarChar keeps Unicode text. With no Size set, the length comes from the string, so
            ' a long remark is not cut on the client side.
            Dim paramobservaciones As New SqlClient.SqlParameter("@Observaciones", SqlDbType.NVarChar)
            paramobservaciones.Value = Observaciones
            .Parameters.Add(paramobservaciones)
            ' Facturado, Contabilizado and Pagado are each passed as given. Nothing here checks
            ' that the three flags agree with each other.
            Dim paramfacturado As New SqlClient.SqlParameter("@Facturado", SqlDbType.Bit)
            paramfacturado.Value = Facturado
            .Parameters.Add(paramfacturado)
            Dim paramcontabilizado As New SqlClient.SqlParameter("@Contabilizado", SqlDbType.Bit)
            paramcontabilizado.Value = Contabilizado
            .Parameters.Add(paramcontabilizado)
            Dim parampagado As New SqlClient.SqlParameter("@Pagado", SqlDbType.Bit)
            parampagado.Value = pagado
            .Parameters.Add(parampagado)
            ' Naturaleza is NVarChar, while the two account ids below go as Char, a non-Unicode
            ' type. Characters outside the server's code page may not survive unchanged in those
            ' Char values.
            Dim paramnaturaleza As New SqlClient.SqlParameter("@Naturaleza", SqlDbType.NVarChar)
            paramnaturaleza.Value = Naturaleza
            .Parameters.Add(paramnaturaleza)
            Dim paramidcuenta As New SqlClient.SqlParameter("@Idcuenta", SqlDbType.Char)
            paramidcuenta.Value = Idcuenta
            .Parameters.Add(paramidcuenta)
            Dim paramidcuentaabono As New SqlClient.SqlParameter("@Idcuentaabono", SqlDbType.Char)
            paramidcuentaabono.Value = Idcuentaabono
            .Parameters.Add(paramidcuentaabono)
            ' This single Integer @Iva is a separate parameter from the seven Money amounts @iva1
            ' to @iva7 sent later. Neither is derived from the other in this method.
            Dim paramIva As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
            paramIva.Value = Iva
            .Parameters.Add(paramIva)
            ' Bultos is an Integer sent as Decimal, the same widening as @Numero, so every Integer
            ' count converts exactly.
            Dim parambultos As New SqlClient.SqlParameter("@Bultos", SqlDbType.Decimal)
            parambultos.Value = Bultos
            .Parameters.Add(parambultos)
            ' Agent 1 goes with Comision1 here and with liqcomision1 further down, and agent 2
            ' likewise with its own pair. Only the digit in each name links the three values.
            Dim paramagente1 As New SqlClient.SqlParameter("@Idagente1", SqlDbType.Int)
            paramagente1.Value = Idagente1
            .Parameters.Add(paramagente1)
            Dim paramcomision1 As New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
            paramcomision1.Value = Comision1
            .Parameters.Add(paramcomision1)
            Dim paramagente2 As New SqlClient.SqlParameter("@Idagente2", SqlDbType.Int)
            paramagente2.Value = Idagente2
            .Parameters.Add(paramagente2)
            Dim paramcomision2 As New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
            paramcomision2.Value = Comision2
            .Parameters.Add(paramcomision2)
            ' The currency id is sent as given. No amount in this method is converted or scaled by
            ' it.
            Dim paramidmoneda As New SqlClient.SqlParameter("@idmoneda", SqlDbType.Int)
            paramidmoneda.Value = Idmoneda
            .Parameters.Add(paramidmoneda)
            Dim paramKilos As New SqlClient.SqlParameter("@Kilos", SqlDbType.Float)
            paramKilos.Value = Kilos
            .Parameters.Add(paramKilos)
            ' Completo, Aceptado and Pverde follow the same Bit rule as the other flags: True is
            ' sent as 1 and False as 0.
            Dim paramsCompleto As New SqlClient.SqlParameter("@Completo", SqlDbType.Bit)
            paramsCompleto.Value = Completo
            .Parameters.Add(paramsCompleto)
            Dim parambzona As New SqlClient.SqlParameter("@Idzona", SqlDbType.Int)

            parambzona.Value = idzona
            .Parameters.Add(parambzona)
            Dim paramrepartidor As New SqlClient.SqlParameter("@Idrepartidor", SqlDbType.Int)
            paramrepartidor.Value = Idrepartidor
            .Parameters.Add(paramrepartidor)
            Dim paramAceptado As New SqlClient.SqlParameter("@Aceptado", SqlDbType.Bit)
            paramAceptado.Value = Aceptado
            .Parameters.Add(paramAceptado)
            ' Portes and Suplidos are Money like Entregado. Money also has a fixed range of about
            ' plus or minus 922 trillion, and a Double beyond it fails on conversion instead of
            ' being stored. At the small end, 0.00004 comes through as 0.
            Dim paramportes As New SqlClient.SqlParameter("@Portes", SqlDbType.Money)
            paramportes.Value = Portes
            .Parameters.Add(paramportes)
            Dim paramsuplidos As New SqlClient.SqlParameter("@Suplidos", SqlDbType.Money)
            paramsuplidos.Value = Suplidos
            .Parameters.Add(paramsuplidos)
            Dim parampverde As New SqlClient.SqlParameter("@Pverde", SqlDbType.Bit)
            parampverde.Value = Pverde
            .Parameters.Add(parampverde)
            ' Reqfinanciero goes as Float, not as Money like the two amounts just above, so its
            ' fractional digits beyond four places are kept.
            Dim paramreqfinanciero As New SqlClient.SqlParameter("@Reqfinanciero", SqlDbType.Float)
            paramreqfinanciero.Value = Reqfinanciero
            .Parameters.Add(paramreqfinanciero)


            ' SQL datetime stores the time in steps of about 1/300 of a second, so 10:00:00.001 is
            ' stored as 10:00:00.000. Only times down to the second are certain to arrive exactly.
            Dim paramfecsalida As New SqlClient.SqlParameter("@Fecsalida", SqlDbType.DateTime)
            paramfecsalida.Value = Fecsalida
            .Parameters.Add(paramfecsalida)
            Dim paramidtipoportes As New SqlClient.SqlParameter("@Idtipoportes", SqlDbType.Int)
            paramidtipoportes.Value = Idtipoportes
            .Parameters.Add(paramidtipoportes)
            Dim paramidtransporte As New SqlClient.SqlParameter("@Idtransporte", SqlDbType.Int)
            paramidtransporte.Value = Idtransporte
            .Parameters.Add(paramidtransporte)
            ' The expedition and tracking codes go as Char: non-Unicode like the series fields,
            ' with the length of each taken from its string.
            Dim paramexpedicion As New SqlClient.SqlParameter("@expedicion", SqlDbType.Char)
            paramexpedicion.Value = Expedicion
            .Parameters.Add(paramexpedicion)
            Dim paramtracking As New SqlClient.SqlParameter("@tracking", SqlDbType.Char)
            paramtracking.Value = tracking
            .Parameters.Add(paramtracking)
            ' Like every date here, fecprevistasalida is sent even when unused, so it must hold a
            ' value inside the SQL datetime range.
            Dim paramfecprevistasalida As New SqlClient.SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
            paramfecprevistasalida.Value = fecprevistasalida
            .Parameters.Add(paramfecprevistasalida)
            Dim paramcodigoespecia As New SqlClient.SqlParameter("@idcodigoespecia", SqlDbType.Int)
            paramcodigoespecia.Value = idcodigoespecia
            .Parameters.Add(paramcodigoespecia)

            Dim paramfecprevisto As New SqlClient.SqlParameter("@fecprevisto", SqlDbType.DateTime)
            paramfecprevisto.Value = fecprevisto
            .Parameters.Add(paramfecprevisto)

            ' caja is passed as a plain Int with no lookup or check in this method.
            Dim paramcaja As New SqlClient.SqlParameter("@caja", SqlDbType.Int)
            paramcaja.Value = caja
            .Parameters.Add(paramcaja)

            Dim paramfeccontable As New SqlClient.SqlParameter("@feccontable", SqlDbType.DateTime)
            paramfeccontable.Value = feccontable
            .Parameters.Add(paramfeccontable)

            ' idincidencias, like the other ids sent as Int, is not checked against any table
            ' here; any reference rule is left to the procedure.
            Dim paramincidencias As New SqlClient.SqlParameter("@idincidencias", SqlDbType.Int)
            paramincidencias.Value = idincidencias
            .Parameters.Add(paramincidencias)

            Dim paramfecservicio As New SqlClient.SqlParameter("@fecservicio", SqlDbType.DateTime)
            paramfecservicio.Value = fecservicio
            .Parameters.Add(paramfecservicio)

            Dim paramfecvisita As New SqlClient.SqlParameter("@fecvisita", SqlDbType.DateTime)
            paramfecvisita.Value = fecvisita
            .Parameters.Add(paramfecvisita)

            ' The two settlement flags are sent independently of the agent ids. A flag can be True
            ' even when its agent id is 0.
            Dim paramliqcomision1 As New SqlClient.SqlParameter("@liqcomision1", SqlDbType.Bit)
            paramliqcomision1.Value = liqcomision1
            .Parameters.Add(paramliqcomision1)

            Dim paramliqcomision2 As New SqlClient.SqlParameter("@liqcomision2", SqlDbType.Bit)
            paramliqcomision2.Value = liqcomision2
            .Parameters.Add(paramliqcomision2)

            ' idtecnico and fecreparacion travel together only by position in this list. Nothing
            ' here requires the date to be set when a technician is given.
            Dim paramtecnico As New SqlClient.SqlParameter("@idtecnico", SqlDbType.Int)
            paramtecnico.Value = idtecnico
            .Parameters.Add(paramtecnico)

            Dim paramfecreparacion As New SqlClient.SqlParameter("@fecreparacion", SqlDbType.DateTime)
            paramfecreparacion.Value = fecreparacion
            .Parameters.Add(paramfecreparacion)

            ' The bi, iva, irq and irpf groups have seven slots each. Slot n of each group goes to
            ' the parameter with the same number, so callers must keep the slots aligned.
            Dim parambi1 As New SqlClient.SqlParameter("@bi1", SqlDbType.Money)
            parambi1.Value = bi1
            .Parameters.Add(parambi1)

            Dim parambi2 As New SqlClient.SqlParameter("@bi2", SqlDbType.Money)
            parambi2.Value = bi2
            .Parameters.Add(parambi2)

            Dim parambi3 As New SqlClient.SqlParameter("@bi3", SqlDbType.Money)
            parambi3.Value = bi3
            .Parameters.Add(parambi3)

            Dim parambi4 As New SqlClient.SqlParameter("@bi4", SqlDbType.Money)
            parambi4.Value = bi4
            .Parameters.Add(parambi4)

            Dim parambi5 As New SqlClient.SqlParameter("@bi5", SqlDbType.Money)
            parambi5.Value = bi5
            .Parameters.Add(parambi5)

            Dim parambi6 As New SqlClient.SqlParameter("@bi6", SqlDbType.Money)
            parambi6.Value = bi6
            .Parameters.Add(parambi6)

            Dim parambi7 As New SqlClient.SqlParameter("@bi7", SqlDbType.Money)
            parambi7.Value = bi7
            .Parameters.Add(parambi7)

            ' The amounts are sent exactly as passed. This method computes no totals and does not
            ' check that an iva amount matches its bi base; any such rule belongs to the caller or
            ' the procedure.
            Dim paramiva1 As New SqlClient.SqlParameter("@iva1", SqlDbType.Money)
            paramiva1.Value = iva1
            .Parameters.Add(paramiva1)

            Dim paramiva2 As New SqlClient.SqlParameter("@iva2", SqlDbType.Money)
            paramiva2.Value = iva2
            .Parameters.Add(paramiva2)

            Dim paramiva3 As New SqlClient.SqlParameter("@iva3", SqlDbType.Money)
            paramiva3.Value = iva3
            .Parameters.Add(paramiva3)

            Dim paramiva4 As New SqlClient.SqlParameter("@iva4", SqlDbType.Money)
            paramiva4.Value = iva4
            .Parameters.Add(paramiva4)

            Dim paramiva5 As New SqlClient.SqlParameter("@iva5", SqlDbType.Money)
            paramiva5.Value = iva5
            .Parameters.Add(paramiva5)

            Dim paramiva6 As New SqlClient.SqlParameter("@iva6", SqlDbType.Money)
            paramiva6.Value = iva6
            .Parameters.Add(paramiva6)

            Dim paramiva7 As New SqlClient.SqlParameter("@iva7", SqlDbType.Money)
            paramiva7.Value = iva7
            .Parameters.Add(paramiva7)

            Dim paramirq1 As New SqlClient.SqlParameter("@irq1", SqlDbType.Money)
            paramirq1.Value = irq1
            .Parameters.Add(paramirq1)

            Dim paramirq2 As New SqlClient.SqlParameter("@irq2", SqlDbType.Money)
            paramirq2.Value = irq2
            .Parameters.Add(paramirq2)

            Dim paramirq3 As New SqlClient.SqlParameter("@irq3", SqlDbType.Money)
            paramirq3.Value = irq3
            .Parameters.Add(paramirq3)

            Dim paramirq4 As New SqlClient.SqlParameter("@irq4", SqlDbType.Money)
            paramirq4.Value = irq4
            .Parameters.Add(paramirq4)

            Dim paramirq5 As New SqlClient.SqlParameter("@irq5", SqlDbType.Money)
            paramirq5.Value = irq5
            .Parameters.Add(paramirq5)

            Dim paramirq6 As New SqlClient.SqlParameter("@irq6", SqlDbType.Money)
            paramirq6.Value = irq6
            .Parameters.Add(paramirq6)

            Dim paramirq7 As New SqlClient.SqlParameter("@irq7", SqlDbType.Money)
            paramirq7.Value = irq7
            .Parameters.Add(paramirq7)

            Dim paramirpf1 As New SqlClient.SqlParameter("@irpf1", SqlDbType.Money)
            paramirpf1.Value = irpf1
            .Parameters.Add(paramirpf1)

            Dim paramirpf2 As New SqlClient.SqlParameter("@irpf2", SqlDbType.Money)
            paramirpf2.Value = irpf2
            .Parameters.Add(paramirpf2)

            Dim paramirpf3 As New SqlClient.SqlParameter("@irpf3", SqlDbType.Money)
            paramirpf3.Value = irpf3
            .Parameters.Add(paramirpf3)

            Dim paramirpf4 As New SqlClient.SqlParameter("@irpf4", SqlDbType.Money)
            paramirpf4.Value = irpf4
            .Parameters.Add(paramirpf4)

            Dim paramirpf5 As New SqlClient.SqlParameter("@irpf5", SqlDbType.Money)
            paramirpf5.Value = irpf5
            .Parameters.Add(paramirpf5)

            Dim paramirpf6 As New SqlClient.SqlParameter("@irpf6", SqlDbType.Money)
            paramirpf6.Value = irpf6
            .Parameters.Add(paramirpf6)

            Dim paramirpf7 As New SqlClient.SqlParameter("@irpf7", SqlDbType.Money)
            paramirpf7.Value = irpf7
            .Parameters.Add(paramirpf7)

            ' The subject and contact person go as NVarChar, so accented or non-Latin text is kept
            ' as typed.
            Dim paramasunto As New SqlClient.SqlParameter("@asunto", SqlDbType.NVarChar)
            paramasunto.Value = asunto
            .Parameters.Add(paramasunto)

            Dim parampersonacontacto As New SqlClient.SqlParameter("@personacontacto", SqlDbType.NVarChar)
            parampersonacontacto.Value = personacontacto
            .Parameters.Add(parampersonacontacto)

            ' The start and end dates are sent independently. Nothing here checks that feccomienzo
            ' comes before fecfinalizacion.
            Dim paramfeccomienzo As New SqlClient.SqlParameter("@feccomienzo", SqlDbType.DateTime)
            paramfeccomienzo.Value = feccomienzo
            .Parameters.Add(paramfeccomienzo)

            Dim paramfecfinalizacion As New SqlClient.SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
            paramfecfinalizacion.Value = fecfinalizacion
            .Parameters.Add(paramfecfinalizacion)

            ' estado is passed as an Int unchanged. No state transition is checked in this method.
            Dim paramestado As New SqlClient.SqlParameter("@estado", SqlDbType.Int)
            paramestado.Value = estado
            .Parameters.Add(paramestado)

            Dim paramfectope As New SqlClient.SqlParameter("@fectope", SqlDbType.DateTime)
            paramfectope.Value = fectope
            .Parameters.Add(paramfectope)

            ' idusuario is the last required argument; every argument after it may be omitted by
            ' callers.
            Dim paramidusuario As New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
            paramidusuario.Value = idusuario
            .Parameters.Add(paramidusuario)

            ' The optional ids default to 0, which is sent as the value 0 and not as NULL.
            Dim paramidproveedor As New SqlClient.SqlParameter("@idproveedor", SqlDbType.Decimal)
            paramidproveedor.Value = idproveedor
            .Parameters.Add(paramidproveedor)

            ' This id and the ones after it go as Int, while idproveedor above goes as Decimal. An
            ' omitted one still reaches the procedure as 0.
            Dim paramidserviciocontratado As New SqlClient.SqlParameter("@idserviciocontratado", SqlDbType.Int)
            paramidserviciocontratado.Value = idserviciocontratado
            .Parameters.Add(paramidserviciocontratado)

            Dim paramidportes As New SqlClient.SqlParameter("@idportes", SqlDbType.Int)
            paramidportes.Value = idportes
            .Parameters.Add(paramidportes)

            Dim paramidcde As New SqlClient.SqlParameter("@idcde", SqlDbType.Int)
            paramidcde.Value = idcde
            .Parameters.Add(paramidcde)

            Dim paramidreembolso As New SqlClient.SqlParameter("@idreembolso", SqlDbType.Int)
            paramidreembolso.Value = idreembolso
            .Parameters.Add(paramidreembolso)

            ' @fechacopia is always sent. When copia is False it still carries its default of
            ' 2000-01-01, which is inside the SQL datetime range.
            Dim paramcopia As New SqlClient.SqlParameter("@copia", SqlDbType.Bit)
            ' copia is always sent, as 0 when omitted, so the procedure's own default for @copia
            ' never applies.
            paramcopia.Value = copia
            .Parameters.Add(paramcopia)
            ' paramReturn is borrowed here for the input @fechacopia and then pointed at the
            ' return parameter. Both stay in the collection and the later read goes by name, so
            ' reusing the variable does not change what is sent.
            paramReturn = New SqlClient.SqlParameter("@fechacopia", SqlDbType.DateTime)
            paramReturn.Value = fechacopia
            .Parameters.Add(paramReturn)


            ' A ReturnValue parameter receives the integer from the procedure's RETURN statement.
            ' Its name matters only for the lookup after the call.
            paramReturn = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            ' Without this direction the parameter would be sent as an input and the procedure's
            ' RETURN value would never reach it.
            paramReturn.Direction = ParameterDirection.ReturnValue
            .Parameters.Add(paramReturn)

            ' This call needs the connection opened at the start of the method. The return
            ' parameter is only filled once this call completes.
            Try
                ' The row count that ExecuteNonQuery returns is discarded; the method's result is
                ' the RETURN value read next. An error raised by the procedure escapes here as a
                ' SqlException with no message box, unlike a failure to open.
                .ExecuteNonQuery()

                ' The result code is looked up by the name "@RETURN_VALUE", not through paramReturn.
                ' CShort narrows it to a Short before it widens back to Integer, so a code outside
                ' -32768 to 32767 throws OverflowException.
                retval = CShort(.Parameters("@RETURN_VALUE").Value)
            Finally
                ' Runs on success and on failure. The command is disposed before the connection is
                ' closed, and neither is used after this point.
                cmd1.Dispose()
                ' Close releases the connection; with pooling enabled in the connection string it goes
                ' back to the pool.
                conn.Close()
            End Try
        End With

        ' Reached only when both the execute and the read succeeded, so the value is always the
        ' procedure's RETURN code after passing through Short.
        Return retval
    End Function

#End Region

End Class
End Namespace
