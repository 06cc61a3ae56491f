<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RemittanceAuthForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RemittanceAuthForm))
        Me.PasswordLabel = New System.Windows.Forms.Label
        Me.ExecuteButton = New System.Windows.Forms.Button
        Me.PasswordTextBox = New System.Windows.Forms.TextBox
        Me.NoticeLabel = New System.Windows.Forms.Label
        Me.GuideLabel = New System.Windows.Forms.Label
        Me.CreditNoticeLabel = New System.Windows.Forms.Label
        Me.ContactNoticeLabel = New System.Windows.Forms.Label
        Me.MailAddressTextBox = New System.Windows.Forms.TextBox
        Me.UnlockRequestButton = New System.Windows.Forms.Button
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.YahooButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'PasswordLabel
        '
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PasswordLabel.Location = New System.Drawing.Point(10, 54)
        Me.PasswordLabel.Name = "Label1"
        Me.PasswordLabel.Size = New System.Drawing.Size(52, 12)
        Me.PasswordLabel.TabIndex = 53
        Me.PasswordLabel.Text = "パスワード"
        Me.ToolTip.SetToolTip(Me.PasswordLabel, "パスワードを入力し、実行ボタンを押して下さい。")
        '
        'ExecuteButton
        '
        Me.ExecuteButton.BackColor = System.Drawing.Color.Transparent
        Me.ExecuteButton.Enabled = False
        Me.ExecuteButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ExecuteButton.ForeColor = System.Drawing.Color.Black
        Me.ExecuteButton.Location = New System.Drawing.Point(353, 45)
        Me.ExecuteButton.Name = "btn実行"
        Me.ExecuteButton.Size = New System.Drawing.Size(91, 29)
        Me.ExecuteButton.TabIndex = 1
        Me.ExecuteButton.Text = "実行"
        Me.ExecuteButton.UseVisualStyleBackColor = False
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PasswordTextBox.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PasswordTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.PasswordTextBox.Location = New System.Drawing.Point(66, 48)
        Me.PasswordTextBox.MaxLength = 100
        Me.PasswordTextBox.Name = "txt送金パスワード"
        Me.PasswordTextBox.Size = New System.Drawing.Size(281, 23)
        Me.PasswordTextBox.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.PasswordTextBox, "パスワードを入力し、実行ボタンを押して下さい。")
        '
        'NoticeLabel
        '
        Me.NoticeLabel.AutoSize = True
        Me.NoticeLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NoticeLabel.Location = New System.Drawing.Point(13, 18)
        Me.NoticeLabel.Name = "Label2"
        Me.NoticeLabel.Size = New System.Drawing.Size(383, 12)
        Me.NoticeLabel.TabIndex = 54
        Me.NoticeLabel.Text = "【制限】を解除するには、送金後に取得されたパスワードを入力してください"
        '
        'GuideLabel
        '
        Me.GuideLabel.AutoSize = True
        Me.GuideLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GuideLabel.Location = New System.Drawing.Point(86, 86)
        Me.GuideLabel.Name = "Label3"
        Me.GuideLabel.Size = New System.Drawing.Size(357, 12)
        Me.GuideLabel.TabIndex = 55
        Me.GuideLabel.Text = "パスワードを取得される際は、以下のボタンからお手続きしてください。"
        '
        'CreditNoticeLabel
        '
        Me.CreditNoticeLabel.AutoSize = True
        Me.CreditNoticeLabel.BackColor = System.Drawing.Color.LightBlue
        Me.CreditNoticeLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CreditNoticeLabel.ForeColor = System.Drawing.Color.Navy
        Me.CreditNoticeLabel.Location = New System.Drawing.Point(66, 171)
        Me.CreditNoticeLabel.Name = "Label4"
        Me.CreditNoticeLabel.Size = New System.Drawing.Size(367, 12)
        Me.CreditNoticeLabel.TabIndex = 58
        Me.CreditNoticeLabel.Text = "クレジット決済はちょっと…、という方はゆうちょ銀行等も対応出来ます。"
        '
        'ContactNoticeLabel
        '
        Me.ContactNoticeLabel.AutoSize = True
        Me.ContactNoticeLabel.BackColor = System.Drawing.Color.LightBlue
        Me.ContactNoticeLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ContactNoticeLabel.ForeColor = System.Drawing.Color.Navy
        Me.ContactNoticeLabel.Location = New System.Drawing.Point(86, 185)
        Me.ContactNoticeLabel.Name = "Label5"
        Me.ContactNoticeLabel.Size = New System.Drawing.Size(362, 12)
        Me.ContactNoticeLabel.TabIndex = 59
        Me.ContactNoticeLabel.Text = "オークションの取引連絡の感覚で、気軽にこちらからメールを下さいね。"
        '
        'MailAddressTextBox
        '
        Me.MailAddressTextBox.BackColor = System.Drawing.Color.Azure
        Me.MailAddressTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MailAddressTextBox.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MailAddressTextBox.ForeColor = System.Drawing.Color.Blue
        Me.MailAddressTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.MailAddressTextBox.Location = New System.Drawing.Point(268, 202)
        Me.MailAddressTextBox.MaxLength = 100
        Me.MailAddressTextBox.Name = "TextBox2"
        Me.MailAddressTextBox.Size = New System.Drawing.Size(158, 12)
        Me.MailAddressTextBox.TabIndex = 60
        Me.MailAddressTextBox.Text = "support@mail.example"
        Me.ToolTip.SetToolTip(Me.MailAddressTextBox, "「dallanor」作者:BRABEZOのメールアドレスです。")
        '
        'UnlockRequestButton
        '
        Me.UnlockRequestButton.BackColor = System.Drawing.Color.Transparent
        Me.UnlockRequestButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UnlockRequestButton.ForeColor = System.Drawing.Color.Blue
        Me.UnlockRequestButton.Location = New System.Drawing.Point(185, 101)
        Me.UnlockRequestButton.Name = "Button1"
        Me.UnlockRequestButton.Size = New System.Drawing.Size(259, 29)
        Me.UnlockRequestButton.TabIndex = 61
        Me.UnlockRequestButton.Text = "制限解除の申込み画面を開く"
        Me.ToolTip.SetToolTip(Me.UnlockRequestButton, resources.GetString("Button1.ToolTip"))
        Me.UnlockRequestButton.UseVisualStyleBackColor = False
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 20000
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.IsBalloon = True
        Me.ToolTip.ReshowDelay = 1
        '
        'YahooButton
        '
        Me.YahooButton.BackColor = System.Drawing.Color.Transparent
        Me.YahooButton.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.YahooButton.ForeColor = System.Drawing.Color.OrangeRed
        Me.YahooButton.Location = New System.Drawing.Point(185, 131)
        Me.YahooButton.Name = "btnyahoo"
        Me.YahooButton.Size = New System.Drawing.Size(258, 29)
        Me.YahooButton.TabIndex = 70
        Me.YahooButton.Text = "Yahoo!オークションで申し込む"
        Me.ToolTip.SetToolTip(Me.YahooButton, resources.GetString("btnyahoo.ToolTip"))
        Me.YahooButton.UseVisualStyleBackColor = False
        '
        'RemittanceAuthForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(467, 221)
        Me.ControlBox = False
        Me.Controls.Add(Me.YahooButton)
        Me.Controls.Add(Me.UnlockRequestButton)
        Me.Controls.Add(Me.MailAddressTextBox)
        Me.Controls.Add(Me.ContactNoticeLabel)
        Me.Controls.Add(Me.CreditNoticeLabel)
        Me.Controls.Add(Me.GuideLabel)
        Me.Controls.Add(Me.NoticeLabel)
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.ExecuteButton)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form送金認証"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "送金認証"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents ExecuteButton As System.Windows.Forms.Button
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NoticeLabel As System.Windows.Forms.Label
    Friend WithEvents GuideLabel As System.Windows.Forms.Label
    Friend WithEvents CreditNoticeLabel As System.Windows.Forms.Label
    Friend WithEvents ContactNoticeLabel As System.Windows.Forms.Label
    Friend WithEvents MailAddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UnlockRequestButton As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents YahooButton As System.Windows.Forms.Button
End Class
