' Drives the form's embedded browsers. The old WebBrowser controls report their load state through
' flags: Navigated clears a flag and DocumentCompleted sets it. WebView1 is moved by buttons for
' ID search, URL entry, back, forward, reload, logout and open-elsewhere, and WebView_Sub1 reads
' the remaining time from a countdown page. Throughout, EN is set to progress numbers, and any
' catch appends the current value to M_Err after a comma. Option Compare Text makes every string
' comparison here case-insensitive, including the empty-string and "about:blank" checks.
Option Compare Text


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The WebBrowser3 to WebBrowser5 handlers keep bol_seniEnd1 to bol_seniEnd3. Navigated sets a
    ''' flag False and DocumentCompleted sets it True. WebBrowser3 has only the completion handler,
    ''' so bol_seniEnd1 is only ever set True here.
    ''' </summary>
    Private Sub WebBrowser3_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser3.DocumentCompleted
        bol_seniEnd1 = True
    End Sub
    Private Sub webBrowser4_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles WebBrowser4.Navigated
        bol_seniEnd2 = False
    End Sub
    Private Sub WebBrowser4_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser4.DocumentCompleted
        bol_seniEnd2 = True
    End Sub
    Private Sub webBrowser5_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles WebBrowser5.Navigated
        bol_seniEnd3 = False
    End Sub
    Private Sub WebBrowser5_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser5.DocumentCompleted
        bol_seniEnd3 = True
    End Sub
    Private Sub webBrowser1_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs)
        bol_loadEnd = False
    End Sub
    Private Sub WebBrowser1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.HtmlElementEventArgs)

    End Sub
    Public Sub webBrowser1_NewWindow(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Try

            e.Cancel = True '新しいウィンドウが開かれないようにする

        Catch ex As Exception

        End Try
    End Sub
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)

    End Sub
    ''' <summary>
    ''' Blocks the UI thread for scnt milliseconds with both timers switched off, then switches them
    ''' back on. bol_SafeSleep_OnOff_Main guards against re-entry, so a nested call returns at once
    ''' without sleeping. Auction_Timer always restarts, but Time_Kankaku restarts only when
    ''' zidou_Nyuusatu_kaishi_Flug is True.
    ''' </summary>
    Public Sub SafeSleep_Main(ByVal scnt As Integer)
        EN = 762
        If bol_SafeSleep_OnOff_Main = False Then
            EN = 766
            bol_SafeSleep_OnOff_Main = True
            EN = 769
            Auction_Timer.Enabled = False
            Time_Kankaku.Enabled = False
            EN = 772
            System.Threading.Thread.Sleep(scnt)
            EN = 774
            Auction_Timer.Enabled = True
            If zidou_Nyuusatu_kaishi_Flug = True Then
                Time_Kankaku.Enabled = True
            Else
                Time_Kankaku.Enabled = False
            End If
            EN = 781
            bol_SafeSleep_OnOff_Main = False
            EN = 783
        End If
    End Sub
    ''' <summary>
    ''' Pumps messages until bol_loadEnd turns True or the retry budget runs out, with both timers
    ''' paused for the whole wait. bol_LoadEnd_OnOff_Main makes a second call during the wait return
    ''' at once, which is possible because DoEvents can run other handlers.
    ''' </summary>
    Private Sub BrowsLoadEnd_Main()

        EN = 790
        If bol_LoadEnd_OnOff_Main = True Then
            Exit Sub
        End If
        EN = 794
        bol_LoadEnd_OnOff_Main = True
        EN = 797

        Dim scnt = 0
        EN = 799
        Auction_Timer.Enabled = False
        Time_Kankaku.Enabled = False
        EN = 802
        ' Each pass costs one DoEvents plus 10 ms, so 50 passes cap the wait at roughly 500 ms
        ' plus the time spent handling messages.
        While bol_loadEnd = False And scnt < 50
            scnt = scnt + 1
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While


        EN = 809
        Auction_Timer.Enabled = True
        If zidou_Nyuusatu_kaishi_Flug = True Then
            Time_Kankaku.Enabled = True
        Else
            Time_Kankaku.Enabled = False
        End If
        EN = 816
        bol_LoadEnd_OnOff_Main = False
        EN = 818

    End Sub
    ''' <summary>
    ''' Does the same wait as BrowsLoadEnd_Main but leaves the timers untouched. It allows 500
    ''' passes, roughly 5 seconds, and uses its own guard, bol_LoadEnd_OnOff_Sub.
    ''' </summary>
    Private Sub BrowsLoadEnd_Sub()
        EN = 825
        If bol_LoadEnd_OnOff_Sub = True Then
            Exit Sub
        End If
        EN = 829
        bol_LoadEnd_OnOff_Sub = True
        EN = 832

        Dim scnt = 0
        EN = 834

        EN = 837
        While bol_loadEnd = False And scnt < 500
            scnt = scnt + 1
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        EN = 844

        EN = 851
        bol_LoadEnd_OnOff_Sub = False
        EN = 853


    End Sub
    Private Sub btnID検索_Click(sender As Object, e As EventArgs) Handles btnID検索.Click
        EN = 861
        If txtAuctionID.Text.Trim <> "" Then
            '入力されていれば実行
            EN = 863

            '詳細検索を開いて寿してるけど、寿になったり、下書きになったりしてたら検索できない
            WebView1_NaviGationExe("http://auctions.yahoo.co.jp/jp/show/searchoptions?catid=0")

            '検索ワードの入力
            WebView1_ExeScriptAsync("document.forms[1].elements['searchAuction'].value = '" & txtAuctionID.Text & "';")

            WebView1_ExeScript_NaviWeit()

            '検索ボタンを押す
            WebView1_ExeScriptAsync("document.forms[1].elements['submit'].click();")

            WebView1_ExeScript_NaviWeit()
            ' CodeWeit1 receives mstrStatusCode only after the second wait. The navigate, fill,
            ' wait, submit, wait sequence runs only when the trimmed ID is not empty.
            Call CodeWeit1(mstrStatusCode)
            EN = 876
        Else
            MsgBox("IDが未入力です")

        End If
        EN = 880
    End Sub
    Private Sub BtnPageMove_Click(sender As Object, e As EventArgs) Handles BtnPageMove.Click

        If txtUrl.Text.Trim <> "" Then

            WebView1_NaviGationExe(txtUrl.Text)

        Else
            MsgBox("URLが未入力です")
        End If
    End Sub

    Private Sub WebBrowser1_DocumentCompleted_1(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        EN = 900

        EN = 904

        EN = 907

    End Sub
    Friend Sub Sub_logout()
        EN = 915
        ' 自動入札中でもログアウトページへ移動できるようにする
        RELORD_Flag = True
        WebView1_NaviGationExe("http://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&logout=1&.src=auc&.done=http://auctions.yahoo.co.jp/jp")
        EN = 917


        EN = 928

    End Sub
    ''' <summary>
    ''' Reads the remaining time of auctionID from its countdown page into timeLeft. The url
    ''' argument is used only in the log messages written to txtIventLog.
    ''' </summary>
    Private Sub Time(url As String)

        If Trim(auctionID) = "" Then
            txtIventLog.Text = txtIventLog.Text & vbCrLf & url & "：残り時間の取得不可。" & vbCrLf
            Exit Sub
        End If

        EN = 1024


        '入力されていれば実行
        EN = 1027

        ' An empty url falls back to WebView1's current address, which only labels the log lines.
        If url = "" Then
            url = WebView1.CoreWebView2.Source.ToString()
        Else
        End If

        EN = 1035
        Dim M = 0
        Dim Max = 0
        EN = 1042

        EN = 1044
        Try

            EN = 1057


            EN = 1059
            Dim h As String = ""


            EN = 1064
            '残り時間を取得するため、countdownページを表示する
            Try
                ' Each pass navigates WebView_Sub1, reads the page HTML into h through
                ' Mod_View_Sub1, and looks for the timeLeft marker. A missing marker is thrown
                ' into the inner catch, which sleeps 100 ms and counts the attempt, giving at most
                ' 15 failed attempts.
                Do
                Try
                    WebView_Sub1_NaviGationExe("https://page.auctions.yahoo.co.jp/jp/show/countdown?aID=" & auctionID)
                    WebView_Sub1_ExeScriptAsync("document.documentElement.outerHTML")
                    WebView_Sub1_ExeScript_NaviWeit()
                    h = Mod_View_Sub1
                    M = h.IndexOf("var timeLeft =", 0)
                    EN = 1071
                    If M = -1 Then
                        Throw New Exception
                    End If
                    EN = 1077
                Catch ex As Exception
                    M_Err = M_Err & "," & EN
                    Threading.Thread.Sleep(100)
                    Max = Max + 1
                End Try
                Loop While M = -1 And Max < 15

                EN = 1085


                EN = 1087
            Catch ex As Exception
                M_Err = M_Err & "," & EN
            End Try
            EN = 1092
            ' Worked example: for "var timeLeft = 1234;" M points at the "v". The first Substring
            ' keeps 22 characters, the second skips the 14-character marker and one more character
            ' and keeps 7, giving "1234;..". Cutting at ";" leaves "1234". If M is still -1,
            ' Substring throws and the outer catch logs the failure.
            h = h.Substring(M, 22)
            h = h.Substring(15, 7)

            EN = 1096
            timeLeft = h.Substring(0, h.IndexOf(";"))
            EN = 1099
        Catch ex As Exception
            M_Err = M_Err & "," & EN
            txtIventLog.Text = txtIventLog.Text & vbCrLf & url & "：残り時間の更新不可" & vbCrLf

        End Try
        EN = 1106


    End Sub
    Private Sub btnGetTime_Click(sender As Object, e As EventArgs) Handles btnGetTime.Click
        ' The button stays disabled while Time runs synchronously and is re-enabled afterwards.
        btnGetTime.Enabled = False

        Call Time("")

        btnGetTime.Enabled = True
    End Sub
    ''' <summary>
    ''' Copies WebView1's current address into str_url and txtShowUrl. It returns early while
    ''' bol_Set_BerUrl_OnOff is True, and errors are recorded in M_Err rather than raised.
    ''' </summary>
    Private Sub Set_BerUrl()
        Try
            EN = 1162
            If bol_Set_BerUrl_OnOff = True Then
                Exit Sub
            End If
            EN = 1166
            EN = 1168

            EN = 1170
            Dim str As Object = WebView1.CoreWebView2.Source

            EN = 1173
            ' Skipping about:blank keeps the last real address on display.
            If str.ToString <> "about:blank" Then
                str_url = str.ToString
                txtShowUrl.Text = str_url
            End If

            EN = 1178
            bol_Set_BerUrl_OnOff = False
            EN = 1180
        Catch ex As Exception
            M_Err = M_Err & "," & EN
            EN = 1182
        End Try
        EN = 1184
    End Sub
    Private Sub BtnLeft_Click(sender As Object, e As EventArgs) Handles BtnLeft.Click
        WebView1.GoBack()
    End Sub
    Private Sub BtnRight_Click(sender As Object, e As EventArgs) Handles BtnRight.Click
        WebView1.GoForward()
    End Sub
    Private Sub BtnLeft2_Click(sender As Object, e As EventArgs) Handles BtnLeft2.Click
        WebView1.GoBack()
    End Sub
    Private Sub BtnRight2_Click(sender As Object, e As EventArgs) Handles BtnRight2.Click
        WebView1.GoForward()
    End Sub
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        RELORD_Flag = True
        WebView1.Reload()
    End Sub
    Private Sub btnRefresh2_Click(sender As Object, e As EventArgs) Handles btnRefresh2.Click
        '再読み込み処理
        RELORD_Flag = True
        WebView1.Reload()
    End Sub
    Private Sub BtnTimerStop_Click(sender As Object, e As EventArgs) Handles BtnTimerStop.Click
        EN = 1225
        '別ウインドウで開く
        System.Diagnostics.Process.Start(txtShowUrl.Text)
        EN = 1228
    End Sub
    ''' <summary>
    ''' Only raises sokuNyuusatuExecute and places no bid here. Any action on the flag happens
    ''' wherever it is read.
    ''' </summary>
    Private Sub Nyuusatu()
        EN = 1236
        sokuNyuusatuExecute = True
        EN = 1238
    End Sub
    Private Sub btnNyuusatu_Click(sender As Object, e As EventArgs) Handles btnNyuusatu.Click
        EN = 1247

        ' The checkbox only selects which confirmation text is shown. Both Yes answers call the
        ' same Nyuusatu, and No returns without touching the flag.
        If chk焦らし入札.Checked = False Then
            Select Case MsgBox("今すぐ自動MAX金額、範囲内で「通常入札」を開始します" & vbCrLf &
                        "宜しいですか？", MsgBoxStyle.YesNo, "確認")
                Case MsgBoxResult.Yes
                    Call Nyuusatu()
                Case MsgBoxResult.No
                    Exit Sub
            End Select
        Else
            Select Case MsgBox("今すぐ自動MAX金額、範囲内で「焦らし入札」を開始します" & vbCrLf &
                        "宜しいですか？", MsgBoxStyle.YesNo, "確認")
                Case MsgBoxResult.Yes
                    Call Nyuusatu()
                Case MsgBoxResult.No
                    Exit Sub
            End Select
            EN = 1266
        End If
        EN = 1268
    End Sub


End Class
