''' <summary>
''' Offers two choices: sharing marks AuctionUtil as completed and opens a modal upgrade dialog,
''' while later clears the startup-form flag and closes this prompt.
''' </summary>
Public Class TrialPromptForm
    Private Sub ShareTrialButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShareTrialButton.Click
        '-----------------------------------------------------------------------
        ShareTrialButton.Enabled = False
        LaterButton.Enabled = False
        AuctionUtil.IsCompleted = True
        '-----------------------------------------------------------------------
        Dim aForm As Object = New ShareUpgradeForm()        'ロードする。
        aForm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        aForm.Dispose()

    End Sub

    Private Sub LaterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LaterButton.Click
        '-----------------------------------------------------------------------
        AuctionUtil.IsStartupFormShown = False
        Me.Close()
        '-----------------------------------------------------------------------
    End Sub
End Class
