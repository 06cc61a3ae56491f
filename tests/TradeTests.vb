''' <summary>取引連絡補助 Form取引連絡: 定型文の保存・読込・削除、コピー、評価ページへの貼付け、表示の調整。</summary>
Public Class TradeTests
    ''' <summary>
    ''' The fixed feedback page; it is used for the navigation and again to check that the address
    ''' has not changed after pasting.
    ''' </summary>
    Private Const 評価ページ As String = "https://auctions.yahoo.co.jp/jp/show/leavefeedback?aID=t100000002"

    ''' <summary>
    ''' Opens the helper from the main form's button; Single() fails if no helper window or several
    ''' are open.
    ''' </summary>
    Private Shared Function 補助画面(f As dallanor.Form1) As dallanor.Form取引連絡
        押す(f.btn取引連絡補助)
        Return Ui(Function() Application.OpenForms.OfType(Of dallanor.Form取引連絡)().Single())
    End Function

    Private Shared Function 題名(t As Form) As ComboBox
        ' Controls.Find searches child controls recursively, and index 0 throws when the combo box
        ' is missing.
        Return DirectCast(t.Controls.Find("cmbタイトル", True)(0), ComboBox)
    End Function

    Private Shared Function 評価(t As Form) As ComboBox
        Return DirectCast(t.Controls.Find("cmb評価", True)(0), ComboBox)
    End Function

    Private Shared Function 言われた(text As String) As Boolean
        ' The scan runs under the Messages lock, the same lock the tests take when they read the
        ' list.
        SyncLock Messages
            Return Messages.Any(Function(m) m.Contains(text))
        End SyncLock
    End Function

    <Fact>
    Public Sub 定型文を暗号化して保存し読み込み削除できる()
        Dim f = Prog.Main
        Dim 試用 = Ui(Function() dallanor.Module1.kakinninsyo)
        ' The transparency setting is kept so Finally can restore it together with the trial flag.
        Dim 透明 = Ui(Function() dallanor.Module1.infoRdi_toumei)
        Dim 本文1 = "お取引ありがとうございます。" & vbCrLf & "本日発送しました。"
        Dim 本文2 = "ご入金を確認しました。"
        Dim 保存先 = Path.Combine(Prog.WorkDir, "LOG_FILE2")
        Ui(Sub() dallanor.Module1.kakinninsyo = True)
        Dim t As dallanor.Form取引連絡 = Nothing
        Try
            ' 評価・連絡のページでなければ落札分の一覧を開く
            t = 補助画面(f)
            WaitFor(Function() f.txtShowUrl.Text = "http://closeduser.auctions.yahoo.co.jp/jp/show/mystatus?select=won", 20)

            ClearMessages()
            Ui(Sub()
                   題名(t).Text = "01発送連絡"
                   t.txt本文.Text = 本文1
               End Sub)
            Assert.Equal("48/字", Ui(Function() t.txtlen.Text))
            押す(t.btn登録)
            Ui(Sub()
                   題名(t).Text = "02.入金確認"
                   t.txt本文.Text = 本文2
                   ' The same title is registered twice: first with 本文2, then with a changed body,
                   ' which should produce the overwrite notice and leave the later text in the
                   ' file.
                   t.btn登録.PerformClick()
                   題名(t).Text = "02.入金確認"
                   t.txt本文.Text = 本文2 & "！"
                   t.btn登録.PerformClick()
               End Sub)
            Assert.True(言われた("保存完了") And 言われた("保存完了(上書き)"))
            Dim 中身 = File.ReadAllText(Path.Combine(保存先, "01発送連絡"))
            ' The saved file must not contain a word from the body, which shows it is stored
            ' encrypted.
            Assert.DoesNotContain("発送", 中身)

            ' 一覧から選ぶと復号して読み込む
            押す(t.btn新規)
            Assert.Equal("", Ui(Function() t.txt本文.Text))
            ' Index 1 is expected to be 02.入金確認 with its overwritten body, and index 0 is 01発送連絡.
            Ui(Sub() 題名(t).SelectedIndex = 1)
            Assert.Equal(本文2 & "！", Ui(Function() t.txt本文.Text))
            Ui(Sub() 題名(t).SelectedIndex = 0)
            Assert.Equal(本文1, Ui(Function() t.txt本文.Text))

            押す(t.btn_crip)
            ' CRs are dropped and LFs are turned back into CRLF, so the comparison passes whether
            ' the clipboard returns line breaks as LF or as CRLF.
            Assert.Equal(本文1, Ui(Function() Clipboard.GetText()).Replace(vbCr, "").Replace(vbLf, vbCrLf))

            押す(t.btnヒント)
            Assert.True(言われた("タイトル別"))

            ' 透明度と大きさ（表示直後は 837）
            押す(t.radi_hantomei)
            ' The precision argument 2 compares the opacity to two decimal places.
            Assert.Equal(0.85, Ui(Function() t.Opacity), 2)
            押す(t.radi_futoumei)
            Assert.Equal(1.0, Ui(Function() t.Opacity), 2)
            押す(t.btn_gamensize)
            ' Starting from 837, the first click gives 437 and the second gives 637, so the button
            ' steps through sizes instead of going back to the first height.
            Assert.Equal(437, Ui(Function() t.Height))
            押す(t.btn_gamensize)
            Assert.Equal(637, Ui(Function() t.Height))

            For Each 題 In {"01発送連絡", "02.入金確認"}
                ClearMessages()
                SyncLock Messages
                    ' Each delete asks for confirmation, so one Yes is queued for each title.
                    Answers.Enqueue(DialogResult.Yes)
                End SyncLock
                Ui(Sub()
                       題名(t).Text = 題
                       t.btn_del.PerformClick()
                   End Sub)
                Assert.True(言われた("削除しました"))
                Assert.False(File.Exists(Path.Combine(保存先, 題)))
            Next

            押す(t.btn_close)
            ' Closing must clear the module's open flag and leave no helper window open.
            Assert.False(Ui(Function() dallanor.Module1.info取引連絡フォーム OrElse Application.OpenForms.OfType(Of dallanor.Form取引連絡)().Any()))
        Finally
            Ui(Sub()
                   ' Closes the helper if a failed assertion left it open.
                   If t IsNot Nothing AndAlso Not t.IsDisposed Then t.Close()
                   dallanor.Module1.kakinninsyo = 試用
                   dallanor.Module1.infoRdi_toumei = 透明
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub FORMへ貼付けで評価ページのコメントと評価を埋める()
        Dim f = Prog.Main
        Dim 試用 = Ui(Function() dallanor.Module1.kakinninsyo)
        ' The body has a line break and single quotes, which checks that pasting survives
        ' characters that would break a quoted script string.
        Dim 本文 = "ありがとうございました。" & vbCrLf & "また'よろしく'お願いします。"
        ' 値 runs a script that reads the named form field, waits for it to finish, and returns the
        ' result the module stored.
        Dim 値 = Function(name As String) Ui(Function()
                                                f.WebView1_ExeScriptAsync("document.getElementsByName('" & name & "')[0].value")
                                                f.WebView1_ExeScript_NaviWeit()
                                                Return dallanor.Module1.Mod_View1_jsHtml
                                            End Function)
        Dim t As dallanor.Form取引連絡 = Nothing
        Try
            閲覧.開く(f, 評価ページ)
            t = 補助画面(f)
            Ui(Sub()
                   t.txt本文.Text = 本文
                   評価(t).Text = "良い"
               End Sub)

            ' 試用の確認が通らなければ貼り付けない
            ClearMessages()
            ' With the trial flag False, copying must show the expiry message and leave the page's
            ' comment field empty.
            Ui(Sub() dallanor.Module1.kakinninsyo = False)
            押す(t.btnコピー)
            Assert.True(言われた("試用期間が過ぎました"))
            Assert.Equal("", 値("comment"))

            Ui(Sub() dallanor.Module1.kakinninsyo = True)
            押す(t.btnコピー)
            Assert.Equal(本文, 値("comment"))
            ' Choosing 良い is expected to set the rating field to "4".
            Assert.Equal("4", 値("rating"))
            ' After the paste the browser must still be on the feedback page.
            Assert.Equal(評価ページ, Ui(Function() f.txtShowUrl.Text))
        Finally
            Ui(Sub()
                   If t IsNot Nothing AndAlso Not t.IsDisposed Then t.btn_close.PerformClick()
                   dallanor.Module1.kakinninsyo = 試用
               End Sub)
        End Try
    End Sub
End Class
