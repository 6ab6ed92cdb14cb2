' Closes the form on a timer tick, and asks SQL Server, through Windows-authenticated connections,
' whether a named index exists on a table.
Imports System.Data.SqlClient
Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Whichever tick comes first closes the form.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Close()
    End Sub


    Public Function ExisteIndice(ByVal Servidor As String, ByVal BaseDatos As String, ByVal NombreIX As String, ByVal Tabla As String) As Integer

        ' The connection uses the current Windows identity, so no user name or password is stored.
        Dim StrBuilder As New System.Data.SqlClient.SqlConnectionStringBuilder
        Dim existe As Integer = 0
        With StrBuilder
            .DataSource = Servidor
            .InitialCatalog = BaseDatos
            .IntegratedSecurity = True
        End With
        ' If OBJECT_ID cannot resolve the table name it yields NULL, no row matches, and the query
        ' returns 0.
        Dim sqlcmd As String = "IF EXISTS (SELECT name FROM sysindexes WHERE name = @NombreIX AND id = OBJECT_ID(@Tabla)) SELECT 1 ELSE SELECT 0"
        Try
            Using Cnx As New SqlConnection(StrBuilder.ConnectionString)
                If Cnx.State <> ConnectionState.Open Then Cnx.Open()
                Dim cmd As New SqlCommand(sqlcmd, Cnx)
                cmd.Parameters.AddWithValue("@nombreIX", NombreIX)
                cmd.Parameters.AddWithValue("@Tabla", Tabla)
                ' The IF/ELSE always produces one row with one integer column, so ExecuteScalar
                ' reads exactly that value.
                Dim ValorDevuelto As Integer = CInt(cmd.ExecuteScalar)
                existe = ValorDevuelto
                Cnx.Close()
            End Using
        Catch

        End Try
        ' Returns 1 when an index with this name exists on the given table, otherwise 0. Any
        ' connection or query error is swallowed and also gives 0.
        Return existe
    End Function

End Class
