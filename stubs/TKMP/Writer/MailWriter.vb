' Stands in for the TKMP mail library, which no registry serves; the work is handed on to MailKit/MimeKit.

Imports System.Collections.Generic
Imports System.Text
Imports MimeKit

Namespace TKMP.Writer

    ''' <summary>A message to send: envelope addresses, header lines and a text body.</summary>
    Public Class MailWriter
        ''' <summary>The envelope sender (MAIL FROM).</summary>
        Public Property FromAddress As String
        ''' <summary>The envelope recipients (RCPT TO).</summary>
        Public ReadOnly Property ToAddressList As New List(Of String)
        ''' <summary>Header lines, written in this order exactly as given (values may be RFC 2047 words already).</summary>
        Public ReadOnly Property Headers As New MailHeaders
        Public Property MainPart As TextPart

        ''' <summary>The MIME message; From and To come from the envelope when no header gives them.</summary>
        Friend Function ToMimeMessage() As MimeMessage
            Dim message As New MimeMessage()
            message.Headers.Clear()
            For Each pair In Headers
                message.Headers.Add(RawHeader(pair.Key, pair.Value))
            Next
            If Not message.Headers.Contains(HeaderId.From) AndAlso Not String.IsNullOrEmpty(FromAddress) Then
                message.From.Add(MailboxAddress.Parse(FromAddress))
            End If
            If Not message.Headers.Contains(HeaderId.To) Then
                For Each address In ToAddressList
                    message.To.Add(MailboxAddress.Parse(address))
                Next
            End If
            If Not message.Headers.Contains(HeaderId.Date) Then message.Date = DateTimeOffset.Now
            If Not message.Headers.Contains(HeaderId.MessageId) Then message.MessageId = MimeKit.Utils.MimeUtils.GenerateMessageId()
            message.Body = If(MainPart, New TextPart("")).ToMimePart()
            Return message
        End Function

        ''' <summary>ASCII values go out byte for byte; other text is encoded by MimeKit.</summary>
        Private Shared Function RawHeader(name As String, value As String) As Header
            value = If(value, "")
            Dim header As New Header(name, "")
            If IsAscii(value) Then
                header.SetRawValue(Encoding.ASCII.GetBytes(" " & value & vbCrLf))
            Else
                header.Value = value
            End If
            Return header
        End Function

        Private Shared Function IsAscii(text As String) As Boolean
            For Each c In text
                If AscW(c) > 126 Then Return False
            Next
            Return True
        End Function
    End Class

    ''' <summary>Header lines of a MailWriter, in order.</summary>
    Public Class MailHeaders
        Inherits List(Of KeyValuePair(Of String, String))

        Public Overloads Sub Add(name As String, value As String)
            Add(New KeyValuePair(Of String, String)(name, value))
        End Sub
    End Class

End Namespace
