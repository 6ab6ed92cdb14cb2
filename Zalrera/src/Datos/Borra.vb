Namespace Datos
Partial Public Class Borra

    ''' <summary>
    ''' Every method in this class follows the same pattern. It builds its own connection from the
    ''' given connection string and runs one stored procedure that deletes the record. It then
    ''' closes the connection, so no connection is shared between calls. This method deletes the
    ''' customer identified by Codigo.
    ''' </summary>
    Public Sub Cliente(ByVal CadenaConexion As String, ByVal Codigo As Integer)
        ' The connection lives only for this call and is closed at the end of the method.
        Dim ConexionSQLServer As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (ConexionSQLServer.State <> ConnectionState.Open) Then
                ConexionSQLServer.Open()
            End If
        Catch sqlex As SqlClient.SqlException
            MessageBox.Show(sqlex.Message)
            Throw
        End Try
        Dim SqlComando As New SqlClient.SqlCommand

        SqlComando.Connection = ConexionSQLServer
        SqlComando.CommandText = "dbo.gestion_BorraCliente"
        SqlComando.CommandType = CommandType.StoredProcedure 'Se indica que se ejecuta un procedimiento almacenado

        ' Codigo is an Integer but is sent as Decimal. Every Integer value converts exactly, for
        ' example 1500 is sent as decimal 1500.
        Dim PCodigo As New SqlClient.SqlParameter("@Codigo", SqlDbType.Decimal)  'Se crea el parametro Cliente con su tipo
        PCodigo.Value = Codigo 'Se asigna el valor
        SqlComando.Parameters.Add(PCodigo) 'Se añade el parametro

        ' No result is read for this delete. Errors raised by the procedure reach the caller as
        ' SqlException, because no Catch surrounds the execution.
        Try
            SqlComando.ExecuteNonQuery()
        Finally
            ConexionSQLServer.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the supplier identified by Codigo through gestion_BorraProveedor. It follows the
    ''' same sequence as Cliente.
    ''' </summary>
    Public Sub Proveedor(ByVal CadenaConexion As String, ByVal Codigo As Integer)
        Dim ConexionSQLServer As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (ConexionSQLServer.State <> ConnectionState.Open) Then
                ConexionSQLServer.Open()
            End If
        Catch sqlex As SqlClient.SqlException
            MessageBox.Show(sqlex.Message)
            Throw
        End Try
        Dim SqlComando As New SqlClient.SqlCommand

        SqlComando.Connection = ConexionSQLServer
        SqlComando.CommandText = "dbo.gestion_BorraProveedor"
        SqlComando.CommandType = CommandType.StoredProcedure 'Se indica que se ejecuta un procedimiento almacenado

        ' The supplier code is sent as Decimal, as in Cliente, so any Integer value passes through
        ' unchanged.
        Dim PCodigo As New SqlClient.SqlParameter("@Codigo", SqlDbType.Decimal)  'Se crea el parametro con su tipo
        PCodigo.Value = Codigo 'Se asigna el valor
        SqlComando.Parameters.Add(PCodigo) 'Se añade el parametro

        ' Errors from the procedure are not caught here and reach the caller.
        Try
            SqlComando.ExecuteNonQuery()
        Finally
            ConexionSQLServer.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes an item through gestion_BorraArticulo. Unlike customers and suppliers, the item code
    ''' is a String.
    ''' </summary>
    Public Sub Articulo(ByVal CadenaConexion As String, ByVal Codigo As String)
        Dim ConexionSQLServer As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (ConexionSQLServer.State <> ConnectionState.Open) Then
                ConexionSQLServer.Open()
            End If
        Catch sqlex As SqlClient.SqlException
            MessageBox.Show(sqlex.Message)
            Throw
        End Try
        Dim SqlComando As New SqlClient.SqlCommand

        SqlComando.Connection = ConexionSQLServer
        SqlComando.CommandText = "dbo.gestion_BorraArticulo"
        SqlComando.CommandType = CommandType.StoredProcedure 'Se indica que se ejecuta un procedimiento almacenado

        ' No Size is set, so the NVarChar length is taken from the string. For example, a
        ' 6-character code is sent as nvarchar(6). A Nothing value leaves the parameter unsupplied
        ' rather than sending SQL NULL; SQL NULL needs DBNull.Value.
        Dim PCodigo As New SqlClient.SqlParameter("@Codigo", SqlDbType.NVarChar)  'Se crea el parametro con su tipo
        PCodigo.Value = Codigo 'Se asigna el valor
        SqlComando.Parameters.Add(PCodigo) 'Se añade el parametro

        Try
            SqlComando.ExecuteNonQuery()
        Finally
            ConexionSQLServer.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a sales quote, identified by year (Ejercicio), centre, series and number. Returns
    ''' the procedure's RETURN status, whose meaning is set by gestion_BorraPresupuestoVentasC. All
    ''' the document deletes below share this key and this return handling.
    ''' </summary>
    Public Function PresupuestoVentasC(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim ConexionSQLServer As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (ConexionSQLServer.State <> ConnectionState.Open) Then
                ConexionSQLServer.Open()
            End If
        Catch sqlex As SqlClient.SqlException
            MessageBox.Show(sqlex.Message)
            Throw
        End Try
        Dim SqlComando As New SqlClient.SqlCommand
        Dim PResultado As Integer
        SqlComando.Connection = ConexionSQLServer
        SqlComando.CommandText = "dbo.gestion_BorraPresupuestoVentasC"
        SqlComando.CommandType = CommandType.StoredProcedure 'Se indica que se ejecuta un procedimiento almacenado

        Dim PEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)  'Se crea el parametro con su tipo
        PEjercicio.Value = Ejercicio 'Se asigna el valor
        SqlComando.Parameters.Add(PEjercicio) 'Se añade el parametro

        ' Sent under the name @Idcentro, which the procedure must declare with that exact name.
        Dim pCentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)  'Se crea el parametro con su tipo
        pCentro.Value = Centro 'Se asigna el valor
        SqlComando.Parameters.Add(pCentro) 'Se añade el parametro

        ' No Size is set, so the Char length comes from the Serie string. For example, "A" is sent
        ' as char(1).
        Dim PSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)  'Se crea el parametro con su tipo
        PSerie.Value = Serie 'Se asigna el valor
        SqlComando.Parameters.Add(PSerie) 'Se añade el parametro

        ' Numero is an Integer sent as Decimal, so a value such as 2045 is passed exactly.
        Dim PNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)  'Se crea el parametro con su tipo
        PNumero.Value = Numero 'Se asigna el valor
        SqlComando.Parameters.Add(PNumero) 'Se añade el parametro

        ' A ReturnValue parameter receives the procedure's RETURN status, not a result set. Its
        ' name is only a key for the lookup after execution, so it must stay identical in both
        ' places. It is filled only once ExecuteNonQuery has finished.
        Dim PRETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)  'Se crea el parametro con su tipo
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(PRETURN_VALUE) 'Se añade el parametro

        ' ExecuteNonQuery has to run before the return parameter is read, because its Value is
        ' only populated after execution.
        Try
            SqlComando.ExecuteNonQuery()
            ' CShort accepts only -32768 to 32767, so the procedure's return code must stay in that
            ' range or the conversion throws OverflowException. The value is then widened back to
            ' Integer for the caller. A procedure that ends without an explicit RETURN gives 0.
            PResultado = CShort(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ConexionSQLServer.Close()
        End Try
        Return (PResultado)
    End Function


    ''' <summary>
    ''' Deletes a sales order through gestion_BorraPedidoVentasC and returns that procedure's RETURN
    ''' status. It uses the same four-part document key as PresupuestoVentasC.
    ''' </summary>
    Public Function PedidoVentasC(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim ConexionSQLServer As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (ConexionSQLServer.State <> ConnectionState.Open) Then
                ConexionSQLServer.Open()
            End If
        Catch sqlex As SqlClient.SqlException
            MessageBox.Show(sqlex.Message)
            Throw
        End Try
        Dim SqlComando As New SqlClient.SqlCommand
        Dim PResultado As Integer
        SqlComando.Connection = ConexionSQLServer
        SqlComando.CommandText = "dbo.gestion_BorraPedidoVentasC"
        SqlComando.CommandType = CommandType.StoredProcedure 'Se indica que se ejecuta un procedimiento almacenado

        Dim PEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)  'Se crea el parametro con su tipo
        PEjercicio.Value = Ejercicio 'Se asigna el valor
        SqlComando.Parameters.Add(PEjercicio) 'Se añade el parametro

        Dim pCentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)  'Se crea el parametro con su tipo
        pCentro.Value = Centro 'Se asigna el valor
        SqlComando.Parameters.Add(pCentro) 'Se añade el parametro

        Dim PSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)  'Se crea el parametro con su tipo
        PSerie.Value = Serie 'Se asigna el valor
        SqlComando.Parameters.Add(PSerie) 'Se añade el parametro

        Dim PNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)  'Se crea el parametro con su tipo
        PNumero.Value = Numero 'Se asigna el valor
        SqlComando.Parameters.Add(PNumero) 'Se añade el parametro

        Dim PRETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)  'Se crea el parametro con su tipo
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(PRETURN_VALUE) 'Se añade el parametro

        Try
            SqlComando.ExecuteNonQuery()
            PResultado = CShort(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ConexionSQLServer.Close()
        End Try
        Return (PResultado)
    End Function


    ''' <summary>
    ''' Deletes a purchase order through gestion_BorraPedidoComprasC and returns the procedure's
    ''' RETURN status. The key is year, centre, series and number.
    ''' </summary>
    Public Function PedidoComprasC(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim ConexionSQLServer As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (ConexionSQLServer.State <> ConnectionState.Open) Then
                ConexionSQLServer.Open()
            End If
        Catch sqlex As SqlClient.SqlException
            MessageBox.Show(sqlex.Message)
            Throw
        End Try
        Dim SqlComando As New SqlClient.SqlCommand
        Dim PResultado As Integer
        SqlComando.Connection = ConexionSQLServer
        SqlComando.CommandText = "dbo.gestion_BorraPedidoComprasC"
        SqlComando.CommandType = CommandType.StoredProcedure 'Se indica que se ejecuta un procedimiento almacenado

        Dim PEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)  'Se crea el parametro con su tipo
        PEjercicio.Value = Ejercicio 'Se asigna el valor
        SqlComando.Parameters.Add(PEjercicio) 'Se añade el parametro

        Dim pCentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)  'Se crea el parametro con su tipo
        pCentro.Value = Centro 'Se asigna el valor
        SqlComando.Parameters.Add(pCentro) 'Se añade el parametro

        Dim PSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)  'Se crea el parametro con su tipo
        PSerie.Value = Serie 'Se asigna el valor
        SqlComando.Parameters.Add(PSerie) 'Se añade el parametro

        Dim PNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)  'Se crea el parametro con su tipo
        PNumero.Value = Numero 'Se asigna el valor
        SqlComando.Parameters.Add(PNumero) 'Se añade el parametro

        Dim PRETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)  'Se crea el parametro con su tipo
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(PRETURN_VALUE) 'Se añade el parametro

        Try
            SqlComando.ExecuteNonQuery()
            PResultado = CShort(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ConexionSQLServer.Close()
        End Try
        Return (PResultado)
    End Function


    ''' <summary>
    ''' Deletes a sales delivery note through gestion_BorraAlbaranVentasC and returns the
    ''' procedure's RETURN status.
    ''' </summary>
    Public Function AlbaranVentasC(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim ConexionSQLServer As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (ConexionSQLServer.State <> ConnectionState.Open) Then
                ConexionSQLServer.Open()
            End If
        Catch sqlex As SqlClient.SqlException
            MessageBox.Show(sqlex.Message)
            Throw
        End Try
        Dim SqlComando As New SqlClient.SqlCommand
        Dim PResultado As Integer
        SqlComando.Connection = ConexionSQLServer
        SqlComando.CommandText = "dbo.gestion_BorraAlbaranVentasC"
        SqlComando.CommandType = CommandType.StoredProcedure 'Se indica que se ejecuta un procedimiento almacenado

        Dim PEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)  'Se crea el parametro con su tipo
        PEjercicio.Value = Ejercicio 'Se asigna el valor
        SqlComando.Parameters.Add(PEjercicio) 'Se añade el parametro

        Dim pCentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)  'Se crea el parametro con su tipo
        pCentro.Value = Centro 'Se asigna el valor
        SqlComando.Parameters.Add(pCentro) 'Se añade el parametro

        Dim PSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)  'Se crea el parametro con su tipo
        PSerie.Value = Serie 'Se asigna el valor
        SqlComando.Parameters.Add(PSerie) 'Se añade el parametro

        Dim PNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)  'Se crea el parametro con su tipo
        PNumero.Value = Numero 'Se asigna el valor
        SqlComando.Parameters.Add(PNumero) 'Se añade el parametro

        Dim PRETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)  'Se crea el parametro con su tipo
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(PRETURN_VALUE) 'Se añade el parametro

        Try
            SqlComando.ExecuteNonQuery()
            PResultado = CShort(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ConexionSQLServer.Close()
        End Try
        Return (PResultado)
    End Function


    ''' <summary>
    ''' Deletes a purchase delivery note through gestion_BorraAlbaranComprasC and returns the
    ''' procedure's RETURN status.
    ''' </summary>
    Public Function AlbaranComprasC(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim ConexionSQLServer As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (ConexionSQLServer.State <> ConnectionState.Open) Then
                ConexionSQLServer.Open()
            End If
        Catch sqlex As SqlClient.SqlException
            MessageBox.Show(sqlex.Message)
            Throw
        End Try
        Dim SqlComando As New SqlClient.SqlCommand
        Dim PResultado As Integer
        SqlComando.Connection = ConexionSQLServer
        SqlComando.CommandText = "dbo.gestion_BorraAlbaranComprasC"
        SqlComando.CommandType = CommandType.StoredProcedure 'Se indica que se ejecuta un procedimiento almacenado

        Dim PEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)  'Se crea el parametro con su tipo
        PEjercicio.Value = Ejercicio 'Se asigna el valor
        SqlComando.Parameters.Add(PEjercicio) 'Se añade el parametro

        Dim pCentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)  'Se crea el parametro con su tipo
        pCentro.Value = Centro 'Se asigna el valor
        SqlComando.Parameters.Add(pCentro) 'Se añade el parametro

        Dim PSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)  'Se crea el parametro con su tipo
        PSerie.Value = Serie 'Se asigna el valor
        SqlComando.Parameters.Add(PSerie) 'Se añade el parametro

        Dim PNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)  'Se crea el parametro con su tipo
        PNumero.Value = Numero 'Se asigna el valor
        SqlComando.Parameters.Add(PNumero) 'Se añade el parametro

        Dim PRETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)  'Se crea el parametro con su tipo
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(PRETURN_VALUE) 'Se añade el parametro

        Try
            SqlComando.ExecuteNonQuery()
            PResultado = CShort(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ConexionSQLServer.Close()
        End Try
        Return (PResultado)
    End Function


    ''' <summary>
    ''' Deletes a sales invoice through gestion_BorraFacturaVentasC and returns the procedure's
    ''' RETURN status.
    ''' </summary>
    Public Function FacturaVentasC(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim ConexionSQLServer As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (ConexionSQLServer.State <> ConnectionState.Open) Then
                ConexionSQLServer.Open()
            End If
        Catch sqlex As SqlClient.SqlException
            MessageBox.Show(sqlex.Message)
            Throw
        End Try
        Dim SqlComando As New SqlClient.SqlCommand
        Dim PResultado As Integer
        SqlComando.Connection = ConexionSQLServer
        SqlComando.CommandText = "dbo.gestion_BorraFacturaVentasC"
        SqlComando.CommandType = CommandType.StoredProcedure 'Se indica que se ejecuta un procedimiento almacenado

        Dim PEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)  'Se crea el parametro con su tipo
        PEjercicio.Value = Ejercicio 'Se asigna el valor
        SqlComando.Parameters.Add(PEjercicio) 'Se añade el parametro

        Dim pCentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)  'Se crea el parametro con su tipo
        pCentro.Value = Centro 'Se asigna el valor
        SqlComando.Parameters.Add(pCentro) 'Se añade el parametro

        Dim PSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)  'Se crea el parametro con su tipo
        PSerie.Value = Serie 'Se asigna el valor
        SqlComando.Parameters.Add(PSerie) 'Se añade el parametro

        Dim PNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)  'Se crea el parametro con su tipo
        PNumero.Value = Numero 'Se asigna el valor
        SqlComando.Parameters.Add(PNumero) 'Se añade el parametro

        Dim PRETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)  'Se crea el parametro con su tipo
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(PRETURN_VALUE) 'Se añade el parametro

        Try
            SqlComando.ExecuteNonQuery()
            PResultado = CShort(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ConexionSQLServer.Close()
        End Try
        Return (PResultado)
    End Function


    ''' <summary>
    ''' This calls gestion_BorraFacturarVentasC, which is a different procedure from the
    ''' gestion_BorraFacturaVentasC called by FacturaVentasC. The two names differ by one letter, so
    ''' keep them distinct when editing either method.
    ''' </summary>
    Public Function FacturarVentasC(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim ConexionSQLServer As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (ConexionSQLServer.State <> ConnectionState.Open) Then
                ConexionSQLServer.Open()
            End If
        Catch sqlex As SqlClient.SqlException
            MessageBox.Show(sqlex.Message)
            Throw
        End Try
        Dim SqlComando As New SqlClient.SqlCommand
        Dim PResultado As Integer
        SqlComando.Connection = ConexionSQLServer
        SqlComando.CommandText = "dbo.gestion_BorraFacturarVentasC"
        SqlComando.CommandType = CommandType.StoredProcedure 'Se indica que se ejecuta un procedimiento almacenado

        Dim PEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)  'Se crea el parametro con su tipo
        PEjercicio.Value = Ejercicio 'Se asigna el valor
        SqlComando.Parameters.Add(PEjercicio) 'Se añade el parametro

        Dim pCentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)  'Se crea el parametro con su tipo
        pCentro.Value = Centro 'Se asigna el valor
        SqlComando.Parameters.Add(pCentro) 'Se añade el parametro

        Dim PSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)  'Se crea el parametro con su tipo
        PSerie.Value = Serie 'Se asigna el valor
        SqlComando.Parameters.Add(PSerie) 'Se añade el parametro

        Dim PNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)  'Se crea el parametro con su tipo
        PNumero.Value = Numero 'Se asigna el valor
        SqlComando.Parameters.Add(PNumero) 'Se añade el parametro

        Dim PRETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)  'Se crea el parametro con su tipo
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(PRETURN_VALUE) 'Se añade el parametro

        Try
            SqlComando.ExecuteNonQuery()
            PResultado = CShort(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ConexionSQLServer.Close()
        End Try
        Return (PResultado)
    End Function


    ''' <summary>
    ''' Deletes a purchase invoice through gestion_BorraFacturaComprasC and returns the procedure's
    ''' RETURN status.
    ''' </summary>
    Public Function FacturaComprasC(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim ConexionSQLServer As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (ConexionSQLServer.State <> ConnectionState.Open) Then
                ConexionSQLServer.Open()
            End If
        Catch sqlex As SqlClient.SqlException
            MessageBox.Show(sqlex.Message)
            Throw
        End Try
        Dim SqlComando As New SqlClient.SqlCommand
        Dim PResultado As Integer
        SqlComando.Connection = ConexionSQLServer
        SqlComando.CommandText = "dbo.gestion_BorraFacturaComprasC"
        SqlComando.CommandType = CommandType.StoredProcedure 'Se indica que se ejecuta un procedimiento almacenado

        Dim PEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)  'Se crea el parametro con su tipo
        PEjercicio.Value = Ejercicio 'Se asigna el valor
        SqlComando.Parameters.Add(PEjercicio) 'Se añade el parametro

        Dim pCentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)  'Se crea el parametro con su tipo
        pCentro.Value = Centro 'Se asigna el valor
        SqlComando.Parameters.Add(pCentro) 'Se añade el parametro

        Dim PSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)  'Se crea el parametro con su tipo
        PSerie.Value = Serie 'Se asigna el valor
        SqlComando.Parameters.Add(PSerie) 'Se añade el parametro

        Dim PNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)  'Se crea el parametro con su tipo
        PNumero.Value = Numero 'Se asigna el valor
        SqlComando.Parameters.Add(PNumero) 'Se añade el parametro

        Dim PRETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)  'Se crea el parametro con su tipo
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(PRETURN_VALUE) 'Se añade el parametro

        Try
            SqlComando.ExecuteNonQuery()
            PResultado = CShort(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ConexionSQLServer.Close()
        End Try
        Return (PResultado)
    End Function


    ''' <summary>
    ''' Deletes a work order through gestion_BorraOrdenTrabajoC and returns the procedure's RETURN
    ''' status.
    ''' </summary>
    Public Function OrdenTrabajoC(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim ConexionSQLServer As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (ConexionSQLServer.State <> ConnectionState.Open) Then
                ConexionSQLServer.Open()
            End If
        Catch sqlex As SqlClient.SqlException
            MessageBox.Show(sqlex.Message)
            Throw
        End Try
        Dim SqlComando As New SqlClient.SqlCommand
        Dim PResultado As Integer
        SqlComando.Connection = ConexionSQLServer
        SqlComando.CommandText = "dbo.gestion_BorraOrdenTrabajoC"
        SqlComando.CommandType = CommandType.StoredProcedure 'Se indica que se ejecuta un procedimiento almacenado

        Dim PEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)  'Se crea el parametro con su tipo
        PEjercicio.Value = Ejercicio 'Se asigna el valor
        SqlComando.Parameters.Add(PEjercicio) 'Se añade el parametro

        Dim pCentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)  'Se crea el parametro con su tipo
        pCentro.Value = Centro 'Se asigna el valor
        SqlComando.Parameters.Add(pCentro) 'Se añade el parametro

        Dim PSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)  'Se crea el parametro con su tipo
        PSerie.Value = Serie 'Se asigna el valor
        SqlComando.Parameters.Add(PSerie) 'Se añade el parametro

        Dim PNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)  'Se crea el parametro con su tipo
        PNumero.Value = Numero 'Se asigna el valor
        SqlComando.Parameters.Add(PNumero) 'Se añade el parametro

        Dim PRETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)  'Se crea el parametro con su tipo
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(PRETURN_VALUE) 'Se añade el parametro

        Try
            SqlComando.ExecuteNonQuery()
            PResultado = CShort(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ConexionSQLServer.Close()
        End Try
        Return (PResultado)
    End Function

    ''' <summary>
    ''' Deletes a stock movement through gestion_BorraMovimientoAlmacenC and returns the procedure's
    ''' RETURN status. Its centre parameter name differs from the other document deletes.
    ''' </summary>
    Public Function MovimientoAlmacenC(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim ConexionSQLServer As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (ConexionSQLServer.State <> ConnectionState.Open) Then
                ConexionSQLServer.Open()
            End If
        Catch sqlex As SqlClient.SqlException
            MessageBox.Show(sqlex.Message)
            Throw
        End Try
        Dim SqlComando As New SqlClient.SqlCommand
        Dim PResultado As Integer
        SqlComando.Connection = ConexionSQLServer
        SqlComando.CommandText = "dbo.gestion_BorraMovimientoAlmacenC"
        SqlComando.CommandType = CommandType.StoredProcedure 'Se indica que se ejecuta un procedimiento almacenado

        Dim PEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)  'Se crea el parametro con su tipo
        PEjercicio.Value = Ejercicio 'Se asigna el valor
        SqlComando.Parameters.Add(PEjercicio) 'Se añade el parametro

        ' This procedure takes its centre parameter as @centro, while every other document delete
        ' here sends @Idcentro. Stored procedure parameters are bound by name, so this name must
        ' match the procedure's own declaration, not the pattern of the neighbouring methods.
        Dim pCentro As New SqlClient.SqlParameter("@centro", SqlDbType.Int)  'Se crea el parametro con su tipo
        pCentro.Value = Centro 'Se asigna el valor
        SqlComando.Parameters.Add(pCentro) 'Se añade el parametro

        Dim PSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)  'Se crea el parametro con su tipo
        PSerie.Value = Serie 'Se asigna el valor
        SqlComando.Parameters.Add(PSerie) 'Se añade el parametro

        Dim PNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)  'Se crea el parametro con su tipo
        PNumero.Value = Numero 'Se asigna el valor
        SqlComando.Parameters.Add(PNumero) 'Se añade el parametro

        Dim PRETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)  'Se crea el parametro con su tipo
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(PRETURN_VALUE) 'Se añade el parametro

        Try
            SqlComando.ExecuteNonQuery()
            PResultado = CShort(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ConexionSQLServer.Close()
        End Try
        Return (PResultado)
    End Function

    ''' <summary>
    ''' Deletes a customer deposit through gestion_BorraDepositoClienteC and returns the procedure's
    ''' RETURN status.
    ''' </summary>
    Public Function DepositoClienteC(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim ConexionSQLServer As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (ConexionSQLServer.State <> ConnectionState.Open) Then
                ConexionSQLServer.Open()
            End If
        Catch sqlex As SqlClient.SqlException
            MessageBox.Show(sqlex.Message)
            Throw
        End Try
        Dim SqlComando As New SqlClient.SqlCommand
        Dim PResultado As Integer
        SqlComando.Connection = ConexionSQLServer
        SqlComando.CommandText = "dbo.gestion_BorraDepositoClienteC"
        SqlComando.CommandType = CommandType.StoredProcedure 'Se indica que se ejecuta un procedimiento almacenado

        Dim PEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)  'Se crea el parametro con su tipo
        PEjercicio.Value = Ejercicio 'Se asigna el valor
        SqlComando.Parameters.Add(PEjercicio) 'Se añade el parametro

        Dim pCentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)  'Se crea el parametro con su tipo
        pCentro.Value = Centro 'Se asigna el valor
        SqlComando.Parameters.Add(pCentro) 'Se añade el parametro

        Dim PSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)  'Se crea el parametro con su tipo
        PSerie.Value = Serie 'Se asigna el valor
        SqlComando.Parameters.Add(PSerie) 'Se añade el parametro

        Dim PNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)  'Se crea el parametro con su tipo
        PNumero.Value = Numero 'Se asigna el valor
        SqlComando.Parameters.Add(PNumero) 'Se añade el parametro

        Dim PRETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)  'Se crea el parametro con su tipo
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(PRETURN_VALUE) 'Se añade el parametro

        Try
            SqlComando.ExecuteNonQuery()
            PResultado = CShort(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ConexionSQLServer.Close()
        End Try
        Return (PResultado)
    End Function


    ''' <summary>
    ''' Deletes an inventory through gestion_BorraInventarioC and returns the procedure's RETURN
    ''' status. The key is the same year, centre, series and number used by the other documents.
    ''' </summary>
    Public Function InventarioC(ByVal CadenaConexion As String, ByVal Ejercicio As Integer, ByVal Centro As Integer, ByVal Serie As String, ByVal Numero As Integer) As Integer
        Dim ConexionSQLServer As New SqlClient.SqlConnection(CadenaConexion)
        Try
            If (ConexionSQLServer.State <> ConnectionState.Open) Then
                ConexionSQLServer.Open()
            End If
        Catch sqlex As SqlClient.SqlException
            MessageBox.Show(sqlex.Message)
            Throw
        End Try
        Dim SqlComando As New SqlClient.SqlCommand
        Dim PResultado As Integer
        SqlComando.Connection = ConexionSQLServer
        SqlComando.CommandText = "dbo.gestion_BorraInventarioC"
        SqlComando.CommandType = CommandType.StoredProcedure 'Se indica que se ejecuta un procedimiento almacenado

        Dim PEjercicio As New SqlClient.SqlParameter("@Ejercicio", SqlDbType.Int)  'Se crea el parametro con su tipo
        PEjercicio.Value = Ejercicio 'Se asigna el valor
        SqlComando.Parameters.Add(PEjercicio) 'Se añade el parametro

        ' The local variable is named differently from the other methods, but the parameter sent
        ' is still @Idcentro.
        Dim PIdcentro As New SqlClient.SqlParameter("@Idcentro", SqlDbType.Int)  'Se crea el parametro con su tipo
        PIdcentro.Value = Centro 'Se asigna el valor
        SqlComando.Parameters.Add(PIdcentro) 'Se añade el parametro

        Dim PSerie As New SqlClient.SqlParameter("@Serie", SqlDbType.Char)  'Se crea el parametro con su tipo
        PSerie.Value = Serie 'Se asigna el valor
        SqlComando.Parameters.Add(PSerie) 'Se añade el parametro

        Dim PNumero As New SqlClient.SqlParameter("@Numero", SqlDbType.Decimal)  'Se crea el parametro con su tipo
        PNumero.Value = Numero 'Se asigna el valor
        SqlComando.Parameters.Add(PNumero) 'Se añade el parametro

        Dim PRETURN_VALUE As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)  'Se crea el parametro con su tipo
        PRETURN_VALUE.Direction = ParameterDirection.ReturnValue
        SqlComando.Parameters.Add(PRETURN_VALUE) 'Se añade el parametro

        ' Procedure errors are not caught and propagate to the caller as SqlException.
        Try
            SqlComando.ExecuteNonQuery()
            PResultado = CShort(SqlComando.Parameters("@RETURN_VALUE").Value)
        Finally
            ConexionSQLServer.Close()
        End Try
        Return (PResultado)
    End Function

End Class
End Namespace
