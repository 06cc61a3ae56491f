Imports Microsoft.Web.WebView2.Core

''' <summary>
''' 競りを開く (ID検索)、見る (題名・価格・支払い・即決・個数・自動延長・残り時間)、自動入札の予約と解除、
''' 競りの終わり (落札の成否・終値・ログファイル・ログアウト)。
''' </summary>
Public Class WatchTests
    Private Const 商品 As String = "https://page.auctions.yahoo.co.jp/jp/auction/"
    ''' <summary>
    ''' This logout address is used for the logout helper, as the signal that the auction-end test
    ''' has finished, and, once its return target is changed, as the early-exit page.
    ''' </summary>
    Private Const ログアウト先 As String = "http://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&logout=1&.src=auc&.done=http://auctions.yahoo.co.jp/jp"

    <Fact>
    Public Sub ID検索で競りのページが開き題名が窓に出る()
        Dim f = Prog.Main
        ログイン(f)
        Try
            開く(f, "t100000004", "試験用のカメラ", Sub()
                                                 f.txtAuctionID.Text = "t100000004"
                                                 f.btnID検索.PerformClick()
                                             End Sub)
            Assert.EndsWith("/jp/auction/t100000004", Ui(Function() f.WebView1.Source.AbsoluteUri))
            ' The window title shows the item name after the product label.
            Assert.Equal("dallanor  /  商品 : 試験用のカメラ", Ui(Function() f.Text))

            ' アドレスの ID の後ろの問い合わせは ID に入らない
            読込(f, Sub() f.WebView1.CoreWebView2.Navigate(商品 & "t100000001?u=seller1"))
            ' The query string after the ID must not become part of auctionID.
            WaitFor(Function() dallanor.Module1.auctionID = "t100000001", 20)
        Finally
            ログアウト(f)
        End Try
    End Sub

    <Fact>
    Public Sub 競りを見ると支払い即決個数自動延長価格と残り時間が出て時間を読み直せる()
        Dim f = Prog.Main
        ログイン(f)
        Try
            開く(f, "t100000001", "試験用の腕時計")
            Dim 行 = 記録(f)
            Assert.Contains("◎Yahoo!かんたん決済", 行)
            Assert.Contains("・クレジットカード", 行)
            Assert.DoesNotContain("・コンビニ支払い", 行)
            ' The line just after each section header holds that section's value; if the header
            ' were missing, IndexOf would give -1 and this would read the first line.
            Assert.Equal("・なし", 行(Array.IndexOf(行, "-【即決】-") + 1))
            Assert.Equal("・あり", 行(Array.IndexOf(行, "-【自動延長】-") + 1))
            ' With automatic extension on, ZirashiCheck stays False; the test for t100000002
            ' checks the opposite.
            Assert.False(Ui(Function() dallanor.Module1.ZirashiCheck))
            Assert.Equal(1, Ui(Function() dallanor.Module1.int_KosuHan))
            ' The next bid amount from the server state must be filled into the auto-bid amount
            ' field.
            Assert.Equal(状態("t100000001", "next"), Ui(Function() f.txtAutoNyuusatuKingaku.Text))
            Dim 残り = CInt(状態("t100000001", "left"))
            ' Val reads the leading number of seconds, and up to 3 seconds may have passed since
            ' the state was read; for example, left=600 accepts 597 to 600.
            Assert.InRange(CInt(Val(Ui(Function() f.TextBox1.Text))), 残り - 3, 残り)
            Assert.StartsWith("残り：0時間_", Ui(Function() f.lblTime.Text))

            ' 終わりが変わっても「時間取得」で読み直す
            Prog.Server("/_stand-in/end?aID=t100000001&in=1800")
            Ui(Sub() f.btnGetTime.PerformClick())
            ' 1800 seconds is 30 minutes, so a few seconds later the label must show 29 minutes.
            Assert.InRange(Ui(Function() dallanor.Module1.timeLeft), 1797, 1800)
            WaitFor(Function() f.lblTime.Text.StartsWith("残り：0時間_29分_"), 5)
        Finally
            ログアウト(f)
        End Try
    End Sub

    <Fact>
    Public Sub 自動延長なしの競りはそう記録されZirashiCheckが立つ()
        Dim f = Prog.Main
        ログイン(f)
        Try
            開く(f, "t100000002", "試験用の文庫本")
            Dim 行 = 記録(f)
            Assert.Equal("◎なし", 行(Array.IndexOf(行, "-【自動延長】-") + 1))
            ' ZirashiCheck is shared module state, so Finally resets it to keep it out of later
            ' tests.
            Assert.True(Ui(Function() dallanor.Module1.ZirashiCheck))
        Finally
            Ui(Sub() dallanor.Module1.ZirashiCheck = False)
            ログアウト(f)
        End Try
    End Sub

    <Fact>
    Public Sub 自動入札を予約して解除する()
        Dim f = Prog.Main
        Dim 認証 = Ui(Function() dallanor.Module1.kakinninsyo)
        ログイン(f)
        Try
            開く(f, "t100000001", "試験用の腕時計")
            Ui(Sub()
                   dallanor.Module1.kakinninsyo = True
                   dallanor.Module1.ExeFlg = False
                   f.txtNyuusatuTime.Text = "5"
                   ' With an empty amount the reservation must fail with the required-field
                   ' message and leave the flag off.
                   f.txtAutoNyuusatuKingaku.Text = ""
                   f.btnAutoNyuusatu.PerformClick()
               End Sub)
            Assert.Contains("【セット出来ません必須項目】", 記録(f))
            Assert.False(Ui(Function() dallanor.Module1.zidou_Nyuusatu_kaishi_Flug))

            ' 1万円以上は確かめてから予約する
            Prog.ClearMessages()
            ' 12000 is above the 10,000 yen threshold, so a confirmation comes first, and the
            ' queued Yes accepts it.
            Prog.Answers.Enqueue(DialogResult.Yes)
            Ui(Sub()
                   f.txtAutoNyuusatuKingaku.Text = "12000"
                   f.btnAutoNyuusatu.PerformClick()
               End Sub)
            SyncLock Prog.Messages
                Assert.Contains(Prog.Messages, Function(m) m.StartsWith("1万円以上の高額入札を開始します"))
            End SyncLock
            Assert.True(Ui(Function() dallanor.Module1.zidou_Nyuusatu_kaishi_Flug))
            Dim 行 = 記録(f)
            Assert.Contains("予約価格  ： 12000円", 行)
            Assert.Contains("商品 : 試験用の腕時計", 行)
            Assert.Contains(行, Function(l) l.EndsWith("【入札_セット完了！】"))
            ' 待機中の表示が点滅する
            WaitFor(Function() f.btnAutoNyuusatu.Text = "", 5)
            WaitFor(Function() f.btnAutoNyuusatu.Text = "待機中...", 5)

            ' 予約中に閉じようとして「いいえ」と答えれば、画面は開いたままでログアウトもしない
            Ui(Sub()
                   ' The logout flag is set only for this Close and cleared right after, so it
                   ' does not stay set for the rest of the test.
                   dallanor.Module1.infoChk_logout = True
                   f.Close()
                   dallanor.Module1.infoChk_logout = False
               End Sub)
            Assert.False(Ui(Function() f.IsDisposed))
            ' The browser is still on the auction page, so no logout navigation happened.
            Assert.EndsWith("/jp/auction/t100000001", Ui(Function() f.WebView1.Source.AbsoluteUri))

            ' Clicking the same button while a reservation is active cancels it, and the queued
            ' Yes confirms the cancel.
            Prog.Answers.Enqueue(DialogResult.Yes)
            Ui(Sub() f.btnAutoNyuusatu.PerformClick())
            Assert.False(Ui(Function() dallanor.Module1.zidou_Nyuusatu_kaishi_Flug))
            Assert.Contains(記録(f), Function(l) l.EndsWith("【入札_解除 完了！】"))
            Assert.Equal("予約実行", Ui(Function() f.btnAutoNyuusatu.Text))
        Finally
            解除(f)
            Ui(Sub() dallanor.Module1.kakinninsyo = 認証)
            ログアウト(f)
        End Try
    End Sub

    <Fact>
    Public Sub 競りが終わると成否と終値が記録されログファイルを書きログアウトする()
        Dim f = Prog.Main
        Dim 認証 = Ui(Function() dallanor.Module1.kakinninsyo)
        Dim 見た As String = ""
        ' Each log change that contains the closing-price line overwrites 見た, so it holds the
        ' latest log text with that line.
        Dim 見る As EventHandler = Sub() If f.txtIventLog.Text.Contains("★終値は") Then 見た = f.txtIventLog.Text
        ログイン(f)
        Try
            開く(f, "t100000010", "試験用の絵本")
            Ui(Sub()
                   dallanor.Module1.kakinninsyo = True
                   dallanor.Module1.ExeFlg = False
                   dallanor.Module1.infoChk_logout = True         ' [33] 終了後にログアウト
                   dallanor.Module1.infoChkAuctionEnd = False     ' End しない
                   dallanor.Module1.infoChk_AucLogHozon = False
                   f.ChkPcOFF.Checked = False                     ' シャットダウンしない
                   f.txtNyuusatuTime.Text = "3"
                   f.txtAutoNyuusatuKingaku.Text = "300"
                   f.btnAutoNyuusatu.PerformClick()
                   AddHandler f.txtIventLog.TextChanged, 見る
               End Sub)
            Assert.True(Ui(Function() dallanor.Module1.zidou_Nyuusatu_kaishi_Flug))

            ' 3 秒後に終わる (入札は残り 4 秒、保険入札は残り 1 秒未満でしか動かないので、どちらも起きない)
            Prog.Server("/_stand-in/end?aID=t100000010&in=3")
            ' Re-reading the time makes the program use the new end set just before.
            Ui(Sub() f.btnGetTime.PerformClick())
            ' Arriving at the logout address is taken as the sign that end handling has finished,
            ' with a limit of 60.
            WaitFor(Function() f.WebView1.Source.AbsoluteUri = ログアウト先, 60)

            Dim 行 = 見た.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Contains(行, Function(l) l.EndsWith("【落札できませんでした】"))
            Assert.Contains(行, Function(l) l.EndsWith("★終値は200円です★"))
            ' The log file is named after the item title inside LOG_FILE and is read with
            ' Encoding.Default.
            Dim ログ = File.ReadAllText(Path.Combine(Prog.WorkDir, "LOG_FILE", "試験用の絵本.txt"), Text.Encoding.Default)
            Assert.Contains("★終値は200円です★", ログ)
            Assert.Contains("ログアウトしました", ページ(f))
            ' The auto-bid button flag must be cleared once the auction has ended.
            Assert.False(Ui(Function() dallanor.Module1.bolAutoBtnFrag))
        Finally
            Ui(Sub()
                   ' The handler is removed first, so the Finally's own logout cannot overwrite
                   ' 見た.
                   RemoveHandler f.txtIventLog.TextChanged, 見る
                   dallanor.Module1.infoChk_logout = False
               End Sub)
            解除(f)
            Ui(Sub() dallanor.Module1.kakinninsyo = 認証)
            ログアウト(f)
        End Try
    End Sub

    <Fact>
    Public Sub 残り時間の読み取りが一度失敗しても読み直す()
        Dim f = Prog.Main
        ' The proxy environment variable is kept so every path can restore it.
        Dim 代役 = Environment.GetEnvironmentVariable("DALLANOR_YAHOO_PROXY")
        ログイン(f)
        Try
            開く(f, "t100000004", "試験用のカメラ")
            Prog.Server("/_stand-in/end?aID=t100000004&in=1200")
            ' 残り時間のページが一時届かない: ヤフーへの通信を、この機械の誰も待っていないポートへ向ける
            Dim 空き As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            空き.Start()
            ' Port 0 lets the system pick a free port; stopping the listener leaves nothing on
            ' that port, so connections to it fail.
            Dim 届かない = "http://127.0.0.1:" & CType(空き.LocalEndpoint, Net.IPEndPoint).Port
            空き.Stop()
            Ui(Sub() dallanor.Module1.M_Err = "")
            Environment.SetEnvironmentVariable("DALLANOR_YAHOO_PROXY", 届かない)
            ' BeginInvoke queues the click, which leaves the test thread free to watch M_Err while
            ' the handler runs.
            f.BeginInvoke(New Action(Sub() f.btnGetTime.PerformClick()))
            ' The test takes ",1071" in M_Err as the failed first read, and it restores the proxy
            ' at once so the retry can reach the server.
            WaitFor(Function() dallanor.Module1.M_Err.Contains(",1071"), 20)
            Environment.SetEnvironmentVariable("DALLANOR_YAHOO_PROXY", 代役)
            ' The button being enabled again is taken as the end of the retry.
            WaitFor(Function() f.btnGetTime.Enabled, 30)

            ' 1200 seconds minus at most 10 seconds of time spent on the failure and the retry.
            Assert.InRange(Ui(Function() dallanor.Module1.timeLeft), 1190, 1200)
            ' Despite the failed read, no message may say that the remaining time could not be
            ' updated.
            Assert.DoesNotContain("残り時間の更新不可", Ui(Function() f.txtIventLog.Text))
        Finally
            Environment.SetEnvironmentVariable("DALLANOR_YAHOO_PROXY", 代役)
            ログアウト(f)
        End Try
    End Sub

    <Fact>
    Public Sub 早く抜けたページの後もカウントダウンが続く()
        Dim f = Prog.Main
        ' 競りのページを戻り先にしたログアウトのページでは CountDown_Tick が途中で抜ける
        Dim 抜ける = ログアウト先.Replace("auctions.yahoo.co.jp/jp", "page.auctions.yahoo.co.jp/jp/auction/t100000002")
        読込(f, Sub() f.WebView1.CoreWebView2.Navigate(抜ける))
        ' Waits until the module has recorded this address before logging in.
        WaitFor(Function() dallanor.Module1.str_url = 抜ける, 10)
        ログイン(f)
        Try
            開く(f, "t100000002", "試験用の文庫本")
            ' TextBox1 still ends with 秒, so the countdown went on after the early exit.
            Assert.EndsWith("秒", Ui(Function() f.TextBox1.Text))
        Finally
            ログアウト(f)
        End Try
    End Sub

    ' ---- 利用者の操作 ----------------------------------------------------------------------

    ''' <summary>操作 (WebView1 を動かすもの) をして、WebView1 の読み込みが終わるまで待ちます。</summary>
    Private Shared Sub 読込(f As dallanor.Form1, 操作 As Action)
        Dim 済み = False
        ' The handler is attached before the action runs, so a navigation that completes at once
        ' is still seen.
        Dim h As EventHandler(Of CoreWebView2NavigationCompletedEventArgs) = Sub(s, e) 済み = True
        Ui(Sub()
               AddHandler f.WebView1.NavigationCompleted, h
               操作()
           End Sub)
        Try
            WaitFor(Function() 済み, 20)
        Finally
            ' The handler is removed even after a timeout, so it cannot fire during later
            ' navigations.
            Ui(Sub() RemoveHandler f.WebView1.NavigationCompleted, h)
        End Try
    End Sub

    ''' <summary>WebView1 のログインページで ID とパスワードを入れてログインします (btnLogin は「手動で」と言うだけ)。</summary>
    Private Shared Sub ログイン(f As dallanor.Form1)
        読込(f, Sub() f.WebView1.CoreWebView2.Navigate("https://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&.src=auc&.done=http://auctions.yahoo.co.jp/jp"))
        読込(f, Sub()
                  ' The login and password fields are filled before the submit, and the navigation
                  ' from the submit is the one 読込 waits for.
                  f.WebView1.ExecuteScriptAsync("document.forms[0].elements['login'].value = '" & Prog.利用者ID & "';")
                  f.WebView1.ExecuteScriptAsync("document.forms[0].elements['passwd'].value = 'secret01';")
                  f.WebView1.ExecuteScriptAsync("document.forms[0].submit();")
              End Sub)
        ' ページ returns the page HTML, and the check looks for the login confirmation text in it.
        Assert.Contains("ログインしました", ページ(f))
    End Sub

    Private Shared Sub ログアウト(f As dallanor.Form1)
        読込(f, Sub() f.WebView1.CoreWebView2.Navigate(ログアウト先))
    End Sub

    ''' <summary>競りのページを開き (既定ではアドレスへ移動)、CountDown_Tick がそれを読んで残り時間を出すまで待ちます。</summary>
    Private Shared Sub 開く(f As dallanor.Form1, id As String, 題名 As String, Optional 操作 As Action = Nothing)
        読込(f, If(操作, Sub() f.WebView1.CoreWebView2.Navigate(商品 & id)))
        ' The wait needs all three at once: the module's URL, the window title, and TextBox1
        ' ending in 秒.
        WaitFor(Function() dallanor.Module1.str_url.EndsWith("/jp/auction/" & id) AndAlso
                    f.Text = "dallanor  /  商品 : " & 題名 AndAlso f.TextBox1.Text.EndsWith("秒"), 20)
    End Sub

    ''' <summary>予約が残っていれば「はい」で解除します。</summary>
    Private Shared Sub 解除(f As dallanor.Form1)
        If Ui(Function() dallanor.Module1.zidou_Nyuusatu_kaishi_Flug) Then
            Prog.Answers.Enqueue(DialogResult.Yes)
            Ui(Sub() f.btnAutoNyuusatu.PerformClick())
        End If
    End Sub

    ''' <summary>ログ欄の空でない行。</summary>
    Private Shared Function 記録(f As dallanor.Form1) As String()
        Return Ui(Function() f.txtIventLog.Text).Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private Shared Function ページ(f As dallanor.Form1) As String
        ' ExecuteScriptAsync returns the HTML as a JSON-encoded string, and .Result waits for it.
        Return Ui(Function() f.WebView1.ExecuteScriptAsync("document.documentElement.outerHTML").Result)
    End Function

    ''' <summary>代役サーバーの競りの状態 (price, next, left …) の一つ。</summary>
    Private Shared Function 状態(id As String, 名 As String) As String
        ' For a state line "next=300" and 名 "next", this returns "300"; First throws when no line
        ' starts with that name.
        Return Prog.Server("/_stand-in/state?aID=" & id).Split(ControlChars.Lf).First(Function(l) l.StartsWith(名 & "=")).Substring(名.Length + 1)
    End Function
End Class
