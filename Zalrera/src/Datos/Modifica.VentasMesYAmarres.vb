' Three public functions of the partial Modifica class each send one update to SQL Server by
' calling a stored procedure, and each hands back that procedure's integer return code. Every call
' follows the same sequence. It builds a fresh SqlConnection from the caller's connection string
' and opens it. It attaches a StoredProcedure command with one typed input parameter per argument
' and a ReturnValue parameter. It then runs ExecuteNonQuery, reads the return code and closes the
' connection in a Finally block. This code keeps no state on the class between calls, so the
' functions can run in any order, and each holds its own connection only for the length of its
' call.
Imports System.Data.SqlClient
Namespace Datos
    Partial Public Class Modifica
        Public Function ActualizaVentasMes(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Mes1 As Double, ByVal Mes2 As Double, ByVal Mes3 As Double, ByVal Mes4 As Double, ByVal Mes5 As Double, ByVal Mes6 As Double, ByVal Mes7 As Double, ByVal Mes8 As Double, ByVal Mes9 As Double, ByVal Mes10 As Double, ByVal Mes11 As Double, ByVal Mes12 As Double) As Integer
            ' A new connection is made for each call and is not shared. If the constructor rejects
            ' a malformed connection string, it throws ArgumentException. That happens outside the
            ' Try below, so the exception reaches the caller without a message box.
            Dim Conexion As New SqlConnection(CadenaConexion)

            ' The Try covers only opening the connection. Failures there are reported to the user,
            ' while errors raised later by the procedure are not.
            Try
                ' The connection was just constructed, so its state is Closed here and Open always
                ' runs.
                If Conexion.State <> ConnectionState.Open Then
                    Conexion.Open()
                End If
            Catch ex As SqlException
                ' Only SqlException is caught, and its message is shown in a message box on the
                ' calling thread before it is rethrown. Other exceptions raised by Open propagate to the
                ' caller.
                MessageBox.Show(ex.Message)
                ' Throw with no operand rethrows the same exception with its original stack trace.
                ' The caller can still handle the failure after the user has seen the message.
                Throw
            End Try

            ' No SqlTransaction is attached. The procedure therefore runs under the connection's
            ' default autocommit behaviour unless it manages transactions itself.
            Dim Comando As New SqlCommand
            Comando.Connection = Conexion
            ' The procedure is named with its schema. CommandType on the next line makes SqlClient
            ' treat this text as a procedure name rather than as a SQL batch.
            Comando.CommandText = "dbo.gestion_ActualizaVentasMes"
            ' With CommandType.StoredProcedure, SqlClient passes parameters to the server by name.
            ' Each @ name below must therefore match the procedure's declared parameter exactly,
            ' and the order in which they are added does not matter.
            Comando.CommandType = CommandType.StoredProcedure

            ' @Ejercicio is sent as an SQL int, which matches the VB Integer argument with no
            ' conversion or range loss.
            Dim ParametroEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
            ParametroEjercicio.Value = Ejercicio
            Comando.Parameters.Add(ParametroEjercicio)
            ' Each monthly amount is a Double sent as SQL money, which keeps four decimal places
            ' within a bounded range. The Double is only converted when the command executes. So
            ' an amount beyond money's range, or NaN or infinity, fails at ExecuteNonQuery rather
            ' than at this assignment.
            Dim ParametroMes1 As New SqlParameter("@mes1", SqlDbType.Money)
            ParametroMes1.Value = Mes1
            Comando.Parameters.Add(ParametroMes1)
            Dim ParametroMes2 As New SqlParameter("@mes2", SqlDbType.Money)
            ParametroMes2.Value = Mes2
            Comando.Parameters.Add(ParametroMes2)
            Dim ParametroMes3 As New SqlParameter("@mes3", SqlDbType.Money)
            ParametroMes3.Value = Mes3
            Comando.Parameters.Add(ParametroMes3)
            Dim ParametroMes4 As New SqlParameter("@mes4", SqlDbType.Money)
            ParametroMes4.Value = Mes4
            Comando.Parameters.Add(ParametroMes4)
            Dim ParametroMes5 As New SqlParameter("@mes5", SqlDbType.Money)
            ParametroMes5.Value = Mes5
            Comando.Parameters.Add(ParametroMes5)
            Dim ParametroMes6 As New SqlParameter("@mes6", SqlDbType.Money)
            ParametroMes6.Value = Mes6
            Comando.Parameters.Add(ParametroMes6)
            Dim ParametroMes7 As New SqlParameter("@mes7", SqlDbType.Money)
            ParametroMes7.Value = Mes7
            Comando.Parameters.Add(ParametroMes7)
            Dim ParametroMes8 As New SqlParameter("@mes8", SqlDbType.Money)
            ParametroMes8.Value = Mes8
            Comando.Parameters.Add(ParametroMes8)
            Dim ParametroMes9 As New SqlParameter("@mes9", SqlDbType.Money)
            ParametroMes9.Value = Mes9
            Comando.Parameters.Add(ParametroMes9)
            Dim ParametroMes10 As New SqlParameter("@mes10", SqlDbType.Money)
            ParametroMes10.Value = Mes10
            Comando.Parameters.Add(ParametroMes10)
            Dim ParametroMes11 As New SqlParameter("@mes11", SqlDbType.Money)
            ParametroMes11.Value = Mes11
            Comando.Parameters.Add(ParametroMes11)
            Dim ParametroMes12 As New SqlParameter("@mes12", SqlDbType.Money)
            ParametroMes12.Value = Mes12
            ' The last of the twelve month parameters. All twelve share the money type, so any
            ' change to the procedure's column type would have to be mirrored in each of the
            ' twelve blocks.
            Comando.Parameters.Add(ParametroMes12)


            ' The procedure's RETURN value is captured through a parameter whose Direction is
            ' ReturnValue. The same @RETURN_VALUE name is used below to read it back, so the two
            ' strings must stay identical.
            Dim ParametroValorDevuelto As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            ParametroValorDevuelto.Direction = ParameterDirection.ReturnValue
            Comando.Parameters.Add(ParametroValorDevuelto)
            ' This Try/Finally starts only after the connection is open, so Close runs whether
            ' execution succeeds or throws. An error raised by the procedure reaches the caller as
            ' a SqlException without the message box used for Open failures.
            Try
                ' The affected-row count that ExecuteNonQuery returns is discarded, so the
                ' caller's only result is the procedure's return code. The ReturnValue parameter
                ' is filled in only after execution completes, which is why it is read on the next
                ' line and not earlier.
                Comando.ExecuteNonQuery()

                ' CShort narrows the Int return code to Short, and the function then widens it
                ' back to Integer. Codes from -32768 to 32767 pass through unchanged, while a
                ' larger one raises OverflowException. A procedure that ends without an explicit
                ' RETURN yields 0. Assigning to the function name does not exit, so Finally still
                ' runs before the value reaches the caller.
                ActualizaVentasMes = CShort(Comando.Parameters.Item("@RETURN_VALUE").Value)
            Finally
                ' Close runs on both the success and the exception path. When pooling is enabled
                ' in the connection string, it returns the underlying connection to the pool
                ' instead of dropping it.
                Conexion.Close()
            End Try

        End Function

        ''' <summary>
        ''' Sends Registro and Descripcion to dbo.gestion_ActualizaTipoAmarre and returns its return
        ''' code. It uses the same open, bind, execute and close sequence as ActualizaVentasMes,
        ''' with the same reporting of Open failures.
        ''' </summary>
        Public Function ActualizaTipoAmarre(ByVal CadenaConexion As String, ByVal Registro As Integer, ByVal Descripcion As String) As Integer

            ' As in ActualizaVentasMes, a fresh connection is made per call. A connection string
            ' the constructor rejects throws before the Try and skips the message box.
            Dim Conexion As New SqlConnection(CadenaConexion)

            Try
                ' The connection is newly created, so this check always passes and Open always
                ' runs.
                If Conexion.State <> ConnectionState.Open Then
                    Conexion.Open()
                End If
            Catch ex As SqlException
                ' Only SqlException is caught here, and its text is shown to the user in a message
                ' box before it is rethrown.
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim Comando As New SqlCommand
            Comando.Connection = Conexion
            ' The name is sent as given together with its schema, and no existence check is made
            ' here. If the procedure is missing, ExecuteNonQuery throws a SqlException to the
            ' caller.
            Comando.CommandText = "dbo.gestion_ActualizaTipoAmarre"
            Comando.CommandType = CommandType.StoredProcedure

            ' @Registro is passed straight through as an SQL int. No check is made here that a row
            ' with that key exists, so the outcome for an unknown key depends on the procedure and
            ' shows only in its return code.
            Dim ParametroRegistro As New SqlParameter("@Registro", SqlDbType.Int)
            ParametroRegistro.Value = Registro
            Comando.Parameters.Add(ParametroRegistro)

            ' NVarChar is declared without a size, so SqlClient infers the size from the string's
            ' length at execution. If Descripcion is Nothing, Value holds null rather than
            ' DBNull.Value, and SqlClient treats that as not supplied. The call then fails unless
            ' the procedure declares a default for @Descripcion. An empty string is sent as an
            ' empty value.
            Dim ParametroDescripcion As New SqlParameter("@Descripcion", SqlDbType.NVarChar)
            ParametroDescripcion.Value = Descripcion
            Comando.Parameters.Add(ParametroDescripcion)

            ' This uses the same return-code mechanism as ActualizaVentasMes: the ReturnValue
            ' parameter is looked up by this name after execution.
            Dim ParametroValorDevuelto As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            ParametroValorDevuelto.Direction = ParameterDirection.ReturnValue
            Comando.Parameters.Add(ParametroValorDevuelto)
            ' Execution and the return-code read sit inside Try so that the Close in Finally runs
            ' even if either throws.
            Try
                Comando.ExecuteNonQuery()

                ' The same Short narrowing applies here: only return codes within the Short range
                ' come back without an OverflowException.
                ActualizaTipoAmarre = CShort(Comando.Parameters.Item("@RETURN_VALUE").Value)
            Finally
                ' Releases the connection on every path that got past Open.
                Conexion.Close()
            End Try

        End Function

        ''' <summary>
        ''' Sends a full set of values to dbo.gestion_ActualizaTarifaAmarre in one call and returns
        ''' the procedure's return code. The set is made up of: identifying integers and
        ''' descripcion; fianza with six dto values and a first anulacion group; four rate groups
        ''' with the prefixes talta, tmedia, tbaja and tresto; and closing anulacion and
        ''' dtoanulacion values. No argument is optional, so callers must supply every rate and date
        ''' even when they do not use it.
        ''' </summary>
        Public Function ActualizaTarifaAmarre(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal idpantalan As Integer, ByVal refamarre As Integer, ByVal Tipoamarre As Integer, ByVal ejercicio As Integer, ByVal descripcion As String, ByVal Embarcacion As Integer, ByVal idestado As Integer, ByVal fianza As Double, ByVal dtoanticipado As Double, ByVal dtocliente As Double, ByVal dto2s As Double, ByVal dto3s As Double, ByVal dto4s As Double, ByVal dtomax As Double, ByVal fecanulacion As Date, ByVal importeanulacion As Double, ByVal diasanulacion As Integer, ByVal taltadfecha As Date, ByVal talta2dfecha As Date, ByVal taltahfecha As Date, ByVal talta2hfecha As Date, ByVal taltadia As Double, ByVal taltamedio As Double, ByVal taltasemana As Double, ByVal taltafinsemana As Double, ByVal talta15dias As Double, ByVal taltaanual As Double, ByVal taltames As Double, ByVal taltatransito As Double, ByVal talta1mes As Double, ByVal talta2mes As Double, ByVal talta3mes As Double, ByVal talta4mes As Double, ByVal talta5mes As Double, ByVal talta6mes As Double, ByVal taltaalquiler As Double, ByVal taltag5 As Double, ByVal tmediadfecha As Date, ByVal tmedia2dfecha As Date, ByVal tmediahfecha As Date, ByVal tmedia2hfecha As Date, ByVal tmediadia As Double, ByVal tmediamedio As Double, ByVal tmediasemana As Double, ByVal tmediafinsemana As Double, ByVal tmedia15dias As Double, ByVal tmediaanual As Double, ByVal tmediames As Double, ByVal tmediatransito As Double, ByVal tmedia1mes As Double, ByVal tmedia2mes As Double, ByVal tmedia3mes As Double, ByVal tmedia4mes As Double, ByVal tmedia5mes As Double, ByVal tmedia6mes As Double, ByVal tmediaalquiler As Double, ByVal tmediag5 As Double, ByVal tbajadfecha As Date, ByVal tbaja2dfecha As Date, ByVal tbajahfecha As Date, ByVal tbaja2hfecha As Date, ByVal tbajadia As Double, ByVal tbajamedio As Double, ByVal tbajasemana As Double, ByVal tbajafinsemana As Double, ByVal tbaja15dias As Double, ByVal tbajaanual As Double, ByVal tbajames As Double, ByVal tbajatransito As Double, ByVal tbaja1mes As Double, ByVal tbaja2mes As Double, ByVal tbaja3mes As Double, ByVal tbaja4mes As Double, ByVal tbaja5mes As Double, ByVal tbaja6mes As Double, ByVal tbajaalquiler As Double, ByVal tbajag5 As Double, ByVal trestodfecha As Date, ByVal tresto2dfecha As Date, ByVal trestohfecha As Date, ByVal tresto2hfecha As Date, ByVal trestodia As Double, ByVal trestomedio As Double, ByVal trestosemana As Double, ByVal trestofinsemana As Double, ByVal tresto15dias As Double, ByVal trestoanual As Double, ByVal trestomes As Double, ByVal trestotransito As Double, ByVal tresto1mes As Double, ByVal tresto2mes As Double, ByVal tresto3mes As Double, ByVal tresto4mes As Double, ByVal tresto5mes As Double, ByVal tresto6mes As Double, ByVal trestoalquiler As Double, ByVal trestog5 As Double, ByVal anulacion1 As Integer, ByVal dtoanulacion1 As Double, ByVal anulacion2 As Integer, ByVal anulacion22 As Integer, ByVal dtoanulacion2 As Double, ByVal anulacion3 As Integer, ByVal dtoanulacion3 As Double) As Integer
            ' As in the other two functions, one fresh connection is used for this call only.
            Dim Conexion As New SqlConnection(CadenaConexion)

            Try
                ' A newly constructed connection is always Closed, so Open always runs here.
                If Conexion.State <> ConnectionState.Open Then
                    Conexion.Open()
                End If
            Catch ex As SqlException
                ' Only SqlException is caught, and its message is shown to the user before it is
                ' rethrown. Any other exception raised by Open propagates.
                MessageBox.Show(ex.Message)
                Throw
            End Try

            Dim Comando As New SqlCommand
            Comando.Connection = Conexion
            ' This procedure receives 105 input parameters plus the return value, all matched by
            ' name. Adding or removing a parameter needs the signature, the block below and the
            ' procedure to change together.
            Comando.CommandText = "dbo.gestion_ActualizaTarifaAmarre"
            Comando.CommandType = CommandType.StoredProcedure

            ' @idcodigo, @idpantalan and @refamarre are SQL int values passed straight through.
            ' Zero and negative values are not rejected here.
            Dim Parametroidcodigo As New SqlParameter("@idcodigo", SqlDbType.Int)
            Parametroidcodigo.Value = idcodigo
            Comando.Parameters.Add(Parametroidcodigo)
            Dim Parametroidpantalan As New SqlParameter("@idpantalan", SqlDbType.Int)
            Parametroidpantalan.Value = idpantalan
            Comando.Parameters.Add(Parametroidpantalan)
            Dim Parametrorefamarre As New SqlParameter("@refamarre", SqlDbType.Int)
            Parametrorefamarre.Value = refamarre
            Comando.Parameters.Add(Parametrorefamarre)
            ' The parameter name differs from the argument name here and for Embarcacion below
            ' (@idtipoamarre, @idembarcacion). Renaming a VB argument never changes the call, but
            ' the @ strings must keep matching the procedure.
            Dim ParametroTipoamarre As New SqlParameter("@idtipoamarre", SqlDbType.Int)
            ParametroTipoamarre.Value = Tipoamarre
            Comando.Parameters.Add(ParametroTipoamarre)
            Dim Parametroejercicio As New SqlParameter("@ejercicio", SqlDbType.Int)
            Parametroejercicio.Value = ejercicio
            Comando.Parameters.Add(Parametroejercicio)
            ' As in ActualizaTipoAmarre, this NVarChar has no declared size, so its size comes
            ' from the value. A Nothing descripcion is treated as an unsupplied parameter.
            Dim Parametrodescripcion As New SqlParameter("@descripcion", SqlDbType.NVarChar)
            Parametrodescripcion.Value = descripcion
            Comando.Parameters.Add(Parametrodescripcion)
            Dim ParametroEmbarcacion As New SqlParameter("@idembarcacion", SqlDbType.Int)
            ParametroEmbarcacion.Value = Embarcacion
            Comando.Parameters.Add(ParametroEmbarcacion)
            Dim Parametroestado As New SqlParameter("@idestado", SqlDbType.Int)
            Parametroestado.Value = idestado
            Comando.Parameters.Add(Parametroestado)
            ' @fianza is money, while the six dto values that follow are float. Float carries the
            ' Double unchanged, whereas money keeps only four decimal places and a bounded range.
            Dim Parametrofianza As New SqlParameter("@fianza", SqlDbType.Money)
            Parametrofianza.Value = fianza
            Comando.Parameters.Add(Parametrofianza)
            ' The dto values, including @dtomax, are sent exactly as given. No range check and no
            ' comparison between them is made here.
            Dim Parametrodtoanticipado As New SqlParameter("@dtoanticipado", SqlDbType.Float)
            Parametrodtoanticipado.Value = dtoanticipado
            Comando.Parameters.Add(Parametrodtoanticipado)
            Dim Parametrodtocliente As New SqlParameter("@dtocliente", SqlDbType.Float)
            Parametrodtocliente.Value = dtocliente
            Comando.Parameters.Add(Parametrodtocliente)
            Dim Parametrodto2s As New SqlParameter("@dto2s", SqlDbType.Float)
            Parametrodto2s.Value = dto2s
            Comando.Parameters.Add(Parametrodto2s)
            Dim Parametrodto3s As New SqlParameter("@dto3s", SqlDbType.Float)
            Parametrodto3s.Value = dto3s
            Comando.Parameters.Add(Parametrodto3s)
            Dim Parametrodto4s As New SqlParameter("@dto4s", SqlDbType.Float)
            Parametrodto4s.Value = dto4s
            Comando.Parameters.Add(Parametrodto4s)
            Dim Parametrodtomax As New SqlParameter("@dtomax", SqlDbType.Float)
            Parametrodtomax.Value = dtomax
            Comando.Parameters.Add(Parametrodtomax)
            ' @fecanulacion is the first of many SQL datetime parameters. A VB Date can hold
            ' values earlier than SQL datetime accepts, including the default Nothing value, and
            ' such a value makes ExecuteNonQuery throw. No Date argument can be sent as NULL
            ' through this signature, so every Date argument needs a date within datetime's range.
            Dim Parametrofecanulacion As New SqlParameter("@fecanulacion", SqlDbType.DateTime)
            Parametrofecanulacion.Value = fecanulacion
            Comando.Parameters.Add(Parametrofecanulacion)
            ' @importeanulacion is money and @diasanulacion is an int. Together with @fecanulacion
            ' they form a set separate from the numbered anulacion values at the end.
            Dim Parametroimporteanulacion As New SqlParameter("@importeanulacion", SqlDbType.Money)
            Parametroimporteanulacion.Value = importeanulacion
            Comando.Parameters.Add(Parametroimporteanulacion)
            Dim Parametrodiasanulacion As New SqlParameter("@diasanulacion", SqlDbType.Int)
            Parametrodiasanulacion.Value = diasanulacion
            Comando.Parameters.Add(Parametrodiasanulacion)
            ' This starts the talta group: four datetime fields (dfecha, 2dfecha, hfecha, 2hfecha)
            ' followed by sixteen money values ending with g5. The tmedia, tbaja and tresto groups
            ' below repeat this layout with only the prefix changed. Each block's @ name must
            ' match both its argument and the procedure.
            Dim Parametrotaltadfecha As New SqlParameter("@taltadfecha", SqlDbType.DateTime)
            Parametrotaltadfecha.Value = taltadfecha
            Comando.Parameters.Add(Parametrotaltadfecha)
            Dim Parametrotalta2dfecha As New SqlParameter("@talta2dfecha", SqlDbType.DateTime)
            Parametrotalta2dfecha.Value = talta2dfecha
            Comando.Parameters.Add(Parametrotalta2dfecha)
            Dim Parametrotaltahfecha As New SqlParameter("@taltahfecha", SqlDbType.DateTime)
            Parametrotaltahfecha.Value = taltahfecha
            Comando.Parameters.Add(Parametrotaltahfecha)
            Dim Parametrotalta2hfecha As New SqlParameter("@talta2hfecha", SqlDbType.DateTime)
            Parametrotalta2hfecha.Value = talta2hfecha
            Comando.Parameters.Add(Parametrotalta2hfecha)
            ' The values from @taltadia through @taltag5 are Doubles sent as money. A value beyond
            ' money's range, or NaN, fails when the command executes.
            Dim Parametrotaltadia As New SqlParameter("@taltadia", SqlDbType.Money)
            Parametrotaltadia.Value = taltadia
            Comando.Parameters.Add(Parametrotaltadia)
            Dim Parametrotaltamedio As New SqlParameter("@taltamedio", SqlDbType.Money)
            Parametrotaltamedio.Value = taltamedio
            Comando.Parameters.Add(Parametrotaltamedio)
            Dim Parametrotaltasemana As New SqlParameter("@taltasemana", SqlDbType.Money)
            Parametrotaltasemana.Value = taltasemana
            Comando.Parameters.Add(Parametrotaltasemana)
            Dim Parametrotaltafinsemana As New SqlParameter("@taltafinsemana", SqlDbType.Money)
            Parametrotaltafinsemana.Value = taltafinsemana
            Comando.Parameters.Add(Parametrotaltafinsemana)
            Dim Parametrotalta15dias As New SqlParameter("@talta15dias", SqlDbType.Money)
            Parametrotalta15dias.Value = talta15dias
            Comando.Parameters.Add(Parametrotalta15dias)
            Dim Parametrotaltaanual As New SqlParameter("@taltaanual", SqlDbType.Money)
            Parametrotaltaanual.Value = taltaanual
            Comando.Parameters.Add(Parametrotaltaanual)
            Dim Parametrotaltames As New SqlParameter("@taltames", SqlDbType.Money)
            Parametrotaltames.Value = taltames
            Comando.Parameters.Add(Parametrotaltames)
            Dim Parametrotaltatransito As New SqlParameter("@taltatransito", SqlDbType.Money)
            Parametrotaltatransito.Value = taltatransito
            Comando.Parameters.Add(Parametrotaltatransito)
            Dim Parametrotalta1mes As New SqlParameter("@talta1mes", SqlDbType.Money)
            Parametrotalta1mes.Value = talta1mes
            Comando.Parameters.Add(Parametrotalta1mes)
            Dim Parametrotalta2mes As New SqlParameter("@talta2mes", SqlDbType.Money)
            Parametrotalta2mes.Value = talta2mes
            Comando.Parameters.Add(Parametrotalta2mes)
            Dim Parametrotalta3mes As New SqlParameter("@talta3mes", SqlDbType.Money)
            Parametrotalta3mes.Value = talta3mes
            Comando.Parameters.Add(Parametrotalta3mes)
            Dim Parametrotalta4mes As New SqlParameter("@talta4mes", SqlDbType.Money)
            Parametrotalta4mes.Value = talta4mes
            Comando.Parameters.Add(Parametrotalta4mes)
            Dim Parametrotalta5mes As New SqlParameter("@talta5mes", SqlDbType.Money)
            Parametrotalta5mes.Value = talta5mes
            Comando.Parameters.Add(Parametrotalta5mes)
            Dim Parametrotalta6mes As New SqlParameter("@talta6mes", SqlDbType.Money)
            Parametrotalta6mes.Value = talta6mes
            Comando.Parameters.Add(Parametrotalta6mes)
            Dim Parametrotaltaalquiler As New SqlParameter("@taltaalquiler", SqlDbType.Money)
            Parametrotaltaalquiler.Value = taltaalquiler
            Comando.Parameters.Add(Parametrotaltaalquiler)
            Dim Parametrotaltag5 As New SqlParameter("@taltag5", SqlDbType.Money)
            Parametrotaltag5.Value = taltag5
            Comando.Parameters.Add(Parametrotaltag5)
            ' The tmedia group follows the same four-date, sixteen-money layout as talta.
            Dim Parametrotmediadfecha As New SqlParameter("@tmediadfecha", SqlDbType.DateTime)
            Parametrotmediadfecha.Value = tmediadfecha
            Comando.Parameters.Add(Parametrotmediadfecha)
            Dim Parametrotmedia2dfecha As New SqlParameter("@tmedia2dfecha", SqlDbType.DateTime)
            Parametrotmedia2dfecha.Value = tmedia2dfecha
            Comando.Parameters.Add(Parametrotmedia2dfecha)
            Dim Parametrotmediahfecha As New SqlParameter("@tmediahfecha", SqlDbType.DateTime)
            Parametrotmediahfecha.Value = tmediahfecha
            Comando.Parameters.Add(Parametrotmediahfecha)
            Dim Parametrotmedia2hfecha As New SqlParameter("@tmedia2hfecha", SqlDbType.DateTime)
            Parametrotmedia2hfecha.Value = tmedia2hfecha
            Comando.Parameters.Add(Parametrotmedia2hfecha)
            Dim Parametrotmediadia As New SqlParameter("@tmediadia", SqlDbType.Money)
            Parametrotmediadia.Value = tmediadia
            Comando.Parameters.Add(Parametrotmediadia)
            Dim Parametrotmediamedio As New SqlParameter("@tmediamedio", SqlDbType.Money)
            Parametrotmediamedio.Value = tmediamedio
            Comando.Parameters.Add(Parametrotmediamedio)
            Dim Parametrotmediasemana As New SqlParameter("@tmediasemana", SqlDbType.Money)
            Parametrotmediasemana.Value = tmediasemana
            Comando.Parameters.Add(Parametrotmediasemana)
            Dim Parametrotmediafinsemana As New SqlParameter("@tmediafinsemana", SqlDbType.Money)
            Parametrotmediafinsemana.Value = tmediafinsemana
            Comando.Parameters.Add(Parametrotmediafinsemana)
            Dim Parametrotmedia15dias As New SqlParameter("@tmedia15dias", SqlDbType.Money)
            Parametrotmedia15dias.Value = tmedia15dias
            Comando.Parameters.Add(Parametrotmedia15dias)
            Dim Parametrotmediaanual As New SqlParameter("@tmediaanual", SqlDbType.Money)
            Parametrotmediaanual.Value = tmediaanual
            Comando.Parameters.Add(Parametrotmediaanual)
            Dim Parametrotmediames As New SqlParameter("@tmediames", SqlDbType.Money)
            Parametrotmediames.Value = tmediames
            Comando.Parameters.Add(Parametrotmediames)
            Dim Parametrotmediatransito As New SqlParameter("@tmediatransito", SqlDbType.Money)
            Parametrotmediatransito.Value = tmediatransito
            Comando.Parameters.Add(Parametrotmediatransito)
            Dim Parametrotmedia1mes As New SqlParameter("@tmedia1mes", SqlDbType.Money)
            Parametrotmedia1mes.Value = tmedia1mes
            Comando.Parameters.Add(Parametrotmedia1mes)
            Dim Parametrotmedia2mes As New SqlParameter("@tmedia2mes", SqlDbType.Money)
            Parametrotmedia2mes.Value = tmedia2mes
            Comando.Parameters.Add(Parametrotmedia2mes)
            Dim Parametrotmedia3mes As New SqlParameter("@tmedia3mes", SqlDbType.Money)
            Parametrotmedia3mes.Value = tmedia3mes
            Comando.Parameters.Add(Parametrotmedia3mes)
            Dim Parametrotmedia4mes As New SqlParameter("@tmedia4mes", SqlDbType.Money)
            Parametrotmedia4mes.Value = tmedia4mes
            Comando.Parameters.Add(Parametrotmedia4mes)
            Dim Parametrotmedia5mes As New SqlParameter("@tmedia5mes", SqlDbType.Money)
            Parametrotmedia5mes.Value = tmedia5mes
            Comando.Parameters.Add(Parametrotmedia5mes)
            Dim Parametrotmedia6mes As New SqlParameter("@tmedia6mes", SqlDbType.Money)
            Parametrotmedia6mes.Value = tmedia6mes
            Comando.Parameters.Add(Parametrotmedia6mes)
            Dim Parametrotmediaalquiler As New SqlParameter("@tmediaalquiler", SqlDbType.Money)
            Parametrotmediaalquiler.Value = tmediaalquiler
            Comando.Parameters.Add(Parametrotmediaalquiler)
            Dim Parametrotmediag5 As New SqlParameter("@tmediag5", SqlDbType.Money)
            Parametrotmediag5.Value = tmediag5
            Comando.Parameters.Add(Parametrotmediag5)
            ' The tbaja group follows the same layout, and its date fields are subject to the same
            ' datetime range limit.
            Dim Parametrotbajadfecha As New SqlParameter("@tbajadfecha", SqlDbType.DateTime)
            Parametrotbajadfecha.Value = tbajadfecha
            Comando.Parameters.Add(Parametrotbajadfecha)
            Dim Parametrotbaja2dfecha As New SqlParameter("@tbaja2dfecha", SqlDbType.DateTime)
            Parametrotbaja2dfecha.Value = tbaja2dfecha
            Comando.Parameters.Add(Parametrotbaja2dfecha)
            Dim Parametrotbajahfecha As New SqlParameter("@tbajahfecha", SqlDbType.DateTime)
            Parametrotbajahfecha.Value = tbajahfecha
            Comando.Parameters.Add(Parametrotbajahfecha)
            Dim Parametrotbaja2hfecha As New SqlParameter("@tbaja2hfecha", SqlDbType.DateTime)
            Parametrotbaja2hfecha.Value = tbaja2hfecha
            Comando.Parameters.Add(Parametrotbaja2hfecha)
            Dim Parametrotbajadia As New SqlParameter("@tbajadia", SqlDbType.Money)
            Parametrotbajadia.Value = tbajadia
            Comando.Parameters.Add(Parametrotbajadia)
            Dim Parametrotbajamedio As New SqlParameter("@tbajamedio", SqlDbType.Money)
            Parametrotbajamedio.Value = tbajamedio
            Comando.Parameters.Add(Parametrotbajamedio)
            Dim Parametrotbajasemana As New SqlParameter("@tbajasemana", SqlDbType.Money)
            Parametrotbajasemana.Value = tbajasemana
            Comando.Parameters.Add(Parametrotbajasemana)
            Dim Parametrotbajafinsemana As New SqlParameter("@tbajafinsemana", SqlDbType.Money)
            Parametrotbajafinsemana.Value = tbajafinsemana
            Comando.Parameters.Add(Parametrotbajafinsemana)
            Dim Parametrotbaja15dias As New SqlParameter("@tbaja15dias", SqlDbType.Money)
            Parametrotbaja15dias.Value = tbaja15dias
            Comando.Parameters.Add(Parametrotbaja15dias)
            Dim Parametrotbajaanual As New SqlParameter("@tbajaanual", SqlDbType.Money)
            Parametrotbajaanual.Value = tbajaanual
            Comando.Parameters.Add(Parametrotbajaanual)
            Dim Parametrotbajames As New SqlParameter("@tbajames", SqlDbType.Money)
            Parametrotbajames.Value = tbajames
            Comando.Parameters.Add(Parametrotbajames)
            Dim Parametrotbajatransito As New SqlParameter("@tbajatransito", SqlDbType.Money)
            Parametrotbajatransito.Value = tbajatransito
            Comando.Parameters.Add(Parametrotbajatransito)
            Dim Parametrotbaja1mes As New SqlParameter("@tbaja1mes", SqlDbType.Money)
            Parametrotbaja1mes.Value = tbaja1mes
            Comando.Parameters.Add(Parametrotbaja1mes)
            Dim Parametrotbaja2mes As New SqlParameter("@tbaja2mes", SqlDbType.Money)
            Parametrotbaja2mes.Value = tbaja2mes
            Comando.Parameters.Add(Parametrotbaja2mes)
            Dim Parametrotbaja3mes As New SqlParameter("@tbaja3mes", SqlDbType.Money)
            Parametrotbaja3mes.Value = tbaja3mes
            Comando.Parameters.Add(Parametrotbaja3mes)
            Dim Parametrotbaja4mes As New SqlParameter("@tbaja4mes", SqlDbType.Money)
            Parametrotbaja4mes.Value = tbaja4mes
            Comando.Parameters.Add(Parametrotbaja4mes)
            Dim Parametrotbaja5mes As New SqlParameter("@tbaja5mes", SqlDbType.Money)
            Parametrotbaja5mes.Value = tbaja5mes
            Comando.Parameters.Add(Parametrotbaja5mes)
            Dim Parametrotbaja6mes As New SqlParameter("@tbaja6mes", SqlDbType.Money)
            Parametrotbaja6mes.Value = tbaja6mes
            Comando.Parameters.Add(Parametrotbaja6mes)
            Dim Parametrotbajaalquiler As New SqlParameter("@tbajaalquiler", SqlDbType.Money)
            Parametrotbajaalquiler.Value = tbajaalquiler
            Comando.Parameters.Add(Parametrotbajaalquiler)
            Dim Parametrotbajag5 As New SqlParameter("@tbajag5", SqlDbType.Money)
            Parametrotbajag5.Value = tbajag5
            Comando.Parameters.Add(Parametrotbajag5)
            ' The tresto group is the last of the four rate groups and has the same layout.
            Dim Parametrotrestodfecha As New SqlParameter("@trestodfecha", SqlDbType.DateTime)
            Parametrotrestodfecha.Value = trestodfecha
            Comando.Parameters.Add(Parametrotrestodfecha)
            Dim Parametrotresto2dfecha As New SqlParameter("@tresto2dfecha", SqlDbType.DateTime)
            Parametrotresto2dfecha.Value = tresto2dfecha
            Comando.Parameters.Add(Parametrotresto2dfecha)
            Dim Parametrotrestohfecha As New SqlParameter("@trestohfecha", SqlDbType.DateTime)
            Parametrotrestohfecha.Value = trestohfecha
            Comando.Parameters.Add(Parametrotrestohfecha)
            Dim Parametrotresto2hfecha As New SqlParameter("@tresto2hfecha", SqlDbType.DateTime)
            Parametrotresto2hfecha.Value = tresto2hfecha
            Comando.Parameters.Add(Parametrotresto2hfecha)
            Dim Parametrotrestodia As New SqlParameter("@trestodia", SqlDbType.Money)
            Parametrotrestodia.Value = trestodia
            Comando.Parameters.Add(Parametrotrestodia)
            Dim Parametrotrestomedio As New SqlParameter("@trestomedio", SqlDbType.Money)
            Parametrotrestomedio.Value = trestomedio
            Comando.Parameters.Add(Parametrotrestomedio)
            Dim Parametrotrestosemana As New SqlParameter("@trestosemana", SqlDbType.Money)
            Parametrotrestosemana.Value = trestosemana
            Comando.Parameters.Add(Parametrotrestosemana)
            Dim Parametrotrestofinsemana As New SqlParameter("@trestofinsemana", SqlDbType.Money)
            Parametrotrestofinsemana.Value = trestofinsemana
            Comando.Parameters.Add(Parametrotrestofinsemana)
            Dim Parametrotresto15dias As New SqlParameter("@tresto15dias", SqlDbType.Money)
            Parametrotresto15dias.Value = tresto15dias
            Comando.Parameters.Add(Parametrotresto15dias)
            Dim Parametrotrestoanual As New SqlParameter("@trestoanual", SqlDbType.Money)
            Parametrotrestoanual.Value = trestoanual
            Comando.Parameters.Add(Parametrotrestoanual)
            Dim Parametrotrestomes As New SqlParameter("@trestomes", SqlDbType.Money)
            Parametrotrestomes.Value = trestomes
            Comando.Parameters.Add(Parametrotrestomes)
            Dim Parametrotrestotransito As New SqlParameter("@trestotransito", SqlDbType.Money)
            Parametrotrestotransito.Value = trestotransito
            Comando.Parameters.Add(Parametrotrestotransito)
            Dim Parametrotresto1mes As New SqlParameter("@tresto1mes", SqlDbType.Money)
            Parametrotresto1mes.Value = tresto1mes
            Comando.Parameters.Add(Parametrotresto1mes)
            Dim Parametrotresto2mes As New SqlParameter("@tresto2mes", SqlDbType.Money)
            Parametrotresto2mes.Value = tresto2mes
            Comando.Parameters.Add(Parametrotresto2mes)
            Dim Parametrotresto3mes As New SqlParameter("@tresto3mes", SqlDbType.Money)
            Parametrotresto3mes.Value = tresto3mes
            Comando.Parameters.Add(Parametrotresto3mes)
            Dim Parametrotresto4mes As New SqlParameter("@tresto4mes", SqlDbType.Money)
            Parametrotresto4mes.Value = tresto4mes
            Comando.Parameters.Add(Parametrotresto4mes)
            Dim Parametrotresto5mes As New SqlParameter("@tresto5mes", SqlDbType.Money)
            Parametrotresto5mes.Value = tresto5mes
            Comando.Parameters.Add(Parametrotresto5mes)
            Dim Parametrotresto6mes As New SqlParameter("@tresto6mes", SqlDbType.Money)
            Parametrotresto6mes.Value = tresto6mes
            Comando.Parameters.Add(Parametrotresto6mes)
            Dim Parametrotrestoalquiler As New SqlParameter("@trestoalquiler", SqlDbType.Money)
            Parametrotrestoalquiler.Value = trestoalquiler
            Comando.Parameters.Add(Parametrotrestoalquiler)
            Dim Parametrotrestog5 As New SqlParameter("@trestog5", SqlDbType.Money)
            Parametrotrestog5.Value = trestog5
            Comando.Parameters.Add(Parametrotrestog5)
            ' The closing values alternate int anulacion fields with float dtoanulacion fields.
            ' Many neighbouring arguments share a type, so the compiler cannot catch a value
            ' passed in the wrong position; argument order at the call site must follow the
            ' signature exactly.
            Dim Parametroanulacion1 As New SqlParameter("@anulacion1", SqlDbType.Int)
            Parametroanulacion1.Value = anulacion1
            Comando.Parameters.Add(Parametroanulacion1)
            Dim Parametrodtoanulacion1 As New SqlParameter("@dtoanulacion1", SqlDbType.Float)
            Parametrodtoanulacion1.Value = dtoanulacion1
            Comando.Parameters.Add(Parametrodtoanulacion1)
            Dim Parametroanulacion2 As New SqlParameter("@anulacion2", SqlDbType.Int)
            Parametroanulacion2.Value = anulacion2
            Comando.Parameters.Add(Parametroanulacion2)
            ' The second set alone carries two ints, @anulacion2 and @anulacion22, before its
            ' dtoanulacion2 value.
            Dim Parametroanulacion22 As New SqlParameter("@anulacion22", SqlDbType.Int)
            Parametroanulacion22.Value = anulacion22
            Comando.Parameters.Add(Parametroanulacion22)
            Dim Parametrodtoanulacion2 As New SqlParameter("@dtoanulacion2", SqlDbType.Float)
            Parametrodtoanulacion2.Value = dtoanulacion2
            Comando.Parameters.Add(Parametrodtoanulacion2)
            Dim Parametroanulacion3 As New SqlParameter("@anulacion3", SqlDbType.Int)
            Parametroanulacion3.Value = anulacion3
            Comando.Parameters.Add(Parametroanulacion3)
            Dim Parametrodtoanulacion3 As New SqlParameter("@dtoanulacion3", SqlDbType.Float)
            Parametrodtoanulacion3.Value = dtoanulacion3
            Comando.Parameters.Add(Parametrodtoanulacion3)


            ' The return value is added after all the inputs, but binding is by name, so its
            ' position does not matter.
            Dim ParametroValorDevuelto As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            ParametroValorDevuelto.Direction = ParameterDirection.ReturnValue
            Comando.Parameters.Add(ParametroValorDevuelto)
            Try
                ' A single bad value among the many parameters, such as an out-of-range date, a
                ' money overflow or a NaN, makes this call throw for the whole update.
                Comando.ExecuteNonQuery()

                ' The return code gets the same Short narrowing as in the other two functions.
                ActualizaTarifaAmarre = CShort(Comando.Parameters.Item("@RETURN_VALUE").Value)
            Finally
                ' Closing in Finally releases the connection even when a parameter conversion or
                ' the procedure itself throws.
                Conexion.Close()
            End Try

        End Function
    End Class
End Namespace
