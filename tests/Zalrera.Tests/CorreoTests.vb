Imports Zalrera.Logica

''' <summary>
''' The mail goes to the SMTP server on this machine (exim4 in Debian's default configuration),
''' named in the framework's ServidorCorreo setting before anything is sent. Debian's exim4
''' delivers the mail of the users mail and root to /var/mail/mail.
''' </summary>
Public Class CorreoTests
    Private Const Buzon As String = "/var/mail/mail"

    Public Sub New()
        Zalrera.My.MySettings.Default("ServidorCorreo") = Servidor
    End Sub

    Private Function Recibidos(ByVal Asunto As String, ByVal Esperados As Integer) As Integer
        Dim Cuenta As Integer = 0
        For Intento As Integer = 1 To 100
            If IO.File.Exists(Buzon) Then
                Cuenta = IO.File.ReadAllLines(Buzon).Count(Function(Linea) Linea = "Subject: " & Asunto)
                If Cuenta >= Esperados Then Exit For
            End If
            Threading.Thread.Sleep(100)
        Next
        Return Cuenta
    End Function

    <Fact>
    Public Sub EnviaUnCorreoAlServidorDeEstaMaquina()
        Dim Asunto As String = "Prueba " & Guid.NewGuid().ToString("N")

        Call New Correo(Servidor).EnviarEmail("zalrera@localhost", "mail@localhost", Asunto, "Cuerpo del mensaje", "")

        Assert.Equal(1, Recibidos(Asunto, 1))
    End Sub

    <Fact>
    Public Sub CadaDestinatarioRecibeSuPropioCorreo()
        Dim Asunto As String = "Prueba " & Guid.NewGuid().ToString("N")

        Call New Correo(Servidor).EnviarEmailVariosUsuarios("zalrera@localhost", {"mail@localhost", "root@localhost"}, Asunto, "Cuerpo", {""})

        Assert.Equal(2, Recibidos(Asunto, 2))
    End Sub
End Class
