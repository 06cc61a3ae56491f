Option Compare Text

Public Class Form送金認証
    Private Sub btn実行_Click(sender As Object, e As EventArgs) Handles btn実行.Click
        ' Because of Option Compare Text, this equality test ignores letter case, so the typed
        ' text matches the joined string in any case, after Trim strips outer spaces.
        If Trim(txt送金パスワード.Text) = kingaku & kinstr & asita & katimake & rakustr & kyoust & tutci Then
            Dim Form編集 As Form設定 = New Form設定()
            Dim Form編集PW認証 As Object = New Formユーザー認証()
            Dim frm1 As Form = New Form1()
            ' When a startup password is set and Info認証可否 is still False, the user-auth dialog
            ' runs first; if the flag remains False afterwards, nothing is saved.
            If Info起動パスワード <> "" And Info認証可否 = False Then
                Form編集PW認証.ShowDialog()
                If Not Info認証可否 Then
                    Exit Sub
                End If
            End If
            ' The settings form is shown at zero opacity so sub保存実行 can run on it without it
            ' becoming visible.
            Form編集.Opacity = 0
            Form編集.Show()
            Form編集.SKN.Text = txt送金パスワード.Text
            Form編集.sub保存実行()
            MsgBox(pub_mes)
            '//認証「済」なら無条件で起動して良い
            Dim strpas As String = InfostrAllUserPath
            ' A failed delete only closes this form; execution still continues to the restart
            ' steps below.
            If System.IO.File.Exists(strpas) Then
                Try
                    System.IO.File.Delete(strpas)
                Catch ex As Exception
                    Me.Close()
                End Try
            End If
            Me.Close()
            'プロセスの起動
            Try
                ' CurDir is the process's current directory, which is not necessarily the
                ' executable's folder.
                Dim strUpdatename As String = CurDir() & "\GekiUpdate.exe"
                Dim p As New System.Diagnostics.ProcessStartInfo()
                '起動するファイルのパスを指定する
                If System.IO.File.Exists(strUpdatename) Then
                    MsgBox("dallanorを再起動します" & vbCrLf & "設定は再起動後、有効になります")
                    p.FileName = strUpdatename
                    ' The updater is started with the Re_start argument, and End then stops this
                    ' process at once.
                    p.Arguments = "Re_start"
                    'アプリケーションを起動する
                    System.Diagnostics.Process.Start(p)
                    End
                Else
                    MsgBox("dallanorを一旦終了します" & vbCrLf & "手動で再起動して下さい")
                    End
                End If
            Catch ex As Exception
                MsgBox("dallanorを一旦終了します" & vbCrLf & "手動で再起動して下さい")
                End
            End Try
        Else
            ' On a mismatch, pub_me is shown and the form closes without saving anything.
            MsgBox(pub_me)
            Me.Close()
        End If
    End Sub
    Private Sub txt送金パスワード_TextChanged(sender As Object, e As EventArgs) Handles txt送金パスワード.TextChanged
        btn実行.Enabled = True
    End Sub

    Private Sub TextBox2_Click(sender As Object, e As EventArgs) Handles TextBox2.Click
        Try
            ' If opening a mail handler throws, the address is copied to the clipboard instead.
            Process.Start("mailto:contact@author.example")
        Catch ex As Exception
            Clipboard.SetText("contact@author.example")
            MsgBox("アドレスを" & vbCrLf & "クリップボードへコピーしました")
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim url As String = "http://shop.vector.co.jp/service/servlet/NCart.Add?ITEM_NO=SR309760&site=v"
        Try
            Process.Start(url)
        Catch ex As Exception
            MsgBox("インターネットへ接続してください")
        End Try
    End Sub

    Private Sub btnyahoo_Click(sender As Object, e As EventArgs) Handles btnyahoo.Click
        ' The steps run in order: navigate, fill field va, wait, click submit, wait, then pass
        ' mstrStatusCode to CodeWeit1.
        Form1.WebView1_NaviGationExe("http://auctions.yahoo.co.jp/jp/show/searchoptions?catid=0")
        Form1.WebView1_ExeScriptAsync("document.forms[0].elements['va'].value = 'dallanor';")
        Form1.WebView1_ExeScript_NaviWeit()
        Form1.WebView1_ExeScriptAsync("document.forms[0].elements['submit'].click();")
        Form1.WebView1_ExeScript_NaviWeit()
        Form1.CodeWeit1(Form1.mstrStatusCode)
        EN = 876
    End Sub

End Class
