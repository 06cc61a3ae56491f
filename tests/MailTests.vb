Imports System.Reflection
Imports MailKit
Imports MailKit.Net.Imap
Imports MailKit.Net.Smtp
Imports MailKit.Search
Imports MailKit.Security
Imports MimeKit

''' <summary>ローカルのメールサーバー (dallanor@localhost) へ送り、受信箱から読む試験用の手段。</summary>
Friend Module 受信箱
    ''' <summary>件名か本文に key を含み、条件に合うメールが届くまで待ち、新しいものから探して返します。</summary>
    Friend Function 待つ(key As String, 条件 As Func(Of MimeMessage, Boolean), seconds As Integer) As MimeMessage
        ' 待つ reconnects by IMAPS on every pass and searches subject or body for key. It walks the
        ' matches newest first and returns the first that passes 条件. Otherwise it checks the
        ' deadline and sleeps 500 ms. The deadline is tested only after a search, so at least one
        ' search always runs, even when seconds is 0.
        Dim limit = DateTime.Now.AddSeconds(seconds)
        Do
            Using imap As New ImapClient()
                ' The callback accepts any certificate, so the local server's certificate does not
                ' stop the handshake.
                imap.ServerCertificateValidationCallback = Function(s, c, ch, e) True
                imap.Connect("127.0.0.1", 993, SecureSocketOptions.SslOnConnect)
                imap.Authenticate("dallanor", "dallanor")
                ' The inbox is opened read-only, so reading messages does not change their flags.
                imap.Inbox.Open(FolderAccess.ReadOnly)
                For Each uid In imap.Inbox.Search(SearchQuery.SubjectContains(key).Or(SearchQuery.BodyContains(key))).Reverse()
                    Dim mail = imap.Inbox.GetMessage(uid)
                    If 条件(mail) Then Return mail
                Next
            End Using
            If DateTime.Now > limit Then Throw New TimeoutException("メールが届きません: " & key)
            Threading.Thread.Sleep(500)
        Loop
    End Function

    ''' <summary>携帯からの返信の代わりに、メールを SMTP (465) で受信箱へ送ります。</summary>
    Friend Sub 送る(subject As String, body As String)
        ' 送る sends a plain-text mail from and to the same local mailbox over SMTP with TLS on
        ' connect, port 465.
        Dim mail As New MimeMessage()
        mail.From.Add(MailboxAddress.Parse("dallanor@localhost"))
        mail.To.Add(MailboxAddress.Parse("dallanor@localhost"))
        mail.Subject = subject
        mail.Body = New TextPart("plain") With {.Text = body}
        Using smtp As New SmtpClient()
            smtp.ServerCertificateValidationCallback = Function(s, c, ch, e) True
            smtp.Connect("127.0.0.1", 465, SecureSocketOptions.SslOnConnect)
            smtp.Authenticate("dallanor", "dallanor")
            smtp.Send(mail)
            smtp.Disconnect(True)
        End Using
    End Sub
End Module

Public Class MailTests
    Private Const 競りID As String = "t100000009"
    Private Const ログイン As String = "https://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&.src=auc&.done=http://auctions.yahoo.co.jp/jp"
    Private Const ログアウト As String = "http://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&logout=1&.src=auc&.done=http://auctions.yahoo.co.jp/jp"

    ''' <summary>保存した値を、次の起動で subInit が読むとおりに読みます（試験の中では再起動しません）。</summary>
    Private Shared Function 起動時の値(印 As String) As String
        ' 起動時の値 takes the raw saved value for a marker from 初期設定.保存値 and passes it through fnc暗号化
        ' with argument 1, on a Form設定 that Using disposes afterwards.
        Return Ui(Function()
                      Using 変換 As New dallanor.Form設定
                          Return CStr(変換.fnc暗号化(初期設定.保存値(印), 1))
                      End Using
                  End Function)
    End Function

    ''' <summary>ラベルをクリックします（Label には PerformClick がありません）。</summary>
    Private Shared Sub クリック(c As Control)
        ' OnClick is protected on Control, so it is reached by reflection; this raises the Click
        ' event.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub ログメールはログを本文に日本語の件名のまま届く()
        Dim f = Prog.Main
        ' 控え returns an action that restores the settings; Finally calls it.
        Dim 戻す = 初期設定.控え()
        ' The fields the test changes are saved, along with which of the three radio buttons was
        ' checked.
        Dim 元 = Ui(Function() New Object() {dallanor.Module1.Infoメールタイトル, dallanor.Module1.INT_MAIL_CNT1, dallanor.Module1.MailSendTemp, f.Rbn1.Checked, f.Rbn2.Checked})
        Try
            初期設定.保存(Sub(画面) 画面.txtメールタイトル.Text = "落札ログの通知")
            Dim 題名 = 起動時の値("[3]")
            Ui(Sub() dallanor.Module1.Infoメールタイトル = 題名)

            ' A fresh GUID key means the inbox search can match only this run's mail.
            Dim key = Guid.NewGuid().ToString("N")
            Dim ログ = ""
            Prog.ClearMessages()
            Ui(Sub()
                   ' The first send, with RbnOff checked, should raise "select a destination". The
                   ' send with Rbn2 should raise "no address registered". The exact order of both
                   ' is asserted below.
                   f.RbnOff.PerformClick()
                   f.btn送信.PerformClick()
                   f.Rbn2.PerformClick()
                   f.btn送信.PerformClick()
                   f.Rbn1.PerformClick()
                   ' The key is appended to the log, so the mailed body carries it and can be
                   ' searched for.
                   f.txtIventLog.Text &= vbCrLf & "試験の記録 " & key
                   ログ = f.txtIventLog.Text
                   f.btn送信.PerformClick()
               End Sub)
            SyncLock Prog.Messages
                Assert.Equal({"送信先を選択してください", "アドレスが未登録です"}, Prog.Messages.ToArray())
            End SyncLock
            Dim mail = 受信箱.待つ(key, Function(m) True, 30)
            Assert.Equal("落札ログの通知", mail.Subject)
            ' Carriage returns are removed on both sides, so a change of line endings in transit
            ' does not break the comparison.
            Assert.Equal(ログ.Replace(vbCr, ""), mail.TextBody.Replace(vbCr, ""))
            Assert.Contains("通知メールを送信しました", Ui(Function() f.txtIventLog.Text))
        Finally
            Ui(Sub()
                   dallanor.Module1.Infoメールタイトル = CStr(元(0))
                   dallanor.Module1.INT_MAIL_CNT1 = CInt(元(1))
                   dallanor.Module1.MailSendTemp = CBool(元(2))
                   ' Exactly one radio button is re-checked, in the priority Rbn1, Rbn2, RbnOff.
                   If CBool(元(3)) Then f.Rbn1.Checked = True Else If CBool(元(4)) Then f.Rbn2.Checked = True Else f.RbnOff.Checked = True
               End Sub)
            戻す()
        End Try
    End Sub

    <Fact>
    Public Sub 返信メールの新価格で予約中の自動MAX価格が変わる()
        Dim f = Prog.Main
        Dim 戻す = 初期設定.控え()
        Dim 元 = Ui(Function() New Object() {dallanor.Module1.info価格更新, dallanor.Module1.infoChk_SMTPport, dallanor.Module1.kakinninsyo})
        ' Mails dated before this moment, with two seconds of slack, are ignored, so mail from
        ' earlier runs cannot match.
        Dim 始め = DateTimeOffset.Now.AddSeconds(-2)
        Try
            ' 初期設定で価格更新メールの受け取りをオン（Gmail のまま）にして保存し、起動時のとおりに読みます
            初期設定.保存(Sub(画面) 画面.Chk価格更新.Checked = True)
            Assert.Equal("3", 初期設定.保存値("[35]"))
            Ui(Sub()
                   ' This mirrors startup: the saved "[23]" text becomes True only when it equals
                   ' "True".
                   dallanor.Module1.info価格更新 = 初期設定.保存値("[23]") = "True"
                   dallanor.Module1.infoChk_SMTPport = 初期設定.保存値("[35]")
                   dallanor.Module1.kakinninsyo = True
                   dallanor.Module1.ZirashiCheck = False
               End Sub)

            ' 「携帯で監視」: Gmail では問わずに価格更新を保ちます
            Prog.ClearMessages()
            Ui(Sub()
                   f.Rbn1.PerformClick()
                   クリック(f.Label8)
               End Sub)
            SyncLock Prog.Messages
                ' With Rbn1 checked, clicking Label8 must raise no message box.
                Assert.Empty(Prog.Messages)
            End SyncLock
            Assert.True(Ui(Function() f.ChkKEIKA.Checked AndAlso dallanor.Module1.info価格更新))

            ' ログインしてから競りを開き、予約します
            Ui(Sub()
                   f.WebView1_NaviGationExe(ログイン)
                   f.WebView1.ExecuteScriptAsync("document.forms[0].elements['login'].value = '" & Prog.利用者ID & "';")
                   f.WebView1.ExecuteScriptAsync("document.forms[0].elements['passwd'].value = 'secret01';")
                   f.WebView1.ExecuteScriptAsync("document.forms[0].submit();")
               End Sub)
            WaitFor(Function() f.WebView1.ExecuteScriptAsync("document.documentElement.outerHTML").Result.Contains("ログインしました"), 30)
            Ui(Sub()
                   f.txtUrl.Text = "https://page.auctions.yahoo.co.jp/jp/auction/" & 競りID
                   f.BtnPageMove.PerformClick()
               End Sub)
            ' The test waits until the auction is loaded, the auto-bid button is enabled and more
            ' than 60 seconds remain, so the auction does not end during the test.
            WaitFor(Function() dallanor.Module1.auctionID = 競りID AndAlso f.btnAutoNyuusatu.Enabled AndAlso dallanor.Module1.timeLeft > 60, 60)
            Ui(Sub()
                   f.txtAutoNyuusatuKingaku.Text = "4000"
                   f.txtNyuusatuTime.Text = "20"
                   ' The click is queued with BeginInvoke, so this Ui call returns without waiting
                   ' for the click to finish.
                   f.BeginInvoke(New Action(Sub() f.btnAutoNyuusatu.PerformClick()))
               End Sub)
            WaitFor(Function() f.txtIventLog.Text.Contains("【入札_セット完了！】"), 60)

            ' 予約の開始メール（自動の通知）
            Dim 開始 = 受信箱.待つ(競りID, Function(m) m.Date >= 始め AndAlso m.TextBody.Contains("★開始メール★"), 30)
            Assert.Contains("更新通知", 開始.Subject)

            ' 携帯からの返信が届き、プログラムの受信 (Shared_Mail価格更新) が読み、CountDown が反映します
            受信箱.送る("Re: " & 開始.Subject, "Auction_ID：" & 競りID & vbCrLf & "価格更新　：*【１２５０】*← カッコ内に新価格を入れメール返信")
            ' The receiving routine is called directly on the test thread.
            dallanor.Form1.Shared_Mail価格更新()
            WaitFor(Function() f.txtAutoNyuusatuKingaku.Text = "1250", 30)
            Assert.Contains("自動MAX価格を1250円に更新しました", Ui(Function() f.txtIventLog.Text))
            Dim 変更 = 受信箱.待つ("1250", Function(m) m.Date >= 始め AndAlso m.TextBody.Contains("自動MAX価格を【1250円】に更新しました"), 30)
            Assert.Contains("入札価格変更", 変更.Subject)
        Finally
            ' If auto-bidding is still active, a Yes is queued for the confirmation and the button
            ' is pressed again.
            If Ui(Function() dallanor.Module1.zidou_Nyuusatu_kaishi_Flug) Then
                Prog.Answers.Enqueue(DialogResult.Yes)
                Ui(Sub() f.btnAutoNyuusatu.PerformClick())
            End If
            Ui(Sub()
                   f.ChkKEIKA.Checked = False
                   f.RbnOff.Checked = True
                   f.WebView1_NaviGationExe(ログアウト)
                   dallanor.Module1.info価格更新 = CBool(元(0))
                   dallanor.Module1.infoChk_SMTPport = CStr(元(1))
                   dallanor.Module1.kakinninsyo = CBool(元(2))
               End Sub)
            戻す()
        End Try
    End Sub

    <Fact>
    Public Sub 打ち間違えたメールサーバー名は受信確認が誤りと答え価格更新の受信は失敗を数えて続く()
        Prog.Start()
        Const 誤り As String = "imap.gmail.con"
        Dim 開いたまま = False
        Prog.ClearMessages()
        初期設定.開く(Sub(画面)
                      画面.txtPOP.Text = 誤り
                      ' Message boxes consume these answers in order: the first gets Yes, the next
                      ' gets No.
                      Prog.Answers.Enqueue(DialogResult.Yes)
                      Prog.Answers.Enqueue(DialogResult.No)
                      画面.Btn受信確認.PerformClick()
                      開いたまま = 画面.Visible
                  End Sub)
        SyncLock Prog.Messages
            Assert.Equal("エラー:メール受信設定に誤りがあります", Prog.Messages.Last())
        End SyncLock
        ' After the error, the settings form must still be visible.
        Assert.True(開いたまま)

        ' 予約中に別スレッドで走るメール受信 (Shared_Mail価格更新) は失敗を数えて戻ります
        Dim 元 = Ui(Function() dallanor.Module1.infoMailServerADD)
        Try
            Ui(Sub()
                   dallanor.Module1.infoMailServerADD = 誤り
                   ' The counter starts at 0, so one failed call must leave exactly 1.
                   dallanor.Module1.int_MailErrorCnt = 0
               End Sub)
            dallanor.Form1.Shared_Mail価格更新()
            Assert.Equal(1, Ui(Function() dallanor.Module1.int_MailErrorCnt))
        Finally
            Ui(Sub()
                   dallanor.Module1.infoMailServerADD = 元
                   dallanor.Module1.int_MailErrorCnt = 0
               End Sub)
        End Try
    End Sub
End Class
