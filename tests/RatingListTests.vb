Imports System.Reflection

''' <summary>評価補助 Form評価 から開く評価拒否リスト Form評価拒否リスト: NO_ASSESS.dat への記録と読込。</summary>
Public Class RatingListTests
    <Fact>
    Public Sub 評価拒否リストを記録し開き直すと読み込まれる()
        Dim f = Prog.Main
        ' Keeps the trial flag so Finally can restore it; the test forces it True for its own run.
        Dim 試用 = Ui(Function() dallanor.Module1.kakinninsyo)
        Dim 保存先 = Path.Combine(Prog.WorkDir, "NO_ASSESS.dat")
        ' Keeps the original file bytes, or Nothing when there was no file, so Finally either
        ' writes them back or deletes the file the test made.
        Dim 元 = If(File.Exists(保存先), File.ReadAllBytes(保存先), Nothing)
        ' Single() fails the test when zero or more than one list window is open, so each open has
        ' to leave exactly one.
        Dim 一覧 = Function() Ui(Function() Application.OpenForms.OfType(Of dallanor.Form評価拒否リスト)().Single())
        ' Reads the first cell of every grid row as a string and skips the blank new-entry row.
        Dim 行 = Function(l As dallanor.Form評価拒否リスト) Ui(Function() l.DataGridView1.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
        Ui(Sub() dallanor.Module1.kakinninsyo = True)
        Try
            ' 評価閲覧補助ボタンはデザイナーで隠されているので、その Click の処理を呼びます
            Ui(Sub() GetType(dallanor.Form1).GetMethod("btn_hyouka_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.btn_hyouka, EventArgs.Empty}))
            Dim 評価 = Ui(Function() Application.OpenForms.OfType(Of dallanor.Form評価)().Single())
            押す(評価.btn_Ass)
            Dim l = 一覧()
            ClearMessages()
            Ui(Sub()
                   ' Clearing first leaves only these two names in the grid; the padded second
                   ' name checks trimming, because the file must then hold "bad_user2" with no
                   ' spaces.
                   l.DataGridView1.Rows.Clear()
                   l.DataGridView1.Rows.Add("bad_user1")
                   l.DataGridView1.Rows.Add(" bad_user2 ")
                   l.btn_kiroku.PerformClick()
               End Sub)
            SyncLock Messages
                Assert.Contains("記録しました", Messages)
            End SyncLock
            Assert.Equal({"bad_user1", "bad_user2"}, File.ReadAllLines(保存先))

            押す(l.btn_toziru)
            ' Closing has to clear the module's open flag for the list window before btn_Ass is
            ' clicked again.
            Assert.False(Ui(Function() dallanor.Module1.info評価拒否フォーム))
            押す(評価.btn_Ass)
            l = 一覧()
            ' Reopening must read NO_ASSESS.dat back into the grid, which gives the trimmed names.
            Assert.Equal({"bad_user1", "bad_user2"}, 行(l))
        Finally
            Ui(Sub()
                   ' ToList copies the open-forms collection, because closing a window changes
                   ' that collection inside the loop.
                   For Each w In Application.OpenForms.OfType(Of dallanor.Form評価拒否リスト)().ToList()
                       w.btn_toziru.PerformClick()
                   Next
                   For Each w In Application.OpenForms.OfType(Of dallanor.Form評価)().ToList()
                       w.Close()
                   Next
                   dallanor.Module1.kakinninsyo = 試用
               End Sub)
            If 元 Is Nothing Then File.Delete(保存先) Else File.WriteAllBytes(保存先, 元)
        End Try
    End Sub
End Class
