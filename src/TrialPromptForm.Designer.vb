<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrialPromptForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TrialPromptForm))
        Me.GuideTextBox = New System.Windows.Forms.TextBox()
        Me.ShareTrialButton = New System.Windows.Forms.Button()
        Me.LaterButton = New System.Windows.Forms.Button()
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
        Me.GuideTextBox.Size = New System.Drawing.Size(395, 297)
        Me.GuideTextBox.TabIndex = 2
        Me.GuideTextBox.TabStop = False
        Me.GuideTextBox.Text = resources.GetString("txtshow_Annai.Text")
        '
        'ShareTrialButton
        '
        Me.ShareTrialButton.BackColor = System.Drawing.Color.MediumAquamarine
        Me.ShareTrialButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ShareTrialButton.ForeColor = System.Drawing.Color.Black
        Me.ShareTrialButton.Location = New System.Drawing.Point(16, 311)
        Me.ShareTrialButton.Name = "btn_norikae"
        Me.ShareTrialButton.Size = New System.Drawing.Size(180, 49)
        Me.ShareTrialButton.TabIndex = 70
        Me.ShareTrialButton.TabStop = False
        Me.ShareTrialButton.Text = "シェア版を試します"
        Me.ShareTrialButton.UseVisualStyleBackColor = False
        '
        'LaterButton
        '
        Me.LaterButton.BackColor = System.Drawing.Color.LightGreen
        Me.LaterButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LaterButton.ForeColor = System.Drawing.Color.Black
        Me.LaterButton.Location = New System.Drawing.Point(213, 311)
        Me.LaterButton.Name = "Button1"
        Me.LaterButton.Size = New System.Drawing.Size(183, 49)
        Me.LaterButton.TabIndex = 71
        Me.LaterButton.TabStop = False
        Me.LaterButton.Text = "今は結構です"
        Me.LaterButton.UseVisualStyleBackColor = False
        '
        'Form6
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(404, 366)
        Me.ControlBox = False
        Me.Controls.Add(Me.LaterButton)
        Me.Controls.Add(Me.ShareTrialButton)
        Me.Controls.Add(Me.GuideTextBox)
        Me.Name = "Form6"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents GuideTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ShareTrialButton As System.Windows.Forms.Button
    Friend WithEvents LaterButton As System.Windows.Forms.Button
End Class
