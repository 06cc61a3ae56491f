' Reads the current price and top-bidder text from the page in WebView1, builds a plain-text
' notice and hands it to subメール送信4. Three SMTP senders encode names and subjects as ISO-2022-JP
' Base64 headers, and a shutdown routine turns the PC off when a checkbox is ticked. Shared fields
' tie the pieces together: EN holds the latest checkpoint number, and catch blocks either append
' it to M_Err or write a timestamped line to txtIventLog. The page scrape repeats until the price
' parses, and the price it reads is stored in mail_kingaku_temp.
Option Compare Text

Imports System.Drawing
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Text
Imports System.Data.OleDb
Imports TKMP
Imports Microsoft.Web.WebView2
Imports Microsoft.Web.WebView2.Core
Imports System.Web
Imports System.Data.SqlClient
Imports System.Threading


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "携帯メール送信 ver2.0"
    ''' <summary>
    ''' Scrapes the live page HTML, extracts the top bidder and current price, and mails a start
    ''' notice that also carries the auto-bid amount and the countdown text. Any failure after the
    ''' retry loop is logged and no mail is sent.
    ''' </summary>
    Private Sub sub携帯メール送信判断2()
        Try
            Dim 取得OK_flag As Boolean = False
            Dim MAIL_KINGAKU As String = ""
            Dim MAIL_KINGAKU_VALUE As Integer = 0
            Dim 新規メール送信内容 As String = ""
            Dim 自動入札額 As Integer = 0
            Dim webTxt As String = ""
            Dim MAIL_NYUSATU As String = ""
            Dim intRetryCnt As Integer = 0


            EN = 2607
            ' The loop retries every 100 ms until the price parses into an Integer, and gives up
            ' after more than intErrLoop failures.
            While 取得OK_flag = False
                Try
                    ' Spinning on DoEvents instead of waiting on Result keeps the UI message loop
                    ' running, which the WebView2 script call needs in order to complete on this
                    ' thread. Regex.Unescape turns the JSON escapes in the returned string back
                    ' into characters.
                    Dim scriptTask As Task(Of String) = WebView1.ExecuteScriptAsync("document.documentElement.outerHTML")
                    While Not scriptTask.IsCompleted
                        Application.DoEvents()
                    End While
                    webTxt = Regex.Unescape(scriptTask.Result)
                    EN = 2611
                    MAIL_NYUSATU = webTxt
                    Try
                        ' Uses the second occurrence of the marker. The +7 skips the six-character
                        ' marker and one more character, then takes 10 characters, so a second
                        ' marker at index 500 gives Substring(507, 10). A missing marker or text
                        ' too short for that substring yields the placeholder "○○".
                        Dim num1 As Integer = MAIL_NYUSATU.IndexOf("最高額入札者", 1)
                        Dim num2 As Integer = If(num1 = -1, -1, MAIL_NYUSATU.IndexOf("最高額入札者", num1 + 7))
                        If num2 = -1 Then
                            MAIL_NYUSATU = "○○"
                        Else
                            MAIL_NYUSATU = MAIL_NYUSATU.Substring(num2 + 7, 10).Trim
                        End If
                    Catch ex As Exception
                        MAIL_NYUSATU = "○○"
                    End Try
                    EN = 2614
                    MAIL_KINGAKU = webTxt
                    If MAIL_KINGAKU.IndexOf("あなたが現在の最高額入札者です") <> -1 Then
                        ' Takes the 16 characters after the four-character label, for example "
                        ' 12,345円（税込" becomes "12,345" after cutting at "円" and 12345 after
                        ' removing commas. If "円" is not in those 16 characters, Substring(0, -1)
                        ' throws and the attempt is retried.
                        MAIL_KINGAKU = MAIL_KINGAKU.Substring(MAIL_KINGAKU.IndexOf("現在価格") + 4, 16).Trim
                    Else
                        MAIL_KINGAKU = MAIL_KINGAKU.Substring(MAIL_KINGAKU.IndexOf("現在価格") + 4, 16).Trim
                    End If
                    MAIL_KINGAKU = MAIL_KINGAKU.Substring(0, MAIL_KINGAKU.IndexOf("円"))
                    MAIL_KINGAKU_VALUE = CInt(MAIL_KINGAKU.Replace(",", ""))
                    EN = 2619
                    取得OK_flag = True
                Catch ex As Exception
                    ' Each failed attempt records its checkpoint and counts toward intErrLoop. The
                    ' method only returns from here once the count exceeds that limit.
                    M_Err = M_Err & "," & EN
                    intRetryCnt = intRetryCnt + 1
                    If intRetryCnt > intErrLoop Then
                        txtIventLog.Text = txtIventLog.Text & vbNewLine & Get_S_time() & "更新通知処理でエラーが発生しました"
                        Exit Sub
                    End If
                    Thread.Sleep(100)
                    Application.DoEvents()
                End Try
                EN = 2625
            End While
            EN = 2627
            EN = 2628
            mail_kingaku_temp = MAIL_KINGAKU_VALUE
            EN = 2630
            ' An empty box counts as 0. Non-numeric text makes CInt throw into the outer catch, so
            ' no mail is sent.
            If txtAutoNyuusatuKingaku.Text <> "" Then
                自動入札額 = CInt(txtAutoNyuusatuKingaku.Text)
            Else
                自動入札額 = 0
            End If
            EN = 2636
            新規メール送信内容 = Text.Replace("- Yahoo!オークション", "") & vbNewLine & vbNewLine
            EN = 2638
            新規メール送信内容 = 新規メール送信内容 & "Auction_ID：" & auctionID & vbNewLine
            新規メール送信内容 = 新規メール送信内容 & "価格更新　：*【】*← カッコ内に新価格を入れメール返信" & vbNewLine & vbNewLine
            新規メール送信内容 = 新規メール送信内容 & "注意　：返信後PCが更新までメール確認「既読」にしない" & vbNewLine & vbNewLine
            新規メール送信内容 = 新規メール送信内容 & "★開始メール★" & vbNewLine & vbNewLine
            EN = 2643
            新規メール送信内容 = 新規メール送信内容 & "自動入札　：" & 自動入札額.ToString("#,##0") & " 円" & vbNewLine
            新規メール送信内容 = 新規メール送信内容 & "現在価格：" & MAIL_KINGAKU & " 円" & vbNewLine
            EN = 2646
            ' The checks run in this order, so text containing "*" is shown as scraped even if it
            ' also contains one of the later phrases.
            If MAIL_NYUSATU.IndexOf("*") <> -1 Then
                新規メール送信内容 = 新規メール送信内容 & "最高入札者：" & MAIL_NYUSATU & vbNewLine
            ElseIf MAIL_NYUSATU.IndexOf("現在の価") <> -1 Then
                新規メール送信内容 = 新規メール送信内容 & "最高入札者：自分" & vbNewLine
            ElseIf MAIL_NYUSATU.IndexOf("なし") <> -1 Then
                新規メール送信内容 = 新規メール送信内容 & "最高入札者：なし" & vbNewLine
            Else
                新規メール送信内容 = 新規メール送信内容 & "最高入札者：" & MAIL_NYUSATU & vbNewLine
            End If
            EN = 2654
            新規メール送信内容 = 新規メール送信内容 & "終了まで　：" & txtCountDown.Text
            subメール送信4(新規メール送信内容)
        Catch ex As Exception
            txtIventLog.Text = txtIventLog.Text & vbNewLine & Get_S_time() & "更新通知処理でエラーが発生しました"
        End Try
        EN = 2661
        Exit Sub
    End Sub
#End Region


    ''' <summary>
    ''' Sends through System.Net.Mail with no credentials, on the default port of SmtpClient(host).
    ''' The body is an empty string, so the ISO-2022-JP alternate view is the only content. Errors
    ''' are logged, not rethrown.
    ''' </summary>
    Private Sub SendMail_25(subject As String, body As String, from__name As String, from_add As String, to__name As String, to_add As String, you_smtp As String)
        EN = 2669
        Try
            EN = 2671
            Dim encode As Encoding = Encoding.GetEncoding("ISO-2022-JP")
            Dim objMail As New System.Net.Mail.MailMessage
            EN = 2675
            Dim toDisplayName As String = MyBEncode(to__name, encode)
            Dim toMailAddress As String = to_add
            EN = 2678
            Dim fromDisplayName As String = MyBEncode(from__name, encode)
            Dim fromMailAddress As String = from_add
            EN = 2681
            EN = 2685
            objMail.To.Add(New System.Net.Mail.MailAddress(toMailAddress, toDisplayName))
            objMail.From = New System.Net.Mail.MailAddress(fromMailAddress, fromDisplayName)
            objMail.Subject = MyBEncode(subject, encode)
            objMail.Body = String.Empty
            EN = 2690
            ' Encoding the body by hand lets it be declared 7-bit, which matches ISO-2022-JP
            ' output because that encoding uses escape sequences instead of 8-bit bytes.
            Dim bytes As Byte() = encode.GetBytes(body)
            Dim ms As New System.IO.MemoryStream(bytes)
            EN = 2695
            Dim av As New System.Net.Mail.AlternateView(ms, New System.Net.Mime.ContentType("text/plain; charset=" & encode.BodyName))
            av.TransferEncoding = System.Net.Mime.TransferEncoding.SevenBit
            EN = 2698
            objMail.AlternateViews.Add(av)
            objMail.IsBodyHtml = False
            EN = 2701
            Dim sc As System.Net.Mail.SmtpClient = New System.Net.Mail.SmtpClient(you_smtp)
            sc.Send(objMail)
            EN = 2704
        Catch ex As Exception
            M_Err = M_Err & "," & EN
            txtIventLog.Text = txtIventLog.Text & vbNewLine & Get_S_time() & "メール送信処理でエラーが発生しています"
        End Try
    End Sub
    ''' <summary>
    ''' Sends through the TKMP library on port 587, logging in with infoMailUserID and infoMailPass
    ''' over TLS. Headers are added by hand, so the encoded display names appear in From and To.
    ''' </summary>
    Private Sub SendMail_587(subject As String, body As String, from__name As String, from_add As String, to__name As String, to_add As String, you_smtp As String)
        EN = 2715
        Try
            Dim encode As Encoding = Encoding.GetEncoding("ISO-2022-JP")
            Dim objMail As New TKMP.Writer.MailWriter
            Dim toDisplayName As String = MyBEncode(to__name, encode)
            Dim toMailAddress As String = to_add
            Dim fromDisplayName As String = MyBEncode(from__name, encode)
            Dim fromMailAddress As String = from_add
            EN = 2724
            Dim you_port As Integer = 587
            EN = 2727
            objMail.FromAddress = fromMailAddress
            objMail.Headers.Add("From", fromDisplayName & " <" & fromMailAddress & ">")
            objMail.ToAddressList.Add(toMailAddress)
            objMail.Headers.Add("To", toDisplayName & " <" & toMailAddress & ">")
            objMail.Headers.Add("Subject", MyBEncode(subject, encode))
            objMail.MainPart = New TKMP.Writer.TextPart(body)
            EN = 2740
            Dim logon As TKMP.Net.ISmtpLogon
            logon = New TKMP.Net.AuthLogin(infoMailUserID, infoMailPass)
            EN = 2743
            Dim smtp As New TKMP.Net.SmtpClient(you_smtp, you_port, logon)
            smtp.AuthenticationProtocol = TKMP.Net.AuthenticationProtocols.TLS
            EN = 2746
            ' A failed connection is logged and the method returns without sending.
            If smtp.Connect = False Then
                txtIventLog.Text = txtIventLog.Text & vbNewLine & Get_S_time() & "SMTPサーバー接続失敗"
                Exit Sub
            End If
            EN = 2751
            Try
                smtp.SendMail(objMail)
            Finally
                smtp.Close()
            End Try
            EN = 2754
        Catch ex As Exception
            M_Err = M_Err & "," & EN
            txtIventLog.Text = txtIventLog.Text & vbNewLine & Get_S_time() & "メール送信処理でエラーが発生しています"
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as SendMail_587, except it uses port 465 with the SSL protocol setting.
    ''' </summary>
    Private Sub SendMail_Gmail(subject As String, body As String, from__name As String, from_add As String, to__name As String, to_add As String, you_smtp As String)
        EN = 2765
        Try
            Dim encode As Encoding = Encoding.GetEncoding("ISO-2022-JP")
            Dim objMail As New TKMP.Writer.MailWriter
            Dim toDisplayName As String = MyBEncode(to__name, encode)
            Dim toMailAddress As String = to_add
            Dim fromDisplayName As String = MyBEncode(from__name, encode)
            Dim fromMailAddress As String = from_add
            EN = 2774
            Dim you_port As Integer = 465
            EN = 2777
            objMail.FromAddress = fromMailAddress
            objMail.Headers.Add("From", fromDisplayName & " <" & fromMailAddress & ">")
            objMail.ToAddressList.Add(toMailAddress)
            objMail.Headers.Add("To", toDisplayName & " <" & toMailAddress & ">")
            objMail.Headers.Add("Subject", MyBEncode(subject, encode))
            objMail.MainPart = New TKMP.Writer.TextPart(body)
            EN = 2790
            Dim logon As New TKMP.Net.AuthLogin(infoMailUserID, infoMailPass)
            Dim smtp As New TKMP.Net.SmtpClient(you_smtp, you_port, logon)
            EN = 2793
            smtp.AuthenticationProtocol = TKMP.Net.AuthenticationProtocols.SSL
            EN = 2795
            If smtp.Connect = False Then
                txtIventLog.Text = txtIventLog.Text & vbNewLine & Get_S_time() & "SMTPサーバー接続失敗"
                Exit Sub
            End If
            EN = 2800
            Try
                smtp.SendMail(objMail)
            Finally
                smtp.Close()
            End Try
            EN = 2803
        Catch ex As Exception
            M_Err = M_Err & "," & EN
            txtIventLog.Text = txtIventLog.Text & vbNewLine & Get_S_time() & "メール送信処理でエラーが発生しています"
        End Try
    End Sub
    ''' <summary>
    ''' Wraps the whole string as one RFC 2047 B-encoded word. For example, "ab" becomes bytes 61
    ''' 62, which is "YWI=", giving "=?iso-2022-jp?B?YWI=?=".
    ''' </summary>
    Private Function MyBEncode(str As String, encode As Encoding) As String
        Return "=?iso-2022-jp?B?" & _
               Convert.ToBase64String(encode.GetBytes(str)) & "?="
    End Function
    Private Sub LogClear_Click(sender As Object, e As EventArgs) Handles LogClear.Click
        txtIventLog.Text = ""
    End Sub
    ''' <summary>
    ''' Does nothing unless ChkPcOFF is ticked. When it is ticked, the method starts a hidden
    ''' command shell and types an immediate shutdown command into its redirected input. It then
    ''' waits 5000 ms through SafeSleep_Main, and End stops the application.
    ''' </summary>
    Private Sub shutdown()
        EN = 2831
        If ChkPcOFF.Checked = True Then
            Dim cmd As New System.Diagnostics.Process
            EN = 2834
            cmd.StartInfo.UseShellExecute = False
            cmd.StartInfo.CreateNoWindow = True
            cmd.StartInfo.FileName = "CMD.EXE"
            cmd.StartInfo.RedirectStandardInput = True
            cmd.StartInfo.RedirectStandardOutput = True
            cmd.StartInfo.UseShellExecute = False
            cmd.Start()
            cmd.StandardInput.WriteLine("shutdown.exe -s -t 0")
            EN = 2843
            SafeSleep_Main(5000)
            End
        End If
        EN = 2848
    End Sub
End Class
