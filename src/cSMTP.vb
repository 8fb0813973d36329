Imports System.Net.Mail

''' <summary>
''' Sends one e-mail through an SMTP server. Send returns "OK", or the text of the error.
''' </summary>
Public Class cSMTP

    Public Sender As String
    Public SenderName As String
    Public Server As String
    Public Subject As String
    Public Body As String
    Public Recipient As String
    Public RecipientName As String
    Public Port As Long
    ''' <summary>
    ''' When True, Account and Pass are sent to the server as credentials.
    ''' </summary>
    Public Auth As Boolean
    Public Account As String
    Public Pass As String

    Public Function Send() As String
        Try
            Using Mensagem As New MailMessage(New MailAddress(Sender, SenderName), New MailAddress(Recipient, RecipientName))
                Mensagem.Subject = Subject
                Mensagem.Body = Body
                Using Cliente As New SmtpClient(Server, CInt(Port))
                    If Auth Then Cliente.Credentials = New System.Net.NetworkCredential(Account, Pass)
                    Cliente.Send(Mensagem)
                End Using
            End Using
            Return "OK"
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

End Class
