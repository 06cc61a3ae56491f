<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormUpdate
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtUpdate_msg = New System.Windows.Forms.TextBox()
        Me.btn更新 = New System.Windows.Forms.Button()
        Me.btnキャンセル = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtUpdate_msg
        '
        Me.txtUpdate_msg.BackColor = System.Drawing.SystemColors.Control
        Me.txtUpdate_msg.Location = New System.Drawing.Point(12, 12)
        Me.txtUpdate_msg.Multiline = True
        Me.txtUpdate_msg.Name = "txtUpdate_msg"
        Me.txtUpdate_msg.ReadOnly = True
        Me.txtUpdate_msg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtUpdate_msg.Size = New System.Drawing.Size(360, 150)
        Me.txtUpdate_msg.TabStop = False
        '
        'btn更新
        '
        Me.btn更新.Location = New System.Drawing.Point(176, 172)
        Me.btn更新.Name = "btn更新"
        Me.btn更新.Size = New System.Drawing.Size(95, 27)
        Me.btn更新.TabIndex = 0
        Me.btn更新.Text = "更新する"
        '
        'btnキャンセル
        '
        Me.btnキャンセル.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnキャンセル.Location = New System.Drawing.Point(277, 172)
        Me.btnキャンセル.Name = "btnキャンセル"
        Me.btnキャンセル.Size = New System.Drawing.Size(95, 27)
        Me.btnキャンセル.TabIndex = 1
        Me.btnキャンセル.Text = "キャンセル"
        '
        'FormUpdate
        '
        Me.CancelButton = Me.btnキャンセル
        Me.ClientSize = New System.Drawing.Size(384, 211)
        Me.Controls.Add(Me.txtUpdate_msg)
        Me.Controls.Add(Me.btn更新)
        Me.Controls.Add(Me.btnキャンセル)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ソフト更新"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtUpdate_msg As System.Windows.Forms.TextBox
    Friend WithEvents btn更新 As System.Windows.Forms.Button
    Friend WithEvents btnキャンセル As System.Windows.Forms.Button
End Class
