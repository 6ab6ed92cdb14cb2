' Looks up names and codes in a SQL Server database through stored procedures, and can check for a
' database and create it. Each lookup opens its own connection from the given connection string
' and adds an integer or string code parameter. It reads the answer from an output parameter or
' from the procedure's return value, then closes the connection in a Finally block. A failed open
' shows the SQL error in a message box and passes the exception on. ExisteBD connects to master
' and scans sys.databases; with Accion 1 it hands its still-open connection to CreaBD, which
' creates the database when the name is missing.
Imports System.Data.SqlClient
Imports Zalrera.Logica
Namespace Datos
Partial Public Class Existe
   Function NombreZona(ByVal Cadena As String, ByVal Codigo As Integer) As String
      Dim Conex As New SqlClient.SqlConnection(Cadena)
      Try
         ' The connection was just created, so Open always runs. A failed open shows the
         ' message and is then passed on to the caller.
         If Conex.State <> ConnectionState.Open Then
            Conex.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
         Throw
      End Try

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = Conex
      cmd.CommandText = "dbo.gestion_LeeNombreZona"
      cmd.CommandType = CommandType.StoredProcedure

      Dim PCodigo As New SqlParameter("@codigo", SqlDbType.Int)
      PCodigo.Value = Codigo
      cmd.Parameters.Add(PCodigo)

      Dim PNombre As New SqlParameter("@Nombre", SqlDbType.VarChar)
      ' No Size is set, so SqlClient infers the parameter size from this 255-space value, which
      ' gives the output room for up to 255 characters.
      PNombre.Value = Space(255)
      PNombre.Direction = ParameterDirection.InputOutput
      cmd.Parameters.Add(PNombre)

      Try
         cmd.ExecuteNonQuery()
         ' A DBNull output becomes an empty string, so callers receive a String in every case that
         ' returns.
         If IsDBNull(cmd.Parameters("@Nombre").Value) Then
            Return ""
         Else
            ' The Value is an Object and is converted to String on return; the Finally below
            ' closes the connection after this value is read.
            Return cmd.Parameters("@Nombre").Value
         End If
      Finally
         ' Runs on both the normal return and an exception from ExecuteNonQuery, so the connection
         ' is never left open by this method once the open succeeded.
         Conex.Close()
      End Try

   End Function

   Function NombreRuta(ByVal Cadena As String, ByVal Codigo As Integer) As String
      Dim Conex As New SqlClient.SqlConnection(Cadena)
      Try
         If Conex.State <> ConnectionState.Open Then
            Conex.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
         Throw
      End Try

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = Conex
      cmd.CommandText = "dbo.gestion_LeeNombreRuta"
      cmd.CommandType = CommandType.StoredProcedure

      Dim PCodigo As New SqlParameter("@codigo", SqlDbType.Int)
      PCodigo.Value = Codigo
      cmd.Parameters.Add(PCodigo)

      Dim PNombre As New SqlParameter("@Nombre", SqlDbType.VarChar)
      PNombre.Value = Space(255)
      PNombre.Direction = ParameterDirection.InputOutput
      cmd.Parameters.Add(PNombre)

      Try
         cmd.ExecuteNonQuery()
         If IsDBNull(cmd.Parameters("@Nombre").Value) Then
            Return ""
         Else
            Return cmd.Parameters("@Nombre").Value
         End If
      Finally
         Conex.Close()
      End Try

   End Function

   Function NombreSerigrafia(ByVal Cadena As String, ByVal Codigo As Integer) As String
      Dim Conex As New SqlClient.SqlConnection(Cadena)
      Try
         If Conex.State <> ConnectionState.Open Then
            Conex.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
         Throw
      End Try

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = Conex
      cmd.CommandText = "dbo.gestion_LeeSerigrafia"
      cmd.CommandType = CommandType.StoredProcedure

      Dim PCodigo As New SqlParameter("@Codigo", SqlDbType.Int)
      PCodigo.Value = Codigo
      cmd.Parameters.Add(PCodigo)

      Dim PNombre As New SqlParameter("@Nombre", SqlDbType.VarChar)
      ' 250 rather than 255, which sets the inferred size of the output to 250 characters.
      PNombre.Value = Space(250)
      PNombre.Direction = ParameterDirection.InputOutput
      cmd.Parameters.Add(PNombre)

      Try
         cmd.ExecuteNonQuery()
         If IsDBNull(cmd.Parameters("@Nombre").Value) Then
            Return ""
         Else
            Return cmd.Parameters("@Nombre").Value
         End If
      Finally
         Conex.Close()
      End Try

   End Function

   Function NombreProveedor(ByVal Cadena As String, ByVal Codigo As Integer) As String
      Dim Conex As New SqlClient.SqlConnection(Cadena)
      Try
         If Conex.State <> ConnectionState.Open Then
            Conex.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
         Throw
      End Try

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = Conex
      cmd.CommandText = "dbo.gestion_LeeProveedor"
      cmd.CommandType = CommandType.StoredProcedure

      Dim PCodigo As New SqlParameter("@Codigo", SqlDbType.Int)
      PCodigo.Value = Codigo
      cmd.Parameters.Add(PCodigo)

      ' NVarChar carries Unicode text, unlike the VarChar used by the zone, route and
      ' screen-printing lookups.
      Dim PNombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
      PNombre.Value = Space(250)
      PNombre.Direction = ParameterDirection.InputOutput
      cmd.Parameters.Add(PNombre)

      Try
         cmd.ExecuteNonQuery()
         If IsDBNull(cmd.Parameters("@Nombre").Value) Then
            Return ""
         Else
            Return cmd.Parameters("@Nombre").Value
         End If
      Finally
         Conex.Close()
      End Try
   End Function

   ''' <summary>
   ''' Same lookup, but the procedure name uses the ges_ prefix rather than gestion_.
   ''' </summary>
   Function NombreUsuario(ByVal Cadena As String, ByVal Codigo As Integer) As String
      Dim Conex As New SqlClient.SqlConnection(Cadena)
      Try
         If Conex.State <> ConnectionState.Open Then
            Conex.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
         Throw
      End Try

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = Conex
      cmd.CommandText = "dbo.ges_LeeNombreUsuario"
      cmd.CommandType = CommandType.StoredProcedure

      Dim PCodigo As New SqlParameter("@Codigo", SqlDbType.Int)
      PCodigo.Value = Codigo
      cmd.Parameters.Add(PCodigo)

      Dim PNombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
      PNombre.Value = Space(255)
      PNombre.Direction = ParameterDirection.InputOutput
      cmd.Parameters.Add(PNombre)

      Try
         cmd.ExecuteNonQuery()
         If IsDBNull(cmd.Parameters("@Nombre").Value) Then
            Return ""
         Else
            Return cmd.Parameters("@Nombre").Value
         End If
      Finally
         Conex.Close()
      End Try
   End Function

   ''' <summary>
   ''' Same lookup against dbo.gestion_LeeNombreComercial with a 255-character NVarChar buffer.
   ''' </summary>
   Function NombreComercial(ByVal Cadena As String, ByVal Codigo As Integer) As String
      Dim Conex As New SqlClient.SqlConnection(Cadena)
      Try
         If Conex.State <> ConnectionState.Open Then
            Conex.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
         Throw
      End Try

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = Conex
      cmd.CommandText = "dbo.gestion_LeeNombreComercial"
      cmd.CommandType = CommandType.StoredProcedure

      Dim PCodigo As New SqlParameter("@Codigo", SqlDbType.Int)
      PCodigo.Value = Codigo
      cmd.Parameters.Add(PCodigo)

      Dim PNombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
      PNombre.Value = Space(255)
      PNombre.Direction = ParameterDirection.InputOutput
      cmd.Parameters.Add(PNombre)

      Try
         cmd.ExecuteNonQuery()
         If IsDBNull(cmd.Parameters("@Nombre").Value) Then
            Return ""
         Else
            Return cmd.Parameters("@Nombre").Value
         End If
      Finally
         Conex.Close()
      End Try
   End Function

   ''' <summary>
   ''' Same lookup against dbo.gestion_LeeNombreBanco with a 255-character NVarChar buffer.
   ''' </summary>
   Function Nombrebanco(ByVal Cadena As String, ByVal Codigo As Integer) As String
      Dim Conex As New SqlClient.SqlConnection(Cadena)
      Try
         If Conex.State <> ConnectionState.Open Then
            Conex.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
         Throw
      End Try

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = Conex
      cmd.CommandText = "dbo.gestion_LeeNombreBanco"
      cmd.CommandType = CommandType.StoredProcedure

      Dim PCodigo As New SqlParameter("@Codigo", SqlDbType.Int)
      PCodigo.Value = Codigo
      cmd.Parameters.Add(PCodigo)

      Dim PNombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
      PNombre.Value = Space(255)
      PNombre.Direction = ParameterDirection.InputOutput
      cmd.Parameters.Add(PNombre)

      Try
         cmd.ExecuteNonQuery()
         If IsDBNull(cmd.Parameters("@Nombre").Value) Then
            Return ""
         Else
            Return cmd.Parameters("@Nombre").Value
         End If
      Finally
         Conex.Close()
      End Try

   End Function

   Function NombreDestino(ByVal Cadena As String, ByVal Codigo As Integer) As String
      Dim Conex As New SqlClient.SqlConnection(Cadena)
      Try
         If Conex.State <> ConnectionState.Open Then
            Conex.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
         Throw
      End Try

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = Conex
      cmd.CommandText = "dbo.gestion_LeeNombreDestino"
      cmd.CommandType = CommandType.StoredProcedure

      Dim PCodigo As New SqlParameter("@Codigo", SqlDbType.Int)
      PCodigo.Value = Codigo
      cmd.Parameters.Add(PCodigo)

      ' The 14-space value sets the output size to 14 characters. The value is returned untrimmed,
      ' so any padding of the fixed-length type reaches the caller.
      Dim PNombre As New SqlParameter("@descripcion", SqlDbType.Char)
      PNombre.Value = Space(14)
      PNombre.Direction = ParameterDirection.InputOutput
      cmd.Parameters.Add(PNombre)

      Try
         cmd.ExecuteNonQuery()
         If IsDBNull(cmd.Parameters("@descripcion").Value) Then
            Return ""
         Else
            Return cmd.Parameters("@descripcion").Value
         End If
      Finally
         Conex.Close()
      End Try
   End Function

   ''' <summary>
   ''' Same lookup against dbo.gestion_LeeNombreTipoHabitacion with a 250-character NVarChar buffer.
   ''' </summary>
   Function NombreTipoHabitacion(ByVal Cadena As String, ByVal Codigo As Integer) As String
      Dim Conex As New SqlClient.SqlConnection(Cadena)
      Try
         If Conex.State <> ConnectionState.Open Then
            Conex.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
         Throw
      End Try

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = Conex
      cmd.CommandText = "dbo.gestion_LeeNombreTipoHabitacion"
      cmd.CommandType = CommandType.StoredProcedure

      Dim PCodigo As New SqlParameter("@Codigo", SqlDbType.Int)
      PCodigo.Value = Codigo
      cmd.Parameters.Add(PCodigo)

      Dim PNombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
      PNombre.Value = Space(250)
      PNombre.Direction = ParameterDirection.InputOutput
      cmd.Parameters.Add(PNombre)

      Try
         cmd.ExecuteNonQuery()
         If IsDBNull(cmd.Parameters("@Nombre").Value) Then
            Return ""
         Else
            Return cmd.Parameters("@Nombre").Value
         End If
      Finally
         Conex.Close()
      End Try
   End Function

   ''' <summary>
   ''' Unlike most lookups here, this one checks the code before any connection is made.
   ''' </summary>
   Function NombreTurno(ByVal Cadena As String, ByVal Codigo As Integer) As String
      ' Codigo 0 or any negative value returns "" at once, with no round trip to the server;
      ' Codigo 1 goes on to the procedure.
      If Not Codigo > 0 Then
         Return ""
      End If
      Dim Conex As New SqlClient.SqlConnection(Cadena)
      Try
         If Conex.State <> ConnectionState.Open Then
            Conex.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
         Throw
      End Try

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = Conex
      cmd.CommandText = "dbo.gestion_LeeTurno"
      cmd.CommandType = CommandType.StoredProcedure

      Dim PCodigo As New SqlParameter("@Codigo", SqlDbType.Int)
      PCodigo.Value = Codigo
      cmd.Parameters.Add(PCodigo)

      Dim PNombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
      PNombre.Value = Space(250)
      PNombre.Direction = ParameterDirection.InputOutput
      cmd.Parameters.Add(PNombre)

      Try
         cmd.ExecuteNonQuery()
         If IsDBNull(cmd.Parameters("@Nombre").Value) Then
            Return ""
         Else
            Return cmd.Parameters("@Nombre").Value
         End If
      Finally
         Conex.Close()
      End Try
   End Function

   ''' <summary>
   ''' Same guard as NombreTurno: codes of zero or below return "" without opening a connection.
   ''' </summary>
   Function NombreTerminal(ByVal Cadena As String, ByVal Codigo As Integer) As String
      If Not Codigo > 0 Then
         Return ""
      End If
      Dim Conex As New SqlClient.SqlConnection(Cadena)
      Try
         If Conex.State <> ConnectionState.Open Then
            Conex.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
         Throw
      End Try

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = Conex
      cmd.CommandText = "dbo.gestion_LeeTerminal"
      cmd.CommandType = CommandType.StoredProcedure

      Dim PCodigo As New SqlParameter("@Codigo", SqlDbType.Int)
      PCodigo.Value = Codigo
      cmd.Parameters.Add(PCodigo)

      Dim PNombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
      PNombre.Value = Space(250)
      PNombre.Direction = ParameterDirection.InputOutput
      cmd.Parameters.Add(PNombre)

      Try
         cmd.ExecuteNonQuery()
         If IsDBNull(cmd.Parameters("@Nombre").Value) Then
            Return ""
         Else
            Return cmd.Parameters("@Nombre").Value
         End If
      Finally
         Conex.Close()
      End Try
   End Function

   ''' <summary>
   ''' Same lookup against dbo.gestion_LeeNombrePais with a 250-character NVarChar buffer.
   ''' </summary>
   Function NombrePais(ByVal Cadena As String, ByVal Codigo As Integer) As String
      Dim Conex As New SqlClient.SqlConnection(Cadena)
      Try
         If Conex.State <> ConnectionState.Open Then
            Conex.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
         Throw
      End Try

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = Conex
      cmd.CommandText = "dbo.gestion_LeeNombrePais"
      cmd.CommandType = CommandType.StoredProcedure

      Dim PCodigo As New SqlParameter("@Codigo", SqlDbType.Int)
      PCodigo.Value = Codigo
      cmd.Parameters.Add(PCodigo)

      Dim PNombre As New SqlParameter("@Nombre", SqlDbType.NVarChar)
      PNombre.Value = Space(250)
      PNombre.Direction = ParameterDirection.InputOutput
      cmd.Parameters.Add(PNombre)

      Try
         cmd.ExecuteNonQuery()
         If IsDBNull(cmd.Parameters("@Nombre").Value) Then
            Return ""
         Else
            Return cmd.Parameters("@Nombre").Value
         End If
      Finally
         Conex.Close()
      End Try
   End Function

   ''' <summary>
   ''' Works in the opposite direction to the name lookups: a text code goes in and an integer comes
   ''' back through the procedure's return value, not an output parameter.
   ''' </summary>
   Function CodigoArticulo(ByVal Cadena As String, ByVal Codigo As String) As Integer
      Dim Conex As New SqlClient.SqlConnection(Cadena)
      Try
         If Conex.State <> ConnectionState.Open Then
            Conex.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
         Throw
      End Try

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = Conex
      cmd.CommandText = "dbo.gestion_LeeCodigoArticulo"
      cmd.CommandType = CommandType.StoredProcedure

      ' No Size is set, so the size is inferred from the length of the Codigo string passed in.
      Dim PCodigo As New SqlParameter("@Codigo", SqlDbType.NVarChar)
      PCodigo.Value = Codigo
      cmd.Parameters.Add(PCodigo)

      ' A ReturnValue parameter receives the integer given by the procedure's RETURN statement
      ' after execution.
      Dim PReturnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
      PReturnValue.Direction = ParameterDirection.ReturnValue
      cmd.Parameters.Add(PReturnValue)

      Dim Retorno As Integer
      Try
         cmd.ExecuteNonQuery()
         ' The Int32 return value is kept as Integer, matching the function's return type.
         Retorno = cmd.Parameters("@RETURN_VALUE").Value
      Finally
         Conex.Close()
      End Try
      ' Reached only when ExecuteNonQuery succeeded; an exception leaves through the Finally and
      ' is passed to the caller.
      Return Retorno
   End Function

   ''' <summary>
   ''' Integer code in, integer return value out, through dbo.gestion_LeeCodigoProveedor.
   ''' </summary>
   Function CodigoProveedor(ByVal Cadena As String, ByVal Codigo As Integer) As Integer
      Dim Conex As New SqlClient.SqlConnection(Cadena)
      Try
         If Conex.State <> ConnectionState.Open Then
            Conex.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
         Throw
      End Try

      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = Conex
      cmd.CommandText = "dbo.gestion_LeeCodigoProveedor"
      cmd.CommandType = CommandType.StoredProcedure
      ' The Integer Codigo is sent as a Decimal parameter, so the value is widened rather than
      ' passed as Int.
      Dim PCodigo As New SqlParameter("@Codigo", SqlDbType.Decimal)
      PCodigo.Value = Codigo
      cmd.Parameters.Add(PCodigo)

      Dim PReturnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
      PReturnValue.Direction = ParameterDirection.ReturnValue
      cmd.Parameters.Add(PReturnValue)

      Dim Retorno As Integer
      Try
         cmd.ExecuteNonQuery()
         ' Read as Integer, as in CodigoArticulo.
         Retorno = cmd.Parameters("@RETURN_VALUE").Value
      Finally
         Conex.Close()
      End Try
      Return Retorno
   End Function

   ''' <summary>
   ''' Asks dbo.gestion_LeeFacturaCompra about the purchase invoice identified by year, centre,
   ''' series and number, and turns its return value into a Boolean.
   ''' </summary>
   Function LeeFacturaCompra(ByVal Cadena As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, _
                             ByVal Serie As String, ByVal Numero As Integer) As Boolean
      Dim Conex As New SqlClient.SqlConnection(Cadena)
      Try
         If Conex.State <> ConnectionState.Open Then
            Conex.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
         Throw
      End Try
      Dim cmd As New SqlClient.SqlCommand
      cmd.Connection = Conex
      cmd.CommandText = "dbo.gestion_LeeFacturaCompra"
      cmd.CommandType = CommandType.StoredProcedure
      Dim PEjercicio As New SqlParameter("@Ejercicio", SqlDbType.Int)
      PEjercicio.Value = Ejercicio
      cmd.Parameters.Add(PEjercicio)
      Dim PCentro As New SqlParameter("@Centro", SqlDbType.Int)
      PCentro.Value = Centro
      cmd.Parameters.Add(PCentro)
      ' Serie goes as fixed-length Char, with size inferred from the string given.
      Dim PSerie As New SqlParameter("@Serie", SqlDbType.Char)
      PSerie.Value = Serie
      cmd.Parameters.Add(PSerie)
      ' Numero is passed as Decimal, as the provider code is in CodigoProveedor.
      Dim PNumero As New SqlParameter("@Numero", SqlDbType.Decimal)
      PNumero.Value = Numero
      cmd.Parameters.Add(PNumero)
      Dim PReturnValue As New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
      PReturnValue.Direction = ParameterDirection.ReturnValue
      cmd.Parameters.Add(PReturnValue)
      ' The Int return value is stored in a Short, so it has to lie between -32768 and 32767 for
      ' the assignment to succeed.
      Dim Retorno As Short
      Try
         cmd.ExecuteNonQuery()
         Retorno = cmd.Parameters("@RETURN_VALUE").Value
      Finally
         Conex.Close()
      End Try
      ' Any nonzero return value counts as True: 0 gives False, while 1 or -1 give True.
      Return IIf(Retorno = 0, False, True)
   End Function

   ''' <summary>
   ''' Accion sets what is done. 0 reports a name match, 1 passes the still-open connection to
   ''' CreaBD once the search is done, so a missing database is created, and returns its result,
   ''' and 2 leaves the result False.
   ''' </summary>
   Function ExisteBD(ByVal NombreBD As String, ByVal Servidor As String, _
                     Optional ByVal Accion As Integer = 0) As Boolean
      Dim MiConexion As SqlClient.SqlConnection
      Dim cm As SqlClient.SqlCommand
      Dim Registro As SqlClient.SqlDataReader
      Dim Existe As Boolean = False

      ' Connects to master on Servidor with Windows integrated security, independent of any
      ' connection string used by the lookups above.
      MiConexion = New SqlConnection("Initial Catalog=master;Integrated Security=SSPI;Data Source=" & Servidor)
      cm = New SqlCommand("select name from sys.databases", MiConexion)
      Try
         If MiConexion.State <> ConnectionState.Open Then
            MiConexion.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
         Throw
      End Try

      Try
         ' Every row is read even after a match, since the loop has no early exit.
         Registro = cm.ExecuteReader
         While Registro.Read
            ' Column 0 is the database name. Both sides are trimmed so surrounding spaces do not
            ' prevent a match.
            If Trim(Registro.GetSqlString(0).ToString) = Trim(NombreBD) Then
               ' Only Accion 0 sets the result inside the loop; Accion 1 and 2 leave it False
               ' here.
               Select Case Accion
                  Case 0
                     Existe = True
                  Case 2
               End Select
            End If
         End While
         Registro.Close()
         ' CreaBD needs the reader closed, since the connection allows only one open reader.
         If Accion = 1 Then Existe = CreaBD(NombreBD, Servidor, MiConexion)
      Finally
         ' Closes the master connection after CreaBD has used it, on success or failure.
         MiConexion.Close()
      End Try
      ' For example, with Accion 0 and a listed name, the result is True; with Accion 1 it is
      ' whatever CreaBD returned.
      Return Existe
   End Function
   ''' <summary>
   ''' Creates NombreBD on the given connection when sys.databases does not list it. Returns True
   ''' only when the name was already present; after creating the database it returns False.
   ''' </summary>
   Function CreaBD(ByVal NombreBD As String, ByVal Servidor As String, ByVal Conexion As SqlClient.SqlConnection) As Boolean
      Dim cm As SqlClient.SqlCommand
      Dim cad As String
      Dim Registro As SqlClient.SqlDataReader
      Dim Existe As Boolean = False
      cad = ""
      ' The message texts for the two early exits are fetched from Mensajes by key.
      Dim Mensajes As New LeeError
      ' A closed or broken connection shows a message and leaves the function, which then returns
      ' the default False without creating anything.
      Select Case Conexion.State
         Case ConnectionState.Closed
            MessageBox.Show(Mensajes.LeError("ConexionCerrada"), Mensajes.LeError("Informa"), MessageBoxButtons.OK, _
                            MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Function
         Case ConnectionState.Broken
            MessageBox.Show(Mensajes.LeError("ConexionPerdida"), Mensajes.LeError("Informa"), MessageBoxButtons.OK, _
                            MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Function
      End Select
      cad = "select name from sys.databases"
      cm = New SqlCommand(cad, Conexion)
      Try
         ' Closed and Broken have already returned, so this open is tried only for other non-open
         ' states; a failure here is shown but not passed on.
         If Conexion.State <> ConnectionState.Open Then
            Conexion.Open()
         End If
      Catch Excepcion As SqlClient.SqlException
         MessageBox.Show(Excepcion.Message)
      End Try
      ' Scans sys.databases again on the given connection, independent of any scan the caller
      ' already made.
      Registro = cm.ExecuteReader
      While Registro.Read
         If Trim(Registro.GetSqlString(0).ToString) = Trim(NombreBD) Then
            Existe = True
            ' Stops at the first match, leaving the reader open; it is closed at the end.
            Exit While
         End If
      End While
      If Not Existe Then
         ' The reader has to be closed before the same command runs CREATE DATABASE on this
         ' connection.
         If Not Registro.IsClosed Then Registro.Close()
         ' The name is wrapped in brackets with each closing bracket doubled, so "a]b" becomes
         ' CREATE DATABASE [a]]b]. The name is not trimmed here, though the match above was.
         cad = "CREATE DATABASE [" & Replace(NombreBD, "]", "]]") & "]"
         cm.CommandText = cad
         ' The same command object is reused as plain text, with the connection set again to the
         ' one passed in.
         cm.CommandType = CommandType.Text
         cm.Connection = Conexion
         cm.ExecuteNonQuery()
      End If
      ' Closes the reader left open when a match ended the loop early.
      If Not Registro.IsClosed Then Registro.Close()
      ' True only when the name was already listed; after creating the database the result stays
      ' False.
      Return Existe
   End Function
End Class
End Namespace
