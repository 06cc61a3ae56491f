' Stands in for the TKMP mail library, which no registry serves; the work is handed on to MailKit/MimeKit.

Imports MimeKit

Namespace TKMP.Reader.Header

    ''' <summary>The Date header of a message, in local time.</summary>
    Public Class DateTime
        ''' <summary>The date in local time; DateTime.MinValue when the header is missing or unreadable.</summary>
        Public ReadOnly Property Value As System.DateTime

        Public Sub New(reader As MailReader)
            If reader.Message.Headers.Contains(HeaderId.Date) Then
                Value = reader.Message.Date.LocalDateTime
            Else
                Value = System.DateTime.MinValue
            End If
        End Sub
    End Class

End Namespace
