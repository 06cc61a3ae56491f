' Handles the stopping side of automatic bidding on this form. It reads the current, buyout and
' next-bid prices out of page HTML taken from the two browser views, then pauses or cancels
' automatic bidding once the set maximum is reached, logging each step and resetting the bidding
' state. Every page read calls an async script helper and then its wait routine before taking the
' HTML left in Mod_View1_jsHtml or Mod_View2_jsHtml, so that order must be kept. The shared
' Count_Error works both as the retry counter in the price readers and as state that the reset
' routines clear. EN is updated before steps so that the price readers' catch blocks can append
' the last value reached to M_Err.
Option Compare Text

Imports System.Threading
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Dim tmp_badUrl As String = "http://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&logout=1&.src=auc&.done=http:"

    Dim tmp_CHKTXT As String = "" '最高落札者かのチェックテキスト

    Dim st_temp As String = ""
    Dim time_bol As Boolean = False

    'スレッドをロックする
    Private ReadOnly condition As New CountdownEvent(1)
    Public mstrStatusCode As String = ""

    ''' <summary>
    ''' N_Check clears View2_NCT just before the confirmation click and then hands it to CodeWeit2
    ''' to wait on.
    ''' </summary>
    Dim WebSub1_NCT As String = "" : Dim View2_NCT As String = ""
    Public NavifationExe_flag As Boolean = False
    Public NavifationExe_sub1_flag As Boolean = False
    Public NavifationExe_web2_flag As Boolean = False


    Public View1_Weit_flag As Boolean = False
    Public View1_Sub_Weit_flag As Boolean = False
    Public View2_Weit_flag As Boolean = False
    Public View2_Sub_Weit_flag As Boolean = False
    Public CodeWeit_flag As Boolean = False
    Public RELORD_Flag As Boolean = False
    Public SubmitIDX As String = "2"

    '文字制限(テキストボックス)
    Private Sub txtAutoNyuusatuKingaku_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAutoNyuusatuKingaku.KeyPress
        ' Only the digits 0 to 9 (character codes 48 to 57) and Backspace get through; marking any
        ' other key Handled keeps it out of the box, so typing "a" (code 97) is dropped.
        If (e.KeyChar < Chr(48) Or e.KeyChar > Chr(57)) And _
         e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    '文字制限(テキストボックス)
    Private Sub txtNyuusatuTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNyuusatuTime.KeyPress
        ' Same digits-and-Backspace rule as the auto-bid amount box, applied to the bid time box.
        If (e.KeyChar < Chr(48) Or e.KeyChar > Chr(57)) And _
         e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    '★-------------------
    '　ログ書出し・呼出し
    '★-------------------
    Private Sub foutLOG_HOZON(ByVal intWorR)
        ' The path is built from the current working directory, which can differ from the
        ' executable's folder, so the save and the load must run with the same working directory
        ' to meet the same file.
        Dim fPath As String = System.IO.Directory.GetCurrentDirectory() & "\log.txt"


        EN = 4413

        ' 1 saves the log box to the file and 2 loads it back; any other value does nothing apart
        ' from setting EN.
        If intWorR = 1 Then
            '■書き込み

            EN = 4416

            ' False overwrites the whole file rather than appending, and Encoding.Default uses the
            ' system ANSI code page, which the read below also uses so Japanese text round-trips.
            Dim WrStr As New System.IO.StreamWriter(fPath, False, System.Text.Encoding.Default)

            EN = 4419
            WrStr.Write(txtIventLog.Text)
            WrStr.Close()
        ElseIf intWorR = 2 Then
            '■読込み

            EN = 4423

            Dim ReStr As System.IO.StreamReader = Nothing

            ' If there is no saved file, the log box keeps its current text.
            If System.IO.File.Exists(fPath) Then
                '■読込み
                ReStr = New System.IO.StreamReader(fPath, System.Text.Encoding.Default)
                txtIventLog.Text = ReStr.ReadToEnd()

                '後処理
                ReStr.Close()
            End If


        End If
        EN = 4431

    End Sub


    Private Sub btn送信_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn送信.Click

        ' RbnOff means no mail destination is chosen, so nothing is sent.
        If RbnOff.Checked Then
            MsgBox("送信先を選択してください")
            Exit Sub
        End If

        ' Both choices clear MailSendTemp before calling subメール送信; only the presence of the
        ' address is checked here.
        If Rbn1.Checked Then
            If InfoMail_1 <> "" Then
                MailSendTemp = False
                subメール送信()
            Else
                MsgBox("アドレスが未登録です")
            End If

        End If
        If Rbn2.Checked Then
            If InfoMail_2 <> "" Then
                MailSendTemp = False
                subメール送信()
            Else
                MsgBox("アドレスが未登録です")
                Exit Sub
            End If
        End If

    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        EN = 4466
        ' Toggles between two layouts based on the three split containers' current collapsed
        ' states. Branches one to three handle SplitContainer2 expanded: they collapse it, show
        ' the navigation buttons and clock, mark the button ◆, and show the waiting-to-bid status
        ' only while bolAutoBtnFrag is set. The order of the ElseIf branches matters because later
        ' tests leave out conditions that earlier ones already settled.
        If (SplitContainer1.Panel1Collapsed = False) And (SplitContainer3.Panel1Collapsed = False) And (SplitContainer2.Panel1Collapsed = False) Then
            EN = 4468
            SplitContainer1.Panel1Collapsed = False
            SplitContainer2.Panel1Collapsed = True
            btnClose.Text = "◆"
            EN = 4472
            BtnLeft2.Visible = True
            BtnRight2.Visible = True
            btnRefresh2.Visible = True
            lblTime.Visible = True

            EN = 4477
            If bolAutoBtnFrag Then
                lbl_zyotai.Text = "入札待機中"
            Else
                lbl_zyotai.Text = ""
            End If
            EN = 4483

        ElseIf (SplitContainer1.Panel1Collapsed = True) And (SplitContainer3.Panel1Collapsed = False) And (SplitContainer2.Panel1Collapsed = False) Then
            EN = 4485
            SplitContainer1.Panel1Collapsed = True
            SplitContainer2.Panel1Collapsed = True
            btnClose.Text = "◆"
            EN = 4489
            BtnLeft2.Visible = True
            BtnRight2.Visible = True
            btnRefresh2.Visible = True
            lblTime.Visible = True

            EN = 4494
            If bolAutoBtnFrag Then
                lbl_zyotai.Text = "入札待機中"
            Else
                lbl_zyotai.Text = ""
            End If
            EN = 4500

        ElseIf (SplitContainer1.Panel1Collapsed = False) And (SplitContainer2.Panel1Collapsed = False) Then
            EN = 4502
            SplitContainer1.Panel1Collapsed = True
            SplitContainer2.Panel1Collapsed = True
            btnClose.Text = "◆"
            EN = 4506
            BtnLeft2.Visible = True
            BtnRight2.Visible = True
            btnRefresh2.Visible = True
            lblTime.Visible = True

            EN = 4511
            If bolAutoBtnFrag Then
                lbl_zyotai.Text = "入札待機中"
            Else
                lbl_zyotai.Text = ""
            End If
            EN = 4517

        ElseIf (SplitContainer1.Panel1Collapsed = False) And (SplitContainer3.Panel1Collapsed = False) And (SplitContainer2.Panel1Collapsed = True) Then
            EN = 4519
            SplitContainer1.Panel1Collapsed = False
            SplitContainer2.Panel1Collapsed = False
            btnClose.Text = "◇"
            EN = 4524
            BtnLeft2.Visible = False
            BtnRight2.Visible = False
            btnRefresh2.Visible = False
            lblTime.Visible = False
            EN = 4529
            lbl_zyotai.Text = ""
            EN = 4531

        ElseIf (SplitContainer1.Panel1Collapsed = True) And (SplitContainer3.Panel1Collapsed = False) And (SplitContainer2.Panel1Collapsed = True) Then
            EN = 4533
            SplitContainer1.Panel1Collapsed = True
            SplitContainer2.Panel1Collapsed = False
            btnClose.Text = "◇"
            EN = 4538
            BtnLeft2.Visible = False
            BtnRight2.Visible = False
            btnRefresh2.Visible = False
            lblTime.Visible = False

            EN = 4543
            lbl_zyotai.Text = ""

            Rad_3.Checked = True
            EN = 4546

        ElseIf (SplitContainer1.Panel1Collapsed = True) And (SplitContainer3.Panel1Collapsed = True) And (SplitContainer2.Panel1Collapsed = True) Then
            EN = 4548
            SplitContainer1.Panel1Collapsed = False
            SplitContainer2.Panel1Collapsed = False
            btnClose.Text = "◇"
            EN = 4553
            BtnLeft2.Visible = False
            BtnRight2.Visible = False
            btnRefresh2.Visible = False
            lblTime.Visible = False
            EN = 4558
            lbl_zyotai.Text = ""
            EN = 4560

            EN = 4561
            EN = 4562
        Else
            ' The remaining states are SplitContainer1 and SplitContainer3 collapsed with
            ' SplitContainer2 open, and SplitContainer1 open with the other two collapsed; neither
            ' changes the layout.
            EN = 4567
            EN = 4572
            EN = 4574
        End If
    End Sub

    '★-------------------
    '　時間取得
    '★-------------------
    Public Function Get_S_time()

        Dim fncbackValue = Nothing
        Dim dtNowTime As DateTime
        Dim tmTime As TimeSpan


        dtNowTime = DateTime.Now

        EN = 4607

        tmTime = dtNowTime.TimeOfDay

        EN = 4610
        ' TimeSpan.ToString gives hh:mm:ss.fffffff for a time of day, so its first five characters
        ' are hours and minutes; at 9:05:30 this returns "[09:05]".
        fncbackValue = "[" + tmTime.ToString.Substring(0, 5) + "]"

        Return fncbackValue

    End Function

    ''' <summary>
    ''' Full stop of automatic bidding: clears the leading-bidder flag, the price and re-bid state,
    ''' the error counters and the interval timer, restores the reservation button, hides the status
    ''' labels and re-enables the amount and time boxes. Only sender 1 also clears bolAutoBtnFrag,
    ''' sets timeLeft to -1, marks syori_itizi_end and re-enables cmbLog; the callers in this file
    ''' pass 0.
    ''' </summary>
    Private Sub End_Manage2(ByVal sender As Integer)

        EN = 4620

        ImaSaikouNyuusatusya_Yes_No = False
        EN = 4623

        Sai_price = 0
        EN = 4626

        Sai_Price_BackUp = 0
        EN = 4629

        Sainyuusatu_cnt = 0
        EN = 4632

        zidou_Nyuusatu_kaishi_Flug = False
        EN = 4635

        Sainyuusatu_Kyoka = False
        EN = 4638

        Time_Kankaku.Enabled = False
        EN = 4641

        sokuNyuusatuExecute = False
        EN = 4644

        Count_Error_Sub = 0
        Count_Error = 0
        EN = 4648

        btnAutoNyuusatu.Text = "予約実行"
        btnAutoNyuusatu.ForeColor = Color.Black
        btnAutoNyuusatu.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold)

        EN = 4652

        lbl_geki.Visible = False
        lbl_satu.Visible = False
        EN = 4655

        ' The bid button is disabled while the amount and time boxes reopen, so a new amount and
        ' time can be entered.
        btnNyuusatu.Enabled = False
        txtNyuusatuTime.Enabled = True
        txtAutoNyuusatuKingaku.Enabled = True

        EN = 4662
        subボタン使用可否(True)
        EN = 4665
        If sender = 1 Then
            EN = 4668
            bolAutoBtnFrag = False
            EN = 4671
            timeLeft = -1
            EN = 4674
            syori_itizi_end = True
            EN = 4677

            EN = 4680
            Time_Kankaku.Enabled = False
            EN = 4683
            cmbLog.Enabled = True
            EN = 4686
        End If
        EN = 4688

    End Sub

    ''' <summary>
    ''' Lighter reset than End_Manage2. It clears the price, re-bid and error counters but leaves
    ''' the timers, the start flag and the buttons alone, so the pause branch of 終了分岐処理 can keep the
    ''' session running.
    ''' </summary>
    Private Sub End_Manage3()

        EN = 4696

        ImaSaikouNyuusatusya_Yes_No = False
        EN = 4699

        Sai_price = 0
        EN = 4702

        Sai_Price_BackUp = 0
        EN = 4705

        Sainyuusatu_cnt = 0
        EN = 4708

        Sainyuusatu_Kyoka = False
        EN = 4711

        Count_Error_Sub = 0
        Count_Error = 0
        EN = 4715

    End Sub

    '[//--------------------------]
    '[　終了時の分岐処理
    '[//--------------------------]
    Private Sub 終了分岐処理(ByVal tmp_price As Integer)
        ' Three outcomes once the set price is reached. With ChkKEIKA checked, bidding only pauses
        ' and the timers keep running. When tmp_price is -1, bidding is cancelled without
        ' reloading the page. Otherwise bidding is cancelled after a page reload. Mail is sent in
        ' all three.
        Dim Zireal_p As Integer = 0
        EN = 4724
        If ChkKEIKA.Checked Then
            EN = 4726
            ' ZirashiCheck selects the wording for items without automatic extension, where the
            ' set price was bid directly.
            If ZirashiCheck = False Then
                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "設定価格 " & txtAutoNyuusatuKingaku.Text & "円に到達、自動入札を休止しました"
                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "自動入札を継続する場合、このオークションの更新通知メールから、【" & tmp_price & "円】以上の値段を付けて下さい" & vbCrLf
            Else
                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "自動延長が無い商品の為、設定価格 " & txtAutoNyuusatuKingaku.Text & "で入札しました"
                txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "これ以降は「自動MAX金額」以上なので、自動入札を一旦休止します。" & vbCrLf & vbCrLf & "自動入札を継続する場合、このオークションの更新通知メールから、【" & tmp_price & "円】以上の値段を付けて下さい" & vbCrLf
            End If
            EN = 4736
            ' The text box value is converted implicitly to Integer, so non-numeric text raises an
            ' exception at this point.
            tmp_price = txtAutoNyuusatuKingaku.Text
            EN = 4738
            Mail受信待機 = True
            EN = 4740
            ' The one-second pause before reloading urltmp gives the site time to reflect the
            ' latest bid before the price is read back.
            System.Threading.Thread.Sleep(1000)
            EN = 4742
            WebView1_NaviGationExe(urltmp)

            EN = 4744

            EN = 4749
            Zireal_p = fnc_GetSEPrice("S_price")
            ' A result of -1 is treated as no price read, and no leader or loser line is written.
            If Zireal_p <> -1 Then
                ' A page price below the set maximum is taken to mean the user's bid leads: with a
                ' maximum of 5000 and a price of 4800 the leader line is logged. Val returns 0 for
                ' non-numeric text, which always gives the losing line.
                If Zireal_p < Val(txtAutoNyuusatuKingaku.Text) Then
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "現在、あなたが最高額入札者です" & vbCrLf
                Else
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "現在、価格が他者に負けています" & vbCrLf
                End If

            End If

            EN = 4762
            subメール送信()

            EN = 4764
            End_Manage3()
            EN = 4766

            ' Unlike the cancel branches, the interval timer is switched back on and
            ' syori_itizi_end is cleared, so a paused session keeps polling for a new price.
            CountDown.Enabled = True
            Time_Kankaku.Enabled = True
            syori_itizi_end = False
            EN = 4771

        ElseIf tmp_price = -1 Then
            ' Here no price could be read, so the page is not reloaded before cancelling.
            txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "設定価格 " & txtAutoNyuusatuKingaku.Text & "円に到達、自動入札を解除しました" & vbCrLf
            txtIventLog.Text = txtIventLog.Text + vbCrLf + "■■■■■■■■■■■■■■■■■" + vbCrLf
            EN = 4775

            tmp_price = txtAutoNyuusatuKingaku.Text
            EN = 4777

            EN = 4779
            subメール送信()

            EN = 4781
            ' Passing 0 leaves bolAutoBtnFrag, timeLeft and cmbLog unchanged.
            End_Manage2(0)
            EN = 4783
            CountDown.Enabled = True
            Time_Kankaku.Enabled = False
            syori_itizi_end = False

        Else
            txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "設定価格 " & txtAutoNyuusatuKingaku.Text & "円に到達、自動入札を解除しました" & vbCrLf
            txtIventLog.Text = txtIventLog.Text + vbCrLf + "■■■■■■■■■■■■■■■■■" + vbCrLf

            EN = 4791
            tmp_price = txtAutoNyuusatuKingaku.Text
            EN = 4793
            ' The wait and reload match the pause branch, so the site is left on the auction page
            ' after cancelling.
            System.Threading.Thread.Sleep(1000)

            EN = 4795
            WebView1_NaviGationExe(urltmp)

            EN = 4797

            EN = 4801
            subメール送信()

            EN = 4803
            End_Manage2(0)
            EN = 4805

            CountDown.Enabled = True
            Time_Kankaku.Enabled = False
            syori_itizi_end = False
            EN = 4810

        End If

        EN = 4812

    End Sub


    '現在の落札額・参加者数取得
    Private Function Get_EndPrice()
        ' Retries until a price parses. Count_Error is raised before the label is chosen, so only
        ' a first attempt started from 0 reads after 現在価格 (current price); retries, or calls made
        ' while Count_Error is already above 0, read after 即決価格 (buyout price). Both inner
        ' branches do the same thing.
        Get_EndPrice = Nothing

        Dim loop1 As Boolean = False
        Dim tmpstr As String = ""
        Dim tmpValue2 As Integer = 0

        While loop1 = False

            Try
                Count_Error = Count_Error + 1
                EN = 4835

                WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                WebView1_ExeScript_NaviWeit()
                Dim tmp1 As String = Mod_View1_jsHtml

                EN = 4840

                tmpstr = tmp1
                If Count_Error <= 1 Then
                    If tmpstr.IndexOf("あなたが現在の最高額入札者です") <> -1 Then
                        ' Takes 16 characters after the 4-character label and trims them; the text
                        ' is then cut at 円 and its commas removed, so " 1,200円（税込" becomes 1200.
                        tmpstr = tmpstr.Substring(tmpstr.IndexOf("現在価格") + 4, 16).Trim
                    Else
                        tmpstr = tmpstr.Substring(tmpstr.IndexOf("現在価格") + 4, 16).Trim
                    End If

                Else
                    tmpstr = tmpstr.Substring(tmpstr.IndexOf("即決価格") + 4, 16).Trim
                End If

                EN = 4847

                tmpstr = tmpstr.Substring(0, tmpstr.IndexOf("円"))
                ' The assignment from string converts implicitly; text that is not a number throws
                ' and is retried.
                tmpValue2 = tmpstr.Replace(",", "")

                EN = 4850

                loop1 = True
                Count_Error = 0


            Catch ex As Exception
                M_Err = M_Err & "," & EN

                ' Starting from 0, the sixteenth failure returns -1 and logs an error line; each
                ' earlier failure waits 100 ms.
                If Count_Error > 15 Then
                    Get_EndPrice = -1
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "エラー情報：0011"
                    Count_Error = 0
                    Exit Function
                End If

                System.Threading.Thread.Sleep(100)
            End Try

            EN = 4863

        End While

        EN = 4865

        Get_EndPrice = tmpValue2

    End Function

    '止めたときの次値取得
    Private Function Get_NextPrice()
        Get_NextPrice = Nothing

        EN = 4876

        Dim loop1 As Boolean = False
        Dim tmpValue2 As Integer = 0

        EN = 4881

        While loop1 = False
            EN = 4883

            Try
                Count_Error = Count_Error + 1
                EN = 4886
                ' Clearing the HTML first keeps the buy-now test in the catch block from reading a
                ' page left over from an earlier call.
                NyuusatuMaeKingakuSet = ""
                WebView1_ExeScriptAsync("document.documentElement.innerHTML")
                WebView1_ExeScript_NaviWeit()
                NyuusatuMaeKingakuSet = Mod_View1_jsHtml
                Dim tmp_kaishi As Integer = 0
                Dim tmp_owari As Integer = 0
                ' The value is taken from 18 characters after the start of "nextBid" up to the
                ' next comma, then trimmed with commas removed.
                tmp_kaishi = NyuusatuMaeKingakuSet.IndexOf("nextBid") + 18
                tmp_owari = NyuusatuMaeKingakuSet.IndexOf(",", tmp_kaishi)
                tmpValue2 = Trim(NyuusatuMaeKingakuSet.Substring(tmp_kaishi, tmp_owari - tmp_kaishi)).Replace(",", "")

                EN = 4890
                EN = 4894

                loop1 = True
                Count_Error = 0
                EN = 4897
                ' Success clears bolSokketu_nomi, and the buy-now case below sets it, so callers
                ' can tell the two -1 causes apart.
                bolSokketu_nomi = False
                EN = 4900

            Catch ex As Exception
                M_Err = M_Err & "," & EN
                EN = 4902

                If Count_Error > 15 Then
                    Get_NextPrice = -1
                    Count_Error = 0
                    Exit Function
                End If

                EN = 4909
                ' A page showing 今すぐ落札 (buy now) returns -1 at once instead of waiting for more
                ' retries.
                If (NyuusatuMaeKingakuSet.IndexOf("今すぐ落札")) <> -1 Then
                    '画面に今すぐ落札ボタンが表示されている場合は-1を返す
                    Get_NextPrice = -1
                    Count_Error = 0
                    bolSokketu_nomi = True
                    Exit Function
                End If
                EN = 4924
                System.Threading.Thread.Sleep(100)
            End Try
            EN = 4928
        End While
        EN = 4930

        Get_NextPrice = tmpValue2

        EN = 4932

    End Function


    ''' <summary>
    ''' Loads txtShowUrl in the second view, opens the bid form, enters 1 as the price and clicks
    ''' the modal's second button. It returns True when the resulting HTML contains 入札する (place bid)
    ''' and False when it does not or when an exception is raised. If reading the HTML itself fails
    ''' inside the inner Try, the result stays Nothing.
    ''' </summary>
    Private Function N_Check()
        Try
            EN = 4941
            N_Check = Nothing

            EN = 4943
            EN = 4945
            EN = 4947
            EN = 4949

            EN = 4953
            EN = 4955

            EN = 4959
            WebView2_NaviGationExe(txtShowUrl.Text)


            Dim si As Integer = 0
            ' About 150 rounds of a 1 ms sleep plus DoEvents keep the form responsive while the
            ' page loads.
            While si < 150

                System.Threading.Thread.Sleep(1)

                si = si + 1
                Application.DoEvents()

            End While

            ' The returned Tasks are not awaited, so the scripts run in call order, with
            ' MyCodeWeit and CodeWeit2 giving the page time between steps.
            WebView2.ExecuteScriptAsync("document.getElementById('bidButtonGroup').getElementsByTagName('button')[0].click();")

            WebView2.ExecuteScriptAsync("document.getElementById('inputPrice').value = '" & 1 & "';")

            MyCodeWeit(100)

            View2_NCT = ""
            WebView2.ExecuteScriptAsync("document.getElementById('modalArea').getElementsByTagName('button')[1].click();")
            EN = 4972

            CodeWeit2(View2_NCT)

            Dim strHtml As String = ""

            WebView2_ExeScriptAsync("document.documentElement.outerHTML")
            WebView2_ExeScript_NaviWeit()
            strHtml = Mod_View2_jsHtml

            Try
                If strHtml.IndexOf("入札する") <> -1 Then
                    N_Check = True
                Else
                    N_Check = False
                End If
            Catch ex As Exception
                '例外が発生した時の処理

            End Try

        Catch ex As Exception
            '例外が発生した時の処理
            N_Check = False
        End Try

    End Function

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub

    ''' <summary>
    ''' Mirrors the dummy ID box into the real login ID box.
    ''' </summary>
    Private Sub TxtCopy(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dummyID.TextChanged
        txtLoginID.Text = dummyID.Text
    End Sub

    ''' <summary>
    ''' Runs on changes to either dummy box and always copies the dummy password into the real
    ''' password box.
    ''' </summary>
    Private Sub TxtCopy2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dummyPass.TextChanged, dummyID.TextChanged
        txtPassWord.Text = dummyPass.Text
    End Sub

    Private Sub ChkKEIKA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkKEIKA.CheckedChanged

        ' The warning appears on every toggle, checked or unchecked, while ZirashiCheck is set.
        If ZirashiCheck = True Then
            MsgBox("自動延長なしの商品です。" + vbCrLf + "他者の入札が終了寸前にあると「価格更新通知」や" + vbCrLf + "「遠隔価格更新」が間に合いません。" + vbCrLf + "ご注意ください。")
        End If

        EN = 5071

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Rbn1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rbn1.CheckedChanged
        ' Either mail destination makes the pause-and-notify option available.
        ChkKEIKA.Enabled = True
    End Sub

    Private Sub Rbn2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rbn2.CheckedChanged
        ChkKEIKA.Enabled = True
    End Sub

    Private Sub RbnOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbnOff.CheckedChanged
        ' With no destination, ChkKEIKA is unchecked and disabled, so 終了分岐処理 cannot take its pause
        ' branch, which relies on mail.
        ChkKEIKA.Checked = False
        ChkKEIKA.Enabled = False
    End Sub


    ''' <summary>
    ''' InitializeComponent creates the controls, so code that touches them has to come after it.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        EN = 5086
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        EN = 5089

        EN = 5091
    End Sub
End Class
