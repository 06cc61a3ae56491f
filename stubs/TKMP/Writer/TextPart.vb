' Stands in for the TKMP mail library, which no registry serves; the work is handed on to MailKit/MimeKit.

Namespace TKMP.Writer

    ''' <summary>A text/plain body; it goes out as UTF-8, base64 encoded.</summary>
    Public Class TextPart
        Private ReadOnly _text As String

        Public Sub New(text As String)
            _text = text
        End Sub

        Friend Function ToMimePart() As MimeKit.TextPart
            Dim part As New MimeKit.TextPart("plain")
            part.SetText("utf-8", If(_text, ""))
            part.ContentTransferEncoding = MimeKit.ContentEncoding.Base64
            Return part
        End Function
    End Class

End Namespace
