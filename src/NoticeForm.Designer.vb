<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NoticeForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NoticeForm))
        Me.AnnaiTextBox = New System.Windows.Forms.TextBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.OrderButton = New System.Windows.Forms.Button()
        Me.UnlockKeyButton = New System.Windows.Forms.Button()
        Me.FirstNoteLabel = New System.Windows.Forms.Label()
        Me.SecondNoteLabel = New System.Windows.Forms.Label()
        Me.MailAddressTextBox = New System.Windows.Forms.TextBox()
        Me.ContactHintLabel = New System.Windows.Forms.Label()
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.YahooButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'AnnaiTextBox
        '
        Me.AnnaiTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.AnnaiTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.AnnaiTextBox.Enabled = False
        Me.AnnaiTextBox.Font = New System.Drawing.Font("MS UI Gothic", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AnnaiTextBox.ForeColor = System.Drawing.Color.Black
        Me.AnnaiTextBox.Location = New System.Drawing.Point(15, 13)
        Me.AnnaiTextBox.Multiline = True
        Me.AnnaiTextBox.Name = "txtAnnai"
        Me.AnnaiTextBox.ReadOnly = True
        Me.AnnaiTextBox.Size = New System.Drawing.Size(276, 81)
        Me.AnnaiTextBox.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.MidnightBlue
        Me.CloseButton.Location = New System.Drawing.Point(208, 202)
        Me.CloseButton.Name = "btnClose"
        Me.CloseButton.Size = New System.Drawing.Size(80, 36)
        Me.CloseButton.TabIndex = 1
        Me.CloseButton.Text = "閉じる"
        Me.HelpToolTip.SetToolTip(Me.CloseButton, "この画面を閉じます")
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'OrderButton
        '
        Me.OrderButton.BackColor = System.Drawing.Color.Transparent
        Me.OrderButton.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OrderButton.ForeColor = System.Drawing.Color.Blue
        Me.OrderButton.Location = New System.Drawing.Point(18, 136)
        Me.OrderButton.Name = "Button2"
        Me.OrderButton.Size = New System.Drawing.Size(270, 29)
        Me.OrderButton.TabIndex = 62
        Me.OrderButton.Text = "制限解除の申込み画面を開く"
        Me.HelpToolTip.SetToolTip(Me.OrderButton, resources.GetString("Button2.ToolTip"))
        Me.OrderButton.UseVisualStyleBackColor = False
        '
        'UnlockKeyButton
        '
        Me.UnlockKeyButton.BackColor = System.Drawing.Color.Transparent
        Me.UnlockKeyButton.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UnlockKeyButton.ForeColor = System.Drawing.Color.DarkGreen
        Me.UnlockKeyButton.Location = New System.Drawing.Point(18, 106)
        Me.UnlockKeyButton.Name = "Button1"
        Me.UnlockKeyButton.Size = New System.Drawing.Size(270, 29)
        Me.UnlockKeyButton.TabIndex = 63
        Me.UnlockKeyButton.Text = "制限解除キー入力する"
        Me.HelpToolTip.SetToolTip(Me.UnlockKeyButton, "フリー版、シェアウェア版の機能制限を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "全て解除する為の「解除キー」" & _
        "を入力する画面を開きます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「解除キー」の取得方法は下記の説明をご覧下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※「制限解除の申込み画面を開く」ボタンを押し、開いた画面から、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "　お申込み頂き、「解除キー」取得手続きを行って下さい。")
        Me.UnlockKeyButton.UseVisualStyleBackColor = False
        '
        'FirstNoteLabel
        '
        Me.FirstNoteLabel.AutoSize = True
        Me.FirstNoteLabel.BackColor = System.Drawing.Color.LightBlue
        Me.FirstNoteLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FirstNoteLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.FirstNoteLabel.Location = New System.Drawing.Point(18, 248)
        Me.FirstNoteLabel.Name = "Label1"
        Me.FirstNoteLabel.Size = New System.Drawing.Size(223, 12)
        Me.FirstNoteLabel.TabIndex = 64
        Me.FirstNoteLabel.Text = "いつもの、オークション取引連絡の感覚で、"
        '
        'SecondNoteLabel
        '
        Me.SecondNoteLabel.AutoSize = True
        Me.SecondNoteLabel.BackColor = System.Drawing.Color.LightBlue
        Me.SecondNoteLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SecondNoteLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.SecondNoteLabel.Location = New System.Drawing.Point(18, 263)
        Me.SecondNoteLabel.Name = "Label2"
        Me.SecondNoteLabel.Size = New System.Drawing.Size(275, 12)
        Me.SecondNoteLabel.TabIndex = 65
        Me.SecondNoteLabel.Text = "ご連絡頂ければ、銀行振り込み等も対応出来ます。"
        '
        'MailAddressTextBox
        '
        Me.MailAddressTextBox.BackColor = System.Drawing.Color.Azure
        Me.MailAddressTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MailAddressTextBox.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MailAddressTextBox.ForeColor = System.Drawing.Color.Blue
        Me.MailAddressTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.MailAddressTextBox.Location = New System.Drawing.Point(139, 286)
        Me.MailAddressTextBox.MaxLength = 100
        Me.MailAddressTextBox.Name = "TextBox2"
        Me.MailAddressTextBox.Size = New System.Drawing.Size(158, 12)
        Me.MailAddressTextBox.TabIndex = 66
        Me.MailAddressTextBox.Text = "support@auction-helper.example"
        Me.HelpToolTip.SetToolTip(Me.MailAddressTextBox, "メールフォームを開きます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※メールソフトがインストールされていない場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "　クリップボードへコピーします。")
        '
        'ContactHintLabel
        '
        Me.ContactHintLabel.AutoSize = True
        Me.ContactHintLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ContactHintLabel.ForeColor = System.Drawing.Color.LightSlateGray
        Me.ContactHintLabel.Location = New System.Drawing.Point(43, 286)
        Me.ContactHintLabel.Name = "Label3"
        Me.ContactHintLabel.Size = New System.Drawing.Size(94, 12)
        Me.ContactHintLabel.TabIndex = 67
        Me.ContactHintLabel.Text = "お気軽にどうぞ→"
        '
        'HelpToolTip
        '
        Me.HelpToolTip.AutoPopDelay = 20000
        Me.HelpToolTip.InitialDelay = 10
        Me.HelpToolTip.IsBalloon = True
        Me.HelpToolTip.ReshowDelay = 100
        '
        'YahooButton
        '
        Me.YahooButton.BackColor = System.Drawing.Color.Transparent
        Me.YahooButton.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.YahooButton.ForeColor = System.Drawing.Color.OrangeRed
        Me.YahooButton.Location = New System.Drawing.Point(18, 167)
        Me.YahooButton.Name = "btnyahoo"
        Me.YahooButton.Size = New System.Drawing.Size(270, 29)
        Me.YahooButton.TabIndex = 69
        Me.YahooButton.Text = "Yahoo!オークションで申し込む"
        Me.HelpToolTip.SetToolTip(Me.YahooButton, resources.GetString("btnyahoo.ToolTip"))
        Me.YahooButton.UseVisualStyleBackColor = False
        '
        'NoticeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(304, 307)
        Me.Controls.Add(Me.YahooButton)
        Me.Controls.Add(Me.ContactHintLabel)
        Me.Controls.Add(Me.MailAddressTextBox)
        Me.Controls.Add(Me.SecondNoteLabel)
        Me.Controls.Add(Me.FirstNoteLabel)
        Me.Controls.Add(Me.UnlockKeyButton)
        Me.Controls.Add(Me.OrderButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.AnnaiTextBox)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_Kigen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "お知らせ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents OrderButton As System.Windows.Forms.Button
    Public WithEvents AnnaiTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UnlockKeyButton As System.Windows.Forms.Button
    Friend WithEvents FirstNoteLabel As System.Windows.Forms.Label
    Friend WithEvents SecondNoteLabel As System.Windows.Forms.Label
    Friend WithEvents MailAddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ContactHintLabel As System.Windows.Forms.Label
    Friend WithEvents HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents YahooButton As System.Windows.Forms.Button
End Class
