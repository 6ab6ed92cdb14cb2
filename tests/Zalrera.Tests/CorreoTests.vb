Imports Zalrera.Logica

''' <summary>
''' The mail goes to the SMTP server on this machine (exim4 in Debian's default configuration,
''' with TLS turned on by pruebas.sh), named in the framework's ServidorCorreo setting before
''' anything is sent. Debian's exim4 delivers the mail of the users mail and root (and of
''' postmaster, an alias of root) to /var/mail/mail.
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

    <Fact>
    Public Sub VariosUsuariosAvisaDeUnDestinatarioNoValido()
        Dim Asunto As String = "Prueba " & Guid.NewGuid().ToString("N")

        Assert.Throws(Of FormatException)(Sub() Call New Correo(Servidor).EnviarEmailVariosUsuarios("zalrera@localhost", {"mail@localhost", "mail en localhost"}, Asunto, "Cuerpo", {""}))
    End Sub

    <Fact>
    Public Sub EnviarLlegaConCopiaCopiaOcultaYAdjunto()
        Dim Asunto As String = "Prueba " & Guid.NewGuid().ToString("N")
        Dim Adjunto As String = IO.Path.Combine(IO.Path.GetTempPath(), "adjunto_" & Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllText(Adjunto, "Contenido del adjunto")

        ' Enviar shows a failure in a message box: closed here, so the test fails instead of waiting.
        Using Avisos As New CierraMensajes
            Call New Correo(Servidor).Enviar("zalrera@localhost", "mail@localhost", "root@localhost", "postmaster@localhost", Asunto, "Cuerpo", Adjunto)
            Assert.Empty(Avisos.Titulos)
        End Using

        ' One copy for the recipient, one for the copy and one for the blind copy.
        Assert.Equal(3, Recibidos(Asunto, 3))
        Assert.Contains(IO.Path.GetFileName(Adjunto), IO.File.ReadAllText(Buzon))
        IO.File.Delete(Adjunto)
    End Sub

    <Fact>
    Public Sub UnSegundoEnviarVaSoloASuDestinatario()
        Dim Asunto As String = "Prueba " & Guid.NewGuid().ToString("N")
        Dim Adjunto As String = IO.Path.Combine(IO.Path.GetTempPath(), "adjunto_" & Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllText(Adjunto, "Contenido del adjunto")
        Dim Envio As New Correo(Servidor)

        Using Avisos As New CierraMensajes
            Envio.Enviar("zalrera@localhost", "mail@localhost", "root@localhost", "postmaster@localhost", "Primero " & Asunto, "Cuerpo", Adjunto)
            Envio.Enviar("zalrera@localhost", "root@localhost", "root@localhost", "postmaster@localhost", Asunto, "Cuerpo", Adjunto)
            Assert.Empty(Avisos.Titulos)
        End Using

        Assert.NotEqual(0, Recibidos(Asunto, 1))
        Dim Segundos = IO.File.ReadAllText(Buzon).Split({vbLf & "From "}, StringSplitOptions.None).Where(Function(Correo) Correo.Contains(vbLf & "Subject: " & Asunto & vbLf))
        Assert.All(Segundos, Sub(Correo) Assert.Contains(vbLf & "To: root@localhost" & vbLf, Correo))
        IO.File.Delete(Adjunto)
    End Sub
End Class
