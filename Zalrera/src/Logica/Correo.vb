' Sends email over SMTP with System.Net.Mail. Enviar builds one plain-text message with a single
' To, CC, Bcc and attachment and sends it through the client made by the constructor, with SSL and
' credentials, showing any error in a message box. EnviarEmailVariosUsuarios and EnviarEmail build
' high-priority HTML messages, send them with a new SmtpClient on the host in
' My.Settings.ServidorCorreo, and let exceptions reach the caller.
Imports System.Net.Mail

Namespace Logica
Public Class Correo
    ''' <summary>
    ''' The message of the last Enviar call; each call starts a new one, with only its own To,
    ''' CC, Bcc and attachment.
    ''' </summary>
    Private oEMail As New MailMessage
    Private oHost As String = ""

    ''' <summary>
    ''' Replaced in the only constructor, so Enviar always uses a client bound to the trimmed host.
    ''' </summary>
    Private oSmtp As New SmtpClient

    Public Sub New(ByVal HostMail As String)
        oHost = Trim(HostMail)
        oSmtp = New SmtpClient(oHost)
    End Sub


    Public Sub Enviar(ByVal Origen As String, ByVal Destinatario As String, ByVal Copia As String, ByVal CopiaOculta As String, ByVal Asunto As String, ByVal Mensage As String, ByVal Path As String, Optional ByVal Prioridad As Integer = 0, Optional ByVal Puerto As Integer = 25, Optional ByVal Usuario As String = "", Optional ByVal Password As String = "")
        Try
            oEMail = New MailMessage
            With oEMail
                .From = New MailAddress(Origen)
                ' To, CC and Bcc are each added unconditionally, so each needs a valid non-empty
                ' address string; an empty one throws, the Catch shows it, and nothing is sent.
                .To.Add(Destinatario)
                .CC.Add(Copia)
                .Bcc.Add(CopiaOculta)
                .Subject = Asunto
                .IsBodyHtml = False
                .Body = Mensage
                .Attachments.Add(New System.Net.Mail.Attachment(Path))
                ' 1 gives Low, 2 gives High, and any other value, including the default 0, gives
                ' Normal.
                Select Case Prioridad
                    Case 1
                        .Priority = MailPriority.Low
                    Case 2
                        .Priority = MailPriority.High
                    Case Else
                        .Priority = MailPriority.Normal
                End Select
            End With
            oSmtp.Port = Puerto
            oSmtp.EnableSsl = True
            ' Set on every call, even when Usuario and Password keep their empty defaults.
            oSmtp.Credentials = New System.Net.NetworkCredential(Usuario, Password)
            oSmtp.Send(oEMail)
        Catch exc As Exception
            ' The error is shown but not rethrown, so the caller cannot tell that sending failed.
            MessageBox.Show(exc.Message)
        End Try
    End Sub
    Public Sub EnviarEmailVariosUsuarios(ByVal strFrom As String, ByVal strTo() As String, ByVal strSubject As String, ByVal strMessage As String, ByVal fileList() As String)
        Try
            Dim correo As String
            ' Each recipient gets a separate message with only its own address; a failure stops
            ' the loop, and messages already sent stay sent.
            For Each correo In strTo
                ' create message handle with priority
                Using objMsg As MailMessage = New MailMessage(New MailAddress(strFrom.Trim), New MailAddress(correo))
                    objMsg.BodyEncoding = System.Text.Encoding.Default
                    objMsg.Subject = strSubject.Trim()
                    objMsg.Body = strMessage.Trim() & vbCrLf
                    objMsg.Priority = System.Net.Mail.MailPriority.High
                    objMsg.IsBodyHtml = True

                    Dim file As String
                    ' add multiple attachment options
                    For Each file In fileList
                        ' Empty paths are skipped; every other path is attached to each
                        ' recipient's message.
                        If (file <> "") Then
                            Dim ATTACH As System.Net.Mail.Attachment
                            ATTACH = New System.Net.Mail.Attachment(file)
                            objMsg.Attachments.Add(ATTACH)
                        End If
                    Next
                    Dim MailClient As SmtpClient = New SmtpClient()
                    MailClient.Host = My.Settings.ServidorCorreo
                    MailClient.Send(objMsg)
                End Using

            Next


        Catch ex As Exception
            ' Rethrows with the original stack trace.
            Throw
        End Try
    End Sub
    Public Sub EnviarEmail(ByVal strFrom As String, ByVal strTo As String, ByVal strSubject As String, ByVal strMessage As String, ByVal file As String)

        ' Using disposes the message and its attachments, releasing the attached file.
        Using objMsg As MailMessage = New MailMessage(New MailAddress(strFrom.Trim), New MailAddress(strTo))
            objMsg.BodyEncoding = System.Text.Encoding.Default
            objMsg.Subject = strSubject.Trim()
            objMsg.Body = strMessage.Trim() & vbCrLf
            objMsg.Priority = System.Net.Mail.MailPriority.High
            objMsg.IsBodyHtml = True

            ' An empty path sends the message with no attachment.
            If (file <> "") Then
                Dim ATTACH As System.Net.Mail.Attachment
                ATTACH = New System.Net.Mail.Attachment(file)
                objMsg.Attachments.Add(ATTACH)

            End If

            Dim MailClient As SmtpClient = New SmtpClient()
            MailClient.Host = My.Settings.ServidorCorreo
            MailClient.Send(objMsg)
        End Using
    End Sub


End Class
End Namespace
