' Handles the form's log viewer, the layout switch for the embedded browser panes, and several
' menu, button and label actions. The three radio handlers pick a layout by collapsing
' SplitContainer panels and record it in int_seni and InfoStrGamenHyozi. Rad_2 and Rad_3 also load
' three addresses from RES_ADDRESS once, load them into WebBrowser3 to 5 while waiting
' synchronously, and scroll each page by text search or a fixed offset. The Navigating handlers
' then cancel most later navigations in those browsers and can hand the URL to WebView1. 画面選択切替
' gates every pane handler, and each handler writes a progress number into EN before its steps;
' catch blocks append the last EN to the comma-separated M_Err string instead of rethrowing.
Option Compare Text
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills cmbLog with the names of the files in the LOG_FILE folder under the current directory,
    ''' in the reverse of the order GetFilesOrderByDate returns. If the folder is missing the combo
    ''' box is left unchanged, and any exception only appends EN to M_Err.
    ''' </summary>
    Private Sub subコンボ更新()
        Try
            EN = 5979

            Dim ファイル名() As String
            ' Declared As Object, so .Length and each element's .name below are resolved by late
            ' binding at run time.
            Dim 最終更新順 As Object

            Dim file_count As Integer = 0
            Dim i_count As Integer

            'ファイル名前セットの為のカウント
            Dim LogDataPass As String = Directory.GetCurrentDirectory & "\LOG_FILE"

            EN = 5985

            ' Directory.Exists also returns False for a path the process cannot access, so in that
            ' case too the combo box keeps its old list.
            If Directory.Exists(LogDataPass) = True Then

                EN = 5987

                '最終更新順にソートする
                最終更新順 = GetFilesOrderByDate(LogDataPass)

                EN = 5990

                ' UBound gives the last index, one less than the count, and that index is the
                ' first slot filled. For an empty folder it is -1, so ReDim yields an empty array
                ' and the loop does not run.
                file_count = UBound(最終更新順)

                ReDim ファイル名(file_count)

                EN = 5993

                ' Reads the sorted list forward while writing the name array from its end
                ' backward, which reverses the order. Example: a sorted list A, B, C gives
                ' file_count 2, so ファイル名 becomes C, B, A.
                For i_count = 0 To 最終更新順.Length - 1
                    ファイル名(file_count) = 最終更新順(i_count).name
                    file_count = file_count - 1
                Next
                EN = 5998
                ' Binding a new array replaces the whole item list, so each call shows the folder
                ' as it is now.
                cmbLog.DataSource = ファイル名
                EN = 6000
            End If
            EN = 6003
        Catch ex As Exception
            M_Err = M_Err & "," & CStr(EN)
            EN = 6005
        End Try
        EN = 6007
    End Sub

    ''' <summary>
    ''' Shows the log file selected in cmbLog in txtIventLog. The path is the LOG_FILE folder plus
    ''' the combo text, and a name with no file behind it leaves the text box unchanged.
    ''' </summary>
    Private Sub cmbLog_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLog.SelectedIndexChanged
        Dim LogAucFile As String

        Dim str_tmpArr As String = Directory.GetCurrentDirectory
        Dim str_logdir As String = str_tmpArr & "\LOG_FILE"
        Dim LogDataPass As String
        LogDataPass = str_tmpArr & "\LOG_FILE\"

        EN = 6013

        Dim sr As IO.StreamReader = Nothing

        EN = 6015

        Try
            ' If cmbLog.Text is empty, the path names the folder itself. File.Exists returns False
            ' for a directory, so nothing is read.
            LogAucFile = LogDataPass & cmbLog.Text

            If File.Exists(LogAucFile) Then

                '   ファイルのオープン
                sr = New StreamReader(LogAucFile, System.Text.Encoding.Default)


                '   ファイルの読み込み
                txtIventLog.Text = sr.ReadToEnd
                '   ファイルのクローズ
                sr.Close()

            End If
        Catch ex As Exception
            M_Err = M_Err & "," & CStr(EN)
            ' Closes the reader here too, so a failed read does not keep the file open. sr starts
            ' as Nothing, which covers a failure before the reader exists.
            If sr IsNot Nothing Then
                sr.Close()
            End If
        End Try

        EN = 6026
    End Sub

    '======================================
    '時間がブランクの場合60秒をセット
    '======================================
    Private Sub txtNyuusatuTime_Leave(sender As Object, e As EventArgs) Handles txtNyuusatuTime.Leave
        EN = 6029
        ' Trim makes a box that holds only spaces count as blank as well.
        If txtNyuusatuTime.Text.Trim = "" Then
            txtNyuusatuTime.Text = CStr(60)
        End If
        EN = 6033
    End Sub

    ''' <summary>
    ''' Scrolls the page in the given browser to the last occurrence of str in its body text, using
    ''' an MSHTML text range over the body. Callers run it only after waiting for the page to finish
    ''' loading. A null or empty str returns without touching the page.
    ''' </summary>
    Private Sub Find(ByVal browser As System.Windows.Forms.WebBrowser, ByVal str As String)
        '参考　http://oshiete.goo.ne.jp/qa/6568068.html
        '参考　http://oshiete.goo.ne.jp/qa/683032.html

        Try
            EN = 6037

            ' テキスト部分の矩形範囲を作成する
            Dim rg As mshtml.IHTMLTxtRange
            Dim bkmrk As String = ""

            EN = 6042

            ' 検査文字がない場合はおしまい
            If String.IsNullOrEmpty(str) Then
                Exit Sub
            End If

            EN = 6047


            ' HTMLテキストの範囲を取得
            rg = DirectCast(DirectCast(browser.Document.DomDocument, mshtml.HTMLDocument).body, mshtml.HTMLBody).createTextRange()

            EN = 6051


            ' str が見つかった間ループ内を処理する
            Do While rg.findText(str, &H3FFFFFFF, 0)

                If Not String.IsNullOrEmpty(bkmrk) Then
                    EN = 6056
                End If

                ' 検査文字列を見つかった部分がテキスト部分の開始位置にきているので
                ' ブックマークを設定
                bkmrk = rg.getBookmark()

                EN = 6059

                ' 見つかったテキストの末尾を開始位置とする

                EN = 6062

                ' Collapsing to the end moves the range's start past the current hit, so the next
                ' findText continues after it instead of finding the same text forever. Example:
                ' three hits leave bkmrk holding the third.
                rg.collapse(False)
            Loop

            EN = 6067

            ' str が見つかったブックマークを設定してあるときは
            ' そこへ文字検索モードにする
            ' (ただし文字列は画面上には反転表示されない)
            If Not String.IsNullOrEmpty(bkmrk) Then
                ' rg has been collapsed past the last hit, so it is moved back to the saved
                ' bookmark. scrollIntoView(True) then aligns that text with the top of the view.
                rg.moveToBookmark(bkmrk)
                rg.scrollIntoView(True)
            End If

            EN = 6073
            rg = Nothing
            EN = 6078

        Catch ex As Exception
            M_Err = M_Err & "," & CStr(EN)
            EN = 6080
        End Try

        EN = 6082

    End Sub

    '=========================================================
    'タイトルの"開催中"タグは消えるので画面数は3固定
    '=========================================================

    '画面切替　入札中
    Private Sub Rad_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rad_1.CheckedChanged
        Try
            EN = 6086
            ' Acts only while 画面選択切替 is True, so a change to Rad_1.Checked at any other time
            ' leaves the layout and mode untouched.
            If 画面選択切替 Then
                EN = 6088
                ' Mode 0 is stored in both fields. Rad_2 and Rad_3 store 1 and 2.
                int_seni = 0
                InfoStrGamenHyozi = 0

                EN = 6091
                ' The layout follows SplitContainer2. If its first panel is collapsed, the first
                ' panels of containers 1, 3 and 4 are all collapsed. Otherwise only container 1
                ' shows its first panel.
                If SplitContainer2.Panel1Collapsed Then
                    EN = 6093
                    SplitContainer1.Panel1Collapsed = True
                    SplitContainer3.Panel1Collapsed = True
                    SplitContainer4.Panel1Collapsed = True
                Else
                    EN = 6098
                    SplitContainer1.Panel1Collapsed = False
                    SplitContainer3.Panel1Collapsed = True
                    SplitContainer4.Panel1Collapsed = True
                    EN = 6102
                End If
                EN = 6104
            End If
        Catch ex As Exception
            M_Err = M_Err & "," & CStr(EN)
            EN = 6107
        End Try
        EN = 6109
    End Sub

    '画面切替　開催中オークション
    Private Sub Rad_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rad_2.Click
        ' Mode 1 shows the first panels of SplitContainers 1, 3 and 4 and loads pages into
        ' WebBrowser3 to 5. It applies only while 画面選択切替 and 現在の表示 are both True. Otherwise it
        ' shows a message and falls back to Rad_1.
        EN = 6112
        Try
            EN = 6114
            If 画面選択切替 Then
                EN = 6116
                If 現在の表示 = True Then
                    EN = 6118
                    ' The three addresses are read from RES_ADDRESS only on the first pass and are
                    ' cached in str_addtemp1 to 3. 画面URL読込 stays True, so later clicks here and in
                    ' Rad_3 reuse the cached values.
                    If 画面URL読込 = False Then
                        str_addtemp1 = RES_ADDRESS("HYOUKA")    '評価
                        str_addtemp2 = RES_ADDRESS("SONOTA_AUC")
                        str_addtemp3 = RES_ADDRESS("SHITUMON")
                        画面URL読込 = True
                    End If
                    EN = 6125

                    EN = 6126
                    SplitContainer1.Panel1Collapsed = False
                    SplitContainer3.Panel1Collapsed = False
                    SplitContainer4.Panel1Collapsed = False

                    int_seni = 1
                    InfoStrGamenHyozi = 1

                    EN = 6132
                    ' Splitter positions come from InfoStrFormSplit entries 0, 2 and 3. This inner
                    ' Try stops a missing or non-numeric entry, or a distance the container
                    ' rejects, from skipping the page loads that follow.
                    Try
                        SplitContainer1.SplitterDistance = CInt(InfoStrFormSplit(0))
                        SplitContainer3.SplitterDistance = CInt(InfoStrFormSplit(2))
                        SplitContainer4.SplitterDistance = CInt(InfoStrFormSplit(3))
                    Catch ex As Exception
                        M_Err = M_Err & "," & CStr(EN)
                        EN = 6138
                    End Try
                    EN = 6140

                    EN = 6142
                    ' An empty address leaves that pane's browser as it was.
                    If str_addtemp1 <> "" Then
                        WebBrowser3.Navigate(str_addtemp1)
                        ' Blocks until the page is fully loaded while pumping messages with
                        ' DoEvents, so other handlers, including WebBrowser3_Navigating, can run
                        ' during the wait. Find needs the finished document.
                        While WebBrowser3.ReadyState <> WebBrowserReadyState.Complete
                            My.Application.DoEvents()
                        End While
                        EN = 6148
                        Find(WebBrowser3, "最近（24週間以内）の評価")
                        EN = 6150
                        EN = 6152
                    End If

                    EN = 6154
                    If str_addtemp2 <> "" Then
                        WebBrowser4.Navigate(str_addtemp2)
                        While WebBrowser4.ReadyState <> WebBrowserReadyState.Complete
                            My.Application.DoEvents()
                        End While
                        EN = 6160
                        ' This pane is not searched. It is scrolled to a fixed vertical offset of
                        ' 310 pixels instead.
                        WebBrowser4.Document.Window.ScrollTo(0, 310)

                    End If
                    EN = 6164
                    Try
                        ' Asks WebView1 for its page's outer HTML and then calls
                        ' WebView1_ExeScript_NaviWeit before Mod_View1_jsHtml is searched. Whether
                        ' the question pane is shown depends on that text.
                        WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                        WebView1_ExeScript_NaviWeit()
                        ' SplitContainer5's second panel is shown only when the HTML contains the
                        ' question heading. Otherwise the panel is collapsed and WebBrowser5 is
                        ' not loaded.
                        If Mod_View1_jsHtml.IndexOf("出品者への質問 （") <> -1 Then
                            EN = 6169
                            If str_addtemp3 <> "" Then
                                WebBrowser5.Navigate(str_addtemp3)
                                While WebBrowser5.ReadyState <> WebBrowserReadyState.Complete
                                    My.Application.DoEvents()
                                End While
                                EN = 6175
                                Find(WebBrowser5, "目を表示")
                            End If
                            SplitContainer5.Panel2Collapsed = False
                        Else
                            SplitContainer5.Panel2Collapsed = True
                        End If
                        EN = 6183
                    Catch ex As Exception
                        M_Err = M_Err & "," & CStr(EN)
                        EN = 6185
                    End Try
                Else
                    MsgBox("開催中のオークション画面で選択できます")
                    ' Setting Rad_1.Checked raises Rad_1_CheckedChanged when the value actually
                    ' changes, and that handler applies mode 0.
                    Rad_1.Checked = True
                End If
                EN = 6191
            End If
            EN = 6193
        Catch ex As Exception
            M_Err = M_Err & "," & CStr(EN)
            EN = 6195
        End Try
        EN = 6197

    End Sub

    '画面切替　その他
    Private Sub Rad_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rad_3.Click
        ' Mode 2 repeats Rad_2's steps with one layout difference: SplitContainer1's first panel
        ' is collapsed while containers 3 and 4 show theirs. int_seni and InfoStrGamenHyozi become
        ' 2.
        EN = 6200
        Try
            EN = 6202
            If 画面選択切替 Then
                EN = 6204
                If 現在の表示 = True Then
                    EN = 6206
                    If 画面URL読込 = False Then
                        str_addtemp1 = RES_ADDRESS("HYOUKA")    '評価
                        str_addtemp2 = RES_ADDRESS("SONOTA_AUC")
                        str_addtemp3 = RES_ADDRESS("SHITUMON")

                        画面URL読込 = True
                    End If
                    EN = 6213

                    SplitContainer1.Panel1Collapsed = True
                    SplitContainer3.Panel1Collapsed = False
                    SplitContainer4.Panel1Collapsed = False

                    int_seni = 2
                    InfoStrGamenHyozi = 2

                    EN = 6219
                    Try
                        SplitContainer1.SplitterDistance = CInt(InfoStrFormSplit(0))
                        SplitContainer3.SplitterDistance = CInt(InfoStrFormSplit(2))
                        SplitContainer4.SplitterDistance = CInt(InfoStrFormSplit(3))
                    Catch ex As Exception
                        M_Err = M_Err & "," & CStr(EN)
                        EN = 6225
                    End Try
                    EN = 6227

                    EN = 6229
                    If str_addtemp1 <> "" Then
                        WebBrowser3.Navigate(str_addtemp1)
                        While WebBrowser3.ReadyState <> WebBrowserReadyState.Complete
                            My.Application.DoEvents()
                        End While
                        EN = 6235
                        Find(WebBrowser3, "最近（24週間以内）の評価")

                    End If
                    EN = 6239
                    If str_addtemp2 <> "" Then
                        WebBrowser4.Navigate(str_addtemp2)
                        While WebBrowser4.ReadyState <> WebBrowserReadyState.Complete
                            My.Application.DoEvents()
                        End While
                        EN = 6245
                        WebBrowser4.Document.Window.ScrollTo(0, 310)
                    End If

                    EN = 6249
                    Try
                        EN = 6251
                        WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                        WebView1_ExeScript_NaviWeit()
                        If Mod_View1_jsHtml.IndexOf("出品者への質問 （") <> -1 Then
                            EN = 6255
                            If str_addtemp3 <> "" Then
                                WebBrowser5.Navigate(str_addtemp3)
                                While WebBrowser5.ReadyState <> WebBrowserReadyState.Complete
                                    My.Application.DoEvents()
                                End While
                                EN = 6261
                                Find(WebBrowser5, "目を表示")
                            End If
                            SplitContainer5.Panel2Collapsed = False
                        Else
                            SplitContainer5.Panel2Collapsed = True
                        End If
                        EN = 6269
                    Catch ex As Exception
                        M_Err = M_Err & "," & CStr(EN)
                        EN = 6271
                    End Try
                Else
                    MsgBox("開催中のオークション画面で選択できます")
                    Rad_1.Checked = True
                End If
                EN = 6277
            End If
            EN = 6279
            EN = 6283
        Catch ex As Exception
            M_Err = M_Err & "," & CStr(EN)
            EN = 6285
        End Try
        EN = 6287

    End Sub

    '======================================================================================
    'WEBのナビゲーション制御
    '======================================================================================
    Private Sub WebBrowser3_Navigating(ByVal sender As System.Object, ByVal e As WebBrowserNavigatingEventArgs) Handles WebBrowser3.Navigating
        ' A navigation is cancelled only when the status text is non-empty and is neither of the
        ' two completion messages. One that starts while the status is empty or shows completion
        ' goes ahead. When a navigation is cancelled and bol_seniEnd1 is True, its URL is handed
        ' to WebView1_NaviGationExe.
        If 画面選択切替 Then
            If WebBrowser3.StatusText <> "" And WebBrowser3.StatusText <> "ページが表示されました" And WebBrowser3.StatusText <> "完了" Then
                EN = 6404
                If bol_seniEnd1 = True Then
                    EN = 6406
                    WebView1_NaviGationExe(e.Url.ToString())
                    EN = 6408
                End If
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same cancel rule as WebBrowser3_Navigating, with one more gate: INT_NAVI_JUN must
    ''' be False. The flag is reset at the end of every call while 画面選択切替 is True, so a True value
    ''' exempts only the next navigation event.
    ''' </summary>
    Private Sub WebBrowser4_Navigating(ByVal sender As System.Object, ByVal e As WebBrowserNavigatingEventArgs) Handles WebBrowser4.Navigating
        EN = 6415

        If 画面選択切替 Then

            EN = 6417
            If WebBrowser4.StatusText <> "" And WebBrowser4.StatusText <> "ページが表示されました" And WebBrowser4.StatusText <> "完了" Then
                EN = 6419
                If INT_NAVI_JUN = False Then
                    EN = 6421

                    EN = 6422

                    EN = 6423
                    EN = 6424
                    If bol_seniEnd2 = True Then
                        EN = 6426
                        Try
                            EN = 6429
                            WebView1_NaviGationExe(e.Url.ToString())
                            EN = 6433

                            EN = 6434
                            ' Reads the question address from RES_ADDRESS again on each forwarded
                            ' navigation, instead of reusing the value cached by the radio
                            ' handlers.
                            str_addtemp3 = RES_ADDRESS("SHITUMON")
                            EN = 6436

                            WebView1_ExeScriptAsync("document.documentElement.outerHTML")
                            WebView1_ExeScript_NaviWeit()
                            If Mod_View1_jsHtml.IndexOf("出品者への質問 （") <> -1 Then
                                EN = 6440
                                If str_addtemp3 <> "" Then
                                    WebBrowser5.Navigate(str_addtemp3)
                                    While WebBrowser5.ReadyState <> WebBrowserReadyState.Complete
                                        My.Application.DoEvents()
                                    End While
                                    EN = 6446
                                    ' Here WebBrowser5 is scrolled to a fixed offset of 810
                                    ' pixels, rather than searched with Find as in the radio
                                    ' handlers.
                                    WebBrowser5.Document.Window.ScrollTo(0, 810)
                                End If
                                SplitContainer5.Panel2Collapsed = False
                            Else
                                SplitContainer5.Panel2Collapsed = True
                            End If
                        Catch ex As Exception
                            M_Err = M_Err & "," & CStr(EN)
                            EN = 6455
                        End Try
                        EN = 6457

                    End If
                    ' The navigation is cancelled whether or not bol_seniEnd2 allowed it to be
                    ' forwarded.
                    e.Cancel = True
                    EN = 6460

                    EN = 6461
                    EN = 6462
                End If
            End If
            INT_NAVI_JUN = False
        End If
        EN = 6467
    End Sub

    ''' <summary>
    ''' Uses the same rule as WebBrowser3_Navigating, with forwarding gated by bol_seniEnd3.
    ''' </summary>
    Private Sub WebBrowser5_Navigating(ByVal sender As System.Object, ByVal e As WebBrowserNavigatingEventArgs) Handles WebBrowser5.Navigating
        EN = 6470
        If 画面選択切替 Then

            If WebBrowser5.StatusText <> "" And WebBrowser5.StatusText <> "ページが表示されました" And WebBrowser5.StatusText <> "完了" Then
                EN = 6473
                If bol_seniEnd3 = True Then
                    EN = 6475
                    WebView1_NaviGationExe(e.Url.ToString())

                    EN = 6477
                End If
                e.Cancel = True
            End If
        End If
        EN = 6482
    End Sub

    Private Sub WebBrowser1_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        M_Err = M_Err & "," & CStr(EN)
        EN = 6490
    End Sub

    ''' <summary>
    ''' Saves state and relaunches through the updater executable in the current directory. If
    ''' automatic bidding is set, the user must confirm first, and No leaves everything running. The
    ''' updater gets the argument Re_start, and End then stops this process at once without the
    ''' form's closing events, so all saving must happen before that point.
    ''' </summary>
    Private Sub アプリ再起動ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles アプリ再起動ToolStripMenuItem.Click
        Dim myProcInfo As ProcessStartInfo = New ProcessStartInfo
        Dim myUpDatepath As String

        If zidou_Nyuusatu_kaishi_Flug = True Then
            EN = 6495
            If MessageBox.Show("自動入札セット中です" & vbCrLf & "終了しますか？", "終了確認", MessageBoxButtons.YesNo) = DialogResult.No Then
                Exit Sub
            End If
            ' The log file is written here only when infoChk_AucLogHozon is False.
            If infoChk_AucLogHozon = False Then
                subLogFile_Write()
            End If
            EN = 6503
            subStartInfo_Write()
            EN = 6506
        End If
        EN = 6508
        ' subStartInfo_Write runs on every path that reaches the restart attempt.
        subStartInfo_Write()
        EN = 6510

        myUpDatepath = CurDir() + "\GekiUpdate.exe"

        EN = 6514

        ' If the updater is missing, the application keeps running and only reports that it cannot
        ' restart.
        If System.IO.File.Exists(myUpDatepath) Then
            myProcInfo.FileName = myUpDatepath
            EN = 6518
            myProcInfo.Arguments = "Re_start"
            EN = 6521
            Call System.Diagnostics.Process.Start(myProcInfo)
            End
        Else
            MsgBox("「dallanor」を再起動できません")
        End If
        EN = 6528
    End Sub

    '===========================================================================
    '取引連絡
    '===========================================================================
    Private Sub btn取引連絡補助_Click(sender As Object, e As EventArgs) Handles btn取引連絡補助.Click
        EN = 6531
        Dim idxY As Integer
        Dim idxN As Integer
        Dim myFrom As New Form取引連絡
        Dim myUrl As String = "http://closeduser.auctions.yahoo.co.jp/jp/show/mystatus?select=won"

        EN = 6535
        Try

            EN = 6537
            ' Both markers are searched for in the shown URL. They begin with different
            ' characters, so idxY = idxN only when both are -1, meaning neither marker is present.
            ' Only in that case is WebView1 sent to the won-items list.
            idxY = txtShowUrl.Text.IndexOf("leavefeedback")
            idxN = txtShowUrl.Text.IndexOf("#message")
            EN = 6540
            ' When infoChk_個人 is set, the form opens only after the entry matches InfoFormパスワード
            ' once. Info認証可否_個情 then stays True, so later clicks skip the prompt. A wrong or
            ' cancelled entry does nothing.
            If infoChk_個人 = True Then

                EN = 6542
                If Info認証可否_個情 = False Then
                    EN = 6544
                    If InputBox("パスワードを入力して下さい", "認証フォーム", "", 200, 100) = InfoFormパスワード Then
                        Info認証可否_個情 = True

                        ' info取引連絡フォーム stops a second window from opening. A new Form取引連絡 is built
                        ' on every click, but it is shown only while the flag is False.
                        If info取引連絡フォーム = False Then
                            myFrom.Show()
                            info取引連絡フォーム = True

                            If idxY = idxN Then
                                WebView1_NaviGationExe(myUrl)
                            End If
                        End If
                        EN = 6555
                    End If

                Else
                    If info取引連絡フォーム = False Then
                        myFrom.Show()
                        info取引連絡フォーム = True

                        If idxY = idxN Then
                            WebView1_NaviGationExe(myUrl)
                            EN = 6563
                        End If
                    End If
                End If

            Else
                If info取引連絡フォーム = False Then
                    myFrom.Show()
                    info取引連絡フォーム = True

                    If idxY = idxN Then
                        WebView1_NaviGationExe(myUrl)
                        EN = 6573
                    End If
                End If
            End If
            EN = 6577

        Catch ex As Exception
            M_Err = M_Err & "," & CStr(EN)
            EN = 6579
        End Try
        EN = 6581
    End Sub

    '2015-02-02
    Private Sub WebBrowser1_Navigating(ByVal sender As System.Object, ByVal e As WebBrowserNavigatingEventArgs)
        ' Setting this flag lets WebBrowser4_Navigating allow its next navigation through, and
        ' that handler then clears it.
        INT_NAVI_JUN = True

        EN = 6585
        ' STR_ADO_TMP takes urltmp only when On_or_OFF is not -1 and urltmp is non-empty and
        ' different from it.
        If On_or_OFF <> -1 And STR_ADO_TMP <> urltmp And urltmp <> "" Then
            STR_ADO_TMP = urltmp
        End If
        EN = 6590
    End Sub

    Private Sub ステルスモードToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ステルスモードToolStripMenuItem.Click
        Dim ANS As Integer = MessageBox.Show("このモードは現在入札予約中の「dallanor」をバックグラウンドで実行します。" & vbCrLf & vbCrLf & _
                                             "入札予約をしていることを""内緒""にしたい場合などに使用します。" & vbCrLf & vbCrLf & _
                                             "ただし、一度セットすると、オークションが終了するまで、" & vbCrLf & _
                                             "入札予約を取り消すことも、内容を修正することも出来ません。" & vbCrLf & vbCrLf & _
                                             "どうしても、予約を取り消したい時は、" & vbCrLf & vbCrLf & _
                                             "「windowsのタスクマネージャー」を開き「dallanor.exe」" & vbCrLf & "プロセスを強制終了することが可能です。" & vbCrLf & vbCrLf & _
                                             "ステルスモードへ移行しますか？", "確認", MessageBoxButtons.YesNo)

        If ANS = DialogResult.No Then
            Exit Sub
        End If

        EN = 6603

        ' Hiding is allowed only once bolAutoBtnFrag shows that automatic bidding has started.
        ' infoChkAuctionEnd is set first, and then the form is minimized and made invisible.
        If bolAutoBtnFrag = True Then

            infoChkAuctionEnd = True
            EN = 6607
            Me.WindowState = FormWindowState.Minimized
            Me.Visible = False

        Else
            MsgBox("自動入札予約が開始されていません", MsgBoxStyle.OkOnly, "情報")
        End If
    End Sub

    '===========================================================================
    '焦らし入札モードのラベルクリック
    '===========================================================================
    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        ' The label works as an extra click target that flips the checkbox.
        If chk焦らし入札.Checked = False Then
            chk焦らし入札.Checked = True
        Else
            chk焦らし入札.Checked = False
        End If
    End Sub

    '===========================================================================
    '価格更新通知
    '===========================================================================
    Private Sub Label8_Click(sender As Object, e As EventArgs) Handles Label8.Click
        ' Clicking does nothing while RbnOff is checked. Otherwise it flips ChkKEIKA, and the mail
        ' prompt below appears only when the notice is being turned on.
        If RbnOff.Checked = False Then
            If ChkKEIKA.Checked = False Then

                ChkKEIKA.Checked = True


                EN = 6630
                If info価格更新 = True Then
                    ' Asked only when turning the notice on with info価格更新 set and infoChk_SMTPport
                    ' equal to "2" (Yahoo!Mail). Yes keeps the notice but clears info価格更新. No
                    ' unchecks it again.
                    If infoChk_SMTPport = "2" Then
                        EN = 6634
                        Select Case MsgBox("現在のバージョンでは、" & vbCrLf & "現在ご利用のYahoo!Mailからの価格変更(メール受信)へは対応しておりません" & vbCrLf & vbCrLf & _
                                           "※送信は可能です" & vbCrLf & vbCrLf & _
                                           "「価格更新通知」のみ受け取りますか？", MsgBoxStyle.YesNo, "確認")

                            Case Microsoft.VisualBasic.MsgBoxResult.Yes
                                info価格更新 = False
                            Case Microsoft.VisualBasic.MsgBoxResult.No
                                ChkKEIKA.Checked = False
                        End Select
                    End If
                End If
                EN = 6646
            Else
                ChkKEIKA.Checked = False
            End If
        End If
        EN = 6651
    End Sub

    '===========================================================================
    'PC自動終了のラベルクリック
    '===========================================================================
    Private Sub Label14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label14.Click
        ' Flips ChkPcOFF, so the label acts like part of the checkbox.
        If ChkPcOFF.Checked = False Then
            ChkPcOFF.Checked = True
        Else
            ChkPcOFF.Checked = False
        End If
    End Sub

    '=========================================================
    '売り主モデル
    '=========================================================
    Private Sub btn_urimon_Click(sender As Object, e As EventArgs) Handles btn_urimon.Click
        ' Runs the same save-and-restart sequence as アプリ再起動ToolStripMenuItem_Click, including the
        ' same EN values from 6495 onward, so M_Err entries from the two paths look identical.
        EN = 6661
        Dim myProcInfo As ProcessStartInfo = New ProcessStartInfo
        Dim myUpDatepath As String

        If zidou_Nyuusatu_kaishi_Flug = True Then
            EN = 6495
            If MessageBox.Show("自動入札セット中です" & vbCrLf & "終了しますか？", "終了確認", MessageBoxButtons.YesNo) = DialogResult.No Then
                Exit Sub
            End If
            If infoChk_AucLogHozon = False Then
                subLogFile_Write()
            End If
            EN = 6503
            subStartInfo_Write()
            EN = 6506
        End If
        EN = 6508
        subStartInfo_Write()
        EN = 6510

        myUpDatepath = CurDir() + "\GekiUpdate.exe"

        EN = 6514

        If System.IO.File.Exists(myUpDatepath) Then
            myProcInfo.FileName = myUpDatepath
            EN = 6518
            myProcInfo.Arguments = "Re_start"
            EN = 6521
            Call System.Diagnostics.Process.Start(myProcInfo)
            End
        Else
            MsgBox("「dallanor」を再起動できません")
        End If
        EN = 6528
    End Sub

End Class
