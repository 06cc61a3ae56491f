''' <summary>
''' Closes and disposes this form, clearing show_mes, once the pointer leaves the form or
''' txtshow_Annai.
''' </summary>
Public Class Form情報表示
    Private Sub Form情報表示_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
        ' Exceptions are swallowed, and if Close throws, show_mes is left unchanged.
        Try
            Me.Close()
            show_mes = False
            Me.Dispose()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub txtshow_Annai_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtshow_Annai.MouseLeave
        Try
            Me.Close()
            show_mes = False
            Me.Dispose()
        Catch ex As Exception
        End Try

    End Sub

End Class
