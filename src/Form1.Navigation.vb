' Drives the form's embedded browser views and its startup sequence. Each navigation helper starts
' a page load on one view, then busy-waits by sleeping and pumping messages until that view's
' NavigationCompleted handler stores a status in a shared string field, or until a pass count runs
' out. Reentry flags stop nested calls while DoEvents is pumping. Load waits for browser setup,
' loads settings, opens the portal page and may run the update check. Shown then restores the
' saved window state, controls, log list and split layout. Text comparison mode makes every = and
' <> on strings here case-insensitive.
Option Compare Text

Imports System.Net.NetworkInformation
Imports System.Threading
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms
Imports TKMP
Imports Keys = System.Windows.Forms.Keys
Imports MessageBoxIcon = System.Windows.Forms.MessageBoxIcon

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the status only on success, so a failed load leaves the waiting field unchanged. The
    ''' shared condition object is signalled, held for a moment, then reset, so a waiter has a brief
    ''' window to see it.
    ''' </summary>
    Public Sub WebView1_NavigationCompleted(sender As Object, e As CoreWebView2NavigationCompletedEventArgs) Handles WebView1.NavigationCompleted
        If e.IsSuccess Then
            Console.WriteLine("complete")
            mstrStatusCode = e.HttpStatusCode
        Else
            Console.WriteLine(e.WebErrorStatus)
        End If

        ' 通知してちょっと待つ
        condition.Signal()
        Thread.Sleep(1)
        condition.Reset()
    End Sub

    ''' <summary>
    ''' The flag makes a call that arrives while an earlier wait is still pumping messages return at
    ''' once without navigating. The loop ends when WebView_Sub1_NavigationCompleted writes the
    ''' status code into WebSub1_NCT, or after 500 passes. Each pass sleeps at least 1 ms plus
    ''' DoEvents time, so 500 passes is a lower bound of about half a second rather than an exact
    ''' timeout. A failed load leaves WebSub1_NCT empty and runs the full count.
    ''' </summary>
    Private Sub WebView_Sub1_NaviGationExe(URL As String) 'V0.7.710
        Try
            If NavifationExe_sub1_flag = True Then Exit Sub
            NavifationExe_sub1_flag = True
            Dim lcntWeit As Integer = 0
            WebView_Sub1.CoreWebView2.Navigate(uri:=URL)
            WebSub1_NCT = ""
            While WebSub1_NCT = ""
                If lcntWeit > 500 Then
                    NavifationExe_sub1_flag = False
                    Return
                End If
                Thread.Sleep(1)
                lcntWeit += 1
                Application.DoEvents()
            End While
            NavifationExe_sub1_flag = False

        Catch ex As Exception
            ' Clearing the flag here keeps one exception from blocking every later navigation on
            ' this view.
            NavifationExe_sub1_flag = False
        End Try
    End Sub

    ''' <summary>
    ''' Waits up to 300 passes for Mod_View_Sub1 to become non-empty. This method never sets
    ''' View1_Sub_Weit_flag, so the caller must set it; every exit path here clears it.
    ''' </summary>
    Private Sub WebView_Sub1_ExeScript_NaviWeit() 'V0.7.710
        Try
            Dim lcntWeit As Integer = 0
            Do Until Mod_View_Sub1 <> ""
                If lcntWeit > 300 Then
                    View1_Sub_Weit_flag = False
                    Exit Sub
                End If
                Thread.Sleep(1)
                lcntWeit += 1
                Application.DoEvents()
            Loop

            View1_Sub_Weit_flag = False
        Catch ex As Exception
            View1_Sub_Weit_flag = False
        End Try
    End Sub

    ''' <summary>
    ''' The HttpStatusCode integer is converted to its digit string, so 200 becomes "200", and this
    ''' ends the empty-string wait in WebView_Sub1_NaviGationExe.
    ''' </summary>
    Private Sub WebView_Sub1_NavigationCompleted(sender As Object, e As CoreWebView2NavigationCompletedEventArgs) Handles WebView_Sub1.NavigationCompleted 'V0.7.709
        If e.IsSuccess Then
            Console.WriteLine("complete")
            WebSub1_NCT = e.HttpStatusCode
        Else
            Console.WriteLine(e.WebErrorStatus)
        End If

        ' 通知してちょっと待つ
        condition.Signal()
        Thread.Sleep(1)
        condition.Reset()
    End Sub

    ''' <summary>
    ''' Same pattern as the Sub1 helper, but it waits on View2_NCT and gives up after 300 passes
    ''' instead of 500.
    ''' </summary>
    Private Sub WebView2_NaviGationExe(URL As String) 'V0.7.710
        Try
            If NavifationExe_web2_flag Then Exit Sub
            NavifationExe_web2_flag = True
            Dim lcntWeit As Integer = 0
            WebView2.CoreWebView2.Navigate(uri:=URL)
            View2_NCT = ""

            While View2_NCT = ""
                If lcntWeit > 300 Then
                    NavifationExe_web2_flag = False
                    Exit Sub
                End If
                Thread.Sleep(1)
                lcntWeit += 1
                Application.DoEvents()
            End While


            NavifationExe_web2_flag = False

        Catch ex As Exception
            NavifationExe_web2_flag = False
        End Try
    End Sub

    ''' <summary>
    ''' Guards itself with View2_Sub_Weit_flag, unlike the Sub1 version. It waits until
    ''' Mod_View2_jsHtml becomes non-empty, or until 300 passes have run.
    ''' </summary>
    Private Sub WebView2_ExeScript_NaviWeit() 'V0.7.710
        Try
            If View2_Sub_Weit_flag Then Exit Sub
            View2_Sub_Weit_flag = True

            Dim lcntWeit As Integer = 0
            Do Until Mod_View2_jsHtml <> ""
                If lcntWeit > 300 Then
                    View2_Sub_Weit_flag = False
                    Exit Sub
                End If
                Thread.Sleep(1)
                lcntWeit += 1
                Application.DoEvents()
            Loop
            View2_Sub_Weit_flag = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub WebView2_NavigationCompleted(sender As Object, e As CoreWebView2NavigationCompletedEventArgs) Handles WebView2.NavigationCompleted
        If e.IsSuccess Then
            Console.WriteLine("complete")
            View2_NCT = e.HttpStatusCode
        Else
            Console.WriteLine(e.WebErrorStatus)
        End If

        ' 通知してちょっと待つ
        condition.Signal()
        Thread.Sleep(1)
        condition.Reset()
    End Sub

    ''' <summary>
    ''' Pumps messages until CodeWeit_flag becomes True, then clears it for the next use. After 300
    ''' passes it returns and leaves CodeWeit_flag as it was.
    ''' </summary>
    Private Sub CodeWeit() 'かた焼き対応
        Dim lcntWeit As Integer = 0
        Do While Not CodeWeit_flag
            If lcntWeit > 300 Then
                View1_Sub_Weit_flag = True
                Exit Sub
            End If
            Thread.Sleep(1)
            lcntWeit += 1
            Application.DoEvents()
        Loop

        CodeWeit_flag = False
    End Sub
    ''' <summary>
    ''' Because weit is ByRef, a value the caller's variable receives from a handler during DoEvents
    ''' is seen by the Until test. The loop ends on non-empty text or after 1000 passes, with no
    ''' signal to the caller about which one happened.
    ''' </summary>
    Public Sub CodeWeit2(ByRef weit As String) 'かた焼き対応
        Dim lcntWeit As Integer = 0

        Do Until weit <> ""
            If lcntWeit > 1000 Then
                Exit Do
            End If
            Thread.Sleep(1)
            lcntWeit += 1
            Application.DoEvents()
        Loop
    End Sub
    ''' <summary>
    ''' Same as CodeWeit2: it waits for non-empty text in the caller's variable for at most 1000
    ''' passes.
    ''' </summary>
    Public Sub CodeWeit1(ByRef weit As String) 'かた焼き対応
        Dim lcntWeit As Integer = 0

        Do Until weit <> ""
            If lcntWeit > 1000 Then
                Exit Do
            End If
            Thread.Sleep(1)
            lcntWeit += 1
            Application.DoEvents()
        Loop
    End Sub
    ''' <summary>
    ''' Counts the caller's own variable down, one pass per unit. A start of 5 gives five
    ''' sleep-and-pump passes and leaves the caller holding 0. Zero or a negative value returns at
    ''' once and is left unchanged.
    ''' </summary>
    Public Sub MyCodeWeit(ByRef lcnt As Integer) 'かた焼き対応
        Do While lcnt > 0
            Thread.Sleep(1)
            lcnt -= 1
            Application.DoEvents()
        Loop

    End Sub

    ''' <summary>
    ''' EN holds the last step reached, and each catch appends it to M_Err so a failure can be
    ''' placed.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EN = 3316

        WebBrowser3.ScriptErrorsSuppressed = True
        WebBrowser4.ScriptErrorsSuppressed = True
        WebBrowser5.ScriptErrorsSuppressed = True
        EN = 3322
        ' Setup is not awaited here; CodeWeit then pumps messages until setup sets CodeWeit_flag,
        ' so the views can be ready before subInit and the first navigation.
        InitializeAsync()
        CodeWeit()

        subInit()
        ' A blank setting, or the placeholder "url:" (any case, from text comparison), falls back
        ' to the built-in watch-list page.
        If Trim(InfoPotalSite) = "" Then
            WebView1_NaviGationExe("https://auctions.yahoo.co.jp/openwatchlist/jp/show/mystatus?select=watchlist&watchclosed=0")

        Else
            If Trim(InfoPotalSite) = "url:" Then
                InfoPotalSite = "https://auctions.yahoo.co.jp/openwatchlist/jp/show/mystatus?select=watchlist&watchclosed=0"
            End If
            WebView1_NaviGationExe(InfoPotalSite)
        End If

        EN = 3329
        txtAutoNyuusatuKingaku.Focus()

        EN = 3332
        subStartInfo_Lead()

        EN = 3335
        EN = 3337
        Try
            If FREE Then
                btn更新確認.Enabled = False 'V0.7.611
            End If
            ' args(0) is the program path, so UBound above 0 means at least one real argument.
            Dim args As String() = Environment.GetCommandLineArgs
            EN = 3342
            If UBound(args) > 0 Then
                ' The update check runs for "Re_start" or when there are no arguments. For
                ' "Update" or any other argument it is skipped. In every case it needs a non-FREE
                ' build with infoソフト更新 set.
                Select Case args(1)

                    Case "Re_start"
                        If FREE = False Then
                            If infoソフト更新 Then
                                ソフト更新確認()

                            End If


                        End If


                    Case "Update"
                        EN = 3348

                    Case Else
                        EN = 3350
                End Select

            Else
                If FREE = False Then
                    If infoソフト更新 Then
                        ソフト更新確認()

                    End If


                End If
            End If
            EN = 3355


        Catch ex As Exception
            M_Err = M_Err & "," & EN
            EN = 3357
        End Try
        EN = 3359
        ' Without screen switching, only the main pane stays expanded. With it, the three layout
        ' radio buttons are shown instead, and Form1_Shown then picks the layout.
        If 画面選択切替 = False Then
            SplitContainer1.Panel1Collapsed = False
            SplitContainer3.Panel1Collapsed = True
            SplitContainer4.Panel1Collapsed = True
            EN = 3368
        Else
            Rad_3.Visible = True
            Rad_2.Visible = True
            Rad_1.Visible = True
        End If
        EN = 3370

        EN = 3372
        Dim retVal As Boolean
        ' This only reports whether any network interface is up; it does not test that a site can
        ' be reached.
        retVal = NetworkInterface.GetIsNetworkAvailable()
        If retVal = True Then
            EN = 3374
        Else
            MsgBox("インターネットに接続されていません")
        End If
        EN = 3378

        EN = 3380
        If FREE = True Then btn_アドバイス.Visible = True
        ' The countdown timer is enabled last, after navigation and settings setup are done.
        CountDown.Enabled = True
    End Sub

    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        '予約表示 V0.4.31
        EN = 5731
        Dim bln予約表示 As Boolean = False

        EN = 5733
        Try
            ' Saved size is applied only when a width was stored. "-1" and "-2" both maximize. For
            ' "-3", CInt throws on non-numeric text, and the outer catch then maximizes the
            ' window.
            If InfoForm_Width <> "" Then
                EN = 5736
                Select Case InfoForm_MaxMin
                    Case "-1" '最大化
                        Me.WindowState = FormWindowState.Maximized
                    Case "-2"   '最大化解除
                        Me.WindowState = FormWindowState.Maximized
                    Case "-3"   '非表示状態
                        Me.Size = New System.Drawing.Size(CInt(InfoForm_Width), CInt(InfoForm_Height))
                End Select
                EN = 5746
            End If

            EN = 5751

            ' InfoStrFormState is indexed by position. Slots 0 to 8 map, in order, to the radio
            ' group, elapsed time, PC off, delayed bid, bid time, URL, auction ID, last URL and
            ' boost.
            If InfoStrFormState(0) = "1" Then
                Me.RbnOff.Checked = True
            ElseIf InfoStrFormState(0) = "2" Then
                Me.Rbn1.Checked = True
            ElseIf InfoStrFormState(0) = "3" Then
                Me.Rbn2.Checked = True
            End If

            EN = 5759
            '経過時間オプション
            If InfoStrFormState(1) = "True" Then
                Me.ChkKEIKA.Checked = True
            Else
                Me.ChkKEIKA.Checked = False
            End If

            EN = 5765
            'PC自動OFF
            If InfoStrFormState(2) = "True" Then
                Me.ChkPcOFF.Checked = True
            Else
                Me.ChkPcOFF.Checked = False
            End If
            EN = 5771
            '焦らし入札 V5.2.2 -相談版-
            If InfoStrFormState(3) = "True" Then
                Me.chk焦らし入札.Checked = True
            Else
                Me.chk焦らし入札.Checked = False
            End If
            EN = 5777
            '入札予定時間
            Me.txtNyuusatuTime.Text = InfoStrFormState(4)

            EN = 5779
            'Weburl
            EN = 5781
            Dim lcntURL As Integer = 1
            Dim astUrl As String()
            EN = 5784
            Try
                EN = 5786

                Try

                    ' A two-element list is built, blank first and then the saved URL, so the
                    ' combo box offers the saved URL beside an empty choice.
                    ReDim astUrl(lcntURL)
                    astUrl(0) = ""
                    astUrl(1) = InfoStrFormState(5)

                    Me.txtUrl.DataSource = astUrl

                Catch ex As Exception
                    M_Err = M_Err & "," & EN
                    EN = 5793
                End Try
                EN = 5795

            Catch ex As Exception
                M_Err = M_Err & "," & EN
                EN = 5797
            End Try

            'OffAuctionID
            EN = 5799
            Me.txtAuctionID.Text = InfoStrFormState(6)

            EN = 5803
            'LAST URL

            If infoEndpage Then
                ' The last page is reopened only when end-page restore is on. An empty value or
                ' the placeholder falls back to the site's top page.
                If InfoStrFormState(7) <> "" And InfoStrFormState(7) <> "http://url/" Then
                    WebView1_NaviGationExe(InfoStrFormState(7))
                Else
                    WebView1_NaviGationExe("http://auctions.yahoo.co.jp/jp/")
                End If
            End If


            EN = 5811
            '高速入札 V0.3.41
            If InfoStrFormState(8) = "True" Then
                chkブースト.Checked = True

            Else
                chkブースト.Checked = False
            End If


            EN = 5817


            EN = 5818
            Dim stPathLog As String = System.IO.Directory.GetCurrentDirectory & "\LOG_FILE"

            Dim cnt_log As Integer = 0
            EN = 5824
            If System.IO.Directory.Exists(stPathLog) Then
                EN = 5826
                ' The list is filled in reverse. With three files (UBound 2), file 0 goes to slot
                ' 2, file 1 to slot 1 and file 2 to slot 0, so the combo box shows the order
                ' opposite to GetFilesOrderByDate. For an empty folder, UBound is -1, the array is
                ' empty and the loop does not run.
                Dim all_csv = GetFilesOrderByDate(stPathLog)
                EN = 5829
                cnt_log = UBound(all_csv)
                Dim sall_csv(cnt_log) As String
                EN = 5832
                For i As Integer = 0 To all_csv.Length - 1 Step 1
                    sall_csv(cnt_log) = all_csv(i).name
                    cnt_log -= 1

                Next
                EN = 5837
                cmbLog.DataSource = sall_csv
                EN = 5839

            End If

            EN = 5842
            ' IndexOf is a .NET method and stays case-sensitive despite Option Compare Text. A
            ' restored last page outside the item-page path forces the default single-pane layout
            ' below.
            If infoEndpage AndAlso InfoStrFormState(7) <> "" AndAlso InfoStrFormState(7).IndexOf("auctions.yahoo.co.jp/jp/auction/") = -1 Then
                bln予約表示 = True
            End If

            EN = 5851

            ' InfoStrFormSplit(5) picks the layout. Slots 0 and 2 to 4 hold splitter distances,
            ' and slot 1 is not used here. A distance outside a container's allowed range throws
            ' and lands in the outer catch.
            If 画面選択切替 And bln予約表示 = False Then
                EN = 5853
                Select Case InfoStrFormSplit(5)
                    Case 0
                        '通常表示
                        Rad_1.Checked = True
                        EN = 5857
                        SplitContainer1.Panel1Collapsed = False
                        SplitContainer3.Panel1Collapsed = True
                        SplitContainer4.Panel1Collapsed = True
                        EN = 5861
                        'スライダー
                        SplitContainer1.SplitterDistance = CInt(InfoStrFormSplit(0))
                        SplitContainer3.SplitterDistance = CInt(InfoStrFormSplit(2))
                        SplitContainer4.SplitterDistance = CInt(InfoStrFormSplit(3))
                        SplitContainer5.SplitterDistance = CInt(InfoStrFormSplit(4))
                        EN = 5867
                    Case 1
                        '全履歴表示
                        Rad_2.Checked = True
                        EN = 5870
                        SplitContainer1.Panel1Collapsed = False
                        SplitContainer3.Panel1Collapsed = False
                        SplitContainer4.Panel1Collapsed = False
                        ' int_seni and InfoStrGamenHyozi record the chosen layout, 1 or 2, for
                        ' code elsewhere. Case 0 leaves both unchanged.
                        int_seni = 1
                        InfoStrGamenHyozi = 1    'V0.3.23
                        EN = 5876
                        'スライダー
                        SplitContainer1.SplitterDistance = CInt(InfoStrFormSplit(0))
                        SplitContainer3.SplitterDistance = CInt(InfoStrFormSplit(2))
                        SplitContainer4.SplitterDistance = CInt(InfoStrFormSplit(3))
                        SplitContainer5.SplitterDistance = CInt(InfoStrFormSplit(4))
                        EN = 5881
                    Case 2
                        '鉄仮面
                        Rad_3.Checked = True
                        EN = 5885
                        SplitContainer1.Panel1Collapsed = True
                        SplitContainer3.Panel1Collapsed = False
                        SplitContainer4.Panel1Collapsed = False

                        int_seni = 2
                        InfoStrGamenHyozi = 2    'V0.3.23
                        EN = 5891
                        'スライダー
                        SplitContainer1.SplitterDistance = CInt(InfoStrFormSplit(0))
                        SplitContainer3.SplitterDistance = CInt(InfoStrFormSplit(2))
                        SplitContainer4.SplitterDistance = CInt(InfoStrFormSplit(3))
                        SplitContainer5.SplitterDistance = CInt(InfoStrFormSplit(4))
                        EN = 5896
                End Select
                EN = 5898
            Else
                EN = 5900
                SplitContainer1.Panel1Collapsed = False
                SplitContainer3.Panel1Collapsed = True
                SplitContainer4.Panel1Collapsed = True
                EN = 5904
                'スライダー
                SplitContainer1.SplitterDistance = CInt(InfoStrFormSplit(0))
                SplitContainer3.SplitterDistance = CInt(InfoStrFormSplit(2))
                SplitContainer4.SplitterDistance = CInt(InfoStrFormSplit(3))
                SplitContainer5.SplitterDistance = CInt(InfoStrFormSplit(4))
                EN = 5910
            End If
            EN = 5912
            If FREE = False Then
                ' If infoVER were "0.7.710", Mid gives "0.7." and the dot-stripped "07710" gives
                ' "71" from index 2, so the label reads "- Ver_ 0.7.71 -". Text shorter than four
                ' characters after stripping makes Substring throw.
                lbl_ShowVer.Text = "- Ver_ " & Mid(infoVER, 1, 4) & Replace(infoVER, ".", "").Substring(2, 2) & " -"
                EN = 5915
                WebView1.ImeMode = ImeMode.Hiragana
                EN = 5918
            Else
                lbl_ShowVer.Text = "- FREE_ " & Mid(infoVER, 1, 4) & Replace(infoVER, ".", "").Substring(2, 2) & " -"
                EN = 5915
                WebView1.ImeMode = ImeMode.Hiragana
                EN = 5918
            End If

        Catch ex As Exception
            M_Err = M_Err & "," & EN
            ' Any failure in the restore steps leaves the form maximized as a fallback.
            Me.WindowState = FormWindowState.Maximized
        End Try
        EN = 5923


        Try 'V0.7.611
            'メンテナンスポイント指定
            If Val(infoVer_Idx) <> 0 Then
                If Ver_Idx > Val(infoVer_Idx) Then
                    EN = 5929
                    Dim fm As New Form設定
                    EN = 5931
                    fm.Opacity = 0


                    fm.Show()

                    EN = 5934
                    fm.sub保存実行()
                    EN = 5936
                    MsgBox("★バージョンアップが完了しました★")
                    EN = 5938
                    EN = 5941
                End If
            End If
            EN = 5944

        Catch ex As Exception
            M_Err = M_Err & "," & EN
            EN = 5946

        End Try


        EN = 5948

        EN = 5951


        '分岐処理

        EN = 5959

        EN = 5965

        EN = 5967
        ' This append is unconditional, so M_Err always ends with the final step value once Shown
        ' completes.
        M_Err = M_Err & "," & EN
        EN = 5973


        EN = 5975


    End Sub

End Class
