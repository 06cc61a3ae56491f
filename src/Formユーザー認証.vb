''' <summary>
''' 起動パスワード（初期設定の「実行パスワード」）を確認するダイアログです。一致すれば Info認証可否 = True。
''' </summary>
Public Class Formユーザー認証

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' An exact match sets the shared Info認証可否 flag; Cancel closes without changing it.
        If txtパスワード.Text = Info起動パスワード Then
            Info認証可否 = True
            Me.Close()
        Else
            ' On a mismatch, shows pub_me and clears the box for another try.
            MsgBox(pub_me)
            txtパスワード.Text = ""
        End If
    End Sub

    Private Sub btnキャンセル_Click(sender As Object, e As EventArgs) Handles btnキャンセル.Click
        Me.Close()
    End Sub
End Class
