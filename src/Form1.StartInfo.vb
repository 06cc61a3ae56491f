' Handles the main form's startup, persistence and shutdown work. It builds a log path under the
' common application-data folder and classifies the running OS. It saves the event-log text into a
' rotating folder of per-item text files, and it saves and reloads window size, control states,
' splitter positions and column order in GekiStartInfo.dat in the current directory.
' subStartInfo_Write and subStartInfo_Lead share one layout of "[1]" to "[4]" marker lines, each
' followed by one data line, so they must change together. Most routines record their progress in
' EN, and every Catch appends ",EN" to M_Err, so M_Err lists the last step reached before each
' failure.
Option Compare Text

Imports System.Net.Mail '自動入札確認メール受信
Imports System.Security.Permissions
Imports Microsoft.Web.WebView2.Core
Imports System.Drawing.Imaging
Imports System.Web.UI.WebControls
Imports System.ComponentModel
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '------------------------------------------------
    'ログファイル・設定ファイル作成用
    'フォルダパスをアプリケーションデータフォルダに
    Function fncパス生成()
        ' Builds the log file path from the common application-data folder. GetDirectoryName drops
        ' its last segment, one fixed folder-name string is swapped for another, and \001Log.log
        ' is appended. For example, a path ending in \A\B\1.0 becomes ...\A\B before the swap. The
        ' Function declares no return type, so callers receive an Object holding the String.
        EN = 3481
        Dim pass As String = Application.CommonAppDataPath
        EN = 3483

        Dim mStr As String = "dallanor"
        Dim mStr_2 As String = "rennerex"
        Dim mLog As String = "\001Log.log"

        EN = 3489
        Try
            EN = 3491
            pass = System.IO.Path.GetDirectoryName(pass)

            ' String.Replace is a case-sensitive, ordinal replacement of every occurrence, and
            ' Option Compare Text does not affect it, so the folder name must match in exact case
            ' or the path stays unchanged.
            pass = pass.Replace(mStr, mStr_2)

            pass += mLog

            EN = 3495
        Catch ex As Exception
            ' If GetDirectoryName throws, EN is still 3491, so M_Err gains ",3491".
            M_Err = M_Err & "," & EN
            ' After the message, End stops the process at once, and form closing handlers do not
            ' run, so no settings or log are saved on this path.
            MsgBox("パスの取得に失敗しましたdallanorを終了します")
            End
        End Try

        EN = 3500
        Return pass
    End Function
    '------------------------------------------------
    'OSバージョン判定
    '3118
    Function fncOSパージョン判定()
        ' Maps Environment.OSVersion to two results. The return value groups Windows generations:
        ' 1 for the 9x line and NT 3.x to 5.x, 2 for version 6.x, 3 for 10.0, and 0 for other
        ' platforms or any unlisted version. The field InfointOS_Di receives a finer code. For
        ' example, Win32NT version 6.1 returns 2 and sets InfointOS_Di to 13. A Windows version
        ' that matches no case returns 0 and leaves InfointOS_Di holding its previous value.
        EN = 3510
        '3118
        Dim myOS As OperatingSystem
        'オペレーティングシステムの情報を取得する
        myOS = Environment.OSVersion
        Dim intWin32 As Integer = 0
        EN = 3513
        Select Case myOS.Platform
            Case PlatformID.Win32Windows
                'Windows98、Me、95、98、Meの場合
                If myOS.Version.Major >= 4 Then
                    Select Case myOS.Version.Minor
                        Case 0
                            '95
                            intWin32 = 1
                            InfointOS_Di = 1
                        Case 10
                            '98
                            intWin32 = 1
                            InfointOS_Di = 2
                        Case 90
                            'Me Windows Me
                            intWin32 = 1
                            InfointOS_Di = 3
                    End Select
                End If
            Case PlatformID.Win32NT
                'WindowsNT系、2000、XP、Vista、7の場合
                Select Case myOS.Version.Major
                    Case 3
                        Select Case myOS.Version.Minor
                            Case 0
                                '＊NT3.0
                                intWin32 = 1
                                InfointOS_Di = 4
                            Case 1
                                '＊NT3.1
                                intWin32 = 1
                                InfointOS_Di = 5
                            Case 5
                                '＊NT3.5
                                intWin32 = 1
                                InfointOS_Di = 6
                            Case 51
                                '＊NT3.51
                                intWin32 = 1
                                InfointOS_Di = 7
                        End Select
                    Case 4
                        If myOS.Version.Minor = 0 Then
                            '＊NT4.0
                            intWin32 = 1
                            InfointOS_Di = 8
                        End If
                    Case 5
                        Select Case myOS.Version.Minor
                            Case 0
                                '＊2000
                                intWin32 = 1
                                InfointOS_Di = 9
                            Case 1
                                '＊XP
                                intWin32 = 1
                                InfointOS_Di = 10
                            Case 2
                                '＊Server 2003
                                intWin32 = 1
                                InfointOS_Di = 11
                        End Select
                    Case 6
                        Select Case myOS.Version.Minor
                            Case 0
                                '＊Vista
                                intWin32 = 2
                                InfointOS_Di = 12
                            Case 1
                                '＊7
                                intWin32 = 2
                                InfointOS_Di = 13
                            Case 2
                                '＊8
                                intWin32 = 2
                                InfointOS_Di = 14
                            Case 3
                                '＊8.1
                                intWin32 = 2
                                InfointOS_Di = 15
                        End Select
                    Case 10
                        Select Case myOS.Version.Minor
                            Case 0
                                'Windows10
                                '＊10
                                intWin32 = 3
                                InfointOS_Di = 16
                        End Select
                End Select
            Case PlatformID.Win32S
                '＊VB3.11
                intWin32 = 0
                InfointOS_Di = 14
            Case PlatformID.WinCE
                '＊Windows.CE
                intWin32 = 0
                InfointOS_Di = 15
            Case PlatformID.Unix
                '＊UNIX
                intWin32 = 0
                InfointOS_Di = 16
            Case Else
                'VMSも
                intWin32 = 0
                InfointOS_Di = 17
        End Select
        EN = 3630
        Return intWin32
    End Function

    '------------------------------------------------
    'Log内容書き込み
    '3359
    Sub subLogFile_Write()
        ' Saves the text of txtIventLog into LOG_FILE under the current directory, one file per
        ' item, named from the form caption. An existing file with that name is overwritten and
        ' the method returns. Otherwise a new file is created while the folder holds fewer than 25
        ' files. From 25 files on, the oldest file is overwritten and renamed to the new name
        ' instead, so the count stays the same.
        EN = 3640
        Try
            Dim mMsg As String
            Dim directory As String = System.IO.Directory.GetCurrentDirectory
            EN = 3644
            Dim LogDirectory As String = directory & "\LOG_FILE"
            Dim mLogFolder As String = directory & "\LOG_FILE\"
            EN = 3647
            Dim mLogFileName As String
            Dim info As Object
            ' The fixed caption prefix is removed first (a case-sensitive match), then
            ' ValidFileName cleans the rest, so a remaining caption of Lamp A/B gives Lamp
            ' A_B.txt.
            mLogFileName = ValidFileName(Me.Text.Replace("dallanor  /  商品 : ", "")) + ".txt"
            EN = 3652
            Dim CntFiles As Integer = 0
            EN = 3654

            'if 同一ログ発見時　else　上書きログが24ファイルを超えた時　else
            If System.IO.Directory.Exists(LogDirectory) Then          'フォルダがあるとき
                ' Every file in the folder counts toward the limit, not only the .txt logs.
                CntFiles = System.IO.Directory.GetFiles(LogDirectory).Length
            Else
                CntFiles = 0
            End If
            EN = 3661

            ' Rewriting an existing log takes priority over rotation. If that write throws, the
            ' error is recorded and control falls through to the create-or-rotate steps below.
            If System.IO.File.Exists(mLogFolder + mLogFileName) Then        '同じファイル名が存在したら上書き
                Try
                    Dim objWriter As System.IO.StreamWriter
                    ' False truncates the file before writing, and Encoding.Default writes in the
                    ' system's default code page, which the reader side of other tools must match.
                    objWriter = New System.IO.StreamWriter(mLogFolder + mLogFileName, False, System.Text.Encoding.Default)
                    EN = 3667
                    objWriter.Write(txtIventLog.Text)
                    objWriter.Close()
                    EN = 3670
                    Return

                Catch ex As Exception
                    M_Err = M_Err & "," & EN
                End Try
            End If

            EN = 3676
            ' With 24 files present, a 25th is still created; from 25 onward, rotation takes over.
            If CntFiles < 25 Then
                '上書きログが24ファイルに満たない
                Try
                    mLogFolder = mLogFolder + mLogFileName
                    EN = 3681
                    ' CreateDirectory does nothing when the folder already exists, so it can run
                    ' on every call.
                    System.IO.Directory.CreateDirectory(LogDirectory)             'フォルダがないとき作成
                    EN = 3683

                    Dim objWriter As System.IO.StreamWriter
                    objWriter = New System.IO.StreamWriter(mLogFolder, False, System.Text.Encoding.Default)

                    EN = 3686
                    objWriter.Write(txtIventLog.Text)
                    objWriter.Close()
                    EN = 3689
                Catch ex As Exception
                    M_Err = M_Err & "," & EN
                End Try
            Else
                EN = 3694
                '上書きログが24ファイルを超えた
                info = GetFilesOrderByDate(LogDirectory)
                ' info(0) is the least recently written file because GetFilesOrderByDate sorts
                ' oldest first; info is declared Object, so .name is resolved late-bound at run
                ' time.
                EN = 3698
                If System.IO.File.Exists(mLogFolder & info(0).name) Then

                    Try
                        Dim objWriter As System.IO.StreamWriter
                        ' The oldest file is overwritten with the current log and then renamed, so
                        ' its slot is reused without deleting anything.
                        objWriter = New System.IO.StreamWriter(mLogFolder & info(0).name, False, System.Text.Encoding.Default)
                        EN = 3703
                        objWriter.Write(txtIventLog.Text)
                        objWriter.Close()
                        EN = 3706
                        ' File.Move throws if the target name already exists, and that exception
                        ' lands in the Catch below, leaving the content under the old name.
                        System.IO.File.Move(mLogFolder & info(0).name, mLogFolder + mLogFileName)
                        EN = 3709

                    Catch ex As Exception
                        M_Err = M_Err & "," & EN
                    End Try
                Else
                    EN = 3714
                End If
            End If
            EN = 3717
        Catch ex As Exception
            M_Err = M_Err & "," & EN
        End Try
        EN = 3721
        EN = 3726
    End Sub
    '3373
    Function GetFilesOrderByDate(Path As String) As System.IO.FileInfo()
        ' Returns the folder's files sorted by LastWriteTime, oldest first. Each file's time is
        ' copied into a parallel array, and Array.Sort(keys, items) reorders the FileInfo array in
        ' step with those dates. A missing folder makes GetFiles throw before the Try, so that
        ' exception reaches the caller. An empty folder gives a zero-length date array and an
        ' empty result.
        Dim objDirInfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(Path)

        '指定のフォルダの全ファイルを取得します。
        Dim objFileInfo As System.IO.FileInfo() = objDirInfo.GetFiles()
        EN = 3738
        Try
            EN = 3740

            '取得したファイルの数だけ配列を初期化します
            Dim objdatetime(objFileInfo.Length - 1) As Date
            EN = 3742

            For i As Integer = 0 To objFileInfo.Length - 1
                '各ファイルの更新日時を上から格納します。
                objdatetime(i) = objFileInfo(i).LastWriteTime
            Next
            EN = 3746

            '更新日時で日付順にソートします。
            Array.Sort(objdatetime, objFileInfo)
            EN = 3748

            Return objFileInfo
        Catch ex As Exception
            M_Err = M_Err & "," & EN
        End Try
        EN = 3754

        ' Reached only after a caught exception, which returns the array in whatever order it then
        ' has.
        Return objFileInfo
    End Function
    'System.IO.Path.GetInvalidFileNameChars()で取得できる禁止文字をすべて_に置き換える関数です。

    Shared Function ValidFileName(s As String) As String
        ' Example: "a:b?c" becomes "a_b_c", with one Replace pass per invalid character. A Nothing
        ' argument throws NullReferenceException, which is not caught here.
        EN = 3764
        Dim ret As String = s
        Dim invalidChars As Char() = System.IO.Path.GetInvalidFileNameChars()
        EN = 3767
        For Each invalidChar As Char In invalidChars
            ret = ret.Replace(invalidChar, "_")
        Next
        Return ret
    End Function
    '------------------------------------------------
    '  基本情報出力
    '1128
    '898
    Sub subStartInfo_Write()

        ' Writes GekiStartInfo.dat, replacing any earlier copy, as four sections. Each section is
        ' a marker line "[n]" followed by one data line. Section 1 is comma-separated; sections 2
        ' to 4 are separated by "*" and end with a trailing "*". Index positions here fix the
        ' indexes that subStartInfo_Lead and its callers see.
        EN = 3779

        EN = 3781
        Dim strDirectory As String = System.IO.Directory.GetCurrentDirectory
        EN = 3783
        Dim strFile As String = strDirectory & "\" & "GekiStartInfo.dat"
        Dim objWriter As System.IO.StreamWriter = Nothing

        EN = 3786
        'FORMの設定値の取得
        Dim Sz As Drawing.Size = Me.Size
        EN = 3789
        Dim Ws As Integer = 0

        EN = 3791
        Dim stateInfo(8) As String

        EN = 3793
        Dim StrConbX(20) As String
        EN = 3795

        EN = 3796
        Try
            EN = 3798
            Select Case Me.WindowState
                Case FormWindowState.Maximized
                    Ws = -1
                Case FormWindowState.Minimized
                    Ws = -2
                Case FormWindowState.Normal
                    Ws = -3
            End Select

            'ラジオボタンの値チェック
            EN = 3806
            ' The radio choice is stored as 1, 2 or 3. If none is checked, stateInfo(0) stays
            ' Nothing and is written as an empty field.
            If RbnOff.Checked Then
                stateInfo(0) = 1
            ElseIf Rbn1.Checked Then
                stateInfo(0) = 2
            ElseIf Rbn2.Checked Then
                stateInfo(0) = 3
            End If

            'チェックボックスの値チェック
            EN = 3814
            If ChkKEIKA.Checked Then
                stateInfo(1) = "True"
            Else
                stateInfo(1) = "False"
            End If
            EN = 3820
            If ChkPcOFF.Checked Then
                stateInfo(2) = "True"
            Else
                stateInfo(2) = "False"
            End If
            EN = 3826

            EN = 3827
            If chk焦らし入札.Checked Then
                stateInfo(3) = "True"
            Else
                stateInfo(3) = "False"
            End If
            EN = 3833
            stateInfo(4) = txtNyuusatuTime.Text

            EN = 3835
            stateInfo(5) = txtUrl.Text

            EN = 3837
            stateInfo(6) = txtAuctionID.Text

            EN = 3839
            ' The portal address is saved only when infoEndpage is set. Otherwise an empty field
            ' keeps the later fields at their positions.
            If infoEndpage Then
                stateInfo(7) = txtShowUrl.Text
            Else
                stateInfo(7) = ""
            End If

            'チェックボックスの値チェック
            EN = 3846
            If chkブースト.Checked Then
                stateInfo(8) = "True"
            Else
                stateInfo(8) = "False"
            End If
            EN = 3852
            '   標識分割幅
            EN = 3853
            ' Only slots 0 to 4 and slot 10 are filled and written. The reader therefore gets six
            ' values, then an empty element from the trailing "*".
            StrConbX(0) = SplitContainer1.SplitterDistance.ToString()
            StrConbX(1) = SplitContainer2.SplitterDistance.ToString()
            StrConbX(2) = SplitContainer3.SplitterDistance.ToString()
            StrConbX(3) = SplitContainer4.SplitterDistance.ToString()
            StrConbX(4) = SplitContainer5.SplitterDistance.ToString()
            EN = 3859
            StrConbX(10) = InfoStrGamenHyozi
            EN = 3861
            EN = 3862
            EN = 3863

            'FileOpenでファイルが存在しない時、新規ファイル作成
            objWriter = New System.IO.StreamWriter(strFile, False, System.Text.Encoding.Default)
            EN = 3866
            objWriter.Write("[1]" + vbNewLine)
            objWriter.Write(Sz.Width & "," & Sz.Height & "," & Ws & "," & "0" & vbNewLine)

            EN = 3870
            objWriter.Write("[2]" + vbNewLine)
            ' Nine fields plus a trailing "*" means Split("*") on reading yields ten elements, the
            ' last one empty.
            objWriter.Write(stateInfo(0) & "*" & stateInfo(1) & "*" & stateInfo(2) & "*" & stateInfo(3) & "*" & stateInfo(4) & "*" & stateInfo(5) & "*" & stateInfo(6) & "*" & stateInfo(7) & "*" & stateInfo(8) & "*" + vbNewLine)

            EN = 3874
            objWriter.Write("[3]" + vbNewLine)
            objWriter.Write(StrConbX(0) & "*" & StrConbX(1) & "*" & StrConbX(2) & "*" & StrConbX(3) & "*" & StrConbX(4) & "*" & StrConbX(10) & "*" + vbNewLine)

            EN = 3878
            objWriter.Write("[4]" + vbNewLine)
            ' infoColIndex must hold at least 20 entries. A shorter array throws
            ' IndexOutOfRangeException here, the Catch records it, and the file keeps only
            ' sections 1 to 3.
            objWriter.Write(infoColIndex(0) & "*" & infoColIndex(1) & "*" & infoColIndex(2) & "*" & infoColIndex(3) & "*" &
                infoColIndex(4) & "*" & infoColIndex(5) & "*" &
                infoColIndex(6) & "*" & infoColIndex(7) & "*" &
                infoColIndex(8) & "*" & infoColIndex(9) & "*" &
                infoColIndex(10) & "*" & infoColIndex(11) & "*" &
                infoColIndex(12) & "*" & infoColIndex(13) & "*" &
                infoColIndex(14) & "*" & infoColIndex(15) & "*" &
                infoColIndex(16) & "*" & infoColIndex(17) & "*" &
                infoColIndex(18) & "*" & infoColIndex(19) & "*" & vbNewLine)
            EN = 3901

            EN = 3905

        Catch ex As Exception
            M_Err = M_Err & "," & EN
            ' The writer is closed here and again after the Try. A second Close on a closed
            ' StreamWriter does nothing, and on the success path that later Close is what flushes
            ' and releases the file.
            If objWriter IsNot Nothing Then
                objWriter.Close()
            End If
        End Try

        EN = 3909
        If objWriter IsNot Nothing Then
            objWriter.Close()
        End If
        EN = 3911
    End Sub
    '------------------------------------------------
    '  基本情報読込
    '991
    Sub subStartInfo_Lead()
        ' Reads GekiStartInfo.dat line by line. On a section marker, it consumes the following
        ' line as that section's data. Section [1] fills InfoForm_Width, InfoForm_Height,
        ' InfoForm_MaxMin and InfoTemp through implicit conversion, and sections [2] to [4] become
        ' string arrays split on "*". Other lines are skipped, and values are only stored in
        ' fields, not applied to controls. A missing file leaves all those fields unchanged.
        EN = 3919
        Dim strDirectory As String = System.IO.Directory.GetCurrentDirectory
        Dim strFile As String = strDirectory & "\" & "GekiStartInfo.dat"

        EN = 3924
        Dim StrConbY(3) As String
        EN = 3927

        If File.Exists(strFile) Then

            EN = 3931

            Dim strLine As String = ""
            Dim objReader As New System.IO.StreamReader(strFile, System.Text.Encoding.Default)

            EN = 3934

            Try
                While strLine IsNot Nothing

                    strLine = objReader.ReadLine()

                    ' Option Compare Text makes this Select Case comparison case-insensitive. At
                    ' end of file, the Nothing line matches no case, and the While test then ends
                    ' the loop.
                    Select Case strLine

                        Case "[1]"
                            ' If a marker is the last line, ReadLine returns Nothing and Split
                            ' throws. A line with fewer than four commas, or a non-numeric width,
                            ' also throws. In each case the Catch records EN and keeps the
                            ' sections already read.
                            Dim stateInfo() As String = objReader.ReadLine.Split(",")
                            EN = 3941
                            InfoForm_Width = stateInfo(0)
                            InfoForm_Height = stateInfo(1)
                            InfoForm_MaxMin = stateInfo(2)
                            InfoTemp = stateInfo(3)
                            EN = 3946

                        Case "[2]"
                            InfoStrFormState = objReader.ReadLine.Split("*")
                            EN = 3949
                            EN = 3952

                        Case "[3]"
                            InfoStrFormSplit = objReader.ReadLine.Split("*")
                            EN = 3955
                            EN = 3956
                            EN = 3957

                        Case "[4]"
                            ' infoColIndex is replaced by an array one element longer than the
                            ' values written, because of the trailing "*".
                            infoColIndex = objReader.ReadLine.Split("*")
                            EN = 3960
                    End Select

                    EN = 3962
                End While
                EN = 3967

            Catch ex As Exception
                M_Err = M_Err & "," & EN
                objReader.Close()
            End Try

            EN = 3972
            objReader.Close()
            EN = 3974
        End If

    End Sub
    '17/11/15
    '環境保存時ポータルサイトURLを保持する
    Private Sub btnお気に入り_Click(sender As Object, e As EventArgs) Handles btnお気に入り.Click
        ' Saves the current page address as the portal site through the settings form. Opacity 0
        ' keeps that form invisible, and its Load runs during Show, before the text box is filled.
        ' Its own save routine then writes the settings. InfoPotalSite is set directly, so the MY
        ' page button uses the new address at once.
        EN = 3982
        Dim setting As New Form設定

        EN = 3984
        setting.Opacity = 0
        setting.Show()
        setting.txtPotalSite.Text = txtShowUrl.Text
        InfoPotalSite = txtShowUrl.Text
        EN = 3989
        setting.sub保存実行()
        EN = 3991
    End Sub

    '17/11/15
    'MYページ移動
    Private Sub btnMYページへ移動_Click(sender As Object, e As EventArgs) Handles btnMYページへ移動.Click
        ' An empty InfoPotalSite, as left by subメモリ初期化, falls back to the fixed auction top page.
        If InfoPotalSite <> "" Then
            WebView1_NaviGationExe(InfoPotalSite)
        Else
            WebView1_NaviGationExe("http://auctions.yahoo.co.jp/jp/")
        End If
    End Sub

    '17/11/015
    '盗難ボタン使用可否サブ化しON_OFFで制御
    '2476
    Private Sub subボタン使用可否(True_or_False As Boolean)
        ' Switches the navigation, login and search controls together. bolSeniKyoka and
        ' VIEW1_NAVI_SAVE take the same value, so these flags match the controls' state after each
        ' call.
        If True_or_False = True Then
            BtnLeft.Enabled = True
            BtnRight.Enabled = True
            btnID検索.Enabled = True
            BtnPageMove.Enabled = True
            btnLogin.Enabled = True
            btnMYページへ移動.Enabled = True     '17/11/15
            txtLoginID.Enabled = True
            txtPassWord.Enabled = True
            bolSeniKyoka = True
            EN = 4022
            Rad_1.Enabled = True
            Rad_2.Enabled = True
            Rad_3.Enabled = True
            EN = 4026
            btn_CHK.Enabled = True
            EN = 4028
            VIEW1_NAVI_SAVE = True
        Else
            BtnLeft.Enabled = False
            BtnRight.Enabled = False
            btnID検索.Enabled = False
            BtnPageMove.Enabled = False
            btnLogin.Enabled = False
            btnMYページへ移動.Enabled = False     '17/11/15
            txtLoginID.Enabled = False
            txtPassWord.Enabled = False
            bolSeniKyoka = False
            EN = 4042
            Rad_1.Enabled = False
            Rad_2.Enabled = False
            Rad_3.Enabled = False
            EN = 4046
            EN = 4047
            VIEW1_NAVI_SAVE = False
        End If
    End Sub
    '3136
    Private Sub subメモリ初期化()

        ' Blanks the stored credentials, both mail profiles, the SMTP server, the portal site and
        ' the startup password. An empty string is what the MY page button treats as no portal
        ' set.
        InfoUserID = ""
        InfoPassWord = ""
        Infoメールタイトル = ""
        Info画面名称1 = ""
        Info送信者名1 = ""
        Info送信者アドレス1 = ""
        Info受信者名1 = ""
        InfoMail_1 = ""
        Info画面名称2 = ""
        Info送信者名2 = ""
        Info送信者アドレス2 = ""
        Info受信者名2 = ""
        InfoMail_2 = ""
        InfoSmtp = ""
        InfoPotalSite = ""
        Info起動パスワード = ""
    End Sub 'subメモリ初期化

    Private Sub BtnReset_Click(sender As Object, e As EventArgs) Handles BtnReset.Click

        ' Returns the auction state to idle. It resets flags and counters to their start values,
        ' turns Auction_Timer and CountDown on and Time_Kankaku off, restores the auto-bid
        ' button's idle caption and font, and clears the inputs. Unlike sub_Reset, it also
        ' re-enables the navigation controls, sets INT_NAVI_JUN to True and clears PriceLimitCnt.
        ' A new state field must be added to both routines to be reset on both paths.
        auctionSyubetu = False
        bol_loadEnd = False
        bol_LoadEnd_OnOff_Main = False
        bol_LoadEnd_OnOff_Sub = False
        bol_SafeSleep_OnOff_Main = False
        bol_SafeSleep_OnOff_Sub = False
        bol_Set_BerUrl_OnOff = False
        bolAutoBtnFrag = False
        bolSeniKyoka = True
        bolSokketu = False
        subボタン使用可否(True)
        ChkPcOFF.Checked = False
        chk焦らし入札.Checked = False
        Count_Error = 0
        Count_Error_Sub = 0
        ImaSaikouNyuusatusya_Yes_No = False
        int_KosuHan = 0
        int_MailErrorCnt = 0
        INT_NAVI_JUN = True
        int_time_keika = 0
        int_time_keika_2 = 0
        intPrice = 0
        intTemp = 0
        isFirstPaint = ""
        keika_flag = True
        LoopCnt = 0
        mail_kingaku_temp = 0
        MailHeaderIdx = 0
        Mail受信待機 = False


        Auction_Timer.Enabled = True
        btnAutoNyuusatu.Font = New Font("MS UI Gothic", 14.25, FontStyle.Bold)
        btnAutoNyuusatu.ForeColor = Color.Black
        btnAutoNyuusatu.Text = "予約実行"
        btnNyuusatu.Enabled = False
        CountDown.Enabled = True
        lbl_zyotai.Text = ""
        Time_Kankaku.Enabled = False
        txtAutoNyuusatuKingaku.Enabled = True
        txtAutoNyuusatuKingaku.Text = ""
        txtNyuusatuTime.Enabled = True
        ' Assigning the number 60 to Text relies on implicit conversion to the string "60".
        txtNyuusatuTime.Text = 60
        VIEW1_NAVI_SAVE = True
        messege_show = False
        NyuusatuMaeKingakuSet = ""
        On_or_OFF = 0
        outputString = ""
        RbnOff.Checked = True
        RefTime = 0
        RefTimeFlag = 0
        Sai_price = 0
        Sai_Price_BackUp = 0
        Sainyuusatu_cnt = 0
        Sainyuusatu_Kyoka = False
        sflag = False
        sokuNyuusatuExecute = False
        strSainyuusatu_Kakunin = ""
        syori_itizi_end = False
        temp15 = True
        timer_flag = False
        timeSinceLast = True
        txtAuctionID.Text = ""
        txtCountDown.Text = ""
        txtUrl.Text = ""
        zidou_Nyuusatu_kaishi_Flug = False
        ZirashiCheck = False
        ZirasiTemp = False
        PriceLimitCnt = 0

    End Sub
    Private Sub sub_Reset()
        ' Performs the same reset as the Reset button, without the three extra items noted there,
        ' so the enabled state of the navigation controls is left as it is.
        EN = 4190
        auctionSyubetu = False
        bol_loadEnd = False
        bol_LoadEnd_OnOff_Main = False
        bol_LoadEnd_OnOff_Sub = False
        bol_SafeSleep_OnOff_Main = False
        bol_SafeSleep_OnOff_Sub = False
        bol_Set_BerUrl_OnOff = False
        bolAutoBtnFrag = False
        bolSeniKyoka = True
        bolSokketu = False
        ChkPcOFF.Checked = False
        chk焦らし入札.Checked = False
        Count_Error = 0
        Count_Error_Sub = 0
        ImaSaikouNyuusatusya_Yes_No = False
        int_KosuHan = 0
        int_MailErrorCnt = 0
        int_time_keika = 0
        int_time_keika_2 = 0
        intPrice = 0
        intTemp = 0
        isFirstPaint = ""
        keika_flag = True
        LoopCnt = 0
        mail_kingaku_temp = 0
        MailHeaderIdx = 0
        Mail受信待機 = False
        Auction_Timer.Enabled = True
        btnAutoNyuusatu.Font = New Font("MS UI Gothic", 14.25, FontStyle.Bold)
        btnAutoNyuusatu.ForeColor = Color.Black
        btnAutoNyuusatu.Text = "予約実行"
        btnNyuusatu.Enabled = False
        CountDown.Enabled = True
        lbl_zyotai.Text = ""
        Time_Kankaku.Enabled = False
        txtAutoNyuusatuKingaku.Enabled = True
        txtAutoNyuusatuKingaku.Text = ""
        txtNyuusatuTime.Enabled = True
        txtNyuusatuTime.Text = 60
        VIEW1_NAVI_SAVE = True
        messege_show = False
        NyuusatuMaeKingakuSet = ""
        On_or_OFF = 0
        outputString = ""
        RbnOff.Checked = True
        RefTime = 0
        RefTimeFlag = 0
        Sai_price = 0
        Sai_Price_BackUp = 0
        Sainyuusatu_cnt = 0
        Sainyuusatu_Kyoka = False
        sflag = False
        sokuNyuusatuExecute = False
        strSainyuusatu_Kakunin = ""
        syori_itizi_end = False
        temp15 = True
        timer_flag = False
        timeSinceLast = True
        txtAuctionID.Text = ""
        txtCountDown.Text = ""
        txtUrl.Text = ""
        zidou_Nyuusatu_kaishi_Flug = False
        ZirashiCheck = False
        ZirasiTemp = False
        EN = 4260
    End Sub

    Private Sub chk焦らし入札_CheckedChanged(sender As Object, e As EventArgs) Handles chk焦らし入札.CheckedChanged

    End Sub

    Private Sub NotifyIcon1_Click(sender As Object, e As EventArgs) Handles NotifyIcon1.DoubleClick
        ' Handles DoubleClick, not Click. In tray mode, a minimized window is shown, restored and
        ' activated; any other state is minimized and hidden. With infoChk_TaskIn off, the
        ' double-click does nothing.
        EN = 4279


        If infoChk_TaskIn Then
            EN = 4281
            If Me.WindowState = FormWindowState.Minimized Then
                EN = 4283
                Me.Visible = True
                EN = 4285
                Me.WindowState = FormWindowState.Normal
                EN = 4287
                Me.Activate()
            Else
                EN = 4290
                Me.WindowState = FormWindowState.Minimized
                Me.Visible = False
            End If
            EN = 4294
        End If
        EN = 4296
    End Sub

    Private Sub Form1_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        EN = 4304
        ' The exit menu has already asked, saved and logged out.
        If bolExitConfirmed Then Exit Sub
        EN = 4305

        ' While bolAutoBtnFrag marks an automatic bid as set, answering No cancels the close
        ' through e.Cancel. After Yes, the log is written only when infoChk_AucLogHozon is False.
        If bolAutoBtnFrag Then
            EN = 4307
            If MessageBox.Show("自動入札セット中です" & vbNewLine & "終了しますか？", "終了確認", MessageBoxButtons.YesNo) = DialogResult.No Then
                e.Cancel = True
                Exit Sub
            Else
                If Not infoChk_AucLogHozon Then
                    subLogFile_Write()  '3447
                End If
            End If
            EN = 4316
        End If
        EN = 4318
        EN = 4320
        ' This runs on every close that the confirmation above did not cancel, and so does the
        ' logout below.
        subStartInfo_Write()
        EN = 4322
        ' The close does not finish until this handler returns, so with infoChk_logout set, every
        ' close takes about 1.5 seconds longer.
        If infoChk_logout Then
            'ログアウト処理
            Sub_logout()

            '強制ログアウトのため1.5秒待つ
            SafeSleep_Main(1500)

        End If
        EN = 4328
    End Sub

    Private Sub MenuItem1_Click(sender As Object, e As EventArgs) Handles MenuItem1.Click
        ' Exits from the tray menu and acts only in tray mode. The confirmation here depends on
        ' zidou_Nyuusatu_kaishi_Flug. Settings are saved, and the tray icon is hidden so it does
        ' not remain after exit. Application.Exit then asks all forms to close.
        EN = 4336
        If infoChk_TaskIn Then
            EN = 4338
            If zidou_Nyuusatu_kaishi_Flug Then
                EN = 4340
                If MessageBox.Show("自動入札セット中です" & vbNewLine & "終了しますか？", "終了確認", MessageBoxButtons.YesNo) = DialogResult.No Then
                    Exit Sub
                Else
                    If Not infoChk_AucLogHozon Then
                        subLogFile_Write()
                    End If
                    EN = 4348
                    subStartInfo_Write()
                    NotifyIcon1.Visible = False
                    Dim ceExit As New CancelEventArgs
                    Application.Exit(ceExit)
                    ' If any closing handler cancels, ceExit.Cancel comes back True and the icon
                    ' is shown again, so the running app stays reachable from the tray.
                    If ceExit.Cancel Then NotifyIcon1.Visible = True
                End If
            Else
                subStartInfo_Write()
                NotifyIcon1.Visible = False
                Dim ceExit As New CancelEventArgs
                Application.Exit(ceExit)
                If ceExit.Cancel Then NotifyIcon1.Visible = True
                EN = 4357
            End If
            EN = 4359
        End If
        EN = 4361
    End Sub

    Private Sub Form1_SizeChanged(sender As Object, e As EventArgs) Handles Me.ClientSizeChanged
        ' ClientSizeChanged also fires on minimizing. In tray mode the form is then hidden, so it
        ' is reachable only through the tray icon, whose double-click restores it.
        EN = 4369
        If infoChk_TaskIn Then
            EN = 4371
            If Me.WindowState = FormWindowState.Minimized Then
                Me.Visible = False
            End If
        End If
        EN = 4376
    End Sub

End Class
