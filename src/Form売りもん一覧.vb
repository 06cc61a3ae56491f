' Loads the seller's current listings from the auction site's selling-status pages into a grid,
' then fills in more detail for each row from that item's own page. 一覧取得 drives the work:
' WebBrowser6 reads fixed offsets into each list page's TD cells and follows "次の50件" pages,
' RES_ADDRESS matches anchor text to collect each row's item and 管理 links, and WebBrowser7 visits
' each item link to fill the access, mail, report, question, end-time, buy-now and category
' columns. ARGAUCTION_SET_URL and ARGAUCTION_GET_URL are shared between those steps, so their
' indexes must stay aligned with grid rows. Column display order is restored from infoColIndex on
' load and saved back by col_IdxHozon on close.
Option Compare Text
Imports System.Runtime.InteropServices
Imports System.Web.HttpUtility
Public Class Form売りもん一覧
    ''' <summary>
    ''' Window-size preset, 0, 1 or 2, cycled by btn_gamensize. 一覧取得 also sets it from the row
    ''' count, so the next press continues from the preset that matches the loaded list.
    ''' </summary>
    Dim zyoutai As Integer = 0
    Dim zyoutai2 As Integer = 0
    ''' <summary>
    ''' Width and height of the most recently chosen size preset.
    ''' </summary>
    Dim gm_size(1) As String
    ''' <summary>
    ''' Toggle for btn_全て選択. True means the last press selected every cell.
    ''' </summary>
    Dim zyoutai3 As Boolean = False
    ''' <summary>
    ''' Refresh countdown. It is set to the box value times 60 and lowered by one on each time_ref
    ''' tick.
    ''' </summary>
    Dim int_timer As Integer = 0
    ''' <summary>
    ''' True once the detail pass has finished or been stopped. btn_syuku shrinks the form only when
    ''' this is set.
    ''' </summary>
    Dim bolloadend As Boolean = False
    ''' <summary>
    ''' True when the list page loaded last contains the "次の50件" text, meaning another page follows.
    ''' </summary>
    Dim bolpageht As Boolean = False
    ''' <summary>
    ''' Follow mode from chk_oikake. When set, the detail pass scrolls the grid along with the row
    ''' it is filling.
    ''' </summary>
    Dim bolscl As Boolean = False
    ''' <summary>
    ''' Highest list page number. At 0, RES_ADDRESS reads only the document already in WebBrowser6.
    ''' Otherwise it reloads pages 1 to this value.
    ''' </summary>
    Dim intpageht As Integer = 0
    ''' <summary>
    ''' Re-entrancy guard for 一覧取得. DoEvents inside that method lets the button, the timer and other
    ''' handlers run while a load is still in progress.
    ''' </summary>
    Dim bolloading As Boolean = False
    ''' <summary>
    ''' Base URL of the paged list. A page number is appended to it.
    ''' </summary>
    Dim str_tmpurl As String = "http://openuser.auctions.yahoo.co.jp/jp/show/mystatus?alocale=0jp&select=selling&apg="
    ''' <summary>
    ''' Adds twenty columns: eighteen text columns, the 管理 button column and the hidden kanriURL
    ''' column. Indexes 0 to 19 used throughout the file follow this Add order, so inserting a
    ''' column would shift every numeric cell reference.
    ''' </summary>
    Private Sub Form売りもん一覧_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        WebBrowser6.ScriptErrorsSuppressed = True
        WebBrowser7.ScriptErrorsSuppressed = True

        Dim buttonColumn As New DataGridViewButtonColumn()
        buttonColumn.Name = "管理"                        ' 列名
        ' With this set, every button shows "管理する" whatever the cell holds. The cell's own value
        ' is never displayed.
        buttonColumn.UseColumnTextForButtonValue = True      ' 補助テキストに追加した列名を指定


        buttonColumn.Text = "管理する"                       ' テキスト

        buttonColumn.DefaultCellStyle.Font =
        New Font(DataGridView1.DefaultCellStyle.Font.FontFamily, 9, FontStyle.Bold)
        With DataGridView1
            .Columns.Add("行番", "行番")
            .Columns.Add("商品ID", "商品ID")
            .Columns.Add("商品名", "商品名")
            .Columns.Add("現在価格", "現在価格")
            .Columns.Add("交渉", "交渉")
            .Columns.Add("アフィリエイト", "アフィリエイト")
            .Columns.Add("入札数", "入札数")
            .Columns.Add("最高額入札者", "最高額入札者")
            .Columns.Add("残り時間", "残り時間")
            .Columns.Add("アクセス数", "アクセス数")
            .Columns.Add("ウォッチ数", "ウォッチ数")
            .Columns.Add("友達メール数", "友達メール数")
            .Columns.Add("違反申告数", "違反申告数")
            .Columns.Add("質問", "質問")
            .Columns.Add("URL", "URL")
            .Columns.Add("終了日時", "終了日時")
            .Columns.Add("カテゴリ", "カテゴリ")
            .Columns.Add("即決価格", "即決価格")


            DataGridView1.Columns.Add(buttonColumn)
            DataGridView1.Columns.Add("kanriURL", "URL2")
            ' infoColIndex holds, for each column in Add order, its saved display position as a
            ' string. The loop inverts this so colarray(d) names the column to show at position d.
            ' Example: infoColIndex(2) = "0" puts 商品名 first.
            Try
                Dim colarray(20) As String
                For i As Integer = 0 To 20 - 1
                    ' tmp0 is the column name at Add-order position i. Case 20 is never reached
                    ' because the loop stops at 19.
                    Dim tmp0 As String = 0
                    Dim colname As String
                    Select Case i
                        Case 0
                            tmp0 = "行番"
                        Case 1
                            tmp0 = "商品ID"
                        Case 2
                            tmp0 = "商品名"
                        Case 3
                            tmp0 = "現在価格"
                        Case 4
                            tmp0 = "交渉"
                        Case 5
                            tmp0 = "アフィリエイト"
                        Case 6
                            tmp0 = "入札数"
                        Case 7
                            tmp0 = "最高額入札者"
                        Case 8
                            tmp0 = "残り時間"
                        Case 9
                            tmp0 = "アクセス数"
                        Case 10
                            tmp0 = "ウォッチ数"
                        Case 11
                            tmp0 = "友達メール数"
                        Case 12
                            tmp0 = "違反申告数"
                        Case 13
                            tmp0 = "質問"
                        Case 14
                            tmp0 = "URL"
                        Case 15
                            tmp0 = "終了日時"
                        Case 16
                            tmp0 = "カテゴリ"
                        Case 17
                            tmp0 = "即決価格"
                        Case 18
                            tmp0 = "管理"
                        Case 19
                            tmp0 = "kanriURL"
                        Case 20
                    End Select
                    ' Option Compare Text makes these string comparisons case-insensitive. A
                    ' position with no match leaves its colarray slot empty.
                    colname = infoColIndex(i)
                    If colname = CStr(0) Then
                        colarray(0) = tmp0
                    ElseIf colname = CStr(1) Then
                        colarray(1) = tmp0
                    ElseIf colname = CStr(2) Then
                        colarray(2) = tmp0
                    ElseIf colname = CStr(3) Then
                        colarray(3) = tmp0
                    ElseIf colname = CStr(4) Then
                        colarray(4) = tmp0
                    ElseIf colname = CStr(5) Then
                        colarray(5) = tmp0
                    ElseIf colname = CStr(6) Then
                        colarray(6) = tmp0
                    ElseIf colname = CStr(7) Then
                        colarray(7) = tmp0
                    ElseIf colname = CStr(8) Then
                        colarray(8) = tmp0
                    ElseIf colname = CStr(9) Then
                        colarray(9) = tmp0
                    ElseIf colname = CStr(10) Then
                        colarray(10) = tmp0
                    ElseIf colname = CStr(11) Then
                        colarray(11) = tmp0
                    ElseIf colname = CStr(12) Then
                        colarray(12) = tmp0
                    ElseIf colname = CStr(13) Then
                        colarray(13) = tmp0
                    ElseIf colname = CStr(14) Then
                        colarray(14) = tmp0
                    ElseIf colname = CStr(15) Then
                        colarray(15) = tmp0
                    ElseIf colname = CStr(16) Then
                        colarray(16) = tmp0
                    ElseIf colname = CStr(17) Then
                        colarray(17) = tmp0
                    ElseIf colname = CStr(18) Then
                        colarray(18) = tmp0
                    ElseIf colname = CStr(19) Then
                        colarray(19) = tmp0
                    ElseIf colname = CStr(20) Then
                    End If
                Next
                ' An empty slot, or infoColIndex lacking entries, makes a lookup throw. The Catch
                ' then overwrites any positions already assigned with the fixed default order.
                DataGridView1.Columns.Item(colarray(0)).DisplayIndex = 0
                DataGridView1.Columns.Item(colarray(1)).DisplayIndex = 1
                DataGridView1.Columns.Item(colarray(2)).DisplayIndex = 2
                DataGridView1.Columns.Item(colarray(3)).DisplayIndex = 3
                DataGridView1.Columns.Item(colarray(4)).DisplayIndex = 4
                DataGridView1.Columns.Item(colarray(5)).DisplayIndex = 5
                DataGridView1.Columns.Item(colarray(6)).DisplayIndex = 6
                DataGridView1.Columns.Item(colarray(7)).DisplayIndex = 7
                DataGridView1.Columns.Item(colarray(8)).DisplayIndex = 8
                DataGridView1.Columns.Item(colarray(9)).DisplayIndex = 9
                DataGridView1.Columns.Item(colarray(10)).DisplayIndex = 10
                DataGridView1.Columns.Item(colarray(11)).DisplayIndex = 11
                DataGridView1.Columns.Item(colarray(12)).DisplayIndex = 12
                DataGridView1.Columns.Item(colarray(13)).DisplayIndex = 13
                DataGridView1.Columns.Item(colarray(14)).DisplayIndex = 14
                DataGridView1.Columns.Item(colarray(15)).DisplayIndex = 15
                DataGridView1.Columns.Item(colarray(16)).DisplayIndex = 16
                DataGridView1.Columns.Item(colarray(17)).DisplayIndex = 17
                DataGridView1.Columns.Item(colarray(18)).DisplayIndex = 18
                DataGridView1.Columns.Item(colarray(19)).DisplayIndex = 19
            Catch ex As Exception
                ' Default order puts the row number and the 管理 button first, then the title and
                ' prices.
                DataGridView1.Columns.Item("行番").DisplayIndex = 0
                DataGridView1.Columns.Item("管理").DisplayIndex = 1
                DataGridView1.Columns.Item("商品名").DisplayIndex = 2
                DataGridView1.Columns.Item("即決価格").DisplayIndex = 3
                DataGridView1.Columns.Item("現在価格").DisplayIndex = 4
                DataGridView1.Columns.Item("残り時間").DisplayIndex = 5
                DataGridView1.Columns.Item("入札数").DisplayIndex = 6
                DataGridView1.Columns.Item("アクセス数").DisplayIndex = 7
                DataGridView1.Columns.Item("ウォッチ数").DisplayIndex = 8
                DataGridView1.Columns.Item("友達メール数").DisplayIndex = 9
                DataGridView1.Columns.Item("違反申告数").DisplayIndex = 10
                DataGridView1.Columns.Item("質問").DisplayIndex = 11
                DataGridView1.Columns.Item("最高額入札者").DisplayIndex = 12
                DataGridView1.Columns.Item("終了日時").DisplayIndex = 13
                DataGridView1.Columns.Item("交渉").DisplayIndex = 14
                DataGridView1.Columns.Item("アフィリエイト").DisplayIndex = 15
                DataGridView1.Columns.Item("商品ID").DisplayIndex = 16
                DataGridView1.Columns.Item("カテゴリ").DisplayIndex = 17
                DataGridView1.Columns.Item("URL").DisplayIndex = 18
                DataGridView1.Columns.Item("kanriURL").DisplayIndex = 19

            End Try
            ' Index 19 is kanriURL, so the management link can only be reached through the button
            ' column.
            DataGridView1.Columns(19).Visible = False
            .AlternatingRowsDefaultCellStyle.BackColor = Color.BlanchedAlmond        ' 色の交互設定
            ' AllCells re-measures column widths as the cell contents change.
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            gm_size(0) = 1381
            gm_size(1) = 469
            Me.WindowState = FormWindowState.Maximized
        End With

    End Sub

    ''' <summary>
    ''' The button stays disabled during the load so clicks cannot stack up through DoEvents. Both
    ''' paths re-enable it, so an exception does not leave it dead.
    ''' </summary>
    Private Sub btn_取得_Click(sender As Object, e As EventArgs) Handles btn_取得.Click

        Try
            btn_取得.Enabled = False
            lbl_torikomi.Visible = True
            lbl_torikomi.Text = "待機中、お待ち下さい..."

            Me.Opacity = 1.0
            lbl_torikomi.Visible = True
            一覧取得()
            lbl_torikomi.Visible = False

            btn_取得.Enabled = True
        Catch ex As Exception
            btn_取得.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Fills ARGAUCTION_GET_URL and ARGAUCTION_GET_URL2 with the hrefs of anchors whose trimmed
    ''' text equals the next expected entry in ARGAUCTION_SET_URL (row titles) or
    ''' ARGAUCTION_SET_URL2 ("管理"). The return value is always ""; the arrays are the real output.
    ''' Example: with titles {A, B} and anchors A, x, B, GET_URL becomes {hrefA, hrefB}.
    ''' </summary>
    Private Function RES_ADDRESS() As String 'リンク取得
        RES_ADDRESS = Nothing
        Dim numsearch As Integer = 0
        Dim numsearch2 As Integer = 0
        Try
            If intpageht = 0 Then
                Dim HtmlDoc = WebBrowser6.Document
                For Each elmIMG As HtmlElement In HtmlDoc.GetElementsByTagName("A")
                    Dim cstrURL As String = elmIMG.GetAttribute("HREF") 'リンクURL取得

                    Dim cstrTitle As String = elmIMG.InnerText
                    ' Line breaks are stripped from the text only when both the href and the text
                    ' are non-empty. The match below still runs for every anchor.
                    If Not String.IsNullOrEmpty(cstrURL) And Not String.IsNullOrEmpty(cstrTitle) Then
                        cstrTitle = cstrTitle.Replace(vbCrLf, "")
                        Console.WriteLine(cstrURL)
                        Console.WriteLine(cstrTitle)
                    End If
                    ' Matching moves forward only: an entry is looked for only after the previous
                    ' one has matched, so links are collected in row order.
                    If Trim(cstrTitle) = ARGAUCTION_SET_URL(numsearch) Then
                        ReDim Preserve ARGAUCTION_GET_URL(numsearch)
                        ARGAUCTION_GET_URL(numsearch) = cstrURL
                        ' Once the last expected title has matched, numsearch stops advancing. A
                        ' later anchor with that same title then overwrites the last link instead
                        ' of indexing past the array.
                        If UBound(ARGAUCTION_SET_URL) <> numsearch Then
                            numsearch = numsearch + 1
                        End If
                    End If
                    If Trim(cstrTitle) = ARGAUCTION_SET_URL2(numsearch2) Then
                        ReDim Preserve ARGAUCTION_GET_URL2(numsearch2)
                        ARGAUCTION_GET_URL2(numsearch2) = cstrURL
                        If UBound(ARGAUCTION_SET_URL2) <> numsearch2 Then
                            numsearch2 = numsearch2 + 1
                        End If
                    End If

                Next
                RES_ADDRESS = ""
            Else
                ' numsearch and numsearch2 carry over between pages, so matching continues where
                ' the previous page stopped.
                For intpage As Integer = 1 To intpageht
                    str_tmpurl = "http://openuser.auctions.yahoo.co.jp/jp/show/mystatus?alocale=0jp&select=selling&apg=" & intpage
                    WebBrowser6.Navigate(str_tmpurl)
                    ' Busy-waits while pumping messages. Other UI events, including timer ticks
                    ' and button clicks, can run inside this loop.
                    Do Until WebBrowser6.ReadyState = WebBrowserReadyState.Complete
                        Application.DoEvents()
                    Loop
                    Dim HtmlDoc = WebBrowser6.Document
                    For Each elmIMG As HtmlElement In HtmlDoc.GetElementsByTagName("A")
                        Dim cstrURL As String = elmIMG.GetAttribute("HREF") 'リンクURL取得

                        Dim cstrTitle As String = elmIMG.InnerText
                        If Not String.IsNullOrEmpty(cstrURL) And Not String.IsNullOrEmpty(cstrTitle) Then
                            cstrTitle = cstrTitle.Replace(vbCrLf, "")
                            Console.WriteLine(cstrURL)
                            Console.WriteLine(cstrTitle)
                        End If
                        If Trim(cstrTitle) = ARGAUCTION_SET_URL(numsearch) Then
                            ReDim Preserve ARGAUCTION_GET_URL(numsearch)
                            ARGAUCTION_GET_URL(numsearch) = cstrURL
                            If UBound(ARGAUCTION_SET_URL) <> numsearch Then
                                numsearch = numsearch + 1
                            End If
                        End If
                        If Trim(cstrTitle) = ARGAUCTION_SET_URL2(numsearch2) Then
                            ReDim Preserve ARGAUCTION_GET_URL2(numsearch2)
                            ARGAUCTION_GET_URL2(numsearch2) = cstrURL
                            If UBound(ARGAUCTION_SET_URL2) <> numsearch2 Then
                                numsearch2 = numsearch2 + 1
                            End If
                        End If

                    Next
                Next
                RES_ADDRESS = ""
            End If
        Catch ex As Exception
            ' Any error ends matching quietly. The arrays keep whatever was matched up to that
            ' point.
            RES_ADDRESS = ""
        End Try

    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    End Sub

    ''' <summary>
    ''' Column order must be saved while the grid still exists, so col_IdxHozon runs before Close.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        info売りもん一覧フォーム = False
        col_IdxHozon()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The detail loop in 一覧取得 checks bol_hatei before each row. This click is handled during that
    ''' loop's DoEvents, so the pass stops after the current row and rows already filled keep their
    ''' details.
    ''' </summary>
    Private Sub btn_allshow_Click(sender As Object, e As EventArgs) Handles btn_allshow.Click
        bol_hatei = True
        lbl_torikomi.Visible = False
    End Sub

    Private Sub Form売りもん一覧_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        col_IdxHozon()
        info売りもん一覧フォーム = False
    End Sub


    ''' <summary>
    ''' Cycles heights 700, 850 and 410 at width 1381. Example: after a load of 30 listings zyoutai
    ''' is 2, so the next press gives 410.
    ''' </summary>
    Private Sub btn_gamensize_Click(sender As Object, e As EventArgs) Handles btn_gamensize.Click
        zyoutai2 = 0
        Me.WindowState = FormWindowState.Normal

        If zyoutai = 0 Then
            Me.Size = New Size(1274 + 107, 700)

            gm_size(0) = 1274 + 107
            gm_size(1) = 700
            zyoutai = 1
            Me.Location = New System.Drawing.Point(5, 5)
        ElseIf zyoutai = 1 Then

            Me.Size = New Size(1274 + 107, 600 + 250)

            gm_size(0) = 1274 + 107
            gm_size(1) = 600 + 250
            zyoutai = 2

        ElseIf zyoutai = 2 Then

            Me.Size = New Size(1274 + 107, 310 + 100)
            gm_size(0) = 1274 + 107
            gm_size(1) = 310 + 100

            zyoutai = 0
        End If
    End Sub
    Private Sub Form売りもん一覧_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter

    End Sub


    ''' <summary>
    ''' A click in the 管理 column opens the kanriURL cell (index 19); any other content click opens
    ''' the URL cell (index 14). Both use the system's default handler. Empty values or failures are
    ''' ignored.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        Try

            With CType(sender, DataGridView)
            If .Columns(e.ColumnIndex).Name = "管理" Then
                Process.Start(DataGridView1.Rows.Item(DataGridView1.CurrentCell.RowIndex).Cells(19).Value)
            Else
                Process.Start(DataGridView1.Rows.Item(DataGridView1.CurrentCell.RowIndex).Cells(14).Value)
            End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Main load. It builds rows from the list pages, gathers links with RES_ADDRESS, then visits
    ''' every item page to fill in the detail columns. Any call made while a load is running returns
    ''' at once.
    ''' </summary>
    Private Sub 一覧取得()
        ' This early exit sits outside the Try. A second caller therefore never clears the first
        ' caller's bolloading flag in the Finally.
        If bolloading = True Then
            Exit Sub
        End If
        bolloading = True

        Try

            Dim tmpurl As String = ""
            Dim tmpintup As Integer = 0

            Dim maxintbuf As Integer = 0

            Dim maxint As String = ""
            Dim i As Integer = 0

            bol_hatei = False
            ' The count arithmetic below treats the grid's last row as the empty new-row
            ' placeholder: totals subtract one and loops stop at RowCount - 2.
            DataGridView1.Rows.Clear()
            DataGridView1.CurrentCell = DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(0)

            bolloadend = False
            WebBrowser6.Navigate("http://openuser.auctions.yahoo.co.jp/jp/show/mystatus?select=selling")
            Do Until WebBrowser6.ReadyState = WebBrowserReadyState.Complete
                Application.DoEvents()
            Loop
            ' The text of the document's second element is checked for "次の50件". intpageht = 2 is
            ' then the next page to request.
            If WebBrowser6.Document.All.Item(1).InnerText.ToString().IndexOf("次の50件") <> -1 Then
                bolpageht = True
                intpageht = 2
            Else
                bolpageht = False
            End If
            Dim list As Object = WebBrowser6.Document.GetElementsByTagName("TD")
            Dim cnt As Integer = 0
            Dim cnt2 As Integer = 0
            Dim bol_goI As Boolean = False
            ' The first listing's cells start at TD index 46 when there is no pager and at 48 when
            ' there is one. cnt2 is overwritten later for each item page.
            If bolpageht = False Then
                cnt = 46
                cnt2 = 46
            Else
                cnt = 48
                cnt2 = 46
            End If
            ' Each listing uses ten consecutive TDs (+0 to +8 read, +9 skipped). cnt advances by
            ' 10 per row. Example: with no pager, the second listing's ID is read from TD 56 and
            ' its title from TD 57. The loop ends only through the Catch, when an offset runs past
            ' the page's cells.
            Do
                Try
                    Dim tmprowset As New Windows.Forms.DataGridViewRow
                    tmprowset.CreateCells(DataGridView1)
                    With tmprowset
                        .Cells(0).Value = i + 1 '行番
                        .Cells(1).Value = Trim(list(cnt + 0).innerText.ToString())
                        .Cells(2).Value = Trim(list(cnt + 1).innerText.ToString()) 'タイトル
                        .Cells(3).Value = Trim(list(cnt + 2).innerText.ToString())
                        ' Each title is stored so RES_ADDRESS can find its link by anchor text.
                        ' Each row also expects one "管理" anchor, in the same order.
                        ReDim Preserve ARGAUCTION_SET_URL(i)
                        ARGAUCTION_SET_URL(i) = .Cells(2).Value

                        .Cells(4).Value = Trim(list(cnt + 3).innerText.ToString())
                        .Cells(5).Value = Trim(list(cnt + 4).innerText.ToString())
                        .Cells(10).Value = Trim(list(cnt + 5).innerText.ToString())
                        .Cells(6).Value = Trim(list(cnt + 6).innerText.ToString())
                        .Cells(7).Value = Trim(list(cnt + 7).innerText.ToString())
                        .Cells(8).Value = Trim(list(cnt + 8).innerText.ToString())

                        ReDim Preserve ARGAUCTION_SET_URL2(i)
                        ARGAUCTION_SET_URL2(i) = "管理"

                        cnt = cnt + 10
                        ' i advances only after every cell has been read. If a read throws
                        ' partway, the row is not added and its SET_URL slot is reused by the next
                        ' listing.
                        i = i + 1

                    End With
                    DataGridView1.Rows.Add(tmprowset)
                Catch ex As Exception
                    If bolpageht = False Then
                        bol_goI = True
                    Else
                        ' Loads the next page and resets the offset. Here a page that still has a
                        ' next link starts at 46, and the last page starts at 48 and clears
                        ' bolpageht, so the next overrun ends the loop. Example with three pages:
                        ' intpageht goes 2 → 3, page 3 has no next link, so RES_ADDRESS later
                        ' walks pages 1 to 3.
                        str_tmpurl = "http://openuser.auctions.yahoo.co.jp/jp/show/mystatus?alocale=0jp&select=selling&apg=" & intpageht
                        WebBrowser6.Navigate(str_tmpurl)
                        Do Until WebBrowser6.ReadyState = WebBrowserReadyState.Complete
                            Application.DoEvents()
                        Loop
                        If WebBrowser6.Document.All.Item(1).InnerText.ToString().IndexOf("次の50件") <> -1 Then
                            cnt = 46
                            cnt2 = 46
                            bolpageht = True
                            intpageht = intpageht + 1
                        Else
                            cnt = 48
                            cnt2 = 46
                            bolpageht = False
                        End If
                        list = WebBrowser6.Document.GetElementsByTagName("TD")
                    End If

                End Try
            Loop Until bol_goI = True
            Dim sumCnt As Integer = 0
            max_rowcnt = DataGridView1.RowCount
            For i = 0 To max_rowcnt - 2
                ' Rows whose bid count is not "-" are highlighted.
                If DataGridView1.Rows(i).Cells(6).Value <> "-" Then
                    DataGridView1(6, i).Style.BackColor = Color.MediumSpringGreen
                End If
            Next
            ' RES_ADDRESS must run after the SET arrays are complete and before the loop below
            ' indexes the GET arrays.
            RES_ADDRESS()
            max_rowcnt = DataGridView1.RowCount

            lbl_kensu.Text = "【出品データ全" & max_rowcnt - 1 & "件】"
            ' Records a size preset without resizing the window. Example: 15 listings give
            ' 1381x700 and zyoutai 1; 24 or more give 1381x850 and zyoutai 2.
            If max_rowcnt - 1 >= 10 And max_rowcnt - 1 <= 23 Then
                gm_size(0) = 1274 + 107
                gm_size(1) = 400 + 300
                zyoutai = 1

            ElseIf max_rowcnt - 1 >= 24 Then

                gm_size(0) = 1274 + 107
                gm_size(1) = 600 + 250
                zyoutai = 2

            End If

            Dim blankintx As Integer = 0
            Dim bloknintx As Integer = 0

            Dim rowerr As Integer = 0
            Try
                ' Second pass: for each row, loads its item page in WebBrowser7 and fills columns
                ' 9 to 17.
                For i = 0 To max_rowcnt - 2
                    Try
                    ' The status label is set only on every third row (i = 0, 3, 6 …) and blanked
                    ' on the others, so it flashes while the pass runs.
                    Dim cntsp As Integer = i Mod 3
                    lbl_kensu.Text = "【出品データ全" & max_rowcnt - 1 & "件 / " & i + 1 & "件目】"
                    If cntsp <> 0 Then
                        lbl_torikomi.Text = ""
                    Else
                        lbl_torikomi.Text = "リストデータ取込中..."
                    End If

                    With DataGridView1
                        If bol_hatei = True Then
                            bolloadend = True
                            Exit For
                        End If
                        ' Assumes RES_ADDRESS found a link for every row. If it found fewer, the
                        ' index throws and the rows without a link stay unfilled.
                        WebBrowser7.Navigate(ARGAUCTION_GET_URL(i))
                        .Rows(i).Cells(14).Value = Trim(ARGAUCTION_GET_URL(i))
                        .Rows(i).Cells(19).Value = Trim(ARGAUCTION_GET_URL2(i))

                        Do Until WebBrowser7.ReadyState = WebBrowserReadyState.Complete
                            Application.DoEvents()
                        Loop

                        ' cnt2 becomes the 1-based position of the last TD whose text contains the
                        ' statistics heading, so lists(cnt2) is the TD that follows that cell.
                        ' Example: heading at TD 100 → access count from 101, mail count from 103,
                        ' reports from 104, end time from 87, buy-now price from 71. If nothing
                        ' matches, cnt2 keeps the value from the previous row.
                        Dim lists As Object = WebBrowser7.Document.GetElementsByTagName("TD")
                        Dim cntht As Integer = 1
                        For Each elmIMG As HtmlElement In lists

                            ' バリデーション
                            If String.IsNullOrEmpty(elmIMG.InnerText) = False Then
                                If elmIMG.InnerText.ToString().IndexOf("このオークションの統計情報") <> -1 Then
                                    cnt2 = cntht
                                End If
                            End If
                            cntht = cntht + 1
                        Next

                        Dim lists2 As Object = WebBrowser7.Document.GetElementsByTagName("div")

                        Dim cntht2 As Integer = 1
                        ' cnthtzyou becomes the 0-based index of the last div containing "オークション >
                        ' ". It has no initializer, so when no div matches it keeps its value from
                        ' the previous iteration.
                        Dim cnthtzyou As Integer
                        For Each elmIMG2 As HtmlElement In lists2
                            ' バリデーション
                            If String.IsNullOrEmpty(elmIMG2.InnerText) = False Then
                                If elmIMG2.InnerText.ToString().IndexOf("オークション > ") <> -1 Then
                                    cnthtzyou = cntht2 - 1
                                End If
                            End If
                            cntht2 = cntht2 + 1
                        Next
                        .Rows(i).Cells(9).Value = Trim(Replace(lists(cnt2 + 0).innerText.ToString(), "： ", "")) 'アクセス数

                        Dim tmpcel10 As String = .Rows(i).Cells(10).Value
                        ' Val returns 0 for non-numeric text, so only a positive watch count turns
                        ' the cell blue.
                        If Val(.Rows(i).Cells(10).Value) > 0 Then
                            DataGridView1(10, i).Style.BackColor = Color.LightSkyBlue
                        End If
                        ' Offset +1 is skipped. Mail count and report count come from +2 and +3,
                        ' and a positive report count is coloured red.
                        .Rows(i).Cells(11).Value = Trim(Replace(lists(cnt2 + 2).innerText.ToString(), "： ", ""))
                        .Rows(i).Cells(12).Value = Trim(Replace(lists(cnt2 + 3).innerText.ToString(), "： ", ""))
                        If Val(.Rows(i).Cells(12).Value) > 0 Then
                            DataGridView1(12, i).Style.BackColor = Color.IndianRed
                        End If


                        Dim strtmpurl As String
                        strtmpurl = ""
                        ' The text of the document's first element supplies the page text for the
                        ' question and buy-now checks.
                        strtmpurl = WebBrowser7.Document.All.Item(0).InnerText.ToString()


                        ' The search phrase is nine characters long, so +8 starts the 60-character
                        ' window at its full-width opening parenthesis. The text is then cut
                        ' before "出品中の商品". A result that mentions unanswered questions is coloured
                        ' yellow.
                        If strtmpurl.IndexOf("出品者への質問 （") <> -1 Then

                            ' Throws if fewer than 60 characters follow the match, or if "出品中の商品"
                            ' is not within them. Either way this row's details are skipped and
                            ' the next row is read.
                            strtmpurl = strtmpurl.Substring(strtmpurl.IndexOf("出品者への質問 （") + 8, 60).Trim()
                            strtmpurl = strtmpurl.Substring(0, strtmpurl.IndexOf("出品中の商品")).Trim()
                            .Rows(i).Cells(13).Value = strtmpurl

                            Dim tmpstr2 As String = .Rows(i).Cells(13).Value
                            If String.IsNullOrEmpty(tmpstr2) = False Then
                                If tmpstr2.IndexOf("未回答の質問") <> -1 Then
                                    DataGridView1(13, i).Style.BackColor = Color.Yellow
                                End If
                            End If
                        Else
                            .Rows(i).Cells(13).Value = ""
                        End If

                        ' The end time is the TD 14 places before cnt2, with the calendar-link
                        ' text and line breaks removed.
                        .Rows(i).Cells(15).Value = Trim(Replace(lists(cnt2 - 14).innerText.ToString(), " カレンダーに追加", "").Replace(vbCr, "").Replace(vbLf, "")) '終了日時

                        ' The buy-now price is read from the TD 30 places before cnt2 only when
                        ' the page text contains "即決価格". Otherwise the cell shows "-".
                        If WebBrowser7.Document.All.Item(0).InnerText.ToString().IndexOf("即決価格") <> -1 Then
                            .Rows(i).Cells(17).Value = Trim(lists(cnt2 - 30).innerText.ToString()) '即決価格
                        Else
                            .Rows(i).Cells(17).Value = "-"
                        End If

                        .Rows(i).Cells(16).Value = Trim(lists2(cnthtzyou).innerText.ToString()) 'カテゴリ

                    End With

                    ' In follow mode, from row 10 onward the grid scrolls so the current row sits
                    ' about six rows below the top. Example: i = 12 shows row 6 first.
                    If i >= 10 And bolscl = True Then
                        DataGridView1.FirstDisplayedScrollingRowIndex = i - 6
                    End If
                    Catch exrow As Exception
                        rowerr = rowerr + 1
                    End Try

                Next

                bol_hatei = False
                bolloadend = True
                ' Freezing column 2 also freezes every column displayed before it, keeping the
                ' leading columns in view while scrolling sideways.
                DataGridView1.Columns.Item(2).Frozen = True
                DataGridView1.Columns.Item(2).DividerWidth = 1
                lbl_kensu.Text = "【出品データ全" & max_rowcnt - 1 & "件 / 取得完了】"
                If rowerr > 0 Then
                    MsgBox("詳細を取得できなかった行：" & rowerr & "件", vbOKOnly, "情報")
                End If
            Catch ex As Exception
                ' Marks the load as ended even when the detail pass fails, so btn_syuku still
                ' works.
                bolloadend = True
            End Try

        Catch ex As Exception
            lbl_torikomi.Text = "データ取得失敗"
            lbl_torikomi.Visible = True
        Finally
            ' Clears the guard on every path, including the failure path, so the next button press
            ' or timer tick can load again.
            bolloading = False
        End Try
    End Sub

    ''' <summary>
    ''' Runs the first load once the form is visible. Errors are ignored, so the form still opens.
    ''' </summary>
    Private Sub Form売りもん一覧_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        Try

            一覧取得()

            DataGridView1.Focus()

            lbl_torikomi.Visible = False

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' GetClipboardContent puts the selected cells on the clipboard in several formats. Re-setting
    ''' it with only the Text form means a paste gives plain text. Errors, such as having nothing
    ''' selected, are ignored.
    ''' </summary>
    Private Sub コピーToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles コピーToolStripMenuItem.Click
        Try
            Clipboard.SetDataObject(Me.DataGridView1.GetClipboardContent())
            Clipboard.SetDataObject(Clipboard.GetData(DataFormats.Text))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_クリップ出力_Click(sender As Object, e As EventArgs) Handles btn_クリップ出力.Click
        Try
            Clipboard.SetDataObject(Me.DataGridView1.GetClipboardContent())
            Clipboard.SetDataObject(Clipboard.GetData(DataFormats.Text))
            MsgBox("コピーしました", vbOKOnly, "情報")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Alternates between selecting every cell and clearing the selection, tracked by zyoutai3
    ''' rather than by the grid's current state.
    ''' </summary>
    Private Sub btn_全て選択_Click(sender As Object, e As EventArgs) Handles btn_全て選択.Click
        Me.Opacity = 1.0
        Dim chk_zyouta2 As Integer = 0
        If zyoutai3 = False Then
            DataGridView1.SelectAll()
            zyoutai3 = True
        Else
            DataGridView1.ClearSelection()
            zyoutai3 = False
        End If
    End Sub

    ''' <summary>
    ''' Typed input is limited to digits and backspace, so the interval stays numeric for the
    ''' multiplication by 60.
    ''' </summary>
    Private Sub cbm_ref_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbm_ref.KeyPress
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' An empty or zero interval becomes 3. Example: "5" gives int_timer = 300 ticks. The box is
    ''' locked so the interval cannot change while the timer runs.
    ''' </summary>
    Private Sub btn_exe_Click(sender As Object, e As EventArgs) Handles btn_exe.Click
        Dim intpage As Integer = 0

        cbm_ref.Enabled = False
        If cbm_ref.Text = "" Then
            cbm_ref.Text = 3
        End If
        If cbm_ref.Text = 0 Then
            cbm_ref.Text = 3
        End If

        int_timer = cbm_ref.Text * 60
        time_ref.Enabled = True
        lbl_timer.Text = "タイマー実行中"

    End Sub

    ''' <summary>
    ''' When the countdown reaches zero the timer is stopped before reloading, so ticks fired during
    ''' the load's DoEvents are not handled. The countdown is then reset from the current box value.
    ''' </summary>
    Private Sub time_ref_Tick(sender As Object, e As EventArgs) Handles time_ref.Tick

        Dim chk_zyouta As Integer = 0
        If int_timer <= 0 Then
            time_ref.Enabled = False
            lbl_timer.Text = ""
            Me.Opacity = 1.0

            lbl_torikomi.Visible = True
            一覧取得()
            lbl_torikomi.Visible = False

            lbl_timer.Text = ""
            int_timer = cbm_ref.Text * 60
            time_ref.Enabled = True
        Else
            int_timer -= 1

        End If
        ' Toggling the label on every tick makes "タイマー実行中" blink while the timer runs.
        If lbl_timer.Text = "タイマー実行中" Then
            lbl_timer.Text = ""
        ElseIf lbl_timer.Text = "" Then
            lbl_timer.Text = "タイマー実行中"
        End If
    End Sub

    ''' <summary>
    ''' Unlocks the interval box so a new value can be entered before the next start.
    ''' </summary>
    Private Sub btn_stop_Click(sender As Object, e As EventArgs) Handles btn_stop.Click
        cbm_ref.Enabled = True
        time_ref.Enabled = False

        lbl_timer.Text = ""
    End Sub

    ''' <summary>
    ''' Shrinks the form to 120x90 and hides the main controls, but only once a load has finished.
    ''' Otherwise it does nothing.
    ''' </summary>
    Private Sub btn_syuku_Click(sender As Object, e As EventArgs)
        If bolloadend = True Then
            lbl_torikomi.Visible = False

            Me.Size = New Size(120, 90)
            Me.Location = New System.Drawing.Point(5, 5)
            zyoutai2 = 1
            lbl_kensu.Visible = False
            cbm_ref.Visible = False
            btn_exe.Visible = False
            btn_stop.Visible = False
            btnClose.Visible = False
        Else

            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' Flips the follow flag on every change instead of reading Checked.
    ''' </summary>
    Private Sub chk_oikake_CheckedChanged(sender As Object, e As EventArgs) Handles chk_oikake.CheckedChanged
        If bolscl = False Then
            bolscl = True
        Else
            bolscl = False
        End If
    End Sub
    ''' <summary>
    ''' Stores each column's DisplayIndex as a string, in Add order, which is the form the Load
    ''' handler reads back. Example: if 商品名 was dragged to the front, infoColIndex(2) = "0".
    ''' </summary>
    Private Sub col_IdxHozon()
        infoColIndex(0) = DataGridView1.Columns.Item("行番").DisplayIndex.ToString()
        infoColIndex(1) = DataGridView1.Columns.Item("商品ID").DisplayIndex.ToString()
        infoColIndex(2) = DataGridView1.Columns.Item("商品名").DisplayIndex.ToString()
        infoColIndex(3) = DataGridView1.Columns.Item("現在価格").DisplayIndex.ToString()
        infoColIndex(4) = DataGridView1.Columns.Item("交渉").DisplayIndex.ToString()
        infoColIndex(5) = DataGridView1.Columns.Item("アフィリエイト").DisplayIndex.ToString()
        infoColIndex(6) = DataGridView1.Columns.Item("入札数").DisplayIndex.ToString()
        infoColIndex(7) = DataGridView1.Columns.Item("最高額入札者").DisplayIndex.ToString()
        infoColIndex(8) = DataGridView1.Columns.Item("残り時間").DisplayIndex.ToString()
        infoColIndex(9) = DataGridView1.Columns.Item("アクセス数").DisplayIndex.ToString()
        infoColIndex(10) = DataGridView1.Columns.Item("ウォッチ数").DisplayIndex.ToString()
        infoColIndex(11) = DataGridView1.Columns.Item("友達メール数").DisplayIndex.ToString()
        infoColIndex(12) = DataGridView1.Columns.Item("違反申告数").DisplayIndex.ToString()
        infoColIndex(13) = DataGridView1.Columns.Item("質問").DisplayIndex.ToString()
        infoColIndex(14) = DataGridView1.Columns.Item("URL").DisplayIndex.ToString()
        infoColIndex(15) = DataGridView1.Columns.Item("終了日時").DisplayIndex.ToString()
        infoColIndex(16) = DataGridView1.Columns.Item("カテゴリ").DisplayIndex.ToString()
        infoColIndex(17) = DataGridView1.Columns.Item("即決価格").DisplayIndex.ToString()
        infoColIndex(18) = DataGridView1.Columns.Item("管理").DisplayIndex.ToString()
        infoColIndex(19) = DataGridView1.Columns.Item("kanriURL").DisplayIndex.ToString()
    End Sub
    ''' <summary>
    ''' The button text records the state. Unlocking unfreezes all twenty columns by index and
    ''' removes the divider; locking freezes column 2 and the columns displayed before it again.
    ''' </summary>
    Private Sub btn_can_Click(sender As Object, e As EventArgs) Handles btn_can.Click

        If btn_can.Text = "列のロックを解除する" Then
            DataGridView1.Columns.Item(0).Frozen = False
            DataGridView1.Columns.Item(1).Frozen = False
            DataGridView1.Columns.Item(2).Frozen = False
            DataGridView1.Columns.Item(3).Frozen = False
            DataGridView1.Columns.Item(4).Frozen = False
            DataGridView1.Columns.Item(5).Frozen = False
            DataGridView1.Columns.Item(6).Frozen = False
            DataGridView1.Columns.Item(7).Frozen = False
            DataGridView1.Columns.Item(8).Frozen = False
            DataGridView1.Columns.Item(9).Frozen = False
            DataGridView1.Columns.Item(10).Frozen = False
            DataGridView1.Columns.Item(11).Frozen = False
            DataGridView1.Columns.Item(12).Frozen = False
            DataGridView1.Columns.Item(13).Frozen = False
            DataGridView1.Columns.Item(14).Frozen = False
            DataGridView1.Columns.Item(15).Frozen = False
            DataGridView1.Columns.Item(16).Frozen = False
            DataGridView1.Columns.Item(17).Frozen = False
            DataGridView1.Columns.Item(18).Frozen = False
            DataGridView1.Columns.Item(19).Frozen = False

            DataGridView1.Columns.Item(2).DividerWidth = 0
            btn_can.Text = "ロック解除中"
        Else
            DataGridView1.Columns.Item(2).Frozen = True
            DataGridView1.Columns.Item(2).DividerWidth = 1
            btn_can.Text = "列のロックを解除する"
        End If


    End Sub

    ''' <summary>
    ''' A new form object is created on every click, but it is shown only while info評価フォーム is False.
    ''' The flag is then set to True.
    ''' </summary>
    Private Sub btn_hyouka_Click(sender As Object, e As EventArgs)
        Dim newForm As New Form評価
        If info評価フォーム = False Then
            newForm.Show()
            info評価フォーム = True
        End If
    End Sub

    Private Sub cbm_ref_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbm_ref.SelectedIndexChanged
        btn_exe.Select()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)
        '行追加
        Dim tmprow As New Windows.Forms.DataGridViewRow
        ' CreateCells gives the new row this grid's twenty-column layout before it is added.
        tmprow.CreateCells(DataGridView1)
        DataGridView1.Rows.Add(tmprow)
        DataGridView1.Focus()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)
        'データ全削除
        DataGridView1.Rows.Clear()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs)
    End Sub

End Class
