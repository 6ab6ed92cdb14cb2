Imports System
Imports System.Management

Namespace Datos
Public Class NumeroSerie
    ' ************************************************************************
    ' Objeto      : NSerie
    ' Fecha       : 08/02/2005
    ' Prametros   : strLetraUnidad - Letra de la unidad de disco
    ' Retorno     : Número de serie de la unidad.
    ' Descripción : Obtiene el numero de serie de la unidad proporcionada. Si
    '               no se proporciona ninguna el numero de serie corresponderá
    '               a la unidad indicada en HOMEDRIVE.
    ' ************************************************************************
    Public Function NSerie(Optional ByVal strLetraUnidad As String = "") As String

        Dim strNumeroSerie As String = ""
        ' Si no se proporciona ningun parametro usamos la unidad de HOMEDRIVE.
        If strLetraUnidad.Length = 0 Then
            strLetraUnidad = Environment.GetEnvironmentVariable("HOMEDRIVE")
        Else
            ' A drive letter is expected without a colon; "C" becomes "C:". HOMEDRIVE already
            ' includes the colon.
            strLetraUnidad = strLetraUnidad & ":"
        End If
        Dim LogDsk As Management.ManagementObject
        ' The drive is the key of a WMI Win32_LogicalDisk instance, so it must look like "C:".
        LogDsk = New Management.ManagementObject("Win32_LogicalDisk='" & strLetraUnidad & "'")

        ' The WMI object is released once the value has been read.
        strNumeroSerie = CStr(LogDsk.Item("VolumeSerialNumber"))
        LogDsk.Dispose()

        Return strNumeroSerie

    End Function

End Class
End Namespace
