Imports System.Data.SqlClient
Partial Public Class FrmCargandoTablas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The databases of this company and the CREATE statements FrmCreaEntorno sends to each: for gestion its
    ''' TablasGestion and ProcedimientosGestion; for contabilidad, zalrera and SchedulerData the statements that
    ''' CreaTablasContabilidad, CreaTablasZalreRa and CreaTablasAgenda hold as string literals, read from their
    ''' compiled bodies, so that nothing is copied here. Procedures are ProcedimientosGestion and every
    ''' "CREATE PROCEDURE" of the others; the rest are tables and indexes.
    ''' </summary>
    Private Function Sentencias(ByVal Entorno As FrmCreaEntorno) As List(Of KeyValuePair(Of String, String))
        Dim Lista As New List(Of KeyValuePair(Of String, String))
        For Each Texto As String In Entorno.TablasGestion()
            Lista.Add(New KeyValuePair(Of String, String)(My.Settings.ConexionGestion, Texto))
        Next
        For Each Texto As String In Entorno.ProcedimientosGestion()
            Lista.Add(New KeyValuePair(Of String, String)(My.Settings.ConexionGestion, Texto))
        Next
        For Each Base As String() In New String()() {New String() {My.Settings.ConexionContabilidad, "CreaTablasContabilidad"},
                                                        New String() {My.Settings.ConexionZalrera, "CreaTablasZalreRa"},
                                                        New String() {My.Settings.ConexionAgenda, "CreaTablasAgenda"}}
            Dim Metodo As Reflection.MethodInfo = GetType(FrmCreaEntorno).GetMethod(Base(1))
            Dim IL() As Byte = Metodo.GetMethodBody().GetILAsByteArray()
            ' ldstr (0x72) is followed by a user-string token, whose top byte is 0x70.
            For i As Integer = 0 To IL.Length - 5
                If IL(i) = &H72 AndAlso IL(i + 4) = &H70 Then
                    Dim Texto As String = Metodo.Module.ResolveString(BitConverter.ToInt32(IL, i + 1))
                    If Texto.StartsWith("CREATE ", StringComparison.OrdinalIgnoreCase) Then
                        Lista.Add(New KeyValuePair(Of String, String)(Base(0), Texto))
                    End If
                End If
            Next
        Next
        Return Lista
    End Function

    ''' <summary>
    ''' Creates the tables the databases lack (a CREATE TABLE of an existing table fails and is passed over) and
    ''' the indexes ExisteIndice does not find, then the initial rows FrmCreaEntorno gives each database.
    ''' </summary>
    Private Sub Tablas()
        Dim Entorno As New FrmCreaEntorno(oServidor, oEjercicio, oEmpresa, oPath)
        Dim Lista As List(Of KeyValuePair(Of String, String)) = Sentencias(Entorno)
        Dim i As Integer = 0
        Form1.ProgressBar1.Visible = True
        Form1.ProgressBar1.Value = 0
        Form1.ProgressBar1.Maximum = Lista.Count
        For Each Sentencia As KeyValuePair(Of String, String) In Lista
            Dim Partes() As String = Sentencia.Value.Split(New Char() {" "c, "("c, "["c, "]"c, "."c}, StringSplitOptions.RemoveEmptyEntries)
            Try
                If Partes(1).ToUpper = "TABLE" Then
                    Ejecuta(Sentencia.Key, Sentencia.Value)
                ElseIf Partes(1).ToUpper = "INDEX" AndAlso ExisteIndice(Sentencia.Key, Partes(2), Partes(5)) = 0 Then
                    ' CREATE INDEX [IX] ON [dbo].[tabla] (...)
                    Ejecuta(Sentencia.Key, Sentencia.Value)
                End If
            Catch ex As Exception
            End Try
            i = i + 1
            Form1.ProgressBar1.Value = i
        Next
        Entorno.CreaRegistros(My.Settings.ConexionZalrera, 1)
        Entorno.CreaRegistros(My.Settings.ConexionZalrera, 2)
        Entorno.CreaRegistros(My.Settings.ConexionContabilidad, 43)
        Entorno.CreaRegistros(My.Settings.ConexionContabilidad, 44)
        Entorno.CreaRegistros(My.Settings.ConexionContabilidad, 49)
        Entorno.Dispose()
        Form1.ProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Drops every stored procedure FrmCreaEntorno creates (when it is there) and creates it again, so that the
    ''' databases hold the procedures of this version.
    ''' </summary>
    Private Sub Procedimientos()
        Dim Entorno As New FrmCreaEntorno(oServidor, oEjercicio, oEmpresa, oPath)
        Dim Lista As List(Of KeyValuePair(Of String, String)) = Sentencias(Entorno)
        Dim i As Integer = 0
        Form1.ProgressBar1.Visible = True
        Form1.ProgressBar1.Value = 0
        Form1.ProgressBar1.Maximum = Lista.Count
        For Each Sentencia As KeyValuePair(Of String, String) In Lista
            Dim Partes() As String = Sentencia.Value.Split(New Char() {" "c, "("c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If Partes(1).ToUpper = "PROCEDURE" Then
                Try
                    Ejecuta(Sentencia.Key, "DROP PROCEDURE " & Partes(2))
                Catch ex As Exception
                End Try
                Try
                    Ejecuta(Sentencia.Key, Sentencia.Value)
                Catch ex As Exception
                End Try
            End If
            i = i + 1
            Form1.ProgressBar1.Value = i
        Next
        Entorno.Dispose()
        Form1.ProgressBar1.Visible = False
    End Sub

    Private Sub Ejecuta(ByVal Cadena As String, ByVal Sentencia As String)
        Using cn As New SqlConnection(Cadena)
            cn.Open()
            Dim cmd As New SqlCommand(Sentencia, cn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class
