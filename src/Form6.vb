''' <summary>
''' Lets the user either start an update through a modal FormUpdate dialog or close the form while
''' clearing show_mes.
''' </summary>
Public Class Form6

    Private Sub btn_norikae_Click(sender As Object, e As EventArgs) Handles btn_norikae.Click
        ' Both buttons are disabled before the modal dialog opens, and nothing here re-enables
        ' them.
        btn_norikae.Enabled = False
        Button1.Enabled = False
        infoAutoUpdate = True
        Using dlgUpdate As New FormUpdate()
            dlgUpdate.ShowDialog()
        End Using
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        show_mes = False
        Me.Close()
    End Sub
End Class
