Public Class NoticeForm
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Close()
    End Sub

    Private Sub NoticeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Inverts whatever MaximizeBox value the form was designed with, so a form designed with
        ' the button shown opens without it.
        Me.MaximizeBox = Not Me.MaximizeBox
    End Sub

    Private Sub OrderButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OrderButton.Click
        Dim Url As String = "http://shop.vector.co.jp/service/servlet/NCart.Add?ITEM_NO=SR309760&site=v"
        Try

        Catch ex As Exception
            Url = "http://shop.vector.co.jp/service/servlet/NCart.Add?ITEM_NO=SR309760&site=v"
        End Try
        Try
            ' Opens the cart URL in the shell's default handler; any failure to launch is reported
            ' as a request to connect to the internet.
            Diagnostics.Process.Start(Url)
        Catch ex As Exception
            MsgBox("インターネットへ接続してください")
        End Try

    End Sub

    Private Sub UnlockKeyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnlockKeyButton.Click
        ' Opens the authentication form before closing this one.
        Dim mform As New Form送金認証
        mform.Show()
        Me.Close()
    End Sub

    Private Sub MailAddressTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MailAddressTextBox.Click
        Try
            ' Hands the mailto address to the default mail client; if that launch throws, the
            ' address is copied to the clipboard instead.
            Diagnostics.Process.Start("mailto:support@auction-helper.example")
        Catch ex As Exception
            'メールを開けない場合
            'クリップボードにコピー
            Clipboard.SetText("support@auction-helper.example")
            'メッセージ
            MsgBox("アドレスを" & vbNewLine & "クリップボードへコピーしました")
        End Try

    End Sub

    Private Sub NoticeForm_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        Me.Focus()
    End Sub

    Private Sub YahooButton_Click(sender As Object, e As EventArgs) Handles YahooButton.Click
        Dim TorikomiUrl As String = ""
        Try
            'これが、読み込みの為のメイン処理
            Dim tmpurl As String = "http://www.auction-helper.example/gekisatu.html"
            ' Downloads the page as a string decoded with code page 932, then disposes the client
            ' before parsing it.
            Dim mywc As New System.Net.WebClient

            mywc.Encoding = System.Text.Encoding.GetEncoding(932)
            Dim SrcData As String = mywc.DownloadString(tmpurl)
            mywc.Dispose()

            Dim fstart As Integer = 0
            ' Adds the 10 characters of "Sokin_Url:", so a marker at index 100 gives fstart 110,
            ' the first character of the link.
            fstart = SrcData.IndexOf("Sokin_Url:") + 10

            Dim fend As Integer = 0

            ' Searches for the end marker only after fstart; if it is absent, fend is -1 and
            ' TorikomiUrl stays empty.
            fend = SrcData.IndexOf("Sokin_Url_end", fstart)

            If fstart <> -1 And fend <> -1 Then
                'save
                TorikomiUrl = SrcData.Substring(fstart, fend - fstart).Trim
            End If

        Catch ex As Exception
            ' Any exception during download or parsing falls back to the fixed cart URL.
            TorikomiUrl = "http://shop.vector.co.jp/service/servlet/NCart.Add?ITEM_NO=SR309760&site=v"
        End Try

        Try
            ' Only absolute http or https addresses are launched, so an empty or malformed
            ' extracted link shows the connection message.
            If IsWebUrl(TorikomiUrl) Then
                Diagnostics.Process.Start(TorikomiUrl)
            Else
                MsgBox("インターネットへ接続してください")
            End If
        Catch ex As Exception
            MsgBox("インターネットへ接続してください")
        End Try
    End Sub

    Private Shared Function IsWebUrl(ByVal value As String) As Boolean
        Dim parsed As System.Uri = Nothing
        Return System.Uri.TryCreate(value, System.UriKind.Absolute, parsed) AndAlso
            (parsed.Scheme = System.Uri.UriSchemeHttp OrElse parsed.Scheme = System.Uri.UriSchemeHttps)
    End Function
End Class
