''' <summary>
''' 更新案内のダイアログです。infoUpdate_msg を表示し、「更新する」で GekiUpdate.exe に引き継いで終了します。
''' </summary>
Public Class FormUpdate

    Private Sub FormUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Shows the shared infoUpdate_msg, which is filled before this form loads.
        txtUpdate_msg.Text = infoUpdate_msg
    End Sub

    Private Sub btn更新_Click(sender As Object, e As EventArgs) Handles btn更新.Click
        ' Passes "Update" to GekiUpdate.exe; if that file exists, this process ends here.
        SUB_ReStart("Update")
    End Sub

    Private Sub btnキャンセル_Click(sender As Object, e As EventArgs) Handles btnキャンセル.Click
        Me.Close()
    End Sub
End Class
