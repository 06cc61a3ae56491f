<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GuideForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コードエディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GuideForm))
        Me.GuideTextBox = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'GuideTextBox
        '
        Me.GuideTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.GuideTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GuideTextBox.Font = New System.Drawing.Font("MS UI Gothic", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GuideTextBox.ForeColor = System.Drawing.Color.Blue
        Me.GuideTextBox.Location = New System.Drawing.Point(7, 8)
        Me.GuideTextBox.Multiline = True
        Me.GuideTextBox.Name = "txtshow_Annai"
        Me.GuideTextBox.ReadOnly = True
        Me.GuideTextBox.Size = New System.Drawing.Size(406, 365)
        Me.GuideTextBox.TabIndex = 1
        Me.GuideTextBox.TabStop = False
        Me.GuideTextBox.Text = resources.GetString("txtshow_Annai.Text")
        '
        'Form5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(421, 375)
        Me.ControlBox = False
        Me.Controls.Add(Me.GuideTextBox)
        Me.ForeColor = System.Drawing.Color.Navy
        Me.Name = "Form5"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents GuideTextBox As System.Windows.Forms.TextBox
End Class
