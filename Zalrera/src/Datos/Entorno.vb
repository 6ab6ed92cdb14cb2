Imports System
Imports System.IO
Imports System.Reflection
Imports Microsoft.VisualBasic
Imports System.Diagnostics
Imports System.Management
Imports System.ServiceProcess
Imports System.Threading


Namespace Datos
' nos dará información sobre el entorno, maquina, versión, dirección, fichero, usuario, etc...
Public Class Entorno

  Public ReadOnly Property Version() As String
    Get
      ' Gives the version of the .NET runtime running the process, not the version of this
      ' application.
      Return (System.Environment.Version.ToString)
    End Get
  End Property


  Public ReadOnly Property Usuario() As String
    Get
      Return (System.Environment.UserName)
    End Get
  End Property

  Public ReadOnly Property Dominio() As String
    Get
      Return (System.Environment.UserDomainName)
    End Get
  End Property

  Public ReadOnly Property DirInicio() As String
    Get
      ' The process's current working directory, which can change while the program runs and need
      ' not be the executable's folder.
      Return (System.Environment.CurrentDirectory)
    End Get
  End Property

  Public ReadOnly Property VerSO() As String
    Get
      Return (System.Environment.OSVersion.ToString)
    End Get
  End Property

  Public ReadOnly Property Maquina() As String
    Get
      Return (System.Environment.MachineName)
    End Get
  End Property
  ' Información de la versión de los componentes ("parking")
  Default Public ReadOnly Property VersionMajor(ByVal Path As String) As Integer
    Get
      ' Being the default property, an Entorno indexed with a file path returns that file's major
      ' version; like the other Version getters it reads the file's version resource afresh each
      ' call.
      Return FileVersionInfo.GetVersionInfo(Path).FileMajorPart
    End Get
  End Property
  Public ReadOnly Property VersionMinor(ByVal Path As String) As Integer
    Get
      Return FileVersionInfo.GetVersionInfo(Path).FileMinorPart
    End Get
  End Property
  Public ReadOnly Property VersionBuild(ByVal Path As String) As Integer
    Get
      Return FileVersionInfo.GetVersionInfo(Path).FileBuildPart
    End Get
  End Property
  Public ReadOnly Property VersionPrivate(ByVal Path As String) As Integer
    Get
      Return FileVersionInfo.GetVersionInfo(Path).FilePrivatePart
    End Get
  End Property

  Public ReadOnly Property VersionFichero(ByVal Path As String) As String
    Get
      ' The version text stored in the file's resource, which can be Nothing when the file carries
      ' no version information.
      Return FileVersionInfo.GetVersionInfo(Path).FileVersion
    End Get
  End Property
  Public Function NombreExe() As String
    Dim arr As Assembly() = Thread.GetDomain().GetAssemblies()
    Dim mCurrent As Assembly = Nothing

    ' The process name is the executable's name without its extension; ArchivoXml.LeError appends
    ' ".config" to find the main settings file.
    Return (System.Diagnostics.Process.GetCurrentProcess().ProcessName)
  End Function

End Class
End Namespace
