''' <summary>
''' Unlocks the program when the entered password matches a value joined from AuctionUtil members,
''' and offers ways to buy a key. A correct password may first show a late-bound BidDialog, then
''' stores the password through a hidden SettingsForm, deletes the file at AuctionUtil.PageUrl,
''' closes this form, sets AuctionUtil.IsCompleted and shows ShareUpgradeForm. A wrong password
''' shows an error and closes the form.
''' </summary>
Public Class RemittanceAuthForm

    Private Sub ExecuteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExecuteButton.Click
        Dim パスワード As String
        パスワード = Me.PasswordTextBox.Text
        ' The expected password is rebuilt on each click by joining seven AuctionUtil members in
        ' this fixed order, so reordering them changes the accepted value.
        If パスワード = AuctionUtil.ValuePrefix & AuctionUtil.KeySuffix & AuctionUtil.InstallPath & AuctionUtil.DatePrefix & AuctionUtil.ToFlag & AuctionUtil.RandomTag & AuctionUtil.ProductCode Then
            Dim オークション As New SettingsForm
            Dim 送金完了 As Object = New BidDialog
            Dim ABOUT As New AuctionForm

            ' The BidDialog is shown only when ItemTag is set and auto-login is off, and unless
            ' IsAutoLogin is true once the dialog closes, nothing is saved.
            If Not AuctionUtil.ItemTag = "" And Not AuctionUtil.IsAutoLogin Then
                送金完了.ShowDialog()
                If Not AuctionUtil.IsAutoLogin Then
                    Exit Sub
                End If
            End If

            オークション.Opacity = 0
            オークション.Show()
            オークション.SKN.Text = Me.PasswordTextBox.Text
            オークション.SaveSettings()

            MsgBox(AuctionUtil.PurchaseThanksMessage)
            Dim tmp As String = AuctionUtil.PageUrl
            If System.IO.File.Exists(tmp) Then
                ' A failed delete closes the form, but the steps after this block still run.
                Try
                    System.IO.File.Delete(tmp)
                Catch ex As Exception
                    Me.Close()
                End Try
            End If
            ' The form is closed before the upgrade message, IsCompleted and ShareUpgradeForm.
            Me.Close()
            MsgBox(AuctionUtil.UpgradeMessage)
            AuctionUtil.IsCompleted = True

            Dim f As Object = New ShareUpgradeForm
            f.ShowDialog()
        Else
            MsgBox(AuctionUtil.PasswordErrorMessage)
            Me.Close()
        End If
    End Sub

    Private Sub PasswordTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordTextBox.TextChanged
        ' Any edit, even clearing the box, enables the button.
        ExecuteButton.Enabled = True
    End Sub

    Private Sub MailAddressTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MailAddressTextBox.Click

        'アドレスをクリックすると、メールアプリを立ち上げます。
        Try
            System.Diagnostics.Process.Start("mailto:support@mail.example")
        Catch ex As Exception
            Clipboard.SetText("support@mail.example")
            MsgBox("アドレスを" & vbCrLf & "クリップボードへコピーしました")
        End Try

    End Sub

    Private Sub UnlockRequestButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnlockRequestButton.Click

        Dim ネット購入 As String = ""

        ネット購入 = "http://shop.vector.co.jp/service/servlet/NCart.Add?ITEM_NO=SR309760&site=v"

        Try
            Process.Start(ネット購入)
        Catch ex As Exception
            MsgBox("インターネットへ接続してください")
        End Try

    End Sub


    Private Sub YahooButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YahooButton.Click
        Dim ネット取得 As String = ""
        Try
            Dim URL As String
            URL = "http://web1.rental.example/gekisatu.html"
            Dim WC As New System.Net.WebClient
            ' Code page 932 is Shift_JIS, the encoding the downloaded page is read in.
            WC.Encoding = System.Text.Encoding.GetEncoding(932)
            Dim str As String = WC.DownloadString(URL)
            WC.Dispose()
            Dim tmp_StartTag, tmp_EndTag As Integer
            tmp_StartTag = 0
            ' Adding 10 skips the ten characters of the start marker, so the substring begins just
            ' after it.
            tmp_StartTag = str.IndexOf("Sokin_Url:") + 10
            tmp_EndTag = 0
            tmp_EndTag = str.IndexOf("Sokin_Url_end", tmp_StartTag)
            If tmp_StartTag <> -1 And tmp_EndTag <> -1 Then
                ネット取得 = str.Substring(tmp_StartTag, tmp_EndTag - tmp_StartTag).Trim
                ' A value not starting with http or https, or any download error, falls back to
                ' the fixed store address that UnlockRequestButton also opens.
                If Not ネット取得.StartsWith("http://", StringComparison.OrdinalIgnoreCase) AndAlso Not ネット取得.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then
                    ネット取得 = "http://shop.vector.co.jp/service/servlet/NCart.Add?ITEM_NO=SR309760&site=v"
                End If
            End If
        Catch ex As Exception
            ネット取得 = "http://shop.vector.co.jp/service/servlet/NCart.Add?ITEM_NO=SR309760&site=v"
        End Try


        Try
            Process.Start(ネット取得)
        Catch ex As Exception
            MsgBox("インターネットへ接続してください")
        End Try


    End Sub
End Class
