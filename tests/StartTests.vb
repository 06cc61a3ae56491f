Public Class StartTests
    <Fact>
    Public Sub 起動するとメイン画面が開き設定が読み込まれる()
        Dim f = Prog.Main
        Assert.True(Ui(Function() f.Visible))
        Assert.Equal(Prog.利用者ID, Ui(Function() f.txtLoginID.Text))
    End Sub
End Class
