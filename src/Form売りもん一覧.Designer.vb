Imports System.Drawing.Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form売りもん一覧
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form売りもん一覧))
        Me.btn_取得 = New System.Windows.Forms.Button()
        Me.btn_allshow = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.コピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btn_gamensize = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn_クリップ出力 = New System.Windows.Forms.Button()
        Me.btn_全て選択 = New System.Windows.Forms.Button()
        Me.btn_exe = New System.Windows.Forms.Button()
        Me.btn_stop = New System.Windows.Forms.Button()
        Me.cbm_ref = New System.Windows.Forms.ComboBox()
        Me.btn_can = New System.Windows.Forms.Button()
        Me.lbl_torikomi = New System.Windows.Forms.Label()
        Me.lbl_kensu = New System.Windows.Forms.Label()
        Me.time_ref = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_timer = New System.Windows.Forms.Label()
        Me.chk_oikake = New System.Windows.Forms.CheckBox()
        Me.WebBrowser7 = New System.Windows.Forms.WebBrowser()
        Me.WebBrowser6 = New System.Windows.Forms.WebBrowser()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_取得
        '
        Me.btn_取得.BackColor = System.Drawing.Color.Transparent
        Me.btn_取得.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_取得.ForeColor = System.Drawing.Color.DarkBlue
        Me.btn_取得.Location = New System.Drawing.Point(12, 2)
        Me.btn_取得.Name = "btn_取得"
        Me.btn_取得.Size = New System.Drawing.Size(106, 47)
        Me.btn_取得.TabIndex = 3
        Me.btn_取得.Text = "一覧取得"
        Me.ToolTip1.SetToolTip(Me.btn_取得, "ウォッチリストからデータを取得します。")
        Me.btn_取得.UseVisualStyleBackColor = False
        '
        'btn_allshow
        '
        Me.btn_allshow.BackColor = System.Drawing.Color.Transparent
        Me.btn_allshow.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_allshow.ForeColor = System.Drawing.Color.Brown
        Me.btn_allshow.Location = New System.Drawing.Point(121, 2)
        Me.btn_allshow.Name = "btn_allshow"
        Me.btn_allshow.Size = New System.Drawing.Size(106, 47)
        Me.btn_allshow.TabIndex = 6
        Me.btn_allshow.Text = "停止する"
        Me.ToolTip1.SetToolTip(Me.btn_allshow, "処理を停止します")
        Me.btn_allshow.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.Crimson
        Me.btnClose.Location = New System.Drawing.Point(1158, 1)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(106, 48)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "閉じる"
        Me.ToolTip1.SetToolTip(Me.btnClose, "フォームを閉じます。")
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.DarkGray
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.Location = New System.Drawing.Point(12, 50)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(1252, 286)
        Me.DataGridView1.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.DataGridView1, "行をクリックすると、該当するオークションページを開きます")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.BackColor = System.Drawing.SystemColors.Control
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
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(469, 349)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(33, 23)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'btn_gamensize
        '
        Me.btn_gamensize.BackColor = System.Drawing.Color.Transparent
        Me.btn_gamensize.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_gamensize.ForeColor = System.Drawing.Color.DarkOrange
        Me.btn_gamensize.Location = New System.Drawing.Point(489, 2)
        Me.btn_gamensize.Name = "btn_gamensize"
        Me.btn_gamensize.Size = New System.Drawing.Size(106, 47)
        Me.btn_gamensize.TabIndex = 12
        Me.btn_gamensize.Text = "画面サイズ"
        Me.ToolTip1.SetToolTip(Me.btn_gamensize, "押すたびに画面サイズが変更されます")
        Me.btn_gamensize.UseVisualStyleBackColor = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 20000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'btn_クリップ出力
        '
        Me.btn_クリップ出力.BackColor = System.Drawing.Color.Transparent
        Me.btn_クリップ出力.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_クリップ出力.ForeColor = System.Drawing.Color.DarkGreen
        Me.btn_クリップ出力.Location = New System.Drawing.Point(350, 2)
        Me.btn_クリップ出力.Name = "btn_クリップ出力"
        Me.btn_クリップ出力.Size = New System.Drawing.Size(112, 47)
        Me.btn_クリップ出力.TabIndex = 14
        Me.btn_クリップ出力.Text = "クリップ ボードへCOPY"
        Me.ToolTip1.SetToolTip(Me.btn_クリップ出力, "クリップボードへコピーします。「EXCEL」や「WORD」等へ貼り付け出来ます。")
        Me.btn_クリップ出力.UseVisualStyleBackColor = False
        '
        'btn_全て選択
        '
        Me.btn_全て選択.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_全て選択.ForeColor = System.Drawing.Color.Orchid
        Me.btn_全て選択.Location = New System.Drawing.Point(266, 2)
        Me.btn_全て選択.Name = "btn_全て選択"
        Me.btn_全て選択.Size = New System.Drawing.Size(84, 47)
        Me.btn_全て選択.TabIndex = 16
        Me.btn_全て選択.Text = "全て選択"
        Me.ToolTip1.SetToolTip(Me.btn_全て選択, "データの全てを「選択」または「解除」します。")
        Me.btn_全て選択.UseVisualStyleBackColor = True
        '
        'btn_exe
        '
        Me.btn_exe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_exe.BackColor = System.Drawing.Color.Transparent
        Me.btn_exe.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_exe.ForeColor = System.Drawing.Color.MediumBlue
        Me.btn_exe.Location = New System.Drawing.Point(970, 22)
        Me.btn_exe.Name = "btn_exe"
        Me.btn_exe.Size = New System.Drawing.Size(106, 26)
        Me.btn_exe.TabIndex = 19
        Me.btn_exe.Text = "タイマー実行"
        Me.ToolTip1.SetToolTip(Me.btn_exe, "リストデータ再取得タイマーをセットします")
        Me.btn_exe.UseVisualStyleBackColor = False
        '
        'btn_stop
        '
        Me.btn_stop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_stop.BackColor = System.Drawing.Color.Transparent
        Me.btn_stop.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_stop.ForeColor = System.Drawing.Color.Crimson
        Me.btn_stop.Location = New System.Drawing.Point(1076, 22)
        Me.btn_stop.Name = "btn_stop"
        Me.btn_stop.Size = New System.Drawing.Size(55, 26)
        Me.btn_stop.TabIndex = 20
        Me.btn_stop.Text = "停止"
        Me.ToolTip1.SetToolTip(Me.btn_stop, "タイマーを停止します")
        Me.btn_stop.UseVisualStyleBackColor = False
        '
        'cbm_ref
        '
        Me.cbm_ref.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbm_ref.BackColor = System.Drawing.Color.Lavender
        Me.cbm_ref.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cbm_ref.Font = New System.Drawing.Font("MS UI Gothic", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbm_ref.ForeColor = System.Drawing.Color.Black
        Me.cbm_ref.FormattingEnabled = True
        Me.cbm_ref.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cbm_ref.IntegralHeight = False
        Me.cbm_ref.ItemHeight = 17
        Me.cbm_ref.Items.AddRange(New Object() {"5", "10", "20", "30", "40", "50", "60", "90", "120", "180", "240", "300"})
        Me.cbm_ref.Location = New System.Drawing.Point(890, 23)
        Me.cbm_ref.Name = "cbm_ref"
        Me.cbm_ref.Size = New System.Drawing.Size(74, 25)
        Me.cbm_ref.TabIndex = 18
        Me.cbm_ref.Text = "30"
        Me.ToolTip1.SetToolTip(Me.cbm_ref, "リストデータ再取得タイマー間隔を選択します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "数字の単位は「分」です。")
        '
        'btn_can
        '
        Me.btn_can.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_can.BackColor = System.Drawing.Color.Transparent
        Me.btn_can.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_can.ForeColor = System.Drawing.Color.Black
        Me.btn_can.Location = New System.Drawing.Point(764, 2)
        Me.btn_can.Name = "btn_can"
        Me.btn_can.Size = New System.Drawing.Size(101, 47)
        Me.btn_can.TabIndex = 24
        Me.btn_can.Text = "列のロックを解除する"
        Me.ToolTip1.SetToolTip(Me.btn_can, "【頭から３列の列順を変更する場合には解除する必要があります】" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　①このボタンを押し、ロックを解除する。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW( _
                10) & "　②列のヘッダーをEXCELの表を扱うように、ドラッグして移動します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　変更した列順は、記憶されます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btn_can.UseVisualStyleBackColor = False
        '
        'lbl_torikomi
        '
        Me.lbl_torikomi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_torikomi.AutoSize = True
        Me.lbl_torikomi.BackColor = System.Drawing.Color.Gold
        Me.lbl_torikomi.Font = New System.Drawing.Font("ＭＳ ゴシック", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_torikomi.ForeColor = System.Drawing.Color.Red
        Me.lbl_torikomi.Location = New System.Drawing.Point(13, 337)
        Me.lbl_torikomi.Name = "lbl_torikomi"
        Me.lbl_torikomi.Size = New System.Drawing.Size(429, 35)
        Me.lbl_torikomi.TabIndex = 15
        Me.lbl_torikomi.Text = "待機中、お待ち下さい..."
        '
        'lbl_kensu
        '
        Me.lbl_kensu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_kensu.AutoSize = True
        Me.lbl_kensu.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_kensu.ForeColor = System.Drawing.Color.Blue
        Me.lbl_kensu.Location = New System.Drawing.Point(959, 342)
        Me.lbl_kensu.Name = "lbl_kensu"
        Me.lbl_kensu.Size = New System.Drawing.Size(0, 21)
        Me.lbl_kensu.TabIndex = 17
        '
        'time_ref
        '
        Me.time_ref.Interval = 1000
        '
        'lbl_timer
        '
        Me.lbl_timer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_timer.AutoSize = True
        Me.lbl_timer.BackColor = System.Drawing.Color.Yellow
        Me.lbl_timer.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_timer.ForeColor = System.Drawing.Color.Blue
        Me.lbl_timer.Location = New System.Drawing.Point(891, 1)
        Me.lbl_timer.Name = "lbl_timer"
        Me.lbl_timer.Size = New System.Drawing.Size(0, 19)
        Me.lbl_timer.TabIndex = 21
        Me.lbl_timer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk_oikake
        '
        Me.chk_oikake.AutoSize = True
        Me.chk_oikake.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk_oikake.Location = New System.Drawing.Point(602, 7)
        Me.chk_oikake.Name = "chk_oikake"
        Me.chk_oikake.Size = New System.Drawing.Size(163, 20)
        Me.chk_oikake.TabIndex = 23
        Me.chk_oikake.Text = "読込行を追いかける"
        Me.chk_oikake.UseVisualStyleBackColor = True
        '
        'WebBrowser7
        '
        Me.WebBrowser7.Location = New System.Drawing.Point(508, 350)
        Me.WebBrowser7.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser7.Name = "WebBrowser7"
        Me.WebBrowser7.Size = New System.Drawing.Size(36, 22)
        Me.WebBrowser7.TabIndex = 10
        Me.WebBrowser7.Visible = False
        '
        'WebBrowser6
        '
        Me.WebBrowser6.Location = New System.Drawing.Point(550, 350)
        Me.WebBrowser6.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser6.Name = "WebBrowser6"
        Me.WebBrowser6.Size = New System.Drawing.Size(33, 22)
        Me.WebBrowser6.TabIndex = 9
        Me.WebBrowser6.Visible = False
        '
        'Form売りもん一覧
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(1276, 372)
        Me.Controls.Add(Me.btn_can)
        Me.Controls.Add(Me.lbl_kensu)
        Me.Controls.Add(Me.chk_oikake)
        Me.Controls.Add(Me.btn_stop)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.WebBrowser7)
        Me.Controls.Add(Me.btn_gamensize)
        Me.Controls.Add(Me.btn_exe)
        Me.Controls.Add(Me.btn_全て選択)
        Me.Controls.Add(Me.lbl_timer)
        Me.Controls.Add(Me.btn_クリップ出力)
        Me.Controls.Add(Me.cbm_ref)
        Me.Controls.Add(Me.WebBrowser6)
        Me.Controls.Add(Me.lbl_torikomi)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btn_allshow)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btn_取得)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form売りもん一覧"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "出品閲覧補助"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_取得 As System.Windows.Forms.Button
    Friend WithEvents btn_allshow As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents WebBrowser7 As System.Windows.Forms.WebBrowser
    Public WithEvents WebBrowser6 As System.Windows.Forms.WebBrowser
    Friend WithEvents btn_gamensize As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btn_クリップ出力 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents コピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbl_torikomi As System.Windows.Forms.Label
    Friend WithEvents btn_全て選択 As System.Windows.Forms.Button
    Friend WithEvents lbl_kensu As System.Windows.Forms.Label
    Friend WithEvents cbm_ref As System.Windows.Forms.ComboBox
    Friend WithEvents btn_exe As System.Windows.Forms.Button
    Friend WithEvents btn_stop As System.Windows.Forms.Button
    Friend WithEvents lbl_timer As System.Windows.Forms.Label
    Friend WithEvents time_ref As System.Windows.Forms.Timer
    Friend WithEvents chk_oikake As System.Windows.Forms.CheckBox
    Friend WithEvents btn_can As System.Windows.Forms.Button
End Class
