' Stands in for the TKMP mail library, which no registry serves; the work is handed on to MailKit/MimeKit.

Imports MailKit
Imports MailKit.Security

Namespace TKMP.Net

    ''' <summary>
    ''' What the three clients share. When the environment variable TKMP_MAIL_SERVER is set
    ''' (e.g. 127.0.0.1), every client connects to that host instead of the one given and accepts
    ''' the server's certificate without checking it; without it, the given host and the normal checks.
    ''' </summary>
    Friend Module MailServer

        Private ReadOnly Property Override As String
            Get
                Return Environment.GetEnvironmentVariable("TKMP_MAIL_SERVER")
            End Get
        End Property

        ''' <summary>Opens the connection: the host (or the override), TLS by port or protocol.</summary>
        Friend Sub Open(service As MailService, host As String, port As Integer, protocol As AuthenticationProtocols)
            service.Timeout = 30000
            If Not String.IsNullOrEmpty(Override) Then
                host = Override
                service.CheckCertificateRevocation = False
                service.ServerCertificateValidationCallback = Function(sender, certificate, chain, errors) True
            End If
            service.Connect(host, port, SocketOptions(port, protocol))
        End Sub

        Private Function SocketOptions(port As Integer, protocol As AuthenticationProtocols) As SecureSocketOptions
            If protocol = AuthenticationProtocols.SSL OrElse port = 465 OrElse port = 993 OrElse port = 995 Then
                Return SecureSocketOptions.SslOnConnect
            End If
            If protocol = AuthenticationProtocols.TLS Then Return SecureSocketOptions.StartTls
            Return SecureSocketOptions.StartTlsWhenAvailable
        End Function

        ''' <summary>Disconnects politely and never throws.</summary>
        Friend Sub Shut(service As MailService)
            If service Is Nothing Then Return
            Try
                If service.IsConnected Then service.Disconnect(True)
            Catch
            End Try
            service.Dispose()
        End Sub

    End Module

End Namespace
