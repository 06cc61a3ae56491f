Imports System.Text
Imports System.Security.Cryptography
Imports System.IO

''' <summary>
''' Holds the application's settings, flags and counters as shared module fields that the forms read
''' and write directly, along with helpers for encryption, form display and site login. CryptText
''' sends text to EncryptText or DecryptText with CryptPassword; both derive a DES key and IV from
''' the password through ResizeBytes and pass text as Base64 of UTF-8 bytes. CheckGuestLogin reads
''' the main browser's page text and, when it shows the guest greeting, calls AutoLogin. AutoLogin
''' logs out, opens the login page, fills in the credentials from AuctionForm and submits.
''' ShowStartupForm and ShowReminderForm share the IsStartupFormShown flag, so once either has
''' opened its form, neither opens another.
''' </summary>
Module AuctionUtil
    Public CryptKeyBytes() As Byte
    Public CryptIvBytes() As Byte

    Public BidOptionsInfo() As String
    Public LayoutInfo() As String

    Public TrialEndDate As Date
    Public DaysLeft As String
    Public HoursLeft As String
    Public MinutesLeft As String
    Public SecondsLeft As String


    Public YahooUserId As String = ""
    Public YahooPassword As String = ""
    Public MailTitle As String = ""
    Public MailDestinationName1 As String = ""
    Public SenderName1 As String = ""
    Public SenderAddress1 As String = ""
    Public RecipientName1 As String = ""
    Public RecipientAddress1 As String = ""
    Public MailDestinationName2 As String = ""
    Public SenderName2 As String = ""
    Public SenderAddress2 As String = ""
    Public RecipientName2 As String = ""
    Public RecipientAddress2 As String = ""
    Public SmtpServer As String = ""
    Public PortalSiteUrl As String = ""
    Public ItemTag As String = ""
    Public ProtectionPassword As String = ""

    Public AskPasswordForPersonalData As Boolean = False

    Public LogoutAfterBid As Boolean = False


    Public IsTradeFormSemiTransparent As Boolean = False

    Public IsAutoLogin As Boolean = False
    Public IsProtectionPasswordEntered As Boolean = False
    Public SkipStartupPassword As Boolean = False

    Public SettingsLengthSum As Integer = 0
    Public PageHtml As String = ""
    Public PageIndex As Integer = 0
    Public PageUrl As String = ""

    Public StartHeight As String = ""
    Public StartWidth As String = ""
    Public StartWindowState As String = ""
    Public StartInfoLastField As String = ""

    Public SavedLayoutIndex As Integer = 1
    Public LinkSeparator As String = "/l;"

    Public PopServer As String = ""
    Public MailAccountName As String = ""
    Public MailAccountPassword As String = ""

    Public PriceUpdateEnabled As Boolean = False
    Public SoftwareUpdateEnabled As Boolean = False
    Public ShowLastPageAtStart As Boolean = False
    Public ExitAfterAuction As Boolean = False
    Public IsCompleted As Boolean = False
    Public MinimizeToTray As Boolean = False

    Public CryptPassword As String = ""
    Public NoAuctionLog As Boolean = False
    Public SmtpPortOption As String = "0"

    'パスワードが間違っている
    Public PasswordErrorMessage As String = "パスワードが間違っています"

    Public FailCount As Integer = 0

    Public KeySuffix As String = "kiS"

    Public FileVersionText As String = ""
    Public IsTradeContactFormOpen As Boolean = False
    Public ValuePrefix As String = "Ge"
    Public FieldSeparator As String = ":p"
    Public ListSeparator As String = ",."

    Public PurchaseThanksMessage As String = "ご購入ありがとうございます。今後「dallanor」のアップデート情報は作者HPからご確認ください" & vbNewLine & "パスワードは、大切に保管してください。"

    Public MarkerPrefix As String = "@["
    Public IsGuestLoginChecked As Boolean = False
    Public CurrentUrl As String = ""
    Public HasSavedLogin As Boolean = False
    Public ItemQuantity As Integer = 0
    Public RandomTag As String = "RAN"
    Public ItemCount As Integer = 0
    ''' <summary>
    ''' Bounds are inclusive, so this starts as one row of four columns.
    ''' </summary>
    Public MailHeaderTable(0, 3) As String
    Public MailHeaderRow As Integer = 0
    Public InstallPath As String = "atu\20"

    Public IsPausedAtLimit As Boolean = False
    Public IsDisarmedMailStopped As Boolean = False


    Public UpgradeMessage As String = "dallanorを現在の【フリー版】→【シェアウェア版】へ" + vbNewLine & _
                          "自動的にアップデートし再起動します" + vbNewLine & vbNewLine + _
                          "再起動後全ての機能が使用可能になります"

    Public InsuranceCheckPrice As Integer = 0

    Public IsPageInfoRead As Boolean = False

    Public IsBidRequested As Boolean = False
    Public TimeLeftText As String = ""
    Public ToFlag As String = "/TO"
    ''' <summary>
    ''' Starts at -1 rather than 0, so it differs from any zero countdown value.
    ''' </summary>
    Public TimeLeft As Integer = -1
    Public StatusTicks As Integer = 0
    Public UpdateNoticeState As Integer = 0
    Public IsBlinkOn As Boolean = True
    Public Status As String = ""
    Public DatePrefix As String = "12/"
    Public SellerPanesEnabled As Boolean = True
    Public IsOnAuctionPage As Boolean = False
    Public AreSellerLinksRead As Boolean = False
    Public IsCountingDown As Boolean = False
    Public ProductCode As String = "EKO_2"
    Public IsStoreAuction As Boolean = False
    Public HasPendingUpdate As Boolean = False

    Public AuctionId As String = ""
    Public RatingUrl As String = ""
    Public SellerAuctionsUrl As String = ""
    Public QuestionUrl As String = ""
    Public IsStartupFormShown As Boolean = False

    Public StartupDelay As Integer = 0
    Public IsMinimized As Boolean = False
    Public LastAuctionUrl As String = ""
    Public BidCount As Integer = 0
    Public DisarmedMailCount As Integer = 0

    Public CountdownTicks As Integer = 0


    Public IsInsuranceBidEnabled As Boolean = True

    Public LoginPromptState As Integer = 0

    Public IsSilent As Boolean = False
    Public BidFieldValue As Integer = 0
    Public LastBidAmount As Integer = 0
    Public PollCount As Integer = 0
    Public PageText As String = ""
    Public IsRebidding As Boolean = False
    Public IsExpired As Boolean = False
    Public IsRatingBrowserLoaded As Boolean = False
    Public IsSellerAuctionsBrowserLoaded As Boolean = False
    Public IsQuestionBrowserLoaded As Boolean = False
    Public IsMainBrowserLoaded As Boolean = False
    ''' <summary>
    ''' Declared without a type, so these two are Object fields holding a Boolean.
    ''' </summary>
    Public IsWaitingForPageLoad = False
    Public IsWaitingForPageLoadSilently = False
    Public IsSleeping As Boolean = False
    Public IsReloading As Boolean = False

    Public IsUpdatingCurrentUrl As Boolean = False
    Public IsSearchEnabled As Boolean = True

    Public RetryAttempts As Integer = 0

    Public StatusErrorCount As Integer = 0
    Public BidAuctionUrl As String = ""

    Public IsBidRoundStarted As Boolean = False

    Public BidPageText As String = ""


    Public RoundBidCount As Integer = 0

    Public IsResultShown As Boolean = False

    Public IsResultSaved As Boolean = False

    Public IsNavigationAllowed As Boolean = True

    Public HasBuyNowPrice As Boolean = False
    Public HasNoAutoExtension As Boolean = False
    Public IsMuted As Boolean = False
    Public LeftOffset As Integer = 0
    Public LayoutIndex As Integer = 0

    Public AuctionPathIndex As Integer = 0
    Public CurrentPrice As Integer = 0
    Public VersionIndex As Integer = 55
    Public IsDefaultEnabled As Boolean = True

    Public SavedVersionIndex As String = "0"
    Public DefaultNote As String = ""

    ''' <summary>
    ''' Mode 0 encrypts and any other value decrypts, both with the shared CryptPassword. With no
    ''' declared return type, the Base64 or plain string comes back as Object.
    ''' </summary>
    Public Function CryptText(ByVal text As String, ByVal mode As Integer)
        Dim result
        If mode = 0 Then
            result = AuctionUtil.EncryptText(text, AuctionUtil.CryptPassword)
        Else
            result = AuctionUtil.DecryptText(text, AuctionUtil.CryptPassword)
        End If
        Return result
    End Function

    'バイド数を取得する
    Public Function GetShiftJisByteCount(ByVal text As String) As Integer
        Dim enc As Encoding = Encoding.GetEncoding("Shift_JIS")
        Return enc.GetByteCount(text)
    End Function

    ''' <summary>
    ''' Opacity 0 keeps the form invisible. Show runs before SaveSettings so that the form loads and
    ''' its controls exist when the settings are written.
    ''' </summary>
    Public Sub ShowHiddenForm()
        Dim frm As New SettingsForm()
        frm.Opacity = 0
        frm.Show()
        frm.SaveSettings()
    End Sub

    Public Sub ShowTrialExpiredDialog()
        Dim answer As Long = 0
        answer = MsgBox("試用期間が過ぎました、続きは製品版をご利用ください。" & vbNewLine & "制限解除画面を表示しますか？", MsgBoxStyle.YesNo, "確認")
        ' Only a Yes answer opens the license form modally; No simply returns.
        Select Case answer
            Case MsgBoxResult.Yes
                My.Forms.LicenseForm.ShowDialog()
        End Select

    End Sub

    Public Sub ShowStartupForm()
        Try
            ' The flag is set before Show, and any exception is swallowed, so a failed Show still
            ' blocks later attempts from both this method and ShowReminderForm.
            If AuctionUtil.IsStartupFormShown = False Then
                Dim frm As New GuideForm()
                AuctionUtil.IsStartupFormShown = True
                frm.Show()
            End If
        Catch e As Exception

        End Try
    End Sub
    Public Sub ShowReminderForm()
        Try
            ' Shares IsStartupFormShown with ShowStartupForm, so only the first of the two to run
            ' opens its form.
            If AuctionUtil.IsStartupFormShown = False Then
                Dim frm As New TrialPromptForm()
                AuctionUtil.IsStartupFormShown = True
                frm.Show()
            End If
        Catch e As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Encrypts the UTF-8 bytes of the text with DES and returns them as Base64. DecryptText
    ''' reverses this only when it is given the same password.
    ''' </summary>
    Public Function EncryptText(ByVal plainText As String, ByVal password As String) As String
        Dim dataBytes() As Byte = Encoding.UTF8.GetBytes(plainText)
        Dim keyBytes As Byte()
        Dim cryptStream As CryptoStream

        Dim des As New DESCryptoServiceProvider()
        Dim transform As ICryptoTransform

        keyBytes = Encoding.UTF8.GetBytes(password)
        ' DES uses an 8-byte key and an 8-byte IV. Both come from the same password bytes through
        ' ResizeBytes, so the key and the IV are identical.
        des.Key = ResizeBytes(keyBytes, des.Key.Length)
        des.IV = ResizeBytes(keyBytes, des.IV.Length)

        Dim memStream As New MemoryStream()
        transform = des.CreateEncryptor()
        cryptStream = New CryptoStream(memStream, transform, CryptoStreamMode.Write)

        cryptStream.Write(dataBytes, 0, dataBytes.Length)
        ' FlushFinalBlock writes the padded last block, so the output is a whole number of 8-byte
        ' blocks. For example, 5 bytes of text become 8 bytes, which is 12 Base64 characters.
        cryptStream.FlushFinalBlock()
        ' The keyBytes variable is reused here to hold the ciphertext.
        keyBytes = memStream.ToArray()

        cryptStream.Close()
        memStream.Close()
        Return Convert.ToBase64String(keyBytes)
    End Function

    ''' <summary>
    ''' Mirrors EncryptText: it decodes the Base64, then decrypts with a key and IV derived the same
    ''' way. Nothing is caught, so malformed Base64 or a wrong password raises an exception to the
    ''' caller.
    ''' </summary>
    Public Function DecryptText(ByVal cipherText As String, ByVal password As String) As String
        Dim dataBytes As Byte()
        Dim keyBytes As Byte()
        Dim cryptStream As CryptoStream

        Dim des As New DESCryptoServiceProvider()
        Dim transform As ICryptoTransform

        keyBytes = Encoding.UTF8.GetBytes(password)
        des.Key = ResizeBytes(keyBytes, des.Key.Length)
        des.IV = ResizeBytes(keyBytes, des.IV.Length)

        ' Throws FormatException when the input is not valid Base64.
        dataBytes = Convert.FromBase64String(cipherText)

        Dim memStream As New MemoryStream(dataBytes)
        transform = des.CreateDecryptor()
        cryptStream = New CryptoStream(memStream, transform, CryptoStreamMode.Read)
        ' Reading through the CryptoStream decrypts and strips the padding. The bytes are decoded
        ' as UTF-8 to match EncryptText.
        Dim reader As New StreamReader(cryptStream, Encoding.UTF8)
        Dim plainText As String = reader.ReadToEnd()
        reader.Close()

        cryptStream.Close()
        memStream.Close()

        Return plainText


    End Function
    ''' <summary>
    ''' Fits source into exactly size bytes. A shorter or equal source is copied, and any remaining
    ''' bytes stay zero. A longer source is folded in with XOR, wrapping around: with size 8 and 10
    ''' source bytes, bytes 0 to 7 fill positions 0 to 7, then bytes 8 and 9 are XORed into
    ''' positions 0 and 1.
    ''' </summary>
    Private Function ResizeBytes(ByVal source As Byte(), ByVal size As Integer) As Byte()
        Dim result(size - 1) As Byte
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        If source.Length <= size Then
            For i = 0 To source.Length - 1
                result(i) = source(i)
            Next
        Else
            k = 0
            For j = 0 To source.Length - 1
                result(k) = CByte(result(k) Xor source(j))
                k += 1
                If k >= result.Length Then
                    k = 0
                End If
            Next
        End If

        Return result

    End Function
    Public Sub CheckGuestLogin()
        Dim pageText As String = ""
        Dim gotText As Boolean = False

        Try

            ' Retries until the page text can be read. Reading throws while the document is
            ' missing or has no elements.
            While Not gotText
                Try
                    pageText = My.Forms.AuctionForm.MainBrowser.Document.All(0).InnerText.ToString()

                    gotText = True

                Catch ex As Exception
                    ' When the browser is no longer busy, the loop gives up and pageText stays
                    ' empty, so no login is attempted.
                    If Not My.Forms.AuctionForm.MainBrowser.IsBusy Then
                        Exit While
                    End If
                    ' Waits 100 ms and pumps messages so the browser can finish loading on this
                    ' same thread.
                    System.Threading.Thread.Sleep(100)
                    System.Windows.Forms.Application.DoEvents()
                End Try
            End While

            ' The page shows this greeting only when no one is logged in.
            If pageText.IndexOf("ゲスト" + " さん") <> -1 Then
                AutoLogin()
                ' Waits 1.5 seconds after submitting the login, then reloads the page so it shows
                ' the logged-in state.
                My.Forms.AuctionForm.SleepWithTimersStopped(1500)
                My.Forms.AuctionForm.MainBrowser.Refresh()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the login on AuctionForm.Browser. Each navigation is followed by a message-pumping wait
    ''' until the page is complete, so the steps happen in order on the UI thread.
    ''' </summary>
    Public Sub AutoLogin()
        Dim old_url As String = ""

        Try

            old_url = AuctionUtil.CurrentUrl
            ' Logs out first, so the login form is shown even when a session already exists.
            My.Forms.AuctionForm.Browser.Navigate("http://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&logout=1&.src=auc&.done=http://auctions.yahoo.co.jp/jp")
            ' Blocks until loading is complete while still processing window messages. The loop
            ' has no time limit.
            While My.Forms.AuctionForm.Browser.ReadyState <> WebBrowserReadyState.Complete
                My.Application.DoEvents()
            End While

            My.Forms.AuctionForm.Browser.Navigate("https://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&.src=auc&.done=http://auctions.yahoo.co.jp/jp")
            While My.Forms.AuctionForm.Browser.ReadyState <> WebBrowserReadyState.Complete
                My.Application.DoEvents()
            End While


            ' Each lookup takes element 0, so a page without a matching field throws. The catch
            ' below then ends the login silently, before the success message.
            Dim eLoginID As HtmlElementCollection = My.Forms.AuctionForm.Browser.Document.All.GetElementsByName("login")

            eLoginID(0).SetAttribute("VALUE", My.Forms.AuctionForm.LoginIdTextBox.Text) '←ここにログインID「hogehoge」 
            eLoginID = My.Forms.AuctionForm.Browser.Document.All.GetElementsByName("passwd")

            eLoginID(0).SetAttribute("VALUE", My.Forms.AuctionForm.PasswordTextBox.Text) '←ここにパスワード「foofoo」 
            eLoginID = My.Forms.AuctionForm.Browser.Document.All.GetElementsByName(".persistent")


            ' Ticks the keep-me-logged-in checkbox before the form is submitted.
            eLoginID(0).SetAttribute("checked", "true")

            ' Submits the first form on the page, which is taken to be the login form.
            My.Forms.AuctionForm.Browser.Document.Forms(0).InvokeMember("submit")

            ' Reached only when every step above succeeded. It appends a blank line, a timestamp
            ' and a completion message to the result log.
            My.Forms.AuctionForm.ResultTextBox.Text = String.Concat(My.Forms.AuctionForm.ResultTextBox.Text + vbNewLine, vbNewLine) & My.Forms.AuctionForm.GetTimestamp() & "準備ログイン完了"
        Catch e As Exception

        End Try
    End Sub

End Module
