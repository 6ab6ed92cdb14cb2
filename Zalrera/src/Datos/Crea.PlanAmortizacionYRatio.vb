' Inserts new records through SQL Server stored procedures: one call adds an amortization plan row
' and the other adds a ratio definition. Both functions follow the same path. They open a fresh
' connection from the supplied string, bind each argument to a typed parameter, run the procedure,
' and return the integer the procedure hands back through its return value. No state is shared
' between calls, and each call opens and closes its own connection, so the functions can be called
' in any order.
Namespace Datos
Partial Public Class Crea

    ''' <summary>
    ''' Returns whatever integer dbo.conta_NuevoPlanAmortizacion produces with its RETURN statement;
    ''' what that number means is decided by the procedure.
    ''' </summary>
    Public Function NuevoPlanAmortizacion(ByVal CadenaConexion As String, ByVal codigo As Integer, ByVal fecha As Date, ByVal codficiente As Double, ByVal importe As Double, ByVal deterioro As Double, ByVal contabilizado As Boolean, ByVal acumulado As Double) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)

        Try
            ' A newly built connection is always closed, so this always opens it. On failure the
            ' message is shown and the exception is rethrown, so the caller still sees it and the
            ' procedure is never run.
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim sentencia As New SqlClient.SqlCommand()
        sentencia.Connection = Conexion
        ' With CommandType.StoredProcedure, the parameter names added below must match the names
        ' the procedure declares.
        sentencia.CommandText = "dbo.conta_NuevoPlanAmortizacion"
        sentencia.CommandType = CommandType.StoredProcedure

        Dim parametro As New SqlClient.SqlParameter("@Codigo", SqlDbType.Int)
        parametro.Value = codigo
        sentencia.Parameters.Add(parametro)

        Dim pfecha As New SqlClient.SqlParameter("@fecha", SqlDbType.DateTime)
        pfecha.Value = fecha
        sentencia.Parameters.Add(pfecha)

        ' Float is SQL Server's 64-bit floating type, so the Double passes at full precision,
        ' unlike the money parameters below.
        Dim pcodficiente As New SqlClient.SqlParameter("@codficiente", SqlDbType.Float)
        pcodficiente.Value = codficiente
        sentencia.Parameters.Add(pcodficiente)

        ' The money type keeps only four decimal places, so finer fractions of the Double are not
        ' stored.
        Dim pimporte As New SqlClient.SqlParameter("@importe", SqlDbType.Money)
        pimporte.Value = importe
        sentencia.Parameters.Add(pimporte)

        Dim pdeterioro As New SqlClient.SqlParameter("@deterioro", SqlDbType.Money)
        pdeterioro.Value = deterioro
        sentencia.Parameters.Add(pdeterioro)

        ' Bit receives True as 1 and False as 0.
        Dim pcontabilizado As New SqlClient.SqlParameter("@contabilizado", SqlDbType.Bit)
        pcontabilizado.Value = contabilizado
        sentencia.Parameters.Add(pcontabilizado)

        Dim pacumulado As New SqlClient.SqlParameter("@acumulado", SqlDbType.Money)
        pacumulado.Value = acumulado
        sentencia.Parameters.Add(pacumulado)

        ' A ReturnValue parameter is filled only after the command has executed, which is why it
        ' is read after ExecuteNonQuery.
        Dim parametroRetorno As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parametroRetorno.Direction = ParameterDirection.ReturnValue
        sentencia.Parameters.Add(parametroRetorno)

        Dim numero As Integer
        Try
            sentencia.ExecuteNonQuery()
            numero = CInt(sentencia.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            ' The connection is closed even when execution or the CInt conversion throws. In that
            ' case numero is never returned, because the exception propagates.
            Conexion.Close()
        End Try
        Return numero
    End Function


    ''' <summary>
    ''' Returns the integer that dbo.conta_NuevoRatio gives through its RETURN statement, using the
    ''' same open, bind, execute and close sequence as the function above.
    ''' </summary>
    Public Function NuevoRatio(ByVal CadenaConexion As String, ByVal descripcion As String, ByVal desnumerador As String, ByVal cuentanumera As String, ByVal formulanumera As String, ByVal desdenominador As String, ByVal cuentadenomina As String, ByVal formulademonina As String) As Integer
        Dim Conexion As New SqlClient.SqlConnection(CadenaConexion)

        Try
            If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        Catch ex As SqlClient.SqlException
            MessageBox.Show(ex.Message)
            Throw
        End Try

        Dim sentencia As New SqlClient.SqlCommand()
        sentencia.Connection = Conexion
        sentencia.CommandText = "dbo.conta_NuevoRatio"
        sentencia.CommandType = CommandType.StoredProcedure

        ' No size is set on these NVarChar parameters, so the provider takes the size from the
        ' length of each string value.
        Dim parametro As New SqlClient.SqlParameter("@descripcion", SqlDbType.NVarChar)
        parametro.Value = descripcion
        sentencia.Parameters.Add(parametro)

        Dim pdesnumerador As New SqlClient.SqlParameter("@desnumerador", SqlDbType.NVarChar)
        pdesnumerador.Value = desnumerador
        sentencia.Parameters.Add(pdesnumerador)

        Dim pcuentanumera As New SqlClient.SqlParameter("@cuentanumera", SqlDbType.NVarChar)
        pcuentanumera.Value = cuentanumera
        sentencia.Parameters.Add(pcuentanumera)

        Dim pformulanumera As New SqlClient.SqlParameter("@formulanumera", SqlDbType.NVarChar)
        pformulanumera.Value = formulanumera
        sentencia.Parameters.Add(pformulanumera)

        Dim pdesdenominador As New SqlClient.SqlParameter("@desdenominador", SqlDbType.NVarChar)
        pdesdenominador.Value = desdenominador
        sentencia.Parameters.Add(pdesdenominador)

        Dim pcuentadenomina As New SqlClient.SqlParameter("@cuentadenomina", SqlDbType.NVarChar)
        pcuentadenomina.Value = cuentadenomina
        sentencia.Parameters.Add(pcuentadenomina)

        Dim pformulademonina As New SqlClient.SqlParameter("@formulademonina", SqlDbType.NVarChar)
        pformulademonina.Value = formulademonina
        sentencia.Parameters.Add(pformulademonina)

        Dim parametroRetorno As New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        parametroRetorno.Direction = ParameterDirection.ReturnValue
        sentencia.Parameters.Add(parametroRetorno)

        Dim numero As Integer
        Try
            sentencia.ExecuteNonQuery()
            ' The return value is read only after execution, and the conversion to Integer happens
            ' inside the Try, so the connection is still closed if it fails.
            numero = CInt(sentencia.Parameters.Item("@RETURN_VALUE").Value)
        Finally
            Conexion.Close()
        End Try
        Return numero
    End Function

End Class
End Namespace
