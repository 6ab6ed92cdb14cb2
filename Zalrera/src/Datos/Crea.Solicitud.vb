Namespace Datos
Partial Public Class Crea


    ''' <summary>
    ''' Saves one new request by calling the stored procedure dbo.gestion_NuevoSolicitud, and
    ''' returns the integer that the procedure hands back through RETURN. Every argument becomes one
    ''' named procedure parameter. The arguments are positional, and long runs of them share a type
    ''' (Integer, String, Boolean, Double, Date). A caller that swaps two neighbours still compiles
    ''' and stores each value under the other's parameter, so callers must be checked against this
    ''' signature by name. No argument is validated or defaulted here; every value goes to the
    ''' database exactly as received.
    ''' </summary>
    Public Function NuevoSolicitud(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal tipo As Integer, ByVal tiposolicitud As Integer, ByVal tipoduplicado As Integer, ByVal tipodoc As Integer, ByVal motivosolicitud As Integer, ByVal identidadinspeccion As Integer, ByVal tipoinspeccion As Integer, ByVal idtaller As Integer, ByVal idmotordes As Integer, ByVal idmotormon As Integer, ByVal tipoprocedimiento As Integer, ByVal idnotificacion As Integer, ByVal idbuque As Integer, ByVal idlista As Integer, ByVal idcategorianavegacion As Integer, ByVal personas As Integer, ByVal idcliente As Integer, ByVal idclienterepre As Integer, ByVal idpropietario As Integer, ByVal idpropietariorepre As Integer, ByVal idexplotador As Integer, ByVal idexplotadorepre As Integer, ByVal idapoderado As Integer, ByVal idapoderadorepre As Integer, ByVal idsanitario As Integer, ByVal calidadde As Integer, ByVal idpuertorev As Integer, ByVal idproxpuerto As Integer, ByVal tripulantes As Integer, ByVal idaseguradoracausante As Integer, ByVal idbuquecausante As Integer, ByVal idbuqueafectado As Integer, ByVal titulo As Integer, ByVal tarjeta As Integer, ByVal certificado As Integer, ByVal libreta As Integer, ByVal fecsolicitud As Date, ByVal fechainspeccion As Date, ByVal fecinicio As Date, ByVal fecpreveta As Date, ByVal fecprevsalida As Date, ByVal dfecha As Date, ByVal hfecha As Date, ByVal lugarinspeccion As String, ByVal asunto As String, ByVal examinando As String, ByVal resultado As String, ByVal considerando As String, ByVal otraparte As String, ByVal conclusion As String, ByVal propone As String, ByVal ccsegs As String, ByVal nivelsanitario As String, ByVal locapuerto As String, ByVal nombre As String, ByVal sustancias As String, ByVal tipoboti As String, ByVal tipobarco As String, ByVal idarmadorcausante As Integer, ByVal idpatroncausante As Integer, ByVal idpropietariocausante As Integer, ByVal polizacausante As String, ByVal idarmadorafectado As Integer, ByVal idpatronafectado As Integer, ByVal idpropietarioafectado As Integer, ByVal idaseguradoraafectado As Integer, ByVal polizaafectado As String, ByVal situaciongeolatcausante As String, ByVal situaciongeoloncausante As String, ByVal situaciongeolatafectado As String, ByVal situaciongeolonafectado As String, ByVal tiempoduro As String, ByVal fecha As Date, ByVal condicionesmar As String, ByVal condicionesviento As String, ByVal condicionesvisibilidad As String, ByVal condicionesotra As String, ByVal millasnavegadascausante As String, ByVal millasapuertobasecausante As String, ByVal millasnavegadasafectado As String, ByVal millaspuertobaseafectado As String, ByVal sisonpesqueros As String, ByVal dureacionmarea As String, ByVal sipescacantidad As String, ByVal caluficacionincidencia As String, ByVal danoscausados As String, ByVal durancionmarea As String, ByVal acuerdo As String, ByVal observaciones As String, ByVal opcion1 As Boolean, ByVal opcion2 As Boolean, ByVal opcion3 As Boolean, ByVal opcion4 As Boolean, ByVal opcion5 As Boolean, ByVal opcion6 As Boolean, ByVal opcion7 As Boolean, ByVal opcion8 As Boolean, ByVal opcion9 As Boolean, ByVal opcion10 As Boolean, ByVal opcion11 As Boolean, ByVal opcion12 As Boolean, ByVal opcion13 As Boolean, ByVal opcion14 As Boolean, ByVal opcion15 As Boolean, ByVal opcion16 As Boolean, ByVal opcion17 As Boolean, ByVal opcion18 As Boolean, ByVal opcion19 As Boolean, ByVal opcion20 As Boolean, ByVal opcion21 As Boolean, ByVal opcion22 As Boolean, ByVal opcion23 As Boolean, ByVal opcion24 As Boolean, ByVal opcion25 As Boolean, ByVal opcion26 As Boolean, ByVal opcion27 As Boolean, ByVal opcion28 As Boolean, ByVal opcion29 As Boolean, ByVal opcion30 As Boolean, ByVal opcion31 As Boolean, ByVal opcion32 As Boolean, ByVal opcion33 As Boolean, ByVal opcion34 As Boolean, ByVal opcion35 As Boolean, ByVal opcion36 As Boolean, ByVal opcion37 As Boolean, ByVal opcion38 As Boolean, ByVal opcion39 As Boolean, ByVal opcion40 As Boolean, ByVal cantidad1 As Double, ByVal cantidad2 As Double, ByVal cantidad3 As Double, ByVal cantidad4 As Double, ByVal cantidad5 As Double, ByVal cantidad6 As Double, ByVal cantidad7 As Double, ByVal cantidad8 As Double, ByVal cantidad9 As Double, ByVal cantidad10 As Double, ByVal capitania As Integer, ByVal autoriza As String, ByVal dniautoriza As String, ByVal ubicada As String, ByVal distrito As String, ByVal zona As String, ByVal tiempo As String, ByVal nombre1 As String, ByVal nombre2 As String, ByVal nombre3 As String, ByVal nombre4 As String, ByVal idcita As Integer, ByVal idestado As Integer, ByVal cta As String, ByVal pagado As Boolean, ByVal fecpago As Date, ByVal entregado As Double, ByVal importe As Double, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal idfpago As Integer, ByVal idcaja As Integer, ByVal idusuario As Integer, ByVal idarticulo As String, ByVal fi1 As Date, ByVal ff1 As Date, ByVal fi2 As Date, ByVal ff2 As Date, ByVal fi3 As Date, ByVal ff3 As Date, ByVal fi4 As Date, ByVal ff4 As Date, ByVal fi5 As Date, ByVal ff5 As Date, ByVal fi6 As Date, ByVal ff6 As Date, ByVal fi7 As Date, ByVal ff7 As Date, ByVal fi8 As Date, ByVal ff8 As Date, ByVal fi9 As Date, ByVal ff9 As Date, ByVal fi10 As Date, ByVal ff10 As Date, ByVal fi11 As Date, ByVal ff11 As Date, ByVal fi12 As Date, ByVal ff12 As Date, ByVal fi13 As Date, ByVal ff13 As Date, ByVal fi14 As Date, ByVal ff14 As Date, ByVal fi15 As Date, ByVal ff15 As Date, ByVal fi16 As Date, ByVal ff16 As Date, ByVal fi17 As Date, ByVal ff17 As Date, ByVal fi18 As Date, ByVal ff18 As Date, ByVal fi19 As Date, ByVal ff19 As Date, ByVal fi20 As Date, ByVal ff20 As Date, ByVal fi21 As Date, ByVal ff21 As Date, ByVal fi22 As Date, ByVal ff22 As Date, ByVal fi23 As Date, ByVal ff23 As Date, ByVal fi24 As Date, ByVal ff24 As Date, ByVal fi25 As Date, ByVal ff25 As Date, ByVal fi26 As Date, ByVal ff26 As Date, ByVal fi27 As Date, ByVal ff27 As Date, ByVal fi28 As Date, ByVal ff28 As Date, ByVal fi29 As Date, ByVal ff29 As Date, ByVal fi30 As Date, ByVal ff30 As Date, ByVal fi31 As Date, ByVal ff31 As Date, ByVal fi32 As Date, ByVal ff32 As Date, ByVal fi33 As Date, ByVal ff33 As Date, ByVal fi34 As Date, ByVal ff34 As Date, ByVal fi35 As Date, ByVal ff35 As Date, ByVal fi36 As Date, ByVal ff36 As Date, ByVal fi37 As Date, ByVal ff37 As Date, ByVal fi38 As Date, ByVal ff38 As Date, ByVal fi39 As Date, ByVal ff39 As Date, ByVal fi40 As Date, ByVal ff40 As Date) As Integer
        ' The connection belongs to this call only and is built from the string the caller passes.
        ' With SqlClient's default pooling, closing it below returns the physical connection to
        ' the pool instead of tearing it down.
        Dim conn As New SqlClient.SqlConnection(CadenaConexion)
        ' Receives the procedure's return code after execution; it is the only result this method
        ' gives back.
        Dim RetVal As Integer
        ' The command is created only after the connection has opened, so when Open fails the
        ' method leaves before any command exists. From then on it is bound to conn and holds
        ' every parameter built below. It is disposed in the closing Finally, right after the
        ' connection is closed.
        Dim cmdToExecute As SqlClient.SqlCommand
        ' Each variable below holds exactly one procedure parameter. Adding a field to the request
        ' takes four matching edits: a new argument, a new variable here, a new create/assign/add
        ' block below, and the same parameter name in the procedure itself.
        Dim paramIdcodigo As SqlClient.SqlParameter
        ' These declarations follow the same order as the method's arguments, and the create,
        ' assign and add blocks below keep that order too. A value can therefore be traced from
        ' its argument position to its block by counting along. Each parameter's SqlDbType is
        ' fixed where it is constructed, not here; until then all of these variables are plain
        ' SqlParameter references with nothing set.
        Dim paramTipo As SqlClient.SqlParameter
        Dim paramTiposolicitud As SqlClient.SqlParameter
        Dim paramTipoduplicado As SqlClient.SqlParameter
        Dim paramTipodoc As SqlClient.SqlParameter
        Dim paramMotivosolicitud As SqlClient.SqlParameter
        Dim paramIdentidadinspeccion As SqlClient.SqlParameter
        Dim paramTipoinspeccion As SqlClient.SqlParameter
        Dim paramIdtaller As SqlClient.SqlParameter
        Dim paramIdmotordes As SqlClient.SqlParameter
        Dim paramIdmotormon As SqlClient.SqlParameter
        Dim paramTipoprocedimiento As SqlClient.SqlParameter
        Dim paramIdnotificacion As SqlClient.SqlParameter
        Dim paramIdbuque As SqlClient.SqlParameter
        Dim paramIdlista As SqlClient.SqlParameter
        Dim paramIdcategorianavegacion As SqlClient.SqlParameter
        Dim paramPersonas As SqlClient.SqlParameter
        Dim paramIdcliente As SqlClient.SqlParameter
        Dim paramIdclienterepre As SqlClient.SqlParameter
        Dim paramIdpropietario As SqlClient.SqlParameter
        Dim paramIdpropietariorepre As SqlClient.SqlParameter
        Dim paramIdexplotador As SqlClient.SqlParameter
        Dim paramIdexplotadorepre As SqlClient.SqlParameter
        Dim paramIdapoderado As SqlClient.SqlParameter
        Dim paramIdapoderadorepre As SqlClient.SqlParameter
        Dim paramIdsanitario As SqlClient.SqlParameter
        Dim paramCalidadde As SqlClient.SqlParameter
        Dim paramIdpuertorev As SqlClient.SqlParameter
        Dim paramIdproxpuerto As SqlClient.SqlParameter
        Dim paramTripulantes As SqlClient.SqlParameter
        Dim paramIdaseguradoracausante As SqlClient.SqlParameter
        Dim paramIdbuquecausante As SqlClient.SqlParameter
        Dim paramIdbuqueafectado As SqlClient.SqlParameter
        Dim paramTitulo As SqlClient.SqlParameter
        Dim paramTarjeta As SqlClient.SqlParameter
        Dim paramCertificado As SqlClient.SqlParameter
        Dim paramLibreta As SqlClient.SqlParameter
        ' The first seven DateTime declarations start here. fecha, fecpago and the eighty fi/ff
        ' variables further down are DateTime parameters as well, which makes eighty-nine DateTime
        ' parameters in all, each bound by the same range rule.
        Dim paramFecsolicitud As SqlClient.SqlParameter
        Dim paramFechainspeccion As SqlClient.SqlParameter
        Dim paramFecinicio As SqlClient.SqlParameter
        Dim paramFecpreveta As SqlClient.SqlParameter
        Dim paramFecprevsalida As SqlClient.SqlParameter
        Dim paramDfecha As SqlClient.SqlParameter
        Dim paramHfecha As SqlClient.SqlParameter
        ' The text parameters begin here. Whether a String goes out as NVarChar, NText or Char is
        ' decided only at its constructor below, and that choice controls how its length is
        ' handled on the server.
        Dim paramLugarinspeccion As SqlClient.SqlParameter
        Dim paramAsunto As SqlClient.SqlParameter
        Dim paramExaminando As SqlClient.SqlParameter
        Dim paramResultado As SqlClient.SqlParameter
        Dim paramConsiderando As SqlClient.SqlParameter
        Dim paramOtraparte As SqlClient.SqlParameter
        Dim paramConclusion As SqlClient.SqlParameter
        Dim paramPropone As SqlClient.SqlParameter
        Dim paramCcsegs As SqlClient.SqlParameter
        Dim paramNivelsanitario As SqlClient.SqlParameter
        Dim paramLocapuerto As SqlClient.SqlParameter
        Dim paramNombre As SqlClient.SqlParameter
        Dim paramSustancias As SqlClient.SqlParameter
        Dim paramTipoboti As SqlClient.SqlParameter
        Dim paramTipobarco As SqlClient.SqlParameter
        Dim paramIdarmadorcausante As SqlClient.SqlParameter
        Dim paramIdpatroncausante As SqlClient.SqlParameter
        Dim paramIdpropietariocausante As SqlClient.SqlParameter
        Dim paramPolizacausante As SqlClient.SqlParameter
        Dim paramIdarmadorafectado As SqlClient.SqlParameter
        Dim paramIdpatronafectado As SqlClient.SqlParameter
        Dim paramIdpropietarioafectado As SqlClient.SqlParameter
        Dim paramIdaseguradoraafectado As SqlClient.SqlParameter
        Dim paramPolizaafectado As SqlClient.SqlParameter
        Dim paramSituaciongeolatcausante As SqlClient.SqlParameter
        Dim paramSituaciongeoloncausante As SqlClient.SqlParameter
        Dim paramSituaciongeolatafectado As SqlClient.SqlParameter
        Dim paramSituaciongeolonafectado As SqlClient.SqlParameter
        Dim paramTiempoduro As SqlClient.SqlParameter
        Dim paramFecha As SqlClient.SqlParameter
        Dim paramCondicionesmar As SqlClient.SqlParameter
        Dim paramCondicionesviento As SqlClient.SqlParameter
        Dim paramCondicionesvisibilidad As SqlClient.SqlParameter
        Dim paramCondicionesotra As SqlClient.SqlParameter
        Dim paramMillasnavegadascausante As SqlClient.SqlParameter
        Dim paramMillasapuertobasecausante As SqlClient.SqlParameter
        Dim paramMillasnavegadasafectado As SqlClient.SqlParameter
        Dim paramMillaspuertobaseafectado As SqlClient.SqlParameter
        Dim paramSisonpesqueros As SqlClient.SqlParameter
        Dim paramDureacionmarea As SqlClient.SqlParameter
        Dim paramSipescacantidad As SqlClient.SqlParameter
        Dim paramCaluficacionincidencia As SqlClient.SqlParameter
        Dim paramDanoscausados As SqlClient.SqlParameter
        Dim paramDurancionmarea As SqlClient.SqlParameter
        Dim paramAcuerdo As SqlClient.SqlParameter
        Dim paramObservaciones As SqlClient.SqlParameter
        ' Forty Bit parameters are declared from here on, one per opcion argument. They are
        ' independent flags: nothing in this method reads one to decide another, and each is sent
        ' even when False.
        Dim paramOpcion1 As SqlClient.SqlParameter
        Dim paramOpcion2 As SqlClient.SqlParameter
        Dim paramOpcion3 As SqlClient.SqlParameter
        Dim paramOpcion4 As SqlClient.SqlParameter
        Dim paramOpcion5 As SqlClient.SqlParameter
        Dim paramOpcion6 As SqlClient.SqlParameter
        Dim paramOpcion7 As SqlClient.SqlParameter
        Dim paramOpcion8 As SqlClient.SqlParameter
        Dim paramOpcion9 As SqlClient.SqlParameter
        Dim paramOpcion10 As SqlClient.SqlParameter
        Dim paramOpcion11 As SqlClient.SqlParameter
        Dim paramOpcion12 As SqlClient.SqlParameter
        Dim paramOpcion13 As SqlClient.SqlParameter
        Dim paramOpcion14 As SqlClient.SqlParameter
        Dim paramOpcion15 As SqlClient.SqlParameter
        Dim paramOpcion16 As SqlClient.SqlParameter
        Dim paramOpcion17 As SqlClient.SqlParameter
        Dim paramOpcion18 As SqlClient.SqlParameter
        Dim paramOpcion19 As SqlClient.SqlParameter
        Dim paramOpcion20 As SqlClient.SqlParameter
        Dim paramOpcion21 As SqlClient.SqlParameter
        Dim paramOpcion22 As SqlClient.SqlParameter
        Dim paramOpcion23 As SqlClient.SqlParameter
        Dim paramOpcion24 As SqlClient.SqlParameter
        Dim paramOpcion25 As SqlClient.SqlParameter
        Dim paramOpcion26 As SqlClient.SqlParameter
        Dim paramOpcion27 As SqlClient.SqlParameter
        Dim paramOpcion28 As SqlClient.SqlParameter
        Dim paramOpcion29 As SqlClient.SqlParameter
        Dim paramOpcion30 As SqlClient.SqlParameter
        Dim paramOpcion31 As SqlClient.SqlParameter
        Dim paramOpcion32 As SqlClient.SqlParameter
        Dim paramOpcion33 As SqlClient.SqlParameter
        Dim paramOpcion34 As SqlClient.SqlParameter
        Dim paramOpcion35 As SqlClient.SqlParameter
        Dim paramOpcion36 As SqlClient.SqlParameter
        Dim paramOpcion37 As SqlClient.SqlParameter
        Dim paramOpcion38 As SqlClient.SqlParameter
        Dim paramOpcion39 As SqlClient.SqlParameter
        Dim paramOpcion40 As SqlClient.SqlParameter
        ' Ten Float parameters for cantidad1 to cantidad10 follow. Apart from entregado and
        ' importe, which use Money, every Double argument of this method goes out as Float.
        Dim paramCantidad1 As SqlClient.SqlParameter
        Dim paramCantidad2 As SqlClient.SqlParameter
        Dim paramCantidad3 As SqlClient.SqlParameter
        Dim paramCantidad4 As SqlClient.SqlParameter
        Dim paramCantidad5 As SqlClient.SqlParameter
        Dim paramCantidad6 As SqlClient.SqlParameter
        Dim paramCantidad7 As SqlClient.SqlParameter
        Dim paramCantidad8 As SqlClient.SqlParameter
        Dim paramCantidad9 As SqlClient.SqlParameter
        Dim paramCantidad10 As SqlClient.SqlParameter
        Dim paramCapitania As SqlClient.SqlParameter
        Dim paramAutoriza As SqlClient.SqlParameter
        Dim paramDniautoriza As SqlClient.SqlParameter
        Dim paramUbicada As SqlClient.SqlParameter
        Dim paramDistrito As SqlClient.SqlParameter
        Dim paramZona As SqlClient.SqlParameter
        Dim paramTiempo As SqlClient.SqlParameter
        Dim paramNombre1 As SqlClient.SqlParameter
        Dim paramNombre2 As SqlClient.SqlParameter
        Dim paramNombre3 As SqlClient.SqlParameter
        Dim paramNombre4 As SqlClient.SqlParameter
        Dim paramIdcita As SqlClient.SqlParameter
        Dim paramIdestado As SqlClient.SqlParameter
        Dim paramCta As SqlClient.SqlParameter
        Dim paramPagado As SqlClient.SqlParameter
        Dim paramFecpago As SqlClient.SqlParameter
        Dim paramEntregado As SqlClient.SqlParameter
        Dim paramImporte As SqlClient.SqlParameter
        Dim paramEjercicio As SqlClient.SqlParameter
        Dim paramCentro As SqlClient.SqlParameter
        Dim paramSerie As SqlClient.SqlParameter
        Dim paramNumero As SqlClient.SqlParameter
        Dim paramIdfpago As SqlClient.SqlParameter
        Dim paramIdcaja As SqlClient.SqlParameter
        Dim paramIdusuario As SqlClient.SqlParameter
        Dim paramIdarticulo As SqlClient.SqlParameter
        ' The eighty fi/ff variables are declared in pairs, fi before ff for the same number,
        ' matching how the arguments arrive and how they are added below. Adding a forty-first
        ' pair takes two new arguments, two declarations, two blocks and two new parameter names
        ' in the procedure.
        Dim paramFi1 As SqlClient.SqlParameter
        Dim paramFf1 As SqlClient.SqlParameter
        Dim paramFi2 As SqlClient.SqlParameter
        Dim paramFf2 As SqlClient.SqlParameter
        Dim paramFi3 As SqlClient.SqlParameter
        Dim paramFf3 As SqlClient.SqlParameter
        Dim paramFi4 As SqlClient.SqlParameter
        Dim paramFf4 As SqlClient.SqlParameter
        Dim paramFi5 As SqlClient.SqlParameter
        Dim paramFf5 As SqlClient.SqlParameter
        Dim paramFi6 As SqlClient.SqlParameter
        Dim paramFf6 As SqlClient.SqlParameter
        Dim paramFi7 As SqlClient.SqlParameter
        Dim paramFf7 As SqlClient.SqlParameter
        Dim paramFi8 As SqlClient.SqlParameter
        Dim paramFf8 As SqlClient.SqlParameter
        Dim paramFi9 As SqlClient.SqlParameter
        Dim paramFf9 As SqlClient.SqlParameter
        Dim paramFi10 As SqlClient.SqlParameter
        Dim paramFf10 As SqlClient.SqlParameter
        Dim paramFi11 As SqlClient.SqlParameter
        Dim paramFf11 As SqlClient.SqlParameter
        Dim paramFi12 As SqlClient.SqlParameter
        Dim paramFf12 As SqlClient.SqlParameter
        Dim paramFi13 As SqlClient.SqlParameter
        Dim paramFf13 As SqlClient.SqlParameter
        Dim paramFi14 As SqlClient.SqlParameter
        Dim paramFf14 As SqlClient.SqlParameter
        Dim paramFi15 As SqlClient.SqlParameter
        Dim paramFf15 As SqlClient.SqlParameter
        Dim paramFi16 As SqlClient.SqlParameter
        Dim paramFf16 As SqlClient.SqlParameter
        Dim paramFi17 As SqlClient.SqlParameter
        Dim paramFf17 As SqlClient.SqlParameter
        Dim paramFi18 As SqlClient.SqlParameter
        Dim paramFf18 As SqlClient.SqlParameter
        Dim paramFi19 As SqlClient.SqlParameter
        Dim paramFf19 As SqlClient.SqlParameter
        Dim paramFi20 As SqlClient.SqlParameter
        Dim paramFf20 As SqlClient.SqlParameter
        Dim paramFi21 As SqlClient.SqlParameter
        Dim paramFf21 As SqlClient.SqlParameter
        Dim paramFi22 As SqlClient.SqlParameter
        Dim paramFf22 As SqlClient.SqlParameter
        Dim paramFi23 As SqlClient.SqlParameter
        Dim paramFf23 As SqlClient.SqlParameter
        Dim paramFi24 As SqlClient.SqlParameter
        Dim paramFf24 As SqlClient.SqlParameter
        Dim paramFi25 As SqlClient.SqlParameter
        Dim paramFf25 As SqlClient.SqlParameter
        Dim paramFi26 As SqlClient.SqlParameter
        Dim paramFf26 As SqlClient.SqlParameter
        Dim paramFi27 As SqlClient.SqlParameter
        Dim paramFf27 As SqlClient.SqlParameter
        Dim paramFi28 As SqlClient.SqlParameter
        Dim paramFf28 As SqlClient.SqlParameter
        Dim paramFi29 As SqlClient.SqlParameter
        Dim paramFf29 As SqlClient.SqlParameter
        Dim paramFi30 As SqlClient.SqlParameter
        Dim paramFf30 As SqlClient.SqlParameter
        Dim paramFi31 As SqlClient.SqlParameter
        Dim paramFf31 As SqlClient.SqlParameter
        Dim paramFi32 As SqlClient.SqlParameter
        Dim paramFf32 As SqlClient.SqlParameter
        Dim paramFi33 As SqlClient.SqlParameter
        Dim paramFf33 As SqlClient.SqlParameter
        Dim paramFi34 As SqlClient.SqlParameter
        Dim paramFf34 As SqlClient.SqlParameter
        Dim paramFi35 As SqlClient.SqlParameter
        Dim paramFf35 As SqlClient.SqlParameter
        Dim paramFi36 As SqlClient.SqlParameter
        Dim paramFf36 As SqlClient.SqlParameter
        Dim paramFi37 As SqlClient.SqlParameter
        Dim paramFf37 As SqlClient.SqlParameter
        Dim paramFi38 As SqlClient.SqlParameter
        Dim paramFf38 As SqlClient.SqlParameter
        Dim paramFi39 As SqlClient.SqlParameter
        Dim paramFf39 As SqlClient.SqlParameter
        Dim paramFi40 As SqlClient.SqlParameter
        Dim paramFf40 As SqlClient.SqlParameter
        ' This one carries no input. It is the slot the procedure's RETURN value is written into.
        Dim paramRetval As SqlClient.SqlParameter

        ' A connection constructed just above is always Closed, so this test always passes and
        ' Open always runs. Open is where an unreachable server or a failed login surfaces, before
        ' any parameter is built. A malformed connection string fails earlier, in the
        ' SqlConnection constructor, with an exception this Try never sees.
        Try
            If conn.State <> ConnectionState.Open Then conn.Open()

        Catch ex As SqlClient.SqlException
            ' The error text is shown in a modal dialog, which blocks this thread until the user
            ' closes it. Only SqlException is handled here; any other exception from Open passes
            ' straight up to the caller with no dialog.
            MessageBox.Show(ex.Message)
            ' Throw with no operand re-raises the same SqlException with its original stack trace.
            ' The caller still receives the failure after the dialog closes, and none of the
            ' command building below runs.
            Throw
        End Try

        ' A fresh command is built on every call, and nothing about it outlives the method, so
        ' parameters from one request cannot carry over into the next.
        cmdToExecute = New SqlClient.SqlCommand()
        ' The command runs on the connection opened above. This link, not anything in the command
        ' text, decides which server and database the procedure executes in.
        cmdToExecute.Connection = conn
        ' This text must name a procedure that exists in the database under the dbo schema.
        ' Renaming the procedure means changing this string too.
        cmdToExecute.CommandText = "dbo.gestion_NuevoSolicitud"
        ' With StoredProcedure the command text is only a name. SqlClient sends each parameter by
        ' its name, so the order of the Add calls below need not follow the order the procedure
        ' declares them in. Every name sent must still be one the procedure declares, or the
        ' server rejects the whole call.
        cmdToExecute.CommandType = CommandType.StoredProcedure

        ' This is the only parameter constructed without the leading @. When a name lacks the @,
        ' SqlClient adds it before sending, so the procedure still receives this value as
        ' @idcodigo like every other input.
        paramIdcodigo = New SqlClient.SqlParameter("idcodigo", SqlDbType.Int)
        paramIdcodigo.Value = idcodigo
        cmdToExecute.Parameters.Add(paramIdcodigo)

        ' Integer arguments cannot be Nothing, so every Int parameter always carries a number.
        ' Zero is sent as 0, never as NULL, and from this method there is no way to pass NULL for
        ' any Int parameter.
        paramTipo = New SqlClient.SqlParameter("@tipo", SqlDbType.Int)
        ' Assigning an Integer to Value boxes it as an Object, and SqlClient converts it to the
        ' int type set in the constructor. A VB Integer spans exactly the range of SQL int, so no
        ' value can overflow here; -1, for instance, arrives as -1.
        paramTipo.Value = tipo
        ' A SqlParameter can belong to only one parameter collection at a time, and adding it a
        ' second time throws. That is why each block constructs its own New parameter instead of
        ' reusing an earlier one.
        cmdToExecute.Parameters.Add(paramTipo)

        ' tiposolicitud, tipoduplicado and tipodoc are three separate Int parameters. No relation
        ' between them is enforced here, so any combination of values, zeros included, reaches the
        ' procedure unchanged.
        paramTiposolicitud = New SqlClient.SqlParameter("@tiposolicitud", SqlDbType.Int)
        paramTiposolicitud.Value = tiposolicitud
        cmdToExecute.Parameters.Add(paramTiposolicitud)

        paramTipoduplicado = New SqlClient.SqlParameter("@tipoduplicado", SqlDbType.Int)
        paramTipoduplicado.Value = tipoduplicado
        cmdToExecute.Parameters.Add(paramTipoduplicado)

        paramTipodoc = New SqlClient.SqlParameter("@tipodoc", SqlDbType.Int)
        paramTipodoc.Value = tipodoc
        cmdToExecute.Parameters.Add(paramTipodoc)

        paramMotivosolicitud = New SqlClient.SqlParameter("@motivosolicitud", SqlDbType.Int)
        paramMotivosolicitud.Value = motivosolicitud
        cmdToExecute.Parameters.Add(paramMotivosolicitud)

        paramIdentidadinspeccion = New SqlClient.SqlParameter("@identidadinspeccion", SqlDbType.Int)
        paramIdentidadinspeccion.Value = identidadinspeccion
        cmdToExecute.Parameters.Add(paramIdentidadinspeccion)

        paramTipoinspeccion = New SqlClient.SqlParameter("@tipoinspeccion", SqlDbType.Int)
        paramTipoinspeccion.Value = tipoinspeccion
        cmdToExecute.Parameters.Add(paramTipoinspeccion)

        ' idtaller, idmotordes and idmotormon are plain Int values. Nothing here checks that any
        ' of them refers to an existing row, so a 0 or an unknown number is left to the procedure
        ' or the table constraints to accept or reject.
        paramIdtaller = New SqlClient.SqlParameter("@idtaller", SqlDbType.Int)
        paramIdtaller.Value = idtaller
        cmdToExecute.Parameters.Add(paramIdtaller)

        paramIdmotordes = New SqlClient.SqlParameter("@idmotordes", SqlDbType.Int)
        paramIdmotordes.Value = idmotordes
        cmdToExecute.Parameters.Add(paramIdmotordes)

        paramIdmotormon = New SqlClient.SqlParameter("@idmotormon", SqlDbType.Int)
        paramIdmotormon.Value = idmotormon
        cmdToExecute.Parameters.Add(paramIdmotormon)

        paramTipoprocedimiento = New SqlClient.SqlParameter("@tipoprocedimiento", SqlDbType.Int)
        paramTipoprocedimiento.Value = tipoprocedimiento
        cmdToExecute.Parameters.Add(paramTipoprocedimiento)

        ' idnotificacion, idlista and idcategorianavegacion go out as plain Int values. A caller
        ' with nothing to link must still pass some number, because an Integer argument has no
        ' empty state.
        paramIdnotificacion = New SqlClient.SqlParameter("@idnotificacion", SqlDbType.Int)
        paramIdnotificacion.Value = idnotificacion
        cmdToExecute.Parameters.Add(paramIdnotificacion)

        ' idbuque is sent separately from idbuquecausante and idbuqueafectado further down. The
        ' method does not compare them, so all three may hold the same number or different ones.
        paramIdbuque = New SqlClient.SqlParameter("@idbuque", SqlDbType.Int)
        paramIdbuque.Value = idbuque
        cmdToExecute.Parameters.Add(paramIdbuque)

        paramIdlista = New SqlClient.SqlParameter("@idlista", SqlDbType.Int)
        paramIdlista.Value = idlista
        cmdToExecute.Parameters.Add(paramIdlista)

        paramIdcategorianavegacion = New SqlClient.SqlParameter("@idcategorianavegacion", SqlDbType.Int)
        paramIdcategorianavegacion.Value = idcategorianavegacion
        cmdToExecute.Parameters.Add(paramIdcategorianavegacion)

        ' personas and tripulantes go out as Int with no range check; a value of -3, for example,
        ' goes out as -3.
        paramPersonas = New SqlClient.SqlParameter("@personas", SqlDbType.Int)
        paramPersonas.Value = personas
        cmdToExecute.Parameters.Add(paramPersonas)

        ' The cliente, propietario, explotador and apoderado arguments each come with a matching
        ' repre argument. Each of the eight is its own parameter, and nothing here requires a
        ' repre value to be set when its partner is, or the reverse.
        paramIdcliente = New SqlClient.SqlParameter("@idcliente", SqlDbType.Int)
        paramIdcliente.Value = idcliente
        cmdToExecute.Parameters.Add(paramIdcliente)

        paramIdclienterepre = New SqlClient.SqlParameter("@idclienterepre", SqlDbType.Int)
        paramIdclienterepre.Value = idclienterepre
        cmdToExecute.Parameters.Add(paramIdclienterepre)

        paramIdpropietario = New SqlClient.SqlParameter("@idpropietario", SqlDbType.Int)
        paramIdpropietario.Value = idpropietario
        cmdToExecute.Parameters.Add(paramIdpropietario)

        paramIdpropietariorepre = New SqlClient.SqlParameter("@idpropietariorepre", SqlDbType.Int)
        paramIdpropietariorepre.Value = idpropietariorepre
        cmdToExecute.Parameters.Add(paramIdpropietariorepre)

        paramIdexplotador = New SqlClient.SqlParameter("@idexplotador", SqlDbType.Int)
        paramIdexplotador.Value = idexplotador
        cmdToExecute.Parameters.Add(paramIdexplotador)

        paramIdexplotadorepre = New SqlClient.SqlParameter("@idexplotadorepre", SqlDbType.Int)
        paramIdexplotadorepre.Value = idexplotadorepre
        cmdToExecute.Parameters.Add(paramIdexplotadorepre)

        paramIdapoderado = New SqlClient.SqlParameter("@idapoderado", SqlDbType.Int)
        paramIdapoderado.Value = idapoderado
        cmdToExecute.Parameters.Add(paramIdapoderado)

        paramIdapoderadorepre = New SqlClient.SqlParameter("@idapoderadorepre", SqlDbType.Int)
        paramIdapoderadorepre.Value = idapoderadorepre
        cmdToExecute.Parameters.Add(paramIdapoderadorepre)

        ' idsanitario and calidadde continue the Int run. The Value assignment cannot fail for any
        ' Integer, so any error tied to these two can only come from the procedure when the
        ' command runs.
        paramIdsanitario = New SqlClient.SqlParameter("@idsanitario", SqlDbType.Int)
        paramIdsanitario.Value = idsanitario
        cmdToExecute.Parameters.Add(paramIdsanitario)

        paramCalidadde = New SqlClient.SqlParameter("@calidadde", SqlDbType.Int)
        paramCalidadde.Value = calidadde
        cmdToExecute.Parameters.Add(paramCalidadde)

        ' idpuertorev and idproxpuerto are independent Int values; nothing here checks whether
        ' they differ.
        paramIdpuertorev = New SqlClient.SqlParameter("@idpuertorev", SqlDbType.Int)
        paramIdpuertorev.Value = idpuertorev
        cmdToExecute.Parameters.Add(paramIdpuertorev)

        paramIdproxpuerto = New SqlClient.SqlParameter("@idproxpuerto", SqlDbType.Int)
        paramIdproxpuerto.Value = idproxpuerto
        cmdToExecute.Parameters.Add(paramIdproxpuerto)

        paramTripulantes = New SqlClient.SqlParameter("@tripulantes", SqlDbType.Int)
        paramTripulantes.Value = tripulantes
        cmdToExecute.Parameters.Add(paramTripulantes)

        ' The causante and afectado arguments come in parallel sets, but they are not adjacent.
        ' idaseguradoracausante and the two buque ids are sent here, while the remaining causante
        ' and afectado ids follow after tipobarco. When editing one side, check both places.
        paramIdaseguradoracausante = New SqlClient.SqlParameter("@idaseguradoracausante", SqlDbType.Int)
        paramIdaseguradoracausante.Value = idaseguradoracausante
        cmdToExecute.Parameters.Add(paramIdaseguradoracausante)

        paramIdbuquecausante = New SqlClient.SqlParameter("@idbuquecausante", SqlDbType.Int)
        paramIdbuquecausante.Value = idbuquecausante
        cmdToExecute.Parameters.Add(paramIdbuquecausante)

        paramIdbuqueafectado = New SqlClient.SqlParameter("@idbuqueafectado", SqlDbType.Int)
        paramIdbuqueafectado.Value = idbuqueafectado
        cmdToExecute.Parameters.Add(paramIdbuqueafectado)

        ' titulo, tarjeta, certificado and libreta are Int, not Bit, so each can carry any Integer
        ' rather than only 0 or 1.
        paramTitulo = New SqlClient.SqlParameter("@titulo", SqlDbType.Int)
        paramTitulo.Value = titulo
        cmdToExecute.Parameters.Add(paramTitulo)

        paramTarjeta = New SqlClient.SqlParameter("@tarjeta", SqlDbType.Int)
        paramTarjeta.Value = tarjeta
        cmdToExecute.Parameters.Add(paramTarjeta)

        paramCertificado = New SqlClient.SqlParameter("@certificado", SqlDbType.Int)
        paramCertificado.Value = certificado
        cmdToExecute.Parameters.Add(paramCertificado)

        paramLibreta = New SqlClient.SqlParameter("@libreta", SqlDbType.Int)
        paramLibreta.Value = libreta
        cmdToExecute.Parameters.Add(paramLibreta)

        ' A .NET Date always has a value. An unset Date is the first day of year 1, which lies
        ' below the lowest value SQL DateTime can hold. Such a value makes the call fail when the
        ' command runs, before the procedure sees any data, and the same applies to every DateTime
        ' parameter in this method. DateTime also keeps only steps of about 1/300 of a second. For
        ' example, a time ending in .005 seconds is stored ending in .007, and one ending in .002
        ' is stored ending in .003.
        paramFecsolicitud = New SqlClient.SqlParameter("@fecsolicitud", SqlDbType.DateTime)
        ' The Date is sent as its clock reading with no time zone adjustment, whatever its Kind.
        ' The stored value is therefore exactly the local or UTC time the caller passed in.
        paramFecsolicitud.Value = fecsolicitud
        cmdToExecute.Parameters.Add(paramFecsolicitud)

        paramFechainspeccion = New SqlClient.SqlParameter("@fechainspeccion", SqlDbType.DateTime)
        paramFechainspeccion.Value = fechainspeccion
        cmdToExecute.Parameters.Add(paramFechainspeccion)

        ' fecinicio, fecpreveta and fecprevsalida are each sent as given. No order among them is
        ' checked, so a fecprevsalida earlier than fecpreveta reaches the procedure unchanged.
        paramFecinicio = New SqlClient.SqlParameter("@fecinicio", SqlDbType.DateTime)
        paramFecinicio.Value = fecinicio
        cmdToExecute.Parameters.Add(paramFecinicio)

        paramFecpreveta = New SqlClient.SqlParameter("@fecpreveta", SqlDbType.DateTime)
        paramFecpreveta.Value = fecpreveta
        cmdToExecute.Parameters.Add(paramFecpreveta)

        paramFecprevsalida = New SqlClient.SqlParameter("@fecprevsalida", SqlDbType.DateTime)
        paramFecprevsalida.Value = fecprevsalida
        cmdToExecute.Parameters.Add(paramFecprevsalida)

        ' dfecha and hfecha are two separate DateTime parameters. Nothing here requires dfecha to
        ' be earlier than hfecha or looks at their time parts.
        paramDfecha = New SqlClient.SqlParameter("@dfecha", SqlDbType.DateTime)
        paramDfecha.Value = dfecha
        cmdToExecute.Parameters.Add(paramDfecha)

        paramHfecha = New SqlClient.SqlParameter("@hfecha", SqlDbType.DateTime)
        paramHfecha.Value = hfecha
        cmdToExecute.Parameters.Add(paramHfecha)

        ' No Size is set, so SqlClient takes the length from the string itself and nothing is cut
        ' on this side. If the value is longer than the length the procedure declares for the
        ' parameter, SQL Server truncates it to that length without raising an error. A String
        ' argument that is Nothing leaves the parameter without a value: the procedure then uses
        ' its declared default, or fails if it has none. That rule holds for every String argument
        ' below.
        paramLugarinspeccion = New SqlClient.SqlParameter("@lugarinspeccion", SqlDbType.NVarChar)
        ' NVarChar carries Unicode, so accented letters and other non-ASCII characters reach the
        ' procedure intact, as long as the procedure's own parameter is also nvarchar.
        paramLugarinspeccion.Value = lugarinspeccion
        cmdToExecute.Parameters.Add(paramLugarinspeccion)

        paramAsunto = New SqlClient.SqlParameter("@asunto", SqlDbType.NVarChar)
        paramAsunto.Value = asunto
        cmdToExecute.Parameters.Add(paramAsunto)

        ' These six long-text fields (examinando, resultado, considerando, otraparte, conclusion,
        ' propone) go out as NText rather than NVarChar. They are therefore not limited by an
        ' nvarchar length, only by NText's own capacity.
        paramExaminando = New SqlClient.SqlParameter("@examinando", SqlDbType.NText)
        paramExaminando.Value = examinando
        cmdToExecute.Parameters.Add(paramExaminando)

        paramResultado = New SqlClient.SqlParameter("@resultado", SqlDbType.NText)
        paramResultado.Value = resultado
        cmdToExecute.Parameters.Add(paramResultado)

        paramConsiderando = New SqlClient.SqlParameter("@considerando", SqlDbType.NText)
        paramConsiderando.Value = considerando
        cmdToExecute.Parameters.Add(paramConsiderando)

        paramOtraparte = New SqlClient.SqlParameter("@otraparte", SqlDbType.NText)
        paramOtraparte.Value = otraparte
        cmdToExecute.Parameters.Add(paramOtraparte)

        paramConclusion = New SqlClient.SqlParameter("@conclusion", SqlDbType.NText)
        paramConclusion.Value = conclusion
        cmdToExecute.Parameters.Add(paramConclusion)

        paramPropone = New SqlClient.SqlParameter("@propone", SqlDbType.NText)
        paramPropone.Value = propone
        cmdToExecute.Parameters.Add(paramPropone)

        ' ccsegs, nivelsanitario and locapuerto return to NVarChar after the NText run. They are
        ' therefore again subject to silent truncation when longer than the length the procedure
        ' declares.
        paramCcsegs = New SqlClient.SqlParameter("@ccsegs", SqlDbType.NVarChar)
        paramCcsegs.Value = ccsegs
        cmdToExecute.Parameters.Add(paramCcsegs)

        paramNivelsanitario = New SqlClient.SqlParameter("@nivelsanitario", SqlDbType.NVarChar)
        paramNivelsanitario.Value = nivelsanitario
        cmdToExecute.Parameters.Add(paramNivelsanitario)

        paramLocapuerto = New SqlClient.SqlParameter("@locapuerto", SqlDbType.NVarChar)
        paramLocapuerto.Value = locapuerto
        cmdToExecute.Parameters.Add(paramLocapuerto)

        paramNombre = New SqlClient.SqlParameter("@nombre", SqlDbType.NVarChar)
        paramNombre.Value = nombre
        cmdToExecute.Parameters.Add(paramNombre)

        paramSustancias = New SqlClient.SqlParameter("@sustancias", SqlDbType.NVarChar)
        paramSustancias.Value = sustancias
        cmdToExecute.Parameters.Add(paramSustancias)

        ' tipoboti and tipobarco are text, not Int like the tipo parameters at the top. Any string
        ' the caller gives, digits included, is sent as characters.
        paramTipoboti = New SqlClient.SqlParameter("@tipoboti", SqlDbType.NVarChar)
        paramTipoboti.Value = tipoboti
        cmdToExecute.Parameters.Add(paramTipoboti)

        paramTipobarco = New SqlClient.SqlParameter("@tipobarco", SqlDbType.NVarChar)
        paramTipobarco.Value = tipobarco
        cmdToExecute.Parameters.Add(paramTipobarco)

        paramIdarmadorcausante = New SqlClient.SqlParameter("@idarmadorcausante", SqlDbType.NVarChar)
        paramIdarmadorcausante.Value = idarmadorcausante
        cmdToExecute.Parameters.Add(paramIdarmadorcausante)

        ' idpatroncausante and idpropietariocausante go out as Int from Integer arguments, under
        ' the same no-NULL rule as the Int group at the top.
        paramIdpatroncausante = New SqlClient.SqlParameter("@idpatroncausante", SqlDbType.Int)
        paramIdpatroncausante.Value = idpatroncausante
        cmdToExecute.Parameters.Add(paramIdpatroncausante)

        paramIdpropietariocausante = New SqlClient.SqlParameter("@idpropietariocausante", SqlDbType.Int)
        paramIdpropietariocausante.Value = idpropietariocausante
        cmdToExecute.Parameters.Add(paramIdpropietariocausante)

        ' Both poliza arguments are text, so whatever format the caller uses is sent as typed;
        ' nothing here trims spaces or changes case.
        paramPolizacausante = New SqlClient.SqlParameter("@polizacausante", SqlDbType.NVarChar)
        paramPolizacausante.Value = polizacausante
        cmdToExecute.Parameters.Add(paramPolizacausante)

        ' The afectado ids mirror the causante ones above in the same armador, patron, propietario
        ' order. idaseguradoraafectado is added here rather than next to idaseguradoracausante.
        paramIdarmadorafectado = New SqlClient.SqlParameter("@idarmadorafectado", SqlDbType.Int)
        paramIdarmadorafectado.Value = idarmadorafectado
        cmdToExecute.Parameters.Add(paramIdarmadorafectado)

        paramIdpatronafectado = New SqlClient.SqlParameter("@idpatronafectado", SqlDbType.Int)
        paramIdpatronafectado.Value = idpatronafectado
        cmdToExecute.Parameters.Add(paramIdpatronafectado)

        paramIdpropietarioafectado = New SqlClient.SqlParameter("@idpropietarioafectado", SqlDbType.Int)
        paramIdpropietarioafectado.Value = idpropietarioafectado
        cmdToExecute.Parameters.Add(paramIdpropietarioafectado)

        paramIdaseguradoraafectado = New SqlClient.SqlParameter("@idaseguradoraafectado", SqlDbType.Int)
        paramIdaseguradoraafectado.Value = idaseguradoraafectado
        cmdToExecute.Parameters.Add(paramIdaseguradoraafectado)

        paramPolizaafectado = New SqlClient.SqlParameter("@polizaafectado", SqlDbType.NVarChar)
        paramPolizaafectado.Value = polizaafectado
        cmdToExecute.Parameters.Add(paramPolizaafectado)

        ' Both positions, for the causing side and for the affected side, travel as free text
        ' rather than as numbers. Nothing here parses them, checks their range, or checks that
        ' latitude and longitude come in a matching pair.
        paramSituaciongeolatcausante = New SqlClient.SqlParameter("@situaciongeolatcausante", SqlDbType.NVarChar)
        paramSituaciongeolatcausante.Value = situaciongeolatcausante
        cmdToExecute.Parameters.Add(paramSituaciongeolatcausante)

        paramSituaciongeoloncausante = New SqlClient.SqlParameter("@situaciongeoloncausante", SqlDbType.NVarChar)
        paramSituaciongeoloncausante.Value = situaciongeoloncausante
        cmdToExecute.Parameters.Add(paramSituaciongeoloncausante)

        paramSituaciongeolatafectado = New SqlClient.SqlParameter("@situaciongeolatafectado", SqlDbType.NVarChar)
        paramSituaciongeolatafectado.Value = situaciongeolatafectado
        cmdToExecute.Parameters.Add(paramSituaciongeolatafectado)

        paramSituaciongeolonafectado = New SqlClient.SqlParameter("@situaciongeolonafectado", SqlDbType.NVarChar)
        paramSituaciongeolonafectado.Value = situaciongeolonafectado
        cmdToExecute.Parameters.Add(paramSituaciongeolonafectado)

        ' tiempoduro is text and is separate from the tiempo parameter sent later. Neither is
        ' parsed or compared here.
        paramTiempoduro = New SqlClient.SqlParameter("@tiempoduro", SqlDbType.NVarChar)
        paramTiempoduro.Value = tiempoduro
        cmdToExecute.Parameters.Add(paramTiempoduro)

        ' fecha is a DateTime parameter of its own. In this method it has no link to fecsolicitud
        ' or the fi/ff pairs, and it is bound by the same range rule as every other date here.
        paramFecha = New SqlClient.SqlParameter("@fecha", SqlDbType.DateTime)
        paramFecha.Value = fecha
        cmdToExecute.Parameters.Add(paramFecha)

        ' The four condiciones values are free text with no list of allowed values checked here,
        ' and each can differ freely from the others.
        paramCondicionesmar = New SqlClient.SqlParameter("@condicionesmar", SqlDbType.NVarChar)
        paramCondicionesmar.Value = condicionesmar
        cmdToExecute.Parameters.Add(paramCondicionesmar)

        paramCondicionesviento = New SqlClient.SqlParameter("@condicionesviento", SqlDbType.NVarChar)
        paramCondicionesviento.Value = condicionesviento
        cmdToExecute.Parameters.Add(paramCondicionesviento)

        paramCondicionesvisibilidad = New SqlClient.SqlParameter("@condicionesvisibilidad", SqlDbType.NVarChar)
        paramCondicionesvisibilidad.Value = condicionesvisibilidad
        cmdToExecute.Parameters.Add(paramCondicionesvisibilidad)

        paramCondicionesotra = New SqlClient.SqlParameter("@condicionesotra", SqlDbType.NVarChar)
        paramCondicionesotra.Value = condicionesotra
        cmdToExecute.Parameters.Add(paramCondicionesotra)

        ' The mile figures are Strings and go out as NVarChar. Any format the caller accepts
        ' reaches the database unchanged, and no arithmetic or comparison is possible on them
        ' here.
        paramMillasnavegadascausante = New SqlClient.SqlParameter("@millasnavegadascausante", SqlDbType.NVarChar)
        paramMillasnavegadascausante.Value = millasnavegadascausante
        cmdToExecute.Parameters.Add(paramMillasnavegadascausante)

        paramMillasapuertobasecausante = New SqlClient.SqlParameter("@millasapuertobasecausante", SqlDbType.NVarChar)
        paramMillasapuertobasecausante.Value = millasapuertobasecausante
        cmdToExecute.Parameters.Add(paramMillasapuertobasecausante)

        paramMillasnavegadasafectado = New SqlClient.SqlParameter("@millasnavegadasafectado", SqlDbType.NVarChar)
        paramMillasnavegadasafectado.Value = millasnavegadasafectado
        cmdToExecute.Parameters.Add(paramMillasnavegadasafectado)

        paramMillaspuertobaseafectado = New SqlClient.SqlParameter("@millaspuertobaseafectado", SqlDbType.NVarChar)
        paramMillaspuertobaseafectado.Value = millaspuertobaseafectado
        cmdToExecute.Parameters.Add(paramMillaspuertobaseafectado)

        ' sisonpesqueros and sipescacantidad are NVarChar, not Bit, so they carry whatever wording
        ' the caller supplies rather than a strict true or false.
        paramSisonpesqueros = New SqlClient.SqlParameter("@sisonpesqueros", SqlDbType.NVarChar)
        paramSisonpesqueros.Value = sisonpesqueros
        cmdToExecute.Parameters.Add(paramSisonpesqueros)

        ' dureacionmarea and durancionmarea are two separate parameters with their own arguments.
        ' Both are always sent, so the procedure has to declare both names exactly as written.
        paramDureacionmarea = New SqlClient.SqlParameter("@dureacionmarea", SqlDbType.NVarChar)
        paramDureacionmarea.Value = dureacionmarea
        cmdToExecute.Parameters.Add(paramDureacionmarea)

        paramSipescacantidad = New SqlClient.SqlParameter("@sipescacantidad", SqlDbType.NVarChar)
        paramSipescacantidad.Value = sipescacantidad
        cmdToExecute.Parameters.Add(paramSipescacantidad)

        ' The parameter name is sent exactly as spelled here. Renaming it on either side alone
        ' breaks the call.
        paramCaluficacionincidencia = New SqlClient.SqlParameter("@caluficacionincidencia", SqlDbType.NVarChar)
        paramCaluficacionincidencia.Value = caluficacionincidencia
        cmdToExecute.Parameters.Add(paramCaluficacionincidencia)

        paramDanoscausados = New SqlClient.SqlParameter("@danoscausados", SqlDbType.NVarChar)
        paramDanoscausados.Value = danoscausados
        cmdToExecute.Parameters.Add(paramDanoscausados)

        ' This is the second of the two similarly named marea parameters. Its value comes from the
        ' durancionmarea argument, not from dureacionmarea.
        paramDurancionmarea = New SqlClient.SqlParameter("@durancionmarea", SqlDbType.NVarChar)
        paramDurancionmarea.Value = durancionmarea
        cmdToExecute.Parameters.Add(paramDurancionmarea)

        ' acuerdo and observaciones are NVarChar, not NText like the six long-text fields above.
        ' They are therefore limited by the length the procedure declares for them.
        paramAcuerdo = New SqlClient.SqlParameter("@acuerdo", SqlDbType.NVarChar)
        paramAcuerdo.Value = acuerdo
        cmdToExecute.Parameters.Add(paramAcuerdo)

        paramObservaciones = New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
        paramObservaciones.Value = observaciones
        cmdToExecute.Parameters.Add(paramObservaciones)

        ' Each Boolean goes out as Bit: True arrives as 1 and False as 0. None of the forty
        ' options can be sent as NULL.
        paramOpcion1 = New SqlClient.SqlParameter("@opcion1", SqlDbType.Bit)
        ' The number in each name is the only link between argument and parameter, so opcion12
        ' fills @opcion12. That pairing has to be kept by hand in every one of the forty blocks.
        paramOpcion1.Value = opcion1
        cmdToExecute.Parameters.Add(paramOpcion1)

        paramOpcion2 = New SqlClient.SqlParameter("@opcion2", SqlDbType.Bit)
        paramOpcion2.Value = opcion2
        cmdToExecute.Parameters.Add(paramOpcion2)

        paramOpcion3 = New SqlClient.SqlParameter("@opcion3", SqlDbType.Bit)
        paramOpcion3.Value = opcion3
        cmdToExecute.Parameters.Add(paramOpcion3)

        paramOpcion4 = New SqlClient.SqlParameter("@opcion4", SqlDbType.Bit)
        paramOpcion4.Value = opcion4
        cmdToExecute.Parameters.Add(paramOpcion4)

        paramOpcion5 = New SqlClient.SqlParameter("@opcion5", SqlDbType.Bit)
        paramOpcion5.Value = opcion5
        cmdToExecute.Parameters.Add(paramOpcion5)

        paramOpcion6 = New SqlClient.SqlParameter("@opcion6", SqlDbType.Bit)
        paramOpcion6.Value = opcion6
        cmdToExecute.Parameters.Add(paramOpcion6)

        paramOpcion7 = New SqlClient.SqlParameter("@opcion7", SqlDbType.Bit)
        paramOpcion7.Value = opcion7
        cmdToExecute.Parameters.Add(paramOpcion7)

        paramOpcion8 = New SqlClient.SqlParameter("@opcion8", SqlDbType.Bit)
        paramOpcion8.Value = opcion8
        cmdToExecute.Parameters.Add(paramOpcion8)

        paramOpcion9 = New SqlClient.SqlParameter("@opcion9", SqlDbType.Bit)
        paramOpcion9.Value = opcion9
        cmdToExecute.Parameters.Add(paramOpcion9)

        paramOpcion10 = New SqlClient.SqlParameter("@opcion10", SqlDbType.Bit)
        paramOpcion10.Value = opcion10
        cmdToExecute.Parameters.Add(paramOpcion10)

        ' The options are not grouped or counted here. Setting several to True at once is sent as
        ' is, and no rule about which may be combined is applied in this method.
        paramOpcion11 = New SqlClient.SqlParameter("@opcion11", SqlDbType.Bit)
        paramOpcion11.Value = opcion11
        cmdToExecute.Parameters.Add(paramOpcion11)

        paramOpcion12 = New SqlClient.SqlParameter("@opcion12", SqlDbType.Bit)
        paramOpcion12.Value = opcion12
        cmdToExecute.Parameters.Add(paramOpcion12)

        paramOpcion13 = New SqlClient.SqlParameter("@opcion13", SqlDbType.Bit)
        paramOpcion13.Value = opcion13
        cmdToExecute.Parameters.Add(paramOpcion13)

        paramOpcion14 = New SqlClient.SqlParameter("@opcion14", SqlDbType.Bit)
        paramOpcion14.Value = opcion14
        cmdToExecute.Parameters.Add(paramOpcion14)

        paramOpcion15 = New SqlClient.SqlParameter("@opcion15", SqlDbType.Bit)
        paramOpcion15.Value = opcion15
        cmdToExecute.Parameters.Add(paramOpcion15)

        paramOpcion16 = New SqlClient.SqlParameter("@opcion16", SqlDbType.Bit)
        paramOpcion16.Value = opcion16
        cmdToExecute.Parameters.Add(paramOpcion16)

        paramOpcion17 = New SqlClient.SqlParameter("@opcion17", SqlDbType.Bit)
        paramOpcion17.Value = opcion17
        cmdToExecute.Parameters.Add(paramOpcion17)

        paramOpcion18 = New SqlClient.SqlParameter("@opcion18", SqlDbType.Bit)
        paramOpcion18.Value = opcion18
        cmdToExecute.Parameters.Add(paramOpcion18)

        paramOpcion19 = New SqlClient.SqlParameter("@opcion19", SqlDbType.Bit)
        paramOpcion19.Value = opcion19
        cmdToExecute.Parameters.Add(paramOpcion19)

        paramOpcion20 = New SqlClient.SqlParameter("@opcion20", SqlDbType.Bit)
        paramOpcion20.Value = opcion20
        cmdToExecute.Parameters.Add(paramOpcion20)

        paramOpcion21 = New SqlClient.SqlParameter("@opcion21", SqlDbType.Bit)
        paramOpcion21.Value = opcion21
        cmdToExecute.Parameters.Add(paramOpcion21)

        paramOpcion22 = New SqlClient.SqlParameter("@opcion22", SqlDbType.Bit)
        paramOpcion22.Value = opcion22
        cmdToExecute.Parameters.Add(paramOpcion22)

        paramOpcion23 = New SqlClient.SqlParameter("@opcion23", SqlDbType.Bit)
        paramOpcion23.Value = opcion23
        cmdToExecute.Parameters.Add(paramOpcion23)

        paramOpcion24 = New SqlClient.SqlParameter("@opcion24", SqlDbType.Bit)
        paramOpcion24.Value = opcion24
        cmdToExecute.Parameters.Add(paramOpcion24)

        paramOpcion25 = New SqlClient.SqlParameter("@opcion25", SqlDbType.Bit)
        paramOpcion25.Value = opcion25
        cmdToExecute.Parameters.Add(paramOpcion25)

        paramOpcion26 = New SqlClient.SqlParameter("@opcion26", SqlDbType.Bit)
        paramOpcion26.Value = opcion26
        cmdToExecute.Parameters.Add(paramOpcion26)

        paramOpcion27 = New SqlClient.SqlParameter("@opcion27", SqlDbType.Bit)
        paramOpcion27.Value = opcion27
        cmdToExecute.Parameters.Add(paramOpcion27)

        paramOpcion28 = New SqlClient.SqlParameter("@opcion28", SqlDbType.Bit)
        paramOpcion28.Value = opcion28
        cmdToExecute.Parameters.Add(paramOpcion28)

        paramOpcion29 = New SqlClient.SqlParameter("@opcion29", SqlDbType.Bit)
        paramOpcion29.Value = opcion29
        cmdToExecute.Parameters.Add(paramOpcion29)

        paramOpcion30 = New SqlClient.SqlParameter("@opcion30", SqlDbType.Bit)
        paramOpcion30.Value = opcion30
        cmdToExecute.Parameters.Add(paramOpcion30)

        paramOpcion31 = New SqlClient.SqlParameter("@opcion31", SqlDbType.Bit)
        paramOpcion31.Value = opcion31
        cmdToExecute.Parameters.Add(paramOpcion31)

        paramOpcion32 = New SqlClient.SqlParameter("@opcion32", SqlDbType.Bit)
        paramOpcion32.Value = opcion32
        cmdToExecute.Parameters.Add(paramOpcion32)

        paramOpcion33 = New SqlClient.SqlParameter("@opcion33", SqlDbType.Bit)
        paramOpcion33.Value = opcion33
        cmdToExecute.Parameters.Add(paramOpcion33)

        paramOpcion34 = New SqlClient.SqlParameter("@opcion34", SqlDbType.Bit)
        paramOpcion34.Value = opcion34
        cmdToExecute.Parameters.Add(paramOpcion34)

        paramOpcion35 = New SqlClient.SqlParameter("@opcion35", SqlDbType.Bit)
        paramOpcion35.Value = opcion35
        cmdToExecute.Parameters.Add(paramOpcion35)

        paramOpcion36 = New SqlClient.SqlParameter("@opcion36", SqlDbType.Bit)
        paramOpcion36.Value = opcion36
        cmdToExecute.Parameters.Add(paramOpcion36)

        paramOpcion37 = New SqlClient.SqlParameter("@opcion37", SqlDbType.Bit)
        paramOpcion37.Value = opcion37
        cmdToExecute.Parameters.Add(paramOpcion37)

        paramOpcion38 = New SqlClient.SqlParameter("@opcion38", SqlDbType.Bit)
        paramOpcion38.Value = opcion38
        cmdToExecute.Parameters.Add(paramOpcion38)

        paramOpcion39 = New SqlClient.SqlParameter("@opcion39", SqlDbType.Bit)
        paramOpcion39.Value = opcion39
        cmdToExecute.Parameters.Add(paramOpcion39)

        ' @opcion40 is the last Bit in the run. Because every option is always sent, the procedure
        ' must declare all forty.
        paramOpcion40 = New SqlClient.SqlParameter("@opcion40", SqlDbType.Bit)
        paramOpcion40.Value = opcion40
        cmdToExecute.Parameters.Add(paramOpcion40)

        ' A .NET Double and SQL float are the same 8-byte floating-point type, so each quantity
        ' reaches the procedure with its full precision.
        paramCantidad1 = New SqlClient.SqlParameter("@cantidad1", SqlDbType.Float)
        ' SQL float cannot hold NaN or infinity. A Double with either value makes the server
        ' reject the whole call, so each cantidad must be a finite number.
        paramCantidad1.Value = cantidad1
        cmdToExecute.Parameters.Add(paramCantidad1)

        paramCantidad2 = New SqlClient.SqlParameter("@cantidad2", SqlDbType.Float)
        paramCantidad2.Value = cantidad2
        cmdToExecute.Parameters.Add(paramCantidad2)

        paramCantidad3 = New SqlClient.SqlParameter("@cantidad3", SqlDbType.Float)
        paramCantidad3.Value = cantidad3
        cmdToExecute.Parameters.Add(paramCantidad3)

        paramCantidad4 = New SqlClient.SqlParameter("@cantidad4", SqlDbType.Float)
        paramCantidad4.Value = cantidad4
        cmdToExecute.Parameters.Add(paramCantidad4)

        paramCantidad5 = New SqlClient.SqlParameter("@cantidad5", SqlDbType.Float)
        paramCantidad5.Value = cantidad5
        cmdToExecute.Parameters.Add(paramCantidad5)

        paramCantidad6 = New SqlClient.SqlParameter("@cantidad6", SqlDbType.Float)
        paramCantidad6.Value = cantidad6
        cmdToExecute.Parameters.Add(paramCantidad6)

        paramCantidad7 = New SqlClient.SqlParameter("@cantidad7", SqlDbType.Float)
        paramCantidad7.Value = cantidad7
        cmdToExecute.Parameters.Add(paramCantidad7)

        paramCantidad8 = New SqlClient.SqlParameter("@cantidad8", SqlDbType.Float)
        paramCantidad8.Value = cantidad8
        cmdToExecute.Parameters.Add(paramCantidad8)

        paramCantidad9 = New SqlClient.SqlParameter("@cantidad9", SqlDbType.Float)
        paramCantidad9.Value = cantidad9
        cmdToExecute.Parameters.Add(paramCantidad9)

        ' cantidad10 closes the ten-value run. Like the others it is sent even when 0, so the
        ' procedure cannot tell an unused quantity from a real zero.
        paramCantidad10 = New SqlClient.SqlParameter("@cantidad10", SqlDbType.Float)
        paramCantidad10.Value = cantidad10
        cmdToExecute.Parameters.Add(paramCantidad10)

        ' The argument is called capitania, but the procedure parameter it fills is @idcapitania.
        ' Look for the id-prefixed name when tracing it in the database.
        paramCapitania = New SqlClient.SqlParameter("@idcapitania", SqlDbType.Int)
        paramCapitania.Value = capitania
        cmdToExecute.Parameters.Add(paramCapitania)

        ' autoriza and dniautoriza travel as text with no format check. Whatever the caller typed
        ' for dniautoriza, spaces and letters included, reaches the procedure.
        paramAutoriza = New SqlClient.SqlParameter("@autoriza", SqlDbType.NVarChar)
        paramAutoriza.Value = autoriza
        cmdToExecute.Parameters.Add(paramAutoriza)

        paramDniautoriza = New SqlClient.SqlParameter("@dniautoriza", SqlDbType.NVarChar)
        paramDniautoriza.Value = dniautoriza
        cmdToExecute.Parameters.Add(paramDniautoriza)

        ' ubicada, distrito and zona are separate free-text values. Nothing here checks that they
        ' agree with each other or with the value sent as @idcapitania.
        paramUbicada = New SqlClient.SqlParameter("@ubicada", SqlDbType.NVarChar)
        paramUbicada.Value = ubicada
        cmdToExecute.Parameters.Add(paramUbicada)

        paramDistrito = New SqlClient.SqlParameter("@distrito", SqlDbType.NVarChar)
        paramDistrito.Value = distrito
        cmdToExecute.Parameters.Add(paramDistrito)

        paramZona = New SqlClient.SqlParameter("@zona", SqlDbType.NVarChar)
        paramZona.Value = zona
        cmdToExecute.Parameters.Add(paramZona)

        paramTiempo = New SqlClient.SqlParameter("@tiempo", SqlDbType.NVarChar)
        paramTiempo.Value = tiempo
        cmdToExecute.Parameters.Add(paramTiempo)

        ' nombre1 to nombre4 are separate parameters from @nombre above; each of the five reaches
        ' the procedure independently.
        paramNombre1 = New SqlClient.SqlParameter("@nombre1", SqlDbType.NVarChar)
        paramNombre1.Value = nombre1
        cmdToExecute.Parameters.Add(paramNombre1)

        paramNombre2 = New SqlClient.SqlParameter("@nombre2", SqlDbType.NVarChar)
        paramNombre2.Value = nombre2
        cmdToExecute.Parameters.Add(paramNombre2)

        paramNombre3 = New SqlClient.SqlParameter("@nombre3", SqlDbType.NVarChar)
        paramNombre3.Value = nombre3
        cmdToExecute.Parameters.Add(paramNombre3)

        paramNombre4 = New SqlClient.SqlParameter("@nombre4", SqlDbType.NVarChar)
        paramNombre4.Value = nombre4
        cmdToExecute.Parameters.Add(paramNombre4)

        ' Because an Int here cannot be NULL, a caller with no value for idcita must still send a
        ' number, and only the procedure decides what that number means.
        paramIdcita = New SqlClient.SqlParameter("@idcita", SqlDbType.Int)
        paramIdcita.Value = idcita
        cmdToExecute.Parameters.Add(paramIdcita)

        ' idestado is whatever the caller passes; this method sets no starting value of its own.
        paramIdestado = New SqlClient.SqlParameter("@idestado", SqlDbType.Int)
        paramIdestado.Value = idestado
        cmdToExecute.Parameters.Add(paramIdestado)

        ' A Char parameter with no Size takes its length from the value. The procedure's
        ' fixed-length char parameter then pads a shorter value with trailing spaces and silently
        ' truncates a longer one. The same applies to serie below.
        paramCta = New SqlClient.SqlParameter("@cta", SqlDbType.Char)
        paramCta.Value = cta
        cmdToExecute.Parameters.Add(paramCta)

        ' pagado and fecpago are sent independently of each other. Even when pagado is False,
        ' fecpago must still hold a date inside the DateTime range, because an empty date cannot
        ' be sent from here.
        paramPagado = New SqlClient.SqlParameter("@pagado", SqlDbType.Bit)
        paramPagado.Value = pagado
        cmdToExecute.Parameters.Add(paramPagado)

        paramFecpago = New SqlClient.SqlParameter("@fecpago", SqlDbType.DateTime)
        paramFecpago.Value = fecpago
        cmdToExecute.Parameters.Add(paramFecpago)

        ' Money keeps exactly four decimal places, and each Double amount is converted to it on
        ' the way out. Amounts are therefore only exact to four places; 12.5, for example, arrives
        ' as 12.5000. Nothing here relates entregado to importe.
        paramEntregado = New SqlClient.SqlParameter("@entregado", SqlDbType.Money)
        paramEntregado.Value = entregado
        cmdToExecute.Parameters.Add(paramEntregado)

        ' Like entregado, importe must fit the Money range of roughly 922 trillion in either
        ' direction. A larger Double, or NaN, cannot be converted and the call fails before the
        ' procedure runs.
        paramImporte = New SqlClient.SqlParameter("@importe", SqlDbType.Money)
        paramImporte.Value = importe
        cmdToExecute.Parameters.Add(paramImporte)

        ' ejercicio, centro, serie and numero are four separate parameters. No combination of them
        ' is checked for uniqueness here, so a repeated set reaches the procedure as given.
        paramEjercicio = New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        paramEjercicio.Value = ejercicio
        cmdToExecute.Parameters.Add(paramEjercicio)

        paramCentro = New SqlClient.SqlParameter("@centro", SqlDbType.Int)
        paramCentro.Value = centro
        cmdToExecute.Parameters.Add(paramCentro)

        paramSerie = New SqlClient.SqlParameter("@serie", SqlDbType.Char)
        paramSerie.Value = serie
        cmdToExecute.Parameters.Add(paramSerie)

        ' numero is an Integer, so this Decimal parameter always carries a whole number with no
        ' fractional digits.
        paramNumero = New SqlClient.SqlParameter("@numero", SqlDbType.Decimal)
        paramNumero.Value = numero
        cmdToExecute.Parameters.Add(paramNumero)

        ' idfpago and idcaja are Int and are sent independently of pagado. Nothing here requires
        ' them to be set when pagado is True, or zero when it is False.
        paramIdfpago = New SqlClient.SqlParameter("@idfpago", SqlDbType.Int)
        paramIdfpago.Value = idfpago
        cmdToExecute.Parameters.Add(paramIdfpago)

        paramIdcaja = New SqlClient.SqlParameter("@idcaja", SqlDbType.Int)
        paramIdcaja.Value = idcaja
        cmdToExecute.Parameters.Add(paramIdcaja)

        ' idusuario is taken from the argument as given; this method reads no current-user setting
        ' of its own.
        paramIdusuario = New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        paramIdusuario.Value = idusuario
        cmdToExecute.Parameters.Add(paramIdusuario)

        ' Despite its id prefix, idarticulo is a String and goes out as NVarChar. It follows the
        ' text rules above, not the Int ones.
        paramIdarticulo = New SqlClient.SqlParameter("@idarticulo", SqlDbType.NVarChar)
        paramIdarticulo.Value = idarticulo
        cmdToExecute.Parameters.Add(paramIdarticulo)

        ' The forty fi/ff pairs are sent exactly as given. Nothing here checks that the two dates
        ' of a pair are in order. Every one of the eighty dates must lie inside the DateTime
        ' range, including pairs the request does not use.
        paramFi1 = New SqlClient.SqlParameter("@fi1", SqlDbType.DateTime)
        paramFi1.Value = fi1
        cmdToExecute.Parameters.Add(paramFi1)


        ' Each number is built as fiN followed by ffN, and each name must match its argument
        ' number exactly. A slip such as assigning fi2 to @fi1 still compiles and stores the date
        ' under the wrong parameter.
        paramFf1 = New SqlClient.SqlParameter("@ff1", SqlDbType.DateTime)
        paramFf1.Value = ff1
        cmdToExecute.Parameters.Add(paramFf1)

        paramFi2 = New SqlClient.SqlParameter("@fi2", SqlDbType.DateTime)
        paramFi2.Value = fi2
        cmdToExecute.Parameters.Add(paramFi2)

        paramFf2 = New SqlClient.SqlParameter("@ff2", SqlDbType.DateTime)
        paramFf2.Value = ff2
        cmdToExecute.Parameters.Add(paramFf2)

        paramFi3 = New SqlClient.SqlParameter("@fi3", SqlDbType.DateTime)
        paramFi3.Value = fi3
        cmdToExecute.Parameters.Add(paramFi3)

        paramFf3 = New SqlClient.SqlParameter("@ff3", SqlDbType.DateTime)
        paramFf3.Value = ff3
        cmdToExecute.Parameters.Add(paramFf3)

        paramFi4 = New SqlClient.SqlParameter("@fi4", SqlDbType.DateTime)
        paramFi4.Value = fi4
        cmdToExecute.Parameters.Add(paramFi4)

        paramFf4 = New SqlClient.SqlParameter("@ff4", SqlDbType.DateTime)
        paramFf4.Value = ff4
        cmdToExecute.Parameters.Add(paramFf4)

        paramFi5 = New SqlClient.SqlParameter("@fi5", SqlDbType.DateTime)
        paramFi5.Value = fi5
        cmdToExecute.Parameters.Add(paramFi5)

        paramFf5 = New SqlClient.SqlParameter("@ff5", SqlDbType.DateTime)
        paramFf5.Value = ff5
        cmdToExecute.Parameters.Add(paramFf5)

        paramFi6 = New SqlClient.SqlParameter("@fi6", SqlDbType.DateTime)
        paramFi6.Value = fi6
        cmdToExecute.Parameters.Add(paramFi6)

        paramFf6 = New SqlClient.SqlParameter("@ff6", SqlDbType.DateTime)
        paramFf6.Value = ff6
        cmdToExecute.Parameters.Add(paramFf6)

        paramFi7 = New SqlClient.SqlParameter("@fi7", SqlDbType.DateTime)
        paramFi7.Value = fi7
        cmdToExecute.Parameters.Add(paramFi7)

        paramFf7 = New SqlClient.SqlParameter("@ff7", SqlDbType.DateTime)
        paramFf7.Value = ff7
        cmdToExecute.Parameters.Add(paramFf7)

        paramFi8 = New SqlClient.SqlParameter("@fi8", SqlDbType.DateTime)
        paramFi8.Value = fi8
        cmdToExecute.Parameters.Add(paramFi8)

        paramFf8 = New SqlClient.SqlParameter("@ff8", SqlDbType.DateTime)
        paramFf8.Value = ff8
        cmdToExecute.Parameters.Add(paramFf8)

        paramFi9 = New SqlClient.SqlParameter("@fi9", SqlDbType.DateTime)
        paramFi9.Value = fi9
        cmdToExecute.Parameters.Add(paramFi9)

        paramFf9 = New SqlClient.SqlParameter("@ff9", SqlDbType.DateTime)
        paramFf9.Value = ff9
        cmdToExecute.Parameters.Add(paramFf9)

        ' Pairs 10 and beyond repeat the same pattern. No loop builds them, so a change of type or
        ' rule must be made by hand in each of the eighty blocks.
        paramFi10 = New SqlClient.SqlParameter("@fi10", SqlDbType.DateTime)
        paramFi10.Value = fi10
        cmdToExecute.Parameters.Add(paramFi10)

        paramFf10 = New SqlClient.SqlParameter("@ff10", SqlDbType.DateTime)
        paramFf10.Value = ff10
        cmdToExecute.Parameters.Add(paramFf10)

        paramFi11 = New SqlClient.SqlParameter("@fi11", SqlDbType.DateTime)
        paramFi11.Value = fi11
        cmdToExecute.Parameters.Add(paramFi11)

        paramFf11 = New SqlClient.SqlParameter("@ff11", SqlDbType.DateTime)
        paramFf11.Value = ff11
        cmdToExecute.Parameters.Add(paramFf11)

        paramFi12 = New SqlClient.SqlParameter("@fi12", SqlDbType.DateTime)
        paramFi12.Value = fi12
        cmdToExecute.Parameters.Add(paramFi12)

        paramFf12 = New SqlClient.SqlParameter("@ff12", SqlDbType.DateTime)
        paramFf12.Value = ff12
        cmdToExecute.Parameters.Add(paramFf12)

        paramFi13 = New SqlClient.SqlParameter("@fi13", SqlDbType.DateTime)
        paramFi13.Value = fi13
        cmdToExecute.Parameters.Add(paramFi13)

        paramFf13 = New SqlClient.SqlParameter("@ff13", SqlDbType.DateTime)
        paramFf13.Value = ff13
        cmdToExecute.Parameters.Add(paramFf13)

        paramFi14 = New SqlClient.SqlParameter("@fi14", SqlDbType.DateTime)
        paramFi14.Value = fi14
        cmdToExecute.Parameters.Add(paramFi14)

        paramFf14 = New SqlClient.SqlParameter("@ff14", SqlDbType.DateTime)
        paramFf14.Value = ff14
        cmdToExecute.Parameters.Add(paramFf14)

        paramFi15 = New SqlClient.SqlParameter("@fi15", SqlDbType.DateTime)
        paramFi15.Value = fi15
        cmdToExecute.Parameters.Add(paramFi15)

        paramFf15 = New SqlClient.SqlParameter("@ff15", SqlDbType.DateTime)
        paramFf15.Value = ff15
        cmdToExecute.Parameters.Add(paramFf15)

        paramFi16 = New SqlClient.SqlParameter("@fi16", SqlDbType.DateTime)
        paramFi16.Value = fi16
        cmdToExecute.Parameters.Add(paramFi16)

        paramFf16 = New SqlClient.SqlParameter("@ff16", SqlDbType.DateTime)
        paramFf16.Value = ff16
        cmdToExecute.Parameters.Add(paramFf16)

        paramFi17 = New SqlClient.SqlParameter("@fi17", SqlDbType.DateTime)
        paramFi17.Value = fi17
        cmdToExecute.Parameters.Add(paramFi17)

        paramFf17 = New SqlClient.SqlParameter("@ff17", SqlDbType.DateTime)
        paramFf17.Value = ff17
        cmdToExecute.Parameters.Add(paramFf17)

        paramFi18 = New SqlClient.SqlParameter("@fi18", SqlDbType.DateTime)
        paramFi18.Value = fi18
        cmdToExecute.Parameters.Add(paramFi18)

        paramFf18 = New SqlClient.SqlParameter("@ff18", SqlDbType.DateTime)
        paramFf18.Value = ff18
        cmdToExecute.Parameters.Add(paramFf18)

        paramFi19 = New SqlClient.SqlParameter("@fi19", SqlDbType.DateTime)
        paramFi19.Value = fi19
        cmdToExecute.Parameters.Add(paramFi19)

        paramFf19 = New SqlClient.SqlParameter("@ff19", SqlDbType.DateTime)
        paramFf19.Value = ff19
        cmdToExecute.Parameters.Add(paramFf19)

        paramFi20 = New SqlClient.SqlParameter("@fi20", SqlDbType.DateTime)
        paramFi20.Value = fi20
        cmdToExecute.Parameters.Add(paramFi20)

        paramFf20 = New SqlClient.SqlParameter("@ff20", SqlDbType.DateTime)
        paramFf20.Value = ff20
        cmdToExecute.Parameters.Add(paramFf20)

        paramFi21 = New SqlClient.SqlParameter("@fi21", SqlDbType.DateTime)
        paramFi21.Value = fi21
        cmdToExecute.Parameters.Add(paramFi21)

        paramFf21 = New SqlClient.SqlParameter("@ff21", SqlDbType.DateTime)
        paramFf21.Value = ff21
        cmdToExecute.Parameters.Add(paramFf21)

        paramFi22 = New SqlClient.SqlParameter("@fi22", SqlDbType.DateTime)
        paramFi22.Value = fi22
        cmdToExecute.Parameters.Add(paramFi22)

        paramFf22 = New SqlClient.SqlParameter("@ff22", SqlDbType.DateTime)
        paramFf22.Value = ff22
        cmdToExecute.Parameters.Add(paramFf22)

        paramFi23 = New SqlClient.SqlParameter("@fi23", SqlDbType.DateTime)
        paramFi23.Value = fi23
        cmdToExecute.Parameters.Add(paramFi23)

        paramFf23 = New SqlClient.SqlParameter("@ff23", SqlDbType.DateTime)
        paramFf23.Value = ff23
        cmdToExecute.Parameters.Add(paramFf23)

        paramFi24 = New SqlClient.SqlParameter("@fi24", SqlDbType.DateTime)
        paramFi24.Value = fi24
        cmdToExecute.Parameters.Add(paramFi24)

        paramFf24 = New SqlClient.SqlParameter("@ff24", SqlDbType.DateTime)
        paramFf24.Value = ff24
        cmdToExecute.Parameters.Add(paramFf24)

        paramFi25 = New SqlClient.SqlParameter("@fi25", SqlDbType.DateTime)
        paramFi25.Value = fi25
        cmdToExecute.Parameters.Add(paramFi25)

        paramFf25 = New SqlClient.SqlParameter("@ff25", SqlDbType.DateTime)
        paramFf25.Value = ff25
        cmdToExecute.Parameters.Add(paramFf25)

        paramFi26 = New SqlClient.SqlParameter("@fi26", SqlDbType.DateTime)
        paramFi26.Value = fi26
        cmdToExecute.Parameters.Add(paramFi26)

        paramFf26 = New SqlClient.SqlParameter("@ff26", SqlDbType.DateTime)
        paramFf26.Value = ff26
        cmdToExecute.Parameters.Add(paramFf26)

        paramFi27 = New SqlClient.SqlParameter("@fi27", SqlDbType.DateTime)
        paramFi27.Value = fi27
        cmdToExecute.Parameters.Add(paramFi27)

        paramFf27 = New SqlClient.SqlParameter("@ff27", SqlDbType.DateTime)
        paramFf27.Value = ff27
        cmdToExecute.Parameters.Add(paramFf27)

        paramFi28 = New SqlClient.SqlParameter("@fi28", SqlDbType.DateTime)
        paramFi28.Value = fi28
        cmdToExecute.Parameters.Add(paramFi28)

        paramFf28 = New SqlClient.SqlParameter("@ff28", SqlDbType.DateTime)
        paramFf28.Value = ff28
        cmdToExecute.Parameters.Add(paramFf28)

        paramFi29 = New SqlClient.SqlParameter("@fi29", SqlDbType.DateTime)
        paramFi29.Value = fi29
        cmdToExecute.Parameters.Add(paramFi29)

        paramFf29 = New SqlClient.SqlParameter("@ff29", SqlDbType.DateTime)
        paramFf29.Value = ff29
        cmdToExecute.Parameters.Add(paramFf29)

        ' A pair the request does not use still sends two dates. The procedure gets no separate
        ' marker telling an unused pair from a real one, only the date values themselves.
        paramFi30 = New SqlClient.SqlParameter("@fi30", SqlDbType.DateTime)
        paramFi30.Value = fi30
        cmdToExecute.Parameters.Add(paramFi30)

        paramFf30 = New SqlClient.SqlParameter("@ff30", SqlDbType.DateTime)
        paramFf30.Value = ff30
        cmdToExecute.Parameters.Add(paramFf30)

        paramFi31 = New SqlClient.SqlParameter("@fi31", SqlDbType.DateTime)
        paramFi31.Value = fi31
        cmdToExecute.Parameters.Add(paramFi31)

        paramFf31 = New SqlClient.SqlParameter("@ff31", SqlDbType.DateTime)
        paramFf31.Value = ff31
        cmdToExecute.Parameters.Add(paramFf31)

        paramFi32 = New SqlClient.SqlParameter("@fi32", SqlDbType.DateTime)
        paramFi32.Value = fi32
        cmdToExecute.Parameters.Add(paramFi32)

        paramFf32 = New SqlClient.SqlParameter("@ff32", SqlDbType.DateTime)
        paramFf32.Value = ff32
        cmdToExecute.Parameters.Add(paramFf32)

        paramFi33 = New SqlClient.SqlParameter("@fi33", SqlDbType.DateTime)
        paramFi33.Value = fi33
        cmdToExecute.Parameters.Add(paramFi33)

        paramFf33 = New SqlClient.SqlParameter("@ff33", SqlDbType.DateTime)
        paramFf33.Value = ff33
        cmdToExecute.Parameters.Add(paramFf33)

        paramFi34 = New SqlClient.SqlParameter("@fi34", SqlDbType.DateTime)
        paramFi34.Value = fi34
        cmdToExecute.Parameters.Add(paramFi34)

        paramFf34 = New SqlClient.SqlParameter("@ff34", SqlDbType.DateTime)
        paramFf34.Value = ff34
        cmdToExecute.Parameters.Add(paramFf34)

        paramFi35 = New SqlClient.SqlParameter("@fi35", SqlDbType.DateTime)
        paramFi35.Value = fi35
        cmdToExecute.Parameters.Add(paramFi35)

        paramFf35 = New SqlClient.SqlParameter("@ff35", SqlDbType.DateTime)
        paramFf35.Value = ff35
        cmdToExecute.Parameters.Add(paramFf35)

        paramFi36 = New SqlClient.SqlParameter("@fi36", SqlDbType.DateTime)
        paramFi36.Value = fi36
        cmdToExecute.Parameters.Add(paramFi36)

        paramFf36 = New SqlClient.SqlParameter("@ff36", SqlDbType.DateTime)
        paramFf36.Value = ff36
        cmdToExecute.Parameters.Add(paramFf36)

        paramFi37 = New SqlClient.SqlParameter("@fi37", SqlDbType.DateTime)
        paramFi37.Value = fi37
        cmdToExecute.Parameters.Add(paramFi37)

        paramFf37 = New SqlClient.SqlParameter("@ff37", SqlDbType.DateTime)
        paramFf37.Value = ff37
        cmdToExecute.Parameters.Add(paramFf37)

        paramFi38 = New SqlClient.SqlParameter("@fi38", SqlDbType.DateTime)
        paramFi38.Value = fi38
        cmdToExecute.Parameters.Add(paramFi38)

        paramFf38 = New SqlClient.SqlParameter("@ff38", SqlDbType.DateTime)
        paramFf38.Value = ff38
        cmdToExecute.Parameters.Add(paramFf38)

        paramFi39 = New SqlClient.SqlParameter("@fi39", SqlDbType.DateTime)
        paramFi39.Value = fi39
        cmdToExecute.Parameters.Add(paramFi39)

        paramFf39 = New SqlClient.SqlParameter("@ff39", SqlDbType.DateTime)
        paramFf39.Value = ff39
        cmdToExecute.Parameters.Add(paramFf39)

        ' The input parameters end with fi40 and ff40, leaving the command with 246 inputs, one
        ' for each argument except the connection string.
        paramFi40 = New SqlClient.SqlParameter("@fi40", SqlDbType.DateTime)
        paramFi40.Value = fi40
        cmdToExecute.Parameters.Add(paramFi40)

        paramFf40 = New SqlClient.SqlParameter("@ff40", SqlDbType.DateTime)
        paramFf40.Value = ff40
        cmdToExecute.Parameters.Add(paramFf40)

        ' The ReturnValue direction is what binds this parameter to the procedure's RETURN, not
        ' its name. The name is only the key it is read back by two lines down, so both strings
        ' must stay the same. A procedure that ends without an explicit RETURN value gives 0.
        paramRetval = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' A ReturnValue parameter carries no input, so no Value is set here; SqlClient fills Value
        ' only after the command has run.
        paramRetval.Direction = ParameterDirection.ReturnValue
        ' This is the only ReturnValue parameter in the collection, so the procedure's RETURN has
        ' a single place to land.
        cmdToExecute.Parameters.Add(paramRetval)

        ' This runs the procedure. The return code exists only after this call completes. Errors
        ' raised inside the procedure reach the caller as a SqlException thrown from here.
        Try
            ' ExecuteNonQuery's own result, the count of rows affected, is discarded; only the
            ' return code is used. No CommandTimeout is set, so SqlClient's 30-second default
            ' applies, and a procedure that runs longer fails with a timeout SqlException.
            cmdToExecute.ExecuteNonQuery()
            ' Value comes back as an Object holding the int, and CInt unboxes it. This line runs
            ' only if ExecuteNonQuery succeeded, so a failed call never assigns RetVal.
            RetVal = CInt(cmdToExecute.Parameters("@RETURN_VALUE").Value)
        Finally
            ' This runs whether the procedure succeeded or threw, and closing returns the
            ' connection to the pool. When ExecuteNonQuery throws, the exception continues to the
            ' caller after this block, and the method returns no value.
            conn.Close()
            ' Disposing the command does not close or dispose its connection, which is why conn is
            ' closed separately first.
            cmdToExecute.Dispose()
        End Try

        ' Return RetVal to the front end
        Return RetVal
    End Function

End Class
End Namespace
