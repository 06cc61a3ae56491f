Imports System.IO
Imports TKMP.Net
Imports System.Web.Security.Membership

Public Class SettingsForm
    ''' <summary>
    ''' Closes without writing anything, so any edits made since the form loaded are discarded.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        'キャンセル ボタン処理
        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes every setting to GekiInfo.dat, then closes the form and offers a restart. The file is
    ''' a series of two-line pairs: a tag line "[n]" followed by exactly one value line. Text values
    ''' go through TransformValue(…, 0), which gives DES-encrypted Base64. Checkbox values are
    ''' written as "True"/"False", and [28] and [35] are written as plain text. SettingsForm_Load
    ''' and SaveSettings depend on this same layout, so renumbering a tag or adding a field means
    ''' changing all three.
    ''' </summary>
    Private Sub BtnHozon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHozon.Click
        '保存 ボタン処理
        '設定ファイル書き込み
        Dim INIpath As String = "C:\"
        Dim liLen As Integer = 0
        ' Sums the lengths of 20 text boxes; the sum is stored encrypted as [18] and copied into
        ' AuctionUtil.SettingsLengthSum. For example, user ID "abc" and password "xy" with every
        ' other box empty gives 3 + 2 = 5. _txtFromPass is not part of the sum, so changing only
        ' the protection password leaves [18] unchanged.
        liLen = Me._txtUserID.Text.Length + Me._txtPassWord.Text.Length + Me.txtメールタイトル.Text.Length + Me.txt画面あて先1.Text.Length + Me.txt送信者名1.Text.Length + Me.txt送信者アドレス1.Text.Length + Me.txt受信者名1.Text.Length + Me._txtMail_1.Text.Length + Me.txt画面あて先2.Text.Length + Me.txt送信者名2.Text.Length + Me.txt送信者アドレス2.Text.Length + Me.txt受信者名2.Text.Length + Me._txtMail_2.Text.Length + Me._txtSMTP.Text.Length + Me._txtPotalSite.Text.Length + Me.txt起動パスワード.Text.Length + Me.SKN.Text.Length + Me._txtPOP.Text.Length + Me._txtMail_U_ID.Text.Length + Me._txtMailPass.Text.Length

        ' The file is placed in the process's current directory, and the loader looks in the same
        ' place, so both must run with the same current directory.
        Dim sPath As String = Directory.GetCurrentDirectory()
        Dim sFiName As String = sPath & "\GekiInfo.dat"
        Dim objWr As StreamWriter
        objWr = Nothing
        ' False overwrites any existing file. Every value written is Base64, "True"/"False" or a
        ' short flag, and the reader opens the file with the same Encoding.Default.
        objWr = New StreamWriter(sFiName, False, System.Text.Encoding.Default)
        objWr.Write("[1]" & vbCrLf) 'ユーザーID
        objWr.Write(TransformValue(Me._txtUserID.Text, 0) & vbCrLf)
        objWr.Write("[2]" & vbCrLf) 'パスワード
        objWr.Write(TransformValue(Me._txtPassWord.Text, 0) & vbCrLf)
        objWr.Write("[3]" & vbCrLf) 'メールタイトル
        objWr.Write(TransformValue(Me.txtメールタイトル.Text, 0) & vbCrLf)

        objWr.Write("[4]" & vbCrLf) '画面表示１
        objWr.Write(TransformValue(Me.txt画面あて先1.Text, 0) & vbCrLf)
        objWr.Write("[5]" & vbCrLf) '送信者名（送り主）1
        objWr.Write(TransformValue(Me.txt送信者名1.Text, 0) & vbCrLf)
        objWr.Write("[6]" & vbCrLf) '送信者アドレス1
        objWr.Write(TransformValue(Me.txt送信者アドレス1.Text, 0) & vbCrLf)
        objWr.Write("[7]" & vbCrLf) '受信者名1
        objWr.Write(TransformValue(Me.txt受信者名1.Text, 0) & vbCrLf)
        objWr.Write("[8]" & vbCrLf) '受信者アドレス(携帯)1
        objWr.Write(TransformValue(Me._txtMail_1.Text, 0) & vbCrLf)

        objWr.Write("[9]" & vbCrLf) '画面表示２
        objWr.Write(TransformValue(Me.txt画面あて先2.Text, 0) & vbCrLf)
        objWr.Write("[10]" & vbCrLf) '送信者名（送り主）2
        objWr.Write(TransformValue(Me.txt送信者名2.Text, 0) & vbCrLf)
        objWr.Write("[11]" & vbCrLf) '送信者アドレス2
        objWr.Write(TransformValue(Me.txt送信者アドレス2.Text, 0) & vbCrLf)
        objWr.Write("[12]" & vbCrLf) '受信者名2
        objWr.Write(TransformValue(Me.txt受信者名2.Text, 0) & vbCrLf)
        objWr.Write("[13]" & vbCrLf) '受信者アドレス(携帯)2
        objWr.Write(TransformValue(Me._txtMail_2.Text, 0) & vbCrLf)

        objWr.Write("[14]" & vbCrLf) 'SMTPサーバーアドレス
        objWr.Write(TransformValue(Me._txtSMTP.Text, 0) & vbCrLf)
        objWr.Write("[15]" & vbCrLf) 'ポータルサイト
        objWr.Write(TransformValue(Me._txtPotalSite.Text, 0) & vbCrLf)

        objWr.Write("[16]" & vbCrLf) '起動パスワード
        objWr.Write(TransformValue(Me.txt起動パスワード.Text, 0) & vbCrLf)

        objWr.Write("[17]" & vbCrLf) 'パスワード確認を求めない
        ' VB turns a Boolean joined to a string into "True" or "False". The loader checks for
        ' exactly "True", so any other text reads back as unchecked.
        objWr.Write(Me.Chk確認OFF.Checked & vbCrLf)

        '入力項目の文字数
        objWr.Write("[18]" & vbCrLf)
        ' The length sum is encrypted like the text fields, so the loader must decrypt it before
        ' CInt can parse it.
        objWr.Write(TransformValue(CStr(liLen), 0) & vbCrLf)

        objWr.Write("[19]" & vbCrLf) '送金認証キー
        objWr.Write(TransformValue(Me.SKN.Text, 0) & vbCrLf)

        objWr.Write("[20]" & vbCrLf) 'POPサーバー
        objWr.Write(TransformValue(Me._txtPOP.Text, 0) & vbCrLf)
        objWr.Write("[21]" & vbCrLf) 'アカウント名
        objWr.Write(TransformValue(Me._txtMail_U_ID.Text, 0) & vbCrLf)
        objWr.Write("[22]" & vbCrLf) 'パスワード
        objWr.Write(TransformValue(Me._txtMailPass.Text, 0) & vbCrLf)

        objWr.Write("[23]" & vbCrLf) '　価格更新機能起動
        objWr.Write(Me.Chk価格更新.Checked & vbCrLf)
        objWr.Write("[24]" & vbCrLf) '　ソフト更新機能起動
        objWr.Write(Me.Chkソフト更新.Checked & vbCrLf)
        objWr.Write("[25]" & vbCrLf) '　起動時最後に開いたページ表示
        objWr.Write(Me.ChkEndpage.Checked & vbCrLf)
        ' This option is also applied to AuctionUtil straight away, in addition to being written
        ' to the file; the other options only take effect after a restart, as the later prompt
        ' says.
        If Me.ChkEndpage.Checked = True Then
            AuctionUtil.ShowLastPageAtStart = True
        Else
            AuctionUtil.ShowLastPageAtStart = False
        End If


        objWr.Write("[26]" & vbCrLf) '　自動入札終了後ソフト終了
        objWr.Write(Me._chkAuctionEnd.Checked & vbCrLf)
        objWr.Write("[27]" & vbCrLf) '　「起動時、通知なしに自動更新を行う」
        objWr.Write(Me._chkAutoUpdate.Checked & vbCrLf)
        objWr.Write("[28]" & vbCrLf)
        ' Written without encryption. The loader reads it back as plain text into
        ' AuctionUtil.SavedVersionIndex, not into VersionIndex.
        objWr.Write(AuctionUtil.VersionIndex & vbCrLf)
        objWr.Write("[29]" & vbCrLf) '　最小化時、タスクトレイへ格納を行う
        objWr.Write(Me.Chk_TaskIn.Checked & vbCrLf)
        objWr.Write("[30]" & vbCrLf) '保護パスワード
        objWr.Write(TransformValue(Me._txtFromPass.Text, 0) & vbCrLf)

        ' [31] is always written. When AuctionUtil.CryptPassword is empty, an 8-character value
        ' from Membership.GeneratePassword (requiring zero non-alphanumeric characters) is stored
        ' instead. Only SaveSettings also copies that generated value back into
        ' AuctionUtil.CryptPassword; here the shared value stays as it is until [31] is read back
        ' on load.
        If AuctionUtil.CryptPassword = "" Then
            '保護パスワードが設定されていない場合は、安全の為、自動設定を行う
            Dim sPass As String = GeneratePassword(8, 0)
            objWr.Write("[31]" & vbCrLf)
            objWr.Write(TransformValue(sPass, 0) & vbCrLf)
        Else
            objWr.Write("[31]" & vbCrLf)
            objWr.Write(TransformValue(AuctionUtil.CryptPassword, 0) & vbCrLf)
        End If
        objWr.Write("[32]" & vbCrLf) '　個人データ閲覧時パスを求める有無
        objWr.Write(Me._chk_kojin.Checked & vbCrLf)

        objWr.Write("[33]" & vbCrLf) '　自動入札終了後ログアウト
        objWr.Write(Me._chk_logout.Checked & vbCrLf)

        objWr.Write("[34]" & vbCrLf) '　Auction Logを記録しない
        objWr.Write(Me._chk_AucLogHozon.Checked & vbCrLf)

        ' The port choice is stored as "1" for 25 and "2" for 587. If neither radio button is
        ' checked, no [35] pair is written at all, and the loader then leaves both buttons as they
        ' are.
        If _rdi_25port.Checked = True Then
            objWr.Write("[35]" & vbCrLf) '　25番ポート
            objWr.Write("1" & vbCrLf)
        ElseIf _rdi_587port.Checked = True Then
            objWr.Write("[35]" & vbCrLf) '　587番ポート
            objWr.Write("2" & vbCrLf)
        End If

        ' This must come from the same liLen that was written to [18]. Otherwise a later load in
        ' this process would see a mismatch and treat the file as broken.
        AuctionUtil.SettingsLengthSum = liLen '文字列の補正文字
        ' Closing the writer flushes it, so the file is complete before the restart helper below
        ' can start.
        objWr.Close()
        ' Close does not end this handler; the confirmation and restart prompts below still run
        ' after the form has gone.
        Me.Close()

        ' The restart is done through GekiUpdate.exe, looked up in the same current directory as
        ' the settings file.
        Dim 再起動path As String = sPath & "\GekiUpdate.exe"
        Dim myProcess As New System.Diagnostics.ProcessStartInfo()
        Dim result As Long = 0

        MsgBox("設定を保存しました")

        result = MsgBox("設定は再起動後に有効になります" & vbCrLf & "「dallanor」をいますぐ再起動しますか？", MsgBoxStyle.YesNo, "確認")

        ' Yes launches the helper with the argument "Re_start", and End then terminates this
        ' process immediately without raising further form events. No does nothing.
        Select Case result
            Case MsgBoxResult.Yes

                ' If the helper is missing, nothing is launched and the user is told to restart by
                ' hand.
                If System.IO.File.Exists(再起動path) = True Then
                    myProcess.FileName = 再起動path
                    myProcess.Arguments = "Re_start"

                    System.Diagnostics.Process.Start(myProcess)
                    End
                Else
                    MsgBox("自動再起動できません" & vbCrLf & "手動で再起動後設定が有効になります")
                End If
            Case MsgBoxResult.No
        End Select
    End Sub
    ''' <summary>
    ''' Fills the controls from GekiInfo.dat in two passes over the file. The first pass only looks
    ''' for [18] and compares its decrypted length sum with AuctionUtil.SettingsLengthSum. A missing
    ''' [18] or a different sum clears the fields, reports a broken file and stops. The second pass
    ''' walks every tag/value pair and fills the matching control or AuctionUtil member. Any
    ''' exception, such as invalid Base64 or a failed DES decrypt, lands in the Catch and is handled
    ''' the same way as a broken file.
    ''' </summary>
    Private Sub SettingsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '設定データ読み込み


        Dim objFS As System.IO.StreamReader = Nothing
        Try

            Dim line As String
            Dim r As Integer = 0
            Dim k As Boolean = False
            Dim sPath As String = Directory.GetCurrentDirectory()
            Dim sFiName As String = sPath & "\GekiInfo.dat"
            Dim st As String = AuctionUtil.PageHtml
            ' Compares AuctionUtil.PageHtml with a concatenation of seven AuctionUtil members.
            ' When they match, the remittance authentication button is disabled and relabelled as
            ' authenticated. This runs before the file check, so it applies even when no settings
            ' file exists.
            If st = AuctionUtil.ValuePrefix & AuctionUtil.KeySuffix & AuctionUtil.InstallPath & AuctionUtil.DatePrefix & AuctionUtil.ToFlag & AuctionUtil.RandomTag & AuctionUtil.ProductCode Then
                Me._btnSoukinNIn.Enabled = False
                Me._btnSoukinNIn.Text = "認証済み"
            End If
            ' With no settings file, the controls keep their designer defaults and no message is
            ' shown. Exit Sub inside Try still runs Finally, where objFS is still Nothing.
            If Not System.IO.File.Exists(sFiName) Then
                Exit Sub
            End If
            line = ""
            objFS = New System.IO.StreamReader(sFiName, System.Text.Encoding.Default)
            ' ReadLine returns Nothing at end of file. The Nothing test comes after the Select, so
            ' every real line is matched first. Each tag reads its own value line, and Base64
            ' values never contain brackets, so an encrypted value cannot be taken for a tag.
            Do
                line = objFS.ReadLine()
                Select Case line
                    Case "[18]"
                        ' If [18] is the very last line, ReadLine returns Nothing here,
                        ' Convert.FromBase64String throws on it, and control goes to the Catch.
                        r = CInt(TransformValue(objFS.ReadLine(), 1))
                        k = True
                End Select
                If line Is Nothing Then Exit Do
            Loop
            ' The first reader is closed here before objFS is reassigned to a second reader that
            ' starts again from the top of the file.
            objFS.Close()
            If k = False Then
                ClearFields()
                MsgBox("設定ファイルが壊れています！再度初期設定を行ってください")
                Exit Sub
            End If
            ' For example, if [18] decrypts to "5" but AuctionUtil.SettingsLengthSum holds 7, the
            ' fields are cleared and no tag is read into the controls.
            If AuctionUtil.SettingsLengthSum <> r Then
                ClearFields()
                MsgBox("設定ファイルが壊れています！再度初期設定を行ってください")
                Exit Sub
            End If
            line = ""
            objFS = New System.IO.StreamReader(sFiName, System.Text.Encoding.Default)
            Do
                line = objFS.ReadLine()
                Select Case line
                    Case "[1]"
                        Me._txtUserID.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[2]"
                        Me._txtPassWord.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[3]"
                        Me.txtメールタイトル.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[4]"
                        Me.txt画面あて先1.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[5]"
                        Me.txt送信者名1.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[6]"
                        Me.txt送信者アドレス1.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[7]"
                        Me.txt受信者名1.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[8]"
                        Me._txtMail_1.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[9]"
                        Me.txt画面あて先2.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[10]"
                        Me.txt送信者名2.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[11]"
                        Me.txt送信者アドレス2.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[12]"
                        Me.txt受信者名2.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[13]"
                        Me._txtMail_2.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[14]"
                        Me._txtSMTP.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[15]"
                        Me._txtPotalSite.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[16]"
                        Me.txt起動パスワード.Text = TransformValue(objFS.ReadLine(), 1)
                    ' Only the exact text "True" checks the box; any other value unchecks it. The
                    ' other checkbox tags below follow the same rule.
                    Case "[17]" '「パスワード入力を求めない」オプション機能
                        Dim sLine As String = objFS.ReadLine()
                        If sLine = "True" Then
                            Me.Chk確認OFF.Checked = True
                        Else
                            Me.Chk確認OFF.Checked = False
                        End If
                    Case "[18]"
                        ' Reading this line here consumes the [18] value so it is not examined as
                        ' a tag. The check against SettingsLengthSum was already done in the first
                        ' pass.
                        r = CInt(TransformValue(objFS.ReadLine(), 1))
                    Case "[19]"  '送金認証キー
                        Me.SKN.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[20]"  'POPサーバー
                        Me._txtPOP.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[21]"  'アカウント名
                        Me._txtMail_U_ID.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[22]"  'パスワード
                        Me._txtMailPass.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[23]" '価格更新機能起動
                        Dim sLine As String = objFS.ReadLine()
                        If sLine = "True" Then
                            Me.Chk価格更新.Checked = True
                        Else
                            Me.Chk価格更新.Checked = False
                        End If
                    Case "[24]" 'ソフト更新機能起動
                        Dim sLine As String = objFS.ReadLine()
                        If sLine = "True" Then
                            Me.Chkソフト更新.Checked = True
                        Else
                            Me.Chkソフト更新.Checked = False
                        End If
                    Case "[25]" '起動時前回終了時のページを表示する機能
                        Dim sLine As String = objFS.ReadLine()
                        If sLine = "True" Then
                            Me.ChkEndpage.Checked = True
                        Else
                            Me.ChkEndpage.Checked = False
                        End If
                    Case "[26]" '自動入札終了後、ソフトも終了
                        Dim sLine As String = objFS.ReadLine()
                        If sLine = "True" Then
                            Me._chkAuctionEnd.Checked = True
                        Else
                            Me._chkAuctionEnd.Checked = False
                        End If
                    Case "[27]" '「起動時、ソフト更新確認機能をオンにする」がオンになっている際に起動時、通知画面を表示することなく、自動的に「dallanor」を最新の状態に更新します。
                        Dim sLine As String = objFS.ReadLine()
                        If sLine = "True" Then
                            Me._chkAutoUpdate.Checked = True
                        Else
                            Me._chkAutoUpdate.Checked = False
                        End If
                    Case "[28]"
                        ' Read as plain text to match the unencrypted write.
                        AuctionUtil.SavedVersionIndex = objFS.ReadLine()

                    Case "[29]"
                        Dim sLine As String = objFS.ReadLine()
                        If sLine = "True" Then
                            Me.Chk_TaskIn.Checked = True
                        Else
                            Me.Chk_TaskIn.Checked = False
                        End If
                    Case "[30]" '保護パスワードの読み込み
                        Me._txtFromPass.Text = TransformValue(objFS.ReadLine(), 1)
                    Case "[31]"
                        ' The decrypted value becomes AuctionUtil.CryptPassword, which both save
                        ' methods read when they write [31].
                        AuctionUtil.CryptPassword = TransformValue(objFS.ReadLine(), 1)

                    Case "[32]"
                        Dim sLine As String = objFS.ReadLine()
                        If sLine = "True" Then
                            Me._chk_kojin.Checked = True
                        Else
                            Me._chk_kojin.Checked = False
                        End If
                    Case "[33]"
                        Dim sLine As String = objFS.ReadLine()
                        If sLine = "True" Then
                            Me._chk_logout.Checked = True
                        Else
                            Me._chk_logout.Checked = False
                        End If

                    Case "[34]"
                        Dim sLine As String = objFS.ReadLine()
                        If sLine = "True" Then
                            Me._chk_AucLogHozon.Checked = True
                        Else
                            Me._chk_AucLogHozon.Checked = False
                        End If

                    ' "1" selects port 25; any other value, including "2", selects 587.
                    Case "[35]"
                        Dim sLine As String = objFS.ReadLine()
                        If sLine = "1" Then
                            Me._rdi_25port.Checked = True
                        Else
                            Me._rdi_587port.Checked = True
                        End If
                End Select
                If line Is Nothing Then Exit Do
            Loop
            objFS.Close()

        Catch ex As Exception
            If objFS IsNot Nothing Then objFS.Close() '読込終了
            MsgBox("設定ファイルが壊れています！再度初期設定を行ってください")
            ' ClearFields runs after the message, so any controls already filled before the
            ' failure are wiped as well.
            ClearFields()

        Finally
            If objFS Is Nothing = False Then
                objFS.Close()
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Type 0 encrypts; any other value decrypts. Both directions use one DES password built by
    ''' concatenating four AuctionUtil members, so every field shares the same key. The result is
    ''' typed Object, and callers either concatenate it or pass it to CInt. Decrypting Nothing or
    ''' malformed Base64 throws.
    ''' </summary>
    Public Function TransformValue(ByVal datn As String, ByVal type As Integer) As Object
        Dim result As Object = Nothing

        If type = 0 Then
            'encryption
            result = EncryptDes(datn, AuctionUtil.ListSeparator & AuctionUtil.LinkSeparator & AuctionUtil.FieldSeparator & AuctionUtil.MarkerPrefix)
        Else
            'decryption
            result = DecryptDes(datn, AuctionUtil.ListSeparator & AuctionUtil.LinkSeparator & AuctionUtil.FieldSeparator & AuctionUtil.MarkerPrefix)
        End If
        Return result
    End Function
    ''' <summary>
    ''' Works in three steps: convert the string to UTF-8 bytes, DES-encrypt them, then
    ''' Base64-encode the result. The key and the IV are both derived from the same password bytes
    ''' through resizeBytesArray. DES uses 8-byte keys and IVs, so the two end up identical. With
    ''' DES defaults (CBC mode, PKCS7 padding) the output is always whole 8-byte blocks: a 5-byte
    ''' input becomes 8 bytes (12 Base64 characters), and an 8-byte input becomes 16 bytes (24
    ''' characters).
    ''' </summary>
    Public Shared Function EncryptDes(ByVal data As String, ByVal passwd As String) As String


        '文字列をbyte型配列に変換する
        Dim strBytes() As Byte = System.Text.Encoding.UTF8.GetBytes(data)

        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()

        '共有鍵を設定
        Dim bp As Byte() = System.Text.Encoding.UTF8.GetBytes(passwd)
        des.Key = resizeBytesArray(bp, des.Key.Length)
        des.IV = resizeBytesArray(bp, des.IV.Length)

        '暗号化する
        'MemoryStreamオブジェクトの作成
        Dim msEncrypt As New System.IO.MemoryStream()
        'DES暗号化オブジェクトの作成
        Dim encrypto As System.Security.Cryptography.ICryptoTransform = des.CreateEncryptor()
        'CryptoStreamオブジェクトの作成
        Dim csEncrypt As New System.Security.Cryptography.CryptoStream(msEncrypt, encrypto, System.Security.Cryptography.CryptoStreamMode.Write)

        '書き込む
        csEncrypt.Write(strBytes, 0, strBytes.Length)
        '後処理
        csEncrypt.FlushFinalBlock()
        ' ToArray comes after FlushFinalBlock so that the padded last block is included in the
        ' result.
        Dim encBytes As Byte() = msEncrypt.ToArray()
        csEncrypt.Close()
        msEncrypt.Close()

        'Base64で文字列に変換して結果を返す
        Return System.Convert.ToBase64String(encBytes)
    End Function
    ''' <summary>
    ''' Reverses EncryptDes: Base64-decode, DES-decrypt with the same key and IV derivation, then
    ''' read the plaintext as UTF-8. A wrong key or truncated data makes the padding check throw,
    ''' which SettingsForm_Load reports as a broken file.
    ''' </summary>
    Public Shared Function DecryptDes(ByVal data As String, ByVal passwd As String) As String


        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()

        '共有鍵を設定
        Dim bp As Byte() = System.Text.Encoding.UTF8.GetBytes(passwd)
        des.Key = resizeBytesArray(bp, des.Key.Length)
        des.IV = resizeBytesArray(bp, des.IV.Length)

        '復号化する
        'Base64で文字列をbyte型配列に戻す
        Dim encBytes As Byte() = System.Convert.FromBase64String(data)
        'MemoryStreamオブジェクトの作成
        Dim msDecrypt As New System.IO.MemoryStream(encBytes)
        'DES複号化オブジェクトの作成
        Dim decrypto As System.Security.Cryptography.ICryptoTransform = des.CreateDecryptor()
        'CryptoStreamオブジェクトの作成
        Dim csDecrypt As New System.Security.Cryptography.CryptoStream(msDecrypt, decrypto, System.Security.Cryptography.CryptoStreamMode.Read)

        'StreamReaderオブジェクトの作成
        Dim srDecrypt As New System.IO.StreamReader(csDecrypt, System.Text.Encoding.UTF8)
        '読み込む
        Dim result As String = srDecrypt.ReadToEnd()
        '後処理
        srDecrypt.Close()
        csDecrypt.Close()
        msDecrypt.Close()

        Return result
    End Function
    ''' <summary>
    ''' Fits a byte array to newSize bytes. A shorter input is copied and zero-padded: 3 bytes into
    ''' 8 gives b0 b1 b2 0 0 0 0 0. An input of exactly newSize is copied unchanged. A longer input
    ''' is XOR-folded: 10 bytes into 8 gives b0 Xor b8, b1 Xor b9, then b2 through b7.
    ''' </summary>
    Private Shared Function resizeBytesArray(ByVal bytes As Byte(), ByVal newSize As Integer) As Byte()

        ' VB array bounds are inclusive, so this gives exactly newSize elements, all starting at
        ' zero. Both branches rely on that zero start.
        Dim newBytes(0 To newSize - 1) As Byte
        Dim i As Integer

        If bytes.Length <= newSize Then

            For i = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next
        Else
            Dim pos As Integer = 0
            For Each b As Byte In bytes

                ' On the first lap this XORs with zero, which is a plain copy. Bytes past newSize
                ' wrap around to position 0 and fold into what is already there.
                newBytes(pos) = newBytes(pos) Xor b

                pos = pos + 1
                If pos >= newBytes.Length Then
                    pos = 0
                End If
            Next
        End If

        Return newBytes
    End Function

    ''' <summary>
    ''' Resets the login, both mail-destination sets, the server fields, the startup password and
    ''' the POP account boxes, plus the confirm-off and price-update checkboxes. SKN, _txtFromPass,
    ''' the other checkboxes and the port radio buttons keep their values.
    ''' </summary>
    Public Sub ClearFields()
        Me._txtUserID.Text = ""
        Me._txtPassWord.Text = ""
        Me.txtメールタイトル.Text = ""
        Me.txt画面あて先1.Text = ""
        Me.txt送信者名1.Text = ""
        Me.txt送信者アドレス1.Text = ""
        Me.txt受信者名1.Text = ""
        Me._txtMail_1.Text = ""

        Me.txt画面あて先2.Text = ""
        Me.txt送信者名2.Text = ""
        Me.txt送信者アドレス2.Text = ""
        Me.txt受信者名2.Text = ""
        Me._txtMail_2.Text = ""
        Me._txtSMTP.Text = ""
        Me._txtPotalSite.Text = ""
        Me.txt起動パスワード.Text = ""
        Me.Chk確認OFF.Checked = False
        Me._txtPOP.Text = ""
        Me._txtMail_U_ID.Text = ""
        Me._txtMailPass.Text = ""
        Me.Chk価格更新.Checked = False
        Me.Chkソフト更新.Checked = False
    End Sub

    ''' <summary>
    ''' Writes the same file layout as BtnHozon_Click and closes the form. It does not update
    ''' ShowLastPageAtStart and does not offer a restart. Being Public, it can save the current
    ''' control values when called from outside this form.
    ''' </summary>
    Public Sub SaveSettings()
        '設定ファイル書き込み
        Dim INIpath As String = "C:\"
        Dim liLen As Integer = 0
        ' Must cover the same 20 fields as BtnHozon_Click, so that [18] matches no matter which
        ' method saved the file.
        liLen = Me._txtUserID.Text.Length + Me._txtPassWord.Text.Length + Me.txtメールタイトル.Text.Length + Me.txt画面あて先1.Text.Length + Me.txt送信者名1.Text.Length + Me.txt送信者アドレス1.Text.Length + Me.txt受信者名1.Text.Length + Me._txtMail_1.Text.Length + Me.txt画面あて先2.Text.Length + Me.txt送信者名2.Text.Length + Me.txt送信者アドレス2.Text.Length + Me.txt受信者名2.Text.Length + Me._txtMail_2.Text.Length + Me._txtSMTP.Text.Length + Me._txtPotalSite.Text.Length + Me.txt起動パスワード.Text.Length + Me.SKN.Text.Length + Me._txtPOP.Text.Length + Me._txtMail_U_ID.Text.Length + Me._txtMailPass.Text.Length

        Dim sPath As String = Directory.GetCurrentDirectory()
        Dim sFiName As String = sPath & "\GekiInfo.dat"
        Dim objWr As StreamWriter
        objWr = Nothing
        objWr = New StreamWriter(sFiName, False, System.Text.Encoding.Default)
        objWr.Write("[1]" & vbCrLf) 'ユーザーID
        objWr.Write(TransformValue(Me._txtUserID.Text, 0) & vbCrLf)
        objWr.Write("[2]" & vbCrLf) 'パスワード
        objWr.Write(TransformValue(Me._txtPassWord.Text, 0) & vbCrLf)
        objWr.Write("[3]" & vbCrLf) 'メールタイトル
        objWr.Write(TransformValue(Me.txtメールタイトル.Text, 0) & vbCrLf)

        objWr.Write("[4]" & vbCrLf) '画面表示１
        objWr.Write(TransformValue(Me.txt画面あて先1.Text, 0) & vbCrLf)
        objWr.Write("[5]" & vbCrLf) '送信者名（送り主）1
        objWr.Write(TransformValue(Me.txt送信者名1.Text, 0) & vbCrLf)
        objWr.Write("[6]" & vbCrLf) '送信者アドレス1
        objWr.Write(TransformValue(Me.txt送信者アドレス1.Text, 0) & vbCrLf)
        objWr.Write("[7]" & vbCrLf) '受信者名1
        objWr.Write(TransformValue(Me.txt受信者名1.Text, 0) & vbCrLf)
        objWr.Write("[8]" & vbCrLf) '受信者アドレス(携帯)1
        objWr.Write(TransformValue(Me._txtMail_1.Text, 0) & vbCrLf)

        objWr.Write("[9]" & vbCrLf) '画面表示２
        objWr.Write(TransformValue(Me.txt画面あて先2.Text, 0) & vbCrLf)
        objWr.Write("[10]" & vbCrLf) '送信者名（送り主）2
        objWr.Write(TransformValue(Me.txt送信者名2.Text, 0) & vbCrLf)
        objWr.Write("[11]" & vbCrLf) '送信者アドレス2
        objWr.Write(TransformValue(Me.txt送信者アドレス2.Text, 0) & vbCrLf)
        objWr.Write("[12]" & vbCrLf) '受信者名2
        objWr.Write(TransformValue(Me.txt受信者名2.Text, 0) & vbCrLf)
        objWr.Write("[13]" & vbCrLf) '受信者アドレス(携帯)2
        objWr.Write(TransformValue(Me._txtMail_2.Text, 0) & vbCrLf)

        objWr.Write("[14]" & vbCrLf) 'SMTPサーバーアドレス
        objWr.Write(TransformValue(Me._txtSMTP.Text, 0) & vbCrLf)
        objWr.Write("[15]" & vbCrLf) 'ポータルサイト
        objWr.Write(TransformValue(Me._txtPotalSite.Text, 0) & vbCrLf)

        objWr.Write("[16]" & vbCrLf) '起動パスワード
        objWr.Write(TransformValue(Me.txt起動パスワード.Text, 0) & vbCrLf)

        objWr.Write("[17]" & vbCrLf) 'パスワード確認を求めない
        objWr.Write(Me.Chk確認OFF.Checked & vbCrLf)

        '入力項目の文字数
        objWr.Write("[18]" & vbCrLf)
        objWr.Write(TransformValue(CStr(liLen), 0) & vbCrLf)

        objWr.Write("[19]" & vbCrLf) '送金認証キー
        objWr.Write(TransformValue(Me.SKN.Text, 0) & vbCrLf)

        objWr.Write("[20]" & vbCrLf) 'POPサーバー
        objWr.Write(TransformValue(Me._txtPOP.Text, 0) & vbCrLf)
        objWr.Write("[21]" & vbCrLf) 'アカウント名
        objWr.Write(TransformValue(Me._txtMail_U_ID.Text, 0) & vbCrLf)
        objWr.Write("[22]" & vbCrLf) 'パスワード
        objWr.Write(TransformValue(Me._txtMailPass.Text, 0) & vbCrLf)

        objWr.Write("[23]" & vbCrLf) '　価格更新機能起動
        objWr.Write(Me.Chk価格更新.Checked & vbCrLf)
        objWr.Write("[24]" & vbCrLf) '　ソフト更新機能起動
        objWr.Write(Me.Chkソフト更新.Checked & vbCrLf)

        objWr.Write("[25]" & vbCrLf) '　起動時最後に開いたページ表示
        objWr.Write(Me.ChkEndpage.Checked & vbCrLf)

        objWr.Write("[26]" & vbCrLf) '　自動入札終了後ソフト終了
        objWr.Write(Me._chkAuctionEnd.Checked & vbCrLf)
        objWr.Write("[27]" & vbCrLf) '　「起動時、通知なしに自動更新を行う」
        objWr.Write(Me._chkAutoUpdate.Checked & vbCrLf)
        objWr.Write("[28]" & vbCrLf)
        objWr.Write(AuctionUtil.VersionIndex & vbCrLf)


        objWr.Write("[29]" & vbCrLf) '　最小化時、タスクトレイへ格納を行う
        objWr.Write(Me.Chk_TaskIn.Checked & vbCrLf)

        objWr.Write("[30]" & vbCrLf) '保護パスワード
        objWr.Write(TransformValue(Me._txtFromPass.Text, 0) & vbCrLf)
        If AuctionUtil.CryptPassword = "" Then
            '保護パスワードが設定されていない場合は、安全の為、自動設定を行う
            Dim sPass As String = GeneratePassword(8, 0)
            objWr.Write("[31]" & vbCrLf)
            objWr.Write(TransformValue(sPass, 0) & vbCrLf)
            ' Keeping the generated value means later saves write the same [31] instead of
            ' generating a new password each time.
            AuctionUtil.CryptPassword = sPass
        Else
            objWr.Write("[31]" & vbCrLf)
            objWr.Write(TransformValue(AuctionUtil.CryptPassword, 0) & vbCrLf)
        End If
        objWr.Write("[32]" & vbCrLf) '　個人データ閲覧時パスを求める有無
        objWr.Write(Me._chk_kojin.Checked & vbCrLf)

        objWr.Write("[33]" & vbCrLf) '　自動入札終了後ログアウト
        objWr.Write(Me._chk_logout.Checked & vbCrLf)

        objWr.Write("[34]" & vbCrLf) '　Auction Logを記録しない
        objWr.Write(Me._chk_AucLogHozon.Checked & vbCrLf)

        If _rdi_25port.Checked = True Then
            objWr.Write("[35]" & vbCrLf) '　25番ポート
            objWr.Write("1" & vbCrLf)
        ElseIf _rdi_587port.Checked = True Then
            objWr.Write("[35]" & vbCrLf) '　587番ポート
            objWr.Write("2" & vbCrLf)
        End If

        ' Kept equal to the [18] value just written, for the same reason as in BtnHozon_Click.
        AuctionUtil.SettingsLengthSum = liLen '文字列の補正文字
        objWr.Close()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Opens the authentication form modally and closes this form once the dialog is dismissed,
    ''' whatever its result.
    ''' </summary>
    Private Sub BtnSoukinNIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _btnSoukinNIn.Click
        Dim frm As New RemittanceAuthForm
        frm.ShowDialog()
        Me.Close()
    End Sub
    Private Sub Chk価格更新_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk価格更新.CheckedChanged
        If Not Me.Chk価格更新.Checked Then Exit Sub
        ' Or evaluates all three tests. If any of the POP server, account or password is empty,
        ' the tick is reverted before the message is shown.
        If Me._txtPOP.Text = "" Or Me._txtMail_U_ID.Text = "" Or Me._txtMailPass.Text = "" Then
            Me.Chk価格更新.Checked = False
            MsgBox("【POPサーバ】【アカウント名】【パスワード】に未入力の項目があります")
            Exit Sub
        End If

    End Sub
    '以下メール受信確認関連
    Private POPClient As TKMP.Net.PopClient
    ''' <summary>
    ''' Tests the POP settings by connecting on port 110 with the account and password boxes and
    ''' reporting success or failure. The connection is closed again at the end, so nothing stays
    ''' open. If POPClient is already set, it returns without any message.
    ''' </summary>
    Private Sub ConnectPop()
        Dim message() As String = New String(1) {"エラー:メール受信設定に誤りがあります",
                    "　　接続成功！"}
        Try
            If Me.POPClient Is Nothing = False Then
                Exit Sub
            End If
            Dim logon As New BasicPopLogon(Me._txtMail_U_ID.Text, Me._txtMailPass.Text)
            Dim PortNo As Integer = 110
            Me.POPClient = New PopClient(logon, Me._txtPOP.Text, PortNo)
            ' When Connect returns False, the client is closed and cleared before the message, so
            ' no half-open client is left behind.
            If Not Me.POPClient.Connect Then
                Me.POPClient.Close()
                Me.POPClient = Nothing
                MsgBox(message(0))
                Exit Sub
            End If

            MsgBox(message(1))
            Me.POPClient.KeepAlive = True

        Catch ex As Exception

            ClosePop()
            MsgBox(message(0))
        End Try


        ' Reached after both success and caught exceptions, so the POP session only ever serves as
        ' a connectivity test.
        ClosePop()
    End Sub
    ''' <summary>
    ''' Returns at once when no client is held, so it can be called more than once.
    ''' </summary>
    Private Sub ClosePop()
        If Me.POPClient Is Nothing Then Return
        Me.POPClient.Close()
        Me.POPClient = Nothing
    End Sub
    Private Sub Btn受信確認_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn受信確認.Click

        Call ConnectPop()
    End Sub
    'ソフト更新確認がオンのときだけ自動更新を選択可能にする
    Private Sub Chkソフト更新_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chkソフト更新.CheckedChanged
        ' Unchecking also clears auto-update, so a disabled box cannot be saved as True.
        If Me.Chkソフト更新.Checked = True Then
            Me._chkAutoUpdate.Enabled = True
        Else
            Me._chkAutoUpdate.Enabled = False
            Me._chkAutoUpdate.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Deletes the LOG_FILE folder under the current directory after a Yes/No confirmation, then
    ''' empties the log views on the main form. A missing folder only gets an information message,
    ''' and any deletion error gets a generic error message.
    ''' </summary>
    Private Sub btn_logdel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _btn_logdel.Click
        '「Auction Log」としてによる入札ログファイル削除処理
        Dim sPath As String = System.IO.Directory.GetCurrentDirectory()
        Dim sFiName As String = sPath + "\LOG_FILE"

        ' A one-element array whose only entry is Nothing; rebinding the main grid to it removes
        ' the old log rows.
        Dim files(0) As String

        Try
            If System.IO.Directory.Exists(sFiName) = True Then

                If MessageBox.Show("「オークション・ログ」をすべて削除しますか？", "確認", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then

                    Exit Sub

                End If
                ' True deletes the folder together with all its files and subfolders.
                System.IO.Directory.Delete(sFiName, True)
                MsgBox("すべて削除しました", , "情報")
                ' Form1 is the default instance of the main form, so this updates the window that
                ' is already open.
                Form1.防止DataGridView1.DataSource = files
                Form1.txtAuction_Log.Text = ""

            Else
                MsgBox("削除するログがありません", , "情報")

            End If

        Catch ex As Exception
            MsgBox("エラーが発生しました", , "情報")

        End Try

    End Sub

    ''' <summary>
    ''' Follows the same pattern for the LOG_FILE2 folder and does not touch the main form. When
    ''' AuctionUtil.IsDefaultEnabled is set, it shows the startup form and deletes nothing.
    ''' </summary>
    Private Sub btn_deltoridata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _btn_deltoridata.Click
        '取引連絡補助データ削除
        If AuctionUtil.IsDefaultEnabled Then
            AuctionUtil.ShowStartupForm()
            Exit Sub
        End If
        Dim sPath As String = System.IO.Directory.GetCurrentDirectory()
        Dim sFiName As String = sPath + "\LOG_FILE2"

        Try
            If System.IO.Directory.Exists(sFiName) = True Then

                If MessageBox.Show("「取引補助データ」をすべて削除しますか？", "確認", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then

                    Exit Sub

                End If
                System.IO.Directory.Delete(sFiName, True)
                MsgBox("すべて削除しました", , "情報")
            Else
                MsgBox("削除するデータがありません", , "情報")

            End If

        Catch ex As Exception
            MsgBox("エラーが発生しました", , "情報")

        End Try
    End Sub

    Private Sub chk_logout_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _chk_logout.Enter
    End Sub

    ''' <summary>
    ''' A CheckBox has already toggled its Checked state when Click fires. Setting False here
    ''' therefore undoes the user's tick whenever AuctionUtil.IsDefaultEnabled is set, and the
    ''' startup form is shown instead. The handlers below repeat this gate for their own checkboxes.
    ''' </summary>
    Private Sub Chk_TaskIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_TaskIn.Click
        If AuctionUtil.IsDefaultEnabled Then
            AuctionUtil.ShowStartupForm()
            Me.Chk_TaskIn.Checked = False
            Exit Sub
        End If
    End Sub

    Private Sub chkAuctionEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _chkAuctionEnd.Click
        If AuctionUtil.IsDefaultEnabled Then
            AuctionUtil.ShowStartupForm()
            Me._chkAuctionEnd.Checked = False
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Ticking this box first raises CheckedChanged (the POP field check) and then this Click. The
    ''' False set here raises CheckedChanged again, which returns at once.
    ''' </summary>
    Private Sub Chk価格更新_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk価格更新.Click
        If AuctionUtil.IsDefaultEnabled Then
            AuctionUtil.ShowStartupForm()
            Me.Chk価格更新.Checked = False
            Exit Sub
        End If
    End Sub

    Private Sub chk_kojin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _chk_kojin.Click
        If AuctionUtil.IsDefaultEnabled Then
            AuctionUtil.ShowStartupForm()
            Me._chk_kojin.Checked = False
            Exit Sub
        End If
    End Sub
    Private Sub chk_logout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _chk_logout.Click
        If AuctionUtil.IsDefaultEnabled Then
            AuctionUtil.ShowStartupForm()
            Me._chk_logout.Checked = False
            Exit Sub
        End If
    End Sub

    Private Sub chk_AucLogHozon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _chk_AucLogHozon.Click
        If AuctionUtil.IsDefaultEnabled Then
            AuctionUtil.ShowStartupForm()
            Me._chk_AucLogHozon.Checked = False
            Exit Sub
        End If
    End Sub

    Private Sub Chk確認OFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk確認OFF.Click
        If AuctionUtil.IsDefaultEnabled Then
            AuctionUtil.ShowStartupForm()
            Me.Chk確認OFF.Checked = False
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Asks for confirmation first. No returns with nothing changed. Yes sets
    ''' AuctionUtil.IsCompleted to True before showing ShareUpgradeForm modally. Because frm is
    ''' typed Object, the ShowDialog call is late-bound.
    ''' </summary>
    Private Sub btn_norikae_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _btn_norikae.Click
        Dim result As Long = 0

        result = MsgBox("より高機能な、「dallanor・シェアウェア版」" & vbCrLf & "へ乗り換えます。" & vbCrLf & vbCrLf & "一定期間、全ての機能をご利用になれます。" & vbCrLf & vbCrLf & "とりあえず、試してみられますか？", MsgBoxStyle.YesNo, "確認")

        ' MsgBox returns a MsgBoxResult; it is held in a Long and compared against the enum
        ' values.
        Select Case result
            Case MsgBoxResult.Yes

            Case MsgBoxResult.No
                Exit Sub
        End Select
        AuctionUtil.IsCompleted = True


        Dim frm As Object = New ShareUpgradeForm

        frm.ShowDialog()

        Return
    End Sub


    'メール送信確認
    Private Sub メール送信テスト(ByVal sel As Integer)
        ' Sends a test mail using only destination set 1, with the mail-title box as subject and
        ' "test" as body. sel 1 uses plain SMTP, sel 2 uses authenticated TLS on port 587, and any
        ' other value sends nothing.
        Dim crp As String = Me.txtメールタイトル.Text
        Dim mail_Txt_res As String = "test"
        Dim from_name As String = ""
        Dim from_address As String = ""
        Dim to_name As String = ""
        Dim to_address As String = ""
        Dim smtp_server As String = AuctionUtil.SmtpServer
        from_name = Me.txt送信者名1.Text
        from_address = Me.txt送信者アドレス1.Text
        to_name = Me.txt受信者名1.Text
        to_address = Me._txtMail_1.Text

        If sel = 1 Then
            メール送信_smtp(crp, mail_Txt_res, from_name, from_address, to_name, to_address, smtp_server)
        ElseIf sel = 2 Then
            メール送信_SSLAUTH(crp, mail_Txt_res, from_name, from_address, to_name, to_address, smtp_server)
        End If
    End Sub
    ''' <summary>
    ''' Builds the message with System.Net.Mail. The display names and the subject are encoded as
    ''' RFC 2047 words through enc_encode. The body is a plain-text AlternateView holding
    ''' ISO-2022-JP bytes, with the charset taken from enc.BodyName and 7-bit transfer encoding,
    ''' which suits this 7-bit charset. Any exception produces a single failure message.
    ''' </summary>
    Private Sub メール送信_smtp(ByVal title As String, ByVal mailbun As String, ByVal from_name As String, ByVal from_address As String, ByVal to_name As String, ByVal to_address As String, ByVal smtp_server As String)
        'SMTP 送信処理
        Try
            '日本語用エンコーダを取得する
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("ISO-2022-JP")

            Dim msg As New System.Net.Mail.MailMessage()
            Dim token As String
            Dim file_yatsu As System.IO.MemoryStream

            Dim nn2 As String = enc_encode(to_name, enc)
            token = to_address
            Dim nn1 As String = enc_encode(from_name, enc)

            '宛先を追加する
            msg.To.Add(New System.Net.Mail.MailAddress(token, nn2))
            '送信元を設定する
            msg.From = New System.Net.Mail.MailAddress(from_address, nn1)
            msg.Subject = enc_encode(title, enc)

            ' The body is left empty so that the AlternateView holds the only text content.
            msg.Body = String.Empty
            Dim dddd As Byte()
            dddd = enc.GetBytes(mailbun)
            file_yatsu = New System.IO.MemoryStream(dddd)
            'プレインテキストのViewを作成する
            Dim remove_bar As System.Net.Mail.AlternateView
            remove_bar = New System.Net.Mail.AlternateView(file_yatsu, New System.Net.Mime.ContentType("text/plain; charset=" + enc.BodyName))
            '7bitエンコードを指定する
            remove_bar.TransferEncoding = System.Net.Mime.TransferEncoding.SevenBit
            'AlternateViewを追加する
            msg.AlternateViews.Add(remove_bar)

            msg.IsBodyHtml = False

            ' The client uses the host from the SMTP box with SmtpClient's default port and no
            ' credentials.
            Dim smtpClient As New System.Net.Mail.SmtpClient(Me._txtSMTP.Text)
            smtpClient.Send(msg)

            MessageBox.Show("メールを送信しました")
        Catch ex As Exception
            MessageBox.Show("送信に失敗しました")
        End Try
    End Sub

    ''' <summary>
    ''' Sends through TKMP on port 587 with TLS, logging in through AuthLogin with the POP account
    ''' and password boxes. The From and To headers are written by hand as "encoded name
    ''' &lt;address&gt;", while FromAddress and ToAddressList set the envelope. The body is a fixed
    ''' test text.
    ''' </summary>
    Private Sub メール送信_SSLAUTH(ByVal title As String, ByVal mailbun As String, ByVal from_name As String, ByVal from_address As String, ByVal to_name As String, ByVal to_address As String, ByVal smtp_server As String)
        ' SSLAUTH　送信処理
        Try
            '日本語用エンコーダを取得する
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("ISO-2022-JP")

            'メール作成オブジェクト
            Dim mailmsg As New TKMP.Writer.MailWriter

            '送信先
            Dim to_yuso_namae As String = enc_encode(to_name, enc)
            Dim to_aaddress As String = to_address

            '送信元
            Dim from_yuso_namae As String = enc_encode(from_name, enc)
            Dim from_aaddress As String = from_address

            Dim port As Integer = 0
            port = 587

            mailmsg.FromAddress = from_aaddress
            mailmsg.Headers.Add("From", from_yuso_namae & " <" & from_aaddress & ">")
            mailmsg.ToAddressList.Add(to_aaddress)
            mailmsg.Headers.Add("To", to_yuso_namae & " <" & to_aaddress & ">")
            mailmsg.Headers.Add("Subject", enc_encode(title, enc))
            mailmsg.MainPart = New TKMP.Writer.TextPart("メール送信テスト")
            Dim logon As TKMP.Net.ISmtpLogon = New TKMP.Net.AuthLogin(Me._txtMail_U_ID.Text, Me._txtMailPass.Text)
            Dim sender As New TKMP.Net.SmtpClient(Me._txtSMTP.Text, port, logon)
            sender.AuthenticationProtocol = TKMP.Net.AuthenticationProtocols.TLS
            If Not sender.Connect Then
                MessageBox.Show("接続に失敗しました。")
                Exit Sub
            End If

            ' Finally closes the connection even when SendMail throws; the exception then reaches
            ' the outer Catch, which shows the failure message.
            Try
                sender.SendMail(mailmsg)
            Finally
                sender.Close()
            End Try

            MessageBox.Show("メールを送信しました")
        Catch ex As Exception
            MessageBox.Show("送信に失敗しました")
        End Try
    End Sub
    ''' <summary>
    ''' Wraps ISO-2022-JP bytes in a Base64 MIME encoded-word. For example, "test" encodes to the
    ''' same bytes as ASCII, so the result is "=?iso-2022-jp?B?dGVzdA==?=".
    ''' </summary>
    Private Function enc_encode(ByVal nyuryokuMoji As String, ByVal enc As System.Text.Encoding) As String
        Return "=?iso-2022-jp?B?" & System.Convert.ToBase64String(enc.GetBytes(nyuryokuMoji)) & "?="

    End Function
    ''' <summary>
    ''' Requires an SMTP host first. The checked port radio button then picks the sending path; if
    ''' neither is checked, nothing is sent and no message appears.
    ''' </summary>
    Private Sub Btn送信確認_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn送信確認.Click
        If Me._txtSMTP.Text = "" Then
            MsgBox("SMTPサーバが入力されていません")
            Exit Sub
        End If
        If _rdi_25port.Checked = True Then
            メール送信テスト(1)

        ElseIf _rdi_587port.Checked = True Then
            メール送信テスト(2)

        End If


    End Sub
End Class
