' Sends mobile mail notices about an auction shown in the form's browser, and loads the saved
' settings at startup. CheckAutoBid and CheckStartingBid read the current price and top bidder
' from the page text and build a plain-text report. They pass it to SendUpdateNotice or
' SendStartNotice, which pick sender and recipient values from the selected radio button and route
' by SmtpPortOption to SendMailViaSmtp or SendMailViaTkmp. Both senders encode headers as
' ISO-2022-JP through EncodeHeader, and they log failures to ResultTextBox instead of throwing.
' The mail paths read the shared AuctionUtil fields that LoadSettingsFile fills; while the
' recipient addresses are still empty, every notice returns without sending.
Imports System.IO
Imports System.Text
Imports System.Threading

Partial Public Class AuctionForm
    Inherits System.Windows.Forms.Form

    '入札価格更新通知(背景引き渡し)
    Private Sub SendUpdateNotice(ByVal 背景 As String)

        '携帯へのメール送信処理
        Dim 件名 As String, 本文 As String, 受信箱 As String, エンターパス As String
        ' These seven strings start empty so that, with neither mail radio checked, the senders
        ' would receive blank names and addresses. They are passed by position to whichever sender
        ' SmtpPortOption selects.
        Dim アカウント名 As String, メールアドレス As String, 送受信ＳＶ As String

        件名 = GetTimestamp() & " 更新通知"
        本文 = 背景
        アカウント名 = ""
        メールアドレス = ""
        送受信ＳＶ = ""
        受信箱 = ""

        エンターパス = AuctionUtil.SmtpServer
        ' If both radios were checked, the MailOneRadio values would win because that block runs
        ' second.
        If MailTwoRadio.Checked = True Then
            アカウント名 = AuctionUtil.SenderName2
            メールアドレス = AuctionUtil.SenderAddress2
            送受信ＳＶ = AuctionUtil.RecipientName2
            受信箱 = AuctionUtil.RecipientAddress2
        End If
        If MailOneRadio.Checked = True Then
            アカウント名 = AuctionUtil.SenderName1
            メールアドレス = AuctionUtil.SenderAddress1
            送受信ＳＶ = AuctionUtil.RecipientName1
            受信箱 = AuctionUtil.RecipientAddress1
        End If

        ' The three gates run after the values are chosen. Each one returns before any mail is
        ' sent and before the history line at the end is written.
        If OffRadioButton.Checked = True Then Exit Sub
        ' Both recipient addresses must be filled whichever radio is selected. A Nothing string
        ' also compares equal to "" in VB, so values that were never loaded stop here too.
        If AuctionUtil.RecipientAddress1 = "" Or AuctionUtil.RecipientAddress2 = "" Then Exit Sub
        If AuctionUtil.IsResultShown = False Then Exit Sub

        ' An option other than "0", "1" or "2" sends nothing, yet the history line below is still
        ' appended.
        If AuctionUtil.SmtpPortOption = "1" Then
            ' Arguments bind by position, so 送受信ＳＶ, 受信箱 and エンターパス land in 宛先名, 宛先アドレス and 送受信ＳＶ.
            ' The host actually used is SmtpServer ([14]).
            Call SendMailViaSmtp(件名, 本文, アカウント名, メールアドレス, 送受信ＳＶ, 受信箱, エンターパス)
        ElseIf AuctionUtil.SmtpPortOption = "2" Then
            ' Only this branch logs in to the server, using MailAccountName and
            ' MailAccountPassword from the settings rather than the sender values passed here.
            Call SendMailViaTkmp(件名, 本文, アカウント名, メールアドレス, 送受信ＳＶ, 受信箱, エンターパス)
        ElseIf AuctionUtil.SmtpPortOption = "0" Then
            Call SendMailViaSmtp(件名, 本文, アカウント名, メールアドレス, 送受信ＳＶ, 受信箱, エンターパス)
        End If

        '動作履歴
        ResultTextBox.Text = ResultTextBox.Text + vbCrLf & GetTimestamp() & "携帯へ更新通知を送信"

    End Sub

    '入札価格変更通知(背景引き渡し)
    Private Sub SendBidPriceChange(ByVal 背景 As String)

        '携帯へのメール送信処理
        Dim 件名 As String, 本文 As String, 受信箱 As String, エンターパス As String
        ' Same selection, gates and routing as SendUpdateNotice. Only the subject suffix and the
        ' history text differ, and the history text ends with an extra line break.
        Dim アカウント名 As String, メールアドレス As String, 送受信ＳＶ As String

        件名 = GetTimestamp() & " 入札価格変更"
        本文 = 背景
        アカウント名 = ""
        メールアドレス = ""
        送受信ＳＶ = ""
        受信箱 = ""

        エンターパス = AuctionUtil.SmtpServer
        If MailTwoRadio.Checked = True Then
            アカウント名 = AuctionUtil.SenderName2
            メールアドレス = AuctionUtil.SenderAddress2
            送受信ＳＶ = AuctionUtil.RecipientName2
            受信箱 = AuctionUtil.RecipientAddress2
        End If
        If MailOneRadio.Checked = True Then
            アカウント名 = AuctionUtil.SenderName1
            メールアドレス = AuctionUtil.SenderAddress1
            送受信ＳＶ = AuctionUtil.RecipientName1
            受信箱 = AuctionUtil.RecipientAddress1
        End If

        If OffRadioButton.Checked = True Then Exit Sub
        If AuctionUtil.RecipientAddress1 = "" Or AuctionUtil.RecipientAddress2 = "" Then Exit Sub
        If AuctionUtil.IsResultShown = False Then Exit Sub

        If AuctionUtil.SmtpPortOption = "1" Then
            Call SendMailViaSmtp(件名, 本文, アカウント名, メールアドレス, 送受信ＳＶ, 受信箱, エンターパス)
        ElseIf AuctionUtil.SmtpPortOption = "2" Then
            Call SendMailViaTkmp(件名, 本文, アカウント名, メールアドレス, 送受信ＳＶ, 受信箱, エンターパス)
        ElseIf AuctionUtil.SmtpPortOption = "0" Then
            Call SendMailViaSmtp(件名, 本文, アカウント名, メールアドレス, 送受信ＳＶ, 受信箱, エンターパス)
        End If

        '動作履歴
        ResultTextBox.Text = ResultTextBox.Text + vbCrLf & GetTimestamp() & "携帯へ価格変更を送信" & vbCrLf

    End Sub

    '開始メール送信処理(背景引き渡し)
    Private Sub SendStartNotice(ByVal 背景 As String)

        '携帯へのメール送信処理
        Dim 件名 As String, 本文 As String, 受信箱 As String, エンターパス As String
        ' Matches SendUpdateNotice line for line, including the 更新通知 subject, so only the history
        ' text tells the two notices apart.
        Dim アカウント名 As String, メールアドレス As String, 送受信ＳＶ As String

        件名 = GetTimestamp() & " 更新通知"
        本文 = 背景
        アカウント名 = ""
        メールアドレス = ""
        送受信ＳＶ = ""
        受信箱 = ""

        エンターパス = AuctionUtil.SmtpServer
        If MailTwoRadio.Checked = True Then
            アカウント名 = AuctionUtil.SenderName2
            メールアドレス = AuctionUtil.SenderAddress2
            送受信ＳＶ = AuctionUtil.RecipientName2
            受信箱 = AuctionUtil.RecipientAddress2
        End If
        If MailOneRadio.Checked = True Then
            アカウント名 = AuctionUtil.SenderName1
            メールアドレス = AuctionUtil.SenderAddress1
            送受信ＳＶ = AuctionUtil.RecipientName1
            受信箱 = AuctionUtil.RecipientAddress1
        End If

        If OffRadioButton.Checked = True Then Exit Sub
        If AuctionUtil.RecipientAddress1 = "" Or AuctionUtil.RecipientAddress2 = "" Then Exit Sub
        If AuctionUtil.IsResultShown = False Then Exit Sub

        If AuctionUtil.SmtpPortOption = "1" Then
            Call SendMailViaSmtp(件名, 本文, アカウント名, メールアドレス, 送受信ＳＶ, 受信箱, エンターパス)
        ElseIf AuctionUtil.SmtpPortOption = "2" Then
            Call SendMailViaTkmp(件名, 本文, アカウント名, メールアドレス, 送受信ＳＶ, 受信箱, エンターパス)
        ElseIf AuctionUtil.SmtpPortOption = "0" Then
            Call SendMailViaSmtp(件名, 本文, アカウント名, メールアドレス, 送受信ＳＶ, 受信箱, エンターパス)
        End If

        '動作履歴
        ResultTextBox.Text = ResultTextBox.Text + vbCrLf & GetTimestamp() & "携帯へ開始メール送信"

    End Sub

    ''' <summary>
    ''' Sends at most one outbid notice for each reset of UpdateNoticeState. It waits until the page
    ''' yields a price, compares that price with the limit in AmountTextBox, and mails a report once
    ''' the price has reached the limit. Any exception, including a parse failure after the page has
    ''' finished loading, is logged once and swallowed.
    ''' </summary>
    Private Sub CheckAutoBid()
        Try

            ' And evaluates both sides. Unless both flags are True, the page is not read and
            ' nothing happens.
            If PhoneWatchCheckBox.Checked = True And AuctionUtil.IsResultSaved = True Then
                Dim Flag1 As Boolean = False
                Dim String_html As String = ""
                Dim 入札額さん As Integer = 0
                Dim Page As String = ""
                Dim Shimei_start4 As Integer = 0
                Dim Html As String = ""
                Dim StringPage As String = ""

                ' The loop has no attempt limit. It ends when all three parses below succeed, or
                ' rethrows once the page has finished loading, and it sleeps 100 ms and pumps
                ' messages between tries.
                Do Until Flag1
                    Try

                        ' InnerText of the first element of Document.All holds the page's visible
                        ' text. While the document is not ready, this access can itself throw, and
                        ' the retry path absorbs that.
                        Html = MainBrowser.Document.All(0).InnerText.ToString

                        StringPage = Html

                        '最高額入札者さんから後の文字を取る
                        StringPage = StringPage.Substring(StringPage.IndexOf("最高額入札者") + 8, 8).Trim
                        ' The top-bidder slice is the eight characters that start eight past its
                        ' label, trimmed. It is only searched for markers later and never parsed.
                        String_html = Html
                        ' The price text is the sixteen characters starting eight past 現在の価格,
                        ' trimmed, then cut at 円. Example: a trimmed slice "12,500円（税込" yields
                        ' "12,500".
                        String_html = String_html.Substring(String_html.IndexOf("現在の価格") + 8, 16).Trim
                        ' If the slice holds no 円, IndexOf returns -1 and Substring(0, -1) throws,
                        ' which sends control to the Catch to retry.
                        String_html = String_html.Substring(0, String_html.IndexOf("円"))

                        入札額さん = String_html.Replace(",", "")
                        ' Flag1 is set only after the implicit string-to-Integer conversion above
                        ' has succeeded. "12,500" becomes "12500" and then 12500, while any
                        ' non-digit text throws first and the loop retries.
                        Flag1 = True
                    Catch ex As Exception
                        ' While the browser is still loading, a failed parse counts as too early.
                        ' Once ReadyState is Complete, the same failure is final and is rethrown
                        ' to the outer Catch, which logs it.
                        If MainBrowser.ReadyState = System.Windows.Forms.WebBrowserReadyState.Complete Then Throw
                        Thread.Sleep(100)

                        ' DoEvents runs the form's message loop so the browser can keep loading
                        ' between tries. Other UI handlers of this form can also run at this
                        ' point.
                        System.Windows.Forms.Application.DoEvents()
                    End Try
                Loop

                ' 0 means no notice has been sent yet. Case 1 does nothing, so only one notice
                ' goes out until something resets UpdateNoticeState to 0.
                Select Case AuctionUtil.UpdateNoticeState
                    Case 0
                        ' An empty limit counts as 0, and a non-numeric one throws here and ends in
                        ' the outer Catch.
                        If 入札額さん >= If(AmountTextBox.Text <> "", CInt(AmountTextBox.Text), 0) Then
                            ' Example: with a limit of 10000, a price of 10500 passes,
                            ' CurrentPrice becomes 10500 and a report is built. A price of 9800
                            ' leaves the state at 0, and the next call checks again.
                            AuctionUtil.CurrentPrice = 入札額さん

                            If AmountTextBox.Text <> "" Then
                                Shimei_start4 = CInt(AmountTextBox.Text)
                            Else
                                Shimei_start4 = 0
                            End If

                            ' Text is the form's caption. The site suffix is removed, and the rest
                            ' of the caption starts the report.
                            Page = Text.Replace("- Yahoo!オークション", "") + vbCrLf + vbCrLf

                            Page = Page + "自動入札価格を上回る入札がありました。" + vbCrLf + vbCrLf

                            Page = Page + "Auction_ID：" + AuctionUtil.AuctionId + vbCrLf
                            ' *【】* is literal report text; no value is inserted into it.
                            Page = Page + "価格更新　：*【】*" + vbCrLf + vbCrLf

                            ' #,##0 groups thousands, so 10000 prints as 10,000. The price line
                            ' below reuses the page's own text, commas included.
                            Page = Page + "自動入札　：" + Shimei_start4.ToString("#,##0") + " 円" + vbCrLf
                            Page = Page + "現在の価格：" + String_html + " 円" + vbCrLf
                            ' The eight characters after the bidder label decide this line. A '*'
                            ' means the slice is copied as the bidder name, 現在の価 writes 自分, and なし
                            ' writes なし. Any other text adds no bidder line.
                            If StringPage.IndexOf("*") <> -1 Then
                                Page = Page + "最高入札者：" + StringPage + vbCrLf
                            ElseIf StringPage.IndexOf("現在の価") <> -1 Then
                                Page = Page + "最高入札者：自分" + vbCrLf
                            ElseIf StringPage.IndexOf("なし") <> -1 Then
                                Page = Page + "最高入札者：なし" + vbCrLf
                            End If

                            ' The remaining time is copied as shown in CountDownTextBox, with no
                            ' trailing line break.
                            Page = Page + "終了まで　：" + Me.CountDownTextBox.Text

                            ' SendUpdateNotice may still send nothing because of its own gates.
                            ' The state is set to 1 regardless, so a notice stopped by those gates
                            ' is not tried again.
                            SendUpdateNotice(Page)

                            AuctionUtil.UpdateNoticeState = 1

                        End If
                    Case 1
                End Select

            End If

        Catch

            ' This Catch takes every exception, such as a non-numeric limit or a rethrown parse
            ' failure. It leaves UpdateNoticeState unchanged, so the next call checks again.
            ResultTextBox.Text = ResultTextBox.Text + vbCrLf & GetTimestamp() & "更新通知処理でエラーが発生しました"

        End Try

    End Sub

    ''' <summary>
    ''' Builds and sends the start report with no conditions of its own. Unlike CheckAutoBid, it
    ''' ignores PhoneWatchCheckBox, IsResultSaved, the limit comparison and UpdateNoticeState, and
    ''' it does not change the state afterwards.
    ''' </summary>
    Private Sub CheckStartingBid()
        Try
            Dim Flag1 As Boolean = False
            Dim String_html As String = ""
            Dim 入札額さん As Integer = 0
            Dim Page As String = ""
            Dim Shimei_start5 As Integer = 0
            Dim Html As String = ""
            Dim StringPage As String = ""

            ' Same retry loop as in CheckAutoBid. It ends only when the parse is complete, or it
            ' rethrows once the page has finished loading.
            Do Until Flag1
                Try

                    Html = MainBrowser.Document.All(0).InnerText.ToString

                    StringPage = Html

                    '最高額入札者さんから後の文字を取る
                    StringPage = StringPage.Substring(StringPage.IndexOf("最高額入札者") + 8, 8).Trim
                    String_html = Html
                    String_html = String_html.Substring(String_html.IndexOf("現在の価格") + 8, 16).Trim
                    String_html = String_html.Substring(0, String_html.IndexOf("円"))

                    入札額さん = String_html.Replace(",", "")
                    Flag1 = True
                Catch ex As Exception
                    If MainBrowser.ReadyState = System.Windows.Forms.WebBrowserReadyState.Complete Then Throw
                    Thread.Sleep(100)

                    System.Windows.Forms.Application.DoEvents()
                End Try
            Loop

            ' The shared price is refreshed here without any comparison, so a start report also
            ' updates CurrentPrice.
            AuctionUtil.CurrentPrice = 入札額さん

            If AmountTextBox.Text <> "" Then
                ' A non-numeric limit throws here and ends in the Catch below, so no start report
                ' is sent.
                Shimei_start5 = CInt(AmountTextBox.Text)
            Else
                Shimei_start5 = 0
            End If

            Page = Text.Replace("- Yahoo!オークション", "") + vbCrLf + vbCrLf

            Page = Page + "Auction_ID：" + AuctionUtil.AuctionId + vbCrLf
            Page = Page + "価格更新　：*【】*" + vbCrLf + vbCrLf

            ' Apart from this marker line and the missing 自動入札価格を上回る sentence, the report matches
            ' the outbid report.
            Page = Page + "★開始メール★" + vbCrLf + vbCrLf

            Page = Page + "自動入札　：" + Shimei_start5.ToString("#,##0") + " 円" + vbCrLf

            Page = Page + "現在の価格：" + String_html + " 円" + vbCrLf
            If StringPage.IndexOf("*") <> -1 Then
                Page = Page + "最高入札者：" + StringPage + vbCrLf
            ElseIf StringPage.IndexOf("現在の価") <> -1 Then
                Page = Page + "最高入札者：自分" + vbCrLf
            ElseIf StringPage.IndexOf("なし") <> -1 Then
                Page = Page + "最高入札者：なし" + vbCrLf
            End If

            Page = Page + "終了まで　：" + Me.CountDownTextBox.Text

            '開始通知送信
            SendStartNotice(Page)

        Catch

            ' The message reuses the update-notice wording, so the log does not show which of the
            ' two checks failed.
            ResultTextBox.Text = ResultTextBox.Text + vbCrLf & GetTimestamp() & "更新通知処理でエラーが発生しました"

        End Try

    End Sub

    'メール送信処理SMTPメソッド
    Private Sub SendMailViaSmtp(ByVal 件名 As String, ByVal 本文 As String, ByVal アカウント名 As String, ByVal メールアドレス As String, ByVal 宛先名 As String, ByVal 宛先アドレス As String, ByVal 送受信ＳＶ As String)
        ' Builds a MailMessage whose headers are ISO-2022-JP encoded words and whose body is a
        ' single 7-bit text/plain alternate view. It sends the message through a SmtpClient
        ' created with only a host name, so the client's default port applies and no credentials
        ' are set here. Any failure, such as a malformed address, is logged and not rethrown.
        Try

            Dim body_h As System.Net.Mail.AlternateView
            Dim es As Encoding = Encoding.GetEncoding("ISO-2022-JP")
            Dim hyd As System.Net.Mail.MailMessage = New System.Net.Mail.MailMessage()

            Dim arg1 As String
            Dim arg2 As String
            ' Display names become encoded words before MailAddress receives them.
            arg1 = EncodeHeader(宛先名, es)
            arg2 = 宛先アドレス

            Dim from_d As String
            Dim from_a As String

            from_d = EncodeHeader(アカウント名, es)     '送信するデータの表示文字コード
            from_a = メールアドレス				    '送信アドレス

            'メール相手・送信者の設定
            hyd.To.Add(New System.Net.Mail.MailAddress(arg2, arg1))
            hyd.From = New System.Net.Mail.MailAddress(from_a, from_d)
            '題名と本文を設定する
            hyd.Subject = EncodeHeader(件名, es)

            ' エンコーディングを行う
            hyd.Body = String.Empty

            ' The body is converted to ISO-2022-JP bytes by hand and Body is left empty, so the
            ' alternate view built from these bytes carries all of the text.
            Dim arrData As Byte() = es.GetBytes(本文)

            Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream(arrData)
            ' BodyName supplies the charset label for this encoding. SevenBit matches ISO-2022-JP,
            ' whose output uses only 7-bit bytes.
            body_h = New System.Net.Mail.AlternateView(ms, New System.Net.Mime.ContentType("text/plain; charset=" + es.BodyName))
            body_h.TransferEncoding = System.Net.Mime.TransferEncoding.SevenBit

            hyd.AlternateViews.Add(body_h)
            hyd.IsBodyHtml = False

            'smtp(送信)オブジェクトの作成
            Dim client_h As System.Net.Mail.SmtpClient = New System.Net.Mail.SmtpClient(送受信ＳＶ)
            'メール送信の実行
            Try
                client_h.Send(hyd)
            Finally
                ' Disposing the message also releases its alternate view and the MemoryStream
                ' behind it, whether or not Send succeeded.
                client_h.Dispose()
                hyd.Dispose()
            End Try

        Catch ex As Exception
            ' Errors from building or sending end here. The calling notice method still appends
            ' its own sent line to the history afterwards.
            ResultTextBox.Text = String.Concat(ResultTextBox.Text, vbCrLf) & GetTimestamp() & "メール送信処理でエラーが発生しています"

        End Try

    End Sub

    'メール送信処理TKMPメソッド
    Private Sub SendMailViaTkmp(ByVal 件名 As String, ByVal 本文 As String, ByVal アカウント名 As String, ByVal メールアドレス As String, ByVal 宛先名 As String, ByVal 宛先アドレス As String, ByVal 送受信ＳＶ As String)

        ' Builds the message with explicit From, To and Subject headers plus separate envelope
        ' addresses, then connects, logs in and sends through TKMP. The headers go through
        ' EncodeHeader, while the body text is handed to TextPart as it is.
        Try

            Dim e_h As Encoding = Encoding.GetEncoding("ISO-2022-JP")
            Dim auth_moji As TKMP.Net.ISmtpLogon
            Dim writer As New TKMP.Writer.MailWriter()
            Dim port_moji As Integer
            Dim aarg1 As String
            Dim ato As String

            aarg1 = EncodeHeader(宛先名, e_h)
            ato = 宛先アドレス

            Dim afrom_d As String
            Dim from_a As String

            '送信するデータの表示文字コード
            afrom_d = EncodeHeader(アカウント名, e_h)
            ' TKMP sends on port 587 and authenticates with AUTH LOGIN after STARTTLS, unlike the SMTP path.
            from_a = メールアドレス
            '最後の587っていうのはポート番号
            port_moji = 587

            '- From ------------------------------------------------------------------------
            writer.FromAddress = from_a
            '送信者とそのメールアドレス
            writer.Headers.Add("From", afrom_d + " <" + from_a + ">")
            '- To --------------------------------------------------------------------------
            '送信先アドレス
            writer.ToAddressList.Add(ato)
            '受信者とそのメールアドレス
            writer.Headers.Add("To", aarg1 + " <" + ato + ">")
            '- Header ----------------------------------------------------------------------
            'メールの題名
            writer.Headers.Add("Subject", EncodeHeader(件名, e_h))
            '- Main Part ------------------------------------------------------------------
            writer.MainPart = New TKMP.Writer.TextPart(本文)

            ' The login uses the account name and password loaded from settings markers [21] and
            ' [22], not the sender address passed in.
            auth_moji = New TKMP.Net.AuthLogin(AuctionUtil.MailAccountName, AuctionUtil.MailAccountPassword)
            Dim client As TKMP.Net.SmtpClient = New TKMP.Net.SmtpClient(送受信ＳＶ, port_moji, auth_moji)
            client.AuthenticationProtocol = TKMP.Net.AuthenticationProtocols.TLS

            ' A failed connection is logged with its own message, and the method returns without
            ' sending.
            If client.Connect = False Then
                ResultTextBox.Text = String.Concat(ResultTextBox.Text, vbCrLf) & GetTimestamp() & "SMTPサーバー接続失敗"
                Exit Sub
            End If
            Try
                client.SendMail(writer)
            Finally
                ' Close runs in Finally, so the connection is closed whether SendMail succeeds or
                ' throws. A throw still ends in the outer Catch.
                client.Close()
            End Try

        Catch ex As Exception
            ResultTextBox.Text = String.Concat(ResultTextBox.Text, vbCrLf) & GetTimestamp() & "メール送信処理でエラーが発生しています"
        End Try

    End Sub

    ''' <summary>
    ''' Wraps the whole string as one RFC 2047 B-encoded word. For example, "abc" becomes the bytes
    ''' 61 62 63 and returns =?iso-2022-jp?B?YWJj?=. The charset label is fixed, and every caller in
    ''' this class passes an ISO-2022-JP encoding to match it.
    ''' </summary>
    Private Function EncodeHeader(ByVal str As String, ByVal enc As System.Text.Encoding) As String
        Return "=?iso-2022-jp?B?" + System.Convert.ToBase64String(enc.GetBytes(str)) + "?="
    End Function

    'クリアボタン
    Private Sub ClearStatusText(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearLogButton.Click
        ' Only the history text is cleared; no shared AuctionUtil value is touched.
        ResultTextBox.Text = ""
    End Sub

    'PC終了
    Private Sub ShutdownComputer()
        ' Does nothing unless PcOffCheckBox is checked. Otherwise it starts a hidden command
        ' interpreter with redirected input, writes a shutdown command into it, and waits. It then
        ' ends this program with End, which stops the process without raising the form's closing
        ' events.
        If PcOffCheckBox.Checked = True Then
            'プロセスオブジェクトの作成
            Dim p As New System.Diagnostics.Process()
            'ウィンドウを表示しないようにする
            p.StartInfo.UseShellExecute = False
            p.StartInfo.CreateNoWindow = True
            'コマンドプロンプトを起動
            p.StartInfo.FileName = "CMD.EXE"
            '標準入力を利用できるようにする
            p.StartInfo.RedirectStandardInput = True
            p.StartInfo.RedirectStandardOutput = True
            p.StartInfo.UseShellExecute = False
            p.Start()

            ' -s requests shutdown and -t 0 sets no delay. Writing the line returns at once, so
            ' this method goes on while the command runs.
            p.StandardInput.WriteLine("shutdown.exe -s -t 0")

            'しばらく待つ
            SleepWithTimersStopped(5000)
            'すべて終了する
            End
        End If
    End Sub

    ''' <summary>
    ''' Reads GekiInfo.dat into the shared AuctionUtil fields, then checks the data for tampering
    ''' and for a pending upgrade. The file is a series of marker lines such as [5], each followed
    ''' by one value line. The method returns early in three cases: a missing file opens the setup
    ''' dialogs, while a missing [18] marker or any exception clears the session values.
    ''' </summary>
    Private Sub LoadSettingsFile()

        ' This line sits outside every Try, so if CInt cannot convert the result, the exception
        ' reaches the caller.
        AuctionUtil.PageIndex = CInt(GetWindowsVersionCode())

        ' The path is built from the current working directory, not the executable's folder, so
        ' which file is read depends on how the program was started.
        Dim directory_path As String = System.IO.Directory.GetCurrentDirectory()
        'テキストファイル名(フルパス)
        Dim filename1 As String = directory_path + "\GekiInfo.dat"

        ' Declared outside the Try so the Finally can close it. It stays Nothing when the file is
        ' missing.
        Dim reader As StreamReader

        Try
            Dim versionInfo As FileVersionInfo

            Try
                Dim Indexkazu As Integer = 0
                Dim flag_moji_54 As Boolean = False
                ' This SettingsForm instance is used here only to call TransformValue, and mode 1
                ' is passed for every value.
                Dim Info_moji As New SettingsForm()

                '設定ファイルがなければセットアップ画面へ移行
                If File.Exists(filename1) = False Then
                    ' No file has been read at this point, so ItemTag and IsAutoLogin still hold
                    ' whatever values they had before this call.
                    Dim setup1_Form As Object = New BidDialog()
                    If AuctionUtil.ItemTag <> "" And AuctionUtil.IsAutoLogin = False Then
                        setup1_Form.ShowDialog()
                        ' If IsAutoLogin is still False after the dialog closes, the method
                        ' returns without showing the settings form.
                        If AuctionUtil.IsAutoLogin = False Then
                            Exit Sub
                        End If
                    End If

                    Dim setup2_Form As New SettingsForm()
                    MsgBox("初期設定を行ってください。保存情報は暗号化で保護されます" + vbCr + _
                                 "「保護パスワードを設定すると個人設定を保護できます」")
                    ' After the settings form closes, the method returns without reading the file,
                    ' so the fields stay unset until this method runs again.
                    setup2_Form.ShowDialog()
                    Exit Sub
                End If

                Dim TextLine As String = ""

                ' Encoding.Default varies with the machine's settings, so non-ASCII values read
                ' back correctly only under the same system encoding that wrote the file.
                reader = New StreamReader(filename1, System.Text.Encoding.Default)

                Do
                    ' Each recognised marker consumes the next line as its value. Unknown lines
                    ' fall through, and a repeated marker overwrites the earlier value.
                    TextLine = reader.ReadLine()
                    Select Case TextLine
                        Case "[1]"
                            AuctionUtil.YahooUserId = Info_moji.TransformValue(reader.ReadLine, 1)
                            If Trim(AuctionUtil.YahooUserId) <> "" Then
                                DummyIdTextBox.Text = "＊＊＊＊＊"
                            End If
                            LoginIdTextBox.Text = AuctionUtil.YahooUserId
                        Case "[2]"
                            AuctionUtil.YahooPassword = Info_moji.TransformValue(reader.ReadLine, 1)
                            If Trim(AuctionUtil.YahooPassword) <> "" Then
                                DummyPassTextBox.Text = "＊＊＊＊＊"
                            End If
                            PasswordTextBox.Text = AuctionUtil.YahooPassword
                        Case "[3]"
                            AuctionUtil.MailTitle = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[4]"
                            AuctionUtil.MailDestinationName1 = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[5]"
                            AuctionUtil.SenderName1 = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[6]"
                            AuctionUtil.SenderAddress1 = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[7]"
                            AuctionUtil.RecipientName1 = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[8]"
                            AuctionUtil.RecipientAddress1 = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[9]"
                            AuctionUtil.MailDestinationName2 = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[10]"
                            AuctionUtil.SenderName2 = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[11]"
                            AuctionUtil.SenderAddress2 = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[12]"
                            AuctionUtil.RecipientName2 = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[13]"
                            AuctionUtil.RecipientAddress2 = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[14]"
                            AuctionUtil.SmtpServer = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[15]"
                            AuctionUtil.PortalSiteUrl = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[16]"
                            AuctionUtil.ItemTag = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[17]"
                            ' Markers [17], [23] to [29] and [32] to [35] are stored as raw text
                            ' without TransformValue, and any conversion to the field's type is
                            ' implicit.
                            AuctionUtil.SkipStartupPassword = reader.ReadLine
                        Case "[18]"
                            ' This is the stored length total that the check below compares
                            ' against. Reading this marker is the only thing that sets
                            ' flag_moji_54.
                            AuctionUtil.SettingsLengthSum = Info_moji.TransformValue(reader.ReadLine, 1)
                            flag_moji_54 = True
                        Case "[19]"
                            AuctionUtil.PageHtml = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[20]"
                            AuctionUtil.PopServer = Info_moji.TransformValue(reader.ReadLine, 1)

                        Case "[21]"
                            AuctionUtil.MailAccountName = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[22]"
                            AuctionUtil.MailAccountPassword = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[23]"
                            AuctionUtil.PriceUpdateEnabled = reader.ReadLine
                        Case "[24]"
                            AuctionUtil.SoftwareUpdateEnabled = reader.ReadLine
                        Case "[25]"
                            AuctionUtil.ShowLastPageAtStart = reader.ReadLine
                        Case "[26]"
                            AuctionUtil.ExitAfterAuction = reader.ReadLine
                        Case "[27]"
                            AuctionUtil.IsCompleted = reader.ReadLine
                        Case "[28]"
                            AuctionUtil.SavedVersionIndex = reader.ReadLine
                        Case "[29]"
                            AuctionUtil.MinimizeToTray = reader.ReadLine
                        Case "[30]"
                            AuctionUtil.ProtectionPassword = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[31]"
                            AuctionUtil.CryptPassword = Info_moji.TransformValue(reader.ReadLine, 1)
                        Case "[32]"
                            AuctionUtil.AskPasswordForPersonalData = reader.ReadLine
                        Case "[33]"
                            AuctionUtil.LogoutAfterBid = reader.ReadLine
                        Case "[34]"
                            AuctionUtil.NoAuctionLog = reader.ReadLine
                        Case "[35]"
                            AuctionUtil.SmtpPortOption = reader.ReadLine

                    End Select
                    ' The end test comes after the Select because ReadLine returns Nothing at end
                    ' of file, and Nothing matches no marker case. A marker on the last line reads
                    ' Nothing as its value.
                    If TextLine Is Nothing Then
                        Exit Do
                    End If


                Loop
                reader.Close()


                ' The radio labels are set before the integrity checks, so they show the file's
                ' names even when the checks reject the file.
                MailTwoRadio.Text = AuctionUtil.MailDestinationName2 + "送信"
                MailOneRadio.Text = AuctionUtil.MailDestinationName1 + "送信"

                ' Without [18], the method returns here and skips the length check, the upgrade
                ' check, the version text and the tray icon.
                If flag_moji_54 = False Then
                    LoginIdTextBox.Text = "改竄はやめようね^^"
                    PasswordTextBox.Text = "******"
                    ClearSessionValues()
                    MsgBox("設定ファイルが壊れています！再度初期設定を行ってください")
                    Exit Sub
                End If

                ' Sums the lengths of twenty decoded text values. Example: a 5-character user ID,
                ' an 8-character password and eighteen empty values give 13, which must equal
                ' [18]. Values from [17] and from [23] to [35] are not part of the sum.
                Indexkazu = AuctionUtil.YahooUserId.Length
                Indexkazu = Indexkazu + AuctionUtil.YahooPassword.Length
                Indexkazu = Indexkazu + AuctionUtil.MailTitle.Length
                Indexkazu = Indexkazu + AuctionUtil.MailDestinationName1.Length
                Indexkazu = Indexkazu + AuctionUtil.SenderName1.Length
                Indexkazu = Indexkazu + AuctionUtil.SenderAddress1.Length
                Indexkazu = Indexkazu + AuctionUtil.RecipientName1.Length
                Indexkazu = Indexkazu + AuctionUtil.RecipientAddress1.Length
                Indexkazu = Indexkazu + AuctionUtil.MailDestinationName2.Length
                Indexkazu = Indexkazu + AuctionUtil.SenderName2.Length
                Indexkazu = Indexkazu + AuctionUtil.SenderAddress2.Length
                Indexkazu = Indexkazu + AuctionUtil.RecipientName2.Length
                Indexkazu = Indexkazu + AuctionUtil.RecipientAddress2.Length
                Indexkazu = Indexkazu + AuctionUtil.SmtpServer.Length
                Indexkazu = Indexkazu + AuctionUtil.PortalSiteUrl.Length
                Indexkazu = Indexkazu + AuctionUtil.ItemTag.Length
                Indexkazu = Indexkazu + AuctionUtil.PageHtml.Length
                Indexkazu = Indexkazu + AuctionUtil.PopServer.Length
                Indexkazu = Indexkazu + AuctionUtil.MailAccountName.Length
                Indexkazu = Indexkazu + AuctionUtil.MailAccountPassword.Length

                ' Unlike the missing-[18] case, this path does not return. It resets SettingsLengthSum to
                ' the computed sum and goes on to the upgrade check.
                If AuctionUtil.SettingsLengthSum <> Indexkazu Then
                    LoginIdTextBox.Text = "改竄はやめようね^^"
                    PasswordTextBox.Text = "******"
                    ClearSessionValues()
                    MsgBox("設定ファイルが壊れています！再度初期設定を行ってください")
                    AuctionUtil.SettingsLengthSum = Indexkazu
                End If

                ' PageHtml from [19] is compared with the concatenation of seven AuctionUtil
                ' values. Any difference takes the normal path and sets PageUrl from
                ' GetLogFilePath.
                Select Case AuctionUtil.PageHtml
                    Case Is <> AuctionUtil.ValuePrefix + AuctionUtil.KeySuffix + AuctionUtil.InstallPath + AuctionUtil.DatePrefix + AuctionUtil.ToFlag + AuctionUtil.RandomTag + AuctionUtil.ProductCode
                        AuctionUtil.PageUrl = GetLogFilePath()
                    Case Else
                        ' An exact match takes this branch. It sets the pending flag and
                        ' IsCompleted and shows the upgrade form modally before loading goes on.
                        AuctionUtil.HasPendingUpdate = True
                        MsgBox("前回認証完了時、【フリー版】→【シェアウェア版】への" + vbCrLf + _
                              "自動アップデートに失敗した可能性があります" + vbCrLf + _
                              "再度アップデートを実行します" + vbCrLf + vbCrLf + _
                              "何度も失敗して、アップデートが出来ない場合は、" + vbCrLf + _
                              "作者ホームページ等から作者へ直接問い合わせてください")
                        AuctionUtil.IsCompleted = True
                        Dim setup3_Form As Object = New ShareUpgradeForm()
                        setup3_Form.ShowDialog()

                End Select

                ' Stores the running executable's file version in FileVersionText.
                versionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
                ' Reached only when no early return has happened, and only after any upgrade form
                ' has closed.
                AuctionUtil.FileVersionText = versionInfo.FileVersion.ToString
                If AuctionUtil.MinimizeToTray = True Then
                    TrayIcon.Visible = True
                End If

            Catch ex As System.Exception
                ' Any exception while reading, decoding or checking lands here. The session values
                ' are cleared and the method returns, and the Finally still runs.
                ResultTextBox.Text = ResultTextBox.Text + vbCrLf + "保存情報、読み込み失敗"
                ClearSessionValues()
                LoginIdTextBox.Text = "改竄はやめようね^^"
                PasswordTextBox.Text = "******"
                MsgBox("設定ファイルが壊れています！再度初期設定を行ってください")

                Exit Sub
            End Try

        Finally
            ' reader is Nothing when the file was missing or could not be opened. Otherwise it is
            ' closed again, which has no effect if the loop already closed it.
            If IsNothing(reader) Then
            Else
                reader.Close()
            End If
        End Try

    End Sub

End Class
