Imports System.Net.Mail

Namespace Global.Resources

    ''' <summary>
    ''' Sends mail through the mail server that the program's config file names (system.net/mailSettings).
    ''' </summary>
    Public Class SMTPServerInstance

#Region " Methods "

        'Sends the message.
        Public Sub SendMail(ByVal Message As MailMessage)
            Try
                Using objClient As New SmtpClient()
                    objClient.Send(Message)
                End Using
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

#End Region

    End Class

End Namespace
