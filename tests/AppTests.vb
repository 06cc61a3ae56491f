Imports System.Reflection
Imports System.Threading

''' <summary>
''' アプリ全体の仕事: 起動（初回・設定ファイル・画面状態・試用・トレイ）、ログ、ステルス／ブラウズ、
''' バージョン情報、ソフト更新確認、再起動・終了・トレイ格納・スリープ拒否。
''' </summary>
Public Class AppTests
    ''' <summary>再起動と終了はプロセスを終えるので、この試験を子の試験プロセスで動かすときの印（値は操作名）。</summary>
    Private Const 子の役 As String = "DALLANOR_APP_CHILD"

    ''' <summary>
    ''' With an empty working folder and a startup password set, subInit shows the password screen.
    ''' That screen rejects a wrong entry and accepts the right one. The recorded messages then hold
    ''' the program name before the initial-setup prompt, followed by the settings form's name.
    ''' </summary>
    <Fact>
    Public Sub 初回起動は起動パスワードを確かめてから初期設定を開く()
        Dim f = Prog.Main
        ' A unique folder name from a GUID in "N" format (32 hex digits, no hyphens) means no
        ' settings file left by another test can be found there.
        Dim 空 = Path.Combine(Prog.WorkDir, "初回-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(空)
        ' Cleared so that the joined messages read later contain only what this test produced,
        ' which the ordering check below depends on.
        Prog.ClearMessages()
        ' 起動パスワードの画面: 違うパスワードの後に正しいパスワード（押した後のメッセージが閉じられるよう、後で押します）
        Dim 扱い = Function(frm As Form)
                     ' The handler may be called again for the same form. Tag marks a form already
                     ' filled in, so a repeat call keeps it open without queuing the entries
                     ' twice. Any other form type returns False and is closed.
                     Dim 認証 = TryCast(frm, dallanor.Formユーザー認証)
                     If 認証 Is Nothing OrElse 認証.Tag IsNot Nothing Then Return 認証 IsNot Nothing
                     認証.Tag = "入力済み"
                     認証.BeginInvoke(Sub()
                                        認証.txtパスワード.Text = "違う"
                                        認証.btnOK.PerformClick()
                                        認証.txtパスワード.Text = "起動pw1"
                                        認証.btnOK.PerformClick()
                                    End Sub)
                     ' True leaves the authentication form open so the queued BeginInvoke can type
                     ' into it and press OK.
                     Return True
                 End Function
        Try
            画面を扱う(扱い, Sub()
                            ' Set inside the same delegate as subInit, so the value is in place
                            ' before the modal password screen opens and is handled.
                            dallanor.Module1.Info起動パスワード = "起動pw1"
                            ' subInit then runs with the empty folder as its current directory.
                            Directory.SetCurrentDirectory(空)
                            呼ぶ(f, "subInit")
                        End Sub)
            ' Every recorded message, joined with line feeds.
            Dim 見た = 文言()
            Assert.Contains(dallanor.Module1.pub_me, 見た)
            Assert.Contains("初期設定を行ってください", 見た)
            Assert.Contains("Form設定", 見た)
            ' Contains above already proves both texts are present, so IndexOf cannot return -1
            ' here and this compares only their order.
            Assert.True(見た.IndexOf(dallanor.Module1.pub_me) < 見た.IndexOf("初期設定を行ってください"))
            ' The correct second password leaves the authentication flag set.
            Assert.True(Ui(Function() dallanor.Module1.Info認証可否))
        Finally
            ' Restores the current directory and the shared password and authentication values, so
            ' later tests using the same main form do not start in the deleted folder.
            Ui(Sub()
                   Directory.SetCurrentDirectory(Prog.WorkDir)
                   dallanor.Module1.Info起動パスワード = ""
                   dallanor.Module1.Info認証可否 = False
               End Sub)
            ' Removed only after the current directory has been moved back out of it.
            Directory.Delete(空, True)
        End Try
    End Sub

    ''' <summary>
    ''' Settings saved with the tray option and a wrong unlock key make subInit show the tray icon
    ''' while kakinninsyo stays False.
    ''' </summary>
    <Fact>
    Public Sub 設定ファイルのタスク格納でトレイに入り違う解除キーでは試用制限のまま()
        Dim f = Prog.Main
        Dim 別 = Path.Combine(Prog.WorkDir, "設定-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(別)
        Try
            Ui(Sub()
                   Directory.SetCurrentDirectory(別)
                   ' A fresh settings form writes its file through sub保存実行 into the separate
                   ' folder, which is the current directory at that point.
                   Dim 設定 As New dallanor.Form設定
                   設定.txtUserID.Text = Prog.利用者ID
                   設定.txtPassWord.Text = "secret01"
                   設定.Chk_TaskIn.Checked = True
                   設定.SKN.Text = "違う解除キー"
                   設定.sub保存実行()
                   ' Forced to False first, so the assertion below shows that subInit did not set
                   ' it with the wrong key.
                   dallanor.Module1.kakinninsyo = False
                   呼ぶ(f, "subInit")
               End Sub)
            Assert.True(Ui(Function() f.NotifyIcon1.Visible))
            Assert.False(Ui(Function() dallanor.Module1.kakinninsyo))
            ' トレイアイコンのダブルクリックで画面はトレイへ（非表示）
            Ui(Sub() 呼ぶ(f, "NotifyIcon1_Click", Nothing, EventArgs.Empty))
            Assert.False(Ui(Function() f.Visible))
        Finally
            ' Running subInit again from the work folder reloads the shared settings there. The
            ' final assertion checks that this turned the tray option back off. The icon is hidden
            ' and the form shown again for the tests that follow.
            Ui(Sub()
                   Directory.SetCurrentDirectory(Prog.WorkDir)
                   呼ぶ(f, "subInit")
                   f.NotifyIcon1.Visible = False
                   f.Visible = True
               End Sub)
            Directory.Delete(別, True)
        End Try
        Assert.False(Ui(Function() dallanor.Module1.infoChk_TaskIn))
    End Sub

    <Fact>
    Public Sub 実行中はスリープの問い合わせを拒む()
        Dim f = Prog.Main
        Dim 結果 = Ui(Function()
                        ' WndProc takes its Message ByRef. Reflection's Invoke copies a ByRef
                        ' argument back into the array, so args(0) holds the Message with the
                        ' Result that WndProc set.
                        Dim args = New Object() {Message.Create(f.Handle, dallanor.Form1.WM_POWERBROADCAST, New IntPtr(dallanor.Form1.PBT_APMQUERYSUSPEND), IntPtr.Zero)}
                        呼ぶ(f, "WndProc", args)
                        Return CType(args(0), Message).Result
                    End Function)
        ' A suspend query during the run must be answered with the deny value.
        Assert.Equal(New IntPtr(dallanor.Form1.BROADCAST_QUERY_DENY), 結果)
    End Sub

    <Fact>
    Public Sub 保存したログを選ぶと表示されログ消去で消える()
        Dim f = Prog.Main
        ' A GUID in the name keeps this file apart from logs the program writes itself.
        Dim 名前 = "試験ログ-" & Guid.NewGuid().ToString("N") & ".txt"
        Dim 本文 = "【試験の保存ログ】" & 名前
        Dim ログ = Path.Combine(Prog.WorkDir, "LOG_FILE", 名前)
        Directory.CreateDirectory(Path.GetDirectoryName(ログ))
        ' Written in Encoding.Default, the same encoding the bid tests use to read the program's
        ' log files.
        File.WriteAllText(ログ, 本文, System.Text.Encoding.Default)
        ' Kept so the log box can be put back afterwards.
        Dim 元 = Ui(Function() f.txtIventLog.Text)
        Try
            Ui(Sub()
                   ' Emptied so the next assertion can only pass if selecting the file loaded its
                   ' text.
                   f.txtIventLog.Text = ""
                   呼ぶ(f, "subコンボ更新")
                   ' The combo is refreshed first so the new file is among its items; selecting
                   ' that item is what loads it.
                   f.cmbLog.SelectedItem = 名前
               End Sub)
            Assert.Equal(本文, Ui(Function() f.txtIventLog.Text))
            ' 時計の刻みが案内を書き足す前に、同じ呼び出しの中で読みます
            Assert.Equal("", Ui(Function()
                                    f.LogClear.PerformClick()
                                    Return f.txtIventLog.Text
                                End Function))
        Finally
            ' The file is deleted before the combo is refreshed, so its entry drops out of the
            ' list.
            File.Delete(ログ)
            Ui(Sub()
                   呼ぶ(f, "subコンボ更新")
                   f.txtIventLog.Text = 元
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub ステルスモードは入札予約中だけ画面を隠しブラウズモードは入札機能を止めて戻す()
        Dim f = Prog.Main
        ' With no bid reservation active, stealth mode is refused even though the confirmation is
        ' answered Yes, and the form stays visible.
        Prog.ClearMessages()
        Prog.Answers.Enqueue(DialogResult.Yes)
        Ui(Sub() f.ステルスモードToolStripMenuItem.PerformClick())
        Assert.Contains("自動入札予約が開始されていません", 文言())
        Assert.True(Ui(Function() f.Visible))

        ' Stealth mode turns this setting on (asserted below), so its old value is kept for
        ' restoring.
        Dim 元の終了時 = Ui(Function() dallanor.Module1.infoChkAuctionEnd)
        Prog.Answers.Enqueue(DialogResult.Yes)
        Try
            ' 入札予約中の印だけを立てます（競りは予約しません）
            Ui(Sub()
                   ' The reservation flag is raised only for the duration of the click and lowered
                   ' right after, so nothing else runs while it claims a reservation that does not
                   ' exist.
                   dallanor.Module1.bolAutoBtnFrag = True
                   f.ステルスモードToolStripMenuItem.PerformClick()
                   dallanor.Module1.bolAutoBtnFrag = False
               End Sub)
            Assert.False(Ui(Function() f.Visible))
            Assert.True(Ui(Function() dallanor.Module1.infoChkAuctionEnd))
        Finally
            ' Undoes stealth mode by hand: flag off, setting restored, window normal and shown.
            Ui(Sub()
                   dallanor.Module1.bolAutoBtnFrag = False
                   dallanor.Module1.infoChkAuctionEnd = 元の終了時
                   f.WindowState = FormWindowState.Normal
                   f.Visible = True
               End Sub)
        End Try

        ' The close button's text is taken as a sign of the layout; turning browse mode back off
        ' must restore it.
        Dim 元の配置 = Ui(Function() f.btnClose.Text)
        ' Browse mode opens information forms, so show_mes is saved to put back after they are
        ' closed.
        Dim 元の表示中 = Ui(Function() dallanor.Module1.show_mes)
        Ui(Sub() f.ブラウズモードToolStripMenuItem.PerformClick())
        Try
            Assert.Equal("Browserモード中", Ui(Function() f.txtCountDown.Text))
            ' Browse mode must disable both the countdown timer and the reserve button.
            Assert.False(Ui(Function() f.CountDown.Enabled OrElse f.btnAutoNyuusatu.Enabled))
            Assert.True(Ui(Function() Application.OpenForms.OfType(Of dallanor.Form情報表示)().Any()))
        Finally
            Ui(Sub()
                   ' ToList takes a copy, so closing forms does not change OpenForms while it is
                   ' being enumerated.
                   For Each m In Application.OpenForms.OfType(Of dallanor.Form情報表示)().ToList()
                       m.Close()
                   Next
                   dallanor.Module1.show_mes = 元の表示中
                   ' A second click of the same menu item turns browse mode off.
                   f.ブラウズモードToolStripMenuItem.PerformClick()
               End Sub)
        End Try
        Assert.True(Ui(Function() f.CountDown.Enabled AndAlso f.btnAutoNyuusatu.Enabled))
        Assert.Equal("Browserモード(ON)(&B)", Ui(Function() f.ブラウズモードToolStripMenuItem.Text))
        Assert.Equal(元の配置, Ui(Function() f.btnClose.Text))
    End Sub

    <Fact>
    Public Sub バージョン情報はプログラムの説明を表示する()
        Dim f = Prog.Main
        Dim 説明 As String = Nothing
        画面を扱う(Function(frm)
                      ' While the about box is not yet visible it is kept open. Once visible, its
                      ' description is copied and False is returned so it gets closed. Every other
                      ' form also returns False.
                      If TypeOf frm Is dallanor.AboutBox AndAlso Not frm.Visible Then Return True
                      If TypeOf frm Is dallanor.AboutBox Then 説明 = CType(frm, dallanor.AboutBox).DescriptionTextBox.Text
                      Return False
                  End Function, Sub() f.バージョン情報ToolStripMenuItem1.PerformClick())
        ' 説明は起動したアセンブリの情報 (My.Application.Info) から。試験では起動したのが試験の実行役なので、その説明と比べます
        Assert.Equal(If(Assembly.GetEntryAssembly().GetCustomAttribute(Of AssemblyDescriptionAttribute)()?.Description, ""), 説明)
    End Sub

    <Fact>
    Public Sub ソフト更新確認は更新案内を表示し更新はGekiUpdateが無ければ手動再起動を求める()
        Dim f = Prog.Main
        Dim 案内 As New List(Of String)
        Prog.ClearMessages()
        ' 更新案内の画面: 案内文を控え、初回は「更新する」を押してから閉じます
        Dim 扱い = Function(frm As Form)
                     ' The same Tag pattern as the password test: each update form records its
                     ' notice once, and later calls for it only keep it open.
                     Dim 更新 = TryCast(frm, dallanor.FormUpdate)
                     If 更新 Is Nothing OrElse 更新.Tag IsNot Nothing Then Return 更新 IsNot Nothing
                     更新.Tag = "見た"
                     案内.Add(更新.txtUpdate_msg.Text)
                     更新.BeginInvoke(Sub()
                                        ' Only the first notice (from the menu item) presses the
                                        ' update button. The second (from the check button) is
                                        ' just closed.
                                        If 案内.Count = 1 Then 更新.btn更新.PerformClick()
                                        更新.Close()
                                    End Sub)
                     Return True
                 End Function
        画面を扱う(扱い, Sub() f.ソフト更新確認ToolStripMenuItem.PerformClick())
        ' Pressing update without GekiUpdate present must ask for a manual restart.
        Assert.Contains("自動再起動できません", 文言())
        画面を扱う(扱い, Sub() f.btn更新確認.PerformClick())
        ' The menu item and the check button must show the same notice text.
        Assert.Equal({"試験の更新案内です。", "試験の更新案内です。"}, 案内)
        Assert.Contains("ソフトの更新を自動チェックします", 文言())
    End Sub

    ''' <summary>
    ''' 再起動（GekiUpdate.exe あり）と終了（メニュー、トレイ）は End / Application.Exit でプロセスを終えるので、
    ''' 同じ試験を子の試験プロセスで動かします。子は作業フォルダーに前回の画面状態 (GekiStartInfo.dat) を置いて
    ''' 起動し、その大きさで開くことを確かめてから操作します。親は子の終わり方と残したものを見ます。
    ''' </summary>
    <Theory>
    <InlineData("アプリ再起動")>
    <InlineData("終了")>
    <InlineData("トレイ終了")>
    Public Sub 再起動と終了(操作 As String)
        ' The environment variable is set only in a child process. The child runs just the case
        ' named by its role; for the other InlineData rows it returns at once, so they pass
        ' trivially there.
        Dim 役 = Environment.GetEnvironmentVariable(子の役)
        If 役 IsNot Nothing Then
            If 役 = 操作 Then 子で操作する(操作)
            Return
        End If

        ' Restarts the current test-runner executable with the entry assembly and this test
        ' assembly, restricted to this one method.
        Dim psi As New ProcessStartInfo(Process.GetCurrentProcess().MainModule.FileName,
            """" & Assembly.GetEntryAssembly().Location & """ """ & GetType(AppTests).Assembly.Location &
            """ -parallel none -noshadow -noappdomain -method dallanor.Tests.AppTests.再起動と終了") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        ' The role tells the child which operation to perform.
        psi.EnvironmentVariables(子の役) = 操作
        Using 子 = Process.Start(psi)
            ' Both streams are read asynchronously from the start, so the child cannot stall on a
            ' full pipe while the parent waits for it to exit.
            Dim 出力 = 子.StandardOutput.ReadToEndAsync()
            Dim 誤り = 子.StandardError.ReadToEndAsync()
            ' Waits at most two seconds per stream; the text is only used in failure messages.
            Dim 子の話 = Function() If(出力.Wait(2000), 出力.Result, "") & If(誤り.Wait(2000), 誤り.Result, "")
            ' Matches the folder name the child builds from its own process id.
            Dim 子の作業 = Path.Combine(Path.GetTempPath(), "dallanor-test-" & 子.Id)
            ' Nothing gives Key 0, meaning no restarted process has been found yet.
            Dim 新 As KeyValuePair(Of Integer, String()) = Nothing
            Try
                ' 180000 ms is three minutes for the child to finish.
                Assert.True(子.WaitForExit(180000), "子が終わりません")
                If 操作 = "アプリ再起動" Then
                    ' GekiUpdate.exe が子の終わりを待ち、横の dallanor.exe を起動します
                    Dim 期限 = DateTime.Now.AddSeconds(60)
                    ' Polls every 200 ms, for up to 60 seconds, for a process running the copied
                    ' executable.
                    Do While 新.Key = 0 AndAlso DateTime.Now < 期限
                        Thread.Sleep(200)
                        新 = 起動中(Path.Combine(子の作業, "dallanor.exe"))
                    Loop
                    Assert.True(新.Key <> 0, "再起動されません: " & 子の話())
                    ' The restarted program's command line must carry the restart argument.
                    Assert.Contains("Re_start", 新.Value)
                Else
                    Assert.True(子.ExitCode = 0, 子の話())
                    ' The child resized the form from 1000×700 to 1100×750 before closing, so this
                    ' text proves the size was saved on exit rather than left from the seed.
                    Assert.Contains("1100,750,-3,0", File.ReadAllText(Path.Combine(子の作業, "GekiStartInfo.dat")))
                End If
            Finally
                Try
                    ' Stops the restarted program. The Try ignores the case where it has already
                    ' exited.
                    If 新.Key <> 0 Then Process.GetProcessById(新.Key).Kill()
                Catch
                End Try
                If Directory.Exists(子の作業) Then
                    ' A short pause before removal. Failures are swallowed so cleanup never hides
                    ' the outcome of the assertions.
                    Thread.Sleep(500)
                    Try
                        Directory.Delete(子の作業, True)
                    Catch
                    End Try
                End If
            End Try
        End Using
    End Sub

    Private Sub 子で操作する(操作 As String)
        Dim 作業 = Path.Combine(Path.GetTempPath(), "dallanor-test-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(作業)
        ' Seeds the saved screen state in the child's folder. Its first section holds the 1000,700
        ' size checked just below.
        File.WriteAllText(Path.Combine(作業, "GekiStartInfo.dat"),
            "[1]" & vbCrLf & "1000,700,-3,0" & vbCrLf & "[2]" & vbCrLf & "1*False*False*False*60*****False*" & vbCrLf &
            "[3]" & vbCrLf & "250*123*473*68*75*0*" & vbCrLf & "[4]" & vbCrLf & "0*16*2*4*14*15*6*12*5*7*8*9*10*11*18*13*17*3*1*19*" & vbCrLf)
        Dim f = Prog.Main
        Assert.Equal(New Drawing.Size(1000, 700), Ui(Function() f.Size))
        ' A size different from the seed, so the parent can tell the saved value came from this
        ' run.
        Ui(Sub() f.Size = New Drawing.Size(1100, 750))
        Select Case 操作
            Case "アプリ再起動"
                ' Every .exe, .dll and .config file next to the test assembly is copied into the
                ' work folder, so the updater and the program sit side by side there.
                Dim bin = Path.GetDirectoryName(GetType(AppTests).Assembly.Location)
                For Each 元 In Directory.GetFiles(bin).Where(Function(p) {".exe", ".dll", ".config"}.Contains(Path.GetExtension(p)))
                    File.Copy(元, Path.Combine(作業, Path.GetFileName(元)), True)
                Next
                Ui(Sub() f.アプリ再起動ToolStripMenuItem.PerformClick())
                ' Reached only if the click returned without ending the process. Throwing makes
                ' the child fail, so the parent finds no restart.
                Throw New Exception("再起動で終わりませんでした")
            Case "終了"
                Ui(Sub() f.終了EToolStripMenuItem.PerformClick())
            Case "トレイ終了"
                Ui(Sub()
                       ' The tray option is turned on and the icon shown before its menu item is
                       ' used to exit.
                       dallanor.Module1.infoChk_TaskIn = True
                       f.NotifyIcon1.Visible = True
                       f.MenuItem1.PerformClick()
                   End Sub)
        End Select
        ' Waits up to 30 seconds for the main form to be disposed.
        Assert.True(SpinWait.SpinUntil(Function() f.IsDisposed, 30000), "画面が閉じません")
    End Sub

    ''' <summary>そのファイルを動かしているプロセスの番号とコマンド行（無ければ番号 0）。</summary>
    Private Shared Function 起動中(ファイル As String) As KeyValuePair(Of Integer, String())
        ' Reads Linux's /proc, so this lookup works only where that file system exists.
        For Each d In Directory.GetDirectories("/proc")
            Dim pid As Integer
            ' Only directories with numeric names are processes.
            If Not Integer.TryParse(Path.GetFileName(d), pid) Then Continue For
            Try
                ' cmdline separates arguments with NUL characters. Processes that vanish or cannot
                ' be read throw and are skipped.
                Dim a = File.ReadAllText(Path.Combine(d, "cmdline")).Split(ChrW(0))
                If a.Contains(ファイル) Then Return New KeyValuePair(Of Integer, String())(pid, a)
            Catch
            End Try
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' 操作の間に開くモーダル画面を扱いに渡し（False なら閉じられます）、終わったら破棄します。Mono では閉じただけの
    ''' モーダル画面がプロセス終了時のファイナライザーで持ち主の画面の配置をやり直し、例外でプロセスが失敗に終わります。
    ''' </summary>
    Friend Shared Sub 画面を扱う(扱い As Func(Of Form, Boolean), 操作 As Action)
        ' A set, so each form is disposed once even when the handler is called for it many times.
        Dim 見た As New HashSet(Of Form)
        Prog.DialogHandler = Function(frm)
                                 見た.Add(frm)
                                 Return 扱い(frm)
                             End Function
        Try
            Ui(操作)
        Finally
            ' The handler is removed before disposal, so later operations do not feed forms into
            ' this test's set.
            Prog.DialogHandler = Nothing
            Ui(Sub() 見た.ToList().ForEach(Sub(x) x.Dispose()))
        End Try
    End Sub

    Friend Shared Function 呼ぶ(f As Object, 名前 As String, ParamArray args As Object()) As Object
        ' Looks up an instance method by name, public or not. An overloaded name would make
        ' GetMethod throw, and exceptions from the method arrive wrapped by Invoke.
        Return f.GetType().GetMethod(名前, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(f, args)
    End Function

    Friend Shared Function 文言() As String
        ' Takes the same lock the tests use whenever they touch Prog.Messages.
        SyncLock Prog.Messages
            Return String.Join(vbLf, Prog.Messages)
        End SyncLock
    End Function
End Class
