Namespace Datos
Partial Public Class Borra

    ''' <summary>
    ''' Each method in this class opens its own connection from CadenaConexion and runs one delete
    ''' procedure. It returns that procedure's RETURN status, or 0 when the status comes back as
    ''' DBNull. This one deletes a serial number through gestion_BorraNserie.
    ''' </summary>
    Public Function BorraNserie(ByVal CadenaConexion As String, ByVal NSerie As String) As Integer
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim paramNSerie As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter
        ' The connection is created per call and held only in cn, so nothing from an earlier call
        ' carries over. A connection string the constructor rejects throws ArgumentException here,
        ' before the Try, so no message box is shown for it.
        cn = New SqlClient.SqlConnection(CadenaConexion)
        Try
            ' A newly built SqlConnection starts Closed, so this test passes on every call and
            ' Open always runs.
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            ' Only a SqlException from Open is caught here. The message is shown to the user and
            ' the exception is then passed on to the caller, so no command runs on the unopened
            ' connection.
            MessageBox.Show(ex.Message)
            ' Throw with no argument rethrows the same exception object, keeping its stack trace.
            ' MessageBox.Show blocks until the user closes the box, so the caller sees the
            ' exception only after that.
            Throw
        End Try
        ' From here on, nothing is caught before the caller. Only the Finally around
        ' ExecuteNonQuery guarantees that the connection gets closed.
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_BorraNserie"
        cm.CommandType = CommandType.StoredProcedure
        ' No Size is set, so SqlClient takes the length from the string passed. NSerie must not be
        ' Nothing: a Value of Nothing makes SqlClient leave @nserie out of the call, so the
        ' procedure treats it as not supplied rather than seeing NULL.
        paramNSerie = New SqlClient.SqlParameter("@nserie", SqlDbType.NVarChar)
        paramNSerie.Value = NSerie
        cm.Parameters.Add(paramNSerie)
        ' The name is only the key used to read the status back below.
        ' ParameterDirection.ReturnValue is what binds it to the procedure's RETURN value,
        ' wherever it sits in the collection.
        param = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ' SqlClient fills this parameter's Value only once the command has run. That is why the
        ' status is read after ExecuteNonQuery and never before it.
        param.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(param)
        ' No result set is read, and the row count ExecuteNonQuery returns is discarded. Only the
        ' RETURN status reaches the caller.
        Try
            ' A RAISERROR in the procedure, a broken constraint or a timeout comes out of
            ' ExecuteNonQuery as a SqlException. The timeout is SqlCommand's default of 30
            ' seconds, since CommandTimeout is not set. Unlike a failed Open, these show no
            ' message box and go straight to the caller.
            cm.ExecuteNonQuery()
            ' 0 is the result whenever the status is DBNull, so callers cannot tell that case apart
            ' from a procedure that returned 0.
            BorraNserie = 0
            If Not IsDBNull(cm.Parameters("@RETURN_VALUE").Value) Then
                ' The Int status is narrowed with CShort. Values from -32768 to 32767 pass through
                ' unchanged; anything outside, such as 40000, throws OverflowException instead of
                ' returning.
                BorraNserie = CShort(cm.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ' Close runs whether ExecuteNonQuery succeeded or threw. With pooling on, it hands the
            ' connection back to the pool. The function's result was already assigned before this
            ' point, so closing cannot change it.
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Deletes one line of a remittance, identified by remittance number and line number together.
    ''' </summary>
    Public Function BorraLineaRemesa(ByVal CadenaConexion As String, ByVal Numero As Integer, ByVal Linea As Integer) As Integer
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim paramNumero As SqlClient.SqlParameter
        Dim paramLinea As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter
        ' The open, execute and close steps repeat those of BorraNserie line for line. Only the
        ' procedure name and the two key parameters differ.
        cn = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_BorraLineaRemesa"
        cm.CommandType = CommandType.StoredProcedure
        ' Both keys go as Decimal although they arrive as Integer. Every Integer converts to
        ' Decimal exactly, so 1234 reaches the procedure as 1234.
        paramNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        cm.Parameters.Add(paramNumero)
        ' The SQL name is @Nli, not @Linea. Stored procedure parameters are bound by name, so
        ' renaming it on one side only leaves the procedure without its line number.
        paramLinea = New SqlClient.SqlParameter("@Nli", SqlDbType.Decimal)
        paramLinea.Value = Linea
        cm.Parameters.Add(paramLinea)
        param = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(param)
        Try
            ' Numero 1234 with Linea 3 sends @Numero = 1234 and @Nli = 3. Neither value is
            ' range-checked here; zero or negative numbers reach the procedure as they are.
            cm.ExecuteNonQuery()
            BorraLineaRemesa = 0
            If Not IsDBNull(cm.Parameters("@RETURN_VALUE").Value) Then
                ' CShort gives a Short, which VB widens back to Integer on assignment. A RETURN of
                ' -1 therefore comes back to the caller as -1.
                BorraLineaRemesa = CShort(cm.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ' Closing here also covers the case where CShort throws, because that call sits inside
            ' the same Try.
            cn.Close()
        End Try
    End Function

    Public Function RemesaC(ByVal CadenaConexion As String, ByVal Numero As Integer) As Integer
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim paramNumero As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter
        cn = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_BorraRemesaC"
        cm.CommandType = CommandType.StoredProcedure
        ' Numero is a value type, so it can never be Nothing and @Numero is always supplied. Every
        ' Integer converts to Decimal exactly.
        paramNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        cm.Parameters.Add(paramNumero)
        param = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(param)
        Try
            cm.ExecuteNonQuery()
            ' There is no DBNull check here. If the status comes back as DBNull, CShort throws
            ' InvalidCastException rather than returning 0 as the other methods do.
            RemesaC = CShort(cm.Parameters("@RETURN_VALUE").Value)
        Finally
            ' This Finally also runs when the CShort above throws, so the connection is still
            ' closed on that failure.
            cn.Close()
        End Try
    End Function

    Public Function BorraSolicitud(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim paramidcodigo As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter
        cn = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_BorraSolicitud"
        cm.CommandType = CommandType.StoredProcedure
        ' Int matches the Integer argument exactly, so any value from -2147483648 to 2147483647 is
        ' sent unchanged. As a value type, Registro is always supplied, never dropped as a Nothing
        ' would be.
        paramidcodigo = New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        paramidcodigo.Value = Registro
        cm.Parameters.Add(paramidcodigo)
        param = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(param)
        Try
            ' A status of 0 and a DBNull status both leave 0 here. Any other status from -32768 to
            ' 32767 comes back as it was returned.
            cm.ExecuteNonQuery()
            BorraSolicitud = 0
            If Not IsDBNull(cm.Parameters("@RETURN_VALUE").Value) Then
                BorraSolicitud = CShort(cm.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same steps as BorraSolicitud, with gestion_BorraExpediente as the only difference. Each
    ''' method repeats this code rather than sharing a helper, so a change to how the status is read
    ''' must be made in every method separately.
    ''' </summary>
    Public Function BorraExpediente(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim paramidcodigo As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter
        cn = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_BorraExpediente"
        cm.CommandType = CommandType.StoredProcedure
        paramidcodigo = New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        paramidcodigo.Value = Registro
        cm.Parameters.Add(paramidcodigo)
        param = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(param)
        Try
            ' A procedure that ends without an explicit RETURN reports status 0 in SQL Server. The
            ' caller cannot tell that apart from a deliberate RETURN 0.
            cm.ExecuteNonQuery()
            BorraExpediente = 0
            If Not IsDBNull(cm.Parameters("@RETURN_VALUE").Value) Then
                BorraExpediente = CShort(cm.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Deletes appointments through Appointments_BorraCitas, the one procedure in this class
    ''' outside the gestion_ and conta_ names.
    ''' </summary>
    Public Function BorraCita(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim paramidcodigo As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter
        cn = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        ' The command text names a procedure outside the gestion_ family. The method maps none of
        ' its return codes and passes them back exactly as BorraNserie does.
        cm.CommandText = "dbo.Appointments_BorraCitas"
        cm.CommandType = CommandType.StoredProcedure
        ' Registro goes to the procedure as @MasterEventId, not @idcodigo, so callers must pass
        ' that id here.
        paramidcodigo = New SqlClient.SqlParameter("@MasterEventId", SqlDbType.Int)
        paramidcodigo.Value = Registro
        cm.Parameters.Add(paramidcodigo)
        param = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(param)
        Try
            cm.ExecuteNonQuery()
            BorraCita = 0
            If Not IsDBNull(cm.Parameters("@RETURN_VALUE").Value) Then
                BorraCita = CShort(cm.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ' As in every method here, the connection is closed even when the appointment
            ' procedure raises an error.
            cn.Close()
        End Try
    End Function

    Public Function BorraValoracion(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim paramidcodigo As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter
        cn = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_BorraValoracion"
        cm.CommandType = CommandType.StoredProcedure
        paramidcodigo = New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        paramidcodigo.Value = Registro
        cm.Parameters.Add(paramidcodigo)
        param = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(param)
        Try
            ' An error raised by the procedure leaves the result unassigned. The exception
            ' propagates, so the caller never receives a value in that case.
            cm.ExecuteNonQuery()
            BorraValoracion = 0
            If Not IsDBNull(cm.Parameters("@RETURN_VALUE").Value) Then
                BorraValoracion = CShort(cm.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' The procedure run is gestion_EliminaESMovimientoCaja, whose name does not follow the method
    ''' name. Look it up in the database by the command text below, not by the method name.
    ''' </summary>
    Public Function BorraSMovimientoCaja(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim paramRegistro As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter
        cn = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_EliminaESMovimientoCaja"
        cm.CommandType = CommandType.StoredProcedure
        ' Here the key goes as @Registro, not @idcodigo. Sending it under the other name would
        ' leave the procedure's own @Registro without a value.
        paramRegistro = New SqlClient.SqlParameter("@Registro", SqlDbType.Int)
        paramRegistro.Value = Registro
        cm.Parameters.Add(paramRegistro)
        param = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(param)
        Try
            cm.ExecuteNonQuery()
            BorraSMovimientoCaja = 0
            If Not IsDBNull(cm.Parameters("@RETURN_VALUE").Value) Then
                BorraSMovimientoCaja = CShort(cm.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ' The connection opened at the top is closed here on every path that got past Open.
            cn.Close()
        End Try
    End Function

    Public Function BorraContrato(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim paramRegistro As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter
        cn = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_BorraContrato"
        cm.CommandType = CommandType.StoredProcedure
        paramRegistro = New SqlClient.SqlParameter("@Registro", SqlDbType.Int)
        paramRegistro.Value = Registro
        cm.Parameters.Add(paramRegistro)
        param = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(param)
        Try
            cm.ExecuteNonQuery()
            ' For example, a RETURN of 5 from gestion_BorraContrato is narrowed to the Short 5 and
            ' returned as the Integer 5.
            BorraContrato = 0
            If Not IsDBNull(cm.Parameters("@RETURN_VALUE").Value) Then
                BorraContrato = CShort(cm.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            cn.Close()
        End Try
    End Function

    Public Function BorraEstanteria(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim paramIdcodigo As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter
        cn = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_BorraEstanteria"
        cm.CommandType = CommandType.StoredProcedure
        paramIdcodigo = New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        paramIdcodigo.Value = Registro
        ' Only the one Int key is sent. No text parameter is involved, so no string length or
        ' Nothing rule applies to this call.
        cm.Parameters.Add(paramIdcodigo)
        param = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(param)
        Try
            cm.ExecuteNonQuery()
            BorraEstanteria = 0
            If Not IsDBNull(cm.Parameters("@RETURN_VALUE").Value) Then
                BorraEstanteria = CShort(cm.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            cn.Close()
        End Try
    End Function


    ''' <summary>
    ''' Deletes a slot identified by four values together: tipoestanteria, tipocontenedor,
    ''' codestanteria and Referencia.
    ''' </summary>
    Public Function BorraHueco(ByVal CadenaConexion As String, ByVal tipoestanteria As Integer, ByVal tipocontenedor As Integer, ByVal codestanteria As String, ByVal Referencia As String) As Integer
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim paramEstante As SqlClient.SqlParameter
        Dim paramcontenedor As SqlClient.SqlParameter
        Dim paramreferencia As SqlClient.SqlParameter
        Dim paramcodestanteria As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter
        cn = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_BorraHueco"
        cm.CommandType = CommandType.StoredProcedure
        ' SqlClient sends stored procedure parameters by name, so the order they are added in does
        ' not have to match the procedure's declaration order.
        paramEstante = New SqlClient.SqlParameter("@tipoestanteria", SqlDbType.Int)
        ' tipoestanteria and tipocontenedor are Integers sent as Int. A value of 0 is sent as 0,
        ' never as a missing parameter.
        paramEstante.Value = tipoestanteria
        cm.Parameters.Add(paramEstante)
        paramcontenedor = New SqlClient.SqlParameter("@tipocontenedor", SqlDbType.Int)
        paramcontenedor.Value = tipocontenedor
        cm.Parameters.Add(paramcontenedor)
        ' Both text keys are NVarChar with no Size, so the length sent follows each string.
        ' Neither may be Nothing, for the same reason as @nserie.
        paramcodestanteria = New SqlClient.SqlParameter("@codestanteria", SqlDbType.NVarChar)
        paramcodestanteria.Value = codestanteria
        cm.Parameters.Add(paramcodestanteria)
        paramreferencia = New SqlClient.SqlParameter("@referencia", SqlDbType.NVarChar)
        paramreferencia.Value = Referencia
        cm.Parameters.Add(paramreferencia)
        param = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(param)
        Try
            ' Any status from gestion_BorraHueco comes back unchanged, for example RETURN 2 gives
            ' 2. The four key values are not checked on this side before the call.
            cm.ExecuteNonQuery()
            BorraHueco = 0
            If Not IsDBNull(cm.Parameters("@RETURN_VALUE").Value) Then
                BorraHueco = CShort(cm.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ' The connection is closed even when one of the text keys makes the procedure fail.
            cn.Close()
        End Try
    End Function
    Public Function BorraAmarre(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim paramRegistro As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter
        cn = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_BorraAmarre"
        cm.CommandType = CommandType.StoredProcedure
        paramRegistro = New SqlClient.SqlParameter("@Registro", SqlDbType.Int)
        paramRegistro.Value = Registro
        cm.Parameters.Add(paramRegistro)
        param = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(param)
        Try
            ' The row count from ExecuteNonQuery is dropped here too. A call that removed no rows
            ' is seen only through whatever status the procedure returns.
            cm.ExecuteNonQuery()
            BorraAmarre = 0
            If Not IsDBNull(cm.Parameters("@RETURN_VALUE").Value) Then
                BorraAmarre = CShort(cm.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Deletes a receivable identified by Ejercicio, Centro, Serie and Numero together.
    ''' </summary>
    Public Function BorraEfectoCobrar(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim paramEjercicio As SqlClient.SqlParameter
        Dim paramcentro As SqlClient.SqlParameter
        Dim paraserie As SqlClient.SqlParameter
        Dim paramNumero As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter
        cn = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_BorraEfectoCobrar"
        cm.CommandType = CommandType.StoredProcedure
        ' Ejercicio and Centro go as Int, while Serie goes as Char and Numero as Decimal below.
        ' The four key parts therefore travel with three different SQL types.
        paramEjercicio = New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)
        paramEjercicio.Value = Ejercicio
        cm.Parameters.Add(paramEjercicio)
        paramcentro = New SqlClient.SqlParameter("@Centro", SqlDbType.Int)
        paramcentro.Value = Centro
        cm.Parameters.Add(paramcentro)
        ' @Serie is Char with no Size, so the length sent is that of the string given. Serie must
        ' not be Nothing, or the parameter is left out of the call.
        paraserie = New SqlClient.SqlParameter("@Serie", SqlDbType.Char)
        paraserie.Value = Serie
        cm.Parameters.Add(paraserie)
        ' As in BorraLineaRemesa, Numero travels as Decimal, and the conversion from Integer is
        ' exact.
        paramNumero = New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)
        paramNumero.Value = Numero
        cm.Parameters.Add(paramNumero)
        param = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(param)
        Try
            ' With Ejercicio 2, Centro 1, Serie "A" and Numero 57, those four values are sent by
            ' name and the procedure's status comes back through the same DBNull check as the
            ' other methods.
            cm.ExecuteNonQuery()
            BorraEfectoCobrar = 0
            If Not IsDBNull(cm.Parameters("@RETURN_VALUE").Value) Then
                BorraEfectoCobrar = CShort(cm.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ' Closing here covers both the success path and an exception from the procedure or
            ' from CShort.
            cn.Close()
        End Try
    End Function

    Public Function BorraAmortizacion(ByVal CadenaConexion As String, ByVal Codigo As Integer) As Integer
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim paramCodigo As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter
        cn = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.conta_BorraAmortizacion"
        cm.CommandType = CommandType.StoredProcedure
        paramCodigo = New SqlClient.SqlParameter("@codigo", SqlDbType.Int)
        paramCodigo.Value = Codigo
        cm.Parameters.Add(paramCodigo)
        param = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(param)
        Try
            ' An error raised inside conta_BorraAmortizacion reaches the caller as a SqlException
            ' without a message box, after the Finally has closed the connection.
            cm.ExecuteNonQuery()
            BorraAmortizacion = 0
            If Not IsDBNull(cm.Parameters("@RETURN_VALUE").Value) Then
                BorraAmortizacion = CShort(cm.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Neither this method nor BorraAmortizacion calls the other. The order in which the two
    ''' deletes run, if both are needed, is left to the caller.
    ''' </summary>
    Public Function BorraPlanAmortizacion(ByVal CadenaConexion As String, ByVal Codigo As Integer) As Integer
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim paramCodigo As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter
        cn = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.conta_BorraPlanAmortizacion"
        cm.CommandType = CommandType.StoredProcedure
        paramCodigo = New SqlClient.SqlParameter("@codigo", SqlDbType.Int)
        paramCodigo.Value = Codigo
        cm.Parameters.Add(paramCodigo)
        param = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(param)
        Try
            cm.ExecuteNonQuery()
            ' With no status, the result is 0, the same value a successful procedure that returns
            ' 0 would give.
            BorraPlanAmortizacion = 0
            If Not IsDBNull(cm.Parameters("@RETURN_VALUE").Value) Then
                BorraPlanAmortizacion = CShort(cm.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            cn.Close()
        End Try
    End Function
    Public Function BorraCharter(ByVal CadenaConexion As String, ByVal Registro As Integer) As Integer
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim paramRegistro As SqlClient.SqlParameter
        Dim param As SqlClient.SqlParameter
        cn = New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (cn.State <> ConnectionState.Open) Then
                cn.Open()
            End If
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = "dbo.gestion_BorraCharter"
        cm.CommandType = CommandType.StoredProcedure
        paramRegistro = New SqlClient.SqlParameter("@Registro", SqlDbType.Int)
        paramRegistro.Value = Registro
        cm.Parameters.Add(paramRegistro)
        param = New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        param.Direction = ParameterDirection.ReturnValue
        cm.Parameters.Add(param)
        Try
            ' ExecuteNonQuery must run before the status is read, because the ReturnValue
            ' parameter is filled only when the command completes.
            cm.ExecuteNonQuery()
            BorraCharter = 0
            If Not IsDBNull(cm.Parameters("@RETURN_VALUE").Value) Then
                BorraCharter = CShort(cm.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ' This Close ends the call's connection on both success and failure. Nothing is kept
            ' open between calls to any method in the class.
            cn.Close()
        End Try
    End Function
End Class
End Namespace
