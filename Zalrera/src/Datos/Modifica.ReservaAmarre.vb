' Calls the SQL Server stored procedure dbo.gestion_ActualizaReservaAmarre once with the caller's
' values and returns the procedure's RETURN value as an Integer. Control runs straight through:
' open a connection from the caller's connection string, build a stored-procedure command, attach
' one input parameter per argument plus a return-value slot, execute, read the return slot, then
' dispose the command and close the connection. Each call creates its own connection and command,
' so no state is shared between calls. Only a SqlException raised while opening the connection is
' shown to the user; any later error, including one raised inside the procedure, reaches the
' caller without a message.
Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' A Function with no access modifier inside a class is Public in Visual Basic. None of its
    ''' parameters are Optional, so every caller passes every value in this exact order, and adding
    ''' or removing one changes the signature for all of them. The Integer result is whatever the
    ''' procedure returns through RETURN; a procedure that ends without an explicit RETURN yields 0,
    ''' so 0 on its own does not show that anything was changed. Values are passed on unchecked, and
    ''' no argument is validated or defaulted here.
    ''' </summary>
    Function ActualizaReservaAmarre(ByVal CadenaConexion As String, ByVal Registro As Int32, ByVal numeroamarre As String, ByVal Ejercicio As Int32, ByVal Centro As Int32, ByVal Serie As String, ByVal Numero As Int32, ByVal ejeralbaran As Int32, ByVal centroalbaran As Int32, ByVal Seriealbaran As String, ByVal Numeroalbaran As Integer, ByVal ejerfactura As Int32, ByVal centrofactura As Int32, ByVal Seriefactura As String, ByVal Numerofactura As Int32, ByVal idcliente As Int32, ByVal idpropietario As Int32, ByVal Dto As Double, ByVal Dtopp As Double, ByVal Idfpago As Int32, ByVal Fecha As Date, ByVal Entregado As Double, ByVal Observaciones As String, ByVal Facturado As Boolean, ByVal Contabilizado As Boolean, ByVal pagado As Boolean, ByVal Naturaleza As String, ByVal Idcuenta As String, ByVal Idcuentaabono As String, ByVal Iva As Int32, ByVal Bultos As Int32, ByVal Idagente1 As Int32, ByVal Comision1 As Double, ByVal Idagente2 As Int32, ByVal Comision2 As Double, ByVal Idmoneda As Int32, ByVal Kilos As Double, ByVal Completo As Boolean, ByVal idzona As Int32, ByVal Idrepartidor As Int32, ByVal Aceptado As Boolean, ByVal Portes As Double, ByVal Suplidos As Double, ByVal Pverde As Boolean, ByVal Reqfinanciero As Double, ByVal Fecsalida As Date, ByVal Idtipoportes As Int32, ByVal Idtransporte As Int32, ByVal Expedicion As String, ByVal tracking As String, ByVal fecprevistasalida As Date, ByVal idcodigoespecia As Int32, ByVal fecprevisto As Date, ByVal caja As Int32, ByVal feccontable As Date, ByVal idincidencias As Int32, ByVal fecservicio As Date, ByVal fecvisita As Date, ByVal liqcomision1 As Boolean, ByVal liqcomision2 As Boolean, ByVal idtecnico As Int32, ByVal fecreparacion As Date, ByVal bi1 As Double, ByVal bi2 As Double, ByVal bi3 As Double, ByVal bi4 As Double, ByVal bi5 As Double, ByVal bi6 As Double, ByVal bi7 As Double, ByVal iva1 As Double, ByVal iva2 As Double, ByVal iva3 As Double, ByVal iva4 As Double, ByVal iva5 As Double, ByVal iva6 As Double, ByVal iva7 As Double, ByVal irq1 As Double, ByVal irq2 As Double, ByVal irq3 As Double, ByVal irq4 As Double, ByVal irq5 As Double, ByVal irq6 As Double, ByVal irq7 As Double, ByVal irpf1 As Double, ByVal irpf2 As Double, ByVal irpf3 As Double, ByVal irpf4 As Double, ByVal irpf5 As Double, ByVal irpf6 As Double, ByVal irpf7 As Double, ByVal asunto As String, ByVal personacontacto As String, ByVal feccomienzo As Date, ByVal fecfinalizacion As Date, ByVal estado As Integer, ByVal fectope As Date, ByVal idusuario As Integer, ByVal idproveedor As Integer, ByVal idserviciocontratado As Integer, ByVal idportes As Integer, ByVal idcde As Integer, ByVal idreembolso As Integer, ByVal copia As Boolean, ByVal fechacopia As Date, ByVal mesesduracion As Integer, ByVal renovacionautomatica As Boolean, ByVal periocidad As Integer, ByVal modofacturacion As Integer, ByVal ipc As Double, ByVal localizacion As String, ByVal manga As Double, ByVal eslora As Double, ByVal calado As Double, ByVal precioalquilermes As Double, ByVal precioalquilerano As Double, ByVal preciodueno As Double, ByVal disponible As Boolean, ByVal realquilado As Boolean, ByVal pantalan As Integer, ByVal idtipo As Integer, ByVal idpuerto As Integer, ByVal fechaconcesion As Date, ByVal imagen As String, ByVal obsrevaciones As String, ByVal situacionamarre As String, ByVal fecalta As Date, ByVal fecbaja As Date, ByVal fecultimoipc As Date, ByVal servicio1 As Boolean, ByVal servicio2 As Boolean, ByVal servicio3 As Boolean, ByVal servicio4 As Boolean, ByVal servicio5 As Boolean, ByVal servicio6 As Boolean, ByVal servicio7 As Boolean, ByVal servicio8 As Boolean, ByVal servicio9 As Boolean, ByVal servicio10 As Boolean, ByVal servicio11 As Boolean, ByVal servicio12 As Boolean, ByVal servicio13 As Boolean, ByVal servicio14 As Boolean, ByVal servicio15 As Boolean, ByVal servicio16 As Boolean, ByVal servicio17 As Boolean, ByVal servicio18 As Boolean, ByVal servicio19 As Boolean, ByVal servicio20 As Boolean, ByVal servicio21 As Boolean, ByVal servicio22 As Boolean, ByVal servicio23 As Boolean, ByVal servicio24 As Boolean, ByVal servicio25 As Boolean, ByVal servicio26 As Boolean, ByVal servicio27 As Boolean, ByVal servicio28 As Boolean, ByVal servicio29 As Boolean, ByVal servicio30 As Boolean, ByVal servicio31 As Boolean, ByVal servicio32 As Boolean, ByVal servicio33 As Boolean, ByVal servicio34 As Boolean, ByVal servicio35 As Boolean, ByVal servicio36 As Boolean, ByVal servicio37 As Boolean, ByVal servicio38 As Boolean, ByVal servicio39 As Boolean, ByVal servicio40 As Boolean) As Integer

        ' The connection belongs to this call alone and is closed in the Finally at the end. With
        ' SqlClient's default pooling, Close hands the physical connection back to the pool rather
        ' than tearing it down, so opening one per call is cheap.
        Dim cnn As New SqlClient.SqlConnection(CadenaConexion)
        Try
            ' A newly constructed SqlConnection starts in the Closed state, so Open runs on each
            ' call. An invalid connection string usually fails in the constructor above, before
            ' this Try is reached.
            If cnn.State <> ConnectionState.Open Then cnn.Open()
        Catch ex As SqlClient.SqlException
            ' Only SqlException is caught here; the user sees its message text, and it is then
            ' rethrown.
            MessageBox.Show(ex.Message)
            ' The rethrow keeps the original exception and stack trace, so callers still see the
            ' failure after the message box is dismissed. Non-SQL exceptions, such as
            ' InvalidOperationException, are not caught and show no message.
            Throw
        End Try

        ' The command is built fresh for each call and disposed in the Finally. Its parameters
        ' therefore never carry over between calls.
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = cnn
        cmd.CommandText = "dbo.gestion_ActualizaReservaAmarre"
        ' With CommandType.StoredProcedure, SqlClient sends each parameter by its name rather than
        ' by position. The order of the Add calls below therefore does not bind values; only an
        ' exact name match with the procedure's declared parameters does.
        cmd.CommandType = CommandType.StoredProcedure

        ' All parameters created below keep the default Input direction. A value the procedure
        ' changes in one of them is never seen by this code.
        Dim prmRegistro As New SqlClient.SqlParameter("@Registro", SqlDbType.Int)
        prmRegistro.Value = Registro
        cmd.Parameters.Add(prmRegistro)

        ' An NVarChar parameter created without a Size gets its length from the value it carries.
        ' A 12-character string goes out as 12 characters, and the procedure's own declared length
        ' then decides what is kept. A string argument that is Nothing is not DBNull.Value:
        ' SqlClient treats a parameter whose Value is Nothing as not supplied, so the procedure's
        ' default applies, or the call fails if the procedure has none.
        Dim prmnumeroamarre As New SqlClient.SqlParameter("@numeroamarre", SqlDbType.NVarChar)
        prmnumeroamarre.Value = numeroamarre
        cmd.Parameters.Add(prmnumeroamarre)

        Dim prmEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        cmd.Parameters.Add(prmEjercicio)

        ' The argument named Centro is sent under the procedure name @Idcentro. A search for
        ' "Centro" in the procedure will not find this value.
        Dim prmIdcentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        prmIdcentro.Value = Centro
        cmd.Parameters.Add(prmIdcentro)

        ' Char is fixed-length on the server. A short value such as "A" is padded to the length
        ' the procedure declares, so comparisons on the server see the padded form.
        Dim prmSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        prmSerie.Value = Serie
        cmd.Parameters.Add(prmSerie)

        ' The Int32 argument Numero goes out typed as Decimal, not Int. A whole number such as 125
        ' travels with no fractional digits. The server converts it to whatever numeric type the
        ' procedure declares for @Numero.
        Dim prmNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        prmNumero.Value = Numero
        cmd.Parameters.Add(prmNumero)

        Dim prmejeralbaran As New SqlClient.SqlParameter("@ejeralbaran", SqlDbType.Int)
        prmejeralbaran.Value = ejeralbaran
        cmd.Parameters.Add(prmejeralbaran)

        Dim prmcentroalbaran As New SqlClient.SqlParameter("@centroalbaran", SqlDbType.Int)
        prmcentroalbaran.Value = centroalbaran
        cmd.Parameters.Add(prmcentroalbaran)

        Dim prmseriealbaran As New SqlClient.SqlParameter("@seriealbaran", SqlDbType.Char)
        prmseriealbaran.Value = Seriealbaran
        cmd.Parameters.Add(prmseriealbaran)

        ' Unlike @Numero above, the albaran number is sent as Int. The two document numbers
        ' therefore reach the server with different SQL types.
        Dim prmnumeroalbaran As New SqlClient.SqlParameter("@numeroalbaran", SqlDbType.Int)
        prmnumeroalbaran.Value = Numeroalbaran
        cmd.Parameters.Add(prmnumeroalbaran)

        Dim prmejerfactura As New SqlClient.SqlParameter("@ejerfactura", SqlDbType.Int)
        prmejerfactura.Value = ejerfactura
        cmd.Parameters.Add(prmejerfactura)

        Dim prmcentrofactura As New SqlClient.SqlParameter("@centrofactura", SqlDbType.Int)
        prmcentrofactura.Value = centrofactura
        cmd.Parameters.Add(prmcentrofactura)

        Dim prmSeriefactura As New SqlClient.SqlParameter("@Seriefactura", SqlDbType.Char)
        prmSeriefactura.Value = Seriefactura
        cmd.Parameters.Add(prmSeriefactura)

        ' The factura number is sent as Decimal, matching @Numero rather than @numeroalbaran.
        Dim prmNumerofactura As New SqlClient.SqlParameter("@Numerofactura", SqlDbType.Decimal)
        prmNumerofactura.Value = Numerofactura
        cmd.Parameters.Add(prmNumerofactura)

        ' Client and owner identifiers are Int32 in this signature but go out as Decimal. Any
        ' Int32 value fits, so no overflow can arise on this side.
        Dim prmIdcliente As New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        prmIdcliente.Value = idcliente
        cmd.Parameters.Add(prmIdcliente)

        Dim prmidpropietario As New SqlClient.SqlParameter("@idpropietario", SqlDbType.Decimal)
        prmidpropietario.Value = idpropietario
        cmd.Parameters.Add(prmidpropietario)

        ' Float carries a Double at full double precision. A discount of 7.125 arrives exactly as
        ' passed, unlike the Money parameters further down.
        Dim prmDto As New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        prmDto.Value = Dto
        cmd.Parameters.Add(prmDto)

        Dim prmDtopp As New SqlClient.SqlParameter("@Dtopp", SqlDbType.Float)
        prmDtopp.Value = Dtopp
        cmd.Parameters.Add(prmDtopp)

        Dim prmIdfpago As New SqlClient.SqlParameter("@Idfpago", SqlDbType.Int)
        prmIdfpago.Value = Idfpago
        cmd.Parameters.Add(prmIdfpago)

        ' A VB Date maps to SQL datetime, whose range starts far later than the smallest Date. A
        ' Date argument left at its default value therefore lies outside that range, and SqlClient
        ' throws an overflow error when the command executes. The same holds for every DateTime
        ' parameter below. datetime also keeps only about 1/300-second steps, so a time ending in
        ' .001 seconds is stored ending in .000.
        Dim prmFecha As New SqlClient.SqlParameter("@Fecha", SqlDbType.DateTime)
        prmFecha.Value = Fecha
        cmd.Parameters.Add(prmFecha)

        ' Money keeps four decimal places. A Double such as 12.34567 cannot arrive unchanged,
        ' while 12.5 is kept exactly.
        Dim prmEntregado As New SqlClient.SqlParameter("@Entregado", SqlDbType.Money)
        prmEntregado.Value = Entregado
        cmd.Parameters.Add(prmEntregado)

        ' This is the first of two observation-like texts. A second, separate one is sent later as
        ' @obsrevaciones, and the two do not replace each other.
        Dim prmObservaciones As New SqlClient.SqlParameter("@Observaciones", SqlDbType.NVarChar)
        prmObservaciones.Value = Observaciones
        cmd.Parameters.Add(prmObservaciones)

        ' Bit parameters receive a Boolean: True arrives as 1 and False as 0. There is no third
        ' state, so a caller cannot send NULL for any Bit parameter in this method.
        Dim prmFacturado As New SqlClient.SqlParameter("@Facturado", SqlDbType.Bit)
        prmFacturado.Value = Facturado
        cmd.Parameters.Add(prmFacturado)

        Dim prmContabilizado As New SqlClient.SqlParameter("@Contabilizado", SqlDbType.Bit)
        prmContabilizado.Value = Contabilizado
        cmd.Parameters.Add(prmContabilizado)

        Dim prmPagado As New SqlClient.SqlParameter("@Pagado", SqlDbType.Bit)
        prmPagado.Value = pagado
        cmd.Parameters.Add(prmPagado)

        Dim prmNaturaleza As New SqlClient.SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        prmNaturaleza.Value = Naturaleza
        cmd.Parameters.Add(prmNaturaleza)

        ' The account codes are strings sent as fixed-length Char, so they are padded on the
        ' server like @Serie.
        Dim prmIdcuenta As New SqlClient.SqlParameter("@Idcuenta", SqlDbType.Char)
        prmIdcuenta.Value = Idcuenta
        cmd.Parameters.Add(prmIdcuenta)

        Dim prmIdcuentaabono As New SqlClient.SqlParameter("@Idcuentaabono", SqlDbType.Char)
        prmIdcuentaabono.Value = Idcuentaabono
        cmd.Parameters.Add(prmIdcuentaabono)

        ' The Iva argument is a whole number sent as Int. The per-band amounts iva1 to iva7
        ' further down are separate Money values.
        Dim prmIva As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        prmIva.Value = Iva
        cmd.Parameters.Add(prmIva)

        ' Bultos is an Int32 sent as Decimal, which differs from @Kilos, which follows as Float.
        Dim prmBultos As New SqlClient.SqlParameter("@Bultos", SqlDbType.Decimal)
        prmBultos.Value = Bultos
        cmd.Parameters.Add(prmBultos)

        Dim prmIdagente1 As New SqlClient.SqlParameter("@Idagente1", SqlDbType.Int)
        prmIdagente1.Value = Idagente1
        cmd.Parameters.Add(prmIdagente1)

        Dim prmComision1 As New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        prmComision1.Value = Comision1
        cmd.Parameters.Add(prmComision1)

        Dim prmIdagente2 As New SqlClient.SqlParameter("@Idagente2", SqlDbType.Int)
        prmIdagente2.Value = Idagente2
        cmd.Parameters.Add(prmIdagente2)

        Dim prmComision2 As New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        prmComision2.Value = Comision2
        cmd.Parameters.Add(prmComision2)

        ' This parameter name is lower-case, unlike most of its neighbours. Matching against the
        ' procedure's parameter name is left to SQL Server.
        Dim prmIdmoneda As New SqlClient.SqlParameter("@idmoneda", SqlDbType.Int)
        prmIdmoneda.Value = Idmoneda
        cmd.Parameters.Add(prmIdmoneda)

        Dim prmKilos As New SqlClient.SqlParameter("@Kilos", SqlDbType.Float)
        prmKilos.Value = Kilos
        cmd.Parameters.Add(prmKilos)

        Dim prmCompleto As New SqlClient.SqlParameter("@Completo", SqlDbType.Bit)
        prmCompleto.Value = Completo
        cmd.Parameters.Add(prmCompleto)

        Dim prmIdzona As New SqlClient.SqlParameter("@Idzona", SqlDbType.Int)
        prmIdzona.Value = idzona
        cmd.Parameters.Add(prmIdzona)

        Dim prmIdrepartidor As New SqlClient.SqlParameter("@Idrepartidor", SqlDbType.Int)
        prmIdrepartidor.Value = Idrepartidor
        cmd.Parameters.Add(prmIdrepartidor)

        Dim prmAceptado As New SqlClient.SqlParameter("@Aceptado", SqlDbType.Bit)
        prmAceptado.Value = Aceptado
        cmd.Parameters.Add(prmAceptado)

        ' Portes and Suplidos are Money, so only four decimal places are kept, as with @Entregado.
        Dim prmPortes As New SqlClient.SqlParameter("@Portes", SqlDbType.Money)
        prmPortes.Value = Portes
        cmd.Parameters.Add(prmPortes)

        Dim prmSuplidos As New SqlClient.SqlParameter("@Suplidos", SqlDbType.Money)
        prmSuplidos.Value = Suplidos
        cmd.Parameters.Add(prmSuplidos)

        Dim prmPverde As New SqlClient.SqlParameter("@pverde", SqlDbType.Bit)
        prmPverde.Value = Pverde
        cmd.Parameters.Add(prmPverde)

        Dim prmReqfinanciero As New SqlClient.SqlParameter("@reqfinanciero", SqlDbType.Float)
        prmReqfinanciero.Value = Reqfinanciero
        cmd.Parameters.Add(prmReqfinanciero)

        ' This is another DateTime parameter. A default Date argument here fails the whole call at
        ' execution, not just this field.
        Dim prmFecsalida As New SqlClient.SqlParameter("@fecsalida", SqlDbType.DateTime)
        prmFecsalida.Value = Fecsalida
        cmd.Parameters.Add(prmFecsalida)

        Dim prmIdtipoportes As New SqlClient.SqlParameter("@Idtipoportes", SqlDbType.Int)
        prmIdtipoportes.Value = Idtipoportes
        cmd.Parameters.Add(prmIdtipoportes)

        Dim prmIdtransporte As New SqlClient.SqlParameter("@Idtransporte", SqlDbType.Int)
        prmIdtransporte.Value = Idtransporte
        cmd.Parameters.Add(prmIdtransporte)

        ' The expedition and tracking strings use Char rather than NVarChar. They go out as
        ' non-Unicode text, so characters outside the server's code page may not survive.
        Dim prmexpedicion As New SqlClient.SqlParameter("@expedicion", SqlDbType.Char)
        prmexpedicion.Value = Expedicion
        cmd.Parameters.Add(prmexpedicion)

        Dim prmtracking As New SqlClient.SqlParameter("@tracking", SqlDbType.Char)
        prmtracking.Value = tracking
        cmd.Parameters.Add(prmtracking)

        Dim prmfecprevistasalida As New SqlClient.SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        prmfecprevistasalida.Value = fecprevistasalida
        cmd.Parameters.Add(prmfecprevistasalida)

        Dim prmidcodigoespecia As New SqlClient.SqlParameter("@idcodigoespecia", SqlDbType.Int)
        prmidcodigoespecia.Value = idcodigoespecia
        cmd.Parameters.Add(prmidcodigoespecia)

        ' Each date parameter is required in the signature even when the caller has no meaningful
        ' value. The caller must therefore supply a date inside the datetime range for every one.
        Dim prmfecprevisto As New SqlClient.SqlParameter("@fecprevisto", SqlDbType.DateTime)
        prmfecprevisto.Value = fecprevisto
        cmd.Parameters.Add(prmfecprevisto)

        Dim prmcaja As New SqlClient.SqlParameter("@caja", SqlDbType.Int)
        prmcaja.Value = caja
        cmd.Parameters.Add(prmcaja)

        Dim prmfeccontable As New SqlClient.SqlParameter("@feccontable", SqlDbType.DateTime)
        prmfeccontable.Value = feccontable
        cmd.Parameters.Add(prmfeccontable)

        Dim prmidincidencias As New SqlClient.SqlParameter("@idincidencias", SqlDbType.Int)
        prmidincidencias.Value = idincidencias
        cmd.Parameters.Add(prmidincidencias)

        Dim prmfecservicio As New SqlClient.SqlParameter("@fecservicio", SqlDbType.DateTime)
        prmfecservicio.Value = fecservicio
        cmd.Parameters.Add(prmfecservicio)

        Dim prmfecvisita As New SqlClient.SqlParameter("@fecvisita", SqlDbType.DateTime)
        prmfecvisita.Value = fecvisita
        cmd.Parameters.Add(prmfecvisita)

        ' The two liquidation flags pair with Idagente1/Comision1 and Idagente2/Comision2 by their
        ' trailing digit only. Nothing here links them.
        Dim prmliqcomision1 As New SqlClient.SqlParameter("@liqcomision1", SqlDbType.Bit)
        prmliqcomision1.Value = liqcomision1
        cmd.Parameters.Add(prmliqcomision1)

        Dim prmliqcomision2 As New SqlClient.SqlParameter("@liqcomision2", SqlDbType.Bit)
        prmliqcomision2.Value = liqcomision2
        cmd.Parameters.Add(prmliqcomision2)

        Dim prmidtecnico As New SqlClient.SqlParameter("@idtecnico", SqlDbType.Int)
        prmidtecnico.Value = idtecnico
        cmd.Parameters.Add(prmidtecnico)

        Dim prmfecreparacion As New SqlClient.SqlParameter("@fecreparacion", SqlDbType.DateTime)
        prmfecreparacion.Value = fecreparacion
        cmd.Parameters.Add(prmfecreparacion)

        ' The bi1 to bi7 values are sent as Money, one parameter per numbered slot. The digit in
        ' each name is the only link between a slot and its counterpart in the iva, req and irpf
        ' groups that follow.
        Dim prmbi1 As New SqlClient.SqlParameter("@bi1", SqlDbType.Money)
        prmbi1.Value = bi1
        cmd.Parameters.Add(prmbi1)

        Dim prmbi2 As New SqlClient.SqlParameter("@bi2", SqlDbType.Money)
        prmbi2.Value = bi2
        cmd.Parameters.Add(prmbi2)

        Dim prmbi3 As New SqlClient.SqlParameter("@bi3", SqlDbType.Money)
        prmbi3.Value = bi3
        cmd.Parameters.Add(prmbi3)

        Dim prmbi4 As New SqlClient.SqlParameter("@bi4", SqlDbType.Money)
        prmbi4.Value = bi4
        cmd.Parameters.Add(prmbi4)

        Dim prmbi5 As New SqlClient.SqlParameter("@bi5", SqlDbType.Money)
        prmbi5.Value = bi5
        cmd.Parameters.Add(prmbi5)

        Dim prmbi6 As New SqlClient.SqlParameter("@bi6", SqlDbType.Money)
        prmbi6.Value = bi6
        cmd.Parameters.Add(prmbi6)

        Dim prmbi7 As New SqlClient.SqlParameter("@bi7", SqlDbType.Money)
        prmbi7.Value = bi7
        cmd.Parameters.Add(prmbi7)

        ' The iva1 to iva7 values are Money amounts, separate from the single Int @Iva sent
        ' earlier.
        Dim prmiva1 As New SqlClient.SqlParameter("@iva1", SqlDbType.Money)
        prmiva1.Value = iva1
        cmd.Parameters.Add(prmiva1)

        Dim prmiva2 As New SqlClient.SqlParameter("@iva2", SqlDbType.Money)
        prmiva2.Value = iva2
        cmd.Parameters.Add(prmiva2)

        Dim prmiva3 As New SqlClient.SqlParameter("@iva3", SqlDbType.Money)
        prmiva3.Value = iva3
        cmd.Parameters.Add(prmiva3)

        Dim prmiva4 As New SqlClient.SqlParameter("@iva4", SqlDbType.Money)
        prmiva4.Value = iva4
        cmd.Parameters.Add(prmiva4)

        Dim prmiva5 As New SqlClient.SqlParameter("@iva5", SqlDbType.Money)
        prmiva5.Value = iva5
        cmd.Parameters.Add(prmiva5)

        Dim prmiva6 As New SqlClient.SqlParameter("@iva6", SqlDbType.Money)
        prmiva6.Value = iva6
        cmd.Parameters.Add(prmiva6)

        Dim prmiva7 As New SqlClient.SqlParameter("@iva7", SqlDbType.Money)
        prmiva7.Value = iva7
        cmd.Parameters.Add(prmiva7)

        ' The arguments irq1 to irq7 are sent under the names @req1 to @req7. The procedure knows
        ' them only as req, and a change on either side must keep this mapping.
        Dim prmreq1 As New SqlClient.SqlParameter("@req1", SqlDbType.Money)
        prmreq1.Value = irq1
        cmd.Parameters.Add(prmreq1)

        Dim prmreq2 As New SqlClient.SqlParameter("@req2", SqlDbType.Money)
        prmreq2.Value = irq2
        cmd.Parameters.Add(prmreq2)

        Dim prmreq3 As New SqlClient.SqlParameter("@req3", SqlDbType.Money)
        prmreq3.Value = irq3
        cmd.Parameters.Add(prmreq3)

        Dim prmreq4 As New SqlClient.SqlParameter("@req4", SqlDbType.Money)
        prmreq4.Value = irq4
        cmd.Parameters.Add(prmreq4)

        Dim prmreq5 As New SqlClient.SqlParameter("@req5", SqlDbType.Money)
        prmreq5.Value = irq5
        cmd.Parameters.Add(prmreq5)

        Dim prmreq6 As New SqlClient.SqlParameter("@req6", SqlDbType.Money)
        prmreq6.Value = irq6
        cmd.Parameters.Add(prmreq6)

        Dim prmreq7 As New SqlClient.SqlParameter("@req7", SqlDbType.Money)
        prmreq7.Value = irq7
        cmd.Parameters.Add(prmreq7)

        ' The irpf1 to irpf7 values complete the four groups of seven Money amounts. Each is
        ' rounded to four decimal places on the way to the server.
        Dim prmirpf1 As New SqlClient.SqlParameter("@irpf1", SqlDbType.Money)
        prmirpf1.Value = irpf1
        cmd.Parameters.Add(prmirpf1)

        Dim prmirpf2 As New SqlClient.SqlParameter("@irpf2", SqlDbType.Money)
        prmirpf2.Value = irpf2
        cmd.Parameters.Add(prmirpf2)

        Dim prmirpf3 As New SqlClient.SqlParameter("@irpf3", SqlDbType.Money)
        prmirpf3.Value = irpf3
        cmd.Parameters.Add(prmirpf3)

        Dim prmirpf4 As New SqlClient.SqlParameter("@irpf4", SqlDbType.Money)
        prmirpf4.Value = irpf4
        cmd.Parameters.Add(prmirpf4)

        Dim prmirpf5 As New SqlClient.SqlParameter("@irpf5", SqlDbType.Money)
        prmirpf5.Value = irpf5
        cmd.Parameters.Add(prmirpf5)

        Dim prmirpf6 As New SqlClient.SqlParameter("@irpf6", SqlDbType.Money)
        prmirpf6.Value = irpf6
        cmd.Parameters.Add(prmirpf6)

        Dim prmirpf7 As New SqlClient.SqlParameter("@irpf7", SqlDbType.Money)
        prmirpf7.Value = irpf7
        cmd.Parameters.Add(prmirpf7)

        ' Subject and contact person are NVarChar, so they keep Unicode text. Their length is
        ' taken from the value, as for @numeroamarre.
        Dim prmasunto As New SqlClient.SqlParameter("@asunto", SqlDbType.NVarChar)
        prmasunto.Value = asunto
        cmd.Parameters.Add(prmasunto)

        Dim prmpersonacontacto As New SqlClient.SqlParameter("@personacontacto", SqlDbType.NVarChar)
        prmpersonacontacto.Value = personacontacto
        cmd.Parameters.Add(prmpersonacontacto)

        Dim prmfeccomienzo As New SqlClient.SqlParameter("@feccomienzo", SqlDbType.DateTime)
        prmfeccomienzo.Value = feccomienzo
        cmd.Parameters.Add(prmfeccomienzo)

        Dim prmfecfinalizacion As New SqlClient.SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        prmfecfinalizacion.Value = fecfinalizacion
        cmd.Parameters.Add(prmfecfinalizacion)

        ' estado is sent as a plain Int. Which numbers are meaningful is decided by the procedure,
        ' not here.
        Dim prmestado As New SqlClient.SqlParameter("@estado", SqlDbType.Int)
        prmestado.Value = estado
        cmd.Parameters.Add(prmestado)

        Dim prmfectope As New SqlClient.SqlParameter("@fectope", SqlDbType.DateTime)
        prmfectope.Value = fectope
        cmd.Parameters.Add(prmfectope)

        Dim prmidusuario As New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        prmidusuario.Value = idusuario
        cmd.Parameters.Add(prmidusuario)

        ' idproveedor is declared Integer but sent as Decimal, like @Idcliente and @idpropietario.
        Dim prmidproveedor As New SqlClient.SqlParameter("@idproveedor", SqlDbType.Decimal)
        prmidproveedor.Value = idproveedor
        cmd.Parameters.Add(prmidproveedor)

        Dim prmidserviciocontratado As New SqlClient.SqlParameter("@idserviciocontratado", SqlDbType.Int)
        prmidserviciocontratado.Value = idserviciocontratado
        cmd.Parameters.Add(prmidserviciocontratado)

        Dim prmidportes As New SqlClient.SqlParameter("@idportes", SqlDbType.Int)
        prmidportes.Value = idportes
        cmd.Parameters.Add(prmidportes)

        Dim prmidcde As New SqlClient.SqlParameter("@idcde", SqlDbType.Int)
        prmidcde.Value = idcde
        cmd.Parameters.Add(prmidcde)

        Dim prmidreembolso As New SqlClient.SqlParameter("@idreembolso", SqlDbType.Int)
        prmidreembolso.Value = idreembolso
        cmd.Parameters.Add(prmidreembolso)

        ' The copy flag and its date are independent parameters. The code does not require
        ' fechacopia to be meaningful only when copia is True, and it still must lie inside the
        ' datetime range.
        Dim prmcopia As New SqlClient.SqlParameter("@copia", SqlDbType.Bit)
        prmcopia.Value = copia
        cmd.Parameters.Add(prmcopia)

        Dim prmfechacopia As New SqlClient.SqlParameter("@fechacopia", SqlDbType.DateTime)
        prmfechacopia.Value = fechacopia
        cmd.Parameters.Add(prmfechacopia)

        ' mesesduracion, periocidad and modofacturacion are sent as raw Int values. No range check
        ' happens here, so 0 or a negative number reaches the procedure as is.
        Dim prmmesesduracion As New SqlClient.SqlParameter("@mesesduracion", SqlDbType.Int)
        prmmesesduracion.Value = mesesduracion
        cmd.Parameters.Add(prmmesesduracion)

        Dim prmrenovacionautomatica As New SqlClient.SqlParameter("@renovacionautomatica", SqlDbType.Bit)
        prmrenovacionautomatica.Value = renovacionautomatica
        cmd.Parameters.Add(prmrenovacionautomatica)

        Dim prmperiocidad As New SqlClient.SqlParameter("@periocidad", SqlDbType.Int)
        prmperiocidad.Value = periocidad
        cmd.Parameters.Add(prmperiocidad)

        Dim prmmodofacturacion As New SqlClient.SqlParameter("@modofacturacion", SqlDbType.Int)
        prmmodofacturacion.Value = modofacturacion
        cmd.Parameters.Add(prmmodofacturacion)

        ' ipc is a Float, so a value like 2.35 is kept at double precision. @fecultimoipc below is
        ' the only other parameter whose name refers to it.
        Dim prmipc As New SqlClient.SqlParameter("@ipc", SqlDbType.Float)
        prmipc.Value = ipc
        cmd.Parameters.Add(prmipc)

        Dim prmlocalizacion As New SqlClient.SqlParameter("@localizacion", SqlDbType.NVarChar)
        prmlocalizacion.Value = localizacion
        cmd.Parameters.Add(prmlocalizacion)

        ' manga, eslora and calado are Float, sent without rounding. The units are whatever the
        ' caller and the procedure agree on, because nothing here converts them.
        Dim prmmanga As New SqlClient.SqlParameter("@manga", SqlDbType.Float)
        prmmanga.Value = manga
        cmd.Parameters.Add(prmmanga)

        Dim prmeslora As New SqlClient.SqlParameter("@eslora", SqlDbType.Float)
        prmeslora.Value = eslora
        cmd.Parameters.Add(prmeslora)

        Dim prmcalado As New SqlClient.SqlParameter("@calado", SqlDbType.Float)
        prmcalado.Value = calado
        cmd.Parameters.Add(prmcalado)

        ' The three prices are Money, each limited to four decimal places. Monthly and yearly rent
        ' are sent independently, and neither is derived from the other here.
        Dim prmprecioalquilermes As New SqlClient.SqlParameter("@precioalquilermes", SqlDbType.Money)
        prmprecioalquilermes.Value = precioalquilermes
        cmd.Parameters.Add(prmprecioalquilermes)

        Dim prmprecioalquilerano As New SqlClient.SqlParameter("@precioalquilerano", SqlDbType.Money)
        prmprecioalquilerano.Value = precioalquilerano
        cmd.Parameters.Add(prmprecioalquilerano)

        Dim prmpreciodueno As New SqlClient.SqlParameter("@preciodueno", SqlDbType.Money)
        prmpreciodueno.Value = preciodueno
        cmd.Parameters.Add(prmpreciodueno)

        ' disponible and realquilado are separate Bit values. The code sends any combination,
        ' including both True.
        Dim prmdisponible As New SqlClient.SqlParameter("@disponible", SqlDbType.Bit)
        prmdisponible.Value = disponible
        cmd.Parameters.Add(prmdisponible)

        Dim prmrealquilado As New SqlClient.SqlParameter("@realquilado", SqlDbType.Bit)
        prmrealquilado.Value = realquilado
        cmd.Parameters.Add(prmrealquilado)

        Dim prmpantalan As New SqlClient.SqlParameter("@pantalan", SqlDbType.Int)
        prmpantalan.Value = pantalan
        cmd.Parameters.Add(prmpantalan)

        Dim prmidtipo As New SqlClient.SqlParameter("@idtipo", SqlDbType.Int)
        prmidtipo.Value = idtipo
        cmd.Parameters.Add(prmidtipo)

        Dim prmidpuerto As New SqlClient.SqlParameter("@idpuerto", SqlDbType.Int)
        prmidpuerto.Value = idpuerto
        cmd.Parameters.Add(prmidpuerto)

        Dim prmfechaconcesion As New SqlClient.SqlParameter("@fechaconcesion", SqlDbType.DateTime)
        prmfechaconcesion.Value = fechaconcesion
        cmd.Parameters.Add(prmfechaconcesion)

        ' imagen is sent as NVarChar text with its length taken from the value. A long string is
        ' passed whole, and the procedure's declared length decides what is stored.
        Dim prmimagen As New SqlClient.SqlParameter("@imagen", SqlDbType.NVarChar)
        prmimagen.Value = imagen
        cmd.Parameters.Add(prmimagen)

        ' The argument and the parameter both use the spelling obsrevaciones, so they match each
        ' other exactly. This value is independent of the earlier @Observaciones.
        Dim prmobsrevaciones As New SqlClient.SqlParameter("@obsrevaciones", SqlDbType.NVarChar)
        prmobsrevaciones.Value = obsrevaciones
        cmd.Parameters.Add(prmobsrevaciones)

        Dim prmsituacionamarre As New SqlClient.SqlParameter("@situacionamarre", SqlDbType.NVarChar)
        prmsituacionamarre.Value = situacionamarre
        cmd.Parameters.Add(prmsituacionamarre)

        ' Dates of entry, leaving and last ipc update each need a value inside the datetime range.
        ' Nothing here enforces any order between them, such as entry before leaving.
        Dim prmfecalta As New SqlClient.SqlParameter("@fecalta", SqlDbType.DateTime)
        prmfecalta.Value = fecalta
        cmd.Parameters.Add(prmfecalta)

        Dim prmfecbaja As New SqlClient.SqlParameter("@fecbaja", SqlDbType.DateTime)
        prmfecbaja.Value = fecbaja
        cmd.Parameters.Add(prmfecbaja)

        Dim prmfecultimoipc As New SqlClient.SqlParameter("@fecultimoipc", SqlDbType.DateTime)
        prmfecultimoipc.Value = fecultimoipc
        cmd.Parameters.Add(prmfecultimoipc)

        ' The forty service flags, servicio1 to servicio40, are sent one per Bit parameter in
        ' numeric order. Each maps to the procedure parameter with the same number.
        Dim prmservicio1 As New SqlClient.SqlParameter("@servicio1", SqlDbType.Bit)
        prmservicio1.Value = servicio1
        cmd.Parameters.Add(prmservicio1)

        Dim prmservicio2 As New SqlClient.SqlParameter("@servicio2", SqlDbType.Bit)
        prmservicio2.Value = servicio2
        cmd.Parameters.Add(prmservicio2)

        Dim prmservicio3 As New SqlClient.SqlParameter("@servicio3", SqlDbType.Bit)
        prmservicio3.Value = servicio3
        cmd.Parameters.Add(prmservicio3)

        Dim prmservicio4 As New SqlClient.SqlParameter("@servicio4", SqlDbType.Bit)
        prmservicio4.Value = servicio4
        cmd.Parameters.Add(prmservicio4)

        Dim prmservicio5 As New SqlClient.SqlParameter("@servicio5", SqlDbType.Bit)
        prmservicio5.Value = servicio5
        cmd.Parameters.Add(prmservicio5)

        Dim prmservicio6 As New SqlClient.SqlParameter("@servicio6", SqlDbType.Bit)
        prmservicio6.Value = servicio6
        cmd.Parameters.Add(prmservicio6)

        Dim prmservicio7 As New SqlClient.SqlParameter("@servicio7", SqlDbType.Bit)
        prmservicio7.Value = servicio7
        cmd.Parameters.Add(prmservicio7)

        Dim prmservicio8 As New SqlClient.SqlParameter("@servicio8", SqlDbType.Bit)
        prmservicio8.Value = servicio8
        cmd.Parameters.Add(prmservicio8)

        Dim prmservicio9 As New SqlClient.SqlParameter("@servicio9", SqlDbType.Bit)
        prmservicio9.Value = servicio9
        cmd.Parameters.Add(prmservicio9)

        Dim prmservicio10 As New SqlClient.SqlParameter("@servicio10", SqlDbType.Bit)
        prmservicio10.Value = servicio10
        cmd.Parameters.Add(prmservicio10)

        Dim prmservicio11 As New SqlClient.SqlParameter("@servicio11", SqlDbType.Bit)
        prmservicio11.Value = servicio11
        cmd.Parameters.Add(prmservicio11)

        Dim prmservicio12 As New SqlClient.SqlParameter("@servicio12", SqlDbType.Bit)
        prmservicio12.Value = servicio12
        cmd.Parameters.Add(prmservicio12)

        Dim prmservicio13 As New SqlClient.SqlParameter("@servicio13", SqlDbType.Bit)
        prmservicio13.Value = servicio13
        cmd.Parameters.Add(prmservicio13)

        Dim prmservicio14 As New SqlClient.SqlParameter("@servicio14", SqlDbType.Bit)
        prmservicio14.Value = servicio14
        cmd.Parameters.Add(prmservicio14)

        Dim prmservicio15 As New SqlClient.SqlParameter("@servicio15", SqlDbType.Bit)
        prmservicio15.Value = servicio15
        cmd.Parameters.Add(prmservicio15)

        Dim prmservicio16 As New SqlClient.SqlParameter("@servicio16", SqlDbType.Bit)
        prmservicio16.Value = servicio16
        cmd.Parameters.Add(prmservicio16)

        Dim prmservicio17 As New SqlClient.SqlParameter("@servicio17", SqlDbType.Bit)
        prmservicio17.Value = servicio17
        cmd.Parameters.Add(prmservicio17)

        Dim prmservicio18 As New SqlClient.SqlParameter("@servicio18", SqlDbType.Bit)
        prmservicio18.Value = servicio18
        cmd.Parameters.Add(prmservicio18)

        Dim prmservicio19 As New SqlClient.SqlParameter("@servicio19", SqlDbType.Bit)
        prmservicio19.Value = servicio19
        cmd.Parameters.Add(prmservicio19)

        Dim prmservicio20 As New SqlClient.SqlParameter("@servicio20", SqlDbType.Bit)
        prmservicio20.Value = servicio20
        cmd.Parameters.Add(prmservicio20)

        Dim prmservicio21 As New SqlClient.SqlParameter("@servicio21", SqlDbType.Bit)
        prmservicio21.Value = servicio21
        cmd.Parameters.Add(prmservicio21)

        Dim prmservicio22 As New SqlClient.SqlParameter("@servicio22", SqlDbType.Bit)
        prmservicio22.Value = servicio22
        cmd.Parameters.Add(prmservicio22)

        Dim prmservicio23 As New SqlClient.SqlParameter("@servicio23", SqlDbType.Bit)
        prmservicio23.Value = servicio23
        cmd.Parameters.Add(prmservicio23)

        Dim prmservicio24 As New SqlClient.SqlParameter("@servicio24", SqlDbType.Bit)
        prmservicio24.Value = servicio24
        cmd.Parameters.Add(prmservicio24)

        Dim prmservicio25 As New SqlClient.SqlParameter("@servicio25", SqlDbType.Bit)
        prmservicio25.Value = servicio25
        cmd.Parameters.Add(prmservicio25)

        Dim prmservicio26 As New SqlClient.SqlParameter("@servicio26", SqlDbType.Bit)
        prmservicio26.Value = servicio26
        cmd.Parameters.Add(prmservicio26)

        Dim prmservicio27 As New SqlClient.SqlParameter("@servicio27", SqlDbType.Bit)
        prmservicio27.Value = servicio27
        cmd.Parameters.Add(prmservicio27)

        Dim prmservicio28 As New SqlClient.SqlParameter("@servicio28", SqlDbType.Bit)
        prmservicio28.Value = servicio28
        cmd.Parameters.Add(prmservicio28)

        Dim prmservicio29 As New SqlClient.SqlParameter("@servicio29", SqlDbType.Bit)
        prmservicio29.Value = servicio29
        cmd.Parameters.Add(prmservicio29)

        Dim prmservicio30 As New SqlClient.SqlParameter("@servicio30", SqlDbType.Bit)
        prmservicio30.Value = servicio30
        cmd.Parameters.Add(prmservicio30)

        Dim prmservicio31 As New SqlClient.SqlParameter("@servicio31", SqlDbType.Bit)
        prmservicio31.Value = servicio31
        cmd.Parameters.Add(prmservicio31)

        Dim prmservicio32 As New SqlClient.SqlParameter("@servicio32", SqlDbType.Bit)
        prmservicio32.Value = servicio32
        cmd.Parameters.Add(prmservicio32)

        Dim prmservicio33 As New SqlClient.SqlParameter("@servicio33", SqlDbType.Bit)
        prmservicio33.Value = servicio33
        cmd.Parameters.Add(prmservicio33)

        Dim prmservicio34 As New SqlClient.SqlParameter("@servicio34", SqlDbType.Bit)
        prmservicio34.Value = servicio34
        cmd.Parameters.Add(prmservicio34)

        Dim prmservicio35 As New SqlClient.SqlParameter("@servicio35", SqlDbType.Bit)
        prmservicio35.Value = servicio35
        cmd.Parameters.Add(prmservicio35)

        Dim prmservicio36 As New SqlClient.SqlParameter("@servicio36", SqlDbType.Bit)
        prmservicio36.Value = servicio36
        cmd.Parameters.Add(prmservicio36)

        Dim prmservicio37 As New SqlClient.SqlParameter("@servicio37", SqlDbType.Bit)
        prmservicio37.Value = servicio37
        cmd.Parameters.Add(prmservicio37)

        Dim prmservicio38 As New SqlClient.SqlParameter("@servicio38", SqlDbType.Bit)
        prmservicio38.Value = servicio38
        cmd.Parameters.Add(prmservicio38)

        Dim prmservicio39 As New SqlClient.SqlParameter("@servicio39", SqlDbType.Bit)
        prmservicio39.Value = servicio39
        cmd.Parameters.Add(prmservicio39)

        ' servicio40 is the last input parameter. The return-value slot added next does not send
        ' anything to the server.
        Dim prmservicio40 As New SqlClient.SqlParameter("@servicio40", SqlDbType.Bit)
        prmservicio40.Value = servicio40
        cmd.Parameters.Add(prmservicio40)

        ' ReturnValue direction captures the integer from the procedure's RETURN statement, not a
        ' result set and not the affected-row count. The name @RETURN_VALUE is only the key used
        ' below to read it back.
        Dim prmRET As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmRET.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(prmRET)

        ' valor starts at 0 but is only returned after a successful execute and read. Any
        ' exception in the Try skips the Return entirely.
        Dim valor As Int16
        Try
            ' ExecuteNonQuery also returns a count of affected rows, which is discarded; the only
            ' result passed back is the RETURN value. An error raised inside the procedure
            ' surfaces here as a SqlException with no message box and goes to the caller.
            cmd.ExecuteNonQuery()
            ' The procedure's RETURN value is read here after ExecuteNonQuery has finished, and is
            ' narrowed from Object into Int16 by implicit conversion. A result outside -32768 to
            ' 32767, such as 40000, raises OverflowException at this point, after the procedure has
            ' already run; the Finally below still closes the connection. The Int16 is widened back
            ' to Integer on return, so callers see the same number the procedure returned.
            valor = cmd.Parameters("@RETURN_VALUE").Value
        Finally
            ' Disposing the command does not close the connection, so the explicit Close that
            ' follows is still needed.
            cmd.Dispose()
            ' Close is reached whether or not execution and the conversion above succeed.
            cnn.Close()
        End Try
        ' An Int16 such as -1 widens to the Integer -1, so a caller that tests for specific codes
        ' sees exactly the procedure's value.
        Return valor

    End Function


End Class
End Namespace
