Option Compare Text

Imports System.Net
Imports System.IO
Imports System.Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks a POP3 mailbox on port 110 for a reply that sets a new maximum automatic bid. Every
    ''' message is read into MailHeaderList. The rows are then scanned for the first one whose
    ''' subject holds "更新通知" and "Re" and whose body holds auctionID. The price between "*【" and
    ''' "】*" becomes the new bid limit, that message is deleted on the server, and the session is
    ''' closed on each path, including the outer Catch.
    ''' </summary>
    Private Sub Get_mail()

        Try

            ' A non-Nothing PopClient means a session is still open, so the call returns at once.
            ' DisConnect sets it back to Nothing when a run ends.
            If PopClient IsNot Nothing Then
                Exit Sub
            End If

            EN = 5104
            EN = 5105
            Dim myAuth As New TKMP.Net.BasicPopLogon(infoMailUserID, infoMailPass)
            Dim myPort As Integer = 110
            PopClient = New TKMP.Net.PopClient(myAuth, infoMailServerADD, myPort)
            EN = 5111

            EN = 5115

            EN = 5123
            Dim ResVal As Boolean
            EN = 5124
            EN = 5125
            ResVal = PopClient.Connect()

            If ResVal = False Then
                ' int_MailErrorCnt counts failed connections in a row and is shared with
                ' Get_Gmail. A successful connect resets it to zero. From the 20th failure on,
                ' each further failure turns off info価格更新 and sends the notice again.
                int_MailErrorCnt = int_MailErrorCnt + 1
                EN = 5129

                EN = 5132
                ' Closing and clearing PopClient here leaves DisConnect below with nothing to do,
                ' so the second cleanup is harmless.
                PopClient.Close()

                PopClient = Nothing
                EN = 5136
                If int_MailErrorCnt >= 20 Then
                    info価格更新 = False
                    subメール送信3("メールサーバー接続エラーが多発している為、価格更新機能をＯＦＦにしました。「ソフトを再起動するまで」価格更新は出来ませんが自動入札は継続しています。")
                End If
                EN = 5142
                DisConnect()
                ' Resetting MailHeaderIdx makes the next run fill MailHeaderList from row 0.
                MailHeaderIdx = 0
                Exit Sub
            End If


            Dim ch_pass As Boolean = PopClient.IsEncrypted

            Debug.Print(IIf(ch_pass, "暗号化が使われています", "暗号化されていません"))

            int_MailErrorCnt = 0

            EN = 5154
            PopClient.KeepAlive = True
            EN = 5157
            Dim mails As TKMP.Net.MailData() = PopClient.MailDatas
            EN = 5160
            ' The table has one row per server message. Column 0 holds the date, 1 the From
            ' header, 2 the subject and 3 the body text. Rows for messages whose header could not
            ' be read stay Nothing.
            ReDim MailHeaderList(mails.Length - 1, 3)
            Dim SrvIdx(mails.Length - 1) As Integer
            EN = 5162
            EN = 5163
            Dim cou As Integer
            For cou = 0 To mails.Length - 1

                Dim mail As TKMP.Net.MailData = mails(cou)

                ' SrvIdx maps a table row back to the server's message index. Get_maildata
                ' advances MailHeaderIdx only when the header is read, so the next message
                ' overwrites a failed message's entry. For example, if message 1 of 0..2 fails,
                ' row 1 ends up holding message 2 and SrvIdx(1) = 2.
                SrvIdx(MailHeaderIdx) = cou
                Get_maildata(mail)
                Application.DoEvents()
            Next
            EN = 5172
            Dim IdxBackup As Integer = -1
            Dim Idx As Integer = 0
            Dim Idx2 As Integer = 0
            Dim Idx3 As String = ""
            EN = 5177
            Try

                For cou = 0 To UBound(MailHeaderList)
                    EN = 5180
                    ' Filled rows run without gaps from row 0, so the first empty row ends the
                    ' scan.
                    If MailHeaderList(cou, 0) Is Nothing Then Exit For

                    ' Only the first row that passes all three tests is used. Later matching
                    ' replies are left on the server.
                    If MailHeaderList(cou, 2).IndexOf("更新通知") <> -1 AndAlso MailHeaderList(cou, 2).IndexOf("Re") <> -1 AndAlso MailHeaderList(cou, 3).IndexOf(auctionID) <> -1 Then
                        ' IdxBackup is set before the price is parsed, so a reply with an invalid
                        ' price is still deleted below and is not picked up again.
                        IdxBackup = cou
                        ' The value is the text between the markers. For a body "*【 １２０００ 】*", Idx
                        ' points just past "*【" and Idx2 at "】*". The trimmed text is "１２０００",
                        ' StrConv Narrow turns the full-width digits into "12000", and CInt yields
                        ' 12000. Text that is not an integer makes CInt throw, and the Catch below
                        ' mails it back as invalid.
                        Idx = MailHeaderList(cou, 3).IndexOf("*【") + 2
                        Idx2 = MailHeaderList(cou, 3).IndexOf("】*")
                        Idx3 = Trim(MailHeaderList(cou, 3).Substring(Idx, Idx2 - Idx))
                        txtAutoNyuusatuKingaku.Text = CStr(CInt(StrConv(Trim(MailHeaderList(cou, 3).Substring(Idx, Idx2 - Idx)), VbStrConv.Narrow)))
                        EN = 5189
                        ' keika_flag and ImaSaikouNyuusatusya_Yes_No are the conditions
                        ' Time_Kankaku_Tick checks before its last-seconds bid, so setting them
                        ' here lets that check run again with the new limit.
                        keika_flag = True
                        '自動入札を再度実行
                        ImaSaikouNyuusatusya_Yes_No = False
                        EN = 5193
                        RefTimeFlag = 0
                        EN = 5196
                        txtIventLog.Text = txtIventLog.Text + vbCrLf & vbCrLf & Get_S_time() & "自動MAX価格を" & txtAutoNyuusatuKingaku.Text & "円に更新しました"
                        subメール送信3(Me.Text.Replace("- Yahoo!オークション", "") & vbCrLf & vbCrLf & "自動MAX価格を【" & txtAutoNyuusatuKingaku.Text & "円】に更新しました")
                        Mail受信待機 = False
                        EN = 5200
                        Exit For
                    End If
                    Application.DoEvents()

                Next

            Catch ex As Exception
                ' Idx3 is assigned before CInt runs, so the mail shows the rejected text. If
                ' Substring threw first, Idx3 is still the empty string.
                subメール送信3(Me.Text.Replace("- Yahoo!オークション", "") & vbCrLf & vbCrLf & "エラー：【" & Idx3 & "】は整数ではありません。価格変更は無効です")
            End Try
            EN = 5210
            MailHeaderList = Nothing
            EN = 5212
            EN = 5213
            If IdxBackup <> -1 Then
                EN = 5215
                ' MailDatas is read again and indexed through SrvIdx to reach the server message
                ' behind the matched row.
                PopClient.MailDatas(SrvIdx(IdxBackup)).Delete()
                EN = 5220
            End If

            EN = 5222
            DisConnect()
            MailHeaderIdx = 0
            EN = 5226
        Catch ex As Exception
            DisConnect()
            MailHeaderIdx = 0
        End Try
        EN = 5232
    End Sub
    ''' <summary>
    ''' Performs the same check as Get_mail, but over IMAP on port 993 with the Login method.
    ''' Messages come from GetMailList, and only those whose subject holds "更新通知" are stored, in a
    ''' table of 101 rows. A matched reply is applied the same way, but no message is deleted here.
    ''' </summary>
    Private Sub Get_Gmail()
        Dim port As Integer = 993
        ' These lines run outside the Try, so a failed host lookup or client setup raises to the
        ' caller.
        Dim Ip As System.Net.IPAddress = Dns.GetHostEntry(infoMailServerADD).AddressList(0)
        Dim writer As New TKMP.Writer.MailWriter
        Dim logon As New TKMP.Net.BasicImapLogon(infoMailUserID, infoMailPass)
        Dim client As TKMP.Net.ImapClient = New TKMP.Net.ImapClient(logon, infoMailServerADD, port)

        client.AuthenticationProtocol = TKMP.Net.AuthenticationProtocols.Login

        Try
            If client.Connect = False Then
                ' Uses the same failure counter and 20-failure cutoff as Get_mail.
                int_MailErrorCnt = int_MailErrorCnt + 1
                client.Close()
                client = Nothing
                If int_MailErrorCnt >= 20 Then
                    info価格更新 = False
                    subメール送信3("メールサーバー接続エラーが多発している為、価格更新機能をＯＦＦにしました。「ソフトを再起動するまで」価格更新は出来ませんが自動入札は継続しています。")
                End If
                MailHeaderIdx = 0
                Exit Sub
            End If

            Dim ch_pass As Boolean = client.IsEncrypted

            Debug.Print(IIf(ch_pass, "暗号化が使われています", "暗号化されていません"))

            int_MailErrorCnt = 0

            client.KeepAlive = True


            ' lst is typed Object, so Length, flags and the cast below are resolved at run time.
            Dim lst As Object = client.GetMailList()
            'GmailはReadBodyを使用するとエラー
            '1通目のヘッダーは取得出来ないみたいなので(Gmailの仕様か？)ダミーデータを
            'セットしている

            ReDim MailHeaderList(100, 3)

            Dim Idx As Integer
            For Idx = 0 To lst.Length - 1
                '既読は対象外（迷惑メールはGmailの仕様？スレッド？くくりで１つの
                '詳細データしか取得出来ないので迷惑メールは外しておく）
                Try

                    ' A message is read only when its flags value equals none of these four
                    ' strings. The per-message Try swallows any error, so one bad message, or a
                    ' write past row 100, skips that message without ending the loop.
                    If lst(Idx).flags <> "\Seen" AndAlso lst(Idx).flags <> "\answered" AndAlso lst(Idx).flags <> "$NotJunk" AndAlso lst(Idx).flags <> "$Phishing" Then

                        Dim m As TKMP.Net.MailData_Imap = lst(Idx)

                        Get_maildata2(m)
                        Application.DoEvents()

                    End If
                Catch ex As Exception
                End Try

            Next

            Dim Idx1 As Integer = 0
            Dim Idx2 As Integer = 0
            Dim Idx3 As String = ""
            Try

                For Idx = 0 To UBound(MailHeaderList)

                    ' Rows are filled from row 0 without gaps, so reaching an empty row means no
                    ' stored row matched. This path does the same cleanup as the end of the method
                    ' and returns.
                    If MailHeaderList(Idx, 0) Is Nothing Then
                        MailHeaderList = Nothing
                        '全ての添付ファイルとメールデータオブジェクトを破棄してクリーンアップ
                        client.Close()
                        client = Nothing
                        MailHeaderIdx = 0
                        Exit Sub
                    End If

                    ' Get_maildata2 can leave the last header it read in the next free row with no
                    ' body. Such a row fails the subject test, so AndAlso never searches its
                    ' Nothing body.
                    If MailHeaderList(Idx, 2).IndexOf("更新通知") <> -1 AndAlso MailHeaderList(Idx, 2).IndexOf("Re") <> -1 AndAlso MailHeaderList(Idx, 3).IndexOf(auctionID) <> -1 Then
                        ' Uses the same extraction as Get_mail: the text between "*【" and "】*",
                        ' trimmed, narrowed and converted with CInt.
                        Idx1 = MailHeaderList(Idx, 3).IndexOf("*【") + 2
                        Idx2 = MailHeaderList(Idx, 3).IndexOf("】*")
                        Idx3 = Trim(MailHeaderList(Idx, 3).Substring(Idx1, Idx2 - Idx1))
                        txtAutoNyuusatuKingaku.Text = CStr(CInt(StrConv(Trim(MailHeaderList(Idx, 3).Substring(Idx1, Idx2 - Idx1)), VbStrConv.Narrow)))
                        keika_flag = True
                        '自動入札を再度実行
                        ImaSaikouNyuusatusya_Yes_No = False
                        RefTimeFlag = 0
                        txtIventLog.Text = txtIventLog.Text + vbCrLf & vbCrLf & Get_S_time() & "自動MAX価格を" & txtAutoNyuusatuKingaku.Text & "円に更新しました"
                        subメール送信3(Me.Text.Replace("- Yahoo!オークション", "") & vbCrLf & vbCrLf & "自動MAX価格を【" & txtAutoNyuusatuKingaku.Text & "円】に更新しました")
                        Mail受信待機 = False
                        Exit For
                    End If

                    Application.DoEvents()
                Next

            Catch ex As Exception
                subメール送信3(Me.Text.Replace("- Yahoo!オークション", "") & vbCrLf & vbCrLf & "エラー：【" & Idx3 & "】は整数ではありません。価格変更は無効です")
            End Try
            MailHeaderList = Nothing
            client.Close()
            client = Nothing
            MailHeaderIdx = 0
        Catch ex As Exception
            client.Close()
            client = Nothing
            MailHeaderIdx = 0
        End Try
    End Sub
    ''' <summary>
    ''' Fills the row at MailHeaderIdx with the date, From, subject and main body text. It advances
    ''' MailHeaderIdx only when ReadHeader succeeds; otherwise nothing is written.
    ''' </summary>
    Private Sub Get_maildata(MailData As TKMP.Net.MailData)
        EN = 5245
        If MailData.ReadHeader() Then
            Dim Reader As New TKMP.Reader.MailReader(MailData.HeaderStream, False)

            EN = 5256
            EN = 5258
            ' In a custom format, "/" is the current culture's date separator, so the stored date
            ' text depends on system settings.
            MailHeaderList(MailHeaderIdx, 0) = (New TKMP.Reader.Header.DateTime(Reader)).Value.ToString("yyyy/MM/dd HH:mm")
            MailHeaderList(MailHeaderIdx, 1) = Reader.HeaderCollection("From")
            MailHeaderList(MailHeaderIdx, 2) = Reader.HeaderCollection("Subject")

            EN = 5262
            EN = 5263
            ' The result of ReadBody is not checked, and DataStream is read right after it.
            MailData.ReadBody()

            EN = 5265
            Dim Reader_b As New TKMP.Reader.MailReader(MailData.DataStream, False)
            EN = 5268
            MailHeaderList(MailHeaderIdx, 3) = Reader_b.MainText

            MailHeaderIdx = MailHeaderIdx + 1

        End If
    End Sub
    ''' <summary>
    ''' IMAP form of Get_maildata that downloads the body only for subjects holding "更新通知". Columns
    ''' 0 to 2 are written for every readable header, but MailHeaderIdx advances only on a match, so
    ''' the next message overwrites a row that did not match.
    ''' </summary>
    Private Sub Get_maildata2(MailData As TKMP.Net.MailData_Imap)
        If MailData.ReadHeader() Then
            Dim Reader As New TKMP.Reader.MailReader(MailData.HeaderStream, False)
            MailHeaderList(MailHeaderIdx, 0) = (New TKMP.Reader.Header.DateTime(Reader)).Value.ToString("yyyy/MM/dd HH:mm")
            MailHeaderList(MailHeaderIdx, 1) = Reader.HeaderCollection("From")
            MailHeaderList(MailHeaderIdx, 2) = Reader.HeaderCollection("Subject")

            If MailHeaderList(MailHeaderIdx, 2).IndexOf("更新通知") <> -1 Then
                MailData.ReadBody()
                Dim Reader_b As New TKMP.Reader.MailReader(MailData.DataStream, False)
                MailHeaderList(MailHeaderIdx, 3) = Reader_b.MainText
                MailHeaderIdx = MailHeaderIdx + 1
            End If

        End If
    End Sub
    ''' <summary>
    ''' Closes and clears PopClient only when one exists, so calling it twice is harmless.
    ''' </summary>
    Private Sub DisConnect()
        If PopClient IsNot Nothing Then
            PopClient.Close()
            PopClient = Nothing
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Btn電卓_Click(sender As Object, e As EventArgs) Handles Btn電卓.Click
        ' Starts the Windows calculator through the shell.
        Process.Start("calc")
        EN = 5289


        EN = 5292


        EN = 5295
    End Sub

    ''' <summary>
    ''' Returns the absolute URL of the first link on the WebView1 page whose visible text equals
    ''' the label chosen by s ("HYOUKA", "SONOTA_AUC" or "SHITUMON"). It returns the empty string
    ''' for any other key, when no link matches, or when anything throws.
    ''' </summary>
    Private Function RES_ADDRESS(ByVal s As String) As String
        Dim elem As RegularExpressions.Match
        Dim url As String
        Dim str As String
        Dim O As String = ""
        Try
            'WebView1のページからリンク(<a href>)を順に調べます
            WebView1_ExeScriptAsync("document.documentElement.outerHTML")
            WebView1_ExeScript_NaviWeit()
            ' Group 1 is the quoted href value and group 2 the inner content. Singleline lets the
            ' lazy ".*?" cross line breaks, and IgnoreCase also accepts "<A HREF".
            For Each elem In RegularExpressions.Regex.Matches(Mod_View1_jsHtml, "<a\s[^>]*?href\s*=\s*[""']([^""']*)[""'][^>]*>(.*?)</a>", RegularExpressions.RegexOptions.IgnoreCase Or RegularExpressions.RegexOptions.Singleline)
                ' The href is HTML-decoded and resolved against the current page, so
                ' "/x?a=1&amp;b=2" becomes an absolute URL with the path "/x?a=1&b=2".
                url = New Uri(WebView1.Source, WebUtility.HtmlDecode(elem.Groups(1).Value)).AbsoluteUri
                ' Inner tags and line breaks are removed before the exact text comparison, so
                ' "<b>評価の詳細</b>" still matches.
                str = WebUtility.HtmlDecode(RegularExpressions.Regex.Replace(elem.Groups(2).Value, "<[^>]*>", "")).Replace(vbCr, "").Replace(vbLf, "").Trim()

                Select Case s
                    Case "HYOUKA"
                        If str = "評価の詳細" Then Return url
                    Case "SONOTA_AUC"
                        If str = "出品者のその他のオークションを見る" Then Return url
                    Case "SHITUMON"
                        If str = "出品者への質問" Then Return url
                End Select
            Next
        Catch ex As Exception
            O = ""
        End Try

        Return O
    End Function

    Private Sub ソフト更新確認ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ソフト更新確認ToolStripMenuItem.Click

        EN = 5365
        Dim Cur_dir As String = Directory.GetCurrentDirectory()
        EN = 5368
        EN = 5369
        Try
            Dim address As String = "http://www.app-updates.example/gekisatu.html"


            EN = 5374
            ' Code page 65001 is UTF-8, so the downloaded page is decoded as UTF-8.
            Dim web As WebClient = New System.Net.WebClient() With {.Encoding = Encoding.GetEncoding(65001)}
            Dim result As String = web.DownloadString(address)

            EN = 5379
            web.Dispose()

            EN = 5381
            ' The version number is the four characters after the eight-character label
            ' "Ver_Idx:". For example, "Ver_Idx: 123" gives " 123", which is trimmed to 123. A
            ' missing label or non-numeric text throws, and the Catch then shows the same message
            ' as a network failure.
            Dim Int_Ver_Idx As Integer = CInt(result.Substring(result.IndexOf("Ver_Idx:") + 8, 4).Trim)

            ' A larger server number turns off automatic updating and hands over to ソフト更新確認, which
            ' downloads the page again and shows the update form.
            If Int_Ver_Idx > Ver_Idx Then
                EN = 5383
                'サーバー上の最新版がVer_Idxより大きい場合は手動更新に変更
                infoAutoUpdate = False
                EN = 5386
                ソフト更新確認()

                EN = 5388

                EN = 5390

                EN = 5400


                EN = 5402
                M_Err = M_Err & "," & EN

                EN = 5404

                EN = 5406



                EN = 5407
                EN = 5410


                EN = 5418
            Else
                MsgBox("dallanorは最新版です")
            End If
            EN = 5422

            EN = 5423
        Catch ex As Exception
            M_Err = M_Err & "," & EN
            MsgBox("インターネットへ接続してください")
        End Try

        EN = 5426
    End Sub

    ''' <summary>
    ''' Downloads the update page and, until marked done, checks the size of TKMP.dll in the current
    ''' working directory. A file smaller than 131072 bytes opens the update form and ends the
    ''' method; otherwise the check is marked done and saved. The server version is then compared
    ''' with Ver_Idx, and the update form is shown when the server is newer and infoソフト更新 is on.
    ''' </summary>
    Private Sub ソフト更新確認()

        EN = 5429
        Dim Cur_dir As String = Directory.GetCurrentDirectory()
        EN = 5432

        EN = 5433

        Try
            Dim address As String = "http://www.app-updates.example/gekisatu.html"


            EN = 5438
            Dim web As WebClient = New System.Net.WebClient() With {.Encoding = Encoding.GetEncoding(65001)}
            Dim result As String = web.DownloadString(address)

            Dim formUp As New FormUpdate

            EN = 5444
            web.Dispose()

            EN = 5446
            ' infoChk_TKMP becomes "1" only in the large-file branch, so the size check repeats on
            ' every call while the file is missing or small.
            If Trim(infoChk_TKMP) = "" Then
                EN = 5448
                ' FileInfo can be created for a missing file. Its Length is read only after Exists
                ' confirms the file, because Length throws when the file does not exist.
                Dim fileinTKMP As New IO.FileInfo(Cur_dir & "\TKMP.dll")
                EN = 5451
                If System.IO.File.Exists(Cur_dir & "\TKMP.dll") Then
                    If fileinTKMP.Length < 131072 Then
                        infoUpdate_msg = "「dallanor」のコンポーネントを更新します。大切な更新ですので、必ず実行してください（所要時間30秒程度。※この更新が完了すると「初期設定画面」にて、Gmailが設定可能になります"
                        EN = 5457
                        formUp.ShowDialog()
                        formUp.Dispose()
                        Exit Sub
                    Else
                        ' The settings form is shown fully transparent so that its sub保存実行 can
                        ' save infoChk_TKMP = "1" without the user seeing the form.
                        Dim frm As New Form設定
                        frm.Opacity = 0
                        frm.Show()
                        EN = 5464
                        infoChk_TKMP = "1"
                        frm.sub保存実行()
                    End If

                End If
                EN = 5470
            End If

            EN = 5472
            Dim Int_Ver_Idx As Integer = CInt(result.Substring(result.IndexOf("Ver_Idx:") + 8, 4).Trim)

            If Int_Ver_Idx > Ver_Idx And infoソフト更新 = True Then
                EN = 5474
                EN = 5476
                '中止アップデートの表示を追加
                Try
                    Dim intNo_update_Start As Integer = 0
                    ' The message runs from just after the ten-character "UpdateMsg:" up to
                    ' "U_Msg_end", so "UpdateMsg:Hello U_Msg_end" yields "Hello ". If either
                    ' marker is missing, infoUpdate_msg keeps its previous value.
                    intNo_update_Start = result.IndexOf("UpdateMsg:")
                    If intNo_update_Start <> -1 Then intNo_update_Start = intNo_update_Start + 10

                    EN = 5480
                    Dim intNo_update_end As Integer = 0
                    intNo_update_end = If(intNo_update_Start = -1, -1, result.IndexOf("U_Msg_end", intNo_update_Start))
                    EN = 5483
                    If intNo_update_Start <> -1 And intNo_update_end <> -1 Then
                        infoUpdate_msg = result.Substring(intNo_update_Start, intNo_update_end - intNo_update_Start)
                    End If
                    EN = 5488
                Catch ex As Exception
                    M_Err = M_Err & "," & EN
                End Try
                EN = 5491
                ' ShowDialog is modal, so the method waits here until the form closes.
                formUp.ShowDialog()
                formUp.Dispose()

                EN = 5493

                EN = 5495

                EN = 5500

                EN = 5507

                EN = 5509
                M_Err = M_Err & "," & EN

                EN = 5511

                EN = 5513


                EN = 5517

                EN = 5525

                EN = 5528

                EN = 5531

                EN = 5534

                EN = 5539

                EN = 5551

                EN = 5553

                EN = 5556

                EN = 5557


            End If
            EN = 5559

            EN = 5560
        Catch ex As Exception
            M_Err = M_Err & "," & EN
        End Try

        EN = 5563
    End Sub

    ''' <summary>
    ''' Makes a last-seconds insurance bid. It acts when the remaining time drops below the bid time
    ''' minus two seconds, keika_flag is set and this user is not the top bidder. The page is then
    ''' reloaded and the current price is compared with the auto-bid limit. A lower or unreadable
    ''' (-1) price sets sokuNyuusatuExecute; a price at or above the limit clears keika_flag, so no
    ''' more checks run until a mail update sets it again.
    ''' </summary>
    Private Sub Time_Kankaku_Tick(sender As Object, e As EventArgs) Handles Time_Kankaku.Tick
        EN = 5566
        Try

            EN = 5568
            ' The guards leave when processing is paused, the countdown is off, the time is used
            ' up, or a bid is already requested. The last guard also stops repeat checks once a
            ' bid is set.
            If syori_itizi_end = True Then Exit Sub
            EN = 5573
            If CountDown.Enabled = False Then Exit Sub
            EN = 5577
            If timeLeft = 0 Or timeLeft <= -1 Then Exit Sub
            EN = 5581
            If sokuNyuusatuExecute = True Then Exit Sub
            EN = 5585
            ' Val reads the leading number of the bid-time box and gives 0 when it is empty. With
            ' "10", the check runs once timeLeft is below 8.
            If CDbl(Val(txtNyuusatuTime.Text)) - 2 > timeLeft And keika_flag = True Then

                EN = 5589
                If timeLeft < 60 And ImaSaikouNyuusatusya_Yes_No = False Then
                    '残り時間が60秒未満かつ、自分が１番入札者じゃない場合
                    EN = 5592
                    RELORD_Flag = True
                    WebView1.Reload()
                    ' mstrStatusCode is cleared before it is passed to CodeWeit1, so no status
                    ' left from the previous page is handed in.
                    mstrStatusCode = ""
                    EN = 5594
                    CodeWeit1(mstrStatusCode)
                    EN = 5598
                    intPrice = CInt(fnc_GetSEPrice("S_price"))
                    EN = 5600
                    If intPrice < CDbl(Val(txtAutoNyuusatuKingaku.Text)) Then
                        EN = 5602
                        EN = 5605
                        txtIventLog.Text = txtIventLog.Text & vbCrLf & Get_S_time() & "保険入札機能ＯＮ" & "[" & timeLeft & "]"
                        ' -1 means the price could not be read. The bid is still requested, and
                        ' unlike the other branch, keika_flag is cleared too.
                        If intPrice = -1 Then
                            '※ -1＝現在の価格取得出来ず。入札実行
                            sokuNyuusatuExecute = True '入札実行
                            keika_flag = False
                        Else
                            sokuNyuusatuExecute = True '入札実行
                            EN = 5614
                        End If
                        EN = 5616
                    Else
                        keika_flag = False
                    End If

                    EN = 5620
                End If
                EN = 5622
            End If
            EN = 5624

        Catch ex As Exception
            M_Err = M_Err & "," & EN
            EN = 5626
        End Try
        EN = 5628
    End Sub

    ''' <summary>
    ''' On each tick it counts timeLeft down, splits it into day, hour, min and sec, and blinks the
    ''' waiting label and two buttons. Every 180 ticks it calls Time(""), either while more than 30
    ''' seconds remain or, once automatic bidding has started, after the time has run out.
    ''' </summary>
    Private Sub Auction_Timer_Tick(sender As Object, e As EventArgs) Handles Auction_Timer.Tick
        Const hourofDay As Integer = 24, secofHour As Integer = 3600, secOfmin As Integer = 60
        EN = 5631
        int_time_keika = int_time_keika + 1
        int_time_keika_2 = int_time_keika_2 + 1
        EN = 5634

        Try

            EN = 5636


            If timeLeft > 0 Then
                EN = 5639

                timeLeft = timeLeft - 1

                EN = 5641
                ' day, hour, min and sec are strings that VB converts back to numbers in the
                ' following lines. For timeLeft = 90061, day = 1 (86400 s), hour = 1, min = 1 and
                ' sec = 1.
                day = CStr(Math.Floor(timeLeft / (hourofDay * secofHour)))
                hour = CStr(Math.Floor((timeLeft - day * (hourofDay * secofHour)) / secofHour))
                min = CStr(Math.Floor((timeLeft - day * (hourofDay * secofHour) - hour * secofHour) / secOfmin))
                sec = CStr(timeLeft - day * (hourofDay * secofHour) - hour * secofHour - min * secOfmin)

                EN = 5646
                timeSinceLast = Not timeSinceLast
                timer_flag = True

                EN = 5649
                ' The button text alternates between "待機中..." and empty on each tick, with both
                ' labels visible only in the "待機中..." phase. Any other text stops the blinking.
                If btnAutoNyuusatu.Text = "待機中..." Then
                    EN = 5651
                    btnAutoNyuusatu.Text = ""
                    lbl_geki.Visible = False
                    lbl_satu.Visible = False
                    EN = 5655
                ElseIf btnAutoNyuusatu.Text = "" Then
                    EN = 5657
                    btnAutoNyuusatu.Text = "待機中..."
                    lbl_geki.Visible = True
                    lbl_satu.Visible = True
                    EN = 5661

                End If
                If btnAutoNyuusatu.Text = "予約実行" And bolNLkchk = False Then
                    ' The colour swaps only when it is already one of the two greens, so a colour
                    ' set elsewhere stays as it is.
                    If btn_CHK.BackColor = Color.MediumAquamarine Then
                        btn_CHK.BackColor = Color.LightSeaGreen
                    ElseIf btn_CHK.BackColor = Color.LightSeaGreen Then
                        btn_CHK.BackColor = Color.MediumAquamarine
                    End If
                End If
                If FREE = True AndAlso zidou_Nyuusatu_kaishi_Flug = False Then
                    If btn_アドバイス.BackColor = Color.MediumAquamarine Then
                        btn_アドバイス.BackColor = Color.LightSeaGreen
                    ElseIf btn_アドバイス.BackColor = Color.LightSeaGreen Then
                        btn_アドバイス.BackColor = Color.MediumAquamarine
                    End If
                End If
                EN = 5663
            Else
                ' This method never takes timeLeft below zero; at zero it only clears timer_flag.
                timer_flag = False
            End If

            EN = 5668

            EN = 5674
            '180秒経過したらHTMLを再度取得する
            If int_time_keika >= 180 Then
                EN = 5677
                If timeLeft > 30 And syori_itizi_end = False Then
                    Time("")
                End If
                EN = 5681
                '自動入札スタート後

                If timeLeft <= -1 And syori_itizi_end = False And zidou_Nyuusatu_kaishi_Flug = True Then
                    Time("")
                End If
                EN = 5686
                int_time_keika = 0
            End If

            EN = 5689
            EN = 5694


            EN = 5704

        Catch ex As Exception
            M_Err = M_Err & "," & EN
            EN = 5706
        End Try
        EN = 5708
    End Sub

    Private Sub ヘルプToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ヘルプHToolStripMenuItem.Click
        EN = 5711
        Try
            ' Opens the help page in the default browser. Any failure shows the connection
            ' message.
            Process.Start("http://www.app-updates.example/Gekisatu_help.html")
        Catch ex As Exception
            M_Err = M_Err & "," & EN
            MsgBox("インターネットへ接続してください")
        End Try
        EN = 5718
    End Sub

End Class
