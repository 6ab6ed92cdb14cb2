Namespace Logica
''' <summary>
''' Form here is only the name of an unconstrained type parameter, so any type argument is accepted.
''' </summary>
Public Class Formularios(Of Form)

    Sub New()

    End Sub

End Class
End Namespace
