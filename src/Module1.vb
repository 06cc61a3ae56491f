Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Imports Microsoft.Web.WebView2.WinForms

''' <summary>
''' Shared state for the forms, plus helpers that read a price from Form1's WebView1 page, encrypt
''' and decrypt strings with DES, log back in, rotate error logs, step bid prices, hand off to an
''' external updater and set IE emulation registry values. Most fields are read and written across
''' forms, so their values persist for the whole process.
''' </summary>
Module Module1

    Public FREE As Boolean = False


    Public InfoUserID As String = "", InfoPassWord As String = "", Infoメールタイトル As String = ""
    ''' <summary>
    ''' Two parallel settings sets follow, told apart only by the suffix 1 on this line and 2 on the
    ''' next.
    ''' </summary>
    Public Info画面名称1 As String = "", Info送信者名1 As String = "", Info送信者アドレス1 As String = "", Info受信者名1 As String = "", InfoMail_1 As String = ""
    Public Info画面名称2 As String = "", Info送信者名2 As String = "", Info送信者アドレス2 As String = "", Info受信者名2 As String = "", InfoMail_2 As String = ""
    Public InfoSmtp As String = ""
    Public InfoPotalSite As String = ""
    ''' <summary>
    ''' Compared exactly against the text typed into Formユーザー認証; a match there sets Info認証可否 to
    ''' True.
    ''' </summary>
    Public Info起動パスワード As String = ""
    Public InfoFormパスワード As String = ""
    Public infoChk_個人 As Boolean = False
    Public infoChk_logout As Boolean = False
    Public infoRdi_toumei As Boolean = False

    ''' <summary>
    ''' Set True by the password dialog's OK handler; nothing in this module resets it.
    ''' </summary>
    Public Info認証可否 As Boolean = False 'GEKI商品用
    Public Info認証可否_個情 As Boolean = False '汎用品用
    Public Info自動入札パス確認 As Boolean = False
    Public InfoTxtCnt As Integer = 0
    Public InfoSKN As String = ""
    Public InfointOS判定 As Integer = 0
    Public InfointOS_Di As Integer = 0
    Public InfostrAllUserPath As String = ""
    Public DesKey As Byte()
    Public DesIV As Byte()
    Public InfoForm_Height As String = "", InfoForm_Width As String = ""
    Public InfoForm_MaxMin As String = ""
    Public InfoTemp As String = ""
    Public InfoStrGamenHyozi As Integer = 1
    Public InfoStrFormState() As String
    Public InfoStrFormSplit() As String
    Public M_NTPTime As DateTime
    Public crdate As DateTime
    Public day As String, hour As String, min As String, sec As String
    Public ARGAUCTION_SET_URL() As String
    Public ARGAUCTION_GET_URL() As String
    Public ARGAUCTION_SET_URL2() As String
    Public ARGAUCTION_GET_URL2() As String
    Public ARGAUCTION_SET_URL3() As String
    Public ARGAUCTION_GET_URL3() As String
    Public ARGAUCTION_SET_URL4() As String
    Public ARGAUCTION_GET_URL4() As String
    Public ARGAUCTION_GET_URL5() As String
    Public infoMailServerADD As String = ""
    Public infoMailUserID As String = ""
    Public infoMailPass As String = ""
    Public info価格更新 As Boolean = False
    Public infoソフト更新 As Boolean = False
    Public infoEndpage As Boolean = False
    Public infoChkAuctionEnd As Boolean = False
    Public infoAutoUpdate As Boolean = False
    Public infoChk_TaskIn As Boolean = False
    Public info_GEKI_K As String = "", infoChk_AucLogHozon As Boolean = False
    Public infoChk_SMTPport As String = "0"
    Public infoChk_TKMP As String = ""
    Public infoIENowVer As Integer = 7, infoIEMaxVer As Integer = 0
    Public infoformSize As Integer = 0
    Public infoVER As String = ""
    Public info取引連絡フォーム As Boolean = False
    Public info売りもん一覧フォーム As Boolean = False
    ''' <summary>
    ''' Bound 20 gives 21 slots, indexes 0 through 20.
    ''' </summary>
    Public infoColIndex(20) As String
    Public info評価フォーム As Boolean = False
    Public info評価拒否フォーム As Boolean = False
    Public 評価拒否リスト更新 As Boolean = False
    Public show_mes As Boolean = False

    Public hyouka As String = "/l;", kinstr As String = "kiS"
    Public Mail取得通知1 As String = "", Mail取得通知2 As String = "", Mail取得変更後価格 As String = ""
    Public Mail取得Flag As Boolean = False
    Public bol_LoginCheck As Boolean = False
    Public str_url As String = ""
    Public temp10 As Boolean = False
    Public int_KosuHan As Integer = 0
    Public rakustr As String = "/TO"

    Public int_MailErrorCnt As Integer = 0
    ''' <summary>
    ''' Two-dimensional with upper bounds 0 and 3: one row of four columns.
    ''' </summary>
    Public MailHeaderList(0, 3) As String
    Public MailHeaderIdx As Integer = 0

    Public Mail受信待機 As Boolean = False

    Public MailSendTemp As Boolean = False


    Public Mailread As Boolean = False
    Public Mailread_cnt As Integer = 0

    Public kingaku As String = "Ge"
    Public intPrice As Integer = 0

    Public pub_mes As String = "ご購入ありがとうございます。今後「dallanor」のアップデート情報は作者HPからご確認ください" & vbCrLf & _
                              "パスワードは、大切に保管してください。"

    Public sflag As Boolean = False
    Public sokuNyuusatuExecute As Boolean = False

    Public outputString As String = ""
    Public timeLeft As Integer = -1
    Public RefTime As Integer = 0
    Public RefTimeFlag As Integer = 0
    Public timeSinceLast As Boolean = True

    Public koteri As String = "@["
    Public tutci As String = "EKO_2"


    Public isFirstPaint As String = ""

    Public katimake As String = "12/"


    Public RefTime2 As Integer = 0
    Public 画面選択切替 As Boolean = True


    Public asita As String = "atu\20"

    ''' <summary>
    ''' Message the password dialog shows on a mismatch, before it clears its text box.
    ''' </summary>
    Public pub_me As String = "パスワードが間違っています"

    Public 現在の表示 As Boolean = False
    Public kyoust As String = "RAN"
    Public 画面URL読込 As Boolean = False

    Public timer_flag As Boolean = False
    Public auctionSyubetu As Boolean = False

    Public mod_Iflog As String = ""
    Public ExeFlg As Boolean = False
    Public kakinninsyo As Boolean = False
    Public auctionID As String = ""
    Public PriceLimitCnt As Integer = 0
    Public str_addtemp1 As String = ""
    Public str_addtemp2 As String = ""
    Public str_addtemp3 As String = ""
    Public INT_NAVI_JUN As Boolean = False
    Public STR_ADO_TMP As String = ""

    Public intUpdErrCnt As Integer = 0

    Public kare As String = ",."
    Public mou As String = ":p"
    Public INT_MAIL_CNT1 As Integer = 0
    Public int_time_keika As Integer = 0
    Public keika_flag As Boolean = True

    Public intTemp As Integer = 0

    Public ImaSaikouNyuusatusya_Yes_No As Boolean = False


    Public Sai_price As Integer = 0
    Public Sai_Price_BackUp As Integer = 0

    Public LoopCnt As Integer = 0

    Public NyuusatuMaeKingakuSet As String = ""
    Public Sainyuusatu_Kyoka As Boolean = False

    Public syori_itizi_end As Boolean = False


    Public intErrLoop As Integer = 80

    Public bol_seniEnd1 As Boolean = False
    Public bol_seniEnd2 As Boolean = False
    Public bol_seniEnd3 As Boolean = False


    Public bol_loadEnd As Boolean = False

    ''' <summary>
    ''' Declared without As, so under Option Strict Off these two are Object fields holding a boxed
    ''' Boolean.
    ''' </summary>
    Public bol_LoadEnd_OnOff_Main = False
    Public bol_LoadEnd_OnOff_Sub = False

    Public bol_SafeSleep_OnOff_Main As Boolean = False
    Public bol_SafeSleep_OnOff_Sub As Boolean = False
    Public bol_Set_BerUrl_OnOff As Boolean = False


    Public temp15 As Boolean = True
    ''' <summary>
    ''' Attempt counter shared by both modes of fnc_GetSEPrice. It is reset to 0 on success and on
    ''' giving up, so each call starts counting from zero unless an earlier call left through the
    ''' outer catch.
    ''' </summary>
    Public Count_Error As Integer = 0
    Public Count_Error_Sub As Integer = 0
    ''' <summary>
    ''' Page that PUB_login_check returns to after a relogin; PUB_ERROR_SAVE also writes it under
    ''' the kaku_ heading.
    ''' </summary>
    Public urltmp As String = ""
    Public UrlMstTmp As String = ""
    Public messege_show As Boolean = False

    Public strSainyuusatu_Kakunin As String = ""
    Public Sainyuusatu_cnt As Integer = 0
    Public zidou_Nyuusatu_kaishi_Flug As Boolean = False
    Public bolAutoBtnFrag As Boolean = False
    Public bolSeniKyoka As Boolean = True

    Public bolSokketu As Boolean = False
    Public bolSokketu_nomi As Boolean = False

    Public bolNLkchk As Boolean = False

    Public ZirashiCheck As Boolean = False
    Public ZirasiTemp As Boolean = False

    Public int_time_keika_2 As Integer = 0
    Public int_seni As Integer = 0
    Public max_rowcnt As Integer = 0
    Public bol_hatei As Boolean = False

    Public On_or_OFF As Integer = 0
    Public mail_kingaku_temp As Integer = 0

    ''' <summary>
    ''' fnc_GetSEPrice and PUB_login_check read this as the page HTML right after
    ''' Form1.WebView1_ExeScript_NaviWeit returns.
    ''' </summary>
    Public Mod_View1_jsHtml As String = ""
    Public Mod_View_Sub1 As String = ""
    Public Mod_View2_jsHtml As String = ""
    Public VIEW1_NAVI_SAVE As Boolean = True

    Public Ver_Idx As Integer = 183
    Public infoVer_Idx As String = "0"
    ''' <summary>
    ''' Text that FormUpdate shows in its message box on load.
    ''' </summary>
    Public infoUpdate_msg As String = ""

    ''' <summary>
    ''' Stage marker. fnc_GetSEPrice sets it before each parse step and, on a failure, appends it to
    ''' M_Err, so a failure while cutting at the yen sign adds ",4837".
    ''' </summary>
    Public EN As Integer = 0
    ''' <summary>
    ''' Grows by a comma and the stage number on each failed parse; nothing in this module clears
    ''' it.
    ''' </summary>
    Public M_Err As String = ""

    ''' <summary>
    ''' Reads the current price from the page in WebView1 and returns it as text, e.g. "12500".
    ''' StrTHOflag "S_price" allows 16 attempts 100 ms apart and "E_price" 31 attempts 1 s apart,
    ''' each attempt refetching the HTML. After the last failure the result is "-1", and any other
    ''' flag returns Nothing. The Integer values returned convert to String on the way out.
    ''' </summary>
    Public Function fnc_GetSEPrice(StrTHOflag As String) As String

        Dim int_THO_Flag As Boolean = False
        Dim strSetTemp As String = ""
        Dim intTemp As Integer = 0

        Dim TempHtml As String


        ' Default result; only an unknown StrTHOflag reaches the final return with it unchanged.
        fnc_GetSEPrice = Nothing

        Try

            If StrTHOflag = "S_price" Then
                Do Until int_THO_Flag
                    Try


                        ' The script requests the whole page HTML, and the result is taken from
                        ' Mod_View1_jsHtml once WebView1_ExeScript_NaviWeit returns. The catch
                        ' repeats the request once; a second exception leaves this Try and reaches
                        ' the outer catch, which returns "-1".
                        Form1.WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                        Form1.WebView1_ExeScript_NaviWeit()
                        TempHtml = Mod_View1_jsHtml


                    Catch ext As Exception

                        Form1.WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                        Form1.WebView1_ExeScript_NaviWeit()
                        TempHtml = Mod_View1_jsHtml
                    End Try


                    Try


                        ' Counted before parsing so the failure branch below sees how many
                        ' attempts have run.
                        Count_Error += 1

                        EN = 4836


                        strSetTemp = TempHtml

                        If Count_Error <= 1 Then
                            ' Both branches take 16 characters starting 14 past the "Price__value"
                            ' marker and trim them; if fewer than 16 characters remain, Substring
                            ' throws and the attempt counts as failed.
                            strSetTemp = strSetTemp.Substring((strSetTemp.IndexOf("Price__value") + 14), 16).Trim

                        Else
                            strSetTemp = strSetTemp.Substring((strSetTemp.IndexOf("Price__value") + 14), 16).Trim
                        End If


                        EN = 4837
                        ' Keeps the text before the first "円", so "12,500円</sp" becomes "12,500".
                        ' Without a yen sign IndexOf gives -1, Substring throws and the attempt is
                        ' retried.
                        strSetTemp = strSetTemp.Substring(0, strSetTemp.IndexOf("円"))
                        ' Commas are removed and, with Option Strict Off, the text converts
                        ' implicitly to Integer: "12,500" gives 12500, while leftover non-numeric
                        ' text throws and is retried.
                        intTemp = strSetTemp.Replace(",", "")

                        EN = 4838
                        int_THO_Flag = True

                        ' Cleared so the next call starts its attempt count at zero.
                        Count_Error = 0

                    Catch ex As Exception

                        M_Err &= "," & EN

                        ' Attempts 1 to 15 sleep 100 ms and retry; the 16th failure sets the
                        ' result to -1, returned as "-1", and resets the counter.
                        If Count_Error > 15 Then
                            fnc_GetSEPrice = -1
                            Count_Error = 0

                            Exit Function
                        Else
                            Threading.Thread.Sleep(100)
                        End If


                    End Try
                    EN = 4839

                Loop
                EN = 4840

                Return intTemp
            ElseIf StrTHOflag = "E_price" Then

                Do Until int_THO_Flag


                    Try
                        Form1.WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                        Form1.WebView1_ExeScript_NaviWeit()
                        TempHtml = Mod_View1_jsHtml

                    Catch ext As Exception

                        Form1.WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                        Form1.WebView1_ExeScript_NaviWeit()
                        TempHtml = Mod_View1_jsHtml
                    End Try


                    Try


                        Count_Error += 1

                        EN = 4836


                        strSetTemp = TempHtml


                        ' The first five attempts use the Price__value marker; from the sixth on,
                        ' 10 characters starting 40 past "decTxtAucPrice" are read instead.
                        If Count_Error <= 5 Then
                            strSetTemp = strSetTemp.Substring((strSetTemp.IndexOf("Price__value") + 14), 16).Trim
                        Else
                            strSetTemp = strSetTemp.Substring((strSetTemp.IndexOf("decTxtAucPrice") + 40), 10).Trim
                        End If


                        EN = 4837
                        strSetTemp = strSetTemp.Substring(0, strSetTemp.IndexOf("円"))
                        intTemp = strSetTemp.Replace(",", "")

                        EN = 4838
                        int_THO_Flag = True

                        Count_Error = 0

                    Catch ex As Exception

                        M_Err &= "," & EN

                        ' 31 failures, with a 1 s pause after each of the first 30, give a wait of
                        ' about 30 s before "-1".
                        If Count_Error > 30 Then
                            fnc_GetSEPrice = -1
                            Count_Error = 0
                            Exit Function
                        Else
                            Threading.Thread.Sleep(1000)
                        End If


                    End Try
                    EN = 4839
                Loop
                EN = 4840
                Return intTemp


            End If

        Catch exx As Exception
            ' Reached when an exception escapes the inner handlers, such as a second failure
            ' fetching the HTML; Count_Error is not reset on this path.
            Return -1
        End Try

        Return fnc_GetSEPrice
    End Function

    ''' <summary>
    ''' Get_or_Set 0 encrypts StrMozi and any other value decrypts it, both keyed with info_GEKI_K.
    ''' With no declared return type the result is an Object holding the string, and decryption
    ''' errors are not caught here.
    ''' </summary>
    Public Function PUB_FUC暗号化(StrMozi As String, Get_or_Set As Integer)

        PUB_FUC暗号化 = Nothing
        If Get_or_Set = 0 Then
            PUB_FUC暗号化 = PUB_EncryptString(StrMozi, info_GEKI_K)
        Else
            PUB_FUC暗号化 = PUB_DecryptString(StrMozi, info_GEKI_K)
        End If


    End Function

    Public Function PUB_LenB(ByVal stTarget As String) As Integer
        ' Counts bytes as Shift_JIS encodes them, so "abc" gives 3 and a full-width character such
        ' as "あ" gives 2.
        Return Encoding.GetEncoding("Shift_JIS").GetByteCount(stTarget)
    End Function

    Public Sub PUB_sub初期設定保存実行()
        ' The form is made fully transparent and shown so that its Load event runs before sub保存実行
        ' saves the settings, without the user seeing it.
        Dim fr As New Form設定
        fr.Opacity = 0
        fr.Show()
        fr.sub保存実行()
    End Sub

    Public Sub PUB_sub期限チェック()

        Dim int_ret As Long = 0


        ' MsgBox returns a MsgBoxResult, stored here in a Long; any answer other than Yes ends the
        ' sub.
        int_ret = (MsgBox("試用期間が過ぎました、続きは製品版をご利用ください。" & vbCrLf &
                     "制限解除画面を表示しますか？", MsgBoxStyle.YesNo, "確認"))

        If int_ret <> MsgBoxResult.Yes Then Exit Sub

        ' Opened modally, so this sub returns only after that form closes.
        Form送金認証.ShowDialog()
    End Sub

    Public Function PUB_EncryptString(ByVal str As String, ByVal key As String) As String
        '文字列をURLセーフでない（「+」、「/」、「=」の文字を含む）Base64で
        '暗号化する
        '暗号化する文字列をバイト配列に変換
        Dim bytesIn As Byte() = System.Text.Encoding.UTF8.GetBytes(str)

        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()

        '暗号化アルゴリズムの共有キーと初期化ベクターを設定
        Dim byteKey As Byte() = System.Text.Encoding.UTF8.GetBytes(key)
        ' DES takes an 8-byte key and IV, so the UTF-8 key bytes are fitted to 8 by
        ' PUB_ResizeBytesArray and reused for the IV; a key "abc" gives 61 62 63 00 00 00 00 00
        ' for both.
        des.Key = PUB_ResizeBytesArray(byteKey, des.Key.Length)
        des.IV = PUB_ResizeBytesArray(byteKey, des.IV.Length)

        '暗号化する
        Dim ms As New System.IO.MemoryStream()
        Dim encStream As New System.Security.Cryptography.CryptoStream(
            ms, des.CreateEncryptor(), System.Security.Cryptography.CryptoStreamMode.Write)
        encStream.Write(bytesIn, 0, bytesIn.Length)
        ' Writes the padded final block; without it ms would lack the last block and decryption
        ' would fail.
        encStream.FlushFinalBlock()
        Dim encryptedData As Byte() = ms.ToArray()
        encStream.Close()
        ms.Close()

        'Base64で文字列に変更
        PUB_EncryptString = System.Convert.ToBase64String(encryptedData)
    End Function
    Public Function PUB_DecryptString(ByVal str As String, ByVal key As String) As String
        'PUB_EncryptStringで暗号化した文字列を復号化する
        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()

        '暗号化アルゴリズムの共有キーと初期化ベクターを設定
        Dim byteKey As Byte() = System.Text.Encoding.UTF8.GetBytes(key)
        ' Must derive Key and IV exactly as PUB_EncryptString does, or the text won't decrypt
        ' correctly; FromBase64String below throws on text that isn't Base64.
        des.Key = PUB_ResizeBytesArray(byteKey, des.Key.Length)
        des.IV = PUB_ResizeBytesArray(byteKey, des.IV.Length)

        'バイト型配列に変換
        Dim bytesIn As Byte() = System.Convert.FromBase64String(str)

        '復号化する
        Dim ms As New System.IO.MemoryStream(bytesIn)
        Dim decStream As New System.Security.Cryptography.CryptoStream(
            ms, des.CreateDecryptor(), System.Security.Cryptography.CryptoStreamMode.Read)
        Dim sr As New System.IO.StreamReader(decStream, System.Text.Encoding.UTF8)
        ' Reads all decrypted bytes back as UTF-8, matching the encoding used before encryption.
        PUB_DecryptString = sr.ReadToEnd()
        sr.Close()
        decStream.Close()
        ms.Close()
    End Function

    Private Function PUB_ResizeBytesArray(ByVal bytes As Byte(), ByVal newSize As Integer) As Byte()
        '配列を指定した長さにする
        '長さが同じときは、そのまま返す
        '短いときは、0x00を後ろに追加する
        '長いときは、新しい長さに収まるように、XOR をとる
        Dim newBytes() As Byte = New Byte(newSize - 1) {}
        ' A 5-byte input fitted to 8 gives those 5 bytes and then three zeros. A 10-byte input
        ' fills positions 0 to 7 with bytes 0 to 7, then XORs bytes 8 and 9 into positions 0 and
        ' 1.
        If bytes.Length <= newSize Then
            'allがnewSizeと同じならそのまま、小さければ0x00を追加
            Dim i As Integer
            For i = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next i
        Else
            '長いときは、XOR をとる
            Dim pos As Integer = 0
            Dim i As Integer
            For i = 0 To bytes.Length - 1
                ' newBytes starts all zero, so the first pass over each position is a plain copy.
                newBytes(pos) = CByte(newBytes(pos) Xor bytes(i))

                pos = pos + 1
                If newBytes.Length <= pos Then
                    pos = 0
                End If
            Next i
        End If
        PUB_ResizeBytesArray = newBytes
    End Function


    Public Sub PUB_login_check()
        Dim tmpurl As String = ""
        Dim bol_retu As Boolean = False

        Try

            ' Repeats until one fetch of the page HTML completes without an exception, pausing 100
            ' ms and pumping messages between tries; there is no attempt limit.
            Do Until bol_retu
                Try
                    Form1.WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                    Form1.WebView1_ExeScript_NaviWeit()
                    tmpurl = Mod_View1_jsHtml
                    bol_retu = True
                Catch ex As Exception
                    Threading.Thread.Sleep(100)
                    Application.DoEvents()
                End Try
            Loop


            ' The signed-out page contains "ゲスト さん". Only then is a full login run, followed by a
            ' 1.5 s wait and navigation back to urltmp.
            If tmpurl.IndexOf("ゲスト さん") <> -1 Then


                PUB_LoginEXE()
                Form1.SafeSleep_Main(1500)
                ' RELORD_Flag is set before each navigation or form submission started from this
                ' module.
                Form1.RELORD_Flag = True
                Form1.WebView1_NaviGationExe(urltmp)

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Signs out, opens the login page, fills the login and password fields from Form1's text boxes
    ''' by script, ticks the persistent-login box, submits, and waits on Form1.CodeWeit1. Any
    ''' exception is swallowed, so a failed login isn't reported to the caller.
    ''' </summary>
    Public Sub PUB_LoginEXE()
        Try
            Form1.Sub_logout()
            Form1.RELORD_Flag = True
            Form1.WebView1_NaviGationExe("https://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&.src=auc&.done=http://auctions.yahoo.co.jp/jp")

            Form1.WebView1_ExeScriptAsync("document.forms[0].elements['login'].value = '" & Form1.txtLoginID.Text & "';")
            Form1.WebView1_ExeScriptAsync("document.forms[0].elements['passwd'].value = '" & Form1.txtPassWord.Text & "';")
            Form1.WebView1_ExeScriptAsync("document.forms[0].elements['.persistent'].checked = true;")

            Form1.RELORD_Flag = True
            Form1.WebView1_ExeScriptAsync("document.forms[0].submit();")
            Form1.CodeWeit1(Form1.mstrStatusCode)

            ' The log entry is added only when every step above finished without an exception.
            Form1.txtIventLog.Text = Form1.txtIventLog.Text & vbCrLf & vbCrLf & Form1.Get_S_time() & "準備ログイン完了"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the event log, current WebView URL, urltmp, geterr, getsub and getstr to an .elog
    ''' file in ERROR_LOG under the current directory, named after Form1's title. A file of that
    ''' name is overwritten. Otherwise a new file is made while the folder holds fewer than 10
    ''' files; if it holds more, the first file from Form1.GetFilesOrderByDate is overwritten and
    ''' renamed. All failures are swallowed.
    ''' </summary>
    Public Sub PUB_ERROR_SAVE(getstr As String, geterr As String, getsub As String)
        Try
            Dim strPwd As String = System.IO.Directory.GetCurrentDirectory
            Dim strPwd_Temp As String = strPwd & "\ERROR_LOG"
            Dim strPwd_path As String = strPwd & "\ERROR_LOG\"
            ' The title, with its fixed prefix removed, is passed through Form1.ValidFileName
            ' before ".elog" is added.
            Dim stiname As String = Form1.ValidFileName(Form1.Text.Replace("dallanor  /  商品 : ", "")) & ".elog"
            ' ※最後の「) & 」は大変重要です。
            '  「) + 」としてしまうと足し算になってしまい動作がおかしくなります。

            Dim intCnt As Integer = 0
            Dim ContentList As Object
            If Directory.Exists(strPwd_Temp) Then
                ' Counts every file in the folder, not only .elog files; a missing folder counts
                ' as 0.
                intCnt = Directory.GetFiles(strPwd_Temp).Length
            Else
                intCnt = 0
            End If

            If File.Exists(strPwd_path & stiname) Then

                Try
                    ' The False argument overwrites rather than appends, so only the latest error
                    ' for that name is kept.
                    Dim sw As New System.IO.StreamWriter(strPwd_path & stiname, False, System.Text.Encoding.[Default])
                    sw.Write(vbCrLf + vbCrLf + "＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊" + vbCrLf + vbCrLf)
                    sw.Write(Form1.txtIventLog.Text + vbCrLf + vbCrLf)
                    sw.Write("start_" + vbCrLf + Form1.WebView1.CoreWebView2.Source.ToString + vbCrLf + vbCrLf)
                    sw.Write("kaku_" + vbCrLf + urltmp + vbCrLf + vbCrLf)
                    sw.Write("error_" + vbCrLf + geterr + vbCrLf + vbCrLf)
                    sw.Write("sub_" + vbCrLf + getsub + vbCrLf + vbCrLf)

                    sw.Write(vbCrLf + vbCrLf + "＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊" + vbCrLf + vbCrLf)
                    sw.Write(getstr)
                    sw.Close()
                    ' Returns at once so the same error isn't written a second time below; if this
                    ' write throws, the code falls through to the create or reuse path.
                    Exit Sub
                Catch ex As Exception
                End Try
            End If

            Try
                ' At 10 or more files no new file is created, so this sub alone never takes the
                ' folder past 10 files.
                If intCnt < 10 Then
                    Try

                        strPwd_path += stiname
                        ' フォルダ生成
                        System.IO.Directory.CreateDirectory(strPwd_Temp)

                        ' StreamWriterのインスタンスを作成
                        Dim sw As New System.IO.StreamWriter(strPwd_path, False, System.Text.Encoding.[Default])
                        sw.Write(vbCrLf & "＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊" + vbCrLf)
                        sw.Write(Form1.txtIventLog.Text + vbCrLf + vbCrLf)
                        sw.Write("start_" + vbCrLf + Form1.WebView1.CoreWebView2.Source.ToString + vbCrLf + vbCrLf)
                        sw.Write("kaku_" + vbCrLf + urltmp + vbCrLf + vbCrLf)
                        sw.Write("error_" + vbCrLf + geterr + vbCrLf + vbCrLf)
                        sw.Write("sub_" + vbCrLf + getsub + vbCrLf + vbCrLf)

                        sw.Write(vbCrLf & "＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊" + vbCrLf)
                        sw.Write(getstr)
                        sw.Close()
                    Catch ex As Exception
                        ' A failed create only sounds a beep.
                        Beep()
                    End Try

                Else
                    ' ContentList is an Object, so ContentList(0).name is resolved late-bound at
                    ' run time.
                    ContentList = Form1.GetFilesOrderByDate(strPwd_Temp)
                    If File.Exists(strPwd_path & ContentList(0).name) Then

                        Try


                            Dim sw As New System.IO.StreamWriter(strPwd_path & ContentList(0).name, False, System.Text.Encoding.[Default])
                            sw.Write(vbCrLf & "＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊" + vbCrLf)
                            sw.Write(Form1.txtIventLog.Text + vbCrLf + vbCrLf)
                            sw.Write("start_" + vbCrLf + Form1.WebView1.CoreWebView2.Source.ToString + vbCrLf + vbCrLf)
                            sw.Write("kaku_" + vbCrLf + urltmp + vbCrLf + vbCrLf)
                            sw.Write("error_" + vbCrLf + geterr + vbCrLf + vbCrLf)
                            sw.Write("sub_" + vbCrLf + getsub + vbCrLf + vbCrLf)

                            sw.Write(vbCrLf & "＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊" + vbCrLf)
                            sw.Write(getstr)
                            sw.Close()


                            ' The reused file is renamed to this title's name, so the next error
                            ' for the same title takes the overwrite path at the top.
                            File.Move(strPwd_path & ContentList(0).name, strPwd_path & stiname)
                        Catch ex As Exception
                        End Try
                    End If
                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Loads NO_ASSESS.dat from the current directory into arg, one element per line. It returns
    ''' True only when at least one line was read with no read error; a missing file returns False
    ''' and leaves arg unchanged. The return is an untyped Object holding a Boolean.
    ''' </summary>
    Public Function fnc_不必要取得(ByRef arg() As String)
        Dim arr_exist As Boolean = False

        Dim tmp As String
        Dim strPath As String = System.IO.Directory.GetCurrentDirectory & "\NO_ASSESS.dat"
        If File.Exists(strPath) Then
            Dim sr As System.IO.StreamReader
            tmp = ""
            sr = New System.IO.StreamReader(strPath, System.Text.Encoding.Default)
            Dim a As Integer = 0
            Try


                Do

                    tmp = sr.ReadLine()
                    ' 読み込みできる文字がなくなるまで繰り返す
                    If tmp IsNot Nothing Then

                        ' Grows by one each line and keeps earlier lines, so three lines end as
                        ' arg(0) to arg(2).
                        ReDim Preserve arg(a)
                        arg(a) = tmp
                        a += 1
                        arr_exist = True
                    End If

                Loop Until tmp Is Nothing
            Catch ex As Exception
                sr.Close()
                ' Lines already stored stay in arg even though the result is False.
                arr_exist = False
            End Try
            sr.Close()
        End If

        Return arr_exist
    End Function


    Public Sub PUB_sub_SHOW_MES(ByRef obj As Object)
        'サブメッセージフォームを表示する
        Try


            ' Reads as (obj Is Nothing) = False, so only a non-Nothing object is shown. Show is
            ' called late-bound, and show_mes is set first even if Show then throws.
            If obj Is Nothing = False Then
                show_mes = True
                obj.Show()
            End If
        Catch ex As Exception

        End Try

    End Sub
    Public Sub PUB_sub_CLOSE_MES(ByRef obj As Object)
        Try

            If obj Is Nothing = False Then
                ' Close and then Dispose are called late-bound, and any error is swallowed;
                ' show_mes is not cleared here.
                obj.Close()
                obj.Dispose()
            End If
        Catch ex As Exception

        End Try

    End Sub



    ''' <summary>
    ''' Raises lcost in place by one bid step chosen by its current band and returns True; a value
    ''' below 1 is left as is and returns False. For example, 980 becomes 990, 1000 becomes 1100,
    ''' 9999 becomes 10249, 49999 becomes 50499, and 50000 becomes 51000.
    ''' </summary>
    Public Function FNC_LOW_PRICE_LEVEL(ByRef lcost As Integer) As Boolean

        '次の入札する価格を、入札するときの3分単位に設定する
        FNC_LOW_PRICE_LEVEL = False
        Try

            If lcost < 1 Then Exit Function

            If lcost < 1000 Then
                lcost = lcost + 10
            ElseIf lcost < 5000 Then
                lcost = lcost + 100
            ElseIf lcost < 10000 Then
                lcost = lcost + 250
            ElseIf lcost < 50000 Then
                lcost = lcost + 500
            ElseIf lcost >= 50000 Then
                lcost = lcost + 1000
            End If
            FNC_LOW_PRICE_LEVEL = True
        Catch ex As Exception
            ' An Integer overflow near the maximum throws before lcost is assigned, so lcost stays
            ' unchanged and the result is False.
            FNC_LOW_PRICE_LEVEL = False
        End Try
    End Function


    ''' <summary>
    ''' Saves logs and start info through Form1, then starts GekiUpdate.exe from the current
    ''' directory with 引数 as its only argument and ends this process. The argument is "Re_start" by
    ''' default and "Update" from FormUpdate. If the exe is missing or anything throws, the user is
    ''' told to restart by hand and the process keeps running.
    ''' </summary>
    Public Sub SUB_ReStart(Optional ByVal 引数 As String = "Re_start")

        Try

            ' The Form1 log file is written only when infoChk_AucLogHozon is False.
            If infoChk_AucLogHozon = False Then
                Form1.subLogFile_Write()
            End If
            EN = 1
            Form1.subStartInfo_Write()
            Dim pss As ProcessStartInfo
            ' CurDir is the current working directory, which need not be the executable's folder.
            Dim MyPath As String = CurDir() & "\GekiUpdate.exe"

            pss = New ProcessStartInfo

            If File.Exists(MyPath) = True Then
                'パスを記入
                pss.FileName = MyPath

                '上記（FileName）へ渡すコマンド
                pss.Arguments = 引数

                System.Diagnostics.Process.Start(pss)

                ' Form1 is disposed just before the End statement, which stops the process at once
                ' without further form closing events.
                Form1.Dispose()

                End '終了
            Else

                MsgBox("自動再起動できません" + vbCrLf + "手動で再起動して下さい")
            End If


        Catch ex As Exception
            MsgBox("自動再起動できません" + vbCrLf + "手動で再起動して下さい")


        End Try

    End Sub


    ''' <summary>
    ''' Reads this user's FEATURE_BROWSER_EMULATION key and the installed IE major version, and
    ''' warns if the version is below 11. With no value under the fixed name checked below, it
    ''' writes emulation and document-mode values under the running executable's file name and
    ''' restarts. A stored 0 with a known version does the same, and a stored value below the
    ''' current version is rewritten without a restart.
    ''' </summary>
    Public Sub WEBBROWSER_EMULATION()

        Dim subKey As Microsoft.Win32.RegistryKey

        Try

            subKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION", False)
            ' A missing key ends setup without writing anything.
            If subKey Is Nothing Then
                subKey.Close()
                Exit Sub

            End If
            ' Takes the part of svcVersion before the first dot, so a value starting "11." gives
            ' 11; a missing value falls back to "0", giving 0.
            infoIEMaxVer = CInt(Split(Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\Microsoft\Internet Explorer", "svcVersion", "0"), ".")(0))

            If infoIEMaxVer < 11 Then

                MsgBox("【重要】" & vbCrLf & vbCrLf &
                       "「Ver.5.1.0.1」からは、IE11以降が対象のソフトになります。" & vbCrLf &
                       "パソコンのブラウザを「IE11」へアップデート後にご利用ください。" & vbCrLf & vbCrLf &
                       "※WindowsVista,WindowsXPをご利用の場合は、旧バージョンのみご利用可能です。")
            End If


            If IsNothing(subKey.GetValue("dallanor.EXE")) Then
                Try
                    Dim subKey1 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION")
                    Dim subKey2 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_DOCUMENT_COMPATIBLE_MODE")
                    ' Writes the major version times 1000 for emulation and times 10000 for
                    ' document mode, so 11 writes 11000 and 110000.
                    subKey1.SetValue(Path.GetFileName(Application.ExecutablePath), Convert.ToInt32(infoIEMaxVer) * 1000)
                    subKey2.SetValue(Path.GetFileName(Application.ExecutablePath), Convert.ToInt32(infoIEMaxVer) * 10000)

                    subKey1.Close()
                    subKey2.Close()

                Catch ex As Exception
                    MsgBox("IEのバージョン設定ができませんでした。")
                End Try

                subKey.Close()
                ' Restarts so a fresh process picks up the new values; if the updater is missing,
                ' SUB_ReStart only shows a message and this sub continues.
                SUB_ReStart()
            Else

                Dim intTempIE As Integer = 0

                ' The stored value converts implicitly to Integer under Option Strict Off.
                intTempIE = subKey.GetValue("dallanor.EXE")
                Try
                    ' A stored 0 is replaced only when svcVersion yielded a nonzero major version;
                    ' this case also restarts.
                    If intTempIE = 0 And infoIEMaxVer <> 0 Then
                        Dim subKey1 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION")
                        Dim subKey2 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_DOCUMENT_COMPATIBLE_MODE")
                        subKey1.SetValue(Path.GetFileName(Application.ExecutablePath), Convert.ToInt32(infoIEMaxVer) * 1000)
                        subKey2.SetValue(Path.GetFileName(Application.ExecutablePath), Convert.ToInt32(infoIEMaxVer) * 10000)
                        subKey1.Close()
                        subKey2.Close()
                        SUB_ReStart()

                    ElseIf intTempIE / 1000 < infoIEMaxVer Then
                        Dim subKey1 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION")
                        Dim subKey2 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_DOCUMENT_COMPATIBLE_MODE")
                        subKey1.SetValue(Path.GetFileName(Application.ExecutablePath), Convert.ToInt32(infoIEMaxVer) * 1000)
                        subKey2.SetValue(Path.GetFileName(Application.ExecutablePath), Convert.ToInt32(infoIEMaxVer) * 10000)
                        subKey1.Close()
                        subKey2.Close()
                    End If

                Catch ex As Exception
                    MsgBox("IEのバージョン設定ができませんでした。")
                End Try

            End If
            subKey.Close()
        Catch ex As Exception

        End Try
    End Sub

End Module
