' Builds a list of the user's won or sold auction deals by loading the status pages in hidden
' WebBrowser controls and reading their TD and A elements into DataGridView1, one row per deal or
' per winner. Clicking btn_取得 runs 一覧取得: it loads the list page in WebBrowser7 and collects links
' with RES_ADD_一覧. It then walks the TD cells to add rows and calls RES_ADDRESS3, and RES_ADDRESS2
' in sold mode, to fill the shared ARGAUCTION_GET_URL3/4/5 arrays so that array index matches grid
' row. A second pass opens each row's feedback page in WebBrowser8 to read earlier ratings and
' colour the row against the refusal list. Every page load waits in a DoEvents loop, so other
' buttons, such as the stop button that sets bol_hatei, can run during a scan.
Option Compare Text
Option Strict Off
Imports System.ComponentModel
Public Class Form評価
    ''' <summary>
    ''' True when the list page offers a next-50 link. This changes the TD index where row reading
    ''' starts.
    ''' </summary>
    Dim bolpageht As Boolean = False
    Dim str_tmpurl As String = "http://closeduser.auctions.yahoo.co.jp/jp/show/mystatus?select=won"
    Dim intpageht As Integer = 0
    ''' <summary>
    ''' Set True when the per-row pass ends, whether it finished, was stopped or failed.
    ''' </summary>
    Dim bolloadend As Boolean = False
    ''' <summary>
    ''' Toggled by chk_oikake. While True, the per-row pass scrolls the grid to follow the row being
    ''' filled.
    ''' </summary>
    Dim bolscl As Boolean = False
    ''' <summary>
    ''' Select-all toggle state for btn_全て選択: False means the next click selects every cell.
    ''' </summary>
    Dim zyoutai3 As Boolean = False
    ''' <summary>
    ''' Width and height recorded with each size step; index 0 is width and index 1 is height.
    ''' </summary>
    Dim gm_size(1) As String
    ''' <summary>
    ''' Size step used by btn_gamensize: 0, 1 and 2 lead to heights 700, 850 and 410 on the next
    ''' click.
    ''' </summary>
    Dim zyoutai As Integer = 0
    Dim zyoutai2 As Integer = 0
    ''' <summary>
    ''' Mode: 0 for won deals and 1 for sold deals, set by Rbn1 and Rbn2. It chooses the list page,
    ''' the TD start index and stride, and which feedback URL array is opened.
    ''' </summary>
    Dim chk_syubetu As Integer = 0
    ''' <summary>
    ''' Filled by fnc_不必要取得. It is read only when 拒否取得チェック is True, that is, when the last load
    ''' succeeded.
    ''' </summary>
    Dim 拒否リスト() As String
    Dim 拒否取得チェック As Boolean = False

    ''' <summary>
    ''' Clears the shared open flag so the form can be opened again. btnClose sets the same flag
    ''' before it closes.
    ''' </summary>
    Private Sub Form評価_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        info評価フォーム = False

    End Sub
    Private Sub Form評価_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load



        '読み込み前に非表示エラーをかけていないとオークション停止後に「Error」が発生する。
        WebBrowser7.ScriptErrorsSuppressed = True
        WebBrowser8.ScriptErrorsSuppressed = True

        ' Button columns with UseColumnTextForButtonValue show the same caption in every row.
        ' DataGridView1_CellContentClick tells them apart by column Name.
        Dim BtnCol1 As New System.Windows.Forms.DataGridViewButtonColumn()
        BtnCol1.Name = "【評価】"
        BtnCol1.UseColumnTextForButtonValue = True
        BtnCol1.Text = "評価する"
        BtnCol1.DefaultCellStyle.Font = New Font(DataGridView1.DefaultCellStyle.Font.FontFamily, 9, FontStyle.Bold)

        Dim BtnCol2 As New System.Windows.Forms.DataGridViewButtonColumn()
        BtnCol2.Name = "取引連絡"
        BtnCol2.UseColumnTextForButtonValue = True
        BtnCol2.Text = "取引連絡"
        BtnCol2.DefaultCellStyle.Font = New Font(DataGridView1.DefaultCellStyle.Font.FontFamily, 9, FontStyle.Bold)

        Dim BtnCol3 As New System.Windows.Forms.DataGridViewButtonColumn()
        BtnCol3.Name = "コメントbtn"
        BtnCol3.UseColumnTextForButtonValue = True
        BtnCol3.Text = "ｺﾒﾝﾄｺﾋﾟｰ"
        BtnCol3.DefaultCellStyle.Font = New Font(DataGridView1.DefaultCellStyle.Font.FontFamily, 9, FontStyle.Bold)

        ' The order of adding fixes the cell indices used all through the file: 0 row no., 1 item
        ' ID, 2 name, 3 price, 4 end time, 5 counterpart ID, 6 latest contact, 7 previous content,
        ' 8 feedback URL, 9 contact URL, 10 rating, 11 rating date, 12 comment, 13–15 buttons. The
        ' DisplayIndex settings below change only what is shown, not these indices.
        With DataGridView1
            .Columns.Add("行番", "行番")
            .Columns.Add("商品ID", "商品ID")
            .Columns.Add("商品名", "商品名")
            .Columns.Add("落札価格", "落札価格")
            .Columns.Add("終了日時", "終了日時")
            .Columns.Add("出品者", "対象ID")
            .Columns.Add("最新の連絡", "最新の連絡")
            .Columns.Add("前回内容", "前回内容")
            .Columns.Add("hyoukaURL", "hyoukaURL")
            .Columns.Add("torihikiURL", "torihikiURL")
            .Columns.Add("評価", "評価")
            .Columns.Add("評価日時", "評価日時")
            .Columns.Add("コメント", "コメント")
            .Columns.Add(BtnCol1)
            .Columns.Add(BtnCol2)
            .Columns.Add(BtnCol3)
        End With

        'データカラムの表示順

        Try
            '行番

            DataGridView1.Columns("行番").DisplayIndex = 0

            '【評価】btn

            DataGridView1.Columns("【評価】").DisplayIndex = 1
            '取引連絡btn

            DataGridView1.Columns("取引連絡").DisplayIndex = 2
            '①商品名

            DataGridView1.Columns("商品名").DisplayIndex = 3
            '落札価格

            DataGridView1.Columns("落札価格").DisplayIndex = 4
            '評価

            DataGridView1.Columns("評価").DisplayIndex = 5
            '評価日時

            DataGridView1.Columns("評価日時").DisplayIndex = 6
            'コメントBtn

            DataGridView1.Columns("コメントbtn").DisplayIndex = 7

            'コメント

            DataGridView1.Columns("コメント").DisplayIndex = 8
            '終了日時

            DataGridView1.Columns("終了日時").DisplayIndex = 9

            '落札者

            DataGridView1.Columns("出品者").DisplayIndex = 10

            '最終連絡

            DataGridView1.Columns("最新の連絡").DisplayIndex = 11

            '前回の内容

            DataGridView1.Columns("前回内容").DisplayIndex = 12

            '商品ID

            DataGridView1.Columns("商品ID").DisplayIndex = 13

            'hyoukaURL

            DataGridView1.Columns("hyoukaURL").DisplayIndex = 14

            'torihikiURL

            DataGridView1.Columns("torihikiURL").DisplayIndex = 15



        Catch ex As Exception

        End Try
        ' Hides columns by index (previous content, feedback URL, contact URL). Cells 8 and 9 are
        ' still filled and are opened by the buttons.
        DataGridView1.Columns(7).Visible = False
        DataGridView1.Columns(8).Visible = False
        DataGridView1.Columns(9).Visible = False

        DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.BlanchedAlmond

        ' AllCells sizes each column to its widest cell, header included, as rows are added.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        gm_size(0) = 1381
        gm_size(1) = 469

        ' Loads the refusal list once at start. On success it clears 評価拒否リスト更新, so 一覧取得 reloads
        ' the list only after that flag is set again.
        If fnc_不必要取得(拒否リスト) Then
            拒否取得チェック = True
            評価拒否リスト更新 = False
        Else
            拒否取得チェック = False
        End If

        ' Maximized at start. btn_gamensize returns the form to Normal state when it changes the
        ' size.
        WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Main scan. It first builds rows from the list page, then resolves per-row URLs, then visits
    ''' each row's feedback page. The ARGAUCTION arrays are overwritten on each call.
    ''' </summary>
    Private Sub 一覧取得()
        Dim intColcnt, intColtorihiki As Integer
        Try
            ' Clears the stop request. btn_allshow sets it True, and the per-row pass checks it
            ' before each row.
            bol_hatei = False
            '取得済みデータクリア
            If DataGridView1.RowCount > 1 Then
                DataGridView1.Rows.Clear()
            End If

            '評価拒否設定されていればリスト取得
            If 評価拒否リスト更新 Then
                拒否リスト = Nothing
                ' The list is cleared before the reload. If the load fails, 拒否取得チェック goes False
                ' and every row is coloured red.
                If fnc_不必要取得(拒否リスト) Then
                    拒否取得チェック = True
                    評価拒否リスト更新 = False
                Else
                    拒否取得チェック = False
                End If
            End If

            '評価一覧ページへ移動
            If chk_syubetu = 0 Then '落札の場合
                WebBrowser7.Navigate("http://closeduser.auctions.yahoo.co.jp/jp/show/mystatus?select=won")
            ElseIf chk_syubetu = 1 Then  '出品の場合
                WebBrowser7.Navigate("http://closeduser.auctions.yahoo.co.jp/jp/show/mystatus?select=closed&hasWinner=1")
            End If
            ' Waits for the page while pumping messages. btn_取得 is disabled during the scan, so
            ' the click cannot start a second scan from inside this loop.
            Do While WebBrowser7.ReadyState <> WebBrowserReadyState.Complete
                My.Application.DoEvents()
            Loop


            ' Looks for the next-50 label in the text of the second element of the document. When
            ' the list has more pages, reading starts at TD 59 in either mode.
            If WebBrowser7.Document.All(1).InnerText.ToString.IndexOf("次の50件") <> -1 Then
                bolpageht = True
                intpageht = 2
            Else

                bolpageht = False
            End If
            '全ての要素を取得
            Dim objElems As Object = WebBrowser7.Document.GetElementsByTagName("TD")
            Dim intTotal = 0
            Dim bolError As Boolean = False
            '取得開始要素を指定
            If bolpageht = False Then
                ' Start indices per mode. For example, won mode reads the first row from TD 54–59,
                ' and the stride below moves to 64.
                If chk_syubetu = 0 Then
                    intColcnt = 54
                    intColtorihiki = 0
                ElseIf chk_syubetu = 1 Then
                    intColcnt = 57
                    intColtorihiki = 0

                End If
            Else
                intColcnt = 59
                intColtorihiki = 0

            End If
            'URL配列初期化
            Dim argAuction_Get_URL1() As Object = Nothing
            Dim argAuction_Get_URL2() As Object = Nothing
            ' Counts the multi-winner deals met so far, so the Nth such deal opens
            ' argAuction_Get_URL2(N-1).
            Dim maxcnt As Integer = -1
            Dim x As Integer
            'HTML結果をデータグリッドビューに追加
            RES_ADD_一覧(argAuction_Get_URL1, argAuction_Get_URL2)


            ' Ends on the first exception or when the requested count is reached.
            Do While bolError = False
                Try
                    Dim bolstop As Boolean

                    ' If the text four cells after the row start contains the winner-list label,
                    ' the deal has several winners. The intermediate page is then opened and one
                    ' row is added per winner.
                    If Trim(objElems(intColcnt + 4).innerText.ToString).IndexOf("落札者一覧") <> -1 Then
                        'コメント取得
                        bolstop = False
                        bolError = False
                        Dim intDgvCnt As Integer = 36
                        Dim decDgvsb As Integer = 0
                        Try
                            decDgvsb = 0
                            maxcnt = maxcnt + 1
                            ' Relies on the Nth multi-winner deal in the TD walk matching the Nth
                            ' intermediate contact link collected from the same page.
                            WebBrowser8.Navigate(argAuction_Get_URL2(maxcnt))
                            Do While WebBrowser8.ReadyState <> WebBrowserReadyState.Complete
                                My.Application.DoEvents()
                            Loop
                            '全ての要素を取得
                            Dim objElems2 As Object = WebBrowser8.Document.GetElementsByTagName("TD")
                            ' Winner cells are read in groups of five from TD 36 (36, 41, 46, …)
                            ' until an index throws. That exception ends this inner loop only.
                            Do While bolstop = False
                                Try
                                    Dim d As New DataGridViewRow
                                    d.CreateCells(DataGridView1)
                                    With d

                                        ' The "*" suffix marks a row that came from a winner list.
                                        .Cells(0).Value = intTotal + 1 & "*"
                                        .Cells(1).Value = Trim(objElems(intColcnt + 0).innerText.ToString)
                                        .Cells(2).Value = Trim(objElems(intColcnt + 1).innerText.ToString)
                                        .Cells(3).Value = Trim(objElems2(intDgvCnt + 1).innerText.ToString)
                                        .Cells(4).Value = Trim(objElems(intColcnt + 3).innerText.ToString)
                                        .Cells(5).Value = Trim(objElems2(intDgvCnt + 0).innerText.ToString)
                                        .Cells(6).Value = Trim(objElems2(intDgvCnt + 2).innerText.ToString)
                                        decDgvsb = decDgvsb + 1
                                        intDgvCnt = intDgvCnt + 5
                                        ' The SET arrays grow to one slot per grid row. Only their
                                        ' UBound is used, in RES_ADDRESS3, to cap how many URLs
                                        ' are collected.
                                        ReDim Preserve ARGAUCTION_SET_URL3(intTotal)
                                        ARGAUCTION_SET_URL3(intTotal) = "評価"
                                        ReDim Preserve ARGAUCTION_SET_URL4(intTotal)
                                        ARGAUCTION_SET_URL4(intTotal) = "管理"
                                    End With
                                    DataGridView1.Rows.Add(d)
                                    intTotal = intTotal + 1
                                Catch exp As Exception
                                    bolstop = True
                                End Try
                            Loop

                        Catch ex As Exception
                            ' A failure to open or read the winner page ends the whole row walk.
                            bolError = True
                        End Try

                    Else
                        ' A single-winner deal: six cells in a row after intColcnt give ID, name,
                        ' price, end time, counterpart and latest contact.
                        Dim d As New DataGridViewRow
                        d.CreateCells(DataGridView1)

                        With d
                            .Cells(0).Value = CStr(intTotal + 1)
                            .Cells(1).Value = Trim(objElems(intColcnt + 0).innerText.ToString)
                            .Cells(2).Value = Trim(objElems(intColcnt + 1).innerText.ToString)
                            .Cells(3).Value = Trim(objElems(intColcnt + 2).innerText.ToString)
                            ReDim Preserve ARGAUCTION_SET_URL3(intTotal)
                            ARGAUCTION_SET_URL3(intTotal) = "評価"

                            .Cells(4).Value = Trim(objElems(intColcnt + 3).innerText.ToString)
                            .Cells(5).Value = Trim(objElems(intColcnt + 4).innerText.ToString)
                            .Cells(6).Value = Trim(objElems(intColcnt + 5).innerText.ToString)

                            ReDim Preserve ARGAUCTION_SET_URL4(intTotal)
                            ARGAUCTION_SET_URL4(intTotal) = "管理"
                        End With

                        DataGridView1.Rows.Add(d)
                        intTotal = intTotal + 1
                    End If
                    '次のデータまで飛ばす
                    If chk_syubetu = 0 Then '落札の場合
                        ' Stride per deal. For example, in won mode the start goes 54 → 64 → 74,
                        ' and in sold mode it goes 57 → 68 → 79.
                        intColcnt = intColcnt + 10
                    ElseIf chk_syubetu = 1 Then  '出品の場合
                        intColcnt = intColcnt + 11
                    End If

                    ' "全件" means no limit. Otherwise the walk stops once intTotal reaches the
                    ' typed number, for example after 20 rows when 20 is entered.
                    If Trim(cbm_ref.Text) <> "全件" Then
                        If intTotal >= CInt(cbm_ref.Text) Then
                            bolError = True
                        End If
                    End If
                Catch ex As Exception
                    ' Any exception ends the loop, for example a TD index past the end or CInt of
                    ' an empty count box.
                    bolError = True

                End Try

            Loop
            ' Includes the new-row line, so the number of data rows is max_rowcnt - 1.
            max_rowcnt = DataGridView1.RowCount


            ' Fills ARGAUCTION_GET_URL3/4 in row order. In sold mode, RES_ADDRESS2 may insert
            ' rows, so max_rowcnt is read again afterwards.
            RES_ADDRESS3()
            If chk_syubetu = 1 Then
                RES_ADDRESS2()
            End If

            ' Records a size step from the data row count without resizing the form here. For
            ' example, 15 rows give step 1 (height 700), 24 or more give step 2, and fewer than 10
            ' leave the step as it was.
            If (max_rowcnt - 1) >= 10 And (max_rowcnt - 1) <= 23 Then
                gm_size(0) = 1381
                gm_size(1) = 700
                zyoutai = 1

            ElseIf (max_rowcnt - 1) >= 24 Then
                gm_size(0) = 1381
                gm_size(1) = 850
                zyoutai = 2
            End If

            'グリッドの行数
            max_rowcnt = DataGridView1.RowCount


            lbl_kensu.Text = "【出品データ全" & CStr(max_rowcnt - 1) & "件】"

            Try
                ' Runs over data rows 0 to max_rowcnt - 2, skipping the new-row line.
                For x = 0 To max_rowcnt - 2
                    lbl_kensu.Text = "【出品データ全" & max_rowcnt - 1 & "件 / " & CStr(x + 1) & "件目】"
                    ' The status text shows on rows 0, 3, 6, … and is blank on the others, which
                    ' makes it blink.
                    If x Mod 3 <> 0 Then
                        lbl_torikomi.Text = ""

                    Else
                        lbl_torikomi.Text = "リストデータ取込中..."

                    End If

                    With DataGridView1
                        ' Stops before loading the next row when the stop button was pressed.
                        If bol_hatei = True Then
                            bolloadend = True
                            Exit For

                        End If
                        If chk_syubetu = 0 Then '落札の場合
                            ' Won mode opens the URL3 entry and sold mode the URL5 entry. The same
                            ' address is stored in cell 8 for the 評価 button.
                            WebBrowser8.Navigate(ARGAUCTION_GET_URL3(x))
                        ElseIf chk_syubetu = 1 Then  '出品の場合
                            WebBrowser8.Navigate(ARGAUCTION_GET_URL5(x))
                        End If

                        If chk_syubetu = 0 Then '落札の場合
                            .Rows.Item(x).Cells(8).Value = Trim(ARGAUCTION_GET_URL3(x))

                        ElseIf chk_syubetu = 1 Then  '出品の場合
                            .Rows.Item(x).Cells(8).Value = Trim(ARGAUCTION_GET_URL5(x))
                            '出品時には格納URLを変更する
                        End If

                        ' Contact URL for the 取引連絡 button. In sold mode, RES_ADDRESS2 has already
                        ' realigned URL4 with the rows.
                        .Rows.Item(x).Cells(9).Value = Trim(ARGAUCTION_GET_URL4(x))

                        '前回の内容を格納のため評価内容を格納する

                        Do While WebBrowser8.ReadyState <> WebBrowserReadyState.Complete
                            My.Application.DoEvents()
                        Loop
                        ' Counts every TD and keeps the index of the last one that contains the
                        ' previous-rating label. Only whether this index is non-zero is used.
                        Dim objElems2 As Object = WebBrowser8.Document.GetElementsByTagName("TD")
                        Dim int7_8番特定 As Integer = 0

                        For Each lng_rec As HtmlElement In objElems2
                            If Not String.IsNullOrEmpty(lng_rec.InnerText) Then
                                If lng_rec.InnerText.ToString.IndexOf("前回、評価した内容") <> -1 Then
                                    intColtorihiki = int7_8番特定
                                End If
                            End If
                            int7_8番特定 = int7_8番特定 + 1
                        Next

                        ' When a previous rating exists, rating, date and comment are read from
                        ' fixed TD indices 42, 44 and 46 with the "： " prefix removed. The jump to
                        ' ENDARU skips colouring, so these rows keep their default colour.
                        If intColtorihiki <> 0 Then
                            Try
                                ' A page with fewer TDs throws here. The row is then only reported
                                ' in the label, and the loop goes on.
                                .Rows.Item(x).Cells(10).Value = Trim(Replace(objElems2(42).innerText.ToString, "： ", ""))
                                .Rows.Item(x).Cells(11).Value = Trim(Replace(objElems2(44).innerText.ToString, "： ", ""))
                                .Rows.Item(x).Cells(12).Value = Trim(Replace(objElems2(46).innerText.ToString, "： ", ""))
                                intColtorihiki = 0
                            Catch ex As Exception
                                lbl_torikomi.Text = CStr(x) & "番目のデータでエラーが発生しています"

                            End Try
                            GoTo ENDARU

                        End If

                        ' Colours cell 0 green if the counterpart ID equals any refusal-list entry
                        ' (case-insensitive under Option Compare Text), and red otherwise. The 評価
                        ' button checks this green colour before it opens the page.
                        If 拒否取得チェック Then '拒否リストに含まれるれば緑色表示
                            Dim 拒否リスト該当 As Boolean = False
                            For Each レコード In 拒否リスト
                                If レコード = Trim(DataGridView1.Rows(x).Cells(5).Value) Then
                                    DataGridView1(0, x).Style.BackColor = Color.MediumSpringGreen
                                    拒否リスト該当 = True
                                End If
                            Next
                            If Not 拒否リスト該当 Then
                                DataGridView1(0, x).Style.BackColor = Color.IndianRed
                            End If
                        Else
                            DataGridView1(0, x).Style.BackColor = Color.IndianRed
                        End If
ENDARU:
                    End With

                    ' Once past row 10, keeps the current row six lines below the top when follow
                    ' mode is on. For example, x = 12 shows row 6 first.
                    If x >= 10 And bolscl = True Then
                        DataGridView1.FirstDisplayedScrollingRowIndex = x - 6
                    End If

                Next

                bol_hatei = False
                bolloadend = True
                ' Freezing a column also freezes every column displayed to its left, so row no.,
                ' both action buttons and the name stay fixed while scrolling.
                DataGridView1.Columns(2).Frozen = True
                DataGridView1.Columns(2).DividerWidth = 1
                lbl_kensu.Text = "【出品データ全" & CStr(max_rowcnt - 1) & "件 / 取得完了】"
            Catch ex As Exception
                ' Any failure in the per-row pass ends it and reports the row index.
                bolloadend = True
                lbl_torikomi.Text = CStr(x) & "番目のデータでエラーが発生しています"
            End Try
        Catch ex As Exception
            lbl_torikomi.Text = "データ取得失敗"
            lbl_torikomi.Visible = True
        End Try

    End Sub
    ''' <summary>
    ''' Disables the button for the whole scan, because the DoEvents loops inside would otherwise
    ''' let a second click start an overlapping scan.
    ''' </summary>
    Private Sub btn_取得_Click(sender As Object, e As EventArgs) Handles btn_取得.Click

        Try
            btn_取得.Enabled = False
            lbl_torikomi.Visible = True
            lbl_torikomi.Text = "待機中、お待ち下さい..."

            一覧取得()

            btn_取得.Enabled = True
            lbl_torikomi.Text = ""

        Catch ex As Exception
            btn_取得.Enabled = True
        End Try

    End Sub
    ''' <summary>
    ''' Scans every anchor on the list page. Feedback anchors whose href lacks "leavefeedback" go to
    ''' hyou, and contact anchors whose href lacks "contact" go to tori, each array growing by one
    ''' per match. The caller does not read the return value.
    ''' </summary>
    Private Function RES_ADD_一覧(ByRef hyou, ByRef tori) As String
        Dim intAdds = -1
        Dim intAdds2 = -1
        RES_ADD_一覧 = False
        Try
            With Me.WebBrowser7.Document

                '全ての要素を取得
                For Each lng_rec As HtmlElement In .GetElementsByTagName("A")

                    Dim lgn_addresss As String = lng_rec.GetAttribute("HREF") '商品URL
                    Dim lgn_title As String = lng_rec.InnerHtml '商品名称
                    If lgn_title.IndexOf("alt=評価") <> -1 Then

                        If lgn_addresss.IndexOf("leavefeedback") = -1 Then
                            intAdds = intAdds + 1
                            ReDim Preserve hyou(intAdds)
                            hyou(intAdds) = lgn_addresss
                        End If
                    End If

                    If lgn_title.IndexOf("alt=取引連絡") <> -1 Then
                        If lgn_addresss.IndexOf("contact") = -1 Then
                            intAdds2 = intAdds2 + 1
                            ReDim Preserve tori(intAdds2)
                            tori(intAdds2) = lgn_addresss
                        End If
                    End If


                Next
            End With
            RES_ADD_一覧 = True
        Catch ex As Exception
            RES_ADD_一覧 = False
        End Try

    End Function

    ''' <summary>
    ''' Builds ARGAUCTION_GET_URL3 (feedback) and URL4 (contact) in page order. A direct link is
    ''' added as is, while an intermediate link is opened in WebBrowser8 and each matching anchor on
    ''' that page is added, one per winner. Collection stops when an array's top index equals UBound
    ''' of the matching SET array. For example, with 3 rows, SET_URL3 has UBound 2 and a fourth
    ''' feedback link leaves the loop.
    ''' </summary>
    Private Function RES_ADDRESS3() As String
        RES_ADDRESS3 = Nothing
        Dim intAdds = -1
        Dim intAdds2 = -1

        Try
            With Me.WebBrowser7.Document
                '全ての要素を取得
                For Each lng_rec As HtmlElement In .GetElementsByTagName("A")

                    Dim lgn_addresss As String = lng_rec.GetAttribute("HREF") '商品URL
                    Dim lgn_title As String = lng_rec.InnerHtml '商品名称
                    If lgn_title.IndexOf("alt=評価") <> -1 Then

                        If lgn_addresss.IndexOf("leavefeedback") <> -1 Then
                            ' This Exit For leaves the whole anchor loop, so no further contact
                            ' links are read after this point either.
                            If UBound(ARGAUCTION_SET_URL3) = intAdds Then
                                Exit For
                            End If
                            intAdds = intAdds + 1
                            ReDim Preserve ARGAUCTION_GET_URL3(intAdds)
                            ARGAUCTION_GET_URL3(intAdds) = lgn_addresss

                        Else
                            ' Opens the winner page while still iterating WebBrowser7's anchors.
                            ' The inner Exit For leaves only the inner loop.
                            WebBrowser8.Navigate(lgn_addresss)
                            Do While WebBrowser8.ReadyState <> WebBrowserReadyState.Complete
                                My.Application.DoEvents()
                            Loop
                            With Me.WebBrowser8.Document
                                For Each lng_rec2 As HtmlElement In .GetElementsByTagName("A")
                                    Dim lgn_addresss2 As String = lng_rec2.GetAttribute("HREF") '商品URL
                                    If lng_rec2.InnerHtml.IndexOf("alt=評価") <> -1 Then
                                        If UBound(ARGAUCTION_SET_URL3) = intAdds Then
                                            Exit For
                                        End If
                                        intAdds = intAdds + 1
                                        ReDim Preserve ARGAUCTION_GET_URL3(intAdds)
                                        ARGAUCTION_GET_URL3(intAdds) = lgn_addresss2
                                    End If

                                Next
                            End With
                        End If

                    End If

                    If lgn_title.IndexOf("alt=取引連絡") <> -1 Then
                        If lgn_addresss.IndexOf("contact") <> -1 Then
                            If UBound(ARGAUCTION_SET_URL4) = intAdds2 Then
                                Exit For
                            End If
                            intAdds2 = intAdds2 + 1
                            ReDim Preserve ARGAUCTION_GET_URL4(intAdds2)
                            ARGAUCTION_GET_URL4(intAdds2) = lgn_addresss
                        Else
                            WebBrowser8.Navigate(lgn_addresss)
                            Do While WebBrowser8.ReadyState <> WebBrowserReadyState.Complete
                                My.Application.DoEvents()
                            Loop
                            With Me.WebBrowser8.Document
                                For Each lng_rec2 As HtmlElement In .GetElementsByTagName("A")
                                    Dim lgn_addresss2 As String = lng_rec2.GetAttribute("HREF") '商品URL
                                    If lng_rec2.InnerHtml.IndexOf("alt=取引連絡") <> -1 Then
                                        If UBound(ARGAUCTION_SET_URL4) = intAdds2 Then
                                            Exit For
                                        End If
                                        intAdds2 = intAdds2 + 1
                                        ReDim Preserve ARGAUCTION_GET_URL4(intAdds2)
                                        ARGAUCTION_GET_URL4(intAdds2) = lgn_addresss2
                                    End If
                                Next
                            End With
                        End If

                    End If

                Next

            End With

            RES_ADDRESS3 = ""
        Catch ex As Exception
            RES_ADDRESS3 = ""
        End Try
        Return RES_ADDRESS3
    End Function
    ''' <summary>
    ''' Simpler form of RES_ADDRESS3 that keeps every matching link as found, without opening
    ''' intermediate pages. Each entry is stored before the cap check, so the arrays end with the
    ''' same UBound as the SET arrays.
    ''' </summary>
    Private Function RES_ADDRESS() As String
        RES_ADDRESS = Nothing

        Dim intAdds = 0
        Dim intAdds2 = 0

        Try
            With Me.WebBrowser7.Document

                '全ての要素を取得
                For Each lng_rec As HtmlElement In .GetElementsByTagName("A")

                    Dim lgn_addresss As String = lng_rec.GetAttribute("HREF") '商品URL
                    Dim lgn_title As String = lng_rec.InnerHtml '商品名称
                    If lgn_title.IndexOf("alt=評価") <> -1 Then
                        ReDim Preserve ARGAUCTION_GET_URL3(intAdds)
                        ARGAUCTION_GET_URL3(intAdds) = lgn_addresss
                        If UBound(ARGAUCTION_SET_URL3) = intAdds Then
                            Exit For
                        End If

                        intAdds = intAdds + 1

                    End If

                    If lgn_title.IndexOf("alt=取引連絡") <> -1 Then
                        ReDim Preserve ARGAUCTION_GET_URL4(intAdds2)
                        ARGAUCTION_GET_URL4(intAdds2) = lgn_addresss
                        If UBound(ARGAUCTION_SET_URL4) <> intAdds2 Then
                            intAdds2 = intAdds2 + 1
                        End If
                    End If
                Next
            End With
            RES_ADDRESS = ""
        Catch ex As Exception
            RES_ADDRESS = ""
        End Try
        RES_ADDRESS = RES_ADDRESS
        Return (RES_ADDRESS)

    End Function

    ''' <summary>
    ''' Sold mode only. It opens each URL3 page and collects links whose text is exactly 評価する into
    ''' URL5 and links whose text is 取引ナビで連絡 into a new contact list. When a page has several 評価する
    ''' links, it inserts one extra grid row per extra link, so that URL5 and URL4 indices keep
    ''' matching grid rows.
    ''' </summary>
    Private Function RES_ADDRESS2() As String
        RES_ADDRESS2 = Nothing
        Dim intAdds As Integer = 0
        Dim intMaxRow As Integer = UBound(ARGAUCTION_GET_URL3)

        Dim 取引連絡リスト() As String = Nothing

        Try

            '■■■　出品リスト表示時のみ、通常と取得方法が異なります　■■■
            If chk_syubetu = 1 Then

                '出品リストページの一覧に別ページがない場合を考慮して全件一旦取得しておく
                Dim bolページ無し落札者無し As Boolean = False
                ' Position in the original URL4, used when a page has no feedback link and its old
                ' contact URL is carried over.
                Dim intstop As Integer = 0

                For Each strAddress In ARGAUCTION_GET_URL3
                    '落札者からアクセス
                    WebBrowser8.Navigate(strAddress.ToString)
                    Do While WebBrowser8.ReadyState <> WebBrowserReadyState.Complete
                        My.Application.DoEvents()
                    Loop

                    Dim 全てのリンク As HtmlDocument = WebBrowser8.Document

                    Dim 評価する座標 As Integer = 0
                    Dim 健気に回る落札者3件目考慮 As Integer = 0

                    '全てのリンクを検索する
                    For Each 全てのリンクの要素 As HtmlElement In 全てのリンク.GetElementsByTagName("A")

                        'リンクとそのタイトル（画像とか文字とかたまら）
                        Dim 文字列_リンク(2) As String
                        文字列_リンク(0) = 全てのリンクの要素.GetAttribute("HREF")
                        文字列_リンク(1) = 全てのリンクの要素.InnerHtml

                        ' Line breaks are removed from the link text so the exact text compares
                        ' below can match.
                        If Not String.IsNullOrEmpty(文字列_リンク(0)) And Not String.IsNullOrEmpty(文字列_リンク(1)) Then
                            文字列_リンク(1) = 文字列_リンク(1).Replace(vbCrLf, "")
                        End If

                        '／タイトル（画像とか文字とかたまら）
                        '取引ナビリンク格納処理
                        If Trim(文字列_リンク(1)) = "取引ナビで連絡" Then
                            ' A contact link is stored at the current intAdds, which pairs it with
                            ' the feedback link counted next.
                            ReDim Preserve 取引連絡リスト(intAdds)
                            取引連絡リスト(intAdds) = 文字列_リンク(0)

                        End If
                        '評価リンク取得処理
                        If Trim(文字列_リンク(1)) = "評価する" Then
                            ' Marks that this page supplied at least one feedback link, so the
                            ' page URL itself is not used as a fallback below.
                            bolページ無し落札者無し = True
                            健気に回る落札者3件目考慮 = 健気に回る落札者3件目考慮 + 1

                            ' Each feedback link takes the next URL5 slot, which is also the grid
                            ' row it belongs to.
                            ReDim Preserve ARGAUCTION_GET_URL5(intAdds)
                            ARGAUCTION_GET_URL5(intAdds) = 文字列_リンク(0)
                            ' From the second link on one page, a row is inserted. For example, if
                            ' row 0 is "1" and its page has two links, the second link inserts row
                            ' 1 labelled "1-2" with the item fields copied from row 0.
                            If 健気に回る落札者3件目考慮 >= 2 Then
                                If 健気に回る落札者3件目考慮 = 2 Then
                                    評価する座標 = CInt(Me.DataGridView1.Rows(intAdds - 1).Cells(0).Value)
                                End If
                                ' The number for the label is taken once from the row above on the
                                ' second link, so a third link gives "1-3".
                                DataGridView1.Rows.Insert(intAdds)
                                DataGridView1.Rows(intAdds).Cells(0).Value = 評価する座標 & "-" & 健気に回る落札者3件目考慮
                                DataGridView1.Rows(intAdds).Cells(1).Value = DataGridView1.Rows(intAdds - 1).Cells(1).Value
                                DataGridView1.Rows(intAdds).Cells(2).Value = DataGridView1.Rows(intAdds - 1).Cells(2).Value
                                DataGridView1.Rows(intAdds).Cells(3).Value = DataGridView1.Rows(intAdds - 1).Cells(3).Value
                                DataGridView1.Rows(intAdds).Cells(4).Value = DataGridView1.Rows(intAdds - 1).Cells(4).Value
                                ' Both rows get their counterpart ID from the text between "?t="
                                ' and "&aID" in their own feedback link.
                                DataGridView1.Rows(intAdds - 1).Cells(5).Value = ARGAUCTION_GET_URL5(intAdds - 1).Substring(ARGAUCTION_GET_URL5(intAdds - 1).IndexOf("?t=") + 3, ARGAUCTION_GET_URL5(intAdds - 1).IndexOf("&aID") - ARGAUCTION_GET_URL5(intAdds - 1).IndexOf("?t=") - 3).Trim
                                DataGridView1.Rows(intAdds).Cells(5).Value = 文字列_リンク(0).Substring(文字列_リンク(0).IndexOf("?t=") + 3, 文字列_リンク(0).IndexOf("&aID") - 文字列_リンク(0).IndexOf("?t=") - 3).Trim

                                DataGridView1.Rows(intAdds).Cells(6).Value = "【 未取得 】"
                                DataGridView1.Rows(intAdds).Cells(11).Value = DataGridView1.Rows(intAdds - 1).Cells(11).Value
                                ' The expected row count grows with each inserted row, keeping the
                                ' remaining-count display accurate.
                                intMaxRow = intMaxRow + 1

                            End If
                            intAdds = intAdds + 1
                        End If

                    Next

                    ' A page with no 評価する link keeps its own URL in URL5 and its original contact
                    ' URL, so one slot is still used for that row.
                    If Not bolページ無し落札者無し Then

                        ReDim Preserve ARGAUCTION_GET_URL5(intAdds)
                        ARGAUCTION_GET_URL5(intAdds) = strAddress.ToString
                        ReDim Preserve 取引連絡リスト(intAdds)
                        取引連絡リスト(intAdds) = ARGAUCTION_GET_URL4(intstop)
                        intAdds = intAdds + 1
                    Else
                        bolページ無し落札者無し = False
                    End If

                    ' Remaining pages, computed as expected rows minus slots filled so far.
                    If (intMaxRow - intAdds) = 0 Then
                        lbl_torikomi.Text = "初期データ取込完了"
                    Else
                        lbl_torikomi.Text = "初期データ取込処理中（残り " & CStr(intMaxRow - intAdds) & " 件)"
                    End If

                    intstop += 1

                Next

                Dim int取引連絡 As Integer = 0
                ' URL4 is replaced by the realigned contact list so index i matches grid row i in
                ' the per-row pass.
                ARGAUCTION_GET_URL4 = Nothing

                For Each str取引連絡 In 取引連絡リスト
                    ReDim Preserve ARGAUCTION_GET_URL4(int取引連絡)
                    ARGAUCTION_GET_URL4(int取引連絡) = str取引連絡.ToString
                    int取引連絡 = int取引連絡 + 1
                Next

                RES_ADDRESS2 = ""

            End If

            lbl_torikomi.Text = "取り込みを開始します"

        Catch ex As Exception
            RES_ADDRESS2 = ""
        End Try

    End Function
    'データグリッドビュー内のボタン要素を有効化
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Acts on the current cell's row, which clicking a button cell sets. Process.Start opens
        ' the stored address with the system's default handler. Any failure, such as an empty URL
        ' cell, is ignored.
        Dim DGV As DataGridView = CType(sender, DataGridView)
        Try
            If DGV.Columns(e.ColumnIndex).Name = "【評価】" Then
                'URLを起動
                If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Style.BackColor = Color.MediumSpringGreen Then
                    Dim btnmsg As Long
                    btnmsg = MsgBox("ID【 " & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(5).Value & " 】は" & vbCrLf & "評価不要リストに一致する落札者です。評価画面を表示しますか？", MsgBoxStyle.YesNo, "確認")
                    Select Case btnmsg
                        Case vbYes
                            With DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(8)
                                Diagnostics.Process.Start(.Value)
                            End With

                        Case vbNo
                            'キャンセル処理
                    End Select
                Else
                    With DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(8)
                        Diagnostics.Process.Start(.Value)
                    End With
                End If
            ElseIf DGV.Columns(e.ColumnIndex).Name = "取引連絡" Then
                With DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(9)
                    Diagnostics.Process.Start(.Value)
                End With
            ElseIf DGV.Columns(e.ColumnIndex).Name = "コメントbtn" Then
                ' Copies the comment cell, then puts back only the text form of the clipboard
                ' data.
                Clipboard.SetDataObject(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(12).Value)
                Clipboard.SetDataObject(Clipboard.GetData(DataFormats.Text))
                MsgBox("【下記の内容をコピーしました】" & vbCrLf & vbCrLf & DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(12).Value, MsgBoxStyle.OkOnly, "情報")

            End If
        Catch ex As Exception
        End Try
    End Sub
    '処理停止
    Private Sub btn_allshow_Click(sender As Object, e As EventArgs) Handles btn_allshow.Click
        ' Takes effect at the start of the next row in the per-row pass.
        bol_hatei = True
    End Sub
    '全選択
    Private Sub btn_全て選択_Click(sender As Object, e As EventArgs) Handles btn_全て選択.Click
        ' Alternates between selecting every cell and clearing the selection on each click.
        If zyoutai3 = False Then
            DataGridView1.SelectAll()
            zyoutai3 = True
        Else
            DataGridView1.ClearSelection()
            zyoutai3 = False
        End If

    End Sub
    'COPY処理
    Private Sub btn_クリップ出力_Click(sender As Object, e As EventArgs) Handles btn_クリップ出力.Click
        Try

            ' GetClipboardContent copies the selected cells. Re-setting the clipboard with its
            ' Text data drops the other formats.
            Clipboard.SetDataObject(DataGridView1.GetClipboardContent)   '選択処理
            Clipboard.SetDataObject(Clipboard.GetData(DataFormats.Text))
            MsgBox("コピーしました", MsgBoxStyle.OkOnly, "情報")

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The button caption holds the lock state. Unlocking clears Frozen on all 16 columns, and
    ''' locking again freezes through column 2 as after a scan.
    ''' </summary>
    Private Sub btn_can_Click(sender As Object, e As EventArgs) Handles btn_can.Click
        If btn_can.Text = "列のロックを解除する" Then
            DataGridView1.Columns(0).Frozen = False
            DataGridView1.Columns(1).Frozen = False
            DataGridView1.Columns(2).Frozen = False
            DataGridView1.Columns(3).Frozen = False
            DataGridView1.Columns(4).Frozen = False
            DataGridView1.Columns(5).Frozen = False
            DataGridView1.Columns(6).Frozen = False
            DataGridView1.Columns(7).Frozen = False
            DataGridView1.Columns(8).Frozen = False
            DataGridView1.Columns(9).Frozen = False
            DataGridView1.Columns(10).Frozen = False
            DataGridView1.Columns(11).Frozen = False
            DataGridView1.Columns(12).Frozen = False
            DataGridView1.Columns(13).Frozen = False
            DataGridView1.Columns(14).Frozen = False
            DataGridView1.Columns(15).Frozen = False
            DataGridView1.Columns(2).DividerWidth = 0
            btn_can.Text = "ロック解除中"

        Else
            DataGridView1.Columns(2).Frozen = True
            DataGridView1.Columns(2).DividerWidth = 1
            btn_can.Text = "列のロックを解除する"

        End If


    End Sub
    'フォームを閉じる
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        info評価フォーム = False
        Me.Close()
    End Sub

    '画面の大きさ変更

    Private Sub btn_gamensize_Click(sender As Object, e As EventArgs) Handles btn_gamensize.Click
        ' Each click moves to the next size: height 700, then 850, then 410, and back to 700, at
        ' width 1381.
        zyoutai2 = 0
        WindowState = FormWindowState.Normal

        If zyoutai = 0 Then
            Me.Size = New Size(1381, 700)
            gm_size(0) = 1381
            gm_size(1) = 700
            zyoutai = 1
            Me.Location = New Point(5, 5)
        ElseIf zyoutai = 1 Then
            Me.Size = New Size(1381, 850)
            gm_size(0) = 1381
            gm_size(1) = 850
            zyoutai = 2
        ElseIf zyoutai = 2 Then
            Me.Size = New Size(1381, 410)
            gm_size(0) = 1381
            gm_size(1) = 410
            zyoutai = 0
        End If

    End Sub

    ''' <summary>
    ''' Flips on every change, so the flag follows the check box as long as both start off.
    ''' </summary>
    Private Sub chk_oikake_CheckedChanged(sender As Object, e As EventArgs) Handles chk_oikake.CheckedChanged
        If bolscl = False Then
            bolscl = True
        Else
            bolscl = False
        End If
    End Sub
    Private Sub Form評価_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub

    ''' <summary>
    ''' Mode used by the next 一覧取得. Changing it does not clear rows already shown.
    ''' </summary>
    Private Sub Rbn1_CheckedChanged(sender As Object, e As EventArgs) Handles Rbn1.CheckedChanged
        chk_syubetu = 0
    End Sub

    Private Sub Rbn2_CheckedChanged(sender As Object, e As EventArgs) Handles Rbn2.CheckedChanged
        chk_syubetu = 1
    End Sub

    ''' <summary>
    ''' Opens the refusal-list form only when the shared flag shows none is open. The new instance
    ''' is created on every click even when not shown.
    ''' </summary>
    Private Sub btn_Ass_Click(sender As Object, e As EventArgs) Handles btn_Ass.Click
        Dim frm拒否リスト
        frm拒否リスト = New Form評価拒否リスト
        If info評価拒否フォーム = False Then
            frm拒否リスト.Show()
            info評価拒否フォーム = True
        End If
    End Sub

    ''' <summary>
    ''' Lets only digits and backspace through, so the count check in 一覧取得 can convert typed text.
    ''' "全件" can still be chosen from the list.
    ''' </summary>
    Private Sub cbm_ref_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbm_ref.KeyPress

        If ((e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack) Then
            e.Handled = True
        End If


    End Sub

    ''' <summary>
    ''' Moves focus to the fetch button after a count is picked from the list.
    ''' </summary>
    Private Sub cbm_ref_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbm_ref.SelectedIndexChanged
        btn_取得.Select()
    End Sub

    ''' <summary>
    ''' Same selected-cell copy as btn_クリップ出力, without the message. Any clipboard error is ignored.
    ''' </summary>
    Private Sub コピーToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles コピーToolStripMenuItem.Click
        Try
            Clipboard.SetDataObject(DataGridView1.GetClipboardContent)  '選択処理
            Clipboard.SetDataObject(Clipboard.GetData(DataFormats.Text))
        Catch ex As Exception

        End Try

    End Sub
End Class
