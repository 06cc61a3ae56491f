' A plain stand-in for the WebView2 control (the real package loads a Windows-only DLL and
' crashes under Mono). The event arguments and the error enumeration the program reads.

Namespace Microsoft.Web.WebView2.Core

    ''' <summary>Why a navigation failed (the same names and values as WebView2's enumeration).</summary>
    Public Enum CoreWebView2WebErrorStatus
        Unknown = 0
        CertificateCommonNameIsIncorrect = 1
        CertificateExpired = 2
        ClientCertificateContainsErrors = 3
        CertificateRevoked = 4
        CertificateIsInvalid = 5
        ServerUnreachable = 6
        Timeout = 7
        ErrorHttpInvalidServerResponse = 8
        ConnectionAborted = 9
        ConnectionReset = 10
        Disconnected = 11
        CannotConnect = 12
        HostNameNotResolved = 13
        OperationCanceled = 14
        RedirectFailed = 15
        UnexpectedError = 16
        ValidAuthenticationCredentialsRequired = 17
        ValidProxyAuthenticationRequired = 18
    End Enum

    ''' <summary>Raised before a page is fetched; Cancel = True stops the load.</summary>
    Public Class CoreWebView2NavigationStartingEventArgs
        Inherits EventArgs

        Friend Sub New(uri As String, navigationId As ULong)
            Me.Uri = uri
            Me.NavigationId = navigationId
        End Sub

        Public ReadOnly Property Uri As String
        Public ReadOnly Property NavigationId As ULong
        Public ReadOnly Property IsRedirected As Boolean = False
        Public ReadOnly Property IsUserInitiated As Boolean = False
        Public Property Cancel As Boolean
    End Class

    ''' <summary>Raised on the UI thread once a page has loaded, failed or been cancelled.</summary>
    Public Class CoreWebView2NavigationCompletedEventArgs
        Inherits EventArgs

        Friend Sub New(isSuccess As Boolean, httpStatusCode As Integer, webErrorStatus As CoreWebView2WebErrorStatus, navigationId As ULong)
            Me.IsSuccess = isSuccess
            Me.HttpStatusCode = httpStatusCode
            Me.WebErrorStatus = webErrorStatus
            Me.NavigationId = navigationId
        End Sub

        Public ReadOnly Property IsSuccess As Boolean
        Public ReadOnly Property HttpStatusCode As Integer
        Public ReadOnly Property WebErrorStatus As CoreWebView2WebErrorStatus
        Public ReadOnly Property NavigationId As ULong
    End Class

    ''' <summary>Raised when a page asks for a new window (a link with target="_blank").</summary>
    Public Class CoreWebView2NewWindowRequestedEventArgs
        Inherits EventArgs

        Friend Sub New(uri As String)
            Me.Uri = uri
        End Sub

        Public ReadOnly Property Uri As String
        Public ReadOnly Property IsUserInitiated As Boolean = True
        Public Property Handled As Boolean
    End Class

    ''' <summary>Takes the place of the browser environment; only Nothing is ever passed.</summary>
    Public NotInheritable Class CoreWebView2Environment
        Private Sub New()
        End Sub
    End Class

End Namespace
