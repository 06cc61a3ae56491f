<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form評価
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
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.btn_取得 = New System.Windows.Forms.Button()
        Me.lbl_kensu = New System.Windows.Forms.Label()
        Me.lbl_torikomi = New System.Windows.Forms.Label()
        Me.btn_allshow = New System.Windows.Forms.Button()
        Me.btn_全て選択 = New System.Windows.Forms.Button()
        Me.btn_クリップ出力 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.コピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn_can = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btn_gamensize = New System.Windows.Forms.Button()
        Me.Rbn1 = New System.Windows.Forms.RadioButton()
        Me.Rbn2 = New System.Windows.Forms.RadioButton()
        Me.btn_Ass = New System.Windows.Forms.Button()
        Me.chk_oikake = New System.Windows.Forms.CheckBox()
        Me.cbm_ref = New System.Windows.Forms.ComboBox()
        Me.WebBrowser7 = New System.Windows.Forms.WebBrowser()
        Me.WebBrowser8 = New System.Windows.Forms.WebBrowser()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.DarkGray
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.Location = New System.Drawing.Point(12, 52)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(1357, 281)
        Me.DataGridView1.TabIndex = 9
        '
        'btn_取得
        '
        Me.btn_取得.BackColor = System.Drawing.Color.Transparent
        Me.btn_取得.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_取得.ForeColor = System.Drawing.Color.DarkBlue
        Me.btn_取得.Location = New System.Drawing.Point(96, 3)
        Me.btn_取得.Name = "btn_取得"
        Me.btn_取得.Size = New System.Drawing.Size(99, 47)
        Me.btn_取得.TabIndex = 10
        Me.btn_取得.Text = "一覧取得"
        Me.ToolTip1.SetToolTip(Me.btn_取得, "オークション終了後の評価一覧を取得します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
        "【注意】" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　短時間に何度も、取得させると一時的にヤフーから評価画面や、取引連絡画面のロックを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　かけられることがありま" &
        "す。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　一定時間が経過するとロックは解除されますが、不用意に取得を繰り返す操作は" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　控えて下さい。")
        Me.btn_取得.UseVisualStyleBackColor = False
        '
        'lbl_kensu
        '
        Me.lbl_kensu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_kensu.AutoSize = True
        Me.lbl_kensu.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_kensu.ForeColor = System.Drawing.Color.Blue
        Me.lbl_kensu.Location = New System.Drawing.Point(1064, 341)
        Me.lbl_kensu.Name = "lbl_kensu"
        Me.lbl_kensu.Size = New System.Drawing.Size(0, 21)
        Me.lbl_kensu.TabIndex = 18
        '
        'lbl_torikomi
        '
        Me.lbl_torikomi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_torikomi.AutoSize = True
        Me.lbl_torikomi.BackColor = System.Drawing.Color.Gold
        Me.lbl_torikomi.Font = New System.Drawing.Font("ＭＳ ゴシック", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_torikomi.ForeColor = System.Drawing.Color.Red
        Me.lbl_torikomi.Location = New System.Drawing.Point(12, 335)
        Me.lbl_torikomi.Name = "lbl_torikomi"
        Me.lbl_torikomi.Size = New System.Drawing.Size(0, 35)
        Me.lbl_torikomi.TabIndex = 19
        '
        'btn_allshow
        '
        Me.btn_allshow.BackColor = System.Drawing.Color.Transparent
        Me.btn_allshow.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_allshow.ForeColor = System.Drawing.Color.Brown
        Me.btn_allshow.Location = New System.Drawing.Point(11, 3)
        Me.btn_allshow.Name = "btn_allshow"
        Me.btn_allshow.Size = New System.Drawing.Size(83, 47)
        Me.btn_allshow.TabIndex = 20
        Me.btn_allshow.Text = "停止する"
        Me.ToolTip1.SetToolTip(Me.btn_allshow, "処理を停止します")
        Me.btn_allshow.UseVisualStyleBackColor = False
        '
        'btn_全て選択
        '
        Me.btn_全て選択.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_全て選択.ForeColor = System.Drawing.Color.Orchid
        Me.btn_全て選択.Location = New System.Drawing.Point(388, 3)
        Me.btn_全て選択.Name = "btn_全て選択"
        Me.btn_全て選択.Size = New System.Drawing.Size(84, 47)
        Me.btn_全て選択.TabIndex = 21
        Me.btn_全て選択.Text = "全て選択"
        Me.ToolTip1.SetToolTip(Me.btn_全て選択, "データの全てを「選択」または「解除」します。")
        Me.btn_全て選択.UseVisualStyleBackColor = True
        '
        'btn_クリップ出力
        '
        Me.btn_クリップ出力.BackColor = System.Drawing.Color.Transparent
        Me.btn_クリップ出力.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_クリップ出力.ForeColor = System.Drawing.Color.DarkGreen
        Me.btn_クリップ出力.Location = New System.Drawing.Point(471, 3)
        Me.btn_クリップ出力.Name = "btn_クリップ出力"
        Me.btn_クリップ出力.Size = New System.Drawing.Size(112, 47)
        Me.btn_クリップ出力.TabIndex = 22
        Me.btn_クリップ出力.Text = "クリップ ボードへCOPY"
        Me.ToolTip1.SetToolTip(Me.btn_クリップ出力, "クリップボードへコピーします。「EXCEL」や「WORD」等へ貼り付け出来ます。")
        Me.btn_クリップ出力.UseVisualStyleBackColor = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.コピーToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(160, 26)
        '
        'コピーToolStripMenuItem
        '
        Me.コピーToolStripMenuItem.Name = "コピーToolStripMenuItem"
        Me.コピーToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.コピーToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.コピーToolStripMenuItem.Text = "コピー"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 20000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'btn_can
        '
        Me.btn_can.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_can.BackColor = System.Drawing.Color.Transparent
        Me.btn_can.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_can.ForeColor = System.Drawing.Color.Black
        Me.btn_can.Location = New System.Drawing.Point(1180, 3)
        Me.btn_can.Name = "btn_can"
        Me.btn_can.Size = New System.Drawing.Size(101, 47)
        Me.btn_can.TabIndex = 25
        Me.btn_can.Text = "列のロックを解除する"
        Me.ToolTip1.SetToolTip(Me.btn_can, "【頭から３列の列順を変更する場合には解除する必要があります】" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　①このボタンを押し、ロックを解除する。" &
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　②列のヘッダーをEXCELの表を扱うように、ドラッグして移動します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
        "　変更した列順は、記憶されます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btn_can.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.Crimson
        Me.btnClose.Location = New System.Drawing.Point(1281, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(89, 47)
        Me.btnClose.TabIndex = 26
        Me.btnClose.Text = "閉じる"
        Me.ToolTip1.SetToolTip(Me.btnClose, "フォームを閉じます。")
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btn_gamensize
        '
        Me.btn_gamensize.BackColor = System.Drawing.Color.Transparent
        Me.btn_gamensize.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_gamensize.ForeColor = System.Drawing.Color.DarkOrange
        Me.btn_gamensize.Location = New System.Drawing.Point(592, 3)
        Me.btn_gamensize.Name = "btn_gamensize"
        Me.btn_gamensize.Size = New System.Drawing.Size(92, 47)
        Me.btn_gamensize.TabIndex = 27
        Me.btn_gamensize.Text = "画面サイズ"
        Me.ToolTip1.SetToolTip(Me.btn_gamensize, "押すたびに画面サイズが変更されます")
        Me.btn_gamensize.UseVisualStyleBackColor = False
        '
        'Rbn1
        '
        Me.Rbn1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Rbn1.AutoSize = True
        Me.Rbn1.BackColor = System.Drawing.Color.Plum
        Me.Rbn1.Checked = True
        Me.Rbn1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Rbn1.Location = New System.Drawing.Point(734, 6)
        Me.Rbn1.Name = "Rbn1"
        Me.Rbn1.Size = New System.Drawing.Size(246, 19)
        Me.Rbn1.TabIndex = 49
        Me.Rbn1.TabStop = True
        Me.Rbn1.Text = "【落札】での評価を表示する"
        Me.ToolTip1.SetToolTip(Me.Rbn1, "落札した商品の一覧を表示します")
        Me.Rbn1.UseVisualStyleBackColor = False
        '
        'Rbn2
        '
        Me.Rbn2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Rbn2.AutoSize = True
        Me.Rbn2.BackColor = System.Drawing.Color.Plum
        Me.Rbn2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Rbn2.Location = New System.Drawing.Point(734, 27)
        Me.Rbn2.Name = "Rbn2"
        Me.Rbn2.Size = New System.Drawing.Size(246, 19)
        Me.Rbn2.TabIndex = 50
        Me.Rbn2.Text = "【出品】での評価を表示する"
        Me.ToolTip1.SetToolTip(Me.Rbn2, "出品した商品の一覧を表示します")
        Me.Rbn2.UseVisualStyleBackColor = False
        '
        'btn_Ass
        '
        Me.btn_Ass.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Ass.BackColor = System.Drawing.Color.LimeGreen
        Me.btn_Ass.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Ass.ForeColor = System.Drawing.Color.DarkRed
        Me.btn_Ass.Location = New System.Drawing.Point(1033, 3)
        Me.btn_Ass.Name = "btn_Ass"
        Me.btn_Ass.Size = New System.Drawing.Size(140, 47)
        Me.btn_Ass.TabIndex = 51
        Me.btn_Ass.Text = "評価拒否リスト"
        Me.ToolTip1.SetToolTip(Me.btn_Ass, "評価してはいけない落札者リストを作成します")
        Me.btn_Ass.UseVisualStyleBackColor = False
        '
        'chk_oikake
        '
        Me.chk_oikake.AutoSize = True
        Me.chk_oikake.BackColor = System.Drawing.Color.DarkSalmon
        Me.chk_oikake.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk_oikake.Location = New System.Drawing.Point(200, 33)
        Me.chk_oikake.Name = "chk_oikake"
        Me.chk_oikake.Size = New System.Drawing.Size(140, 17)
        Me.chk_oikake.TabIndex = 24
        Me.chk_oikake.Text = "読込行を追いかける"
        Me.ToolTip1.SetToolTip(Me.chk_oikake, "画面が自動でスクロールします")
        Me.chk_oikake.UseVisualStyleBackColor = False
        '
        'cbm_ref
        '
        Me.cbm_ref.BackColor = System.Drawing.Color.SandyBrown
        Me.cbm_ref.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbm_ref.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbm_ref.ForeColor = System.Drawing.Color.Black
        Me.cbm_ref.FormattingEnabled = True
        Me.cbm_ref.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cbm_ref.IntegralHeight = False
        Me.cbm_ref.ItemHeight = 19
        Me.cbm_ref.Items.AddRange(New Object() {"5", "10", "20", "30", "40", "50", "全件"})
        Me.cbm_ref.Location = New System.Drawing.Point(200, 4)
        Me.cbm_ref.Name = "cbm_ref"
        Me.cbm_ref.Size = New System.Drawing.Size(74, 27)
        Me.cbm_ref.TabIndex = 52
        Me.cbm_ref.Text = "10"
        Me.ToolTip1.SetToolTip(Me.cbm_ref, "評価取得件数を指定します。データは最新から指定件数を取得します。")
        '
        'WebBrowser7
        '
        Me.WebBrowser7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser7.Location = New System.Drawing.Point(453, 343)
        Me.WebBrowser7.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser7.Name = "WebBrowser7"
        Me.WebBrowser7.Size = New System.Drawing.Size(36, 22)
        Me.WebBrowser7.TabIndex = 12
        Me.WebBrowser7.Visible = False
        '
        'WebBrowser8
        '
        Me.WebBrowser8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser8.Location = New System.Drawing.Point(495, 343)
        Me.WebBrowser8.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser8.Name = "WebBrowser8"
        Me.WebBrowser8.Size = New System.Drawing.Size(33, 22)
        Me.WebBrowser8.TabIndex = 11
        Me.WebBrowser8.Visible = False
        '
        'Form評価
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(1381, 372)
        Me.Controls.Add(Me.cbm_ref)
        Me.Controls.Add(Me.btn_gamensize)
        Me.Controls.Add(Me.btn_Ass)
        Me.Controls.Add(Me.Rbn1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btn_クリップ出力)
        Me.Controls.Add(Me.btn_can)
        Me.Controls.Add(Me.btn_全て選択)
        Me.Controls.Add(Me.btn_allshow)
        Me.Controls.Add(Me.Rbn2)
        Me.Controls.Add(Me.chk_oikake)
        Me.Controls.Add(Me.lbl_torikomi)
        Me.Controls.Add(Me.WebBrowser7)
        Me.Controls.Add(Me.lbl_kensu)
        Me.Controls.Add(Me.WebBrowser8)
        Me.Controls.Add(Me.btn_取得)
        Me.Controls.Add(Me.DataGridView1)
        Me.Name = "Form評価"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "評価閲覧補助"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btn_取得 As System.Windows.Forms.Button
    Friend WithEvents WebBrowser7 As System.Windows.Forms.WebBrowser
    Public WithEvents WebBrowser8 As System.Windows.Forms.WebBrowser
    Friend WithEvents lbl_kensu As System.Windows.Forms.Label
    Friend WithEvents lbl_torikomi As System.Windows.Forms.Label
    Friend WithEvents btn_allshow As System.Windows.Forms.Button
    Friend WithEvents btn_全て選択 As System.Windows.Forms.Button
    Friend WithEvents btn_クリップ出力 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents コピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chk_oikake As System.Windows.Forms.CheckBox
    Friend WithEvents btn_can As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btn_gamensize As System.Windows.Forms.Button
    Friend WithEvents Rbn1 As RadioButton
    Friend WithEvents Rbn2 As RadioButton
    Friend WithEvents btn_Ass As Button
    Friend WithEvents cbm_ref As ComboBox
End Class
