Partial Class AuctionForm
    Inherits System.Windows.Forms.Form

    Public WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
    Private WithEvents MainSplitter As System.Windows.Forms.SplitContainer
End Class
