' Each function inserts one record by running its own dbo.gestion_ stored procedure on SQL Server,
' and returns the integer that procedure gives through RETURN. All of them follow one path: open a
' new SqlConnection from the caller's connection string, build a StoredProcedure command with one
' typed parameter per value plus a ReturnValue parameter, run it with ExecuteNonQuery, read the
' return value, and close the connection in a Finally block. No connection, command or field is
' shared between calls, so the functions can be called in any order and each call stands alone. A
' SqlException while opening is shown in a message box and rethrown, and errors raised while
' executing go straight to the caller.
Imports System.Data.SqlClient
Namespace Datos
Partial Public Class Crea
    ''' <summary>
    ''' Sends idembarcacion and the cost amounts to dbo.gestion_NuevoCosteEmbarcacion and returns
    ''' the procedure's RETURN value, or 0 when that value comes back as DBNull. Most amounts travel
    ''' as SQL money and vida and diaspersonal as SQL float, so preciocompra = 1234.5 arrives as
    ''' money 1234.5000.
    ''' </summary>
    Public Function NuevoCosteEmbarcacion(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal idembarcacion As Integer, ByVal preciocompra As Double, ByVal formaadquisicion As Integer, ByVal pagoleasing As Double, ByVal vida As Double, ByVal diaspersonal As Double, ByVal dietapersonal As Double, ByVal pluspersonal As Double, ByVal costeseguro As Double, ByVal otroseguro As Double, ByVal impuestoitb As Double, ByVal impuesto2 As Double, ByVal impuesto3 As Double, ByVal otroimpuesto As Double, ByVal carburante As Double, ByVal mantenimiento As Double, ByVal reparaciones As Double, ByVal estructural As Double, ByVal comercializacion As Double, ByVal otroestructural As Double, ByVal otrogasto As Double) As Integer
        ' The connection belongs to this call alone; ADO.NET connection pooling, on by default,
        ' may still reuse the physical connection behind it when the same connection string is
        ' used again.
        Dim Coneccion As New SqlConnection(CadenaConexion)
        Try
            ' A newly constructed SqlConnection starts Closed, so Open always runs here, and this
            ' is the first point where the server and login in CadenaConexion are actually
            ' checked.
            If Coneccion.State <> ConnectionState.Open Then Coneccion.Open()
        Catch ex As SqlException
            ' The server's message is shown before rethrowing, so the error reaches both the user
            ' and the caller; Throw with no argument keeps the original stack trace. Only
            ' SqlException is caught, and any other exception from Open passes straight up without
            ' a message box.
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim Comand As SqlCommand
        Comand = New SqlCommand
        Dim Return_ID As Integer = 0
        Dim parameter1 As SqlParameter
        Dim parameter2 As SqlParameter
        Dim parameter3 As SqlParameter
        Dim parameter4 As SqlParameter
        Dim parameter5 As SqlParameter
        Dim parameter6 As SqlParameter
        Dim parameter7 As SqlParameter
        Dim parameter8 As SqlParameter
        Dim parameter9 As SqlParameter
        Dim parameter10 As SqlParameter
        Dim parameter11 As SqlParameter
        Dim parameter12 As SqlParameter
        Dim parameter13 As SqlParameter
        Dim parameter14 As SqlParameter
        Dim parameter15 As SqlParameter
        Dim parameter16 As SqlParameter
        Dim parameter17 As SqlParameter
        Dim parameter18 As SqlParameter
        Dim parameter19 As SqlParameter
        Dim parameter20 As SqlParameter
        Dim parameter21 As SqlParameter
        ' With CommandType.StoredProcedure, CommandText is taken as a procedure name and SqlClient
        ' passes parameters by name. The order of the Add calls below and the numbering of the
        ' parameterN variables therefore need not match the procedure's own parameter order; only
        ' the names must match.
        Comand.Connection = Coneccion
        Comand.CommandText = "dbo.gestion_NuevoCosteEmbarcacion"
        Comand.CommandType = CommandType.StoredProcedure
        parameter7 = New SqlParameter("@idembarcacion", SqlDbType.Int)
        parameter7.Value = idembarcacion
        Comand.Parameters.Add(parameter7)
        ' SqlDbType.Money keeps four decimal places and has a fixed range of about plus or minus
        ' 922 trillion, so a Double outside that range cannot be sent and raises an exception
        ' instead of being stored.
        parameter10 = New SqlParameter("@preciocompra", SqlDbType.Money)
        parameter10.Value = preciocompra
        Comand.Parameters.Add(parameter10)
        parameter11 = New SqlParameter("@formaadquisicion", SqlDbType.Int)
        parameter11.Value = formaadquisicion
        Comand.Parameters.Add(parameter11)
        parameter12 = New SqlParameter("@pagoleasing", SqlDbType.Money)
        parameter12.Value = pagoleasing
        Comand.Parameters.Add(parameter12)
        ' vida and diaspersonal use SqlDbType.Float, the 8-byte SQL type that matches a .NET
        ' Double, so these two keep full Double precision: 0.1 is not cut to four decimals as it
        ' would be as money.
        parameter13 = New SqlParameter("@vida", SqlDbType.Float)
        parameter13.Value = vida
        Comand.Parameters.Add(parameter13)
        parameter14 = New SqlParameter("@diaspersonal", SqlDbType.Float)
        parameter14.Value = diaspersonal
        Comand.Parameters.Add(parameter14)
        parameter16 = New SqlParameter("@dietapersonal", SqlDbType.Money)
        parameter16.Value = dietapersonal
        Comand.Parameters.Add(parameter16)
        parameter18 = New SqlParameter("@costeseguro", SqlDbType.Money)
        parameter18.Value = costeseguro
        Comand.Parameters.Add(parameter18)
        parameter1 = New SqlParameter("@otroseguro", SqlDbType.Money)
        parameter1.Value = otroseguro
        Comand.Parameters.Add(parameter1)
        parameter2 = New SqlParameter("@impuestoitb", SqlDbType.Money)
        parameter2.Value = impuestoitb
        Comand.Parameters.Add(parameter2)
        parameter3 = New SqlParameter("@impuesto2", SqlDbType.Money)
        parameter3.Value = impuesto2
        Comand.Parameters.Add(parameter3)
        parameter4 = New SqlParameter("@impuesto3", SqlDbType.Money)
        parameter4.Value = impuesto3
        Comand.Parameters.Add(parameter4)
        parameter5 = New SqlParameter("@otroimpuesto", SqlDbType.Money)
        parameter5.Value = otroimpuesto
        Comand.Parameters.Add(parameter5)
        parameter6 = New SqlParameter("@carburante", SqlDbType.Money)
        parameter6.Value = carburante
        Comand.Parameters.Add(parameter6)
        parameter8 = New SqlParameter("@mantenimiento", SqlDbType.Money)
        parameter8.Value = mantenimiento
        Comand.Parameters.Add(parameter8)
        parameter9 = New SqlParameter("@reparaciones", SqlDbType.Money)
        parameter9.Value = reparaciones
        Comand.Parameters.Add(parameter9)
        parameter15 = New SqlParameter("@estructural", SqlDbType.Money)
        parameter15.Value = estructural
        Comand.Parameters.Add(parameter15)
        parameter17 = New SqlParameter("@comercializacion", SqlDbType.Money)
        parameter17.Value = comercializacion
        Comand.Parameters.Add(parameter17)
        parameter19 = New SqlParameter("@otroestructural", SqlDbType.Money)
        parameter19.Value = otroestructural
        Comand.Parameters.Add(parameter19)
        parameter20 = New SqlParameter("@otrogasto", SqlDbType.Money)
        parameter20.Value = otrogasto
        Comand.Parameters.Add(parameter20)
        ' The ReturnValue parameter carries no input; it receives the integer from the procedure's
        ' RETURN statement, and its Value is only filled in after ExecuteNonQuery completes.
        parameter21 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameter21.Direction = ParameterDirection.ReturnValue
        Comand.Parameters.Add(parameter21)
        Try
            ' The affected-row count from ExecuteNonQuery is discarded because the result comes
            ' from the return parameter. If the procedure raises an error, the reads below are
            ' skipped and the exception leaves through the Finally block.
            Comand.ExecuteNonQuery()
            Return_ID = 0
            ' CInt on DBNull.Value would raise InvalidCastException, so this test leaves Return_ID
            ' at 0 when no value came back, and the caller then receives 0.
            If Not IsDBNull(Comand.Parameters("@RETURN_VALUE").Value) Then
                Return_ID = CInt(Comand.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ' Runs whether execution succeeded or threw, disposing the command first and then
            ' closing the connection; the number already copied into Return_ID is unaffected.
            Comand.Dispose()
            Coneccion.Close()
        End Try
        ' Assigning to the function name sets the VB return value: a procedure that returns 57
        ' gives the caller 57, and a DBNull return gives 0.
        NuevoCosteEmbarcacion = Return_ID
    End Function
    ''' <summary>
    ''' Sends referencia, nombre and imagen as nvarchar, bloqueo as bit and every other value as int
    ''' to dbo.gestion_NuevoPantalan, and returns the procedure's RETURN value, or 0 when it is
    ''' DBNull.
    ''' </summary>
    Public Function NuevoPantalan(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal referencia As String, ByVal nombre As String, ByVal plazasLI As Integer, ByVal plazasLD As Integer, ByVal ordenplano As Integer, ByVal ordenLI As Integer, ByVal ordenLD As Integer, ByVal puntoinicioIx As Integer, ByVal puntoinicioIy As Integer, ByVal puntoinicioDx As Integer, ByVal puntoinicioDy As Integer, ByVal orientacion As Integer, ByVal plazas As Integer, ByVal imagen As String, ByVal disponibles As Integer, ByVal ocupados As Integer, ByVal reservados As Integer, ByVal ausentes As Integer, ByVal cerrados As Integer, ByVal bloqueo As Boolean, ByVal idestado As Integer, ByVal idpropietario As Integer, ByVal uso As Integer) As Integer
        Dim Coneccion As New SqlConnection(CadenaConexion)
        Try
            ' Uses the same open-and-report sequence as NuevoCosteEmbarcacion, so a failed Open
            ' stops the method before any command is built.
            If Coneccion.State <> ConnectionState.Open Then Coneccion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim Comand As SqlCommand
        Comand = New SqlCommand
        Dim Return_ID As Integer = 0
        Dim parameter1 As SqlParameter
        Dim parameter2 As SqlParameter
        Dim parameter3 As SqlParameter
        Dim parameter4 As SqlParameter
        Dim parameter5 As SqlParameter
        Dim parameter6 As SqlParameter
        Dim parameter7 As SqlParameter
        Dim parameter8 As SqlParameter
        Dim parameter9 As SqlParameter
        Dim parameter10 As SqlParameter
        Dim parameter11 As SqlParameter
        Dim parameter12 As SqlParameter
        Dim parameter13 As SqlParameter
        Dim parameter14 As SqlParameter
        Dim parameter15 As SqlParameter
        Dim parameter16 As SqlParameter
        Dim parameter17 As SqlParameter
        Dim parameter18 As SqlParameter
        Dim parameter19 As SqlParameter
        Dim parameter20 As SqlParameter
        Dim parameter21 As SqlParameter
        Dim parameter22 As SqlParameter
        Dim parameter23 As SqlParameter
        Dim parameter24 As SqlParameter
        Comand.Connection = Coneccion
        Comand.CommandText = "dbo.gestion_NuevoPantalan"
        Comand.CommandType = CommandType.StoredProcedure
        ' These NVarChar parameters have no explicit Size, so SqlClient takes each size from the
        ' length of the string when the command runs.
        parameter8 = New SqlParameter("@referencia", SqlDbType.NVarChar)
        parameter8.Value = referencia
        Comand.Parameters.Add(parameter8)
        parameter9 = New SqlParameter("@nombre", SqlDbType.NVarChar)
        parameter9.Value = nombre
        Comand.Parameters.Add(parameter9)
        parameter10 = New SqlParameter("@plazasLI", SqlDbType.Int)
        parameter10.Value = plazasLI
        Comand.Parameters.Add(parameter10)
        parameter11 = New SqlParameter("@plazasLD", SqlDbType.Int)
        parameter11.Value = plazasLD
        Comand.Parameters.Add(parameter11)
        parameter12 = New SqlParameter("@ordenplano", SqlDbType.Int)
        parameter12.Value = ordenplano
        Comand.Parameters.Add(parameter12)
        parameter14 = New SqlParameter("@ordenLI", SqlDbType.Int)
        parameter14.Value = ordenLI
        Comand.Parameters.Add(parameter14)
        parameter15 = New SqlParameter("@ordenLD", SqlDbType.Int)
        parameter15.Value = ordenLD
        Comand.Parameters.Add(parameter15)
        ' The four puntoinicio coordinates go as plain int values, unchanged: puntoinicioIx = 120
        ' arrives as 120.
        parameter1 = New SqlParameter("@puntoinicioIx", SqlDbType.Int)
        parameter1.Value = puntoinicioIx
        Comand.Parameters.Add(parameter1)
        parameter2 = New SqlParameter("@puntoinicioIy", SqlDbType.Int)
        parameter2.Value = puntoinicioIy
        Comand.Parameters.Add(parameter2)
        parameter3 = New SqlParameter("@puntoinicioDx", SqlDbType.Int)
        parameter3.Value = puntoinicioDx
        Comand.Parameters.Add(parameter3)
        parameter4 = New SqlParameter("@puntoinicioDy", SqlDbType.Int)
        parameter4.Value = puntoinicioDy
        Comand.Parameters.Add(parameter4)
        parameter5 = New SqlParameter("@orientacion", SqlDbType.Int)
        parameter5.Value = orientacion
        Comand.Parameters.Add(parameter5)
        parameter6 = New SqlParameter("@plazas", SqlDbType.Int)
        parameter6.Value = plazas
        Comand.Parameters.Add(parameter6)
        parameter7 = New SqlParameter("@imagen", SqlDbType.NVarChar)
        parameter7.Value = imagen
        Comand.Parameters.Add(parameter7)
        parameter13 = New SqlParameter("@disponibles", SqlDbType.Int)
        parameter13.Value = disponibles
        Comand.Parameters.Add(parameter13)
        parameter16 = New SqlParameter("@ocupados", SqlDbType.Int)
        parameter16.Value = ocupados
        Comand.Parameters.Add(parameter16)
        parameter17 = New SqlParameter("@reservados", SqlDbType.Int)
        parameter17.Value = reservados
        Comand.Parameters.Add(parameter17)
        parameter18 = New SqlParameter("@ausentes", SqlDbType.Int)
        parameter18.Value = ausentes
        Comand.Parameters.Add(parameter18)
        parameter19 = New SqlParameter("@cerrados", SqlDbType.Int)
        parameter19.Value = cerrados
        Comand.Parameters.Add(parameter19)
        ' A Boolean bound as SqlDbType.Bit is sent as 1 for True and 0 for False.
        parameter20 = New SqlParameter("@bloqueo", SqlDbType.Bit)
        parameter20.Value = bloqueo
        Comand.Parameters.Add(parameter20)
        parameter21 = New SqlParameter("@idestado", SqlDbType.Int)
        parameter21.Value = idestado
        Comand.Parameters.Add(parameter21)
        parameter22 = New SqlParameter("@idpropietario", SqlDbType.Int)
        parameter22.Value = idpropietario
        Comand.Parameters.Add(parameter22)
        parameter23 = New SqlParameter("@uso", SqlDbType.Int)
        parameter23.Value = uso
        Comand.Parameters.Add(parameter23)
        parameter24 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameter24.Direction = ParameterDirection.ReturnValue
        Comand.Parameters.Add(parameter24)
        Try
            Comand.ExecuteNonQuery()
            Return_ID = 0
            ' Uses the same DBNull test as NuevoCosteEmbarcacion, so a null return value gives 0
            ' rather than an exception.
            If Not IsDBNull(Comand.Parameters("@RETURN_VALUE").Value) Then
                Return_ID = CInt(Comand.Parameters("@RETURN_VALUE").Value)
            End If
        Finally
            ' Because Close sits in Finally, the connection goes back to the pool even when
            ' ExecuteNonQuery throws, and a failed insert does not leave it open.
            Coneccion.Close()
        End Try
        NuevoPantalan = Return_ID
    End Function
    ''' <summary>
    ''' Creates a record from one description string through dbo.gestion_NuevaTiposAmarres and
    ''' returns that procedure's RETURN value. The procedure name says Nueva where the function name
    ''' says Nuevo, so a text search for one name does not find the other.
    ''' </summary>
    Public Function NuevoTiposAmarres(ByVal CadenaConexion As String, ByVal descripcion As String) As Integer
        Dim Coneccion As New SqlConnection(CadenaConexion)
        Try
            If Coneccion.State <> ConnectionState.Open Then Coneccion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim Comand As SqlCommand
        Comand = New SqlCommand
        ' Return_ID starts at VB's default of 0, but it is only returned after the Try completes.
        ' On a failed execution the exception leaves the function first, so that 0 never reaches
        ' the caller.
        Dim Return_ID As Integer
        Dim parameter1 As SqlParameter
        Dim parameter3 As SqlParameter
        Comand.Connection = Coneccion
        Comand.CommandText = "dbo.gestion_NuevaTiposAmarres"
        Comand.CommandType = CommandType.StoredProcedure
        parameter1 = New SqlParameter("Descripcion", SqlDbType.NVarChar)
        parameter1.Value = descripcion
        Comand.Parameters.Add(parameter1)
        parameter3 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameter3.Direction = ParameterDirection.ReturnValue
        Comand.Parameters.Add(parameter3)
        Try
            ' Here the return value goes straight to CInt with no DBNull test, so a DBNull would
            ' raise InvalidCastException, which leaves the function after the Finally closes the
            ' connection.
            Comand.ExecuteNonQuery()
            Return_ID = CInt(Comand.Parameters("@RETURN_VALUE").Value) 'recogida via variable de salida
        Finally
            Coneccion.Close()
        End Try
        NuevoTiposAmarres = Return_ID
    End Function
    ''' <summary>
    ''' Both parameters after the connection string are Optional, so NuevoTipoProveedor(cadena) is a
    ''' valid call; Descripcion is then an empty String, which is a real value and not DBNull.
    ''' </summary>
    Public Function NuevoTipoProveedor(ByVal CadenaConexion As String, Optional ByVal Descripcion As String = "", Optional ByVal Visible As Boolean = True) As Integer
        Dim Coneccion As New SqlConnection(CadenaConexion)
        Try
            If Coneccion.State <> ConnectionState.Open Then Coneccion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim Comand As SqlCommand
        Comand = New SqlCommand
        Dim Return_ID As Integer
        Dim parameter1 As SqlParameter
        Dim parameter3 As SqlParameter
        Comand.Connection = Coneccion
        Comand.CommandText = "dbo.gestion_NuevoTipoProveedor"
        Comand.CommandType = CommandType.StoredProcedure
        ' Descripcion is bound as NVarChar with its size taken from the string, and the procedure
        ' receives it unchanged.
        parameter1 = New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        parameter1.Value = Descripcion
        Comand.Parameters.Add(parameter1)
        parameter3 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameter3.Direction = ParameterDirection.ReturnValue
        Comand.Parameters.Add(parameter3)
        Try
            Comand.ExecuteNonQuery()
            ' CInt turns the ReturnValue object into an Integer; a DBNull here would raise
            ' InvalidCastException instead of giving 0.
            Return_ID = CInt(Comand.Parameters("@RETURN_VALUE").Value) 'recogida via variable de salida
        Finally
            Coneccion.Close()
        End Try
        NuevoTipoProveedor = Return_ID
    End Function
    ''' <summary>
    ''' Has the same structure and optional defaults as NuevoTipoProveedor; only the stored
    ''' procedure name, dbo.gestion_NuevoTipoCliente, is different.
    ''' </summary>
    Public Function NuevoTipoCliente(ByVal CadenaConexion As String, Optional ByVal Descripcion As String = "", Optional ByVal Visible As Boolean = True) As Integer
        Dim Coneccion As New SqlConnection(CadenaConexion)
        Try
            If Coneccion.State <> ConnectionState.Open Then Coneccion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim Comand As SqlCommand
        Comand = New SqlCommand
        Dim Return_ID As Integer
        Dim parameter1 As SqlParameter
        Dim parameter3 As SqlParameter
        Comand.Connection = Coneccion
        Comand.CommandText = "dbo.gestion_NuevoTipoCliente"
        Comand.CommandType = CommandType.StoredProcedure
        parameter1 = New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        parameter1.Value = Descripcion
        Comand.Parameters.Add(parameter1)
        parameter3 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameter3.Direction = ParameterDirection.ReturnValue
        Comand.Parameters.Add(parameter3)
        Try
            Comand.ExecuteNonQuery()
            ' The function returns whatever integer the procedure passed to RETURN, read only
            ' after ExecuteNonQuery has finished.
            Return_ID = CInt(Comand.Parameters("@RETURN_VALUE").Value) 'recogida via variable de salida
        Finally
            Coneccion.Close()
        End Try
        NuevoTipoCliente = Return_ID
    End Function
    ''' <summary>
    ''' Sends Descripcion, Imagen and observaciones as nvarchar, importe as money and Creditos as
    ''' float to dbo.gestion_NuevaPractica. For example, importe = 25.5 arrives as 25.5000 and
    ''' Creditos = 1.5 as float 1.5; the function returns the procedure's RETURN value.
    ''' </summary>
    Public Function NuevaPractica(ByVal CadenaConexion As String, ByVal Descripcion As String, ByVal importe As Double, ByVal Creditos As Double, ByVal Imagen As String, ByVal observaciones As String) As Integer
        Dim Coneccion As New SqlConnection(CadenaConexion)
        Try
            If Coneccion.State <> ConnectionState.Open Then Coneccion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim Comand As SqlCommand
        Comand = New SqlCommand
        Dim Return_ID As Integer
        Dim parameter1 As SqlParameter
        Dim parameter2 As SqlParameter
        Dim parameter3 As SqlParameter
        Dim parameter4 As SqlParameter
        Dim parameter5 As SqlParameter
        Dim parameter6 As SqlParameter
        Comand.Connection = Coneccion
        Comand.CommandText = "dbo.gestion_NuevaPractica"
        Comand.CommandType = CommandType.StoredProcedure
        parameter1 = New SqlParameter("@descripcion", SqlDbType.NVarChar)
        parameter1.Value = Descripcion
        Comand.Parameters.Add(parameter1)
        ' The Double importe is converted to SQL money on the client, which keeps four decimal
        ' places.
        parameter2 = New SqlParameter("@importe", SqlDbType.Money)
        parameter2.Value = importe
        Comand.Parameters.Add(parameter2)
        parameter3 = New SqlParameter("@creditos", SqlDbType.Float)
        parameter3.Value = Creditos
        Comand.Parameters.Add(parameter3)
        parameter4 = New SqlParameter("@imagen", SqlDbType.NVarChar)
        parameter4.Value = Imagen
        Comand.Parameters.Add(parameter4)
        parameter5 = New SqlParameter("@observaciones", SqlDbType.NVarChar)
        parameter5.Value = observaciones
        Comand.Parameters.Add(parameter5)
        parameter6 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameter6.Direction = ParameterDirection.ReturnValue
        Comand.Parameters.Add(parameter6)
        Try
            Comand.ExecuteNonQuery()
            ' A procedure error or a DBNull return raises an exception here, and the Finally block
            ' still closes the connection before it propagates.
            Return_ID = CInt(Comand.Parameters("@RETURN_VALUE").Value) 'recogida via variable de salida
        Finally
            Coneccion.Close()
        End Try
        NuevaPractica = Return_ID
    End Function
    ''' <summary>
    ''' Sends the listed fields to dbo.gestion_NuevaTasa. fecha is bound as SQL datetime, whose
    ''' range is narrower than .NET DateTime, so DateTime.MinValue, the value of an unset DateTime,
    ''' cannot be sent and makes the call fail.
    ''' </summary>
    Public Function NuevaTasa(ByVal CadenaConexion As String, ByVal Descripcion As String, ByVal importe As Double, ByVal idtitulo As Integer, ByVal ejercicio As Integer, ByVal imagen As String, ByVal fecha As DateTime, ByVal observaciones As String, ByVal lugar As String, ByVal idestado As Integer) As Integer
        Dim Coneccion As New SqlConnection(CadenaConexion)
        Try
            If Coneccion.State <> ConnectionState.Open Then Coneccion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim Comand As SqlCommand
        Comand = New SqlCommand
        Dim Return_ID As Integer
        Dim parameter1 As SqlParameter
        Dim parameter2 As SqlParameter
        Dim parameter3 As SqlParameter
        Dim parameter4 As SqlParameter
        Dim parameter5 As SqlParameter
        Dim parameter6 As SqlParameter
        Dim parameter7 As SqlParameter
        Dim parameter8 As SqlParameter
        Dim parameter9 As SqlParameter
        Dim parameter10 As SqlParameter
        Comand.Connection = Coneccion
        Comand.CommandText = "dbo.gestion_NuevaTasa"
        Comand.CommandType = CommandType.StoredProcedure
        parameter1 = New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        parameter1.Value = Descripcion
        Comand.Parameters.Add(parameter1)
        parameter2 = New SqlParameter("@importe", SqlDbType.Money)
        parameter2.Value = importe
        Comand.Parameters.Add(parameter2)
        parameter3 = New SqlParameter("@idtitulo", SqlDbType.Int)
        parameter3.Value = idtitulo
        Comand.Parameters.Add(parameter3)
        parameter4 = New SqlParameter("@ejercicio", SqlDbType.Int)
        parameter4.Value = ejercicio
        Comand.Parameters.Add(parameter4)
        parameter5 = New SqlParameter("@imagen", SqlDbType.NVarChar)
        parameter5.Value = imagen
        Comand.Parameters.Add(parameter5)
        ' SQL datetime stores time in steps of about 3.33 milliseconds, so a fecha ending in .001
        ' seconds is stored as .000 and one ending in .005 as .007.
        parameter6 = New SqlParameter("@fecha", SqlDbType.DateTime)
        parameter6.Value = fecha
        Comand.Parameters.Add(parameter6)
        parameter7 = New SqlParameter("@observaciones", SqlDbType.NVarChar)
        parameter7.Value = observaciones
        Comand.Parameters.Add(parameter7)
        parameter8 = New SqlParameter("@lugar", SqlDbType.NVarChar)
        parameter8.Value = lugar
        Comand.Parameters.Add(parameter8)
        parameter9 = New SqlParameter("@idestado", SqlDbType.Int)
        parameter9.Value = idestado
        Comand.Parameters.Add(parameter9)
        parameter10 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameter10.Direction = ParameterDirection.ReturnValue
        Comand.Parameters.Add(parameter10)
        Try
            Comand.ExecuteNonQuery()
            ' The result is the procedure's RETURN value, copied out before the connection is
            ' closed.
            Return_ID = CInt(Comand.Parameters("@RETURN_VALUE").Value) 'recogida via variable de salida
        Finally
            Coneccion.Close()
        End Try
        NuevaTasa = Return_ID
    End Function
    ''' <summary>
    ''' Sends idtitulo, nconvocatoria, lugar, ciudad, three DateTime values, ejercicio, plazas,
    ''' idestado, observaciones and seven money amounts (tasa1 to tasa5, gestion and certificado) to
    ''' dbo.gestion_NuevaConvocatoria, and returns its RETURN value.
    ''' </summary>
    Public Function NuevaConvocatoria(ByVal CadenaConexion As String, ByVal idtitulo As Integer, ByVal nconvocatoria As Integer, ByVal lugar As String, ByVal ciudad As String, ByVal fecha As DateTime, ByVal fecinicioma As DateTime, ByVal fecfinma As DateTime, ByVal ejercicio As Integer, ByVal plazas As Integer, ByVal idestado As Integer, ByVal observaciones As String, ByVal tasa1 As Double, ByVal tasa2 As Double, ByVal tasa3 As Double, ByVal tasa4 As Double, ByVal tasa5 As Double, ByVal gestion As Double, ByVal certificado As Double) As Integer
        Dim Coneccion As New SqlConnection(CadenaConexion)
        Try
            If Coneccion.State <> ConnectionState.Open Then Coneccion.Open()
        Catch ex As SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try
        Dim Comand As SqlCommand
        Comand = New SqlCommand
        Dim Return_ID As Integer
        Dim parameter1 As SqlParameter
        Dim parameter2 As SqlParameter
        Dim parameter3 As SqlParameter
        Dim parameter4 As SqlParameter
        Dim parameter5 As SqlParameter
        Dim parameter6 As SqlParameter
        Dim parameter7 As SqlParameter
        Dim parameter8 As SqlParameter
        Dim parameter9 As SqlParameter
        Dim parameter10 As SqlParameter
        Dim parameter11 As SqlParameter
        Dim parameter12 As SqlParameter
        Dim parameter13 As SqlParameter
        Dim parameter14 As SqlParameter
        Dim parameter15 As SqlParameter
        Dim parameter16 As SqlParameter
        Dim parameter17 As SqlParameter
        Dim parameter18 As SqlParameter
        Dim parameter19 As SqlParameter
        Dim parameter20 As SqlParameter

        ' Parameters are added in an order unrelated to their variable numbers, for example
        ' parameter8 (@nconvocatoria) before parameter2 (@idestado). Binding is by name, so this
        ' order has no effect on the call.
        Comand.Connection = Coneccion
        Comand.CommandText = "dbo.gestion_NuevaConvocatoria"
        Comand.CommandType = CommandType.StoredProcedure
        parameter1 = New SqlParameter("@idtitulo", SqlDbType.Int)
        parameter1.Value = idtitulo
        Comand.Parameters.Add(parameter1)
        parameter8 = New SqlParameter("@nconvocatoria", SqlDbType.Int)
        parameter8.Value = nconvocatoria
        Comand.Parameters.Add(parameter8)
        parameter10 = New SqlParameter("@lugar", SqlDbType.NVarChar)
        parameter10.Value = lugar
        Comand.Parameters.Add(parameter10)
        parameter11 = New SqlParameter("@ciudad", SqlDbType.NVarChar)
        parameter11.Value = ciudad
        Comand.Parameters.Add(parameter11)
        parameter12 = New SqlParameter("@fecha", SqlDbType.DateTime)
        parameter12.Value = fecha
        Comand.Parameters.Add(parameter12)
        ' fecinicioma and fecfinma are passed on their own, and this method does not check that
        ' one comes before the other. Both have the same SQL datetime range limit as fecha.
        parameter13 = New SqlParameter("@fecinicioma", SqlDbType.DateTime)
        parameter13.Value = fecinicioma
        Comand.Parameters.Add(parameter13)
        parameter14 = New SqlParameter("@fecfinma", SqlDbType.DateTime)
        parameter14.Value = fecfinma
        Comand.Parameters.Add(parameter14)
        parameter15 = New SqlParameter("@ejercicio", SqlDbType.Int)
        parameter15.Value = ejercicio
        Comand.Parameters.Add(parameter15)
        parameter16 = New SqlParameter("@plazas", SqlDbType.Int)
        parameter16.Value = plazas
        Comand.Parameters.Add(parameter16)
        parameter2 = New SqlParameter("@idestado", SqlDbType.Int)
        parameter2.Value = idestado
        Comand.Parameters.Add(parameter2)
        parameter3 = New SqlParameter("@observaciones", SqlDbType.NVarChar)
        parameter3.Value = observaciones
        Comand.Parameters.Add(parameter3)
        ' Each fee amount is sent as money, so tasa1 = 12.5 arrives as 12.5000 and tasa2 = 0
        ' arrives as 0.0000.
        parameter4 = New SqlParameter("@tasa1", SqlDbType.Money)
        parameter4.Value = tasa1
        Comand.Parameters.Add(parameter4)
        parameter5 = New SqlParameter("@tasa2", SqlDbType.Money)
        parameter5.Value = tasa2
        Comand.Parameters.Add(parameter5)
        parameter6 = New SqlParameter("@tasa3", SqlDbType.Money)
        parameter6.Value = tasa3
        Comand.Parameters.Add(parameter6)
        parameter7 = New SqlParameter("@tasa4", SqlDbType.Money)
        parameter7.Value = tasa4
        Comand.Parameters.Add(parameter7)
        parameter9 = New SqlParameter("@tasa5", SqlDbType.Money)
        parameter9.Value = tasa5
        Comand.Parameters.Add(parameter9)
        parameter17 = New SqlParameter("@gestion", SqlDbType.Money)
        parameter17.Value = gestion
        Comand.Parameters.Add(parameter17)
        parameter18 = New SqlParameter("@certificado", SqlDbType.Money)
        parameter18.Value = certificado
        Comand.Parameters.Add(parameter18)
        ' As in the other functions, this ReturnValue parameter is read by name after execution;
        ' its position in the collection does not matter.
        parameter20 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parameter20.Direction = ParameterDirection.ReturnValue
        Comand.Parameters.Add(parameter20)
        Try
            Comand.ExecuteNonQuery()
            ' A DBNull here would make CInt throw, and the exception leaves after the Finally
            ' block closes the connection.
            Return_ID = CInt(Comand.Parameters("@RETURN_VALUE").Value) 'recogida via variable de salida
        Finally
            Coneccion.Close()
        End Try
        ' Returns the procedure's RETURN integer; a failed call never reaches this line, because
        ' its exception has already left the function.
        NuevaConvocatoria = Return_ID
    End Function
End Class
End Namespace
