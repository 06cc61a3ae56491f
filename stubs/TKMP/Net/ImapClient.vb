' Stands in for the TKMP mail library, which no registry serves; the work is handed on to MailKit/MimeKit.

Imports MailKit

Namespace TKMP.Net

    ''' <summary>An IMAP session on the INBOX (MailKit ImapClient).</summary>
    Public Class ImapClient
        Private ReadOnly _logon As BasicImapLogon
        Private ReadOnly _host As String
        Private ReadOnly _port As Integer
        Private _client As MailKit.Net.Imap.ImapClient

        Public Property AuthenticationProtocol As AuthenticationProtocols
        ''' <summary>Kept for the callers; the session stays open until Close anyway.</summary>
        Public Property KeepAlive As Boolean

        Public Sub New(logon As BasicImapLogon, host As String, port As Integer)
            _logon = logon
            _host = host
            _port = port
        End Sub

        ''' <summary>Connects, logs on and opens the INBOX; False on any failure.</summary>
        Public Function Connect() As Boolean
            Close()
            Try
                _client = New MailKit.Net.Imap.ImapClient()
                Open(_client, _host, _port, AuthenticationProtocol)
                _client.Authenticate(_logon.UserName, _logon.Password)
                _client.Inbox.Open(FolderAccess.ReadWrite)
                Return True
            Catch
                Close()
                Return False
            End Try
        End Function

        Public ReadOnly Property IsEncrypted As Boolean
            Get
                Return _client IsNot Nothing AndAlso _client.IsSecure
            End Get
        End Property

        ''' <summary>The messages of the INBOX, oldest first, with their flags from the server.</summary>
        Public Function GetMailList() As MailData_Imap()
            Dim inbox = _client.Inbox
            If inbox.Count = 0 Then Return New MailData_Imap() {}
            Dim items = MessageSummaryItems.UniqueId Or MessageSummaryItems.Flags
            Dim summaries = inbox.Fetch(0, -1, New FetchRequest(items))
            Dim list = New MailData_Imap(summaries.Count - 1) {}
            For i = 0 To summaries.Count - 1
                list(i) = New MailData_Imap(inbox, summaries(i))
            Next
            Return list
        End Function

        Public Sub Close()
            Shut(_client)
            _client = Nothing
        End Sub
    End Class

End Namespace
