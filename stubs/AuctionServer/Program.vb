' Stands in for Yahoo! Auctions on this machine: a small working auction site, reached as an HTTP
' proxy (absolute-form request lines), that holds auctions and changes them only through requests.
' Usage: mono AuctionServer.exe <port|0> <auctions.txt> [update-page.html]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module Program
    Class Bid
        Public Name As String, Max As Integer, Seq As Integer
    End Class

    Class Auction
        Public Id, Title, Seller As String
        Public Start, BuyNow, Quantity, Questions, Price, BidCount As Integer
        Public AutoExt As Boolean
        Public EndTime As DateTime
        Public Payments As String()
        Public Bids As New List(Of Bid)
        Public Leader As String = ""
        Public ReadOnly Property Ended As Boolean
            Get
                Return DateTime.Now >= EndTime
            End Get
        End Property
        Public ReadOnly Property NextBid As Integer
            Get
                Return If(Bids.Count = 0, Start, StepUp(Price))
            End Get
        End Property
        Public ReadOnly Property SecondsLeft As Integer
            Get
                Return Math.Max(0, CInt(Math.Ceiling((EndTime - DateTime.Now).TotalSeconds)))
            End Get
        End Property
    End Class

    ReadOnly Auctions As New Dictionary(Of String, Auction)(StringComparer.OrdinalIgnoreCase)
    ReadOnly Sessions As New Dictionary(Of String, String)
    Const CookieName As String = "AUCSID"
    Const PreviewUrl As String = "https://auctions.yahoo.co.jp/jp/show/bid_preview"
    Const PlaceUrl As String = "https://auctions.yahoo.co.jp/jp/config/placebid"
    Dim bidSeq As Integer = 0
    Dim updateFile As String

    ' Steps as the program's FNC_LOW_PRICE_LEVEL: one step above a price.
    Function StepUp(p As Integer) As Integer
        If p < 1000 Then Return p + 10
        If p < 5000 Then Return p + 100
        If p < 10000 Then Return p + 250
        If p < 50000 Then Return p + 500
        Return p + 1000
    End Function

    Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: AuctionServer.exe <port|0> <auctions.txt> [update-page.html]")
            Return 2
        End If
        LoadAuctions(args(1))
        updateFile = If(args.Length > 2, args(2), Path.Combine(Path.GetDirectoryName(Path.GetFullPath(args(1))), "gekisatu.html"))
        Dim port = Integer.Parse(args(0))
        Dim listener As HttpListener = Nothing
        For attempt = 1 To 10
            Dim p = port
            If p = 0 Then
                Dim probe As New TcpListener(IPAddress.Loopback, 0)
                probe.Start() : p = CType(probe.LocalEndpoint, IPEndPoint).Port : probe.Stop()
            End If
            Try
                ' Mono's HttpListener takes absolute-form (proxy) requests, whose host is not this
                ' machine, only through a wildcard prefix; that binds every address, so requests
                ' from anywhere but loopback are refused in Handle.
                listener = New HttpListener()
                listener.Prefixes.Add("http://*:" & p & "/")
                listener.Start()
                port = p
                Exit For
            Catch ex As Exception When port = 0 AndAlso attempt < 10
                listener = Nothing
            End Try
        Next
        Console.WriteLine("listening 127.0.0.1:" & port)
        Console.Out.Flush()
        Dim logging = Environment.GetEnvironmentVariable("AUCTIONSERVER_LOG") = "1"
        Do
            Dim ctx = listener.GetContext()
            Try
                Handle(ctx)
                If logging Then Console.Error.WriteLine(ctx.Request.HttpMethod & " " & ctx.Request.Url.ToString() & " -> " & ctx.Response.StatusCode)
            Catch ex As Exception
                Console.Error.WriteLine(ex.ToString())
                Try
                    ctx.Response.StatusCode = 500 : ctx.Response.Close()
                Catch
                End Try
            End Try
        Loop
    End Function

    Sub LoadAuctions(file As String)
        Dim startTime = DateTime.Now
        For Each line In IO.File.ReadAllLines(file, Encoding.UTF8)
            If line.Trim() = "" OrElse line.TrimStart().StartsWith("#") Then Continue For
            Dim f = line.Split(ControlChars.Tab)
            Dim a As New Auction With {.Id = f(0).Trim(), .Title = f(1).Trim(), .Seller = f(2).Trim(),
                .Start = Integer.Parse(f(3)), .BuyNow = If(f(4).Trim() = "-", 0, Integer.Parse(f(4))),
                .Quantity = Integer.Parse(f(5)), .AutoExt = f(6).Trim().ToLower() = "yes",
                .Payments = f(8).Split(","c).Select(Function(s) s.Trim()).ToArray(),
                .Questions = If(f.Length > 9 AndAlso f(9).Trim() <> "", Integer.Parse(f(9)), 0)}
            a.Price = a.Start
            If f(7).Contains(":") Then
                a.EndTime = DateTime.Today + TimeSpan.Parse(f(7).Trim())
            Else
                a.EndTime = startTime.AddSeconds(Integer.Parse(f(7)))
            End If
            Auctions(a.Id) = a
        Next
    End Sub

    ' ---- bidding ----------------------------------------------------------------------------
    ' Proxy bidding: every bidder has a maximum; the leader is the highest maximum (the earlier
    ' one on a tie) and the price is one step above the second maximum, capped at the leader's.
    Sub Recompute(a As Auction)
        Dim order = a.Bids.OrderByDescending(Function(b) b.Max).ThenBy(Function(b) b.Seq).ToList()
        If order.Count = 0 Then a.Leader = "" : a.Price = a.Start : Return
        a.Leader = order(0).Name
        a.Price = If(order.Count = 1, a.Start, Math.Min(order(0).Max, Math.Max(a.Start, StepUp(order(1).Max))))
    End Sub

    ' Returns "ended", "low" or "ok".
    Function PlaceBid(a As Auction, user As String, amount As Integer) As String
        If a.Ended Then Return "ended"
        Dim mine = a.Bids.FirstOrDefault(Function(b) b.Name = user)
        Dim raise = mine IsNot Nothing AndAlso a.Leader = user AndAlso amount > mine.Max
        If amount < a.NextBid AndAlso Not raise Then Return "low"
        bidSeq += 1
        If mine Is Nothing Then
            a.Bids.Add(New Bid With {.Name = user, .Max = amount, .Seq = bidSeq})
        ElseIf amount > mine.Max Then
            mine.Max = amount : mine.Seq = bidSeq
        End If
        a.BidCount += 1
        If a.AutoExt AndAlso (a.EndTime - DateTime.Now).TotalSeconds < 300 Then a.EndTime = a.EndTime.AddMinutes(5)
        Recompute(a)
        If a.BuyNow > 0 AndAlso amount >= a.BuyNow Then
            a.Leader = user : a.Price = a.BuyNow : a.EndTime = DateTime.Now
        End If
        Return "ok"
    End Function

    ' ---- request dispatch -------------------------------------------------------------------
    Sub Handle(ctx As HttpListenerContext)
        Dim req = ctx.Request
        If Not IPAddress.IsLoopback(req.RemoteEndPoint.Address) Then
            Send(ctx, 403, "text/plain", "loopback only") : Return
        End If
        Dim host = req.Url.Host.ToLowerInvariant()
        Dim path = req.Url.AbsolutePath
        Dim q = ParseForm(req.Url.Query.TrimStart("?"c))
        If req.HttpMethod = "POST" Then
            Using r As New StreamReader(req.InputStream, Encoding.UTF8)
                For Each kv In ParseForm(r.ReadToEnd()) : q(kv.Key) = kv.Value : Next
            End Using
        End If
        Dim user = Viewer(req)
        Dim m = RegularExpressions.Regex.Match(path, "^/(?:jp/)?auction/([^/]+)$")

        If path.StartsWith("/_stand-in/") Then
            StandIn(ctx, path, q)
        ElseIf Not (host.EndsWith("yahoo.co.jp") OrElse host = "127.0.0.1" OrElse host = "localhost") Then
            If path.EndsWith("gekisatu.html") OrElse path.EndsWith("update.html") Then
                Send(ctx, 200, "text/html; charset=utf-8", IO.File.ReadAllText(updateFile, Encoding.UTF8))
            Else
                Send(ctx, 404, "text/plain", "not found")
            End If
        ElseIf host = "login.yahoo.co.jp" AndAlso path.StartsWith("/config/login") Then
            LoginPage(ctx, q, user)
        ElseIf m.Success Then
            Dim a = Find(m.Groups(1).Value)
            If a Is Nothing Then Html(ctx, 404, "エラー", user, "<p>このオークションは存在しません。</p>") Else ItemPage(ctx, a, user)
        ElseIf path = "/jp/show/countdown" Then
            Dim a = Find(QueryValue(q, "aID"))
            Send(ctx, If(a Is Nothing, 404, 200), "text/html; charset=utf-8",
                 "<html><head><script>" & vbLf & "var timeLeft = " & If(a Is Nothing, 0, a.SecondsLeft) & ";" & vbLf &
                 "var countdownStarted = true;" & vbLf & "</script></head><body>countdown</body></html>")
        ElseIf path = "/jp/show/bid_preview" Then
            BidPreview(ctx, q, user)
        ElseIf path = "/jp/config/placebid" Then
            PlaceBidPage(ctx, q, user)
        ElseIf path = "/jp/show/searchoptions" AndAlso QueryValue(q, "searchAuction") <> "" Then
            Redirect(ctx, "http://page.auctions.yahoo.co.jp/jp/auction/" & Uri.EscapeDataString(QueryValue(q, "searchAuction").Trim()))
        ElseIf path = "/jp/show/searchoptions" Then
            Html(ctx, 200, "条件を指定して検索", user,
                 "<form method=""get"" action=""http://auctions.yahoo.co.jp/jp/show/searchoptions"">" &
                 "オークションID <input type=""text"" name=""searchAuction""> <input type=""submit"" name=""submit"" value=""検索""></form>")
        ElseIf path = "/search/search" Then
            Dim word = QueryValue(q, "va") & QueryValue(q, "p")
            Html(ctx, 200, "検索結果", user, "<p>「" & HtmlEscape(word) & "」の検索結果</p>" &
                 List(Auctions.Values.Where(Function(x) x.Title.Contains(word) AndAlso Not x.Ended)))
        ElseIf path.EndsWith("/show/mystatus") Then
            MyStatus(ctx, host, QueryValue(q, "select"), user)
        ElseIf path = "/jp/show/rating" Then
            ' The rating counts are fixed text for every user, whereas the real rating page shows
            ' that user's actual feedback.
            Html(ctx, 200, "評価の詳細", user, "<p>" & HtmlEscape(QueryValue(q, "userID")) & " の評価</p><p>直近の評価の内訳</p><ul><li>非常に良い 10</li><li>悪い 0</li></ul>")
        ElseIf path = "/jp/show/leavefeedback" Then
            ' The rating form: its "rating" and "comment" elements are what the trade-contact helper fills.
            Html(ctx, 200, "評価の入力", user, "<form method=""post"" action=""https://auctions.yahoo.co.jp/jp/show/leavefeedback""><input type=""hidden"" name=""aID"" value=""" & HtmlEscape(QueryValue(q, "aID")) & """>" &
                 "<select name=""rating"">" & String.Concat(Enumerable.Range(1, 5).Reverse().Select(Function(i) "<option value=""" & i & """>" & i & "</option>")) & "</select>" &
                 "<textarea name=""comment""></textarea><input type=""submit"" value=""評価を公開する""></form>")
        ElseIf path.StartsWith("/seller/") Then
            Dim s = Uri.UnescapeDataString(path.Substring(8))
            Html(ctx, 200, "出品者のオークション", user, "<p>" & HtmlEscape(s) & " の出品</p>" & List(Auctions.Values.Where(Function(x) x.Seller = s AndAlso Not x.Ended)))
        ElseIf path = "/jp/show/qanda" Then
            Dim a = Find(QueryValue(q, "aID"))
            Dim n = If(a Is Nothing, 0, a.Questions)
            ' Each entry is a numbered placeholder marked as answered, whereas the real page shows
            ' each question's text and its answer.
            Html(ctx, 200, "質問と回答", user, "<p>全項目を表示</p><ul>" &
                 String.Concat(Enumerable.Range(1, n).Select(Function(i) "<li>質問" & i & " 回答済み</li>")) & "</ul>")
        ElseIf path = "/" OrElse path = "/jp" OrElse path = "/jp/" Then
            Html(ctx, 200, "ヤフオク!", user, "<h1>ヤフオク!</h1>" & List(Auctions.Values.Where(Function(x) Not x.Ended)))
        Else
            Html(ctx, 404, "エラー", user, "<p>ページが見つかりません。</p>")
        End If
    End Sub

    ' Test hooks, plain text: a rival's bid, the state of an auction, moving its end.
    Sub StandIn(ctx As HttpListenerContext, path As String, q As Dictionary(Of String, String))
        Dim a = Find(QueryValue(q, "aID"))
        If a Is Nothing Then Send(ctx, 404, "text/plain", "no such auction") : Return
        Dim result = "ok"
        If path = "/_stand-in/bid" Then
            Dim name = If(QueryValue(q, "name") = "", "rival", QueryValue(q, "name"))
            result = PlaceBid(a, name, Integer.Parse(QueryValue(q, "max")))
        ElseIf path = "/_stand-in/end" Then
            a.EndTime = DateTime.Now.AddSeconds(Double.Parse(QueryValue(q, "in")))
        ElseIf path <> "/_stand-in/state" Then
            Send(ctx, 404, "text/plain", "unknown") : Return
        End If
        Send(ctx, 200, "text/plain; charset=utf-8", "result=" & result & vbLf & "price=" & a.Price & vbLf & "next=" & a.NextBid & vbLf &
             "leader=" & a.Leader & vbLf & "bids=" & a.BidCount & vbLf & "left=" & a.SecondsLeft & vbLf &
             "ended=" & If(a.Ended, "yes", "no") & vbLf & "end=" & a.EndTime.ToString("yyyy-MM-ddTHH:mm:ss") & vbLf &
             "maxes=" & String.Join(",", a.Bids.Select(Function(b) b.Name & ":" & b.Max)) & vbLf)
    End Sub

    ' ---- pages -------------------------------------------------------------------------------
    Sub ItemPage(ctx As HttpListenerContext, a As Auction, user As String)
        Dim yen = Function(n As Integer) n.ToString("#,0") & "円"
        Dim sb As New StringBuilder()
        sb.Append("<script>var pageData = {""items"":{""productName"":""" & HtmlEscape(a.Title) & """,""productCategoryID"":""0"",""auctionID"":""" & HtmlEscape(a.Id) &
                  """,""price"":" & a.Price & ",""nextBid"":{""price"":" & a.NextBid & ",""unit"":" & (StepUp(a.Price) - a.Price) & "}}};</script>" & vbLf)
        sb.Append("<h1>" & HtmlEscape(a.Title) & "</h1>" & vbLf)
        If a.Ended Then sb.Append("<p><b>このオークションは終了しています</b></p>" & vbLf)
        sb.Append("<p>現在価格 " & yen(a.Price) & "（税 0 円）</p>" & vbLf)
        sb.Append("<dl><dt>現在</dt><dd class=""Price__value"">" & yen(a.Price) & "<span class=""Price__tax"">（税 0 円）</span></dd></dl>" & vbLf)
        sb.Append("<p class=""decTxtAucPrice""><span data-k=""endprice"">" & yen(a.Price) & "</span></p>" & vbLf)
        If a.BuyNow > 0 Then sb.Append("<p>即決価格 " & yen(a.BuyNow) & "</p>" & vbLf)
        sb.Append("<h2>入札件数・最高額入札者</h2><p>入札件数 " & a.BidCount & "</p>" & vbLf)
        sb.Append("<p>最高額入札者 " & HtmlEscape(If(a.Leader = "", "なし", a.Leader)).PadRight(10) & "</p>" & vbLf)
        If user <> "" AndAlso a.Leader = user AndAlso Not a.Ended Then sb.Append("<p><b>あなたが現在の最高額入札者です</b></p>" & vbLf)
        ' The winner's rating is always shown as 10 here, not the winner's actual rating.
        If a.Ended AndAlso a.Leader <> "" Then sb.Append("<p>落札者 " & HtmlEscape(a.Leader) & " / 評価：10</p>" & vbLf)
        sb.Append("<dl><dt>個数</dt><dd>" & a.Quantity & "<!-- -->個</dd>" & vbLf)
        sb.Append("<dt>終了日時</dt><dd>" & a.EndTime.ToString("M月d日 HH時mm分ss秒") & "</dd>" & vbLf)
        sb.Append("<dt>自動延長</dt><dd>自動延長： " & If(a.AutoExt, "あり", "なし") & "</dd>" & vbLf)
        sb.Append("<dt>オークションID</dt><dd>" & HtmlEscape(a.Id) & "</dd></dl>" & vbLf)
        sb.Append("<h2>支払い方法</h2><ul>" & String.Concat(a.Payments.Select(Function(p) "<li>" & HtmlEscape(p) & "</li>")) & "</ul>" & vbLf)
        sb.Append("<p>出品者 " & HtmlEscape(a.Seller) & " <a href=""https://auctions.yahoo.co.jp/jp/show/rating?userID=" & UrlEscape(a.Seller) & """>評価の詳細</a> " &
                  "<a href=""https://auctions.yahoo.co.jp/seller/" & UrlEscape(a.Seller) & """>出品者のその他のオークションを見る</a> " &
                  "<a href=""https://auctions.yahoo.co.jp/jp/show/qanda?aID=" & UrlEscape(a.Id) & """>出品者への質問</a></p>" & vbLf)
        If a.Questions > 0 Then
            sb.Append("<h2>出品者への質問 （" & a.Questions & "件）</h2><ul>" &
                      String.Concat(Enumerable.Range(1, a.Questions).Select(Function(i) "<li>質問" & i & " 回答済み</li>")) & "</ul>" & vbLf)
        End If
        If Not a.Ended Then
            ' forms[1]: the bid form. button[0] of bidButtonGroup opens the bid; button[1] of
            ' modalArea submits inputPrice (as "Price") to the bid preview.
            sb.Append("<form id=""bidForm"" method=""post"" action=""" & PreviewUrl & """>" & vbLf &
                      "<input type=""hidden"" name=""aID"" value=""" & HtmlEscape(a.Id) & """><input type=""hidden"" name=""setPrice"" value=""" & a.NextBid & """>" & vbLf &
                      "<div id=""bidButtonGroup""><button type=""button"">入札する</button>" &
                      If(a.BuyNow > 0, "<button type=""button"">今すぐ落札</button>", "") & "</div>" & vbLf &
                      "<div id=""modalArea"">入札金額 <input type=""text"" id=""inputPrice"" name=""Price"" value=""" & a.NextBid & """> 円 " &
                      "<button type=""button"">キャンセル</button><button type=""submit"">確認する</button></div>" & vbLf & "</form>" & vbLf)
        End If
        Html(ctx, 200, a.Title & " - Yahoo!オークション", user, sb.ToString())
    End Sub

    Sub BidPreview(ctx As HttpListenerContext, q As Dictionary(Of String, String), user As String)
        Dim a = Find(QueryValue(q, "aID"))
        Dim price = ParsePrice(q)
        If Not Check(ctx, a, price, user) Then Return
        Html(ctx, 200, "入札内容の確認", user,
             "<h1>入札内容の確認</h1><p>" & HtmlEscape(a.Title) & "</p><p>入札金額 " & price.ToString("#,0") & "円</p>" & vbLf &
             "<form method=""post"" action=""" & PlaceUrl & """>" &
             "<input type=""hidden"" name=""aID"" value=""" & HtmlEscape(a.Id) & """><input type=""hidden"" name=""Price"" value=""" & price & """>" &
             "<input type=""submit"" class=""SubmitBox__button SubmitBox__button--bid"" value=""入札する""></form>" & vbLf,
             "<link rel=""canonical"" href=""" & PreviewUrl & """>")
    End Sub

    Sub PlaceBidPage(ctx As HttpListenerContext, q As Dictionary(Of String, String), user As String)
        Dim a = Find(QueryValue(q, "aID"))
        Dim price = ParsePrice(q)
        If Not Check(ctx, a, price, user) Then Return
        Dim r = PlaceBid(a, user, price)
        If r = "ended" Then Html(ctx, 200, "エラー", user, "<p>このオークションは既に終了しています。</p>") : Return
        Dim body As String
        If r = "low" Then
            body = "<p>入札できませんでした。入札金額が低すぎます。" & a.NextBid.ToString("#,0") & "円以上で入札してください。</p>"
        ElseIf a.Leader = user Then
            Html(ctx, 200, "入札結果", user, "<h1>入札を受け付けました</h1><p>" & HtmlEscape(a.Title) & "</p><p><b>あなたが現在の最高額入札者です</b></p>" &
                 "<p>現在価格 " & a.Price.ToString("#,0") & "円</p>") : Return
        Else
            body = "<p>入札を受け付けましたが、ほかの入札者の入札額を下回っています。</p>"
        End If
        ' Re-bid form, forms[1]: the element "Bid" holds the lowest price that can be bid now.
        Html(ctx, 200, "入札結果", user, body & vbLf & "<p>" & HtmlEscape(a.Title) & "</p><p>現在価格 " & a.Price.ToString("#,0") & "円</p>" & vbLf &
             "<form method=""post"" action=""" & PlaceUrl & """><input type=""hidden"" name=""aID"" value=""" & HtmlEscape(a.Id) & """>" &
             "再入札 <input type=""text"" name=""Bid"" value=""" & a.NextBid & """> 円</form>" & vbLf &
             "<script>var sbutton = document.getElementsByName('Bid')[0]; var sbtn = document.createElement('input');" &
             " sbtn.type = 'submit'; sbtn.value = '再入札する'; sbutton.form.appendChild (sbtn);</script>" & vbLf)
    End Sub

    ' Common refusals of the preview and the bid; True when the bid may go on.
    Function Check(ctx As HttpListenerContext, a As Auction, price As Integer, user As String) As Boolean
        If user = "" Then
            Html(ctx, 200, "ログイン", user, "<p>入札にはログインが必要です。</p>")
        ElseIf a Is Nothing Then
            Html(ctx, 200, "エラー", user, "<p>システムエラーが発生しました</p>")
        ElseIf a.Ended Then
            Html(ctx, 200, "エラー", user, "<p>このオークションは既に終了しています。</p>")
        ElseIf price <= 0 Then
            Html(ctx, 200, "エラー", user, "<p>入札金額を正しく入力してください。</p>")
        Else
            Return True
        End If
        Return False
    End Function

    Sub LoginPage(ctx As HttpListenerContext, q As Dictionary(Of String, String), user As String)
        Dim cookie = ctx.Request.Cookies(CookieName)
        If QueryValue(q, "logout") = "1" Then
            If cookie IsNot Nothing Then Sessions.Remove(cookie.Value)
            ctx.Response.AddHeader("Set-Cookie", CookieName & "=; Domain=.yahoo.co.jp; Path=/; Expires=Thu, 01 Jan 1970 00:00:00 GMT")
            Html(ctx, 200, "ログアウト", "", "<p>ログアウトしました。</p>") : Return
        End If
        Dim login = QueryValue(q, "login").Trim()
        ' Any non-empty ID and password open a session here, unlike the real site's login, which
        ' checks the password against the account.
        If ctx.Request.HttpMethod = "POST" AndAlso login <> "" AndAlso QueryValue(q, "passwd") <> "" Then
            Dim sid = Guid.NewGuid().ToString("N")
            Sessions(sid) = login
            ctx.Response.AddHeader("Set-Cookie", CookieName & "=" & sid & "; Domain=.yahoo.co.jp; Path=/")
            Html(ctx, 200, "ログイン", login, "<p>ログインしました。</p><p><a href=""" & HtmlEscape(If(QueryValue(q, ".done") = "", "http://auctions.yahoo.co.jp/jp/", QueryValue(q, ".done"))) & """>戻る</a></p>", "", False)
            Return
        End If
        ' forms[0]: login, passwd, .persistent (no search form on this page).
        Html(ctx, 200, "ログイン - Yahoo! JAPAN", user,
             If(ctx.Request.HttpMethod = "POST", "<p>IDとパスワードを入力してください。</p>", "") &
             "<form method=""post"" action=""https://login.yahoo.co.jp/config/login?.src=auc"">" &
             "<input type=""hidden"" name="".done"" value=""" & HtmlEscape(QueryValue(q, ".done")) & """>" &
             "ID <input type=""text"" name=""login""> パスワード <input type=""password"" name=""passwd""> " &
             "<input type=""checkbox"" name="".persistent"" value=""y""> ログインしたままにする " &
             "<input type=""submit"" value=""ログイン""></form>", "", False)
    End Sub

    Sub MyStatus(ctx As HttpListenerContext, host As String, sel As String, user As String)
        If user = "" Then Html(ctx, 200, "マイ・オークション", user, "<p>ログインしてください。</p>") : Return
        Dim mine = Auctions.Values.Where(Function(x) x.Bids.Any(Function(b) b.Name = user))
        Dim title As String, items As IEnumerable(Of Auction)
        If sel = "won" Then
            title = "落札分" : items = Auctions.Values.Where(Function(x) x.Ended AndAlso x.Leader = user)
        ElseIf sel = "selling" Then
            title = "出品中" : items = Auctions.Values.Where(Function(x) Not x.Ended AndAlso x.Seller = user)
        ElseIf sel = "closed" Then
            title = "出品終了分" : items = Auctions.Values.Where(Function(x) x.Ended AndAlso x.Seller = user AndAlso x.Leader <> "")
        ElseIf sel = "watchlist" Then
            ' The watchlist here lists every auction still running, whereas the real watchlist
            ' holds only the auctions the user chose to watch.
            title = "ウォッチリスト" : items = Auctions.Values.Where(Function(x) Not x.Ended)
        Else
            title = "入札中" : items = mine.Where(Function(x) Not x.Ended)
        End If
        Html(ctx, 200, "マイ・オークション " & title, user, "<h1>" & title & "</h1>" & List(items))
    End Sub

    ' ---- helpers -----------------------------------------------------------------------------
    Function List(items As IEnumerable(Of Auction)) As String
        Return "<table border=""1""><tr><th>オークションID</th><th>商品名</th><th>価格</th><th>最高額入札者</th><th>出品者</th></tr>" &
            String.Concat(items.Select(Function(a) "<tr><td>" & HtmlEscape(a.Id) & "</td><td><a href=""https://page.auctions.yahoo.co.jp/jp/auction/" & UrlEscape(a.Id) & """>" &
                HtmlEscape(a.Title) & "</a></td><td>" & a.Price.ToString("#,0") & "円</td><td>" & HtmlEscape(a.Leader) & "</td><td>" & HtmlEscape(a.Seller) & "</td></tr>")) & "</table>"
    End Function

    ' A page: the header search form is forms[0] (elements va, submit) unless withSearch is False;
    ' then the viewer line ("<ID> さん" + ログアウト, or "ゲスト さん" + ログインする).
    Sub Html(ctx As HttpListenerContext, status As Integer, title As String, user As String, body As String,
             Optional head As String = "", Optional withSearch As Boolean = True)
        Dim who = If(user = "", "ゲスト さん <a href=""https://login.yahoo.co.jp/config/login?.lg=jp&amp;.intl=jp&amp;.src=auc&amp;.done=http://auctions.yahoo.co.jp/jp"">ログインする</a>",
                     HtmlEscape(user) & " さん <a href=""http://login.yahoo.co.jp/config/login?.lg=jp&amp;.intl=jp&amp;logout=1&amp;.src=auc&amp;.done=http://auctions.yahoo.co.jp/jp"">ログアウト</a>")
        Send(ctx, status, "text/html; charset=utf-8",
             "<!DOCTYPE html>" & vbLf & "<html lang=""ja""><head><meta charset=""utf-8""><title>" & HtmlEscape(title) & "</title>" & head & "</head><body>" & vbLf &
             If(withSearch, "<form method=""get"" action=""http://auctions.yahoo.co.jp/search/search""><input type=""text"" name=""va""> <input type=""submit"" name=""submit"" value=""検索""></form>" & vbLf, "") &
             "<p>" & who & "</p>" & vbLf & body & "</body></html>" & vbLf)
    End Sub

    Sub Send(ctx As HttpListenerContext, status As Integer, type As String, text As String)
        Dim bytes = Encoding.UTF8.GetBytes(text)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = type
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    Sub Redirect(ctx As HttpListenerContext, url As String)
        ctx.Response.StatusCode = 302
        ctx.Response.AddHeader("Location", url)
        ctx.Response.Close()
    End Sub

    Function Viewer(req As HttpListenerRequest) As String
        Dim c = req.Cookies(CookieName)
        Dim name As String = Nothing
        If c IsNot Nothing AndAlso Sessions.TryGetValue(c.Value, name) Then Return name
        Return ""
    End Function

    Function Find(id As String) As Auction
        Dim a As Auction = Nothing
        Auctions.TryGetValue(If(id, "").Replace("?u=", "").Trim(), a)
        Return a
    End Function

    Function ParsePrice(q As Dictionary(Of String, String)) As Integer
        Dim n As Integer
        Dim s = If(QueryValue(q, "Price") <> "", QueryValue(q, "Price"), QueryValue(q, "Bid")).Replace(",", "").Trim()
        Return If(Integer.TryParse(s, n), n, -1)
    End Function

    Function ParseForm(s As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For Each part In s.Split("&"c)
            If part = "" Then Continue For
            Dim i = part.IndexOf("="c)
            Dim k = If(i < 0, part, part.Substring(0, i)), v = If(i < 0, "", part.Substring(i + 1))
            d(Uri.UnescapeDataString(k.Replace("+", " "))) = Uri.UnescapeDataString(v.Replace("+", " "))
        Next
        Return d
    End Function

    Function QueryValue(q As Dictionary(Of String, String), key As String) As String
        Dim v As String = Nothing
        Return If(q.TryGetValue(key, v), v, "")
    End Function

    Function HtmlEscape(s As String) As String
        ' Only the five markup characters: the pages keep Japanese text as it is.
        Return s.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;").Replace("'", "&#39;")
    End Function

    Function UrlEscape(s As String) As String
        Return Uri.EscapeDataString(s)
    End Function
End Module
