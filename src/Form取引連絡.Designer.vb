<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form取引連絡
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドして、コンポーネント一覧をクリーンアップします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form取引連絡))
        Me.cmbタイトル = New System.Windows.Forms.ComboBox()
        Me.txt本文 = New System.Windows.Forms.TextBox()
        Me.btnコピー = New System.Windows.Forms.Button()
        Me.btn登録 = New System.Windows.Forms.Button()
        Me.btn新規 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnヒント = New System.Windows.Forms.Button()
        Me.btn_close = New System.Windows.Forms.Button()
        Me.cmb評価 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtlen = New System.Windows.Forms.TextBox()
        Me.btn_del = New System.Windows.Forms.Button()
        Me.btn_crip = New System.Windows.Forms.Button()
        Me.radi_hantomei = New System.Windows.Forms.RadioButton()
        Me.radi_futoumei = New System.Windows.Forms.RadioButton()
        Me.btn_gamensize = New System.Windows.Forms.Button()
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
        'txt本文
        '
        Me.txt本文.AcceptsReturn = True
        Me.txt本文.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txt本文.BackColor = System.Drawing.Color.White
        Me.txt本文.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt本文.ForeColor = System.Drawing.Color.Black
        Me.txt本文.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txt本文.Location = New System.Drawing.Point(10, 99)
        Me.txt本文.Multiline = True
        Me.txt本文.Name = "txt本文"
        Me.txt本文.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt本文.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt本文.Size = New System.Drawing.Size(554, 264)
        Me.txt本文.TabIndex = 2
        Me.txt本文.Text = "本文を入力して下さい"
        '
        'btnコピー
        '
        Me.btnコピー.BackColor = System.Drawing.Color.Transparent
        Me.btnコピー.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnコピー.ForeColor = System.Drawing.Color.DarkBlue
        Me.btnコピー.Location = New System.Drawing.Point(473, 6)
        Me.btnコピー.Name = "btnコピー"
        Me.btnコピー.Size = New System.Drawing.Size(94, 87)
        Me.btnコピー.TabIndex = 2
        Me.btnコピー.TabStop = False
        Me.btnコピー.Text = "FORMへ貼付け"
        Me.btnコピー.UseVisualStyleBackColor = False
        '
        'btn登録
        '
        Me.btn登録.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn登録.BackColor = System.Drawing.Color.Transparent
        Me.btn登録.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn登録.ForeColor = System.Drawing.Color.Navy
        Me.btn登録.Location = New System.Drawing.Point(113, 365)
        Me.btn登録.Name = "btn登録"
        Me.btn登録.Size = New System.Drawing.Size(102, 32)
        Me.btn登録.TabIndex = 3
        Me.btn登録.Text = "保存"
        Me.btn登録.UseVisualStyleBackColor = False
        '
        'btn新規
        '
        Me.btn新規.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn新規.BackColor = System.Drawing.Color.Transparent
        Me.btn新規.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn新規.ForeColor = System.Drawing.Color.Green
        Me.btn新規.Location = New System.Drawing.Point(10, 365)
        Me.btn新規.Name = "btn新規"
        Me.btn新規.Size = New System.Drawing.Size(102, 32)
        Me.btn新規.TabIndex = 4
        Me.btn新規.TabStop = False
        Me.btn新規.Text = "新規"
        Me.btn新規.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Brown
        Me.Label2.Location = New System.Drawing.Point(7, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "[ タイトル ]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Brown
        Me.Label3.Location = New System.Drawing.Point(7, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "[ 本文 ]"
        '
        'btnヒント
        '
        Me.btnヒント.BackColor = System.Drawing.Color.Transparent
        Me.btnヒント.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnヒント.ForeColor = System.Drawing.Color.Orange
        Me.btnヒント.Location = New System.Drawing.Point(317, 57)
        Me.btnヒント.Name = "btnヒント"
        Me.btnヒント.Size = New System.Drawing.Size(63, 27)
        Me.btnヒント.TabIndex = 9
        Me.btnヒント.TabStop = False
        Me.btnヒント.Text = "ヒント"
        Me.btnヒント.UseVisualStyleBackColor = False
        '
        'btn_close
        '
        Me.btn_close.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_close.BackColor = System.Drawing.Color.Transparent
        Me.btn_close.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_close.ForeColor = System.Drawing.Color.SaddleBrown
        Me.btn_close.Location = New System.Drawing.Point(465, 365)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Size = New System.Drawing.Size(99, 32)
        Me.btn_close.TabIndex = 10
        Me.btn_close.TabStop = False
        Me.btn_close.Text = "閉じる"
        Me.btn_close.UseVisualStyleBackColor = False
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Brown
        Me.Label1.Location = New System.Drawing.Point(8, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 12)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "[ 評価 ]"
        '
        'txtlen
        '
        Me.txtlen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtlen.BackColor = System.Drawing.SystemColors.Control
        Me.txtlen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtlen.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtlen.Location = New System.Drawing.Point(354, 370)
        Me.txtlen.Multiline = True
        Me.txtlen.Name = "txtlen"
        Me.txtlen.Size = New System.Drawing.Size(103, 25)
        Me.txtlen.TabIndex = 13
        Me.txtlen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btn_del
        '
        Me.btn_del.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_del.BackColor = System.Drawing.Color.Transparent
        Me.btn_del.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_del.ForeColor = System.Drawing.Color.Brown
        Me.btn_del.Location = New System.Drawing.Point(216, 365)
        Me.btn_del.Name = "btn_del"
        Me.btn_del.Size = New System.Drawing.Size(102, 32)
        Me.btn_del.TabIndex = 14
        Me.btn_del.TabStop = False
        Me.btn_del.Text = "削除"
        Me.btn_del.UseVisualStyleBackColor = False
        '
        'btn_crip
        '
        Me.btn_crip.BackColor = System.Drawing.Color.Transparent
        Me.btn_crip.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_crip.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.btn_crip.Location = New System.Drawing.Point(381, 6)
        Me.btn_crip.Name = "btn_crip"
        Me.btn_crip.Size = New System.Drawing.Size(92, 87)
        Me.btn_crip.TabIndex = 15
        Me.btn_crip.TabStop = False
        Me.btn_crip.Text = "クリップ ボードへCOPY"
        Me.btn_crip.UseVisualStyleBackColor = False
        '
        'radi_hantomei
        '
        Me.radi_hantomei.AutoSize = True
        Me.radi_hantomei.Location = New System.Drawing.Point(288, 28)
        Me.radi_hantomei.Name = "radi_hantomei"
        Me.radi_hantomei.Size = New System.Drawing.Size(87, 16)
        Me.radi_hantomei.TabIndex = 16
        Me.radi_hantomei.Text = "半透明にする"
        Me.radi_hantomei.UseVisualStyleBackColor = True
        '
        'radi_futoumei
        '
        Me.radi_futoumei.AutoSize = True
        Me.radi_futoumei.Location = New System.Drawing.Point(288, 9)
        Me.radi_futoumei.Name = "radi_futoumei"
        Me.radi_futoumei.Size = New System.Drawing.Size(87, 16)
        Me.radi_futoumei.TabIndex = 17
        Me.radi_futoumei.Text = "不透明にする"
        Me.radi_futoumei.UseVisualStyleBackColor = True
        '
        'btn_gamensize
        '
        Me.btn_gamensize.BackColor = System.Drawing.Color.Transparent
        Me.btn_gamensize.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_gamensize.ForeColor = System.Drawing.Color.Black
        Me.btn_gamensize.Location = New System.Drawing.Point(171, 12)
        Me.btn_gamensize.Name = "btn_gamensize"
        Me.btn_gamensize.Size = New System.Drawing.Size(95, 31)
        Me.btn_gamensize.TabIndex = 18
        Me.btn_gamensize.TabStop = False
        Me.btn_gamensize.Text = "画面サイズ"
        Me.btn_gamensize.UseVisualStyleBackColor = False
        '
        'Form取引連絡
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(571, 399)
        Me.Controls.Add(Me.btn_gamensize)
        Me.Controls.Add(Me.radi_futoumei)
        Me.Controls.Add(Me.radi_hantomei)
        Me.Controls.Add(Me.btn_crip)
        Me.Controls.Add(Me.btn_del)
        Me.Controls.Add(Me.txtlen)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmb評価)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.btnヒント)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btn新規)
        Me.Controls.Add(Me.btnコピー)
        Me.Controls.Add(Me.btn登録)
        Me.Controls.Add(Me.txt本文)
        Me.Controls.Add(Me.cmbタイトル)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form取引連絡"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "取引連絡補助"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnコピー As System.Windows.Forms.Button
    Friend WithEvents btn登録 As System.Windows.Forms.Button
    Friend WithEvents btn新規 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents cmbタイトル As System.Windows.Forms.ComboBox
    Friend WithEvents btnヒント As System.Windows.Forms.Button
    Friend WithEvents btn_close As System.Windows.Forms.Button
    Private WithEvents cmb評価 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtlen As System.Windows.Forms.TextBox
    Friend WithEvents btn_del As System.Windows.Forms.Button
    Friend WithEvents btn_crip As System.Windows.Forms.Button
    Friend WithEvents txt本文 As System.Windows.Forms.TextBox
    Friend WithEvents radi_hantomei As System.Windows.Forms.RadioButton
    Friend WithEvents radi_futoumei As System.Windows.Forms.RadioButton
    Friend WithEvents btn_gamensize As System.Windows.Forms.Button
End Class
