' Sends one contract's complete set of fields to the stored procedure
' dbo.gestion_ActualizaContrato and returns the integer that the procedure gives back.
' ActualizaContrato opens its own SqlConnection from the caller's string and builds a
' stored-procedure SqlCommand. It adds one named input parameter for every argument, plus a
' return-value parameter, then executes the command and reads the return value. Finally it
' disposes the command and closes the connection. No state is kept between calls, because each
' call creates, opens and closes its own connection and command.
Imports Zalrera.Comun.Funciones
Imports Zalrera.Entidades
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Modifica

''' <summary>
''' Every contract column arrives as a separate positional argument, so callers must pass them in
''' exactly this order. Two swapped arguments of the same type, such as two Integer ids or two Date
''' values, still compile and are sent under the wrong procedure parameter. Integer, Double, Boolean
''' and Date arguments cannot hold SQL NULL: a caller passing Nothing for them sends 0, False or the
''' default Date. Only the String arguments can be Nothing.
''' </summary>
Public Function ActualizaContrato(ByVal CadenaConexion As String, ByVal Registro As Integer, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal ejeralbaran As Integer, ByVal centroalbaran As Integer, ByVal Seriealbaran As String, ByVal Numeroalbaran As Integer, ByVal ejerfactura As Integer, ByVal centrofactura As Integer, ByVal Seriefactura As String, ByVal Numerofactura As Integer, ByVal idcliente As Integer, ByVal Dto As Double, ByVal Dtopp As Double, ByVal Idfpago As Integer, ByVal Fecha As Date, ByVal Entregado As Double, ByVal Observaciones As String, ByVal Facturado As Boolean, ByVal Contabilizado As Boolean, ByVal pagado As Boolean, ByVal Naturaleza As String, ByVal Idcuenta As String, ByVal Idcuentaabono As String, ByVal Iva As Integer, ByVal Bultos As Integer, ByVal Idagente1 As Integer, ByVal Comision1 As Double, ByVal Idagente2 As Integer, ByVal Comision2 As Double, ByVal Idmoneda As Integer, ByVal Kilos As Double, ByVal Completo As Boolean, ByVal idzona As Integer, ByVal Idrepartidor As Integer, ByVal Aceptado As Boolean, ByVal Portes As Double, ByVal Suplidos As Double, ByVal Pverde As Boolean, ByVal Reqfinanciero As Double, ByVal Fecsalida As Date, ByVal Idtipoportes As Integer, ByVal Idtransporte As Integer, ByVal Expedicion As String, ByVal tracking As String, ByVal fecprevistasalida As Date, ByVal idcodigoespecia As Integer, ByVal fecprevisto As Date, ByVal caja As Integer, ByVal feccontable As Date, ByVal idincidencias As Integer, ByVal fecservicio As Date, ByVal fecvisita As Date, ByVal liqcomision1 As Boolean, ByVal liqcomision2 As Boolean, ByVal idtecnico As Integer, ByVal fecreparacion As Date, ByVal bi1 As Double, ByVal bi2 As Double, ByVal bi3 As Double, ByVal bi4 As Double, ByVal bi5 As Double, ByVal bi6 As Double, ByVal bi7 As Double, ByVal iva1 As Double, ByVal iva2 As Double, ByVal iva3 As Double, ByVal iva4 As Double, ByVal iva5 As Double, ByVal iva6 As Double, ByVal iva7 As Double, ByVal irq1 As Double, ByVal irq2 As Double, ByVal irq3 As Double, ByVal irq4 As Double, ByVal irq5 As Double, ByVal irq6 As Double, ByVal irq7 As Double, ByVal irpf1 As Double, ByVal irpf2 As Double, ByVal irpf3 As Double, ByVal irpf4 As Double, ByVal irpf5 As Double, ByVal irpf6 As Double, ByVal irpf7 As Double, ByVal asunto As String, ByVal personacontacto As String, ByVal feccomienzo As Date, ByVal fecfinalizacion As Date, ByVal estado As Integer, ByVal fectope As Date, ByVal idusuario As Integer, ByVal idproveedor As Integer, ByVal idserviciocontratado As Integer, ByVal idportes As Integer, ByVal idcde As Integer, ByVal idreembolso As Integer, ByVal copia As Boolean, ByVal fechacopia As Date, ByVal mesesduracion As Integer, ByVal renovacionautomatica As Boolean, ByVal periocidad As Integer, ByVal modofacturacion As Integer, ByVal ipc As Double, ByVal fecultimoipc As Date) As Integer

        ' This method creates the connection and closes it before returning, also when the command
        ' fails. The connection string is used exactly as the caller passes it.
        Dim miconexion As New SqlConnection(CadenaConexion)
        ' A connection created on the line above starts Closed, so the State test is true here and
        ' Open runs on every call. Only SqlException is caught, so any other exception from Open
        ' propagates without the message box.
        Try
            If miconexion.State <> ConnectionState.Open Then miconexion.Open()
        Catch ex As SqlException
            ' A SqlException from Open is shown to the user in a message box and then rethrown.
            MessageBox.Show(ex.Message)
            ' Throw with no operand rethrows the same exception with its original stack trace.
            ' Callers still receive the SqlException after the message box closes, and nothing
            ' below runs.
            Throw
        End Try

        ' The command is created only after the connection has opened, so a failed Open never
        ' leaves a command behind to dispose.
        Dim micomando As New SqlCommand

        micomando.Connection = miconexion

        ' With CommandType.StoredProcedure the text must be only the procedure name. SqlClient
        ' sends the parameters by name, so the order in which they are added below need not match
        ' the procedure's declaration. Every name string, however, must match one of the
        ' procedure's parameters.
        micomando.CommandText = "dbo.gestion_ActualizaContrato"
        micomando.CommandType = CommandType.StoredProcedure

        ' Each block below follows the same three steps: create a named, typed parameter, copy one
        ' argument into Value, and add it to the collection. Direction defaults to Input, so only
        ' the return-value parameter at the end sets a Direction.
        Dim SqlparamRegistro As New SqlParameter("@Registro", SqlDbType.Int)
        SqlparamRegistro.Value = Registro
        micomando.Parameters.Add(SqlparamRegistro)

        Dim SqlparamEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
        SqlparamEjercicio.Value = Ejercicio
        micomando.Parameters.Add(SqlparamEjercicio)

        ' The argument Centro is sent under the name @Idcentro. What must match the procedure is
        ' the string name, not the VB argument name.
        Dim SqlparamCentro As New SqlParameter("@Idcentro", SqlDbType.Int)
        SqlparamCentro.Value = Centro
        micomando.Parameters.Add(SqlparamCentro)

        ' No Size is set for this Char parameter, so SqlClient takes the length from the string
        ' assigned to Value. A String argument of Nothing leaves Value null, and SqlClient treats
        ' that as a parameter not supplied rather than as DBNull. The procedure then uses its own
        ' default, or raises an error if it has none.
        Dim SqlparamSerie As New SqlParameter("@Serie", SqlDbType.Char)
        SqlparamSerie.Value = Serie
        micomando.Parameters.Add(SqlparamSerie)

        ' The Integer Numero is sent as decimal with no Precision or Scale given, so a value such
        ' as 1234 arrives as the whole number 1234 in a decimal parameter.
        Dim SqlparamNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
        SqlparamNumero.Value = Numero
        micomando.Parameters.Add(SqlparamNumero)

        Dim SqlparamEjeralbaran As New SqlParameter("@ejeralbaran", SqlDbType.Int)
        SqlparamEjeralbaran.Value = ejeralbaran
        micomando.Parameters.Add(SqlparamEjeralbaran)

        Dim SqlparamCentroalbaran As New SqlParameter("@centroalbaran", SqlDbType.Int)
        SqlparamCentroalbaran.Value = centroalbaran
        micomando.Parameters.Add(SqlparamCentroalbaran)

        Dim SqlparamSeriealbaran As New SqlParameter("@seriealbaran", SqlDbType.Char)
        SqlparamSeriealbaran.Value = Seriealbaran
        micomando.Parameters.Add(SqlparamSeriealbaran)

        ' Unlike @Numero and @Numerofactura, which are decimal, @numeroalbaran is typed Int. The
        ' three document numbers therefore travel with two different SQL types.
        Dim SqlparamNumeroalbaran As New SqlParameter("@numeroalbaran", SqlDbType.Int)
        SqlparamNumeroalbaran.Value = Numeroalbaran
        micomando.Parameters.Add(SqlparamNumeroalbaran)

        Dim SqlparamEjerfactura As New SqlParameter("@ejerfactura", SqlDbType.Int)
        SqlparamEjerfactura.Value = ejerfactura
        micomando.Parameters.Add(SqlparamEjerfactura)

        Dim SqlparamCentrofactura As New SqlParameter("@centrofactura", SqlDbType.Int)
        SqlparamCentrofactura.Value = centrofactura
        micomando.Parameters.Add(SqlparamCentrofactura)

        Dim SqlparamSeriefactura As New SqlParameter("@Seriefactura", SqlDbType.Char)
        SqlparamSeriefactura.Value = Seriefactura
        micomando.Parameters.Add(SqlparamSeriefactura)

        Dim SqlparamNumerofactura As New SqlParameter("@Numerofactura", SqlDbType.Decimal)
        SqlparamNumerofactura.Value = Numerofactura
        micomando.Parameters.Add(SqlparamNumerofactura)

        ' idcliente is an Integer in VB but decimal on the wire. Because the source is Integer,
        ' the value is always whole.
        Dim SqlparamIdcliente As New SqlParameter("@Idcliente", SqlDbType.Decimal)
        SqlparamIdcliente.Value = idcliente
        micomando.Parameters.Add(SqlparamIdcliente)

        ' Float maps exactly to a VB Double, so a discount such as 2.5 arrives unchanged. The
        ' Money parameters, by contrast, keep only four decimals.
        Dim SqlparamDto As New SqlParameter("@Dto", SqlDbType.Float)
        SqlparamDto.Value = Dto
        micomando.Parameters.Add(SqlparamDto)

        Dim SqlparamDtopp As New SqlParameter("@Dtopp", SqlDbType.Float)
        SqlparamDtopp.Value = Dtopp
        micomando.Parameters.Add(SqlparamDtopp)

        Dim SqlparamIdfpago As New SqlParameter("@Idfpago", SqlDbType.Int)
        SqlparamIdfpago.Value = Idfpago
        micomando.Parameters.Add(SqlparamIdfpago)

        ' SqlDbType.DateTime accepts only dates from 1753-01-01 onward. A Date argument left at
        ' its VB default of 0001-01-01 cannot be converted, and ExecuteNonQuery throws. The same
        ' range applies to every DateTime parameter in this method.
        Dim SqlparamFecha As New SqlParameter("@Fecha", SqlDbType.DateTime)
        SqlparamFecha.Value = Fecha
        micomando.Parameters.Add(SqlparamFecha)

        ' Money keeps four decimal places, so a Double such as 10.123456 reaches the procedure
        ' with only four decimals. Portes, Suplidos and the bi, iva, req and irpf amounts below
        ' are sent the same way.
        Dim SqlparamEntregado As New SqlParameter("@Entregado", SqlDbType.Money)
        SqlparamEntregado.Value = Entregado
        micomando.Parameters.Add(SqlparamEntregado)

        ' No Size is given for this NVarChar parameter, so its length follows the string passed
        ' in. Any length limit comes from the procedure's own parameter declaration.
        Dim SqlparamObservaciones As New SqlParameter("@Observaciones", SqlDbType.NVarChar)
        SqlparamObservaciones.Value = Observaciones
        micomando.Parameters.Add(SqlparamObservaciones)

        ' A Boolean is sent as Bit: 1 for True and 0 for False. The same mapping applies to every
        ' Bit parameter below.
        Dim SqlparamFacturado As New SqlParameter("@Facturado", SqlDbType.Bit)
        SqlparamFacturado.Value = Facturado
        micomando.Parameters.Add(SqlparamFacturado)

        Dim SqlparamContabilizado As New SqlParameter("@Contabilizado", SqlDbType.Bit)
        SqlparamContabilizado.Value = Contabilizado
        micomando.Parameters.Add(SqlparamContabilizado)

        Dim SqlparamPagado As New SqlParameter("@Pagado", SqlDbType.Bit)
        SqlparamPagado.Value = pagado
        micomando.Parameters.Add(SqlparamPagado)

        Dim SqlparamNaturaleza As New SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        SqlparamNaturaleza.Value = Naturaleza
        micomando.Parameters.Add(SqlparamNaturaleza)

        ' The account codes are strings sent as non-Unicode Char, not as numbers. A code such as
        ' one with leading zeros arrives character for character, as long as its characters exist
        ' in the server's code page.
        Dim SqlparamIdcuenta As New SqlParameter("@Idcuenta", SqlDbType.Char)
        SqlparamIdcuenta.Value = Idcuenta
        micomando.Parameters.Add(SqlparamIdcuenta)

        Dim SqlparamIdcuentaAbono As New SqlParameter("@Idcuentaabono", SqlDbType.Char)
        SqlparamIdcuentaAbono.Value = Idcuentaabono
        micomando.Parameters.Add(SqlparamIdcuentaAbono)

        ' @Iva is a whole Integer sent as Int. It is separate from the Money amounts @iva1 to
        ' @iva7 further down.
        Dim SqlparamIva As New SqlParameter("@Iva", SqlDbType.Int)
        SqlparamIva.Value = Iva
        micomando.Parameters.Add(SqlparamIva)

        ' Bultos is an Integer sent as decimal, in the same way as @Numero.
        Dim SqlparamBultos As New SqlParameter("@Bultos", SqlDbType.Decimal)
        SqlparamBultos.Value = Bultos
        micomando.Parameters.Add(SqlparamBultos)

        Dim SqlparamIdagente1 As New SqlParameter("@Idagente1", SqlDbType.Int)
        SqlparamIdagente1.Value = Idagente1
        micomando.Parameters.Add(SqlparamIdagente1)

        Dim SqlparamComision1 As New SqlParameter("@Comision1", SqlDbType.Float)
        SqlparamComision1.Value = Comision1
        micomando.Parameters.Add(SqlparamComision1)

        Dim SqlparamIdagente2 As New SqlParameter("@Idagente2", SqlDbType.Int)
        SqlparamIdagente2.Value = Idagente2
        micomando.Parameters.Add(SqlparamIdagente2)

        Dim SqlparamComision2 As New SqlParameter("@Comision2", SqlDbType.Float)
        SqlparamComision2.Value = Comision2
        micomando.Parameters.Add(SqlparamComision2)

        Dim SqlparamIdmoneda As New SqlParameter("@idmoneda", SqlDbType.Int)
        SqlparamIdmoneda.Value = Idmoneda
        micomando.Parameters.Add(SqlparamIdmoneda)

        Dim SqlparamKilos As New SqlParameter("@Kilos", SqlDbType.Float)
        SqlparamKilos.Value = Kilos
        micomando.Parameters.Add(SqlparamKilos)

        Dim SqlparamCompleto As New SqlParameter("@Completo", SqlDbType.Bit)
        SqlparamCompleto.Value = Completo
        micomando.Parameters.Add(SqlparamCompleto)

        Dim SqlparamIdzona As New SqlParameter("@Idzona", SqlDbType.Int)
        SqlparamIdzona.Value = idzona
        micomando.Parameters.Add(SqlparamIdzona)

        Dim SqlparamIdrepartidor As New SqlParameter("@Idrepartidor", SqlDbType.Int)
        SqlparamIdrepartidor.Value = Idrepartidor
        micomando.Parameters.Add(SqlparamIdrepartidor)

        Dim SqlparamAceptado As New SqlParameter("@Aceptado", SqlDbType.Bit)
        SqlparamAceptado.Value = Aceptado
        micomando.Parameters.Add(SqlparamAceptado)

        Dim SqlparamPortes As New SqlParameter("@Portes", SqlDbType.Money)
        SqlparamPortes.Value = Portes
        micomando.Parameters.Add(SqlparamPortes)

        Dim SqlparamSuplidos As New SqlParameter("@Suplidos", SqlDbType.Money)
        SqlparamSuplidos.Value = Suplidos
        micomando.Parameters.Add(SqlparamSuplidos)

        Dim SqlparamPverde As New SqlParameter("@pverde", SqlDbType.Bit)
        SqlparamPverde.Value = Pverde
        micomando.Parameters.Add(SqlparamPverde)

        ' reqfinanciero is a Double sent as Float, so it keeps full precision, unlike the Money
        ' amounts on either side of it.
        Dim SqlparamReqfinanciero As New SqlParameter("@reqfinanciero", SqlDbType.Float)
        SqlparamReqfinanciero.Value = Reqfinanciero
        micomando.Parameters.Add(SqlparamReqfinanciero)

        Dim SqlparamFecsalida As New SqlParameter("@fecsalida", SqlDbType.DateTime)
        SqlparamFecsalida.Value = Fecsalida
        micomando.Parameters.Add(SqlparamFecsalida)

        Dim SqlparamIdtipoportes As New SqlParameter("@Idtipoportes", SqlDbType.Int)
        SqlparamIdtipoportes.Value = Idtipoportes
        micomando.Parameters.Add(SqlparamIdtipoportes)


        Dim SqlparamIdtransporte As New SqlParameter("@Idtransporte", SqlDbType.Int)
        SqlparamIdtransporte.Value = Idtransporte
        micomando.Parameters.Add(SqlparamIdtransporte)

        ' Expedicion and tracking are Char parameters, so their length follows the string passed
        ' in and a Nothing value counts as not supplied.
        Dim SqlparamExpedicion As New SqlParameter("@expedicion", SqlDbType.Char)
        SqlparamExpedicion.Value = Expedicion
        micomando.Parameters.Add(SqlparamExpedicion)

        Dim SqlparamTracking As New SqlParameter("@tracking", SqlDbType.Char)
        SqlparamTracking.Value = tracking
        micomando.Parameters.Add(SqlparamTracking)

        Dim SqlparamFecprevistasalida As New SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        SqlparamFecprevistasalida.Value = fecprevistasalida
        micomando.Parameters.Add(SqlparamFecprevistasalida)


        Dim SqlparamIdcodigoespecia As New SqlParameter("@idcodigoespecia", SqlDbType.Int)
        SqlparamIdcodigoespecia.Value = idcodigoespecia
        micomando.Parameters.Add(SqlparamIdcodigoespecia)

        Dim SqlparamFecprevisto As New SqlParameter("@fecprevisto", SqlDbType.DateTime)
        SqlparamFecprevisto.Value = fecprevisto
        micomando.Parameters.Add(SqlparamFecprevisto)

        Dim SqlparamCaja As New SqlParameter("@caja", SqlDbType.Int)
        SqlparamCaja.Value = caja
        micomando.Parameters.Add(SqlparamCaja)


        ' From here on the blocks have no blank lines between them, but each still follows the
        ' same create, assign and add pattern.
        Dim SqlparamFeccontable As New SqlParameter("@feccontable", SqlDbType.DateTime)
        SqlparamFeccontable.Value = feccontable
        micomando.Parameters.Add(SqlparamFeccontable)
        Dim SqlparamIdincidencias As New SqlParameter("@idincidencias", SqlDbType.Int)
        SqlparamIdincidencias.Value = idincidencias
        micomando.Parameters.Add(SqlparamIdincidencias)
        Dim SqlparamFecservicio As New SqlParameter("@fecservicio", SqlDbType.DateTime)
        SqlparamFecservicio.Value = fecservicio
        micomando.Parameters.Add(SqlparamFecservicio)
        Dim SqlparamFecvisita As New SqlParameter("@fecvisita", SqlDbType.DateTime)
        SqlparamFecvisita.Value = fecvisita
        micomando.Parameters.Add(SqlparamFecvisita)
        Dim SqlparamLiqComision1 As New SqlParameter("@liqcomision1", SqlDbType.Bit)
        SqlparamLiqComision1.Value = liqcomision1
        micomando.Parameters.Add(SqlparamLiqComision1)
        Dim SqlparamLiqComision2 As New SqlParameter("@liqcomision2", SqlDbType.Bit)
        SqlparamLiqComision2.Value = liqcomision2
        micomando.Parameters.Add(SqlparamLiqComision2)
        Dim SqlparamIdtecnico As New SqlParameter("@idtecnico", SqlDbType.Int)
        SqlparamIdtecnico.Value = idtecnico
        micomando.Parameters.Add(SqlparamIdtecnico)
        Dim SqlparamFecreparacion As New SqlParameter("@fecreparacion", SqlDbType.DateTime)
        SqlparamFecreparacion.Value = fecreparacion
        micomando.Parameters.Add(SqlparamFecreparacion)
        ' The bi amounts, then the iva, req and irpf amounts, are added as four runs of seven
        ' Money parameters each. The digit suffix links bi1 to iva1, req1 and irpf1 only by name;
        ' this method computes none of them from another.
        Dim Sqlparambi1 As New SqlParameter("@bi1", SqlDbType.Money)
        Sqlparambi1.Value = bi1
        micomando.Parameters.Add(Sqlparambi1)
        Dim Sqlparambi2 As New SqlParameter("@bi2", SqlDbType.Money)
        Sqlparambi2.Value = bi2
        micomando.Parameters.Add(Sqlparambi2)
        Dim Sqlparambi3 As New SqlParameter("@bi3", SqlDbType.Money)
        Sqlparambi3.Value = bi3
        micomando.Parameters.Add(Sqlparambi3)
        Dim Sqlparambi4 As New SqlParameter("@bi4", SqlDbType.Money)
        Sqlparambi4.Value = bi4
        micomando.Parameters.Add(Sqlparambi4)
        Dim Sqlparambi5 As New SqlParameter("@bi5", SqlDbType.Money)
        Sqlparambi5.Value = bi5
        micomando.Parameters.Add(Sqlparambi5)
        Dim Sqlparambi6 As New SqlParameter("@bi6", SqlDbType.Money)
        Sqlparambi6.Value = bi6
        micomando.Parameters.Add(Sqlparambi6)
        Dim Sqlparambi7 As New SqlParameter("@bi7", SqlDbType.Money)
        Sqlparambi7.Value = bi7
        micomando.Parameters.Add(Sqlparambi7)
        ' The variable names Sqlparamuva1 and Sqlparamuva2 differ from the rest of the run. What
        ' reaches the procedure, though, is the name strings @iva1 and @iva2.
        Dim Sqlparamuva1 As New SqlParameter("@iva1", SqlDbType.Money)
        Sqlparamuva1.Value = iva1
        micomando.Parameters.Add(Sqlparamuva1)
        Dim Sqlparamuva2 As New SqlParameter("@iva2", SqlDbType.Money)
        Sqlparamuva2.Value = iva2
        micomando.Parameters.Add(Sqlparamuva2)
        Dim Sqlparamiva3 As New SqlParameter("@iva3", SqlDbType.Money)
        Sqlparamiva3.Value = iva3
        micomando.Parameters.Add(Sqlparamiva3)
        Dim Sqlparamiva4 As New SqlParameter("@iva4", SqlDbType.Money)
        Sqlparamiva4.Value = iva4
        micomando.Parameters.Add(Sqlparamiva4)
        Dim Sqlparamiva5 As New SqlParameter("@iva5", SqlDbType.Money)
        Sqlparamiva5.Value = iva5
        micomando.Parameters.Add(Sqlparamiva5)
        Dim Sqlparamiva6 As New SqlParameter("@iva6", SqlDbType.Money)
        Sqlparamiva6.Value = iva6
        micomando.Parameters.Add(Sqlparamiva6)
        Dim Sqlparamiva7 As New SqlParameter("@iva7", SqlDbType.Money)
        Sqlparamiva7.Value = iva7
        micomando.Parameters.Add(Sqlparamiva7)
        ' The arguments irq1 to irq7 are sent as @req1 to @req7. When renaming either side, keep
        ' the name strings matching the procedure rather than the VB argument names.
        Dim Sqlparamirq1 As New SqlParameter("@req1", SqlDbType.Money)
        Sqlparamirq1.Value = irq1
        micomando.Parameters.Add(Sqlparamirq1)
        Dim Sqlparamirq2 As New SqlParameter("@req2", SqlDbType.Money)
        Sqlparamirq2.Value = irq2
        micomando.Parameters.Add(Sqlparamirq2)
        Dim Sqlparamirq3 As New SqlParameter("@req3", SqlDbType.Money)
        Sqlparamirq3.Value = irq3
        micomando.Parameters.Add(Sqlparamirq3)
        Dim Sqlparamirq4 As New SqlParameter("@req4", SqlDbType.Money)
        Sqlparamirq4.Value = irq4
        micomando.Parameters.Add(Sqlparamirq4)
        Dim Sqlparamirq5 As New SqlParameter("@req5", SqlDbType.Money)
        Sqlparamirq5.Value = irq5
        micomando.Parameters.Add(Sqlparamirq5)
        Dim Sqlparamirq6 As New SqlParameter("@req6", SqlDbType.Money)
        Sqlparamirq6.Value = irq6
        micomando.Parameters.Add(Sqlparamirq6)
        Dim Sqlparamirq7 As New SqlParameter("@req7", SqlDbType.Money)
        Sqlparamirq7.Value = irq7
        micomando.Parameters.Add(Sqlparamirq7)
        Dim Sqlparamirpf1 As New SqlParameter("@irpf1", SqlDbType.Money)
        Sqlparamirpf1.Value = irpf1
        micomando.Parameters.Add(Sqlparamirpf1)
        Dim Sqlparamirpf2 As New SqlParameter("@irpf2", SqlDbType.Money)
        Sqlparamirpf2.Value = irpf2
        micomando.Parameters.Add(Sqlparamirpf2)
        Dim Sqlparamirpf3 As New SqlParameter("@irpf3", SqlDbType.Money)
        Sqlparamirpf3.Value = irpf3
        micomando.Parameters.Add(Sqlparamirpf3)
        Dim Sqlparamirpf4 As New SqlParameter("@irpf4", SqlDbType.Money)
        Sqlparamirpf4.Value = irpf4
        micomando.Parameters.Add(Sqlparamirpf4)
        Dim Sqlparamirpf5 As New SqlParameter("@irpf5", SqlDbType.Money)
        Sqlparamirpf5.Value = irpf5
        micomando.Parameters.Add(Sqlparamirpf5)
        Dim Sqlparamirpf6 As New SqlParameter("@irpf6", SqlDbType.Money)
        Sqlparamirpf6.Value = irpf6
        micomando.Parameters.Add(Sqlparamirpf6)
        Dim Sqlparamirpf7 As New SqlParameter("@irpf7", SqlDbType.Money)
        Sqlparamirpf7.Value = irpf7
        micomando.Parameters.Add(Sqlparamirpf7)

        ' asunto and personacontacto are sent as NVarChar, so their Unicode text is kept, whereas
        ' the Char parameters above depend on the server's code page.
        Dim Sqlparamasunto As New SqlParameter("@asunto", SqlDbType.NVarChar)
        Sqlparamasunto.Value = asunto
        micomando.Parameters.Add(Sqlparamasunto)

        Dim Sqlparampersonacontacto As New SqlParameter("@personacontacto", SqlDbType.NVarChar)
        Sqlparampersonacontacto.Value = personacontacto
        micomando.Parameters.Add(Sqlparampersonacontacto)

        Dim Sqlparamfeccomienzo As New SqlParameter("@feccomienzo", SqlDbType.DateTime)
        Sqlparamfeccomienzo.Value = feccomienzo
        micomando.Parameters.Add(Sqlparamfeccomienzo)

        Dim Sqlparamfecfinalizacion As New SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        Sqlparamfecfinalizacion.Value = fecfinalizacion
        micomando.Parameters.Add(Sqlparamfecfinalizacion)

        ' estado is sent as a plain Int with no range check. The same holds for periocidad and
        ' modofacturacion below: any Integer is passed as given.
        Dim Sqlparamestado As New SqlParameter("@estado", SqlDbType.Int)
        Sqlparamestado.Value = estado
        micomando.Parameters.Add(Sqlparamestado)

        Dim Sqlparamfectope As New SqlParameter("@fectope", SqlDbType.DateTime)
        Sqlparamfectope.Value = fectope
        micomando.Parameters.Add(Sqlparamfectope)

        Dim Sqlparamidusuario As New SqlParameter("@idusuario", SqlDbType.Int)
        Sqlparamidusuario.Value = idusuario
        micomando.Parameters.Add(Sqlparamidusuario)

        ' idproveedor is an Integer sent as decimal, the same as idcliente.
        Dim Sqlparamidproveedor As New SqlParameter("@idproveedor", SqlDbType.Decimal)
        Sqlparamidproveedor.Value = idproveedor
        micomando.Parameters.Add(Sqlparamidproveedor)

        Dim Sqlparamidserviciocontratado As New SqlParameter("@idserviciocontratado", SqlDbType.Int)
        Sqlparamidserviciocontratado.Value = idserviciocontratado
        micomando.Parameters.Add(Sqlparamidserviciocontratado)

        Dim Sqlparamidportes As New SqlParameter("@idportes", SqlDbType.Int)
        Sqlparamidportes.Value = idportes
        micomando.Parameters.Add(Sqlparamidportes)

        Dim Sqlparamidcde As New SqlParameter("@idcde", SqlDbType.Int)
        Sqlparamidcde.Value = idcde
        micomando.Parameters.Add(Sqlparamidcde)

        Dim Sqlparamidreembolso As New SqlParameter("@idreembolso", SqlDbType.Int)
        Sqlparamidreembolso.Value = idreembolso
        micomando.Parameters.Add(Sqlparamidreembolso)

        Dim Sqlparamcopia As New SqlParameter("@copia", SqlDbType.Bit)
        Sqlparamcopia.Value = copia
        micomando.Parameters.Add(Sqlparamcopia)

        ' fechacopia is sent even when copia is False, so it must still be a valid DateTime of
        ' 1753 or later.
        Dim Sqlparamfechacopia As New SqlParameter("@fechacopia", SqlDbType.DateTime)
        Sqlparamfechacopia.Value = fechacopia
        micomando.Parameters.Add(Sqlparamfechacopia)

        ' mesesduracion is not checked, so a value of 0 or a negative value reaches the procedure
        ' as is.
        Dim Sqlparammesesduracion As New SqlParameter("@mesesduracion", SqlDbType.Int)
        Sqlparammesesduracion.Value = mesesduracion
        micomando.Parameters.Add(Sqlparammesesduracion)

        Dim Sqlparamrenovacionautomatica As New SqlParameter("@renovacionautomatica", SqlDbType.Bit)
        Sqlparamrenovacionautomatica.Value = renovacionautomatica
        micomando.Parameters.Add(Sqlparamrenovacionautomatica)

        Dim Sqlparamperiocidad As New SqlParameter("@periocidad", SqlDbType.Int)
        Sqlparamperiocidad.Value = periocidad
        micomando.Parameters.Add(Sqlparamperiocidad)

        Dim Sqlparammodofacturacion As New SqlParameter("@modofacturacion", SqlDbType.Int)
        Sqlparammodofacturacion.Value = modofacturacion
        micomando.Parameters.Add(Sqlparammodofacturacion)

        ' ipc is sent as Float, so a rate such as 1.035 passes at full Double precision instead of
        ' being cut to four decimals.
        Dim Sqlparamipc As New SqlParameter("@ipc", SqlDbType.Float)
        Sqlparamipc.Value = ipc
        micomando.Parameters.Add(Sqlparamipc)

        Dim Sqlparamfecultimoipc As New SqlParameter("@fecultimoipc", SqlDbType.DateTime)
        Sqlparamfecultimoipc.Value = fecultimoipc
        micomando.Parameters.Add(Sqlparamfecultimoipc)

        ' This parameter receives the integer from the procedure's RETURN statement, and the
        ' server fills it only once execution completes. Its name serves only as the key for
        ' reading it back below.
        Dim sqlparamretval As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        sqlparamretval.Direction = ParameterDirection.ReturnValue
        micomando.Parameters.Add(sqlparamretval)

        ' retval is an Int16, although the function returns Integer. The procedure's value is
        ' narrowed to 16 bits and then widened again on return. A return of 5 comes back as 5, but
        ' a value outside -32768 to 32767 makes the assignment throw OverflowException after the
        ' procedure has already run.
        Dim retval As Int16
        ' The Finally block runs whether ExecuteNonQuery succeeds or throws. There is no Catch, so
        ' an exception from the procedure reaches the caller without any message box.
        Try
            ' The rows-affected count that ExecuteNonQuery returns is discarded. The method's
            ' result is the RETURN value alone.
            micomando.ExecuteNonQuery()


            ' This read must follow ExecuteNonQuery, because before the server replies the
            ' parameter's Value is unset. Value is an Object and is converted implicitly to Int16
            ' here.
            retval = micomando.Parameters("@RETURN_VALUE").Value
        Finally
            ' Disposing the command does not close its connection, which is why Close is called
            ' next.
            micomando.Dispose()
            ' With pooling enabled in the connection string, Close returns the connection to the
            ' ADO.NET pool. Calling Close on an already closed connection does not throw.
            miconexion.Close()
        End Try

        ' This line is reached only when both the execution and the read succeeded, since any
        ' exception above skips it.
        Return retval

    End Function

End Class
End Namespace
