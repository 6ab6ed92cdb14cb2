Imports System.Data.SqlClient
Partial Public Class FrmCreaEntorno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates the gestion database's tables (each once, its indexes after it) and then its
    ''' procedures, one SqlCommand a statement on one connection, as its siblings do. A failing
    ''' step stops the rest.
    ''' </summary>
    Sub CreaTablasGestion(ByVal Servidor As String)
        Dim cmd As SqlCommand
        Dim i As Integer = 0
        Dim Sentencias As New List(Of String)

        Sentencias.AddRange(TablasGestion())
        Sentencias.AddRange(ProcedimientosGestion())
        Form1.ProgressBar1.Visible = True
        Form1.ProgressBar1.Value = 0
        Form1.ProgressBar1.Maximum = Sentencias.Count
        Try
            Dim cn As New SqlConnection(Servidor)

            If cn.State = ConnectionState.Closed Then
                cn.Open()
            End If
            For Each Sentencia As String In Sentencias
                cmd = New SqlCommand(Sentencia, cn)
                cmd.ExecuteNonQuery()
                i = i + 1
                Form1.ProgressBar1.Value = i
            Next
            cn.Close()
        Catch ex As Exception

        End Try
        Form1.ProgressBar1.Visible = False
    End Sub

    ''' <summary>The CREATE TABLE statements of the gestion database, each table once, each CREATE INDEX after its table.</summary>
    Function TablasGestion() As String()
        Return New String() {
        }
    End Function

    ''' <summary>The CREATE PROCEDURE statements of the gestion database, block by block.</summary>
    Function ProcedimientosGestion() As String()
        Dim Lista As New List(Of String)
        Lista.AddRange(ProcedimientosGestionFacturaCompras())
        Return Lista.ToArray()
    End Function
End Class
