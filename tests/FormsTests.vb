''' <summary>
''' 小さな画面: 制限解除 (Form送金認証)、試用案内 (Form_Kigen)、無料版の案内 (Form6) と更新案内 (FormUpdate)。
''' </summary>
Public Class FormsTests

    <Fact>
    Public Sub 初期設定の送金認証から制限解除を開き違うパスワードは断られる()
        Dim f = Prog.Main
        Dim 設定 = Path.Combine(Prog.WorkDir, "GekiInfo.dat")
        Dim 前 = File.ReadAllBytes(設定)
        Dim 元の認証 = Ui(Function() dallanor.Module1.kakinninsyo)
        Dim 検索後 As String = Nothing
        Prog.ClearMessages()
        ' Prog's timer calls this handler for each open modal form every 50 ms. Returning True
        ' keeps the form open. The Tag marks a form as handled, so the queued clicks run only once
        ' even though the handler is called again and again.
        Dim 扱い = Function(frm As Form)
                     Dim 設定画面 = TryCast(frm, dallanor.Form設定)
                     If 設定画面 IsNot Nothing Then
                         If 設定画面.Tag Is Nothing Then
                             設定画面.Tag = "押した"
                             設定画面.BeginInvoke(Sub() 設定画面.btnSoukinNIn.PerformClick())
                         End If
                         Return True
                     End If
                     Dim 解除 = TryCast(frm, dallanor.Form送金認証)
                     ' Any other modal form returns False, and Prog then closes it. A second call
                     ' for an already-handled unlock form returns True without repeating the
                     ' input.
                     If 解除 Is Nothing OrElse 解除.Tag IsNot Nothing Then Return 解除 IsNot Nothing
                     解除.Tag = "入力済み"
                     解除.BeginInvoke(Sub()
                                        解除.btnyahoo.PerformClick()
                                        検索後 = f.WebView1.Source.ToString()
                                        AppTests.呼ぶ(解除, "TextBox2_Click", Nothing, EventArgs.Empty)
                                        解除.Button1.PerformClick()
                                        解除.txt送金パスワード.Text = "違う解除キー"
                                        解除.btn実行.PerformClick()
                                    End Sub)
                     Return True
                 End Function
        AppTests.画面を扱う(扱い, Sub()
                                 ' The flag is forced off before opening the initial settings; its
                                 ' original value is put back at the end of the test.
                                 dallanor.Module1.kakinninsyo = False
                                 f.初期設定ToolStripMenuItem.PerformClick()
                             End Sub)
        Dim 見た = AppTests.文言()
        Assert.Contains("/search/search?va=dallanor", 検索後)
        Assert.Contains("クリップボードへコピーしました", 見た)
        Assert.Contains("インターネットへ接続してください", 見た)
        Assert.Contains(dallanor.Module1.pub_me, 見た)
        Assert.False(Ui(Function() dallanor.Module1.kakinninsyo))
        ' A rejected key must leave the settings file unchanged.
        Assert.Equal(前, File.ReadAllBytes(設定))
        Ui(Sub() dallanor.Module1.kakinninsyo = 元の認証)
    End Sub

    <Fact>
    Public Sub 試用案内の解除ボタンは制限解除を開き無料版の案内は更新案内を開く()
        Dim f = Prog.Main
        Ui(Sub()
               Dim 案内 As New dallanor.NoticeForm
               案内.Show(f)
               案内.UnlockKeyButton.PerformClick()
               ' The notice form's unlock button must dispose the notice and open exactly one
               ' unlock form; Single throws on zero or several. That form is closed at once.
               Assert.True(案内.IsDisposed)
               Application.OpenForms.OfType(Of dallanor.Form送金認証)().Single().Close()
           End Sub)

        Dim 表示 As String = Nothing
        ' The three module fields this part overwrites are kept as boxed values and restored in
        ' Finally.
        Dim 元 = Ui(Function() New Object() {dallanor.Module1.infoUpdate_msg, dallanor.Module1.infoAutoUpdate, dallanor.Module1.show_mes})
        Try
            ' The handler only records the update form's text, then returns False so Prog closes
            ' every modal form it sees.
            AppTests.画面を扱う(Function(frm)
                                   If TypeOf frm Is dallanor.FormUpdate Then 表示 = CType(frm, dallanor.FormUpdate).txtUpdate_msg.Text
                                   Return False
                               End Function,
                           Sub()
                               dallanor.Module1.infoUpdate_msg = "無料版からの更新案内"
                               dallanor.Module1.show_mes = False
                               f.PUB_subFREE_SHOW_MES2()
                               ' Exactly one free-version form must be open after the call, or
                               ' Single throws.
                               Dim 無料 = Application.OpenForms.OfType(Of dallanor.Form6)().Single()
                               無料.btn_norikae.PerformClick()
                               無料.Close()
                           End Sub)
        Finally
            Ui(Sub()
                   dallanor.Module1.infoUpdate_msg = CStr(元(0))
                   dallanor.Module1.infoAutoUpdate = CBool(元(1))
                   dallanor.Module1.show_mes = CBool(元(2))
               End Sub)
        End Try
        ' The update form must show the message placed in infoUpdate_msg.
        Assert.Equal("無料版からの更新案内", 表示)
    End Sub
End Class
