' Installs a SQL Server stored procedure that moves the contador row for a given ejercicio,
' centro, serie and tipo forward to a new document number. It opens the connection, drops any
' existing copy of the procedure and then creates it again.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Windows.Forms

Namespace Datos
Partial Public Class Modifica

#Region "Metodos de actualizacion de tablas cuyo cliente utiliza Gestion"

    ''' <summary>
    ''' Reinstalls gestion_ActualizaNumeroDocumento. Drop and create run as separate commands
    ''' because CREATE PROCEDURE must start its own batch. Returns True once the procedure is in place.
    ''' </summary>
    Public Function ActualizaNuevoDocumento(ByVal CadenaConexion As String) As Boolean

        Dim Cnn As New SqlConnection(CadenaConexion)
        Try

            If Cnn.State <> ConnectionState.Open Then
                Cnn.Open()
            End If
        Catch sqlex As SqlException
            ' The open error is shown to the user and then rethrown unchanged, so the caller still
            ' receives the exception.
            MessageBox.Show(sqlex.Message)
            Throw
        End Try
        Dim Cmm As New SqlCommand
        Cmm.Connection = Cnn
        Cmm.CommandType = CommandType.Text
        ' Dropping first lets the method be rerun; without it, a second CREATE would fail because
        ' the procedure already exists.
        Cmm.CommandText = "IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.ROUTINES WHERE ROUTINE_NAME = 'gestion_ActualizaNumeroDocumento') DROP PROCEDURE gestion_ActualizaNumeroDocumento"
        Try
            Cmm.ExecuteNonQuery()
            Cmm.Connection = Cnn
            ' Stored 120 with @Numero 118 returns 1 and leaves the row; @Numero 121 sets it to 121
            ' and returns 0. With no matching row the comparison is NULL, so the UPDATE runs,
            ' changes nothing and returns 0.
            Cmm.CommandText = "CREATE PROCEDURE dbo.gestion_ActualizaNumeroDocumento(@Ejercicio int,@Centro int = 0,@Serie char(4)=''," & _
            "@Tipo int = 1,@Numero numeric) " & _
                "WITH ENCRYPTION " & _
                "AS " & _
                "SET NOCOUNT ON " & _
                "IF @Numero <= (select numero from contador where ejercicio=@Ejercicio and idcentro=@Centro and serie=@Serie and" & _
                " tipo=@Tipo) " & _
                "Return 1 " & _
                "Else " & _
                "UPDATE contador " & _
                "SET numero = @Numero " & _
                "WHERE idcentro=@Centro and ejercicio=@Ejercicio and serie=@Serie and tipo=@Tipo " & _
                "RETURN 0"
            Cmm.ExecuteNonQuery()
            ' The method never returns False: any SqlException leaves it after Finally disposes
            ' the command and closes the connection.
            Return True
        Finally
            Cmm.Dispose()
            Cnn.Close()
        End Try

    End Function
#End Region


End Class
End Namespace
