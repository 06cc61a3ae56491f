' Keeps message texts as one file per title in a LOG_FILE2 folder under the current directory,
' loads them back into the body box, and pushes the body plus a rating into the page shown in
' Form1's WebView. Saving and loading both go through PUB_FUC暗号化, with mode 0 on write and 1 on
' read, and both use the system default encoding, so the pair must stay matched. The title combo
' doubles as the file list: each save or delete rebuilds it from the folder, and selecting an
' entry reads that file into the body. Option Compare Text makes every string = test and Select
' Case here ignore case, including the placeholder and invalid-character checks.
Option Compare Text

Public Class Form取引連絡

    ''' <summary>
    ''' Holds the current height step for btn_gamensize_Click: 0 is 437, 1 is 637 and 2 is 837. The
    ''' Shown handler sets it to 2 to match the 837 height it applies.
    ''' </summary>
    Dim zyoutai As Integer = 0

    ''' <summary>
    ''' Writes the body, encrypted, to LOG_FILE2\&lt;title&gt; under the process's current
    ''' directory. Any failure ends the save with an error message.
    ''' </summary>
    Public Sub subLogFile_Write()

        Try
            '*************************************
            '取引ログ格納ファイルに書き込み開始
            '*************************************

            'ファイルパスの設定
            Dim p As String = System.IO.Directory.GetCurrentDirectory
            'タイトル別のログ保管フォルダパスを設定します
            Dim LOG_FILE2 As String = p & "\LOG_FILE2" '
            'タイトル別のログファイルフォルダパスを設定します
            Dim LOG_FILE As String = p & "\LOG_FILE2\"

            'pub変数初期化
            '保存時オブジェクト名(分離)初期化
            Dim pubRet As String = ""
            Dim cntピリオド As Integer = 0
            Dim objectname As String = ""

            objectname = cmbタイトル.Text
            ' IndexOf gives -1 with no period and 0 when the title starts with one. For example,
            ' "01.お礼" gives 2.
            cntピリオド = objectname.IndexOf(".")

            'ピリオドの位置が:
            '1.ピリオドが見つからない:saveabject=objectnameをそのままファイル名に
            '2.先頭の場合:.より前は空になる
            '3.それ以外:.より前を使用する

            'ファイル名の長さを取得する
            pubRet = objectname
            Dim FileNameLen As Integer = pubRet.Length

            Dim tmpFileName As String = ""
            ' tmpFileName is the text before the first period, but the file is named after the
            ' whole title, so loading and deleting find it by the same text and "01.お礼" and
            ' "01.発送" stay two files.
            If cntピリオド <> -1 Then
                '区切り文字あり=拡張子の場合
                'ファイル名の.より前を取得
                tmpFileName = objectname.Substring(0, cntピリオド)
            Else
                'ピリオドが見つからない場合は無効な名前じゃないかぎりそのまま入力
                tmpFileName = objectname
            End If

            ' The file name is the whole title with invalid characters turned into underscores.
            ' btn登録_Click rejects such titles, so here this normally equals the title itself,
            ' which is the text that loading and deleting use as the path.
            Dim saveabject As String = ValidFileName(objectname)

            'ログ保管フォルダが存在する場合はファイル一覧を取得する
            If System.IO.Directory.Exists(LOG_FILE2) = True Then
                Dim files() As String
                files = System.IO.Directory.GetFiles(LOG_FILE2)
                Dim filecnt As Integer = files.Length
            End If

            '名前が重複する場合の処理
            If System.IO.File.Exists(LOG_FILE & saveabject) = True Then
                Try
                    Dim objStreamWriter As System.IO.StreamWriter

                    'タイトル別のログファイルフォルダにログファイルを保存します
                    '上書き　暗号化してから保存します
                    '----------------------------------------------------------------
                    'ObjectNameがLOG_FILE2に存在する場合は古いファイルを新しいものに上書きする
                    objStreamWriter = New System.IO.StreamWriter(LOG_FILE & saveabject, False, System.Text.Encoding.Default)
                    Try
                        ' A CRLF follows the encrypted text, so the text that
                        ' cmbタイトル_SelectedIndexChanged reads back and passes to mode 1 ends with
                        ' that CRLF.
                        objStreamWriter.Write(PUB_FUC暗号化(txt本文.Text, 0) & vbCrLf)
                    Finally
                        ' Closing in Finally releases the file handle even when Write throws, and
                        ' the exception still reaches the Catch.
                        objStreamWriter.Close()
                    End Try
                    MsgBox("保存完了(上書き)", MsgBoxStyle.OkOnly, "情報")
                    Exit Sub

                    '----------------------------------------------------------------
                Catch ex As Exception

                End Try
            End If

            ' From here LOG_FILE is the full file path, not the folder prefix.
            LOG_FILE &= saveabject
            '保存用のログ保管フォルダを作成する(存在する場合は何もしない)
            System.IO.Directory.CreateDirectory(LOG_FILE2)
            Dim objStreamWriter2 As System.IO.StreamWriter
            '----------------------------------------------------------------
            '暗号化してから保存します
            objStreamWriter2 = New System.IO.StreamWriter(LOG_FILE, False, System.Text.Encoding.Default)
            Try
                objStreamWriter2.Write(PUB_FUC暗号化(txt本文.Text, 0) & vbCrLf)
            Finally
                objStreamWriter2.Close()
            End Try

            '新規保存完了を通知
            MsgBox("保存完了", MsgBoxStyle.OkOnly, "情報")
        Catch ex As Exception
            ' Failures outside the inner Try land here, including folder creation and the new-file
            ' write.
            MsgBox("保存に失敗しました。" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー")
        End Try

    End Sub


    ''' <summary>
    ''' Returns the folder's files from oldest to newest last write time. Array.Sort(keys, items)
    ''' reorders files2 in step with its dates. If sorting throws, the GoTo path returns them in the
    ''' order GetFiles gave. For an empty folder, TempList(-1) has no elements and an empty array
    ''' comes back.
    ''' </summary>
    Private Function GetFilesOrderByDate(ByVal Path As String) As System.IO.FileInfo()

        Dim ProcessInfo As New System.IO.DirectoryInfo(Path)
        Dim files() As System.IO.FileInfo
        Dim files2() As System.IO.FileInfo
        files2 = ProcessInfo.GetFiles
        Try
            Dim TempList(files2.Length - 1) As DateTime
            For i As Integer = 0 To files2.Length - 1
                TempList(i) = files2(i).LastWriteTime
            Next

            'ファイル更新日で昇順にする

            Array.Sort(TempList, files2)

            files = files2      '並び替えたので上書き
        Catch ex As Exception
            GoTo A
        End Try
        GoTo B

A:
        files = files2      '並び替えないで上書き

B:
        Return files

    End Function
    ''' <summary>
    ''' Each character that Path rejects in a file name is replaced everywhere it occurs, so the
    ''' length never changes. For example, "a:b?c" becomes "a_b_c", and an empty string stays empty.
    ''' </summary>
    Public Shared Function ValidFileName(ByVal s As String) As String

        Dim t As String = s

        'Pathクラスからファイル名に使えない文字の一覧を取得する
        Dim c As Char() = System.IO.Path.GetInvalidFileNameChars

        'ファイル名に使えない文字をすべて_に置き換える
        For Each a As Char In c
            t = t.Replace(CStr(a), "_")
        Next

        Return t

    End Function
    ''' <summary>
    ''' Rebuilds the title list from the file names in LOG_FILE2. If the folder is missing, the
    ''' combo is left as it was, and any exception is swallowed.
    ''' </summary>
    Private Sub subコンボ更新()
        Try

            '過去メッセージ一覧をＣＯＭＢＯ設定
            'ファイルパスの設定
            Dim p As String = System.IO.Directory.GetCurrentDirectory
            'タイトル別のログ保管フォルダパスを設定します
            Dim LOG_FILE3 As String = p & "\LOG_FILE2" '
            Dim files4 As Object
            Dim files5() As String
            Dim filecnt As Integer = 0
            If System.IO.Directory.Exists(LOG_FILE3) = True Then
                files4 = System.IO.Directory.GetFiles(LOG_FILE3)
                ' All entries share one folder, so sorting full paths orders them by file name.
                ' Titles that start with 01, 02 and so on list in that order.
                Array.Sort(files4)
                ' UBound is Length - 1, so an empty folder gives -1 and the ReDim makes an empty
                ' array.
                filecnt = UBound(files4)
                ReDim files5(filecnt)
                For i As Integer = 0 To files4.Length - 1
                    files5(i) = System.IO.Path.GetFileName(files4(i).ToString)
                Next i
                If filecnt <> -1 Then
                    ' Binding a non-empty list selects its first entry, which loads that file's
                    ' body through cmbタイトル_SelectedIndexChanged.
                    cmbタイトル.DataSource = files5
                Else
                    'タイトルと本文の初期化
                    cmbタイトル.Text = ""
                    ' With no files left there is nothing to load, so the title and body are
                    ' cleared before the empty list is bound.
                    txt本文.Text = ""
                    cmbタイトル.DataSource = files5
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub btn登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn登録.Click

        ' When kakinninsyo is False, only PUB_sub期限チェック runs. TopMost is lowered around that call
        ' so any window it opens can come above this form.
        If kakinninsyo = False Then

            '--------------------OK-----------------------
            '--　＃タイアル取り消し／呼び出し元へ　　　--

            TopMost = False
            PUB_sub期限チェック()
            TopMost = True

            Exit Sub
        End If

        '■□■□■□確認処理□■□■□■□
        'ファイル名禁止文字の確認

        '禁止文字を含むなら変換がはいる
        Dim StrObjectName As String = ""
        Dim strファイル名 As String = ""

        strファイル名 = cmbタイトル.Text

        ' Comparing the title with its sanitized form detects invalid characters, because any
        ' replacement makes them differ: "a/b" versus "a_b". An empty title passes this check and
        ' is caught by the next one.
        StrObjectName = Form取引連絡.ValidFileName(cmbタイトル.Text)
        If strファイル名 = StrObjectName Then
            'OK
        Else
            MsgBox("「タイトル」に禁止文字が含まれています")
            Exit Sub
        End If

        If cmbタイトル.Text = "" Then
            MsgBox("「タイトル」が未入力です")
            Exit Sub
        End If

        ' The placeholder text counts as an empty title.
        If cmbタイトル.Text = "タイトルを入力して下さい" Then
            MsgBox("「タイトル」が未入力です")
            Exit Sub
        End If
        If txt本文.Text = "" Then
            MsgBox("「本文」が未入力です")
            Exit Sub
        End If

        ' When info_GEKI_K is empty, PUB_sub初期設定保存実行 runs before the write.
        If info_GEKI_K = "" Then
            PUB_sub初期設定保存実行()
        End If

        ' The write comes first and the list is rebuilt after it, so a newly saved title shows up
        ' in the combo.
        subLogFile_Write()

        subコンボ更新()

        cmbタイトル.Focus()

    End Sub

    Private Sub Form取引連絡_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown


        ' Exceptions anywhere in this setup are swallowed, and the steps after the failing one are
        ' skipped.
        Try
            '位置調整
            Me.Location = New Point(10, 10)

            '*************************************
            '取引ログ格納ファイルからコンボへの読み込処理開始
            '*************************************
            'ファイルパスの設定
            Dim p As String = System.IO.Directory.GetCurrentDirectory
            'タイトル別のログ保管フォルダパスを設定します
            Dim LOG_FILE3 As String = p & "\LOG_FILE2" '
            Dim files4 As Object
            Dim files5() As String

            If System.IO.Directory.Exists(LOG_FILE3) = True Then
                files4 = System.IO.Directory.GetFiles(LOG_FILE3)
                Array.Sort(files4)
                Dim filecnt As Integer = UBound(files4)
                ReDim files5(filecnt)
                For i As Integer = 0 To files4.Length - 1
                    files5(i) = System.IO.Path.GetFileName(files4(i).ToString)
                Next i
                cmbタイトル.DataSource = files5
                ' The rating combo becomes list-only only when the log folder exists.
                cmb評価.DropDownStyle = ComboBoxStyle.DropDownList
            End If

            ' Checking a radio button raises its CheckedChanged handler, which sets Opacity and
            ' writes infoRdi_toumei back, so the stored choice is reapplied.
            If infoRdi_toumei = True Then
                radi_hantomei.Checked = True
            Else
                radi_futoumei.Checked = True
            End If

            Me.Size = New Size(587, 837)

            zyoutai = 2

            cmbタイトル.Focus()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btn新規_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn新規.Click
        cmbタイトル.Text = ""
        txt本文.Text = ""

        cmbタイトル.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds the list the same way as subコンボ更新, but leaves the title and body alone when the
    ''' folder is empty.
    ''' </summary>
    Private Sub cmbタイトル_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs)

        '過去メッセージ一覧をＣＯＭＢＯ設定
        'ファイルパスの設定
        Dim p As String = System.IO.Directory.GetCurrentDirectory
        'タイトル別のログ保管フォルダパスを設定します
        Dim LOG_FILE3 As String = p & "\LOG_FILE2" '
        Dim files4 As Object
        Dim files5() As String

        If System.IO.Directory.Exists(LOG_FILE3) = True Then
            files4 = System.IO.Directory.GetFiles(LOG_FILE3)
            Array.Sort(files4)
            Dim filecnt As Integer = UBound(files4)
            ReDim files5(filecnt)
            For i As Integer = 0 To files4.Length - 1
                files5(i) = System.IO.Path.GetFileName(files4(i).ToString)
            Next i
            cmbタイトル.DataSource = files5
        End If
    End Sub

    Private Sub btnコピー_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnコピー.Click

        If kakinninsyo = False Then

            '--------------------OK-----------------------
            '--　＃タイアル取り消し／呼び出し元へ　　　--

            TopMost = False

            PUB_sub期限チェック()

            TopMost = True

            Exit Sub
        End If

        Dim index As Integer = 0
        Try
            ' Maps the rating text to 5 through 1. Text that matches no case leaves index at 0.
            Select Case cmb評価.Text
                Case "非常に良い"
                    index = 5
                Case "良い"
                    index = 4
                Case "どちらでもない"
                    index = 3
                Case "悪い"
                    index = 2
                Case "非常に悪い"
                    index = 1
            End Select

            'WebView1のページの最初の comment に本文、最初の rating に評価を入れます
            Form1.WebView1_ExeScriptAsync("document.getElementsByName('comment')[0].value = '" & txt本文.Text.Replace("\", "\\").Replace("'", "\'").Replace(vbCr, "\r").Replace(vbLf, "\n") & "';")
            Form1.WebView1_ExeScript_NaviWeit()
            ' The rating goes in as the digit from the Select Case, for example '4' for 良い.
            Form1.WebView1_ExeScriptAsync("document.getElementsByName('rating')[0].value = '" & index & "';")
            Form1.WebView1_ExeScript_NaviWeit()

            cmbタイトル.Focus()
        Catch ex As Exception
            cmbタイトル.Focus()
        End Try
    End Sub

    Private Sub btnヒント_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnヒント.Click
        MsgBox("◆こちらのフォームでは「取引連絡」に使用する文章を""タイトル別""に保存することが出来ます" & vbCrLf & vbCrLf & _
        "◆「タイトル」の先頭に数字等を入れておくと、並べ替えが出来ます" & vbCrLf & _
        "例)" & "　01取引連絡" & vbCrLf & vbCrLf & _
        "◆ここで保存される情報は""暗号化""され、通常、" & vbCrLf & "保存者以外が参照することは出来ません。" & vbCrLf & "そしてこの「dallanor」を介してのみ閲覧することが出来ます。" & vbCrLf & vbCrLf & _
        "◆「初期設定」画面での設定によりフォームを開く再にパスワードを求めることも出来ます。" & vbCrLf & vbCrLf & _
        "------------------------------------------------------------" & vbCrLf & _
        "◆「メッセージ一覧」から過去の取引連絡を選択した場合に、" & vbCrLf & """Windows XP以外""のOSでは、" & vbCrLf & _
        "「正しい手順でアクセスされていません。」と表示される場合があります。" & vbCrLf & vbCrLf & _
        "これを解決するには、" & vbCrLf & "Internet Explorerを開き「ツール」→「インターネット オプション」→「セキュリティー」タブの中にある" & vbCrLf & "「保護モードを有効にする(Internet Explorer の再開が必要)」チェックを外し「OK」ボタンを押下して下さい。" & vbCrLf & "これにより正しく、表示出来るようになります" & vbCrLf & vbCrLf & "※この機能はWindows XP板のInternet Explorerでは選択出来ません" & vbCrLf & "(チェック自体が存在しない)")
    End Sub

    Private Sub cmbタイトル_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbタイトル.SelectedIndexChanged

        'ファイルが存在しなければ終了
        '暗号化データを読み込みする
        'ファイルパスの設定
        Dim p As String = System.IO.Directory.GetCurrentDirectory
        'タイトル別のログ保管フォルダパスを設定します
        Dim LOG_FILE2 As String = p & "\LOG_FILE2" '
        'タイトル別のログファイルフォルダパスを設定します
        Dim LOG_FILE As String = p & "\LOG_FILE2\"

        Dim objStreamReader As System.IO.StreamReader = Nothing

        Try
            ' The path uses the raw combo text. A title with no matching file leaves the body as
            ' it is.
            If System.IO.File.Exists(LOG_FILE & cmbタイトル.Text) Then
                objStreamReader = New System.IO.StreamReader(LOG_FILE & cmbタイトル.Text, System.Text.Encoding.Default)
                ' Mode 1 is the counterpart of the mode 0 used when saving.
                txt本文.Text = PUB_FUC暗号化(objStreamReader.ReadToEnd, 1)
                objStreamReader.Close()
            End If
        Catch ex As Exception
            ' On a read or decrypt error, the reader is closed and the body keeps its previous
            ' text.
            If objStreamReader IsNot Nothing Then
                objStreamReader.Close()
            End If
        End Try

    End Sub

    Private Sub btn_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_close.Click
        ' Close raises Closing, which also clears the flag. The handler there covers every other
        ' way the form is closed.
        info取引連絡フォーム = False
        Close()
    End Sub

    Private Sub Form取引連絡_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        info取引連絡フォーム = False
    End Sub

    Private Sub cmb評価_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb評価.SelectedIndexChanged
        cmbタイトル.Focus()
    End Sub

    Private Sub txt本文_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt本文.TextChanged
        ' The count comes from PUB_LenB and is shown with the suffix /字.
        Dim cnt文字数 As Integer = PUB_LenB(txt本文.Text) '文字数カウント処理
        txtlen.Text = cnt文字数 & "/字"
    End Sub

    Private Sub cmbタイトル_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles cmbタイトル.PreviewKeyDown

        ' The placeholder is cleared on the first key press so that typing replaces it.
        If cmbタイトル.Text = "タイトルを入力して下さい" Then
            cmbタイトル.Text = ""
        End If

    End Sub

    Private Sub txt本文_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txt本文.PreviewKeyDown

        If txt本文.Text = "本文を入力して下さい" Then
            txt本文.Text = ""
        End If

    End Sub

    Private Sub btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del.Click
        '選択したタイトルのデータを削除
        Dim sfile削除 As String
        ' The path is built from the raw title, as in loading, so it matches files saved under
        ' titles that passed the invalid-character check.
        sfile削除 = System.IO.Directory.GetCurrentDirectory & "\LOG_FILE2\" & cmbタイトル.Text

        If IO.File.Exists(sfile削除) = True Then
            Try
                Dim res As DialogResult = MessageBox.Show("データを削除しますか？", "確認", MessageBoxButtons.YesNo)

                If res = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                '削除実行
                System.IO.File.Delete(sfile削除)
                MsgBox("削除しました")
                ' After deletion the list is rebuilt. If the folder is now empty, subコンボ更新 also
                ' clears the title and body.
                subコンボ更新()
                cmbタイトル.Focus()
            Catch ex As Exception
                ' After the message the form stays open.
                MsgBox("削除に失敗しました。" & vbCrLf & "ファイルを削除する権限がない可能性があります")
                Exit Sub
            End Try
        Else
            MsgBox("データが見つかりません")
            Exit Sub
        End If
    End Sub

    Private Sub btn_crip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_crip.Click
        'クリップボードへコピー
        Try
            ' SetText throws for an empty string. The Catch returns, so an empty body leaves the
            ' clipboard unchanged.
            System.Windows.Forms.Clipboard.SetText(txt本文.Text)
        Catch ex As Exception
            Return
        End Try
    End Sub

    Private Sub radi_hantomei_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radi_hantomei.CheckedChanged
        Me.Opacity = 0.85
        infoRdi_toumei = True
    End Sub

    Private Sub radi_futoumei_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radi_futoumei.CheckedChanged
        Me.Opacity = 1
        infoRdi_toumei = False
    End Sub

    Private Sub btn_gamensize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_gamensize.Click
        ' Each click moves one step through 437 → 637 → 837 → 437. Any other value of zyoutai
        ' leaves the size as it is.
        If zyoutai = 0 Then
            Me.Size = New Size(587, 637)
            zyoutai = 1
        ElseIf zyoutai = 1 Then
            Me.Size = New Size(587, 837)
            zyoutai = 2
        ElseIf zyoutai = 2 Then
            Me.Size = New Size(587, 437)
            zyoutai = 0
        End If
    End Sub

    Private Sub コピーToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Clipboard.SetDataObject(txt本文.Text)
            ' The text is read back in Text format and stored again. Any exception is swallowed.
            Clipboard.SetDataObject(Clipboard.GetData(DataFormats.Text))
        Catch ex As Exception
            Return

        End Try
    End Sub

    Private Sub 全選択ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        txt本文.Focus()
        txt本文.SelectAll()
    End Sub

    Private Sub txt本文_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txt本文.KeyDown
        ' Ctrl+A selects the whole body text.
        If e.KeyCode = Keys.A AndAlso e.Control Then
            CType(sender, TextBox).SelectAll()
        End If
    End Sub
End Class
