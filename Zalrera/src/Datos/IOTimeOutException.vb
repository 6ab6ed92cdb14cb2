' Derives from CIOChannelException, so a handler catching that type also catches this one; both
' constructors only forward their arguments.
Namespace Datos
Public Class IOTimeoutException
    Inherits CIOChannelException

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class
End Namespace
