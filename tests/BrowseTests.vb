Imports System.Reflection

''' <summary>メイン画面の操作。確認のメッセージが出ている間（画面が無効な間）は押せるまで待って押します。</summary>
Friend Module 閲覧
    Public Sub 押す(b As Control)
        WaitFor(Function()
                    If Not (b.Enabled AndAlso b.Visible) Then Return False
                    If TypeOf b Is RadioButton Then DirectCast(b, RadioButton).PerformClick() Else DirectCast(b, IButtonControl).PerformClick()
                    Return True
                End Function, 20)
    End Sub

    ''' <summary>URL 欄に入れて「移動」を押し、表示中の URL 欄に出るまで待ちます。</summary>
    Public Sub 開く(f As dallanor.Form1, url As String)
        ' 開く fills the URL box on the UI thread before pressing the move button. Success means the
        ' displayed URL box equals the exact requested string, so a changed or normalised URL
        ' makes the 20-second wait time out.
        Ui(Sub() f.txtUrl.Text = url)
        押す(f.BtnPageMove)
        WaitFor(Function() f.txtShowUrl.Text = url, 20)
    End Sub
End Module

''' <summary>WebView1 の閲覧と、お気に入りで保存した開始ページ（起動時の設定読込）。</summary>
Public Class BrowseTests
    Private Const 商品 As String = "https://page.auctions.yahoo.co.jp/jp/auction/t100000002"
    Private Const 一覧 As String = "http://auctions.yahoo.co.jp/jp/"
    Private Const 残り時間 As String = "https://page.auctions.yahoo.co.jp/jp/show/countdown?aID=t100000002"

    ''' <summary>
    ''' ページ runs a script that reads the page's outer HTML, then the form's own wait routine, then
    ''' returns the module field holding the script result. All three run in one UI-thread call, so
    ''' the field is read straight after the wait.
    ''' </summary>
    Private Shared Function ページ(f As dallanor.Form1) As String
        Return Ui(Function()
                      f.WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                      f.WebView1_ExeScript_NaviWeit()
                      Return dallanor.Module1.Mod_View1_jsHtml
                  End Function)
    End Function

    <Fact>
    Public Sub 戻る進む再読込と移動ボタンでページが変わる()
        Dim f = Prog.Main
        閲覧.開く(f, 一覧)
        閲覧.開く(f, 残り時間)
        ' This snapshot is compared after the refresh. The countdown page is expected to carry a
        ' timeLeft script variable.
        Dim 最初 = ページ(f)
        Assert.Contains("var timeLeft = ", 最初)

        押す(f.BtnLeft)
        WaitFor(Function() f.txtShowUrl.Text = 一覧, 20)
        Assert.Contains("試験用の文庫本", ページ(f))
        押す(f.BtnRight)
        WaitFor(Function() f.txtShowUrl.Text = 残り時間, 20)

        ' 再読込で残り秒数が読み直される
        Threading.Thread.Sleep(2100)
        押す(f.btnRefresh)
        WaitFor(Function() ページ(f) <> 最初, 20)

        押す(f.btn_MyAuction)
        WaitFor(Function() f.txtShowUrl.Text = "http://user.auctions.yahoo.co.jp/jp/show/mystatus", 20)
        押す(f.btnMYページへ移動)
        WaitFor(Function() f.txtShowUrl.Text = 一覧, 20)
    End Sub

    <Fact>
    Public Sub お気に入りで保存した開始ページを設定読込が読みマイページで開く()
        Dim f = Prog.Main
        ' This is the settings file written during startup; its bytes are kept so Finally can put
        ' it back exactly.
        Dim 設定 = Path.Combine(Prog.WorkDir, "GekiInfo.dat")
        Dim 元 = File.ReadAllBytes(設定)
        ' Notice forms already open are noted here, so Finally closes only the ones opened during
        ' this test.
        Dim 案内 = Ui(Function() Application.OpenForms.OfType(Of dallanor.NoticeForm)().ToList())
        ' 起動時 (Form1_Load) に設定を読む subInit（試用の状態は試験のものに戻す）
        Dim 読込 = Sub() Ui(Sub()
                               ' subInit is private and is called by reflection. It may change
                               ' kakinninsyo, so that flag is saved before the call and restored
                               ' after it.
                               Dim 試用 = dallanor.Module1.kakinninsyo
                               GetType(dallanor.Form1).GetMethod("subInit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
                               dallanor.Module1.kakinninsyo = 試用
                           End Sub)
        Try
            閲覧.開く(f, 商品)
            押す(f.btnお気に入り)
            ' Pressing the favourites button must rewrite the settings file.
            Assert.NotEqual(元, File.ReadAllBytes(設定))
            ' Blanking the start page first proves that the value checked next was read back from
            ' the file.
            Ui(Sub() dallanor.Module1.InfoPotalSite = "")
            読込()
            Assert.Equal(商品, Ui(Function() dallanor.Module1.InfoPotalSite))

            閲覧.開く(f, 一覧)
            押す(f.btnMYページへ移動)
            ' Once the item page is saved as the favourite, the my-page button opens it instead of
            ' the list page.
            WaitFor(Function() f.txtShowUrl.Text = 商品, 20)
        Finally
            ' The file is restored and read again, so later tests see the original start page; the
            ' last assertion checks this.
            File.WriteAllBytes(設定, 元)
            読込()
            Ui(Sub()
                   For Each n In Application.OpenForms.OfType(Of dallanor.NoticeForm)().Except(案内).ToList()
                       n.Close()
                   Next
               End Sub)
        End Try
        Assert.Equal(Prog.開始ページ, Ui(Function() dallanor.Module1.InfoPotalSite))
    End Sub
End Class
