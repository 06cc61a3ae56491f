Imports System.Reflection
Imports System.Threading

''' <summary>
''' 試験の土台: 試験プロセスの中でプログラムを一度だけ、起動時と同じ入口 (My.MyApplication.Main) から
''' UI スレッドで起動します。作業フォルダーには初期設定画面の保存で GekiInfo.dat を書き、オークションの
''' 代役 (stubs/AuctionServer) を空きポートで動かして、ブラウザーの代役をそこへ向けます。
''' メッセージボックスは本文を Messages に残して閉じます（答えは Answers、無ければ「いいえ」）。
''' </summary>
Public Module Prog
    Public WorkDir As String
    Public ServerUrl As String
    ''' <summary>
    ''' Messages also serves as the lock for Start, so concurrent first calls start the program only
    ''' once.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Watch dequeues one answer per message box; when the queue is empty, the answer is No.
    ''' </summary>
    Public ReadOnly Answers As New Queue(Of DialogResult)
    ''' <summary>メッセージボックス以外のモーダル画面が開くと呼ばれます。False を返した画面は閉じます。</summary>
    Public DialogHandler As Func(Of Form, Boolean)

    Private 代役 As Process
    Private marshal As Control
    Private uiThread As Thread
    Private startError As Exception
    Private shown As Boolean
    Private ReadOnly 閉じた画面 As New List(Of Form)

    Public Const 利用者ID As String = "tester01"
    ''' <summary>初期設定で保存する開始ページと、起動して最初に開いたページ。</summary>
    Public Const 開始ページ As String = "http://auctions.yahoo.co.jp/jp/"
    Public 最初のページ As String

    ''' <summary>代役サーバーの競り（タブ区切り: ID 題名 出品者 開始 即決 個数 自動延長 終了秒 支払い）。</summary>
    Private ReadOnly 競り As String() = {
        "t100000001" & vbTab & "試験用の腕時計" & vbTab & "seller_a" & vbTab & "1000" & vbTab & "-" & vbTab & "1" & vbTab & "yes" & vbTab & "3600" & vbTab & "Yahoo!かんたん決済,クレジットカード",
        "t100000002" & vbTab & "試験用の文庫本" & vbTab & "seller_b" & vbTab & "300" & vbTab & "-" & vbTab & "1" & vbTab & "no" & vbTab & "3600" & vbTab & "コンビニ支払い",
        "t100000003" & vbTab & "試験用のイヤホン" & vbTab & "seller_a" & vbTab & "2000" & vbTab & "5000" & vbTab & "3" & vbTab & "yes" & vbTab & "3600" & vbTab & "PayPay銀行支払い",
        "t100000004" & vbTab & "試験用のカメラ" & vbTab & "seller_b" & vbTab & "500" & vbTab & "-" & vbTab & "1" & vbTab & "no" & vbTab & "3600" & vbTab & "Yahoo!かんたん決済",
        "t100000005" & vbTab & "試験用のレンズ" & vbTab & "seller_b" & vbTab & "800" & vbTab & "-" & vbTab & "1" & vbTab & "yes" & vbTab & "3600" & vbTab & "Yahoo!かんたん決済",
        "t100000006" & vbTab & "試験用の万年筆" & vbTab & "seller_a" & vbTab & "1500" & vbTab & "-" & vbTab & "1" & vbTab & "yes" & vbTab & "3600" & vbTab & "Yahoo!かんたん決済",
        "t100000007" & vbTab & "試験用の革財布" & vbTab & "seller_b" & vbTab & "2500" & vbTab & "-" & vbTab & "1" & vbTab & "no" & vbTab & "3600" & vbTab & "Yahoo!かんたん決済",
        "t100000008" & vbTab & "試験用の置時計" & vbTab & "seller_a" & vbTab & "700" & vbTab & "-" & vbTab & "1" & vbTab & "yes" & vbTab & "3600" & vbTab & "Yahoo!かんたん決済",
        "t100000009" & vbTab & "試験用の鉄道模型" & vbTab & "seller_b" & vbTab & "3000" & vbTab & "-" & vbTab & "1" & vbTab & "yes" & vbTab & "3600" & vbTab & "Yahoo!かんたん決済",
        "t100000010" & vbTab & "試験用の絵本" & vbTab & "seller_a" & vbTab & "200" & vbTab & "-" & vbTab & "1" & vbTab & "no" & vbTab & "3600" & vbTab & "Yahoo!かんたん決済"}

    ''' <summary>
    ''' Main starts the program if needed and returns the first open Form1.
    ''' </summary>
    Public ReadOnly Property Main As dallanor.Form1
        Get
            Start()
            Return Ui(Function() Application.OpenForms.OfType(Of dallanor.Form1)().First())
        End Get
    End Property

    Public Sub Start()
        SyncLock Messages
            ' Start is idempotent. A failed start is rethrown, wrapped, to every later caller.
            If marshal IsNot Nothing OrElse startError IsNot Nothing Then
                If startError IsNot Nothing Then Throw New Exception("start failed", startError)
                Return
            End If
            Dim bin = Path.GetDirectoryName(GetType(Prog).Assembly.Location)
            ' The working folder name carries the process id, so concurrent test processes use
            ' separate folders.
            WorkDir = Path.Combine(Path.GetTempPath(), "dallanor-test-" & Process.GetCurrentProcess().Id)
            Directory.CreateDirectory(WorkDir)
            Directory.SetCurrentDirectory(WorkDir)
            File.WriteAllLines(Path.Combine(WorkDir, "auctions.txt"), 競り)
            File.WriteAllText(Path.Combine(WorkDir, "gekisatu.html"), "<p>Ver_Idx:9999</p><p>UpdateMsg:試験の更新案内です。U_Msg_end</p>")

            Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(bin, "AuctionServer.exe") & """ 0 auctions.txt gekisatu.html") With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = WorkDir}
            代役 = Process.Start(psi)
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Stop_()
            ' The first line the server prints is read, blocking until it appears; its second
            ' space-separated word is taken as the address.
            ServerUrl = "http://" & 代役.StandardOutput.ReadLine().Split(" "c)(1)
            ' These variables are set before the UI thread starts the program, so the program sees
            ' them from the start.
            Environment.SetEnvironmentVariable("DALLANOR_YAHOO_PROXY", ServerUrl)
            Environment.SetEnvironmentVariable("http_proxy", ServerUrl)
            Environment.SetEnvironmentVariable("TKMP_MAIL_SERVER", "127.0.0.1")
            Environment.SetEnvironmentVariable("DALLANOR_NTP_SERVER", "127.0.0.1")

            Dim ready As New ManualResetEventSlim()
            uiThread = New Thread(Sub() UiMain(ready)) With {.IsBackground = True}
            ' WinForms needs a single-threaded apartment on the thread that runs it.
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.Start()
            ' ready is set before the entry point runs, so Start can leave the lock and then wait
            ' up to 120 s for Form1 to be shown.
            ready.Wait()
        End SyncLock
        WaitFor(Function() shown, 120)
    End Sub

    Private Sub UiMain(ready As ManualResetEventSlim)
        Try
            ' marshal is created on the UI thread; Ui and WaitFor invoke through it.
            marshal = New Control()
            marshal.CreateControl()
            ' A 50 ms timer drives Watch, which polls all open forms.
            Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
            AddHandler timer.Tick, AddressOf Watch
            timer.Start()
            ' 設定ファイルは初期設定画面の保存 (sub保存実行) で書きます
            Dim 設定 As New dallanor.Form設定
            設定.txtUserID.Text = 利用者ID
            設定.txtPassWord.Text = "secret01"
            設定.txtPotalSite.Text = 開始ページ
            設定.txtSMTP.Text = "127.0.0.1"
            設定.txtPOP.Text = "127.0.0.1"
            設定.txtMail_U_ID.Text = "dallanor"
            設定.txtMailPass.Text = "dallanor"
            設定.txt送信者アドレス1.Text = "dallanor@localhost"
            設定.txtMail_1.Text = "dallanor@localhost"
            設定.sub保存実行()
        Catch ex As Exception
            startError = ex
        End Try
        ready.Set()
        ' The program's entry point runs on this same thread and keeps its message loop there.
        If startError Is Nothing Then GetType(dallanor.Form1).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}})
    End Sub

    Private Sub Watch(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            ' The Tag stops the Shown handler from being added twice, since Watch sees the form on
            ' every tick.
            If TypeOf f Is dallanor.Form1 AndAlso f.Tag Is Nothing Then
                f.Tag = "watched"
                AddHandler f.Shown, Sub()
                                        最初のページ = CType(f, dallanor.Form1).WebView1.Source.AbsoluteUri
                                        shown = True
                                    End Sub
            ElseIf f.GetType().Name = "MessageBoxForm" Then
                ' The message text is read from a private field by reflection; if that field does
                ' not exist, the form caption is used instead.
                Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                SyncLock Messages
                    Messages.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
                    ' Setting DialogResult closes the modal message box with the chosen answer.
                    f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.No)
                End SyncLock
            ElseIf f.Modal AndAlso (DialogHandler Is Nothing OrElse Not DialogHandler(f)) Then
                ' 試験が扱わないモーダル画面は名前を残して閉じます
                SyncLock Messages
                    Messages.Add(f.Name)
                End SyncLock
                f.Close()
                閉じた画面.Add(f)
            End If
        Next
        ' 閉じた画面は次の回に破棄します（終了時のファイナライザーでの描画を避けるため）
        For Each f In 閉じた画面.Where(Function(c) Not c.Visible).ToList()
            閉じた画面.Remove(f)
            ' A form is disposed only on a later tick, once it is no longer visible.
            f.Dispose()
        Next
    End Sub

    Private Sub Stop_()
        ' 画面のスレッドを途中で打ち切らないように、窓を閉じて終わるのを待ちます
        Try
            If uiThread IsNot Nothing AndAlso uiThread.IsAlive Then
                ' ExitThread is queued on the UI thread, and the thread is given up to 15 s to
                ' finish.
                marshal.BeginInvoke(New Action(AddressOf Application.ExitThread))
                uiThread.Join(15000)
            End If
        Catch
        End Try
        Try
            ' Killing the server happens whether or not the UI thread finished.
            If 代役 IsNot Nothing AndAlso Not 代役.HasExited Then 代役.Kill()
        Catch
        End Try
    End Sub

    Public Sub Ui(action As Action)
        ' Invoke blocks until the action has run on the UI thread and passes on any exception it
        ' throws.
        marshal.Invoke(action)
    End Sub

    Public Function Ui(Of T)(func As Func(Of T)) As T
        Return CType(marshal.Invoke(func), T)
    End Function

    ''' <summary>条件を UI スレッドで調べ、満たされるまで待ちます。</summary>
    Public Sub WaitFor(condition As Func(Of Boolean), seconds As Integer)
        Dim limit = DateTime.Now.AddSeconds(seconds)
        ' The condition is checked before the deadline, so a condition that is already true
        ' returns even when the time is up. It is re-evaluated on the UI thread every 100 ms.
        Do Until Ui(condition)
            If DateTime.Now > limit Then Throw New TimeoutException("待ちきれませんでした")
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>代役サーバーへの試験用の要求（/_stand-in/…）。答えの本文を返します。</summary>
    Public Function Server(path As String) As String
        ' Setting Proxy to Nothing sends the request straight to the server rather than through
        ' the http_proxy variable set in Start.
        Using web As New System.Net.WebClient With {.Encoding = System.Text.Encoding.UTF8, .Proxy = Nothing}
            Return web.DownloadString(ServerUrl & path)
        End Using
    End Function

    ''' <summary>メッセージを空にします。</summary>
    Public Sub ClearMessages()
        SyncLock Messages
            Messages.Clear()
        End SyncLock
    End Sub
End Module
