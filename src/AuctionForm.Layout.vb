Option Explicit On

Imports System.IO

Partial Public Class AuctionForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fetches a page, takes the text between the "Sokin_Url:" and "Sokin_Url_end" markers and
    ''' opens it in the default browser. Any failure while downloading or parsing switches to a
    ''' fixed fallback address instead.
    ''' </summary>
    Private Sub OpenSokinLink(ByVal sender As System.Object, _
                     ByVal e As System.EventArgs) Handles RemittanceLinkButton.Click


        Dim Url As String = ""

        Try
            Dim Sta As Integer
            Dim Ste As Integer


            Dim UrlWeb As String = "http://support.example/gekisatu.html"
            Dim WebC As New System.Net.WebClient
            WebC.Encoding = System.Text.Encoding.GetEncoding(932)
            Dim ReadWeb As String = WebC.DownloadString(UrlWeb)

            WebC.Dispose()

            Sta = 0

            ' Adding 10 skips the marker itself, which is ten characters long. For example, a
            ' marker at index 100 puts Sta at 110.
            Sta = ReadWeb.IndexOf("Sokin_Url:") + 10

            Ste = 0

            ' The end marker is searched for only from Sta onward, so an earlier end marker is
            ' ignored. Continuing the example, an end marker at 140 yields the 30 characters from
            ' 110, trimmed.
            Ste = ReadWeb.IndexOf("Sokin_Url_end", Sta)

            If Sta <> -1 And Ste <> -1 Then
                Url = ReadWeb.Substring(Sta, Ste - Sta).Trim
                ' Only absolute http or https addresses, compared case-insensitively, are kept.
                ' Anything else is blanked, so a value such as a file path is not handed to
                ' Process.Start from this branch.
                If Not (Url.StartsWith("http://", StringComparison.OrdinalIgnoreCase) OrElse Url.StartsWith("https://", StringComparison.OrdinalIgnoreCase)) Then
                    Url = ""
                End If
            End If


        Catch ex As Exception
            ' Any exception from the download or the substring work replaces whatever was found
            ' with this fixed address.
            Url = "http://shop.vector.co.jp/service/servlet/NCart.Add?ITEM_NO=SR309760&site=v"
        End Try

        Try
            ' Opens the URL through the shell's default handler. An empty Url or a missing handler
            ' throws here and is reported as a prompt to connect.
            System.Diagnostics.Process.Start(Url)
        Catch ex As Exception
            MsgBox("インターネットへ接続してください")
        End Try
    End Sub
    ''' <summary>
    ''' Runs when the form is first shown. It restores window size, bid options, the log list, the
    ''' pane layout and the last page from the values held in AuctionUtil, then checks whether the
    ''' program version rose since the settings were saved.
    ''' </summary>
    Private Sub LoadSettingsOnLoad(ByVal sender As System.Object, _
                      ByVal e As System.EventArgs) Handles Me.Shown

        ' Set True below when the page to reopen is not an auction page, which forces the
        ' single-pane layout whatever LayoutInfo(5) says.
        Dim NowActive As Boolean = False

        Try

            ' An empty StartWidth means no saved geometry, so the designer size and state stay.
            ' "-1" and "-2" both maximize, "-3" restores the saved width and height, and any other
            ' state value changes nothing.
            If AuctionUtil.StartWidth <> "" Then
                Select Case AuctionUtil.StartWindowState
                    Case "-1"
                        Me.WindowState = FormWindowState.Maximized
                    Case "-2"
                        Me.WindowState = FormWindowState.Maximized
                    Case "-3"
                        Me.Size = New Size(CInt(AuctionUtil.StartWidth), CInt(AuctionUtil.StartHeight))
                End Select
            End If


            ' BidOptionsInfo holds strings. Slot 0 picks one of three notice radios ("1" to "3";
            ' other values leave the designer choice), slots 1 to 3 are "True"-or-anything-else
            ' flags, slots 4 to 6 fill text boxes and slot 7 is the last visited URL.
            If AuctionUtil.BidOptionsInfo(0) = "1" Then
                OffRadioButton.Checked = True
            ElseIf AuctionUtil.BidOptionsInfo(0) = "2" Then
                MailOneRadio.Checked = True
            ElseIf AuctionUtil.BidOptionsInfo(0) = "3" Then
                MailTwoRadio.Checked = True
            End If

            If AuctionUtil.BidOptionsInfo(1) = "True" Then
                PhoneWatchCheckBox.Checked = True
            Else
                PhoneWatchCheckBox.Checked = False
            End If

            If AuctionUtil.BidOptionsInfo(2) = "True" Then
                PcOffCheckBox.Checked = True
            Else
                PcOffCheckBox.Checked = False
            End If

            If AuctionUtil.BidOptionsInfo(3) = "True" Then
                DelayedBidCheckBox.Checked = True
            Else
                DelayedBidCheckBox.Checked = False
            End If

            BidSecondsComboBox.Text = AuctionUtil.BidOptionsInfo(4)
            UrlTextBox.Text = AuctionUtil.BidOptionsInfo(5)
            AuctionIdTextBox.Text = AuctionUtil.BidOptionsInfo(6)

            ' The last page is reopened only when that option is on and a URL was saved.
            If AuctionUtil.ShowLastPageAtStart = True Then
                If AuctionUtil.BidOptionsInfo(7) <> "" Then
                    MainBrowser.Navigate(AuctionUtil.BidOptionsInfo(7))
                End If
            End If

            Dim path As String = Directory.GetCurrentDirectory
            Dim fname As String = path & "\LOG_FILE"
            Dim w As Integer = 0

            ' Lists the files of LOG_FILE under the current directory in the reverse of the order
            ' GetFilesSortedByWriteTime returns them. With three entries A, B, C, w starts at 2
            ' and MYSTR becomes {C, B, A}.
            If (System.IO.Directory.Exists(fname)) Then
                Dim ALL_FILE As Object = GetFilesSortedByWriteTime(fname)
                w = UBound(ALL_FILE)
                Dim MYSTR(w) As String
                For i As Integer = 0 To ALL_FILE.Length - 1
                    MYSTR(w) = ALL_FILE(i).name
                    w = w - 1
                Next i
                LogComboBox.DataSource = MYSTR
            End If


            ' NowActive marks a saved last page whose URL lacks the auction path, so the seller
            ' panes are not restored for it.
            If AuctionUtil.ShowLastPageAtStart = True Then
                If AuctionUtil.BidOptionsInfo(7) <> "" Then
                    If AuctionUtil.BidOptionsInfo(7).IndexOf("auctions.yahoo.co.jp/jp/auction/") = -1 Then
                        NowActive = True
                    End If
                End If
            End If


            ' LayoutInfo(5) selects the layout, and LayoutInfo(0), (2), (3) and (4) give the
            ' splitter distances. A non-numeric or out-of-range value throws, which skips
            ' everything after it in this Try and maximizes the window instead.
            If AuctionUtil.SellerPanesEnabled = True And NowActive = False Then

                Select Case AuctionUtil.LayoutInfo(5)
                    Case 0
                        ' Checking this radio raises its CheckedChanged handler, ResetPanelLayout,
                        ' which sets LayoutIndex to 0. The other two radios act on Click, so
                        ' checking them here runs no handler, and their indexes are set by hand.
                        LayoutOneRadio.Checked = True
                        MainSplitter.Panel1Collapsed = False
                        RightSplitter.Panel1Collapsed = True
                        ContentSplitter.Panel1Collapsed = True
                        MainSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(0))
                        RightSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(2))
                        ContentSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(3))
                        OuterSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(4))
                    Case 1
                        LayoutTwoRadio.Checked = True
                        MainSplitter.Panel1Collapsed = False
                        RightSplitter.Panel1Collapsed = False
                        ContentSplitter.Panel1Collapsed = False
                        AuctionUtil.LayoutIndex = 1
                        AuctionUtil.SavedLayoutIndex = 1
                        MainSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(0))
                        RightSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(2))
                        ContentSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(3))
                        OuterSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(4))
                    Case 2
                        LayoutThreeRadio.Checked = True
                        MainSplitter.Panel1Collapsed = True
                        RightSplitter.Panel1Collapsed = False
                        ContentSplitter.Panel1Collapsed = False
                        AuctionUtil.LayoutIndex = 2
                        AuctionUtil.SavedLayoutIndex = 2
                        MainSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(0))
                        RightSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(2))
                        ContentSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(3))
                        OuterSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(4))
                End Select

            Else

                ' With seller panes disabled or a non-auction page, only the main pane shows,
                ' still with the saved splitter distances.
                MainSplitter.Panel1Collapsed = False
                RightSplitter.Panel1Collapsed = True
                ContentSplitter.Panel1Collapsed = True

                MainSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(0))
                RightSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(2))
                ContentSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(3))
                OuterSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(4))

            End If


            VersionLabel.Text += "-【FREE版】- "
            MainBrowser.ImeMode = ImeMode.Hiragana

        Catch ex As Exception
            Beep()
            Me.WindowState = FormWindowState.Maximized
        End Try

        Try
            ' Val turns a missing or non-numeric saved version into 0, which skips this step. The
            ' upgrade step therefore runs only when a lower numeric version was recorded.
            If Val(AuctionUtil.SavedVersionIndex) <> 0 Then
                If AuctionUtil.VersionIndex > Val(AuctionUtil.SavedVersionIndex) Then
                    ' The settings form is shown fully transparent so it loads without being seen,
                    ' and its SaveSettings is called before the success message and About box
                    ' appear. Errors here are swallowed.
                    Dim newChild As SettingsForm = New SettingsForm
                    newChild.Opacity = 0
                    newChild.Show()
                    newChild.SaveSettings()
                    MsgBox("バージョンアップが正常に完了しました")
                    Dim c As New AboutBox()
                    c.ShowDialog()
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the log file list the same way as the form-shown handler, reversing the order from
    ''' GetFilesSortedByWriteTime. A missing LOG_FILE directory or any error leaves the list as it
    ''' was.
    ''' </summary>
    Private Sub LoadLogFileList()

        Try

            Dim path As String = Directory.GetCurrentDirectory
            Dim fname As String = path & "\LOG_FILE"
            Dim w As Integer = 0

            If (System.IO.Directory.Exists(fname)) Then
                Dim ALL_FILE As Object = GetFilesSortedByWriteTime(fname)
                w = UBound(ALL_FILE)
                Dim MYSTR(w) As String
                For i As Integer = 0 To ALL_FILE.Length - 1
                    MYSTR(w) = ALL_FILE(i).name
                    w = w - 1
                Next i
                LogComboBox.DataSource = MYSTR
            End If


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Loads the selected log file into ResultTextBox, read with the system default ANSI encoding.
    ''' A name no longer on disk leaves the text unchanged.
    ''' </summary>
    Private Sub ShowLogFileContent(ByVal sender As System.Object, _
                      ByVal e As System.EventArgs) Handles LogComboBox.SelectedIndexChanged

        Dim g As String = System.IO.Directory.GetCurrentDirectory
        Dim MyDirectory As String = g & "\LOG_FILE"
        Dim MyList As String = g & "\LOG_FILE\"
        Dim sr As IO.StreamReader = Nothing

        Try

            If IO.File.Exists(MyList & LogComboBox.Text) Then

                sr = New IO.StreamReader(MyList & LogComboBox.Text, System.Text.Encoding.Default)
                ResultTextBox.Text = sr.ReadToEnd()
                sr.Close()
            End If

        Catch ex As Exception
            Beep()
            ' The reader is closed here too, so a failed read does not keep the file open.
            If sr IsNot Nothing Then
                sr.Close()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' A blank delay becomes 60 when focus leaves the box. Any other text, numeric or not, is kept.
    ''' </summary>
    Private Sub DefaultDelayIfBlank(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles BidSecondsComboBox.Leave

        If BidSecondsComboBox.Text.Trim = "" Then
            BidSecondsComboBox.Text = "60"
        End If

    End Sub
    ''' <summary>
    ''' Handles CheckedChanged, so it runs both when LayoutOneRadio gains its check and when it
    ''' loses it to another layout radio. In the latter case, that radio's Click handler runs
    ''' afterwards and sets its own panes.
    ''' </summary>
    Private Sub ResetPanelLayout(ByVal sender As System.Object,
                      ByVal e As System.EventArgs) Handles LayoutOneRadio.CheckedChanged
        Try

            If AuctionUtil.SellerPanesEnabled = True Then

                AuctionUtil.LayoutIndex = 0
                AuctionUtil.SavedLayoutIndex = 0

                ' With the left pane collapsed, the main splitter's first panel collapses as well.
                ' Otherwise that panel stays open while the seller panes close.
                If LeftSplitter.Panel1Collapsed = True Then
                    MainSplitter.Panel1Collapsed = True
                    RightSplitter.Panel1Collapsed = True
                    ContentSplitter.Panel1Collapsed = True
                Else
                    MainSplitter.Panel1Collapsed = False
                    RightSplitter.Panel1Collapsed = True
                    ContentSplitter.Panel1Collapsed = True
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Layout two works only on an auction page. It reads the seller's rating, other-auctions and
    ''' question links, opens all seller panes and loads each link into its own browser, waiting for
    ''' each page before moving on.
    ''' </summary>
    Private Sub SwitchToLayoutTwo(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles LayoutTwoRadio.Click
        Try
            If AuctionUtil.SellerPanesEnabled = True Then

                If AuctionUtil.IsOnAuctionPage = True Then
                    ' The three links are looked up only while AreSellerLinksRead is False.
                    ' Afterwards the cached URLs are reused.
                    If AuctionUtil.AreSellerLinksRead = False Then
                        AuctionUtil.RatingUrl = FindLinkByKind("HYOUKA")
                        AuctionUtil.SellerAuctionsUrl = FindLinkByKind("SONOTA_AUC")
                        AuctionUtil.QuestionUrl = FindLinkByKind("SHITUMON")
                        AuctionUtil.AreSellerLinksRead = True
                    End If

                    MainSplitter.Panel1Collapsed = False
                    RightSplitter.Panel1Collapsed = False
                    ContentSplitter.Panel1Collapsed = False
                    AuctionUtil.LayoutIndex = 1
                    AuctionUtil.SavedLayoutIndex = 1

                    ' Kept in its own Try so a bad saved distance does not stop the panes from
                    ' loading.
                    Try
                        MainSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(0))
                        RightSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(2))
                        ContentSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(3))
                    Catch ex As Exception
                    End Try

                    If AuctionUtil.RatingUrl <> "" Then
                        RatingBrowser.Navigate(AuctionUtil.RatingUrl)
                        ' Busy-waits while pumping messages so the browser can finish loading.
                        ' Other UI events, including the navigation handlers below, can run during
                        ' the wait.
                        Do While (RatingBrowser.ReadyState <> WebBrowserReadyState.Complete)
                            My.Application.DoEvents()
                        Loop
                        Web_2_ReadHizuke(RatingBrowser, "")
                    End If

                    If AuctionUtil.SellerAuctionsUrl <> "" Then
                        SellerAuctionsBrowser.Navigate(AuctionUtil.SellerAuctionsUrl)
                        Do While (SellerAuctionsBrowser.ReadyState <> WebBrowserReadyState.Complete)
                            My.Application.DoEvents()
                        Loop
                        ' Scrolls the other-auctions pane down 310 pixels once it has loaded.
                        SellerAuctionsBrowser.Document.Window.ScrollTo(0, 310)
                    End If

                    Try
                        Dim Pag_text1 As String = ""
                        Pag_text1 = MainBrowser.Document.All.Item(0).InnerText.ToString

                        ' The question pane is shown only when the main page text contains the
                        ' seller-question heading. Otherwise OuterSplitter's second panel is
                        ' collapsed.
                        If Pag_text1.IndexOf("出品者への質問 （") <> -1 Then

                            If AuctionUtil.QuestionUrl <> "" Then
                                QuestionBrowser.Navigate(AuctionUtil.QuestionUrl)
                                Do While (QuestionBrowser.ReadyState <> WebBrowserReadyState.Complete)
                                    My.Application.DoEvents()
                                Loop
                                Web_2_ReadHizuke(QuestionBrowser, "")
                            End If
                            OuterSplitter.Panel2Collapsed = False
                        Else

                            OuterSplitter.Panel2Collapsed = True

                        End If
                    Catch ex As Exception

                    End Try

                Else
                    ' Off an auction page the layout is refused and LayoutOneRadio is checked
                    ' again, which runs ResetPanelLayout.
                    MsgBox("開催中のオークション画面で選択できます")
                    LayoutOneRadio.Checked = True

                End If

            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same as SwitchToLayoutTwo, except that the main splitter's first panel is collapsed and
    ''' LayoutIndex becomes 2.
    ''' </summary>
    Private Sub SwitchToLayoutThree(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles LayoutThreeRadio.Click
        Try
            If AuctionUtil.SellerPanesEnabled = True Then
                If AuctionUtil.IsOnAuctionPage = True Then

                    If AuctionUtil.AreSellerLinksRead = False Then
                        AuctionUtil.RatingUrl = FindLinkByKind("HYOUKA")
                        AuctionUtil.SellerAuctionsUrl = FindLinkByKind("SONOTA_AUC")
                        AuctionUtil.QuestionUrl = FindLinkByKind("SHITUMON")
                        AuctionUtil.AreSellerLinksRead = True
                    End If

                    MainSplitter.Panel1Collapsed = True
                    RightSplitter.Panel1Collapsed = False
                    ContentSplitter.Panel1Collapsed = False
                    AuctionUtil.LayoutIndex = 2
                    AuctionUtil.SavedLayoutIndex = 2

                    Try
                        MainSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(0))
                        RightSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(2))
                        ContentSplitter.SplitterDistance = CInt(AuctionUtil.LayoutInfo(3))
                    Catch ex As Exception
                    End Try

                    If AuctionUtil.RatingUrl <> "" Then
                        RatingBrowser.Navigate(AuctionUtil.RatingUrl)
                        Do While (RatingBrowser.ReadyState <> WebBrowserReadyState.Complete)
                            My.Application.DoEvents()
                        Loop
                        Web_2_ReadHizuke(RatingBrowser, "")
                    End If

                    If AuctionUtil.SellerAuctionsUrl <> "" Then
                        SellerAuctionsBrowser.Navigate(AuctionUtil.SellerAuctionsUrl)
                        Do While (SellerAuctionsBrowser.ReadyState <> WebBrowserReadyState.Complete)
                            My.Application.DoEvents()
                        Loop
                        SellerAuctionsBrowser.Document.Window.ScrollTo(0, 310)
                    End If

                    Try
                        Dim Pag_text1 As String = ""
                        Pag_text1 = MainBrowser.Document.All.Item(0).InnerText.ToString

                        If Pag_text1.IndexOf("出品者への質問 （") <> -1 Then

                            If AuctionUtil.QuestionUrl <> "" Then
                                QuestionBrowser.Navigate(AuctionUtil.QuestionUrl)
                                Do While (QuestionBrowser.ReadyState <> WebBrowserReadyState.Complete)
                                    My.Application.DoEvents()
                                Loop
                                Web_2_ReadHizuke(QuestionBrowser, "")
                            End If
                            OuterSplitter.Panel2Collapsed = False
                        Else
                            OuterSplitter.Panel2Collapsed = True
                        End If
                    Catch ex As Exception

                    End Try

                Else
                    MsgBox("開催中のオークション画面で選択できます")
                    LayoutOneRadio.Checked = True


                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Navigations inside the rating pane are cancelled there and, when IsRatingBrowserLoaded is
    ''' set, opened in MainBrowser instead. Navigations pass untouched while the status text is
    ''' empty or shows either completion text.
    ''' </summary>
    Private Sub HandleRatingBrowserNavigating(ByVal sender As System.Object, _
                                    ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles RatingBrowser.Navigating
        If AuctionUtil.SellerPanesEnabled = True Then
            If RatingBrowser.StatusText <> "" And RatingBrowser.StatusText <> "ページが表示されました" And RatingBrowser.StatusText <> "完了" Then
                If AuctionUtil.IsRatingBrowserLoaded = True Then
                    MainBrowser.Navigate(e.Url)
                End If
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Like the rating pane handler, but after sending the link to MainBrowser it waits for that
    ''' page. It then reads the question link afresh and shows the question pane scrolled down 810
    ''' pixels, or hides it.
    ''' </summary>
    Private Sub HandleSellerAuctionsBrowserNavigating(ByVal sender As System.Object, _
                            ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles SellerAuctionsBrowser.Navigating

        If AuctionUtil.SellerPanesEnabled = True Then

            If SellerAuctionsBrowser.StatusText <> "" And SellerAuctionsBrowser.StatusText <> "ページが表示されました" And SellerAuctionsBrowser.StatusText <> "完了" Then

                ' MainBrowser.Navigating sets IsMinimized True on every main navigation. A
                ' navigation here that follows one of those is therefore let through once.
                If AuctionUtil.IsMinimized = False Then

                    If AuctionUtil.IsSellerAuctionsBrowserLoaded = True Then
                        MainBrowser.Navigate(e.Url)

                        Try
                            Do While (MainBrowser.ReadyState <> WebBrowserReadyState.Complete)
                                My.Application.DoEvents()
                            Loop

                            AuctionUtil.QuestionUrl = FindLinkByKind("SHITUMON")

                            Dim Now_Text1 As String = ""
                            Now_Text1 = MainBrowser.Document.All.Item(0).InnerText.ToString
                            If Now_Text1.IndexOf("出品者への質問 （") <> -1 Then

                                If AuctionUtil.QuestionUrl <> "" Then
                                    QuestionBrowser.Navigate(AuctionUtil.QuestionUrl)
                                    Do While (QuestionBrowser.ReadyState <> WebBrowserReadyState.Complete)
                                        My.Application.DoEvents()
                                    Loop
                                    QuestionBrowser.Document.Window.ScrollTo(0, 810)
                                End If
                                OuterSplitter.Panel2Collapsed = False
                            Else
                                OuterSplitter.Panel2Collapsed = True
                            End If

                        Catch ex As Exception

                        End Try
                    End If
                    ' The pane's own navigation is cancelled even when the loaded flag is off, so
                    ' the link then opens nowhere.
                    e.Cancel = True
                End If
            End If
            ' Cleared on every pass with seller panes enabled. This includes right after this
            ' handler's own MainBrowser.Navigate call set it True.
            AuctionUtil.IsMinimized = False
        End If
    End Sub

    ''' <summary>
    ''' Sends links from the question pane to MainBrowser when IsQuestionBrowserLoaded is set, and
    ''' cancels them in the pane. It uses the same status-text test as the other pane handlers.
    ''' </summary>
    Private Sub HandleQuestionBrowserNavigating(ByVal sender As System.Object,
                   ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles QuestionBrowser.Navigating

        If AuctionUtil.SellerPanesEnabled = True Then

            If QuestionBrowser.StatusText <> "" And QuestionBrowser.StatusText <> "ページが表示されました" And QuestionBrowser.StatusText <> "完了" Then

                If AuctionUtil.IsQuestionBrowserLoaded = True Then
                    MainBrowser.Navigate(e.Url)
                End If
                e.Cancel = True
            End If

        End If
    End Sub
    Private Sub HandlePreviewKeyDown(ByVal sender As System.Object,
                             ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles MainBrowser.PreviewKeyDown
    End Sub

    ''' <summary>
    ''' Restarts through GekiUpdate.exe in the current directory, passing "Re_start". While
    ''' automatic bidding is set, it first asks for confirmation and saves the auction log unless
    ''' NoAuctionLog is set.
    ''' </summary>
    Private Sub ConfirmAndRestart(ByVal sender As System.Object,
                       ByVal e As System.EventArgs) Handles RestartMenuItem.Click
        Dim MyResult As DialogResult
        Dim Update_L As String
        Dim Start_Cnf As ProcessStartInfo
        Dim Cc_F As Long = 0


        If AuctionUtil.IsResultShown = True Then
            MyResult = MessageBox.Show("自動入札セット中です" & vbCrLf & "終了しますか？", "終了確認", MessageBoxButtons.YesNo)
            If MyResult = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            If AuctionUtil.NoAuctionLog = False Then
                SaveAuctionLog()
            End If

            SaveStartInfo()

        End If

        ' Start information is saved on every restart path, before the helper is looked for.
        SaveStartInfo()

        Update_L = CurDir() & "\GekiUpdate.exe"
        Start_Cnf = New ProcessStartInfo

        If System.IO.File.Exists(Update_L) = True Then
            Start_Cnf.FileName = Update_L
            Start_Cnf.Arguments = "Re_start"
            ' End stops this process immediately after launching the helper, without closing forms
            ' in the usual way.
            Process.Start(Start_Cnf)
            End
        Else
            ' Without the helper nothing is restarted, and the program keeps running.
            MsgBox("「dallanor」を再起動できません")
        End If


    End Sub

    ''' <summary>
    ''' Opens the trade-contact form at most once, optionally behind the protection password. It
    ''' also sends MainBrowser to the won-auctions list unless the current URL is a feedback or
    ''' message page.
    ''' </summary>
    Private Sub ShowWonAuctionsWindow(ByVal sender As System.Object,
                                      ByVal e As System.EventArgs) Handles WinnerInfoMenuItem.Click
        Dim pg As String = ""

        If AuctionUtil.IsDefaultEnabled = True Then
            AuctionUtil.ShowStartupForm()
            Exit Sub
        End If

        ' Created before any check, so it is simply dropped when the form is already open or
        ' access is refused.
        Dim newChild As New TradeContactForm
        Dim HWN As String

        HWN = "http://closeduser.auctions.yahoo.co.jp/jp/show/mystatus?select=won"


        Try
            ' The two markers start with different characters, so inim equals inil only when both
            ' are -1, that is, when the URL contains neither.
            Dim inim As Integer = CurrentUrlTextBox.Text.IndexOf("leavefeedback")
            Dim inil As Integer = CurrentUrlTextBox.Text.IndexOf("#message")


            If AuctionUtil.AskPasswordForPersonalData = True Then
                If AuctionUtil.IsProtectionPasswordEntered = False Then

                    ' The password is asked for once per run, because after a match
                    ' IsProtectionPasswordEntered skips the prompt. A wrong or cancelled entry
                    ' opens nothing.
                    pg = InputBox("パスワードを入力して下さい", "認証フォーム", "", 200, 100)

                    If pg = AuctionUtil.ProtectionPassword Then
                        AuctionUtil.IsProtectionPasswordEntered = True

                        ' IsTradeContactFormOpen keeps a second trade-contact form from being
                        ' opened.
                        If AuctionUtil.IsTradeContactFormOpen = False Then
                            newChild.Show()
                            AuctionUtil.IsTradeContactFormOpen = True
                            If inim = inil Then
                                MainBrowser.Navigate(HWN)
                            End If
                        End If
                        Exit Sub
                    End If
                Else
                    If AuctionUtil.IsTradeContactFormOpen = False Then
                        newChild.Show()
                        AuctionUtil.IsTradeContactFormOpen = True
                        If inim = inil Then
                            MainBrowser.Navigate(HWN)
                        End If
                    End If
                    Exit Sub
                End If
                Exit Sub
            End If

            If AuctionUtil.IsTradeContactFormOpen = False Then
                newChild.Show()
                AuctionUtil.IsTradeContactFormOpen = True
                If inim = inil Then
                    MainBrowser.Navigate(HWN)
                End If
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Every MainBrowser navigation sets IsMinimized, which the other-auctions pane handler reads.
    ''' When AuctionPathIndex is not -1, it also records a non-empty, changed BidAuctionUrl as
    ''' LastAuctionUrl.
    ''' </summary>
    Private Sub TrackNavigationTarget(ByVal sender As System.Object, _
                        ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles MainBrowser.Navigating

        AuctionUtil.IsMinimized = True

        If AuctionUtil.AuctionPathIndex <> -1 Then
            If AuctionUtil.LastAuctionUrl <> AuctionUtil.BidAuctionUrl And AuctionUtil.BidAuctionUrl <> "" Then
                AuctionUtil.LastAuctionUrl = AuctionUtil.BidAuctionUrl
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hides the program while a bid reservation runs, after the user confirms the consequences.
    ''' </summary>
    Private Sub EnterStealthMode(ByVal sender As System.Object, _
                  ByVal e As System.EventArgs) Handles StealthModeMenuItem.Click

        If AuctionUtil.IsDefaultEnabled = True Then
            AuctionUtil.ShowStartupForm()
            Exit Sub
        End If

        Dim Cnf As DialogResult = MessageBox.Show("このモードは現在入札予約中の「dallanor」をバックグラウンドで実行します。" & vbCrLf & vbCrLf & _
                                           "入札予約をしていることを""内緒""にしたい場合などに使用します。" & vbCrLf & vbCrLf & _
                                           "ただし、一度セットすると、オークションが終了するまで、" & vbCrLf & _
                                           "入札予約を取り消すことも、内容を修正することも出来ません。" & vbCrLf & vbCrLf & _
                                           "どうしても、予約を取り消したい時は、" & vbCrLf & vbCrLf & _
                                           "「windowsのタスクマネージャー」を開き「dallanor.exe」" & vbCrLf & _
                                           "プロセスを強制終了することが可能です。" & vbCrLf & vbCrLf & _
                                           "ステルスモードへ移行しますか？", "確認", MessageBoxButtons.YesNo)

        If Cnf = DialogResult.No Then
            Exit Sub
        Else


            ' Only a saved bid reservation can enter stealth mode. Otherwise an information
            ' message is shown and the window stays visible.
            If AuctionUtil.IsResultSaved = True Then
                AuctionUtil.ExitAfterAuction = True
                Me.WindowState = FormWindowState.Minimized
                Me.Visible = False
            Else
                MsgBox("自動入札予約が開始されていません", , "情報")
            End If

        End If


    End Sub

    ''' <summary>
    ''' With IsDefaultEnabled set, this and the similar option handlers below show the startup form
    ''' and undo the option instead of changing it. Otherwise they do nothing.
    ''' </summary>
    Private Sub RememberOptionMenuItem_Click(ByVal sender As System.Object, _
                 ByVal e As System.EventArgs) Handles RememberOptionMenuItem.Click

        If AuctionUtil.IsDefaultEnabled = True Then
            AuctionUtil.ShowStartupForm()
            DelayedBidCheckBox.Checked = False
            Exit Sub
        Else


        End If


    End Sub

    ''' <summary>
    ''' The phone-watch option is flipped only while a notice mode other than off is selected. With
    ''' OffRadioButton checked, the click is ignored.
    ''' </summary>
    Private Sub ToggleNoticeOption(ByVal sender As System.Object,
                     ByVal e As System.EventArgs) Handles AutoBidToggleMenuItem.Click

        If OffRadioButton.Checked = False Then
            If PhoneWatchCheckBox.Checked = False Then
                PhoneWatchCheckBox.Checked = True
            Else
                PhoneWatchCheckBox.Checked = False
            End If
        Else

        End If


    End Sub

    ''' <summary>
    ''' Unchecks PcOffCheckBox after showing the startup form, so the option stays off while
    ''' IsDefaultEnabled is set.
    ''' </summary>
    Private Sub PcOffOptionMenuItem_Click(ByVal sender As System.Object, _
                 ByVal e As System.EventArgs) Handles PcOffOptionMenuItem.Click

        If AuctionUtil.IsDefaultEnabled = True Then
            AuctionUtil.ShowStartupForm()
            PcOffCheckBox.Checked = False
            Exit Sub
        Else

        End If

    End Sub

    ''' <summary>
    ''' Keeps DelayedBidCheckBox unchecked while IsDefaultEnabled is set, showing the startup form
    ''' instead.
    ''' </summary>
    Private Sub DelayedBidCheckBox_Click(ByVal sender As System.Object, _
                 ByVal e As System.EventArgs) Handles DelayedBidCheckBox.Click

        If AuctionUtil.IsDefaultEnabled = True Then
            AuctionUtil.ShowStartupForm()
            DelayedBidCheckBox.Checked = False
            Exit Sub
        Else

        End If

    End Sub

    ''' <summary>
    ''' Same guard as the menu item above, applied when the check box itself is clicked.
    ''' </summary>
    Private Sub PcOffCheckBox_Click(ByVal sender As System.Object,
                    ByVal e As System.EventArgs) Handles PcOffCheckBox.Click

        If AuctionUtil.IsDefaultEnabled = True Then
            AuctionUtil.ShowStartupForm()
            PcOffCheckBox.Checked = False
            Exit Sub
        Else

        End If

    End Sub
    ''' <summary>
    ''' With IsDefaultEnabled set, only the startup form is shown. Otherwise the click has no
    ''' effect.
    ''' </summary>
    Private Sub VersionUpMenuItem_Click(ByVal sender As System.Object,
                  ByVal e As System.EventArgs) Handles VersionUpMenuItem.Click

        If AuctionUtil.IsDefaultEnabled = True Then
            AuctionUtil.ShowStartupForm()
            Exit Sub
        Else

        End If
    End Sub

    Private Sub ContractMenuItem_Click(ByVal sender As System.Object,
                 ByVal e As System.EventArgs) Handles ContractMenuItem.Click

        If AuctionUtil.IsDefaultEnabled = True Then
            AuctionUtil.ShowStartupForm()
            Exit Sub
        Else

        End If

    End Sub
    Private Sub NavigateToMyStatus(ByVal sender As System.Object,
                  ByVal e As System.EventArgs) Handles MyStatusMenuItem.Click

        MainBrowser.Navigate("http://user.auctions.yahoo.co.jp/jp/show/mystatus")

    End Sub

    ''' <summary>
    ''' Keeps BoostCheckBox unchecked while IsDefaultEnabled is set, showing the startup form
    ''' instead.
    ''' </summary>
    Private Sub BoostCheckBox_Click(ByVal sender As System.Object,
                 ByVal e As System.EventArgs) Handles BoostCheckBox.Click

        If AuctionUtil.IsDefaultEnabled = True Then
            AuctionUtil.ShowStartupForm()
            BoostCheckBox.Checked = False
            Exit Sub
        Else

        End If

    End Sub

    ''' <summary>
    ''' Shows the reminder form only when IsDefaultEnabled is set. Otherwise the click does nothing.
    ''' </summary>
    Private Sub AutoTimeMenuItem_Click(ByVal sender As System.Object, _
                      ByVal e As System.EventArgs) Handles AutoTimeMenuItem.Click
        If AuctionUtil.IsDefaultEnabled = True Then
            AuctionUtil.ShowReminderForm()
            Exit Sub
        End If


    End Sub


End Class
