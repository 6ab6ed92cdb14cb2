Imports System.Runtime.InteropServices

Namespace Datos
''' <summary>Windows API calls (kernel32).</summary>
Public Class Win32API
    ''' <summary>
    ''' SetLastError lets a caller read the Win32 error code after a False return. NSerieMaquina
    ''' passes Nothing for both name buffers and their sizes, and reads only the volume serial
    ''' number.
    ''' </summary>
    <DllImport("kernel32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function GetVolumeInformation(ByVal RootPathName As String, ByVal VolumeNameBuffer As System.Text.StringBuilder, ByVal VolumeNameSize As Integer, ByRef VolumeSerialNumber As IntPtr, ByRef MaximumComponentLength As IntPtr, ByRef FileSystemFlags As IntPtr, ByVal FileSystemNameBuffer As System.Text.StringBuilder, ByVal nFileSystemNameSize As Integer) As Boolean
    End Function
End Class
End Namespace
