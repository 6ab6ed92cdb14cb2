Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

' The tests run Tablas.exe as the program is run and share the stand-in's databases.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: Tablas.exe beside them, run under Mono with the environment of the test run (the display
''' and the stand-in's Kerberos settings), and the SQL Server stand-in on this machine.
''' </summary>
Module Comun
    Private ReadOnly Azar As New Random

    ''' <summary>A company number no other test uses, so that its databases are new.</summary>
    Public Function NuevaEmpresa() As Integer
        Return Azar.Next(100000, 999999)
    End Function

    Public Function Cadena(ByVal BaseDatos As String) As String
        Return "Server=localhost; database=" & BaseDatos & "; integrated security=yes"
    End Function

    Public Function Carpeta() As String
        Dim Ruta As String = IO.Path.Combine(IO.Path.GetTempPath(), "tablas_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Ruta)
        Return Ruta
    End Function

    ''' <summary>Runs Tablas.exe with these arguments in the folder Trabajo and waits until it ends by itself.</summary>
    Public Function Lanza(ByVal Trabajo As String, ByVal Pantalla As String, ByVal ParamArray Argumentos() As String) As Process
        Dim Inicio As New ProcessStartInfo("mono")
        Inicio.Arguments = """" & IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Comun).Assembly.Location), "Tablas.exe") & """"
        For Each Argumento As String In Argumentos
            Inicio.Arguments &= " """ & Argumento & """"
        Next
        Inicio.WorkingDirectory = Trabajo
        Inicio.UseShellExecute = False
        If Pantalla IsNot Nothing Then Inicio.EnvironmentVariables("DISPLAY") = Pantalla
        Return Process.Start(Inicio)
    End Function

    Public Function Ejecuta(ByVal Trabajo As String, ByVal ParamArray Argumentos() As String) As Integer
        Using Programa As Process = Lanza(Trabajo, Nothing, Argumentos)
            Assert.True(Programa.WaitForExit(300000), "Tablas no termina")
            Return Programa.ExitCode
        End Using
    End Function

    Public Function Escalar(ByVal Conexion As String, ByVal Sql As String, ByVal ParamArray Valores() As Object) As Object
        Using cn As New SqlConnection(Conexion)
            cn.Open()
            Dim cmd As New SqlCommand(Sql, cn)
            For i As Integer = 0 To Valores.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, Valores(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>The stored procedures of a database.</summary>
    Public Function Procedimientos(ByVal Conexion As String) As List(Of String)
        Dim Lista As New List(Of String)
        Using cn As New SqlConnection(Conexion)
            cn.Open()
            Using Lector As SqlDataReader = New SqlCommand("SELECT ROUTINE_NAME FROM INFORMATION_SCHEMA.ROUTINES", cn).ExecuteReader()
                While Lector.Read()
                    Lista.Add(Lector.GetString(0).ToLower())
                End While
            End Using
        End Using
        Return Lista
    End Function

    ''' <summary>The tables of these CREATE TABLE statements that the database lacks.</summary>
    Public Function TablasQueFaltan(ByVal Conexion As String, ByVal Sentencias As IEnumerable(Of String)) As List(Of String)
        Dim Faltan As New List(Of String)
        For Each Tabla As String In Nombres(Sentencias, "TABLE")
            Try
                Escalar(Conexion, "SELECT COUNT(*) FROM [" & Tabla & "]")
            Catch ex As SqlException
                Faltan.Add(Tabla)
            End Try
        Next
        Return Faltan
    End Function

    ''' <summary>The procedures of these CREATE PROCEDURE statements that the database lacks.</summary>
    Public Function ProcedimientosQueFaltan(ByVal Conexion As String, ByVal Sentencias As IEnumerable(Of String)) As List(Of String)
        Dim Hay As List(Of String) = Procedimientos(Conexion)
        Return Nombres(Sentencias, "PROCEDURE").Where(Function(Nombre) Not Hay.Contains(Nombre.ToLower())).ToList()
    End Function

    ''' <summary>The names that "CREATE TABLE [dbo].[x]" or "CREATE PROCEDURE x(" statements give.</summary>
    Public Function Nombres(ByVal Sentencias As IEnumerable(Of String), ByVal Tipo As String) As List(Of String)
        Dim Lista As New List(Of String)
        For Each Sentencia As String In Sentencias
            Dim Partes() As String = Sentencia.Split(New Char() {" "c, "("c, "["c, "]"c, "."c}, StringSplitOptions.RemoveEmptyEntries)
            If Partes(1).ToUpper() <> Tipo Then Continue For
            Lista.Add(If(Partes(2).ToLower() = "dbo", Partes(3), Partes(2)))
        Next
        Return Lista
    End Function

    ''' <summary>The gestion statements as FrmCreaEntorno holds them.</summary>
    Public Function Gestion() As String()
        Using Entorno As New FrmCreaEntorno("localhost", 2026, 1, "")
            Return Entorno.TablasGestion().Concat(Entorno.ProcedimientosGestion()).ToArray()
        End Using
    End Function
End Module

''' <summary>
''' A display of the test's own (Xvfb), on which the buttons of a window of another process can be pressed.
''' </summary>
Public Class PantallaPropia
    Implements IDisposable
    Public Nombre As String
    ''' <summary>The window that Busca found last.</summary>
    Public Ventana As IntPtr
    Private Servidor As Process
    Private Conexion As IntPtr

    <DllImport("libX11.so.6")> Private Shared Function XOpenDisplay(ByVal Nombre As String) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XCloseDisplay(ByVal Pantalla As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XDefaultRootWindow(ByVal Pantalla As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XQueryTree(ByVal Pantalla As IntPtr, ByVal Ventana As IntPtr, ByRef Raiz As IntPtr, ByRef Padre As IntPtr, ByRef Hijas As IntPtr, ByRef Cuantas As UInteger) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XFetchName(ByVal Pantalla As IntPtr, ByVal Ventana As IntPtr, ByRef Texto As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XFree(ByVal Dato As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XTranslateCoordinates(ByVal Pantalla As IntPtr, ByVal Desde As IntPtr, ByVal Hasta As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByRef X2 As Integer, ByRef Y2 As Integer, ByRef Hija As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XFlush(ByVal Pantalla As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XSetErrorHandler(ByVal Manejador As ManejaError) As IntPtr
    End Function
    Private Delegate Function ManejaError(ByVal Pantalla As IntPtr, ByVal Suceso As IntPtr) As Integer
    ' The other process's windows come and go while the tree is read: the error (BadWindow) of one that is gone
    ' is no fault, and Xlib's own handler would end the test host.
    Private Shared ReadOnly SinErrores As ManejaError = Function(Pantalla, Suceso) 0
    <DllImport("libXtst.so.6")> Private Shared Function XTestFakeMotionEvent(ByVal Pantalla As IntPtr, ByVal Numero As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal Espera As ULong) As Integer
    End Function
    <DllImport("libXtst.so.6")> Private Shared Function XTestFakeButtonEvent(ByVal Pantalla As IntPtr, ByVal Boton As UInteger, ByVal Pulsado As Integer, ByVal Espera As ULong) As Integer
    End Function

    Public Sub New()
        ' A display number that another server already has makes Xvfb end at once: then another number.
        Dim Azar As New Random()
        XSetErrorHandler(SinErrores)
        Do
            Nombre = ":" & Azar.Next(200, 900)
            Servidor = Process.Start(New ProcessStartInfo("Xvfb", Nombre & " -noreset -screen 0 1024x768x24") With {.UseShellExecute = False, .RedirectStandardError = True})
            For i As Integer = 1 To 100
                Threading.Thread.Sleep(100)
                If Servidor.HasExited Then Exit For
                Conexion = XOpenDisplay(Nombre)
                If Conexion <> IntPtr.Zero Then Exit Do
            Next
            If Not Servidor.HasExited Then Servidor.Kill()
        Loop
    End Sub

    ''' <summary>Where the window titled Texto is, waiting for it up to Segundos; Nothing when it never shows.</summary>
    Public Function Busca(ByVal Texto As String, ByVal Segundos As Integer) As Point?
        For i As Integer = 1 To Segundos * 10
            Dim Sitio As Point? = Busca(XDefaultRootWindow(Conexion), Texto)
            If Sitio.HasValue Then Return Sitio
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function

    Private Function Busca(ByVal Ventana As IntPtr, ByVal Texto As String) As Point?
        Dim Raiz, Padre, Hijas As IntPtr
        Dim Cuantas As UInteger
        Dim Nombre As IntPtr
        If XFetchName(Conexion, Ventana, Nombre) <> 0 AndAlso Nombre <> IntPtr.Zero Then
            Dim Titulo As String = Marshal.PtrToStringAnsi(Nombre)
            XFree(Nombre)
            If Titulo = Texto Then
                Dim X, Y As Integer
                Dim Hija As IntPtr
                XTranslateCoordinates(Conexion, Ventana, XDefaultRootWindow(Conexion), 0, 0, X, Y, Hija)
                Me.Ventana = Ventana
                Return New Point(X, Y)
            End If
        End If
        If XQueryTree(Conexion, Ventana, Raiz, Padre, Hijas, Cuantas) = 0 Then Return Nothing
        Try
            For i As Integer = 0 To CInt(Cuantas) - 1
                Dim Sitio As Point? = Busca(Marshal.ReadIntPtr(Hijas, i * IntPtr.Size), Texto)
                If Sitio.HasValue Then Return Sitio
            Next
        Finally
            If Hijas <> IntPtr.Zero Then XFree(Hijas)
        End Try
        Return Nothing
    End Function

    ''' <summary>Presses and releases the first mouse button at this point.</summary>
    Public Sub Pulsa(ByVal Sitio As Point)
        XTestFakeMotionEvent(Conexion, -1, Sitio.X, Sitio.Y, 0)
        XFlush(Conexion)
        Threading.Thread.Sleep(300)
        XTestFakeButtonEvent(Conexion, 1, 1, 0)
        XFlush(Conexion)
        Threading.Thread.Sleep(200)
        XTestFakeButtonEvent(Conexion, 1, 0, 0)
        XFlush(Conexion)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Conexion <> IntPtr.Zero Then XCloseDisplay(Conexion)
        If Not Servidor.HasExited Then Servidor.Kill()
        Servidor.Dispose()
    End Sub
End Class
