' Decides the next step after a bid attempt and sends notification mail about the auction page
' shown in WebView1. Each page check runs a script that returns the document HTML through
' WebView1_ExeScriptAsync, waits in WebView1_ExeScript_NaviWeit, then reads Mod_View1_jsHtml,
' retrying every 100 ms until failures pass intErrLoop. sub再入札判断 either hands off to
' Sainyuusatu_zikkou or clears the rebid state and restarts the CountDown and Time_Kankaku timers.
' sub携帯メール送信判断 scrapes the current price and top bidder and mails them once through subメール送信2. EN
' is a progress marker that is appended to M_Err whenever an exception is caught.
Option Compare Text
Imports Microsoft.Web.WebView2.Core
Imports System.Web.HttpUtility
Imports System.Net.Mail
Imports System.Net.WebRequestMethods
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' After a bid, waits briefly and reads the page HTML. If the page still offers a bid button,
    ''' it calls Sainyuusatu_zikkou. Otherwise it reads the page again, records whether we are the
    ''' top bidder, returns to urltmp and re-enables bidding and the timers.
    ''' </summary>
    Private Sub sub再入札判断()
        EN = 2107
        Dim Error_err_flg As Boolean
        Do Until Error_err_flg = True
            Try
                ' Count_Error is a field, not a local, and the second loop below uses it too. Both
                ' loops zero it on success or give-up, so each loop counts from whatever value the
                ' field holds on entry.
                Count_Error = Count_Error + 1
                EN = 2111
                Dim i As Integer = 0
                ' 150 passes of Sleep(1) plus DoEvents give a pause of at least 150 ms that keeps
                ' the form responsive; timer granularity usually makes it longer.
                Do While i < 150
                    Threading.Thread.Sleep(1)
                    i = i + 1
                    Application.DoEvents()
                Loop
                ' Cleared first, so a failed fetch leaves an empty string. An empty string matches
                ' neither test after the loop, so it leads to the Else branch.
                strSainyuusatu_Kakunin = ""
                WebView1_ExeScriptAsync("document.documentElement.outerHTML")    'Janvascript使用
                WebView1_ExeScript_NaviWeit()
                strSainyuusatu_Kakunin = Mod_View1_jsHtml
                Error_err_flg = True
                Count_Error = 0
            Catch ex As Exception
                M_Err = M_Err & "," & EN
                ' Gives up once the shared count passes intErrLoop. For example, with intErrLoop =
                ' 3 and a count starting at 0, the fourth consecutive failure ends the loop with
                ' strSainyuusatu_Kakunin still empty.
                If Count_Error > intErrLoop Then
                    Error_err_flg = True
                    Count_Error = 0
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "エラー情報：0008"
                End If
                Threading.Thread.Sleep(100)
                Application.DoEvents()
            End Try
            EN = 2129
        Loop
        EN = 2131
        ' Or evaluates both sides. Under Option Compare Text the comparison with "ul" ignores
        ' case.
        If strSainyuusatu_Kakunin.IndexOf("sbutton.form.appendChild (sbtn);") <> -1 Or strSainyuusatu_Kakunin = "ul" Then   ''入札権限があり、入札価格が有効
            EN = 2134
            Sainyuusatu_zikkou()
            EN = 2137
        Else

            ' Reuses the same flag and shared counter for a second, independent read of the page.
            Error_err_flg = False
            EN = 2140
            Do Until Error_err_flg = True
                Try
                    Count_Error = Count_Error + 1
                    EN = 2145
                    strSainyuusatu_Kakunin = ""
                    WebView1_ExeScriptAsync("document.documentElement.outerHTML")    'Javascript使用
                    WebView1_ExeScript_NaviWeit()
                    strSainyuusatu_Kakunin = Mod_View1_jsHtml
                    EN = 2148
                    Error_err_flg = True
                    Count_Error = 0
                Catch ex As Exception
                    M_Err = M_Err & "," & EN
                    If Count_Error > intErrLoop Then
                        Error_err_flg = True
                        Count_Error = 0
                        txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "エラー情報：0009"
                    End If
                    Threading.Thread.Sleep(100)
                    Application.DoEvents()
                End Try
                EN = 2160
            Loop
            EN = 2162
            ' Looks for the page text that says we are currently the highest bidder.
            If strSainyuusatu_Kakunin.IndexOf("あなたが現在の最高額入札者です") <> -1 Then
                ' Returns to urltmp before the state is reset. Unlike the Else branch, this branch
                ' does not call CodeWeit1 or Time afterwards.
                WebView1_NaviGationExe(urltmp)
                EN = 2165
                EN = 2169
                ImaSaikouNyuusatusya_Yes_No = True
                EN = 2171
                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() + "あなたが現在の最高入札者です！" & vbCrLf
                txtIventLog.Text = txtIventLog.Text & vbCrLf & "■■■■■■■■■■■■■■■■■" & vbCrLf
                EN = 2174
                ' Resets the rebid count and permission and re-enables manual bidding, then
                ' resumes both timers and clears syori_itizi_end.
                Sainyuusatu_cnt = 0
                Sainyuusatu_Kyoka = False
                btnNyuusatu.Enabled = True
                EN = 2178
                CountDown.Enabled = True
                Time_Kankaku.Enabled = True
                syori_itizi_end = False
            Else
                ImaSaikouNyuusatusya_Yes_No = False
                If strSainyuusatu_Kakunin.IndexOf("あなたが現在の最高額入札者です") <> -1 Then
                    ImaSaikouNyuusatusya_Yes_No = True
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() + "あなたが現在の最高入札者です！" & vbCrLf
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & "■■■■■■■■■■■■■■■■■" & vbCrLf
                End If

                Sainyuusatu_Kyoka = False
                Sainyuusatu_cnt = 0
                btnNyuusatu.Enabled = True
                ' Navigates back, waits in CodeWeit1 on mstrStatusCode and refreshes the time
                ' before the timers are re-enabled.
                WebView1_NaviGationExe(urltmp)
                CodeWeit1(mstrStatusCode)
                Time("") ''現在時間取得
                syori_itizi_end = False
                CountDown.Enabled = True
                Time_Kankaku.Enabled = True
            End If
        End If
        EN = 2202
    End Sub
    ''メール送信
    Private Sub subメール送信()
        EN = 2210
        Dim strMsubject = Infoメールタイトル
        Dim strMbody = txtIventLog.Text
        Dim strName1 = ""
        Dim strAdrr1 = ""
        Dim strName2 = ""
        Dim strAdrr2 = ""
        Dim strSMTP1 = InfoSmtp
        EN = 2218
        ' Rbn1 is applied after Rbn2, so its settings win if both happen to be checked.
        If Rbn2.Checked = True Then
            strName1 = Info送信者名2
            strAdrr1 = Info送信者アドレス2
            strName2 = Info受信者名2
            strAdrr2 = InfoMail_2
        End If
        If Rbn1.Checked = True Then
            strName1 = Info送信者名1
            strAdrr1 = Info送信者アドレス1
            strName2 = Info受信者名1
            strAdrr2 = InfoMail_1
        End If
        EN = 2231
        ' With RbnOff checked, nothing is sent and nothing is logged.
        If RbnOff.Checked = False Then
            EN = 2235
            ' An empty recipient address for the selected profile aborts with a log line, before
            ' any throttling or sending.
            If Rbn1.Checked = True AndAlso InfoMail_1 = "" Then
                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "メール送信失敗、アドレス設定確認"
                Exit Sub
            End If
            If Rbn2.Checked = True AndAlso InfoMail_2 = "" Then
                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "メール送信失敗、アドレス設定確認"
                Exit Sub
            End If
            EN = 2248
            ' Throttling applies only when automatic bidding is off. Starting from a count of 0,
            ' calls pass at counts 0, 1 and 2 and again at 3, where MailSendTemp is set. Every
            ' later call exits until the flag is cleared.
            If zidou_Nyuusatu_kaishi_Flug = False Then
                EN = 2251
                If MailSendTemp Then Exit Sub
                If INT_MAIL_CNT1 > 2 Then
                    MailSendTemp = True
                Else
                    INT_MAIL_CNT1 = INT_MAIL_CNT1 + 1
                End If
                EN = 2262
            End If
            EN = 2264
            ' Values "2" and "3" both send through SendMail_Gmail, while "0" and "1" only log a
            ' message. Any other value does nothing and logs nothing. An exception from the send
            ' is not caught here, so the success line is skipped.
            If infoChk_SMTPport = "1" Then
                txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "１_SendMail_25現在の設定ではメールが送信できません"
            ElseIf infoChk_SMTPport = "2" Then
                SendMail_Gmail(strMsubject, strMbody, strName1, strAdrr1, strName2, strAdrr2, strSMTP1)
                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "通知メールを送信しました"
            ElseIf infoChk_SMTPport = "3" Then
                SendMail_Gmail(strMsubject, strMbody, strName1, strAdrr1, strName2, strAdrr2, strSMTP1)
                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "通知メールを送信しました"
            ElseIf infoChk_SMTPport = "0" Then
                txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "0_SendMail_25現在の設定ではメールが送信できません"
            End If
            EN = 2276
        End If

    End Sub
    ''' <summary>
    ''' Sends the given text with a time-stamped update subject. Unlike subメール送信, it sends only
    ''' while zidou_Nyuusatu_kaishi_Flug is True and has no per-call limit.
    ''' </summary>
    Private Sub subメール送信2(info As String)
        EN = 2284
        Dim strMsubject As String = Get_S_time() & " 更新通知"
        Dim strMbody = info
        Dim strName1 = ""
        Dim strAdrr1 = ""
        Dim strName2 = ""
        Dim strAdrr2 = ""
        Dim strSMTP1 = InfoSmtp
        EN = 2292
        If Rbn2.Checked = True Then
            strName1 = Info送信者名2
            strAdrr1 = Info送信者アドレス2
            strName2 = Info受信者名2
            strAdrr2 = InfoMail_2
        End If
        If Rbn1.Checked = True Then
            strName1 = Info送信者名1
            strAdrr1 = Info送信者アドレス1
            strName2 = Info受信者名1
            strAdrr2 = InfoMail_1
        End If
        EN = 2305
        If RbnOff.Checked = False Then
            EN = 2309

            If Rbn1.Checked = True AndAlso InfoMail_1 = "" Then
                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "メール送信失敗、アドレス設定確認"
                Exit Sub
            End If
            If Rbn2.Checked = True AndAlso InfoMail_2 = "" Then
                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "メール送信失敗、アドレス設定確認"
                Exit Sub
            End If
            EN = 2322
            If zidou_Nyuusatu_kaishi_Flug Then
                EN = 2327
                If infoChk_SMTPport = "1" Then
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "１_SendMail_25現在の設定ではメールが送信できません"
                ElseIf infoChk_SMTPport = "2" Then
                    SendMail_Gmail(strMsubject, strMbody, strName1, strAdrr1, strName2, strAdrr2, strSMTP1)
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "価格更新を送信完了"
                ElseIf infoChk_SMTPport = "3" Then
                    ' In this branch the completion line is logged before the send call, which is
                    ' the reverse of the "2" branch.
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "価格更新を送信完了"
                    SendMail_Gmail(strMsubject, strMbody, strName1, strAdrr1, strName2, strAdrr2, strSMTP1)
                ElseIf infoChk_SMTPport = "0" Then
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "0_SendMail_25現在の設定ではメールが送信できません"
                End If
                EN = 2339
            End If
        End If
    End Sub
    ''入札価格の変更メール
    Private Sub subメール送信3(info As String)
        EN = 2347
        ' Same profile selection, checks and port dispatch as subメール送信2. Only the subject and log
        ' wording differ.
        Dim strMsubject As String = Get_S_time() & " 入札価格変更"
        Dim strMbody = info
        Dim strName1 = ""
        Dim strAdrr1 = ""
        Dim strName2 = ""
        Dim strAdrr2 = ""
        Dim strSMTP1 = InfoSmtp
        EN = 2355
        If Rbn2.Checked = True Then
            strName1 = Info送信者名2
            strAdrr1 = Info送信者アドレス2
            strName2 = Info受信者名2
            strAdrr2 = InfoMail_2
        End If
        If Rbn1.Checked = True Then
            strName1 = Info送信者名1
            strAdrr1 = Info送信者アドレス1
            strName2 = Info受信者名1
            strAdrr2 = InfoMail_1
        End If
        EN = 2368
        If RbnOff.Checked = False Then
            EN = 2372
            If Rbn1.Checked = True AndAlso InfoMail_1 = "" Then
                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "メール送信失敗、アドレス設定確認"
                Exit Sub
            End If
            If Rbn2.Checked = True AndAlso InfoMail_2 = "" Then
                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "メール送信失敗、アドレス設定確認"
                Exit Sub
            End If
            EN = 2385
            If zidou_Nyuusatu_kaishi_Flug Then
                EN = 2390
                If infoChk_SMTPport = "1" Then
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "１_SendMail_25現在の設定ではメールが送信できません"
                ElseIf infoChk_SMTPport = "2" Then
                    SendMail_Gmail(strMsubject, strMbody, strName1, strAdrr1, strName2, strAdrr2, strSMTP1)
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "新価格をメール送信" & vbCrLf
                ElseIf infoChk_SMTPport = "3" Then
                    SendMail_Gmail(strMsubject, strMbody, strName1, strAdrr1, strName2, strAdrr2, strSMTP1)
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "新価格をメール送信" & vbCrLf
                ElseIf infoChk_SMTPport = "0" Then
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "0_SendMail_25現在の設定ではメールが送信できません"
                End If
                EN = 2402
            End If
        End If
    End Sub
    Private Sub subメール送信4(info As String)
        EN = 2410
        ' Same subject and flow as subメール送信2. Only the log line written after sending differs.
        Dim strMsubject As String = Get_S_time() & " 更新通知"
        Dim strMbody = info
        Dim strName1 = ""
        Dim strAdrr1 = ""
        Dim strName2 = ""
        Dim strAdrr2 = ""
        Dim strSMTP1 = InfoSmtp
        EN = 2418
        If Rbn2.Checked = True Then
            strName1 = Info送信者名2
            strAdrr1 = Info送信者アドレス2
            strName2 = Info受信者名2
            strAdrr2 = InfoMail_2
        End If
        If Rbn1.Checked = True Then
            strName1 = Info送信者名1
            strAdrr1 = Info送信者アドレス1
            strName2 = Info受信者名1
            strAdrr2 = InfoMail_1
        End If
        EN = 2431
        If RbnOff.Checked = False Then
            EN = 2435

            If Rbn1.Checked = True AndAlso InfoMail_1 = "" Then
                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "メール送信失敗、アドレス設定確認"
                Exit Sub
            End If
            If Rbn2.Checked = True AndAlso InfoMail_2 = "" Then
                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & Get_S_time() & "メール送信失敗、アドレス設定確認"
                Exit Sub
            End If
            EN = 2448

            If zidou_Nyuusatu_kaishi_Flug Then
                EN = 2453
                If infoChk_SMTPport = "1" Then
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "１_SendMail_25現在の設定ではメールが送信できません"
                ElseIf infoChk_SMTPport = "2" Then
                    SendMail_Gmail(strMsubject, strMbody, strName1, strAdrr1, strName2, strAdrr2, strSMTP1)
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "開始メール送信しました"
                ElseIf infoChk_SMTPport = "3" Then
                    SendMail_Gmail(strMsubject, strMbody, strName1, strAdrr1, strName2, strAdrr2, strSMTP1)
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "開始メール送信しました"
                ElseIf infoChk_SMTPport = "0" Then
                    txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "0_SendMail_25現在の設定ではメールが送信できません"
                End If
                EN = 2465
            End If
        End If


    End Sub


    ''' <summary>
    ''' While the ChkKEIKA option and bolAutoBtnFrag are both set, it scrapes the current price and
    ''' top bidder. The first time the price reaches the auto-bid amount, it mails them.
    ''' </summary>
    Private Sub sub携帯メール送信判断()
        Try
            ' And rather than AndAlso evaluates both checks; since both are plain Boolean values,
            ' the result is the same.
            If ChkKEIKA.Checked = True And bolAutoBtnFrag = True Then
                EN = 2476
                Dim Error_err_flg As Boolean = False
                Dim strKenzaiKinngaku As String = ""
                Dim intKenzaiKinnkaku As Integer = 0
                Dim strInfoMail As String = ""
                Dim intInfoAutoKinngaku As Integer = 0
                Dim strHtmlTemp As String = ""
                Dim strSaikouNyuusatu1 As String = ""
                Dim intRetryCnt As Integer = 0
                EN = 2486
                ' This loop repeats about every 100 ms until the price parses, and gives up
                ' after more than intErrLoop failures.
                Do Until Error_err_flg = True
                    Try
                        WebView1_ExeScriptAsync("document.documentElement.outerHTML")    'Janvascript使用
                        WebView1_ExeScript_NaviWeit()
                        strHtmlTemp = Mod_View1_jsHtml
                        EN = 2490
                        strSaikouNyuusatu1 = strHtmlTemp
                        Try
                            ' The search starts at index 1, so a label at index 0 is not found.
                            ' The label is six characters long, so +7 skips it plus one more
                            ' character. The second occurrence is used and the next 10 characters
                            ' are taken and trimmed; for example, idx2 = 500 gives Substring(507,
                            ' 10).
                            Dim idx As Integer = strSaikouNyuusatu1.IndexOf("最高額入札者", 1)
                            Dim idx2 As Integer = If(idx = -1, -1, strSaikouNyuusatu1.IndexOf("最高額入札者", idx + 7))
                            strSaikouNyuusatu1 = If(idx2 = -1, "○○", strSaikouNyuusatu1.Substring(idx2 + 7, 10).Trim())
                        Catch ex As Exception
                            ' A slice past the end of the page throws; a missing label gives
                            ' the same "○○" above.
                            strSaikouNyuusatu1 = "○○"
                        End Try
                        EN = 2493
                        ' Both branches below take the same slice. "現在価格" is four characters, so
                        ' +4 starts right after the label and 16 characters are kept.
                        strKenzaiKinngaku = strHtmlTemp
                        If strKenzaiKinngaku.IndexOf("あなたが現在の最高額入札者です") <> -1 Then
                            strKenzaiKinngaku = strKenzaiKinngaku.Substring(strKenzaiKinngaku.IndexOf("現在価格") + 4, 16).Trim()   ''何円チェック
                        Else
                            strKenzaiKinngaku = strKenzaiKinngaku.Substring(strKenzaiKinngaku.IndexOf("現在価格") + 4, 16).Trim()   ''何円チェック

                        End If
                        ' Cuts at the first "円". For example, "12,345円</span>…" becomes "12,345"
                        ' and then 12345. If the label is missing, IndexOf gives -1 and the slice
                        ' starts at index 3. With no "円" in that slice, Substring(0, -1) throws
                        ' and the loop retries.
                        strKenzaiKinngaku = strKenzaiKinngaku.Substring(0, strKenzaiKinngaku.IndexOf("円"))
                        ' Removes the commas before conversion. A value beyond the Integer range
                        ' also throws and leads to a retry.
                        intKenzaiKinnkaku = CInt(strKenzaiKinngaku.Replace(",", ""))
                        EN = 2498
                        Error_err_flg = True
                    Catch ex As Exception
                        M_Err = M_Err & "," & EN
                        intRetryCnt = intRetryCnt + 1
                        If intRetryCnt > intErrLoop Then
                            txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "更新通知処理でエラーが発生しました"
                            Exit Sub
                        End If
                        Threading.Thread.Sleep(100)
                        Application.DoEvents()
                    End Try
                    EN = 2504
                Loop

                ' In state 0, a price at or above the auto-bid box triggers the mail. An empty box
                ' counts as 0, so any price qualifies. Non-numeric box text makes CInt throw into
                ' the outer Catch.
                EN = 2506
                ''通知価格チェック
                If RefTimeFlag = 0 Then
                    ''通知価格と入札価格比較
                    If intKenzaiKinnkaku >= If(txtAutoNyuusatuKingaku.Text <> "", CInt(txtAutoNyuusatuKingaku.Text), 0) Then
                        EN = 2510
                        mail_kingaku_temp = intKenzaiKinnkaku
                        EN = 2512
                        If txtAutoNyuusatuKingaku.Text <> "" Then
                            intInfoAutoKinngaku = CInt(txtAutoNyuusatuKingaku.Text)
                        Else
                            intInfoAutoKinngaku = 0
                        End If
                        EN = 2519
                        ' Starts the mail with the form's own caption, with the site suffix
                        ' removed.
                        strInfoMail = Text.Replace("- Yahoo!オークション", "") + vbCrLf + vbCrLf

                        EN = 2521
                        strInfoMail = strInfoMail + "自動入札価格を上回る入札がありました。" + vbCrLf + vbCrLf
                        EN = 2523
                        strInfoMail = strInfoMail + "Auction_ID：" + auctionID + vbCrLf
                        ' Asks the recipient to reply with a new price inside the brackets.
                        strInfoMail = strInfoMail + "価格更新　：" + "*【】*← カッコ内に新価格を入れメール返信" + vbCrLf + vbCrLf
                        strInfoMail = strInfoMail + "注意　：" + "返信後PCが更新までメール確認「既読」にしない" + vbCrLf + vbCrLf
                        strInfoMail = strInfoMail + "自動入札　：" + intInfoAutoKinngaku.ToString("#,##0") + " 円" + vbCrLf
                        ' Uses the scraped string with its commas, not the converted number.
                        strInfoMail = strInfoMail + "現在価格：" + strKenzaiKinngaku + " 円" + vbCrLf
                        EN = 2529
                        ' The checks run in order: a masked name with "*" is shown as is, the
                        ' current-price wording means ourselves, "なし" means no bidder, and
                        ' anything else, including "○○", is shown raw.
                        If strSaikouNyuusatu1.IndexOf("*") <> -1 Then
                            strInfoMail = strInfoMail + "最高入札者：" + strSaikouNyuusatu1 + vbCrLf
                        ElseIf strSaikouNyuusatu1.IndexOf("現在の価") <> -1 Then
                            strInfoMail = strInfoMail + "最高入札者：" + "自分" + vbCrLf
                        ElseIf strSaikouNyuusatu1.IndexOf("なし") <> -1 Then
                            strInfoMail = strInfoMail + "最高入札者：なし" + vbCrLf
                        Else
                            strInfoMail = strInfoMail + "最高入札者：" + strSaikouNyuusatu1 + vbCrLf
                        End If
                        EN = 2537
                        strInfoMail = strInfoMail + "終了まで　：" + txtCountDown.Text
                        ' An exception thrown from the send goes to the outer Catch before
                        ' RefTimeFlag is set, so the next call tries again.
                        subメール送信2(strInfoMail)
                        ' Set even when subメール送信2 skipped sending because of RbnOff, an empty
                        ' address or a cleared auto-bid flag. This method never sets it back to 0.
                        RefTimeFlag = 1

                        EN = 2541
                    End If
                    EN = 2543
                ElseIf RefTimeFlag = 1 Then
                    ' State 1 only updates EN, so after the first mail, later calls scrape the
                    ' page but send nothing.
                    EN = 2546

                    EN = 2548

                    EN = 2550
                    EN = 2557
                    EN = 2559
                    EN = 2561
                    EN = 2564
                    EN = 2567
                    EN = 2575
                    EN = 2578
                    EN = 2580
                End If
                EN = 2582


                EN = 2583

            End If
        Catch
            ' Catches failures outside the retry loop, such as a non-numeric auto-bid amount or a
            ' send error, and logs them without rethrowing.
            txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "更新通知処理でエラーが発生しました"
        End Try
        EN = 2588
    End Sub
End Class
