' Counts the running processes that share this process's name, itself included, so callers can
' detect other running copies.
Imports System.Diagnostics
Namespace Logica
Public Class EjecutaCopia
    Public Function CopiaEjecutable() As Integer
        Dim Nopen As Int16
        Dim proceso() As Process = Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)

        Nopen = proceso.Length

        Return Nopen
    End Function

End Class
End Namespace
