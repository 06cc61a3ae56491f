' Arms and disarms an automatic bid for an auction item page shown in MainBrowser, places the bid,
' rebids when outbid, and mails the result log. OnAutoBidClick branches on
' AuctionUtil.IsResultShown. To arm, it reads the minimum bid and current price from the page
' text, checks the inputs and starts UpdateTimer and PollTimer. To disarm, it asks for
' confirmation and saves the log. PlaceBid stops both timers, checks a fresh copy of the saved
' page for the user's login marker, fills and submits the Bid field, and hands over to
' CheckBidResult. CheckBidResult either reports the user as top bidder or calls WaitForBidChange,
' which waits for a new amount and resubmits. All of these share state on AuctionUtil, mainly the
' RetryAttempts counter behind the retry loops (each gives up after more than 40 failures of 100
' ms) and flags such as IsExpired, IsSilent, RoundBidCount and IsRebidding.
Imports System.Web
Imports System.Runtime.InteropServices
Imports mshtml
Imports System.Threading
Partial Public Class AuctionForm
    Inherits System.Windows.Forms.Form


#Region " 入札処理の前段階 "


    ''' <summary>
    ''' Toggles the automatic bid, choosing arm or disarm from IsResultShown further down. Before
    ''' either, it refuses to run when the URL box is not an auction item page, which disables
    ''' ExecuteButton, or when any of the login ID, password or maximum amount box is empty.
    ''' </summary>
    Private Sub OnAutoBidClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click


        ''ダイアログボックス
        Dim dlgRet As Long
        Dim Dl As Object
        ' The dialog is created before any check but is shown only in the confirmation step of the
        ' arm path.
        Dl = New BidDialog
        ' IndexOf returns -1 when the current URL lacks the item-page path; the refusal message is
        ' appended with no leading line break.
        If CurrentUrlTextBox.Text.IndexOf("yahoo.co.jp/jp/auction/") = -1 Then
            Me.ExecuteButton.Enabled = False
            Me.ResultTextBox.Text = Me.ResultTextBox.Text & "ここでは操作できません"
            Exit Sub
        End If
        ''テキストボックス未入力チェック
        If LoginIdTextBox.Text = "" Or PasswordTextBox.Text = "" Or AmountTextBox.Text = "" Then
            ' The condition uses Or rather than OrElse, so all three boxes are tested, and any
            ' single empty one blocks arming and lists all three required fields.
            Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & "【セット出来ません必須項目】"
            Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & "・ログインＩＤ"
            Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & "・パスワード"
            Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & "・自動ＭＡＸ金額"
            Exit Sub
        End If
        '現在金額の取得対象チェック
        Dim false_Start_Auction As Boolean
        Dim Price As Integer = 0
        false_Start_Auction = False
        Dim Price_four As Object = ""
        ' IsResultShown False means nothing is armed, so this branch arms; when it is True the
        ' Else branch offers to disarm.
        If Not AuctionUtil.IsResultShown Then
            Do Until false_Start_Auction
                Try
                    ' RetryAttempts is one attempt counter shared by every retry loop in this file,
                    ' so each loop resets it to 0 when it ends or the next loop would start
                    ' part-used.
                    AuctionUtil.RetryAttempts += 1
                    ''現在の金額を変数化する
                    AuctionUtil.PageText = ""
                    ' Document.All(0) is the root element, so its InnerText is the whole page
                    ' text, and it throws while the page is still loading. The minimum bid is then
                    ' the 7 characters before the minimum-bid phrase, trimmed and stripped of
                    ' commas, so "  1,300" becomes 1300. If the phrase is missing, IndexOf gives
                    ' -1, the Substring start goes negative and throws, and the Catch retries.
                    AuctionUtil.PageText = MainBrowser.Document.All(0).InnerText.ToString
                    If AuctionUtil.PageText.IndexOf("残り時間： 終了") <> -1 Then
                        ResultTextBox.Text = ResultTextBox.Text & vbCrLf & vbCrLf & "このオークションは終了しています"
                        Exit Sub
                    End If
                    ''入札可能額の文字列より前の数値を取得
                    Price = AuctionUtil.PageText.Substring(AuctionUtil.PageText.IndexOf(" 円以上の金額で入札できます") - 7, 7).Trim.Replace(",", "")
                    ''現在の金額を変数化
                    Price_four = AuctionUtil.PageText.Substring((AuctionUtil.PageText.IndexOf("現在の価格") + 8), 16).Trim
                    ' The 16 characters taken from 8 past the current-price label are cut at the
                    ' first 円, so text like "1,200円（税込）" gives "1,200", and the next line stores
                    ' "1200" as CurrentPrice.
                    Price_four = Price_four.Substring(0, Price_four.IndexOf("円"))

                    AuctionUtil.CurrentPrice = Price_four.Replace(",", "")


                    false_Start_Auction = True
                    AuctionUtil.RetryAttempts = 0
                Catch ex As Exception
                    ' After more than 40 failures, about four seconds, the loop ends with whatever
                    ' was read; Price stays 0 if nothing parsed, so the minimum check below lets
                    ' arming go on.
                    If AuctionUtil.RetryAttempts > 40 Then
                        false_Start_Auction = True
                        AuctionUtil.RetryAttempts = 0
                    End If
                    Thread.Sleep(100)
                    Application.DoEvents()
                End Try
            Loop
            ''初回入札額チェック
            If Price > Val(AmountTextBox.Text) Then
                ' Reached when the minimum bid exceeds the maximum. For example, Price 1300
                ' against a box holding "1000" gives Val 1000, and arming stops here.
                Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & "初回入札金額 " & Price & " 円を下回っています！"
                Exit Sub
            End If
            ''確認ダイアログボックス表示
            If AuctionUtil.ItemTag <> "" And AuctionUtil.IsAutoLogin = False And AuctionUtil.SkipStartupPassword = False Then
                ' Arming continues past the dialog only if IsAutoLogin is True once the dialog has
                ' closed; otherwise the method exits without arming.
                Dl.ShowDialog()
                Dl.Dispose()
                If AuctionUtil.IsAutoLogin = False Then
                    Exit Sub
                End If
            End If
            ''オークション終了チェック
            If CountDownTextBox.Text = "終了" Then
                ' A countdown box already showing the ended text also blocks arming, separately
                ' from the page-text check above.
                ResultTextBox.Text = ResultTextBox.Text & vbCrLf & "オークションは終了しています"
                Exit Sub
            End If
            ''個数が複数なら１個で止めさせる
            If AuctionUtil.ItemQuantity <> -1 And AuctionUtil.ItemQuantity > 1 Then
                ' Only quantities above 1 reach this notice, since -1 also fails the second test;
                ' the notice does not stop arming.
                MsgBox("自動入札は個数１個で固定の入札となります")
            End If
            ''高額入札チェック
            If Val(AmountTextBox.Text) >= 10000 Then
                ' The 10000 threshold is compared through Val, so "10000" and above asks first.
                ' Yes falls through the empty Case and arming continues, while No leaves without
                ' changing any state.
                dlgRet = 0

                dlgRet = MsgBox("1万円以上の高額入札を開始します" & vbCrLf _
                                       & "セットして宜しいですか？", MsgBoxStyle.YesNo, "確認")

                Select Case dlgRet
                    Case MsgBoxResult.Yes
                    Case MsgBoxResult.No
                        '何もしない
                        Exit Sub
                End Select
            End If
            '取得OK
            AuctionUtil.IsResultShown = True
            ' IsResultShown True makes the next click take the disarm branch. PlaceBid sets
            ' IsExpired True while it works and back to False when it hands back, so False here
            ' starts in the idle state.
            AuctionUtil.IsExpired = False
            Me.SaveButton.ForeColor = Color.Red
            Me.SaveButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 13, FontStyle.Bold)
            Me.SaveButton.Text = "待機中..."
            ' BidAuctionUrl is the page that PlaceBid, CheckBidResult and WaitForBidChange reload;
            ' it is fixed here at arming time.
            AuctionUtil.BidAuctionUrl = CurrentUrlTextBox.Text
            ResultTextBox.Text = ""
            SetControlsEnabled(False)

            Dim FaStart_Auction As Boolean
            FaStart_Auction = False
            ' Like the price loop, this loop gives up after more than 40 failed reads; it repeats
            ' until the item title element can be read.
            Do Until FaStart_Auction
                Try
                    AuctionUtil.RetryAttempts += 1
                    ' The summary is built in one expression, so if reading element 1 throws,
                    ' nothing is appended and the retry does not duplicate lines. The item title
                    ' is taken from that element's OuterText with the site suffix removed.
                    Me.ResultTextBox.Text = Me.ResultTextBox.Text & _
                    "開始日時： " & Format(Date.Now, "MM/dd") & vbCrLf & _
                    "予約価格： " & AmountTextBox.Text & "円" & vbCrLf & _
                    "予約秒数： " & BidSecondsComboBox.Text & "秒前" & vbCrLf & vbCrLf & _
                    "商品 : " & MainBrowser.Document.All(1).OuterText.ToString.Replace("- Yahoo!オークション", "") & vbCrLf
                    FaStart_Auction = True
                    AuctionUtil.RetryAttempts = 0
                Catch ex As Exception
                    If AuctionUtil.RetryAttempts > 40 Then
                        FaStart_Auction = True
                        AuctionUtil.RetryAttempts = 0
                    End If
                    Thread.Sleep(100)
                    Application.DoEvents()
                End Try
            Loop
            ' The buy-now warning is only informational and comes after the bid is already set up.
            If AuctionUtil.HasBuyNowPrice = True Then
                MsgBox("即決価格が設定されています" & vbCrLf & "ご注意下さい")
            End If


            Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & GetTimestamp() & "【入札_セット完了！】" & vbCrLf


            AuctionUtil.IsGuestLoginChecked = False
            ' UpdateTimer and PollTimer drive the armed state. PlaceBid, CheckBidResult and
            ' WaitForBidChange disable and re-enable this same pair around their work.
            Me.UpdateTimer.Enabled = True
            Me.ExecuteButton.Enabled = True

            ' The amount and seconds boxes stay locked while armed, so the maximum used by
            ' PlaceBid cannot change underneath it; the disarm branch unlocks them.
            Me.BidSecondsComboBox.Enabled = False
            Me.AmountTextBox.Enabled = False
            AuctionUtil.IsResultSaved = True

            ' Arming clears IsDisarmedMailStopped, so SendNotification can mail again after it stopped
            ' while disarmed.
            AuctionUtil.IsDisarmedMailStopped = False
            ' CountdownTicks and StatusTicks are zeroed so that counting starts fresh with this
            ' arming.
            AuctionUtil.CountdownTicks = 0

            Me.PollTimer.Enabled = True

            AuctionUtil.IsBidRequested = False
            ' IsBidRequested is cleared and IsInsuranceBidEnabled set on every arming, whatever
            ' they held from an earlier round.
            AuctionUtil.IsInsuranceBidEnabled = True
            AuctionUtil.StatusTicks = 0

            ' SavedLayoutIndex is saved and restored around checking LayoutOneRadio so that whatever
            ' runs when that radio changes cannot leave it altered.
            Dim stk As Integer = AuctionUtil.SavedLayoutIndex
            Me.LayoutOneRadio.Checked = True
            AuctionUtil.SavedLayoutIndex = stk
            ' CheckStartingBid runs only when PhoneWatchCheckBox is checked at arming time.
            If Me.PhoneWatchCheckBox.Checked = True Then
                CheckStartingBid()
            End If
            ' With SellerPanesEnabled False, the rating, seller-auctions and question browsers are
            ' disposed when arming.
            If AuctionUtil.SellerPanesEnabled = False Then
                RatingBrowser.Dispose()
                SellerAuctionsBrowser.Dispose()
                QuestionBrowser.Dispose()
            End If
            SubtitleLabel.Visible = True
            ItemLabel.Visible = True
            LogComboBox.Enabled = False


            ' After all the state changes, the main page is scrolled back to its top-left corner.
            Me.MainBrowser.Document.Window.ScrollTo(0, 0)
        Else

            dlgRet = 0

            ' Disarm branch: Yes reverses the arming state set above, and No returns with the bid
            ' still armed and the timers running.
            dlgRet = MsgBox("自動入札を解除します" & vbCrLf _
                                   & "宜しいですか？", MsgBoxStyle.YesNo, "確認")

            Select Case dlgRet
                Case MsgBoxResult.Yes
                    ' IsResultShown False makes the next click arm again, and IsResultSaved is
                    ' cleared below to match.
                    AuctionUtil.IsResultShown = False
                    AuctionUtil.IsExpired = False
                    Me.SaveButton.ForeColor = Color.Black
                    Me.SaveButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 9, FontStyle.Bold)
                    Me.SaveButton.Text = "自動入札開始"
                    ResultTextBox.Text = ResultTextBox.Text & vbCrLf & GetTimestamp() & "【入札_解除 完了！】"

                    Me.ExecuteButton.Enabled = False
                    Me.BidSecondsComboBox.Enabled = True
                    Me.AmountTextBox.Enabled = True

                    AuctionUtil.IsBidRequested = False
                    ' Only PollTimer is stopped here; UpdateTimer is left as it was.
                    Me.PollTimer.Enabled = False
                    AuctionUtil.HasSavedLogin = False
                    AuctionUtil.IsResultSaved = False

                    ' All three layout radios are re-enabled, undoing the arm path's forced choice
                    ' of LayoutOneRadio.
                    Me.LayoutOneRadio.Enabled = True
                    Me.LayoutTwoRadio.Enabled = True
                    Me.LayoutThreeRadio.Enabled = True
                    SubtitleLabel.Visible = False
                    ItemLabel.Visible = False
                    LogComboBox.Enabled = True
                    SetControlsEnabled(True)

                    ' The log is saved unless NoAuctionLog is set, and the log file list is
                    ' reloaded in either case so LogComboBox, enabled again above, shows current
                    ' files.
                    If AuctionUtil.NoAuctionLog = False Then
                        SaveAuctionLog()
                    End If

                    LoadLogFileList()

                Case MsgBoxResult.No
                    '何もしない
                    Exit Sub
            End Select
        End If


    End Sub


#End Region


#Region " 商品ページに移動し入札処理 "


    ''' <summary>
    ''' Performs one bid pass. It stops both timers so they cannot re-enter while it runs, then
    ''' loads the saved URL in Browser and looks for the user's login marker. Without the marker it
    ''' bids or rebids; with it, it treats the user as top bidder. It re-enables the timers at its
    ''' end.
    ''' </summary>
    Private Sub PlaceBid()

        Me.UpdateTimer.Enabled = False
        Me.PollTimer.Enabled = False


        Dim false_Start_Auction As Boolean
        Dim targetPage As String = ""


        ' IsExpired stays True while bidding. The end of this method and the reload path below set
        ' it back to False.
        AuctionUtil.IsExpired = True
        Browser.Navigate(AuctionUtil.BidAuctionUrl)

        ' Navigate returns before loading finishes, so this loop pumps messages until the document
        ' reports Complete.
        While Browser.ReadyState <> WebBrowserReadyState.Complete


            Application.DoEvents()
        End While


        false_Start_Auction = False
        ' This read loop does not touch RetryAttempts and has no attempt limit; it retries every
        ' 100 ms until the HTML can be read.
        Do Until false_Start_Auction
            Try
                targetPage = ""

                targetPage = Browser.Document.All(0).InnerHtml.ToString
                false_Start_Auction = True
            Catch ex As Exception
                Thread.Sleep(100)
                Application.DoEvents()
            End Try
        Loop
        ' IndexOf returns -1 when the login ID followed by the rating label is absent from the
        ' page HTML; that case runs a bid round, and the Else branch handles the page that shows
        ' it.
        If targetPage.IndexOf(LoginIdTextBox.Text & " / 評価：") = -1 Then
            ' IsBidRoundStarted records that a bid round has started; the top-bidder message below is
            ' shown only when it is set, and is cleared there.
            AuctionUtil.IsBidRoundStarted = True

            '自動入札の場合、入札価格に達したかどうか確認する
            If AuctionUtil.RoundBidCount = 0 Then

                ' RoundBidCount is 0 for the first bid of a round; after a rebid it is above 0 and
                ' the Else branch only keeps checking the result.
                Dim False_Auc_Start As Boolean

                Dim Price As Integer = 0
                False_Auc_Start = False
                Do Until False_Auc_Start
                    Try
                        AuctionUtil.RetryAttempts += 1
                        AuctionUtil.PageText = ""
                        AuctionUtil.PageText = Browser.Document.All(0).InnerText.ToString

                        ''入札可能額の文字列より前の数値を取得
                        Price = AuctionUtil.PageText.Substring(AuctionUtil.PageText.IndexOf(" 円以上の金額で入札できます") - 10, 10).Trim.Replace(",", "")

                        ' Reached only once the parse above succeeds. Here the 10 characters
                        ' before the minimum-bid phrase are taken, trimmed and stripped of commas,
                        ' so " 12,500" gives 12500.
                        False_Auc_Start = True
                        AuctionUtil.RetryAttempts = 0
                    Catch ex As Exception
                        If AuctionUtil.RetryAttempts > 40 Then

                            ' After more than 40 failures, error 0001 is logged and the round goes
                            ' on with Price still 0.
                            Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & GetTimestamp() & "エラー情報：0001"
                            False_Auc_Start = True
                            AuctionUtil.RetryAttempts = 0
                        End If
                        Thread.Sleep(100)
                        Application.DoEvents()
                    End Try
                Loop


                ' The URL box is copied into BidAuctionUrl before any reload below uses it.
                AuctionUtil.BidAuctionUrl = CurrentUrlTextBox.Text


                ' The text is converted to a number for this comparison. With IsPausedAtLimit False
                ' the higher price goes to HandleAutoBid; otherwise the page is only reloaded and
                ' polling resumes.
                If (Price > Val(AmountTextBox.Text)) Then
                    If AuctionUtil.IsPausedAtLimit = False Then
                        Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & GetTimestamp() & "入札可能額が【" & Price & "円】、" & vbCrLf & "予約価格の【" & AmountTextBox.Text & "円】を超えています"
                        AuctionUtil.IsSilent = False
                        HandleAutoBid(Price)
                        Exit Sub
                    Else
                        ''価格の再取得を行う
                        MainBrowser.Navigate(AuctionUtil.BidAuctionUrl)
                        Me.UpdateTimer.Enabled = True
                        Me.PollTimer.Enabled = True
                        AuctionUtil.IsExpired = False
                        AuctionUtil.IsSilent = False

                        Exit Sub
                    End If
                End If


                ' Price 0 means the read failed. It is raised to 1 with an error line, and bidding
                ' goes on with that value unless HasNoAutoExtension replaces it with the maximum.
                If Price = 0 Then
                    Price = 1
                    Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & "入札金額取得エラーです"
                End If

                '入札価格に達していない場合、入札処理を行う
                If AuctionUtil.HasNoAutoExtension = True Then
                    ' With HasNoAutoExtension set, the full maximum is bid instead of the minimum that was
                    ' read.
                    Price = AmountTextBox.Text
                End If


                ' The Bid field is filled on MainBrowser's page, not on the Browser page used for
                ' the login check; only the first element named Bid gets the value.
                Dim aucelement As HtmlElementCollection = MainBrowser.Document.All.GetElementsByName("Bid")
                aucelement(0).SetAttribute("Value", Price)
                ' The bid form is the second form when IsStoreAuction is False and the third when
                ' it is True.
                If Not AuctionUtil.IsStoreAuction Then
                    MainBrowser.Document.Forms(1).InvokeMember("submit")
                Else
                    MainBrowser.Document.Forms(2).InvokeMember("submit")
                End If

                ' The log line differs for the delayed mode chosen by DelayedBidCheckBox; the
                ' submit above is the same in both modes.
                If Me.DelayedBidCheckBox.Checked = False Then
                    Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & vbCrLf & GetTimestamp() & "自動入札開始！" & vbCrLf
                Else
                    Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & vbCrLf & GetTimestamp() & "焦らし入札開始"
                End If

                ''入札されたかチェック
                Dim nokori1 As String
                Dim false_gakuri As Boolean
                nokori1 = ""


                false_gakuri = False
                ' Waits for the confirmation page, recognised by the guideline-agreement button
                ' text in element 1's HTML, then submits its first form. Any other page throws on
                ' purpose to reach the Catch and retry. Continue Do only re-tests the now True
                ' loop condition, so the loop ends either way.
                Do Until false_gakuri
                    Try
                        AuctionUtil.RetryAttempts += 1
                        nokori1 = MainBrowser.Document.All(1).InnerHtml.ToString


                        If nokori1.IndexOf("ガイドラインに同意して、入札する") <> -1 Then
                            MainBrowser.Document.Forms(0).InvokeMember("submit")
                            false_gakuri = True
                            AuctionUtil.RetryAttempts = 0
                            If Me.DelayedBidCheckBox.Checked = True Then
                                Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & GetTimestamp() & Price & "円で入札しました"
                                Continue Do
                            End If
                        Else
                            Throw New Exception
                        End If
                    Catch ex As Exception
                        If AuctionUtil.RetryAttempts > 40 Then

                            ' After more than 40 tries, error 0002 is logged and the result check
                            ' below still runs.
                            Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & GetTimestamp() & "エラー情報：0002"
                            false_gakuri = True
                            AuctionUtil.RetryAttempts = 0
                        End If
                        Thread.Sleep(100)
                        Application.DoEvents()
                    End Try
                Loop

                ''買えたかどうかをチェック
                Call CheckBidResult()

            Else

                ' IsRebidding is set after each rebid and cleared when the user is top bidder or the
                ' wait for a new amount times out, which ends this loop.
                Do While AuctionUtil.IsRebidding = True
                    ' Each CheckBidResult may call WaitForBidChange, which clears IsRebidding when
                    ' the user is top bidder or the wait for a new amount times out, ending this
                    ' loop.
                    Call CheckBidResult()
                Loop

            End If

            ' LastBidAmount holds the last bid amount seen by WaitForBidChange; clearing it keeps a
            ' new round from matching an old amount.
            AuctionUtil.LastBidAmount = 0
        Else

            ' The top-bidder message appears only after a round started by this method. The round
            ' flags and RoundBidCount are reset so the next outbid starts a fresh first bid.
            If AuctionUtil.IsBidRoundStarted = True Then
                Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & vbCrLf & GetTimestamp() & "あなたが、最高入札者です。"
                AuctionUtil.IsSilent = True
                MainBrowser.Navigate(AuctionUtil.BidAuctionUrl)
                AuctionUtil.IsBidRoundStarted = False
                AuctionUtil.IsRebidding = False
                AuctionUtil.RoundBidCount = 0

            End If

            AuctionUtil.IsSilent = True
        End If


        ' Normal hand-back to the timers, with IsExpired cleared so polling treats the bid as idle
        ' again.
        Me.UpdateTimer.Enabled = True
        Me.PollTimer.Enabled = True
        AuctionUtil.IsExpired = False
    End Sub


#End Region


#Region " 再入札処理 "


    ''' <summary>
    ''' Copies the first Bid element's value into BidFieldValue, after zeroing it; indexing element
    ''' 0 throws when the page has no field named Bid.
    ''' </summary>
    Private Sub ReadCurrentBid()
        ''入札エレメント取得
        AuctionUtil.BidFieldValue = 0
        Dim aucelement As HtmlElementCollection = MainBrowser.Document.All.GetElementsByName("Bid")
        AuctionUtil.BidFieldValue = aucelement(0).GetAttribute("Value").ToString

    End Sub

    ''' <summary>
    ''' Polls the Bid field until its value differs from LastBidAmount, the last amount bid.
    ''' PollCount counts the polls: 50 polls of 100 ms, about five seconds, end the
    ''' wait and leave retrying to the timers.
    ''' </summary>
    Private Sub WaitForBidChange()
        Dim false_one_start As Boolean
        false_one_start = False

        Do Until false_one_start
            Try
                AuctionUtil.RetryAttempts += 1
                AuctionUtil.BidFieldValue = 0
                Dim aucelement As HtmlElementCollection = MainBrowser.Document.All.GetElementsByName("Bid")
                ''クラス変数の入札額に連動するVALUEを変数化
                If aucelement.Count Then
                    AuctionUtil.BidFieldValue = aucelement(0).GetAttribute("Value").ToString
                Else
                    AuctionUtil.BidFieldValue = 0
                End If

                ''今の金額と最後の金額が同じなら一定時間待つ
                If AuctionUtil.LastBidAmount = AuctionUtil.BidFieldValue Then

                    ' Indexing the first Bid element throws if it is gone; the outer Catch retries
                    ' without resetting PollCount, so the count carries on.
                    Do Until AuctionUtil.LastBidAmount <> AuctionUtil.BidFieldValue Or AuctionUtil.PollCount >= 50
                        Application.DoEvents()
                        AuctionUtil.BidFieldValue = 0
                        aucelement = MainBrowser.Document.All.GetElementsByName("Bid")
                        ''クラス変数の入札額に連動するVALUEを変数化
                        AuctionUtil.BidFieldValue = aucelement(0).GetAttribute("Value").ToString
                        ' Each pass pumps messages, rereads the field and sleeps 100 ms, so 50
                        ' passes cover about five seconds unless the value changes first.
                        AuctionUtil.PollCount += 1

                        Thread.Sleep(100)

                    Loop

                End If

                ''ある一定の時間が過ぎたら再レースループを抜ける
                If AuctionUtil.PollCount = 50 Then
                    ' The rebid round is abandoned: IsRebidding is cleared so callers' loops stop,
                    ' the page is reloaded, and both counters are zeroed before returning.
                    AuctionUtil.IsRebidding = False
                    Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & "再入札に失敗しました、設定時刻に再試行します。"
                    MainBrowser.Navigate(AuctionUtil.BidAuctionUrl)
                    AuctionUtil.IsSilent = False
                    AuctionUtil.PollCount = 0
                    AuctionUtil.RetryAttempts = 0

                    Exit Sub
                End If

                ' Reset here after a change was seen, and above when the wait is abandoned, so the
                ' next wait starts its 50 polls from zero.
                AuctionUtil.PollCount = 0


                ' A new amount was seen. The loop ends, and LastBidAmount takes that amount just
                ' below so the next wait compares against it.
                false_one_start = True
                AuctionUtil.RetryAttempts = 0

            Catch ex As Exception
                ' After more than 40 exceptions the round is abandoned as in the timeout case, but
                ' PollCount is not zeroed on this path.
                If AuctionUtil.RetryAttempts > 40 Then
                    AuctionUtil.RetryAttempts = 0
                    AuctionUtil.IsRebidding = False
                    Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & "再入札に失敗しました、設定時刻に再試行します。"
                    MainBrowser.Navigate(AuctionUtil.BidAuctionUrl)
                    AuctionUtil.IsSilent = False
                    Exit Sub
                End If
                Thread.Sleep(100)
                Application.DoEvents()
            End Try
        Loop
        ''再入札
        AuctionUtil.LastBidAmount = AuctionUtil.BidFieldValue

        false_one_start = False
        Do Until false_one_start
            Try
                AuctionUtil.RetryAttempts += 1
                AuctionUtil.BidPageText = ""
                ' Element 1's text is read to look for the top-bidder phrase before anything is
                ' resubmitted.
                AuctionUtil.BidPageText = MainBrowser.Document.All(1).InnerText.ToString
                false_one_start = True
                AuctionUtil.RetryAttempts = 0
            Catch ex As Exception
                If AuctionUtil.RetryAttempts > 40 Then

                    Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & GetTimestamp() & "エラー情報：0004"
                    false_one_start = True
                    AuctionUtil.RetryAttempts = 0
                End If
                Thread.Sleep(100)
                Application.DoEvents()
            End Try
        Loop
        If AuctionUtil.BidPageText.IndexOf("最高額入札者") <> -1 Then
            ' Top bidder: the page is reloaded and waited for, and the round counters are reset;
            ' the timers and IsExpired are left as they were.
            MainBrowser.Navigate(AuctionUtil.BidAuctionUrl)
            While MainBrowser.ReadyState <> WebBrowserReadyState.Complete

                My.Application.DoEvents()
            End While
            AuctionUtil.IsSilent = True
            Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & vbCrLf & GetTimestamp() & "あなたが現在の最高入札者です！"
            AuctionUtil.RoundBidCount = 0
            AuctionUtil.IsRebidding = False
            Me.ExecuteButton.Enabled = True
            Exit Sub
        End If
        ' BidFieldValue 0 means no usable amount was read, and then nothing further is done.
        If Not AuctionUtil.BidFieldValue = 0 Then


            ' Both sides go through Val. For example, a field value of 5200 against a maximum of
            ' "5000" passes 5200 to HandleAutoBid instead of bidding it.
            If Not Val(AuctionUtil.BidFieldValue) = 0 And Val(AuctionUtil.BidFieldValue) > Val(AmountTextBox.Text) Then
                AuctionUtil.IsSilent = False


                HandleAutoBid(AuctionUtil.BidFieldValue)


                Exit Sub
            End If


            ' With DelayedBidCheckBox checked there is no immediate rebid: after a two-second pause,
            ' which blocks the UI thread, the page is reloaded and bidding is left to the timers,
            ' or to HandleAutoBid(-1) once the current price reaches the maximum.
            If Me.DelayedBidCheckBox.Checked = True Then
                AuctionUtil.IsRebidding = False

                AuctionUtil.RoundBidCount = 0
                System.Threading.Thread.Sleep(2000)
                MainBrowser.Navigate(AuctionUtil.BidAuctionUrl)


                While MainBrowser.ReadyState <> WebBrowserReadyState.Complete

                    My.Application.DoEvents()
                End While

                ReadRemainingTime()

                ' ReadCurrentPrice at or above the maximum counts as reached, so 5000 against
                ' "5000" calls HandleAutoBid(-1) before the timers resume.
                If ReadCurrentPrice() >= Val(AmountTextBox.Text) Then
                    HandleAutoBid(-1)
                    Me.UpdateTimer.Enabled = True
                    Me.PollTimer.Enabled = True
                    Exit Sub
                End If

                AuctionUtil.IsExpired = False

                Me.UpdateTimer.Enabled = True
                Me.PollTimer.Enabled = True
                Exit Sub
            End If

            false_one_start = False
            Do Until false_one_start
                Try
                    AuctionUtil.RetryAttempts += 1
                    ' Submitting the first form sends the Bid field as the page now holds it, and
                    ' the logged amount is the value read during the wait.
                    MainBrowser.Document.Forms(0).InvokeMember("submit")
                    AuctionUtil.IsExpired = False
                    AuctionUtil.IsRebidding = True
                    false_one_start = True
                    AuctionUtil.RetryAttempts = 0


                    Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & GetTimestamp() & AuctionUtil.BidFieldValue & "円で入札しました"
                Catch ex As Exception
                    If AuctionUtil.RetryAttempts > 40 Then

                        Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & GetTimestamp() & "エラー情報：0005"
                        false_one_start = True
                        AuctionUtil.RetryAttempts = 0
                    End If
                    Thread.Sleep(100)
                    Application.DoEvents()
                End Try
            Loop

            ' A nonzero RoundBidCount makes PlaceBid only check results on its next run, and
            ' IsRebidding keeps its check loop going.
            AuctionUtil.RoundBidCount += 1
            ' BidFieldValue is zeroed so the next wait starts from a fresh read, while
            ' LastBidAmount keeps the amount just bid.
            AuctionUtil.BidFieldValue = 0
            AuctionUtil.IsRebidding = True

        End If

    End Sub

    ''' <summary>
    ''' Inspects the page after a bid. If the HTML holds the script that builds a submit button, it
    ''' runs the rebid wait. Otherwise it looks for the top-bidder phrase and reports it, or simply
    ''' reloads. On both non-rebid paths it re-enables the timers and clears IsExpired.
    ''' </summary>
    Private Sub CheckBidResult()
        Dim false_one_start As Boolean
        false_one_start = False
        Dim False_Nyuusatuchecker As Integer = 0
        Do Until false_one_start
            Try
                AuctionUtil.RetryAttempts += 1
                ' The wait for a complete document sits inside the Try, so it repeats on every
                ' retry before the read is attempted.
                Do Until MainBrowser.ReadyState = WebBrowserReadyState.Complete
                    Application.DoEvents()
                Loop


                AuctionUtil.BidPageText = ""
                AuctionUtil.BidPageText = MainBrowser.Document.All(1).InnerHtml.ToString
                false_one_start = True
                AuctionUtil.RetryAttempts = 0
            Catch ex As Exception
                If AuctionUtil.RetryAttempts > 40 Then
                    false_one_start = True
                    AuctionUtil.RetryAttempts = 0
                    Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & GetTimestamp() & "エラー情報：0008"
                End If
                Thread.Sleep(100)
                Application.DoEvents()
            End Try
        Loop


        ''取れない場合、ラストの金額に戻り再度入札

        If AuctionUtil.BidPageText.IndexOf("sbutton.form.appendChild (sbtn);") <> -1 Then
            ' The button-building script in the HTML is read here as the rebid page, so control
            ' passes to WaitForBidChange and returns to the caller's IsRebidding loop.
            Call WaitForBidChange()

        Else


            false_one_start = False
            Do Until false_one_start
                Try
                    AuctionUtil.RetryAttempts += 1

                    AuctionUtil.BidPageText = ""
                    AuctionUtil.BidPageText = MainBrowser.Document.All(1).InnerText.ToString
                    false_one_start = True
                    AuctionUtil.RetryAttempts = 0
                Catch ex As Exception
                    If AuctionUtil.RetryAttempts > 40 Then
                        false_one_start = True
                        AuctionUtil.RetryAttempts = 0
                        Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & GetTimestamp() & "エラー情報：0009"


                    End If

                    Thread.Sleep(100)
                    Application.DoEvents()
                End Try
            Loop


            ' This top-bidder path, unlike WaitForBidChange's version, also resumes both timers
            ' and clears IsExpired itself.
            If AuctionUtil.BidPageText.IndexOf("最高額入札者") <> -1 Then
                MainBrowser.Navigate(AuctionUtil.BidAuctionUrl)

                While MainBrowser.ReadyState <> WebBrowserReadyState.Complete

                    My.Application.DoEvents()
                End While
                AuctionUtil.IsSilent = True
                Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & vbCrLf & GetTimestamp() + "あなたが現在の最高入札者です！"
                AuctionUtil.RoundBidCount = 0
                AuctionUtil.IsRebidding = False
                Me.ExecuteButton.Enabled = True
                Me.UpdateTimer.Enabled = True
                Me.PollTimer.Enabled = True
                AuctionUtil.IsExpired = False
                Exit Sub

            End If


            ' Neither rebid page nor top bidder: the page is reloaded and polling resumes with
            ' IsSilent False.
            MainBrowser.Navigate(AuctionUtil.BidAuctionUrl)

            While MainBrowser.ReadyState <> WebBrowserReadyState.Complete

                My.Application.DoEvents()
            End While

            Me.UpdateTimer.Enabled = True
            Me.PollTimer.Enabled = True
            AuctionUtil.IsExpired = False
            AuctionUtil.IsSilent = False
            Exit Sub

        End If

    End Sub

#End Region


#Region " メール送信 "


    ''' <summary>
    ''' The body is the whole result log as it stood on entry. MailTwoRadio and MailOneRadio
    ''' pick different stored address sets, and the third recipient of the chosen set must not be
    ''' empty.
    ''' </summary>
    Private Sub SendNotification()
        ' The seven values below are passed positionally, in this order, to whichever sender
        ' method runs.
        Dim SendAddress01 As String = AuctionUtil.MailTitle '送信元メールアドレス
        Dim TextBox01 As String = Me.ResultTextBox.Text '本文

        Dim SendAddress02 As String = ""
        Dim ToAddress01 As String = ""
        Dim ToAddress02 As String = ""
        Dim ToAddress03 As String = ""
        Dim PassWord As String = AuctionUtil.SmtpServer

        If Me.MailTwoRadio.Checked = True Then
            SendAddress02 = AuctionUtil.SenderName2
            ToAddress01 = AuctionUtil.SenderAddress2
            ToAddress02 = AuctionUtil.RecipientName2
            ToAddress03 = AuctionUtil.RecipientAddress2
        End If

        ' MailOneRadio is tested after MailTwoRadio, so if both were checked its address set would
        ' win.
        If Me.MailOneRadio.Checked = True Then
            SendAddress02 = AuctionUtil.SenderName1
            ToAddress01 = AuctionUtil.SenderAddress1
            ToAddress02 = AuctionUtil.RecipientName1
            ToAddress03 = AuctionUtil.RecipientAddress1
        End If

        ' With OffRadioButton checked, the method returns after the values are gathered and before
        ' any check or count changes.
        If Me.OffRadioButton.Checked = True Then
            Exit Sub
        End If

        If Me.MailOneRadio.Checked = True Then
            If AuctionUtil.RecipientAddress1 = "" Then
                Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & vbCrLf & GetTimestamp() & "メール送信失敗、アドレス設定確認"
                Exit Sub
            End If
        End If

        If Me.MailTwoRadio.Checked = True Then
            If AuctionUtil.RecipientAddress2 = "" Then
                Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & vbCrLf & GetTimestamp() & "メール送信失敗、アドレス設定確認"
                Exit Sub
            End If
        End If

        ' While disarmed, mail is rationed: with DisarmedMailCount starting at 0, four mails go out before
        ' IsDisarmedMailStopped blocks the rest. Arming clears the flag but not DisarmedMailCount, so after a
        ' later disarm only one more goes out.
        If Not AuctionUtil.IsResultShown Then
            If AuctionUtil.IsDisarmedMailStopped = True Then
                Exit Sub
            Else
                If AuctionUtil.DisarmedMailCount > 2 Then
                    AuctionUtil.IsDisarmedMailStopped = True
                Else
                    AuctionUtil.DisarmedMailCount += 1
                End If
            End If
        End If

        ' Options "0" and "1" both send through SendMailViaSmtp and "2" through SendMailViaTkmp.
        ' Any other value sends nothing but still appends the sent line below.
        If AuctionUtil.SmtpPortOption = "1" Then
            Me.SendMailViaSmtp(SendAddress01, TextBox01, SendAddress02, ToAddress01, ToAddress02, ToAddress03, PassWord)
        ElseIf AuctionUtil.SmtpPortOption = "2" Then
            Me.SendMailViaTkmp(SendAddress01, TextBox01, SendAddress02, ToAddress01, ToAddress02, ToAddress03, PassWord)
        ElseIf AuctionUtil.SmtpPortOption = "0" Then
            Me.SendMailViaSmtp(SendAddress01, TextBox01, SendAddress02, ToAddress01, ToAddress02, ToAddress03, PassWord)
        End If

        Me.ResultTextBox.Text = Me.ResultTextBox.Text & vbCrLf & vbCrLf & GetTimestamp() & "携帯へメールを送信しました"
    End Sub


#End Region


End Class
