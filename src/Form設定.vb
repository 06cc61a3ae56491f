Option Compare Text

Imports System.Net.Mail
Imports TKMP
Imports TKMP.Net
Imports TKMP.Reader
Imports TKMP.Writer

Imports System.IO
Imports System.Security.Cryptography
Imports System.Web.Security
Imports System.Net

''' <summary>
''' Settings form that keeps its values in GekiInfo.dat in the working directory. Each entry is a
''' bracketed marker line followed by one value line. Most text values are DES-encrypted and
''' Base64-encoded through fnc暗号化, while check-box states and a few raw values are stored as plain
''' text. Load reads the file twice: once to check a length sum, then once to fill the controls. The
''' form also tests mail sending and receiving, and deletes log folders.
''' </summary>
Public Class Form設定

    '項目クリア
    Private Sub BtnCancel_Click(sender As System.Object, e As System.EventArgs) Handles BtnCancel.Click

        Me.Close()

    End Sub

    '保存ボタンクリック
    Private Sub BtnHozon_Click(sender As System.Object, e As System.EventArgs) Handles BtnHozon.Click

        '入力内容をファイルへ保存する

        Dim msg As String
        ' Cnt becomes a length sum over the same 20 text boxes that sub保存実行 counts. It is stored
        ' at [18] and compared on Load. For example, if the user ID is "abc", the password is "de"
        ' and every other box is empty, Cnt is 5.
        Dim Cnt As Integer

        Cnt = 0

        Cnt = txtUserID.Text.Length
        Cnt = Cnt + txtPassWord.Text.Length
        Cnt = Cnt + txtメールタイトル.Text.Length
        Cnt = Cnt + txt画面あて先1.Text.Length
        Cnt = Cnt + txt送信者名1.Text.Length
        Cnt = Cnt + txt送信者アドレス1.Text.Length
        Cnt = Cnt + txt受信者名1.Text.Length
        Cnt = Cnt + txtMail_1.Text.Length
        Cnt = Cnt + txt画面あて先2.Text.Length
        Cnt = Cnt + txt送信者名2.Text.Length
        Cnt = Cnt + txt送信者アドレス2.Text.Length
        Cnt = Cnt + txt受信者名2.Text.Length
        Cnt = Cnt + txtMail_2.Text.Length
        Cnt = Cnt + txtSMTP.Text.Length
        Cnt = Cnt + txtPotalSite.Text.Length
        Cnt = Cnt + txt起動パスワード.Text.Length
        Cnt = Cnt + SKN.Text.Length
        Cnt = Cnt + txtPOP.Text.Length
        Cnt = Cnt + txtMail_U_ID.Text.Length
        Cnt = Cnt + txtMailPass.Text.Length

        Dim Dir As String
        ' This is the process working directory, not necessarily the exe folder. Load and sub保存実行
        ' build the same path, so they must run with the same working directory.
        Dir = System.IO.Directory.GetCurrentDirectory

        Dim filePath As String = Dir & "\GekiInfo.dat"

        Dim sw As System.IO.StreamWriter = Nothing

        ' False overwrites any old file. Encoding.Default is the system ANSI code page. Markers,
        ' Base64 text and True/False are ASCII, so the encoding matters only for the raw values at
        ' [28] and [36].
        sw = New System.IO.StreamWriter(filePath, False, System.Text.Encoding.Default)


        ' Each value must sit on the line right after its marker, because Load reads the next line
        ' inside the matching Case. Base64 has no '[' character, so an encrypted value can never
        ' be mistaken for a marker.
        sw.Write("[1]" & vbCrLf)
        sw.Write(fnc暗号化(txtUserID.Text, 0) & vbCrLf)

        sw.Write("[2]" & vbCrLf)
        sw.Write(fnc暗号化(txtPassWord.Text, 0) & vbCrLf)

        sw.Write("[3]" & vbCrLf)
        sw.Write(fnc暗号化(txtメールタイトル.Text, 0) & vbCrLf)

        sw.Write("[4]" & vbCrLf)
        sw.Write(fnc暗号化(txt画面あて先1.Text, 0) & vbCrLf)

        sw.Write("[5]" & vbCrLf)
        sw.Write(fnc暗号化(txt送信者名1.Text, 0) & vbCrLf)

        sw.Write("[6]" & vbCrLf)
        sw.Write(fnc暗号化(txt送信者アドレス1.Text, 0) & vbCrLf)

        sw.Write("[7]" & vbCrLf)
        sw.Write(fnc暗号化(txt受信者名1.Text, 0) & vbCrLf)

        sw.Write("[8]" & vbCrLf)
        sw.Write(fnc暗号化(txtMail_1.Text, 0) & vbCrLf)

        sw.Write("[9]" & vbCrLf)
        sw.Write(fnc暗号化(txt画面あて先2.Text, 0) & vbCrLf)

        sw.Write("[10]" & vbCrLf)
        sw.Write(fnc暗号化(txt送信者名2.Text, 0) & vbCrLf)

        sw.Write("[11]" & vbCrLf)
        sw.Write(fnc暗号化(txt送信者アドレス2.Text, 0) & vbCrLf)

        sw.Write("[12]" & vbCrLf)
        sw.Write(fnc暗号化(txt受信者名2.Text, 0) & vbCrLf)

        sw.Write("[13]" & vbCrLf)
        sw.Write(fnc暗号化(txtMail_2.Text, 0) & vbCrLf)

        sw.Write("[14]" & vbCrLf)
        sw.Write(fnc暗号化(txtSMTP.Text, 0) & vbCrLf)

        sw.Write("[15]" & vbCrLf)
        sw.Write(fnc暗号化(txtPotalSite.Text, 0) & vbCrLf)

        sw.Write("[16]" & vbCrLf)
        sw.Write(fnc暗号化(txt起動パスワード.Text, 0) & vbCrLf)

        sw.Write("[17]" & vbCrLf)
        ' Concatenating a Boolean gives "True" or "False", which is the text Load compares
        ' against.
        sw.Write(Chk確認OFF.Checked & vbCrLf)

        sw.Write("[18]" & vbCrLf)
        ' Cnt is implicitly converted to its decimal string before encryption. In the example
        ' above, "5" is encrypted, and Load turns the decrypted "5" back into 5.
        sw.Write(fnc暗号化(Cnt, 0) & vbCrLf)

        sw.Write("[19]" & vbCrLf)
        sw.Write(fnc暗号化(SKN.Text, 0) & vbCrLf)

        sw.Write("[20]" & vbCrLf)
        sw.Write(fnc暗号化(txtPOP.Text, 0) & vbCrLf)

        sw.Write("[21]" & vbCrLf)
        sw.Write(fnc暗号化(txtMail_U_ID.Text, 0) & vbCrLf)

        sw.Write("[22]" & vbCrLf)
        sw.Write(fnc暗号化(txtMailPass.Text, 0) & vbCrLf)

        sw.Write("[23]" & vbCrLf)
        sw.Write(Chk価格更新.Checked & vbCrLf)

        sw.Write("[24]" & vbCrLf)
        sw.Write(Chkソフト更新.Checked & vbCrLf)
        '最後に開いたページ
        sw.Write("[25]" & vbCrLf)
        sw.Write((ChkEndpage.Checked & vbCrLf))

        ' Unlike the other settings, this flag takes effect in the running session right away; the
        ' rest wait for a restart.
        If (ChkEndpage.Checked = True) Then
            infoEndpage = True
        Else
            infoEndpage = False
        End If
        '終了時ログアウト
        sw.Write("[26]" & vbCrLf)
        sw.Write((chkAuctionEnd.Checked & vbCrLf))
        '自動起動
        sw.Write("[27]" & vbCrLf)
        sw.Write((chkAutoUpdate.Checked & vbCrLf))
        'ver.id
        sw.Write("[28]" & vbCrLf)
        ' Stored unencrypted. Load puts this line into infoVer_Idx.
        sw.Write((Ver_Idx & vbCrLf))
        'タスク格納
        sw.Write("[29]" & vbCrLf)
        sw.Write((Chk_TaskIn.Checked & vbCrLf))
        '取引補助パス
        sw.Write("[30]" & vbCrLf)
        sw.Write(fnc暗号化(txtFromPass.Text, 0) & vbCrLf)
        'GEKI_K
        If info_GEKI_K = "" Then
            Dim info_GEKI_K3 As String

            ' Generates 8 random characters, with 0 as the minimum number of non-alphanumeric
            ' characters.
            info_GEKI_K3 = Membership.GeneratePassword(8, 0)

            sw.Write("[31]" & vbCrLf)
            sw.Write(fnc暗号化(info_GEKI_K3, 0) & vbCrLf)
        Else
            sw.Write("[31]" & vbCrLf)
            sw.Write(fnc暗号化(info_GEKI_K, 0) & vbCrLf)
        End If

        '個人許容
        sw.Write("[32]" & vbCrLf)
        sw.Write(chk_kojin.Checked & vbCrLf)
        '終了時にログアウト
        sw.Write("[33]" & vbCrLf)
        sw.Write(chk_logout.Checked & vbCrLf)
        'Aucionログ保存無し
        sw.Write("[34]" & vbCrLf)
        sw.Write((chk_AucLogHozon.Checked & vbCrLf))
        '使用ポート
        If rdi_25port.Checked = True Then
            sw.Write("[35]" & vbCrLf)
            sw.Write(("1" & vbCrLf))
        ElseIf rdi_yahoo.Checked = True Then
            sw.Write("[35]" & vbCrLf)
            sw.Write(("2" & vbCrLf))
        ElseIf rdi_Gmail.Checked = True Then
            sw.Write("[35]" & vbCrLf)
            sw.Write(("3" & vbCrLf))
        End If

        '[36] TKMP.dll 規定容量
        sw.Write("[36]" & vbCrLf)
        ' Written raw. Load copies this line back into infoChk_TKMP unchanged.
        sw.Write((infoChk_TKMP & vbCrLf))

        ' Keeps the in-memory sum equal to the one just written, so reopening the form in this
        ' session passes Load's [18] check.
        InfoTxtCnt = Cnt

        ' Close flushes the buffered text to disk. Before this point the file may be incomplete.
        sw.Close()

        ' Closing the window does not end this method, so the prompts below still appear after the
        ' form is gone.
        Me.Close()

        '【起動アプリ想定】
        '■再起動アプリ
        Dim 起動アプリ As String
        起動アプリ = Dir & "\GekiUpdate.exe"

        '■引数（コマンドライン）
        Dim CmLine As New ProcessStartInfo()

        Dim sz As Long = 0
        sz = MsgBox("設定を保存しました", MsgBoxStyle.OkOnly)

        ' MsgBox returns a MsgBoxResult, which is widened to Long. Any answer other than Yes
        ' returns and leaves the restart to the user.
        sz = MsgBox("設定は再起動後に有効になります" & vbCrLf & "「dallanor」をいますぐ再起動しますか？", vbYesNo, "確認")
        If sz <> vbYes Then

            Return

        End If

        '実在する起動アプリならば起動します
        If System.IO.File.Exists(起動アプリ) Then

            'コマンドライン引数を指定()
            CmLine.FileName = 起動アプリ
            ' The helper is started with the argument "Re_start". The End statement that follows
            ' stops the process at once, without running the usual form closing events.
            CmLine.Arguments = "Re_start"
            'アプリケーションの起動
            System.Diagnostics.Process.Start(CmLine)
            'アプリケーションの終了
            End

        End If

        ' Reached only when GekiUpdate.exe is not in the working directory.
        MsgBox("自動再起動できません" & vbCrLf & "手動で再起動後設定が有効になります", MsgBoxStyle.OkOnly)

    End Sub
    '初期設定画面読み込み
    Private Sub Form設定_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        'ボタン選択表示のメール文字数（初期ロードの時）
        Dim Cmp As Integer
        ' Load works in two passes. The first pass only finds [18] and checks it against
        ' InfoTxtCnt. If [18] is missing or differs, the fields are cleared and nothing is loaded.
        ' Only after that does a second pass fill the controls.
        Dim Cnt As Integer
        Dim buf As String

        Dim exePath As String
        Dim filePath As String
        Dim InfoTxtCntChk As Boolean


        ' Cmp holds the decrypted [18] value. InfoTxtCntChk records whether a [18] marker was
        ' found at all.
        Cmp = 0
        InfoTxtCntChk = False

        Dim sr As StreamReader = Nothing

        Try

            exePath = System.IO.Directory.GetCurrentDirectory
            filePath = exePath & "\GekiInfo.dat"
            '送金認証済みなら
            If InfoSKN = (kingaku & kinstr & asita & katimake & rakustr & kyoust & tutci) Then

                ' The InfoSKN test runs before the file check, so the button state is set even
                ' when no settings file exists yet.
                btnSoukinNIn.Enabled = False
                btnSoukinNIn.Text = "認証済み"

            End If
            'ファイルが存在しない場合
            If System.IO.File.Exists(filePath) = False Then

                ' With no file, the controls keep their designer values. Finally still runs, but
                ' sr is Nothing here.
                Return

            End If


            buf = ""

            ' First pass. Other markers are skipped line by line; only the line after [18] is
            ' decrypted. Under Option Compare Text the marker comparison ignores case.
            sr = New StreamReader(filePath, System.Text.Encoding.Default)
            Do
                buf = sr.ReadLine()
                If buf = "[18]" Then
                    ' The decrypted Object is implicitly converted to Integer. A non-numeric
                    ' result throws and lands in Catch, which clears the fields.
                    Cmp = fnc暗号化(sr.ReadLine(), 1)
                    InfoTxtCntChk = True

                End If

            Loop Until buf Is Nothing

            sr.Close()

            ' A file with no [18] entry is treated as damaged.
            If InfoTxtCntChk = False Then

                Call sub項目初期化()

                MsgBox("設定ファイルが壊れています！再度初期設定を行ってください", MsgBoxStyle.OkOnly)

                Return

            End If

            ' InfoTxtCnt comes from outside this form and is also set by both save routines. For
            ' the example sum of 5, a stored 5 passes and any other number clears the fields.
            If (InfoTxtCnt <> Cmp) Then

                Call sub項目初期化()

                MsgBox("設定ファイルが壊れています！再度初期設定を行ってください", MsgBoxStyle.OkOnly)

                Return

            End If


            buf = ""

            ' Second pass: a new reader starts from the top, because the first reader was already
            ' closed at the end of the file.
            sr = New StreamReader(filePath, System.Text.Encoding.Default)


            Do
                buf = sr.ReadLine()
                ' When ReadLine returns Nothing at the end of the file, no Case matches and the
                ' loop condition ends the pass.
                Select Case buf

                    Case "[1]"
                        txtUserID.Text = fnc暗号化(sr.ReadLine(), 1)

                    Case "[2]"
                        txtPassWord.Text = fnc暗号化(sr.ReadLine(), 1)

                    Case "[3]"
                        txtメールタイトル.Text = fnc暗号化(sr.ReadLine(), 1)

                    Case "[4]"
                        txt画面あて先1.Text = fnc暗号化(sr.ReadLine(), 1)
                    Case "[5]"
                        txt送信者名1.Text = fnc暗号化(sr.ReadLine(), 1)

                    Case "[6]"
                        txt送信者アドレス1.Text = fnc暗号化(sr.ReadLine(), 1)

                    Case "[7]"
                        txt受信者名1.Text = fnc暗号化(sr.ReadLine(), 1)
                    Case "[8]"
                        txtMail_1.Text = fnc暗号化(sr.ReadLine(), 1)

                    Case "[9]"
                        txt画面あて先2.Text = fnc暗号化(sr.ReadLine(), 1)

                    Case "[10]"
                        txt送信者名2.Text = fnc暗号化(sr.ReadLine(), 1)

                    Case "[11]"
                        txt送信者アドレス2.Text = fnc暗号化(sr.ReadLine(), 1)
                    Case "[12]"
                        txt受信者名2.Text = fnc暗号化(sr.ReadLine(), 1)

                    Case "[13]"
                        txtMail_2.Text = fnc暗号化(sr.ReadLine(), 1)
                    Case "[14]"
                        txtSMTP.Text = fnc暗号化(sr.ReadLine(), 1)

                    Case "[15]"
                        txtPotalSite.Text = fnc暗号化(sr.ReadLine(), 1)

                    Case "[16]"
                        txt起動パスワード.Text = fnc暗号化(sr.ReadLine(), 1)

                    Case "[17]"
                        ' Only "True", compared without regard to case because of Option Compare
                        ' Text, checks the box. Any other text unchecks it.
                        If sr.ReadLine() = "True" Then

                            Chk確認OFF.Checked = True

                        Else

                            Chk確認OFF.Checked = False

                        End If

                    Case "[18]"
                        ' The value is read again so the reader moves past it, but it is not
                        ' checked a second time.
                        Cmp = fnc暗号化(sr.ReadLine(), 1)
                    Case "[19]"
                        SKN.Text = fnc暗号化(sr.ReadLine(), 1)
                    Case "[20]"
                        txtPOP.Text = fnc暗号化(sr.ReadLine(), 1)
                    Case "[21]"
                        txtMail_U_ID.Text = fnc暗号化(sr.ReadLine(), 1)
                    Case "[22]"
                        txtMailPass.Text = fnc暗号化(sr.ReadLine(), 1)

                    Case "[23]"

                        ' [20]–[22] come earlier in the file, so when this raises
                        ' Chk価格更新_CheckedChanged the POP, account and password boxes are already
                        ' filled.
                        If sr.ReadLine() = "True" Then

                            Chk価格更新.Checked = True

                        Else

                            Chk価格更新.Checked = False

                        End If
                    Case "[24]"
                        If sr.ReadLine() = "True" Then

                            Chkソフト更新.Checked = True

                        Else

                            Chkソフト更新.Checked = False

                        End If
                    '最後に開いたページ
                    Case "[25]"

                        If sr.ReadLine() = "True" Then

                            ChkEndpage.Checked = True

                        Else

                            ChkEndpage.Checked = False

                        End If
                    '終了時ログアウト
                    Case "[26]"
                        If sr.ReadLine() = "True" Then

                            chkAuctionEnd.Checked = True

                        Else

                            chkAuctionEnd.Checked = False

                        End If

                    '自動起動
                    Case "[27]"
                        ' [24] is read before [27], so Chkソフト更新_CheckedChanged has already enabled
                        ' or disabled this box when its saved state is applied.
                        If sr.ReadLine() = "True" Then

                            chkAutoUpdate.Checked = True

                        Else

                            chkAutoUpdate.Checked = False

                        End If

                    'VerIdx
                    Case "[28]"
                        ' Read raw, because the save routines write [28] without encryption.
                        infoVer_Idx = sr.ReadLine()
                    'タスク格納
                    Case "[29]"
                        If sr.ReadLine() = "True" Then

                            Chk_TaskIn.Checked = True

                        Else

                            Chk_TaskIn.Checked = False

                        End If
                    '取引補助パス
                    Case "[30]"
                        txtFromPass.Text = fnc暗号化(sr.ReadLine(), 1)

                    'GEKI_K
                    Case "[31]"
                        ' Restored here, so a later save re-encrypts the same value instead of
                        ' generating a new one.
                        info_GEKI_K = fnc暗号化(sr.ReadLine(), 1)

                    '個人情報許容
                    Case "[32]"
                        If sr.ReadLine() = "True" Then

                            chk_kojin.Checked = True

                        Else

                            chk_kojin.Checked = False

                        End If

                    '終了時ログアウト
                    Case "[33]"
                        If sr.ReadLine() = "True" Then

                            chk_logout.Checked = True

                        Else

                            chk_logout.Checked = False

                        End If

                    'Aucionログ保存無し
                    Case "[34]"
                        If sr.ReadLine() = "True" Then

                            chk_AucLogHozon.Checked = True

                        Else

                            chk_AucLogHozon.Checked = False

                        End If
                    'ポート番号
                    Case "[35]"
                        ' Any value other than "1", "2" or "3" leaves the radios unchanged.
                        ' Setting Checked in code does not raise Click, so the default filling in
                        ' rdi_yahoo_Click and rdi_Gmail_Click does not run during Load.
                        Dim portNo As String = sr.ReadLine()

                        If portNo = "1" Then
                            rdi_25port.Checked = True
                        ElseIf portNo = "2" Then
                            rdi_yahoo.Checked = True
                        ElseIf portNo = "3" Then
                            rdi_Gmail.Checked = True
                        End If

                    Case "[36]"
                        infoChk_TKMP = sr.ReadLine()

                End Select

                ' This check runs after every line, not once. Once [35] has selected the Yahoo
                ' option, price update is forced off, even though [23] was read earlier.
                If rdi_yahoo.Checked = True Then
                    '価格更新はなしでお願いします　2015 9/14
                    Chk価格更新.Checked = False

                End If

            Loop Until buf Is Nothing


            sr.Close()


            'ファイルが存在する場合
            If System.IO.File.Exists(exePath & "\TKMP.dll") Then

                ' ファイル情報を取得する
                Dim fi As System.IO.FileInfo
                ' 131072 is 128 × 1024 bytes. A smaller TKMP.dll disables the Gmail option; a
                ' larger or equal one enables it.
                fi = New System.IO.FileInfo(exePath & "\TKMP.dll")

                If fi.Length < 131072 Then
                    rdi_Gmail.Enabled = False
                Else
                    rdi_Gmail.Enabled = True
                End If

            End If

        Catch ex As Exception

            ' Any failure while reading, decoding Base64, decrypting or converting ends up here.
            ' Values that sub項目初期化 does not clear keep whatever was loaded before the failure.
            If sr IsNot Nothing Then sr.Close()

            MsgBox("設定ファイルが壊れています！再度初期設定を行ってください", MsgBoxStyle.OkOnly)
            Call sub項目初期化()

        Finally

            ' Also runs after the early Returns and after Catch. Closing a reader that is already
            ' closed does nothing.
            If sr IsNot Nothing Then
                sr.Close()
            End If

        End Try
    End Sub
    'ファイル暗号化プロシジャー
    Public Function fnc暗号化(StrMozi As String, Get_or_Set As Integer) As Object

        ' The return type is Object, and the mode is 0 to encrypt and any other value to decrypt.
        ' Callers depend on implicit conversion of the result, to String for controls and to
        ' Integer for Cmp.
        Dim str As Object = Nothing
        Dim Keyword As String


        ' The key text joins kare, hyouka, mou and koteri. A file decrypts correctly only while
        ' these hold the same values they had when it was saved.
        Keyword = kare & hyouka & mou & koteri

        If Get_or_Set = 0 Then

            str = EncryptString(StrMozi, Keyword)

        Else

            str = DecryptString(StrMozi, Keyword)

        End If

        fnc暗号化 = str

    End Function

    'テキスト暗号化
    Public Shared Function EncryptString(str As String, ByVal key As String) As String

        '文字列をUTF-8でbyte型配列に変換
        Dim strBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(str)
        ' The text is turned into UTF-8 bytes, encrypted with DES in the provider's default CBC
        ' mode with PKCS7 padding, and returned as Base64. For example, a 3-byte input pads to one
        ' 8-byte block, which becomes 12 Base64 characters.
        Dim Kp As New System.Security.Cryptography.DESCryptoServiceProvider()

        'キーをbyte型配列に変換
        Dim keyBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(key)

        'DESCryptoServiceProviderオブジェクトに鍵と初期化ベクタを設定
        Kp.Key = ResizeBytesArray(keyBytes, Kp.Key.Length)
        ' Key and IV are both built from the same key bytes, each resized to 8 bytes. Decryption
        ' must build them the same way.
        Kp.IV = ResizeBytesArray(keyBytes, Kp.IV.Length)

        Dim ms As New System.IO.MemoryStream()
        Dim encStream As New System.Security.Cryptography.CryptoStream(ms, Kp.CreateEncryptor(), System.Security.Cryptography.CryptoStreamMode.Write)

        '書き込む
        encStream.Write(strBytes, 0, strBytes.Length)
        ' FlushFinalBlock writes the last, padded block. ToArray has to come after it, or the
        ' output would lack that block.
        encStream.FlushFinalBlock()

        '閉じる
        Dim encrypted As Byte() = ms.ToArray()
        encStream.Close()
        ms.Close()

        Return Convert.ToBase64String(encrypted)

    End Function

    '復号化
    Public Shared Function DecryptString(str As String, key As String) As String

        ' Reverses EncryptString. Invalid Base64 or wrong padding after decryption throws to the
        ' caller; in Load that means the Catch block.
        Dim Kp As New System.Security.Cryptography.DESCryptoServiceProvider()

        'キーをbyte型配列に変換
        Dim keyBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(key)

        'DESCryptoServiceProviderオブジェクトに鍵と初期化ベクタを設定
        Kp.Key = ResizeBytesArray(keyBytes, Kp.Key.Length)
        Kp.IV = ResizeBytesArray(keyBytes, Kp.IV.Length)

        'Base64で符号化された文字列をbyte型配列に変換
        Dim strBytes As Byte() = Convert.FromBase64String(str)

        Dim ms As New System.IO.MemoryStream(strBytes)
        Dim decStream _
            As New System.Security.Cryptography.CryptoStream(ms, Kp.CreateDecryptor(), System.Security.Cryptography.CryptoStreamMode.Read)
        ' The decrypted bytes are read back as UTF-8, the same encoding EncryptString used.
        Dim sr As New System.IO.StreamReader(decStream, System.Text.Encoding.UTF8)

        Dim result As String = sr.ReadToEnd()

        '閉じる
        sr.Close()
        decStream.Close()
        ms.Close()

        Return result

    End Function

    'キー生成
    Private Shared Function ResizeBytesArray(bytes As Byte(), newSize As Integer) As Byte()

        ' The array is resized to newSize. Shorter input is copied and the rest stays zero. Longer
        ' input is folded in with XOR, wrapping around. For example, 10 bytes into 8: slot 0
        ' becomes b0 Xor b8, slot 1 becomes b1 Xor b9, and slots 2–7 hold b2–b7.
        Dim newBytes As Byte() = New Byte(newSize - 1) {}
        If bytes.Length <= newSize Then

            For i As Integer = 0 To bytes.Length - 1

                newBytes(i) = bytes(i)

            Next i

        Else

            Dim pos As Integer = 0

            For i As Integer = 0 To bytes.Length - 1

                ' newBytes starts as all zeros, so the first pass through each slot just copies
                ' the byte. Later passes XOR further bytes into it.
                newBytes(pos) = CByte(newBytes(pos) Xor bytes(i))
                pos += 1

                If pos >= newBytes.Length Then

                    pos = 0

                End If

            Next i

        End If

        Return newBytes

    End Function

    '項目初期化
    Public Sub sub項目初期化()

        ' Clears the connection and mail fields and three check boxes. SKN, txtFromPass, the later
        ' check boxes and the radio buttons keep their current values.
        txtUserID.Text = ""
        txtPassWord.Text = ""
        txtメールタイトル.Text = ""
        txt画面あて先1.Text = ""
        txt送信者名1.Text = ""
        txt送信者アドレス1.Text = ""
        txt受信者名1.Text = ""
        txtMail_1.Text = ""
        txt画面あて先2.Text = ""
        txt送信者名2.Text = ""
        txt送信者アドレス2.Text = ""
        txt受信者名2.Text = ""
        txtMail_2.Text = ""
        txtSMTP.Text = ""
        txtPotalSite.Text = ""
        txt起動パスワード.Text = ""
        Chk確認OFF.Checked = False
        txtPOP.Text = ""
        txtMail_U_ID.Text = ""
        txtMailPass.Text = ""
        Chk価格更新.Checked = False
        Chkソフト更新.Checked = False

    End Sub
    'ファイルへ書き込み処理
    Public Sub sub保存実行()

        ' Writes the same marker layout as the save button, but without the restart prompt and
        ' without setting infoEndpage. Being Public, it can be called from outside this form.
        Dim msg As String
        Dim Cnt As Integer

        Cnt = 0

        Cnt = txtUserID.Text.Length
        Cnt = Cnt + txtPassWord.Text.Length
        Cnt = Cnt + txtメールタイトル.Text.Length
        Cnt = Cnt + txt画面あて先1.Text.Length
        Cnt = Cnt + txt送信者名1.Text.Length
        Cnt = Cnt + txt送信者アドレス1.Text.Length
        Cnt = Cnt + txt受信者名1.Text.Length
        Cnt = Cnt + txtMail_1.Text.Length
        Cnt = Cnt + txt画面あて先2.Text.Length
        Cnt = Cnt + txt送信者名2.Text.Length
        Cnt = Cnt + txt送信者アドレス2.Text.Length
        Cnt = Cnt + txt受信者名2.Text.Length
        Cnt = Cnt + txtMail_2.Text.Length
        Cnt = Cnt + txtSMTP.Text.Length
        Cnt = Cnt + txtPotalSite.Text.Length
        Cnt = Cnt + txt起動パスワード.Text.Length
        Cnt = Cnt + SKN.Text.Length
        Cnt = Cnt + txtPOP.Text.Length
        Cnt = Cnt + txtMail_U_ID.Text.Length
        Cnt = Cnt + txtMailPass.Text.Length


        Dim Dir As String
        Dir = System.IO.Directory.GetCurrentDirectory

        Dim filePath As String = Dir & "\GekiInfo.dat"

        Dim sw As System.IO.StreamWriter = Nothing

        sw = New System.IO.StreamWriter(filePath, False, System.Text.Encoding.Default)


        sw.Write("[1]" & vbCrLf)
        sw.Write(fnc暗号化(txtUserID.Text, 0) & vbCrLf)

        sw.Write("[2]" & vbCrLf)
        sw.Write(fnc暗号化(txtPassWord.Text, 0) & vbCrLf)

        sw.Write("[3]" & vbCrLf)
        sw.Write(fnc暗号化(txtメールタイトル.Text, 0) & vbCrLf)

        sw.Write("[4]" & vbCrLf)
        sw.Write(fnc暗号化(txt画面あて先1.Text, 0) & vbCrLf)

        sw.Write("[5]" & vbCrLf)
        sw.Write(fnc暗号化(txt送信者名1.Text, 0) & vbCrLf)

        sw.Write("[6]" & vbCrLf)
        sw.Write(fnc暗号化(txt送信者アドレス1.Text, 0) & vbCrLf)

        sw.Write("[7]" & vbCrLf)
        sw.Write(fnc暗号化(txt受信者名1.Text, 0) & vbCrLf)

        sw.Write("[8]" & vbCrLf)
        sw.Write(fnc暗号化(txtMail_1.Text, 0) & vbCrLf)

        sw.Write("[9]" & vbCrLf)
        sw.Write(fnc暗号化(txt画面あて先2.Text, 0) & vbCrLf)

        sw.Write("[10]" & vbCrLf)
        sw.Write(fnc暗号化(txt送信者名2.Text, 0) & vbCrLf)

        sw.Write("[11]" & vbCrLf)
        sw.Write(fnc暗号化(txt送信者アドレス2.Text, 0) & vbCrLf)

        sw.Write("[12]" & vbCrLf)
        sw.Write(fnc暗号化(txt受信者名2.Text, 0) & vbCrLf)

        sw.Write("[13]" & vbCrLf)
        sw.Write(fnc暗号化(txtMail_2.Text, 0) & vbCrLf)

        sw.Write("[14]" & vbCrLf)
        sw.Write(fnc暗号化(txtSMTP.Text, 0) & vbCrLf)

        sw.Write("[15]" & vbCrLf)
        sw.Write(fnc暗号化(txtPotalSite.Text, 0) & vbCrLf)

        sw.Write("[16]" & vbCrLf)
        sw.Write(fnc暗号化(txt起動パスワード.Text, 0) & vbCrLf)

        sw.Write("[17]" & vbCrLf)
        sw.Write(Chk確認OFF.Checked & vbCrLf)

        sw.Write("[18]" & vbCrLf)
        ' Same length-sum value as [18] in BtnHozon_Click, encrypted as its decimal string.
        sw.Write(fnc暗号化(Cnt, 0) & vbCrLf)

        sw.Write("[19]" & vbCrLf)
        sw.Write(fnc暗号化(SKN.Text, 0) & vbCrLf)

        sw.Write("[20]" & vbCrLf)
        sw.Write(fnc暗号化(txtPOP.Text, 0) & vbCrLf)

        sw.Write("[21]" & vbCrLf)
        sw.Write(fnc暗号化(txtMail_U_ID.Text, 0) & vbCrLf)

        sw.Write("[22]" & vbCrLf)
        sw.Write(fnc暗号化(txtMailPass.Text, 0) & vbCrLf)

        sw.Write("[23]" & vbCrLf)
        sw.Write((Chk価格更新.Checked & vbCrLf))

        sw.Write("[24]" & vbCrLf)
        sw.Write(Chkソフト更新.Checked & vbCrLf)
        '最後に開いたページ
        sw.Write("[25]" & vbCrLf)
        sw.Write(ChkEndpage.Checked & vbCrLf)
        '終了時ログアウト
        sw.Write("[26]" & vbCrLf)
        sw.Write(chkAuctionEnd.Checked & vbCrLf)
        '自動起動
        sw.Write("[27]" & vbCrLf)
        sw.Write(chkAutoUpdate.Checked & vbCrLf)
        'Ver.ID
        sw.Write("[28]" & vbCrLf)
        sw.Write(Ver_Idx & vbCrLf)
        'タスク格納
        sw.Write("[29]" & vbCrLf)
        sw.Write(Chk_TaskIn.Checked & vbCrLf)
        '取引補助パス
        sw.Write("[30]" & vbCrLf)
        sw.Write(fnc暗号化(txtFromPass.Text, 0) & vbCrLf)
        'GEKI_K
        If info_GEKI_K = "" Then
            Dim info_GEKI_K3 As String

            info_GEKI_K3 = Membership.GeneratePassword(8, 0)

            sw.Write("[31]" & vbCrLf)
            sw.Write(fnc暗号化(info_GEKI_K3, 0) & vbCrLf)

            ' Keeps the generated value, so later saves in this session write the same [31] value.
            info_GEKI_K = info_GEKI_K3

        Else
            sw.Write("[31]" & vbCrLf)
            sw.Write(fnc暗号化(info_GEKI_K, 0) & vbCrLf)
        End If
        '個人許容
        sw.Write("[32]" & vbCrLf)
        sw.Write(chk_kojin.Checked & vbCrLf)
        '終了時にログアウト
        sw.Write("[33]" & vbCrLf)
        sw.Write(chk_logout.Checked & vbCrLf)
        'Aucionログ保存無し
        sw.Write("[34]" & vbCrLf)
        sw.Write(chk_AucLogHozon.Checked & vbCrLf)

        '使用ポート
        If rdi_25port.Checked = True Then
            sw.Write("[35]" & vbCrLf)
            sw.Write(("1" & vbCrLf))
        ElseIf rdi_yahoo.Checked = True Then
            sw.Write("[35]" & vbCrLf)
            sw.Write(("2" & vbCrLf))
        ElseIf rdi_Gmail.Checked = True Then
            sw.Write("[35]" & vbCrLf)
            sw.Write(("3" & vbCrLf))
        End If

        '[36]TKMP.dll 規定容量
        sw.Write("[36]" & vbCrLf)
        sw.Write((infoChk_TKMP & vbCrLf))

        ' Keeps InfoTxtCnt in step with the written [18] value, so the next Load check passes.
        InfoTxtCnt = Cnt

        sw.Close()

        ' Closes the form after saving, whether the caller is this form or another one.
        Me.Close()

    End Sub
    '「送金認証」ボタン
    Private Sub btnSoukinNIn_Click(sender As System.Object, e As System.EventArgs) Handles btnSoukinNIn.Click

        ' The Form送金認証 dialog is shown modally. This form closes when it returns, whatever the
        ' result, so the next opening runs Load again and rechecks InfoSKN.
        Dim newForm As Object = New Form送金認証

        newForm.ShowDialog()

        Me.Close()

    End Sub

    '価格更新にチェックされたなら
    Private Sub Chk価格更新_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk価格更新.CheckedChanged

        ' And and Or do not short-circuit here, but evaluating every text box has no side effects.
        ' Setting Checked to False inside this handler raises CheckedChanged again. On that second
        ' call the box is already unchecked, so this first branch does not repeat.
        If Chk価格更新.Checked And (txtPOP.Text = "" Or txtMail_U_ID.Text = "" Or txtMailPass.Text = "") Then

            Chk価格更新.Checked = False

            MsgBox("【POPサーバ】【アカウント名】【パスワード】に未入力の項目があります")

        End If

        ' This runs on any change while the Yahoo option is selected, including unchecking, and it
        ' always leaves the box unchecked.
        If rdi_yahoo.Checked = True Then

            'yahoo!の場合、現在IMAPアクセスには対応していません20150907
            Chk価格更新.Checked = False

            MsgBox("Yahoo！Mail で価格更新を受け取れません。（未実装のため）")

            Return

        End If

    End Sub
    '受信確認ボタンクリック
    Private Sub Get_Gmail()


        ' A connect-only IMAP test: it logs in over SSL on port 993, the standard IMAPS port, and
        ' closes without reading any mail.
        Dim pop_server As String = txtPOP.Text

        Dim rv_pop_ssl As Boolean = True
        Dim rv_pop_port As Integer = 993

        '--- オブジェクト類
        Dim Writer As New MailWriter()

        Try
            ' Resolving the host first means an unknown server name throws here and reaches Catch
            ' before any IMAP connection is tried.
            Dim IP As IPAddress = Dns.GetHostEntry(pop_server).AddressList(0)

            Dim STRMSGH(1) As String


            STRMSGH(0) = "エラー:メール受信設定に誤りがあります"
            STRMSGH(1) = "　　接続成功！"

            ' 認証情報
            Dim Logon As New BasicImapLogon(Me.txtMail_U_ID.Text, Me.txtMailPass.Text)
            ' IMAPクライアントを生成
            Dim ImapClient As New TKMP.Net.ImapClient(Logon, _
                                                    pop_server, _
                                                    rv_pop_port)
            ' 認証方式を指定
            ImapClient.AuthenticationProtocol = TKMP.Net.AuthenticationProtocols.SSL

            ' A False result from Connect means the connection or login failed. The client is
            ' closed before the error message is shown.
            If ImapClient.Connect() = False Then
                ImapClient.Close()
                ImapClient = Nothing
                'IMAPﾛｸﾞｵﾝ失敗

                MsgBox(STRMSGH(0))

                Return

            End If

            'IMAPﾛｸﾞｵﾝ成功
            MsgBox(STRMSGH(1))
            ImapClient.Close()

            MsgBox("アドバイス：受診に成功しました。" & vbCrLf & "携帯メールから価格変更をするときは『価格更新メール受け取り機能をオンにする』にチェックを入れてください。")

            Return

        Catch

            MsgBox("エラー:メール受信設定に誤りがあります")

        End Try

    End Sub
    '受信確認ボタンクリック(yahoo用）
    Private Sub Get_YahooMail()


        ' Same test as Get_Gmail, but the DNS check uses the text box while the client connects to
        ' the fixed Yahoo IMAP host.
        Dim pop_server As String = txtPOP.Text

        Dim rv_pop_ssl As Boolean = True
        Dim rv_pop_port As Integer = 993

        '--- オブジェクト類
        Dim Writer As New MailWriter()

        Try
            Dim IP As IPAddress = Dns.GetHostEntry(pop_server).AddressList(0)

            Dim STRMSGH(1) As String


            STRMSGH(0) = "エラー:メール受信設定に誤りがあります"
            STRMSGH(1) = "　　接続成功！"

            ' 認証情報
            Dim Logon As New BasicImapLogon(Me.txtMail_U_ID.Text, Me.txtMailPass.Text)
            ' IMAPクライアントを生成
            Dim ImapClient As New TKMP.Net.ImapClient(Logon,
                                                      "imap.mail.yahoo.co.jp",
                                                      rv_pop_port)
            ' 認証方式を指定
            ImapClient.AuthenticationProtocol = TKMP.Net.AuthenticationProtocols.SSL

            If ImapClient.Connect() = False Then
                ImapClient.Close()
                ImapClient = Nothing
                'IMAPﾛｸﾞｵﾝ失敗

                MsgBox(STRMSGH(0))

                Return

            End If

            'IMAPﾛｸﾞｵﾝ成功
            MsgBox(STRMSGH(1))
            ImapClient.Close()

            MsgBox("アドバイス：受診に成功しました。" & vbCrLf & "携帯メールから価格変更をするときは『価格更新メール受け取り機能をオンにする』にチェックを入れてください。")

            Return

        Catch

            MsgBox("エラー:メール受信設定に誤りがあります")

        End Try

    End Sub
    ''' <summary>
    ''' Requires all three receive fields, then branches on the selected provider. With the port-25
    ''' option selected, neither branch below runs.
    ''' </summary>
    Private Sub Btn受信確認_Click(sender As System.Object, e As System.EventArgs) Handles Btn受信確認.Click

        If txtPOP.Text = "" Or txtMail_U_ID.Text = "" Or txtMailPass.Text = "" Then

            MsgBox("受信設定項目が入力されていません")

            Return

        End If

        If rdi_yahoo.Checked = True Then

            Dim Mag As Long = 0

            Mag = MsgBox("あらかじめYahoo!アカウントの設定にて、『 IMAPアクセス』を有効にしないと受信できません。" & vbCrLf & vbCrLf & _
                         "参考URL： https://support.yahoo-net.jp/PccMail/s/article/H000007321", MsgBoxStyle.YesNo, "確認")

            ' Anything but Yes to the notice cancels without testing.
            If Mag <> MsgBoxResult.Yes Then

                Return

            End If

            Mag = 0

            Mag = MsgBox("参考URLをブラウザで開きますか？" & vbCrLf & _
                         "「いいえ」を選択すると受診テストを開始します", MsgBoxStyle.YesNo, "確認")

            ' Yes opens the help page in the default browser and skips the test. No runs the test.
            If Mag = MsgBoxResult.Yes Then

                System.Diagnostics.Process.Start("https://support.yahoo-net.jp/PccMail/s/article/H000007321")

                Return

            End If

            Call Get_YahooMail()

            Return

        End If
        If rdi_Gmail.Checked = True Then

            Dim Mag As Long = 0

            Mag = MsgBox("あらかじめGoogleアカウントの設定にて、『 安全性の低いアプリのアクセス』を有効にしないと受信できません。" & vbCrLf & vbCrLf & _
                         "参考URL： https://myaccount.google.com/security", MsgBoxStyle.YesNo, "確認")

            If Mag <> MsgBoxResult.Yes Then

                Return

            End If

            Mag = 0

            Mag = MsgBox("参考URLをブラウザで開きますか？" & vbCrLf & _
                         "「いいえ」を選択すると受診テストを開始します", MsgBoxStyle.YesNo, "確認")

            If Mag = MsgBoxResult.Yes Then

                System.Diagnostics.Process.Start("https://myaccount.google.com/security")

                Return

            End If

            Call Get_Gmail()

            Return

        End If
    End Sub
    'チェックオフなら自動起動をグレーする
    Private Sub Chkソフト更新_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chkソフト更新.CheckedChanged

        ' Unchecking software update also unchecks and disables auto start, so auto start can
        ' never be saved as on while update checking is off.
        If Chkソフト更新.Checked = True Then

            chkAutoUpdate.Enabled = True

        Else

            chkAutoUpdate.Enabled = False

            chkAutoUpdate.Checked = False

        End If

    End Sub
    'ログファイル削除
    Private Sub btn_logdel_Click(sender As System.Object, e As System.EventArgs) Handles btn_logdel.Click

        ' sArrayName(-1) is a zero-length array. Binding it below empties the log list on the main
        ' form.
        Dim buf As String
        Dim tmpPath As String
        Dim sArrayName(-1) As String

        buf = System.IO.Directory.GetCurrentDirectory

        tmpPath = buf & "\LOG_FILE"

        Try

            If System.IO.Directory.Exists(tmpPath) = True Then

                'ログを全て削除しますか？
                If MessageBox.Show("「オークション・ログ」をすべて削除しますか？", "確認", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then

                    Return

                End If

                ' True deletes the folder with all its files and subfolders. An exception part-way
                ' can leave some files already removed and goes to Catch.
                System.IO.Directory.Delete(tmpPath, True) ' 第1引数：フォルダパス 第2引数：サブフォルダを含めて全て削除

                MsgBox("すべて削除しました", MsgBoxStyle.OkOnly, "情報")

                'メイン画面アイテム削除
                Form1.cmbLog.DataSource = sArrayName

                ' Form1 here is the Visual Basic default instance of the main form.
                Form1.txtIventLog.Text = ""

            Else

                MsgBox("削除するログがありません", MsgBoxStyle.OkOnly, "情報")

            End If

        Catch

            MsgBox("エラーが発生しました", MsgBoxStyle.OkOnly, "情報")

        End Try

    End Sub
    'コピーファイル削除
    Private Sub btn_deltoridata_Click(sender As System.Object, e As System.EventArgs) Handles btn_deltoridata.Click

        ' Works the same as btn_logdel_Click but for LOG_FILE2, and leaves the main form as it is.
        Dim buf As String
        Dim tmpPath As String

        buf = System.IO.Directory.GetCurrentDirectory

        tmpPath = buf & "\LOG_FILE2"

        Try

            If System.IO.Directory.Exists(tmpPath) = True Then

                'データを全て削除しますか？
                If MessageBox.Show("「取引補助データ」をすべて削除しますか？", "確認", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then

                    Return

                End If

                System.IO.Directory.Delete(tmpPath, True) ' 第1引数：フォルダパス 第2引数：サブフォルダを含めて全て削除

                MsgBox("すべて削除しました", MsgBoxStyle.OkOnly, "情報")

            Else

                MsgBox("削除するデータがありません", MsgBoxStyle.OkOnly, "情報")

            End If

        Catch

            MsgBox("エラーが発生しました", MsgBoxStyle.OkOnly, "情報")

        End Try

    End Sub


    Private Sub chk_logout_Enter(sender As System.Object, e As System.EventArgs) Handles chk_logout.Enter

        '終了時にログアウト

    End Sub
    'メール送信
    Private Sub subメール送信(strtemp As Integer)

        ' Sends a test message to the first recipient set (the fields ending in 1). strtemp picks
        ' the sender: 1 for SendMail_25, 2 for SendMail_587, 3 for SendMail_Gmail; any other value
        ' sends nothing.
        Dim rv_Set As String
        Dim rv_Str As String

        'テスト送信
        rv_Set = txtメールタイトル.Text     '件名
        rv_Str = "test"                     '本文

        Dim rv_ke As String
        Dim rv_ke_add As String

        Dim rv_yo As String
        Dim rv_yo_add As String

        Dim rv_SMTP As String

        rv_ke = ""
        rv_ke_add = ""

        rv_yo = ""
        rv_yo_add = ""

        ' The senders connect to txtSMTP.Text, so a test uses the server currently typed in, even
        ' if it has not been saved.
        rv_SMTP = InfoSmtp

        rv_ke = txt送信者名1.Text
        rv_ke_add = txt送信者アドレス1.Text

        rv_yo = txt受信者名1.Text
        rv_yo_add = txtMail_1.Text


        If strtemp = 1 Then

            SendMail_25(rv_Set, rv_Str, rv_ke, rv_ke_add, rv_yo, rv_yo_add, rv_SMTP)

        ElseIf strtemp = 2 Then

            SendMail_587(rv_Set, rv_Str, rv_ke, rv_ke_add, rv_yo, rv_yo_add, rv_SMTP)

        ElseIf strtemp = 3 Then

            SendMail_Gmail(rv_Set, rv_Str, rv_ke, rv_ke_add, rv_yo, rv_yo_add, rv_SMTP)

        End If

    End Sub

    'メール送信
    Private Sub SendMail_25(ByVal subject As String, _
                            ByVal body As String, _
                            ByVal from__name As String, _
                            ByVal from_add As String, _
                            ByVal to__name As String, _
                            ByVal to_add As String, _
                            ByVal you_smtp As String)


        ' Sends through System.Net.Mail without credentials or SSL. Display names and the subject
        ' are B-encoded with ISO-2022-JP.
        Try

            '文字コード
            Dim iso2 As System.Text.Encoding = System.Text.Encoding.GetEncoding("ISO-2022-JP")
            ' メール作成
            '日本語件名と送信者をエンコード
            Dim toDisplayName As String = MyBEncode(to__name, iso2)
            Dim toMailAddress As String = to_add

            Dim fromDisplayName As String = MyBEncode(from__name, iso2)
            Dim fromMailAddress As String = from_add


            Dim msg As New MailMessage()
            msg.To.Add(New MailAddress(toMailAddress, toDisplayName))
            msg.From = New MailAddress(fromMailAddress, fromDisplayName)
            msg.Subject = MyBEncode(subject, iso2) '件名で日本語文字を使用
            '本文をblankに
            msg.Body = String.Empty

            'Plain text mail body
            Dim buff As [Byte]() = iso2.GetBytes(body)
            ' The body goes in as a text/plain alternate view in ISO-2022-JP. That is a 7-bit
            ' encoding, which is why SevenBit transfer encoding fits it.
            Dim plainView As New AlternateView(New MemoryStream(buff), New System.Net.Mime.ContentType("text/plain; charset=" + iso2.BodyName))

            plainView.TransferEncoding = System.Net.Mime.TransferEncoding.SevenBit

            msg.AlternateViews.Add(plainView)

            msg.IsBodyHtml = False

            'SMTPサーバ（既定ポート）
            Dim sendclient = New System.Net.Mail.SmtpClient(txtSMTP.Text)

            'メール送信
            sendclient.Send(msg)

            MessageBox.Show("メールを送信しました")

        Catch

            MessageBox.Show("送信に失敗しました")

        End Try

    End Sub
    'メール送信
    Private Sub SendMail_587(ByVal subject As String, _
                          ByVal body As String, _
                          ByVal from__name As String, _
                          ByVal from_add As String, _
                          ByVal to__name As String, _
                          ByVal to_add As String, _
                          ByVal you_smtp As String)

        ' Sends through TKMP over SSL on port 465. It logs in with the receive account's ID and
        ' password, and the body is a fixed Japanese test line.
        Try


            '文字コード
            Dim iso2 As System.Text.Encoding = System.Text.Encoding.GetEncoding("ISO-2022-JP")
            ' メール作成
            '日本語件名と送信者をエンコード
            Dim toDisplayName As String = MyBEncode(to__name, iso2)
            Dim toMailAddress As String = to_add

            Dim fromDisplayName As String = MyBEncode(from__name, iso2)
            Dim fromMailAddress As String = from_add

            Dim rv_SmtpPort As Integer = 0

            rv_SmtpPort = 465

            Dim w As New TKMP.Writer.MailWriter

            w.FromAddress = fromMailAddress

            ' The From and To headers are built by hand as "encoded name <address>". FromAddress
            ' and ToAddressList set the envelope addresses.
            w.Headers.Add("From", fromDisplayName + " <" + fromMailAddress + ">")
            ' 宛先
            w.ToAddressList.Add(toMailAddress)
            w.Headers.Add("To", toDisplayName + " <" + toMailAddress + ">")
            ' 件名
            w.Headers.Add("Subject", MyBEncode(subject, iso2))
            ' 本文(日本語を含む場合)

            w.MainPart = New TextPart("メール送信テスト")

            ' 認証情報
            Dim Logon As New AuthLogin(txtMail_U_ID.Text, txtMailPass.Text)
            ' SMTPクライアントを生成
            Dim SmtpClient As New TKMP.Net.SmtpClient(txtSMTP.Text, rv_SmtpPort, Logon)
            ' 認証方式を指定
            SmtpClient.AuthenticationProtocol = TKMP.Net.AuthenticationProtocols.SSL

            ' 認証の成否をチェック
            If SmtpClient.Connect() = False Then

                MessageBox.Show("接続に失敗しました。")

                ' Returns after the connection-failure message without sending.
                Return

            End If

            'メール送信
            Try
                ' Finally closes the client even when SendMail throws. The exception then reaches
                ' the outer Catch and shows the failure message.
                SmtpClient.SendMail(w)
            Finally
                SmtpClient.Close()
            End Try

            MessageBox.Show("メールを送信しました")

        Catch

            MessageBox.Show("送信に失敗しました")

        End Try
    End Sub
    'メール送信
    Private Sub SendMail_Gmail(ByVal subject As String, _
                         ByVal body As String, _
                         ByVal from__name As String, _
                         ByVal from_add As String, _
                         ByVal to__name As String, _
                         ByVal to_add As String, _
                         ByVal you_smtp As String)

        ' Takes the same steps as SendMail_587: port 465, SSL, the receive account's credentials
        ' and a fixed test body.
        Try


            '文字コード
            Dim iso2 As System.Text.Encoding = System.Text.Encoding.GetEncoding("ISO-2022-JP")
            ' メール作成
            '日本語件名と送信者をエンコード
            Dim toDisplayName As String = MyBEncode(to__name, iso2)
            Dim toMailAddress As String = to_add

            Dim fromDisplayName As String = MyBEncode(from__name, iso2)
            Dim fromMailAddress As String = from_add

            Dim rv_SmtpPort As Integer = 0

            rv_SmtpPort = 465

            Dim w As New TKMP.Writer.MailWriter

            w.FromAddress = fromMailAddress

            w.Headers.Add("From", fromDisplayName + " <" + fromMailAddress + ">")
            ' 宛先
            w.ToAddressList.Add(toMailAddress)
            w.Headers.Add("To", toDisplayName + " <" + toMailAddress + ">")
            ' 件名
            w.Headers.Add("Subject", MyBEncode(subject, iso2))
            ' 本文(日本語を含む場合)

            w.MainPart = New TextPart("メール送信テスト")

            ' 認証情報
            Dim Logon As New AuthLogin(txtMail_U_ID.Text, txtMailPass.Text)
            ' SMTPクライアントを生成
            Dim SmtpClient As New TKMP.Net.SmtpClient(txtSMTP.Text, rv_SmtpPort, Logon)
            ' 認証方式を指定
            SmtpClient.AuthenticationProtocol = TKMP.Net.AuthenticationProtocols.SSL

            ' 認証の成否をチェック
            If SmtpClient.Connect() = False Then

                MessageBox.Show("接続に失敗しました。")

                Return

            End If

            'メール送信
            Try
                SmtpClient.SendMail(w)
            Finally
                SmtpClient.Close()
            End Try

            MessageBox.Show("メールを送信しました")

        Catch

            MessageBox.Show("送信に失敗しました")

        End Try
    End Sub
    'エンコード関数
    Private Function MyBEncode(ByVal str As String, ByVal encode As System.Text.Encoding) As String
        ' Builds an encoded word in the form =?charset?B?Base64?=. For example, "abc" becomes the
        ' bytes 61 62 63, so the result is "=?iso-2022-jp?B?YWJj?=".
        Return "=?iso-2022-jp?B?" + Convert.ToBase64String(encode.GetBytes(str)) + "?="
    End Function
    '送信確認ボタンをクリック
    '実行ボタン押下
    Private Sub Btn送信確認_Click(sender As System.Object, e As System.EventArgs) Handles Btn送信確認.Click

        ' Needs an SMTP server, then sends once through the mode that matches each checked radio
        ' button.
        If txtSMTP.Text = "" Then

            MsgBox("SMTPサーバが入力されていません")

            Return

        End If

        If rdi_25port.Checked = True Then

            Call subメール送信(1)

        End If

        If rdi_yahoo.Checked = True Then

            Call subメール送信(2)

        End If

        If rdi_Gmail.Checked = True Then

            Call subメール送信(3)

        End If

    End Sub

    ''' <summary>
    ''' Fires on both checking and unchecking, and always sets the label to "POPサーバ".
    ''' </summary>
    Private Sub rdi_25port_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdi_25port.CheckedChanged

        Label20.Text = "POPサーバ"

    End Sub

    ''' <summary>
    ''' A Click handler, so the notice appears only when the user checks the box, not when Load sets
    ''' it.
    ''' </summary>
    Private Sub Chkソフト更新_Click(sender As System.Object, e As System.EventArgs) Handles Chkソフト更新.Click

        If Chkソフト更新.Checked = True Then

            MsgBox("ここにチェックを入れると、" & vbCrLf & _
                   "次回起動時からソフトの更新を自動チェックします。" & vbCrLf & vbCrLf & _
                   "【注意】" & vbCrLf & _
                   "作者ホームページへ更新確認の為、起動時毎にソフトが自動アクセスするので " & vbCrLf & _
                   "「スパイウェア」や「ウイルス」対策ソフトに「不正ソフト」として勘違いされる可能性があります。" & vbCrLf & vbCrLf & _
                   "『 もし、警告が表示された場合は、通信を許可してください 』" & vbCrLf & vbCrLf & _
                   "本ソフトは安全であり、一切、個人情報を詐取するような事はございません。")

        End If

    End Sub

    ''' <summary>
    ''' Fills only the empty mail fields, using the account ID as both sender and recipient address,
    ''' but always overwrites the SMTP and IMAP hosts. Price update is turned off because
    ''' Chk価格更新_CheckedChanged rejects it for this option.
    ''' </summary>
    Private Sub rdi_yahoo_Click(sender As System.Object, e As System.EventArgs) Handles rdi_yahoo.Click

        Chk価格更新.Checked = False

        If txtメールタイトル.Text = "" Then

            txtメールタイトル.Text = "dallanor"

        End If

        If txt画面あて先1.Text = "" Then

            txt画面あて先1.Text = "携帯１"

        End If

        If txt送信者名1.Text = "" Then

            txt送信者名1.Text = "私のPC"

        End If

        If txt送信者アドレス1.Text = "" Then

            txt送信者アドレス1.Text = txtMail_U_ID.Text

        End If

        If txt受信者名1.Text = "" Then

            txt受信者名1.Text = "私の携帯へ"

        End If

        If txtMail_1.Text = "" Then

            txtMail_1.Text = txtMail_U_ID.Text

        End If

        txtSMTP.Text = "smtp.mail.yahoo.co.jp"
        Label20.Text = "IMAPサーバ"
        txtPOP.Text = "imap.mail.yahoo.co.jp"

    End Sub

    ''' <summary>
    ''' Same defaults as rdi_yahoo_Click, with the Gmail hosts, and it leaves price update as it is.
    ''' </summary>
    Private Sub rdi_Gmail_Click(sender As System.Object, e As System.EventArgs) Handles rdi_Gmail.Click

        If txtメールタイトル.Text = "" Then

            txtメールタイトル.Text = "dallanor"

        End If

        If txt画面あて先1.Text = "" Then

            txt画面あて先1.Text = "携帯１"

        End If

        If txt送信者名1.Text = "" Then

            txt送信者名1.Text = "私のPC"

        End If

        If txt送信者アドレス1.Text = "" Then

            txt送信者アドレス1.Text = txtMail_U_ID.Text

        End If

        If txt受信者名1.Text = "" Then

            txt受信者名1.Text = "私の携帯へ"

        End If

        If txtMail_1.Text = "" Then

            txtMail_1.Text = txtMail_U_ID.Text

        End If

        txtSMTP.Text = "smtp.gmail.com"
        Label20.Text = "IMAPサーバ"
        txtPOP.Text = "imap.gmail.com"

    End Sub
End Class
