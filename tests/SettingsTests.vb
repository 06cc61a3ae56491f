''' <summary>初期設定画面を、プログラムが開くとおり（メニュー「初期設定」）に開いて扱う手段。</summary>
Friend Module 初期設定
    ''' <summary>メニューから設定画面を開き、画面の上で work を行います。開いたままなら閉じます。</summary>
    Friend Sub 開く(work As Action(Of dallanor.Form設定))
        Dim f = Prog.Main
        Dim 画面 As dallanor.Form設定 = Nothing
        ' Takes the settings form when Prog reports a dialog; any other dialog type gets False and
        ' is not captured.
        Prog.DialogHandler = Function(d)
                                 If TypeOf d IsNot dallanor.Form設定 Then Return False
                                 画面 = DirectCast(d, dallanor.Form設定)
                                 Return True
                             End Function
        Try
            ' BeginInvoke queues the menu click so this call returns at once; WaitFor then polls,
            ' with a limit of 30, until the handler has captured the screen.
            Ui(Sub() f.BeginInvoke(New Action(Sub() f.初期設定ToolStripMenuItem.PerformClick())))
            WaitFor(Function() 画面 IsNot Nothing, 30)
            Ui(Sub() work(画面))
            ' work may already have closed the screen through Save or Cancel, so Close is called
            ' only while it is still visible.
            Ui(Sub() If 画面.Visible Then 画面.Close())
            ' Waits until no settings form is open before disposing, so the next call starts with
            ' none open.
            WaitFor(Function() Not Application.OpenForms.OfType(Of dallanor.Form設定)().Any(), 30)
            Ui(Sub() 画面.Dispose())
        Finally
            ' Clearing the handler in Finally stops later dialogs from being captured, even when
            ' work throws.
            Prog.DialogHandler = Nothing
        End Try
    End Sub

    ''' <summary>設定画面で変えて「保存」し、再起動は「いいえ」と答えます。</summary>
    Friend Sub 保存(change As Action(Of dallanor.Form設定))
        開く(Sub(画面)
               ' change runs before BtnHozon, so the save writes the edited fields.
               change(画面)
               画面.BtnHozon.PerformClick()
           End Sub)
    End Sub

    Friend ReadOnly Property ファイル As String
        Get
            Return Path.Combine(Prog.WorkDir, "GekiInfo.dat")
        End Get
    End Property

    ''' <summary>GekiInfo.dat で印（"[3]" など）の次の行。</summary>
    Friend Function 保存値(印 As String) As String
        ' Encoding.Default matches the encoding the tamper test uses when it writes the file back.
        Dim lines = File.ReadAllLines(ファイル, System.Text.Encoding.Default)
        ' When the marker is missing, IndexOf returns -1, so this gives the file's first line
        ' instead of raising an error.
        Return lines(Array.IndexOf(lines, 印) + 1)
    End Function

    ''' <summary>設定ファイルと起動時に読んだ文字数を元に戻す手段を返します。</summary>
    Friend Function 控え() As Action
        ' Takes the raw bytes and InfoTxtCnt now; the returned closure writes both back, so
        ' callers must run it after any save or tampering.
        Dim bytes = File.ReadAllBytes(ファイル)
        Dim cnt = Ui(Function() dallanor.Module1.InfoTxtCnt)
        Return Sub()
                   File.WriteAllBytes(ファイル, bytes)
                   Ui(Sub() dallanor.Module1.InfoTxtCnt = cnt)
               End Sub
    End Function
End Module

Public Class SettingsTests
    <Fact>
    Public Sub 初期設定は保存済みの設定を読み込み保存すると暗号化して書き戻す()
        ' The snapshot is taken before anything opens, so the restore covers both the saved title
        ' and the count.
        Dim 戻す = 初期設定.控え()
        Dim 数 = Ui(Function() CInt(dallanor.Module1.InfoTxtCnt))
        Try
            Dim 読んだID = ""
            初期設定.開く(Sub(画面) 読んだID = 画面.txtUserID.Text & "/" & 画面.txtSMTP.Text & "/" & 画面.txtMail_U_ID.Text)
            ' Joined with slashes: user ID, SMTP host and mail user ID, which the screen shows
            ' already decoded.
            Assert.Equal(Prog.利用者ID & "/127.0.0.1/dallanor", 読んだID)

            Prog.ClearMessages()
            初期設定.保存(Sub(画面) 画面.txtメールタイトル.Text = "落札通知")
            SyncLock Prog.Messages
                Assert.Contains("設定を保存しました", Prog.Messages)
                ' The predicate form matches only a fragment of the restart question, because its
                ' full text is not fixed here.
                Assert.Contains(Prog.Messages, Function(m) m.Contains("再起動しますか"))
            End SyncLock

            ' 保存値は暗号化され、[18] は数えた文字数（題名の 4 文字ぶん増える）
            Dim 暗号 = 初期設定.保存値("[3]")
            Assert.NotEqual("落札通知", 暗号)
            ' The user ID must not appear in plain text anywhere in the saved file.
            Assert.DoesNotContain(Prog.利用者ID, File.ReadAllText(初期設定.ファイル))
            Ui(Sub()
                   Dim 変換 As New dallanor.Form設定
                   ' Mode 1 of fnc暗号化 turns a saved value back into plain text; the tamper test
                   ' uses mode 0 to produce a stored value.
                   Assert.Equal("落札通知", CStr(変換.fnc暗号化(暗号, 1)))
                   ' For example, when startup counted 500 characters, [18] must decode to 504.
                   Assert.Equal(数 + 4, CInt(変換.fnc暗号化(初期設定.保存値("[18]"), 1)))
                   変換.Dispose()
               End Sub)

            Dim 題名 = ""
            初期設定.開く(Sub(画面) 題名 = 画面.txtメールタイトル.Text)
            ' Reopening shows that the encrypted title decodes back into the field.
            Assert.Equal("落札通知", 題名)
        Finally
            戻す()
        End Try
    End Sub

    <Theory>
    <InlineData("なし")>
    <InlineData("違う数")>
    Public Sub 文字数の印が合わない設定ファイルは壊れていると告げて読まない(改竄 As String)
        Prog.Start()
        Dim 戻す = 初期設定.控え()
        Try
            Dim lines = File.ReadAllLines(初期設定.ファイル, System.Text.Encoding.Default).ToList()
            ' i is the [18] marker line, and i + 1 is the line with its encoded count.
            Dim i = lines.IndexOf("[18]")
            If 改竄 = "なし" Then
                ' The "なし" case removes the marker and its value line together.
                lines.RemoveRange(i, 2)
            Else
                Ui(Sub()
                       Dim 変換 As New dallanor.Form設定
                       ' The "違う数" case writes a correctly encoded count that is one above the
                       ' count read at startup, so only the number is wrong.
                       lines(i + 1) = CStr(変換.fnc暗号化(CStr(dallanor.Module1.InfoTxtCnt + 1), 0))
                       変換.Dispose()
                   End Sub)
            End If
            File.WriteAllLines(初期設定.ファイル, lines, System.Text.Encoding.Default)

            Prog.ClearMessages()
            Dim ID = "?"
            初期設定.開く(Sub(画面) ID = 画面.txtUserID.Text)
            SyncLock Prog.Messages
                Assert.Contains(Prog.Messages, Function(m) m.StartsWith("設定ファイルが壊れています"))
            End SyncLock
            ' The user ID field stays empty, which shows the damaged file was not loaded.
            Assert.Equal("", ID)
        Finally
            戻す()
        End Try
    End Sub

    <Theory>
    <InlineData("rdi_yahoo", "smtp.mail.yahoo.co.jp", "imap.mail.yahoo.co.jp")>
    <InlineData("rdi_Gmail", "smtp.gmail.com", "imap.gmail.com")>
    Public Sub 既定のメール設定を選ぶとサーバー名が入る(ボタン As String, smtp As String, imap As String)
        Prog.Start()
        ' 実行フォルダーに置かれる TKMP.dll（SSL 版の大きさ）があると Gmail を選べます
        Dim dll = Path.Combine(Prog.WorkDir, "TKMP.dll")
        ' Copies the TKMP.dll that sits next to the referenced SmtpClient assembly into the work
        ' folder, overwriting any copy there; Finally deletes it.
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TKMP.Net.SmtpClient).Assembly.Location), "TKMP.dll"), dll, True)
        Try
            Dim 結果 = ""
            初期設定.開く(Sub(画面)
                          Dim r = DirectCast(画面.Controls.Find(ボタン, True)(0), RadioButton)
                          ' Enabled is checked first because PerformClick does nothing on a radio
                          ' button that cannot be selected.
                          Assert.True(r.Enabled)
                          画面.txtメールタイトル.Text = ""
                          r.PerformClick()
                          結果 = 画面.txtSMTP.Text & "/" & 画面.txtPOP.Text & "/" & 画面.Label20.Text & "/" & 画面.txtメールタイトル.Text
                          画面.BtnCancel.PerformClick()
                      End Sub)
            ' The IMAP host is expected in the POP field, Label20 is expected to name the IMAP
            ' server, and the cleared title comes back as "dallanor".
            Assert.Equal(smtp & "/" & imap & "/IMAPサーバ/dallanor", 結果)
        Finally
            File.Delete(dll)
        End Try
    End Sub

    <Theory>
    <InlineData("btn_logdel", "LOG_FILE", "「オークション・ログ」をすべて削除しますか？")>
    <InlineData("btn_deltoridata", "LOG_FILE2", "「取引補助データ」をすべて削除しますか？")>
    Public Sub 削除ボタンは確かめてからフォルダーを消す(ボタン As String, フォルダー As String, 問い As String)
        Prog.Start()
        Dim dir = Path.Combine(Prog.WorkDir, フォルダー)
        Dim 退避 = dir & ".試験退避"
        ' An existing folder is moved aside and moved back in Finally, so its earlier contents
        ' survive the delete.
        If Directory.Exists(dir) Then Directory.Move(dir, 退避)
        Try
            Directory.CreateDirectory(dir)
            File.WriteAllText(Path.Combine(dir, "試験用の記録.txt"), "記録")
            Prog.ClearMessages()
            ' The queued Yes answers the confirmation, and Messages must then hold exactly the
            ' question and the completion notice, in that order.
            Prog.Answers.Enqueue(DialogResult.Yes)
            初期設定.開く(Sub(画面) DirectCast(画面.Controls.Find(ボタン, True)(0), Button).PerformClick())
            SyncLock Prog.Messages
                Assert.Equal({問い, "すべて削除しました"}, Prog.Messages.ToArray())
            End SyncLock
            Assert.False(Directory.Exists(dir))
        Finally
            ' The leftover folder is removed before the move back, because Directory.Move throws
            ' when the target already exists.
            If Directory.Exists(dir) Then Directory.Delete(dir, True)
            If Directory.Exists(退避) Then Directory.Move(退避, dir)
        End Try
    End Sub

    <Fact>
    Public Sub 送信確認はメールを届け受信確認は接続成功と答える()
        Prog.Start()
        ' The GUID makes the subject unique for each run; the part after the space is the key used
        ' to search the inbox.
        Dim key = "設定の送信確認 " & Guid.NewGuid().ToString("N")
        Prog.ClearMessages()
        初期設定.開く(Sub(画面)
                      画面.txtメールタイトル.Text = key
                      画面.Btn送信確認.PerformClick()
                      ' These answers are queued after the send click and before the receive
                      ' click, so only the receive check's two prompts use them.
                      Prog.Answers.Enqueue(DialogResult.Yes)   ' 事前の設定の確かめ
                      Prog.Answers.Enqueue(DialogResult.No)    ' 参考URLは開かず受信を試す
                      画面.Btn受信確認.PerformClick()
                  End Sub)
        SyncLock Prog.Messages
            Assert.Contains("メールを送信しました", Prog.Messages)
            Assert.Contains(Prog.Messages, Function(m) m.Contains("接続成功"))
        End SyncLock
        ' Waits with a limit of 30 for mail found by the GUID part; the filter accepts any such
        ' message.
        Dim mail = 受信箱.待つ(key.Split(" "c)(1), Function(m) True, 30)
        Assert.Equal(key, mail.Subject)
        Assert.Equal("メール送信テスト", mail.TextBody.Trim())
    End Sub
End Class
