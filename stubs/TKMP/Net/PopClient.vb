' Stands in for the TKMP mail library, which no registry serves; the work is handed on to MailKit/MimeKit.

Imports MailKit.Net.Pop3

Namespace TKMP.Net

    ''' <summary>A POP3 session (MailKit Pop3Client).</summary>
    Public Class PopClient
        Private ReadOnly _logon As BasicPopLogon
        Private ReadOnly _host As String
        Private ReadOnly _port As Integer
        Private _client As Pop3Client
        Private _mails As MailData()

        ''' <summary>Kept for the callers; the session stays open until Close anyway.</summary>
        Public Property KeepAlive As Boolean

        Public Sub New(logon As BasicPopLogon, host As String, port As Integer)
            _logon = logon
            _host = host
            _port = port
        End Sub

        ''' <summary>Connects and logs on; False on any failure.</summary>
        Public Function Connect() As Boolean
            Close()
            Try
                _client = New Pop3Client()
                Open(_client, _host, _port, AuthenticationProtocols.None)
                _client.Authenticate(_logon.UserName, _logon.Password)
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

        ''' <summary>The messages on the server, the same objects on every call.</summary>
        Public ReadOnly Property MailDatas As MailData()
            Get
                If _mails Is Nothing Then
                    Dim count = _client.Count
                    _mails = New MailData(count - 1) {}
                    For i = 0 To count - 1
                        _mails(i) = New MailData(_client, i)
                    Next
                End If
                Return _mails
            End Get
        End Property

        ''' <summary>Ends the session; messages marked with Delete are removed now.</summary>
        Public Sub Close()
            Shut(_client)
            _client = Nothing
            _mails = Nothing
        End Sub
    End Class

End Namespace
