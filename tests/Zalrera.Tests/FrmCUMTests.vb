Imports Zalrera.Logica

Public Class FrmCUMTests
    Inherits PruebaDeDatos
    ''' <summary>
    ''' A fresh id is appended to the login, so the count of usuarios rows for it starts at zero.
    ''' </summary>
    Private ReadOnly Login As String = "maestro" & NuevoId()

    Private Function Usuarios(ByVal Condicion As String) As Integer
        ' Condicion is appended unchanged to the where clause, so it must be empty or start with "
        ' and".
        Return CInt(Escalar("select count(*) from usuarios where login = @p0" & Condicion, Login))
    End Function

    <Fact>
    Public Sub CreaElUsuarioMaestro()
        Using Frm As New FrmCUM
            Frm.Servidor = Servidor
            Frm.Show()
            Frm.GTextBoxUsuario.Text = Login
            Frm.GTextBoxpassword.Text = "clave"

            Frm.GBoton1.PerformClick()

            Assert.False(Frm.Visible)
        End Using
        ' The master user is expected to be saved with the given password and with activo,
        ' supervisor, crear and borrar all set to 1.
        Assert.Equal(1, Usuarios(" and password = 'clave' and activo = 1 and supervisor = 1 and crear = 1 and borrar = 1"))
    End Sub

    <Fact>
    Public Sub SinContrasenaNoCreaNadaYSigueAbierto()
        Using Frm As New FrmCUM
            Frm.Servidor = Servidor
            Frm.Show()
            Frm.GTextBoxUsuario.Text = Login

            ' With no password typed, the click must leave the form shown and write no row for
            ' this login.
            Frm.GBoton1.PerformClick()

            Assert.True(Frm.Visible)
        End Using
        Assert.Equal(0, Usuarios(""))
    End Sub
End Class
