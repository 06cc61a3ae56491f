' Stands in for the TKMP mail library, which no registry serves; the work is handed on to MailKit/MimeKit.

Namespace TKMP.Net

    ''' <summary>How a client logs on. SSL means TLS from the first byte; ports 465, 993 and 995 always use it. TLS means STARTTLS before the log-on, refused when the server does not offer it.</summary>
    Public Enum AuthenticationProtocols
        None = 0
        Basic
        Login
        SSL
        TLS
    End Enum

End Namespace
