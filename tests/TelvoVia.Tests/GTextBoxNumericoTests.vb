Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms

Public Class GTextBoxNumericoTests

    ''' <summary>
    ''' Types through the box's own KeyPress handling: a key it does not refuse goes in at the caret.
    ''' </summary>
    Private Class Teclado
        Inherits TelvoVia.GTextBoxNumerico

        ''' <summary>
        ''' Each character goes through OnKeyPress. If the box leaves it unhandled, it replaces the
        ''' selection at the caret, with the KeyChar the handler may have changed.
        ''' </summary>
        Public Sub Teclea(ByVal Teclas As String)
            For Each Tecla As Char In Teclas
                Dim e As New KeyPressEventArgs(Tecla)
                OnKeyPress(e)
                If Not e.Handled Then Me.SelectedText = e.KeyChar.ToString()
            Next
        End Sub
    End Class

    <Fact>
    Public Sub AdmiteCifrasYUnSoloSeparadorConSusDecimales()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using Caja As New Teclado With {.Decimales = 2}
            ' Traced: "a" and "-" are refused, "." goes in as ",", the later "," and "." are
            ' refused as second separators, and "5" and "6" are refused beyond 2 decimals, leaving
            ' "12,34".
            Caja.Teclea("1a2-.3,4.56")
            Assert.Equal("12,34", Caja.Text)
            Assert.True(Caja.ExistePuntoComa)
        End Using
    End Sub

    <Fact>
    Public Sub SinDecimalesNoAdmiteSeparador()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using Caja As New Teclado With {.Decimales = 0}
            ' With 0 decimals the "." is refused, so "1.5" gives "15".
            Caja.Teclea("1.5")
            Assert.Equal("15", Caja.Text)
            Assert.False(Caja.ExistePuntoComa)
        End Using
    End Sub

End Class
