' Each public function wraps one SQL Server stored procedure and returns a single value: a
' delivered total, a last id, a series number, a per-article integer, a service total, a per-day
' result or a name. Every call uses its own connection from the string passed in and follows the
' same steps. It opens the connection, builds a StoredProcedure command with typed parameters,
' runs ExecuteNonQuery, reads one output or RETURN parameter, and closes the connection in a
' Finally block. Nothing is shared between calls, so they can run in any order. A SqlException
' raised while opening is shown in a message box and then rethrown.
Imports System.Data.SqlClient
Namespace Datos
    Partial Public Class Existe

        Public Function CalculaEntregadoTotalPedido(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Double
            ' The constructor parses Cadena, so a malformed connection string raises
            ' ArgumentException here. That happens before the Try, so no message box is shown.
            Dim conexion As New SqlConnection(Cadena)
            Try
                ' A new SqlConnection always starts Closed, so this test always passes. A
                ' SqlException from Open is shown in a message box and then rethrown to the caller.
                If conexion.State <> ConnectionState.Open Then
                    ' Only SqlException is caught. Other exceptions from Open, such as
                    ' InvalidOperationException, reach the caller with no message box.
                    conexion.Open()
                End If
            Catch SqlException As System.Data.SqlClient.SqlException
                MessageBox.Show(SqlException.Message)
                Throw
            End Try

            Dim cms As SqlCommand = New SqlCommand
            Dim prm1, prm2, prm3, prm4, prm5 As SqlParameter

            With cms
                .Connection = conexion
                .CommandText = "dbo.gestion_CalculaEntregadoTotalPedido"
                .CommandType = CommandType.StoredProcedure
            End With

            prm1 = New SqlParameter("@Ejercicio", SqlDbType.Int)
            prm1.Value = Ejercicio
            cms.Parameters.Add(prm1)

            prm2 = New SqlParameter("@Centro", SqlDbType.Int)
            prm2.Value = Centro
            cms.Parameters.Add(prm2)

            prm3 = New SqlParameter("@Serie", SqlDbType.Char)
            prm3.Value = Serie
            cms.Parameters.Add(prm3)

            prm4 = New SqlParameter("@Numero", SqlDbType.Decimal)
            prm4.Value = Numero
            cms.Parameters.Add(prm4)

            ' @Total is InputOutput, not Output, so it is sent with 0. If the procedure never
            ' assigns it, SQL Server passes that 0 back.
            prm5 = New SqlParameter("@Total", SqlDbType.Float)
            prm5.Value = 0
            prm5.Direction = ParameterDirection.InputOutput
            cms.Parameters.Add(prm5)

            Try
                cms.ExecuteNonQuery()

                ' Assigning to the function name sets the result without leaving the method. The
                ' result starts at 0 and is replaced only when @Total is not DBNull. The Object in
                ' Value is converted to Double implicitly, which depends on Option Strict being
                ' Off.
                CalculaEntregadoTotalPedido = 0
                If Not IsDBNull(cms.Parameters("@Total").Value) Then
                    CalculaEntregadoTotalPedido = cms.Parameters("@Total").Value
                End If
            Finally
                ' Close runs whether ExecuteNonQuery succeeds or throws, so a failing procedure
                ' still releases the connection. That exception reaches the caller without the
                ' message box used for Open.
                conexion.Close()
            End Try

        End Function

        Public Function CalculaEntregadoTotalPresupuesto(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Double
            Dim conexion As New SqlConnection(Cadena)
            Try
                If conexion.State <> ConnectionState.Open Then
                    conexion.Open()
                End If
            Catch SqlException As System.Data.SqlClient.SqlException
                MessageBox.Show(SqlException.Message)
                Throw
            End Try

            Dim cms As SqlCommand = New SqlCommand
            Dim prm1, prm2, prm3, prm4, prm5 As SqlParameter

            With cms
                .Connection = conexion
                .CommandText = "dbo.gestion_CalculaEntregadoTotalPresupuesto"
                .CommandType = CommandType.StoredProcedure
            End With

            prm1 = New SqlParameter("@Ejercicio", SqlDbType.Int)
            prm1.Value = Ejercicio
            cms.Parameters.Add(prm1)

            prm2 = New SqlParameter("@Centro", SqlDbType.Int)
            prm2.Value = Centro
            cms.Parameters.Add(prm2)

            prm3 = New SqlParameter("@Serie", SqlDbType.Char)
            prm3.Value = Serie
            cms.Parameters.Add(prm3)

            prm4 = New SqlParameter("@Numero", SqlDbType.Decimal)
            prm4.Value = Numero
            cms.Parameters.Add(prm4)

            prm5 = New SqlParameter("@Total", SqlDbType.Float)
            prm5.Value = 0
            prm5.Direction = ParameterDirection.InputOutput
            cms.Parameters.Add(prm5)

            Try
                cms.ExecuteNonQuery()

                ' As in the other total functions, a DBNull @Total leaves the result at 0.
                CalculaEntregadoTotalPresupuesto = 0
                If Not IsDBNull(cms.Parameters("@Total").Value) Then
                    CalculaEntregadoTotalPresupuesto = cms.Parameters("@Total").Value
                End If
            Finally
                conexion.Close()
            End Try

        End Function

        Public Function CalculaEntregadoTotalTicket(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Double
            Dim conexion As New SqlConnection(Cadena)
            Try
                If conexion.State <> ConnectionState.Open Then
                    conexion.Open()
                End If
            Catch SqlException As System.Data.SqlClient.SqlException
                MessageBox.Show(SqlException.Message)
                Throw
            End Try

            Dim cms As SqlCommand = New SqlCommand
            Dim prm1, prm2, prm3, prm4, prm5 As SqlParameter

            With cms
                .Connection = conexion
                .CommandText = "dbo.gestion_CalculaEntregadoTotalTicket"
                .CommandType = CommandType.StoredProcedure
            End With

            prm1 = New SqlParameter("@Ejercicio", SqlDbType.Int)
            prm1.Value = Ejercicio
            cms.Parameters.Add(prm1)

            prm2 = New SqlParameter("@Centro", SqlDbType.Int)
            prm2.Value = Centro
            cms.Parameters.Add(prm2)

            prm3 = New SqlParameter("@Serie", SqlDbType.Char)
            prm3.Value = Serie
            cms.Parameters.Add(prm3)

            prm4 = New SqlParameter("@Numero", SqlDbType.Decimal)
            prm4.Value = Numero
            cms.Parameters.Add(prm4)

            prm5 = New SqlParameter("@Total", SqlDbType.Float)
            prm5.Value = 0
            prm5.Direction = ParameterDirection.InputOutput
            cms.Parameters.Add(prm5)

            Try
                cms.ExecuteNonQuery()

                CalculaEntregadoTotalTicket = 0
                If Not IsDBNull(cms.Parameters("@Total").Value) Then
                    CalculaEntregadoTotalTicket = cms.Parameters("@Total").Value
                End If
            Finally
                conexion.Close()
            End Try

        End Function

        ''' <summary>
        ''' Returns the RETURN value of one of three procedures for the table name in Tabla. Tipo
        ''' chooses which procedure is used.
        ''' </summary>
        Public Function LeeUltimoId(ByVal Cadena As String, ByVal Tabla As String, ByVal Tipo As Integer) As Integer
            Dim conexion As New SqlConnection(Cadena)
            Try
                If conexion.State <> ConnectionState.Open Then
                    conexion.Open()
                End If
            Catch SqlException As System.Data.SqlClient.SqlException
                MessageBox.Show(SqlException.Message)
                Throw
            End Try

            Dim cms As SqlCommand = New SqlCommand
            Dim prm1, prm2 As SqlParameter

            With cms
                .Connection = conexion
                ' A Tipo other than 1, 2 or 3 matches no Case and leaves CommandText empty, so
                ' ExecuteNonQuery throws InvalidOperationException. For example, Tipo = 0 runs no
                ' procedure, the caller gets that exception, and the Finally still closes the
                ' connection.
                Select Case Tipo
                    Case 1
                        .CommandText = "dbo.ges_UltimoId"
                    Case 2
                        .CommandText = "dbo.gestion_UltimoId"
                    Case 3
                        .CommandText = "dbo.conta_UltimoId"
                End Select
                .CommandType = CommandType.StoredProcedure
            End With

            ' No Size is set, so the provider sizes this input from the length of the string in
            ' Tabla.
            prm1 = New SqlParameter("@Tabla", SqlDbType.NVarChar)
            prm1.Value = Tabla
            cms.Parameters.Add(prm1)

            ' The name @RETURN_VALUE is only a lookup key. The ReturnValue direction is what binds
            ' the parameter to the integer given to RETURN, and that integer is 0 when the
            ' procedure ends without a RETURN statement.
            prm2 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            prm2.Direction = ParameterDirection.ReturnValue
            cms.Parameters.Add(prm2)

            Try
                cms.ExecuteNonQuery()

                LeeUltimoId = 0
                If Not IsDBNull(cms.Parameters("@RETURN_VALUE").Value) Then
                    ' The Object in Value is converted to Integer implicitly.
                    LeeUltimoId = cms.Parameters("@RETURN_VALUE").Value
                End If
            Finally
                conexion.Close()
            End Try

        End Function

        Public Function LeeNumeroSerie(ByVal Cadena As String, ByVal NSerie As String) As Integer
            Dim conexion As New SqlConnection(Cadena)
            Try
                If conexion.State <> ConnectionState.Open Then
                    conexion.Open()
                End If
            Catch SqlException As System.Data.SqlClient.SqlException
                MessageBox.Show(SqlException.Message)
                Throw
            End Try

            Dim cms As SqlCommand = New SqlCommand
            Dim prm1, prm2 As SqlParameter

            With cms
                .Connection = conexion
                .CommandText = "dbo.gestion_LeeNSerie"
                .CommandType = CommandType.StoredProcedure
            End With

            prm1 = New SqlParameter("@nserie", SqlDbType.NVarChar)
            prm1.Value = NSerie
            cms.Parameters.Add(prm1)

            prm2 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            prm2.Direction = ParameterDirection.ReturnValue
            cms.Parameters.Add(prm2)

            Try
                cms.ExecuteNonQuery()

                LeeNumeroSerie = 0
                ' On DBNull the function exits early with the 0 set just above. The Finally still
                ' closes the connection before control returns.
                If IsDBNull(cms.Parameters("@RETURN_VALUE").Value) Then
                    Exit Function
                End If

                LeeNumeroSerie = cms.Parameters("@RETURN_VALUE").Value
            Finally
                conexion.Close()
            End Try

        End Function

        Public Function LeeGarantiaArticulo(ByVal Cadena As String, ByVal Codigo As String) As Integer
            Dim conexion As New SqlConnection(Cadena)
            Try
                If conexion.State <> ConnectionState.Open Then
                    conexion.Open()
                End If
            Catch SqlException As System.Data.SqlClient.SqlException
                MessageBox.Show(SqlException.Message)
                Throw
            End Try

            Dim cms As SqlCommand = New SqlCommand
            Dim prm1, prm2 As SqlParameter

            With cms
                .Connection = conexion
                .CommandText = "dbo.gestion_LeeGarantiaArticulo"
                .CommandType = CommandType.StoredProcedure
            End With

            prm1 = New SqlParameter("@Codigo", SqlDbType.NVarChar)
            prm1.Value = Codigo
            cms.Parameters.Add(prm1)

            prm2 = New SqlParameter("@Garantia", SqlDbType.Int)
            prm2.Direction = ParameterDirection.InputOutput
            cms.Parameters.Add(prm2)

            Try
                cms.ExecuteNonQuery()

                ' CShort narrows to the 16-bit range before the result widens to Integer, so a
                ' value such as 40000 throws OverflowException. There is no IsDBNull test here,
                ' unlike the total functions, so a NULL @Garantia throws InvalidCastException.
                LeeGarantiaArticulo = CShort(cms.Parameters("@Garantia").Value)
            Finally
                conexion.Close()
            End Try

        End Function

        Public Function CalculaTotalCharter(ByVal Cadena As String, ByVal Numero As Integer) As Double
            Dim conexion As New SqlConnection(Cadena)
            Try
                If conexion.State <> ConnectionState.Open Then
                    conexion.Open()
                End If
            Catch SqlException As System.Data.SqlClient.SqlException
                MessageBox.Show(SqlException.Message)
                Throw
            End Try

            Dim cms As SqlCommand = New SqlCommand
            Dim prm1, prm2 As SqlParameter

            With cms
                .Connection = conexion
                .CommandText = "dbo.gestion_CalculaTotalCharter"
                .CommandType = CommandType.StoredProcedure
            End With

            prm1 = New SqlParameter("@idcodigo", SqlDbType.Int)
            prm1.Value = Numero
            cms.Parameters.Add(prm1)

            ' A Money value comes back as a .NET Decimal, and it is converted when stored in the
            ' Double result. Money holds up to 19 significant digits and Double about 15 to 17, so
            ' very large amounts can lose their last digits.
            prm2 = New SqlParameter("@TotalServicio", SqlDbType.Money)
            prm2.Value = 0
            prm2.Direction = ParameterDirection.InputOutput
            cms.Parameters.Add(prm2)

            Try
                cms.ExecuteNonQuery()

                CalculaTotalCharter = 0
                If Not IsDBNull(cms.Parameters("@TotalServicio").Value) Then
                    CalculaTotalCharter = cms.Parameters("@TotalServicio").Value
                End If
            Finally
                conexion.Close()
            End Try

        End Function

        ''' <summary>
        ''' Passes a date and the Barco id to dbo.gestion_LeeDiaCharter and returns its RETURN
        ''' value, or 0 if that value is DBNull.
        ''' </summary>
        Public Function LeeDiaCharter(ByVal Cadena As String, ByVal fecha As Date, ByVal Barco As Integer) As Integer
            Dim conexion As New SqlConnection(Cadena)
            Try
                If conexion.State <> ConnectionState.Open Then
                    conexion.Open()
                End If
            Catch SqlException As System.Data.SqlClient.SqlException
                MessageBox.Show(SqlException.Message)
                Throw
            End Try

            Dim cms As SqlCommand = New SqlCommand
            Dim prm1, prm2, prm3 As SqlParameter

            With cms
                .Connection = conexion
                .CommandText = "dbo.gestion_LeeDiaCharter"
                .CommandType = CommandType.StoredProcedure
            End With

            ' The full Date is sent, time of day included. A value outside the SQL datetime range,
            ' such as an unset Date (Date.MinValue), raises an exception when the command runs.
            prm1 = New SqlParameter("@fecha", SqlDbType.DateTime)
            prm1.Value = fecha
            cms.Parameters.Add(prm1)

            prm2 = New SqlParameter("@Barco", SqlDbType.Int)
            prm2.Value = Barco
            cms.Parameters.Add(prm2)

            prm3 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            prm3.Direction = ParameterDirection.ReturnValue
            cms.Parameters.Add(prm3)

            Try
                cms.ExecuteNonQuery()

                LeeDiaCharter = 0
                If Not IsDBNull(cms.Parameters("@RETURN_VALUE").Value) Then
                    LeeDiaCharter = cms.Parameters("@RETURN_VALUE").Value
                End If
            Finally
                conexion.Close()
            End Try

        End Function

        Public Function LeeMacaModeloEmbarcacion(ByVal Cadena As String, ByVal Codigo As Integer) As String
            Dim conexion As New SqlConnection(Cadena)
            Try
                If conexion.State <> ConnectionState.Open Then
                    conexion.Open()
                End If
            Catch SqlException As System.Data.SqlClient.SqlException
                MessageBox.Show(SqlException.Message)
                Throw
            End Try

            Dim cms As SqlCommand = New SqlCommand
            Dim prm1, prm2 As SqlParameter

            With cms
                .Connection = conexion
                .CommandText = "dbo.gestion_LeeMacaModeloEmbarcacion"
                .CommandType = CommandType.StoredProcedure
            End With

            prm1 = New SqlParameter("@Codigo", SqlDbType.Int)
            prm1.Value = Codigo
            cms.Parameters.Add(prm1)

            prm2 = New SqlParameter("@Nombre", SqlDbType.NVarChar)
            ' This InputOutput NVarChar has no Size, so the provider takes the buffer size from
            ' the initial value, and the 255 spaces limit the returned text to 255 characters. If
            ' the procedure never assigns @Nombre, the result is those 255 spaces, not "".
            prm2.Value = Space(255)
            prm2.Direction = ParameterDirection.InputOutput
            cms.Parameters.Add(prm2)

            Try
                cms.ExecuteNonQuery()

                If IsDBNull(cms.Parameters("@Nombre").Value) Then
                    Return ""
                Else
                    ' Value is an Object and becomes the String result through an implicit
                    ' conversion.
                    Return cms.Parameters("@Nombre").Value
                End If
            Finally
                conexion.Close()
            End Try

        End Function

        ''' <summary>
        ''' Sends a date and Reserva to dbo.gestion_LeeDiaBooking and returns the procedure's RETURN
        ''' value.
        ''' </summary>
        Public Function LeeDiaBooking(ByVal Cadena As String, ByVal fecha As Date, ByVal Reserva As Integer) As Integer
            Dim conexion As New SqlConnection(Cadena)
            Try
                If conexion.State <> ConnectionState.Open Then
                    conexion.Open()
                End If
            Catch SqlException As System.Data.SqlClient.SqlException
                MessageBox.Show(SqlException.Message)
                Throw
            End Try

            Dim cms As SqlCommand = New SqlCommand
            Dim prm1, prm2, prm3 As SqlParameter

            With cms
                .Connection = conexion
                .CommandText = "dbo.gestion_LeeDiaBooking"
                .CommandType = CommandType.StoredProcedure
            End With

            ' As in LeeDiaCharter, the time of day in fecha is sent as is, and dates outside the
            ' SQL datetime range fail when the command runs.
            prm1 = New SqlParameter("@fecha", SqlDbType.DateTime)
            prm1.Value = fecha
            cms.Parameters.Add(prm1)

            ' The Reserva argument is bound to the procedure parameter named @Barco. SqlClient
            ' matches stored-procedure parameters by name, so the procedure receives it under that
            ' name.
            prm2 = New SqlParameter("@Barco", SqlDbType.Int)
            prm2.Value = Reserva
            cms.Parameters.Add(prm2)

            prm3 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            prm3.Direction = ParameterDirection.ReturnValue
            cms.Parameters.Add(prm3)

            Try
                cms.ExecuteNonQuery()

                ' The RETURN value is an int and is never NULL. CInt keeps its whole range.
                LeeDiaBooking = CInt(cms.Parameters("@RETURN_VALUE").Value)
            Finally
                conexion.Close()
            End Try

        End Function

        ''' <summary>
        ''' Sends Ejercicio to dbo.gestion_LeeEjercicioVentasMes and returns the procedure's RETURN
        ''' value.
        ''' </summary>
        Public Function LeeEjercicioVentasMes(ByVal Cadena As String, ByVal Ejercicio As Integer) As Integer
            Dim conexion As New SqlConnection(Cadena)
            Try
                If conexion.State <> ConnectionState.Open Then
                    conexion.Open()
                End If
            Catch SqlException As System.Data.SqlClient.SqlException
                MessageBox.Show(SqlException.Message)
                Throw
            End Try

            Dim cms As SqlCommand = New SqlCommand
            Dim prm1, prm2 As SqlParameter

            With cms
                .Connection = conexion
                .CommandText = "dbo.gestion_LeeEjercicioVentasMes"
                .CommandType = CommandType.StoredProcedure
            End With

            prm1 = New SqlParameter("@Ejercicio", SqlDbType.Int)
            prm1.Value = Ejercicio
            cms.Parameters.Add(prm1)

            prm2 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            prm2.Direction = ParameterDirection.ReturnValue
            cms.Parameters.Add(prm2)

            Try
                cms.ExecuteNonQuery()

                ' CShort limits the result to -32768 through 32767. A RETURN value of 40000 throws
                ' OverflowException even though the function is declared As Integer.
                LeeEjercicioVentasMes = CShort(cms.Parameters("@RETURN_VALUE").Value)
            Finally
                conexion.Close()
            End Try

        End Function

        Public Function LeeNombreTipoAmarre(ByVal Cadena As String, ByVal Codigo As Integer) As String
            Dim conexion As New SqlConnection(Cadena)
            Try
                If conexion.State <> ConnectionState.Open Then
                    conexion.Open()
                End If
            Catch SqlException As System.Data.SqlClient.SqlException
                MessageBox.Show(SqlException.Message)
                Throw
            End Try

            Dim cms As SqlCommand = New SqlCommand
            Dim prm1, prm2 As SqlParameter

            With cms
                .Connection = conexion
                .CommandText = "dbo.gestion_LeeNombreTipoAmarre"
                .CommandType = CommandType.StoredProcedure
            End With

            prm1 = New SqlParameter("@Codigo", SqlDbType.Int)
            prm1.Value = Codigo
            cms.Parameters.Add(prm1)

            prm2 = New SqlParameter("@Nombre", SqlDbType.NVarChar)
            ' With no Size set, the 250 spaces fix the output buffer, so longer text is cut to 250
            ' characters. If the procedure leaves @Nombre untouched, the spaces are returned.
            prm2.Value = Space(250)
            prm2.Direction = ParameterDirection.InputOutput
            cms.Parameters.Add(prm2)

            Try
                cms.ExecuteNonQuery()

                If IsDBNull(cms.Parameters("@Nombre").Value) Then
                    Return ""
                Else
                    Return cms.Parameters("@Nombre").Value
                End If
            Finally
                conexion.Close()
            End Try

        End Function

        ''' <summary>
        ''' Sends a date and TipoAmarre to dbo.gestion_LeeDiaAmarre and returns the procedure's
        ''' RETURN value.
        ''' </summary>
        Public Function LeeDiaAmarre(ByVal Cadena As String, ByVal fecha As Date, ByVal TipoAmarre As Integer) As Integer
            Dim conexion As New SqlConnection(Cadena)
            Try
                If conexion.State <> ConnectionState.Open Then
                    conexion.Open()
                End If
            Catch SqlException As System.Data.SqlClient.SqlException
                MessageBox.Show(SqlException.Message)
                Throw
            End Try

            Dim cms As SqlCommand = New SqlCommand
            Dim prm1, prm2, prm3 As SqlParameter

            With cms
                .Connection = conexion
                .CommandText = "dbo.gestion_LeeDiaAmarre"
                .CommandType = CommandType.StoredProcedure
            End With

            prm1 = New SqlParameter("@fecha", SqlDbType.DateTime)
            prm1.Value = fecha
            cms.Parameters.Add(prm1)

            prm2 = New SqlParameter("@tipoamarre", SqlDbType.Int)
            prm2.Value = TipoAmarre
            cms.Parameters.Add(prm2)

            prm3 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            prm3.Direction = ParameterDirection.ReturnValue
            cms.Parameters.Add(prm3)

            Try
                cms.ExecuteNonQuery()

                ' The same 16-bit limit as in LeeEjercicioVentasMes applies: values outside -32768
                ' through 32767 throw OverflowException before the widening to Integer.
                LeeDiaAmarre = CShort(cms.Parameters("@RETURN_VALUE").Value)
            Finally
                conexion.Close()
            End Try

        End Function

        ''' <summary>
        ''' Sends seven inputs to dbo.gestion_LeeDiaBookingAmarre and returns its RETURN value:
        ''' idcodigo, fecha, amarre, reserva, Puerto, Pantalan and Barco.
        ''' </summary>
        Public Function LeeDiaBookingAmarre(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal fecha As Date, ByVal amarre As String, ByVal reserva As Integer, ByVal Puerto As Integer, ByVal Pantalan As Integer, ByVal Barco As Integer) As Integer
            Dim conexion As New SqlConnection(CadenaConexion)
            Try

                If conexion.State <> ConnectionState.Open Then
                    conexion.Open()
                End If

            Catch SqlException As System.Data.SqlClient.SqlException
                MessageBox.Show(SqlException.Message)
                Throw
            End Try

            Dim cms As SqlCommand = New SqlCommand
            Dim prm1, prm2, prm3, prm4, prm5, prm6, prm7, prm8 As SqlParameter

            With cms
                .Connection = conexion
                .CommandText = "dbo.gestion_LeeDiaBookingAmarre"
                .CommandType = CommandType.StoredProcedure
            End With

            ' The parameters are matched to the procedure by name, not position, so the order they
            ' are added in does not affect binding.
            prm1 = New SqlParameter("@idcodigo", SqlDbType.Int)
            prm1.Value = idcodigo
            cms.Parameters.Add(prm1)

            prm2 = New SqlParameter("@fecha", SqlDbType.DateTime)
            prm2.Value = fecha
            cms.Parameters.Add(prm2)

            ' No Size is set, so the provider sizes this input from the length of the amarre
            ' string.
            prm3 = New SqlParameter("@amarre", SqlDbType.NVarChar)
            prm3.Value = amarre
            cms.Parameters.Add(prm3)

            prm4 = New SqlParameter("@reserva", SqlDbType.Int)
            prm4.Value = reserva
            cms.Parameters.Add(prm4)

            prm5 = New SqlParameter("@idpuerto", SqlDbType.Int)
            prm5.Value = Puerto
            cms.Parameters.Add(prm5)

            prm6 = New SqlParameter("@pantalan", SqlDbType.Int)
            prm6.Value = Pantalan
            cms.Parameters.Add(prm6)

            prm7 = New SqlParameter("@idbarco", SqlDbType.Int)
            prm7.Value = Barco
            cms.Parameters.Add(prm7)

            prm8 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            prm8.Direction = ParameterDirection.ReturnValue
            cms.Parameters.Add(prm8)

            Try
                cms.ExecuteNonQuery()

                ' CInt keeps the whole Int range of the reservation.
                LeeDiaBookingAmarre = CInt(cms.Parameters("@RETURN_VALUE").Value)
            Finally
                conexion.Close()
            End Try

        End Function

        Public Function LeeExisteAmarre(ByVal CadenaConexion As String, ByVal Puerto As Integer, ByVal Amarre As String, ByVal Pantalan As Integer) As Integer
            Dim conexion As New SqlConnection(CadenaConexion)

            Try

                If conexion.State <> ConnectionState.Open Then
                    conexion.Open()
                End If

            Catch SqlException As System.Data.SqlClient.SqlException
                MessageBox.Show(SqlException.Message)
                Throw
            End Try

            Dim cms As SqlCommand = New SqlCommand
            Dim prm1, prm2, prm3, prm4, prm5 As SqlParameter

            With cms
                .Connection = conexion
                .CommandText = "dbo.gestion_LeeExisteAmarre"
                .CommandType = CommandType.StoredProcedure
            End With

            prm1 = New SqlParameter("@idpuerto", SqlDbType.Int)
            prm1.Value = Puerto
            cms.Parameters.Add(prm1)

            prm2 = New SqlParameter("@amarre", SqlDbType.NVarChar)
            prm2.Value = Amarre
            cms.Parameters.Add(prm2)

            prm3 = New SqlParameter("@pantalan", SqlDbType.Int)
            prm3.Value = Pantalan
            cms.Parameters.Add(prm3)

            ' @idcodigo is InputOutput but gets no initial Value. The function's result is read
            ' from this parameter after the call.
            prm4 = New SqlParameter("@idcodigo", SqlDbType.Int)
            prm4.Direction = ParameterDirection.InputOutput
            cms.Parameters.Add(prm4)

            ' This RETURN parameter is registered with the command, but its value is never read.
            prm5 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
            prm5.Direction = ParameterDirection.ReturnValue
            cms.Parameters.Add(prm5)

            Try
                cms.ExecuteNonQuery()

                ' The Object in @idcodigo is converted to Integer implicitly, with no IsDBNull
                ' test, so a NULL here throws InvalidCastException. The Finally still closes the
                ' connection.
                LeeExisteAmarre = cms.Parameters("@idcodigo").Value
            Finally
                conexion.Close()
            End Try

        End Function

    End Class
End Namespace
