' Lets the user view, edit, save and copy a one-column list kept in NO_ASSESS.dat. On load, and
' again after each save, the grid is filled from the array returned by fnc_不必要取得. Saving joins the
' trimmed, non-blank cells with CrLf, overwrites the file and sets 評価拒否リスト更新 to True. Closing sets
' info評価拒否フォーム to False.
Option Compare Text
Imports System.IO
Imports System.Web.HttpUtility
Imports System.Text
Imports System.Runtime.InteropServices '*****VB2005用に必要*****'
Imports System.Windows.Forms
Public Class Form評価拒否リスト
    Private Sub btn_toziru_Click(sender As Object, e As EventArgs) Handles btn_toziru.Click
        info評価拒否フォーム = False
        Me.Close()
    End Sub
    Private Sub btn_kiroku_Click(sender As Object, e As EventArgs) Handles btn_kiroku.Click
        Dim objWriter As StreamWriter
        Dim strpath As String
        ' The path follows the process's current directory at save time, not the executable's
        ' folder.
        strpath = System.IO.Directory.GetCurrentDirectory() & "\NO_ASSESS.dat"
        Dim simu_Count As Integer     '現在の件数
        Dim i As Integer
        Dim w_str As String
        simu_Count = DataGridView1.RowCount
        i = 0
        w_str = ""
        評価拒否リスト更新 = True

        Try

            For i = 0 To simu_Count - 1
                If Trim(DataGridView1.Rows(i).Cells(0).Value) <> "" Then
                    ' An entry gets a trailing CrLf unless it is in the grid's last row; e.g. rows
                    ' "A", "B" and a blank final row give "A" CrLf "B" CrLf.
                    If i <> simu_Count - 1 Then
                        w_str = w_str & Trim(DataGridView1.Rows(i).Cells(0).Value) & ControlChars.CrLf
                    Else
                        w_str = w_str & Trim(DataGridView1.Rows(i).Cells(0).Value)
                    End If

                End If
            Next

            'オブジェクトを作成する
            objWriter = New StreamWriter(strpath, False, Encoding.Default)
            objWriter.Write(w_str)
            objWriter.Close()


        Catch ex As Exception
            'エラー処理
            MsgBox(ex.Message, vbOKOnly, "エラー")
            ' Returning here skips the success message and the grid reload.
            Exit Sub

        End Try
        MsgBox("記録しました")

        'データグリッドビューを一旦クリア
        Dim Hituyou() As String = Nothing
        Dim k As Integer = 0
        DataGridView1.Rows.Clear()
        If fnc_不必要取得(Hituyou) Then
            Try
                ' If the array is still Nothing, UBound throws and the empty Catch leaves the grid
                ' cleared.
                For j = 0 To UBound(Hituyou)
                    ' Inserting at NewRowIndex keeps the blank new-row line at the bottom, so row
                    ' k is the one just added.
                    DataGridView1.Rows.Insert(DataGridView1.NewRowIndex)
                    DataGridView1.Rows(k).Cells(0).Value = Hituyou(j)
                    k = 1 + k
                Next
            Catch
            End Try
        End If

    End Sub

    Private Sub Form評価拒否リスト_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim Hituyou() As String = Nothing
        Dim j As Integer = 0     '評価対象者数
        If fnc_不必要取得(Hituyou) Then
            Try
                For i = 0 To UBound(Hituyou)
                    'データグリッドビューの更新
                    DataGridView1.Rows.Insert(DataGridView1.NewRowIndex)
                    DataGridView1.Rows(j).Cells(0).Value = Hituyou(i)
                    j = j + 1
                Next
            Catch
            End Try
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            DataGridView1.SelectAll()     'データグリッドのすべての行を選択
            'クリップボードにコピー
            System.Windows.Forms.Clipboard.SetDataObject(DataGridView1.GetClipboardContent)
            'クリップボードの文字列を取得し、テキストとして設定し直す
            System.Windows.Forms.Clipboard.SetDataObject(Clipboard.GetData(DataFormats.Text))
            MsgBox("コピーしました", vbOKOnly, "情報")
        Catch

        End Try
    End Sub
End Class
