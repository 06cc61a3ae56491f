' Startup setup and menu handlers for the main form. subInit reads a settings file from the
' current directory, or runs authentication and the settings dialog if the file is missing. It
' reads bracketed tag lines, converts most values through Form設定.fnc暗号化 in mode 1 into shared Info
' fields, and checks them against a length checksum. When FREE is off, a marker file made by
' subファイル出力 and located by fncファイル取得 supplies crdate for a 90-day trial check. EN is updated as a
' progress marker and appended to M_Err in catch blocks. Option Compare Text makes every string
' comparison here case-insensitive, including the tag matches and the password check.
Option Compare Text
Imports System.IO
Imports System.Text
Imports System.Environment
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports System.Web
Imports TKMP
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads saved settings into the Info fields and form controls. Each Exit Sub below skips the
    ''' rest of the setup, including the version read and the infoColIndex table.
    ''' </summary>
    Private Sub subInit() '初期設定

        Dim fs As StreamReader
        EN = 2856     'OSの判定
        ' InfointOS判定 is read later by fncファイル取得 to pick the marker path; only the values 1 and 2
        ' are handled there.
        InfointOS判定 = fncOSパージョン判定()
        EN = 2858       'パス生成 :
        Dim infoインフォパス As String
        ' The path comes from the current working directory, not the executable's folder. Starting
        ' the program from another directory finds no file and takes the first-run branch.
        infoインフォパス = System.IO.Directory.GetCurrentDirectory() & "\GekiInfo.dat"
        EN = 2864

        Try
            Dim intcnt As Integer
            Dim bolバージョン区別 As Boolean

            intcnt = 0
            bolバージョン区別 = False

            ' This Form設定 instance is never shown; it is only used to call fnc暗号化 on each stored
            ' value.
            Dim Form設定2 As New Form設定

            EN = 2869
            ' First-run branch: no settings file exists, so nothing is read.
            If Not File.Exists(infoインフォパス) Then
                '==================================================

                Dim フォーム認証 As New Formユーザー認証

                ' The authentication dialog only appears when a startup password is already held
                ' and has not been accepted yet. Setup continues only if the dialog leaves
                ' Info認証可否 True.
                If Not Info起動パスワード = "" And Info認証可否 = False Then  '前回の認証を持ち越す
                    フォーム認証.ShowDialog()
                    EN = 2874     'フォーム認証から
                    If Info認証可否 = False Then
                        Exit Sub  'フォームを閉じます
                    End If
                End If
                '==================================================
                Dim Form設定3 As New Form設定

                MsgBox("初期設定を行ってください。保存情報は暗号化で保護されます" & vbCr _
                      & "「保護パスワードを設定すると個人設定を保護できます」")

                EN = 2881
                ' The settings dialog runs modally, and the sub returns as soon as it closes
                ' without loading anything in this pass.
                Form設定3.ShowDialog()
                EN = 2883
                Exit Sub   'フォームを閉じます
            End If

            EN = 2886
            '保存情報読み込み
            Dim strLINE As String
            strLINE = ""
            ' Encoding.Default is the system ANSI code page on .NET Framework, so the file must be
            ' written with the same encoding to read back correctly.
            fs = New StreamReader(infoインフォパス, System.Text.Encoding.Default)
            EN = 2889
            ' strLINE starts as "" so the loop is entered. ReadLine returns Nothing at end of
            ' file, which falls to Case Else and ends the loop. Each tag line consumes the next
            ' line as its value, so tags can appear in any order, unknown lines are skipped, and a
            ' repeated tag keeps the last value.
            While strLINE IsNot Nothing
                strLINE = fs.ReadLine()
                Select Case strLINE
                    Case "[1]"
                        ' Values stored as encrypted text are converted by fnc暗号化 with mode 1
                        ' before use.
                        InfoUserID = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2895
                        If Not Trim(InfoUserID) = "" Then
                            ' The visible dummy box shows only a mask, while txtLoginID receives
                            ' the real ID.
                            dummyID.Text = "＊＊＊＊＊"     'IDをｱﾀｯﾁﾒﾝﾄ
                        End If
                        txtLoginID.Text = InfoUserID

                        EN = 2900
                    Case "[2]"
                        EN = 2902
                        InfoPassWord = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        If Not Trim(InfoPassWord) = "" Then
                            dummyPass.Text = "＊＊＊＊＊"   'Passwordをｱﾀｯﾁﾒﾝﾄ
                        End If
                        txtPassWord.Text = InfoPassWord

                    Case "[3]"
                        Infoメールタイトル = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2910
                    Case "[4]"
                        Info画面名称1 = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2913
                    Case "[5]"
                        Info送信者名1 = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2916
                    Case "[6]"
                        Info送信者アドレス1 = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2919
                    Case "[7]"
                        Info受信者名1 = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2922
                    Case "[8]"
                        InfoMail_1 = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2925
                    Case "[9]"
                        Info画面名称2 = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2928
                    Case "[10]"
                        Info送信者名2 = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2931
                    Case "[11]"
                        Info送信者アドレス2 = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2934
                    Case "[12]"
                        Info受信者名2 = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2937
                    Case "[13]"
                        InfoMail_2 = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2940
                    Case "[14]"
                        InfoSmtp = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2943
                    Case "[15]"
                        InfoPotalSite = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2946
                    Case "[16]"
                        Info起動パスワード = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2949
                    Case "[17]"
                        ' Tags 17, 23 to 29 and 32 to 36 are stored as plain lines, assigned
                        ' without conversion, and left out of the checksum.
                        Info自動入札パス確認 = fs.ReadLine()
                        EN = 2952
                    Case "[18]"
                        ' Tag [18] holds the checksum, and seeing it is the only thing that marks
                        ' the file as complete.
                        InfoTxtCnt = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        bolバージョン区別 = True    '情報有り
                        EN = 2956
                    Case "[19]"
                        InfoSKN = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2959
                    Case "[20]"
                        infoMailServerADD = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2962
                    Case "[21]"
                        infoMailUserID = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2965
                    Case "[22]"
                        infoMailPass = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2968
                    Case "[23]"
                        info価格更新 = fs.ReadLine()
                        EN = 2971
                    Case "[24]"
                        infoソフト更新 = fs.ReadLine()
                        EN = 2974
                    Case "[25]"
                        infoEndpage = fs.ReadLine()
                        EN = 2977
                    Case "[26]"
                        infoChkAuctionEnd = fs.ReadLine()
                        EN = 2980
                    Case "[27]"
                        infoAutoUpdate = fs.ReadLine()
                        EN = 2983
                    Case "[28]"
                        infoVer_Idx = fs.ReadLine()
                        EN = 2986
                    Case "[29]"
                        infoChk_TaskIn = fs.ReadLine()
                        EN = 2989
                    Case "[30]"
                        InfoFormパスワード = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2992
                    Case "[31]"
                        info_GEKI_K = Form設定2.fnc暗号化(fs.ReadLine(), 1)
                        EN = 2995
                    Case "[32]"
                        infoChk_個人 = fs.ReadLine()
                        EN = 2998
                    Case "[33]"
                        infoChk_logout = fs.ReadLine()
                        EN = 3001
                    Case "[34]"
                        infoChk_AucLogHozon = fs.ReadLine()
                        EN = 3004
                    Case "[35]"
                        infoChk_SMTPport = fs.ReadLine()
                        EN = 3007
                    Case "[36]"
                        infoChk_TKMP = fs.ReadLine()
                        EN = 3010
                    Case Else
                        EN = 3012
                End Select

                EN = 3014
            End While

            ' Closing here and again in Finally is harmless, because a closed StreamReader accepts
            ' a second Close.
            fs.Close()

            EN = 3021

            Rbn2.Text = Info画面名称2 & "送信"
            Rbn1.Text = Info画面名称1 & "送信"

            EN = 3024
            ' A file without tag [18] is treated as broken: the fields are cleared, placeholder
            ' text is shown, and setup stops.
            If bolバージョン区別 = False Then
                txtLoginID.Text = "改竄はやめようね^^"
                txtPassWord.Text = "******"
                subメモリ初期化()  '全削除

                MsgBox("設定ファイルが壊れています！再度初期設定を行ってください")
                Exit Sub
            End If

            EN = 3032
            ' The checksum is the sum of the lengths of 20 converted fields; tags [30] and [31]
            ' are not included. For example, UserID "abc" plus password "12345" with every other
            ' field empty gives 8, so [18] must convert to 8. A field left Nothing because its tag
            ' was absent throws here and lands in the outer Catch.
            intcnt = InfoUserID.Length
            intcnt = intcnt + InfoPassWord.Length
            intcnt = intcnt + Infoメールタイトル.Length
            intcnt = intcnt + Info画面名称1.Length
            intcnt = intcnt + Info送信者名1.Length
            intcnt = intcnt + Info送信者アドレス1.Length
            intcnt = intcnt + Info受信者名1.Length
            intcnt = intcnt + InfoMail_1.Length
            intcnt = intcnt + Info画面名称2.Length
            intcnt = intcnt + Info送信者名2.Length
            intcnt = intcnt + Info送信者アドレス2.Length
            intcnt = intcnt + Info受信者名2.Length
            intcnt = intcnt + InfoMail_2.Length
            intcnt = intcnt + InfoSmtp.Length
            intcnt = intcnt + InfoPotalSite.Length
            intcnt = intcnt + Info起動パスワード.Length
            intcnt = intcnt + InfoSKN.Length
            EN = 3050
            intcnt = intcnt + infoMailServerADD.Length
            intcnt = intcnt + infoMailUserID.Length
            intcnt = intcnt + infoMailPass.Length
            EN = 3054

            ' Unlike the missing-tag case, a mismatch clears memory and warns but does not exit.
            ' InfoTxtCnt is reset to the computed count and setup continues.
            If Not InfoTxtCnt = intcnt Then
                txtLoginID.Text = "改竄はやめようね^^"
                txtPassWord.Text = "******"
                subメモリ初期化()  '全削除

                MsgBox("設定ファイルが壊れています！再度初期設定を行ってください")
                InfoTxtCnt = intcnt
            End If
            EN = 3062
            '-------------------------------------------------------------------------
            'Moneyチェック
            If Not FREE Then

                ' A matching InfoSKN skips the trial check entirely and sets kakinninsyo directly.
                If Not InfoSKN = kingaku & kinstr & asita & katimake & rakustr & kyoust & tutci Then '無料は改竄可

                    EN = 3064 'C:\ ALL USER
                    ' Order matters here: the path must be built and the empty marker created
                    ' before fncファイル取得 reads its creation time into crdate.
                    InfostrAllUserPath = fncパス生成()
                    EN = 3066
                    Call subファイル出力()        'パスが存在しなければ生成

                    EN = 3068
                    ' The result is 0 when no marker was found, and then the whole trial block is
                    ' skipped without setting kakinninsyo.
                    Dim intNum As Object = fncファイル取得()

                    EN = 3070
                    If Not intNum = 0 Then

                        EN = 3072

                        Dim path As String
                        path = ""

                        EN = 3075

                        EN = 3076
                        ' 1 selects the Windows Temp marker and 2 selects the all-user path,
                        ' matching the values fncファイル取得 returns.
                        If intNum = 1 Then

                            EN = 3078
                            path = "C:\WINDOWS\Temp\Geki_InfoLog.log"
                            EN = 3081

                        ElseIf intNum = 2 Then

                            EN = 3083
                            path = InfostrAllUserPath   'サーバー前提設定
                            EN = 3086

                        End If

                        EN = 3088
                        Dim started As Integer = 0
                        Dim InfoDT As DateTime = DateTime.Now

                        EN = 3091
                        ' subファイル出力 creates the marker empty. A marker with any content therefore
                        ' sets started and skips the 90-day branch below.
                        If File.Exists(path) AndAlso New FileInfo(path).Length <> 0 Then
                            started = 1
                            Dim form As New Form送金認証 '制限中かも？
                        End If
                        EN = 3101

                        If started <> 1 Then
                            ' Trial expiry check. For a marker created 100 days ago, AddDays(90)
                            ' lands 10 days in the past, so the test is true. The marker is then
                            ' written with text, which makes it non-empty for the started check on
                            ' later runs.
                            If crdate.AddDays(90) < InfoDT Then
                                Dim form As New Form送金認証
                                If System.IO.File.Exists(path) Then
                                    Try
                                        System.IO.File.WriteAllText(path, "大切なファイルです")
                                    Catch ex As Exception
                                    End Try
                                End If

                            Else
                                '認証チェック
                                kakinninsyo = True
                                '表示
                                EN = 3118
                                EN = 3125
                                EN = 3127
                                ' Next(2) returns 0 or 1, so the notice appears on roughly half of
                                ' the in-trial startups.
                                Dim ran As New System.Random()
                                Dim run As Integer = ran.Next(2)
                                EN = 3130
                                If run = 0 Then
                                    EN = 3132
                                    Dim form As New NoticeForm
                                    EN = 3134
                                    ' Show(Me) opens the notice modelessly, owned by this form, so
                                    ' startup continues behind it.
                                    form.Show(Me)
                                    ' Mid(…,1,11) keeps the first 11 characters of the
                                    ' culture-formatted date. With a "yyyy/MM/dd HH:mm:ss" format,
                                    ' that is the date plus a trailing space.
                                    form.AnnaiTextBox.Text = "試用期限は " & Mid(crdate.AddDays(90), 1, 11) & "までです" & vbCrLf & vbCrLf _
                                                        & "気に入って頂けたら" & vbCrLf _
                                                        & "試用制限を解除してご利用下さい。"
                                    form.Focus()
                                    EN = 3138
                                    EN = 3140
                                End If
                                EN = 3142

                            End If
                        End If

                        EN = 3145
                    End If
                    EN = 3147
                Else
                    kakinninsyo = True

                End If
            Else

                kakinninsyo = True

            End If

            'VERSION
            EN = 3152
            ' The version comes from the FileVersion resource of the running assembly's file.
            Dim info As FileVersionInfo = FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly.Location)
            EN = 3157
            infoVER = info.FileVersion.ToString  'Assembly

            EN = 3159
            ' When the option is on, the tray icon is shown; the exit handler hides it again.
            If infoChk_TaskIn = True Then
                NotifyIcon1.Visible = True
            End If

            EN = 3164
            ' Maps 20 positions to column numbers stored as strings. The values are a permutation
            ' of 0 to 19, each used once.
            infoColIndex(0) = "0"
            infoColIndex(1) = "16"
            infoColIndex(2) = "2"
            infoColIndex(3) = "4"
            infoColIndex(4) = "14"
            infoColIndex(5) = "15"
            infoColIndex(6) = "6"
            infoColIndex(7) = "12"
            infoColIndex(8) = "5"
            infoColIndex(9) = "7"
            infoColIndex(10) = "8"
            infoColIndex(11) = "9"
            infoColIndex(12) = "10"
            infoColIndex(13) = "11"
            infoColIndex(14) = "18"
            infoColIndex(15) = "13"
            infoColIndex(16) = "17"
            infoColIndex(17) = "3"
            infoColIndex(18) = "1"
            infoColIndex(19) = "19"
            EN = 3186

        Catch ex As Exception

            ' Any exception during loading is treated as a broken settings file: EN records how
            ' far it got, and the fields are cleared.
            M_Err = M_Err & "," & EN
            txtIventLog.Text = txtIventLog.Text & vbCrLf & "保存情報、読み込み失敗"

            subメモリ初期化()  '全削除

            txtLoginID.Text = "改竄はやめようね^^"
            txtPassWord.Text = "******"
            MsgBox("設定ファイルが壊れています！再度初期設定を行ってください")
        Finally

            ' fs is still Nothing if the failure happened before the reader was opened.
            If Not IsNothing(fs) Then
                fs.Close()
            End If
        End Try

        EN = 3199
        EN = 3200
    End Sub
    ''' <summary>
    ''' When both a form password and infoChk_個人 are set, the password is asked once per session,
    ''' and Info認証可否_個情 remembers success. Cancelling InputBox returns "", which cannot match a
    ''' non-empty password, so the handler exits. The comparison is case-insensitive.
    ''' </summary>
    Private Sub 初期設定ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 初期設定ToolStripMenuItem.Click
        EN = 3208

        Dim フォーム認証 As New Formユーザー認証 'クラス

        EN = 3210
        '==================================================
        'ce319  前回の認証を持ち越さない

        EN = 3213
        '==================================================
        EN = 3218
        EN = 3221

        If Not InfoFormパスワード = "" And infoChk_個人 Then

            EN = 3223
            If Not Info認証可否_個情 Then
                EN = 3225
                Dim txt As String
                txt = InputBox("パスワードを入力して下さい", "認証フォーム", "", 200, 100)
                EN = 3228
                If Not txt = InfoFormパスワード Then
                    Exit Sub  'フォームを閉じます
                End If
                Info認証可否_個情 = True
                Dim frm設定 As New Form設定
                frm設定.ShowDialog()
            Else

                Dim frm設定 As New Form設定
                frm設定.ShowDialog()  'Singleform
            End If
            EN = 3240
        Else
            Dim frm設定 As New Form設定
            frm設定.ShowDialog()  'Singleform
        End If

        EN = 3245

    End Sub

    ''' <summary>
    ''' Shows the about box modally.
    ''' </summary>
    Private Sub バージョン情報ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles バージョン情報ToolStripMenuItem1.Click

        EN = 3253
        Dim frmR2 As New AboutBox

        frmR2.ShowDialog()
        EN = 3256

    End Sub

    Private Sub ホームページToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ホームページToolStripMenuItem.Click

        EN = 3264
        Try

            ' Process.Start with a URL opens the default browser. If that fails, the user is only
            ' asked to connect to the internet.
            System.Diagnostics.Process.Start("http://author-site.example/gekisatu.html")

        Catch ex As Exception

            M_Err = M_Err & "," & EN
            MsgBox("インターネットへ接続してください")
        End Try
        EN = 3271
    End Sub

    ''' <summary>
    ''' Set True only by the exit menu handler, just before Application.Exit.
    ''' </summary>
    Private bolExitConfirmed As Boolean = False

    Private Sub 終了EToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 終了EToolStripMenuItem.Click
        EN = 3279

        ' While automatic bidding is set, the user must confirm exit. The auction log is written
        ' only when infoChk_AucLogHozon is False.
        If bolAutoBtnFrag Then

            EN = 3281
            '   ce358 
            If MessageBox.Show("自動入札セット中です" & vbCrLf & "終了しますか？", "終了確認", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                Exit Sub  'フォームを閉じます
            End If

            If infoChk_AucLogHozon = False Then

                Call subLogFile_Write()

            End If

            EN = 3290
        End If

        EN = 3292
        '起動履歴===============================================================
        '   ce384 ce360
        EN = 3294
        ' Startup history is written on every exit that gets past the confirmation.
        Call subStartInfo_Write()
        '=======================================================================
        EN = 3296

        If infoChk_TaskIn = True Then
            NotifyIcon1.Visible = False
        End If

        EN = 3300
        If infoChk_logout = True Then
            ' After logging out, the handler waits 1500 ms before exiting the application.
            Call Sub_logout()
            SafeSleep_Main(1500)
        End If

        EN = 3306
        bolExitConfirmed = True
        Application.Exit()  'CE!

        EN = 3308
    End Sub

    ''' <summary>
    ''' Makes sure the marker file at InfostrAllUserPath exists, creating its folder and an empty
    ''' file if needed. Any failure shows a message and End terminates the process at once.
    ''' </summary>
    Sub subファイル出力()

        EN = 3389
        Dim path As String
        path = InfostrAllUserPath

        EN = 3392
        EN = 3394
        If Not File.Exists(path) Then

            Try
                ' CreateDirectory does nothing if the folder already exists.
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(path))
                EN = 3399
                Dim strW As New StreamWriter(path)

                strW.Close()

            Catch ex As Exception

                M_Err = M_Err & "," & EN
                MsgBox("お使いのWindowsに対応していない可能性があります。")

                End
            End Try
        End If

        EN = 3407

    End Sub

    ''' <summary>
    ''' Finds the marker file, stores its creation time in crdate, and returns 1 (Temp path), 2
    ''' (all-user path) or 0 (none found). The result stays Nothing if InfointOS判定 is neither 1 nor
    ''' 2.
    ''' </summary>
    Function fncファイル取得() As Object
        '1OSがXPかを返す
        '0ファイルなし
        EN = 3415
        fncファイル取得 = Nothing
        EN = 3417
        Dim path As String
        path = ""

        EN = 3420
        Try
            ' OS value 1 prefers the Windows Temp marker and falls back to the all-user path;
            ' value 2 checks only the all-user path.
            If InfointOS判定 = 1 Then

                EN = 3424
                path = "C:\WINDOWS\Temp\Geki_InfoLog.log"
                If File.Exists(path) Then
                    Try

                        ' crdate feeds subInit's 90-day trial comparison. A failure to read it
                        ' ends the program here through End.
                        crdate = System.IO.File.GetCreationTime(path)

                        fncファイル取得 = 1 'Windows

                    Catch ex As Exception
                        M_Err = M_Err & "," & EN
                        MsgBox("お使いのWindowsに対応していない可能性があります。")
                        End
                    End Try

                Else
                    path = InfostrAllUserPath   'サーバー前提設定
                    If File.Exists(path) Then

                        Try

                            crdate = System.IO.File.GetCreationTime(path)

                            fncファイル取得 = 2 'AllUser

                        Catch ex As Exception

                            M_Err = M_Err & "," & EN
                            MsgBox("お使いのWindowsに対応していない可能性があります。")
                            End
                        End Try

                    Else
                        fncファイル取得 = 0  '失敗
                    End If
                    EN = 3448
                End If
                EN = 3450
            ElseIf InfointOS判定 = 2 Then '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
                EN = 3452

                path = InfostrAllUserPath   'サーバー前提設定
                If File.Exists(path) Then

                    Try

                        crdate = System.IO.File.GetCreationTime(path)

                        fncファイル取得 = 2 'AllUser

                    Catch ex As Exception

                        M_Err = M_Err & "," & EN
                        MsgBox("お使いのWindowsに対応していない可能性があります。")
                        End
                    End Try

                Else
                    fncファイル取得 = 0  '失敗
                End If
                EN = 3466
            End If
            EN = 3468

            EN = 3469
        Catch ex As Exception

            M_Err = M_Err & "," & EN
            'Windowsに対応していない
            EN = 3471
        End Try

        EN = 3473
    End Function

End Class
