' Automates bidding on an auction item page held in two WebView2 controls: one copy of the page
' supplies the next bid amount and whether the user is already the highest bidder, and the other
' is where the bid form is filled in and submitted. Zidou_Nyuusatu_ZIkko runs the first bid. It
' stops the CountDown and Time_Kankaku timers, compares the next bid with the reserve in
' txtAutoNyuusatuKingaku, and then either places the bid or hands off to sub再入札判断.
' Sainyuusatu_zikkou handles a rebid on the form that is already loaded. The class-level flags
' Sainyuusatu_Kyoka, Sainyuusatu_cnt, ImaSaikouNyuusatusya_Yes_No and syori_itizi_end carry state
' between these calls and the timer-driven code. Every retry loop shares the Count_Error counter
' and gives up once it exceeds intErrLoop.
Option Compare Text
Imports TKMP
Imports System.Web
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Drawing.Printing
Imports System.Math
Imports Microsoft.Web.WebView2
Imports System.Net.NetworkInformation

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Zidou_Nyuusatu_ZIkko()

        ' ExeFlg is raised as soon as a bidding pass starts, before any network or page checks.
        ExeFlg = True

        ' A missing network connection is only written to the log. The method still goes on to
        ' navigate and bid, so the retry loops below are what absorb any failures that follow.
        Try
            '--インターネット未接続チェック-------------------------------------------------------
            If NetworkInterface.GetIsNetworkAvailable = False Then
                txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "インターネット未接続です"
            End If
        Catch ex As Exception
            'エラーログ取得
            M_Err = M_Err & "," & EN
        End Try

        ' Both timers are stopped and syori_itizi_end is set so that timer ticks don't start a
        ' second pass while this one is still polling the page. They are switched back on at the
        ' end of the method and on the early-exit paths that restart them.
        CountDown.Enabled = False
        Time_Kankaku.Enabled = False   '待機タイマーを停止
        syori_itizi_end = True            '処理中

        ' The page is reloaded in the second view and its full HTML is read back through
        ' Mod_View2_jsHtml. Each ExeScriptAsync call is paired with its NaviWeit call, which waits
        ' for the result before the text is used.
        WebView2_NaviGationExe(urltmp)

        WebView2_ExeScriptAsync("document.documentElement.outerHTML")

        WebView2_ExeScript_NaviWeit()

        '入札金額取得Start-----------------------------------------------------------------------
        '"nextBid":(金額),
        '再入札許可追加再取得

        If Mod_View2_jsHtml.IndexOf("最高額入札者です") = -1 Then

            ' messege_show is set on every pass where the page does not say the user is the
            ' highest bidder. This lets the highest-bidder branch below log its message once after
            ' each such pass.
            messege_show = True

            ' Sainyuusatu_cnt is zero when no rebid has been submitted yet. In that case a fresh
            ' bid is placed here; otherwise the rebid loop in the Else branch is used instead.
            If Sainyuusatu_cnt = 0 Then
                ' This local Sai_price hides the class-level field of the same name, so the amount
                ' worked out here is not seen by previousBid or Sainyuusatu_zikkou.
                Dim Sai_price As Integer = 0
                Dim bolExit_do_LOOP1_OK As Boolean = False
                Do Until bolExit_do_LOOP1_OK
                    Try
                        ' Count_Error is incremented before each attempt and reset to zero on
                        ' success or when giving up. For example, with intErrLoop at 5, the sixth
                        ' failure logs error 0001 and leaves the loop.
                        Count_Error = Count_Error + 1

                        NyuusatuMaeKingakuSet = ""
                        WebView2_ExeScriptAsync("document.documentElement.outerHTML")
                        WebView2_ExeScript_NaviWeit()
                        NyuusatuMaeKingakuSet = Mod_View2_jsHtml

                        Dim intStart_pos As Integer = 0
                        Dim intEnd_pos As Integer = 0

                        ' The amount is read from the page source as the text that starts a fixed
                        ' 18 characters after the first "nextBid" match and runs up to the next
                        ' comma. That text is trimmed and implicitly converted to Integer, and any
                        ' parse or Substring failure falls into the Catch and triggers a retry.
                        intStart_pos = NyuusatuMaeKingakuSet.IndexOf("nextBid") + 18
                        intEnd_pos = NyuusatuMaeKingakuSet.IndexOf(",", intStart_pos)

                        Sai_price = Trim(NyuusatuMaeKingakuSet.Substring(intStart_pos, intEnd_pos - intStart_pos))

                        bolExit_do_LOOP1_OK = True
                        Count_Error = 0

                    Catch ex As Exception
                        'エラーログ取得
                        M_Err = M_Err & "," & EN

                        ' When retries run out, Sai_price keeps whatever value it held, usually 0,
                        ' and execution continues to the limit checks below with that value.
                        If Count_Error > intErrLoop Then
                            If Not (bolSokketu_nomi) Then
                                txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "エラー情報：0001"
                            End If
                            bolExit_do_LOOP1_OK = True
                            Count_Error = 0
                        End If
                        Thread.Sleep(100)
                        Application.DoEvents()
                    End Try
                    ' EN is overwritten as steps complete, so each Catch appends the most recently
                    ' passed step number to M_Err.
                    EN = 1669
                Loop

                Try
                    ' The boost adjustment runs only once per item, because PriceLimitCnt is
                    ' incremented when it applies, and only while the boost box is checked. nakami
                    ' keeps the original limit so the log can show how much it was raised.
                    If PriceLimitCnt = 0 And chkブースト.Checked Then
                        Dim Sai_Price_Limit As Integer = 0
                        Sai_Price_Limit = Integer.Parse(txtAutoNyuusatuKingaku.Text)

                        EN = 1679
                        Dim nakami As Integer = Sai_Price_Limit

                        EN = 1681
                        If Sai_price > Sai_Price_Limit Then
                            If FNC_LOW_PRICE_LEVEL(Sai_Price_Limit) = True Then

                                ' The comparison is repeated after FNC_LOW_PRICE_LEVEL is called.
                                ' If at this point nakami is 5000 and Sai_Price_Limit holds 5500,
                                ' the log reports 500 yen and the reserve box is overwritten with
                                ' 5500.
                                If Sai_price <= Sai_Price_Limit Then
                                    txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "MAX価格を【 " & Sai_Price_Limit - nakami & " 円 】引き上げました"
                                    txtAutoNyuusatuKingaku.Text = Sai_Price_Limit

                                    PriceLimitCnt = PriceLimitCnt + 1
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception
                    'エラーログ取得
                    M_Err = M_Err & "," & EN

                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "##"
                End Try

                EN = 1696
                ' The reserve is read back from the text box, so a boost applied above takes
                ' effect here. For example, a next bid of 3200 against a reserve of 3000 skips
                ' bidding entirely.
                If Sai_price > Val(txtAutoNyuusatuKingaku.Text) Then
                    '入札せずに待機
                    EN = 1699
                    ' When Mail受信待機 is False, the over-limit case is logged and passed to 終了分岐処理.
                    ' When it is True, the item is reloaded and the timers restart, so the check
                    ' runs again on a later tick.
                    If Not (Mail受信待機) Then
                        EN = 1701
                        txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "入札可能額が【" & Sai_price & "円】、" & vbCrLf & _
                                                                  "予約価格の【" & txtAutoNyuusatuKingaku.Text & "円】を超えています"
                        EN = 1704
                        ImaSaikouNyuusatusya_Yes_No = False

                        EN = 1707
                        終了分岐処理(Sai_price)
                    Else
                        WebView1_NaviGationExe(urltmp)

                        EN = 1711
                        CountDown.Enabled = True            '待機タイマースタート
                        Time_Kankaku.Enabled = True   '待機タイマーを開始

                        syori_itizi_end = False             '処理中フラグオフ
                        EN = 1716
                        ImaSaikouNyuusatusya_Yes_No = False

                        EN = 1719
                    End If
                    EN = 1721
                    Exit Sub
                End If
                ' A next bid that failed to parse, leaving Sai_price at 0, is sent as a bid of 1
                ' instead of an empty amount.
                If Sai_price = 0 Then
                    Sai_price = 1
                    EN = 1726
                End If
                EN = 1730
                ' In teasing mode, and when MAX bidding is checked, the parsed amount is replaced
                ' by the full reserve. If both apply the result is the same, because the MAX
                ' assignment comes second and uses the same value.
                If ZirashiCheck = True Then
                    Sai_price = txtAutoNyuusatuKingaku.Text
                End If
                EN = 1735
                If chkMAX入札.Checked = True Then
                    Sai_price = txtAutoNyuusatuKingaku.Text
                End If

                '再入札_S_Start------------------------------------------------------------------
                View2_NCT = ""

                ' These scripts are started without awaiting their results. The button click opens
                ' the bid dialog, the price is typed into inputPrice, and the second button in
                ' modalArea is clicked. MyCodeWeit pauses between steps so each one can finish
                ' before the next begins.
                WebView1.ExecuteScriptAsync("document.getElementById('bidButtonGroup').getElementsByTagName('button')[0].click();")

                WebView1.ExecuteScriptAsync("document.getElementById('inputPrice').value = '" & Sai_price & "';")

                MyCodeWeit(100)

                WebView1.ExecuteScriptAsync("document.getElementById('modalArea').getElementsByTagName('button')[1].click();")

                MyCodeWeit(200)

                If chk焦らし入札.Checked = False Then
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "自動入札開始！" & vbCrLf
                Else
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "焦らし入札開始"
                End If

                ' The confirmation page is polled until its HTML contains the bid submit button;
                ' forms[1] is then submitted. If the button is missing, the code throws on
                ' purpose, and that exception becomes one more retry.
                Dim bolExit_do_LOOP2_OK As Boolean = False
                Dim strSearch As String = ""
                Do Until bolExit_do_LOOP2_OK
                    Try
                        Count_Error = Count_Error + 1
                        'View1取得-------------------------------------
                        WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                        WebView1_ExeScript_NaviWeit()
                        strSearch = Mod_View1_jsHtml
                        '--------------------------------------------------
                        If strSearch.IndexOf("SubmitBox__button--bid") <> -1 Then
                            WebView1_ExeScriptAsync("document.forms[1].submit();")

                            WebView1_ExeScript_NaviWeit()

                            ' CodeWeit1 is given mstrStatusCode after the submit. The "bid placed"
                            ' line is logged only in teasing mode, and only when it differs from
                            ' the last one written through st_temp.
                            CodeWeit1(mstrStatusCode)

                            bolExit_do_LOOP2_OK = True
                            Count_Error = 0
                            If chk焦らし入札.Checked = True Then
                                If st_temp <> Sai_price & "円で入札しました" Then
                                    st_temp = Sai_price & "円で入札しました"
                                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & st_temp
                                End If
                            End If
                            EN = 1775
                        Else
                            mod_Iflog = "【Else】"
                            Throw New Exception
                        End If

                    Catch ex As Exception
                        'エラーログ取得
                        M_Err = M_Err & "," & EN
                        ' NTPTime is called on every failed attempt, before the retry limit is
                        ' checked.
                        NTPTime()
                        If Count_Error > intErrLoop Then
                            txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "エラー情報：0002"

                            ' After the final failure, the last captured HTML is searched for the
                            ' auction-ended text and the system-error text so that the log can
                            ' name the cause. Any exception raised by this lookup is ignored.
                            Try
                                If strSearch.IndexOf("このオークションは既に終了しています。") <> -1 Then
                                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "◆既に終了したオークションです◆"
                                ElseIf strSearch.IndexOf("システムエラーが発生しました") <> -1 Then
                                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "◆ヤフオク側でシステムエラーが発生しています◆"
                                End If
                            Catch ex1 As Exception
                            End Try

                            bolExit_do_LOOP2_OK = True
                            Count_Error = 0
                            EN = 1786
                            ' On giving up, Time is called with the item URL, and a notification
                            ' goes out through subメール送信.
                            Time(urltmp)

                            EN = 1788
                            EN = 1802

                            subメール送信()

                            EN = 1805
                        End If
                        Thread.Sleep(100)
                        Application.DoEvents()
                    End Try
                    EN = 1810
                Loop

                EN = 1812
                ' Once the bid has been submitted, or has failed, sub再入札判断 decides what happens
                ' next.
                sub再入札判断()
                EN = 1814
            Else
                ' When a rebid is already in progress, sub再入札判断 is called repeatedly for as long
                ' as Sainyuusatu_Kyoka stays True. Sainyuusatu_zikkou sets it False on its exit
                ' paths other than a successful submit.
                Do While Sainyuusatu_Kyoka
                    sub再入札判断()
                Loop
            End If

            EN = 1820
            ' Sai_Price_BackUp is cleared so that the next rebid does not treat its first amount
            ' as unchanged.
            Sai_Price_BackUp = 0
            EN = 1822
        Else
            EN = 1824
            '既に最高額入札者ですの場合-------------------------------------------------
            '再入札条件ｾｯﾄ？-------------------------------------------------------

            EN = 1827
            ' The highest-bidder message, view reload and rebid reset happen only on the first
            ' pass after a pass where the user was not the highest bidder. Later passes just keep
            ' ImaSaikouNyuusatusya_Yes_No set to True.
            If messege_show = True Then
                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "あなたが、最高入札者です。"
                ImaSaikouNyuusatusya_Yes_No = True

                WebView1_NaviGationExe(urltmp)

                messege_show = False
                Sainyuusatu_Kyoka = False
                EN = 1835
                Sainyuusatu_cnt = 0
            End If

            EN = 1840
            ImaSaikouNyuusatusya_Yes_No = True

            EN = 1842
        End If
        EN = 1844
        ' This restarts the timers on the paths that reach the end of the method. Paths that leave
        ' early through Exit Sub restart them only in the Mail受信待機 case.
        CountDown.Enabled = True            '待機タイマースタート
        Time_Kankaku.Enabled = True   '待機タイマーを開始
        syori_itizi_end = False             '処理中フラグオフ

        EN = 1849
    End Sub

    ''' <summary>
    ''' Clears the class-level Sai_price and then assigns to it the WebView1 page HTML captured in
    ''' Mod_View1_jsHtml.
    ''' </summary>
    Private Sub previousBid()
        Sai_price = 0
        WebView1_ExeScriptAsync("document.documentElement.outerHTML")
        WebView1_ExeScript_NaviWeit()
        Sai_price = Mod_View1_jsHtml
    End Sub

    ''' <summary>
    ''' Carries out one rebid on the form already loaded in WebView1. It reads the amount in the Bid
    ''' field and waits if that amount equals the one used for the previous rebid. It then checks
    ''' whether the page now shows the user as highest bidder, applies the one-time boost, and
    ''' either hands off to 終了分岐処理, reloads for teasing mode, or submits the form and sets
    ''' Sainyuusatu_Kyoka. Integer.Parse throws on a reserve box that is empty or non-numeric, and
    ''' no handler in this method catches that error.
    ''' </summary>
    Private Sub Sainyuusatu_zikkou()
        '再入札実行

        EN = 1868
        Dim Sai_Price_Limit As Integer = 0

        Sai_Price_Limit = Integer.Parse(txtAutoNyuusatuKingaku.Text)

        EN = 1873

        EN = 1876

        Dim bolExit_do_LOOP1_OK As Boolean = False

        Do Until bolExit_do_LOOP1_OK
            Try
                Count_Error = Count_Error + 1
                EN = 1880
                Sai_price = 0
                Try
                    ' The Bid field is read from forms[0] first. If that throws, for example
                    ' because the result does not convert to Integer, the same field is read from
                    ' forms[1].
                    WebView1_ExeScriptAsync("document.forms[0].elements['Bid'].value;")
                    WebView1_ExeScript_NaviWeit()
                    Sai_price = Mod_View1_jsHtml

                Catch ex As Exception
                    WebView1_ExeScriptAsync("document.forms[1].elements['Bid'].value;")
                    WebView1_ExeScript_NaviWeit()
                    Sai_price = Mod_View1_jsHtml
                End Try

                EN = 1888

                ' If the field still shows the amount from the previous rebid, it is polled every
                ' 100 ms, now reading forms[1] first, until the amount changes. The class-level
                ' LoopCnt caps this at 50 polls, roughly five seconds plus script time.
                If Sai_Price_BackUp = Sai_price Then

                    While Sai_Price_BackUp = Sai_price And LoopCnt < 50

                        EN = 1892
                        Application.DoEvents()
                        EN = 1894
                        Sai_price = 0
                        Try
                            WebView1_ExeScriptAsync("document.forms[1].elements['Bid'].value;")
                            WebView1_ExeScript_NaviWeit()
                            Sai_price = Mod_View1_jsHtml

                        Catch ex As Exception
                            WebView1_ExeScriptAsync("document.forms[0].elements['Bid'].value;")
                            WebView1_ExeScript_NaviWeit()
                            Sai_price = Mod_View1_jsHtml
                        End Try
                        LoopCnt = LoopCnt + 1
                        EN = 1899
                        Threading.Thread.Sleep(100)
                        EN = 1901
                    End While

                End If

                EN = 1904
                ' Reaching 50 polls means the amount never changed. The rebid is abandoned, the
                ' item is reloaded, and LoopCnt and Count_Error are reset before returning, so the
                ' next call starts from zero.
                If LoopCnt = 50 Then
                    Sainyuusatu_Kyoka = False
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & "再入札に失敗しました、設定時刻に再試行します。"
                    EN = 1908
                    EN = 1909
                    WebView1_NaviGationExe(urltmp)

                    EN = 1911
                    ImaSaikouNyuusatusya_Yes_No = False

                    EN = 1914
                    EN = 1915
                    LoopCnt = 0
                    Count_Error = 0
                    Exit Sub
                End If

                ' LoopCnt is reset here after a read that is not abandoned, and above when one is.
                LoopCnt = 0
                Count_Error = 0
                bolExit_do_LOOP1_OK = True
            Catch ex As Exception
                'エラーログ取得
                M_Err = M_Err & "," & EN
                ' Once read failures exceed intErrLoop, the rebid is abandoned in the same way as
                ' after 50 unchanged polls. The difference is that LoopCnt is not reset here.
                If Count_Error > intErrLoop Then
                    Count_Error = 0
                    Sainyuusatu_Kyoka = False
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & "再入札に失敗しました、設定時刻に再試行します。"
                    WebView1_NaviGationExe(urltmp)
                    ImaSaikouNyuusatusya_Yes_No = False
                    Exit Sub
                End If
                Thread.Sleep(100)
                Application.DoEvents()
            End Try
            EN = 1930
        Loop

        EN = 1932

        ' The amount just read is stored so that the next call can tell whether the page has moved
        ' on.
        Sai_Price_BackUp = Sai_price

        EN = 1934

        bolExit_do_LOOP1_OK = False

        EN = 1936
        ' The full WebView1 HTML is captured for the highest-bidder check. If retries run out,
        ' strSainyuusatu_Kakunin stays empty, so the check below falls through to the price
        ' branches.
        Do Until bolExit_do_LOOP1_OK
            Try
                Count_Error = Count_Error + 1
                EN = 1940
                strSainyuusatu_Kakunin = ""
                WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                WebView1_ExeScript_NaviWeit()
                strSainyuusatu_Kakunin = Mod_View1_jsHtml

                EN = 1943
                bolExit_do_LOOP1_OK = True
                Count_Error = 0

            Catch ex As Exception
                'エラーログ取得
                M_Err = M_Err & "," & EN
                If Count_Error > intErrLoop Then
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "エラー情報：0004"
                    bolExit_do_LOOP1_OK = True
                    Count_Error = 0
                End If
                Thread.Sleep(100)
                Application.DoEvents()
            End Try
            EN = 1955
        Loop

        EN = 1957
        ' If the page says the user is currently the highest bidder, the rebid cycle is finished.
        ' The counters and Sainyuusatu_Kyoka are cleared and the bid button is enabled again.
        If strSainyuusatu_Kakunin.IndexOf("あなたが現在の最高額入札者です") <> -1 Then
            WebView1_NaviGationExe(urltmp)

            EN = 1960

            EN = 1964
            ImaSaikouNyuusatusya_Yes_No = True
            EN = 1966
            txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "あなたが現在の最高入札者です！" & vbCrLf

            txtIventLog.Text = txtIventLog.Text & vbCrLf & "■■■■■■■■■■■■■■■■■" & vbCrLf

            EN = 1969
            Sainyuusatu_cnt = 0
            EN = 1971
            Sainyuusatu_Kyoka = False
            btnNyuusatu.Enabled = True
        ElseIf Sai_price = 0 Then
        Else

            EN = 1976
            Try
                ' This is the same one-time boost as in Zidou_Nyuusatu_ZIkko, except that the
                ' raised limit is also written into the Bid field of forms[0], or forms[1] if that
                ' fails, and then becomes Sai_price.
                If PriceLimitCnt = 0 And chkブースト.Checked Then
                    Dim intPriceLimit_Bak As Integer = Sai_Price_Limit

                    If Sai_price <> 0 And Sai_price > Sai_Price_Limit Then
                        If FNC_LOW_PRICE_LEVEL(Sai_Price_Limit) = True Then

                            If Sai_price <= Sai_Price_Limit Then
                                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "MAX価格を【 " & Sai_Price_Limit - intPriceLimit_Bak & " 円 】引き上げました"

                                txtAutoNyuusatuKingaku.Text = Sai_Price_Limit

                                PriceLimitCnt = PriceLimitCnt + 1

                                EN = 1987
                                Try
                                    WebView1_ExeScriptAsync("document.forms[0].elements['Bid'].value;")
                                    WebView1_ExeScript_NaviWeit()
                                    Dim OldPrice As Integer = Mod_View1_jsHtml

                                    WebView1_ExeScriptAsync("document.forms[0].elements['Bid'].value = '" & Sai_Price_Limit & "';")
                                    WebView1_ExeScript_NaviWeit()

                                    Sai_price = Sai_Price_Limit
                                Catch ex As Exception
                                    WebView1_ExeScriptAsync("document.forms[1].elements['Bid'].value;")
                                    WebView1_ExeScript_NaviWeit()
                                    Dim OldPrice As Integer = Mod_View1_jsHtml
                                    WebView1_ExeScriptAsync("document.forms[1].elements['Bid'].value = '" & Sai_Price_Limit & "';")
                                    WebView1_ExeScript_NaviWeit()


                                    Sai_price = Sai_Price_Limit

                                End Try

                            End If
                        End If
                    End If
                End If
                EN = 1995
            Catch ex As Exception
                'エラーログ取得
                M_Err = M_Err & "," & EN

                txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "#"
            End Try

            EN = 2000

            EN = 2004
            ' Compares the amount about to be bid with the limit taken when this call began, plus
            ' any boost applied just above. For example, a Bid of 4200 against a limit of 4000
            ' goes to 終了分岐処理 without submitting.
            If Val(Sai_price) <> 0 And Val(Sai_price) > Val(Sai_Price_Limit) Then
                EN = 2006
                '再入札金額超過につき終了分岐
                EN = 2007
                ImaSaikouNyuusatusya_Yes_No = False
                EN = 2010

                終了分岐処理(Sai_price)

                Exit Sub
            Else

                '------再入札許可前の入札確認(焦らし)----------------------------------
                EN = 2015
                ' In teasing mode the form is not submitted. Instead, the rebid state is cleared,
                ' the UI thread is blocked for two seconds, and the item is reloaded. The current
                ' price from fnc_GetSEPrice is then checked against the reserve again before the
                ' timers are restarted.
                If chk焦らし入札.Checked = True Then


                    Sainyuusatu_Kyoka = False
                    Sainyuusatu_cnt = 0

                    Thread.Sleep(2000)

                    EN = 2023

                    WebView1_NaviGationExe(urltmp)

                    EN = 2025

                    EN = 2029

                    Time("")

                    EN = 2031

                    ' When the current price is above the reserve, 終了分岐処理 is given -1 rather than
                    ' a price. In this branch syori_itizi_end is not cleared before returning.
                    If fnc_GetSEPrice("S_price") > Val(txtAutoNyuusatuKingaku.Text) Then

                        終了分岐処理(-1)

                        CountDown.Enabled = True            '待機タイマースタート
                        Time_Kankaku.Enabled = True   '待機タイマーを開始

                        Exit Sub
                    End If

                    syori_itizi_end = False             '処理中フラグオフ


                    EN = 2041
                    CountDown.Enabled = True            '待機タイマースタート
                    Time_Kankaku.Enabled = True   '待機タイマーを開始


                    Exit Sub
                End If

                '------再入札許可------------------------------------------------------
                EN = 2047
                bolExit_do_LOOP1_OK = False
                EN = 2050

                ' The rebid form, forms[1], is submitted. Setting Sainyuusatu_Kyoka to True keeps
                ' the loop in Zidou_Nyuusatu_ZIkko calling sub再入札判断. The bid amount is logged only
                ' when it differs from the previous entry.
                Do Until bolExit_do_LOOP1_OK
                    Try
                        Count_Error = Count_Error + 1

                        EN = 2054
                        WebView1_ExeScriptAsync("document.forms[1].submit();")

                        WebView1_ExeScript_NaviWeit()

                        CodeWeit1(mstrStatusCode)

                        syori_itizi_end = False             '処理中フラグオフ

                        Sainyuusatu_Kyoka = True
                        EN = 2058
                        bolExit_do_LOOP1_OK = True
                        Count_Error = 0
                        EN = 2061
                        If st_temp <> Sai_price & "円で入札しました" Then
                            st_temp = Sai_price & "円で入札しました"
                            txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & st_temp
                        End If
                        EN = 2063
                    Catch ex As Exception
                        'エラーログ取得
                        M_Err = M_Err & "," & EN

                        ' If submitting keeps failing, error 0005 is logged and a notification is
                        ' sent. The code after the loop still increments Sainyuusatu_cnt and sets
                        ' Sainyuusatu_Kyoka to True.
                        If Count_Error > intErrLoop Then
                            txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "エラー情報：0005"
                            bolExit_do_LOOP1_OK = True
                            Count_Error = 0
                            EN = 2069
                            subメール送信()
                            EN = 2072
                        End If
                        Thread.Sleep(100)
                        Application.DoEvents()
                    End Try
                    EN = 2077
                Loop

                EN = 2079
                ' Sai_price is cleared so that a stale amount is not reused on the next call.
                ' Sainyuusatu_cnt grows by one for each submit attempt, which keeps
                ' Zidou_Nyuusatu_ZIkko on the rebid path.
                Sainyuusatu_cnt = Sainyuusatu_cnt + 1

                EN = 2082
                Sai_price = 0
                EN = 2085
                Sainyuusatu_Kyoka = True
                EN = 2088
            End If
            EN = 2090
        End If
        EN = 2093
        EN = 2094
        EN = 2096
    End Sub
End Class
