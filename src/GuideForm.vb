''' <summary>
''' Closes this guide as soon as the mouse moves over it, clearing the shared show_mes flag and
''' disposing the form.
''' </summary>
Public Class GuideForm
    'マウスが動いたらフォームを閉じます
    Private Sub GuideForm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        '----------------------------------------
        Me.Close()
        show_mes = False
        Me.Dispose()
        '----------------------------------------
    End Sub
End Class
