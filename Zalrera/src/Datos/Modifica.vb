' Gives Modifica an explicit empty parameterless constructor, so New Modifica() takes no
' arguments.
Namespace Datos
Partial Public Class Modifica

#Region "Constructores"

    Public Sub New()
    End Sub

#End Region

End Class
End Namespace
