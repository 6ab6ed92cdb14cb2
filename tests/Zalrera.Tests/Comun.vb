Imports System.Data.SqlClient
Imports Zalrera.Datos

' The tests share the working folder, the forms' shared state and the program's settings files.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the zalrera database of the SQL Server stand-in on this machine, and the
''' program's settings files in the working folder, beside error_es.config and zalrera_es.resources.
''' </summary>
Module Comun
    Public Const Servidor As String = "localhost"
    Public Const CadenaZalrera As String = "Server=localhost; database=zalrera; integrated security=yes"
    Private ReadOnly Azar As New Random

    ''' <summary>A user or program number that no other test uses.</summary>
    Public Function NuevoId() As Integer
        Return Azar.Next(100000, 999999999)
    End Function

    Public Function Escalar(ByVal Sql As String, ByVal ParamArray Valores() As Object) As Object
        Using cn As New SqlConnection(CadenaZalrera)
            cn.Open()
            Dim cmd As New SqlCommand(Sql, cn)
            For i As Integer = 0 To Valores.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, Valores(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Writes the program's settings file as the framework names it: the process name with
    ''' ".config" (read by LeError) and the same name cut at its first dot (read by the main window).
    ''' The server goes in encrypted with the framework's key, as the main window reads it.
    ''' </summary>
    Public Sub PreparaConfiguracion()
        Environment.CurrentDirectory = IO.Path.GetDirectoryName(GetType(Comun).Assembly.Location)
        Dim Nombre As String = New Entorno().NombreExe()
        Dim Texto As String = "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf &
            "<configuration><appSettings>" &
            "<add key=""Servidor"" value=""" & New ArchivoXml().Encripta(Servidor, "zalrera", 1) & """ />" &
            "<add key=""Version"" value="""" /><add key=""Idioma"" value=""es"" />" &
            "</appSettings></configuration>"
        IO.File.WriteAllText(Nombre & ".config", Texto)
        If Nombre.IndexOf(".") > 0 Then IO.File.WriteAllText(Nombre.Substring(0, Nombre.IndexOf(".")) & ".config", Texto)
    End Sub
End Module

''' <summary>
''' Closes from the thread's own message loop each modal box that the code under test opens,
''' and keeps the title of each.
''' </summary>
Public Class CierraMensajes
    Implements IDisposable
    Public ReadOnly Titulos As New List(Of String)
    Private WithEvents Reloj As New Timer With {.Interval = 100}

    Public Sub New()
        Reloj.Start()
    End Sub

    Private Sub Reloj_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Reloj.Tick
        For Each Abierto As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Abierto.Modal Then
                Titulos.Add(Abierto.Text)
                Abierto.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Reloj.Dispose()
    End Sub
End Class

''' <summary>
''' Base of the tests that use the database: a message box that the code opens on a failure is
''' closed and its title kept in Avisos, so that the test fails instead of waiting.
''' </summary>
Public MustInherit Class PruebaDeDatos
    Implements IDisposable
    Protected ReadOnly Avisos As New CierraMensajes

    Public Sub Dispose() Implements IDisposable.Dispose
        Avisos.Dispose()
    End Sub
End Class
