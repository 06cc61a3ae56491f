' Stands in for the TKMP mail library, which no registry serves; the work is handed on to MailKit/MimeKit.

Namespace TKMP.Net

    ''' <summary>User name and password for a POP3 server.</summary>
    Public Class BasicPopLogon
        Public ReadOnly Property UserName As String
        Public ReadOnly Property Password As String

        Public Sub New(userName As String, password As String)
            Me.UserName = userName
            Me.Password = password
        End Sub
    End Class

    ''' <summary>User name and password for an IMAP server.</summary>
    Public Class BasicImapLogon
        Public ReadOnly Property UserName As String
        Public ReadOnly Property Password As String

        Public Sub New(userName As String, password As String)
            Me.UserName = userName
            Me.Password = password
        End Sub
    End Class

    ''' <summary>A way to log on to an SMTP server.</summary>
    Public Interface ISmtpLogon
        ReadOnly Property UserName As String
        ReadOnly Property Password As String
    End Interface

    ''' <summary>SMTP AUTH LOGIN.</summary>
    Public Class AuthLogin
        Implements ISmtpLogon

        Public ReadOnly Property UserName As String Implements ISmtpLogon.UserName
        Public ReadOnly Property Password As String Implements ISmtpLogon.Password

        Public Sub New(userName As String, password As String)
            Me.UserName = userName
            Me.Password = password
        End Sub
    End Class

End Namespace
