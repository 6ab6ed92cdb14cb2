Imports Zalrera.IU
Imports System.Windows.Forms
Imports Zalrera.Datos

Namespace Logica
Public Class ControlError
    Sub New(ByRef Formulario As ClaseFormulario, ByRef ErrorProvidier As ErrorProvider)

    End Sub

    ''' <summary>
    ''' Controla has no statements, so by Visual Basic rules it returns the Integer default, 0,
    ''' whatever sender, event or message it is given.
    ''' </summary>
    Function Controla(ByVal sender As Object, ByVal e As EventArgs, ByVal Mensaje As String) As Integer

    End Function
    Sub Resetea()

    End Sub

End Class
End Namespace
