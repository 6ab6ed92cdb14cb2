' Updates existing records through SQL Server stored procedures, one public function of the
' partial class Modifica per procedure: a motor brand, a calendar appointment, an inspection
' record and a change request. Every function follows the same path. It creates a fresh
' SqlConnection from the given connection string and opens it, then builds a SqlCommand of type
' StoredProcedure with one typed input parameter per argument plus a ReturnValue parameter. It
' then executes the command and returns the procedure's integer return code. No state is kept
' between calls, since each call opens and closes its own connection, so the functions can be
' called in any order. What a returned code means is decided by each procedure.
Imports System.Data.SqlClient

Namespace Datos
Partial Public Class Modifica

    ''' <summary>
    ''' Sends the motor brand identified by Codigo, with its descriptive fields, to
    ''' dbo.gestion_ActualizaMarcaMotor and returns the procedure's return code. Every text field,
    ''' including cilindrada, ncilindros and cv, is passed as an NVarChar string, so any numeric
    ''' checking of those values is up to the caller or the procedure.
    ''' </summary>
    Public Function ActualizaMarcaMotor(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal descripcion As String, ByVal modelo As String, ByVal cilindrada As String, ByVal ncilindros As String, ByVal caracteristicas As String, ByVal cv As String, ByVal imagen As String) As Integer

        ' The connection belongs to this call only and is closed in the Finally block after
        ' execution.
        Dim cn As New SqlConnection(CadenaConexion)

        ' Only a SqlException from Open is caught. Its message is shown and the exception is then
        ' passed on to the caller. Any other exception from Open propagates directly.
        Try
            ' A connection constructed on the previous line starts in the Closed state, so this
            ' test leads to Open on every call.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch exc As Data.SqlClient.SqlException
            MessageBox.Show(exc.Message)
            Throw
        End Try

        ' The command needs its connection, text and type before ExecuteNonQuery, which fails if
        ' the connection is missing or not open.
        Dim cm As New SqlClient.SqlCommand
        Dim paramReturnValue As SqlClient.SqlParameter

        Dim paramida As SqlClient.SqlParameter
        Dim paramDescripcion As SqlClient.SqlParameter
        Dim paramModelo As SqlClient.SqlParameter
        Dim paramCilindrada As SqlClient.SqlParameter
        Dim paramNCilindros As SqlClient.SqlParameter
        Dim paramCaracteristicas As SqlClient.SqlParameter
        Dim paramCV As SqlClient.SqlParameter
        Dim paramImagen As SqlClient.SqlParameter

        cm.Connection = cn
        ' With CommandType.StoredProcedure the text holds only the schema-qualified procedure
        ' name, and the arguments travel as the parameters added below.
        cm.CommandText = "dbo.gestion_ActualizaMarcaMotor"
        cm.CommandType = CommandType.StoredProcedure

        ' This name and Descripcion have no @ prefix, unlike the rest; SqlClient prefixes @ when
        ' it sends stored procedure parameters, so they reach the procedure as @idcodigo and
        ' @Descripcion.
        paramida = New SqlClient.SqlParameter("idcodigo", SqlDbType.Int)
        paramida.Value = Codigo
        cm.Parameters.Add(paramida)

        ' NVarChar parameters are created without a size, so the provider sizes each one from the
        ' length of the string it holds. A Nothing string leaves Value null, which SqlClient
        ' treats as an omitted argument: the procedure's default applies, or the call fails if the
        ' procedure has none.
        paramDescripcion = New SqlClient.SqlParameter("Descripcion", SqlDbType.NVarChar)
        paramDescripcion.Value = descripcion
        cm.Parameters.Add(paramDescripcion)

        paramModelo = New SqlClient.SqlParameter("@modelo", SqlDbType.NVarChar)
        paramModelo.Value = modelo
        cm.Parameters.Add(paramModelo)

        paramCilindrada = New SqlClient.SqlParameter("@cilindrada", SqlDbType.NVarChar)
        paramCilindrada.Value = cilindrada
        cm.Parameters.Add(paramCilindrada)

        paramNCilindros = New SqlClient.SqlParameter("@ncilindros", SqlDbType.NVarChar)
        paramNCilindros.Value = ncilindros
        cm.Parameters.Add(paramNCilindros)

        paramCaracteristicas = New SqlClient.SqlParameter("@caracteristicas", SqlDbType.NVarChar)
        paramCaracteristicas.Value = caracteristicas
        cm.Parameters.Add(paramCaracteristicas)

        paramCV = New SqlClient.SqlParameter("@cv", SqlDbType.NVarChar)
        paramCV.Value = cv
        cm.Parameters.Add(paramCV)

        paramImagen = New SqlClient.SqlParameter("@imagen", SqlDbType.NVarChar)
        paramImagen.Value = imagen
        cm.Parameters.Add(paramImagen)

        ' The ReturnValue parameter receives the integer from the procedure's RETURN statement. It
        ' is filled only after the command completes, which is why it is read after
        ' ExecuteNonQuery; a procedure with no explicit RETURN yields 0.
        paramReturnValue = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramReturnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(paramReturnValue)

        Try
            ' A SqlException raised by the procedure itself is not caught here. It reaches the
            ' caller after Finally closes the connection, and no message box is shown for it.
            cm.ExecuteNonQuery()

            ' The return code is narrowed with CShort and widened back to Integer, so only codes
            ' in the Short range (-32768 to 32767) come back. For example, a return of 1 yields 1,
            ' while a return of 40000 raises an OverflowException after the update has already
            ' run.
            ActualizaMarcaMotor = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' Closing in Finally releases the connection whether execution succeeds or throws.
            cn.Close()
        End Try

    End Function

    Public Function ActualizaCita(ByVal CadenaConexion As String, ByVal Start As Date, ByVal Fin As Date, ByVal RecurrenceRule As String, ByVal MasterEventId As Integer) As Integer

        Dim cn As New SqlConnection(CadenaConexion)

        ' Open failures are handled as in ActualizaMarcaMotor: a SqlException is shown to the user
        ' and rethrown.
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch exc As Data.SqlClient.SqlException
            MessageBox.Show(exc.Message)
            Throw
        End Try

        Dim cm As New SqlClient.SqlCommand
        Dim paramReturnValue As SqlClient.SqlParameter
        Dim paramStart As SqlClient.SqlParameter
        Dim paramFin As SqlClient.SqlParameter
        Dim paramRecurrenceRule As SqlClient.SqlParameter
        Dim paramMasterEventId As SqlClient.SqlParameter

        cm.Connection = cn
        cm.CommandText = "dbo.Appointments_ActualizaCita"
        cm.CommandType = CommandType.StoredProcedure

        ' SqlDbType.DateTime accepts only the SQL Server datetime range, whose lower bound lies
        ' far above Date.MinValue. An unset Date (Nothing) for Start or Fin therefore makes
        ' execution fail with an overflow error, and the procedure never runs.
        paramStart = New SqlClient.SqlParameter("@Start", SqlDbType.DateTime)
        paramStart.Value = Start
        cm.Parameters.Add(paramStart)

        paramFin = New SqlClient.SqlParameter("@End", SqlDbType.DateTime)
        paramFin.Value = Fin
        cm.Parameters.Add(paramFin)

        ' An empty RecurrenceRule is sent as an empty NVarChar value, while Nothing counts as an
        ' omitted argument.
        paramRecurrenceRule = New SqlClient.SqlParameter("@RecurrenceRule", SqlDbType.NVarChar)
        paramRecurrenceRule.Value = RecurrenceRule
        cm.Parameters.Add(paramRecurrenceRule)

        paramMasterEventId = New SqlClient.SqlParameter("@MasterEventId", SqlDbType.Int)
        paramMasterEventId.Value = MasterEventId
        cm.Parameters.Add(paramMasterEventId)

        paramReturnValue = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramReturnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(paramReturnValue)

        Try
            cm.ExecuteNonQuery()

            ' The return code is narrowed to the Short range here too, as in ActualizaMarcaMotor.
            ActualizaCita = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Updates the inspection record identified by Codigo in one call to dbo.gestion_ActualizaITB
    ''' and returns the procedure's code. The call carries the inspection fields motivosolicitud
    ''' through idestado, the request fields idsolicitud and fecsolicitud, the appointment id in
    ''' Cita and the payment and invoice fields pagado through idusuario. Each argument becomes
    ''' exactly one input parameter.
    ''' </summary>
    Public Function ActualizaITB(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal motivosolicitud As Integer, ByVal idcliente As Integer, ByVal idbuque As Integer, ByVal identidadinspeccion As Integer, ByVal tipoinspeccion As Integer, ByVal lugarinspeccion As String, ByVal fechainspeccion As Date, ByVal observaciones As String, ByVal idestado As Integer, ByVal idsolicitud As Integer, ByVal fecsolicitud As Date, ByVal Cita As Integer, ByVal pagado As Boolean, ByVal fecpago As Date, ByVal entregado As Double, ByVal importe As Double, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, ByVal idfpago As Integer, ByVal idcaja As Integer, ByVal idusuario As Integer) As Integer

        ' The connection lifecycle and the SqlException handling on Open match the other
        ' functions.
        Dim cn As New SqlConnection(CadenaConexion)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch exc As Data.SqlClient.SqlException
            MessageBox.Show(exc.Message)
            Throw
        End Try

        Dim cm As New SqlClient.SqlCommand
        Dim paramReturnValue As SqlClient.SqlParameter

        Dim paramFecSolicitud As SqlClient.SqlParameter
        Dim parammotivosolicitud As SqlClient.SqlParameter
        Dim paramidCliente As SqlClient.SqlParameter
        Dim paramidBuque As SqlClient.SqlParameter
        Dim paramidentidadinspeccion As SqlClient.SqlParameter
        Dim paramtipoinspeccion As SqlClient.SqlParameter
        Dim paramlugarinspeccion As SqlClient.SqlParameter
        Dim paramfechainspeccion As SqlClient.SqlParameter
        Dim paramidestado As SqlClient.SqlParameter

        Dim paramidsolicitud As SqlClient.SqlParameter
        Dim paramidcita As SqlClient.SqlParameter
        Dim parampagado As SqlClient.SqlParameter
        Dim paramFecPago As SqlClient.SqlParameter
        Dim paramentregado As SqlClient.SqlParameter
        Dim paramimporte As SqlClient.SqlParameter
        Dim paramEjercicio As SqlClient.SqlParameter
        Dim paramCentro As SqlClient.SqlParameter
        Dim paramSerie As SqlClient.SqlParameter
        Dim paramNumero As SqlClient.SqlParameter
        Dim paramFormaPago As SqlClient.SqlParameter
        Dim paramCaja As SqlClient.SqlParameter
        Dim paramUsuario As SqlClient.SqlParameter
        Dim paramObservaciones As SqlClient.SqlParameter
        Dim paramid As SqlClient.SqlParameter


        cm.Connection = cn
        cm.CommandText = "dbo.gestion_ActualizaITB"
        cm.CommandType = CommandType.StoredProcedure

        ' Codigo identifies the row to update and is sent as idcodigo, which the provider prefixes
        ' with @ like the other names.
        paramid = New SqlClient.SqlParameter("idcodigo", SqlDbType.Int)
        paramid.Value = Codigo
        cm.Parameters.Add(paramid)

        parammotivosolicitud = New SqlClient.SqlParameter("@motivosolicitud", SqlDbType.Int)
        parammotivosolicitud.Value = motivosolicitud
        cm.Parameters.Add(parammotivosolicitud)

        paramidCliente = New SqlClient.SqlParameter("@idcliente", SqlDbType.Int)
        paramidCliente.Value = idcliente
        cm.Parameters.Add(paramidCliente)

        paramidBuque = New SqlClient.SqlParameter("@idbuque", SqlDbType.Int)
        paramidBuque.Value = idbuque
        cm.Parameters.Add(paramidBuque)

        paramidentidadinspeccion = New SqlClient.SqlParameter("@identidadinspeccion", SqlDbType.Int)
        paramidentidadinspeccion.Value = identidadinspeccion
        cm.Parameters.Add(paramidentidadinspeccion)

        paramtipoinspeccion = New SqlClient.SqlParameter("@tipoinspeccion", SqlDbType.Int)
        paramtipoinspeccion.Value = tipoinspeccion
        cm.Parameters.Add(paramtipoinspeccion)

        paramlugarinspeccion = New SqlClient.SqlParameter("@lugarinspeccion", SqlDbType.NVarChar)
        paramlugarinspeccion.Value = lugarinspeccion
        cm.Parameters.Add(paramlugarinspeccion)

        ' fechainspeccion, fecsolicitud and fecpago are all DateTime parameters. Any of them left
        ' unset falls outside the SQL Server datetime range and stops the whole update at
        ' execution.
        paramfechainspeccion = New SqlClient.SqlParameter("@fechainspeccion", SqlDbType.DateTime)
        paramfechainspeccion.Value = fechainspeccion
        cm.Parameters.Add(paramfechainspeccion)

        paramObservaciones = New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
        paramObservaciones.Value = observaciones
        cm.Parameters.Add(paramObservaciones)

        paramidestado = New SqlClient.SqlParameter("@idestado", SqlDbType.Int)
        paramidestado.Value = idestado
        cm.Parameters.Add(paramidestado)

        paramidsolicitud = New SqlClient.SqlParameter("@idsolicitud", SqlDbType.Int)
        paramidsolicitud.Value = idsolicitud
        cm.Parameters.Add(paramidsolicitud)

        paramFecSolicitud = New SqlClient.SqlParameter("@fecsolicitud", SqlDbType.DateTime)
        paramFecSolicitud.Value = fecsolicitud
        cm.Parameters.Add(paramFecSolicitud)

        ' The Cita argument is sent as @idcita.
        paramidcita = New SqlClient.SqlParameter("@idcita", SqlDbType.Int)
        paramidcita.Value = Cita
        cm.Parameters.Add(paramidcita)

        ' Boolean flags map to Bit, with True sent as 1 and False as 0.
        parampagado = New SqlClient.SqlParameter("@pagado", SqlDbType.Bit)
        parampagado.Value = pagado
        cm.Parameters.Add(parampagado)

        ' fecpago must hold a valid date even when pagado is False, because the parameter is
        ' always sent.
        paramFecPago = New SqlClient.SqlParameter("@fecpago", SqlDbType.DateTime)
        paramFecPago.Value = fecpago
        cm.Parameters.Add(paramFecPago)

        ' Double amounts are sent as Money, so the provider converts them to a fixed-point decimal
        ' value before sending.
        paramentregado = New SqlClient.SqlParameter("@entregado", SqlDbType.Money)
        paramentregado.Value = entregado
        cm.Parameters.Add(paramentregado)

        paramimporte = New SqlClient.SqlParameter("@importe", SqlDbType.Money)
        paramimporte.Value = importe
        cm.Parameters.Add(paramimporte)

        paramEjercicio = New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        paramEjercicio.Value = ejercicio
        cm.Parameters.Add(paramEjercicio)

        paramCentro = New SqlClient.SqlParameter("@centro", SqlDbType.Int)
        paramCentro.Value = centro
        cm.Parameters.Add(paramCentro)

        ' serie is sent as Char, and its size is taken from the string, so padding to the column
        ' length is left to the procedure's declared type.
        paramSerie = New SqlClient.SqlParameter("@serie", SqlDbType.Char)
        paramSerie.Value = serie
        cm.Parameters.Add(paramSerie)

        ' @numero is typed Int here, while ActualizaCambioCla sends the same name as Decimal.
        paramNumero = New SqlClient.SqlParameter("@numero", SqlDbType.Int)
        paramNumero.Value = numero
        cm.Parameters.Add(paramNumero)

        paramFormaPago = New SqlClient.SqlParameter("@idfpago", SqlDbType.Int)
        paramFormaPago.Value = idfpago
        cm.Parameters.Add(paramFormaPago)

        paramCaja = New SqlClient.SqlParameter("@idcaja", SqlDbType.Int)
        paramCaja.Value = idcaja
        cm.Parameters.Add(paramCaja)

        paramUsuario = New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        paramUsuario.Value = idusuario
        cm.Parameters.Add(paramUsuario)

        ' The return value is read after execution, in the same way as in the other functions.
        paramReturnValue = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramReturnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(paramReturnValue)

        Try
            cm.ExecuteNonQuery()

            ' The return code is narrowed with CShort, so codes outside the Short range raise an
            ' OverflowException after the update.
            ActualizaITB = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Updates the change request identified by codigo through dbo.gestion_ActualizaCambioCla and
    ''' returns the procedure's code. The parameters are added in the same order as the arguments
    ''' are declared. First come the header (fecsolicitud through observaciones) and then fourteen
    ''' Boolean flags (dni through otros) sent as Bit. After them come the text fields autoriza
    ''' through nombre4, then idcita, idestado and cta, then the payment and invoice fields pagado
    ''' through idusuario, and last idarticulo.
    ''' </summary>
    Public Function ActualizaCambioCla(ByVal CadenaConexion As String, ByVal codigo As Integer, ByVal fecsolicitud As Date, _
    ByVal tiposolicitud As Integer, ByVal idpropietario As Integer, ByVal idexplotador As Integer, _
    ByVal idapoderado As Integer, ByVal idbuque As Integer, ByVal observaciones As String, _
    ByVal dni As Boolean, ByVal consetimiento As Boolean, ByVal escritura As Boolean, ByVal propiedad As Boolean, ByVal baja As Boolean, _
    ByVal unico As Boolean, ByVal tasa As Boolean, ByVal especial As Boolean, _
    ByVal explotacion As Boolean, ByVal propietario As Boolean, ByVal acreedor As Boolean, _
    ByVal motor As Boolean, ByVal senalizacion As Boolean, ByVal otros As Boolean, ByVal autoriza As String, _
    ByVal dniautoriza As String, ByVal ubicada As String, ByVal distrito As String, _
    ByVal zona As String, ByVal tiempo As String, ByVal nombre1 As String, ByVal nombre2 As String, _
    ByVal nombre3 As String, ByVal nombre4 As String, ByVal idcita As Integer, ByVal idestado As Integer, ByVal cta As String, _
    ByVal pagado As Boolean, ByVal fecpago As Date, _
    ByVal entregado As Double, ByVal importe As Double, ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, _
    ByVal numero As Integer, ByVal idfpago As Integer, ByVal idcaja As Integer, ByVal idusuario As Integer, ByVal idarticulo As String) As Integer

        ' Opening and error handling follow the same pattern as the other functions.
        Dim cn As New SqlConnection(CadenaConexion)

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
        Catch exc As Data.SqlClient.SqlException
            MessageBox.Show(exc.Message)
            Throw
        End Try

        Dim cm As New SqlClient.SqlCommand
        Dim paramReturnValue As SqlClient.SqlParameter

        Dim paramFecSolicitud As SqlClient.SqlParameter
        Dim paramTipoSolicitud As SqlClient.SqlParameter
        Dim paramIdCliente As SqlClient.SqlParameter
        Dim paramIdBuque As SqlClient.SqlParameter
        Dim paramNotas As SqlClient.SqlParameter
        Dim paramdni As SqlClient.SqlParameter
        Dim paramconsetimiento As SqlClient.SqlParameter
        Dim paramescritura As SqlClient.SqlParameter
        Dim parampropiedad As SqlClient.SqlParameter
        Dim parambaja As SqlClient.SqlParameter
        Dim paramunico As SqlClient.SqlParameter
        Dim paramtasa As SqlClient.SqlParameter
        Dim paramespecial As SqlClient.SqlParameter
        Dim paramexplotacion As SqlClient.SqlParameter
        Dim parampropietario As SqlClient.SqlParameter
        Dim paramacreedor As SqlClient.SqlParameter
        Dim parammotor As SqlClient.SqlParameter
        Dim paramsenalizacion As SqlClient.SqlParameter
        Dim paramotros As SqlClient.SqlParameter
        Dim paramautoriza As SqlClient.SqlParameter
        Dim paramdniautoriza As SqlClient.SqlParameter
        Dim paramubicada As SqlClient.SqlParameter
        Dim paramdistrito As SqlClient.SqlParameter
        Dim paramzona As SqlClient.SqlParameter
        Dim paramtiempo As SqlClient.SqlParameter
        Dim paramnombre1 As SqlClient.SqlParameter
        Dim paramnombre2 As SqlClient.SqlParameter
        Dim paramnombre3 As SqlClient.SqlParameter
        Dim paramnombre4 As SqlClient.SqlParameter
        Dim paramidcita As SqlClient.SqlParameter
        Dim paramidestado As SqlClient.SqlParameter

        Dim paramcta As SqlClient.SqlParameter

        Dim parampagado As SqlClient.SqlParameter
        Dim paramFecPago As SqlClient.SqlParameter
        Dim paramentregado As SqlClient.SqlParameter
        Dim paramimporte As SqlClient.SqlParameter
        Dim paramEjercicio As SqlClient.SqlParameter
        Dim paramCentro As SqlClient.SqlParameter
        Dim paramSerie As SqlClient.SqlParameter
        Dim paramNumero As SqlClient.SqlParameter
        Dim paramFormaPago As SqlClient.SqlParameter
        Dim paramCaja As SqlClient.SqlParameter
        Dim paramUsuario As SqlClient.SqlParameter

        Dim paramidArticulo As SqlClient.SqlParameter
        Dim paramid As SqlClient.SqlParameter


        cm.Connection = cn
        cm.CommandText = "dbo.gestion_ActualizaCambioCla"
        cm.CommandType = CommandType.StoredProcedure

        ' codigo selects the row and is sent as idcodigo, which SqlClient prefixes with @.
        paramid = New SqlClient.SqlParameter("idcodigo", SqlDbType.Int)
        paramid.Value = codigo
        cm.Parameters.Add(paramid)

        paramFecSolicitud = New SqlClient.SqlParameter("@fecsolicitud", SqlDbType.DateTime)
        paramFecSolicitud.Value = fecsolicitud
        cm.Parameters.Add(paramFecSolicitud)


        paramTipoSolicitud = New SqlClient.SqlParameter("@tiposolicitud", SqlDbType.Int)
        paramTipoSolicitud.Value = tiposolicitud
        cm.Parameters.Add(paramTipoSolicitud)

        ' The variable paramIdCliente carries the idpropietario argument, which is sent as
        ' @idpropietario.
        paramIdCliente = New SqlClient.SqlParameter("@idpropietario", SqlDbType.Int)
        paramIdCliente.Value = idpropietario
        cm.Parameters.Add(paramIdCliente)

        Dim paramidexplotador As SqlClient.SqlParameter
        paramidexplotador = New SqlClient.SqlParameter("@idexplotador", SqlDbType.Int)
        paramidexplotador.Value = idexplotador
        cm.Parameters.Add(paramidexplotador)

        Dim paramidapoderado As SqlClient.SqlParameter
        paramidapoderado = New SqlClient.SqlParameter("@idapoderado", SqlDbType.Int)
        paramidapoderado.Value = idapoderado
        cm.Parameters.Add(paramidapoderado)

        paramIdBuque = New SqlClient.SqlParameter("@idbuque", SqlDbType.Int)
        paramIdBuque.Value = idbuque
        cm.Parameters.Add(paramIdBuque)


        ' paramNotas carries the observaciones argument as @observaciones.
        paramNotas = New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
        paramNotas.Value = observaciones
        cm.Parameters.Add(paramNotas)

        ' Each flag from dni to otros becomes its own Bit parameter. A Boolean cannot be Nothing,
        ' so every flag is always supplied, and an unset one is sent as False (0).
        paramdni = New SqlClient.SqlParameter("@dni", SqlDbType.Bit)
        paramdni.Value = dni
        cm.Parameters.Add(paramdni)

        paramconsetimiento = New SqlClient.SqlParameter("@consetimiento", SqlDbType.Bit)
        paramconsetimiento.Value = consetimiento
        cm.Parameters.Add(paramconsetimiento)


        paramescritura = New SqlClient.SqlParameter("@escritura", SqlDbType.Bit)
        paramescritura.Value = escritura
        cm.Parameters.Add(paramescritura)

        parampropiedad = New SqlClient.SqlParameter("@propiedad", SqlDbType.Bit)
        parampropiedad.Value = propiedad
        cm.Parameters.Add(parampropiedad)

        parambaja = New SqlClient.SqlParameter("@baja", SqlDbType.Bit)
        parambaja.Value = baja
        cm.Parameters.Add(parambaja)

        paramunico = New SqlClient.SqlParameter("@unico", SqlDbType.Bit)
        paramunico.Value = unico
        cm.Parameters.Add(paramunico)


        paramtasa = New SqlClient.SqlParameter("@tasa", SqlDbType.Bit)
        paramtasa.Value = tasa
        cm.Parameters.Add(paramtasa)

        paramespecial = New SqlClient.SqlParameter("@especial", SqlDbType.Bit)
        paramespecial.Value = especial
        cm.Parameters.Add(paramespecial)

        paramexplotacion = New SqlClient.SqlParameter("@explotacion", SqlDbType.Bit)
        paramexplotacion.Value = explotacion
        cm.Parameters.Add(paramexplotacion)

        parampropietario = New SqlClient.SqlParameter("@propietario", SqlDbType.Bit)
        parampropietario.Value = propietario
        cm.Parameters.Add(parampropietario)


        paramacreedor = New SqlClient.SqlParameter("@acreedor", SqlDbType.Bit)
        paramacreedor.Value = acreedor
        cm.Parameters.Add(paramacreedor)

        parammotor = New SqlClient.SqlParameter("@motor", SqlDbType.Bit)
        parammotor.Value = motor
        cm.Parameters.Add(parammotor)

        paramsenalizacion = New SqlClient.SqlParameter("@senalizacion", SqlDbType.Bit)
        paramsenalizacion.Value = senalizacion
        cm.Parameters.Add(paramsenalizacion)

        paramotros = New SqlClient.SqlParameter("@otros", SqlDbType.Bit)
        paramotros.Value = otros
        cm.Parameters.Add(paramotros)

        ' The free-text fields autoriza through nombre4 are NVarChar parameters without an
        ' explicit size. A Nothing string among them counts as an omitted argument for the
        ' procedure.
        paramautoriza = New SqlClient.SqlParameter("@autoriza", SqlDbType.NVarChar)
        paramautoriza.Value = autoriza
        cm.Parameters.Add(paramautoriza)

        paramdniautoriza = New SqlClient.SqlParameter("@dniautoriza", SqlDbType.NVarChar)
        paramdniautoriza.Value = dniautoriza
        cm.Parameters.Add(paramdniautoriza)

        paramubicada = New SqlClient.SqlParameter("@ubicada", SqlDbType.NVarChar)
        paramubicada.Value = ubicada
        cm.Parameters.Add(paramubicada)

        paramdistrito = New SqlClient.SqlParameter("@distrito", SqlDbType.NVarChar)
        paramdistrito.Value = distrito
        cm.Parameters.Add(paramdistrito)


        paramzona = New SqlClient.SqlParameter("@zona", SqlDbType.NVarChar)
        paramzona.Value = zona
        cm.Parameters.Add(paramzona)

        paramtiempo = New SqlClient.SqlParameter("@tiempo", SqlDbType.NVarChar)
        paramtiempo.Value = tiempo
        cm.Parameters.Add(paramtiempo)

        paramnombre1 = New SqlClient.SqlParameter("@nombre1", SqlDbType.NVarChar)
        paramnombre1.Value = nombre1
        cm.Parameters.Add(paramnombre1)

        paramnombre2 = New SqlClient.SqlParameter("@nombre2", SqlDbType.NVarChar)
        paramnombre2.Value = nombre2
        cm.Parameters.Add(paramnombre2)


        paramnombre3 = New SqlClient.SqlParameter("@nombre3", SqlDbType.NVarChar)
        paramnombre3.Value = nombre3
        cm.Parameters.Add(paramnombre3)

        paramnombre4 = New SqlClient.SqlParameter("@nombre4", SqlDbType.NVarChar)
        paramnombre4.Value = nombre4
        cm.Parameters.Add(paramnombre4)

        ' idcita and idestado are Integer arguments, so they are always sent; 0 is passed as a
        ' real value, not as a missing one.
        paramidcita = New SqlClient.SqlParameter("@idcita", SqlDbType.Int)
        paramidcita.Value = idcita
        cm.Parameters.Add(paramidcita)

        paramidestado = New SqlClient.SqlParameter("@idestado", SqlDbType.Int)
        paramidestado.Value = idestado
        cm.Parameters.Add(paramidestado)

        ' cta is sent as fixed-length Char, like serie further down, with its size taken from the
        ' string.
        paramcta = New SqlClient.SqlParameter("@cta", SqlDbType.Char)
        paramcta.Value = cta
        cm.Parameters.Add(paramcta)

        parampagado = New SqlClient.SqlParameter("@pagado", SqlDbType.Bit)
        parampagado.Value = pagado
        cm.Parameters.Add(parampagado)

        ' As in ActualizaITB, fecpago must be inside the SQL Server datetime range even when
        ' pagado is False.
        paramFecPago = New SqlClient.SqlParameter("@fecpago", SqlDbType.DateTime)
        paramFecPago.Value = fecpago
        cm.Parameters.Add(paramFecPago)

        paramentregado = New SqlClient.SqlParameter("@entregado", SqlDbType.Money)
        paramentregado.Value = entregado
        cm.Parameters.Add(paramentregado)

        paramimporte = New SqlClient.SqlParameter("@importe", SqlDbType.Money)
        paramimporte.Value = importe
        cm.Parameters.Add(paramimporte)

        paramEjercicio = New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        paramEjercicio.Value = ejercicio
        cm.Parameters.Add(paramEjercicio)

        paramCentro = New SqlClient.SqlParameter("@centro", SqlDbType.Int)
        paramCentro.Value = centro
        cm.Parameters.Add(paramCentro)

        paramSerie = New SqlClient.SqlParameter("@serie", SqlDbType.Char)
        paramSerie.Value = serie
        cm.Parameters.Add(paramSerie)

        ' In this function @numero is typed Decimal, so the Integer argument is converted to a
        ' decimal with no fractional part; for example, 125 is sent as 125.
        paramNumero = New SqlClient.SqlParameter("@numero", SqlDbType.Decimal)
        paramNumero.Value = numero
        cm.Parameters.Add(paramNumero)

        paramFormaPago = New SqlClient.SqlParameter("@idfpago", SqlDbType.Int)
        paramFormaPago.Value = idfpago
        cm.Parameters.Add(paramFormaPago)

        paramCaja = New SqlClient.SqlParameter("@idcaja", SqlDbType.Int)
        paramCaja.Value = idcaja
        cm.Parameters.Add(paramCaja)


        paramUsuario = New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        paramUsuario.Value = idusuario
        cm.Parameters.Add(paramUsuario)

        ' idarticulo is a String sent as NVarChar, unlike the Integer id arguments of this
        ' function.
        paramidArticulo = New SqlClient.SqlParameter("@idarticulo", SqlDbType.NVarChar)
        paramidArticulo.Value = idarticulo
        cm.Parameters.Add(paramidArticulo)


        paramReturnValue = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        paramReturnValue.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(paramReturnValue)

        Try
            cm.ExecuteNonQuery()

            ' The same CShort narrowing applies, so only return codes between -32768 and 32767
            ' come back without an exception.
            ActualizaCambioCla = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed whether the procedure succeeds or throws.
            cn.Close()
        End Try

    End Function

End Class
End Namespace
