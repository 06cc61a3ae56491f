' Stands in for the TKMP mail library, which no registry serves; the work is handed on to MailKit/MimeKit.

Imports System.IO
Imports MimeKit

Namespace TKMP.Reader

    ''' <summary>Parses a message or a header block (MimeKit MimeMessage).</summary>
    Public Class MailReader
        Friend ReadOnly Message As MimeMessage

        ''' <summary>Reads the stream from its current position; the second argument is not used.</summary>
        Public Sub New(stream As Stream, flag As Boolean)
            Message = MimeMessage.Load(stream)
        End Sub

        ''' <summary>A header's value, RFC 2047 words decoded; "" when it is missing.</summary>
        Public ReadOnly Property HeaderCollection(name As String) As String
            Get
                Return If(Message.Headers(name), "")
            End Get
        End Property

        ''' <summary>The decoded text of the main body (text/plain, else HTML); "" when there is none.</summary>
        Public ReadOnly Property MainText As String
            Get
                Return If(Message.TextBody, If(Message.HtmlBody, ""))
            End Get
        End Property
    End Class

End Namespace
