' Stand-in for the IE HTML interop assembly (Microsoft.mshtml), which no registry serves and which
' has no engine under Mono: only the types and members the program names. Nothing implements them;
' at run time the IE document is Nothing and the caller's Try takes it.
Namespace mshtml

    Public Interface IHTMLTxtRange
        Function findText(ByVal [String] As String, Optional ByVal count As Integer = &H3FFFFFFF, Optional ByVal Flags As Integer = 0) As Boolean
        Function getBookmark() As String
        Sub collapse(Optional ByVal Start As Boolean = True)
        Function moveToBookmark(ByVal Bookmark As String) As Boolean
        Sub scrollIntoView(Optional ByVal fStart As Boolean = True)
    End Interface

    Public Interface HTMLDocument
        ReadOnly Property body As Object
    End Interface

    Public Interface HTMLBody
        Function createTextRange() As IHTMLTxtRange
    End Interface

End Namespace
