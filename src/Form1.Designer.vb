Partial Class Form1
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーまたはコード エディターを使って変更してください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.CountDown = New System.Windows.Forms.Timer(Me.components)
        Me.txtPassWord = New System.Windows.Forms.TextBox()
        Me.txtLoginID = New System.Windows.Forms.TextBox()
        Me.LogClear = New System.Windows.Forms.Button()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.ツールToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.初期設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.アプリ再起動ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ステルスモードToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ブラウズモードToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.バージョン情報ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.バージョン情報ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ホームページToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ソフト更新確認ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ヘルプHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了EToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.BtnLeft2 = New System.Windows.Forms.Button()
        Me.BtnRight2 = New System.Windows.Forms.Button()
        Me.btnRefresh2 = New System.Windows.Forms.Button()
        Me.cmbLog = New System.Windows.Forms.ComboBox()
        Me.btnGetTime = New System.Windows.Forms.Button()
        Me.txtCountDown = New System.Windows.Forms.TextBox()
        Me.ChkPcOFF = New System.Windows.Forms.CheckBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.BtnLeft = New System.Windows.Forms.Button()
        Me.btnLogin = New System.Windows.Forms.Button()
        Me.BtnRight = New System.Windows.Forms.Button()
        Me.btnお気に入り = New System.Windows.Forms.Button()
        Me.BtnPageMove = New System.Windows.Forms.Button()
        Me.btnID検索 = New System.Windows.Forms.Button()
        Me.btnMYページへ移動 = New System.Windows.Forms.Button()
        Me.BtnReset = New System.Windows.Forms.Button()
        Me.BtnTimerStop = New System.Windows.Forms.Button()
        Me.btnAutoNyuusatu = New System.Windows.Forms.Button()
        Me.btnNyuusatu = New System.Windows.Forms.Button()
        Me.chk焦らし入札 = New System.Windows.Forms.CheckBox()
        Me.Btn電卓 = New System.Windows.Forms.Button()
        Me.btn取引連絡補助 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.ChkKEIKA = New System.Windows.Forms.CheckBox()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.btn送信 = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btn_urimon = New System.Windows.Forms.Button()
        Me.btn_hyouka = New System.Windows.Forms.Button()
        Me.btn_CHK = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.btn_MyAuction = New System.Windows.Forms.Button()
        Me.chkブースト = New System.Windows.Forms.CheckBox()
        Me.btn更新確認 = New System.Windows.Forms.Button()
        Me.btn_アドバイス = New System.Windows.Forms.Button()
        Me.chkMAX入札 = New System.Windows.Forms.CheckBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.txtIventLog = New System.Windows.Forms.TextBox()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.WebBrowser3 = New System.Windows.Forms.WebBrowser()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.WebBrowser4 = New System.Windows.Forms.WebBrowser()
        Me.WebBrowser5 = New System.Windows.Forms.WebBrowser()
        Me.WebView1 = New Microsoft.Web.WebView2.WinForms.WebView2()
        Me.WebView2 = New Microsoft.Web.WebView2.WinForms.WebView2()
        Me.Rad_3 = New System.Windows.Forms.RadioButton()
        Me.Rad_2 = New System.Windows.Forms.RadioButton()
        Me.Rad_1 = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Time_Kankaku = New System.Windows.Forms.Timer(Me.components)
        Me.Auction_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Test_txt = New System.Windows.Forms.TextBox()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.WebView_Sub1 = New Microsoft.Web.WebView2.WinForms.WebView2()
        Me.lbl_time = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.lbl_ShowVer = New System.Windows.Forms.Label()
        Me.lbl_geki = New System.Windows.Forms.Label()
        Me.lbl_satu = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Rbn1 = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNyuusatuTime = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAutoNyuusatuKingaku = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Rbn2 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtUrl = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtAuctionID = New System.Windows.Forms.TextBox()
        Me.RbnOff = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dummyPass = New System.Windows.Forms.TextBox()
        Me.dummyID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lbl_zyotai = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.txtShowUrl = New System.Windows.Forms.TextBox()
        Me.MenuStrip.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        CType(Me.WebView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WebView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel13.SuspendLayout()
        CType(Me.WebView_Sub1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CountDown
        '
        Me.CountDown.Interval = 200
        '
        'txtPassWord
        '
        Me.txtPassWord.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPassWord.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPassWord.Location = New System.Drawing.Point(553, 1)
        Me.txtPassWord.Name = "txtPassWord"
        Me.txtPassWord.Size = New System.Drawing.Size(91, 23)
        Me.txtPassWord.TabIndex = 17
        Me.txtPassWord.TabStop = False
        Me.txtPassWord.UseSystemPasswordChar = True
        Me.txtPassWord.Visible = False
        '
        'txtLoginID
        '
        Me.txtLoginID.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtLoginID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtLoginID.Location = New System.Drawing.Point(588, 1)
        Me.txtLoginID.Name = "txtLoginID"
        Me.txtLoginID.Size = New System.Drawing.Size(91, 23)
        Me.txtLoginID.TabIndex = 1
        Me.txtLoginID.TabStop = False
        Me.txtLoginID.UseSystemPasswordChar = True
        Me.txtLoginID.Visible = False
        '
        'LogClear
        '
        Me.LogClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LogClear.BackColor = System.Drawing.Color.DimGray
        Me.LogClear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LogClear.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LogClear.ForeColor = System.Drawing.Color.Coral
        Me.LogClear.Location = New System.Drawing.Point(184, 285)
        Me.LogClear.Name = "LogClear"
        Me.LogClear.Size = New System.Drawing.Size(46, 20)
        Me.LogClear.TabIndex = 50
        Me.LogClear.TabStop = False
        Me.LogClear.Text = "クリア"
        Me.ToolTip1.SetToolTip(Me.LogClear, "ログを消去します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "自動入札実行結果が表示されている場合は、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ボタンを押すことにより他のメッセージを受け入れます。")
        Me.LogClear.UseVisualStyleBackColor = False
        '
        'MenuStrip
        '
        Me.MenuStrip.AutoSize = False
        Me.MenuStrip.BackColor = System.Drawing.Color.LightSteelBlue
        Me.MenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ツールToolStripMenuItem, Me.バージョン情報ToolStripMenuItem, Me.終了EToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.MenuStrip.Size = New System.Drawing.Size(1287, 21)
        Me.MenuStrip.TabIndex = 54
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'ツールToolStripMenuItem
        '
        Me.ツールToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.初期設定ToolStripMenuItem, Me.アプリ再起動ToolStripMenuItem, Me.ステルスモードToolStripMenuItem, Me.ブラウズモードToolStripMenuItem})
        Me.ツールToolStripMenuItem.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ツールToolStripMenuItem.Name = "ツールToolStripMenuItem"
        Me.ツールToolStripMenuItem.Size = New System.Drawing.Size(72, 19)
        Me.ツールToolStripMenuItem.Text = "ツール(&T)"
        '
        '初期設定ToolStripMenuItem
        '
        Me.初期設定ToolStripMenuItem.Name = "初期設定ToolStripMenuItem"
        Me.初期設定ToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.初期設定ToolStripMenuItem.Text = "初期設定(&I)"
        '
        'アプリ再起動ToolStripMenuItem
        '
        Me.アプリ再起動ToolStripMenuItem.Name = "アプリ再起動ToolStripMenuItem"
        Me.アプリ再起動ToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.アプリ再起動ToolStripMenuItem.Text = "アプリ再起動(&A)"
        '
        'ステルスモードToolStripMenuItem
        '
        Me.ステルスモードToolStripMenuItem.Name = "ステルスモードToolStripMenuItem"
        Me.ステルスモードToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.ステルスモードToolStripMenuItem.Text = "ステルスモード(&S)"
        '
        'ブラウズモードToolStripMenuItem
        '
        Me.ブラウズモードToolStripMenuItem.Name = "ブラウズモードToolStripMenuItem"
        Me.ブラウズモードToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.ブラウズモードToolStripMenuItem.Text = "Browserモード(ON)(&B)"
        '
        'バージョン情報ToolStripMenuItem
        '
        Me.バージョン情報ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.バージョン情報ToolStripMenuItem1, Me.ToolStripSeparator1, Me.ホームページToolStripMenuItem, Me.ソフト更新確認ToolStripMenuItem, Me.ヘルプHToolStripMenuItem})
        Me.バージョン情報ToolStripMenuItem.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.バージョン情報ToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.バージョン情報ToolStripMenuItem.Name = "バージョン情報ToolStripMenuItem"
        Me.バージョン情報ToolStripMenuItem.Size = New System.Drawing.Size(73, 19)
        Me.バージョン情報ToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'バージョン情報ToolStripMenuItem1
        '
        Me.バージョン情報ToolStripMenuItem1.Name = "バージョン情報ToolStripMenuItem1"
        Me.バージョン情報ToolStripMenuItem1.Size = New System.Drawing.Size(173, 22)
        Me.バージョン情報ToolStripMenuItem1.Text = "バージョン情報(&A)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(170, 6)
        '
        'ホームページToolStripMenuItem
        '
        Me.ホームページToolStripMenuItem.Name = "ホームページToolStripMenuItem"
        Me.ホームページToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.ホームページToolStripMenuItem.Text = "ホームページ(&M)"
        '
        'ソフト更新確認ToolStripMenuItem
        '
        Me.ソフト更新確認ToolStripMenuItem.Name = "ソフト更新確認ToolStripMenuItem"
        Me.ソフト更新確認ToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.ソフト更新確認ToolStripMenuItem.Text = "ソフト更新確認(&U)"
        '
        'ヘルプHToolStripMenuItem
        '
        Me.ヘルプHToolStripMenuItem.Name = "ヘルプHToolStripMenuItem"
        Me.ヘルプHToolStripMenuItem.ShowShortcutKeys = False
        Me.ヘルプHToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.ヘルプHToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        '終了EToolStripMenuItem
        '
        Me.終了EToolStripMenuItem.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.終了EToolStripMenuItem.Name = "終了EToolStripMenuItem"
        Me.終了EToolStripMenuItem.Size = New System.Drawing.Size(61, 19)
        Me.終了EToolStripMenuItem.Text = "終了(&E)"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 20000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 250
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "【ｱﾄﾞﾊﾞｲｽ】"
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.MediumBlue
        Me.btnClose.Location = New System.Drawing.Point(638, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(77, 22)
        Me.btnClose.TabIndex = 67
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "◇"
        Me.ToolTip1.SetToolTip(Me.btnClose, "全画面表示にします")
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'BtnLeft2
        '
        Me.BtnLeft2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BtnLeft2.BackColor = System.Drawing.Color.Orange
        Me.BtnLeft2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnLeft2.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.BtnLeft2.Image = CType(resources.GetObject("BtnLeft2.Image"), System.Drawing.Image)
        Me.BtnLeft2.Location = New System.Drawing.Point(462, -1)
        Me.BtnLeft2.Name = "BtnLeft2"
        Me.BtnLeft2.Size = New System.Drawing.Size(48, 22)
        Me.BtnLeft2.TabIndex = 67
        Me.BtnLeft2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.BtnLeft2, "戻ります。")
        Me.BtnLeft2.UseVisualStyleBackColor = False
        Me.BtnLeft2.Visible = False
        '
        'BtnRight2
        '
        Me.BtnRight2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BtnRight2.BackColor = System.Drawing.Color.Orange
        Me.BtnRight2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnRight2.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.BtnRight2.Image = CType(resources.GetObject("BtnRight2.Image"), System.Drawing.Image)
        Me.BtnRight2.Location = New System.Drawing.Point(509, -1)
        Me.BtnRight2.Name = "BtnRight2"
        Me.BtnRight2.Size = New System.Drawing.Size(48, 22)
        Me.BtnRight2.TabIndex = 68
        Me.BtnRight2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.BtnRight2, "進みます。")
        Me.BtnRight2.UseVisualStyleBackColor = False
        Me.BtnRight2.Visible = False
        '
        'btnRefresh2
        '
        Me.btnRefresh2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnRefresh2.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh2.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRefresh2.ForeColor = System.Drawing.Color.Red
        Me.btnRefresh2.Image = CType(resources.GetObject("btnRefresh2.Image"), System.Drawing.Image)
        Me.btnRefresh2.Location = New System.Drawing.Point(560, -1)
        Me.btnRefresh2.Name = "btnRefresh2"
        Me.btnRefresh2.Size = New System.Drawing.Size(63, 22)
        Me.btnRefresh2.TabIndex = 67
        Me.btnRefresh2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnRefresh2, "画面を更新します。")
        Me.btnRefresh2.UseVisualStyleBackColor = False
        Me.btnRefresh2.Visible = False
        '
        'cmbLog
        '
        Me.cmbLog.BackColor = System.Drawing.Color.Chocolate
        Me.cmbLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbLog.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLog.DropDownWidth = 800
        Me.cmbLog.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbLog.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbLog.ForeColor = System.Drawing.Color.Transparent
        Me.cmbLog.FormattingEnabled = True
        Me.cmbLog.IntegralHeight = False
        Me.cmbLog.ItemHeight = 16
        Me.cmbLog.Location = New System.Drawing.Point(0, 0)
        Me.cmbLog.MaxDropDownItems = 21
        Me.cmbLog.Name = "cmbLog"
        Me.cmbLog.Size = New System.Drawing.Size(250, 24)
        Me.cmbLog.TabIndex = 0
        Me.cmbLog.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmbLog, "過去に終了したオークション結果を選択出来ます。")
        '
        'btnGetTime
        '
        Me.btnGetTime.BackColor = System.Drawing.Color.SkyBlue
        Me.btnGetTime.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGetTime.Image = CType(resources.GetObject("btnGetTime.Image"), System.Drawing.Image)
        Me.btnGetTime.Location = New System.Drawing.Point(860, 93)
        Me.btnGetTime.Name = "btnGetTime"
        Me.btnGetTime.Size = New System.Drawing.Size(48, 33)
        Me.btnGetTime.TabIndex = 7
        Me.btnGetTime.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnGetTime, "残り時間を更新します。")
        Me.btnGetTime.UseVisualStyleBackColor = False
        '
        'txtCountDown
        '
        Me.txtCountDown.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtCountDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCountDown.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCountDown.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtCountDown.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtCountDown.Location = New System.Drawing.Point(407, 95)
        Me.txtCountDown.Multiline = True
        Me.txtCountDown.Name = "txtCountDown"
        Me.txtCountDown.Size = New System.Drawing.Size(453, 30)
        Me.txtCountDown.TabIndex = 1
        Me.txtCountDown.TabStop = False
        Me.txtCountDown.Text = "Loading..."
        Me.txtCountDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCountDown, "表示しているオークションのカウントダウンです。誤差は±２秒程度です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "心配な場合は、５秒以上で自動入札をセットしてください。")
        '
        'ChkPcOFF
        '
        Me.ChkPcOFF.AutoSize = True
        Me.ChkPcOFF.BackColor = System.Drawing.Color.Peru
        Me.ChkPcOFF.Location = New System.Drawing.Point(514, 77)
        Me.ChkPcOFF.Name = "ChkPcOFF"
        Me.ChkPcOFF.Size = New System.Drawing.Size(15, 14)
        Me.ChkPcOFF.TabIndex = 51
        Me.ChkPcOFF.TabStop = False
        Me.ToolTip1.SetToolTip(Me.ChkPcOFF, "チェックを入れておくとオークション終了時にＰＣの電源を切ります")
        Me.ChkPcOFF.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.Red
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(276, 94)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(72, 32)
        Me.btnRefresh.TabIndex = 13
        Me.btnRefresh.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnRefresh, "画面を更新します。")
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'BtnLeft
        '
        Me.BtnLeft.BackColor = System.Drawing.Color.Orange
        Me.BtnLeft.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnLeft.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.BtnLeft.Image = CType(resources.GetObject("BtnLeft.Image"), System.Drawing.Image)
        Me.BtnLeft.Location = New System.Drawing.Point(175, 94)
        Me.BtnLeft.Name = "BtnLeft"
        Me.BtnLeft.Size = New System.Drawing.Size(44, 32)
        Me.BtnLeft.TabIndex = 10
        Me.BtnLeft.TabStop = False
        Me.ToolTip1.SetToolTip(Me.BtnLeft, "戻ります。")
        Me.BtnLeft.UseVisualStyleBackColor = False
        '
        'btnLogin
        '
        Me.btnLogin.BackColor = System.Drawing.Color.RosyBrown
        Me.btnLogin.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLogin.ForeColor = System.Drawing.Color.DarkRed
        Me.btnLogin.Image = CType(resources.GetObject("btnLogin.Image"), System.Drawing.Image)
        Me.btnLogin.Location = New System.Drawing.Point(152, -2)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(73, 43)
        Me.btnLogin.TabIndex = 5
        Me.btnLogin.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnLogin, "ログインします。")
        Me.btnLogin.UseVisualStyleBackColor = False
        '
        'BtnRight
        '
        Me.BtnRight.BackColor = System.Drawing.Color.Orange
        Me.BtnRight.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnRight.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.BtnRight.Image = CType(resources.GetObject("BtnRight.Image"), System.Drawing.Image)
        Me.BtnRight.Location = New System.Drawing.Point(217, 94)
        Me.BtnRight.Name = "BtnRight"
        Me.BtnRight.Size = New System.Drawing.Size(44, 32)
        Me.BtnRight.TabIndex = 11
        Me.BtnRight.TabStop = False
        Me.ToolTip1.SetToolTip(Me.BtnRight, "進みます。")
        Me.BtnRight.UseVisualStyleBackColor = False
        '
        'btnお気に入り
        '
        Me.btnお気に入り.BackColor = System.Drawing.Color.Transparent
        Me.btnお気に入り.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnお気に入り.ForeColor = System.Drawing.Color.DarkRed
        Me.btnお気に入り.Location = New System.Drawing.Point(908, 59)
        Me.btnお気に入り.Name = "btnお気に入り"
        Me.btnお気に入り.Size = New System.Drawing.Size(113, 23)
        Me.btnお気に入り.TabIndex = 56
        Me.btnお気に入り.TabStop = False
        Me.btnお気に入り.Text = "お気に入り追加"
        Me.ToolTip1.SetToolTip(Me.btnお気に入り, "現在表示のページを「dallanor」のお気に入りに登録する")
        Me.btnお気に入り.UseVisualStyleBackColor = False
        '
        'BtnPageMove
        '
        Me.BtnPageMove.BackColor = System.Drawing.Color.Transparent
        Me.BtnPageMove.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPageMove.Location = New System.Drawing.Point(165, 0)
        Me.BtnPageMove.Name = "BtnPageMove"
        Me.BtnPageMove.Size = New System.Drawing.Size(59, 20)
        Me.BtnPageMove.TabIndex = 4
        Me.BtnPageMove.TabStop = False
        Me.BtnPageMove.Text = "移動"
        Me.ToolTip1.SetToolTip(Me.BtnPageMove, "URLへジャンプします。")
        Me.BtnPageMove.UseVisualStyleBackColor = False
        '
        'btnID検索
        '
        Me.btnID検索.BackColor = System.Drawing.Color.Transparent
        Me.btnID検索.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnID検索.Location = New System.Drawing.Point(153, 19)
        Me.btnID検索.Name = "btnID検索"
        Me.btnID検索.Size = New System.Drawing.Size(71, 22)
        Me.btnID検索.TabIndex = 0
        Me.btnID検索.TabStop = False
        Me.btnID検索.Text = "検索"
        Me.ToolTip1.SetToolTip(Me.btnID検索, "オークションIDを検索します。")
        Me.btnID検索.UseVisualStyleBackColor = False
        '
        'btnMYページへ移動
        '
        Me.btnMYページへ移動.BackColor = System.Drawing.Color.Transparent
        Me.btnMYページへ移動.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMYページへ移動.ForeColor = System.Drawing.Color.SaddleBrown
        Me.btnMYページへ移動.Location = New System.Drawing.Point(908, 38)
        Me.btnMYページへ移動.Name = "btnMYページへ移動"
        Me.btnMYページへ移動.Size = New System.Drawing.Size(113, 23)
        Me.btnMYページへ移動.TabIndex = 57
        Me.btnMYページへ移動.TabStop = False
        Me.btnMYページへ移動.Text = "MYページへ移動"
        Me.ToolTip1.SetToolTip(Me.btnMYページへ移動, "前回お気に入り登録したページに移動します")
        Me.btnMYページへ移動.UseVisualStyleBackColor = False
        '
        'BtnReset
        '
        Me.BtnReset.BackColor = System.Drawing.Color.Transparent
        Me.BtnReset.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnReset.Location = New System.Drawing.Point(908, 102)
        Me.BtnReset.Name = "BtnReset"
        Me.BtnReset.Size = New System.Drawing.Size(113, 22)
        Me.BtnReset.TabIndex = 61
        Me.BtnReset.TabStop = False
        Me.BtnReset.Text = "リセット"
        Me.ToolTip1.SetToolTip(Me.BtnReset, "dallanorを初期化します")
        Me.BtnReset.UseVisualStyleBackColor = False
        '
        'BtnTimerStop
        '
        Me.BtnTimerStop.BackColor = System.Drawing.Color.Transparent
        Me.BtnTimerStop.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnTimerStop.Location = New System.Drawing.Point(908, 80)
        Me.BtnTimerStop.Name = "BtnTimerStop"
        Me.BtnTimerStop.Size = New System.Drawing.Size(113, 24)
        Me.BtnTimerStop.TabIndex = 14
        Me.BtnTimerStop.TabStop = False
        Me.BtnTimerStop.Text = "ブラウザで見る"
        Me.ToolTip1.SetToolTip(Me.BtnTimerStop, "現在表示しているページをブラウザで開きます")
        Me.BtnTimerStop.UseVisualStyleBackColor = False
        '
        'btnAutoNyuusatu
        '
        Me.btnAutoNyuusatu.BackColor = System.Drawing.Color.Gold
        Me.btnAutoNyuusatu.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAutoNyuusatu.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAutoNyuusatu.ForeColor = System.Drawing.Color.Black
        Me.btnAutoNyuusatu.Location = New System.Drawing.Point(232, 1)
        Me.btnAutoNyuusatu.Name = "btnAutoNyuusatu"
        Me.btnAutoNyuusatu.Size = New System.Drawing.Size(105, 48)
        Me.btnAutoNyuusatu.TabIndex = 2
        Me.btnAutoNyuusatu.Text = "予約実行"
        Me.ToolTip1.SetToolTip(Me.btnAutoNyuusatu, "MAX金額、秒、を入力し、このボタンを押してください。")
        Me.btnAutoNyuusatu.UseVisualStyleBackColor = False
        '
        'btnNyuusatu
        '
        Me.btnNyuusatu.BackColor = System.Drawing.Color.Transparent
        Me.btnNyuusatu.Enabled = False
        Me.btnNyuusatu.Font = New System.Drawing.Font("MS UI Gothic", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnNyuusatu.ForeColor = System.Drawing.Color.Blue
        Me.btnNyuusatu.Location = New System.Drawing.Point(232, 48)
        Me.btnNyuusatu.Name = "btnNyuusatu"
        Me.btnNyuusatu.Size = New System.Drawing.Size(105, 32)
        Me.btnNyuusatu.TabIndex = 15
        Me.btnNyuusatu.TabStop = False
        Me.btnNyuusatu.Text = "今すぐ激札"
        Me.ToolTip1.SetToolTip(Me.btnNyuusatu, "自動入札時刻まで待たずに、今すぐ入札をします。この操作をした後も、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "自動入札時刻が来れば、入札を開始します。")
        Me.btnNyuusatu.UseVisualStyleBackColor = False
        '
        'chk焦らし入札
        '
        Me.chk焦らし入札.AutoSize = True
        Me.chk焦らし入札.Location = New System.Drawing.Point(117, 54)
        Me.chk焦らし入札.Name = "chk焦らし入札"
        Me.chk焦らし入札.Size = New System.Drawing.Size(15, 14)
        Me.chk焦らし入札.TabIndex = 56
        Me.chk焦らし入札.TabStop = False
        Me.ToolTip1.SetToolTip(Me.chk焦らし入札, "MAX価格に達していない場合、自動入札時刻に「一度」入札します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "これにより、「自動延長」がありの商品は、５分延長します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "何度でも、MAX価格に達するまで、自動入札時刻に入札を繰り返します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.chk焦らし入札.UseVisualStyleBackColor = True
        '
        'Btn電卓
        '
        Me.Btn電卓.BackColor = System.Drawing.Color.BurlyWood
        Me.Btn電卓.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn電卓.Location = New System.Drawing.Point(-1, 67)
        Me.Btn電卓.Name = "Btn電卓"
        Me.Btn電卓.Size = New System.Drawing.Size(26, 20)
        Me.Btn電卓.TabIndex = 68
        Me.Btn電卓.TabStop = False
        Me.Btn電卓.Text = "‰"
        Me.ToolTip1.SetToolTip(Me.Btn電卓, "電卓を起動します")
        Me.Btn電卓.UseVisualStyleBackColor = False
        '
        'btn取引連絡補助
        '
        Me.btn取引連絡補助.BackColor = System.Drawing.Color.Transparent
        Me.btn取引連絡補助.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn取引連絡補助.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn取引連絡補助.Location = New System.Drawing.Point(908, 2)
        Me.btn取引連絡補助.Name = "btn取引連絡補助"
        Me.btn取引連絡補助.Size = New System.Drawing.Size(113, 38)
        Me.btn取引連絡補助.TabIndex = 66
        Me.btn取引連絡補助.TabStop = False
        Me.btn取引連絡補助.Text = "取引連絡補助"
        Me.ToolTip1.SetToolTip(Me.btn取引連絡補助, "取引連絡補助画面を開きます")
        Me.btn取引連絡補助.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.IndianRed
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Panel10)
        Me.Panel3.Controls.Add(Me.ChkKEIKA)
        Me.Panel3.Controls.Add(Me.Panel12)
        Me.Panel3.Location = New System.Drawing.Point(408, 56)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(129, 19)
        Me.Panel3.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.Panel3, "現在の価格が更新されれば、携帯へ連絡します")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.IndianRed
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.Label8.ForeColor = System.Drawing.Color.Pink
        Me.Label8.Location = New System.Drawing.Point(1, 1)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(99, 12)
        Me.Label8.TabIndex = 59
        Me.Label8.Text = "携帯で監視・・・・・>"
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel10.Controls.Add(Me.Panel11)
        Me.Panel10.Location = New System.Drawing.Point(133, -2)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(362, 24)
        Me.Panel10.TabIndex = 45
        '
        'Panel11
        '
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel11.Controls.Add(Me.TextBox3)
        Me.Panel11.Location = New System.Drawing.Point(129, -2)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(128, 24)
        Me.Panel11.TabIndex = 44
        '
        'TextBox3
        '
        Me.TextBox3.Enabled = False
        Me.TextBox3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox3.Location = New System.Drawing.Point(35, 3)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(91, 23)
        Me.TextBox3.TabIndex = 55
        Me.TextBox3.Text = "PASSWORD_PLACEHOLDER"
        Me.TextBox3.UseSystemPasswordChar = True
        '
        'ChkKEIKA
        '
        Me.ChkKEIKA.AutoSize = True
        Me.ChkKEIKA.Enabled = False
        Me.ChkKEIKA.Location = New System.Drawing.Point(104, 0)
        Me.ChkKEIKA.Name = "ChkKEIKA"
        Me.ChkKEIKA.Size = New System.Drawing.Size(15, 14)
        Me.ChkKEIKA.TabIndex = 58
        Me.ChkKEIKA.TabStop = False
        Me.ToolTip1.SetToolTip(Me.ChkKEIKA, resources.GetString("ChkKEIKA.ToolTip"))
        Me.ChkKEIKA.UseVisualStyleBackColor = True
        '
        'Panel12
        '
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel12.Location = New System.Drawing.Point(129, -2)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(128, 24)
        Me.Panel12.TabIndex = 44
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.DarkSalmon
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel9.Controls.Add(Me.btn送信)
        Me.Panel9.Location = New System.Drawing.Point(408, 3)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(129, 53)
        Me.Panel9.TabIndex = 53
        Me.ToolTip1.SetToolTip(Me.Panel9, "チェックを入れておくと、ログをメールを送信します。（ツールから初期設定必要）")
        '
        'btn送信
        '
        Me.btn送信.BackColor = System.Drawing.Color.Transparent
        Me.btn送信.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn送信.Location = New System.Drawing.Point(86, -1)
        Me.btn送信.Name = "btn送信"
        Me.btn送信.Size = New System.Drawing.Size(39, 19)
        Me.btn送信.TabIndex = 0
        Me.btn送信.TabStop = False
        Me.btn送信.Text = "送信"
        Me.ToolTip1.SetToolTip(Me.btn送信, "ログを送信します")
        Me.btn送信.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Peru
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.Panel7)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Location = New System.Drawing.Point(408, 75)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(129, 19)
        Me.Panel5.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.Panel5, "チェックを入れておくと、オークションが終了または、MAX価格に達した時にPCの電源を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "落とします。")
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7.Controls.Add(Me.Panel8)
        Me.Panel7.Location = New System.Drawing.Point(133, -2)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(362, 24)
        Me.Panel7.TabIndex = 45
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel8.Controls.Add(Me.TextBox2)
        Me.Panel8.Location = New System.Drawing.Point(129, -2)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(128, 24)
        Me.Panel8.TabIndex = 44
        '
        'TextBox2
        '
        Me.TextBox2.Enabled = False
        Me.TextBox2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox2.Location = New System.Drawing.Point(35, 3)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(91, 23)
        Me.TextBox2.TabIndex = 55
        Me.TextBox2.Text = "PASSWORD_PLACEHOLDER"
        Me.TextBox2.UseSystemPasswordChar = True
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Location = New System.Drawing.Point(129, -2)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(128, 24)
        Me.Panel6.TabIndex = 44
        '
        'btn_urimon
        '
        Me.btn_urimon.BackColor = System.Drawing.Color.Transparent
        Me.btn_urimon.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_urimon.ForeColor = System.Drawing.Color.DarkMagenta
        Me.btn_urimon.Location = New System.Drawing.Point(1020, 2)
        Me.btn_urimon.Name = "btn_urimon"
        Me.btn_urimon.Size = New System.Drawing.Size(121, 25)
        Me.btn_urimon.TabIndex = 72
        Me.btn_urimon.TabStop = False
        Me.btn_urimon.Text = "アプリ再起動"
        Me.ToolTip1.SetToolTip(Me.btn_urimon, "dallanorを再起動します。")
        Me.btn_urimon.UseVisualStyleBackColor = False
        '
        'btn_hyouka
        '
        Me.btn_hyouka.BackColor = System.Drawing.Color.Transparent
        Me.btn_hyouka.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_hyouka.ForeColor = System.Drawing.Color.DarkGreen
        Me.btn_hyouka.Location = New System.Drawing.Point(1020, 25)
        Me.btn_hyouka.Name = "btn_hyouka"
        Me.btn_hyouka.Size = New System.Drawing.Size(121, 27)
        Me.btn_hyouka.TabIndex = 79
        Me.btn_hyouka.Text = "評価閲覧補助"
        Me.ToolTip1.SetToolTip(Me.btn_hyouka, "ウォッチリストからデータを取得します。")
        Me.btn_hyouka.UseVisualStyleBackColor = False
        Me.btn_hyouka.Visible = False
        '
        'btn_CHK
        '
        Me.btn_CHK.BackColor = System.Drawing.Color.MediumAquamarine
        Me.btn_CHK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_CHK.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_CHK.ForeColor = System.Drawing.Color.Navy
        Me.btn_CHK.Location = New System.Drawing.Point(336, 1)
        Me.btn_CHK.Name = "btn_CHK"
        Me.btn_CHK.Size = New System.Drawing.Size(29, 79)
        Me.btn_CHK.TabIndex = 69
        Me.btn_CHK.Text = "入札テスト"
        Me.ToolTip1.SetToolTip(Me.btn_CHK, "旧型のパソコン（「処理速度」が遅い）や「インターネット回線」が低速である場合に、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "こちらのボタンから、入札に失敗するリスクを事前にチェックできます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "このチェックの精度は高いです。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
            "よほど、通信等が不安定でもない限り、何度も繰り返す必要ありません" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※結果は、画面左の窓に表示されます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btn_CHK.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Pink
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(153, 0)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(14, 20)
        Me.Button3.TabIndex = 70
        Me.Button3.Text = "c"
        Me.ToolTip1.SetToolTip(Me.Button3, "URLをクリアします")
        Me.Button3.UseVisualStyleBackColor = False
        '
        'btn_MyAuction
        '
        Me.btn_MyAuction.BackColor = System.Drawing.Color.Transparent
        Me.btn_MyAuction.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_MyAuction.ForeColor = System.Drawing.Color.MediumBlue
        Me.btn_MyAuction.Location = New System.Drawing.Point(1020, 102)
        Me.btn_MyAuction.Name = "btn_MyAuction"
        Me.btn_MyAuction.Size = New System.Drawing.Size(121, 22)
        Me.btn_MyAuction.TabIndex = 80
        Me.btn_MyAuction.TabStop = False
        Me.btn_MyAuction.Text = "マイ･オ-クション"
        Me.ToolTip1.SetToolTip(Me.btn_MyAuction, "マイ・オｰクションへ移動します")
        Me.btn_MyAuction.UseVisualStyleBackColor = False
        '
        'chkブースト
        '
        Me.chkブースト.AutoSize = True
        Me.chkブースト.Location = New System.Drawing.Point(117, 69)
        Me.chkブースト.Name = "chkブースト"
        Me.chkブースト.Size = New System.Drawing.Size(15, 14)
        Me.chkブースト.TabIndex = 70
        Me.chkブースト.TabStop = False
        Me.ToolTip1.SetToolTip(Me.chkブースト, "現在の「自動MAX金額」を入札単位に基づき、一回入札分自動的に金額を上乗せします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "例）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "現在価格（1200）で自動MAX金額が（1300）で入札を開始し、設定時刻に、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "現在価格が（1400）円に上がっていた場合、自動MAX金額を（1400）に上げて入札を開始します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※自動入札セットごとに、一回だけ実行されます。")
        Me.chkブースト.UseVisualStyleBackColor = True
        '
        'btn更新確認
        '
        Me.btn更新確認.BackColor = System.Drawing.Color.Transparent
        Me.btn更新確認.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn更新確認.ForeColor = System.Drawing.Color.DarkOrange
        Me.btn更新確認.Location = New System.Drawing.Point(1020, 80)
        Me.btn更新確認.Name = "btn更新確認"
        Me.btn更新確認.Size = New System.Drawing.Size(121, 24)
        Me.btn更新確認.TabIndex = 81
        Me.btn更新確認.TabStop = False
        Me.btn更新確認.Text = "ソフトを更新する"
        Me.ToolTip1.SetToolTip(Me.btn更新確認, "マイ・オｰクションへ移動します")
        Me.btn更新確認.UseVisualStyleBackColor = False
        '
        'btn_アドバイス
        '
        Me.btn_アドバイス.AllowDrop = True
        Me.btn_アドバイス.BackColor = System.Drawing.Color.MediumAquamarine
        Me.btn_アドバイス.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_アドバイス.ForeColor = System.Drawing.Color.Red
        Me.btn_アドバイス.Location = New System.Drawing.Point(1137, 80)
        Me.btn_アドバイス.Name = "btn_アドバイス"
        Me.btn_アドバイス.Size = New System.Drawing.Size(60, 47)
        Me.btn_アドバイス.TabIndex = 83
        Me.btn_アドバイス.TabStop = False
        Me.btn_アドバイス.Text = "参考"
        Me.ToolTip1.SetToolTip(Me.btn_アドバイス, "アドバイス")
        Me.btn_アドバイス.UseVisualStyleBackColor = False
        Me.btn_アドバイス.Visible = False
        '
        'chkMAX入札
        '
        Me.chkMAX入札.AutoSize = True
        Me.chkMAX入札.Location = New System.Drawing.Point(212, 54)
        Me.chkMAX入札.Name = "chkMAX入札"
        Me.chkMAX入札.Size = New System.Drawing.Size(15, 14)
        Me.chkMAX入札.TabIndex = 73
        Me.chkMAX入札.TabStop = False
        Me.ToolTip1.SetToolTip(Me.chkMAX入札, "入札開始時刻に自動MAX価格で一気に入札します。")
        Me.chkMAX入札.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.DarkOrange
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.SplitContainer1.Panel1.Controls.Add(Me.LogClear)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmbLog)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtIventLog)
        Me.SplitContainer1.Panel1.Cursor = System.Windows.Forms.Cursors.NoMoveHoriz
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Size = New System.Drawing.Size(1285, 308)
        Me.SplitContainer1.SplitterDistance = 250
        Me.SplitContainer1.TabIndex = 3
        Me.SplitContainer1.TabStop = False
        '
        'txtIventLog
        '
        Me.txtIventLog.AcceptsReturn = True
        Me.txtIventLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIventLog.BackColor = System.Drawing.Color.DimGray
        Me.txtIventLog.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtIventLog.ForeColor = System.Drawing.Color.White
        Me.txtIventLog.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtIventLog.Location = New System.Drawing.Point(0, 21)
        Me.txtIventLog.Multiline = True
        Me.txtIventLog.Name = "txtIventLog"
        Me.txtIventLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIventLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtIventLog.Size = New System.Drawing.Size(250, 286)
        Me.txtIventLog.TabIndex = 35
        Me.txtIventLog.TabStop = False
        '
        'SplitContainer3
        '
        Me.SplitContainer3.BackColor = System.Drawing.Color.DarkOrange
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer4)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.WebView1)
        Me.SplitContainer3.Size = New System.Drawing.Size(1031, 308)
        Me.SplitContainer3.SplitterDistance = 473
        Me.SplitContainer3.TabIndex = 4
        '
        'SplitContainer4
        '
        Me.SplitContainer4.BackColor = System.Drawing.Color.DarkOrange
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.WebBrowser3)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer4.Size = New System.Drawing.Size(473, 308)
        Me.SplitContainer4.SplitterDistance = 68
        Me.SplitContainer4.TabIndex = 5
        '
        'WebBrowser3
        '
        Me.WebBrowser3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser3.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser3.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser3.Name = "WebBrowser3"
        Me.WebBrowser3.Size = New System.Drawing.Size(473, 68)
        Me.WebBrowser3.TabIndex = 4
        Me.WebBrowser3.TabStop = False
        Me.WebBrowser3.Url = New System.Uri("", System.UriKind.Relative)
        '
        'SplitContainer5
        '
        Me.SplitContainer5.BackColor = System.Drawing.Color.DarkOrange
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.WebBrowser4)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.WebBrowser5)
        Me.SplitContainer5.Size = New System.Drawing.Size(473, 236)
        Me.SplitContainer5.SplitterDistance = 75
        Me.SplitContainer5.TabIndex = 8
        '
        'WebBrowser4
        '
        Me.WebBrowser4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser4.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser4.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser4.Name = "WebBrowser4"
        Me.WebBrowser4.Size = New System.Drawing.Size(473, 75)
        Me.WebBrowser4.TabIndex = 7
        Me.WebBrowser4.TabStop = False
        Me.WebBrowser4.Url = New System.Uri("", System.UriKind.Relative)
        '
        'WebBrowser5
        '
        Me.WebBrowser5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser5.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser5.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser5.Name = "WebBrowser5"
        Me.WebBrowser5.Size = New System.Drawing.Size(473, 157)
        Me.WebBrowser5.TabIndex = 9
        Me.WebBrowser5.TabStop = False
        Me.WebBrowser5.Url = New System.Uri("", System.UriKind.Relative)
        '
        'WebView1
        '
        Me.WebView1.AllowExternalDrop = True
        Me.WebView1.CreationProperties = Nothing
        Me.WebView1.DefaultBackgroundColor = System.Drawing.Color.White
        Me.WebView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebView1.Location = New System.Drawing.Point(0, 0)
        Me.WebView1.Name = "WebView1"
        Me.WebView1.Size = New System.Drawing.Size(554, 308)
        Me.WebView1.TabIndex = 0
        Me.WebView1.ZoomFactor = 1R
        '
        'WebView2
        '
        Me.WebView2.AllowExternalDrop = True
        Me.WebView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebView2.CreationProperties = Nothing
        Me.WebView2.DefaultBackgroundColor = System.Drawing.Color.White
        Me.WebView2.Location = New System.Drawing.Point(25, 5)
        Me.WebView2.Name = "WebView2"
        Me.WebView2.Size = New System.Drawing.Size(30, 32)
        Me.WebView2.TabIndex = 79
        Me.WebView2.Visible = False
        Me.WebView2.ZoomFactor = 1R
        '
        'Rad_3
        '
        Me.Rad_3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Rad_3.AutoSize = True
        Me.Rad_3.BackColor = System.Drawing.Color.Chocolate
        Me.Rad_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Rad_3.ForeColor = System.Drawing.Color.Purple
        Me.Rad_3.Location = New System.Drawing.Point(353, 2)
        Me.Rad_3.Name = "Rad_3"
        Me.Rad_3.Size = New System.Drawing.Size(63, 17)
        Me.Rad_3.TabIndex = 76
        Me.Rad_3.TabStop = True
        Me.Rad_3.Text = "表示C"
        Me.Rad_3.UseVisualStyleBackColor = False
        Me.Rad_3.Visible = False
        '
        'Rad_2
        '
        Me.Rad_2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Rad_2.AutoSize = True
        Me.Rad_2.BackColor = System.Drawing.Color.Chocolate
        Me.Rad_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Rad_2.ForeColor = System.Drawing.Color.Purple
        Me.Rad_2.Location = New System.Drawing.Point(288, 2)
        Me.Rad_2.Name = "Rad_2"
        Me.Rad_2.Size = New System.Drawing.Size(62, 17)
        Me.Rad_2.TabIndex = 75
        Me.Rad_2.Text = "表示B"
        Me.Rad_2.UseVisualStyleBackColor = False
        Me.Rad_2.Visible = False
        '
        'Rad_1
        '
        Me.Rad_1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Rad_1.AutoSize = True
        Me.Rad_1.BackColor = System.Drawing.Color.Chocolate
        Me.Rad_1.Checked = True
        Me.Rad_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Rad_1.ForeColor = System.Drawing.Color.Purple
        Me.Rad_1.Location = New System.Drawing.Point(225, 2)
        Me.Rad_1.Name = "Rad_1"
        Me.Rad_1.Size = New System.Drawing.Size(62, 17)
        Me.Rad_1.TabIndex = 74
        Me.Rad_1.TabStop = True
        Me.Rad_1.Text = "表示A"
        Me.Rad_1.UseVisualStyleBackColor = False
        Me.Rad_1.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(0, 42)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(22, 29)
        Me.Button1.TabIndex = 65
        Me.Button1.Text = "5"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipText = "左クリックで元に戻します"
        Me.NotifyIcon1.BalloonTipTitle = "左クリックで元に戻します"
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "左ダブルクリックで元に戻します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "右クリック「終了」で終了できます。"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(99, 26)
        '
        'MenuItem1
        '
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(98, 22)
        Me.MenuItem1.Text = "終了"
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTitle.Location = New System.Drawing.Point(973, -1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(299, 19)
        Me.lblTitle.TabIndex = 64
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Time_Kankaku
        '
        Me.Time_Kankaku.Interval = 1000
        '
        'Auction_Timer
        '
        Me.Auction_Timer.Enabled = True
        Me.Auction_Timer.Interval = 1000
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 21)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.WebView_Sub1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Button2)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Test_txt)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel13)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Button1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.WebView2)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer2.Size = New System.Drawing.Size(1287, 435)
        Me.SplitContainer2.SplitterDistance = 123
        Me.SplitContainer2.SplitterWidth = 2
        Me.SplitContainer2.TabIndex = 66
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(22, 29)
        Me.Button2.TabIndex = 85
        Me.Button2.Text = "0"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Test_txt
        '
        Me.Test_txt.BackColor = System.Drawing.SystemColors.Window
        Me.Test_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Test_txt.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Test_txt.ForeColor = System.Drawing.Color.Black
        Me.Test_txt.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Test_txt.Location = New System.Drawing.Point(0, 87)
        Me.Test_txt.Multiline = True
        Me.Test_txt.Name = "Test_txt"
        Me.Test_txt.Size = New System.Drawing.Size(51, 20)
        Me.Test_txt.TabIndex = 84
        Me.Test_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Test_txt.Visible = False
        Me.Test_txt.WordWrap = False
        '
        'Panel13
        '
        Me.Panel13.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel13.Controls.Add(Me.btn_アドバイス)
        Me.Panel13.Controls.Add(Me.btn更新確認)
        Me.Panel13.Controls.Add(Me.btn_MyAuction)
        Me.Panel13.Controls.Add(Me.btn_hyouka)
        Me.Panel13.Controls.Add(Me.btn_urimon)
        Me.Panel13.Controls.Add(Me.lbl_time)
        Me.Panel13.Controls.Add(Me.TextBox1)
        Me.Panel13.Controls.Add(Me.lbl_ShowVer)
        Me.Panel13.Controls.Add(Me.lbl_geki)
        Me.Panel13.Controls.Add(Me.lbl_satu)
        Me.Panel13.Controls.Add(Me.Panel3)
        Me.Panel13.Controls.Add(Me.Label10)
        Me.Panel13.Controls.Add(Me.btn取引連絡補助)
        Me.Panel13.Controls.Add(Me.Rbn1)
        Me.Panel13.Controls.Add(Me.Panel2)
        Me.Panel13.Controls.Add(Me.BtnTimerStop)
        Me.Panel13.Controls.Add(Me.BtnReset)
        Me.Panel13.Controls.Add(Me.Rbn2)
        Me.Panel13.Controls.Add(Me.btnMYページへ移動)
        Me.Panel13.Controls.Add(Me.Label1)
        Me.Panel13.Controls.Add(Me.Panel4)
        Me.Panel13.Controls.Add(Me.RbnOff)
        Me.Panel13.Controls.Add(Me.btnお気に入り)
        Me.Panel13.Controls.Add(Me.BtnRight)
        Me.Panel13.Controls.Add(Me.Panel1)
        Me.Panel13.Controls.Add(Me.BtnLeft)
        Me.Panel13.Controls.Add(Me.btnRefresh)
        Me.Panel13.Controls.Add(Me.ChkPcOFF)
        Me.Panel13.Controls.Add(Me.txtCountDown)
        Me.Panel13.Controls.Add(Me.btnGetTime)
        Me.Panel13.Controls.Add(Me.Label14)
        Me.Panel13.Controls.Add(Me.Panel9)
        Me.Panel13.Controls.Add(Me.Panel5)
        Me.Panel13.Location = New System.Drawing.Point(57, -3)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(1197, 127)
        Me.Panel13.TabIndex = 78
        '
        'WebView_Sub1
        '
        Me.WebView_Sub1.AllowExternalDrop = True
        Me.WebView_Sub1.CreationProperties = Nothing
        Me.WebView_Sub1.DefaultBackgroundColor = System.Drawing.Color.White
        Me.WebView_Sub1.Location = New System.Drawing.Point(25, 46)
        Me.WebView_Sub1.Name = "WebView_Sub1"
        Me.WebView_Sub1.Size = New System.Drawing.Size(26, 28)
        Me.WebView_Sub1.TabIndex = 79
        Me.WebView_Sub1.Visible = False
        Me.WebView_Sub1.ZoomFactor = 1R
        '
        'lbl_time
        '
        Me.lbl_time.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbl_time.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_time.ForeColor = System.Drawing.Color.Indigo
        Me.lbl_time.Location = New System.Drawing.Point(50, 84)
        Me.lbl_time.Name = "lbl_time"
        Me.lbl_time.Size = New System.Drawing.Size(125, 39)
        Me.lbl_time.TabIndex = 71
        Me.lbl_time.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.MenuBar
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.TextBox1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox1.Location = New System.Drawing.Point(791, 109)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1.Size = New System.Drawing.Size(68, 14)
        Me.TextBox1.TabIndex = 40
        Me.TextBox1.TabStop = False
        '
        'lbl_ShowVer
        '
        Me.lbl_ShowVer.AutoSize = True
        Me.lbl_ShowVer.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lbl_ShowVer.Font = New System.Drawing.Font("MS UI Gothic", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_ShowVer.ForeColor = System.Drawing.Color.Black
        Me.lbl_ShowVer.Location = New System.Drawing.Point(34, 18)
        Me.lbl_ShowVer.Name = "lbl_ShowVer"
        Me.lbl_ShowVer.Size = New System.Drawing.Size(14, 17)
        Me.lbl_ShowVer.TabIndex = 69
        Me.lbl_ShowVer.Text = " "
        Me.lbl_ShowVer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_geki
        '
        Me.lbl_geki.AutoSize = True
        Me.lbl_geki.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lbl_geki.Font = New System.Drawing.Font("ＭＳ 明朝", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_geki.ForeColor = System.Drawing.Color.Navy
        Me.lbl_geki.Location = New System.Drawing.Point(3, 51)
        Me.lbl_geki.Name = "lbl_geki"
        Me.lbl_geki.Size = New System.Drawing.Size(168, 29)
        Me.lbl_geki.TabIndex = 67
        Me.lbl_geki.Text = "☆予約中☆"
        Me.lbl_geki.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_geki.Visible = False
        '
        'lbl_satu
        '
        Me.lbl_satu.AutoSize = True
        Me.lbl_satu.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lbl_satu.Font = New System.Drawing.Font("ＭＳ 明朝", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_satu.ForeColor = System.Drawing.Color.Navy
        Me.lbl_satu.Location = New System.Drawing.Point(1024, 51)
        Me.lbl_satu.Name = "lbl_satu"
        Me.lbl_satu.Size = New System.Drawing.Size(168, 29)
        Me.lbl_satu.TabIndex = 68
        Me.lbl_satu.Text = "☆予約中☆"
        Me.lbl_satu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_satu.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(473, 69)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 12)
        Me.Label10.TabIndex = 35
        '
        'Rbn1
        '
        Me.Rbn1.AutoSize = True
        Me.Rbn1.BackColor = System.Drawing.Color.DarkSalmon
        Me.Rbn1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Rbn1.Location = New System.Drawing.Point(411, 21)
        Me.Rbn1.Name = "Rbn1"
        Me.Rbn1.Size = New System.Drawing.Size(59, 16)
        Me.Rbn1.TabIndex = 47
        Me.Rbn1.Text = "Mail_1"
        Me.Rbn1.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.SandyBrown
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.chkMAX入札)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.chkブースト)
        Me.Panel2.Controls.Add(Me.btn_CHK)
        Me.Panel2.Controls.Add(Me.Btn電卓)
        Me.Panel2.Controls.Add(Me.txtNyuusatuTime)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtAutoNyuusatuKingaku)
        Me.Panel2.Controls.Add(Me.chk焦らし入札)
        Me.Panel2.Controls.Add(Me.btnNyuusatu)
        Me.Panel2.Controls.Add(Me.btnAutoNyuusatu)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Location = New System.Drawing.Point(537, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(370, 91)
        Me.Panel2.TabIndex = 43
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.SandyBrown
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label15.Location = New System.Drawing.Point(141, 55)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 12)
        Me.Label15.TabIndex = 72
        Me.Label15.Text = "MAX入札・>"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.SandyBrown
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.Label12.Location = New System.Drawing.Point(30, 70)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(87, 12)
        Me.Label12.TabIndex = 71
        Me.Label12.Text = "Boost入札・・>"
        '
        'txtNyuusatuTime
        '
        Me.txtNyuusatuTime.BackColor = System.Drawing.Color.LavenderBlush
        Me.txtNyuusatuTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNyuusatuTime.Font = New System.Drawing.Font("MS UI Gothic", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNyuusatuTime.ForeColor = System.Drawing.Color.Black
        Me.txtNyuusatuTime.FormattingEnabled = True
        Me.txtNyuusatuTime.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtNyuusatuTime.IntegralHeight = False
        Me.txtNyuusatuTime.ItemHeight = 17
        Me.txtNyuusatuTime.Items.AddRange(New Object() {"5", "10", "15", "20", "25", "30", "45", "60", "120", "180", "240", "295", "310"})
        Me.txtNyuusatuTime.Location = New System.Drawing.Point(106, 24)
        Me.txtNyuusatuTime.Name = "txtNyuusatuTime"
        Me.txtNyuusatuTime.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtNyuusatuTime.Size = New System.Drawing.Size(107, 25)
        Me.txtNyuusatuTime.TabIndex = 1
        Me.txtNyuusatuTime.Text = "60"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.SandyBrown
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkMagenta
        Me.Label2.Location = New System.Drawing.Point(31, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 12)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "延長入札・・・>"
        '
        'txtAutoNyuusatuKingaku
        '
        Me.txtAutoNyuusatuKingaku.BackColor = System.Drawing.SystemColors.Window
        Me.txtAutoNyuusatuKingaku.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAutoNyuusatuKingaku.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAutoNyuusatuKingaku.ForeColor = System.Drawing.Color.Black
        Me.txtAutoNyuusatuKingaku.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtAutoNyuusatuKingaku.Location = New System.Drawing.Point(106, 2)
        Me.txtAutoNyuusatuKingaku.Multiline = True
        Me.txtAutoNyuusatuKingaku.Name = "txtAutoNyuusatuKingaku"
        Me.txtAutoNyuusatuKingaku.Size = New System.Drawing.Size(108, 20)
        Me.txtAutoNyuusatuKingaku.TabIndex = 0
        Me.txtAutoNyuusatuKingaku.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAutoNyuusatuKingaku.WordWrap = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.SandyBrown
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(20, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 12)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "自動MAX金額"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.SandyBrown
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(35, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 12)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "入札開始秒"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.SandyBrown
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Maroon
        Me.Label7.Location = New System.Drawing.Point(213, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(18, 12)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "円"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.SandyBrown
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(210, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 15)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "秒"
        '
        'Rbn2
        '
        Me.Rbn2.AutoSize = True
        Me.Rbn2.BackColor = System.Drawing.Color.DarkSalmon
        Me.Rbn2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Rbn2.Location = New System.Drawing.Point(411, 37)
        Me.Rbn2.Name = "Rbn2"
        Me.Rbn2.Size = New System.Drawing.Size(59, 16)
        Me.Rbn2.TabIndex = 48
        Me.Rbn2.Text = "Mail_2"
        Me.Rbn2.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(350, 98)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 12)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "残り時間"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkKhaki
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.Button3)
        Me.Panel4.Controls.Add(Me.txtUrl)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.txtAuctionID)
        Me.Panel4.Controls.Add(Me.btnID検索)
        Me.Panel4.Controls.Add(Me.BtnPageMove)
        Me.Panel4.Location = New System.Drawing.Point(176, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(232, 45)
        Me.Panel4.TabIndex = 45
        '
        'txtUrl
        '
        Me.txtUrl.DropDownWidth = 1200
        Me.txtUrl.FormattingEnabled = True
        Me.txtUrl.Location = New System.Drawing.Point(58, 0)
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(91, 20)
        Me.txtUrl.TabIndex = 49
        Me.txtUrl.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 12)
        Me.Label11.TabIndex = 48
        Me.Label11.Text = "AuctionID"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(30, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 12)
        Me.Label13.TabIndex = 47
        Me.Label13.Text = "URL"
        '
        'txtAuctionID
        '
        Me.txtAuctionID.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAuctionID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtAuctionID.Location = New System.Drawing.Point(58, 21)
        Me.txtAuctionID.Multiline = True
        Me.txtAuctionID.Name = "txtAuctionID"
        Me.txtAuctionID.Size = New System.Drawing.Size(91, 19)
        Me.txtAuctionID.TabIndex = 6
        Me.txtAuctionID.TabStop = False
        Me.txtAuctionID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RbnOff
        '
        Me.RbnOff.AutoSize = True
        Me.RbnOff.BackColor = System.Drawing.Color.DarkSalmon
        Me.RbnOff.Checked = True
        Me.RbnOff.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RbnOff.Location = New System.Drawing.Point(411, 5)
        Me.RbnOff.Name = "RbnOff"
        Me.RbnOff.Size = New System.Drawing.Size(41, 16)
        Me.RbnOff.TabIndex = 49
        Me.RbnOff.TabStop = True
        Me.RbnOff.Text = "OFF"
        Me.RbnOff.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.RosyBrown
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.dummyPass)
        Me.Panel1.Controls.Add(Me.dummyID)
        Me.Panel1.Controls.Add(Me.btnLogin)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Location = New System.Drawing.Point(176, 49)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(232, 45)
        Me.Panel1.TabIndex = 42
        '
        'dummyPass
        '
        Me.dummyPass.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dummyPass.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dummyPass.Location = New System.Drawing.Point(58, 20)
        Me.dummyPass.Multiline = True
        Me.dummyPass.Name = "dummyPass"
        Me.dummyPass.Size = New System.Drawing.Size(91, 19)
        Me.dummyPass.TabIndex = 65
        Me.dummyPass.TabStop = False
        Me.dummyPass.UseSystemPasswordChar = True
        '
        'dummyID
        '
        Me.dummyID.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dummyID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dummyID.Location = New System.Drawing.Point(58, 0)
        Me.dummyID.Multiline = True
        Me.dummyID.Name = "dummyID"
        Me.dummyID.Size = New System.Drawing.Size(91, 19)
        Me.dummyID.TabIndex = 65
        Me.dummyID.TabStop = False
        Me.dummyID.UseSystemPasswordChar = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 12)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "UserID"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 12)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "PassWord"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Peru
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Indigo
        Me.Label14.Location = New System.Drawing.Point(411, 78)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(103, 12)
        Me.Label14.TabIndex = 52
        Me.Label14.Text = "終了電源ＯFF ・・> "
        '
        'lbl_zyotai
        '
        Me.lbl_zyotai.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbl_zyotai.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_zyotai.ForeColor = System.Drawing.Color.Crimson
        Me.lbl_zyotai.Location = New System.Drawing.Point(848, 1)
        Me.lbl_zyotai.Name = "lbl_zyotai"
        Me.lbl_zyotai.Size = New System.Drawing.Size(132, 17)
        Me.lbl_zyotai.TabIndex = 69
        Me.lbl_zyotai.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTime
        '
        Me.lblTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTime.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.Crimson
        Me.lblTime.Location = New System.Drawing.Point(891, 2)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(260, 18)
        Me.lblTime.TabIndex = 70
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTime.Visible = False
        '
        'txtShowUrl
        '
        Me.txtShowUrl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtShowUrl.Location = New System.Drawing.Point(0, 456)
        Me.txtShowUrl.Multiline = True
        Me.txtShowUrl.Name = "txtShowUrl"
        Me.txtShowUrl.ReadOnly = True
        Me.txtShowUrl.Size = New System.Drawing.Size(1287, 19)
        Me.txtShowUrl.TabIndex = 77
        Me.txtShowUrl.TabStop = False
        Me.txtShowUrl.Text = "url:"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(1287, 475)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Rad_3)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.btnRefresh2)
        Me.Controls.Add(Me.lbl_zyotai)
        Me.Controls.Add(Me.Rad_2)
        Me.Controls.Add(Me.BtnLeft2)
        Me.Controls.Add(Me.BtnRight2)
        Me.Controls.Add(Me.Rad_1)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.txtPassWord)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.txtLoginID)
        Me.Controls.Add(Me.txtShowUrl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "Form1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "dallanor"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        CType(Me.WebView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WebView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        CType(Me.WebView_Sub1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
