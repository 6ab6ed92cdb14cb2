' Two request-creation routines for the partial class Crea live here. Each one calls a SQL Server
' stored procedure to insert a record and returns that procedure's integer return value. Both
' follow the same fixed order: open a connection from the caller's connection string, build a
' StoredProcedure command with one named parameter per argument, add a ReturnValue parameter,
' execute, read the result and close the connection. The methods share no fields and do not depend
' on each other. NuevoCambioMotor passes four extra identifiers that NuevoCambioCla does not send:
' workshop, removed engine, mounted engine and notification.
Namespace Datos
Partial Public Class Crea

    ' *******************
    ' INSERTAR CAMBIO MOTOR
    ' *******************
    Public Function NuevoCambioMotor _
        (ByVal CadenaConexion As String, _
        ByVal fecsolicitud As Date, ByVal tiposolicitud As Integer, _
        ByVal idpropietario As Integer, ByVal idexplotador As Integer, ByVal idapoderado As Integer, ByVal idbuque As Integer, _
        ByVal observaciones As String, ByVal dni As Boolean, ByVal consetimiento As Boolean, ByVal escritura As Boolean, ByVal propiedad As Boolean, _
        ByVal baja As Boolean, ByVal unico As Boolean, ByVal tasa As Boolean, ByVal especial As Boolean, ByVal explotacion As Boolean, _
        ByVal propietario As Boolean, ByVal acreedor As Boolean, ByVal motor As Boolean, ByVal senalizacion As Boolean, ByVal otros As Boolean, _
        ByVal autoriza As String, ByVal dniautoriza As String, _
        ByVal ubicada As String, ByVal distrito As String, ByVal zona As String, ByVal tiempo As String, _
        ByVal nombre1 As String, ByVal nombre2 As String, ByVal nombre3 As String, ByVal nombre4 As String, _
        ByVal idcita As Integer, ByVal idestado As Integer, _
        ByVal cta As String, ByVal pagado As Boolean, ByVal fecpago As Date, ByVal entregado As Double, ByVal importe As Double, _
        ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, _
        ByVal idfpago As Integer, ByVal idcaja As Integer, ByVal idusuario As Integer, ByVal idarticulo As String, ByVal idtaller As Integer, _
        ByVal idmotordes As Integer, ByVal idmotormon As Integer, ByVal idnotificacion As Integer _
        ) As Integer


        ' Each call creates its own connection, so nothing is pooled or reused at this level
        ' beyond what SqlClient does internally. The connection string comes straight from the
        ' caller and is not checked here.
        Dim conexion As New SqlClient.SqlConnection(CadenaConexion)
        ' Resultado stays 0 only if execution is never reached. Any failure before the return
        ' value is read propagates as an exception rather than returning a default.
        Dim Resultado As Integer
        Dim comando As SqlClient.SqlCommand
        Dim rtn As SqlClient.SqlParameter
        Dim fseParameter As SqlClient.SqlParameter
        Dim tsoParameter As SqlClient.SqlParameter
        Dim obsParameter As SqlClient.SqlParameter
        Dim prcParameter As SqlClient.SqlParameter
        Dim propParameter As SqlClient.SqlParameter
        Dim expParameter As SqlClient.SqlParameter
        Dim bajParameter As SqlClient.SqlParameter
        Dim uniParameter As SqlClient.SqlParameter
        Dim tasParameter As SqlClient.SqlParameter
        Dim espParameter As SqlClient.SqlParameter
        Dim expFParameter As SqlClient.SqlParameter
        Dim prcFParameter As SqlClient.SqlParameter
        Dim accFParameter As SqlClient.SqlParameter
        Dim acrParameter As SqlClient.SqlParameter
        Dim menParameter As SqlClient.SqlParameter
        Dim senParameter As SqlClient.SqlParameter
        Dim otrParameter As SqlClient.SqlParameter
        Dim autParameter As SqlClient.SqlParameter
        Dim dauParameter As SqlClient.SqlParameter
        Dim apoParameter As SqlClient.SqlParameter
        Dim buqParameter As SqlClient.SqlParameter
        Dim dniParameter As SqlClient.SqlParameter
        Dim conParameter As SqlClient.SqlParameter
        Dim ubiParameter As SqlClient.SqlParameter
        Dim disParameter As SqlClient.SqlParameter
        Dim zonParameter As SqlClient.SqlParameter
        Dim tieParameter As SqlClient.SqlParameter
        Dim nombre1Parameter As SqlClient.SqlParameter
        Dim nombre2Parameter As SqlClient.SqlParameter
        Dim nombre3Parameter As SqlClient.SqlParameter
        Dim nombre4Parameter As SqlClient.SqlParameter
        Dim idctParameter As SqlClient.SqlParameter
        Dim idesParameter As SqlClient.SqlParameter
        Dim ctaParameter As SqlClient.SqlParameter
        Dim paoParameter As SqlClient.SqlParameter
        Dim feoParameter As SqlClient.SqlParameter
        Dim entParameter As SqlClient.SqlParameter
        Dim impParameter As SqlClient.SqlParameter
        Dim ejeParameter As SqlClient.SqlParameter
        Dim celParameter As SqlClient.SqlParameter
        Dim serParameter As SqlClient.SqlParameter
        Dim ptoParameter As SqlClient.SqlParameter
        Dim ifpParameter As SqlClient.SqlParameter
        Dim iciParameter As SqlClient.SqlParameter
        Dim iusParameter As SqlClient.SqlParameter
        Dim iraParameter As SqlClient.SqlParameter
        Dim itaParameter As SqlClient.SqlParameter
        Dim idmdParameter As SqlClient.SqlParameter
        Dim idmmParameter As SqlClient.SqlParameter
        Dim idnoParameter As SqlClient.SqlParameter


        '-------------Abrimos la conexión
        Try
            ' A freshly constructed SqlConnection is always Closed, so this check always leads to
            ' Open in practice. The guard only matters if the construction above is changed to
            ' reuse a connection.
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If
        Catch err As SqlClient.SqlException
            ' Only SqlException is caught here, shown and rethrown. Any other exception from
            ' Open propagates to the caller. An empty connection string, for example, raises
            ' InvalidOperationException.
            MessageBox.Show(err.Message)
            ' A bare Throw rethrows the same SqlException with its original stack trace. The
            ' caller therefore sees the failure even after the user has dismissed the message box.
            Throw
        End Try

        '-------------Montamos la llamada al procedimiento almacenado.
        comando = New SqlClient.SqlCommand()
        ' The command is bound to the connection opened above. ExecuteNonQuery later requires that
        ' connection to still be open, which holds because nothing closes it before the Try at the
        ' end.
        comando.Connection = conexion
        ' The procedure name is schema-qualified. Each parameter name added below must match a
        ' parameter declared by this procedure, because SqlClient sends stored-procedure arguments
        ' by name, not by the order they are added.
        comando.CommandText = "dbo.gestion_NuevoCambioMotor"
        ' With CommandType.StoredProcedure, the CommandText is treated as a procedure name, not a
        ' SQL batch. This is also what allows the ReturnValue parameter added at the end to
        ' receive the procedure's RETURN status.
        comando.CommandType = CommandType.StoredProcedure

        ' A Date whose value falls outside the SQL datetime range, such as an unset Date.MinValue,
        ' cannot be represented by SqlDbType.DateTime. Execution then fails with an overflow error
        ' instead of storing the value.
        fseParameter = New SqlClient.SqlParameter("@fecsolicitud", SqlDbType.DateTime)
        fseParameter.Value = fecsolicitud
        comando.Parameters.Add(fseParameter)

        ' The local variable names below do not follow the procedure parameter names; for example,
        ' prcFParameter carries @idpropietario. Only the string passed to the SqlParameter
        ' constructor determines which procedure argument receives the value.
        tsoParameter = New SqlClient.SqlParameter("@tiposolicitud", SqlDbType.Int)
        tsoParameter.Value = tiposolicitud
        comando.Parameters.Add(tsoParameter)

        ' Integer identifiers are sent exactly as given. A 0 or negative id is passed through to
        ' the procedure unchanged, with no check here.
        prcFParameter = New SqlClient.SqlParameter("@idpropietario", SqlDbType.Int)
        prcFParameter.Value = idpropietario
        comando.Parameters.Add(prcFParameter)

        expFParameter = New SqlClient.SqlParameter("@idexplotador", SqlDbType.Int)
        expFParameter.Value = idexplotador
        comando.Parameters.Add(expFParameter)

        apoParameter = New SqlClient.SqlParameter("@idapoderado", SqlDbType.Int)
        apoParameter.Value = idapoderado
        comando.Parameters.Add(apoParameter)

        buqParameter = New SqlClient.SqlParameter("@idbuque", SqlDbType.Int)
        buqParameter.Value = idbuque
        comando.Parameters.Add(buqParameter)

        ' No Size is set on the NVarChar parameters, so SqlClient sizes each one from the actual
        ' string length. If a string argument is Nothing, Value is Nothing rather than
        ' DBNull.Value, and SqlClient treats the parameter as not supplied. The call then relies
        ' on the procedure having a default for it, or it fails.
        obsParameter = New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
        obsParameter.Value = observaciones
        comando.Parameters.Add(obsParameter)

        ' Each Boolean flag is sent as a bit: True becomes 1 and False becomes 0. The procedure
        ' receives all fourteen document flags from dni through otros on every call, whether or
        ' not they are set.
        dniParameter = New SqlClient.SqlParameter("@dni", SqlDbType.Bit)
        dniParameter.Value = dni
        comando.Parameters.Add(dniParameter)

        conParameter = New SqlClient.SqlParameter("@consetimiento", SqlDbType.Bit)
        conParameter.Value = consetimiento
        comando.Parameters.Add(conParameter)

        prcParameter = New SqlClient.SqlParameter("@escritura", SqlDbType.Bit)
        prcParameter.Value = escritura
        comando.Parameters.Add(prcParameter)

        accFParameter = New SqlClient.SqlParameter("@propiedad", SqlDbType.Bit)
        accFParameter.Value = propiedad
        comando.Parameters.Add(accFParameter)

        bajParameter = New SqlClient.SqlParameter("@baja", SqlDbType.Bit)
        bajParameter.Value = baja
        comando.Parameters.Add(bajParameter)

        uniParameter = New SqlClient.SqlParameter("@unico", SqlDbType.Bit)
        uniParameter.Value = unico
        comando.Parameters.Add(uniParameter)

        tasParameter = New SqlClient.SqlParameter("@tasa", SqlDbType.Bit)
        tasParameter.Value = tasa
        comando.Parameters.Add(tasParameter)

        espParameter = New SqlClient.SqlParameter("@especial", SqlDbType.Bit)
        espParameter.Value = especial
        comando.Parameters.Add(espParameter)

        expParameter = New SqlClient.SqlParameter("@explotacion", SqlDbType.Bit)
        expParameter.Value = explotacion
        comando.Parameters.Add(expParameter)

        propParameter = New SqlClient.SqlParameter("@propietario", SqlDbType.Bit)
        propParameter.Value = propietario
        comando.Parameters.Add(propParameter)

        acrParameter = New SqlClient.SqlParameter("@acreedor", SqlDbType.Bit)
        acrParameter.Value = acreedor
        comando.Parameters.Add(acrParameter)

        menParameter = New SqlClient.SqlParameter("@motor", SqlDbType.Bit)
        menParameter.Value = motor
        comando.Parameters.Add(menParameter)

        senParameter = New SqlClient.SqlParameter("@senalizacion", SqlDbType.Bit)
        senParameter.Value = senalizacion
        comando.Parameters.Add(senParameter)

        otrParameter = New SqlClient.SqlParameter("@otros", SqlDbType.Bit)
        otrParameter.Value = otros
        comando.Parameters.Add(otrParameter)

        autParameter = New SqlClient.SqlParameter("@autoriza", SqlDbType.NVarChar)
        autParameter.Value = autoriza
        comando.Parameters.Add(autParameter)

        dauParameter = New SqlClient.SqlParameter("@dniautoriza", SqlDbType.NVarChar)
        dauParameter.Value = dniautoriza
        comando.Parameters.Add(dauParameter)

        ubiParameter = New SqlClient.SqlParameter("@ubicada", SqlDbType.NVarChar)
        ubiParameter.Value = ubicada
        comando.Parameters.Add(ubiParameter)

        disParameter = New SqlClient.SqlParameter("@distrito", SqlDbType.NVarChar)
        disParameter.Value = distrito
        comando.Parameters.Add(disParameter)

        zonParameter = New SqlClient.SqlParameter("@zona", SqlDbType.NVarChar)
        zonParameter.Value = zona
        comando.Parameters.Add(zonParameter)

        tieParameter = New SqlClient.SqlParameter("@tiempo", SqlDbType.NVarChar)
        tieParameter.Value = tiempo
        comando.Parameters.Add(tieParameter)

        nombre1Parameter = New SqlClient.SqlParameter("@nombre1", SqlDbType.NVarChar)
        nombre1Parameter.Value = nombre1
        comando.Parameters.Add(nombre1Parameter)

        nombre2Parameter = New SqlClient.SqlParameter("@nombre2", SqlDbType.NVarChar)
        nombre2Parameter.Value = nombre2
        comando.Parameters.Add(nombre2Parameter)

        nombre3Parameter = New SqlClient.SqlParameter("@nombre3", SqlDbType.NVarChar)
        nombre3Parameter.Value = nombre3
        comando.Parameters.Add(nombre3Parameter)

        nombre4Parameter = New SqlClient.SqlParameter("@nombre4", SqlDbType.NVarChar)
        nombre4Parameter.Value = nombre4
        comando.Parameters.Add(nombre4Parameter)

        idctParameter = New SqlClient.SqlParameter("@idcita", SqlDbType.Int)
        idctParameter.Value = idcita
        comando.Parameters.Add(idctParameter)

        idesParameter = New SqlClient.SqlParameter("@idestado", SqlDbType.Int)
        idesParameter.Value = idestado
        comando.Parameters.Add(idesParameter)

        ' @cta and @serie use SqlDbType.Char with no Size, so the length comes from the supplied
        ' string. A Nothing value again leaves the parameter unsupplied.
        ctaParameter = New SqlClient.SqlParameter("@cta", SqlDbType.Char)
        ctaParameter.Value = cta
        comando.Parameters.Add(ctaParameter)

        paoParameter = New SqlClient.SqlParameter("@pagado", SqlDbType.Bit)
        paoParameter.Value = pagado
        comando.Parameters.Add(paoParameter)

        feoParameter = New SqlClient.SqlParameter("@fecpago", SqlDbType.DateTime)
        feoParameter.Value = fecpago
        comando.Parameters.Add(feoParameter)

        ' The Double amounts are converted to the money type, which keeps four decimal places. A
        ' value such as 12.34567 therefore reaches the procedure rounded to four decimals.
        entParameter = New SqlClient.SqlParameter("@entregado", SqlDbType.Money)
        entParameter.Value = entregado
        comando.Parameters.Add(entParameter)

        impParameter = New SqlClient.SqlParameter("@importe", SqlDbType.Money)
        impParameter.Value = importe
        comando.Parameters.Add(impParameter)

        ejeParameter = New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        ejeParameter.Value = ejercicio
        comando.Parameters.Add(ejeParameter)

        celParameter = New SqlClient.SqlParameter("@centro", SqlDbType.Int)
        celParameter.Value = centro
        comando.Parameters.Add(celParameter)

        serParameter = New SqlClient.SqlParameter("@serie", SqlDbType.Char)
        serParameter.Value = serie
        comando.Parameters.Add(serParameter)

        ' @numero is declared Decimal although the argument is an Integer. No precision or scale
        ' is set, so SqlClient infers them from the value; for example, 1234 is sent as a decimal
        ' with no fractional digits.
        ptoParameter = New SqlClient.SqlParameter("@numero", SqlDbType.Decimal)
        ptoParameter.Value = numero
        comando.Parameters.Add(ptoParameter)

        ifpParameter = New SqlClient.SqlParameter("@idfpago", SqlDbType.Int)
        ifpParameter.Value = idfpago
        comando.Parameters.Add(ifpParameter)

        iciParameter = New SqlClient.SqlParameter("@idcaja", SqlDbType.Int)
        iciParameter.Value = idcaja
        comando.Parameters.Add(iciParameter)

        iusParameter = New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        iusParameter.Value = idusuario
        comando.Parameters.Add(iusParameter)

        ' @idarticulo is a string identifier, unlike the Integer ids around it, so it follows the
        ' NVarChar rules above, including the Nothing case.
        iraParameter = New SqlClient.SqlParameter("@idarticulo", SqlDbType.NVarChar)
        iraParameter.Value = idarticulo
        comando.Parameters.Add(iraParameter)

        itaParameter = New SqlClient.SqlParameter("@idtaller", SqlDbType.Int)
        itaParameter.Value = idtaller
        comando.Parameters.Add(itaParameter)

        ' @idtaller, @idmotordes, @idmotormon and @idnotificacion are sent only by this method,
        ' and the procedure must declare all four. NuevoCambioCla calls a different procedure and
        ' omits them.
        idmdParameter = New SqlClient.SqlParameter("@idmotordes", SqlDbType.Int)
        idmdParameter.Value = idmotordes
        comando.Parameters.Add(idmdParameter)

        idmmParameter = New SqlClient.SqlParameter("@idmotormon", SqlDbType.Int)
        idmmParameter.Value = idmotormon
        comando.Parameters.Add(idmmParameter)

        idnoParameter = New SqlClient.SqlParameter("@idnotificacion", SqlDbType.Int)
        idnoParameter.Value = idnotificacion
        comando.Parameters.Add(idnoParameter)

        ' The Direction, not the name, makes this parameter receive the procedure's RETURN status.
        ' The name still matters because the lookup after execution uses the same "@RETURN_VALUE"
        ' string.
        rtn = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        rtn.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(rtn)

        ' The Finally closes the connection whether execution succeeds or throws. An exception
        ' from ExecuteNonQuery, such as a missing procedure parameter or a constraint error, still
        ' propagates after the close, with no message box shown.
        Try
            comando.ExecuteNonQuery()
            ' The return value first passes through CShort and is then widened to Integer. Values
            ' from -32768 to 32767 come back unchanged, such as a returned 150, which yields 150.
            ' A value outside that range raises OverflowException after the insert has already run
            ' on the server.
            Resultado = CShort(comando.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Closing happens before Return, so the caller never receives an open connection. The
            ' command object itself is not reused after this point.
            conexion.Close()
        End Try

        ' The result is whatever the procedure chose to RETURN. A procedure without an explicit
        ' RETURN yields 0, so the meaning of 0 or any other value is defined by the procedure, not
        ' by this code.
        Return Resultado

    End Function

    ' *******************
    ' INSERTAR CAMBIO CLASIFICACION
    ' *******************
    Public Function NuevoCambioCla _
        (ByVal CadenaConexion As String, _
        ByVal fecsolicitud As Date, ByVal tiposolicitud As Integer, _
        ByVal idpropietario As Integer, ByVal idexplotador As Integer, ByVal idapoderado As Integer, ByVal idbuque As Integer, _
        ByVal observaciones As String, ByVal dni As Boolean, ByVal consetimiento As Boolean, ByVal escritura As Boolean, ByVal propiedad As Boolean, _
        ByVal baja As Boolean, ByVal unico As Boolean, ByVal tasa As Boolean, ByVal especial As Boolean, ByVal explotacion As Boolean, _
        ByVal propietario As Boolean, ByVal acreedor As Boolean, ByVal motor As Boolean, ByVal senalizacion As Boolean, ByVal otros As Boolean, _
        ByVal autoriza As String, ByVal dniautoriza As String, _
        ByVal ubicada As String, ByVal distrito As String, ByVal zona As String, ByVal tiempo As String, _
        ByVal nombre1 As String, ByVal nombre2 As String, ByVal nombre3 As String, ByVal nombre4 As String, _
        ByVal idcita As Integer, ByVal idestado As Integer, _
        ByVal cta As String, ByVal pagado As Boolean, ByVal fecpago As Date, ByVal entregado As Double, ByVal importe As Double, _
        ByVal ejercicio As Integer, ByVal centro As Integer, ByVal serie As String, ByVal numero As Integer, _
        ByVal idfpago As Integer, ByVal idcaja As Integer, ByVal idusuario As Integer, ByVal idarticulo As String _
        ) As Integer


        ' NuevoCambioCla mirrors NuevoCambioMotor step for step. It opens its own connection,
        ' builds its own command and keeps no state shared with the other method.
        Dim conexion As New SqlClient.SqlConnection(CadenaConexion)
        Dim Resultado As Integer
        Dim comando As SqlClient.SqlCommand
        Dim rtn As SqlClient.SqlParameter
        Dim fseParameter As SqlClient.SqlParameter
        Dim tsoParameter As SqlClient.SqlParameter
        Dim obsParameter As SqlClient.SqlParameter
        Dim prcParameter As SqlClient.SqlParameter
        Dim propParameter As SqlClient.SqlParameter
        Dim expParameter As SqlClient.SqlParameter
        Dim bajParameter As SqlClient.SqlParameter
        Dim uniParameter As SqlClient.SqlParameter
        Dim tasParameter As SqlClient.SqlParameter
        Dim espParameter As SqlClient.SqlParameter
        Dim expFParameter As SqlClient.SqlParameter
        Dim prcFParameter As SqlClient.SqlParameter
        Dim accFParameter As SqlClient.SqlParameter
        Dim acrParameter As SqlClient.SqlParameter
        Dim menParameter As SqlClient.SqlParameter
        Dim senParameter As SqlClient.SqlParameter
        Dim otrParameter As SqlClient.SqlParameter
        Dim autParameter As SqlClient.SqlParameter
        Dim dauParameter As SqlClient.SqlParameter
        Dim apoParameter As SqlClient.SqlParameter
        Dim buqParameter As SqlClient.SqlParameter
        Dim dniParameter As SqlClient.SqlParameter
        Dim conParameter As SqlClient.SqlParameter
        Dim ubiParameter As SqlClient.SqlParameter
        Dim disParameter As SqlClient.SqlParameter
        Dim zonParameter As SqlClient.SqlParameter
        Dim tieParameter As SqlClient.SqlParameter
        Dim nombre1Parameter As SqlClient.SqlParameter
        Dim nombre2Parameter As SqlClient.SqlParameter
        Dim nombre3Parameter As SqlClient.SqlParameter
        Dim nombre4Parameter As SqlClient.SqlParameter
        Dim idctParameter As SqlClient.SqlParameter
        Dim idesParameter As SqlClient.SqlParameter
        Dim ctaParameter As SqlClient.SqlParameter
        Dim paoParameter As SqlClient.SqlParameter
        Dim feoParameter As SqlClient.SqlParameter
        Dim entParameter As SqlClient.SqlParameter
        Dim impParameter As SqlClient.SqlParameter
        Dim ejeParameter As SqlClient.SqlParameter
        Dim celParameter As SqlClient.SqlParameter
        Dim serParameter As SqlClient.SqlParameter
        Dim ptoParameter As SqlClient.SqlParameter
        Dim ifpParameter As SqlClient.SqlParameter
        Dim iciParameter As SqlClient.SqlParameter
        Dim iusParameter As SqlClient.SqlParameter
        Dim iraParameter As SqlClient.SqlParameter


        '-------------Abrimos la conexión
        Try
            ' As above, the connection was just created and is Closed, so Open always runs.
            ' Opening happens before any parameter is built, so a connection failure stops the
            ' method before the command exists.
            If conexion.State <> ConnectionState.Open Then
                conexion.Open()
            End If
        Catch err As SqlClient.SqlException
            ' Only SqlException is caught and shown to the user, then rethrown; other exceptions
            ' from Open reach the caller directly.
            MessageBox.Show(err.Message)
            ' The rethrow keeps the original SqlException, so callers can still inspect its Number
            ' and Errors after the message box has been shown.
            Throw
        End Try

        '-------------Montamos la llamada al procedimiento almacenado.
        comando = New SqlClient.SqlCommand()
        comando.Connection = conexion
        ' This procedure receives the same parameter set as the engine-change procedure, without
        ' the four workshop, engine and notification identifiers. Adding any of those here would
        ' send an argument this procedure would have to declare.
        comando.CommandText = "dbo.gestion_NuevoCambioCla"
        comando.CommandType = CommandType.StoredProcedure

        ' The same DateTime range rule applies to both request and payment dates. An unset Date
        ' value fails at execution rather than being stored.
        fseParameter = New SqlClient.SqlParameter("@fecsolicitud", SqlDbType.DateTime)
        fseParameter.Value = fecsolicitud
        comando.Parameters.Add(fseParameter)

        tsoParameter = New SqlClient.SqlParameter("@tiposolicitud", SqlDbType.Int)
        tsoParameter.Value = tiposolicitud
        comando.Parameters.Add(tsoParameter)

        ' Binding is by name, so the order in which these parameters are added has no effect on
        ' which procedure argument receives each value.
        prcFParameter = New SqlClient.SqlParameter("@idpropietario", SqlDbType.Int)
        prcFParameter.Value = idpropietario
        comando.Parameters.Add(prcFParameter)

        expFParameter = New SqlClient.SqlParameter("@idexplotador", SqlDbType.Int)
        expFParameter.Value = idexplotador
        comando.Parameters.Add(expFParameter)

        apoParameter = New SqlClient.SqlParameter("@idapoderado", SqlDbType.Int)
        apoParameter.Value = idapoderado
        comando.Parameters.Add(apoParameter)

        buqParameter = New SqlClient.SqlParameter("@idbuque", SqlDbType.Int)
        buqParameter.Value = idbuque
        comando.Parameters.Add(buqParameter)

        ' A Nothing observation string leaves @observaciones unsupplied rather than sending NULL.
        ' An empty string, by contrast, is sent as a zero-length value.
        obsParameter = New SqlClient.SqlParameter("@observaciones", SqlDbType.NVarChar)
        obsParameter.Value = observaciones
        comando.Parameters.Add(obsParameter)

        ' The fourteen Boolean flags are always sent, each as bit 1 or 0. The procedure cannot
        ' tell an unchecked flag from one that was never considered.
        dniParameter = New SqlClient.SqlParameter("@dni", SqlDbType.Bit)
        dniParameter.Value = dni
        comando.Parameters.Add(dniParameter)

        conParameter = New SqlClient.SqlParameter("@consetimiento", SqlDbType.Bit)
        conParameter.Value = consetimiento
        comando.Parameters.Add(conParameter)

        prcParameter = New SqlClient.SqlParameter("@escritura", SqlDbType.Bit)
        prcParameter.Value = escritura
        comando.Parameters.Add(prcParameter)

        accFParameter = New SqlClient.SqlParameter("@propiedad", SqlDbType.Bit)
        accFParameter.Value = propiedad
        comando.Parameters.Add(accFParameter)

        bajParameter = New SqlClient.SqlParameter("@baja", SqlDbType.Bit)
        bajParameter.Value = baja
        comando.Parameters.Add(bajParameter)

        uniParameter = New SqlClient.SqlParameter("@unico", SqlDbType.Bit)
        uniParameter.Value = unico
        comando.Parameters.Add(uniParameter)

        tasParameter = New SqlClient.SqlParameter("@tasa", SqlDbType.Bit)
        tasParameter.Value = tasa
        comando.Parameters.Add(tasParameter)

        espParameter = New SqlClient.SqlParameter("@especial", SqlDbType.Bit)
        espParameter.Value = especial
        comando.Parameters.Add(espParameter)

        expParameter = New SqlClient.SqlParameter("@explotacion", SqlDbType.Bit)
        expParameter.Value = explotacion
        comando.Parameters.Add(expParameter)

        propParameter = New SqlClient.SqlParameter("@propietario", SqlDbType.Bit)
        propParameter.Value = propietario
        comando.Parameters.Add(propParameter)

        acrParameter = New SqlClient.SqlParameter("@acreedor", SqlDbType.Bit)
        acrParameter.Value = acreedor
        comando.Parameters.Add(acrParameter)

        menParameter = New SqlClient.SqlParameter("@motor", SqlDbType.Bit)
        menParameter.Value = motor
        comando.Parameters.Add(menParameter)

        senParameter = New SqlClient.SqlParameter("@senalizacion", SqlDbType.Bit)
        senParameter.Value = senalizacion
        comando.Parameters.Add(senParameter)

        otrParameter = New SqlClient.SqlParameter("@otros", SqlDbType.Bit)
        otrParameter.Value = otros
        comando.Parameters.Add(otrParameter)

        autParameter = New SqlClient.SqlParameter("@autoriza", SqlDbType.NVarChar)
        autParameter.Value = autoriza
        comando.Parameters.Add(autParameter)

        dauParameter = New SqlClient.SqlParameter("@dniautoriza", SqlDbType.NVarChar)
        dauParameter.Value = dniautoriza
        comando.Parameters.Add(dauParameter)

        ubiParameter = New SqlClient.SqlParameter("@ubicada", SqlDbType.NVarChar)
        ubiParameter.Value = ubicada
        comando.Parameters.Add(ubiParameter)

        disParameter = New SqlClient.SqlParameter("@distrito", SqlDbType.NVarChar)
        disParameter.Value = distrito
        comando.Parameters.Add(disParameter)

        zonParameter = New SqlClient.SqlParameter("@zona", SqlDbType.NVarChar)
        zonParameter.Value = zona
        comando.Parameters.Add(zonParameter)

        tieParameter = New SqlClient.SqlParameter("@tiempo", SqlDbType.NVarChar)
        tieParameter.Value = tiempo
        comando.Parameters.Add(tieParameter)

        nombre1Parameter = New SqlClient.SqlParameter("@nombre1", SqlDbType.NVarChar)
        nombre1Parameter.Value = nombre1
        comando.Parameters.Add(nombre1Parameter)

        nombre2Parameter = New SqlClient.SqlParameter("@nombre2", SqlDbType.NVarChar)
        nombre2Parameter.Value = nombre2
        comando.Parameters.Add(nombre2Parameter)

        nombre3Parameter = New SqlClient.SqlParameter("@nombre3", SqlDbType.NVarChar)
        nombre3Parameter.Value = nombre3
        comando.Parameters.Add(nombre3Parameter)

        nombre4Parameter = New SqlClient.SqlParameter("@nombre4", SqlDbType.NVarChar)
        nombre4Parameter.Value = nombre4
        comando.Parameters.Add(nombre4Parameter)

        idctParameter = New SqlClient.SqlParameter("@idcita", SqlDbType.Int)
        idctParameter.Value = idcita
        comando.Parameters.Add(idctParameter)

        idesParameter = New SqlClient.SqlParameter("@idestado", SqlDbType.Int)
        idesParameter.Value = idestado
        comando.Parameters.Add(idesParameter)

        ' Char parameters take their length from the supplied string because no Size is set. A
        ' longer or shorter account code is sent as given and is not padded here.
        ctaParameter = New SqlClient.SqlParameter("@cta", SqlDbType.Char)
        ctaParameter.Value = cta
        comando.Parameters.Add(ctaParameter)

        paoParameter = New SqlClient.SqlParameter("@pagado", SqlDbType.Bit)
        paoParameter.Value = pagado
        comando.Parameters.Add(paoParameter)

        feoParameter = New SqlClient.SqlParameter("@fecpago", SqlDbType.DateTime)
        feoParameter.Value = fecpago
        comando.Parameters.Add(feoParameter)

        ' Both money amounts arrive as Doubles and are converted to the money type with four
        ' decimal places. This method does not compare entregado with importe or check that either
        ' is positive.
        entParameter = New SqlClient.SqlParameter("@entregado", SqlDbType.Money)
        entParameter.Value = entregado
        comando.Parameters.Add(entParameter)

        impParameter = New SqlClient.SqlParameter("@importe", SqlDbType.Money)
        impParameter.Value = importe
        comando.Parameters.Add(impParameter)

        ejeParameter = New SqlClient.SqlParameter("@ejercicio", SqlDbType.Int)
        ejeParameter.Value = ejercicio
        comando.Parameters.Add(ejeParameter)

        celParameter = New SqlClient.SqlParameter("@centro", SqlDbType.Int)
        celParameter.Value = centro
        comando.Parameters.Add(celParameter)

        serParameter = New SqlClient.SqlParameter("@serie", SqlDbType.Char)
        serParameter.Value = serie
        comando.Parameters.Add(serParameter)

        ' As in the engine-change method, the Integer invoice number is declared Decimal and
        ' SqlClient infers its precision from the value.
        ptoParameter = New SqlClient.SqlParameter("@numero", SqlDbType.Decimal)
        ptoParameter.Value = numero
        comando.Parameters.Add(ptoParameter)

        ifpParameter = New SqlClient.SqlParameter("@idfpago", SqlDbType.Int)
        ifpParameter.Value = idfpago
        comando.Parameters.Add(ifpParameter)

        iciParameter = New SqlClient.SqlParameter("@idcaja", SqlDbType.Int)
        iciParameter.Value = idcaja
        comando.Parameters.Add(iciParameter)

        iusParameter = New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        iusParameter.Value = idusuario
        comando.Parameters.Add(iusParameter)

        ' @idarticulo is the last data parameter for this procedure. The return-value parameter
        ' that follows does not count as an input argument.
        iraParameter = New SqlClient.SqlParameter("@idarticulo", SqlDbType.NVarChar)
        iraParameter.Value = idarticulo
        comando.Parameters.Add(iraParameter)

        ' The ReturnValue direction makes the procedure's RETURN status land in this parameter
        ' after execution. The lookup below must use the same name to read it back.
        rtn = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        rtn.Direction = ParameterDirection.ReturnValue
        comando.Parameters.Add(rtn)

        Try
            ' Any error raised by the procedure surfaces here as a SqlException. Unlike the
            ' connection step, it is not shown in a message box; it goes straight to the caller
            ' once the Finally has closed the connection.
            comando.ExecuteNonQuery()
            ' Here the return value goes through CInt, so the full Integer range is accepted. A
            ' procedure returning 70000, for example, yields 70000, whereas the engine-change
            ' method narrows through CShort first.
            Resultado = CInt(comando.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' Closing in Finally means a failed execution still releases the connection before the
            ' exception leaves the method.
            conexion.Close()
        End Try

        ' The returned number is exactly the procedure's RETURN status, and its meaning, whether a
        ' new id or a status code, is set by the procedure.
        Return Resultado

    End Function

End Class
End Namespace
