' Watches an auction page shown in embedded WebBrowser controls and bids on it near the end. The
' UpdateTimer tick handler carries most of the work: it tracks the current URL, scrapes item
' details into ResultTextBox, reads the remaining seconds from a countdown page, and calls
' PlaceBid on the tick that matches the configured offset. State is shared through AuctionUtil
' flags and counters, including loaded flags that the browsers' Navigated and DocumentCompleted
' events set and the wait helpers poll. Everything runs on the UI thread, so the waits pump
' messages with DoEvents and pause CountdownTimer and PollTimer. Once the end is confirmed, the
' handler reloads the page, logs the result and final price, saves, and then may log out, exit or
' call ShutdownComputer.
Imports System.Threading
Imports System.Web
Imports Microsoft.Win32
Imports System.Diagnostics
Imports System.Media
Imports SHDocVw
Imports System.Drawing.Imaging

Partial Public Class AuctionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every UpdateTimer tick, and the order of its blocks matters. First comes the
    ''' periodic refresh, then the end check. After that it tracks the URL and reads page info when
    ''' the page is new, updates the countdown or resets the state, and last runs the three bidding
    ''' triggers. Any exception in the body is handled by the outer Catch, which restarts the timers
    ''' and reloads the bid page.
    ''' </summary>
    Private Sub UpdateAuctionStatus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateTimer.Tick
        Try
            If AuctionUtil.TimeLeft <> -1 Then
                AuctionUtil.StatusTicks = AuctionUtil.StatusTicks + 1 '表示カウンターが加算されます。
                ' The refresh path runs after 600 ticks, but only once a reservation is saved
                ' (IsResultSaved) and the auction is not marked expired.
                If AuctionUtil.StatusTicks >= 600 And AuctionUtil.IsExpired = False And AuctionUtil.IsResultSaved Then
                    MainBrowser.Refresh()
                    ' Within 30 seconds of the end, the counter is not reset, so the refresh
                    ' repeats on every tick.
                    If AuctionUtil.TimeLeft > 30 Then
                        AuctionUtil.StatusTicks = 0
                        '***************************************************************
                        'unitテキストの金額以上で範囲内の場合は最後の乱数秒数で入札する
                        If AuctionUtil.TimeLeft >= Val(BidSecondsComboBox.Text) And AuctionUtil.TimeLeft <= Val(BidSecondsComboBox.Text) + 300 Then
                            ' Here CheckGuestLogin runs on every refresh inside the window from
                            ' the bid offset to the offset plus 300 seconds. For example, a combo
                            ' value of "10" gives a window of 10 to 310.
                            If AuctionUtil.LogoutAfterBid = True Then
                                AuctionUtil.CheckGuestLogin()
                            End If
                        End If

                        If AuctionUtil.TimeLeft >= Val(BidSecondsComboBox.Text) And AuctionUtil.TimeLeft <= Val(BidSecondsComboBox.Text) + 300 Then
                            ' IsGuestLoginChecked acts as a one-shot latch, so without
                            ' logout-after-bid the guest check runs only once per window.
                            If AuctionUtil.LogoutAfterBid = False And AuctionUtil.IsGuestLoginChecked = False Then
                                AuctionUtil.IsGuestLoginChecked = True
                                AuctionUtil.CheckGuestLogin()
                            End If
                        End If

                        CheckAutoBid()

                        ' Auction_Finally_Time runs only when price updates are enabled,
                        ' PhoneWatchCheckBox is ticked, a result is shown and more than 30 seconds
                        ' remain.
                        If AuctionUtil.PriceUpdateEnabled And PhoneWatchCheckBox.Checked And AuctionUtil.IsResultShown = True And AuctionUtil.TimeLeft > 30 Then
                            Auction_Finally_Time()
                        End If
                    End If
                End If
            End If

            ' This is the end-confirmation path. A reading of exactly 0 starts it, and IsExpired
            ' keeps it from running again.
            If AuctionUtil.TimeLeft = 0 And AuctionUtil.IsExpired = False Then

                CountDownTextBox.Text = "終了確認中"
                ' DoEvents repaints the status text before the blocking waits that follow.
                Application.DoEvents()

                ' It waits up to about half a second for the page to load, then sleeps 6 seconds
                ' with the other timers paused. After that it asks the countdown page again for
                ' the time left.
                WaitForPageLoad()
                SleepWithTimersStopped(6000)

                ReadRemainingTime()

                If AuctionUtil.TimeLeft = -1 Then
                    AuctionUtil.IsResultShown = False
                End If

                MainBrowser.Refresh()
                AuctionUtil.IsSilent = False

                ' From here on, both 0 and a failed read (-1) are treated as finished.
                If AuctionUtil.TimeLeft = 0 Or AuctionUtil.TimeLeft = -1 Then
                    AuctionUtil.TimeLeftText = "終了"
                    CountDownTextBox.Text = AuctionUtil.TimeLeftText
                    RemainingSecondsTextBox.Text = ""
                    AuctionUtil.TimeLeft = -1

                    ' TimeLeft was just set to -1 above, so only IsResultSaved decides this
                    ' branch.
                    If AuctionUtil.IsResultSaved And (AuctionUtil.TimeLeft = 0 Or AuctionUtil.TimeLeft = -1) Then

                        MainBrowser.AllowNavigation = True
                        SleepWithTimersStopped(5000)

                        ' It reloads the page it bid on if one is recorded, and otherwise the URL
                        ' shown in CurrentUrlTextBox.
                        If AuctionUtil.BidAuctionUrl <> "" Then
                            MainBrowser.Navigate(AuctionUtil.BidAuctionUrl)
                        Else
                            MainBrowser.Navigate(CurrentUrlTextBox.Text)
                        End If

                        '*******************************************************************************************
                        'ページが読み込み完了するまで待つ
                        While MainBrowser.ReadyState <> WebBrowserReadyState.Complete
                            My.Application.DoEvents()
                        End While
                        Dim html As String = ""
                        Dim retry_flag As Boolean = False
                        ' This retry loop has no limit. It spins, sleeping 100 ms and pumping
                        ' messages, until the document's HTML can be read.
                        While retry_flag = False
                            Try
                                html = ""
                                html = MainBrowser.Document.All(0).InnerHtml.ToString
                                retry_flag = True
                            Catch ex As Exception
                                Thread.Sleep(100)
                                Application.DoEvents()
                            End Try
                        End While
                        '*******************************************************************************************

                        If html.IndexOf(LoginIdTextBox.Text + " / 評価：") <> -1 Then
                            ResultTextBox.Text = ResultTextBox.Text & vbNewLine & vbNewLine & GetTimestamp() & "【あなたが落札しました！】"
                        Else
                            ResultTextBox.Text = ResultTextBox.Text & vbNewLine & vbNewLine & GetTimestamp() & "【落札できませんでした】"
                        End If
                        ResultTextBox.Text = ResultTextBox.Text & vbNewLine & vbNewLine & GetTimestamp() & "★終値は" & ReadCurrentPrice() & "円です★"

                        ' This only writes a log line. Whether a shutdown actually happens is left
                        ' to ShutdownComputer below.
                        If PcOffCheckBox.Checked And AuctionUtil.BidAuctionUrl <> "" Then
                            ResultTextBox.Text = ResultTextBox.Text & vbNewLine & vbNewLine & GetTimestamp() & "ＰＣをシャットダウン実行"
                        End If

                        SendNotification()

                        ' The state is reset before saving, so SaveStartInfo and SaveAuctionLog
                        ' run on the reset state.
                        ResetAutoBidState(1)

                        SaveStartInfo()

                        If AuctionUtil.NoAuctionLog = False Then SaveAuctionLog()

                        LoadLogFileList()

                        'DoEvents
                        Application.DoEvents()

                        If AuctionUtil.LogoutAfterBid = True Then LogOutOfYahoo()

                        ' When shutdown is not ticked and ExitAfterAuction is set, End terminates
                        ' the process at once. Otherwise ShutdownComputer is reached.
                        If PcOffCheckBox.Checked = False AndAlso AuctionUtil.ExitAfterAuction Then
                            End
                        End If

                        ShutdownComputer()

                    End If
                End If


            End If

            ' The URL is not refreshed on a tick where exactly 0 seconds remain.
            If AuctionUtil.TimeLeft <> 0 Then UpdateCurrentUrl()

            ' AuctionPathIndex becomes -1 whenever the URL is not an auction item page. Later
            ' blocks use it as the "on an auction page" test.
            AuctionUtil.AuctionPathIndex = AuctionUtil.CurrentUrl.IndexOf("auctions.yahoo.co.jp/jp/auction/")
            ' When an auction URL appears that differs from the last one, it clears the countdown
            ' text and IsPageInfoRead, so the block below re-reads the new page.
            If AuctionUtil.AuctionPathIndex <> -1 And AuctionUtil.LastAuctionUrl <> AuctionUtil.CurrentUrl And AuctionUtil.CurrentUrl <> "" Then
                CountDownTextBox.Text = ""
                AuctionUtil.IsPageInfoRead = False
                AuctionUtil.LastAuctionUrl = AuctionUtil.CurrentUrl
            End If

            ' An empty CountDownTextBox serves as the signal that page info still has to be read.
            If CountDownTextBox.Text = "" AndAlso AuctionUtil.AuctionPathIndex <> -1 Then

                '自動入札情報が入ってるならリターン
                If AuctionUtil.CurrentUrl.IndexOf(_ignoredUrlPart) <> -1 Then Exit Sub

                If AuctionUtil.IsPageInfoRead = False Then

                    AuctionUtil.IsOnAuctionPage = True
                    AuctionUtil.AreSellerLinksRead = False
                    Dim timeinfo As String = ""
                    Dim retry_flag As Boolean = False
                    While retry_flag = False

                        Try

                            ' RetryAttempts counts the failed reads. After more than 20 failures,
                            ' the Catch gives up with error 0100 and marks the page as read.
                            AuctionUtil.RetryAttempts = AuctionUtil.RetryAttempts + 1

                            timeinfo = MainBrowser.Document.All(0).InnerText.ToString

                            Me.Text = "dallanor  /  商品 : " & MainBrowser.Document.All(1).OuterText.ToString.Replace("- Yahoo!オークション", "")
                            ' The end time is taken as the 16 characters that start 5 characters
                            ' after "終了日時". A layout change would make this Substring throw, which
                            ' counts as a retry.
                            EndTimeLabel.Text = " 終了日時：" & timeinfo.Substring(timeinfo.IndexOf("終了日時") + 5, 16).Trim

                            ' On a page that already shows the auction as ended, it disables the
                            ' buttons, marks the page read and leaves the whole tick.
                            If timeinfo.IndexOf("残り時間： 終了") <> -1 Then
                                GetTimeButton.Enabled = False
                                SaveButton.Enabled = False
                                AuctionUtil.IsPageInfoRead = True
                                Exit Sub
                            Else
                                GetTimeButton.Enabled = True
                                SaveButton.Enabled = True
                                retry_flag = True
                                AuctionUtil.RetryAttempts = 0
                                ' Continue While ends the loop, because retry_flag is now True.
                                Continue While
                            End If

                        Catch ex As Exception
                            If AuctionUtil.RetryAttempts > 20 Then
                                ResultTextBox.Text = ResultTextBox.Text & vbNewLine & vbNewLine & GetTimestamp() & "エラー情報：0100"
                                AuctionUtil.IsPageInfoRead = True
                                retry_flag = True
                                AuctionUtil.RetryAttempts = 0
                            End If
                            Thread.Sleep(100)
                            Application.DoEvents()
                            Continue While
                        Finally

                        End Try

                    End While

                    'ページが読み込み完了するまで待つ
                    Dim allinfo As String = ""
                    Dim retry_flag2 As Boolean = False
                    ' This second read of the page text also retries without limit until it
                    ' succeeds.
                    While retry_flag2 = False
                        Try
                            allinfo = MainBrowser.Document.All(0).InnerText.ToString
                            retry_flag2 = True
                        Catch ex As Exception
                            Thread.Sleep(100)
                            Application.DoEvents()
                        End Try
                    End While
                    '*******************************************************************************************
                    '支払い方法と場所
                    If AuctionUtil.IsResultSaved = False Then
                        ResultTextBox.Text = "【支払い方法】" & vbNewLine & vbNewLine
                        ' Both spellings are checked separately, so a page containing both adds
                        ' the same line twice.
                        If allinfo.IndexOf("ゆうちょ") <> -1 Then ResultTextBox.Text = ResultTextBox.Text & "◎ゆうちょ銀行" & vbNewLine
                        If allinfo.IndexOf("郵貯") <> -1 Then ResultTextBox.Text = ResultTextBox.Text & "◎ゆうちょ銀行" & vbNewLine
                        If allinfo.IndexOf("Yahoo!かんたん決済") <> -1 Then ResultTextBox.Text = ResultTextBox.Text & "◎Yahoo!かんたん決済" & vbNewLine
                        If allinfo.IndexOf("クレジットカード決済") <> -1 Then ResultTextBox.Text = ResultTextBox.Text & "・クレジットカード決済" & vbNewLine
                        If allinfo.IndexOf("銀行ネット決済") <> -1 Then ResultTextBox.Text = ResultTextBox.Text & "・銀行ネット決済" & vbNewLine
                        If allinfo.IndexOf("銀行振込") <> -1 Then ResultTextBox.Text = ResultTextBox.Text & "・銀行振込" & vbNewLine
                        If allinfo.IndexOf("イーバンク") <> -1 Then ResultTextBox.Text = ResultTextBox.Text & "・イーバンク銀行" & vbNewLine
                        ResultTextBox.Text = ResultTextBox.Text & vbNewLine
                        ResultTextBox.Text = ResultTextBox.Text & "【発送元】" & vbNewLine
                        ' The origin is the 10 characters found 8 characters after the label,
                        ' trimmed.
                        If allinfo.IndexOf("商品発送元地域") <> -1 Then ResultTextBox.Text = ResultTextBox.Text & "・" & allinfo.Substring(allinfo.IndexOf("商品発送元地域") + 8, 10).Trim & vbNewLine
                        ResultTextBox.Text = ResultTextBox.Text & vbNewLine
                        ResultTextBox.Text = ResultTextBox.Text & "【発送方法】" & vbNewLine
                        ' "配送方法－" means no method is given. Otherwise the method is taken as the
                        ' 11 characters after "配送方法", trimmed.
                        If allinfo.IndexOf("配送方法－") <> -1 Then
                            ResultTextBox.Text = ResultTextBox.Text & "・不明" & vbNewLine
                        Else
                            ResultTextBox.Text = ResultTextBox.Text & "◎" & allinfo.Substring(allinfo.IndexOf("配送方法") + 4, 11).Trim & vbNewLine
                        End If

                        ResultTextBox.Text = ResultTextBox.Text & vbNewLine
                        ResultTextBox.Text = ResultTextBox.Text & "【送料負担】" & vbNewLine
                        If allinfo.IndexOf("送料負担落札者") <> -1 Then
                            ResultTextBox.Text = ResultTextBox.Text & "・落札者" & vbNewLine
                        Else
                            ResultTextBox.Text = ResultTextBox.Text & "◎出品者" & vbNewLine
                        End If
                        ResultTextBox.Text = ResultTextBox.Text & vbNewLine
                        ResultTextBox.Text = ResultTextBox.Text & "【自動延長】" & vbNewLine
                        ' With no auto-extension, DelayedBidCheckBox is cleared and
                        ' HasNoAutoExtension is set. That flag disables the 10-second re-fetch at
                        ' the bottom of the handler.
                        If allinfo.IndexOf("自動延長： あり") <> -1 Then
                            ResultTextBox.Text = ResultTextBox.Text & "・あり" & vbNewLine
                            AuctionUtil.HasNoAutoExtension = False
                        Else
                            AuctionUtil.HasNoAutoExtension = True
                            DelayedBidCheckBox.Checked = False
                            ResultTextBox.Text = ResultTextBox.Text & "◎なし" & vbNewLine
                        End If
                        ResultTextBox.Text = ResultTextBox.Text & vbNewLine
                        ResultTextBox.Text = ResultTextBox.Text & "【即決】" & vbNewLine
                        ' Mid is 1-based and IndexOf is 0-based, so the 20-character window starts
                        ' one character past "即決価格" plus its two-character newline. If the label
                        ' is missing, IndexOf returns -1 and the window becomes characters 7 to 26
                        ' of the page.
                        If Mid(allinfo, allinfo.IndexOf("即決価格" & vbNewLine) + 8, 20).IndexOf("円") <> -1 Then
                            ResultTextBox.Text = ResultTextBox.Text & "◎あり" & vbNewLine
                            AuctionUtil.HasBuyNowPrice = True
                        Else
                            ResultTextBox.Text = ResultTextBox.Text & "・なし" & vbNewLine
                            AuctionUtil.HasBuyNowPrice = False
                        End If

                        ' ReadMinimumBid is called once for the test and again for the value. A
                        ' result of -1 leaves AmountTextBox unchanged.
                        If ReadMinimumBid() > -1 Then
                            AmountTextBox.Text = ReadMinimumBid()
                        End If


                        If MainBrowser.Document.Body.InnerText.IndexOf("オークションストア") = -1 Then
                            AuctionUtil.IsStoreAuction = False
                        Else
                            AuctionUtil.IsStoreAuction = True
                        End If

                        Try
                            ' The quantity is the 4 characters that start 5 past "個数". If that
                            ' runs past the end of the text, the Substring throws and the quantity
                            ' is set to -1.
                            If allinfo.IndexOf("個数") <> -1 Then AuctionUtil.ItemQuantity = allinfo.Substring(allinfo.IndexOf("個数") + 5, 4).Trim & vbNewLine
                        Catch ex As Exception
                            AuctionUtil.ItemQuantity = -1
                        End Try

                        '**********************************************************************************************
                        '質問欄の記述
                        '質問一覧
                        If AuctionUtil.SellerPanesEnabled = True Then
                            ' The rating, other-auctions and question links are looked up only in
                            ' layouts two and three.
                            If LayoutTwoRadio.Checked Or LayoutThreeRadio.Checked Then
                                AuctionUtil.RatingUrl = FindLinkByKind("HYOUKA")
                                AuctionUtil.SellerAuctionsUrl = FindLinkByKind("SONOTA_AUC")
                                AuctionUtil.QuestionUrl = FindLinkByKind("SHITUMON")
                            End If
                        End If
                        '**********************************************************************************************

                    End If

                    ' The page is marked as read before the login check, so a guest page is not
                    ' parsed again on the next tick.
                    AuctionUtil.IsPageInfoRead = True

                    ' The page text has no "ゲスト さん", so the user counts as logged in. The item ID
                    ' and remaining time are read, and the timer is kept running.
                    If allinfo.IndexOf("ゲスト さん") = -1 Then
                        AuctionUtil.LoginPromptState = 0

                        AuctionUtil.AuctionId = GetItemId()
                        ReadRemainingTime()

                        UpdateTimer.Enabled = True


                        '**********************************************************************************************
                        '質問欄の記述
                        If AuctionUtil.SellerPanesEnabled = True Then
                            If AuctionUtil.LayoutIndex <> 0 Then
                                '質問一覧
                                If AuctionUtil.RatingUrl <> "" Then
                                    ' Each side browser is loaded synchronously: it navigates,
                                    ' then pumps messages until ReadyState is Complete, with no
                                    ' timeout.
                                    RatingBrowser.Navigate(AuctionUtil.RatingUrl)
                                    While RatingBrowser.ReadyState <> WebBrowserReadyState.Complete
                                        My.Application.DoEvents()
                                    End While
                                    Web_Login_Form(RatingBrowser, "")
                                End If
                                If AuctionUtil.SellerAuctionsUrl <> "" Then
                                    SellerAuctionsBrowser.Navigate(AuctionUtil.SellerAuctionsUrl)
                                    While SellerAuctionsBrowser.ReadyState <> WebBrowserReadyState.Complete
                                        My.Application.DoEvents()
                                    End While
                                    ' After loading, the seller's auction list is scrolled down
                                    ' 310 pixels.
                                    SellerAuctionsBrowser.Document.Window.ScrollTo(0, 310)
                                End If

                                Dim myhtmlq As String = ""
                                myhtmlq = MainBrowser.Document.All(0).InnerText.ToString

                                '出品者への質問があった場合実行
                                If myhtmlq.IndexOf("出品者への質問 （") <> -1 Then
                                    If AuctionUtil.QuestionUrl <> "" Then
                                        QuestionBrowser.Navigate(AuctionUtil.QuestionUrl)
                                        While QuestionBrowser.ReadyState <> WebBrowserReadyState.Complete
                                            My.Application.DoEvents()
                                        End While

                                        Web_Login_Form(QuestionBrowser, "")
                                    End If

                                    OuterSplitter.Panel2Collapsed = False
                                Else
                                    OuterSplitter.Panel2Collapsed = True

                                End If

                            End If

                        End If
                        '**********************************************************************************************

                    Else
                        ' State 1 asks the block further down to show a login prompt once.
                        AuctionUtil.LoginPromptState = 1
                    End If

                End If
            End If



            ' Example: 1 day and 3725 seconds left shows "1日+ 1時間_2分_5秒". Both branches set the
            ' same three controls, and the day prefix is added only when DaysLeft is above 0.
            If AuctionUtil.TimeLeft > 0 And AuctionUtil.IsCountingDown = True Then
                AuctionUtil.TimeLeftText = AuctionUtil.HoursLeft & "時間_" & AuctionUtil.MinutesLeft & "分_" & AuctionUtil.SecondsLeft & "秒"
                If AuctionUtil.DaysLeft > 0 Then
                    AuctionUtil.TimeLeftText = AuctionUtil.DaysLeft & "日+ " & AuctionUtil.TimeLeftText
                    CountDownTextBox.Text = AuctionUtil.TimeLeftText
                    RemainingSecondsTextBox.Text = AuctionUtil.TimeLeft & "秒"
                    RemainingTimeLabel.Text = "残り：" & AuctionUtil.TimeLeftText
                Else
                    CountDownTextBox.Text = AuctionUtil.TimeLeftText
                    RemainingSecondsTextBox.Text = AuctionUtil.TimeLeft & "秒"
                    RemainingTimeLabel.Text = "残り：" & AuctionUtil.TimeLeftText
                End If
            End If

            ' Off an auction page, the countdown, title, item ID and buttons are all reset.
            If AuctionUtil.AuctionPathIndex = -1 Then
                AuctionUtil.TimeLeft = -1
                AuctionUtil.StatusTicks = 0
                GetTimeButton.Enabled = False
                SaveButton.Enabled = False

                CountDownTextBox.Text = ""
                RemainingSecondsTextBox.Text = ""
                EndTimeLabel.Text = ""
                RemainingTimeLabel.Text = ""

                Me.Text = "dallanor"

                AuctionUtil.AuctionId = ""

                ' The scraped details and the amount are cleared only if a page was read and no
                ' reservation result is shown.
                If AuctionUtil.IsPageInfoRead = True And AuctionUtil.IsResultShown = False Then
                    ResultTextBox.Text = ""
                    AuctionUtil.IsResultSaved = False
                    AmountTextBox.Text = ""
                    AuctionUtil.HasSavedLogin = False
                    StateLabel.Text = ""
                End If

                AuctionUtil.IsPageInfoRead = False

                If ResultTextBox.Text.Trim = "" Then ResultTextBox.Text = vbNewLine & "開催中のオークションページへ移動すると自動入札予約が可能になります"

                AuctionUtil.IsOnAuctionPage = False

            Else

                If AuctionUtil.LoginPromptState = 0 Then
                    SaveButton.Enabled = True

                ElseIf AuctionUtil.LoginPromptState = 1 Then
                    SaveButton.Enabled = False
                    ' The state is raised to 2 before the modal prompt, so later ticks do not ask
                    ' again.
                    AuctionUtil.LoginPromptState = AuctionUtil.LoginPromptState + 1 '2
                    Dim result_login As Long = 0
                    result_login = MsgBox("ログインされていません" & vbCrLf & "今すぐログインしますか？", MsgBoxStyle.YesNo, "確認")
                    Select Case result_login
                        Case MsgBoxResult.Yes
                            LoginButton.PerformClick()
                        Case MsgBoxResult.No
                            'なにもしない
                    End Select
                End If

            End If


            ' Under 600 seconds the countdown turns red. This includes -1, so it is also red when
            ' the time is unknown or the auction has ended.
            If AuctionUtil.TimeLeft < 600 Then
                CountDownTextBox.ForeColor = Color.Red
                RemainingTimeLabel.ForeColor = Color.Red
            Else
                CountDownTextBox.ForeColor = Color.Blue
                RemainingTimeLabel.ForeColor = Color.Blue
            End If

            Try
                ClockLabel.Text = System.DateTime.Today.ToString("MM月dd日(ddd)") & vbNewLine & DateTime.Now.ToString("HH:mm:ss")
            Catch ex As Exception

            End Try

            ' This runs a bid requested by the bid button through ArmPendingBid. The flag is
            ' cleared after one PlaceBid.
            If AuctionUtil.IsBidRequested = True And AuctionUtil.IsResultShown = True And AuctionUtil.IsExpired = False Then
                ExecuteButton.Enabled = False
                MainBrowser.AllowNavigation = True
                PlaceBid()

                AuctionUtil.IsBidRequested = False

                'ページが読み込み完了するまで待つ
                While MainBrowser.ReadyState <> WebBrowserReadyState.Complete
                    My.Application.DoEvents()
                End While

                ' Navigation stays allowed afterwards only if IsNavigationAllowed is set.
                If AuctionUtil.IsNavigationAllowed = False Then MainBrowser.AllowNavigation = False

                ExecuteButton.Enabled = True
            End If


            ' Exact equality means this fires on the single tick where TimeLeft equals the offset
            ' plus 10. For example, with "10" it fires at 20 seconds and reloads the bid page.
            If AuctionUtil.IsResultShown = True And AuctionUtil.HasNoAutoExtension = False And Val(BidSecondsComboBox.Text) + 10 = AuctionUtil.TimeLeft And AuctionUtil.IsResultShown = True And AuctionUtil.IsExpired = False Then
                '10秒前に再取得
                MainBrowser.AllowNavigation = True
                ReadRemainingTime()
                MainBrowser.Navigate(AuctionUtil.BidAuctionUrl)
            End If


            If AuctionUtil.TimeLeft > 0 And AuctionUtil.IsExpired = False And AuctionUtil.IsResultShown = True Then
                ' This bids on the tick where TimeLeft equals the offset plus 1, for example 11
                ' with "10". CDbl, unlike Val above, throws on non-numeric text, and that lands in
                ' the outer Catch.
                If CDbl(BidSecondsComboBox.Text) + 1 = AuctionUtil.TimeLeft Then
                    '前に再取得
                    MainBrowser.AllowNavigation = True
                    PlaceBid()
                    'ページが読み込み完了するまで待つ
                    While MainBrowser.ReadyState <> WebBrowserReadyState.Complete
                        My.Application.DoEvents()
                    End While
                    If AuctionUtil.IsNavigationAllowed = False Then MainBrowser.AllowNavigation = False
                End If
            End If

            '前に再取得
            If AuctionUtil.TimeLeft > 0 And AuctionUtil.IsExpired = False And AuctionUtil.IsResultShown = True Then
                ' While IsRebidding is set and RoundBidCount is non-zero, PlaceBid runs again on
                ' every tick.
                If AuctionUtil.IsRebidding = True And AuctionUtil.RoundBidCount <> 0 Then
                    MainBrowser.AllowNavigation = True
                    PlaceBid()
                    'ページが読み込み完了するまで待つ
                    While MainBrowser.ReadyState <> WebBrowserReadyState.Complete
                        My.Application.DoEvents()
                    End While
                    If AuctionUtil.IsNavigationAllowed = False Then MainBrowser.AllowNavigation = False
                End If
            End If

        Catch ex As Exception
            ' After more than 5 caught errors, IsInsuranceBidEnabled is turned off. Up to that
            ' point each error turns it on and clears IsSilent.
            AuctionUtil.StatusErrorCount = AuctionUtil.StatusErrorCount + 1
            If AuctionUtil.StatusErrorCount > 5 Then
                AuctionUtil.IsInsuranceBidEnabled = False
            Else
                AuctionUtil.IsInsuranceBidEnabled = True
                AuctionUtil.IsSilent = False
            End If

            ' For recovery it clears the expired flag, restarts all three timers, reloads the bid
            ' page and re-reads the time. It then logs error 9999 together with the value read.
            AuctionUtil.IsExpired = False

            UpdateTimer.Enabled = True
            '再接続の場合
            PollTimer.Enabled = True
            CountdownTimer.Enabled = True
            MainBrowser.Navigate(AuctionUtil.BidAuctionUrl)
            ReadRemainingTime()
            ResultTextBox.Text = ResultTextBox.Text & vbNewLine & GetTimestamp() & "エラー情報：9999" & vbNewLine & "[" & AuctionUtil.TimeLeft & "]"
        End Try
    End Sub

    Private Sub OnRatingBrowserNavigated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles RatingBrowser.Navigated
        ' Each browser has a pair of handlers: Navigated clears its loaded flag and
        ' DocumentCompleted sets it. WaitForPageLoad and WaitForPageLoadSilently poll the main
        ' browser's flag.
        AuctionUtil.IsRatingBrowserLoaded = False
    End Sub

    Private Sub OnRatingBrowserDocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles RatingBrowser.DocumentCompleted
        AuctionUtil.IsRatingBrowserLoaded = True
    End Sub

    Private Sub OnSellerAuctionsBrowserNavigated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles SellerAuctionsBrowser.Navigated
        AuctionUtil.IsSellerAuctionsBrowserLoaded = False
    End Sub

    Private Sub OnSellerAuctionsBrowserDocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles SellerAuctionsBrowser.DocumentCompleted
        AuctionUtil.IsSellerAuctionsBrowserLoaded = True
    End Sub

    Private Sub OnQuestionBrowserNavigated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles QuestionBrowser.Navigated
        AuctionUtil.IsQuestionBrowserLoaded = False
    End Sub

    Private Sub OnQuestionBrowserDocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles QuestionBrowser.DocumentCompleted
        AuctionUtil.IsQuestionBrowserLoaded = True
    End Sub

    Private Sub OnMainBrowserNavigated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles MainBrowser.Navigated
        AuctionUtil.IsMainBrowserLoaded = False
    End Sub

    Private Sub OnMainBrowserDocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles MainBrowser.DocumentCompleted
        AuctionUtil.IsMainBrowserLoaded = True
    End Sub

    ''' <summary>
    ''' Blocks the UI thread for the given time with CountdownTimer and PollTimer paused. IsSleeping
    ''' makes a nested call return at once without sleeping. UpdateTimer is not touched.
    ''' </summary>
    Public Sub SleepWithTimersStopped(ByVal milliseconds As Integer)
        If AuctionUtil.IsSleeping = True Then Exit Sub
        AuctionUtil.IsSleeping = True

        CountdownTimer.Enabled = False
        PollTimer.Enabled = False

        Thread.Sleep(milliseconds)

        CountdownTimer.Enabled = True
        ' PollTimer is resumed only while a reservation result is shown. Otherwise it stays off,
        ' whatever its state was before.
        If AuctionUtil.IsResultShown = True Then
            PollTimer.Enabled = True
        Else
            PollTimer.Enabled = False
        End If

        AuctionUtil.IsSleeping = False
    End Sub

    ''' <summary>
    ''' Waits at most 50 rounds of DoEvents plus 10 ms, roughly half a second, for MainBrowser's
    ''' DocumentCompleted. It pauses the same timers as SleepWithTimersStopped and restores them the
    ''' same way.
    ''' </summary>
    Private Sub WaitForPageLoad()
        If AuctionUtil.IsWaitingForPageLoad = True Then Exit Sub
        AuctionUtil.IsWaitingForPageLoad = True

        Dim wait_count As Integer = 0
        CountdownTimer.Enabled = False
        PollTimer.Enabled = False

        'ページが読み込み完了するまで待つ
        While AuctionUtil.IsMainBrowserLoaded = False And wait_count < 50
            wait_count = wait_count + 1
            Application.DoEvents()
            Thread.Sleep(10)
        End While

        CountdownTimer.Enabled = True
        If AuctionUtil.IsResultShown = True Then
            PollTimer.Enabled = True
        Else
            PollTimer.Enabled = False
        End If

        AuctionUtil.IsWaitingForPageLoad = False
    End Sub

    ''' <summary>
    ''' Works like WaitForPageLoad, but allows up to 500 rounds, about 5 seconds, and leaves the
    ''' timers running. Its own flag guards it against re-entry.
    ''' </summary>
    Private Sub WaitForPageLoadSilently()
        If AuctionUtil.IsWaitingForPageLoadSilently = True Then Exit Sub
        AuctionUtil.IsWaitingForPageLoadSilently = True

        Dim wait_count As Integer = 0

        'ページが読み込み完了するまで待つ
        While AuctionUtil.IsMainBrowserLoaded = False And wait_count < 500
            wait_count = wait_count + 1
            Application.DoEvents()
            Thread.Sleep(10)
        End While

        AuctionUtil.IsWaitingForPageLoadSilently = False
    End Sub

    '********************************************************************************************************
    '商品検索
    Private Sub SubmitAuctionSearch(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IdSearchButton.Click

        ' Loads the search options page synchronously, puts the entered ID into the field named
        ' searchAuction, and submits the second form on that page.
        MainBrowser.Navigate("http://auctions.yahoo.co.jp/jp/show/searchoptions?catid=0")

        'ページが読み込み完了するまで待つ
        While MainBrowser.ReadyState <> WebBrowserReadyState.Complete
            My.Application.DoEvents()
        End While

        Dim item As HtmlElementCollection = MainBrowser.Document.All.GetElementsByName("searchAuction")
        item(0).SetAttribute("VALUE", AuctionIdTextBox.Text)

        MainBrowser.Document.Forms(1).InvokeMember("submit")

    End Sub

    '商品検索ジャンプ
    Private Sub NavigateToEnteredUrl(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageMoveButton.Click
        MainBrowser.Navigate(UrlTextBox.Text)
    End Sub

    ''' <summary>
    ''' This handler is not attached by Handles and does nothing.
    ''' </summary>
    Private Sub OnDocumentCompletedNoOp(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)

    End Sub

    '********************************************************************************************************

    'ログアウト
    Private Sub LogOutOfYahoo()
        Dim old_url As String = ""
        Try
            old_url = AuctionUtil.CurrentUrl

            Browser.Navigate("http://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&logout=1&.src=auc&.done=http://auctions.yahoo.co.jp/jp")
            'ページが読み込み完了するまで待つ
            While Browser.ReadyState <> WebBrowserReadyState.Complete
                My.Application.DoEvents()
            End While

        Catch ex As Exception

        End Try
    End Sub

    'ログイン
    Private Sub LogInToYahoo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoginButton.Click
        Dim old_url As String = ""
        Dim input_url As String = ""
        Try

            '*************************************************
            '入力されたパスワードとIDが一致すれば処理続行
            Dim AuctionLoginOld As Object = New BidDialog
            ' When an item tag is set and neither auto-login nor startup-password skipping
            ' applies, BidDialog must set IsAutoLogin before the login can go on.
            If AuctionUtil.ItemTag <> "" And AuctionUtil.IsAutoLogin = False And AuctionUtil.SkipStartupPassword = False Then
                AuctionLoginOld.ShowDialog()
                If AuctionUtil.IsAutoLogin = False Then Exit Sub
            End If
            '*************************************************

            input_url = UrlTextBox.Text
            old_url = AuctionUtil.CurrentUrl

            ' It logs out first, so the login form that follows always starts from a signed-out
            ' session.
            Browser.Navigate("http://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&logout=1&.src=auc&.done=http://auctions.yahoo.co.jp/jp")

            'Yahooオークションのページが読み込み完了するまで待つ
            While Browser.ReadyState <> WebBrowserReadyState.Complete
                My.Application.DoEvents()
            End While
            Browser.Navigate("https://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&.src=auc&.done=http://auctions.yahoo.co.jp/jp")

            'ログインページが読み込み完了するまで待つ
            While Browser.ReadyState <> WebBrowserReadyState.Complete
                My.Application.DoEvents()
            End While

            ' The form fields are found by the names login, passwd and .persistent. If any is
            ' missing, item(0) throws, and the whole login is dropped silently by the Catch.
            Dim item As HtmlElementCollection = Browser.Document.All.GetElementsByName("login")
            item(0).SetAttribute("VALUE", LoginIdTextBox.Text)
            item = Browser.Document.All.GetElementsByName("passwd")
            item(0).SetAttribute("VALUE", PasswordTextBox.Text)
            item = Browser.Document.All.GetElementsByName(".persistent")
            item(0).SetAttribute("checked", "true")
            Browser.Document.Forms(0).InvokeMember("submit")

            ' A 1.5 second pause lets the submitted login complete before MainBrowser is refreshed
            ' and sent to the my-status page.
            SleepWithTimersStopped(1500)

            'クッキーをセットするため一旦更新する
            MainBrowser.Refresh()

            'マイオークション最後に移動
            MainBrowser.Navigate("http://user.auctions.yahoo.co.jp/jp/show/mystatus")

            'ページが読み込み完了するまで待つ
            While MainBrowser.ReadyState <> WebBrowserReadyState.Complete
                My.Application.DoEvents()
            End While

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gets the remaining seconds by downloading the countdown page for AuctionId. It stores the
    ''' number in TimeLeft, or -1 with a beep on any failure. The first two lines are outside the
    ''' Try, so a missing URL throws to the caller.
    ''' </summary>
    Private Sub ReadRemainingTime()
        Dim url As Object = MainBrowser.Url
        Dim url_addr As String = url.ToString
        Dim browser As Integer
        Dim search_result As Integer = 0

        browser = 0
        search_result = 0
        Dim result As String = ""
        Dim result_flag As Boolean = False

        Try

            Dim html_search As String = url_addr.IndexOf(".")
            If html_search = 13 Then
                browser = 38
            ElseIf html_search = 12 Then
                browser = 37
            ElseIf html_search = 11 Then
                browser = 36
            End If

            result = ""
            result = DownloadPage(url_addr.Substring(0, browser) & "show/countdown?aID=" & AuctionUtil.AuctionId)

            ' The script text "var timeLeft = " is 15 characters long. The value is read from up
            ' to 7 characters after it, cut at ";". For example, "var timeLeft = 3600;" gives
            ' 3600. If the marker or the semicolon is missing, Substring throws and the result is
            ' -1.
            search_result = result.IndexOf("var timeLeft =", 0)
            result = result.Substring(search_result, 22)
            result = result.Substring(15, 7)
            AuctionUtil.TimeLeft = result.Substring(0, result.IndexOf(";"))

        Catch ex As Exception
            Beep()
            AuctionUtil.TimeLeft = -1
        End Try

    End Sub

    ''' <summary>
    ''' Reads the VALUE of the element named ItemID, retrying every 100 ms for up to 10 tries
    ''' without pumping messages. It returns Nothing if no try succeeds, and it also turns
    ''' UpdateTimer on.
    ''' </summary>
    Private Function GetItemId() As Object

        Dim item As HtmlElementCollection
        Dim ItemID As Object = Nothing
        Dim result_flag As Boolean
        Dim retry_count As Integer
        result_flag = False
        retry_count = 0

        UpdateTimer.Enabled = True
        '***************************************************************
        'Yahoo側で参照するIDを取得しておく
        Try
            While result_flag = False
                Try
                    item = MainBrowser.Document.All.GetElementsByName("ItemID")
                    ItemID = item(0).GetAttribute("VALUE")
                    result_flag = True

                Catch ex As Exception
                    Thread.Sleep(100)
                    retry_count = retry_count + 1
                    If retry_count >= 10 Then result_flag = True
                End Try
            End While

        Catch ex As Exception
            Beep()
        End Try
        '***************************************************************

        Return ItemID

    End Function

    '********************************************************************************************************
    '残り時間の再取得
    Private Sub OnRefreshTimeLeftClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetTimeButton.Click
        ReadRemainingTime()

    End Sub

    '********************************************************************************************************

    Private Sub UpdateCurrentUrl()

        Try
            ' IsUpdatingCurrentUrl stops re-entry while the silent wait pumps messages. Both exit
            ' paths reset it.
            If AuctionUtil.IsUpdatingCurrentUrl = True Then Exit Sub
            AuctionUtil.IsUpdatingCurrentUrl = True

            WaitForPageLoadSilently()

            '現在のURLを出力
            Dim html As Object = MainBrowser.Url

            ' about:blank is skipped, so CurrentUrl keeps the last real page while a navigation is
            ' in progress.
            If html.ToString <> "about:blank" Then
                AuctionUtil.CurrentUrl = html.ToString
                CurrentUrlTextBox.Text = AuctionUtil.CurrentUrl
            End If

            AuctionUtil.IsUpdatingCurrentUrl = False

        Catch ex As Exception
            AuctionUtil.IsUpdatingCurrentUrl = False
        End Try

    End Sub

    'メニュー操作メソッド
    Private Sub OnBackClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton.Click
        MainBrowser.GoBack()
    End Sub
    Private Sub OnForwardClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForwardButton.Click
        MainBrowser.GoForward()
    End Sub

    Private Sub OnBackToolbarClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBackButton.Click
        MainBrowser.GoBack()
    End Sub
    Private Sub OnForwardToolbarClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolForwardButton.Click
        MainBrowser.GoForward()
    End Sub
    Private Sub OnRefreshClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReloadButton.Click
        MainBrowser.Refresh()
    End Sub

    Private Sub OnRefreshToolbarClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolReloadButton.Click
        MainBrowser.Refresh()
    End Sub

    Private Sub OnOpenInBrowserClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenBrowserButton.Click
        Dim target As Uri = Nothing
        ' Only absolute http or https URLs are handed to Process.Start, so other schemes or file
        ' paths typed into the box are never launched.
        If Uri.TryCreate(CurrentUrlTextBox.Text, UriKind.Absolute, target) AndAlso (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
            Process.Start(CurrentUrlTextBox.Text)
        End If
    End Sub

    ''' <summary>
    ''' Only sets the request flag. The next UpdateTimer tick places the bid, and only if a result
    ''' is shown and the auction is not expired.
    ''' </summary>
    Private Sub ArmPendingBid()

        AuctionUtil.IsBidRequested = True

    End Sub

    '手動入札開始
    Private Sub OnBidButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExecuteButton.Click
        ' Both branches arm the same pending bid after a Yes. They differ only in whether the
        ' confirmation text names normal or delayed bidding, following DelayedBidCheckBox.
        Dim result_end As Long = 0

        If DelayedBidCheckBox.Checked = False Then
            '焦らし無し
            result_end = MsgBox("今すぐ自動MAX金額、範囲内で「通常入札」を開始します" & vbCrLf & "宜しいですか？", MsgBoxStyle.YesNo, "確認")
            Select Case result_end
                Case MsgBoxResult.Yes
                    '入札処理
                    ArmPendingBid()
                Case MsgBoxResult.No
                    'なにもしない
                    Exit Sub
            End Select
        Else '焦らしあり
            result_end = MsgBox("今すぐ自動MAX金額、範囲内で「焦らし入札」を開始します" & vbCrLf & "宜しいですか？", MsgBoxStyle.YesNo, "確認")
            Select Case result_end
                Case MsgBoxResult.Yes
                    '入札処理
                    ArmPendingBid()
                Case MsgBoxResult.No
                    'なにもしない
                    Exit Sub
            End Select
        End If

    End Sub


End Class
