<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form送金認証
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form送金認証))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn実行 = New System.Windows.Forms.Button()
        Me.txt送金パスワード = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnyahoo = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 12)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "パスワード"
        Me.ToolTip1.SetToolTip(Me.Label1, "パスワードを入力し、実行ボタンを押して下さい。")
        '
        'btn実行
        '
        Me.btn実行.BackColor = System.Drawing.Color.Transparent
        Me.btn実行.Enabled = False
        Me.btn実行.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn実行.ForeColor = System.Drawing.Color.Black
        Me.btn実行.Location = New System.Drawing.Point(353, 45)
        Me.btn実行.Name = "btn実行"
        Me.btn実行.Size = New System.Drawing.Size(91, 29)
        Me.btn実行.TabIndex = 1
        Me.btn実行.Text = "実行"
        Me.btn実行.UseVisualStyleBackColor = False
        '
        'txt送金パスワード
        '
        Me.txt送金パスワード.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt送金パスワード.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt送金パスワード.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt送金パスワード.Location = New System.Drawing.Point(66, 48)
        Me.txt送金パスワード.MaxLength = 100
        Me.txt送金パスワード.Name = "txt送金パスワード"
        Me.txt送金パスワード.Size = New System.Drawing.Size(281, 23)
        Me.txt送金パスワード.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txt送金パスワード, "パスワードを入力し、実行ボタンを押して下さい。")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(409, 12)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "【試用制限】を解除するには、送金後に取得されたパスワードを入力してください"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(86, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(357, 12)
        Me.Label3.TabIndex = 55
        Me.Label3.Text = "パスワードを取得される際は、以下のボタンからお手続きしてください。"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.LightBlue
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(66, 172)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(367, 12)
        Me.Label4.TabIndex = 58
        Me.Label4.Text = "クレジット決済はちょっと…、という方はゆうちょ銀行等も対応出来ます。"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.LightBlue
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(86, 186)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(362, 12)
        Me.Label5.TabIndex = 59
        Me.Label5.Text = "オークションの取引連絡の感覚で、気軽にこちらからメールを下さいね。"
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.Azure
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2.ForeColor = System.Drawing.Color.Blue
        Me.TextBox2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox2.Location = New System.Drawing.Point(268, 203)
        Me.TextBox2.MaxLength = 100
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(158, 12)
        Me.TextBox2.TabIndex = 60
        Me.TextBox2.Text = "contact@author.example"
        Me.ToolTip1.SetToolTip(Me.TextBox2, "「dallanor」作者:BRABEZOのメールアドレスです。")
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Blue
        Me.Button1.Location = New System.Drawing.Point(186, 101)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(258, 29)
        Me.Button1.TabIndex = 61
        Me.Button1.Text = "制限解除の申込み画面を開く"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 20000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 1
        '
        'btnyahoo
        '
        Me.btnyahoo.BackColor = System.Drawing.Color.Transparent
        Me.btnyahoo.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnyahoo.ForeColor = System.Drawing.Color.OrangeRed
        Me.btnyahoo.Location = New System.Drawing.Point(186, 131)
        Me.btnyahoo.Name = "btnyahoo"
        Me.btnyahoo.Size = New System.Drawing.Size(258, 29)
        Me.btnyahoo.TabIndex = 69
        Me.btnyahoo.Text = "Yahoo!オークションで申し込む"
        Me.ToolTip1.SetToolTip(Me.btnyahoo, resources.GetString("btnyahoo.ToolTip"))
        Me.btnyahoo.UseVisualStyleBackColor = False
        '
        'Form送金認証
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(467, 220)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnyahoo)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btn実行)
        Me.Controls.Add(Me.txt送金パスワード)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form送金認証"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "送金認証"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents btn実行 As Button
    Friend WithEvents txt送金パスワード As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents btnyahoo As Button
End Class
