Partial Class AuctionForm
    Inherits System.Windows.Forms.Form

End Class
