' Handles the auto-bid button on the main form. If no automatic bid is armed, a click arms one for
' the auction page shown in the embedded browser; if one is armed, a click disarms it after the
' user confirms. Arming checks the page URL, the required fields, the license state and the
' current price, and only then sets the shared flags zidou_Nyuusatu_kaishi_Flug and bolAutoBtnFrag
' and starts the CountDown and Time_Kankaku timers. Page data comes from WebView1_ExeScriptAsync
' followed by WebView1_ExeScript_NaviWeit, which leaves the script result in Mod_View1_jsHtml.
' Throughout, EN holds a progress marker that each error handler appends to M_Err. Count_Error is
' shared by both retry loops and bounded by intErrLoop.
Option Compare Text
Imports System

Imports System.Web.HttpUtility
Imports System.Text.Encoding

Imports System.Text.RegularExpressions
Imports System.Threading


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The method picks its path from zidou_Nyuusatu_kaishi_Flug. When it is False, the click runs
    ''' validation and arming; when it is True, the click goes to the disarm prompt. The flag is
    ''' read a second time after submit_seq runs, so that second test decides which path is taken.
    ''' </summary>
    Private Sub btnAutoNyuusatu_Click(sender As System.Object, e As System.EventArgs) Handles btnAutoNyuusatu.Click

        ' frm_Nin has no declared type, so it is an Object. It is created on every click, but it
        ' is shown and disposed only in the startup-password step.
        Dim frm_Nin
        ' MsgBtnNo holds the MsgBox result, which is compared with vbYes and vbNo.
        Dim MsgBtnNo As Long

        ' In the free edition, the reservation time is raised to a minimum and each premium option
        ' the user checked is unchecked and disabled.
        If FREE = True Then

            'フリー版制約処理 
            Try
                ' Val returns 0 for empty or non-numeric text, so such input is also replaced. For
                ' example, "120" becomes "310", while "400" is kept.
                If Val("310") > Val(txtNyuusatuTime.Text) Then            '入力があった場合のみ

                    MsgBox("フリー版のdallanorでは設定が５分10秒以内の場合、" & vbCrLf &
                           "最小５分10秒に時間設定が固定されます")
                    txtNyuusatuTime.Text = "310"

                End If
            Catch ex As Exception
            End Try

            If chk焦らし入札.Checked Then
                MsgBox("フリー版のdallanorでは「自動延長入札」機能は利用できません。")
                chk焦らし入札.Checked = False
                chk焦らし入札.Enabled = False
            End If
            If chkブースト.Checked Then
                MsgBox("フリー版のdallanorでは「Boost入札」機能は利用できません。")
                chkブースト.Checked = False
                chkブースト.Enabled = False
            End If
            If Rbn1.Checked Or Rbn2.Checked Then
                MsgBox("フリー版のdallanorでは「メール通知」機能は利用できません。")
                RbnOff.Checked = True
                ChkKEIKA.Checked = False
                RbnOff.Enabled = False
                Rbn1.Enabled = False
                Rbn2.Enabled = False
            End If


            If chkMAX入札.Checked Then
                MsgBox("フリー版のdallanorでは「MAX入札」機能は利用できません。")
                chkMAX入札.Checked = False
                chkMAX入札.Enabled = False
            End If


            ' The steps above disable an option only when it was checked. These lines disable
            ' every option control, including unchecked ones.
            ChkKEIKA.Enabled = False
            chkブースト.Enabled = False
            chkMAX入札.Enabled = False
            RbnOff.Enabled = False
            Rbn1.Enabled = False
            Rbn2.Enabled = False
            chk焦らし入札.Enabled = False
        End If

        EN = 1276
        frm_Nin = New Formユーザー認証

        EN = 1281
        ' The page URL must contain the auction path. Otherwise the manual bid button is disabled,
        ' a note is logged, and nothing is armed.
        If txtShowUrl.Text.IndexOf("yahoo.co.jp/jp/auction/") = -1 Then
            btnNyuusatu.Enabled = False
            txtIventLog.Text = txtIventLog.Text & "ここでは操作できません"
            Exit Sub
        End If

        EN = 1288
        ' A blank reservation time also leads here, and so does an amount longer than seven
        ' characters, which caps the input at 9999999.
        If txtLoginID.Text = "" Or
           txtPassWord.Text = "" Or
           txtAutoNyuusatuKingaku.Text = "" Or
           Trim(txtNyuusatuTime.Text) = "" Or
           txtAutoNyuusatuKingaku.TextLength > 7 Then

            EN = 1290
            txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf & "【セット出来ません必須項目】"
            txtIventLog.Text = txtIventLog.Text & vbCrLf & "・ログインＩＤ"
            txtIventLog.Text = txtIventLog.Text & vbCrLf & "・パスワード"
            txtIventLog.Text = txtIventLog.Text & vbCrLf & "・自動ＭＡＸ金額" & vbCrLf
            EN = 1295
        Else
            '■■■■■■■■■         入札 セット開始                        ■■■■■■■■■■■■■■■
            '■■■■■■■■■         必須記入済の場合                       ■■■■■■■■■■■■■■■
            EN = 1297
            ' When kakinninsyo is False, the license form may be shown, but the method exits
            ' whichever button is pressed.
            If kakinninsyo = False Then           'true:試用期間内　false：製品版確認
                MsgBtnNo = 0
                MsgBtnNo = MsgBox("試用期間が過ぎました、続きは製品版をご利用ください。" & vbCrLf &
                "制限解除画面を表示しますか？", vbYesNo, "確認")
                Select Case MsgBtnNo
                    Case vbYes
                        Form送金認証.ShowDialog()
                    Case vbNo
                        EN = 1307
                End Select

                EN = 1309
                EN = 1310
                Exit Sub
            Else                                  'true:試用期間内　false：製品版確認
                ' The restart prompt appears only while nothing is armed. Answering No clears
                ' ExeFlg, so the prompt is not shown again until ExeFlg is set once more.
                If ExeFlg = True And zidou_Nyuusatu_kaishi_Flug = False Then
                    MsgBtnNo = MsgBox("一度でも自動入札を実行した後は、" & vbCrLf &
                            "安定性の確保の為、ソフトの再起動を推奨します。" & vbCrLf & vbCrLf &
                            "「はい」でソフトを再起動できます。" & vbCrLf & vbCrLf &
                            "※「いいえ」押すと無視して継続できます。", vbYesNo, "確認")
                    If MsgBtnNo = vbYes Then
                        SUB_ReStart()
                    Else
                        ExeFlg = False
                    End If
                End If

                ' int_kingaku receives the page's setPrice field, and int_yobi is the fallback
                ' price used when reading the page fails.
                Dim int_kingaku As Integer = 0
                Dim 終了フラグ As Boolean = False
                Dim click_kekka As String = ""
                Dim int_yobi As Integer = 0

                ' int_yobi is filled only for buy-now auctions. Otherwise it stays 0, so both
                ' price fallbacks below yield 0.
                If bolSokketu = True Then
                    int_yobi = fnc_GetSEPrice("S_price")            '即決設定の時は即決金額を設定
                    Count_Error = 0
                End If
                EN = 1329

                MsgBtnNo = 0
                If zidou_Nyuusatu_kaishi_Flug = False Then
                    If bolSokketu_nomi = True Then
                        MsgBox("もし「即決のみ」のオークションであれば" & vbCrLf & "「手動」で落札してください。")
                        Exit Sub

                    ElseIf chk焦らし入札.Checked = True And ZirashiCheck = True Then          '自動延長がない場合
                        MsgBtnNo = MsgBox("自動延長なしですが「延長入札」予約しますか？", vbYesNo, "確認")

                        If MsgBtnNo = vbNo Then
                            chk焦らし入札.Checked = False
                            Exit Sub
                        End If
                    End If
                    ' submit_seq runs before the price loop and before the flag is tested again.
                    submit_seq()                      '自動入札セットON

                End If
                If zidou_Nyuusatu_kaishi_Flug = False Then         '停止中の場合
                    EN = 1331
                    ' Each pass raises Count_Error first. A failed pass sleeps 100 ms and calls
                    ' DoEvents so the form keeps processing messages between tries. If the loop
                    ' gives up, arming goes on with whatever int_kingaku and mail_kingaku_temp
                    ' hold.
                    Do Until 終了フラグ = True              ' Until 繰り返す条件
                        Try
                            Count_Error = Count_Error + 1
                            EN = 1335
                            NyuusatuMaeKingakuSet = ""

                            ' The HTML is read into NyuusatuMaeKingakuSet, and all whitespace is
                            ' then stripped from it before the text searches below.
                            WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                            WebView1_ExeScript_NaviWeit()
                            NyuusatuMaeKingakuSet = Mod_View1_jsHtml


                            '■■■■■■■■■■■　現在の入札金額 取得 開始　■■■■■■■■■■■■■■■
                            NyuusatuMaeKingakuSet = Regex.Replace(NyuusatuMaeKingakuSet, "[\s]+", "")   '全ての行
                            ' If the page says the auction has ended, the method exits without
                            ' arming.
                            If NyuusatuMaeKingakuSet.IndexOf("このオークションは終了しています") <> -1 Then
                                txtIventLog.Text = txtIventLog.Text & vbCrLf & vbCrLf &
                                "このオークションは終了しています"

                                Exit Sub
                            End If

                            EN = 1343
                            Try
                                ' The price comes from the setPrice element of the page's second
                                ' form, forms[1].
                                WebView1_ExeScriptAsync("document.forms[1].elements['setPrice'].value;")
                                WebView1_ExeScript_NaviWeit()

                                ' The string result is converted to Integer implicitly. If the
                                ' conversion fails, control goes to the Catch, which uses
                                ' int_yobi.
                                int_kingaku = Mod_View1_jsHtml

                            Catch ex As Exception
                                M_Err = M_Err & "," & EN
                                int_kingaku = int_yobi                          'error時、予約時点の「即決金額」に設定
                            End Try

                            Try
                                ' Both branches take the same sixteen characters, so the
                                ' highest-bidder text does not change the result.
                                If NyuusatuMaeKingakuSet.IndexOf("あなたが現在の最高額入札者です") <> -1 Then
                                    ' Sixteen characters are taken, starting 14 after the start of
                                    ' "Price__value" (12 letters plus 2), as fnc_GetSEPrice does, and then cut at 円. For
                                    ' example, `">1,200円<` gives "1,200", which becomes "1200".
                                    click_kekka = NyuusatuMaeKingakuSet.Substring(NyuusatuMaeKingakuSet.IndexOf("Price__value") + 14, 16)
                                Else
                                    click_kekka = NyuusatuMaeKingakuSet.Substring(NyuusatuMaeKingakuSet.IndexOf("Price__value") + 14, 16)
                                End If

                                ' If no 円 is among the sixteen characters, IndexOf returns -1,
                                ' Substring throws, and the Catch uses int_yobi
                                ' instead.
                                click_kekka = click_kekka.Substring(0, click_kekka.IndexOf("円"))
                                ' The comma-free price text is stored in mail_kingaku_temp. On
                                ' failure, the Catch stores int_yobi there instead.
                                mail_kingaku_temp = click_kekka.Replace(",", "")

                            Catch ex As Exception
                                M_Err = M_Err & "," & EN
                                mail_kingaku_temp = int_yobi                          'error時、予約時点の「即決金額」に設定
                            End Try

                            '■■■■■■■■■■■　現在の入札金額 取得 修了　■■■■■■■■■■■■■■■
                            EN = 1359

                            '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
                            '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
                            EN = 1361
                            EN = 1362

                            終了フラグ = True
                            ' A successful pass resets Count_Error, so the summary loop starts
                            ' counting from zero.
                            Count_Error = 0
                        Catch ex As Exception
                            M_Err = M_Err & "," & EN
                            ' Because Count_Error is raised at the top of each pass, intErrLoop =
                            ' 3 gives four attempts: the count reaches 4 on the fourth failure, 4
                            ' > 3 holds, and the loop ends.
                            If Count_Error > intErrLoop Then
                                終了フラグ = True
                                Count_Error = 0
                            End If
                            System.Threading.Thread.Sleep(100)
                            System.Windows.Forms.Application.DoEvents()
                        End Try
                        EN = 1374
                    Loop

                    EN = 1376
                    EN = 1377
                    ''■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■ 初回入札額 通常入札対応 開始   ■■■■■■■■■■■■■■■■■■■■■■■■■■
                    If int_kingaku > Val(txtAutoNyuusatuKingaku.Text) Then
                        txtIventLog.Text = txtIventLog.Text & vbCrLf &
                        "初回入札金額 " & int_kingaku & " 円を下回っています" & vbCrLf
                    Else
                        EN = 1381
                        '■■■■■■ 起動パスをかけます。
                        If Info起動パスワード <> "" And Info認証可否 = False And Info自動入札パス確認 = False Then
                            frm_Nin.ShowDialog()
                            frm_Nin.Dispose()
                            EN = 1384
                            If Info認証可否 Then
                            Else
                                Exit Sub
                            End If
                        End If

                        EN = 1389
                        ' The countdown text is checked as a second test for an ended auction,
                        ' after the HTML test.
                        If txtCountDown.Text = "終了" Then
                            txtIventLog.Text = txtIventLog.Text & vbCrLf &
                            "オークションは終了しています"
                            Exit Sub
                        End If
                        ''■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
                        EN = 1394
                        ' Any maximum of 10000 or more needs an extra Yes before arming.
                        If Val(txtAutoNyuusatuKingaku.Text) >= 10000 Then
                            MsgBtnNo = 0
                            MsgBtnNo = MsgBox("1万円以上の高額入札を開始します" & vbCrLf & "セットして宜しいですか？", vbYesNo, "確認")
                            Select Case MsgBtnNo
                                Case vbYes
                                    EN = 1400
                                Case vbNo
                                    Exit Sub
                            End Select
                        End If

                        '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
                        EN = 1405
                        ' The notice appears only for a known quantity above one, and arming
                        ' continues afterwards.
                        If Not int_KosuHan = -1 And int_KosuHan > 1 Then
                            MsgBox("自動入札では個数１個での入札となります")
                        End If

                        EN = 1409

                        ''■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
                        EN = 1410
                        ' For buy-now-only auctions, the extension option is unchecked and
                        ' Nyuusatu runs at once while the info form is shown. After that, arming
                        ' continues as usual; answering No exits without arming.
                        If bolSokketu_nomi = True Then                  '即決のみ
                            MsgBtnNo = 0
                            MsgBtnNo = MsgBox("「即決入札のみ」のオークションです" & vbCrLf & "今すぐ 入札(落札) します宜しいですか？", vbYesNo, "確認")
                            Select Case MsgBtnNo
                                Case vbYes
                                    Dim frm情報 As Form情報表示
                                    frm情報 = New Form情報表示       '表示
                                    PUB_sub_SHOW_MES(frm情報)
                                    frm情報.txtshow_Annai.Text = vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf &
                        "           まもなく、入札を開始します。" & vbCrLf &
                        "           このまま、お待ちください…" & vbCrLf

                                    EN = 1419
                                    chk焦らし入札.Checked = False
                                    Nyuusatu()
                                    EN = 1422
                                Case vbNo
                                    Exit Sub
                            End Select

                            EN = 1426
                        Else

                            EN = 1428
                            EN = 1432

                            ' On the normal path, sokuNyuusatuExecute is reset before the armed
                            ' state is set.
                            sokuNyuusatuExecute = False
                            EN = 1435

                        End If
                        ''■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
                        EN = 1437

                        EN = 1438
                        ' From here on the next click takes the disarm path, and syori_itizi_end
                        ' is cleared for the new run.
                        zidou_Nyuusatu_kaishi_Flug = True
                        syori_itizi_end = False

                        EN = 1441
                        ' The red "waiting" caption marks the armed state; the disarm path
                        ' restores the black caption and the original font.
                        btnAutoNyuusatu.ForeColor = Color.Red
                        ' 自動入札ボタン
                        btnAutoNyuusatu.Font = New System.Drawing.Font("ＭＳ ゴシック", 13, Drawing.FontStyle.Bold)
                        btnAutoNyuusatu.Text = "待機中..."
                        EN = 1445
                        ' The auction URL at the moment of arming is kept in both urltmp and
                        ' UrlMstTmp.
                        urltmp = txtShowUrl.Text
                        UrlMstTmp = urltmp

                        ' The log is cleared before the summary is written, and subボタン使用可否(False)
                        ' is called. The disarm path later calls it with True.
                        txtIventLog.Text = ""
                        subボタン使用可否(False)

                        EN = 1449
                        Dim sikityou As Boolean = False
                        ' Like the price loop, this loop stops once Count_Error exceeds intErrLoop.
                        ' It repeats every 100 ms until the summary text can be built.
                        Do Until sikityou = True
                            Try
                                Dim str_keika As String = ""
                                Dim str_boos As String = ""
                                Dim str_MAX As String = ""

                                ' Each option checkbox is turned into yes or no text for the
                                ' summary.
                                If chk焦らし入札.Checked = True Then         '自動延長入札
                                    str_keika = "有り"         '自動延長入札中
                                Else
                                    str_keika = "なし"         '自動延長入札中
                                End If
                                If chkブースト.Checked = True Then         'BOOST入札
                                    str_boos = "有り"
                                Else
                                    str_boos = "なし"
                                End If
                                If chkMAX入札.Checked = True Then         'MAX入札
                                    str_MAX = "有り"
                                Else
                                    str_MAX = "なし"
                                End If

                                EN = 1465
                                ' When tmp_CHKTXT holds text, it replaces the log contents and the
                                ' summary is appended after it.
                                If tmp_CHKTXT <> "" Then txtIventLog.Text = tmp_CHKTXT & vbCrLf & vbCrLf


                                Dim x As String = ""

                                WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                                WebView1_ExeScript_NaviWeit()
                                x = Mod_View1_jsHtml
                                ' The product name is the text starting 14 characters after
                                ' "productName", up to the next `",`. The page here still contains
                                ' its whitespace.
                                x = x.Substring(x.IndexOf("productName") + 14, x.IndexOf(""",", x.IndexOf("productName") + 14) - x.IndexOf("productName") - 14)

                                ' The lblTitle part is the text after its first ")" with spaces
                                ' removed. For example, "(ab) 1 2" gives "12"; a title with no ")"
                                ' is used whole, because IndexOf returns -1.
                                txtIventLog.Text = txtIventLog.Text & "開始日時  ： " & Format(Now, "MM/dd") &
                                                                    vbCrLf & "予約価格  ： " & txtAutoNyuusatuKingaku.Text & "円" &
                                                                    vbCrLf & "予約秒数  ： " & txtNyuusatuTime.Text & "秒前" &
                                                                    vbCrLf & "延長入札  ： " & str_keika &
                                                                    vbCrLf & lblTitle.Text.Substring(lblTitle.Text.IndexOf(")") + 1, lblTitle.Text.Length - lblTitle.Text.IndexOf(")") - 1).Replace(" ", "") &
                                                                    vbCrLf & "Boost入札： " & str_boos &
                                                                    vbCrLf & "MAX入札： " & str_MAX &
                                                                    vbCrLf & vbCrLf &
                                                                    "商品 : " & x &
                                                                    vbCrLf

                                ' If this loop gives up instead, no summary is written, but arming
                                ' still completes.
                                sikityou = True
                                Count_Error = 0
                            Catch ex As Exception
                                M_Err = M_Err & "," & EN
                                Count_Error = Count_Error + 1
                                If Count_Error > intErrLoop Then
                                    sikityou = True
                                    Count_Error = 0
                                End If
                                System.Threading.Thread.Sleep(100)
                                System.Windows.Forms.Application.DoEvents()
                            End Try
                            EN = 1475

                        Loop

                        EN = 1477
                        txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "【入札_セット完了！】" & vbCrLf
                        txtIventLog.Text = txtIventLog.Text & vbCrLf & "■■■■■■■■■■■■■■■■■" & vbCrLf


                        If bolSokketu = True Then                  '即決設定された場合
                            txtIventLog.Text = txtIventLog.Text & vbCrLf & "◆即決設定ありご注意◆" & vbCrLf
                        End If
                        ' M_Err is cleared here, so error markers gathered while arming are
                        ' discarded.
                        st_temp = ""
                        M_Err = ""
                        EN = 1481
                        bol_LoginCheck = False

                        EN = 1483
                        ' CountDown starts and manual bidding is enabled; the time and amount
                        ' boxes stay locked until the disarm path enables them again.
                        CountDown.Enabled = True
                        btnNyuusatu.Enabled = True

                        EN = 1486
                        txtNyuusatuTime.Enabled = False
                        txtAutoNyuusatuKingaku.Enabled = False

                        EN = 1489
                        bolAutoBtnFrag = True

                        EN = 1491
                        MailSendTemp = False            'メール送信OKにする

                        EN = 1493
                        ' int_time_keika is reset before Time_Kankaku starts. The disarm path
                        ' stops this timer.
                        int_time_keika = 0
                        Time_Kankaku.Enabled = True

                        ''■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
                        EN = 1497
                        keika_flag = True      '残り時間経過過を表示する設定

                        EN = 1500
                        RefTime = 0

                        EN = 1503
                        ' InfoStrGamenHyozi is saved before Rad_1 is checked and restored
                        ' afterwards, so any change made while Rad_1 becomes checked does not
                        ' persist.
                        Dim int_InfoStrGamenHyozitmp As Integer = InfoStrGamenHyozi        '携帯時　保持した選択地をクリア

                        Rad_1.Checked = True

                        InfoStrGamenHyozi = int_InfoStrGamenHyozitmp

                        EN = 1507
                        ' sub携帯メール送信判断2 runs only when ChkKEIKA is checked, which the free edition
                        ' prevents.
                        If ChkKEIKA.Checked = True Then       '携帯メール期間延長
                            '２０１１年６月２０日時点では１４日間　全ての人が使えなくなる
                            '２０１１年７月１５日時点では、１週間の制限　ーー＞一度使うと１週間この延長機能が使えない
                            '２０１１年９月１２日時点では制限解除
                            sub携帯メール送信判断2()
                        End If

                        EN = 1511
                        '画面の選択切替の場合Trueの場合 True
                        If 画面選択切替 = False Then
                            WebBrowser3.Dispose()
                            WebBrowser4.Dispose()
                            WebBrowser5.Dispose()           '閉じる
                        End If

                        EN = 1518
                        ' The labels shown here, and cmbLog and btn_CHK disabled here, are all
                        ' reversed by the disarm path.
                        lbl_geki.Visible = True
                        lbl_satu.Visible = True
                        cmbLog.Enabled = False
                        ''■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
                        EN = 1522
                        btn_CHK.Enabled = False

                        EN = 1524

                        EN = 1526

                    End If
                    ''■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■　メール送信オプションチェック　■■■■■■■■■■■■■■■

                Else
                    ''■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
                    MsgBtnNo = 0
                    ' Answering No leaves the bid armed and changes nothing.
                    MsgBtnNo = MsgBox("自動入札を解除します" & vbCrLf & "宜しいですか？", vbYesNo, "確認")
                    Select Case MsgBtnNo
                        Case vbYes
                            st_temp = ""
                            EN = 1533

                            ' Clearing the flag makes the next click take the arming path again.
                            zidou_Nyuusatu_kaishi_Flug = False '自動入札スタートフラグ
                            syori_itizi_end = False 'セスメインループ１回だけ実行するようにする
                            btnAutoNyuusatu.ForeColor = System.Drawing.Color.Black
                            btnAutoNyuusatu.Font = New System.Drawing.Font("MS UI Gothic", 14.25, Drawing.FontStyle.Bold)        'ＭＳ Ｐゴシック　Ｔahoma
                            btnAutoNyuusatu.Text = "予約実行"

                            ' btn_CHK gets its background color set here. Arming did not change
                            ' that color in this method.
                            btn_CHK.BackColor = Color.MediumAquamarine

                            txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "【入札_解除 完了！】"

                            EN = 1540
                            ' These lines undo the arming lockouts: manual bidding is turned off
                            ' and the time and amount boxes become editable again.
                            btnNyuusatu.Enabled = False
                            txtNyuusatuTime.Enabled = True
                            txtAutoNyuusatuKingaku.Enabled = True

                            EN = 1544
                            sokuNyuusatuExecute = False      'セスメインループ１回だけ実行するようにする

                            EN = 1547
                            ' Only Time_Kankaku is stopped here; the CountDown timer that arming
                            ' started is not touched by this path.
                            Time_Kankaku.Enabled = False

                            EN = 1550
                            temp10 = False
                            EN = 1552

                            EN = 1555
                            bolAutoBtnFrag = False

                            EN = 1557
                            ' The three radio buttons are re-enabled directly, alongside the
                            ' subボタン使用可否(True) call below.
                            Rad_1.Enabled = True
                            Rad_2.Enabled = True
                            Rad_3.Enabled = True
                            EN = 1561

                            EN = 1562
                            lbl_geki.Visible = False
                            lbl_satu.Visible = False
                            cmbLog.Enabled = True

                            EN = 1566
                            subボタン使用可否(True)

                            EN = 1568
                            ' subLogFile_Write runs only when infoChk_AucLogHozon is False.
                            If infoChk_AucLogHozon = False Then
                                subLogFile_Write()            '入札結果コマンド again
                            End If

                            EN = 1572
                            subコンボ更新()

                            EN = 1574
                            ' tmp_CHKTXT is cleared so the next arming's summary does not start
                            ' with old check text. btn_CHK becomes usable again, and PriceLimitCnt
                            ' is reset.
                            tmp_CHKTXT = ""
                            btn_CHK.Enabled = True

                            EN = 1577
                            PriceLimitCnt = 0

                            EN = 1579

                        Case vbNo
                            Exit Sub
                    End Select
                    EN = 1583
                End If

                EN = 1585

            End If

            EN = 1587
        End If

    End Sub

End Class
