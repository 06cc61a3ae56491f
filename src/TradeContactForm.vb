''' <summary>
''' Stores reusable message texts as files, one per title, in a LOG_FILE2 folder under the current
''' working directory. The body is written through AuctionUtil.CryptText with mode 0 and read back
''' with mode 1. The title combo box is filled with the folder's sorted file names. Choosing a title
''' loads and decodes its file into the body box; saving writes the body under the title's name and
''' then rebuilds the list. Saving and pasting are refused while AuctionUtil.HasPendingUpdate is
''' False, and the opacity choice is shared through AuctionUtil.IsTradeFormSemiTransparent.
''' </summary>
Public Class TradeContactForm

    Public Sub New()
        InitializeComponent()
        ' The close button's handler is attached here at runtime rather than through a Handles
        ' clause like the other controls.
        AddHandler CloseButton.Click, AddressOf CloseButton_Click
    End Sub

    ''' <summary>
    ''' ログの保存
    ''' </summary>
    Public Sub SaveNote()
        ' Any exception in the whole save, such as failing to create the folder or the writer,
        ' only beeps and shows no message; SaveButton_Click still calls LoadLog afterwards.
        Try
            Dim strExeFolder As String
            strExeFolder = System.IO.Directory.GetCurrentDirectory()

            Dim strLogFolderPath As String
            strLogFolderPath = strExeFolder & "\LOG_FILE2"

            Dim strLogFile As String
            ' Same folder with a trailing backslash, used as the prefix to which the file name is
            ' appended.
            strLogFile = strExeFolder & "\LOG_FILE2\"

            Dim defOut As System.IO.StreamWriter = Nothing

            Dim strFile As String = ""
            Dim index1 As Integer = 0
            Dim index2 As Integer = 0
            Dim st As String = ""
            st = cmbタイトル.Text
            index1 = st.IndexOf(".")
            index2 = st.Length

            ' strFile is first the part before the first ".", but the file is named after the whole
            ' title, so "01.取引連絡" is found again by the same text and "01.お礼" stays apart.
            If index1 <> -1 Then
                strFile = st.Substring(0, index1)
            Else
                strFile = st
            End If
            ' Invalid file-name characters become "_", so "a/b" would be saved as "a_b".
            ' SaveButton_Click already rejects titles that this call would change, so here it
            ' normally returns the title unchanged.
            strFile = SanitizeFileName(st)
            Dim count As Integer = 0
            If System.IO.Directory.Exists(strLogFolderPath) Then
                count = System.IO.Directory.GetFiles(strLogFolderPath).Length
            Else
                count = 0
            End If

            ' An existing file of the same name is overwritten in place, and a separate
            ' "overwrite" message is shown; Exit Sub skips the create path below.
            If System.IO.File.Exists(strLogFile & strFile) Then

                Try
                    ' Encoding.Default is also what cmbタイトル_SelectedIndexChanged reads with, so
                    ' the stored characters come back the same.
                    defOut = New System.IO.StreamWriter(strLogFile & strFile, False, System.Text.Encoding.Default)
                    ' Mode 0 here pairs with mode 1 on load. The appended CRLF becomes part of the
                    ' file and is passed back into CryptText on load.
                    defOut.Write(AuctionUtil.CryptText(BodyTextBox.Text, 0) & vbCrLf)
                    defOut.Close()
                    MsgBox("保存完了(上書き)", MsgBoxStyle.OkOnly, "情報")
                    Exit Sub

                Catch ex As Exception
                    ' If the overwrite fails, the writer is closed and execution falls through to
                    ' the create path, which tries writing the same file once more.
                    If defOut IsNot Nothing Then
                        defOut.Close()
                    End If
                End Try

            End If

            strLogFile = strLogFile & strFile
            ' CreateDirectory does nothing when the folder already exists, so only the first save
            ' actually creates LOG_FILE2.
            System.IO.Directory.CreateDirectory(strLogFolderPath)
            ' The writer is created outside the inner Try so Finally only ever closes an opened
            ' writer; a failure to open goes to the outer Catch and beeps.
            defOut = New System.IO.StreamWriter(strLogFile, False, System.Text.Encoding.Default)
            Try
                defOut.Write(AuctionUtil.CryptText(BodyTextBox.Text, 0) & vbCrLf)
            Finally
                defOut.Close()
            End Try

            MsgBox("保存完了", MsgBoxStyle.OkOnly, "情報")

        Catch ex As Exception
            Beep()
        End Try
    End Sub


    ''' <summary>
    ''' Returns the folder's files ordered oldest first by LastWriteTime. A missing folder makes
    ''' GetFiles throw before the Try, so that exception reaches the caller.
    ''' </summary>
    Private Function GetLogFile(ByVal dir As String) As System.IO.FileInfo()
        Dim dirInfo As New System.IO.DirectoryInfo(dir)
        'すべてのファイルのFileInfoを取得する
        Dim files As System.IO.FileInfo() = dirInfo.GetFiles()
        Try
            ' With zero files the bound is -1, giving an empty array that sorts without error.
            Dim dates(files.Length - 1) As DateTime
            For ii As Integer = 0 To files.Length - 1
                dates(ii) = files(ii).LastWriteTime
            Next
            '日付(LastWriteTime)でソート
            System.Array.Sort(Of DateTime, System.IO.FileInfo)(dates, files)
            ' Array.Sort(keys, items) moves each FileInfo along with its date, so files ends up in
            ' date order.
            Return files
        Catch ex As Exception

        End Try
        Return files
    End Function

    ''' <summary> 
    ''' ファイル名を修正する 
    ''' </summary> 
    ''' <param name="fileName">修正ファイル名</param> 
    ''' <returns>修正後ファイル名</returns> 
    Shared Function SanitizeFileName(ByVal fileName As String) As String

        ' Every invalid character is replaced, for example "01:お礼" becomes "01_お礼"; an empty name
        ' comes back empty.
        Dim ret As String = fileName
        For Each c As Char In System.IO.Path.GetInvalidFileNameChars()
            ret = ret.Replace(c, "_")
        Next

        Return ret

    End Function

    ''' <summary>
    ''' ログの取得
    ''' </summary>
    Private Sub LoadLog()
        Try
            Dim strExeFolder As String
            strExeFolder = System.IO.Directory.GetCurrentDirectory()

            Dim strLogFolderPath As String
            strLogFolderPath = strExeFolder & "\LOG_FILE2"

            ' When the folder does not exist, the list and text boxes are left as they are.
            If System.IO.Directory.Exists(strLogFolderPath) Then
                Dim fileinfo = System.IO.Directory.GetFiles(strLogFolderPath)
                'ディレクトリ内のファイルをソート
                System.Array.Sort(fileinfo)
                Dim lCount As Integer = 0
 
                ' UBound of an empty array is -1, so files is declared empty and lCount = -1 marks
                ' an empty folder.
                lCount = UBound(fileinfo)
                Dim files(lCount) As String
                For ii As Integer = 0 To fileinfo.Length - 1
                    files(ii) = System.IO.Path.GetFileName(fileinfo(ii).ToString())
                Next
 
                If lCount <> -1 Then
                    cmbタイトル.DataSource = files
                Else
                    ' With no files left, such as after deleting the last one, the title and body
                    ' are cleared so stale text does not remain beside an empty list.
                    cmbタイトル.Text = ""
                    BodyTextBox.Text = ""
                    cmbタイトル.DataSource = files
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        If AuctionUtil.HasPendingUpdate = False Then
            'ログイン前の使用禁止
            Me.TopMost = False
            AuctionUtil.ShowTrialExpiredDialog()
            Me.TopMost = True
            Exit Sub
        End If
        Dim strBefor As String = ""
        Dim strAfter As String = ""
        strBefor = cmbタイトル.Text

        ' A title containing invalid file-name characters is rejected here, so the name SaveNote
        ' writes always equals the typed title. An empty title passes this check and is caught by
        ' the next one.
        strAfter = SanitizeFileName(cmbタイトル.Text)
        If strBefor <> strAfter Then
            MsgBox("「タイトル」に禁止文字が含まれています")
            Exit Sub
        End If
        If cmbタイトル.Text = "" Then
            MsgBox("「タイトル」が未入力です")
            Exit Sub
        End If
        ' The placeholder prompt counts as no title.
        If cmbタイトル.Text = "タイトルを入力して下さい" Then
            MsgBox("「タイトル」が未入力です")
            Exit Sub
        End If
        If BodyTextBox.Text = "" Then
            MsgBox("「本文」が未入力です")
            Exit Sub
        End If
        If AuctionUtil.CryptPassword = "" Then
            AuctionUtil.ShowHiddenForm()
        End If
        ' SaveNote then LoadLog, so a newly created title shows up in the list straight away.
        SaveNote()
        LoadLog()
        cmbタイトル.Focus()
    End Sub

    Private Sub TradeContactForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Try
            Dim strExeFolder As String
            strExeFolder = System.IO.Directory.GetCurrentDirectory()

            Dim strLogFolderPath As String
            strLogFolderPath = strExeFolder & "\LOG_FILE2"
            Dim count As Integer = 0

            ' The form is always placed at screen position (10,10) when shown.
            Me.Location = New Point(10, 10)

            If System.IO.Directory.Exists(strLogFolderPath) Then
                Dim fileinfo = System.IO.Directory.GetFiles(strLogFolderPath)

                'ディレクトリ内のファイルをソート
                System.Array.Sort(fileinfo)

                ' Same listing steps as LoadLog; an empty folder gives count = -1 and an empty
                ' list.
                count = UBound(fileinfo)
                Dim files(count) As String
                For ii As Integer = 0 To fileinfo.Length - 1
                    files(ii) = System.IO.Path.GetFileName(fileinfo(ii).ToString())
                Next
                cmbタイトル.DataSource = files
                ' cmb評価 becomes select-only here, inside the folder check, so it stays editable
                ' while LOG_FILE2 does not exist.
                cmb評価.DropDownStyle = ComboBoxStyle.DropDownList

            End If

            ' Setting Checked raises CheckedChanged, which applies the opacity and writes the same
            ' value back to AuctionUtil.IsTradeFormSemiTransparent.
            If AuctionUtil.IsTradeFormSemiTransparent = True Then
                SemiTransparentRadio.Checked = True
            Else
                OpaqueRadio.Checked = True
            End If

            cmbタイトル.Focus()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Only clears the boxes; no file is touched until a new title is saved.
        cmbタイトル.Text = ""
        BodyTextBox.Text = ""
        cmbタイトル.Focus()
    End Sub

    ''' <summary>
    ''' Same listing as LoadLog, but it leaves the text boxes alone when the folder is empty and has
    ''' no Try, so exceptions reach the caller.
    ''' </summary>
    Private Sub ListLogFiles(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strExeFolder As String
        strExeFolder = System.IO.Directory.GetCurrentDirectory()

        Dim strLogFolderPath As String
        strLogFolderPath = strExeFolder & "\LOG_FILE2"
        Dim count As Integer = 0
        If System.IO.Directory.Exists(strLogFolderPath) Then
            Dim fileinfo = System.IO.Directory.GetFiles(strLogFolderPath)

            'ディレクトリ内のファイルをソート
            System.Array.Sort(fileinfo)

            count = UBound(fileinfo)
            Dim files(count) As String
            For ii As Integer = 0 To fileinfo.Length - 1
                files(ii) = System.IO.Path.GetFileName(fileinfo(ii).ToString())
            Next
            cmbタイトル.DataSource = files
        End If
    End Sub

    Private Sub PasteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PasteButton.Click
        If AuctionUtil.HasPendingUpdate = False Then
            'ログイン前の使用禁止
            Me.TopMost = False
            AuctionUtil.ShowTrialExpiredDialog()
            Me.TopMost = True
            Exit Sub
        End If
        Dim inputElements As HtmlElementCollection
        Dim index As Integer
        Try
            index = 0
            ' Rating text maps to 5 (best) down to 1 (worst); any other text, including empty,
            ' leaves 0.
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

            ' Needs AuctionForm's page to have elements named "comment" and "rating". If either is
            ' absent, or the browser has no document, the exception is caught and focus returns to
            ' the title.
            inputElements = My.Forms.AuctionForm.MainBrowser.Document.All.GetElementsByName("comment")
            inputElements(0).SetAttribute("VALUE", BodyTextBox.Text)

            inputElements = My.Forms.AuctionForm.MainBrowser.Document.All.GetElementsByName("rating")
            ' The Integer is converted to text for SetAttribute, so "良い" sends "4".
            inputElements(0).SetAttribute("VALUE", index)

            cmbタイトル.Focus()
        Catch ex As Exception
            cmbタイトル.Focus()
        End Try
    End Sub

    Private Sub HintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HintButton.Click
        MsgBox("◆こちらのフォームでは「取引連絡」に使用する文章を""タイトル別""に保存することが出来ます" & vbCrLf & vbCrLf &
               "◆「タイトル」の先頭に数字等を入れておくと、並べ替えが出来ます" & vbCrLf &
               "例)　01取引連絡" & vbCrLf & vbCrLf &
               "◆ここで保存される情報は""暗号化""され、通常、" & vbCrLf &
               "保存者以外が参照することは出来ません。" & vbCrLf &
               "そしてこの「dallanor」を介してのみ閲覧することが出来ます。" & vbCrLf & vbCrLf &
               "◆「初期設定」画面での設定によりフォームを開く再にパスワードを求めることも出来ます。" & vbCrLf & vbCrLf &
               "------------------------------------------------------------" & vbCrLf &
               "◆「メッセージ一覧」から過去の取引連絡を選択した場合に、" & vbCrLf &
               """Windows XP以外""のOSでは、" & vbCrLf &
               "「正しい手順でアクセスされていません。」と表示される場合があります。" & vbCrLf & vbCrLf &
               "これを解決するには、" & vbCrLf &
               "Internet Explorerを開き「ツール」→「インターネット オプション」→「セキュリティー」タブの中にある" & vbCrLf &
               "「保護モードを有効にする(Internet Explorer の再開が必要)」チェックを外し「OK」ボタンを押下して下さい。" & vbCrLf &
               "これにより正しく、表示出来るようになります" & vbCrLf & vbCrLf &
               "※この機能はWindows XP板のInternet Explorerでは選択出来ません" & vbCrLf &
               "(チェック自体が存在しない)")
    End Sub

    Private Sub cmbタイトル_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbタイトル.SelectedIndexChanged
        Dim strExeFolder As String
        strExeFolder = System.IO.Directory.GetCurrentDirectory()

        Dim strLogFolderPath As String
        strLogFolderPath = strExeFolder & "\LOG_FILE2"

        Dim strLogFile As String
        strLogFile = strExeFolder & "\LOG_FILE2\"

        Dim defIn As System.IO.StreamReader = Nothing
        Try
            ' The combo text is used directly as the file name, matching the name SaveNote writes.
            ' A typed title with no file leaves the body unchanged.
            If System.IO.File.Exists(strLogFile & cmbタイトル.Text) Then
                defIn = New System.IO.StreamReader(strLogFile & cmbタイトル.Text, System.Text.Encoding.Default)
                ' Mode 1 reverses the mode 0 used by SaveNote.
                BodyTextBox.Text = AuctionUtil.CryptText(defIn.ReadToEnd(), 1)
                defIn.Close()
            End If
        Catch ex As Exception
            ' On a read or decode failure the reader is closed if it was opened, and the body
            ' keeps its previous text.
            Beep()
            If defIn IsNot Nothing Then
                defIn.Close()
            End If
        End Try
    End Sub

    Private Sub TradeContactForm_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        AuctionUtil.IsTradeContactFormOpen = False
    End Sub

    Private Sub cmb評価_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb評価.SelectedIndexChanged
        cmbタイトル.Focus()
    End Sub

    Private Sub BodyTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BodyTextBox.TextChanged
        Dim strlen As Integer
        ' Recounted on every change, so loads from a file update the count as well as typing does.
        strlen = AuctionUtil.GetShiftJisByteCount(BodyTextBox.Text)
        LengthTextBox.Text = strlen & "/字"
    End Sub

    Private Sub cmbタイトル_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles cmbタイトル.PreviewKeyDown
        ' The placeholder prompt is cleared on the first key press, so it never becomes part of a
        ' saved title.
        If cmbタイトル.Text = "タイトルを入力して下さい" Then
            cmbタイトル.Text = ""
        End If
    End Sub

    Private Sub BodyTextBox_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles BodyTextBox.PreviewKeyDown
        If BodyTextBox.Text = "本文を入力して下さい" Then
            BodyTextBox.Text = ""
        End If
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Dim strExeFolder As String
        strExeFolder = System.IO.Directory.GetCurrentDirectory()

        Dim strLogFolderPath As String
        strLogFolderPath = strExeFolder & "\LOG_FILE2\"
        ' The title is used unsanitized; a name that matches no file leads to the "not found"
        ' message.
        Dim strLogFile As String = strLogFolderPath & cmbタイトル.Text

        If System.IO.File.Exists(strLogFile) = True Then

            Try
                If MessageBox.Show("データを削除しますか？", "確認", _
         MessageBoxButtons.YesNo) = DialogResult.No Then
                    Exit Sub
                End If
                ' Deletion happens only after the user answers Yes.
                System.IO.File.Delete(strLogFile)
                MsgBox("削除しました")
                ' LoadLog rebuilds the list and, when no files remain, clears both boxes.
                LoadLog()
                cmbタイトル.Focus()
            Catch ex As Exception
                MsgBox("削除に失敗しました。" & vbCrLf & "ファイルを削除する権限がない可能性があります")
                Exit Sub
            End Try

        Else
            MsgBox("データが見つかりません")
            Exit Sub
        End If


    End Sub

    Private Sub ClipboardButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClipboardButton.Click
        Try

            ' Clipboard.SetText throws for an empty string, so an empty body is silently ignored
            ' here.
            Clipboard.SetText(BodyTextBox.Text)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub SemiTransparentRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SemiTransparentRadio.CheckedChanged
        ' The chosen opacity is kept in AuctionUtil.IsTradeFormSemiTransparent and restored from it on Shown.
        Me.Opacity = 0.85
        AuctionUtil.IsTradeFormSemiTransparent = True
    End Sub

    Private Sub OpaqueRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpaqueRadio.CheckedChanged
        Me.Opacity = 1
        AuctionUtil.IsTradeFormSemiTransparent = False
    End Sub

    Private Sub ScreenSizeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScreenSizeButton.Click
        ' Each click cycles the height 637, 837, 437 and back, keeping the width at 587.
        If index_size = 0 Then
            Me.Size = New Size(587, 637)
            index_size = 1
        ElseIf index_size = 1 Then
            Me.Size = New Size(587, 837)
            index_size = 2
        ElseIf index_size = 2 Then
            Me.Size = New Size(587, 437)
            index_size = 0
        End If
    End Sub

    ''' <summary>
    ''' Tracks the next step of the size cycle, not the form's actual size; 0 means the next click
    ''' sets 637.
    ''' </summary>
    Dim index_size As Integer = 0
End Class
