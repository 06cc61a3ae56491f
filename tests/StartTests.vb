''' <summary>
''' Checks that startup shows the main form, fills the login ID from the settings, and opens the
''' saved start page.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub 起動するとメイン画面が開き設定を読んで開始ページを開く()
        Dim f = Prog.Main
        Assert.True(Ui(Function() f.Visible))
        Assert.Equal(Prog.利用者ID, Ui(Function() f.txtLoginID.Text))
        ' 保存した開始ページを開きます（設定を読んでから移動する）
        Assert.Equal(Prog.開始ページ, Prog.最初のページ)
    End Sub
End Class
