' Stands in for the TKMP mail library, which no registry serves; the work is handed on to MailKit/MimeKit.

Imports System.Linq
Imports MailKit.Security
Imports MimeKit
Imports TKMP.Writer

Namespace TKMP.Net

    ''' <summary>An SMTP session (MailKit SmtpClient); with AuthLogin it logs on by AUTH LOGIN.</summary>
    Public Class SmtpClient
        Private ReadOnly _host As String
        Private ReadOnly _port As Integer
        Private ReadOnly _logon As ISmtpLogon
        Private _client As MailKit.Net.Smtp.SmtpClient

        Public Property AuthenticationProtocol As AuthenticationProtocols

        Public Sub New(host As String, port As Integer, logon As ISmtpLogon)
            _host = host
            _port = port
            _logon = logon
        End Sub

        ''' <summary>Connects and logs on; False on any failure.</summary>
        Public Function Connect() As Boolean
            Close()
            Try
                _client = New MailKit.Net.Smtp.SmtpClient()
                Open(_client, _host, _port, AuthenticationProtocol)
                If _logon IsNot Nothing Then
                    _client.Authenticate(New SaslMechanismLogin(_logon.UserName, _logon.Password))
                End If
                Return True
            Catch
                Close()
                Return False
            End Try
        End Function

        ''' <summary>Sends the message to the writer's envelope addresses; throws on failure.</summary>
        Public Sub SendMail(writer As MailWriter)
            Dim sender = MailboxAddress.Parse(writer.FromAddress)
            Dim recipients = writer.ToAddressList.Select(Function(a) MailboxAddress.Parse(a))
            _client.Send(writer.ToMimeMessage(), sender, recipients)
        End Sub

        Public Sub Close()
            Shut(_client)
            _client = Nothing
        End Sub
    End Class

End Namespace
