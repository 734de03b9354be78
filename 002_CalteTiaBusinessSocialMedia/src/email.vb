''' <summary>
''' Button handler that sends a fixed test email through SMTP over SSL with hard-coded credentials,
''' but only after the network is reported available and a ping to a public host succeeds within
''' 2000 ms. Success or any exception text is reported in a message box, so send failures never
''' propagate out of the handler.
''' </summary>
Public Class email
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If My.Computer.Network.IsAvailable = True AndAlso My.Computer.Network.Ping("www.google.com", 2000) Then
            Try
                Dim SmtpMail As New System.Net.Mail.SmtpClient()
                Dim MyMailMessage As New Net.Mail.MailMessage()

                SmtpMail.Credentials = New System.Net.NetworkCredential("mailer@company.example", "YOUR_SMTP_PASSWORD")
                SmtpMail.Port = 25
                SmtpMail.Host = "smtp.ex1.secureserver.net"
                SmtpMail.EnableSsl = True

                MyMailMessage = New Net.Mail.MailMessage()
                MyMailMessage.From = New Net.Mail.MailAddress("mailer@company.example")
                MyMailMessage.To.Add("mailer@company.example")

                MyMailMessage.Subject = "Test Mail"
                MyMailMessage.Body = "This is for testing mail from email"

                SmtpMail.Send(MyMailMessage)


                MsgBox("mail sent")

            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Else
            MsgBox("Not Connected !")
        End If
    End Sub
End Class
