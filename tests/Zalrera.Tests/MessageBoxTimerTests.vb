Imports Zalrera.Logica

Public Class MessageBoxTimerTests
    <Fact>
    Public Sub SeMuestraYAlAcabarLaCuentaDevuelveElBotonPorDefecto()
        Dim Caja As New MessageBoxTimer
        Dim Visto As Boolean = False
        AddHandler Caja.Shown, Sub() Visto = Caja.Visible
        Dim Reloj As Stopwatch = Stopwatch.StartNew()

        Dim Resultado As DialogResult = Caja.Show("Se cierra sola", "Aviso", 1, MessageBoxTimer.TimedMsgBoxButtons.OKCancel, MessageBoxTimer.TimedMsgBoxDefaultButtons.Cancel)

        Assert.True(Visto)
        Assert.Equal(DialogResult.Cancel, Resultado)
        Assert.InRange(Reloj.ElapsedMilliseconds, 1500, 10000)
        Assert.False(Caja.Visible)
    End Sub
End Class
