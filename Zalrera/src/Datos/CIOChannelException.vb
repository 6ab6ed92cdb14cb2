' An application exception whose two constructors only pass a message, and optionally an inner
' exception, to the base class.
Namespace Datos
Public Class CIOChannelException
    Inherits ApplicationException

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class
End Namespace
