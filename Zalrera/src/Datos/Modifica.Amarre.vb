Namespace Datos
Partial Public Class Modifica
    ''' <summary>
    ''' Sends one berth record to dbo.gestion_ActualizaAmarre and returns the procedure's RETURN
    ''' status. Every argument is always sent, so callers must supply the full record, not just the
    ''' fields that changed.
    ''' </summary>
    Public Function ActualizaAmarre(ByVal CadenaConexion As String, ByVal Registro As Integer, ByVal numeroamarre As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer, ByVal ejeralbaran As Integer, ByVal centroalbaran As Integer, ByVal Seriealbaran As String, ByVal Numeroalbaran As Integer, ByVal ejerfactura As Integer, ByVal centrofactura As Integer, ByVal Seriefactura As String, ByVal Numerofactura As Integer, ByVal idcliente As Integer, ByVal idpropietario As Integer, ByVal Dto As Double, ByVal Dtopp As Double, ByVal Idfpago As Integer, ByVal Fecha As Date, ByVal Entregado As Double, ByVal Observaciones As String, ByVal Facturado As Boolean, ByVal Contabilizado As Boolean, ByVal pagado As Boolean, ByVal Naturaleza As String, ByVal Idcuenta As String, ByVal Idcuentaabono As String, ByVal Iva As Integer, ByVal Bultos As Integer, ByVal Idagente1 As Integer, ByVal Comision1 As Double, ByVal Idagente2 As Integer, ByVal Comision2 As Double, ByVal Idmoneda As Integer, ByVal Kilos As Double, ByVal Completo As Boolean, ByVal idzona As Integer, ByVal Idrepartidor As Integer, ByVal Aceptado As Boolean, ByVal Portes As Double, ByVal Suplidos As Double, ByVal Pverde As Boolean, ByVal Reqfinanciero As Double, ByVal Fecsalida As Date, ByVal Idtipoportes As Integer, ByVal Idtransporte As Integer, ByVal Expedicion As String, ByVal tracking As String, ByVal fecprevistasalida As Date, ByVal idcodigoespecia As Integer, ByVal fecprevisto As Date, ByVal caja As Integer, ByVal feccontable As Date, ByVal idincidencias As Integer, ByVal fecservicio As Date, ByVal fecvisita As Date, ByVal liqcomision1 As Boolean, ByVal liqcomision2 As Boolean, ByVal idtecnico As Integer, ByVal fecreparacion As Date, ByVal bi1 As Double, ByVal bi2 As Double, ByVal bi3 As Double, ByVal bi4 As Double, ByVal bi5 As Double, ByVal bi6 As Double, ByVal bi7 As Double, ByVal iva1 As Double, ByVal iva2 As Double, ByVal iva3 As Double, ByVal iva4 As Double, ByVal iva5 As Double, ByVal iva6 As Double, ByVal iva7 As Double, ByVal irq1 As Double, ByVal irq2 As Double, ByVal irq3 As Double, ByVal irq4 As Double, ByVal irq5 As Double, ByVal irq6 As Double, ByVal irq7 As Double, ByVal irpf1 As Double, ByVal irpf2 As Double, ByVal irpf3 As Double, ByVal irpf4 As Double, ByVal irpf5 As Double, ByVal irpf6 As Double, ByVal irpf7 As Double, ByVal asunto As String, ByVal personacontacto As String, ByVal feccomienzo As Date, ByVal fecfinalizacion As Date, ByVal estado As Integer, ByVal fectope As Date, ByVal idusuario As Integer, ByVal idproveedor As Integer, ByVal idserviciocontratado As Integer, ByVal idportes As Integer, ByVal idcde As Integer, ByVal idreembolso As Integer, ByVal copia As Boolean, ByVal fechacopia As Date, ByVal mesesduracion As Integer, ByVal renovacionautomatica As Boolean, ByVal periocidad As Integer, ByVal modofacturacion As Integer, ByVal ipc As Double, ByVal localizacion As String, ByVal manga As Double, ByVal eslora As Double, ByVal calado As Double, ByVal precioalquilermes As Double, ByVal precioalquilerano As Double, ByVal preciodueno As Double, ByVal disponible As Boolean, ByVal realquilado As Boolean, ByVal pantalan As Integer, ByVal idtipo As Integer, ByVal idpuerto As Integer, ByVal fechaconcesion As Date, ByVal imagen As String, ByVal obsrevaciones As String, ByVal situacionamarre As String, ByVal fecalta As Date, ByVal fecbaja As Date, ByVal fecultimoipc As Date, ByVal servicio1 As Boolean, ByVal servicio2 As Boolean, ByVal servicio3 As Boolean, ByVal servicio4 As Boolean, ByVal servicio5 As Boolean, ByVal servicio6 As Boolean, ByVal servicio7 As Boolean, ByVal servicio8 As Boolean, ByVal servicio9 As Boolean, ByVal servicio10 As Boolean, ByVal servicio11 As Boolean, ByVal servicio12 As Boolean, ByVal servicio13 As Boolean, ByVal servicio14 As Boolean, ByVal servicio15 As Boolean, ByVal servicio16 As Boolean, ByVal servicio17 As Boolean, ByVal servicio18 As Boolean, ByVal servicio19 As Boolean, ByVal servicio20 As Boolean, ByVal servicio21 As Boolean, ByVal servicio22 As Boolean, ByVal servicio23 As Boolean, ByVal servicio24 As Boolean, ByVal servicio25 As Boolean, ByVal servicio26 As Boolean, ByVal servicio27 As Boolean, ByVal servicio28 As Boolean, ByVal servicio29 As Boolean, ByVal servicio30 As Boolean, ByVal servicio31 As Boolean, ByVal servicio32 As Boolean, ByVal servicio33 As Boolean, ByVal servicio34 As Boolean, ByVal servicio35 As Boolean, ByVal servicio36 As Boolean, ByVal servicio37 As Boolean, ByVal servicio38 As Boolean, ByVal servicio39 As Boolean, ByVal servicio40 As Boolean) As Integer
        ' The connection string is parsed here, outside the Try below, so a malformed
        ' CadenaConexion raises ArgumentException straight to the caller with no message box.
        ' Nothing is opened yet; cn only holds the settings until Open runs.
        Dim cn As New SqlClient.SqlConnection(CadenaConexion)
        ' This Try covers only opening the connection and catches only SqlException. Any other
        ' exception from Open, such as InvalidOperationException, passes straight to the caller
        ' without a message box.
        Try
            ' The connection was created on the line above and starts out Closed, so this check
            ' always passes and Open always runs.
            If cn.State <> ConnectionState.Open Then
                ' Open takes a free physical connection from the SqlClient pool when one with the
                ' same connection string exists, and otherwise opens a new one. An unreachable
                ' server or a refused login surfaces as SqlException and goes to the Catch below.
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            ' The message box is modal, so the calling thread waits here until the user closes it,
            ' and only then does the rethrow run. The user sees ex.Message, and the caller still
            ' receives the full exception afterwards.
            MessageBox.Show(ex.Message)
            ' Throw with no operand rethrows the same exception with its original stack trace, so
            ' callers see where Open failed. Execution leaves the method here, so no command is
            ' built and no status is returned.
            Throw
        End Try
        ' The command takes its connection from cn, so the connection must be the open one from
        ' above before ExecuteNonQuery runs.
        Dim cm As New SqlClient.SqlCommand
        ' Assigning the connection neither opens nor checks it. cn is open by this point because a
        ' failed Open leaves the method through the Catch above.
        cm.Connection = cn
        ' With CommandType.StoredProcedure, SqlClient passes each parameter by its name. The
        ' strings given to SqlParameter must therefore match the procedure's parameter names. The
        ' VB argument names and the order of Add calls do not matter.
        cm.CommandText = "dbo.gestion_ActualizaAmarre"
        ' With StoredProcedure, CommandText is read as a procedure name, here qualified with the
        ' dbo schema, and not as SQL text. A procedure that does not exist or that the login may
        ' not run only raises an error at ExecuteNonQuery, not on this line.
        cm.CommandType = CommandType.StoredProcedure

        ' Every parameter below follows the same three steps: create it with a SQL name and type,
        ' copy the argument into Value, then add it to cm.Parameters. Without the Add step the
        ' argument never reaches the procedure.
        Dim prmRegistro As New SqlClient.SqlParameter("@Registro", SqlDbType.Int)
        prmRegistro.Value = Registro
        cm.Parameters.Add(prmRegistro)

        ' NVarChar sends the text as Unicode, so every character reaches the procedure unchanged.
        ' The Char parameters such as @Serie go as non-Unicode text and are converted to the code
        ' page of the server's collation, so characters that code page lacks do not survive.
        Dim prmnumeroamarre As New SqlClient.SqlParameter("@numeroamarre", SqlDbType.NVarChar)
        prmnumeroamarre.Value = numeroamarre
        cm.Parameters.Add(prmnumeroamarre)

        ' @Ejercicio, @Idcentro, @Serie and @Numero are sent as four separate values. Nothing here
        ' combines them or checks one against another.
        Dim prmEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        prmEjercicio.Value = Ejercicio
        cm.Parameters.Add(prmEjercicio)

        ' Centro is sent under the name @Idcentro, not @Centro, so renaming either side breaks the
        ' binding.
        Dim prmCentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)
        ' Centro goes as int under @Idcentro, so tracing this value on the SQL side means looking
        ' for Idcentro, not Centro.
        prmCentro.Value = Centro
        cm.Parameters.Add(prmCentro)

        ' No Size is set on Char parameters, so SqlClient takes the length from the string passed
        ' in. A string of Nothing leaves Value as Nothing, which SqlClient treats as not supplied.
        ' The procedure then uses its own default for that parameter, or fails if it has none. The
        ' NVarChar parameters follow the same rules.
        Dim prmSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        ' When the procedure declares @Serie with a fixed length, SQL Server pads shorter text
        ' with trailing spaces. It cuts longer text to that length without raising an error.
        prmSerie.Value = Serie
        cm.Parameters.Add(prmSerie)

        ' Numero is an Integer but goes out as Decimal. SqlClient converts the boxed value, so
        ' every Integer value fits without loss. The same applies to @Numerofactura, @Idcliente,
        ' @idpropietario, @Bultos and @idproveedor.
        Dim prmNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        ' The argument is an Integer, so the decimal never has a fractional part. For example,
        ' Numero = 1234 reaches the procedure as 1234.
        prmNumero.Value = Numero
        cm.Parameters.Add(prmNumero)

        ' The albaran fields repeat the Ejercicio, Centro, Serie and Numero pattern, with two
        ' differences. The centre keeps its own name, @centroalbaran, and the number goes as Int
        ' instead of Decimal.
        Dim prmejeralbaran As New SqlClient.SqlParameter("@ejeralbaran", SqlDbType.Int)
        prmejeralbaran.Value = ejeralbaran
        cm.Parameters.Add(prmejeralbaran)

        Dim prmcentroalbaran As New SqlClient.SqlParameter("@centroalbaran", SqlDbType.Int)
        prmcentroalbaran.Value = centroalbaran
        cm.Parameters.Add(prmcentroalbaran)

        Dim prmseriealbaran As New SqlClient.SqlParameter("@seriealbaran", SqlDbType.Char)
        prmseriealbaran.Value = Seriealbaran
        cm.Parameters.Add(prmseriealbaran)

        Dim prmnumeroalbaran As New SqlClient.SqlParameter("@numeroalbaran", SqlDbType.Int)
        prmnumeroalbaran.Value = Numeroalbaran
        cm.Parameters.Add(prmnumeroalbaran)

        ' The factura group has the same layout as the albaran group, except that @Numerofactura
        ' goes as Decimal like @Numero, while @numeroalbaran goes as Int.
        Dim prmejerfactura As New SqlClient.SqlParameter("@ejerfactura", SqlDbType.Int)
        prmejerfactura.Value = ejerfactura
        cm.Parameters.Add(prmejerfactura)

        Dim prmCentrofactura As New SqlClient.SqlParameter("@centrofactura", SqlDbType.Int)
        prmCentrofactura.Value = centrofactura
        cm.Parameters.Add(prmCentrofactura)

        Dim prmSeriefactura As New SqlClient.SqlParameter("@Seriefactura", SqlDbType.Char)
        prmSeriefactura.Value = Seriefactura
        cm.Parameters.Add(prmSeriefactura)

        Dim prmNumerofactura As New SqlClient.SqlParameter("@Numerofactura", SqlDbType.Decimal)
        prmNumerofactura.Value = Numerofactura
        cm.Parameters.Add(prmNumerofactura)

        Dim prmIdcliente As New SqlClient.SqlParameter("@Idcliente", SqlDbType.Decimal)
        prmIdcliente.Value = idcliente
        cm.Parameters.Add(prmIdcliente)

        Dim prmidpropietario As New SqlClient.SqlParameter("@idpropietario", SqlDbType.Decimal)
        prmidpropietario.Value = idpropietario
        cm.Parameters.Add(prmidpropietario)

        ' SQL float is an 8-byte value, the same size as a .NET Double. Dto, Dtopp, the
        ' commissions, Kilos, reqfinanciero, ipc and the berth dimensions pass through without
        ' rounding, unlike the Money fields.
        Dim prmDto As New SqlClient.SqlParameter("@Dto", SqlDbType.Float)
        ' @Dto and @Dtopp are forwarded as the caller computed them. No range check is done here,
        ' so a negative or very large value reaches the procedure as given.
        prmDto.Value = Dto
        cm.Parameters.Add(prmDto)

        Dim prmDtopp As New SqlClient.SqlParameter("@Dtopp", SqlDbType.Float)
        prmDtopp.Value = Dtopp
        cm.Parameters.Add(prmDtopp)

        Dim prmIdfpago As New SqlClient.SqlParameter("@Idfpago", SqlDbType.Int)
        prmIdfpago.Value = Idfpago
        cm.Parameters.Add(prmIdfpago)

        ' Date arguments are sent as SQL datetime. An unset Date (Date.MinValue) lies below the
        ' datetime lower bound, so it fails with SqlTypeException when the command executes, not
        ' here. This applies to every DateTime parameter below.
        Dim prmFecha As New SqlClient.SqlParameter("@Fecha", SqlDbType.DateTime)
        ' SQL datetime stores time in steps of one three-hundredth of a second, so milliseconds
        ' are rounded. For example, a time ending in .001 seconds is stored ending in .000, and
        ' one ending in .002 is stored ending in .003. The .NET and SQL upper limits are the same,
        ' so only the lower end can fail.
        prmFecha.Value = Fecha
        cm.Parameters.Add(prmFecha)

        ' SQL money keeps four decimal places, so a Double is rounded when converted. For example,
        ' 12.34567 is stored as 12.3457. Every Money parameter below behaves the same way.
        Dim prmEntregado As New SqlClient.SqlParameter("@Entregado", SqlDbType.Money)
        ' Entregado uses money while Dto and Dtopp above use float. The same Double therefore
        ' loses digits beyond the fourth decimal here but keeps them there.
        prmEntregado.Value = Entregado
        cm.Parameters.Add(prmEntregado)

        Dim prmObservaciones As New SqlClient.SqlParameter("@Observaciones", SqlDbType.NVarChar)
        prmObservaciones.Value = Observaciones
        cm.Parameters.Add(prmObservaciones)

        Dim prmFacturado As New SqlClient.SqlParameter("@Facturado", SqlDbType.Bit)
        ' @Facturado, @Contabilizado and @Pagado are sent independently of each other and of the
        ' invoice fields above. The method does not check, for example, that Facturado is True
        ' only when ejerfactura and Numerofactura are set.
        prmFacturado.Value = Facturado
        cm.Parameters.Add(prmFacturado)

        Dim prmContabilizado As New SqlClient.SqlParameter("@Contabilizado", SqlDbType.Bit)
        prmContabilizado.Value = Contabilizado
        cm.Parameters.Add(prmContabilizado)

        Dim prmPagado As New SqlClient.SqlParameter("@Pagado", SqlDbType.Bit)
        prmPagado.Value = pagado
        cm.Parameters.Add(prmPagado)

        Dim prmNaturaleza As New SqlClient.SqlParameter("@Naturaleza", SqlDbType.NVarChar)
        prmNaturaleza.Value = Naturaleza
        cm.Parameters.Add(prmNaturaleza)

        Dim prmIdcuenta As New SqlClient.SqlParameter("@Idcuenta", SqlDbType.Char)
        ' Idcuenta and Idcuentaabono are Strings sent as char, not numbers. Their text passes
        ' through without numeric conversion and keeps whatever formatting the caller gave it.
        prmIdcuenta.Value = Idcuenta
        cm.Parameters.Add(prmIdcuenta)

        Dim prmIdcuentaabono As New SqlClient.SqlParameter("@Idcuentaabono", SqlDbType.Char)
        prmIdcuentaabono.Value = Idcuentaabono
        cm.Parameters.Add(prmIdcuentaabono)

        ' @Iva is a single Integer sent as int. It is separate from the seven money amounts @iva1
        ' to @iva7.
        Dim prmIva As New SqlClient.SqlParameter("@Iva", SqlDbType.Int)
        prmIva.Value = Iva
        cm.Parameters.Add(prmIva)

        Dim prmBultos As New SqlClient.SqlParameter("@Bultos", SqlDbType.Decimal)
        prmBultos.Value = Bultos
        cm.Parameters.Add(prmBultos)

        Dim prmIdagente1 As New SqlClient.SqlParameter("@Idagente1", SqlDbType.Int)
        ' The agents are paired by number: @Idagente1 with @Comision1, and @Idagente2 with
        ' @Comision2. Swapping the arguments of only one pair attaches a commission to the wrong
        ' agent without any error.
        prmIdagente1.Value = Idagente1
        cm.Parameters.Add(prmIdagente1)

        Dim prmComision1 As New SqlClient.SqlParameter("@Comision1", SqlDbType.Float)
        prmComision1.Value = Comision1
        cm.Parameters.Add(prmComision1)

        Dim prmIdagente2 As New SqlClient.SqlParameter("@Idagente2", SqlDbType.Int)
        prmIdagente2.Value = Idagente2
        cm.Parameters.Add(prmIdagente2)

        Dim prmComision2 As New SqlClient.SqlParameter("@Comision2", SqlDbType.Float)
        prmComision2.Value = Comision2
        cm.Parameters.Add(prmComision2)

        Dim prmIdmoneda As New SqlClient.SqlParameter("@idmoneda", SqlDbType.Int)
        ' The SQL name is @idmoneda in lower case while the VB argument is Idmoneda. Only the
        ' string here is what the procedure sees.
        prmIdmoneda.Value = Idmoneda
        cm.Parameters.Add(prmIdmoneda)

        Dim prmKilos As New SqlClient.SqlParameter("@Kilos", SqlDbType.Float)
        prmKilos.Value = Kilos
        cm.Parameters.Add(prmKilos)

        Dim prmCompleto As New SqlClient.SqlParameter("@Completo", SqlDbType.Bit)
        prmCompleto.Value = Completo
        cm.Parameters.Add(prmCompleto)

        Dim prmIdzona As New SqlClient.SqlParameter("@Idzona", SqlDbType.Int)
        prmIdzona.Value = idzona
        cm.Parameters.Add(prmIdzona)

        Dim prmIdrepartidor As New SqlClient.SqlParameter("@Idrepartidor", SqlDbType.Int)
        prmIdrepartidor.Value = Idrepartidor
        cm.Parameters.Add(prmIdrepartidor)

        Dim prmAceptado As New SqlClient.SqlParameter("@Aceptado", SqlDbType.Bit)
        prmAceptado.Value = Aceptado
        cm.Parameters.Add(prmAceptado)

        Dim prmPortes As New SqlClient.SqlParameter("@Portes", SqlDbType.Money)
        ' @Portes and @Suplidos are money, so both are rounded to four decimals in the same way as
        ' @Entregado.
        prmPortes.Value = Portes
        cm.Parameters.Add(prmPortes)

        Dim prmSuplidos As New SqlClient.SqlParameter("@Suplidos", SqlDbType.Money)
        prmSuplidos.Value = Suplidos
        cm.Parameters.Add(prmSuplidos)

        Dim prmpverde As New SqlClient.SqlParameter("@pverde", SqlDbType.Bit)
        prmpverde.Value = Pverde
        cm.Parameters.Add(prmpverde)

        Dim prmreqfinanciero As New SqlClient.SqlParameter("@reqfinanciero", SqlDbType.Float)
        prmreqfinanciero.Value = Reqfinanciero
        cm.Parameters.Add(prmreqfinanciero)

        Dim prmfecsalida As New SqlClient.SqlParameter("@fecsalida", SqlDbType.DateTime)
        ' Like every date in this call, @fecsalida must hold a real date within datetime's range
        ' even when the record has no such date. A VB Date cannot be Nothing, and this method
        ' never sends DBNull.
        prmfecsalida.Value = Fecsalida
        cm.Parameters.Add(prmfecsalida)

        Dim prmIdtipoportes As New SqlClient.SqlParameter("@Idtipoportes", SqlDbType.Int)
        prmIdtipoportes.Value = Idtipoportes
        cm.Parameters.Add(prmIdtipoportes)

        Dim prmIdtransporte As New SqlClient.SqlParameter("@Idtransporte", SqlDbType.Int)
        prmIdtransporte.Value = Idtransporte
        cm.Parameters.Add(prmIdtransporte)

        Dim prmexpedicion As New SqlClient.SqlParameter("@expedicion", SqlDbType.Char)
        ' @expedicion and @tracking are char like @Serie, so the procedure's declared lengths pad
        ' or cut their text in the same way.
        prmexpedicion.Value = Expedicion
        cm.Parameters.Add(prmexpedicion)

        Dim prmtracking As New SqlClient.SqlParameter("@tracking", SqlDbType.Char)
        prmtracking.Value = tracking
        cm.Parameters.Add(prmtracking)

        Dim prmfecprevistasalida As New SqlClient.SqlParameter("@fecprevistasalida", SqlDbType.DateTime)
        ' @fecprevistasalida and @fecprevisto are separate dates, and both are sent on every call
        ' whatever their values.
        prmfecprevistasalida.Value = fecprevistasalida
        cm.Parameters.Add(prmfecprevistasalida)

        Dim prmidcodigoespecia As New SqlClient.SqlParameter("@idcodigoespecia", SqlDbType.Int)
        prmidcodigoespecia.Value = idcodigoespecia
        cm.Parameters.Add(prmidcodigoespecia)

        Dim prmfecprevisto As New SqlClient.SqlParameter("@fecprevisto", SqlDbType.DateTime)
        prmfecprevisto.Value = fecprevisto
        cm.Parameters.Add(prmfecprevisto)

        Dim prmcaja As New SqlClient.SqlParameter("@caja", SqlDbType.Int)
        prmcaja.Value = caja
        cm.Parameters.Add(prmcaja)

        Dim prmfeccontable As New SqlClient.SqlParameter("@feccontable", SqlDbType.DateTime)
        ' @feccontable is sent alongside @Fecha, and the method does not copy one into the other,
        ' so each needs its own valid datetime.
        prmfeccontable.Value = feccontable
        cm.Parameters.Add(prmfeccontable)

        Dim prmidincidencias As New SqlClient.SqlParameter("@idincidencias", SqlDbType.Int)
        prmidincidencias.Value = idincidencias
        cm.Parameters.Add(prmidincidencias)

        Dim prmfecservicio As New SqlClient.SqlParameter("@fecservicio", SqlDbType.DateTime)
        prmfecservicio.Value = fecservicio
        cm.Parameters.Add(prmfecservicio)

        Dim prmfecvisita As New SqlClient.SqlParameter("@fecvisita", SqlDbType.DateTime)
        prmfecvisita.Value = fecvisita
        cm.Parameters.Add(prmfecvisita)

        Dim prmliqcomision1 As New SqlClient.SqlParameter("@liqcomision1", SqlDbType.Bit)
        ' @liqcomision1 and @liqcomision2 are numbered like the agent pairs above, but the method
        ' does not link them to @Comision1 or @Comision2. Each flag goes out exactly as passed.
        prmliqcomision1.Value = liqcomision1
        cm.Parameters.Add(prmliqcomision1)

        Dim prmliqcomision2 As New SqlClient.SqlParameter("@liqcomision2", SqlDbType.Bit)
        prmliqcomision2.Value = liqcomision2
        cm.Parameters.Add(prmliqcomision2)

        Dim prmidtecnico As New SqlClient.SqlParameter("@idtecnico", SqlDbType.Int)
        prmidtecnico.Value = idtecnico
        cm.Parameters.Add(prmidtecnico)

        Dim prmfecreparacion As New SqlClient.SqlParameter("@fecreparacion", SqlDbType.DateTime)
        prmfecreparacion.Value = fecreparacion
        cm.Parameters.Add(prmfecreparacion)

        ' The bi, iva, req and irpf groups each hold seven money values numbered 1 to 7. Each
        ' value is bound by its own name, so the procedure relies on the name, not on position.
        Dim prmbi1 As New SqlClient.SqlParameter("@bi1", SqlDbType.Money)
        prmbi1.Value = bi1
        cm.Parameters.Add(prmbi1)

        Dim prmbi2 As New SqlClient.SqlParameter("@bi2", SqlDbType.Money)
        prmbi2.Value = bi2
        cm.Parameters.Add(prmbi2)

        Dim prmbi3 As New SqlClient.SqlParameter("@bi3", SqlDbType.Money)
        prmbi3.Value = bi3
        cm.Parameters.Add(prmbi3)

        Dim prmbi4 As New SqlClient.SqlParameter("@bi4", SqlDbType.Money)
        prmbi4.Value = bi4
        cm.Parameters.Add(prmbi4)

        Dim prmbi5 As New SqlClient.SqlParameter("@bi5", SqlDbType.Money)
        prmbi5.Value = bi5
        cm.Parameters.Add(prmbi5)

        Dim prmbi6 As New SqlClient.SqlParameter("@bi6", SqlDbType.Money)
        prmbi6.Value = bi6
        cm.Parameters.Add(prmbi6)

        Dim prmbi7 As New SqlClient.SqlParameter("@bi7", SqlDbType.Money)
        prmbi7.Value = bi7
        cm.Parameters.Add(prmbi7)

        ' iva1 to iva7 are Doubles sent as money, so a value such as 21.5 arrives as 21.5000. The
        ' single @Iva above is an int and cannot carry a fraction.
        Dim prmiva1 As New SqlClient.SqlParameter("@iva1", SqlDbType.Money)
        prmiva1.Value = iva1
        cm.Parameters.Add(prmiva1)

        Dim prmiva2 As New SqlClient.SqlParameter("@iva2", SqlDbType.Money)
        prmiva2.Value = iva2
        cm.Parameters.Add(prmiva2)

        Dim prmiva3 As New SqlClient.SqlParameter("@iva3", SqlDbType.Money)
        prmiva3.Value = iva3
        cm.Parameters.Add(prmiva3)

        Dim prmiva4 As New SqlClient.SqlParameter("@iva4", SqlDbType.Money)
        prmiva4.Value = iva4
        cm.Parameters.Add(prmiva4)

        Dim prmiva5 As New SqlClient.SqlParameter("@iva5", SqlDbType.Money)
        prmiva5.Value = iva5
        cm.Parameters.Add(prmiva5)

        Dim prmiva6 As New SqlClient.SqlParameter("@iva6", SqlDbType.Money)
        prmiva6.Value = iva6
        cm.Parameters.Add(prmiva6)

        Dim prmiva7 As New SqlClient.SqlParameter("@iva7", SqlDbType.Money)
        prmiva7.Value = iva7
        cm.Parameters.Add(prmiva7)

        ' The irq1 to irq7 arguments go to @req1 to @req7. The SQL names, not the VB names, are
        ' what the procedure sees.
        Dim prmreq1 As New SqlClient.SqlParameter("@req1", SqlDbType.Money)
        prmreq1.Value = irq1
        cm.Parameters.Add(prmreq1)

        Dim prmreq2 As New SqlClient.SqlParameter("@req2", SqlDbType.Money)
        prmreq2.Value = irq2
        cm.Parameters.Add(prmreq2)

        Dim prmreq3 As New SqlClient.SqlParameter("@req3", SqlDbType.Money)
        prmreq3.Value = irq3
        cm.Parameters.Add(prmreq3)

        Dim prmreq4 As New SqlClient.SqlParameter("@req4", SqlDbType.Money)
        prmreq4.Value = irq4
        cm.Parameters.Add(prmreq4)

        Dim prmreq5 As New SqlClient.SqlParameter("@req5", SqlDbType.Money)
        prmreq5.Value = irq5
        cm.Parameters.Add(prmreq5)

        Dim prmreq6 As New SqlClient.SqlParameter("@req6", SqlDbType.Money)
        prmreq6.Value = irq6
        cm.Parameters.Add(prmreq6)

        Dim prmreq7 As New SqlClient.SqlParameter("@req7", SqlDbType.Money)
        prmreq7.Value = irq7
        cm.Parameters.Add(prmreq7)

        Dim prmirpf1 As New SqlClient.SqlParameter("@irpf1", SqlDbType.Money)
        ' The irpf amounts complete the four money groups. All twenty-eight values are sent on
        ' every call, so a caller that uses fewer slots must still pass a value for the rest.
        prmirpf1.Value = irpf1
        cm.Parameters.Add(prmirpf1)

        Dim prmirpf2 As New SqlClient.SqlParameter("@irpf2", SqlDbType.Money)
        prmirpf2.Value = irpf2
        cm.Parameters.Add(prmirpf2)

        Dim prmirpf3 As New SqlClient.SqlParameter("@irpf3", SqlDbType.Money)
        prmirpf3.Value = irpf3
        cm.Parameters.Add(prmirpf3)

        Dim prmirpf4 As New SqlClient.SqlParameter("@irpf4", SqlDbType.Money)
        prmirpf4.Value = irpf4
        cm.Parameters.Add(prmirpf4)

        Dim prmirpf5 As New SqlClient.SqlParameter("@irpf5", SqlDbType.Money)
        prmirpf5.Value = irpf5
        cm.Parameters.Add(prmirpf5)

        Dim prmirpf6 As New SqlClient.SqlParameter("@irpf6", SqlDbType.Money)
        prmirpf6.Value = irpf6
        cm.Parameters.Add(prmirpf6)

        Dim prmirpf7 As New SqlClient.SqlParameter("@irpf7", SqlDbType.Money)
        prmirpf7.Value = irpf7
        cm.Parameters.Add(prmirpf7)

        Dim prmasunto As New SqlClient.SqlParameter("@asunto", SqlDbType.NVarChar)
        ' @asunto and @personacontacto are NVarChar with no Size, so each goes with the length of
        ' the string given. No limit is applied on this side.
        prmasunto.Value = asunto
        cm.Parameters.Add(prmasunto)

        Dim prmpersonacontacto As New SqlClient.SqlParameter("@personacontacto", SqlDbType.NVarChar)
        prmpersonacontacto.Value = personacontacto
        cm.Parameters.Add(prmpersonacontacto)

        Dim prmfeccomienzo As New SqlClient.SqlParameter("@feccomienzo", SqlDbType.DateTime)
        ' The method does not check that fecfinalizacion comes after feccomienzo, or that @fectope
        ' lies between them. The procedure receives the three dates as passed, subject only to
        ' datetime's range and rounding.
        prmfeccomienzo.Value = feccomienzo
        cm.Parameters.Add(prmfeccomienzo)

        Dim prmfecfinalizacion As New SqlClient.SqlParameter("@fecfinalizacion", SqlDbType.DateTime)
        prmfecfinalizacion.Value = fecfinalizacion
        cm.Parameters.Add(prmfecfinalizacion)

        Dim prmestado As New SqlClient.SqlParameter("@estado", SqlDbType.Int)
        prmestado.Value = estado
        cm.Parameters.Add(prmestado)

        Dim prmfectope As New SqlClient.SqlParameter("@fectope", SqlDbType.DateTime)
        prmfectope.Value = fectope
        cm.Parameters.Add(prmfectope)

        Dim prmidusuario As New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        ' @idusuario is an ordinary int argument. The method does not take it from the connection
        ' or the login, so the caller decides which value goes out.
        prmidusuario.Value = idusuario
        cm.Parameters.Add(prmidusuario)

        Dim prmidproveedor As New SqlClient.SqlParameter("@idproveedor", SqlDbType.Decimal)
        prmidproveedor.Value = idproveedor
        cm.Parameters.Add(prmidproveedor)

        Dim prmidserviciocontratado As New SqlClient.SqlParameter("@idserviciocontratado", SqlDbType.Int)
        prmidserviciocontratado.Value = idserviciocontratado
        cm.Parameters.Add(prmidserviciocontratado)

        Dim prmidportes As New SqlClient.SqlParameter("@idportes", SqlDbType.Int)
        prmidportes.Value = idportes
        cm.Parameters.Add(prmidportes)

        Dim prmidcde As New SqlClient.SqlParameter("@idcde", SqlDbType.Int)
        prmidcde.Value = idcde
        cm.Parameters.Add(prmidcde)

        Dim prmidreembolso As New SqlClient.SqlParameter("@idreembolso", SqlDbType.Int)
        prmidreembolso.Value = idreembolso
        cm.Parameters.Add(prmidreembolso)

        Dim prmcopia As New SqlClient.SqlParameter("@copia", SqlDbType.Bit)
        ' @copia and @fechacopia are independent. fechacopia must still be a valid datetime when
        ' copia is False, because both are always sent.
        prmcopia.Value = copia
        cm.Parameters.Add(prmcopia)

        Dim prmfechacopia As New SqlClient.SqlParameter("@fechacopia", SqlDbType.DateTime)
        prmfechacopia.Value = fechacopia
        cm.Parameters.Add(prmfechacopia)

        Dim prmmesesduracion As New SqlClient.SqlParameter("@mesesduracion", SqlDbType.Int)
        ' @mesesduracion, @renovacionautomatica, @periocidad and @modofacturacion go out as plain
        ' int and bit values with no range check. A zero or negative count therefore reaches the
        ' procedure unchanged.
        prmmesesduracion.Value = mesesduracion
        cm.Parameters.Add(prmmesesduracion)

        Dim prmrenovacionautomatica As New SqlClient.SqlParameter("@renovacionautomatica", SqlDbType.Bit)
        prmrenovacionautomatica.Value = renovacionautomatica
        cm.Parameters.Add(prmrenovacionautomatica)

        Dim prmperiocidad As New SqlClient.SqlParameter("@periocidad", SqlDbType.Int)
        prmperiocidad.Value = periocidad
        cm.Parameters.Add(prmperiocidad)

        Dim prmmodofacturacion As New SqlClient.SqlParameter("@modofacturacion", SqlDbType.Int)
        prmmodofacturacion.Value = modofacturacion
        cm.Parameters.Add(prmmodofacturacion)

        Dim prmipc As New SqlClient.SqlParameter("@ipc", SqlDbType.Float)
        ' @ipc is float and is not rounded. The prices a few parameters down are money and are
        ' rounded to four decimals.
        prmipc.Value = ipc
        cm.Parameters.Add(prmipc)

        Dim prmlocalizacion As New SqlClient.SqlParameter("@localizacion", SqlDbType.NVarChar)
        prmlocalizacion.Value = localizacion
        cm.Parameters.Add(prmlocalizacion)

        Dim prmmanga As New SqlClient.SqlParameter("@manga", SqlDbType.Float)
        ' The method does not check that @manga, @eslora and @calado are positive, so 0 or a
        ' negative value is sent as given.
        prmmanga.Value = manga
        cm.Parameters.Add(prmmanga)

        Dim prmeslora As New SqlClient.SqlParameter("@eslora", SqlDbType.Float)
        prmeslora.Value = eslora
        cm.Parameters.Add(prmeslora)

        Dim prmcalado As New SqlClient.SqlParameter("@calado", SqlDbType.Float)
        prmcalado.Value = calado
        cm.Parameters.Add(prmcalado)

        Dim prmprecioalquilermes As New SqlClient.SqlParameter("@precioalquilermes", SqlDbType.Money)
        ' @precioalquilermes and @precioalquilerano are sent separately, and this method does not
        ' derive one from the other. A caller that changes one must also pass the value it wants
        ' for the other.
        prmprecioalquilermes.Value = precioalquilermes
        cm.Parameters.Add(prmprecioalquilermes)

        Dim prmprecioalquilerano As New SqlClient.SqlParameter("@precioalquilerano", SqlDbType.Money)
        prmprecioalquilerano.Value = precioalquilerano
        cm.Parameters.Add(prmprecioalquilerano)

        Dim prmpreciodueno As New SqlClient.SqlParameter("@preciodueno", SqlDbType.Money)
        prmpreciodueno.Value = preciodueno
        cm.Parameters.Add(prmpreciodueno)

        Dim prmdisponible As New SqlClient.SqlParameter("@disponible", SqlDbType.Bit)
        ' @disponible and @realquilado are independent bits. Any combination, including both True,
        ' passes through without a check.
        prmdisponible.Value = disponible
        cm.Parameters.Add(prmdisponible)

        Dim prmrealquilado As New SqlClient.SqlParameter("@realquilado", SqlDbType.Bit)
        prmrealquilado.Value = realquilado
        cm.Parameters.Add(prmrealquilado)

        Dim prmpantalan As New SqlClient.SqlParameter("@pantalan", SqlDbType.Int)
        ' @pantalan, @idtipo and @idpuerto are plain ints, and nothing here checks that the values
        ' they carry exist anywhere.
        prmpantalan.Value = pantalan
        cm.Parameters.Add(prmpantalan)

        Dim prmidtipo As New SqlClient.SqlParameter("@idtipo", SqlDbType.Int)
        prmidtipo.Value = idtipo
        cm.Parameters.Add(prmidtipo)

        Dim prmidpuerto As New SqlClient.SqlParameter("@idpuerto", SqlDbType.Int)
        prmidpuerto.Value = idpuerto
        cm.Parameters.Add(prmidpuerto)

        Dim prmfechaconcesion As New SqlClient.SqlParameter("@fechaconcesion", SqlDbType.DateTime)
        prmfechaconcesion.Value = fechaconcesion
        cm.Parameters.Add(prmfechaconcesion)

        Dim prmimagen As New SqlClient.SqlParameter("@imagen", SqlDbType.NVarChar)
        ' @imagen is text, not binary. The argument is a String, so the procedure receives
        ' characters whatever the caller puts there.
        prmimagen.Value = imagen
        cm.Parameters.Add(prmimagen)

        ' @obsrevaciones is a separate parameter from @Observaciones, and each carries its own
        ' argument. Merging or renaming either one changes what the procedure receives.
        Dim prmobsrevaciones As New SqlClient.SqlParameter("@obsrevaciones", SqlDbType.NVarChar)
        prmobsrevaciones.Value = obsrevaciones
        cm.Parameters.Add(prmobsrevaciones)

        Dim prmsituacionamarre As New SqlClient.SqlParameter("@situacionamarre", SqlDbType.NVarChar)
        prmsituacionamarre.Value = situacionamarre
        cm.Parameters.Add(prmsituacionamarre)

        Dim prmfecalta As New SqlClient.SqlParameter("@fecalta", SqlDbType.DateTime)
        ' @fecbaja must be a valid datetime even for a record that has none, because every date is
        ' always sent. The method does not compare it with @fecalta.
        prmfecalta.Value = fecalta
        cm.Parameters.Add(prmfecalta)

        Dim prmfecbaja As New SqlClient.SqlParameter("@fecbaja", SqlDbType.DateTime)
        prmfecbaja.Value = fecbaja
        cm.Parameters.Add(prmfecbaja)

        Dim prmfecultimoipc As New SqlClient.SqlParameter("@fecultimoipc", SqlDbType.DateTime)
        ' @fecultimoipc is a datetime like the other dates, with the same range and rounding
        ' rules.
        prmfecultimoipc.Value = fecultimoipc
        cm.Parameters.Add(prmfecultimoipc)

        ' The forty servicio flags are sent one per parameter, @servicio1 to @servicio40. The
        ' procedure must declare all forty names. A Boolean True becomes bit 1 and False becomes
        ' bit 0.
        Dim prmservicio1 As New SqlClient.SqlParameter("@servicio1", SqlDbType.Bit)
        prmservicio1.Value = servicio1
        cm.Parameters.Add(prmservicio1)

        ' Every servicio argument is a Boolean, so passing them to this method in a shifted order
        ' compiles and runs. Each later flag would then land in the wrong parameter with no error.
        Dim prmservicio2 As New SqlClient.SqlParameter("@servicio2", SqlDbType.Bit)
        prmservicio2.Value = servicio2
        cm.Parameters.Add(prmservicio2)

        Dim prmservicio3 As New SqlClient.SqlParameter("@servicio3", SqlDbType.Bit)
        prmservicio3.Value = servicio3
        cm.Parameters.Add(prmservicio3)

        Dim prmservicio4 As New SqlClient.SqlParameter("@servicio4", SqlDbType.Bit)
        prmservicio4.Value = servicio4
        cm.Parameters.Add(prmservicio4)

        Dim prmservicio5 As New SqlClient.SqlParameter("@servicio5", SqlDbType.Bit)
        prmservicio5.Value = servicio5
        cm.Parameters.Add(prmservicio5)

        Dim prmservicio6 As New SqlClient.SqlParameter("@servicio6", SqlDbType.Bit)
        prmservicio6.Value = servicio6
        cm.Parameters.Add(prmservicio6)

        Dim prmservicio7 As New SqlClient.SqlParameter("@servicio7", SqlDbType.Bit)
        prmservicio7.Value = servicio7
        cm.Parameters.Add(prmservicio7)

        Dim prmservicio8 As New SqlClient.SqlParameter("@servicio8", SqlDbType.Bit)
        prmservicio8.Value = servicio8
        cm.Parameters.Add(prmservicio8)

        Dim prmservicio9 As New SqlClient.SqlParameter("@servicio9", SqlDbType.Bit)
        prmservicio9.Value = servicio9
        cm.Parameters.Add(prmservicio9)

        Dim prmservicio10 As New SqlClient.SqlParameter("@servicio10", SqlDbType.Bit)
        prmservicio10.Value = servicio10
        cm.Parameters.Add(prmservicio10)

        Dim prmservicio11 As New SqlClient.SqlParameter("@servicio11", SqlDbType.Bit)
        prmservicio11.Value = servicio11
        cm.Parameters.Add(prmservicio11)

        Dim prmservicio12 As New SqlClient.SqlParameter("@servicio12", SqlDbType.Bit)
        prmservicio12.Value = servicio12
        cm.Parameters.Add(prmservicio12)

        Dim prmservicio13 As New SqlClient.SqlParameter("@servicio13", SqlDbType.Bit)
        prmservicio13.Value = servicio13
        cm.Parameters.Add(prmservicio13)

        Dim prmservicio14 As New SqlClient.SqlParameter("@servicio14", SqlDbType.Bit)
        prmservicio14.Value = servicio14
        cm.Parameters.Add(prmservicio14)

        Dim prmservicio15 As New SqlClient.SqlParameter("@servicio15", SqlDbType.Bit)
        prmservicio15.Value = servicio15
        cm.Parameters.Add(prmservicio15)

        Dim prmservicio16 As New SqlClient.SqlParameter("@servicio16", SqlDbType.Bit)
        prmservicio16.Value = servicio16
        cm.Parameters.Add(prmservicio16)

        Dim prmservicio17 As New SqlClient.SqlParameter("@servicio17", SqlDbType.Bit)
        prmservicio17.Value = servicio17
        cm.Parameters.Add(prmservicio17)

        Dim prmservicio18 As New SqlClient.SqlParameter("@servicio18", SqlDbType.Bit)
        prmservicio18.Value = servicio18
        cm.Parameters.Add(prmservicio18)

        Dim prmservicio19 As New SqlClient.SqlParameter("@servicio19", SqlDbType.Bit)
        prmservicio19.Value = servicio19
        cm.Parameters.Add(prmservicio19)

        Dim prmservicio20 As New SqlClient.SqlParameter("@servicio20", SqlDbType.Bit)
        prmservicio20.Value = servicio20
        cm.Parameters.Add(prmservicio20)

        Dim prmservicio21 As New SqlClient.SqlParameter("@servicio21", SqlDbType.Bit)
        prmservicio21.Value = servicio21
        cm.Parameters.Add(prmservicio21)

        Dim prmservicio22 As New SqlClient.SqlParameter("@servicio22", SqlDbType.Bit)
        prmservicio22.Value = servicio22
        cm.Parameters.Add(prmservicio22)

        Dim prmservicio23 As New SqlClient.SqlParameter("@servicio23", SqlDbType.Bit)
        prmservicio23.Value = servicio23
        cm.Parameters.Add(prmservicio23)

        Dim prmservicio24 As New SqlClient.SqlParameter("@servicio24", SqlDbType.Bit)
        prmservicio24.Value = servicio24
        cm.Parameters.Add(prmservicio24)

        Dim prmservicio25 As New SqlClient.SqlParameter("@servicio25", SqlDbType.Bit)
        prmservicio25.Value = servicio25
        cm.Parameters.Add(prmservicio25)

        Dim prmservicio26 As New SqlClient.SqlParameter("@servicio26", SqlDbType.Bit)
        prmservicio26.Value = servicio26
        cm.Parameters.Add(prmservicio26)

        Dim prmservicio27 As New SqlClient.SqlParameter("@servicio27", SqlDbType.Bit)
        prmservicio27.Value = servicio27
        cm.Parameters.Add(prmservicio27)

        Dim prmservicio28 As New SqlClient.SqlParameter("@servicio28", SqlDbType.Bit)
        prmservicio28.Value = servicio28
        cm.Parameters.Add(prmservicio28)

        Dim prmservicio29 As New SqlClient.SqlParameter("@servicio29", SqlDbType.Bit)
        prmservicio29.Value = servicio29
        cm.Parameters.Add(prmservicio29)

        Dim prmservicio30 As New SqlClient.SqlParameter("@servicio30", SqlDbType.Bit)
        prmservicio30.Value = servicio30
        cm.Parameters.Add(prmservicio30)

        Dim prmservicio31 As New SqlClient.SqlParameter("@servicio31", SqlDbType.Bit)
        prmservicio31.Value = servicio31
        cm.Parameters.Add(prmservicio31)

        Dim prmservicio32 As New SqlClient.SqlParameter("@servicio32", SqlDbType.Bit)
        prmservicio32.Value = servicio32
        cm.Parameters.Add(prmservicio32)

        Dim prmservicio33 As New SqlClient.SqlParameter("@servicio33", SqlDbType.Bit)
        prmservicio33.Value = servicio33
        cm.Parameters.Add(prmservicio33)

        Dim prmservicio34 As New SqlClient.SqlParameter("@servicio34", SqlDbType.Bit)
        prmservicio34.Value = servicio34
        cm.Parameters.Add(prmservicio34)

        Dim prmservicio35 As New SqlClient.SqlParameter("@servicio35", SqlDbType.Bit)
        prmservicio35.Value = servicio35
        cm.Parameters.Add(prmservicio35)

        Dim prmservicio36 As New SqlClient.SqlParameter("@servicio36", SqlDbType.Bit)
        prmservicio36.Value = servicio36
        cm.Parameters.Add(prmservicio36)

        Dim prmservicio37 As New SqlClient.SqlParameter("@servicio37", SqlDbType.Bit)
        prmservicio37.Value = servicio37
        cm.Parameters.Add(prmservicio37)

        Dim prmservicio38 As New SqlClient.SqlParameter("@servicio38", SqlDbType.Bit)
        prmservicio38.Value = servicio38
        cm.Parameters.Add(prmservicio38)

        Dim prmservicio39 As New SqlClient.SqlParameter("@servicio39", SqlDbType.Bit)
        prmservicio39.Value = servicio39
        cm.Parameters.Add(prmservicio39)

        ' A new flag would need three things that agree by name: a Boolean argument, a Bit
        ' parameter here, and a matching parameter in the procedure.
        Dim prmservicio40 As New SqlClient.SqlParameter("@servicio40", SqlDbType.Bit)
        prmservicio40.Value = servicio40
        cm.Parameters.Add(prmservicio40)

        ' The procedure's return status arrives through this parameter. Its name only labels it;
        ' ParameterDirection.ReturnValue is what binds it to the RETURN value.
        Dim prmIRV As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        prmIRV.Direction = ParameterDirection.ReturnValue
        ' Item("@RETURN_VALUE") below looks this parameter up by its exact name, so the label
        ' given here and that lookup string must stay the same.
        cm.Parameters.Add(prmIRV)

        ' The row count returned by ExecuteNonQuery is not used. The only result this method
        ' returns is the procedure's status.
        Try
            ' Errors raised here are not caught in this method. Unlike a failed Open, they show no
            ' message box, and the Finally below still disposes the command and closes the
            ' connection before the exception reaches the caller. In that case the function
            ' returns no value.
            cm.ExecuteNonQuery()
            ' The status is read only after ExecuteNonQuery, because SqlClient fills a ReturnValue
            ' parameter only once the call has run. CShort accepts only -32768 to 32767; any status
            ' outside that range raises OverflowException here. A status of 5 comes back as 5.
            ActualizaAmarre = CShort(cm.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Disposing the command leaves cn open, and cn.Close on the next line ends this
            ' method's use of the connection. Both run even when ExecuteNonQuery throws. The
            ' status has already been assigned to the function name, so closing does not change
            ' the returned value.
            cm.Dispose()
            ' Closing returns the connection to the SqlClient pool when pooling is enabled in the
            ' connection string, which is the default.
            cn.Close()
        End Try
    End Function

End Class
End Namespace
