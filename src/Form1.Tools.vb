Option Compare Text

Imports System.Text
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Threading
Imports System.ComponentModel
Imports Microsoft.Web.WebView2.Core
Imports System.Diagnostics

Imports TKMP
Imports TKMP.Net
Imports TKMP.Writer
Imports TKMP.Reader
Imports TKMP.Reader.Header
Imports System.Drawing.Drawing2D
Imports System.Linq
Imports System.Net.Sockets
Imports System.Net.Mail
Imports System.Text.RegularExpressions.Regex

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'ホームPCのスリープ対応

    'Windows フォーム デザイナーで必要です。

    Private Sub ChkKEIKA_Click(sender As Object, e As EventArgs) Handles ChkKEIKA.Click

        '価格更新機能を保持（メールから価格更新を望んだ場合「有効」）

        If info価格更新 = True Then
            If infoChk_SMTPport = "2" Then '※ Yahoo! Mail のとき
                EN = 6680
                Dim vResult As Long = MsgBox("現在のバージョンでは、" & vbNewLine &
                                   "Yahoo!Mail からの価格変更(メール受信)へは対応しておりません" & vbNewLine & vbNewLine &
                                   "※送信は可能です" & vbNewLine & vbNewLine &
                                   "「価格更新通知」のみ受け取りますか？", vbYesNo, "確認")
                If vResult = vbYes Then
                    info価格更新 = False       '「架空メール受信フラグ」
                ElseIf vResult = vbNo Then
                    '=============================================
                    '                   無効
                    '=============================================
                    ChkKEIKA.Checked = False
                End If
            End If
        Else
            MsgBox("『価格更新メール受取機能がオフです』" & vbNewLine & vbNewLine & _
                   "「メールから価格更新を希望する場合」は" & _
                   "「初期設定画面にて設定をオンにしてください。")
        End If
        EN = 6692

    End Sub

    Private Sub btn_hyouka_Click(sender As Object, e As EventArgs) Handles btn_hyouka.Click
        EN = 6695
        '評価機能
        If kakinninsyo = False Then  '「確認承諾」が未だでないとき
            PUB_sub期限チェック()
            Exit Sub
        End If
        EN = 6701
        ' A new Form評価 is built on every click, but info評価フォーム lets only the first one be shown.
        ' While the flag stays True, later instances are created and then dropped without being
        ' shown.
        Dim frm As New Form評価
        If info評価フォーム = False Then
            frm.Show()
            info評価フォーム = True
        End If
        EN = 6709

    End Sub

    Private Sub ブラウズモードToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ブラウズモードToolStripMenuItem.Click
        '//////////////////////////////////////////////////////////
        'ブラウズモード（表示のみOK)
        '//////////////////////////////////////////////////////////
        EN = 6712
        ' The current mode is read from the menu item's own text, and Option Compare Text makes
        ' these text checks case-insensitive. Both branches also need bolAutoBtnFrag to be False,
        ' so a click during a bid reservation falls through to the Else message.
        If ブラウズモードToolStripMenuItem.Text = "Browserモード(ON)(&B)" And bolAutoBtnFrag = False Then
            '=================================================================
            ' ブラウズモードへ
            ' 一部機能を停止し、Browserソフトとして軽快に動作
            '=================================================================
            EN = 6714
            Dim mesfrm01 As New Form情報表示
            PUB_sub_SHOW_MES(mesfrm01)
            mesfrm01.txtshow_Annai.Text = "「Browserモード」にすると、閲覧に必要の無い内部処理を停止し、" + _
                                                                    "操作レスポンスを良くします。" + vbNewLine + vbNewLine + _
                                                                    "ウェブブラウザとして使用したい際にご利用下さい" + vbNewLine + vbNewLine + _
                                                                    "再び自動入札機能を呼び出すには" + vbNewLine + _
                                                                    "解除して下さい。"

            EN = 6719
            ' Stopping these three timers is what makes browse mode lighter. The OFF branch
            ' re-enables exactly the same three.
            CountDown.Enabled = False
            Time_Kankaku.Enabled = False
            Auction_Timer.Enabled = False

            EN = 6723
            txtCountDown.Text = "Browserモード中"
            EN = 6725
            lblTime.Text = "Browserモード中"
            lblTitle.Text = ""
            btnAutoNyuusatu.Enabled = False  '自動入札(即決は除く）
            btnGetTime.Enabled = False       'タイム取得
            lbl_time.Text = ""               'タイム表示ラベル
            TextBox1.Text = ""               'タイム表示テキスト
            EN = 6734
            btnNyuusatu.Enabled = False        '手動入札
            ブラウズモードToolStripMenuItem.Text = "Browserモード(OFF)(&B)"

            EN = 6737 'タイムフラッシュ停止
            ' The time flash is switched by clicking btnClose while it shows "◇". The click must
            ' come before the button is disabled, because PerformClick raises no Click on a
            ' disabled button.
            If btnClose.Text = "◇" Then
                btnClose.PerformClick()
            End If
            EN = 6741
            btnClose.Enabled = False
            EN = 6743
            EN = 6744
        ElseIf ブラウズモードToolStripMenuItem.Text = "Browserモード(OFF)(&B)" And bolAutoBtnFrag = False Then
            '=================================================================
            ' Browserモードの解除
            '=================================================================
            EN = 6746
            CountDown.Enabled = True
            Time_Kankaku.Enabled = True
            Auction_Timer.Enabled = True

            EN = 6750
            txtCountDown.Text = ""
            lblTitle.Text = ""
            lblTime.Text = ""
            btnAutoNyuusatu.Enabled = True  '自動入札(即決は除く）
            btnGetTime.Enabled = True       'タイム取得
            EN = 6756
            ブラウズモードToolStripMenuItem.Text = "Browserモード(ON)(&B)"

            EN = 6758 'タイムフラッシュ停止
            ' When leaving browse mode, a "◆" label is clicked first while the button is still
            ' disabled by the ON branch.
            If btnClose.Text = "◆" Then
                btnClose.PerformClick()
            End If
            EN = 6762
            btnClose.Enabled = True

            ' This unconditional click works only because Enabled was set back to True just above.
            ' PerformClick on a disabled button does nothing.
            btnClose.PerformClick()

        Else
            MsgBox("入札予約中は実行できません")
        End If
        EN = 6768

    End Sub

    Private Sub btn_CHK_Click(sender As Object, e As EventArgs) Handles btn_CHK.Click

        '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////
        '入札リスクチェック処理
        '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////
        Dim ans As Long = 0
        ' MsgBox returns a MsgBoxResult, which is held in a Long and compared with vbYes and vbNo.
        ' Any other result skips both branches.
        ans = MsgBox("入札リスクチェックを行います" & vbNewLine & _
                     "宜しいですか？", vbYesNo, "確認")
        Try
            EN = 6774
            If ans = vbYes Then
                ' Buy-now-only auctions are refused before btn_CHK is disabled, so nothing needs
                ' restoring on this early exit.
                If bolSokketu_nomi Then
                    MsgBox("「即決のみ」のオークションではありませんか？" + vbNewLine + _
                           "「手動」でいますぐ落札してください。")
                    Exit Sub
                End If
                btn_CHK.Enabled = False
                EN = 6778
                Dim mesfrm As Form情報表示 = New Form情報表示
                PUB_sub_SHOW_MES(mesfrm)
                With mesfrm
                    .txtshow_Annai.Text = vbNewLine + vbNewLine + vbNewLine + vbNewLine + vbNewLine + vbNewLine + "              入札リスクチェック中です．．．"
                End With
                EN = 6782


                ' The N_Check result only chooses which of the two texts is appended to
                ' txtIventLog. Each text is stamped with Get_S_time().
                If N_Check() = True Then '高速モード
                    tmp_CHKTXT = "       【入札動作確認】" + vbNewLine + _
                 "◆ 入札可能「安全」です ◆" + vbNewLine + _
                 "　　　　　　　　　　　　" & Get_S_time()

                    txtIventLog.Text = txtIventLog.Text + vbNewLine + vbNewLine + tmp_CHKTXT

                    EN = 6786
                Else
                    tmp_CHKTXT = "       【入札動作確認】" + vbNewLine + _
                                 "◆ 失敗リスク「高い」です ◆" + vbNewLine + _
                                  "　　　　　　　　　　　　" & Get_S_time()

                    txtIventLog.Text = txtIventLog.Text + vbNewLine + vbNewLine + tmp_CHKTXT

                End If
                EN = 6791
                ' The two-second sleep runs on the UI thread and keeps the progress form on
                ' screen. DoEvents then lets queued window messages be handled before the form is
                ' closed.
                System.Threading.Thread.Sleep(2000)
                Application.DoEvents()
                EN = 6794
                PUB_sub_CLOSE_MES(mesfrm)

                EN = 6796
                btn_CHK.Enabled = True
                ' bolNLkchk becomes True after every completed check, whether the result was safe
                ' or risky.
                bolNLkchk = True

            ElseIf ans = vbNo Then
                Exit Sub
            End If
            EN = 6801
        Catch ex As Exception
            ' Any exception appends the current EN value to M_Err, comma-separated.
            M_Err = M_Err & "," & EN
            EN = 6803
        End Try
        EN = 6805

    End Sub

    'ホームPCのスリープ対応
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        EN = 6824
        Try
            EN = 6826
            ' Only the suspend query is intercepted. Returning BROADCAST_QUERY_DENY refuses the
            ' sleep request, and skipping MyBase.WndProc keeps the default handling from replacing
            ' that answer. Every other message reaches the base form unchanged.
            If m.Msg = WM_POWERBROADCAST And m.WParam.ToInt32 = PBT_APMQUERYSUSPEND Then
                m.Result = CType(BROADCAST_QUERY_DENY, IntPtr)
                Exit Sub
            Else
                MyBase.WndProc(m)
            End If
            EN = 6832
        Catch ex As Exception
            M_Err = M_Err & "," & EN
            EN = 6834
        End Try
        EN = 6836
    End Sub

    Private Sub txtUrl_DropDown(sender As Object, e As EventArgs) Handles txtUrl.DropDown
        ' ListCnt of 1 declares a two-element array with indexes 0 and 1, because VB array bounds
        ' are upper bounds.
        Dim ListCnt As Integer = 1
        EN = 6841
        Try
            Dim ListArray(ListCnt) As String
            EN = 6844
            ' With non-blank text, the list becomes the current text followed by the old source's
            ' item at index 1. DataSource is indexed late-bound, so a null or too-short source
            ' throws into the Catch and leaves the list as it was.
            If Trim(txtUrl.Text) <> "" Then
                ListArray(0) = txtUrl.Text '今回の値を追加
                ListArray(1) = txtUrl.DataSource(1)
                txtUrl.DataSource = ListArray
                EN = 6849
            End If
            EN = 6851
        Catch ex As Exception
            M_Err = M_Err & "," & EN
            EN = 6853
        End Try
        EN = 6855
    End Sub

    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles Button3.Click
        txtUrl.Text = ""
    End Sub

    Private Sub txtAutoNyuusatuKingaku_MouseEnter(sender As Object, e As EventArgs) Handles txtAutoNyuusatuKingaku.MouseEnter
        Try
            ' Integer.Parse turns "12000" into the tooltip "設定価格： 12,000 円". Non-numeric or
            ' out-of-range text throws, and the tooltip is simply left unchanged.
            If Trim(txtAutoNyuusatuKingaku.Text) <> "" Then
                ToolTip1.SetToolTip(txtAutoNyuusatuKingaku, _
                String.Format("設定価格： {0:#,0} 円", _
                Integer.Parse(txtAutoNyuusatuKingaku.Text)))
            Else
                Exit Sub
            End If
        Catch ex As Exception
            M_Err = M_Err & "," & EN
            EN = 6866
        End Try


    End Sub
    Private Sub btn_MyAuction_Click(sender As Object, e As EventArgs) Handles btn_MyAuction.Click
        '自分の現在出品中一覧表示処理
        WebView1_NaviGationExe("http://user.auctions.yahoo.co.jp/jp/show/mystatus")
    End Sub

    ''' <summary>
    ''' Clicking the label flips chkブースト in either direction, so the label acts as part of the
    ''' checkbox.
    ''' </summary>
    Private Sub Label12_Click(sender As Object, e As EventArgs) Handles Label12.Click
        If chkブースト.Checked = False Then
            chkブースト.Checked = True
        Else
            chkブースト.Checked = False
        End If
        EN = 6878
    End Sub

    Private Sub btn更新確認_Click(sender As Object, e As EventArgs) Handles btn更新確認.Click
        'ソフト更新確認処理
        MsgBox("これから、ソフトの更新を自動チェックします。" & vbNewLine & vbNewLine & _
                   "【注意】" & vbNewLine & _
                   "作者ホームページへ更新確認の為、ソフトが自動アクセスするので " & vbNewLine & _
                   "「OK」ボタンを押した後、" & vbNewLine & vbNewLine & _
                   "「スパイウェア」や「ウイルス」対策ソフトに" & _
                   "「不正ソフト」として勘違いされる可能性があります。" & vbNewLine & vbNewLine & _
                   "『 もし、警告が表示された場合は、通信を許可してください 』" & vbNewLine & _
                   vbNewLine & _
                   "本ソフトは安全であり、一切、個人情報を詐取するような事はございません。")

        ' The page is downloaded as UTF-8 (code page 65001) and then searched for the text
        ' "Ver_Idx:".
        Dim strURL As String = "http://www.author-site.example/software/update.html" '※←※利用者は変更禁止
        EN = 5374
        Dim wCli As New System.Net.WebClient
        Try
            wCli.Encoding = Encoding.GetEncoding(65001)
            Dim Rs As String = wCli.DownloadString(strURL)
            EN = 5379
            wCli.Dispose()
            EN = 5381
            ' The offset 8 is the length of "Ver_Idx:". The next four characters are trimmed and
            ' converted, so "Ver_Idx: 123" yields 123. Only a number larger than Module1.Ver_Idx
            ' starts ソフト更新確認.
            If CInt(Rs.Substring(Rs.IndexOf("Ver_Idx:") + 8, 4).Trim) > Module1.Ver_Idx Then
                ソフト更新確認()
            Else
                MsgBox("現在、最新版です")
            End If
        Catch ex As Exception
            ' Any failure, whether in the download or in parsing the number, disposes the client
            ' and shows the same connection message.
            wCli.Dispose()
            M_Err = M_Err & "," & EN
            MsgBox("インターネットへ接続してください")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same steps as btn_CHK_Click but without the prompts or log text, and returns the
    ''' check result to the caller. With no As clause, the function's return type is Object holding
    ''' the Boolean.
    ''' </summary>
    Function FNC_ERROR_CHK()  'ERROR_CHK（For入札ループ内部処理）
        Dim chk_result As Boolean = False

        Try
            EN = 6774
            btn_CHK.Enabled = False
            EN = 6778
            Dim mesfrm As Form情報表示 = New Form情報表示
            PUB_sub_SHOW_MES(mesfrm)
            With mesfrm
                .txtshow_Annai.Text = vbNewLine + vbNewLine + vbNewLine + vbNewLine + vbNewLine + vbNewLine + "              入札リスクチェック中です．．．"
            End With
            EN = 6782
            If N_Check() = True Then '高速モード
                chk_result = True
            Else
                chk_result = False
            End If
            EN = 6791
            System.Threading.Thread.Sleep(2000)
            Application.DoEvents()
            EN = 6794
            PUB_sub_CLOSE_MES(mesfrm)
            EN = 6796
            btn_CHK.Enabled = True
            bolNLkchk = True
            Return chk_result
        Catch ex As Exception
            M_Err = M_Err & "," & EN
            EN = 6803
            ' chk_result starts as False, so an exception reports the check as failed.
            Return chk_result
        End Try

    End Function
    ''' <summary>
    ''' Being Shared, this routine touches only shared and module-level fields, never the form's
    ''' controls. Its results come back through Mail取得Flag, Mail取得変更後価格, Mail取得通知1 and
    ''' int_MailErrorCnt.
    ''' </summary>
    Shared Sub Shared_Mail価格更新()

        Dim host As System.Net.IPAddress
        Dim writer As MailWriter

        ' 993 is the standard IMAP-over-TLS port, and it is used whatever the account settings
        ' are.
        Const MAIL_PORT As Integer = 993                     'メールPort


        Dim logon As TKMP.Net.BasicImapLogon
        Dim imapClient As TKMP.Net.ImapClient

        writer = New MailWriter()

        logon = New TKMP.Net.BasicImapLogon(infoMailUserID, infoMailPass)

        imapClient = New TKMP.Net.ImapClient(logon, infoMailServerADD, MAIL_PORT)  'アドレスを指定

        imapClient.AuthenticationProtocol = TKMP.Net.AuthenticationProtocols.Basic


        ' Every run first clears the output fields, so a run that ends early leaves Mail取得Flag
        ' False and no new price.
        Mailread = False
        Mail取得通知1 = ""
        Mail取得通知2 = ""
        Mail取得変更後価格 = ""
        Mail取得Flag = False   'メール取得中フラグOFF


        Try

            ' The server name is resolved before connecting, so an unknown host throws into the
            ' outer Catch and counts as a connection error.
            host = System.Net.Dns.GetHostEntry(infoMailServerADD).AddressList(0)

            ' A failed connect increments int_MailErrorCnt, and a successful one resets it to
            ' zero. The twentieth failure in a row turns price updates off and leaves the
            ' explanation in Mail取得通知1. The outer Catch also increments the count but does not
            ' test the limit.
            If imapClient.Connect() = False Then
                int_MailErrorCnt = int_MailErrorCnt + 1
                imapClient.Close()
                imapClient = Nothing
                If int_MailErrorCnt >= 20 Then
                    info価格更新 = False       '「架空メール受信フラグ」
                    Mail取得通知1 = "メールサーバー接続エラーが多発している為、価格更新機能をＯＦＦにしました。「ソフトを再起動するまで」価格更新は出来ませんが自動入札は継続しています。"
                End If
                MailHeaderIdx = 0
                Exit Sub
            End If
            If imapClient.IsEncrypted Then
            End If
            int_MailErrorCnt = 0
            '接続を保持する
            imapClient.KeepAlive = True
            'ログイン後、ファイル読み込み
            Dim maillist As Object
            ' maillist is Object, so its Length, indexing and flags are resolved at run time.
            ' MailHeaderList is then recreated with rows 0 to 100 and four columns: date, sender,
            ' subject and body.
            maillist = imapClient.GetMailList
            '受信メールプロパティ（リスト）クリア
            ReDim MailHeaderList(100, 3)

            Dim m, j, k As Integer
            '受信メールリストからのプロパティ取得ループ
            For m = 0 To maillist.Length - 1

                '受信メールループ
                Try
                    'ここでは到着メールの種類や差出人にかかわらず文字列を取得する
                    If maillist(m).flags <> "\Seen" And
                        maillist(m).flags <> "\answered" And
                        maillist(m).flags <> "$NotJunk" And
                        maillist(m).flags <> "$Phishing" Then

                        ' Only mails whose flags string equals none of the four listed values
                        ' reach this point. The comparison is against the whole string and, under
                        ' Option Compare Text, ignores case.
                        Dim message As TKMP.Net.MailData_Imap
                        message = maillist(m)

                        Mailread = True 'メール受信（取得）OK

                        'メールヘッダーを受信
                        If message.ReadHeader() = False Then
                            ' A header that cannot be read ends the whole run at once, before any
                            ' price is looked for.
                            imapClient.Close()
                            imapClient = Nothing
                            MailHeaderIdx = 0
                            Exit Sub
                        End If

                        '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
                        '必要な「20180312 19:13:56 JST」を解析する
                        '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
                        Dim _lstHeaderReader As MailReader
                        _lstHeaderReader = New MailReader(message.HeaderStream, False)


                        ' Row MailHeaderIdx is written in place, and the index advances only for
                        ' subjects containing 更新通知. A non-matching mail's row is therefore
                        ' overwritten by the next mail, and a trailing one still fails the later
                        ' subject test.
                        MailHeaderList(MailHeaderIdx, 0) = (New Header.DateTime(_lstHeaderReader)).Value.ToString("yyyy/MM/dd HH:mm") 'メール受信日付）
                        MailHeaderList(MailHeaderIdx, 1) = _lstHeaderReader.HeaderCollection("From") '差出人
                        MailHeaderList(MailHeaderIdx, 2) = _lstHeaderReader.HeaderCollection("Subject") '件名

                        ' The body is downloaded only for these mails, and MailReader decodes it
                        ' into MainText.
                        If MailHeaderList(MailHeaderIdx, 2).IndexOf("更新通知") <> -1 Then '件名に「更新通知」の文字があれば

                            'ボディー読み込み
                            message.ReadBody()
                            '自動文字コード判別処理
                            Dim _lstReader As TKMP.Reader.MailReader
                            _lstReader = New TKMP.Reader.MailReader(message.DataStream, False)
                            MailHeaderList(MailHeaderIdx, 3) = _lstReader.MainText


                            MailHeaderIdx = MailHeaderIdx + 1

                        End If
                    End If

                Catch ex As Exception
                    ' A failure on a single mail clears both flags, but the loop continues with
                    ' the next mail.
                    Mail取得Flag = False   'メール取得中フラグOFF
                    Mailread = False 'メール受信フラグOFF

                End Try

            Next

            j = 0
            k = 0

            Try
                ' The scan stops at the first row whose date is Nothing. That path closes the
                ' connection and resets MailHeaderIdx itself, because it exits before the common
                ' cleanup.
                For m = 0 To UBound(MailHeaderList)

                    '抽出した値が「Nothing」なら何もせず終了
                    If MailHeaderList(m, 0) Is Nothing Then
                        MailHeaderList = Nothing
                        imapClient.Close()
                        imapClient = Nothing
                        MailHeaderIdx = 0
                        Exit Sub
                    End If

                    ' A usable reply needs both 更新通知 and "Re" in the subject and the current
                    ' auctionID in the body. Because of Exit For, the first such row in list order
                    ' is the one used.
                    If MailHeaderList(m, 2).IndexOf("更新通知") <> -1 And MailHeaderList(m, 2).IndexOf("Re") <> -1 Then '件名に「更新通知」「Re」の文字があれば

                        If MailHeaderList(m, 3).IndexOf(auctionID) <> -1 Then 'ボディにオークションID 「XXXXXXXXXX」の文字があれば


                            '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
                            '■　パターン（NTTドコモの場合）
                            '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
                            'オークションID  :   x20643870
                            'オークションタイトル   :*【       7日より1日の価格】商品名*【新かな】
                            '終了価格   :4,071円　　<< 【新かな】 のみ切り出して処理！
                            '************************************************************************************************************************


                            '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
                            '■　パターン（au　スマートｆの場合）
                            '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
                            'オークションID  :   x20643870
                            'オークションタイトル   :*【 7日より1日の価格】商品名*【新かな】
                            '終了価格   :4,071円　　<< 【新かな】 のみ切り出して処理！
                            '************************************************************************************************************************


                            '======================================================================================================
                            Dim a1, a2 As Integer
                            ' Example: with "*【" at index 10 and "】*" at index 16, a1 is 12 and
                            ' Substring(12, 4) returns the four characters between the markers.
                            a1 = MailHeaderList(m, 3).IndexOf("*【") + 2 '始まり地点を返す

                            ' The extracted text is narrowed by StrConv with vbNarrow, so
                            ' full-width "１５００" becomes "1500". If either marker is missing,
                            ' Substring throws, the Catch below clears the flags, and no price is
                            ' taken.
                            a2 = MailHeaderList(m, 3).IndexOf("】*") 'スタート位置は0、【あ】なら2

                            '========================================
                            Mail取得変更後価格 = Trim(MailHeaderList(m, 3).Substring(a1, a2 - a1))
                            'Mail取得変更後価格となる数値のみをAuction_TimerのLimit変更処理へ（６リミットラベル）に格納
                            Mail取得変更後価格 = StrConv(Trim(MailHeaderList(m, 3).Substring(a1, a2 - a1)), vbNarrow)
                            '=========================================

                            'Auction_TimerのLimit変更処理へ
                            keika_flag = True
                            ' The waiting, refresh and highest-bidder state is reset here, before
                            ' Mail取得Flag announces the new price.
                            ImaSaikouNyuusatusya_Yes_No = False '通常に戻す＞現在状態＞最高額入札者状態でない
                            RefTimeFlag = 0
                            Mailread_cnt = 0
                            Mail受信待機 = False
                            'メール通知を受け取るフラグON
                            Mail取得Flag = True
                            Exit For
                        End If
                    End If
                Next
            Catch
                Mail取得Flag = False   'メール取得中フラグOFF
                Mailread = False 'メール受信フラグOFF
            End Try

            '抽出した値を破棄
            MailHeaderList = Nothing

            ' On normal completion the connection is closed, and MailHeaderIdx is reset so the
            ' next run fills rows from 0 again.
            imapClient.Close()
            imapClient = Nothing

            MailHeaderIdx = 0

        Catch ex As Exception

            ' Any other failure, including the name lookup, counts as a mail error and clears both
            ' flags.
            int_MailErrorCnt = int_MailErrorCnt + 1
            imapClient.Close()
            imapClient = Nothing
            MailHeaderIdx = 0

            Mail取得Flag = False   'メール取得中フラグOFF
            Mailread = False 'メール受信フラグOFF
        End Try

    End Sub
    ''' <summary>
    ''' The return type is Object. It holds a local DateTime on success and "" on any exception,
    ''' including the receive timeout. It is Nothing when the Connected check fails, because Exit
    ''' Function returns the function's own value rather than NtpTime_time.
    ''' </summary>
    Public Function NTPTime() As Object
        '//////////////////////////////////////////////
        'NTPサーバーより日本時刻を取得
        Dim NtpTime_time As Object = Nothing
        Try

            'NTPメッセージです。NTPについて必要な知識はここにあります。 => http://www.ntp.org/
            Dim ntpData As Byte() = New Byte(47) {}
            'SNTP（16バイト）とNTP（48バイト）があります。48バイトの設定をしている場合SNTPサーバーには使えない点に注意が必要です。
            Dim sntpData As Byte() = New Byte(50) {}
            ' The address comes from the DALLANOR_NTP_SERVER environment variable when it is set,
            ' otherwise from the fixed address, and port 123 is used.
            Dim endPoint As New IPEndPoint(IPAddress.Parse(If(Environment.GetEnvironmentVariable("DALLANOR_NTP_SERVER"), "210.173.160.27")), 123) ' ntp-b.nict.go.jp（設定 DALLANOR_NTP_SERVER で変更）
            '// ソケットを作成
            Dim skt As New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
            '// 接続
            skt.Connect(endPoint)
            ' For UDP, Connect only records the default remote end point, so Connected is True
            ' without any packet having been exchanged.
            If skt.Connected = False Then
                MessageBox.Show("接続できません。")
                Exit Function
            End If

            '// 要求する
            ntpData(0) = &HB
            ' The first byte packs the NTP leap, version and mode fields, and &HB puts mode 3
            ' (client) in the low three bits. The rest of the 48-byte request stays zero.
            skt.Send(ntpData)

            '// タイムアウト時間
            skt.ReceiveTimeout = 1000

            '// 取得する
            Try
                ' The 51-byte buffer can hold the 48-byte reply. A reply that does not arrive
                ' within ReceiveTimeout throws, and the Finally still closes the socket.
                skt.Receive(sntpData)
            Finally
                '// 終了する
                skt.Close()
            End Try

            ' Bytes 40 to 43 are the big-endian seconds of the reply's transmit timestamp, counted
            ' from 1900-01-01. For example, bytes 0, 1, 0, 2 give 65,536 + 2 = 65,538 seconds.
            Dim dblNTPTime As Decimal
            Dim decDay As Decimal
            Dim decHour As Decimal
            Dim decMinute As Decimal
            Dim decSecond As Decimal
            Dim dtDate As System.DateTime
            Dim dtLocalDate As System.DateTime
            Dim tsLocalTime As TimeSpan

            '1900年1月1日からの秒数を取得
            dblNTPTime = Convert.ToDouble(sntpData(40)) * 16777216 +
                Convert.ToDouble(sntpData(41)) * 65536 +
                Convert.ToDouble(sntpData(42)) * 256 +
                Convert.ToDouble(sntpData(43))

            '日数、時、分、秒に変換、余りを次の単位の繰り上がり値と合算
            decDay = CDec(CLng(dblNTPTime) \ 86400)
            ' Example: 90,061 seconds gives 1 day with 3,661 left over, which splits into 1 hour,
            ' 1 minute and 1 second.
            dblNTPTime = CDec(dblNTPTime Mod 86400)
            decHour = CDec(CLng(dblNTPTime) \ 3600)
            dblNTPTime = CDec(dblNTPTime Mod 3600)
            decMinute = CDec(CLng(dblNTPTime) \ 60)
            dblNTPTime = CDec(dblNTPTime Mod 60)
            decSecond = CDec(dblNTPTime)

            '1900年1月1日から加算してUTCの現在時刻の取得、UTCからローカル時間に変換
            dtDate = DateAdd(DateInterval.Day, Convert.ToDouble(decDay), CDate("1900/01/01"))
            dtDate = DateAdd(DateInterval.Hour, Convert.ToDouble(decHour), dtDate)
            dtDate = DateAdd(DateInterval.Minute, Convert.ToDouble(decMinute), dtDate)
            dtDate = DateAdd(DateInterval.Second, Convert.ToDouble(decSecond), dtDate)
            ' The date built from 1900/01/01 has Unspecified kind, which ToLocalTime treats as
            ' UTC, so the result is shifted by the machine's time zone offset.
            dtLocalDate = dtDate.ToLocalTime()
            tsLocalTime = dtLocalDate.TimeOfDay

            NtpTime_time = dtLocalDate
        Catch ex As Exception
            NtpTime_time = ""
        End Try
        Return NtpTime_time
    End Function

    Private Sub btn_アドバイス_Click(sender As Object, e As EventArgs) Handles btn_アドバイス.Click

        PUB_subFREE_SHOW_MES2()
    End Sub
    Public Sub PUB_subFREE_SHOW_MES2()
        '======================================
        'フォーム表示メソッド（サブ関数から呼出）
        '======================================

        Try

            ' show_mes lets only one Form6 be opened from here, and any exception is swallowed.
            If show_mes = False Then

                Dim mesform As Form6 = New Form6

                show_mes = True
                mesform.Show()
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        ' Runs Time("") on the worker's own thread whenever the worker raises DoWork.
        Time("")    '時間更新スレッド
    End Sub
    Private Sub btnLogin_Click(sender As Object, e As EventArgs) Handles btnLogin.Click
        MsgBox("手動でログインしてください")
    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        ' The three scripts click the first button in bidButtonGroup, write 250 into inputPrice,
        ' and then click the second button in modalArea. ExecuteScriptAsync returns without
        ' awaiting its Task, and MyCodeWeit(100) inserts a pause before the final click.
        WebView1.ExecuteScriptAsync("document.getElementById('bidButtonGroup').getElementsByTagName('button')[0].click();")
        WebView1.ExecuteScriptAsync("document.getElementById('inputPrice').value = '" & 250 & "';")
        MyCodeWeit(100)  'Web速度対応版
        WebView1.ExecuteScriptAsync("document.getElementById('modalArea').getElementsByTagName('button')[1].click();")
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is released only on an explicit Dispose call, not from a finalizer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
