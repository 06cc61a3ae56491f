Imports dallanor

''' <summary>
''' 入札とログイン: 自動入札（終了N秒前、再入札、上限で停止）、今すぐ入札、保険入札、入札テスト、
''' 入札前の自動再ログイン。ログインはプログラム自身の PUB_LoginEXE で行います。
''' </summary>
Public Class BidTests
    ''' <summary>
    ''' Item page prefix; an auction id is appended to it.
    ''' </summary>
    Private Const 商品 As String = "https://page.auctions.yahoo.co.jp/jp/auction/"
    ''' <summary>
    ''' Loaded in the sub browser to end the login session.
    ''' </summary>
    Private Const ログアウト As String = "http://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&logout=1&.src=auc&.done=http://auctions.yahoo.co.jp/jp"

    ''' <summary>代役サーバーの競りの状態から1項目（price, next, leader, maxes …）。</summary>
    Private Shared Function 状態(id As String, key As String) As String
        ' The state is one key=value line per item, split on line feeds. For "leader=tester01" and
        ' the key leader, Substring(7) gives "tester01". A missing key gives "".
        For Each line In Prog.Server("/_stand-in/state?aID=" & id).Split(ChrW(10))
            If line.StartsWith(key & "=") Then Return line.Substring(key.Length + 1)
        Next
        Return ""
    End Function

    ''' <summary>WebView1 に表示中のページの文字。</summary>
    Private Shared Function 表示(f As Form1) As String
        ' The result of evaluating the body's innerText in the main browser.
        Return Ui(Function() f.WebView1.ExecuteScriptAsync("document.body.innerText").Result)
    End Function

    ''' <summary>URL 欄に入れて「移動」を押します。</summary>
    Private Shared Sub 移動(f As Form1, url As String)
        Ui(Sub()
               f.txtUrl.Text = url
               f.BtnPageMove.PerformClick()
           End Sub)
    End Sub

    ''' <summary>プログラムのログイン (PUB_LoginEXE) の後、商品ページを開き、予約できるまで待ちます。</summary>
    Private Shared Function 開く(id As String, Optional 終了秒 As Integer = 3600) As Form1
        Dim f = Prog.Main
        SyncLock Prog.Messages
            ' Left-over answers from an earlier test would otherwise answer this test's dialogs.
            Prog.Answers.Clear()
        End SyncLock
        ' 試用期間の確認の先の状態と、前の競りで最高額入札者だった印（再起動を勧めるまで残る）
        Ui(Sub()
               dallanor.Module1.kakinninsyo = True
               dallanor.Module1.ImaSaikouNyuusatusya_Yes_No = False
           End Sub)
        ' The auction's end is set before logging in, so the page that opens shows that remaining
        ' time.
        Prog.Server("/_stand-in/end?aID=" & id & "&in=" & 終了秒)
        Ui(Sub() dallanor.Module1.PUB_LoginEXE())
        ' Waits up to 10 seconds for the reserve button to turn off after login starts.
        WaitFor(Function() Not f.btnAutoNyuusatu.Enabled, 10)
        移動(f, 商品 & id)
        ' Ready when the reserve button is on again, the program's auction id matches, and time
        ' remaining is positive.
        WaitFor(Function() f.btnAutoNyuusatu.Enabled AndAlso dallanor.Module1.auctionID = id AndAlso dallanor.Module1.timeLeft > 0, 20)
        Return f
    End Function

    ''' <summary>最高額と秒数を入れて予約します。</summary>
    Private Shared Sub 予約(f As Form1, 上限 As Integer, 秒 As Integer)
        Ui(Sub()
               f.txtAutoNyuusatuKingaku.Text = 上限.ToString()
               f.txtNyuusatuTime.Text = 秒.ToString()
               f.btnAutoNyuusatu.PerformClick()
           End Sub)
        ' The reservation counts as made once the start flag is set.
        WaitFor(Function() dallanor.Module1.zidou_Nyuusatu_kaishi_Flug, 20)
    End Sub

    ''' <summary>Yahoo! 側でログインが切れます（ブラウザー部品は一つのクッキーを共有します）。</summary>
    Private Shared Sub ログインが切れる(f As Form1)
        Ui(Sub() f.WebView_Sub1.CoreWebView2.Navigate(ログアウト))
        ' The sub browser's title signals that logout finished.
        WaitFor(Function() f.WebView_Sub1.CoreWebView2.DocumentTitle = "ログアウト", 10)
    End Sub

    ''' <summary>予約を解除し（確認に「はい」）、競りを先へ延ばして、商品ページから離れます。</summary>
    Private Shared Sub 後片付け(f As Form1, id As String)
        ' The reserve button cancels only while a reservation is active, and the cancel
        ' confirmation is answered Yes.
        If Ui(Function() dallanor.Module1.zidou_Nyuusatu_kaishi_Flug) Then
            SyncLock Prog.Messages
                Prog.Answers.Enqueue(DialogResult.Yes)
            End SyncLock
            Ui(Sub() f.btnAutoNyuusatu.PerformClick())
        End If
        ' Pushes the end an hour out so the auction cannot close during cleanup.
        Prog.Server("/_stand-in/end?aID=" & id & "&in=3600")
        Ui(Sub() f.btnMYページへ移動.PerformClick())
        Try
            ' Time remaining of -1 with the flag off shows the program has left the item page.
            WaitFor(Function() dallanor.Module1.timeLeft = -1 AndAlso Not dallanor.Module1.bolAutoBtnFrag, 20)
        Catch ex As TimeoutException
            ' 試験の本体の失敗を隠さないように、ここでは投げません
        End Try
        Prog.ClearMessages()
    End Sub

    ''' <summary>
    ''' A rival's maximum of 1,000 beats the 900 cap. After the first bid loses, the program rebids
    ''' up to 890, then stops at the cap and returns the button to its reserve label.
    ''' </summary>
    <Fact>
    Public Sub 自動入札_終了N秒前に入札し競り負けると上限まで再入札して止まる()
        Const id = "t100000005"   ' 800円から、自動延長あり
        Dim f = 開く(id)
        Try
            ' 終了の5分より前に他の入札者が最高 1,000 円で入札している
            Prog.Server("/_stand-in/bid?aID=" & id & "&max=1000")
            ' Ending in 26 seconds with a 15-second trigger makes the bid fire about 11 seconds
            ' after reserving.
            Prog.Server("/_stand-in/end?aID=" & id & "&in=26")
            ' Refreshes the program's view of the new end time before reserving.
            Ui(Sub() f.btnGetTime.PerformClick())
            予約(f, 900, 15)
            WaitFor(Function() f.txtIventLog.Text.Contains("自動入札開始！"), 20)
            WaitFor(Function() f.txtIventLog.Text.Contains("設定価格 900円に到達、自動入札を解除しました") AndAlso f.btnAutoNyuusatu.Text = "予約実行", 20)
            Assert.Contains("890円で入札しました", Ui(Function() f.txtIventLog.Text))
            Assert.Equal("rival:1000,tester01:890", 状態(id, "maxes"))
        Finally
            後片付け(f, id)
        End Try
    End Sub

    <Fact>
    Public Sub 自動延長なしの競りは上限の価格で入札し落札を記録する()
        Const id = "t100000002"   ' 300円から、自動延長なし
        Dim f = 開く(id, 26)
        Try
            予約(f, 700, 15)
            WaitFor(Function() f.txtIventLog.Text.Contains("自動入札開始！"), 20)
            ' Stops waiting once the reservation ends or the user leads.
            WaitFor(Function() Not dallanor.Module1.zidou_Nyuusatu_kaishi_Flug OrElse 状態(id, "leader") = Prog.利用者ID, 20)
            ' With no rival, the user's 700 cap is the only maximum recorded.
            Assert.Equal("tester01:700", 状態(id, "maxes"))
            ' 終了すると落札と終値がログファイルに記録されます
            Dim ログ = Path.Combine(Prog.WorkDir, "LOG_FILE", "試験用の文庫本.txt")
            ' Up to 40 seconds for the auction to end and the win to be logged.
            WaitFor(Function() File.Exists(ログ) AndAlso File.ReadAllText(ログ, Text.Encoding.Default).Contains("【あなたが落札しました！】"), 40)
            Assert.Contains("★終値は300円です★", File.ReadAllText(ログ, Text.Encoding.Default))
        Finally
            後片付け(f, id)
        End Try
    End Sub

    <Fact>
    Public Sub 今すぐ入札で次の価格を入札し最高額入札者になる()
        ' Bid-now places the next price, and the user becomes the leader.
        Const id = "t100000007"   ' 2,500円から
        Dim f = 開く(id)
        Try
            予約(f, 3000, 30)
            SyncLock Prog.Messages
                Prog.Answers.Enqueue(DialogResult.Yes)
            End SyncLock
            Ui(Sub() f.btnNyuusatu.PerformClick())
            WaitFor(Function() f.txtIventLog.Text.Contains("あなたが現在の最高入札者です！"), 20)
            Assert.Equal(Prog.利用者ID, 状態(id, "leader"))
            ' As the only bidder, the user leads at the starting price of 2,500.
            Assert.Equal("2500", 状態(id, "price"))
        Finally
            後片付け(f, id)
        End Try
    End Sub

    ''' <summary>他の入札者の入札の後で終了を50秒後へ移し、入札時刻（55秒前）を過ぎた状態で予約します。</summary>
    Private Shared Function 最後の1分に予約(id As String, 上限 As Integer, ParamArray 他の入札 As Integer()) As Form1
        ' Each rival bids under the name rival0, rival1 and so on. Ending in 50 seconds with a
        ' 55-second trigger means the bid time has already passed when the reservation is made.
        Dim f = 開く(id)
        For i = 0 To 他の入札.Length - 1
            Prog.Server("/_stand-in/bid?aID=" & id & "&name=rival" & i & "&max=" & 他の入札(i))
        Next
        Prog.Server("/_stand-in/end?aID=" & id & "&in=50")
        Ui(Sub() f.btnGetTime.PerformClick())
        予約(f, 上限, 55)
        Return f
    End Function

    <Fact>
    Public Sub 保険入札_最後の1分に負けていれば入札する()
        Const id = "t100000008"   ' 700円から
        ' One rival at 700 against a 2,000 cap, so the user is losing in the last minute.
        Dim f = 最後の1分に予約(id, 2000, 700)
        Try
            WaitFor(Function() f.txtIventLog.Text.Contains("保険入札機能ＯＮ"), 10)
            WaitFor(Function() f.txtIventLog.Text.Contains("あなたが現在の最高入札者です！"), 20)
            Assert.Equal(Prog.利用者ID, 状態(id, "leader"))
        Finally
            後片付け(f, id)
        End Try
    End Sub

    <Fact>
    Public Sub 保険入札_再読込した価格が上限以上なら入札しない()
        Const id = "t100000003"   ' 2,000円から。表示中のページは入札前の価格のまま
        ' Rivals at 3,000 and 3,500 are both above the 2,500 cap.
        Dim f = 最後の1分に予約(id, 2500, 3000, 3500)
        Try
            ' An unchanged bid count afterwards proves no bid was placed.
            Dim bids = 状態(id, "bids")
            ' 保険入札は価格を見て、もう行わない
            WaitFor(Function() Not dallanor.Module1.keika_flag, 10)
            Assert.DoesNotContain("保険入札機能ＯＮ", Ui(Function() f.txtIventLog.Text))
            Assert.Equal(bids, 状態(id, "bids"))
            ' After reloading, the page shows 3,100 yen, above the cap.
            Assert.Contains("3,100円", 表示(f))
        Finally
            後片付け(f, id)
        End Try
    End Sub

    <Fact>
    Public Sub 入札テストは入札確認ページまで進めれば安全と表示する()
        Const id = "t100000003"
        Dim f = 開く(id)
        Try
            ' The check reaches the confirmation page without bidding, so the count must not
            ' change.
            Dim bids = 状態(id, "bids")
            SyncLock Prog.Messages
                Prog.Answers.Enqueue(DialogResult.Yes)
            End SyncLock
            Ui(Sub() f.btn_CHK.PerformClick())
            Assert.Contains("入札可能「安全」です", Ui(Function() f.txtIventLog.Text))
            Assert.Equal(bids, 状態(id, "bids"))
        Finally
            後片付け(f, id)
        End Try
    End Sub

    <Fact>
    Public Sub 入札テスト_ログインが切れていれば失敗リスクが高いと表示する()
        Const id = "t100000003"
        Dim f = 開く(id)
        Try
            ログインが切れる(f)
            SyncLock Prog.Messages
                Prog.Answers.Enqueue(DialogResult.Yes)
            End SyncLock
            Ui(Sub() f.btn_CHK.PerformClick())
            Assert.Contains("失敗リスク「高い」です", Ui(Function() f.txtIventLog.Text))
        Finally
            後片付け(f, id)
        End Try
    End Sub

    <Fact>
    Public Sub ログイン_ボタンの案内と入札前の自動再ログイン()
        Const id = "t100000006"
        Dim f = 開く(id, 120)
        Try
            Prog.ClearMessages()
            ' The login button only asks for a manual login.
            Ui(Sub() f.btnLogin.PerformClick())
            SyncLock Prog.Messages
                Assert.Contains("手動でログインしてください", Prog.Messages)
            End SyncLock

            予約(f, 3000, 60)
            ' 待機中にログインが切れ、利用者が再読込するとゲストのページになる
            ログインが切れる(f)
            Ui(Sub() f.btnRefresh.PerformClick())
            WaitFor(Function() 表示(f).Contains("ゲスト さん"), 10)
            ' 2分ごとの確認の時刻まで進める
            Ui(Sub() dallanor.Module1.RefTime = 600)
            WaitFor(Function() f.txtIventLog.Text.Contains("準備ログイン完了"), 20)
            ' The re-login also brings the main browser back to the item page.
            WaitFor(Function() 表示(f).Contains(Prog.利用者ID & " さん") AndAlso f.WebView1.Source.AbsoluteUri = 商品 & id, 10)
        Finally
            後片付け(f, id)
        End Try
    End Sub

    ''' <summary>
    ''' FNC_LOW_PRICE_LEVEL raises its ByRef price to the next bid. The step is 10 below 1,000, 100
    ''' up to 4,999, 250 up to 9,999, 500 up to 49,999, and 1,000 at 50,000. A price of 0 stays 0
    ''' and returns False.
    ''' </summary>
    <Theory>
    <InlineData(0, 0, False)>
    <InlineData(1, 11, True)>
    <InlineData(999, 1009, True)>
    <InlineData(1000, 1100, True)>
    <InlineData(4999, 5099, True)>
    <InlineData(5000, 5250, True)>
    <InlineData(9999, 10249, True)>
    <InlineData(10000, 10500, True)>
    <InlineData(49999, 50499, True)>
    <InlineData(50000, 51000, True)>
    Public Sub 入札単位は価格帯ごとに上がる(価格 As Integer, 次 As Integer, 結果 As Boolean)
        ' A copy, because the function changes its argument in place.
        Dim v = 価格
        Assert.Equal(結果, dallanor.Module1.FNC_LOW_PRICE_LEVEL(v))
        Assert.Equal(次, v)
    End Sub
End Class
