Imports System.Reflection

''' <summary>画面の配置: パネルの開閉、Rad_1/2/3 の切替、出品者の欄のアドレス (RES_ADDRESS)。</summary>
Public Class LayoutTests
    Private Const 一覧 As String = "http://auctions.yahoo.co.jp/jp/"
    Private Const 商品 As String = "https://page.auctions.yahoo.co.jp/jp/auction/t100000002"

    ''' <summary>
    ''' 閉じている searches the whole control tree for the named SplitContainer and reports whether its
    ''' first panel is collapsed. If no control has that name, the zero index on the empty result
    ''' throws.
    ''' </summary>
    Private Shared Function 閉じている(f As dallanor.Form1, name As String) As Boolean
        Return DirectCast(f.Controls.Find(name, True)(0), SplitContainer).Panel1Collapsed
    End Function

    <Fact>
    Public Sub パネルの開閉とオークション画面以外での画面切替()
        Dim f = Prog.Main
        閲覧.開く(f, 一覧)
        ' The test waits until 現在の表示 turns False after the list page loads.
        WaitFor(Function() Not dallanor.Module1.現在の表示, 10)

        ' 操作パネルを閉じて開く
        押す(f.btnClose)
        ' The close button toggles: the first press shows ◆ and collapses both containers, and the
        ' second shows ◇ and opens both.
        Assert.Equal("◆", Ui(Function() f.btnClose.Text))
        Assert.True(Ui(Function() 閉じている(f, "SplitContainer2") And 閉じている(f, "SplitContainer1")))
        押す(f.btnClose)
        Assert.Equal("◇", Ui(Function() f.btnClose.Text))
        Assert.False(Ui(Function() 閉じている(f, "SplitContainer2") Or 閉じている(f, "SplitContainer1")))

        ' 開催中のオークション画面でなければ出品者の欄は開かず、入札中の表示に戻る
        For Each rad In {f.Rad_2, f.Rad_3}
            ' Messages are cleared for each radio button, so each press is checked for its own
            ' message.
            ClearMessages()
            押す(rad)
            SyncLock Messages
                Assert.Contains("開催中のオークション画面で選択できます", Messages)
            End SyncLock
            ' Off an auction page, the press falls back to Rad_1, keeps both seller panels
            ' collapsed and leaves int_seni at 0.
            Assert.True(Ui(Function() f.Rad_1.Checked AndAlso 閉じている(f, "SplitContainer3") AndAlso 閉じている(f, "SplitContainer4")))
            Assert.Equal(0, Ui(Function() dallanor.Module1.int_seni))
        Next
    End Sub

    <Fact>
    Public Sub 出品者の欄のアドレスを商品ページのリンクから読む()
        Dim f = Prog.Main
        ' RES_ADDRESS is private, so it is invoked by reflection; the kind string picks which link
        ' is read from the current page.
        Dim 読む = Function(kind As String) Ui(Function() CStr(GetType(dallanor.Form1).GetMethod("RES_ADDRESS", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {kind})))
        閲覧.開く(f, 商品)
        Assert.Equal("https://auctions.yahoo.co.jp/jp/show/rating?userID=seller_b", 読む("HYOUKA"))
        Assert.Equal("https://auctions.yahoo.co.jp/seller/seller_b", 読む("SONOTA_AUC"))
        Assert.Equal("https://auctions.yahoo.co.jp/jp/show/qanda?aID=t100000002", 読む("SHITUMON"))
        閲覧.開く(f, 一覧)
        ' The list page has no seller link, so an empty string is expected.
        Assert.Equal("", 読む("HYOUKA"))
    End Sub
End Class
