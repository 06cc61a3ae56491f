' Stands in for the TKMP mail library, which no registry serves; the work is handed on to MailKit/MimeKit.

Imports System.Collections.Generic
Imports System.IO
Imports MailKit

Namespace TKMP.Net

    ''' <summary>One message of the INBOX of an IMAP session.</summary>
    Public Class MailData_Imap
        Private ReadOnly _folder As IMailFolder
        Private ReadOnly _uid As UniqueId

        Friend Sub New(folder As IMailFolder, summary As IMessageSummary)
            _folder = folder
            _uid = summary.UniqueId
            Flags = FlagText(summary.Flags.GetValueOrDefault(), summary.Keywords)
        End Sub

        ''' <summary>
        ''' The message's flags as the server gave them, one string in IMAP form separated by
        ''' spaces ("" when it has none, "\Seen" when it was read, "\Seen \Answered", ...).
        ''' </summary>
        Public ReadOnly Property Flags As String
        ''' <summary>The header read by ReadHeader, for MailReader.</summary>
        Public ReadOnly Property HeaderStream As Stream
        ''' <summary>The whole message read by ReadBody, for MailReader.</summary>
        Public ReadOnly Property DataStream As Stream

        ''' <summary>Reads the header (BODY.PEEK[HEADER]); False on failure.</summary>
        Public Function ReadHeader() As Boolean
            Try
                _HeaderStream = MailData.Copy(_folder.GetStream(_uid, "HEADER"))
                Return True
            Catch
                Return False
            End Try
        End Function

        ''' <summary>Reads the whole message and marks it \Seen, as a mail reader does; False on failure.</summary>
        Public Function ReadBody() As Boolean
            Try
                _DataStream = MailData.Copy(_folder.GetStream(_uid))
                _folder.AddFlags(_uid, MessageFlags.Seen, True)
                Return True
            Catch
                Return False
            End Try
        End Function

        Private Shared Function FlagText(flags As MessageFlags, keywords As IEnumerable(Of String)) As String
            Dim names As New List(Of String)
            If flags.HasFlag(MessageFlags.Seen) Then names.Add("\Seen")
            If flags.HasFlag(MessageFlags.Answered) Then names.Add("\Answered")
            If flags.HasFlag(MessageFlags.Flagged) Then names.Add("\Flagged")
            If flags.HasFlag(MessageFlags.Deleted) Then names.Add("\Deleted")
            If flags.HasFlag(MessageFlags.Draft) Then names.Add("\Draft")
            If flags.HasFlag(MessageFlags.Recent) Then names.Add("\Recent")
            If keywords IsNot Nothing Then names.AddRange(keywords)
            Return String.Join(" ", names)
        End Function
    End Class

End Namespace
