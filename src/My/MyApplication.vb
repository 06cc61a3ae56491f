Namespace My
    ' 起動時のメイン フォーム（Form1）を指定します。
    Partial Friend Class MyApplication
        ''' <summary>
        ''' The application framework calls this at startup to pick the form it shows first.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.dallanor.Form1
        End Sub
    End Class
End Namespace
