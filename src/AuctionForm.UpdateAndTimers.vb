' Drives an auction auto-bid form: it resets and pauses bidding state, scrapes prices from the
' embedded browser's page text, submits a bid through a second browser, stores received mail,
' checks for updates and runs two timers. All state lives in AuctionUtil's shared fields.
' CountdownTimer decrements TimeLeft and re-reads it every 30 ticks, while PollTimer's handler
' reads TimeLeft, IsExpired and IsBidRequested to make a single insurance check. The page readers
' share RetryAttempts as their attempt counter and set it back to zero on success or give-up, so
' they expect it to be zero on entry. Each wait for a navigation pumps DoEvents until ReadyState
' is Complete, so other handlers and timer ticks can run during the wait.
Imports System.Net
Imports System.IO
Imports System.Text
Partial Public Class AuctionForm
    Inherits System.Windows.Forms.Form

    Private Sub OnSendClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendButton.Click
        ' Each selected option needs its own registered value before sending. IsDisarmedMailStopped is
        ' cleared so the notification goes out again.
        If OffRadioButton.Checked Then
            ' When OffRadioButton is checked, nothing is sent and IsDisarmedMailStopped is left
            ' unchanged.
            MsgBox("送信先を選択してください")
        Else
            ' These are two separate Ifs rather than ElseIf, so if both mail options were checked,
            ' SendNotification would run once for each.
            If MailOneRadio.Checked Then
                If AuctionUtil.RecipientAddress1 = "" Then
                    MsgBox("アドレスが未登録です")
                Else
                    AuctionUtil.IsDisarmedMailStopped = False
                    SendNotification()
                End If
            End If
            If MailTwoRadio.Checked Then
                If AuctionUtil.RecipientAddress2 = "" Then
                    MsgBox("アドレスが未登録です")
                Else
                    AuctionUtil.IsDisarmedMailStopped = False
                    SendNotification()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses the next layout from the current collapsed states of the three splitters, and the
    ''' first matching branch wins. RightSplitter is only read here and never changed. Branches that
    ''' find LeftSplitter expanded collapse it and show the compact controls with "◆". Branches that
    ''' find it collapsed expand it and hide those controls with "◇". A combination that matches no
    ''' branch leaves the form unchanged.
    ''' </summary>
    Private Sub TogglePanels(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelToggleButton.Click
        ' All three expanded: collapses only the left panel and keeps the main panel open.
        If MainSplitter.Panel1Collapsed = False And RightSplitter.Panel1Collapsed = False And LeftSplitter.Panel1Collapsed = False Then
            MainSplitter.Panel1Collapsed = False
            LeftSplitter.Panel1Collapsed = True
            PanelToggleButton.Text = "◆"
            LeftButton2.Visible = True
            RightButton2.Visible = True
            RefreshButton2.Visible = True
            RemainingTimeLabel.Visible = True
            ' In the compact layouts, StateLabel shows the waiting text only when IsResultSaved is
            ' set.
            If AuctionUtil.IsResultSaved Then
                StateLabel.Text = "入札待機中"
            Else
                StateLabel.Text = ""
            End If

        ElseIf MainSplitter.Panel1Collapsed = True And RightSplitter.Panel1Collapsed = False And LeftSplitter.Panel1Collapsed = False Then
            MainSplitter.Panel1Collapsed = True
            LeftSplitter.Panel1Collapsed = True
            PanelToggleButton.Text = "◆"
            LeftButton2.Visible = True
            RightButton2.Visible = True
            RefreshButton2.Visible = True
            RemainingTimeLabel.Visible = True
            If AuctionUtil.IsResultSaved Then
                StateLabel.Text = "入札待機中"
            Else
                StateLabel.Text = ""
            End If

        ElseIf MainSplitter.Panel1Collapsed = False And LeftSplitter.Panel1Collapsed = False Then
            MainSplitter.Panel1Collapsed = True
            LeftSplitter.Panel1Collapsed = True
            PanelToggleButton.Text = "◆"
            LeftButton2.Visible = True
            RightButton2.Visible = True
            RefreshButton2.Visible = True
            RemainingTimeLabel.Visible = True
            If AuctionUtil.IsResultSaved Then
                StateLabel.Text = "入札待機中"
            Else
                StateLabel.Text = ""
            End If

        ElseIf MainSplitter.Panel1Collapsed = False And RightSplitter.Panel1Collapsed = False And LeftSplitter.Panel1Collapsed = True Then
            MainSplitter.Panel1Collapsed = False
            LeftSplitter.Panel1Collapsed = False
            PanelToggleButton.Text = "◇"
            LeftButton2.Visible = False
            RightButton2.Visible = False
            RefreshButton2.Visible = False
            RemainingTimeLabel.Visible = False
            StateLabel.Text = ""
        ElseIf MainSplitter.Panel1Collapsed = True And RightSplitter.Panel1Collapsed = False And LeftSplitter.Panel1Collapsed = True Then
            MainSplitter.Panel1Collapsed = True
            LeftSplitter.Panel1Collapsed = False
            PanelToggleButton.Text = "◇"
            LeftButton2.Visible = False
            RightButton2.Visible = False
            RefreshButton2.Visible = False
            RemainingTimeLabel.Visible = False
            StateLabel.Text = ""

            ' Only this branch resets the selection to LayoutThreeRadio.
            LayoutThreeRadio.Checked = True
        ElseIf MainSplitter.Panel1Collapsed = True And RightSplitter.Panel1Collapsed = True And LeftSplitter.Panel1Collapsed = True Then
            MainSplitter.Panel1Collapsed = False
            LeftSplitter.Panel1Collapsed = False
            PanelToggleButton.Text = "◇"
            LeftButton2.Visible = False
            RightButton2.Visible = False
            RefreshButton2.Visible = False
            RemainingTimeLabel.Visible = False
            StateLabel.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Fetches the URL with a WebClient, decodes the response as EUC-JP and returns the whole text.
    ''' There is no Catch, so a network error propagates to the caller after the Finally blocks
    ''' close the stream and dispose the client. The return type is left undeclared, so the String
    ''' comes back as Object.
    ''' </summary>
    Private Function DownloadPage(ByVal ls As String)
        Dim b As Encoding
        Dim strlocal As String
        Dim s As StreamReader
        Dim LString As Stream
        Dim aws As New WebClient
        Try
            LString = aws.OpenRead(ls)
            Try
                b = Encoding.GetEncoding("EUC-JP")
                s = New StreamReader(LString, b)

                strlocal = s.ReadToEnd
                s.Close()
            Finally
                LString.Close()
            End Try
        Finally
            aws.Dispose()
        End Try
        Return strlocal
    End Function

    ''' <summary>
    ''' TimeSpan.ToString gives "hh:mm:ss" followed by fractions, so the first five characters are
    ''' hours and minutes. For example, 14:05:09.12 gives "[14:05]". The value is used as the prefix
    ''' of every log line added to ResultTextBox.
    ''' </summary>
    Public Function GetTimestamp() As Object
        Dim Jo As DateTime
        Jo = DateTime.Now
        Dim TS As TimeSpan = Jo.TimeOfDay
        Return "[" & TS.ToString.Substring(0, 5) & "]"
    End Function

    ''' <summary>
    ''' With i = 1 it also ends the countdown (TimeLeft -1) and sets IsExpired, which makes
    ''' OnInsuranceTick and the remaining-time re-reads stop.
    ''' </summary>
    Private Sub ResetAutoBidState(ByVal i As Integer)
        ' Zeroes the per-round counters and flags and stops PollTimer, so OnInsuranceTick no
        ' longer fires.
        AuctionUtil.IsSilent = False
        AuctionUtil.BidFieldValue = 0
        AuctionUtil.LastBidAmount = 0
        AuctionUtil.RoundBidCount = 0
        AuctionUtil.IsResultShown = False
        AuctionUtil.IsRebidding = False
        PollTimer.Enabled = False
        AuctionUtil.IsBidRequested = False
        AuctionUtil.StatusErrorCount = 0
        AuctionUtil.RetryAttempts = 0
        'ボタンセットアップ
        SaveButton.Text = "自動入札開始"
        SaveButton.ForeColor = Color.Black
        SaveButton.Font = New Font("ＭＳ ゴシック", 9, FontStyle.Bold)
        SubtitleLabel.Visible = False
        ItemLabel.Visible = False

        ' The amount and seconds inputs are re-enabled so the user can edit them before the next
        ' start, while ExecuteButton stays disabled.
        ExecuteButton.Enabled = False
        BidSecondsComboBox.Enabled = True
        AmountTextBox.Enabled = True
        SetControlsEnabled(True)
        If i = 1 Then
            AuctionUtil.IsResultSaved = False
            AuctionUtil.TimeLeft = -1
            AuctionUtil.IsExpired = True

            PollTimer.Enabled = False

            LogComboBox.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' A subset of ResetAutoBidState with no UI or timer changes. IsResultShown and IsBidRequested are
    ''' left as they were.
    ''' </summary>
    Private Sub ClearBidState()
        ' Zeroing RetryAttempts matters because ReadCurrentPrice, ReadMinimumBid and SubmitBid all
        ' use it as their attempt counter. A value left over from an earlier run would shorten
        ' their next retry budget.
        AuctionUtil.IsSilent = False
        AuctionUtil.BidFieldValue = 0
        AuctionUtil.LastBidAmount = 0
        AuctionUtil.RoundBidCount = 0
        AuctionUtil.IsRebidding = False
        AuctionUtil.StatusErrorCount = 0
        AuctionUtil.RetryAttempts = 0
    End Sub

    ''' <summary>
    ''' With PhoneWatchCheckBox checked, auto-bidding is paused and the poll timer keeps running. i =
    ''' -1 cancels without reloading the page. Any other i reloads the page, then cancels. Messages
    ''' quote i as the price to send by mail to resume.
    ''' </summary>
    Private Sub HandleAutoBid(ByVal i As Integer)

        ' Holds the price read after the reload. A value of -1 from ReadCurrentPrice means the
        ' price could not be read, and in that case no leader/loser line is logged.
        Dim SaikouGaku As Integer = 0
        If PhoneWatchCheckBox.Checked Then
            ' The wording depends on HasNoAutoExtension. Without auto-extension, the text reports
            ' that the bid was placed at the set price, not merely that the limit was reached.
            If AuctionUtil.HasNoAutoExtension = False Then
                ResultTextBox.Text = ResultTextBox.Text + ControlChars.CrLf + ControlChars.CrLf & GetTimestamp() & "設定価格 " & AmountTextBox.Text & "円に到達、自動入札を休止しました"
                ResultTextBox.Text = ResultTextBox.Text + ControlChars.CrLf + ControlChars.CrLf & GetTimestamp() & "自動入札を継続する場合、このオークションの更新通知メール(dallanor・フリー版では機能しません)から、【" & i & "円】以上の値段を付けて下さい" & ControlChars.CrLf
            Else
                ResultTextBox.Text = ResultTextBox.Text + ControlChars.CrLf + ControlChars.CrLf & GetTimestamp() & "自動延長が無い商品の為、設定価格 " & AmountTextBox.Text & "で入札しました"
                ResultTextBox.Text = ResultTextBox.Text + ControlChars.CrLf & GetTimestamp() & "これ以降は「自動MAX金額」以上なので、自動入札を一旦休止します。" & ControlChars.CrLf & ControlChars.CrLf & "自動入札を継続する場合、このオークションの更新通知メール(dallanor・フリー版では機能しません)から、【" & i & "円】以上の値段を付けて下さい" & ControlChars.CrLf
            End If
            '入札予定価格
            i = CInt(AmountTextBox.Text)
            AuctionUtil.IsPausedAtLimit = True
            ' The one-second sleep blocks the UI thread before the page is reloaded.
            System.Threading.Thread.Sleep(1000)
            MainBrowser.Navigate(AuctionUtil.BidAuctionUrl)
            ' DoEvents keeps messages flowing while the page loads, so timer ticks and clicks can
            ' run in the middle of this method.
            Do While MainBrowser.ReadyState <> WebBrowserReadyState.Complete
                My.Application.DoEvents()
            Loop
            SaikouGaku = ReadCurrentPrice() '価格を調べる
            If SaikouGaku <> -1 Then
                ' A current price below the user's maximum is reported as leading. For example,
                ' with a maximum of 5000, a price of 4800 logs the leader line, while 5000 or more
                ' logs the losing line.
                If SaikouGaku < Val(AmountTextBox.Text) Then
                    ResultTextBox.Text = ResultTextBox.Text + ControlChars.CrLf & GetTimestamp() & "現在、あなたが最高額入札者です" & ControlChars.CrLf
                Else
                    ResultTextBox.Text = ResultTextBox.Text + ControlChars.CrLf & GetTimestamp() & "現在、価格が他者に負けています" & ControlChars.CrLf
                End If
            End If

            ' In the paused path, only the counters are cleared. Both timers are re-enabled and
            ' IsExpired is set back to False, so insurance checks and remaining-time re-reads keep
            ' going.
            SendNotification()
            Call ClearBidState()
            UpdateTimer.Enabled = True
            PollTimer.Enabled = True
            AuctionUtil.IsExpired = False
        ElseIf i = -1 Then
            ResultTextBox.Text = ResultTextBox.Text + ControlChars.CrLf + ControlChars.CrLf & GetTimestamp() & "設定価格 " & AmountTextBox.Text & "円に到達、自動入札を解除しました" & ControlChars.CrLf
            ' CInt throws on non-numeric text, which would end the method here, before the
            ' notification is sent.
            i = CInt(AmountTextBox.Text)
            SendNotification()
            ' Passing 0 keeps IsResultSaved and TimeLeft. IsExpired is then forced back to
            ' False just below.
            Call ResetAutoBidState(0)
            ' UpdateTimer is left running, but PollTimer is stopped, so OnInsuranceTick no longer
            ' runs after a cancel.
            UpdateTimer.Enabled = True
            PollTimer.Enabled = False
            AuctionUtil.IsExpired = False
        Else
            ResultTextBox.Text = ResultTextBox.Text + ControlChars.CrLf + ControlChars.CrLf & GetTimestamp() & "設定価格 " & AmountTextBox.Text & "円に到達、自動入札を解除しました" & ControlChars.CrLf
            i = CInt(AmountTextBox.Text)
            System.Threading.Thread.Sleep(1000)
            ' Unlike the -1 path, this path reloads the bid page and waits for it before sending
            ' the notification and resetting.
            MainBrowser.Navigate(AuctionUtil.BidAuctionUrl)
            Do While MainBrowser.ReadyState <> WebBrowserReadyState.Complete
                My.Application.DoEvents()
            Loop
            SendNotification()
            ResetAutoBidState(0)
            UpdateTimer.Enabled = True
            PollTimer.Enabled = False
            AuctionUtil.IsExpired = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the whole page text and cuts out the number that follows a price label. It takes 16
    ''' characters starting 8 past the label, trims them, cuts at "円", drops the commas and converts
    ''' the result to Integer. For example, "1,200円" becomes 1200. Any exception counts as a failed
    ''' pass, which sleeps 100 ms and tries again. The result is boxed as Object, and -1 signals
    ''' failure.
    ''' </summary>
    Private Function ReadCurrentPrice() As Object
        Dim O As Object = Nothing
        Dim A As Boolean = False
        Dim AT As String = ""
        Dim AI As Integer = 0
        Dim AK As Integer = 0

        Dim AL As String = ""

        While A = False
            Try
                AuctionUtil.RetryAttempts = AuctionUtil.RetryAttempts + 1
                ' The first element of Document.All is the root, so InnerText covers the whole
                ' page.
                AL = MainBrowser.Document.All.Item(0).InnerText.ToString
                AT = AL
                ' RetryAttempts doubles as the attempt counter. The first attempt reads after
                ' "現在の価格", and every retry falls back to "即決価格".
                If AuctionUtil.RetryAttempts <= 1 Then
                    AT = AT.Substring(AT.IndexOf("現在の価格") + 8, 16).Trim
                Else
                    AT = AT.Substring(AT.IndexOf("即決価格") + 8, 16).Trim
                End If
                AT = AT.Substring(0, AT.IndexOf("円"))
                ' The implicit String-to-Integer conversion throws on text that is not a number or
                ' is too large for Integer. That exception lands in the Catch and causes a retry.
                AK = AT.Replace(",", "")
                A = True
                AuctionUtil.RetryAttempts = 0
            Catch ex As System.Exception

                ' The method gives up on the 16th failed pass, after about 1.5 s of sleeps. It
                ' logs error code 0005 and returns -1, which callers such as HandleAutoBid and
                ' OnInsuranceTick test for.
                If AuctionUtil.RetryAttempts > 15 Then
                    O = -1
                    ResultTextBox.Text = ResultTextBox.Text + ControlChars.CrLf & GetTimestamp() & "エラー情報：0005"
                    AuctionUtil.RetryAttempts = 0
                    Return O
                Else
                    System.Threading.Thread.Sleep(100)
                End If
            End Try
        End While

        O = AK
        Return O
    End Function

    ''' <summary>
    ''' Reads the minimum accepted bid from the seven characters just before the " 円以上の金額で入札できます"
    ''' phrase, with spaces trimmed and commas removed. For example, " 12,500" gives 12500, and only
    ''' amounts of up to seven characters are read whole. As a side effect, the full page text is
    ''' left in AuctionUtil.PageText. It uses the same 16-attempt limit as ReadCurrentPrice and
    ''' returns -1 on failure without logging.
    ''' </summary>
    Private Function ReadMinimumBid() As Object
        Dim O As Object = Nothing
        Dim A As Boolean = False
        Dim AK As Integer = 0

        Dim V As Object = ""
        While A = False
            Try
                AuctionUtil.RetryAttempts = AuctionUtil.RetryAttempts + 1
                AuctionUtil.PageText = ""
                AuctionUtil.PageText = MainBrowser.Document.All.Item(0).InnerText.ToString

                ' If the phrase is missing, IndexOf returns -1, so the start index becomes -8.
                ' Substring then throws, and the pass is retried.
                AK = AuctionUtil.PageText.Substring(AuctionUtil.PageText.IndexOf(" 円以上の金額で入札できます") - 7, 7).Trim.Replace(",", "")

                A = True
                AuctionUtil.RetryAttempts = 0
            Catch ex As System.Exception

                If AuctionUtil.RetryAttempts > 15 Then
                    O = -1
                    AuctionUtil.RetryAttempts = 0
                    Return O
                Else
                    System.Threading.Thread.Sleep(100)
                End If
            End Try
        End While

        O = AK
        Return O
    End Function


    ''' <summary>
    ''' Loads the URL in CurrentUrlTextBox into the second Browser control, fills the field named
    ''' "Bid" and submits a form, then polls for a confirmation phrase. It returns True when the
    ''' phrase appears and False after more than 40 failed polls, about four seconds of sleeps.
    ''' Unlike the price readers, this loop pumps DoEvents between polls, so the page can keep
    ''' loading.
    ''' </summary>
    Private Function SubmitBid() As Object
        Dim O As Object = Nothing
        Dim A As Boolean = False
        Dim AL As String
        Dim AK As Integer = 1
        '入札モーション
        Browser.Navigate(CurrentUrlTextBox.Text)
        '最下部に入札ボタンが貼ってあると、読み込み完了しても入札ボタンが入力されていない時があるため
        Do While Browser.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
        Loop
        Dim BidInputs As HtmlElementCollection = Browser.Document.All.GetElementsByName("Bid")
        ' AK is fixed at 1, so the field receives 1. If no element named "Bid" exists, indexing
        ' the collection throws outside any Try, and the exception reaches the caller.
        BidInputs(0).SetAttribute("Value", AK)
        ' Which form is submitted depends on IsStoreAuction: the second form when False, the third
        ' when True.
        If AuctionUtil.IsStoreAuction = False Then
            Browser.Document.Forms(1).InvokeMember("submit")
        Else
            Browser.Document.Forms(2).InvokeMember("submit")
        End If

        Do While Browser.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
        Loop
        '完了

        AL = ""
        A = False
        Do While A = False
            Try
                AuctionUtil.RetryAttempts = AuctionUtil.RetryAttempts + 1
                '状況チェック
                AL = Browser.Document.All.Item(1).InnerHtml.ToString
                ' Success is judged only on the InnerHtml of the second element in Document.All.
                ' When the phrase is absent, an exception is thrown on purpose so the Catch path
                ' handles the retry.
                If AL.IndexOf("ガイドラインに同意して、入札する") <> -1 Then
                    O = True
                    A = True
                    AuctionUtil.RetryAttempts = 0
                Else
                    Throw New Exception

                End If

            Catch ex As System.Exception
                If AuctionUtil.RetryAttempts > 40 Then
                    A = True
                    AuctionUtil.RetryAttempts = 0
                    O = False
                End If
                System.Threading.Thread.Sleep(100)
                Application.DoEvents()
            End Try
        Loop
        Return O
    End Function

    Private Sub ComputeRemainingTime(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemainingTimeButton.Click

        ' Val returns 0 for non-numeric text, so TimeLeft becomes 305 in that case. For example,
        ' "30" gives 335, which OnCountdownTick then counts down by one each tick.
        AuctionUtil.TimeLeft = Val(BidSecondsComboBox.Text) + 305
    End Sub

    Private Sub CopyDummyIdText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DummyIdTextBox.TextChanged
        LoginIdTextBox.Text = DummyIdTextBox.Text
    End Sub

    ''' <summary>
    ''' This handler is also wired to DummyIdTextBox.TextChanged, so editing the ID copies the
    ''' password again as well.
    ''' </summary>
    Private Sub CopyDummyPassText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DummyPassTextBox.TextChanged, DummyIdTextBox.TextChanged
        PasswordTextBox.Text = DummyPassTextBox.Text
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both checking and unchecking, including when DisablePhoneWatchOption
    ''' clears the box in code, so the warning can appear in each of those cases.
    ''' </summary>
    Private Sub WarnNoExtension(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PhoneWatchCheckBox.CheckedChanged
        If AuctionUtil.HasNoAutoExtension Then
            MsgBox("自動延長なしの商品です。" + ControlChars.CrLf + "他者の入札が終了寸前にあると「価格更新通知」や" + ControlChars.CrLf + "「遠隔価格更新」が間に合いません。" + ControlChars.CrLf + "ご注意ください。")

        End If
    End Sub

    Private Sub OnPlaceholderClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub EnablePhoneWatchForMailOne(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MailOneRadio.CheckedChanged
        PhoneWatchCheckBox.Enabled = True
    End Sub

    Private Sub EnablePhoneWatchForMailTwo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MailTwoRadio.CheckedChanged
        PhoneWatchCheckBox.Enabled = True
    End Sub

    ''' <summary>
    ''' This runs both when OffRadioButton becomes checked and when it becomes unchecked, so leaving
    ''' Off also clears the box. The mail radio handlers then re-enable it.
    ''' </summary>
    Private Sub DisablePhoneWatchOption(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OffRadioButton.CheckedChanged
        PhoneWatchCheckBox.Checked = False
        PhoneWatchCheckBox.Enabled = False
    End Sub


    '■■■■■■■■■■　メール受　信　時　需　要　な　部　分　設　定　■■■■■■■■■■

    Private _ignoredUrlPart As String = "http://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&logout=1&.src=auc&.done=http:"

    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub


    Private Sub StoreMailRecord(ByVal Main_MailData As TKMP.Net.MailData)
        ' If the header cannot be read, nothing is stored and MailHeaderRow stays put.
        If Not Main_MailData.ReadHeader() Then
            Return
        End If

        ' Only the header stream is parsed here, and the body is read separately below.
        Dim MR As New TKMP.Reader.MailReader(Main_MailData.HeaderStream, False)
        ' One row per mail: date, From, Subject, then body. MailHeaderRow advances only after all four
        ' columns are written.
        AuctionUtil.MailHeaderTable(AuctionUtil.MailHeaderRow, 0) = New TKMP.Reader.Header.DateTime(MR).Value.ToString("yyyy/MM/dd HH:mm")
        AuctionUtil.MailHeaderTable(AuctionUtil.MailHeaderRow, 1) = MR.HeaderCollection("From")
        AuctionUtil.MailHeaderTable(AuctionUtil.MailHeaderRow, 2) = MR.HeaderCollection("Subject")
        ' ReadBody must run before DataStream is used for the body text.
        Main_MailData.ReadBody()
        Dim MR2 As New TKMP.Reader.MailReader(Main_MailData.DataStream, False)
        AuctionUtil.MailHeaderTable(AuctionUtil.MailHeaderRow, 3) = MR2.MainText
        AuctionUtil.MailHeaderRow = AuctionUtil.MailHeaderRow + 1
    End Sub

    ''' <summary>
    ''' The field is set to Nothing after closing, so a second call returns early instead of closing
    ''' twice.
    ''' </summary>
    Private Sub ClosePopClient()
        If _popClient Is Nothing Then
            Return
        End If

        _popClient.Close()
        _popClient = Nothing
    End Sub


    Private Sub OnPlaceholderLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    '計算機を立ち上げる
    Private Sub OpenCalculator(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculatorButton.Click

        ' "calc" is passed to Process.Start without a path and is resolved by the system.
        Process.Start("calc")
    End Sub

    ''' <summary>
    ''' Scans the anchors of MainBrowser's page and returns the HREF of the first one whose text,
    ''' with CRLFs removed, equals the label chosen by the key. An unknown key, no match, or any
    ''' exception such as a missing document returns "".
    ''' </summary>
    Private Function FindLinkByKind(ByVal s As String) As String
        Dim elem As HtmlElement
        Dim url As String
        Dim str As String
        Dim O As String = Nothing
        Try
            For Each elem In MainBrowser.Document.GetElementsByTagName("A")
                url = elem.GetAttribute("HREF")
                str = elem.InnerText
                ' The CRLF stripping and console output happen only when both HREF and text are
                ' non-empty. The comparison below runs for every anchor.
                If Not String.IsNullOrEmpty(url) And Not String.IsNullOrEmpty(str) Then
                    str = str.Replace(ControlChars.CrLf, "")
                    Console.WriteLine(url)
                    Console.WriteLine(str)
                End If

                Select Case s
                    Case "HYOUKA"
                        If str = "評価の詳細" Then
                            O = url
                            Return url
                        End If
                    Case "SONOTA_AUC"
                        If str = "出品者のその他のオークションを見る" Then
                            O = url
                            Return url
                        End If
                    Case "SHITUMON"
                        If str = "出品者への質問" Then
                            O = url
                            Return url
                        End If
                End Select
            Next
            O = ""
        Catch ex As Exception
            O = ""
        End Try

        Return O

    End Function

    Private Sub ShortenTitle(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrayIcon.MouseMove
        Dim Form_Text As String = ""
        Form_Text = Me.Text.Replace("dallanor  /  ", "")
        ' NotifyIcon.Text accepts at most 63 characters, so longer titles are cut. For example, a
        ' 70-character title keeps its first 63 characters.
        If Form_Text.Length < 64 Then
            TrayIcon.Text = Form_Text
        Else
            TrayIcon.Text = Form_Text.Substring(0, 63)
        End If
    End Sub


    Private Sub CheckForUpdate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateCheckMenuItem.Click
        ' When IsDefaultEnabled is set, the startup form is shown and PcOffCheckBox is cleared,
        ' and no network request is made.
        If AuctionUtil.IsDefaultEnabled Then
            AuctionUtil.ShowStartupForm()
            PcOffCheckBox.Checked = False
            Exit Sub
        End If

        Dim zZ As String
        zZ = System.IO.Directory.GetCurrentDirectory()

        Dim Web_Update As New System.Net.WebClient()
        Try
            Dim Update_Window_Settings As String
            '注意－次の一行はひとつづきの文です。改行を入れないで下さい DL用
            Dim Update_URL_HTML As String = "http://downloads.example/gekisatu.html"
            Dim Zip_File_Address As String = "http://downloads.example/gekisatu_auction.zip"
            ' Code page 932 is Shift_JIS, and the page text is decoded with it before the markers
            ' are searched.
            Web_Update.Encoding = System.Text.Encoding.GetEncoding(932)
            Update_Window_Settings = Web_Update.DownloadString(Update_URL_HTML)
            Web_Update.Dispose()

            ' Reads 4 characters after "Ver_Idx:" and compares them with VersionIndex. Any
            ' network or parse failure is reported with a message.
            If CInt(Update_Window_Settings.Substring(Update_Window_Settings.IndexOf("Ver_Idx:") + 8, 4).Trim()) > AuctionUtil.VersionIndex Then
                ' IsCompleted is cleared before the dialog step. ShowUpdateDialog downloads the
                ' page again and checks the version once more.
                AuctionUtil.IsCompleted = False
                ShowUpdateDialog()
            Else
                MsgBox("dallanorは最新版です")
            End If


        Catch ex As Exception
            Web_Update.Dispose()
            MsgBox("更新情報を取得できませんでした。インターネットへ接続してください")
        End Try
    End Sub

    Private Sub ShowUpdateDialog()
        Dim Application_Directory As String

        Application_Directory = System.IO.Directory.GetCurrentDirectory()
        Try
            Dim Update_Window_Settings As String
            '注意－次の一行はひとつづきの文です。改行を入れないで下さい DL用
            Dim Update_URL_HTML As String = "http://downloads.example/gekisatu.html"
            Dim Zip_File_Address As String = "http://downloads.example/gekisatu_auction.zip"
            Dim Web_Update As New System.Net.WebClient()
            Web_Update.Encoding = System.Text.Encoding.GetEncoding(932)
            Update_Window_Settings = Web_Update.DownloadString(Update_URL_HTML)
            Web_Update.Dispose()

            ' Same comparison, additionally requiring SoftwareUpdateEnabled. Both operands are always evaluated.
            If CInt(Update_Window_Settings.Substring(Update_Window_Settings.IndexOf("Ver_Idx:") + 8, 4).Trim()) > AuctionUtil.VersionIndex And AuctionUtil.SoftwareUpdateEnabled Then
                Dim Update_Uri_Check As Object
                Try
                    Dim Msg_Start As Integer = 0
                    ' The note is the text between "UpdateMsg:" and "U_Msg_end". For example,
                    ' "UpdateMsg:abc U_Msg_end" gives "abc ". If the first marker is missing,
                    ' IndexOf is called with start -1 and throws, and the empty Catch leaves
                    ' DefaultNote unchanged.
                    Msg_Start = Update_Window_Settings.IndexOf("UpdateMsg:")
                    If Msg_Start <> -1 Then Msg_Start = Msg_Start + 10

                    Dim Msg_End As Integer = 0
                    Msg_End = Update_Window_Settings.IndexOf("U_Msg_end", Msg_Start)
                    If Msg_Start <> -1 And Msg_End <> -1 Then
                        AuctionUtil.DefaultNote = Update_Window_Settings.Substring(Msg_Start, Msg_End - Msg_Start)
                    End If
                Catch ex As Exception
                End Try
                ' The dialog is shown modally and disposed once it closes.
                Update_Uri_Check = New ShareUpgradeForm()

                Update_Uri_Check.ShowDialog()
                Update_Uri_Check.Dispose()
            End If

        Catch ex As Exception
        End Try
    End Sub



    ''' <summary>
    ''' Makes at most one insurance check per armed round. The guards return unless the countdown is
    ''' live (not expired, UpdateTimer running, TimeLeft neither 0 nor -1) and no bid is already
    ''' requested. Every exception is swallowed.
    ''' </summary>
    Private Sub OnInsuranceTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PollTimer.Tick
        Try

            If AuctionUtil.IsExpired Then Exit Sub
            If UpdateTimer.Enabled = False Then Exit Sub
            If AuctionUtil.TimeLeft = 0 Or AuctionUtil.TimeLeft = -1 Then Exit Sub
            If AuctionUtil.IsBidRequested Then Exit Sub
            ' The check waits until TimeLeft drops below the selected seconds minus 2, and the
            ' next test also requires fewer than 60 seconds. For example, with 30 selected it
            ' first passes at 27, and with 120 selected it waits until 59.
            If Val(BidSecondsComboBox.Text) - 2 > AuctionUtil.TimeLeft And AuctionUtil.IsInsuranceBidEnabled Then
                If AuctionUtil.TimeLeft < 60 And Not AuctionUtil.IsSilent Then
                    ' While this method waits for the refresh, DoEvents lets CountdownTimer ticks
                    ' run and keep changing TimeLeft.
                    MainBrowser.Refresh()
                    Do While MainBrowser.ReadyState <> WebBrowserReadyState.Complete
                        My.Application.DoEvents()
                    Loop
                    AuctionUtil.InsuranceCheckPrice = ReadCurrentPrice()
                    ' If the price is still below the maximum, IsBidRequested is set so this fires
                    ' only once. An unreadable price (-1) also passes this test and additionally
                    ' turns auto refresh off.
                    If AuctionUtil.InsuranceCheckPrice < Val(AmountTextBox.Text) Then
                        ResultTextBox.Text = ResultTextBox.Text + ControlChars.CrLf & GetTimestamp() & "保険入札機能ＯＮ" & "[" & AuctionUtil.TimeLeft & "]"
                        If AuctionUtil.InsuranceCheckPrice = -1 Then
                            AuctionUtil.IsBidRequested = True
                            AuctionUtil.IsInsuranceBidEnabled = False
                        Else
                            AuctionUtil.IsBidRequested = True
                        End If
                    Else
                        ' When the price has already reached the maximum, insurance is switched
                        ' off for the rest of the round.
                        AuctionUtil.IsInsuranceBidEnabled = False
                    End If
                End If
            End If
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Runs the local countdown, blinks the waiting indicators and re-syncs TimeLeft from the page
    ''' every 30 ticks. LeftOffset rises on every tick regardless of state. All exceptions are
    ''' swallowed, so a failed re-read does not stop the timer.
    ''' </summary>
    Private Sub OnCountdownTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountdownTimer.Tick
        AuctionUtil.CountdownTicks = AuctionUtil.CountdownTicks + 1
        AuctionUtil.LeftOffset = AuctionUtil.LeftOffset + 1

        Try
            ' The countdown only decrements while above zero, so 0 and -1 both stop it and clear
            ' IsCountingDown instead.
            If AuctionUtil.TimeLeft > 0 Then
                AuctionUtil.TimeLeft = AuctionUtil.TimeLeft - 1

                ' Splits the countdown into DaysLeft (whole 86400 blocks), HoursLeft (3600
                ' blocks), MinutesLeft (60 blocks) and SecondsLeft (remainder). For example,
                ' 90061 gives 1, 1, 1, 1.
                AuctionUtil.DaysLeft = Math.Floor(AuctionUtil.TimeLeft / 86400)
                AuctionUtil.HoursLeft = Math.Floor((AuctionUtil.TimeLeft - (AuctionUtil.DaysLeft * 86400)) / (60 * 60))
                AuctionUtil.MinutesLeft = Math.Floor((AuctionUtil.TimeLeft - (AuctionUtil.DaysLeft * 86400) - (AuctionUtil.HoursLeft * 3600)) / 60)
                AuctionUtil.SecondsLeft = AuctionUtil.TimeLeft - (AuctionUtil.DaysLeft * 86400) - (AuctionUtil.HoursLeft * 3600) - (AuctionUtil.MinutesLeft * 60)
                ' IsBlinkOn flips on every counting tick, giving a two-phase signal that
                ' alternates each tick.
                If AuctionUtil.IsBlinkOn Then
                    AuctionUtil.IsBlinkOn = False
                Else
                    AuctionUtil.IsBlinkOn = True
                End If
                AuctionUtil.IsCountingDown = True

                ' The button text and the two labels alternate only while the countdown is running
                ' and the text is one of these two values. Any other text, such as the start
                ' label, stays as it is.
                If SaveButton.Text = "待機中..." Then
                    SaveButton.Text = ""
                    SubtitleLabel.Visible = False
                    ItemLabel.Visible = False
                ElseIf SaveButton.Text = "" Then
                    SaveButton.Text = "待機中..."
                    SubtitleLabel.Visible = True
                    ItemLabel.Visible = True
                End If

            Else
                AuctionUtil.IsCountingDown = False
            End If

            If SaveButton.Text = "自動入札開始" Then
                ' ThirdButton alternates only between these two colours. Any other colour is left
                ' as it is, and this part runs whether or not the countdown is active.
                If ThirdButton.BackColor = Color.MediumAquamarine Then
                    ThirdButton.BackColor = Color.LightSeaGreen
                ElseIf ThirdButton.BackColor = Color.LightSeaGreen Then
                    ThirdButton.BackColor = Color.MediumAquamarine
                End If
            End If

            ' CountdownTicks counts ticks. Every 30 ticks the remaining time is re-read, and then the
            ' counter restarts at zero.
            If AuctionUtil.CountdownTicks >= 30 Then
                ' With 30 or fewer seconds left, the page is no longer re-read, and the local
                ' countdown alone carries TimeLeft down to 0.
                If AuctionUtil.TimeLeft > 30 And Not AuctionUtil.IsExpired Then
                    ReadRemainingTime()
                End If
                ' An ended countdown (-1) is re-read only while results are shown.
                ' ResetAutoBidState(1) sets IsExpired, which stops both re-read paths.
                If AuctionUtil.TimeLeft = -1 And Not AuctionUtil.IsExpired And AuctionUtil.IsResultShown Then
                    ReadRemainingTime()
                End If
                AuctionUtil.CountdownTicks = 0
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub OpenHelp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpPageMenuItem.Click
        Try
            ' Passing a URL to Process.Start opens it in the default browser. Any failure is
            ' reported as needing an internet connection.
            Process.Start("http://downloads.example/Gekisatu_help.html")
        Catch ex As Exception
            MsgBox("インターネットへ接続してください")
        End Try
    End Sub

End Class
