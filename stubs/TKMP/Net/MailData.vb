' Stands in for the TKMP mail library, which no registry serves; the work is handed on to MailKit/MimeKit.

Imports System.IO
Imports MailKit.Net.Pop3

Namespace TKMP.Net

    ''' <summary>One message of a POP3 session.</summary>
    Public Class MailData
        Private ReadOnly _client As Pop3Client
        Private ReadOnly _index As Integer

        Friend Sub New(client As Pop3Client, index As Integer)
            _client = client
            _index = index
        End Sub

        ''' <summary>The header read by ReadHeader, for MailReader.</summary>
        Public ReadOnly Property HeaderStream As Stream
        ''' <summary>The whole message read by ReadBody, for MailReader.</summary>
        Public ReadOnly Property DataStream As Stream

        ''' <summary>Reads the header (TOP n 0); False on failure.</summary>
        Public Function ReadHeader() As Boolean
            Try
                _HeaderStream = Copy(_client.GetStream(_index, True))
                Return True
            Catch
                Return False
            End Try
        End Function

        ''' <summary>Reads the whole message (RETR); False on failure.</summary>
        Public Function ReadBody() As Boolean
            Try
                _DataStream = Copy(_client.GetStream(_index, False))
                Return True
            Catch
                Return False
            End Try
        End Function

        ''' <summary>Marks the message to be removed when the session closes (DELE).</summary>
        Public Sub Delete()
            _client.DeleteMessage(_index)
        End Sub

        Friend Shared Function Copy(source As Stream) As Stream
            Dim target As New MemoryStream()
            Using source
                source.CopyTo(target)
            End Using
            target.Position = 0
            Return target
        End Function
    End Class

End Namespace
