<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TradeContactForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TradeContactForm))
        Me.cmbタイトル = New System.Windows.Forms.ComboBox()
        Me.BodyTextBox = New System.Windows.Forms.TextBox()
        Me.PasteButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.NewButton = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.BodyLabel = New System.Windows.Forms.Label()
        Me.HintButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.cmb評価 = New System.Windows.Forms.ComboBox()
        Me.RatingLabel = New System.Windows.Forms.Label()
        Me.LengthTextBox = New System.Windows.Forms.TextBox()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.ClipboardButton = New System.Windows.Forms.Button()
        Me.SemiTransparentRadio = New System.Windows.Forms.RadioButton()
        Me.OpaqueRadio = New System.Windows.Forms.RadioButton()
        Me.ScreenSizeButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmbタイトル
        '
        Me.cmbタイトル.BackColor = System.Drawing.Color.White
        Me.cmbタイトル.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbタイトル.DropDownWidth = 1200
        Me.cmbタイトル.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbタイトル.ForeColor = System.Drawing.Color.Black
        Me.cmbタイトル.FormattingEnabled = True
        Me.cmbタイトル.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmbタイトル.Location = New System.Drawing.Point(10, 59)
        Me.cmbタイトル.MaxDropDownItems = 21
        Me.cmbタイトル.Name = "cmbタイトル"
        Me.cmbタイトル.Size = New System.Drawing.Size(305, 24)
        Me.cmbタイトル.TabIndex = 1
        Me.cmbタイトル.Text = "タイトルを入力して下さい"
        '
        'BodyTextBox
        '
        Me.BodyTextBox.AcceptsReturn = True
        Me.BodyTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BodyTextBox.BackColor = System.Drawing.Color.White
        Me.BodyTextBox.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BodyTextBox.ForeColor = System.Drawing.Color.Black
        Me.BodyTextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.BodyTextBox.Location = New System.Drawing.Point(10, 99)
        Me.BodyTextBox.Multiline = True
        Me.BodyTextBox.Name = "txt本文"
        Me.BodyTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BodyTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.BodyTextBox.Size = New System.Drawing.Size(554, 264)
        Me.BodyTextBox.TabIndex = 2
        Me.BodyTextBox.Text = "本文を入力して下さい"
        '
        'PasteButton
        '
        Me.PasteButton.BackColor = System.Drawing.Color.Transparent
        Me.PasteButton.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PasteButton.ForeColor = System.Drawing.Color.DarkBlue
        Me.PasteButton.Location = New System.Drawing.Point(473, 6)
        Me.PasteButton.Name = "btnコピー"
        Me.PasteButton.Size = New System.Drawing.Size(94, 87)
        Me.PasteButton.TabIndex = 2
        Me.PasteButton.TabStop = False
        Me.PasteButton.Text = "FORMへ貼付け"
        Me.PasteButton.UseVisualStyleBackColor = False
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.BackColor = System.Drawing.Color.Transparent
        Me.SaveButton.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SaveButton.ForeColor = System.Drawing.Color.Navy
        Me.SaveButton.Location = New System.Drawing.Point(113, 365)
        Me.SaveButton.Name = "btn登録"
        Me.SaveButton.Size = New System.Drawing.Size(102, 32)
        Me.SaveButton.TabIndex = 3
        Me.SaveButton.Text = "保存"
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'NewButton
        '
        Me.NewButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NewButton.BackColor = System.Drawing.Color.Transparent
        Me.NewButton.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NewButton.ForeColor = System.Drawing.Color.Green
        Me.NewButton.Location = New System.Drawing.Point(10, 365)
        Me.NewButton.Name = "btn新規"
        Me.NewButton.Size = New System.Drawing.Size(102, 32)
        Me.NewButton.TabIndex = 4
        Me.NewButton.TabStop = False
        Me.NewButton.Text = "新規"
        Me.NewButton.UseVisualStyleBackColor = False
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.Brown
        Me.TitleLabel.Location = New System.Drawing.Point(7, 47)
        Me.TitleLabel.Name = "Label2"
        Me.TitleLabel.Size = New System.Drawing.Size(56, 12)
        Me.TitleLabel.TabIndex = 6
        Me.TitleLabel.Text = "[ タイトル ]"
        '
        'BodyLabel
        '
        Me.BodyLabel.AutoSize = True
        Me.BodyLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BodyLabel.ForeColor = System.Drawing.Color.Brown
        Me.BodyLabel.Location = New System.Drawing.Point(7, 87)
        Me.BodyLabel.Name = "Label3"
        Me.BodyLabel.Size = New System.Drawing.Size(45, 12)
        Me.BodyLabel.TabIndex = 7
        Me.BodyLabel.Text = "[ 本文 ]"
        '
        'HintButton
        '
        Me.HintButton.BackColor = System.Drawing.Color.Transparent
        Me.HintButton.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HintButton.ForeColor = System.Drawing.Color.Orange
        Me.HintButton.Location = New System.Drawing.Point(317, 57)
        Me.HintButton.Name = "btnヒント"
        Me.HintButton.Size = New System.Drawing.Size(63, 27)
        Me.HintButton.TabIndex = 9
        Me.HintButton.TabStop = False
        Me.HintButton.Text = "ヒント"
        Me.HintButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.BackColor = System.Drawing.Color.Transparent
        Me.CloseButton.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.SaddleBrown
        Me.CloseButton.Location = New System.Drawing.Point(465, 365)
        Me.CloseButton.Name = "btn_close"
        Me.CloseButton.Size = New System.Drawing.Size(99, 32)
        Me.CloseButton.TabIndex = 10
        Me.CloseButton.TabStop = False
        Me.CloseButton.Text = "閉じる"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'cmb評価
        '
        Me.cmb評価.BackColor = System.Drawing.Color.White
        Me.cmb評価.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb評価.DropDownWidth = 1200
        Me.cmb評価.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb評価.ForeColor = System.Drawing.Color.Black
        Me.cmb評価.FormattingEnabled = True
        Me.cmb評価.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmb評価.Items.AddRange(New Object() {"非常に良い", "良い", "どちらでもない", "悪い", "非常に悪い"})
        Me.cmb評価.Location = New System.Drawing.Point(12, 19)
        Me.cmb評価.MaxDropDownItems = 21
        Me.cmb評価.Name = "cmb評価"
        Me.cmb評価.Size = New System.Drawing.Size(135, 24)
        Me.cmb評価.TabIndex = 0
        Me.cmb評価.Text = "非常に良い"
        '
        'RatingLabel
        '
        Me.RatingLabel.AutoSize = True
        Me.RatingLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RatingLabel.ForeColor = System.Drawing.Color.Brown
        Me.RatingLabel.Location = New System.Drawing.Point(8, 6)
        Me.RatingLabel.Name = "Label1"
        Me.RatingLabel.Size = New System.Drawing.Size(45, 12)
        Me.RatingLabel.TabIndex = 12
        Me.RatingLabel.Text = "[ 評価 ]"
        '
        'LengthTextBox
        '
        Me.LengthTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LengthTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.LengthTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LengthTextBox.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LengthTextBox.Location = New System.Drawing.Point(354, 370)
        Me.LengthTextBox.Multiline = True
        Me.LengthTextBox.Name = "txtlen"
        Me.LengthTextBox.Size = New System.Drawing.Size(103, 25)
        Me.LengthTextBox.TabIndex = 13
        Me.LengthTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DeleteButton
        '
        Me.DeleteButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DeleteButton.BackColor = System.Drawing.Color.Transparent
        Me.DeleteButton.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DeleteButton.ForeColor = System.Drawing.Color.Brown
        Me.DeleteButton.Location = New System.Drawing.Point(216, 365)
        Me.DeleteButton.Name = "btn_del"
        Me.DeleteButton.Size = New System.Drawing.Size(102, 32)
        Me.DeleteButton.TabIndex = 14
        Me.DeleteButton.TabStop = False
        Me.DeleteButton.Text = "削除"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'ClipboardButton
        '
        Me.ClipboardButton.BackColor = System.Drawing.Color.Transparent
        Me.ClipboardButton.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClipboardButton.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.ClipboardButton.Location = New System.Drawing.Point(381, 6)
        Me.ClipboardButton.Name = "btn_crip"
        Me.ClipboardButton.Size = New System.Drawing.Size(92, 87)
        Me.ClipboardButton.TabIndex = 15
        Me.ClipboardButton.TabStop = False
        Me.ClipboardButton.Text = "クリップ ボードへCOPY"
        Me.ClipboardButton.UseVisualStyleBackColor = False
        '
        'SemiTransparentRadio
        '
        Me.SemiTransparentRadio.AutoSize = True
        Me.SemiTransparentRadio.Location = New System.Drawing.Point(288, 28)
        Me.SemiTransparentRadio.Name = "radi_hantomei"
        Me.SemiTransparentRadio.Size = New System.Drawing.Size(87, 16)
        Me.SemiTransparentRadio.TabIndex = 16
        Me.SemiTransparentRadio.Text = "半透明にする"
        Me.SemiTransparentRadio.UseVisualStyleBackColor = True
        '
        'OpaqueRadio
        '
        Me.OpaqueRadio.AutoSize = True
        Me.OpaqueRadio.Location = New System.Drawing.Point(288, 9)
        Me.OpaqueRadio.Name = "radi_futoumei"
        Me.OpaqueRadio.Size = New System.Drawing.Size(87, 16)
        Me.OpaqueRadio.TabIndex = 17
        Me.OpaqueRadio.Text = "不透明にする"
        Me.OpaqueRadio.UseVisualStyleBackColor = True
        '
        'ScreenSizeButton
        '
        Me.ScreenSizeButton.BackColor = System.Drawing.Color.Transparent
        Me.ScreenSizeButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ScreenSizeButton.ForeColor = System.Drawing.Color.Black
        Me.ScreenSizeButton.Location = New System.Drawing.Point(171, 12)
        Me.ScreenSizeButton.Name = "btn_gamensize"
        Me.ScreenSizeButton.Size = New System.Drawing.Size(95, 31)
        Me.ScreenSizeButton.TabIndex = 18
        Me.ScreenSizeButton.TabStop = False
        Me.ScreenSizeButton.Text = "画面サイズ"
        Me.ScreenSizeButton.UseVisualStyleBackColor = False
        '
        'TradeContactForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(571, 399)
        Me.Controls.Add(Me.ScreenSizeButton)
        Me.Controls.Add(Me.OpaqueRadio)
        Me.Controls.Add(Me.SemiTransparentRadio)
        Me.Controls.Add(Me.ClipboardButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.LengthTextBox)
        Me.Controls.Add(Me.RatingLabel)
        Me.Controls.Add(Me.cmb評価)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.HintButton)
        Me.Controls.Add(Me.BodyLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.NewButton)
        Me.Controls.Add(Me.PasteButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.BodyTextBox)
        Me.Controls.Add(Me.cmbタイトル)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form取引連絡"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "取引連絡補助"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PasteButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents NewButton As System.Windows.Forms.Button
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents BodyLabel As System.Windows.Forms.Label
    Private WithEvents cmbタイトル As System.Windows.Forms.ComboBox
    Friend WithEvents HintButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Private WithEvents cmb評価 As System.Windows.Forms.ComboBox
    Friend WithEvents RatingLabel As System.Windows.Forms.Label
    Friend WithEvents LengthTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents ClipboardButton As System.Windows.Forms.Button
    Friend WithEvents BodyTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SemiTransparentRadio As System.Windows.Forms.RadioButton
    Friend WithEvents OpaqueRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ScreenSizeButton As System.Windows.Forms.Button
End Class
