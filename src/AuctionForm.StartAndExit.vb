' Handles the main auction window's start-up, exit and housekeeping: it picks the start page,
' restores window, bid and layout values, and on exit saves them, optionally writes the result
' log, and logs out. SaveStartInfo writes window size, state, bid options and splitter positions
' to GekiStartInfo.dat in the current directory, and LoadStartInfo reads them back into
' AuctionUtil fields, so both must keep the same section headers and separators. Almost all state
' is shared through AuctionUtil: flags such as IsResultSaved, MinimizeToTray, NoAuctionLog and
' LogoutAfterBid steer the exit paths, and the reset handlers return dozens of those fields to
' idle values. Result text from ResultTextBox goes either to a capped folder of per-item logs or
' to a single log.txt. exitConfirmed lets the menu exit tell the Closing handler that its prompt
' and saving were already done.
Partial Public Class AuctionForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Set only by OnExitButtonClick just before Application.Exit. OnFormClosing then returns at
    ''' once, so the prompt, log save, SaveStartInfo and logout do not run a second time. Nothing
    ''' here resets it to False, so once it is set every later close skips those steps.
    ''' </summary>
    Private exitConfirmed As Boolean = False

    '認証後に設定画面を表示
    Private Sub OnSettingsMenuClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles SettingsMenuItem.Click
        Dim dialog As Object = New BidDialog
        'セッションチェック
        If AuctionUtil.ProtectionPassword <> "" And AuctionUtil.AskPasswordForPersonalData Then
            ' The password is asked once. A match sets IsProtectionPasswordEntered, and later clicks open settings
            ' directly. Cancel returns "", which never matches because ProtectionPassword is not empty
            ' here.
            If Not AuctionUtil.IsProtectionPasswordEntered Then
                Dim s As String = ""
                s = InputBox("パスワードを入力して下さい", "認証フォーム", "", 200, 100)

                ' A wrong entry returns without a message and the flag stays False, so the next
                ' click asks again.
                If s = AuctionUtil.ProtectionPassword Then
                    AuctionUtil.IsProtectionPasswordEntered = True
                    Dim yy As New SettingsForm
                    yy.ShowDialog()
                End If
            Else
                Dim 設定 As New SettingsForm
                設定.ShowDialog()
            End If
        Else
            ' Reached when no protection password is set or AskPasswordForPersonalData is off.
            ' Both must hold for the prompt to appear.
            Dim 設定 As New SettingsForm
            設定.ShowDialog()
        End If
    End Sub

    Private Sub OnHelpButtonClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles HelpMenuItem.Click

        Dim 起動時の状態 As New AboutBox
        起動時の状態.ShowDialog()

    End Sub

    Private Sub OnHomepageLinkClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles HomepageMenuItem.Click
        ' Any failure to start the page, not only a missing connection, shows the
        ' connect-to-the-internet message.
        Try
            System.Diagnostics.Process.Start("http://homepage.example/")
        Catch ex As Exception
            MsgBox("インターネットへ接続してください")
        End Try
    End Sub

    Private Sub OnExitButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles ExitMenuItem.Click

        ' The prompt text treats IsResultSaved as an automatic bid being set. Only then is the
        ' user asked to confirm, and only then can the per-item log be written. With it False, the
        ' exit goes straight to saving the window state.
        If AuctionUtil.IsResultSaved = True Then
            '終了実行確認
            If MessageBox.Show("自動入札セット中です" & ControlChars.NewLine & "終了しますか？", "終了確認", MessageBoxButtons.YesNo) = DialogResult.No Then
                Exit Sub
            End If
            ' NoAuctionLog False means logging is wanted. SaveAuctionLog writes ResultTextBox into
            ' LOG_FILE under the current directory.
            If AuctionUtil.NoAuctionLog = False Then
                SaveAuctionLog()
            End If
        End If

        ' Runs on every confirmed exit, before the tray icon is hidden and before any logout, so
        ' the window, bid and layout values are on disk before the logout step runs.
        SaveStartInfo()

        '常駐中の場合
        If AuctionUtil.MinimizeToTray Then
            ' Hiding the icon before Application.Exit keeps a stale tray icon from lingering after
            ' the process ends.
            TrayIcon.Visible = False
        End If

        'タイマーが動いている場合
        If AuctionUtil.LogoutAfterBid = True Then
            ' The 1500 passed to SleepWithTimersStopped sets how long the exit waits after the
            ' logout request before the application closes.
            Call LogOutOfYahoo()
            Call SleepWithTimersStopped(1500)
        End If

        ' This must be set before Application.Exit, because the exit raises the form's closing
        ' events during the call and the Closing handler checks this flag.
        exitConfirmed = True
        Application.Exit()

    End Sub

    '============================================================
    ' 起動時の処理
    '============================================================
    Private Sub OnFormLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Suppressing script errors on all five browsers stops page scripts from popping up error
        ' dialogs over the form.
        MainBrowser.ScriptErrorsSuppressed = True ' スクリプトエラー発生の防止
        Browser.ScriptErrorsSuppressed = True ' スクリプトエラー発生の防止
        RatingBrowser.ScriptErrorsSuppressed = True ' スクリプトエラー発生の防止
        SellerAuctionsBrowser.ScriptErrorsSuppressed = True ' スクリプトエラー発生の防止
        QuestionBrowser.ScriptErrorsSuppressed = True ' スクリプトエラー発生の防止

        ' Settings must be loaded before PortalSiteUrl is read to choose the start page.
        LoadSettingsFile()

        'ホームページが設定されてないか？or ホームページ未設定中は、デフォルトページへ
        If Trim(AuctionUtil.PortalSiteUrl) = "" Then
            ' Trim makes a blank or spaces-only PortalSiteUrl count as unset, so "  " falls back
            ' to the default auction page.
            MainBrowser.Navigate("http://auctions.yahoo.co.jp/jp/")
        Else
            MainBrowser.Navigate(AuctionUtil.PortalSiteUrl)
        End If

        ' Navigate only starts the request, so LoadStartInfo runs while the first page loads. It
        ' fills AuctionUtil fields and does not apply them to the controls itself.
        AmountTextBox.Focus() 'フォーカスセット
        '設定情報の読み込み
        LoadStartInfo()

        '表示部分制御
        If AuctionUtil.SellerPanesEnabled = True Then
            ' With seller panes enabled, the three layout radio buttons are made visible and the
            ' splitters are not changed here.
            Me.LayoutOneRadio.Visible = True
            Me.LayoutTwoRadio.Visible = True
            Me.LayoutThreeRadio.Visible = True
        Else
            ' Otherwise the main splitter keeps its first panel open, while the right and content
            ' splitters collapse their first panels.
            Me.MainSplitter.Panel1Collapsed = False
            Me.RightSplitter.Panel1Collapsed = True
            Me.ContentSplitter.Panel1Collapsed = True
        End If
    End Sub

    'ファイルパス取得
    'Windowsのバージョンチェック用として使用中
    Public Sub EnsureSettingsFile()

        ' Makes sure the file at AuctionUtil.PageUrl exists. An existing file is left untouched,
        ' and a missing one is created empty together with its folder.
        Dim FilePatter As String

        '送付ファイルのパスセット
        FilePatter = AuctionUtil.PageUrl

        'ファイルがない
        If System.IO.File.Exists(FilePatter) Then

        Else
            ' Any failure ends the process with End, which skips normal form closing. One example
            ' is a PageUrl with no directory part: GetDirectoryName returns Nothing and
            ' CreateDirectory then throws. Missing write access is another.
            Try
                'フォルダが無ければフォルダの新規作成
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(FilePatter))
                ' The writer is opened and closed only to leave a zero-length file behind.
                Dim tw As New System.IO.StreamWriter(FilePatter)
                tw.Close()

            Catch ex As Exception
                MsgBox("お使いのWindowsに対応していない可能性があります。")
                End
            End Try

        End If

    End Sub

    'ログファイルの作成日時を取得
    Public Function GetLogCreationTime() As Object

        '送付ファイルのパス
        Dim FilePatter As String

        ' Callers get Nothing when PageIndex is neither 1 nor 2, or when the outer Catch swallows
        ' an error.
        GetLogCreationTime = Nothing '戻り値用

        Try

            FilePatter = ""

            ' With PageIndex 1, the fixed temp-folder file is checked first and wins with result
            ' 1. PageUrl is the fallback with result 2, and neither gives 0. In each found case,
            ' TrialEndDate is set to that file's creation time.
            If AuctionUtil.PageIndex = 1 Then

                'CreationTimeにVersionMemoの生成日がセットされている
                FilePatter = "C:\WINDOWS\Temp\Geki_InfoLog.log"
                If System.IO.File.Exists(FilePatter) Then
                    ' If the creation time of an existing file cannot be read, the process ends
                    ' with End instead of returning a code.
                    Try
                        '登録日付
                        AuctionUtil.TrialEndDate = System.IO.File.GetCreationTime(FilePatter)

                        GetLogCreationTime = 1 '0:ファイルなし/1:ファイルあり(MEMオン)/2:ファイルあり(SystemInfoLogオフ)

                        Exit Function 'あればOK
                    Catch ex As Exception
                        MsgBox("お使いのWindowsに対応していない可能性があります。")
                        End
                    End Try
                End If

                'CreationTimeにVersionMemoの生成日がセットされている
                FilePatter = AuctionUtil.PageUrl
                If System.IO.File.Exists(FilePatter) Then

                    Try
                        '登録日付
                        AuctionUtil.TrialEndDate = System.IO.File.GetCreationTime(FilePatter)

                        GetLogCreationTime = 2 '0:ファイルなし/1:ファイルあり(MEMオン)/2:ファイルあり(SystemInfoLogオフ)

                        Exit Function 'あればOK
                    Catch ex As Exception
                        MsgBox("お使いのWindowsに対応していない可能性があります。")
                        End
                    End Try
                End If
                ' A result of 0 leaves TrialEndDate unchanged.
                GetLogCreationTime = 0 '0:ファイルなし/1:ファイルあり(MEMオン)/2:ファイルあり(SystemInfoLogオフ)

            ElseIf AuctionUtil.PageIndex = 2 Then

                'CreationTimeにVersionMemoの生成日がセットされている
                FilePatter = AuctionUtil.PageUrl
                ' PageIndex 2 looks only at PageUrl, so it returns 2 or 0, never 1.
                If System.IO.File.Exists(FilePatter) Then
                    Try
                        '登録日付
                        AuctionUtil.TrialEndDate = System.IO.File.GetCreationTime(FilePatter)

                        GetLogCreationTime = 2 '0:ファイルなし/1:ファイルあり(MEMオン)/2:ファイルあり(SystemInfoLogオフ)

                        Exit Function 'あればOK
                    Catch ex As Exception
                        MsgBox("お使いのWindowsに対応していない可能性があります。")
                        End
                    End Try

                End If
                GetLogCreationTime = 0 '0:ファイルなし/1:ファイルあり(MEMオン)/2:ファイルあり(SystemInfoLogオフ)

            End If

        Catch fnfe As Exception

        End Try
    End Function

    'ログ記録用にユーザーアプリケーションデータのフォルダパスを取得
    Public Function GetLogFilePath() As Object

        Dim path, nm1, nm2, nm3 As String

        ' Reading CommonAppDataPath creates the folder <company>\<product>\<version>.
        ' GetDirectoryName drops the version level. Replace then swaps the product name for
        ' "auction" everywhere in the path. For example, ...\<company>\dallanor\<version> becomes
        ' ...\<company>\auction\001Log.log.
        path = System.Windows.Forms.Application.CommonAppDataPath
        nm1 = "dallanor"
        nm2 = "auction"
        nm3 = "\001Log.log"

        Try

            path = System.IO.Path.GetDirectoryName(path)

            ' The match is case-sensitive, so a folder spelled with different capitals is left as
            ' it is.
            path = path.Replace(nm1, nm2)

            path = path & nm3

        Catch ex As Exception

            ' Failure ends the process with End, so callers never see an exception.
            MsgBox("パスの取得に失敗しましたdallanorを終了します")
            End
        End Try

        ' The path is returned boxed as Object. The log file itself is not created here.
        Return path

    End Function

    'OSのバージョン取得
    Public Function GetWindowsVersionCode() As Object
        ' Maps the running OS to a small code: 1 for the 9x family and NT 3.x to 5.x, 2 for NT 6.0
        ' and 6.1, and 0 for everything else.
        Dim os As System.OperatingSystem = System.Environment.OSVersion
        Dim Winベージョン As Integer = 0
        Select Case os.Platform
            Case System.PlatformID.Win32Windows
                ' A 9x-platform major version below 4, or a minor not listed, leaves the code at
                ' 0.
                If os.Version.Major >= 4 Then
                    Select Case os.Version.Minor
                        Case 0 : Winベージョン = 1 'Windows 95
                        Case 10 : Winベージョン = 1 'Windows 98
                        Case 90 : Winベージョン = 1 'Windows Me
                    End Select
                End If
            Case System.PlatformID.Win32NT
                Select Case os.Version.Major
                    Case 3
                        Select Case os.Version.Minor
                            Case 0 : Winベージョン = 1 'Windows NT 3.0
                            Case 1 : Winベージョン = 1 'Windows NT 3.1
                            Case 5 : Winベージョン = 1 'Windows NT 3.5
                            Case 51 : Winベージョン = 1 'Windows NT 3.51
                        End Select
                    Case 4
                        If os.Version.Minor = 0 Then
                            Winベージョン = 1 'Windows NT 4.0
                        End If
                    Case 5
                        Select Case os.Version.Minor
                            Case 0 : Winベージョン = 1 'Windows 2000
                            Case 1 : Winベージョン = 1 'Windows XP
                            Case 2 : Winベージョン = 1 'Windows Server 2003
                        End Select
                    ' Any NT major above 6, or 6 with a minor of 2 or more, matches no case. For
                    ' example, a system reporting 6.2 or 10.0 returns 0, the same as an unknown
                    ' platform.
                    Case 6
                        Select Case os.Version.Minor
                            Case 0 : Winベージョン = 2 'Windows Vista
                            Case 1 : Winベージョン = 2 'Windows 7
                        End Select
                End Select
            Case System.PlatformID.Win32S : Winベージョン = 0 'Windows 3.1
            Case System.PlatformID.WinCE : Winベージョン = 0 'Windows CE
            Case System.PlatformID.Unix : Winベージョン = 0 'Unix
            Case Else : Winベージョン = 0 '不明な場合
        End Select
        ' The Integer is returned boxed as Object.
        Return Winベージョン
    End Function

    'ログファイルの数が上限に達している場合は更新日時の古いファイルを上書きする
    '新しいファイルはCreate
    Public Sub SaveAuctionLog()

        Dim CurrentDir As String
        Dim Max As Int32
        Dim DIR_Log3 As String
        Dim Info As Object
        Dim 物品名 As String
        Dim DIR_Log2 As String
        Dim filepath As String
        Dim LOG As System.IO.StreamWriter
        Dim EX1 As Exception
        Dim EX2 As Exception
        Dim EX3 As Exception
        Dim ex4 As Exception

        Try

            ' Logs go to LOG_FILE under the process's current directory at the time of the call,
            ' not necessarily the executable's folder.
            CurrentDir = System.IO.Directory.GetCurrentDirectory()
            DIR_Log2 = CurrentDir & "\LOG_FILE"         'FilePath
            DIR_Log3 = CurrentDir & "\LOG_FILE\"        'Filename
            LOG = Nothing

            物品名 = Text.Replace("dallanor  /  商品 : ", "") 'タイトルから商品名を抽出
            ' The form title minus its fixed prefix names the file. A title ending in "時計 A/B"
            ' gives "時計 A_B.txt". If the title lacks that exact prefix, the whole title is used.
            filepath = SanitizeFileName(物品名) & ".txt"  'ファイル名に使えない文字を置き換え

            Max = 0

            'ログフォルダにあるファイルの数を取得
            If System.IO.Directory.Exists(DIR_Log2) Then
                ' Max counts every file in the folder, not only .txt logs, so any other file
                ' placed there counts toward the limit.
                Max = System.IO.Directory.GetFiles(DIR_Log2).Length
            Else
                Max = 0
            End If

            '同名ファイルあり
            If System.IO.File.Exists(DIR_Log3 & filepath) Then

                ' A log for the same item is overwritten whatever the count. If that write fails,
                ' the error is kept in EX1 and the code falls through to the create or replace
                ' steps.
                Try
                    LOG = New System.IO.StreamWriter(DIR_Log3 & filepath, False, System.Text.Encoding.Default)
                    LOG.Write(ResultTextBox.Text)
                    LOG.Close()
                    Exit Sub 'ログ記録完了

                Catch ex As Exception
                    EX1 = ex
                End Try

            End If

            'ログが上限に達しているか？
            If Max < 25 Then

                ' Below 25 files a new file is created: with 24 present, the 25th is added. At 25
                ' or more, the oldest file is reused instead.
                Try
                    DIR_Log3 = DIR_Log3 & filepath
                    System.IO.Directory.CreateDirectory(DIR_Log2) 'フォルダがない場合のフォルダー作成
                    LOG = New System.IO.StreamWriter(DIR_Log3, False, System.Text.Encoding.Default)
                    LOG.Write(ResultTextBox.Text)
                    LOG.Close()
                    Exit Sub 'ログ記録完了
                Catch ex As Exception
                    EX2 = ex
                    ' A failed create beeps and gives up, and the oldest-file replacement below is
                    ' not tried.
                    Beep()
                    Exit Sub
                End Try

            End If

            '更新日付の古い物から順にログファイルを新しい物で上書き
            Info = GetFilesSortedByWriteTime(DIR_Log2)
            'Infoにはファイル情報が入っている 日付順で
            If System.IO.File.Exists(DIR_Log3 & Info(0).name) Then

                ' The oldest file, Info(0) by LastWriteTime, is overwritten with the new text and
                ' then renamed to this item's name, so the folder stays at its current count. Info
                ' is late-bound, so .name resolves to FileInfo.Name at run time.
                Try
                    LOG = New System.IO.StreamWriter(DIR_Log3 & Info(0).name, False, System.Text.Encoding.Default) 'Logにファイル情報を書き込む
                    LOG.Write(ResultTextBox.Text)
                    LOG.Close()
                    System.IO.File.Move(DIR_Log3 & Info(0).name, DIR_Log3 & filepath) 'ファイル名変更

                Catch ex As Exception
                    ' Errors in the overwrite or rename are kept in EX3 and not reported.
                    EX3 = ex
                End Try
            End If

        Catch ex As Exception

            ' Any other error, such as failing to list the folder, only beeps.
            ex4 = ex
            Beep()

        End Try
    End Sub

    ''' <summary>
    ''' Returns the folder's files oldest first by LastWriteTime. An empty folder gives an empty
    ''' array, and if sorting throws the files come back in GetFiles order.
    ''' </summary>
    Private Function GetFilesSortedByWriteTime(ByVal path As String) As System.IO.FileInfo()
        Dim files() As System.IO.FileInfo

        'ディレクトリ情報の取得
        Dim di As New System.IO.DirectoryInfo(path)
        '指定したディレクトリにあるすべてのファイルを取得する
        files = di.GetFiles()
        '読み込んだファイルを更新日時の古い順に並べ替える
        Try
            '更新日時順にソート
            Dim dates() As DateTime = New DateTime(files.Length - 1) {}

            For i As Integer = 0 To files.Length - 1
                dates(i) = files(i).LastWriteTime
            Next
            ' Array.Sort with the dates as keys reorders files in step with them. Files with equal
            ' times may come out in any order.
            Array.Sort(dates, files)

            Return files
        Catch ex As Exception

        End Try
        Return files
    End Function

    'つかえない文字を変換-----
    Public Shared Function SanitizeFileName(ByVal fileName As String) As String
        Dim fName As String = fileName
        Dim c As Char
        ' Each character that Path.GetInvalidFileNameChars lists is replaced with "_", so "a:b?c"
        ' becomes "a_b_c". Path separators are among them, so the name cannot point into another
        ' folder.
        For Each c In System.IO.Path.GetInvalidFileNameChars()
            fName = fName.Replace(c, "_")
        Next
        Return fName
    End Function

    '============================================================
    'メイン画面の状態を保存
    '============================================================
    Public Sub SaveStartInfo()
        ' Overwrites GekiStartInfo.dat in the current directory in the format LoadStartInfo reads:
        ' a header line [1], [2] or [3], each followed by one data line.
        Dim COR As String = System.IO.Directory.GetCurrentDirectory()           '起動中の実行場所を取得
        Dim filepath As String = COR & "\GekiStartInfo.dat"    '起動時の状態を記録
        ' Me.Size is taken as it is, so a maximized or minimized window stores its current size,
        ' not its restored size.
        Dim 起動時のサイズ As System.Drawing.Size           '起動時のサイズ
        ' State codes are -1 maximized, -2 minimized and -3 normal. The 0 stays only if no branch
        ' matches.
        Dim 起動時の状態 As Integer '起動時の状態
        Dim WriteLog As System.IO.StreamWriter = Nothing       '起動時の状態を記録
        起動時のサイズ = Me.Size           '起動時のサイズ
        起動時の状態 = 0
        ' 設定情報 holds the eight bid-option fields of section [2]. If none of the three mail radio
        ' buttons is checked, field 0 stays Nothing and is written as an empty field. 設定情報2 has 21
        ' slots, but only 0 to 4 and 10 are filled and written.
        Dim 設定情報(7) As String
        Dim 設定情報2(20) As String

        Try

            '起動時の状態を取得 
            If Me.WindowState = FormWindowState.Maximized Then
                起動時の状態 = -1
            ElseIf Me.WindowState = FormWindowState.Minimized Then
                起動時の状態 = -2
            ElseIf Me.WindowState = FormWindowState.Normal Then
                起動時の状態 = -3
            End If

            '設定情報をセット
            If Me.OffRadioButton.Checked Then
                設定情報(0) = "1"
            ElseIf Me.MailOneRadio.Checked Then
                設定情報(0) = "2"
            ElseIf Me.MailTwoRadio.Checked Then
                設定情報(0) = "3"
            End If

            If Me.PhoneWatchCheckBox.Checked Then
                設定情報(1) = "True"
            Else
                設定情報(1) = "False"
            End If

            If Me.PcOffCheckBox.Checked Then
                設定情報(2) = "True"
            Else
                設定情報(2) = "False"
            End If

            If Me.DelayedBidCheckBox.Checked Then
                設定情報(3) = "True"
            Else
                設定情報(3) = "False"
            End If

            設定情報(4) = Me.BidSecondsComboBox.Text
            設定情報(5) = Me.UrlTextBox.Text
            設定情報(6) = Me.AuctionIdTextBox.Text
            ' The current URL is kept only while ShowLastPageAtStart is set. Otherwise an empty field is
            ' written.
            If AuctionUtil.ShowLastPageAtStart = True Then
                設定情報(7) = Me.CurrentUrlTextBox.Text
            Else
                設定情報(7) = ""
            End If

            'レイアウト情報をセット
            設定情報2(0) = Me.MainSplitter.SplitterDistance.ToString
            設定情報2(1) = Me.LeftSplitter.SplitterDistance.ToString
            設定情報2(2) = Me.RightSplitter.SplitterDistance.ToString
            設定情報2(3) = Me.ContentSplitter.SplitterDistance.ToString
            設定情報2(4) = Me.OuterSplitter.SplitterDistance.ToString

            設定情報2(10) = CStr(AuctionUtil.SavedLayoutIndex)

            '起動時の状態を記録
            WriteLog = New System.IO.StreamWriter(filepath, False, System.Text.Encoding.Default)
            ' The section [1] line is "width,height,state,0", for example "1024,768,-3,0" for a
            ' normal 1024 by 768 window.
            WriteLog.Write("[1]" & vbCrLf)
            WriteLog.Write(起動時のサイズ.Width & "," & 起動時のサイズ.Height & "," & 起動時の状態 & ",0" & vbCrLf)
            WriteLog.Write("[2]" & vbCrLf) '自動入札
            ' Every field, the last one too, ends with "*", so splitting the line yields one extra
            ' empty element: eight fields give nine elements.
            WriteLog.Write(設定情報(0) & "*" & 設定情報(1) & "*" & 設定情報(2) & "*" & 設定情報(3) & "*" & 設定情報(4) & "*" & 設定情報(5) & "*" & 設定情報(6) & "*" & 設定情報(7) & "*" & vbCrLf)
            WriteLog.Write("[3]" & vbCrLf) 'レイアウト情報
            ' SavedLayoutIndex is kept at index 10 of the array but written as the sixth field.
            WriteLog.Write(設定情報2(0) & "*" & 設定情報2(1) & "*" & 設定情報2(2) & "*" & 設定情報2(3) & "*" & 設定情報2(4) & "*" & 設定情報2(10) & "*" & vbCrLf)

        Catch ex As Exception
            ' A write error can leave the file partly written. The writer is closed and the error
            ' dropped.
            If WriteLog IsNot Nothing Then WriteLog.Close()
        End Try
        If WriteLog IsNot Nothing Then WriteLog.Close()

    End Sub

    '============================================================
    '起動の状態を取得
    '============================================================
    Public Sub LoadStartInfo()

        Dim COR As String = System.IO.Directory.GetCurrentDirectory()           '起動中の実行場所を取得
        Dim strBuf As String 'ファイルから読み取った1行を、一時的に入れておく変数
        Dim filepath As String = COR & "\GekiStartInfo.dat"    '起動時の状態を記録
        ' The declared size does not matter, because Split replaces the array. A [1] line with
        ' fewer than four comma fields throws and ends the read in the Catch.
        Dim starray(3) As String '分割したデータを入れる配列

        ' With no saved file, AuctionUtil's start fields keep whatever values they already had.
        If System.IO.File.Exists(filepath) = False Then
            Exit Sub
        End If

        '初期化
        strBuf = ""

        Dim ReadLog As System.IO.StreamReader = New System.IO.StreamReader(filepath, System.Text.Encoding.Default)

        Try

            ' Reads line by line until ReadLine returns Nothing. Lines other than the three
            ' headers are skipped, and sections may come in any order, with a later repeat
            ' overwriting the earlier one.
            Do

                strBuf = ReadLog.ReadLine

                ' At end of file strBuf is Nothing, which VB compares as an empty string, so no
                ' header matches and the check after the Select ends the loop.
                Select Case strBuf

                    ' Width, height, window state and the trailing 0 go into StartWidth,
                    ' StartHeight, StartWindowState and StartInfoLastField in that order, as strings.
                    Case "[1]"

                        '起動時のサイズと状態

                        '全体を１つの配列として読み込む 
                        starray = ReadLog.ReadLine.Split(","c)

                        '起動時のサイズ
                        AuctionUtil.StartWidth = starray(0)
                        AuctionUtil.StartHeight = starray(1)
                        AuctionUtil.StartWindowState = starray(2)
                        AuctionUtil.StartInfoLastField = starray(3)

                    ' The bid line is stored whole as a string array, still holding the trailing
                    ' empty element from the final "*".
                    Case "[2]"

                        '自動入札設定情報

                        '全体を１つの配列として読み込み 
                        AuctionUtil.BidOptionsInfo = ReadLog.ReadLine.Split("*"c)

                    ' The layout array has five splitter distances, then SavedLayoutIndex, then an
                    ' empty element.
                    Case "[3]"

                        'レイアウト情報

                        '全体を１つの配列として読み込み 
                        AuctionUtil.LayoutInfo = ReadLog.ReadLine.Split("*"c)

                End Select

                If strBuf Is Nothing Then Exit Do

            Loop

        Catch ex As Exception
            ' A header on the last line makes ReadLine return Nothing, and .Split then throws. Any
            ' such error closes the reader and beeps, keeping the sections already read.
            ReadLog.Close()
            Beep()
        End Try
        ReadLog.Close()

    End Sub

    '設定画面を非表示で開く
    Private Sub OnFavoriteClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FavoriteButton.Click

        ' The form is shown with Opacity 0 so it loads without being seen. The current URL is
        ' copied into its portal field and into PortalSiteUrl, and SaveSettings is called. This
        ' makes the current page the home page used at start-up and by the home button.
        Dim 見えない As New SettingsForm

        見えない.Opacity = 0
        見えない.Show()
        見えない._txtPotalSite.Text = CurrentUrlTextBox.Text 'URLの移し替え
        AuctionUtil.PortalSiteUrl = CurrentUrlTextBox.Text 'URLの移し替え

        見えない.SaveSettings()

    End Sub

    'ホーム(保存された指定のページへ移動)
    Private Sub OnNavigateClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyPageButton.Click

        '保存されているホームページが存在する
        If AuctionUtil.PortalSiteUrl <> "" Then

            ' Unlike OnFormLoad, the URL is not trimmed here, so a value of only spaces is passed
            ' to Navigate rather than falling back.
            MainBrowser.Navigate(AuctionUtil.PortalSiteUrl)

        Else

            MainBrowser.Navigate("http://auctions.yahoo.co.jp/jp/")

        End If

    End Sub

    'ログイン系ＯＮ/ＯＦＦ
    Private Sub SetControlsEnabled(ByVal OnOff As Boolean)
        ' Besides the controls, this also switches IsNavigationAllowed and whether MainBrowser may
        ' navigate.
        If OnOff Then
            ' OnResetClick calls this with True to unlock the login and navigation controls
            ' together with both navigation flags.
            Me.LeftButton.Enabled = True
            Me.RightButton.Enabled = True
            Me.IdSearchButton.Enabled = True
            Me.PageMoveButton.Enabled = True
            Me.LoginButton.Enabled = True
            Me.MyPageButton.Enabled = True
            Me.LoginIdTextBox.Enabled = True
            Me.PasswordTextBox.Enabled = True
            AuctionUtil.IsNavigationAllowed = True
            Me.LayoutOneRadio.Enabled = True
            Me.LayoutTwoRadio.Enabled = True
            Me.LayoutThreeRadio.Enabled = True
            Me.MainBrowser.AllowNavigation = True
        Else
            Me.LeftButton.Enabled = False
            Me.RightButton.Enabled = False
            Me.IdSearchButton.Enabled = False
            Me.PageMoveButton.Enabled = False
            Me.LoginButton.Enabled = False
            Me.MyPageButton.Enabled = False
            Me.LoginIdTextBox.Enabled = False
            Me.PasswordTextBox.Enabled = False
            AuctionUtil.IsNavigationAllowed = False
            Me.LayoutOneRadio.Enabled = False
            Me.LayoutTwoRadio.Enabled = False
            Me.LayoutThreeRadio.Enabled = False
            Me.MainBrowser.AllowNavigation = False
        End If
    End Sub

    'データクリア
    Private Sub ClearSessionValues()

        ' Blanks the login, mail and server values held in AuctionUtil. Nothing is written to disk
        ' here.
        AuctionUtil.YahooUserId = ""
        AuctionUtil.YahooPassword = ""
        AuctionUtil.MailTitle = ""
        AuctionUtil.MailDestinationName1 = ""
        AuctionUtil.SenderName1 = ""
        AuctionUtil.SenderAddress1 = ""
        AuctionUtil.RecipientName1 = ""
        AuctionUtil.RecipientAddress1 = ""
        AuctionUtil.MailDestinationName2 = ""
        AuctionUtil.SenderName2 = ""
        AuctionUtil.SenderAddress2 = ""
        AuctionUtil.RecipientName2 = ""
        AuctionUtil.RecipientAddress2 = ""
        AuctionUtil.SmtpServer = ""
        ' Clearing PortalSiteUrl also drops the saved home page, so startup and the home button fall
        ' back to the default page.
        AuctionUtil.PortalSiteUrl = ""
        AuctionUtil.ItemTag = ""

    End Sub

    'スタート後にデータクリア
    Private Sub OnResetClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ResetButton.Click

        ' Returns bid-session flags, counters and bid controls to their idle values so a new
        ' auction can be set up. Afterward IsResultSaved is False, so the menu exit and form
        ' closing no longer ask for confirmation.
        AuctionUtil.IsStoreAuction = False
        AuctionUtil.IsMainBrowserLoaded = False
        AuctionUtil.IsWaitingForPageLoad = False
        AuctionUtil.IsWaitingForPageLoadSilently = False
        AuctionUtil.IsSleeping = False
        AuctionUtil.IsReloading = False
        AuctionUtil.IsUpdatingCurrentUrl = False
        AuctionUtil.IsResultSaved = False
        AuctionUtil.IsNavigationAllowed = True
        AuctionUtil.HasBuyNowPrice = False
        ' Unlike ResetSession, this also re-enables the login and navigation controls and sets
        ' IsMinimized to True.
        SetControlsEnabled(True)
        PcOffCheckBox.Checked = False
        DelayedBidCheckBox.Checked = False
        AuctionUtil.RetryAttempts = 0
        AuctionUtil.StatusErrorCount = 0
        AuctionUtil.IsSilent = False
        AuctionUtil.ItemQuantity = 0
        AuctionUtil.ItemCount = 0
        AuctionUtil.IsMinimized = True
        AuctionUtil.CountdownTicks = 0
        AuctionUtil.LeftOffset = 0
        AuctionUtil.InsuranceCheckPrice = 0
        AuctionUtil.LoginPromptState = 0
        AuctionUtil.Status = ""
        AuctionUtil.IsInsuranceBidEnabled = True
        AuctionUtil.PollCount = 0
        AuctionUtil.CurrentPrice = 0
        AuctionUtil.MailHeaderRow = 0
        AuctionUtil.IsPausedAtLimit = False
        ' Afterward CountdownTimer and UpdateTimer are running and PollTimer is stopped.
        CountdownTimer.Enabled = True
        SaveButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 9, System.Drawing.FontStyle.Bold)
        SaveButton.ForeColor = Color.Black
        SaveButton.Text = "自動入札開始"
        ExecuteButton.Enabled = False
        UpdateTimer.Enabled = True
        StateLabel.Text = "" '現在の状態を表示する
        PollTimer.Enabled = False
        AmountTextBox.Enabled = True
        AmountTextBox.Text = ""
        BidSecondsComboBox.Enabled = True
        ' Assigning the Integer 60 converts it to the text "60", the default bid-seconds value.
        BidSecondsComboBox.Text = 60
        MainBrowser.AllowNavigation = True

        AuctionUtil.IsBidRoundStarted = False
        AuctionUtil.PageText = ""
        AuctionUtil.AuctionPathIndex = 0
        AuctionUtil.TimeLeftText = ""
        ' Checking OffRadioButton makes field 0 of the next saved [2] line "1" again.
        OffRadioButton.Checked = True
        AuctionUtil.StatusTicks = 0
        AuctionUtil.UpdateNoticeState = 0
        AuctionUtil.BidFieldValue = 0
        AuctionUtil.LastBidAmount = 0
        AuctionUtil.RoundBidCount = 0
        AuctionUtil.IsRebidding = False
        AuctionUtil.IsPageInfoRead = False
        AuctionUtil.IsBidRequested = False
        AuctionUtil.BidPageText = ""
        AuctionUtil.IsExpired = False
        AuctionUtil.IsSearchEnabled = True
        AuctionUtil.IsCountingDown = False
        AuctionUtil.IsBlinkOn = True
        AuctionIdTextBox.Text = ""
        CountDownTextBox.Text = ""
        UrlTextBox.Text = ""
        ' With IsResultShown False, a later tray exit skips its confirmation prompt.
        AuctionUtil.IsResultShown = False
        AuctionUtil.HasNoAutoExtension = False
        AuctionUtil.IsMuted = False

    End Sub

    ''' <summary>
    ''' Performs the same resets as OnResetClick, except that the login and layout controls' Enabled
    ''' state and IsMinimized are left as they are. IsNavigationAllowed and
    ''' MainBrowser.AllowNavigation are still set to True. A field added to one reset list is not
    ''' reset by the other unless it is added there too.
    ''' </summary>
    Private Sub ResetSession()

        AuctionUtil.IsStoreAuction = False
        AuctionUtil.IsMainBrowserLoaded = False
        AuctionUtil.IsWaitingForPageLoad = False
        AuctionUtil.IsWaitingForPageLoadSilently = False
        AuctionUtil.IsSleeping = False
        AuctionUtil.IsReloading = False
        AuctionUtil.IsUpdatingCurrentUrl = False
        AuctionUtil.IsResultSaved = False
        AuctionUtil.IsNavigationAllowed = True
        AuctionUtil.HasBuyNowPrice = False
        PcOffCheckBox.Checked = False
        DelayedBidCheckBox.Checked = False
        AuctionUtil.RetryAttempts = 0
        AuctionUtil.StatusErrorCount = 0
        AuctionUtil.IsSilent = False
        AuctionUtil.ItemQuantity = 0
        AuctionUtil.ItemCount = 0
        AuctionUtil.CountdownTicks = 0
        AuctionUtil.LeftOffset = 0
        AuctionUtil.InsuranceCheckPrice = 0
        AuctionUtil.LoginPromptState = 0
        AuctionUtil.Status = ""
        AuctionUtil.IsInsuranceBidEnabled = True
        AuctionUtil.PollCount = 0
        AuctionUtil.CurrentPrice = 0
        AuctionUtil.MailHeaderRow = 0
        AuctionUtil.IsPausedAtLimit = False
        CountdownTimer.Enabled = True
        SaveButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 9, System.Drawing.FontStyle.Bold)
        SaveButton.ForeColor = Color.Black
        SaveButton.Text = "自動入札開始"
        ExecuteButton.Enabled = False
        UpdateTimer.Enabled = True
        StateLabel.Text = ""
        PollTimer.Enabled = False
        AmountTextBox.Enabled = True
        AmountTextBox.Text = ""
        BidSecondsComboBox.Enabled = True
        BidSecondsComboBox.Text = 60
        MainBrowser.AllowNavigation = True

        AuctionUtil.IsBidRoundStarted = False
        AuctionUtil.PageText = ""
        AuctionUtil.AuctionPathIndex = 0
        AuctionUtil.TimeLeftText = ""
        OffRadioButton.Checked = True
        AuctionUtil.StatusTicks = 0
        AuctionUtil.UpdateNoticeState = 0
        AuctionUtil.BidFieldValue = 0
        AuctionUtil.LastBidAmount = 0
        AuctionUtil.RoundBidCount = 0
        AuctionUtil.IsRebidding = False
        AuctionUtil.IsPageInfoRead = False
        AuctionUtil.IsBidRequested = False
        AuctionUtil.BidPageText = ""
        AuctionUtil.IsExpired = False
        AuctionUtil.IsSearchEnabled = True
        AuctionUtil.IsCountingDown = False
        AuctionUtil.IsBlinkOn = True
        AuctionIdTextBox.Text = ""
        CountDownTextBox.Text = ""
        UrlTextBox.Text = ""
        AuctionUtil.IsResultShown = False
        AuctionUtil.HasNoAutoExtension = False
        AuctionUtil.IsMuted = False

    End Sub

    Private Sub OnNotifyIconClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TrayIcon.DoubleClick
        ' Double-clicking the tray icon toggles the window: a minimized window is shown, restored
        ' and activated, and a window in any other state is minimized and hidden. Does nothing
        ' unless MinimizeToTray is set.
        If AuctionUtil.MinimizeToTray Then
            If Me.WindowState = FormWindowState.Minimized Then
                Me.Visible = True
                Me.WindowState = FormWindowState.Normal
                Me.Activate()
            Else
                Me.WindowState = FormWindowState.Minimized
                Me.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close, including the one Application.Exit triggers. exitConfirmed lets it skip
    ''' all work when a menu exit has already done it.
    ''' </summary>
    Private Overloads Sub OnFormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' Cancel stops the close, and SaveStartInfo and the logout below are skipped.
        If exitConfirmed Then Exit Sub
        If AuctionUtil.IsResultSaved = True Then
            '終了実行確認
            If MessageBox.Show("自動入札セット中です" & ControlChars.NewLine & "終了しますか？", "終了確認", MessageBoxButtons.YesNo) = DialogResult.No Then
                eventArgs.Cancel = True
                Exit Sub
            ElseIf AuctionUtil.NoAuctionLog = False Then
                SaveAuctionLog()
            End If
        End If

        ' Unlike the menu exit, this path does not change the tray icon's visibility.
        SaveStartInfo()

        'タイマーが動いている場合
        If AuctionUtil.LogoutAfterBid = True Then
            Call LogOutOfYahoo()
            Call SleepWithTimersStopped(1500)
        End If

    End Sub

    Private Sub OnTrayExitClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TrayExitMenuItem.Click

        ' Tray exit works only while MinimizeToTray is set. Its prompt depends on IsResultShown, not
        ' IsResultSaved.
        If AuctionUtil.MinimizeToTray Then
            If AuctionUtil.IsResultShown = True Then
                '終了実行確認
                If MessageBox.Show("自動入札セット中です" & ControlChars.NewLine & "終了しますか？", "終了確認", MessageBoxButtons.YesNo) = DialogResult.No Then
                    Exit Sub
                End If
                If AuctionUtil.NoAuctionLog = False Then
                    SaveAuctionLog()
                End If

                ' exitConfirmed stays False on this path, so OnFormClosing, when raised by the
                ' exit, runs its own IsResultSaved check and calls SaveStartInfo again.
                SaveStartInfo()
                ' The icon is hidden before Application.Exit. The CancelEventArgs overload reports
                ' whether any form cancelled its closing, and in that case the icon is shown again
                ' because the application keeps running.
                TrayIcon.Visible = False
                Dim exitArgs As New System.ComponentModel.CancelEventArgs
                Application.Exit(exitArgs)
                If exitArgs.Cancel Then TrayIcon.Visible = True

            Else
                ' Without a shown result, there is no prompt and no per-item log is written.
                SaveStartInfo()
                TrayIcon.Visible = False
                Dim exitArgs As New System.ComponentModel.CancelEventArgs
                Application.Exit(exitArgs)
                If exitArgs.Cancel Then TrayIcon.Visible = True
            End If
        End If

    End Sub

    Private Sub OnResizeMinimize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.ClientSizeChanged

        ' In tray mode, a minimized window is hidden so it can be reached only through the tray
        ' icon.
        If AuctionUtil.MinimizeToTray Then
            If Me.WindowState = FormWindowState.Minimized Then
                Me.Visible = False
            End If
        End If

    End Sub

    Private Sub OnPriceKeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles AmountTextBox.KeyPress
        ' Only the digits 0 to 9 and Backspace reach the box. Every other key, including control
        ' characters such as Ctrl+V, is discarded by setting Handled. Text pasted from the context
        ' menu does not pass through KeyPress.
        If eventArgs.KeyChar < "0"c Or eventArgs.KeyChar > "9"c Then
            If eventArgs.KeyChar <> ControlChars.Back Then
                eventArgs.Handled = True
            End If
        End If
    End Sub

    Private Sub OnBidSecondsKeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles BidSecondsComboBox.KeyPress
        ' Uses the same digit-and-Backspace filter for the bid-seconds box. Only typed characters
        ' are filtered, so choosing an item from the list is unaffected.
        If eventArgs.KeyChar < "0"c Or eventArgs.KeyChar > "9"c Then
            If eventArgs.KeyChar <> ControlChars.Back Then
                eventArgs.Handled = True
            End If
        End If
    End Sub

    Private Sub SaveOrLoadLogText(ByVal Kind As Object)

        Dim FilePath2 As String = "C:\"
        Dim CurrentDir As String 'ログを保存するディレクトリ
        Dim FilePath As String   'ログファイル名
        Dim logText As String 'ログの中身

        ' Kind 1 overwrites log.txt in the current directory with ResultTextBox's text. Kind 2
        ' loads it back if the file exists and otherwise leaves the box unchanged, and any other
        ' Kind does nothing. Kind is declared Object, so the comparisons are late-bound.
        CurrentDir = System.IO.Directory.GetCurrentDirectory()

        FilePath = CurrentDir & "\log.txt"
        logText = ""

        If Kind = 1 Then

            Dim Log As System.IO.StreamWriter = Nothing

            ' Write errors are not caught here and reach the caller.
            Log = New System.IO.StreamWriter(FilePath, False, System.Text.Encoding.Default)
            Log.Write(ResultTextBox.Text)
            Log.Close()

        ElseIf Kind = 2 Then

            Dim Log As System.IO.StreamReader = Nothing

            If System.IO.File.Exists(FilePath) Then
                Log = New System.IO.StreamReader(FilePath, System.Text.Encoding.Default)
                ResultTextBox.Text = Log.ReadToEnd
                Log.Close()
            End If

        End If

    End Sub

End Class
