' Looks up single values in a SQL Server database through stored procedures: one integer return
' code for a given procedure name, and a piece of text for each of many codes. Each public
' function takes a connection string and a key, opens its own SqlConnection, runs one stored
' procedure and reads back one return or output parameter, closing the connection in a Finally
' block. No field or other state is shared between calls, so the functions can be called in any
' order. SQL errors raised while opening are shown in a message box and then rethrown to the
' caller. Text lookups turn a database NULL into an empty string, and two of them skip the
' database entirely for codes of zero or less.
Imports System.Data.SqlClient
Imports System.Data
Imports System.Windows.Forms
Namespace Datos
Partial Public Class Existe

    Public Sub New()

        MyBase.new()

    End Sub

    ''' <summary>
    ''' Returns the integer that dbo.Existe hands back through its RETURN statement for the
    ''' procedure name in Nombre; Cadena is the connection string. What the number means is set by
    ''' the procedure, and a procedure that ends without an explicit RETURN gives 0.
    ''' </summary>
    Public Function ExisteProcedimiento(ByVal Cadena As String, ByVal Nombre As String) As Integer

        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter
        Dim Resultado As Integer

        ' Cadena is used as the connection string. A malformed string throws from this
        ' constructor, which is outside the Try, so that error reaches the caller without a
        ' message box.
        Conexion = New SqlConnection(Cadena)

        Try
            ' A connection created on the line above starts Closed, so this branch opens it on
            ' every call.
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            ' The message box shows the SQL error to the user. The bare Throw then passes the same
            ' SqlException on with its stack trace, so callers must still handle it. Only
            ' SqlException is caught here; other exceptions from Open reach the caller without a
            ' message.
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        ' With CommandType.StoredProcedure the input parameter binds by name, so
        ' @nombreprocedimiento must match the name declared in dbo.Existe.
        Ejecuta.CommandText = "dbo.Existe"
        Ejecuta.CommandType = CommandType.StoredProcedure

        ' No Size is given, so SqlClient takes the length from Nombre itself; a 20-character name
        ' is sent as a 20-character varchar.
        Parametro1 = New SqlParameter("@nombreprocedimiento", SqlDbType.VarChar)
        Parametro1.Value = Nombre
        Ejecuta.Parameters.Add(Parametro1)

        ' A ReturnValue parameter receives the integer from the procedure's RETURN rather than a
        ' result set, which is why ExecuteNonQuery below is enough.
        Parametro2 = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        Parametro2.Direction = ParameterDirection.ReturnValue
        Ejecuta.Parameters.Add(Parametro2)

        Try
            ' Any rows the procedure might select are ignored; only the return value is used.
            Ejecuta.ExecuteNonQuery()

            ' The return value is read inside the Try, before Finally closes the connection, and
            ' the Object it holds is converted late-bound to Integer.
            Resultado = Ejecuta.Parameters("@RETURN_VALUE").Value
        Finally
            ' Finally closes the connection whether ExecuteNonQuery succeeds or throws, and any
            ' exception from the procedure still propagates after the close.
            Conexion.Close()
        End Try

        ' The result is returned as the full Integer, with no narrowing.
        Return Resultado

    End Function
    Function NombreFiscalEmpresa(ByVal Cadena As String, ByVal CodigoEmpresa As Integer) As String

        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter

        Conexion = New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        Ejecuta.CommandText = "dbo.ges_LeeNombreEmpresa"
        Ejecuta.CommandType = CommandType.StoredProcedure

        Parametro1 = New SqlParameter("@Empre", SqlDbType.Int)
        Parametro1.Value = CodigoEmpresa
        Ejecuta.Parameters.Add(Parametro1)

        Parametro2 = New SqlParameter("@NombreF", SqlDbType.NVarChar)
        ' No explicit Size is set, so SqlClient infers the parameter size from these 200 spaces.
        ' The procedure can therefore write back at most 200 characters, and a longer name would
        ' arrive cut to 200. Because the direction is InputOutput, a procedure that leaves
        ' @NombreF untouched returns the 200 spaces to the caller.
        Parametro2.Value = Space(200)
        Parametro2.Direction = ParameterDirection.InputOutput
        Ejecuta.Parameters.Add(Parametro2)

        Try
            ' Output parameters are filled once the command completes, so their values stay
            ' readable below even though the connection is closed in Finally.
            Ejecuta.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        ' A NULL from the procedure arrives as DBNull.Value, which cannot be converted to a
        ' String, so it is mapped to "" here. Any other value is returned as it is, including
        ' trailing spaces, since nothing trims it.
        If IsDBNull(Ejecuta.Parameters("@NombreF").Value) Then
            Return ""
        Else
            Return Ejecuta.Parameters("@NombreF").Value
        End If

    End Function
    Function NombreCentro(ByVal Cadena As String, ByVal Codigo As Integer) As String

        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter

        Conexion = New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        Ejecuta.CommandText = "dbo.gestion_LeeNombreCentro"
        Ejecuta.CommandType = CommandType.StoredProcedure

        Parametro1 = New SqlParameter("@Codigo", SqlDbType.Int)
        Parametro1.Value = Codigo
        Ejecuta.Parameters.Add(Parametro1)

        Parametro2 = New SqlParameter("@Nombre", SqlDbType.NVarChar)
        ' Here the padding is 250 spaces, so the returned text is capped at 250 characters.
        Parametro2.Value = Space(250)
        Parametro2.Direction = ParameterDirection.InputOutput
        Ejecuta.Parameters.Add(Parametro2)

        Try
            Ejecuta.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        If IsDBNull(Ejecuta.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return Ejecuta.Parameters("@Nombre").Value
        End If

    End Function
    ''' <summary>
    ''' Looks up the text for Codigo through gestion_LeeNombreTipoDocumento. The 250-space padding
    ''' below caps its length at 250 characters.
    ''' </summary>
    Function NombreTipoDocumento(ByVal Cadena As String, ByVal Codigo As Integer) As String

        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter

        Conexion = New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        Ejecuta.CommandText = "dbo.gestion_LeeNombreTipoDocumento"
        Ejecuta.CommandType = CommandType.StoredProcedure

        Parametro1 = New SqlParameter("@Codigo", SqlDbType.Int)
        Parametro1.Value = Codigo
        Ejecuta.Parameters.Add(Parametro1)

        Parametro2 = New SqlParameter("@Nombre", SqlDbType.NVarChar)
        Parametro2.Value = Space(250)
        Parametro2.Direction = ParameterDirection.InputOutput
        Ejecuta.Parameters.Add(Parametro2)

        Try
            Ejecuta.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        If IsDBNull(Ejecuta.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return Ejecuta.Parameters("@Nombre").Value
        End If

    End Function
    Function NombreAgenciaTransporte(ByVal Cadena As String, ByVal Codigo As Integer) As String

        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter

        Conexion = New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        Ejecuta.CommandText = "dbo.gestion_LeeNombreAgenciat"
        Ejecuta.CommandType = CommandType.StoredProcedure

        Parametro1 = New SqlParameter("@Codigo", SqlDbType.Int)
        Parametro1.Value = Codigo
        Ejecuta.Parameters.Add(Parametro1)

        Parametro2 = New SqlParameter("@Nombre", SqlDbType.NVarChar)
        Parametro2.Value = Space(255)
        Parametro2.Direction = ParameterDirection.InputOutput
        Ejecuta.Parameters.Add(Parametro2)

        Try
            Ejecuta.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        If IsDBNull(Ejecuta.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return Ejecuta.Parameters("@Nombre").Value
        End If

    End Function
    Function NombreCliente(ByVal Cadena As String, ByVal Codigo As Integer) As String

        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter

        Conexion = New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        Ejecuta.CommandText = "dbo.gestion_LeeCliente"
        Ejecuta.CommandType = CommandType.StoredProcedure

        Parametro1 = New SqlParameter("@Codigo", SqlDbType.Int)
        Parametro1.Value = Codigo
        Ejecuta.Parameters.Add(Parametro1)

        Parametro2 = New SqlParameter("@Nombre", SqlDbType.NVarChar)
        Parametro2.Value = Space(250)
        Parametro2.Direction = ParameterDirection.InputOutput
        Ejecuta.Parameters.Add(Parametro2)

        Try
            Ejecuta.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        If IsDBNull(Ejecuta.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return Ejecuta.Parameters("@Nombre").Value
        End If

    End Function
    Function NombreFpago(ByVal Cadena As String, ByVal Codigo As Integer) As String

        ' Codes of zero or below skip the database entirely. NombreFpago(Cadena, 0) returns "" at
        ' once, without opening a connection or calling the procedure, so no SqlException or
        ' message box can come from such a call.
        If Codigo <= 0 Then
            Return ""
        End If

        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter

        Conexion = New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        Ejecuta.CommandText = "dbo.gestion_LeeFPago"
        Ejecuta.CommandType = CommandType.StoredProcedure

        Parametro1 = New SqlParameter("@Codigo", SqlDbType.Int)
        Parametro1.Value = Codigo
        Ejecuta.Parameters.Add(Parametro1)

        Parametro2 = New SqlParameter("@Nombre", SqlDbType.NVarChar)
        Parametro2.Value = Space(255)
        Parametro2.Direction = ParameterDirection.InputOutput
        Ejecuta.Parameters.Add(Parametro2)

        Try
            Ejecuta.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        If IsDBNull(Ejecuta.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return Ejecuta.Parameters("@Nombre").Value
        End If

    End Function
    ''' <summary>
    ''' Returns the text that gestion_LeeAlmacen writes for Codigo, padded to 255 characters.
    ''' </summary>
    Function NombreAlmacen(ByVal Cadena As String, ByVal Codigo As Integer) As String

        ' As in NombreFpago, a code of zero or less, for example -1, returns "" with no round trip
        ' to the server.
        If Codigo <= 0 Then
            Return ""
        End If
        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter

        Conexion = New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        Ejecuta.CommandText = "dbo.gestion_LeeAlmacen"
        Ejecuta.CommandType = CommandType.StoredProcedure

        Parametro1 = New SqlParameter("@Codigo", SqlDbType.Int)
        Parametro1.Value = Codigo
        Ejecuta.Parameters.Add(Parametro1)

        Parametro2 = New SqlParameter("@Nombre", SqlDbType.NVarChar)
        Parametro2.Value = Space(255)
        Parametro2.Direction = ParameterDirection.InputOutput
        Ejecuta.Parameters.Add(Parametro2)

        Try
            Ejecuta.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        If IsDBNull(Ejecuta.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return Ejecuta.Parameters("@Nombre").Value
        End If

    End Function
    Function NombreArticulo(ByVal Cadena As String, ByVal Codigo As String) As String

        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter

        Conexion = New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        Ejecuta.CommandText = "dbo.gestion_LeeArticulo"
        Ejecuta.CommandType = CommandType.StoredProcedure

        ' With no Size set, the size of @Codigo follows the length of the code passed in, so an
        ' 8-character article code is sent as an nvarchar of length 8.
        Parametro1 = New SqlParameter("@Codigo", SqlDbType.NVarChar)
        Parametro1.Value = Codigo
        Ejecuta.Parameters.Add(Parametro1)

        Parametro2 = New SqlParameter("@Descripcion", SqlDbType.NVarChar)
        Parametro2.Value = Space(255)
        Parametro2.Direction = ParameterDirection.InputOutput
        Ejecuta.Parameters.Add(Parametro2)

        Try
            Ejecuta.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        ' The name read here must match the one added above. Reading "@Nombre" would throw,
        ' because this command has no parameter by that name.
        If IsDBNull(Ejecuta.Parameters("@Descripcion").Value) Then
            Return ""
        Else
            Return Ejecuta.Parameters("@Descripcion").Value
        End If

    End Function
    ''' <summary>
    ''' Reads the text for Codigo from gestion_LeeNombreIncidencia, with the 255-character cap and
    ''' NULL mapped to "".
    ''' </summary>
    Function NombreIncidencia(ByVal Cadena As String, ByVal Codigo As Integer) As String

        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter

        Conexion = New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        Ejecuta.CommandText = "dbo.gestion_LeeNombreIncidencia"
        Ejecuta.CommandType = CommandType.StoredProcedure

        Parametro1 = New SqlParameter("@Codigo", SqlDbType.Int)
        Parametro1.Value = Codigo
        Ejecuta.Parameters.Add(Parametro1)

        Parametro2 = New SqlParameter("@Nombre", SqlDbType.NVarChar)
        Parametro2.Value = Space(255)
        Parametro2.Direction = ParameterDirection.InputOutput
        Ejecuta.Parameters.Add(Parametro2)

        Try
            Ejecuta.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        If IsDBNull(Ejecuta.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return Ejecuta.Parameters("@Nombre").Value
        End If

    End Function
    Function NombreDepartamento(ByVal Cadena As String, ByVal Codigo As Integer) As String

        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter

        Conexion = New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        Ejecuta.CommandText = "dbo.gestion_LeeDepartamento"
        Ejecuta.CommandType = CommandType.StoredProcedure

        Parametro1 = New SqlParameter("@Departamento", SqlDbType.Int)
        Parametro1.Value = Codigo
        Ejecuta.Parameters.Add(Parametro1)

        ' The 250 spaces cap the returned varchar text at 250 characters.
        Parametro2 = New SqlParameter("@Nombre", SqlDbType.VarChar)
        Parametro2.Value = Space(250)
        Parametro2.Direction = ParameterDirection.InputOutput
        Ejecuta.Parameters.Add(Parametro2)

        Try
            Ejecuta.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        If IsDBNull(Ejecuta.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return Ejecuta.Parameters("@Nombre").Value
        End If

    End Function
    Function NombreMarca(ByVal Cadena As String, ByVal Codigo As Integer) As String

        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter

        Conexion = New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        Ejecuta.CommandText = "dbo.gestion_LeeMarca"
        Ejecuta.CommandType = CommandType.StoredProcedure

        Parametro1 = New SqlParameter("@Marca", SqlDbType.Int)
        Parametro1.Value = Codigo
        Ejecuta.Parameters.Add(Parametro1)

        Parametro2 = New SqlParameter("@Nombre", SqlDbType.VarChar)
        Parametro2.Value = Space(250)
        Parametro2.Direction = ParameterDirection.InputOutput
        Ejecuta.Parameters.Add(Parametro2)

        Try
            Ejecuta.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        If IsDBNull(Ejecuta.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return Ejecuta.Parameters("@Nombre").Value
        End If

    End Function
    Function NombreModelo(ByVal Cadena As String, ByVal Codigo As Integer) As String

        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter

        Conexion = New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        Ejecuta.CommandText = "dbo.gestion_LeeModelo"
        Ejecuta.CommandType = CommandType.StoredProcedure

        Parametro1 = New SqlParameter("@Modelo", SqlDbType.Int)
        Parametro1.Value = Codigo
        Ejecuta.Parameters.Add(Parametro1)

        Parametro2 = New SqlParameter("@Nombre", SqlDbType.VarChar)
        Parametro2.Value = Space(250)
        Parametro2.Direction = ParameterDirection.InputOutput
        Ejecuta.Parameters.Add(Parametro2)

        Try
            Ejecuta.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        If IsDBNull(Ejecuta.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return Ejecuta.Parameters("@Nombre").Value
        End If

    End Function
    Function NombreSeccion(ByVal Cadena As String, ByVal Codigo As Integer) As String

        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter

        Conexion = New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        Ejecuta.CommandText = "dbo.gestion_LeeSeccion"
        Ejecuta.CommandType = CommandType.StoredProcedure

        Parametro1 = New SqlParameter("@Seccion", SqlDbType.Int)
        Parametro1.Value = Codigo
        Ejecuta.Parameters.Add(Parametro1)

        Parametro2 = New SqlParameter("@Nombre", SqlDbType.VarChar)
        Parametro2.Value = Space(250)
        Parametro2.Direction = ParameterDirection.InputOutput
        Ejecuta.Parameters.Add(Parametro2)

        Try
            Ejecuta.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        If IsDBNull(Ejecuta.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return Ejecuta.Parameters("@Nombre").Value
        End If

    End Function
    Function NombreColor(ByVal Cadena As String, ByVal Codigo As Integer) As String

        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter

        Conexion = New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        Ejecuta.CommandText = "dbo.gestion_LeeColor"
        Ejecuta.CommandType = CommandType.StoredProcedure

        Parametro1 = New SqlParameter("@Codigo", SqlDbType.Int)
        Parametro1.Value = Codigo
        Ejecuta.Parameters.Add(Parametro1)

        Parametro2 = New SqlParameter("@Nombre", SqlDbType.VarChar)
        Parametro2.Value = Space(250)
        Parametro2.Direction = ParameterDirection.InputOutput
        Ejecuta.Parameters.Add(Parametro2)

        Try
            Ejecuta.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        If IsDBNull(Ejecuta.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return Ejecuta.Parameters("@Nombre").Value
        End If

    End Function
    Function NombreAcabado(ByVal Cadena As String, ByVal Codigo As Integer) As String

        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter

        Conexion = New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        Ejecuta.CommandText = "dbo.gestion_LeeAcabado"
        Ejecuta.CommandType = CommandType.StoredProcedure

        Parametro1 = New SqlParameter("@Codigo", SqlDbType.Int)
        Parametro1.Value = Codigo
        Ejecuta.Parameters.Add(Parametro1)

        Parametro2 = New SqlParameter("@Nombre", SqlDbType.VarChar)
        Parametro2.Value = Space(250)
        Parametro2.Direction = ParameterDirection.InputOutput
        Ejecuta.Parameters.Add(Parametro2)

        Try
            Ejecuta.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        If IsDBNull(Ejecuta.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return Ejecuta.Parameters("@Nombre").Value
        End If

    End Function
    Function NombrePlaca(ByVal Cadena As String, ByVal Codigo As Integer) As String

        Dim Conexion As SqlConnection
        Dim Ejecuta As SqlCommand
        Dim Parametro1, Parametro2 As SqlParameter

        Conexion = New SqlConnection(Cadena)

        Try
            If Conexion.State <> ConnectionState.Open Then
                Conexion.Open()
            End If

        Catch Err As SqlException
            MessageBox.Show(Err.Message)
            Throw
        End Try

        Ejecuta = New SqlCommand()
        Ejecuta.Connection = Conexion
        Ejecuta.CommandText = "dbo.gestion_LeePlaca"
        Ejecuta.CommandType = CommandType.StoredProcedure

        Parametro1 = New SqlParameter("@Placa", SqlDbType.Int)
        Parametro1.Value = Codigo
        Ejecuta.Parameters.Add(Parametro1)

        Parametro2 = New SqlParameter("@Nombre", SqlDbType.VarChar)
        Parametro2.Value = Space(250)
        Parametro2.Direction = ParameterDirection.InputOutput
        Ejecuta.Parameters.Add(Parametro2)

        Try
            Ejecuta.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        If IsDBNull(Ejecuta.Parameters("@Nombre").Value) Then
            Return ""
        Else
            Return Ejecuta.Parameters("@Nombre").Value
        End If

    End Function


End Class
End Namespace
