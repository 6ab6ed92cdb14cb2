Imports Zalrera.Logica

Public Class MessageBoxTimerTests
    <Fact>
    Public Sub SeMuestraYAlAcabarLaCuentaDevuelveElBotonPorDefecto()
        Dim Caja As New MessageBoxTimer
        Dim Visto As Boolean = False
        ' The Shown handler records Visible at that moment, showing the box really appeared before
        ' it closed itself.
        AddHandler Caja.Shown, Sub() Visto = Caja.Visible
        Dim Reloj As Stopwatch = Stopwatch.StartNew()

        ' The call blocks until the box closes on its own and returns the default button, Cancel.
        ' With a count of 1, the elapsed time is expected to fall between 1.5 and 10 seconds.
        Dim Resultado As DialogResult = Caja.Show("Se cierra sola", "Aviso", 1, MessageBoxTimer.TimedMsgBoxButtons.OKCancel, MessageBoxTimer.TimedMsgBoxDefaultButtons.Cancel)

        Assert.True(Visto)
        Assert.Equal(DialogResult.Cancel, Resultado)
        Assert.InRange(Reloj.ElapsedMilliseconds, 1500, 10000)
        Assert.False(Caja.Visible)
    End Sub

    <Fact>
    Public Sub SinBotonesEnLaLlamadaUsaLosDeLaPropiedad()
        Dim Caja As New MessageBoxTimer With {.Buttons = MessageBoxTimer.TimedMsgBoxButtons.YesNo}

        ' No buttons are passed, so the YesNo set in the Buttons property applies, and Yes is the
        ' expected result once the box closes.
        Dim Resultado As DialogResult = Caja.ShowDialog("¿Seguir?", "Pregunta", 1, SystemFonts.DefaultFont)

        Assert.Equal(DialogResult.Yes, Resultado)
    End Sub
End Class
