<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form6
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form6))
        Me.txtshow_Annai = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btn_norikae = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtshow_Annai
        '
        Me.txtshow_Annai.BackColor = System.Drawing.SystemColors.Control
        Me.txtshow_Annai.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtshow_Annai.Font = New System.Drawing.Font("MS UI Gothic", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtshow_Annai.ForeColor = System.Drawing.Color.Blue
        Me.txtshow_Annai.Location = New System.Drawing.Point(5, 2)
        Me.txtshow_Annai.Multiline = True
        Me.txtshow_Annai.Name = "txtshow_Annai"
        Me.txtshow_Annai.ReadOnly = True
        Me.txtshow_Annai.Size = New System.Drawing.Size(395, 286)
        Me.txtshow_Annai.TabIndex = 3
        Me.txtshow_Annai.TabStop = False
        Me.txtshow_Annai.Text = resources.GetString("txtshow_Annai.Text")
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.LightGreen
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(209, 294)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(183, 49)
        Me.Button1.TabIndex = 73
        Me.Button1.TabStop = False
        Me.Button1.Text = "今は結構です"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btn_norikae
        '
        Me.btn_norikae.BackColor = System.Drawing.Color.MediumAquamarine
        Me.btn_norikae.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_norikae.ForeColor = System.Drawing.Color.Black
        Me.btn_norikae.Location = New System.Drawing.Point(12, 294)
        Me.btn_norikae.Name = "btn_norikae"
        Me.btn_norikae.Size = New System.Drawing.Size(180, 49)
        Me.btn_norikae.TabIndex = 72
        Me.btn_norikae.TabStop = False
        Me.btn_norikae.Text = "シェア版を試します"
        Me.btn_norikae.UseVisualStyleBackColor = False
        '
        'Form6
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(404, 343)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btn_norikae)
        Me.Controls.Add(Me.txtshow_Annai)
        Me.Name = "Form6"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents txtshow_Annai As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents btn_norikae As Button
End Class
