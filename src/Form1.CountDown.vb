' Drives the auction page from one WinForms timer tick. Each tick counts, reloads, checks login
' and relays mail-driven price changes, and runs the end-of-auction routine when the countdown
' reaches zero. It then reads the current Yahoo! Auctions page from WebView1 to pick up the title,
' auction ID, payment options and seller pages. Last it updates the remaining-time display and
' fires automatic bids at set remaining times. Form-level flags and counters carry state between
' ticks; `sflag`, `STR_ADO_TMP` and `intTemp` decide whether a page is parsed again. `Option
' Compare Text` makes `=` and `<>` on strings case-insensitive but leaves `IndexOf` unaffected.
Option Compare Text
Imports System.Drawing
Imports System.Threading
Imports System.Web
Imports System.Windows.Forms
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms.WebView2
Imports System.Drawing.Drawing2D

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one pass of the countdown logic on each timer tick, and also drives the end-of-auction
    ''' and bidding actions from the values of `timeLeft`.
    ''' </summary>
    Private Sub CountDown_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles CountDown.Tick

        ' The timer is stopped for the whole tick because the body calls DoEvents and sleeps.
        ' Otherwise another Tick could start inside this one. It is switched back on at the end of
        ' the tick, before each early Exit Sub and in the Catch.
        CountDown.Enabled = False
        ' EN is a progress marker updated throughout the tick. Catch blocks append it to `M_Err`,
        ' so an error report shows how far the tick got.
        EN = 0

        Try

            EN = 22
            If timeLeft <> -1 Then '残り時間が－１でなければ処理継続

                ' Both counters grow by one per tick. `RefTime` gates the 600-tick block below and
                ' `RefTime2` gates the 9000-tick reload. `RefTime2` only returns to 0 after a
                ' reload or when the page is not an auction page.
                RefTime = RefTime + 1
                RefTime2 = RefTime2 + 1

                ' A periodic reload happens only while automatic bidding is armed, processing
                ' isn't suspended and more than 30 seconds remain. `mstrStatusCode` is cleared
                ' first so `CodeWeit1` waits for a fresh status code.
                If RefTime2 >= 9000 And syori_itizi_end = False And bolAutoBtnFrag = True And timeLeft > 30 Then
                    EN = 28
                    RELORD_Flag = True
                    WebView1.Reload()
                    mstrStatusCode = ""
                    CodeWeit1(mstrStatusCode)
                    RefTime2 = 0
                End If

                'サブメールの受信が有りか判定
                If Mail取得通知1 <> "" Then
                    ' A pending sub-mail notice is forwarded and then cleared, so each notice is
                    ' sent only once.
                    subメール送信3(Mail取得通知1)
                    Mail取得通知1 = ""
                    Time("")

                End If

                If Mailread = True And Mailread_cnt = 0 Then
                    ' `Mailread_cnt` set to 1 keeps the "processing received mail" log line from
                    ' being written again on later ticks.
                    Mailread_cnt = 1
                    txtIventLog.Text = txtIventLog.Text + vbCrLf + vbCrLf & Get_S_time() & "受信メールを処理中…" & vbCrLf
                End If



                If Mail取得Flag = True Then
                    ' A price change received by mail is applied to the automatic maximum price,
                    ' logged and confirmed by mail. The flag is then cleared, so the change is
                    ' applied once.
                    txtAutoNyuusatuKingaku.Text = Mail取得変更後価格
                    txtIventLog.Text = txtIventLog.Text + vbCrLf + vbCrLf & Get_S_time() & "自動MAX価格を" & txtAutoNyuusatuKingaku.Text & "円に更新しました"
                    subメール送信3(Me.Text.Replace("- Yahoo!オークション", "") + vbCrLf + vbCrLf + "自動MAX価格を【" + txtAutoNyuusatuKingaku.Text + "円】に更新しました")
                    Mail取得Flag = False
                    Time("")
                End If

                EN = 26
                ' `RefTime` is reset only when more than 30 seconds remain. Under 30 seconds it
                ' keeps growing, and this block's inner work is skipped.
                If RefTime >= 600 And syori_itizi_end = False And bolAutoBtnFrag = True Then
                    EN = 31

                    If timeLeft > 30 Then
                        '現在価格の再更新
                        RefTime = 0

                        'ログチェック submail MAXの定期送信
                        EN = 36
                        ' The login check runs only inside the window from the bid time to 180
                        ' seconds before it. With a bid time of 10 that window is `timeLeft` 10 to
                        ' 190.
                        If timeLeft >= Val(txtNyuusatuTime.Text) And timeLeft <= Val(txtNyuusatuTime.Text) + 180 AndAlso infoChk_logout = True Then
                            PUB_login_check()
                        End If
                        'ログチェックループ
                        EN = 43
                        If timeLeft >= Val(txtNyuusatuTime.Text) And timeLeft <= Val(txtNyuusatuTime.Text) + 180 AndAlso infoChk_logout = False And bol_LoginCheck = False Then
                            ' When `infoChk_logout` is off, `bol_LoginCheck` limits this check to
                            ' a single run per setting of the flag.
                            bol_LoginCheck = True
                            PUB_login_check()
                        End If

                        '携帯メール送信の判断
                        EN = 51
                        sub携帯メール送信判断()

                        'メールの自動価格変更チェック　Ver9チェック　追加
                        EN = 53
                        If info価格更新 = True And ChkKEIKA.Checked = True And zidou_Nyuusatu_kaishi_Flug = True And timeLeft > 30 AndAlso infoChk_SMTPport = "3" Then
                            Try
                                ' `Shared_Mail価格更新` runs on its own thread. The half-second sleep
                                ' and `DoEvents` give it a head start while the UI keeps pumping;
                                ' this Catch only sees errors raised while starting the thread.
                                Dim t_price As New Thread(New ThreadStart(AddressOf Shared_Mail価格更新))
                                t_price.Start()
                                Thread.Sleep(500)
                                Application.DoEvents()
                            Catch ex As Exception
                                subメール送信3(Me.Text.Replace("- Yahoo!オークション", "") + vbCrLf + vbCrLf + "エラー：【" + Mail取得変更後価格 + "】は整数ではありません。価格変更は無効です")

                            End Try

                        End If
                        EN = 61
                    End If
                End If
            End If

            '残り時間が”０”になった処理
            If timeLeft = 0 And syori_itizi_end = False Then

                ' All three timers are stopped so no other timer logic runs during the end
                ' routine, which waits and pumps messages.
                CountDown.Enabled = False
                Auction_Timer.Enabled = False
                Time_Kankaku.Enabled = False
                EN = 68

                txtCountDown.Text = "終了確認中"
                EN = 71
                Application.DoEvents()

                EN = 73
                ' Waits for the page load to finish, pauses, then calls `Time("")` before the end
                ' state is judged.
                BrowsLoadEnd_Main()  'ページロード完了の確認
                EN = 75
                SafeSleep_Main(5000)
                EN = 78
                Time("")

                EN = 80
                ' If `timeLeft` has gone to -1 or below by now, the automatic bid is marked as no
                ' longer started.
                If timeLeft <= -1 Then
                    zidou_Nyuusatu_kaishi_Flug = False
                End If

                EN = 85
                EN = 87
                '終了処理実行
                '------------------------------------------------
                EN = 98
                ImaSaikouNyuusatusya_Yes_No = False
                If timeLeft = 0 Or timeLeft <= -1 Then
                    outputString = "終了"
                    txtCountDown.Text = outputString
                    EN = 105
                    TextBox1.Text = ""
                    EN = 107
                    ' Setting `timeLeft` to -1 here means the test on the next `If` reduces to
                    ' `bolAutoBtnFrag`.
                    timeLeft = -1
                    EN = 109
                    st_temp = ""

                    If bolAutoBtnFrag = True And (timeLeft = 0 Or timeLeft <= -1) Then

                        EN = 112
                        VIEW1_NAVI_SAVE = True
                        SafeSleep_Main(6000)

                        ' The page is reopened from `urltmp` if it is set, otherwise from the URL
                        ' shown in `txtShowUrl`.
                        If urltmp <> vbNullString Then
                            WebView1_NaviGationExe(urltmp)
                        Else
                            WebView1_NaviGationExe(txtShowUrl.Text)
                        End If

                        EN = 123

                        Dim html = ""
                        Dim RS = False
                        ' This retries every 100 with `DoEvents` until the script call returns
                        ' without an exception. Unlike the page-parse loop further down, no
                        ' attempt counter ends it.
                        Do Until RS = True
                            Try
                                html = ""
                                WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                                WebView1_ExeScript_NaviWeit()
                                html = Mod_View1_jsHtml
                                EN = 131
                                RS = True
                            Catch ex As Exception
                                M_Err += "," & EN
                                Thread.Sleep(100)
                                Application.DoEvents()
                            End Try
                            EN = 137
                        Loop


                        EN = 140

                        '----------------------------------------------

                        Dim keytemp As String = txtLoginID.Text & " / 評価："
                        ' The win is judged by a text search: the page must contain the login ID
                        ' followed by " / 評価：". For ID "abc" the search text is "abc / 評価：".
                        If html.IndexOf(keytemp) <> -1 Then
                            txtIventLog.Text = txtIventLog.Text + vbCrLf + vbCrLf & Get_S_time() & "【あなたが落札しました！】"
                        Else
                            txtIventLog.Text = txtIventLog.Text + vbCrLf + vbCrLf & Get_S_time() & "【落札できませんでした】"
                        End If
                        ' The final price comes from `fnc_GetSEPrice("E_price")` and is appended
                        ' to the event log.
                        txtIventLog.Text = txtIventLog.Text + vbCrLf + vbCrLf & Get_S_time() & "★終値は" & fnc_GetSEPrice("E_price") & "円です★"
                        EN = 148
                        ' Only logs the shutdown message; the actual `shutdown()` call comes after
                        ' the logout step.
                        If ChkPcOFF.Checked = True And urltmp <> vbNullString Then
                            txtIventLog.Text = txtIventLog.Text + vbCrLf + vbCrLf & Get_S_time() & "ＰＣをシャットダウン実行"
                        End If

                        EN = 152
                        ' Sends the result mail, then runs the end bookkeeping: `End_Manage2`,
                        ' start info, the log file unless `infoChk_AucLogHozon` is set, and the
                        ' combo refresh.
                        subメール送信()

                        EN = 154
                        End_Manage2(1)

                        '------------------------------------------------
                        EN = 156
                        '------------------------------------------------
                        EN = 158
                        subStartInfo_Write()

                        EN = 160
                        If infoChk_AucLogHozon = False Then
                            subLogFile_Write()
                        End If
                        subコンボ更新()
                        Application.DoEvents()

                        '-logout_Source----------------------------------------------------------------------------
                        If infoChk_logout = True Then
                            Sub_logout()
                        End If
                        '-------------------------------------------------------------------------------
                        If ChkPcOFF.Checked = False Then
                            ' `End` terminates the application at once. On that path `shutdown()`
                            ' and the timer re-enabling below never run.
                            If infoChkAuctionEnd = True Then
                                End
                            End If

                        End If
                        '------------------------------------------------------------------------------
                        shutdown()

                    End If
                End If

                ' Timers come back on after the end routine whenever the process has not already
                ' been ended above.
                CountDown.Enabled = True
                Auction_Timer.Enabled = True
                Time_Kankaku.Enabled = True
            End If

            'urlタグからのデータ取得部分
            If timeLeft <> 0 Then
                ' Skipped only when `timeLeft` is exactly 0 here; the end routine above normally
                ' leaves it at -1.
                Set_BerUrl()
            End If

            ' `On_or_OFF` is the position of an auction URL pattern in `str_url`, or -1 when the
            ' page is not an auction page. Both path forms are accepted.
            On_or_OFF = str_url.IndexOf("auctions.yahoo.co.jp/jp/auction/")
            If On_or_OFF = -1 Then
                On_or_OFF = str_url.IndexOf("auctions.yahoo.co.jp/auction/")
            End If
            EN = 204

            ' A URL that differs from the last one seen (`STR_ADO_TMP`) counts as a new auction
            ' page. Clearing `txtCountDown` and `sflag` makes the parse block below run again.
            If On_or_OFF <> -1 And STR_ADO_TMP <> str_url And str_url <> vbNullString Then
                txtCountDown.Text = ""
                TextBox1.Text = ""
                sflag = False

                STR_ADO_TMP = str_url

            End If

            EN = 210
            ' The page is parsed only while `txtCountDown` is empty, which happens for a new URL
            ' or after the display was cleared.
            If txtCountDown.Text = vbNullString AndAlso On_or_OFF <> -1 Then

                ' A URL containing `tmp_badUrl` ends the tick early, with the timer re-enabled
                ' first.
                If str_url.IndexOf(tmp_badUrl) <> -1 Then
                    CountDown.Enabled = True
                    Exit Sub
                End If
                If sflag = False Then
                    現在の表示 = True
                    画面URL読込 = False
                    'プロダクトＩＤ取得。

                    Dim html = ""
                    Dim RS = False
                    ' `Count_Error` grows by one per attempt, starting from its current value. A
                    ' success resets it. Once it exceeds 5 in a failing attempt, `sflag` and `RS`
                    ' are set so the loop stops and the page is not parsed again.
                    Do Until RS = True
                        Try
                            Count_Error += 1
                            WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                            WebView1_ExeScript_NaviWeit()
                            html = Mod_View1_jsHtml

                            Try
                                Dim Form_Title_Start_Position As Integer = 0
                                Dim Form_Title_Last_Position As Integer = 0
                                Dim Form_Title As String = ""

                                'Yahooオークションの商品タイトルを切り抜きます。
                                Form_Title_Start_Position = html.IndexOf("productName") + 14
                                Form_Title_Last_Position = html.IndexOf("productCategoryID") - 3
                                Form_Title = Trim(html.Substring(Form_Title_Start_Position, Form_Title_Last_Position - Form_Title_Start_Position))
                                Me.Text = "dallanor" & "  /  商品 : " & Form_Title


                            Catch ex As Exception
                            End Try


                            ' An ended auction disables the time and bid buttons, sets `timeLeft`
                            ' to -1 and marks the page as parsed.
                            If html.IndexOf("このオークションは終了しています") <> -1 Then
                                btnGetTime.Enabled = False
                                btnAutoNyuusatu.Enabled = False
                                sflag = True
                                EN = 237
                                Count_Error = 0
                                timeLeft = -1
                                TextBox1.Text = ""
                            Else
                                btnGetTime.Enabled = True
                                btnAutoNyuusatu.Enabled = True
                            End If

                            RS = True
                            Count_Error = 0

                        Catch ex As Exception
                            M_Err += "," & EN

                            If Count_Error > 5 Then
                                sflag = True
                                RS = True
                                Count_Error = 0

                            End If
                            Thread.Sleep(100)
                            Application.DoEvents()
                        End Try
                    Loop
                    '--------------------------

                    Dim HTML2 = ""
                    WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                    WebView1_ExeScript_NaviWeit()
                    ' The HTML is fetched again here and trimmed; an empty result skips all of the
                    ' page analysis below.
                    HTML2 = Trim(Mod_View1_jsHtml)
                    If HTML2 <> "" Then

                        ' The auction ID is taken only when the page has no login link and is not
                        ' ended.
                        If HTML2.IndexOf("ログインする") = -1 And HTML2.IndexOf("このオークションは終了しています") = -1 Then

                            Try
                                Dim fullURL As String
                                ' The ID is the text after the last slash of the WebView2 source
                                ' URL. With no slash, `LastIndexOf` gives -1 and the whole URL is
                                ' kept.
                                fullURL = WebView1.CoreWebView2.Source.ToString

                                ' 最後のスラッシュの位置を取得
                                Dim lastSlashIndex As Integer = fullURL.LastIndexOf("/"c)

                                ' スラッシュの後ろの部分を取得
                                auctionID = fullURL.Substring(lastSlashIndex + 1)
                                ' A query after the ID (e.g. "?u=seller") is cut off.
                                auctionID = auctionID.Split("?"c)(0)

                                Time("")

                            Catch ex As Exception
                                MsgBox("オークションIDが取得できません")
                                CountDown.Enabled = True
                                Exit Sub
                            End Try

                        End If

                        '現在価格の取得サブルーチン

                        If Not bolAutoBtnFrag And HTML2.IndexOf("このオークションは終了しています") = -1 Then
                            ' This block runs only when automatic bidding is not armed. It
                            ' replaces the event log with a summary of payment methods, buy-now
                            ' and auto-extension, each found by plain text search.
                            txtIventLog.Text = "-【支払い方法】-" & vbCrLf
                            If HTML2.IndexOf("Yahoo!かんたん決済") <> -1 Then txtIventLog.Text = txtIventLog.Text & "◎Yahoo!かんたん決済" & vbCrLf
                            If HTML2.IndexOf("PayPay残高等") <> -1 Then txtIventLog.Text = txtIventLog.Text & "・PayPay残高払い" & vbCrLf
                            If HTML2.IndexOf("PayPayクレジット") <> -1 Then txtIventLog.Text = txtIventLog.Text & "・PayPayクレジット" & vbCrLf
                            If HTML2.IndexOf("クレジットカード") <> -1 Then txtIventLog.Text = txtIventLog.Text & "・クレジットカード" & vbCrLf
                            If HTML2.IndexOf("PayPay銀行支払い") <> -1 Then txtIventLog.Text = txtIventLog.Text & "・PayPay銀行支払い" & vbCrLf
                            If HTML2.IndexOf("銀行振込（振込先：PayPay銀行）") <> -1 Then txtIventLog.Text = txtIventLog.Text & "・銀行振込（振込先：PayPay銀行）" & vbCrLf
                            If HTML2.IndexOf("コンビニ支払い") <> -1 Then txtIventLog.Text = txtIventLog.Text & "・コンビニ支払い" & vbCrLf
                            txtIventLog.Text = txtIventLog.Text & vbCrLf

                            txtIventLog.Text = txtIventLog.Text & "-【即決】-" & vbCrLf
                            If HTML2.IndexOf("今すぐ落札") <> -1 Then
                                txtIventLog.Text = txtIventLog.Text & "◎あり" & vbCrLf
                                ' `bolSokketu` records whether a buy-now button text is on the
                                ' page.
                                bolSokketu = True
                            Else
                                txtIventLog.Text = txtIventLog.Text & "・なし" & vbCrLf
                                bolSokketu = False
                            End If

                            txtIventLog.Text = txtIventLog.Text & "-【自動延長】-" & vbCrLf
                            If HTML2.IndexOf("自動延長： あり") <> -1 Then
                                txtIventLog.Text = txtIventLog.Text & "・あり" & vbCrLf
                                ' `ZirashiCheck` is False when auto-extension is on. The reload
                                ' ten seconds before the bid time, further down, only runs in that
                                ' case.
                                ZirashiCheck = False
                            Else
                                txtIventLog.Text = txtIventLog.Text & "◎なし" & vbCrLf
                                ZirashiCheck = True
                            End If

                            EN = 370
                            ' A negative value from `Get_NextPrice` means no next price, and the
                            ' price box is left unchanged.
                            If Get_NextPrice() > -1 Then
                                txtAutoNyuusatuKingaku.Text = Get_NextPrice()
                            End If

                            '個数表示限定
                            EN = 374

                            Try
                                If HTML2.IndexOf("個数") <> -1 Then
                                    Dim index_int_KosuHan As Integer = 0
                                    ' The quantity is the single character just before the `<!--
                                    ' -->個` marker; for `3<!-- -->個` it is "3". If the marker is
                                    ' missing, the index becomes -2, `Substring` throws and
                                    ' `int_KosuHan` is set to -1.
                                    index_int_KosuHan = HTML2.IndexOf("<!-- -->個") - 1
                                    int_KosuHan = Trim(HTML2.Substring(index_int_KosuHan, 1))
                                    EN = 384
                                End If

                            Catch ex As Exception
                                M_Err += "," & EN
                                int_KosuHan = -1
                            End Try
                            EN = 389
                            'アドレス選択の有無を確認　即決の表示決定
                            If 画面選択切替 = True AndAlso (Rad_2.Checked Or Rad_3.Checked) Then

                                ' Seller rating, other-auctions and question page addresses are
                                ' resolved only when screen switching is on and `Rad_2` or `Rad_3`
                                ' is selected.
                                str_addtemp1 = RES_ADDRESS("HYOUKA")
                                str_addtemp2 = RES_ADDRESS("SONOTA_AUC")
                                str_addtemp3 = RES_ADDRESS("SHITUMON")
                            End If
                            EN = 397
                            EN = 402
                        End If

                        ' Marks the page as parsed. The block above then stays off until the URL
                        ' changes or the page stops being an auction page.
                        sflag = True
                        '----------------------------------------------------------------------------------------------

                        If HTML2.IndexOf("ログインする") = -1 And HTML2.IndexOf("このオークションは終了しています") = -1 Then
                            ' `intTemp` 0 means logged in on a live auction, and 1 means the login
                            ' link was found. The button logic near the end of the tick reads it.
                            intTemp = 0
                            EN = 408
                            EN = 414
                            '-画面選択処理-------------------------------------------------------------------------------------------------------------------
                            '-評価表記-------------------------------------------------------------------------------------------------------------------
                            If 画面選択切替 = True AndAlso int_seni <> 0 Then
                                time_bol = True
                                ''--評価-----------------------------------------------------------------------------

                                EN = 418
                                If str_addtemp1 <> vbNullString Then
                                    WebBrowser3.Navigate(str_addtemp1)
                                    EN = 421

                                    ' Busy-waits with `DoEvents` until the legacy `WebBrowser`
                                    ' finishes loading, then searches the page for the rating
                                    ' breakdown.
                                    While WebBrowser3.ReadyState <> WebBrowserReadyState.Complete
                                        My.Application.DoEvents()
                                    End While

                                    EN = 425

                                    Find(WebBrowser3, "直近の評価の内訳")

                                End If

                                EN = 429
                                If str_addtemp2 <> vbNullString Then

                                    WebBrowser4.Navigate(str_addtemp2)

                                    While WebBrowser4.ReadyState <> WebBrowserReadyState.Complete
                                        My.Application.DoEvents()
                                    End While
                                    EN = 435
                                    ' The other-auctions view is scrolled down 310 pixels after
                                    ' loading.
                                    WebBrowser4.Document.Window.ScrollTo(0, 310)

                                End If

                                '-質問天結果メール-----------------------------------------------------------------------------
                                EN = 439
                                WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                                WebView1_ExeScript_NaviWeit()
                                ' The question panel is shown only when the main page contains
                                ' "回答済み" (answered). Otherwise it is collapsed.
                                If (Mod_View1_jsHtml.IndexOf("回答済み") <> -1) Then

                                    EN = 443
                                    If str_addtemp3 <> vbNullString Then

                                        WebBrowser5.Navigate(str_addtemp3)

                                        While WebBrowser5.ReadyState <> WebBrowserReadyState.Complete
                                            My.Application.DoEvents()
                                        End While
                                        EN = 449
                                        Find(WebBrowser5, "目を表示")

                                    End If

                                    SplitContainer5.Panel2Collapsed = False
                                Else
                                    SplitContainer5.Panel2Collapsed = True
                                End If


                            End If
                            EN = 460
                        Else
                            If HTML2.IndexOf("このオークションは終了しています") = -1 Then
                                ' The login prompt is queued only for a live auction, never for an
                                ' ended one.
                                intTemp = 1
                            End If
                        End If
                    End If

                End If
                EN = 465
            End If


            '-残り時間表記----------------------------------------------------------------------------------
            EN = 471
            ' Days are prefixed only when `day` is positive. For example, day 1, hour 2, min 3 and
            ' sec 4 give "1日+ 2時間_3分_4秒", and `TextBox1` shows the raw seconds.
            If timeLeft > 0 And timer_flag = True Then
                EN = 473
                outputString = hour & "時間_" & min & "分_" & sec & "秒"
                EN = 475

                If day > 0 Then
                    outputString = day & "日+ " & outputString
                    txtCountDown.Text = outputString
                    TextBox1.Text = timeLeft & "秒"
                    lblTime.Text = "残り：" & outputString
                Else

                    txtCountDown.Text = outputString
                    TextBox1.Text = timeLeft & "秒"
                    lblTime.Text = "残り：" & outputString
                End If
                EN = 486
            End If

            EN = 488

            EN = 489
            ' Leaving the auction pages resets the countdown, counters, buttons, title and auction
            ' ID so a later auction page starts clean.
            If On_or_OFF = -1 Then
                bolNLkchk = False
                timeLeft = -1
                RefTime = 0
                RefTime2 = 0
                btnGetTime.Enabled = False
                btnAutoNyuusatu.Enabled = False
                txtCountDown.Text = ""
                TextBox1.Text = ""
                lblTitle.Text = ""
                lblTime.Text = ""
                Me.Text = "dallanor"


                EN = 501
                tmp_CHKTXT = ""
                auctionID = ""
                btn_CHK.Enabled = False


                EN = 508
                ' The log and automatic price are cleared only when the page had been parsed and
                ' no automatic bid was started. A running automatic bid keeps its settings.
                If sflag = True And zidou_Nyuusatu_kaishi_Flug = False Then
                    txtIventLog.Text = ""
                    bolAutoBtnFrag = False
                    txtAutoNyuusatuKingaku.Text = ""
                    temp10 = False
                    lbl_zyotai.Text = "" '状態表示
                    EN = 516
                    EN = 523
                    EN = 528
                End If

                EN = 533
                sflag = False
                EN = 535
                ' An empty log is replaced by a hint to open a running auction page.
                If txtIventLog.Text.Trim() = vbNullString Then

                    txtIventLog.Text = vbCrLf & "開催中のオークションページへ移動すると自動入札予約が可能になります"

                    TextBox1.Text = ""
                End If

                EN = 539
                現在の表示 = False


                EN = 541
                EN = 542

                EN = 550

                EN = 553
                EN = 554

                EN = 556
            Else
                ' With `intTemp` 0 the bid button is enabled, and the check button is enabled too
                ' unless an automatic bid is running.
                If intTemp = 0 Then

                    btnAutoNyuusatu.Enabled = True

                    If zidou_Nyuusatu_kaishi_Flug = False Then
                        btn_CHK.Enabled = True
                    End If

                ElseIf intTemp = 1 Then
                    btnAutoNyuusatu.Enabled = False
                    btn_CHK.Enabled = False
                    ' Raising `intTemp` to 2 makes the login dialog appear once, not on every
                    ' tick.
                    intTemp = intTemp + 1
                    EN = 568
                    Dim msg As Long
                    ' Yes clicks the login button and enables `btn_urimon`; No disables it.
                    msg = MsgBox("ログインされていません" & vbCrLf & "今すぐログインしますか？", vbYesNo, "確認")
                    Select Case msg
                        Case vbYes
                            btnLogin.PerformClick()
                            btn_urimon.Enabled = True
                        Case vbNo
                            btn_urimon.Enabled = False
                    End Select
                    EN = 579
                End If
            End If

            EN = 581
            ' Under 600 seconds left, -1 included, both time displays turn red; otherwise they are
            ' blue.
            If timeLeft < 600 Then
                txtCountDown.ForeColor = Color.Red
                lblTime.ForeColor = Color.Red
            Else
                txtCountDown.ForeColor = Color.MediumBlue
                lblTime.ForeColor = Color.MediumBlue
            End If

            EN = 589
            Try
                ' The day name from "ddd" follows the current culture.
                lbl_time.Text = DateTime.Today.ToString("MM月dd日(ddd)") & vbCrLf & DateTime.Now.ToString("HH:mm:ss")


            Catch ex As Exception
                M_Err += "," & EN
                EN = 593
            End Try

            EN = 595
            ' An immediate bid request is carried out once and then cleared. `btnNyuusatu` is
            ' disabled while the bid runs.
            If sokuNyuusatuExecute = True And zidou_Nyuusatu_kaishi_Flug = True And syori_itizi_end = False Then

                EN = 598
                btnNyuusatu.Enabled = False
                EN = 600
                VIEW1_NAVI_SAVE = True
                EN = 603
                Zidou_Nyuusatu_ZIkko() '入札ボタンクリック
                EN = 609
                sokuNyuusatuExecute = False
                EN = 612

                EN = 617

                EN = 621
                ' `VIEW1_NAVI_SAVE` is kept True after the bid only when `bolSeniKyoka` is set.
                If bolSeniKyoka = False Then
                    VIEW1_NAVI_SAVE = False
                End If
                EN = 625
                btnNyuusatu.Enabled = True
                EN = 627
            End If


            EN = 629
            ' With auto-extension on, the auction page is reopened on the tick where `timeLeft`
            ' equals the bid time plus 10 exactly. A bid time of 5 fires at 15, and a tick that
            ' skips that second does not fire.
            If zidou_Nyuusatu_kaishi_Flug = True And ZirashiCheck = False AndAlso Val(txtNyuusatuTime.Text) + 10 = timeLeft And zidou_Nyuusatu_kaishi_Flug = True And syori_itizi_end = False Then
                EN = 633
                VIEW1_NAVI_SAVE = True
                EN = 636
                Time("")
                WebView1_NaviGationExe(urltmp)
                EN = 639
            End If

            EN = 642

            EN = 643
            If timeLeft > 0 And syori_itizi_end = False And zidou_Nyuusatu_kaishi_Flug = True Then

                EN = 646
                ' VB turns the text into a number for this addition, so "5" + 1 is 6 and the bid
                ' fires at 6 seconds left. Non-numeric text throws and falls to the outer Catch,
                ' unlike the `Val` calls elsewhere.
                If txtNyuusatuTime.Text + 1 = timeLeft Then
                    EN = 648
                    VIEW1_NAVI_SAVE = True
                    Zidou_Nyuusatu_ZIkko() '入札ボタンクリック
                    EN = 652
                    EN = 656

                    If bolSeniKyoka = False Then
                        VIEW1_NAVI_SAVE = False
                    End If
                    EN = 660

                End If
                EN = 662

            End If

            '再入札制限 ON/OFF
            EN = 664
            ' While re-bidding is allowed and `Sainyuusatu_cnt` is nonzero, a bid is sent on every
            ' tick with time left.
            If timeLeft > 0 And syori_itizi_end = False And zidou_Nyuusatu_kaishi_Flug = True AndAlso Sainyuusatu_Kyoka = True And Sainyuusatu_cnt <> 0 Then
                EN = 668
                VIEW1_NAVI_SAVE = True
                Zidou_Nyuusatu_ZIkko() '入札ボタンクリック

                EN = 672
                EN = 676
                If bolSeniKyoka = False Then
                    VIEW1_NAVI_SAVE = False
                End If
                EN = 680
            End If


            CountDown.Enabled = True

        Catch ex As Exception
            ' The error path records the progress marker and reads NTP time. It counts failures:
            ' `keika_flag` goes False after more than 5, and until then it stays True and the
            ' highest-bidder flag is cleared.
            M_Err += "," & EN
            M_Err = EN


            Dim tmp_DT_Now As Object
            tmp_DT_Now = NTPTime()
            Count_Error_Sub += 1

            If Count_Error_Sub > 5 Then
                keika_flag = False
            Else
                keika_flag = True
                ImaSaikouNyuusatusya_Yes_No = False
            End If

            ' Processing is resumed and all timers are restarted, so one failed tick does not stop
            ' the countdown. The page is then reopened from `urltmp`.
            syori_itizi_end = False

            CountDown.Enabled = True
            Time_Kankaku.Enabled = True
            Auction_Timer.Enabled = True
            WebView1_NaviGationExe(urltmp)
            Time("")


            txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "エラー情報：9999" & vbCrLf & "[" & timeLeft & "]"
            Try
                WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                WebView1_ExeScript_NaviWeit()
                ' The current page HTML is saved together with the exception, log, error markers,
                ' NTP time, `timeLeft` and OS info. A failure while saving is ignored.
                PUB_ERROR_SAVE(Mod_View1_jsHtml, ex.ToString & mod_Iflog & vbCrLf & "InErrCD:" & M_Err & vbCrLf & "NP:" & tmp_DT_Now & vbCrLf & "ntime:" & timeLeft & vbCrLf & "OS:" & InfointOS_Di, "")
            Catch ex2 As Exception
            End Try

            Try
                ' An error mail is sent only while an automatic bid is running.
                If zidou_Nyuusatu_kaishi_Flug = True Then
                    subメール送信()
                End If
            Catch ex3 As Exception
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Each completed navigation of `WebBrowser3` resets `bol_seniEnd1` to False.
    ''' </summary>
    Private Sub webBrowser3_Navigated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles WebBrowser3.Navigated
        bol_seniEnd1 = False
    End Sub

End Class
