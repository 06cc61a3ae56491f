<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form情報表示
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtshow_Annai = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtshow_Annai
        '
        Me.txtshow_Annai.BackColor = System.Drawing.SystemColors.Control
        Me.txtshow_Annai.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtshow_Annai.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtshow_Annai.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtshow_Annai.Location = New System.Drawing.Point(0, 0)
        Me.txtshow_Annai.Multiline = True
        Me.txtshow_Annai.Name = "txtshow_Annai"
        Me.txtshow_Annai.ReadOnly = True
        Me.txtshow_Annai.Size = New System.Drawing.Size(394, 249)
        Me.txtshow_Annai.TabIndex = 2
        Me.txtshow_Annai.TabStop = False
        '
        'Form情報表示
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.OrangeRed
        Me.ClientSize = New System.Drawing.Size(394, 249)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtshow_Annai)
        Me.Name = "Form情報表示"
        Me.Opacity = 0.75R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents txtshow_Annai As TextBox
End Class
