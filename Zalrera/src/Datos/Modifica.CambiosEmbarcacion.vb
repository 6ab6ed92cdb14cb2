' Writes single updates to SQL Server, one stored procedure per method: vessel fields, request
' types, terminals, shifts, user groups and cash movements. Every method follows the same path. It
' opens a new connection from the given string and builds a stored-procedure command with typed
' input parameters and a return-value parameter. It then runs the command with ExecuteNonQuery,
' closes the connection in a Finally block and returns the procedure's RETURN code. No state is
' kept between calls, so the methods can be called in any order, and each one uses its own
' connection, so two calls never share a transaction.
Namespace Datos
Partial Public Class Modifica
    ''' <summary>
    ''' Sets the engine type of the vessel identified by Codigo through
    ''' gestion_ActualizaMotorEmbarcacion and returns the procedure's RETURN value. What that code
    ''' means is decided inside the procedure, and a procedure that ends without an explicit RETURN
    ''' yields 0.
    ''' </summary>
    Public Function ActualizaMotorEmbarcacion(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal Motor As Integer) As Integer
        ' The connection is created for this call only and closed before returning, so the caller
        ' never owns or reuses it. A malformed connection string throws here, outside the Try, so
        ' no message box is shown for it.
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            ' A newly constructed connection is always closed, so this test always leads to Open.
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch exc As SqlClient.SqlException
            ' Only a SqlException raised by Open reaches the user as a dialog. The dialog blocks
            ' the calling thread until it is dismissed, and Throw then rethrows the same exception
            ' with its stack intact, so the caller still sees the failure.
            MessageBox.Show(exc.Message)
            Throw
        End Try
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaMotorEmbarcacion"
        ' With CommandType.StoredProcedure the parameters are bound by name, so each @ name below
        ' must match a parameter declared by the procedure; the order in which they are added does
        ' not matter.
        cmd.CommandType = CommandType.StoredProcedure
        Dim parColeccion1 As New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        parColeccion1.Value = Codigo
        cmd.Parameters.Add(parColeccion1)
        Dim parColeccion2 As New SqlClient.SqlParameter("@idtipomotor", SqlDbType.Int)
        parColeccion2.Value = Motor
        cmd.Parameters.Add(parColeccion2)
        ' The ReturnValue direction captures the integer from the procedure's RETURN statement,
        ' not a row count or an output parameter. It is filled only after ExecuteNonQuery
        ' completes.
        Dim ParRetorno As New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParRetorno.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(ParRetorno)
        ' The Int return value is narrowed to Short here and widened back to Integer on return. A
        ' code of 5 comes back as 5, while a code above 32767 or below -32768 makes CShort throw
        ' OverflowException.
        Dim Resultado As Short
        ' If ExecuteNonQuery or the conversion throws, the Finally still closes the connection and
        ' the exception reaches the caller without a message box, unlike a failure in Open.
        Try
            cmd.ExecuteNonQuery()
            ' The conversion runs only after the procedure has finished, so an OverflowException
            ' here means the update has already been applied even though the caller receives an
            ' exception instead of a code.
            Resultado = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        Return Resultado
    End Function
    Public Function ActualizaPaisEmbarcacion(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal Pais As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch exc As SqlClient.SqlException
            MessageBox.Show(exc.Message)
            Throw
        End Try
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaPaisEmbarcacion"
        cmd.CommandType = CommandType.StoredProcedure
        Dim parColeccion1 As New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        parColeccion1.Value = Codigo
        cmd.Parameters.Add(parColeccion1)
        Dim parColeccion2 As New SqlClient.SqlParameter("@idbandera", SqlDbType.Int)
        parColeccion2.Value = Pais
        cmd.Parameters.Add(parColeccion2)
        Dim ParRetorno As New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParRetorno.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(ParRetorno)
        Dim Resultado As Short
        Try
            cmd.ExecuteNonQuery()
            Resultado = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        Return Resultado
    End Function
    ''' <summary>
    ''' Sends the shipyard and the port together in one call to
    ''' gestion_ActualizaCambioAstilleroEmbarcacion, so both values go to the procedure in a single
    ''' run on one connection rather than in two separate calls.
    ''' </summary>
    Public Function ActualizaCambioAstilleroEmbarcacion(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal Astillero As Integer, ByVal Puerto As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch exc As SqlClient.SqlException
            MessageBox.Show(exc.Message)
            Throw
        End Try
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaCambioAstilleroEmbarcacion"
        cmd.CommandType = CommandType.StoredProcedure
        Dim parColeccion1 As New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        parColeccion1.Value = Codigo
        cmd.Parameters.Add(parColeccion1)
        Dim parColeccion2 As New SqlClient.SqlParameter("@idastillero", SqlDbType.Int)
        parColeccion2.Value = Astillero
        cmd.Parameters.Add(parColeccion2)
        Dim parColeccion3 As New SqlClient.SqlParameter("@idpuerto", SqlDbType.Int)
        parColeccion3.Value = Puerto
        cmd.Parameters.Add(parColeccion3)
        Dim ParRetorno As New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParRetorno.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(ParRetorno)
        Dim Resultado As Short
        Try
            cmd.ExecuteNonQuery()
            Resultado = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        Return Resultado
    End Function
    Public Function ActualizaCambioClasificacionEmbarcacion(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal Clasificacion As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch exc As SqlClient.SqlException
            MessageBox.Show(exc.Message)
            Throw
        End Try
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaCambioClasificacionEmbarcacion"
        cmd.CommandType = CommandType.StoredProcedure
        Dim parColeccion1 As New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        parColeccion1.Value = Codigo
        cmd.Parameters.Add(parColeccion1)
        Dim parColeccion2 As New SqlClient.SqlParameter("@idclasificacion", SqlDbType.Int)
        parColeccion2.Value = Clasificacion
        cmd.Parameters.Add(parColeccion2)
        Dim ParRetorno As New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParRetorno.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(ParRetorno)
        Dim Resultado As Short
        Try
            cmd.ExecuteNonQuery()
            Resultado = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        Return Resultado
    End Function
    ''' <summary>
    ''' The method name includes Cambio, but the procedure called is
    ''' gestion_ActualizaNombreEmbarcacion, so searching the database by the method name will not
    ''' find it.
    ''' </summary>
    Public Function ActualizaCambioNombreEmbarcacion(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal Nombre As String) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch exc As SqlClient.SqlException
            MessageBox.Show(exc.Message)
            Throw
        End Try
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaNombreEmbarcacion"
        cmd.CommandType = CommandType.StoredProcedure
        Dim parColeccion1 As New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        parColeccion1.Value = Codigo
        cmd.Parameters.Add(parColeccion1)
        ' No size is given for the NVarChar parameter, so ADO.NET infers it from the string's
        ' length. A Nothing name leaves the parameter without a value, so the procedure uses its
        ' default for @nombre or fails if it has none.
        Dim parColeccion2 As New SqlClient.SqlParameter("@nombre", SqlDbType.NVarChar)
        parColeccion2.Value = Nombre
        cmd.Parameters.Add(parColeccion2)
        Dim ParRetorno As New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParRetorno.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(ParRetorno)
        Dim Resultado As Short
        Try
            cmd.ExecuteNonQuery()
            Resultado = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        Return Resultado
    End Function
    ''' <summary>
    ''' Sends name, number of persons, navigation zone and list for one vessel in a single call to
    ''' gestion_ActualizaMatriculaEmbarcacion.
    ''' </summary>
    Public Function ActualizaMatriculaEmbarcacion(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal Nombre As String, ByVal Personas As Integer, _
    ByVal zonanavegacion As Short, ByVal Lista As Short) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch exc As SqlClient.SqlException
            MessageBox.Show(exc.Message)
            Throw
        End Try
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaMatriculaEmbarcacion"
        cmd.CommandType = CommandType.StoredProcedure
        Dim parColeccion1 As New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        parColeccion1.Value = Codigo
        cmd.Parameters.Add(parColeccion1)
        Dim parColeccion2 As New SqlClient.SqlParameter("@nombre", SqlDbType.NVarChar)
        parColeccion2.Value = Nombre
        cmd.Parameters.Add(parColeccion2)
        Dim parColeccion3 As New SqlClient.SqlParameter("@personas", SqlDbType.Int)
        parColeccion3.Value = Personas
        cmd.Parameters.Add(parColeccion3)
        ' zonanavegacion and Lista arrive as Short but are declared as Int parameters. The
        ' widening loses nothing, so a zone of 3 is sent as 3 and a negative Short stays negative.
        Dim parColeccion4 As New SqlClient.SqlParameter("@zonanavegacion", SqlDbType.Int)
        parColeccion4.Value = zonanavegacion
        cmd.Parameters.Add(parColeccion4)
        Dim parColeccion5 As New SqlClient.SqlParameter("@Lista", SqlDbType.Int)
        parColeccion5.Value = Lista
        cmd.Parameters.Add(parColeccion5)
        Dim ParRetorno As New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParRetorno.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(ParRetorno)
        Dim Resultado As Short
        Try
            cmd.ExecuteNonQuery()
            Resultado = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        Return Resultado
    End Function
    Public Function ActualizaTipoSolicitud(ByVal CadenaConexion As String, ByVal Expediente As Integer, ByVal Tipo As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch exc As SqlClient.SqlException
            MessageBox.Show(exc.Message)
            Throw
        End Try
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaTipoSolicitud"
        cmd.CommandType = CommandType.StoredProcedure
        Dim parColeccion1 As New SqlClient.SqlParameter("@expediente", SqlDbType.Int)
        parColeccion1.Value = Expediente
        cmd.Parameters.Add(parColeccion1)
        Dim parColeccion2 As New SqlClient.SqlParameter("@tipo", SqlDbType.Int)
        parColeccion2.Value = Tipo
        cmd.Parameters.Add(parColeccion2)
        Dim ParRetorno As New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParRetorno.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(ParRetorno)
        Dim Resultado As Short
        Try
            cmd.ExecuteNonQuery()
            Resultado = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        Return Resultado
    End Function
    ''' <summary>
    ''' Writes eight values for one terminal in a single call. defecto travels as a Bit, so True is
    ''' sent as 1 and False as 0.
    ''' </summary>
    Public Function ActualizaTerminal(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal descripcion As String, ByVal defecto As Boolean, _
                                     ByVal comercial As Integer, ByVal horainicio As Date, ByVal horafinal As Date, ByVal tarifa As Integer, ByVal idcentro As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch exc As SqlClient.SqlException
            MessageBox.Show(exc.Message)
            Throw
        End Try
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaTerminal"
        cmd.CommandType = CommandType.StoredProcedure
        Dim parColeccion1 As New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        parColeccion1.Value = Codigo
        cmd.Parameters.Add(parColeccion1)
        ' As with the other NVarChar parameters, the size comes from the value, and a Nothing
        ' description is not sent as a value at all.
        Dim parColeccion2 As New SqlClient.SqlParameter("@descripcion", SqlDbType.NVarChar)
        parColeccion2.Value = descripcion
        cmd.Parameters.Add(parColeccion2)
        Dim parColeccion3 As New SqlClient.SqlParameter("@defecto", SqlDbType.Bit)
        parColeccion3.Value = defecto
        cmd.Parameters.Add(parColeccion3)
        Dim parColeccion4 As New SqlClient.SqlParameter("@comercial", SqlDbType.Int)
        parColeccion4.Value = comercial
        cmd.Parameters.Add(parColeccion4)
        ' The whole Date values, including their date part, are sent as SQL datetime. An unset
        ' Date (year 1) lies outside datetime's range, which starts in 1753, so it fails when the
        ' command executes, inside the Try, and the connection is still closed.
        Dim parColeccion5 As New SqlClient.SqlParameter("@horainicio", SqlDbType.DateTime)
        parColeccion5.Value = horainicio
        cmd.Parameters.Add(parColeccion5)
        Dim parColeccion6 As New SqlClient.SqlParameter("@horafinal", SqlDbType.DateTime)
        parColeccion6.Value = horafinal
        cmd.Parameters.Add(parColeccion6)
        Dim parColeccion7 As New SqlClient.SqlParameter("@tarifa", SqlDbType.Int)
        parColeccion7.Value = tarifa
        cmd.Parameters.Add(parColeccion7)
        Dim parColeccion8 As New SqlClient.SqlParameter("@idcentro", SqlDbType.Int)
        parColeccion8.Value = idcentro
        cmd.Parameters.Add(parColeccion8)
        Dim ParRetorno As New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParRetorno.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(ParRetorno)
        Dim Resultado As Short
        Try
            cmd.ExecuteNonQuery()
            Resultado = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        Return Resultado
    End Function
    ''' <summary>
    ''' Updates a shift's description and its time range with the same open, execute and close steps
    ''' as the methods above.
    ''' </summary>
    Public Function ActualizaTurno(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal descripcion As String, ByVal horainicio As Date, ByVal horafinal As Date) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch exc As SqlClient.SqlException
            MessageBox.Show(exc.Message)
            Throw
        End Try
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaTurno"
        cmd.CommandType = CommandType.StoredProcedure
        Dim parColeccion1 As New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        parColeccion1.Value = Codigo
        cmd.Parameters.Add(parColeccion1)
        Dim parColeccion2 As New SqlClient.SqlParameter("@descripcion", SqlDbType.NVarChar)
        parColeccion2.Value = descripcion
        cmd.Parameters.Add(parColeccion2)
        ' The method's horainicio and horafinal go to procedure parameters named @desdefec and
        ' @hastafec. Binding uses these names, not the .NET argument names, and the 1753 datetime
        ' limit applies to both.
        Dim parColeccion3 As New SqlClient.SqlParameter("@desdefec", SqlDbType.DateTime)
        parColeccion3.Value = horainicio
        cmd.Parameters.Add(parColeccion3)
        Dim parColeccion4 As New SqlClient.SqlParameter("@hastafec", SqlDbType.DateTime)
        parColeccion4.Value = horafinal
        cmd.Parameters.Add(parColeccion4)
        Dim ParRetorno As New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParRetorno.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(ParRetorno)
        Dim Resultado As Short
        Try
            cmd.ExecuteNonQuery()
            Resultado = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        Return Resultado
    End Function
    ''' <summary>
    ''' Unlike the other methods, this one calls a procedure with the ges_ prefix instead of
    ''' gestion_. The four Boolean permission flags are each sent as a Bit, 1 for True and 0 for
    ''' False.
    ''' </summary>
    Public Function ActualizaGrupo(ByVal CadenaConexion As String, ByVal Codigo As Integer, ByVal descripcion As String, ByVal observaciones As String, _
    ByVal crear As Boolean, ByVal modificar As Boolean, ByVal borrar As Boolean, ByVal propiedades As Boolean) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch exc As SqlClient.SqlException
            MessageBox.Show(exc.Message)
            Throw
        End Try
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.ges_ActualizaGrupo"
        cmd.CommandType = CommandType.StoredProcedure
        Dim parColeccion1 As New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        parColeccion1.Value = Codigo
        cmd.Parameters.Add(parColeccion1)
        ' SqlDbType.Char is fixed-length. Because no size is given, ADO.NET takes the size from
        ' the length of each value, so the description and the observaciones are sent sized to
        ' their own text.
        Dim parColeccion2 As New SqlClient.SqlParameter("@Descripcion", SqlDbType.Char)
        parColeccion2.Value = descripcion
        cmd.Parameters.Add(parColeccion2)
        Dim parColeccion3 As New SqlClient.SqlParameter("@observaciones", SqlDbType.Char)
        parColeccion3.Value = observaciones
        cmd.Parameters.Add(parColeccion3)
        Dim parColeccion4 As New SqlClient.SqlParameter("@crear", SqlDbType.Bit)
        parColeccion4.Value = crear
        cmd.Parameters.Add(parColeccion4)
        Dim parColeccion5 As New SqlClient.SqlParameter("@modificar", SqlDbType.Bit)
        parColeccion5.Value = modificar
        cmd.Parameters.Add(parColeccion5)
        Dim parColeccion6 As New SqlClient.SqlParameter("@borrar", SqlDbType.Bit)
        parColeccion6.Value = borrar
        cmd.Parameters.Add(parColeccion6)
        Dim parColeccion7 As New SqlClient.SqlParameter("@propiedades", SqlDbType.Bit)
        parColeccion7.Value = propiedades
        cmd.Parameters.Add(parColeccion7)
        Dim ParRetorno As New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParRetorno.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(ParRetorno)
        Dim Resultado As Short
        Try
            cmd.ExecuteNonQuery()
            Resultado = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        Return Resultado
    End Function
    ''' <summary>
    ''' Updates one cash movement from ten values, among them supplier, customer, payment method,
    ''' date and the user making the change. The steps are the same as in the other methods.
    ''' </summary>
    Public Function ActualizaESMovimientoCaja(ByVal CadenaConexion As String, ByVal idcodigo As Integer, ByVal tipo As Integer, ByVal concepto As String, _
        ByVal documento As String, ByVal importe As Double, ByVal idproveedor As Integer, ByVal idcliente As Integer, ByVal idfpago As Integer, ByVal fecha As Date, _
        ByVal idusuario As Integer) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch exc As SqlClient.SqlException
            MessageBox.Show(exc.Message)
            Throw
        End Try
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = Conexion
        cmd.CommandText = "dbo.gestion_ActualizaESMovimientoCaja"
        cmd.CommandType = CommandType.StoredProcedure
        Dim parColeccion1 As New SqlClient.SqlParameter("@idcodigo", SqlDbType.Int)
        parColeccion1.Value = idcodigo
        cmd.Parameters.Add(parColeccion1)
        ' The variable suffixes jump from 1 to 12–17 and then back to 2–4. Binding is by parameter
        ' name, so this numbering has no effect on what the procedure receives.
        Dim parColeccion12 As New SqlClient.SqlParameter("@tipo", SqlDbType.Int)
        parColeccion12.Value = tipo
        cmd.Parameters.Add(parColeccion12)
        Dim parColeccion13 As New SqlClient.SqlParameter("@concepto", SqlDbType.NVarChar)
        parColeccion13.Value = concepto
        cmd.Parameters.Add(parColeccion13)
        Dim parColeccion14 As New SqlClient.SqlParameter("@documento", SqlDbType.NVarChar)
        parColeccion14.Value = documento
        cmd.Parameters.Add(parColeccion14)
        ' importe is a Double sent as Money, which keeps four decimal places, so digits beyond the
        ' fourth are not kept. A value outside Money's range of about ±922 trillion fails when the
        ' command executes.
        Dim parColeccion15 As New SqlClient.SqlParameter("@importe", SqlDbType.Money)
        parColeccion15.Value = importe
        cmd.Parameters.Add(parColeccion15)
        ' idproveedor and idcliente are both sent on every call. The procedure alone decides how a
        ' movement that concerns only one of them is handled, for example when the other is passed
        ' as 0.
        Dim parColeccion16 As New SqlClient.SqlParameter("@idproveedor", SqlDbType.Int)
        parColeccion16.Value = idproveedor
        cmd.Parameters.Add(parColeccion16)
        Dim parColeccion17 As New SqlClient.SqlParameter("@idcliente", SqlDbType.Int)
        parColeccion17.Value = idcliente
        cmd.Parameters.Add(parColeccion17)
        Dim parColeccion2 As New SqlClient.SqlParameter("@idfpago", SqlDbType.Int)
        parColeccion2.Value = idfpago
        cmd.Parameters.Add(parColeccion2)
        ' fecha is sent as datetime, so the same limit that starts in 1753 applies here as for the
        ' terminal and shift times.
        Dim parColeccion3 As New SqlClient.SqlParameter("@fecha", SqlDbType.DateTime)
        parColeccion3.Value = fecha
        cmd.Parameters.Add(parColeccion3)
        Dim parColeccion4 As New SqlClient.SqlParameter("@idusuario", SqlDbType.Int)
        parColeccion4.Value = idusuario
        cmd.Parameters.Add(parColeccion4)
        Dim ParRetorno As New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        ParRetorno.Direction = ParameterDirection.ReturnValue
        cmd.Parameters.Add(ParRetorno)
        Dim Resultado As Short
        Try
            cmd.ExecuteNonQuery()
            ' As in every method here, a RETURN code outside the Short range throws
            ' OverflowException after the movement has already been written.
            Resultado = CShort(cmd.Parameters("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        ' The Short result is widened back to Integer here, so callers only ever receive codes
        ' from -32768 to 32767.
        Return Resultado
    End Function
End Class
End Namespace
