Partial Class AuctionForm
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AuctionForm))
        Me.UpdateTimer = New System.Windows.Forms.Timer(Me._components)
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.LoginIdTextBox = New System.Windows.Forms.TextBox()
        Me.ClearLogButton = New System.Windows.Forms.Button()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.ToolsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestartMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StealthModeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.HomepageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateCheckMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpPageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.PanelToggleButton = New System.Windows.Forms.Button()
        Me.LeftButton2 = New System.Windows.Forms.Button()
        Me.RightButton2 = New System.Windows.Forms.Button()
        Me.RefreshButton2 = New System.Windows.Forms.Button()
        Me.LogComboBox = New System.Windows.Forms.ComboBox()
        Me.GetTimeButton = New System.Windows.Forms.Button()
        Me.CountDownTextBox = New System.Windows.Forms.TextBox()
        Me.PcOffCheckBox = New System.Windows.Forms.CheckBox()
        Me.RefreshButton = New System.Windows.Forms.Button()
        Me.LeftButton = New System.Windows.Forms.Button()
        Me.LoginButton = New System.Windows.Forms.Button()
        Me.RightButton = New System.Windows.Forms.Button()
        Me.FavoriteButton = New System.Windows.Forms.Button()
        Me.PageMoveButton = New System.Windows.Forms.Button()
        Me.IdSearchButton = New System.Windows.Forms.Button()
        Me.MyPageButton = New System.Windows.Forms.Button()
        Me.BackButton = New System.Windows.Forms.Button()
        Me.OpenBrowserButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.ExecuteButton = New System.Windows.Forms.Button()
        Me.DelayedBidCheckBox = New System.Windows.Forms.CheckBox()
        Me.CalculatorButton = New System.Windows.Forms.Button()
        Me.TradeContactButton = New System.Windows.Forms.Button()
        Me.ToolbarPanel = New System.Windows.Forms.Panel()
        Me.PhoneWatchLabel = New System.Windows.Forms.Label()
        Me.GridPanel = New System.Windows.Forms.Panel()
        Me.FilterPanel = New System.Windows.Forms.Panel()
        Me.PriceTextBox = New System.Windows.Forms.TextBox()
        Me.PhoneWatchCheckBox = New System.Windows.Forms.CheckBox()
        Me.LogPanel = New System.Windows.Forms.Panel()
        Me.DetailPanel = New System.Windows.Forms.Panel()
        Me.SendButton = New System.Windows.Forms.Button()
        Me.FooterPanel = New System.Windows.Forms.Panel()
        Me.BodyPanel = New System.Windows.Forms.Panel()
        Me.SidePanel = New System.Windows.Forms.Panel()
        Me.EmailTextBox = New System.Windows.Forms.TextBox()
        Me.ItemPanel = New System.Windows.Forms.Panel()
        Me.EvaluateButton = New System.Windows.Forms.Button()
        Me.SellButton = New System.Windows.Forms.Button()
        Me.MyAuctionButton = New System.Windows.Forms.Button()
        Me.BoostCheckBox = New System.Windows.Forms.CheckBox()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.ResultTextBox = New System.Windows.Forms.TextBox()
        Me.RightSplitter = New System.Windows.Forms.SplitContainer()
        Me.ContentSplitter = New System.Windows.Forms.SplitContainer()
        Me.RatingBrowser = New System.Windows.Forms.WebBrowser()
        Me.OuterSplitter = New System.Windows.Forms.SplitContainer()
        Me.SellerAuctionsBrowser = New System.Windows.Forms.WebBrowser()
        Me.QuestionBrowser = New System.Windows.Forms.WebBrowser()
        Me.MainBrowser = New System.Windows.Forms.WebBrowser()
        Me.LayoutThreeRadio = New System.Windows.Forms.RadioButton()
        Me.LayoutTwoRadio = New System.Windows.Forms.RadioButton()
        Me.LayoutOneRadio = New System.Windows.Forms.RadioButton()
        Me.StopButton = New System.Windows.Forms.Button()
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me._components)
        Me.TrayContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.TrayExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndTimeLabel = New System.Windows.Forms.Label()
        Me.PollTimer = New System.Windows.Forms.Timer(Me._components)
        Me.CountdownTimer = New System.Windows.Forms.Timer(Me._components)
        Me.LeftSplitter = New System.Windows.Forms.SplitContainer()
        Me.HeaderPanel = New System.Windows.Forms.Panel()
        Me.ClockLabel = New System.Windows.Forms.Label()
        Me.RemainingSecondsTextBox = New System.Windows.Forms.TextBox()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.SubtitleLabel = New System.Windows.Forms.Label()
        Me.ItemLabel = New System.Windows.Forms.Label()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.MailOneRadio = New System.Windows.Forms.RadioButton()
        Me.StatusPanel = New System.Windows.Forms.Panel()
        Me.BoostBidLabel = New System.Windows.Forms.Label()
        Me.BidSecondsComboBox = New System.Windows.Forms.ComboBox()
        Me.DelayedBidLabel = New System.Windows.Forms.Label()
        Me.AmountTextBox = New System.Windows.Forms.TextBox()
        Me.MaxAmountLabel = New System.Windows.Forms.Label()
        Me.BidSecondsLabel = New System.Windows.Forms.Label()
        Me.YenLabel = New System.Windows.Forms.Label()
        Me.SecondsLabel = New System.Windows.Forms.Label()
        Me.MailTwoRadio = New System.Windows.Forms.RadioButton()
        Me.TimeLeftCaptionLabel = New System.Windows.Forms.Label()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.AuctionIdLabel = New System.Windows.Forms.Label()
        Me.UrlLabel = New System.Windows.Forms.Label()
        Me.AuctionIdTextBox = New System.Windows.Forms.TextBox()
        Me.UrlTextBox = New System.Windows.Forms.TextBox()
        Me.OffRadioButton = New System.Windows.Forms.RadioButton()
        Me.FirstPanel = New System.Windows.Forms.Panel()
        Me.DummyPassTextBox = New System.Windows.Forms.TextBox()
        Me.DummyIdTextBox = New System.Windows.Forms.TextBox()
        Me.UserIdLabel = New System.Windows.Forms.Label()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.PcOffLabel = New System.Windows.Forms.Label()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.StateLabel = New System.Windows.Forms.Label()
        Me.RemainingTimeLabel = New System.Windows.Forms.Label()
        Me.CurrentUrlTextBox = New System.Windows.Forms.TextBox()
        Me.Browser = New System.Windows.Forms.WebBrowser()
        Me.ThirdButton = New System.Windows.Forms.Button()
        Me.MainMenu.SuspendLayout()
        Me.ToolbarPanel.SuspendLayout()
        Me.GridPanel.SuspendLayout()
        Me.FilterPanel.SuspendLayout()
        Me.DetailPanel.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.BodyPanel.SuspendLayout()
        Me.SidePanel.SuspendLayout()
        Me.MainSplitter.Panel1.SuspendLayout()
        Me.MainSplitter.Panel2.SuspendLayout()
        Me.MainSplitter.SuspendLayout()
        Me.RightSplitter.Panel1.SuspendLayout()
        Me.RightSplitter.Panel2.SuspendLayout()
        Me.RightSplitter.SuspendLayout()
        Me.ContentSplitter.Panel1.SuspendLayout()
        Me.ContentSplitter.Panel2.SuspendLayout()
        Me.ContentSplitter.SuspendLayout()
        Me.OuterSplitter.Panel1.SuspendLayout()
        Me.OuterSplitter.Panel2.SuspendLayout()
        Me.OuterSplitter.SuspendLayout()
        Me.TrayContextMenu.SuspendLayout()
        Me.LeftSplitter.Panel1.SuspendLayout()
        Me.LeftSplitter.Panel2.SuspendLayout()
        Me.LeftSplitter.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.StatusPanel.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.FirstPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'UpdateTimer
        '
        Me.UpdateTimer.Enabled = True
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PasswordTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.PasswordTextBox.Location = New System.Drawing.Point(678, 1)
        Me.PasswordTextBox.Name = "txtPassWord"
        Me.PasswordTextBox.Size = New System.Drawing.Size(91, 23)
        Me.PasswordTextBox.TabIndex = 17
        Me.PasswordTextBox.TabStop = False
        Me.PasswordTextBox.UseSystemPasswordChar = True
        Me.PasswordTextBox.Visible = False
        '
        'LoginIdTextBox
        '
        Me.LoginIdTextBox.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LoginIdTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.LoginIdTextBox.Location = New System.Drawing.Point(588, 1)
        Me.LoginIdTextBox.Name = "txtLoginID"
        Me.LoginIdTextBox.Size = New System.Drawing.Size(91, 23)
        Me.LoginIdTextBox.TabIndex = 1
        Me.LoginIdTextBox.TabStop = False
        Me.LoginIdTextBox.UseSystemPasswordChar = True
        Me.LoginIdTextBox.Visible = False
        '
        'ClearLogButton
        '
        Me.ClearLogButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClearLogButton.BackColor = System.Drawing.Color.DimGray
        Me.ClearLogButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ClearLogButton.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClearLogButton.ForeColor = System.Drawing.Color.Coral
        Me.ClearLogButton.Location = New System.Drawing.Point(186, 287)
        Me.ClearLogButton.Name = "LogClear"
        Me.ClearLogButton.Size = New System.Drawing.Size(46, 20)
        Me.ClearLogButton.TabIndex = 50
        Me.ClearLogButton.TabStop = False
        Me.ClearLogButton.Text = "クリア"
        Me.HintToolTip.SetToolTip(Me.ClearLogButton, "ログを消去します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "自動入札実行結果が表示されている場合は、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ボタンを押す" & _
                "ことにより他のメッセージを受け入れます。")
        Me.ClearLogButton.UseVisualStyleBackColor = False
        '
        'MainMenu
        '
        Me.MainMenu.AutoSize = False
        Me.MainMenu.BackColor = System.Drawing.Color.LightSteelBlue
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsMenuItem, Me.HelpMenuItem, Me.AboutMenuItem})
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = "MenuStrip"
        Me.MainMenu.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.MainMenu.Size = New System.Drawing.Size(1287, 21)
        Me.MainMenu.TabIndex = 54
        Me.MainMenu.Text = "MenuStrip1"
        '
        'ToolsMenuItem
        '
        Me.ToolsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsMenuItem, Me.RestartMenuItem, Me.StealthModeMenuItem})
        Me.ToolsMenuItem.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolsMenuItem.Name = "ツールToolStripMenuItem"
        Me.ToolsMenuItem.Size = New System.Drawing.Size(72, 19)
        Me.ToolsMenuItem.Text = "ツール(&T)"
        '
        'SettingsMenuItem
        '
        Me.SettingsMenuItem.Name = "初期設定ToolStripMenuItem"
        Me.SettingsMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.SettingsMenuItem.Text = "初期設定(&I)"
        '
        'RestartMenuItem
        '
        Me.RestartMenuItem.Name = "アプリ再起動ToolStripMenuItem"
        Me.RestartMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RestartMenuItem.Text = "アプリ再起動(&A)"
        '
        'StealthModeMenuItem
        '
        Me.StealthModeMenuItem.Name = "ステルスモードToolStripMenuItem"
        Me.StealthModeMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.StealthModeMenuItem.Text = "ステルスモード(&S)"
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitMenuItem, Me.MenuSeparator, Me.HomepageMenuItem, Me.UpdateCheckMenuItem, Me.HelpPageMenuItem})
        Me.HelpMenuItem.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HelpMenuItem.ForeColor = System.Drawing.Color.Black
        Me.HelpMenuItem.Name = "バージョン情報ToolStripMenuItem"
        Me.HelpMenuItem.Size = New System.Drawing.Size(73, 19)
        Me.HelpMenuItem.Text = "ヘルプ(&H)"
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Name = "バージョン情報ToolStripMenuItem1"
        Me.ExitMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.ExitMenuItem.Text = "バージョン情報(&A)"
        '
        'MenuSeparator
        '
        Me.MenuSeparator.Name = "ToolStripSeparator1"
        Me.MenuSeparator.Size = New System.Drawing.Size(170, 6)
        '
        'HomepageMenuItem
        '
        Me.HomepageMenuItem.Name = "ホームページToolStripMenuItem"
        Me.HomepageMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.HomepageMenuItem.Text = "ホームページ(&M)"
        '
        'UpdateCheckMenuItem
        '
        Me.UpdateCheckMenuItem.Name = "ソフト更新確認ToolStripMenuItem"
        Me.UpdateCheckMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.UpdateCheckMenuItem.Text = "ソフト更新確認(&U)"
        '
        'HelpPageMenuItem
        '
        Me.HelpPageMenuItem.Name = "ヘルプHToolStripMenuItem"
        Me.HelpPageMenuItem.ShowShortcutKeys = False
        Me.HelpPageMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.HelpPageMenuItem.Text = "ヘルプ(&H)"
        '
        'AboutMenuItem
        '
        Me.AboutMenuItem.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AboutMenuItem.Name = "終了EToolStripMenuItem"
        Me.AboutMenuItem.Size = New System.Drawing.Size(61, 19)
        Me.AboutMenuItem.Text = "終了(&E)"
        '
        'PanelToggleButton
        '
        Me.PanelToggleButton.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PanelToggleButton.BackColor = System.Drawing.Color.Transparent
        Me.PanelToggleButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PanelToggleButton.ForeColor = System.Drawing.Color.MediumBlue
        Me.PanelToggleButton.Location = New System.Drawing.Point(609, -1)
        Me.PanelToggleButton.Name = "btnClose"
        Me.PanelToggleButton.Size = New System.Drawing.Size(77, 22)
        Me.PanelToggleButton.TabIndex = 67
        Me.PanelToggleButton.TabStop = False
        Me.PanelToggleButton.Text = "◇"
        Me.HintToolTip.SetToolTip(Me.PanelToggleButton, "全画面表示にします")
        Me.PanelToggleButton.UseVisualStyleBackColor = False
        '
        'LeftButton2
        '
        Me.LeftButton2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LeftButton2.BackColor = System.Drawing.Color.Orange
        Me.LeftButton2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LeftButton2.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.LeftButton2.Image = CType(resources.GetObject("BtnLeft2.Image"), System.Drawing.Image)
        Me.LeftButton2.Location = New System.Drawing.Point(429, -1)
        Me.LeftButton2.Name = "BtnLeft2"
        Me.LeftButton2.Size = New System.Drawing.Size(48, 22)
        Me.LeftButton2.TabIndex = 67
        Me.LeftButton2.TabStop = False
        Me.HintToolTip.SetToolTip(Me.LeftButton2, "戻ります。")
        Me.LeftButton2.UseVisualStyleBackColor = False
        Me.LeftButton2.Visible = False
        '
        'RightButton2
        '
        Me.RightButton2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RightButton2.BackColor = System.Drawing.Color.Orange
        Me.RightButton2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RightButton2.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.RightButton2.Image = CType(resources.GetObject("BtnRight2.Image"), System.Drawing.Image)
        Me.RightButton2.Location = New System.Drawing.Point(476, -1)
        Me.RightButton2.Name = "BtnRight2"
        Me.RightButton2.Size = New System.Drawing.Size(48, 22)
        Me.RightButton2.TabIndex = 68
        Me.RightButton2.TabStop = False
        Me.HintToolTip.SetToolTip(Me.RightButton2, "進みます。")
        Me.RightButton2.UseVisualStyleBackColor = False
        Me.RightButton2.Visible = False
        '
        'RefreshButton2
        '
        Me.RefreshButton2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RefreshButton2.BackColor = System.Drawing.Color.Transparent
        Me.RefreshButton2.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefreshButton2.ForeColor = System.Drawing.Color.Red
        Me.RefreshButton2.Image = CType(resources.GetObject("btnRefresh2.Image"), System.Drawing.Image)
        Me.RefreshButton2.Location = New System.Drawing.Point(527, -1)
        Me.RefreshButton2.Name = "btnRefresh2"
        Me.RefreshButton2.Size = New System.Drawing.Size(63, 22)
        Me.RefreshButton2.TabIndex = 67
        Me.RefreshButton2.TabStop = False
        Me.HintToolTip.SetToolTip(Me.RefreshButton2, "画面を更新します。")
        Me.RefreshButton2.UseVisualStyleBackColor = False
        Me.RefreshButton2.Visible = False
        '
        'LogComboBox
        '
        Me.LogComboBox.BackColor = System.Drawing.Color.Chocolate
        Me.LogComboBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.LogComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LogComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LogComboBox.DropDownWidth = 600
        Me.LogComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LogComboBox.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LogComboBox.ForeColor = System.Drawing.Color.Transparent
        Me.LogComboBox.FormattingEnabled = True
        Me.LogComboBox.IntegralHeight = False
        Me.LogComboBox.ItemHeight = 16
        Me.LogComboBox.Location = New System.Drawing.Point(0, 0)
        Me.LogComboBox.MaxDropDownItems = 21
        Me.LogComboBox.Name = "cmbLog"
        Me.LogComboBox.Size = New System.Drawing.Size(250, 24)
        Me.LogComboBox.TabIndex = 0
        Me.LogComboBox.TabStop = False
        Me.HintToolTip.SetToolTip(Me.LogComboBox, "過去に終了したオークション結果を選択出来ます。")
        '
        'GetTimeButton
        '
        Me.GetTimeButton.BackColor = System.Drawing.Color.SkyBlue
        Me.GetTimeButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GetTimeButton.Image = CType(resources.GetObject("btnGetTime.Image"), System.Drawing.Image)
        Me.GetTimeButton.Location = New System.Drawing.Point(860, 93)
        Me.GetTimeButton.Name = "btnGetTime"
        Me.GetTimeButton.Size = New System.Drawing.Size(48, 33)
        Me.GetTimeButton.TabIndex = 7
        Me.GetTimeButton.TabStop = False
        Me.HintToolTip.SetToolTip(Me.GetTimeButton, "残り時間を更新します。")
        Me.GetTimeButton.UseVisualStyleBackColor = False
        '
        'CountDownTextBox
        '
        Me.CountDownTextBox.BackColor = System.Drawing.SystemColors.MenuBar
        Me.CountDownTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CountDownTextBox.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CountDownTextBox.ForeColor = System.Drawing.Color.Blue
        Me.CountDownTextBox.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CountDownTextBox.Location = New System.Drawing.Point(407, 95)
        Me.CountDownTextBox.Multiline = True
        Me.CountDownTextBox.Name = "txtCountDown"
        Me.CountDownTextBox.Size = New System.Drawing.Size(453, 30)
        Me.CountDownTextBox.TabIndex = 1
        Me.CountDownTextBox.TabStop = False
        Me.CountDownTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.HintToolTip.SetToolTip(Me.CountDownTextBox, "表示しているオークションのカウントダウンです。誤差は±２秒程度です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "心配な場合は、５秒以上で自" & _
                "動入札をセットしてください。")
        '
        'PcOffCheckBox
        '
        Me.PcOffCheckBox.AutoSize = True
        Me.PcOffCheckBox.BackColor = System.Drawing.Color.Peru
        Me.PcOffCheckBox.Location = New System.Drawing.Point(514, 77)
        Me.PcOffCheckBox.Name = "ChkPcOFF"
        Me.PcOffCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.PcOffCheckBox.TabIndex = 51
        Me.PcOffCheckBox.TabStop = False
        Me.HintToolTip.SetToolTip(Me.PcOffCheckBox, "チェックを入れておくとオークション終了時にＰＣの電源を切ります")
        Me.PcOffCheckBox.UseVisualStyleBackColor = False
        '
        'RefreshButton
        '
        Me.RefreshButton.BackColor = System.Drawing.Color.Transparent
        Me.RefreshButton.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefreshButton.ForeColor = System.Drawing.Color.Red
        Me.RefreshButton.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.RefreshButton.Location = New System.Drawing.Point(278, 94)
        Me.RefreshButton.Name = "btnRefresh"
        Me.RefreshButton.Size = New System.Drawing.Size(72, 32)
        Me.RefreshButton.TabIndex = 13
        Me.RefreshButton.TabStop = False
        Me.HintToolTip.SetToolTip(Me.RefreshButton, "画面を更新します。")
        Me.RefreshButton.UseVisualStyleBackColor = False
        '
        'LeftButton
        '
        Me.LeftButton.BackColor = System.Drawing.Color.Orange
        Me.LeftButton.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LeftButton.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.LeftButton.Image = CType(resources.GetObject("BtnLeft.Image"), System.Drawing.Image)
        Me.LeftButton.Location = New System.Drawing.Point(175, 94)
        Me.LeftButton.Name = "BtnLeft"
        Me.LeftButton.Size = New System.Drawing.Size(44, 32)
        Me.LeftButton.TabIndex = 10
        Me.LeftButton.TabStop = False
        Me.HintToolTip.SetToolTip(Me.LeftButton, "戻ります。")
        Me.LeftButton.UseVisualStyleBackColor = False
        '
        'LoginButton
        '
        Me.LoginButton.BackColor = System.Drawing.Color.RosyBrown
        Me.LoginButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LoginButton.ForeColor = System.Drawing.Color.DarkRed
        Me.LoginButton.Image = CType(resources.GetObject("btnLogin.Image"), System.Drawing.Image)
        Me.LoginButton.Location = New System.Drawing.Point(152, -2)
        Me.LoginButton.Name = "btnLogin"
        Me.LoginButton.Size = New System.Drawing.Size(73, 43)
        Me.LoginButton.TabIndex = 5
        Me.LoginButton.TabStop = False
        Me.HintToolTip.SetToolTip(Me.LoginButton, "ログインします。")
        Me.LoginButton.UseVisualStyleBackColor = False
        '
        'RightButton
        '
        Me.RightButton.BackColor = System.Drawing.Color.Orange
        Me.RightButton.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RightButton.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.RightButton.Image = CType(resources.GetObject("BtnRight.Image"), System.Drawing.Image)
        Me.RightButton.Location = New System.Drawing.Point(217, 94)
        Me.RightButton.Name = "BtnRight"
        Me.RightButton.Size = New System.Drawing.Size(44, 32)
        Me.RightButton.TabIndex = 11
        Me.RightButton.TabStop = False
        Me.HintToolTip.SetToolTip(Me.RightButton, "進みます。")
        Me.RightButton.UseVisualStyleBackColor = False
        '
        'FavoriteButton
        '
        Me.FavoriteButton.BackColor = System.Drawing.Color.Transparent
        Me.FavoriteButton.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FavoriteButton.ForeColor = System.Drawing.Color.DarkRed
        Me.FavoriteButton.Location = New System.Drawing.Point(908, 59)
        Me.FavoriteButton.Name = "btnお気に入り"
        Me.FavoriteButton.Size = New System.Drawing.Size(113, 23)
        Me.FavoriteButton.TabIndex = 56
        Me.FavoriteButton.TabStop = False
        Me.FavoriteButton.Text = "お気に入り追加"
        Me.HintToolTip.SetToolTip(Me.FavoriteButton, "現在表示のページを「dallanor」のお気に入りに登録する")
        Me.FavoriteButton.UseVisualStyleBackColor = False
        '
        'PageMoveButton
        '
        Me.PageMoveButton.BackColor = System.Drawing.Color.Transparent
        Me.PageMoveButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PageMoveButton.Location = New System.Drawing.Point(153, 0)
        Me.PageMoveButton.Name = "BtnPageMove"
        Me.PageMoveButton.Size = New System.Drawing.Size(71, 20)
        Me.PageMoveButton.TabIndex = 4
        Me.PageMoveButton.TabStop = False
        Me.PageMoveButton.Text = "移動"
        Me.HintToolTip.SetToolTip(Me.PageMoveButton, "URLへジャンプします。")
        Me.PageMoveButton.UseVisualStyleBackColor = False
        '
        'IdSearchButton
        '
        Me.IdSearchButton.BackColor = System.Drawing.Color.Transparent
        Me.IdSearchButton.Location = New System.Drawing.Point(153, 19)
        Me.IdSearchButton.Name = "btnID検索"
        Me.IdSearchButton.Size = New System.Drawing.Size(71, 22)
        Me.IdSearchButton.TabIndex = 0
        Me.IdSearchButton.TabStop = False
        Me.IdSearchButton.Text = "検索"
        Me.HintToolTip.SetToolTip(Me.IdSearchButton, "オークションIDを検索します。")
        Me.IdSearchButton.UseVisualStyleBackColor = False
        '
        'MyPageButton
        '
        Me.MyPageButton.BackColor = System.Drawing.Color.Transparent
        Me.MyPageButton.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MyPageButton.ForeColor = System.Drawing.Color.SaddleBrown
        Me.MyPageButton.Location = New System.Drawing.Point(908, 38)
        Me.MyPageButton.Name = "btnMYページへ移動"
        Me.MyPageButton.Size = New System.Drawing.Size(113, 23)
        Me.MyPageButton.TabIndex = 57
        Me.MyPageButton.TabStop = False
        Me.MyPageButton.Text = "MYページへ移動"
        Me.HintToolTip.SetToolTip(Me.MyPageButton, "前回お気に入り登録したページに移動します")
        Me.MyPageButton.UseVisualStyleBackColor = False
        '
        'BackButton
        '
        Me.BackButton.BackColor = System.Drawing.Color.Transparent
        Me.BackButton.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BackButton.Location = New System.Drawing.Point(908, 102)
        Me.BackButton.Name = "BtnReset"
        Me.BackButton.Size = New System.Drawing.Size(113, 22)
        Me.BackButton.TabIndex = 61
        Me.BackButton.TabStop = False
        Me.BackButton.Text = "リセット"
        Me.HintToolTip.SetToolTip(Me.BackButton, "dallanorを初期化します")
        Me.BackButton.UseVisualStyleBackColor = False
        '
        'OpenBrowserButton
        '
        Me.OpenBrowserButton.BackColor = System.Drawing.Color.Transparent
        Me.OpenBrowserButton.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OpenBrowserButton.Location = New System.Drawing.Point(908, 80)
        Me.OpenBrowserButton.Name = "BtnTimerStop"
        Me.OpenBrowserButton.Size = New System.Drawing.Size(113, 24)
        Me.OpenBrowserButton.TabIndex = 14
        Me.OpenBrowserButton.TabStop = False
        Me.OpenBrowserButton.Text = "ブラウザで見る"
        Me.HintToolTip.SetToolTip(Me.OpenBrowserButton, "現在表示しているページをブラウザで開きます")
        Me.OpenBrowserButton.UseVisualStyleBackColor = False
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.Color.Gold
        Me.SaveButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SaveButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SaveButton.ForeColor = System.Drawing.Color.Black
        Me.SaveButton.Location = New System.Drawing.Point(238, 0)
        Me.SaveButton.Name = "btnAutoNyuusatu"
        Me.SaveButton.Size = New System.Drawing.Size(105, 48)
        Me.SaveButton.TabIndex = 2
        Me.SaveButton.Text = "自動入札開始"
        Me.HintToolTip.SetToolTip(Me.SaveButton, "MAX金額、秒、を入力し、このボタンを押してください。")
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'ExecuteButton
        '
        Me.ExecuteButton.BackColor = System.Drawing.Color.Transparent
        Me.ExecuteButton.Enabled = False
        Me.ExecuteButton.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ExecuteButton.ForeColor = System.Drawing.Color.Blue
        Me.ExecuteButton.Location = New System.Drawing.Point(238, 47)
        Me.ExecuteButton.Name = "btnNyuusatu"
        Me.ExecuteButton.Size = New System.Drawing.Size(105, 32)
        Me.ExecuteButton.TabIndex = 15
        Me.ExecuteButton.TabStop = False
        Me.ExecuteButton.Text = "今すぐ激札"
        Me.HintToolTip.SetToolTip(Me.ExecuteButton, "自動入札時刻まで待たずに、今すぐ入札をします。この操作をした後も、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "自動入札時刻が来れば、入札を開始します。")
        Me.ExecuteButton.UseVisualStyleBackColor = False
        '
        'DelayedBidCheckBox
        '
        Me.DelayedBidCheckBox.AutoSize = True
        Me.DelayedBidCheckBox.Location = New System.Drawing.Point(200, 55)
        Me.DelayedBidCheckBox.Name = "chk焦らし入札"
        Me.DelayedBidCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.DelayedBidCheckBox.TabIndex = 56
        Me.DelayedBidCheckBox.TabStop = False
        Me.HintToolTip.SetToolTip(Me.DelayedBidCheckBox, "MAX価格に達していない場合、自動入札時刻に「一度」入札します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "これにより、「自動延長」が" & _
                "ありの商品は、５分延長します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "何度でも、MAX価格に達するまで、自動入札時刻に入札を繰り返します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.DelayedBidCheckBox.UseVisualStyleBackColor = True
        '
        'CalculatorButton
        '
        Me.CalculatorButton.BackColor = System.Drawing.Color.BurlyWood
        Me.CalculatorButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CalculatorButton.Location = New System.Drawing.Point(0, 61)
        Me.CalculatorButton.Name = "Btn電卓"
        Me.CalculatorButton.Size = New System.Drawing.Size(28, 26)
        Me.CalculatorButton.TabIndex = 68
        Me.CalculatorButton.TabStop = False
        Me.CalculatorButton.Text = "‰"
        Me.HintToolTip.SetToolTip(Me.CalculatorButton, "電卓を起動します")
        Me.CalculatorButton.UseVisualStyleBackColor = False
        '
        'TradeContactButton
        '
        Me.TradeContactButton.BackColor = System.Drawing.Color.Transparent
        Me.TradeContactButton.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TradeContactButton.ForeColor = System.Drawing.Color.MidnightBlue
        Me.TradeContactButton.Location = New System.Drawing.Point(908, 2)
        Me.TradeContactButton.Name = "btn取引連絡補助"
        Me.TradeContactButton.Size = New System.Drawing.Size(113, 38)
        Me.TradeContactButton.TabIndex = 66
        Me.TradeContactButton.TabStop = False
        Me.TradeContactButton.Text = "取引連絡補助"
        Me.HintToolTip.SetToolTip(Me.TradeContactButton, "取引連絡補助画面を開きます")
        Me.TradeContactButton.UseVisualStyleBackColor = False
        '
        'ToolbarPanel
        '
        Me.ToolbarPanel.BackColor = System.Drawing.Color.IndianRed
        Me.ToolbarPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ToolbarPanel.Controls.Add(Me.PhoneWatchLabel)
        Me.ToolbarPanel.Controls.Add(Me.GridPanel)
        Me.ToolbarPanel.Controls.Add(Me.PhoneWatchCheckBox)
        Me.ToolbarPanel.Controls.Add(Me.LogPanel)
        Me.ToolbarPanel.Location = New System.Drawing.Point(408, 56)
        Me.ToolbarPanel.Name = "Panel3"
        Me.ToolbarPanel.Size = New System.Drawing.Size(129, 19)
        Me.ToolbarPanel.TabIndex = 46
        Me.HintToolTip.SetToolTip(Me.ToolbarPanel, "現在の価格が更新されれば、携帯へ連絡します")
        '
        'PhoneWatchLabel
        '
        Me.PhoneWatchLabel.AutoSize = True
        Me.PhoneWatchLabel.BackColor = System.Drawing.Color.IndianRed
        Me.PhoneWatchLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.PhoneWatchLabel.ForeColor = System.Drawing.Color.Pink
        Me.PhoneWatchLabel.Location = New System.Drawing.Point(1, 1)
        Me.PhoneWatchLabel.Name = "Label8"
        Me.PhoneWatchLabel.Size = New System.Drawing.Size(99, 12)
        Me.PhoneWatchLabel.TabIndex = 59
        Me.PhoneWatchLabel.Text = "携帯で監視・・・・・>"
        '
        'GridPanel
        '
        Me.GridPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GridPanel.Controls.Add(Me.FilterPanel)
        Me.GridPanel.Location = New System.Drawing.Point(133, -2)
        Me.GridPanel.Name = "Panel10"
        Me.GridPanel.Size = New System.Drawing.Size(362, 24)
        Me.GridPanel.TabIndex = 45
        '
        'FilterPanel
        '
        Me.FilterPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FilterPanel.Controls.Add(Me.PriceTextBox)
        Me.FilterPanel.Location = New System.Drawing.Point(129, -2)
        Me.FilterPanel.Name = "Panel11"
        Me.FilterPanel.Size = New System.Drawing.Size(128, 24)
        Me.FilterPanel.TabIndex = 44
        '
        'PriceTextBox
        '
        Me.PriceTextBox.Enabled = False
        Me.PriceTextBox.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PriceTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.PriceTextBox.Location = New System.Drawing.Point(35, 3)
        Me.PriceTextBox.Name = "TextBox3"
        Me.PriceTextBox.Size = New System.Drawing.Size(91, 23)
        Me.PriceTextBox.TabIndex = 55
        Me.PriceTextBox.Text = "PLACEHOLDER"
        Me.PriceTextBox.UseSystemPasswordChar = True
        '
        'PhoneWatchCheckBox
        '
        Me.PhoneWatchCheckBox.AutoSize = True
        Me.PhoneWatchCheckBox.Enabled = False
        Me.PhoneWatchCheckBox.Location = New System.Drawing.Point(104, 0)
        Me.PhoneWatchCheckBox.Name = "ChkKEIKA"
        Me.PhoneWatchCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.PhoneWatchCheckBox.TabIndex = 58
        Me.PhoneWatchCheckBox.TabStop = False
        Me.HintToolTip.SetToolTip(Me.PhoneWatchCheckBox, "現在のMAX価格が更新されれば、携帯へ連絡します")
        Me.PhoneWatchCheckBox.UseVisualStyleBackColor = True
        '
        'LogPanel
        '
        Me.LogPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LogPanel.Location = New System.Drawing.Point(129, -2)
        Me.LogPanel.Name = "Panel12"
        Me.LogPanel.Size = New System.Drawing.Size(128, 24)
        Me.LogPanel.TabIndex = 44
        '
        'DetailPanel
        '
        Me.DetailPanel.BackColor = System.Drawing.Color.DarkSalmon
        Me.DetailPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DetailPanel.Controls.Add(Me.SendButton)
        Me.DetailPanel.Location = New System.Drawing.Point(408, 3)
        Me.DetailPanel.Name = "Panel9"
        Me.DetailPanel.Size = New System.Drawing.Size(129, 53)
        Me.DetailPanel.TabIndex = 53
        Me.HintToolTip.SetToolTip(Me.DetailPanel, "チェックを入れておくと、ログをメールを送信します。（ツールから初期設定必要）")
        '
        'SendButton
        '
        Me.SendButton.BackColor = System.Drawing.Color.Transparent
        Me.SendButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SendButton.Location = New System.Drawing.Point(86, -1)
        Me.SendButton.Name = "btn送信"
        Me.SendButton.Size = New System.Drawing.Size(39, 19)
        Me.SendButton.TabIndex = 0
        Me.SendButton.TabStop = False
        Me.SendButton.Text = "送信"
        Me.HintToolTip.SetToolTip(Me.SendButton, "ログを送信します")
        Me.SendButton.UseVisualStyleBackColor = False
        '
        'FooterPanel
        '
        Me.FooterPanel.BackColor = System.Drawing.Color.Peru
        Me.FooterPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FooterPanel.Controls.Add(Me.BodyPanel)
        Me.FooterPanel.Controls.Add(Me.ItemPanel)
        Me.FooterPanel.Location = New System.Drawing.Point(408, 75)
        Me.FooterPanel.Name = "Panel5"
        Me.FooterPanel.Size = New System.Drawing.Size(129, 19)
        Me.FooterPanel.TabIndex = 43
        Me.HintToolTip.SetToolTip(Me.FooterPanel, "チェックを入れておくと、オークションが終了または、MAX価格に達した時にPCの電源を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "落とします。")
        '
        'BodyPanel
        '
        Me.BodyPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BodyPanel.Controls.Add(Me.SidePanel)
        Me.BodyPanel.Location = New System.Drawing.Point(133, -2)
        Me.BodyPanel.Name = "Panel7"
        Me.BodyPanel.Size = New System.Drawing.Size(362, 24)
        Me.BodyPanel.TabIndex = 45
        '
        'SidePanel
        '
        Me.SidePanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SidePanel.Controls.Add(Me.EmailTextBox)
        Me.SidePanel.Location = New System.Drawing.Point(129, -2)
        Me.SidePanel.Name = "Panel8"
        Me.SidePanel.Size = New System.Drawing.Size(128, 24)
        Me.SidePanel.TabIndex = 44
        '
        'EmailTextBox
        '
        Me.EmailTextBox.Enabled = False
        Me.EmailTextBox.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EmailTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.EmailTextBox.Location = New System.Drawing.Point(35, 3)
        Me.EmailTextBox.Name = "TextBox2"
        Me.EmailTextBox.Size = New System.Drawing.Size(91, 23)
        Me.EmailTextBox.TabIndex = 55
        Me.EmailTextBox.Text = "PLACEHOLDER"
        Me.EmailTextBox.UseSystemPasswordChar = True
        '
        'ItemPanel
        '
        Me.ItemPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ItemPanel.Location = New System.Drawing.Point(129, -2)
        Me.ItemPanel.Name = "Panel6"
        Me.ItemPanel.Size = New System.Drawing.Size(128, 24)
        Me.ItemPanel.TabIndex = 44
        '
        'EvaluateButton
        '
        Me.EvaluateButton.BackColor = System.Drawing.Color.Transparent
        Me.EvaluateButton.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold)
        Me.EvaluateButton.ForeColor = System.Drawing.Color.Green
        Me.EvaluateButton.Location = New System.Drawing.Point(1021, 25)
        Me.EvaluateButton.Name = "btn_hyouka"
        Me.EvaluateButton.Size = New System.Drawing.Size(113, 27)
        Me.EvaluateButton.TabIndex = 81
        Me.EvaluateButton.Text = "評価閲覧補助"
        Me.HintToolTip.SetToolTip(Me.EvaluateButton, "ウォッチリストからデータを取得します。")
        Me.EvaluateButton.UseVisualStyleBackColor = False
        '
        'SellButton
        '
        Me.SellButton.BackColor = System.Drawing.Color.Transparent
        Me.SellButton.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SellButton.ForeColor = System.Drawing.Color.DarkMagenta
        Me.SellButton.Location = New System.Drawing.Point(1021, 2)
        Me.SellButton.Name = "btn_urimon"
        Me.SellButton.Size = New System.Drawing.Size(113, 25)
        Me.SellButton.TabIndex = 80
        Me.SellButton.TabStop = False
        Me.SellButton.Text = "出品閲覧補助"
        Me.HintToolTip.SetToolTip(Me.SellButton, "出品閲覧補助画面を開きます")
        Me.SellButton.UseVisualStyleBackColor = False
        '
        'MyAuctionButton
        '
        Me.MyAuctionButton.BackColor = System.Drawing.Color.Transparent
        Me.MyAuctionButton.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MyAuctionButton.ForeColor = System.Drawing.Color.MediumBlue
        Me.MyAuctionButton.Location = New System.Drawing.Point(1021, 80)
        Me.MyAuctionButton.Name = "btn_MyAuction"
        Me.MyAuctionButton.Size = New System.Drawing.Size(113, 24)
        Me.MyAuctionButton.TabIndex = 81
        Me.MyAuctionButton.TabStop = False
        Me.MyAuctionButton.Text = "マイ・オークション"
        Me.HintToolTip.SetToolTip(Me.MyAuctionButton, "マイ・オークションへ移動します")
        Me.MyAuctionButton.UseVisualStyleBackColor = False
        '
        'BoostCheckBox
        '
        Me.BoostCheckBox.AutoSize = True
        Me.BoostCheckBox.Location = New System.Drawing.Point(200, 72)
        Me.BoostCheckBox.Name = "chkブースト"
        Me.BoostCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.BoostCheckBox.TabIndex = 72
        Me.BoostCheckBox.TabStop = False
        Me.HintToolTip.SetToolTip(Me.BoostCheckBox, "現在の「自動MAX金額」を入札単位に基づき、一回入札分自動的に金額を上乗せします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "例）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "現在価格（1200）で自動MAX金額が（1300）で入札を開始し、設定時刻に、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "現在価格が（140" & _
                "0）円に上がっていた場合、自動MAX金額を（1400）に上げて入札を開始します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※自動入札セットごとに、一回だけ実行されます。")
        Me.BoostCheckBox.UseVisualStyleBackColor = True
        '
        'MainSplitter
        '
        Me.MainSplitter.BackColor = System.Drawing.Color.DarkOrange
        Me.MainSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.MainSplitter.Location = New System.Drawing.Point(0, 0)
        Me.MainSplitter.Name = "SplitContainer1"
        '
        'MainSplitter.Panel1
        '
        Me.MainSplitter.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.MainSplitter.Panel1.Controls.Add(Me.ClearLogButton)
        Me.MainSplitter.Panel1.Controls.Add(Me.LogComboBox)
        Me.MainSplitter.Panel1.Controls.Add(Me.ResultTextBox)
        Me.MainSplitter.Panel1.Cursor = System.Windows.Forms.Cursors.NoMoveHoriz
        '
        'MainSplitter.Panel2
        '
        Me.MainSplitter.Panel2.Controls.Add(Me.RightSplitter)
        Me.MainSplitter.Size = New System.Drawing.Size(1285, 308)
        Me.MainSplitter.SplitterDistance = 250
        Me.MainSplitter.TabIndex = 3
        Me.MainSplitter.TabStop = False
        '
        'ResultTextBox
        '
        Me.ResultTextBox.AcceptsReturn = True
        Me.ResultTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultTextBox.BackColor = System.Drawing.Color.DimGray
        Me.ResultTextBox.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ResultTextBox.ForeColor = System.Drawing.Color.White
        Me.ResultTextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ResultTextBox.Location = New System.Drawing.Point(-1, 22)
        Me.ResultTextBox.Multiline = True
        Me.ResultTextBox.Name = "txtIventLog"
        Me.ResultTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ResultTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.ResultTextBox.Size = New System.Drawing.Size(252, 287)
        Me.ResultTextBox.TabIndex = 35
        Me.ResultTextBox.TabStop = False
        '
        'RightSplitter
        '
        Me.RightSplitter.BackColor = System.Drawing.Color.DarkOrange
        Me.RightSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RightSplitter.Location = New System.Drawing.Point(0, 0)
        Me.RightSplitter.Name = "SplitContainer3"
        '
        'RightSplitter.Panel1
        '
        Me.RightSplitter.Panel1.Controls.Add(Me.ContentSplitter)
        '
        'RightSplitter.Panel2
        '
        Me.RightSplitter.Panel2.Controls.Add(Me.MainBrowser)
        Me.RightSplitter.Size = New System.Drawing.Size(1031, 308)
        Me.RightSplitter.SplitterDistance = 485
        Me.RightSplitter.TabIndex = 4
        '
        'ContentSplitter
        '
        Me.ContentSplitter.BackColor = System.Drawing.Color.DarkOrange
        Me.ContentSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentSplitter.Location = New System.Drawing.Point(0, 0)
        Me.ContentSplitter.Name = "SplitContainer4"
        Me.ContentSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'ContentSplitter.Panel1
        '
        Me.ContentSplitter.Panel1.Controls.Add(Me.RatingBrowser)
        '
        'ContentSplitter.Panel2
        '
        Me.ContentSplitter.Panel2.Controls.Add(Me.OuterSplitter)
        Me.ContentSplitter.Size = New System.Drawing.Size(485, 308)
        Me.ContentSplitter.SplitterDistance = 96
        Me.ContentSplitter.TabIndex = 5
        '
        'RatingBrowser
        '
        Me.RatingBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RatingBrowser.Location = New System.Drawing.Point(0, 0)
        Me.RatingBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.RatingBrowser.Name = "WebBrowser3"
        Me.RatingBrowser.Size = New System.Drawing.Size(485, 96)
        Me.RatingBrowser.TabIndex = 4
        Me.RatingBrowser.TabStop = False
        Me.RatingBrowser.Url = New System.Uri("", System.UriKind.Relative)
        '
        'OuterSplitter
        '
        Me.OuterSplitter.BackColor = System.Drawing.Color.DarkOrange
        Me.OuterSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OuterSplitter.Location = New System.Drawing.Point(0, 0)
        Me.OuterSplitter.Name = "SplitContainer5"
        Me.OuterSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'OuterSplitter.Panel1
        '
        Me.OuterSplitter.Panel1.Controls.Add(Me.SellerAuctionsBrowser)
        '
        'OuterSplitter.Panel2
        '
        Me.OuterSplitter.Panel2.Controls.Add(Me.QuestionBrowser)
        Me.OuterSplitter.Size = New System.Drawing.Size(485, 208)
        Me.OuterSplitter.SplitterDistance = 93
        Me.OuterSplitter.TabIndex = 8
        '
        'SellerAuctionsBrowser
        '
        Me.SellerAuctionsBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SellerAuctionsBrowser.Location = New System.Drawing.Point(0, 0)
        Me.SellerAuctionsBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.SellerAuctionsBrowser.Name = "WebBrowser4"
        Me.SellerAuctionsBrowser.Size = New System.Drawing.Size(485, 93)
        Me.SellerAuctionsBrowser.TabIndex = 7
        Me.SellerAuctionsBrowser.TabStop = False
        Me.SellerAuctionsBrowser.Url = New System.Uri("", System.UriKind.Relative)
        '
        'QuestionBrowser
        '
        Me.QuestionBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.QuestionBrowser.Location = New System.Drawing.Point(0, 0)
        Me.QuestionBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.QuestionBrowser.Name = "WebBrowser5"
        Me.QuestionBrowser.Size = New System.Drawing.Size(485, 111)
        Me.QuestionBrowser.TabIndex = 9
        Me.QuestionBrowser.TabStop = False
        Me.QuestionBrowser.Url = New System.Uri("", System.UriKind.Relative)
        '
        'MainBrowser
        '
        Me.MainBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainBrowser.Location = New System.Drawing.Point(0, 0)
        Me.MainBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MainBrowser.Name = "WebBrowser1"
        Me.MainBrowser.Size = New System.Drawing.Size(542, 308)
        Me.MainBrowser.TabIndex = 5
        Me.MainBrowser.TabStop = False
        Me.MainBrowser.Url = New System.Uri("", System.UriKind.Relative)
        '
        'LayoutThreeRadio
        '
        Me.LayoutThreeRadio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutThreeRadio.AutoSize = True
        Me.LayoutThreeRadio.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LayoutThreeRadio.ForeColor = System.Drawing.Color.Indigo
        Me.LayoutThreeRadio.Location = New System.Drawing.Point(353, 2)
        Me.LayoutThreeRadio.Name = "Rad_3"
        Me.LayoutThreeRadio.Size = New System.Drawing.Size(63, 17)
        Me.LayoutThreeRadio.TabIndex = 76
        Me.LayoutThreeRadio.TabStop = True
        Me.LayoutThreeRadio.Text = "表示３"
        Me.LayoutThreeRadio.UseVisualStyleBackColor = True
        Me.LayoutThreeRadio.Visible = False
        '
        'LayoutTwoRadio
        '
        Me.LayoutTwoRadio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutTwoRadio.AutoSize = True
        Me.LayoutTwoRadio.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LayoutTwoRadio.ForeColor = System.Drawing.Color.Indigo
        Me.LayoutTwoRadio.Location = New System.Drawing.Point(288, 2)
        Me.LayoutTwoRadio.Name = "Rad_2"
        Me.LayoutTwoRadio.Size = New System.Drawing.Size(63, 17)
        Me.LayoutTwoRadio.TabIndex = 75
        Me.LayoutTwoRadio.Text = "表示２"
        Me.LayoutTwoRadio.UseVisualStyleBackColor = True
        Me.LayoutTwoRadio.Visible = False
        '
        'LayoutOneRadio
        '
        Me.LayoutOneRadio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutOneRadio.AutoSize = True
        Me.LayoutOneRadio.Checked = True
        Me.LayoutOneRadio.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LayoutOneRadio.ForeColor = System.Drawing.Color.Indigo
        Me.LayoutOneRadio.Location = New System.Drawing.Point(225, 2)
        Me.LayoutOneRadio.Name = "Rad_1"
        Me.LayoutOneRadio.Size = New System.Drawing.Size(63, 17)
        Me.LayoutOneRadio.TabIndex = 74
        Me.LayoutOneRadio.TabStop = True
        Me.LayoutOneRadio.Text = "表示１"
        Me.LayoutOneRadio.UseVisualStyleBackColor = True
        Me.LayoutOneRadio.Visible = False
        '
        'StopButton
        '
        Me.StopButton.Location = New System.Drawing.Point(0, 42)
        Me.StopButton.Name = "Button1"
        Me.StopButton.Size = New System.Drawing.Size(22, 29)
        Me.StopButton.TabIndex = 65
        Me.StopButton.Text = "5"
        Me.StopButton.UseVisualStyleBackColor = True
        Me.StopButton.Visible = False
        '
        'TrayIcon
        '
        Me.TrayIcon.BalloonTipText = "左クリックで元に戻します"
        Me.TrayIcon.BalloonTipTitle = "左クリックで元に戻します"
        Me.TrayIcon.ContextMenuStrip = Me.TrayContextMenu
        Me.TrayIcon.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.TrayIcon.Text = "左ダブルクリックで元に戻します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "右クリック「終了」で終了できます。"
        '
        'TrayContextMenu
        '
        Me.TrayContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrayExitMenuItem})
        Me.TrayContextMenu.Name = "ContextMenuStrip1"
        Me.TrayContextMenu.Size = New System.Drawing.Size(101, 26)
        '
        'TrayExitMenuItem
        '
        Me.TrayExitMenuItem.Name = "MenuItem1"
        Me.TrayExitMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.TrayExitMenuItem.Text = "終了"
        '
        'EndTimeLabel
        '
        Me.EndTimeLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EndTimeLabel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EndTimeLabel.ForeColor = System.Drawing.Color.Black
        Me.EndTimeLabel.Location = New System.Drawing.Point(993, 1)
        Me.EndTimeLabel.Name = "lblTitle"
        Me.EndTimeLabel.Size = New System.Drawing.Size(294, 19)
        Me.EndTimeLabel.TabIndex = 64
        Me.EndTimeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PollTimer
        '
        Me.PollTimer.Interval = 1000
        '
        'CountdownTimer
        '
        Me.CountdownTimer.Enabled = True
        Me.CountdownTimer.Interval = 1000
        '
        'LeftSplitter
        '
        Me.LeftSplitter.BackColor = System.Drawing.Color.LightSteelBlue
        Me.LeftSplitter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LeftSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LeftSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.LeftSplitter.Location = New System.Drawing.Point(0, 21)
        Me.LeftSplitter.Name = "SplitContainer2"
        Me.LeftSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'LeftSplitter.Panel1
        '
        Me.LeftSplitter.Panel1.Controls.Add(Me.HeaderPanel)
        Me.LeftSplitter.Panel1.Controls.Add(Me.ResetButton)
        Me.LeftSplitter.Panel1.Controls.Add(Me.StopButton)
        '
        'LeftSplitter.Panel2
        '
        Me.LeftSplitter.Panel2.Controls.Add(Me.MainSplitter)
        Me.LeftSplitter.Size = New System.Drawing.Size(1287, 435)
        Me.LeftSplitter.SplitterDistance = 123
        Me.LeftSplitter.SplitterWidth = 2
        Me.LeftSplitter.TabIndex = 66
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.HeaderPanel.Controls.Add(Me.ThirdButton)
        Me.HeaderPanel.Controls.Add(Me.MyAuctionButton)
        Me.HeaderPanel.Controls.Add(Me.EvaluateButton)
        Me.HeaderPanel.Controls.Add(Me.SellButton)
        Me.HeaderPanel.Controls.Add(Me.ClockLabel)
        Me.HeaderPanel.Controls.Add(Me.RemainingSecondsTextBox)
        Me.HeaderPanel.Controls.Add(Me.VersionLabel)
        Me.HeaderPanel.Controls.Add(Me.SubtitleLabel)
        Me.HeaderPanel.Controls.Add(Me.ItemLabel)
        Me.HeaderPanel.Controls.Add(Me.ToolbarPanel)
        Me.HeaderPanel.Controls.Add(Me.CountLabel)
        Me.HeaderPanel.Controls.Add(Me.TradeContactButton)
        Me.HeaderPanel.Controls.Add(Me.MailOneRadio)
        Me.HeaderPanel.Controls.Add(Me.StatusPanel)
        Me.HeaderPanel.Controls.Add(Me.OpenBrowserButton)
        Me.HeaderPanel.Controls.Add(Me.BackButton)
        Me.HeaderPanel.Controls.Add(Me.MailTwoRadio)
        Me.HeaderPanel.Controls.Add(Me.MyPageButton)
        Me.HeaderPanel.Controls.Add(Me.TimeLeftCaptionLabel)
        Me.HeaderPanel.Controls.Add(Me.BottomPanel)
        Me.HeaderPanel.Controls.Add(Me.OffRadioButton)
        Me.HeaderPanel.Controls.Add(Me.FavoriteButton)
        Me.HeaderPanel.Controls.Add(Me.RightButton)
        Me.HeaderPanel.Controls.Add(Me.FirstPanel)
        Me.HeaderPanel.Controls.Add(Me.LeftButton)
        Me.HeaderPanel.Controls.Add(Me.RefreshButton)
        Me.HeaderPanel.Controls.Add(Me.PcOffCheckBox)
        Me.HeaderPanel.Controls.Add(Me.CountDownTextBox)
        Me.HeaderPanel.Controls.Add(Me.GetTimeButton)
        Me.HeaderPanel.Controls.Add(Me.PcOffLabel)
        Me.HeaderPanel.Controls.Add(Me.DetailPanel)
        Me.HeaderPanel.Controls.Add(Me.FooterPanel)
        Me.HeaderPanel.Location = New System.Drawing.Point(44, -3)
        Me.HeaderPanel.Name = "Panel13"
        Me.HeaderPanel.Size = New System.Drawing.Size(1197, 127)
        Me.HeaderPanel.TabIndex = 78
        '
        'ClockLabel
        '
        Me.ClockLabel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ClockLabel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClockLabel.ForeColor = System.Drawing.Color.Indigo
        Me.ClockLabel.Location = New System.Drawing.Point(47, 83)
        Me.ClockLabel.Name = "lbl_time"
        Me.ClockLabel.Size = New System.Drawing.Size(125, 39)
        Me.ClockLabel.TabIndex = 70
        Me.ClockLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RemainingSecondsTextBox
        '
        Me.RemainingSecondsTextBox.BackColor = System.Drawing.SystemColors.MenuBar
        Me.RemainingSecondsTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RemainingSecondsTextBox.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RemainingSecondsTextBox.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.RemainingSecondsTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.RemainingSecondsTextBox.Location = New System.Drawing.Point(787, 109)
        Me.RemainingSecondsTextBox.Multiline = True
        Me.RemainingSecondsTextBox.Name = "TextBox1"
        Me.RemainingSecondsTextBox.ReadOnly = True
        Me.RemainingSecondsTextBox.Size = New System.Drawing.Size(72, 14)
        Me.RemainingSecondsTextBox.TabIndex = 40
        Me.RemainingSecondsTextBox.TabStop = False
        Me.RemainingSecondsTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'VersionLabel
        '
        Me.VersionLabel.AutoSize = True
        Me.VersionLabel.BackColor = System.Drawing.Color.LightSteelBlue
        Me.VersionLabel.Font = New System.Drawing.Font("MS UI Gothic", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.VersionLabel.ForeColor = System.Drawing.Color.Black
        Me.VersionLabel.Location = New System.Drawing.Point(1023, 11)
        Me.VersionLabel.Name = "lbl_ShowVer"
        Me.VersionLabel.Size = New System.Drawing.Size(14, 17)
        Me.VersionLabel.TabIndex = 69
        Me.VersionLabel.Text = " "
        Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SubtitleLabel
        '
        Me.SubtitleLabel.AutoSize = True
        Me.SubtitleLabel.BackColor = System.Drawing.Color.LightSteelBlue
        Me.SubtitleLabel.Font = New System.Drawing.Font("ＭＳ 明朝", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SubtitleLabel.ForeColor = System.Drawing.Color.Navy
        Me.SubtitleLabel.Location = New System.Drawing.Point(3, 53)
        Me.SubtitleLabel.Name = "lbl_geki"
        Me.SubtitleLabel.Size = New System.Drawing.Size(168, 29)
        Me.SubtitleLabel.TabIndex = 67
        Me.SubtitleLabel.Text = "☆予約中☆"
        Me.SubtitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SubtitleLabel.Visible = False
        '
        'ItemLabel
        '
        Me.ItemLabel.AutoSize = True
        Me.ItemLabel.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ItemLabel.Font = New System.Drawing.Font("ＭＳ 明朝", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ItemLabel.ForeColor = System.Drawing.Color.Navy
        Me.ItemLabel.Location = New System.Drawing.Point(1024, 52)
        Me.ItemLabel.Name = "lbl_satu"
        Me.ItemLabel.Size = New System.Drawing.Size(168, 29)
        Me.ItemLabel.TabIndex = 68
        Me.ItemLabel.Text = "☆予約中☆"
        Me.ItemLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ItemLabel.Visible = False
        '
        'CountLabel
        '
        Me.CountLabel.AutoSize = True
        Me.CountLabel.Location = New System.Drawing.Point(473, 69)
        Me.CountLabel.Name = "Label10"
        Me.CountLabel.Size = New System.Drawing.Size(0, 12)
        Me.CountLabel.TabIndex = 35
        '
        'MailOneRadio
        '
        Me.MailOneRadio.AutoSize = True
        Me.MailOneRadio.BackColor = System.Drawing.Color.DarkSalmon
        Me.MailOneRadio.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MailOneRadio.Location = New System.Drawing.Point(411, 21)
        Me.MailOneRadio.Name = "Rbn1"
        Me.MailOneRadio.Size = New System.Drawing.Size(59, 16)
        Me.MailOneRadio.TabIndex = 47
        Me.MailOneRadio.Text = "Mail_1"
        Me.MailOneRadio.UseVisualStyleBackColor = False
        '
        'StatusPanel
        '
        Me.StatusPanel.BackColor = System.Drawing.Color.SandyBrown
        Me.StatusPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.StatusPanel.Controls.Add(Me.BoostBidLabel)
        Me.StatusPanel.Controls.Add(Me.BoostCheckBox)
        Me.StatusPanel.Controls.Add(Me.CalculatorButton)
        Me.StatusPanel.Controls.Add(Me.BidSecondsComboBox)
        Me.StatusPanel.Controls.Add(Me.DelayedBidLabel)
        Me.StatusPanel.Controls.Add(Me.AmountTextBox)
        Me.StatusPanel.Controls.Add(Me.DelayedBidCheckBox)
        Me.StatusPanel.Controls.Add(Me.ExecuteButton)
        Me.StatusPanel.Controls.Add(Me.SaveButton)
        Me.StatusPanel.Controls.Add(Me.MaxAmountLabel)
        Me.StatusPanel.Controls.Add(Me.BidSecondsLabel)
        Me.StatusPanel.Controls.Add(Me.YenLabel)
        Me.StatusPanel.Controls.Add(Me.SecondsLabel)
        Me.StatusPanel.Location = New System.Drawing.Point(537, 3)
        Me.StatusPanel.Name = "Panel2"
        Me.StatusPanel.Size = New System.Drawing.Size(370, 91)
        Me.StatusPanel.TabIndex = 43
        '
        'BoostBidLabel
        '
        Me.BoostBidLabel.AutoSize = True
        Me.BoostBidLabel.BackColor = System.Drawing.Color.SandyBrown
        Me.BoostBidLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BoostBidLabel.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.BoostBidLabel.Location = New System.Drawing.Point(70, 73)
        Me.BoostBidLabel.Name = "Label12"
        Me.BoostBidLabel.Size = New System.Drawing.Size(129, 12)
        Me.BoostBidLabel.TabIndex = 73
        Me.BoostBidLabel.Text = "Boost入札・・・・・・・・>"
        '
        'BidSecondsComboBox
        '
        Me.BidSecondsComboBox.BackColor = System.Drawing.Color.LavenderBlush
        Me.BidSecondsComboBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BidSecondsComboBox.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BidSecondsComboBox.ForeColor = System.Drawing.Color.Black
        Me.BidSecondsComboBox.FormattingEnabled = True
        Me.BidSecondsComboBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.BidSecondsComboBox.IntegralHeight = False
        Me.BidSecondsComboBox.ItemHeight = 19
        Me.BidSecondsComboBox.Items.AddRange(New Object() {"5", "10", "15", "20", "25", "30", "45", "60", "120", "180", "240", "295"})
        Me.BidSecondsComboBox.Location = New System.Drawing.Point(123, 27)
        Me.BidSecondsComboBox.Name = "txtNyuusatuTime"
        Me.BidSecondsComboBox.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.BidSecondsComboBox.Size = New System.Drawing.Size(90, 27)
        Me.BidSecondsComboBox.TabIndex = 1
        Me.BidSecondsComboBox.Text = "60"
        '
        'DelayedBidLabel
        '
        Me.DelayedBidLabel.AutoSize = True
        Me.DelayedBidLabel.BackColor = System.Drawing.Color.SandyBrown
        Me.DelayedBidLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DelayedBidLabel.ForeColor = System.Drawing.Color.DarkMagenta
        Me.DelayedBidLabel.Location = New System.Drawing.Point(53, 56)
        Me.DelayedBidLabel.Name = "Label2"
        Me.DelayedBidLabel.Size = New System.Drawing.Size(146, 12)
        Me.DelayedBidLabel.TabIndex = 57
        Me.DelayedBidLabel.Text = "時間延長入札・・・・・・・・>"
        '
        'AmountTextBox
        '
        Me.AmountTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AmountTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AmountTextBox.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AmountTextBox.ForeColor = System.Drawing.Color.DarkBlue
        Me.AmountTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.AmountTextBox.Location = New System.Drawing.Point(123, 1)
        Me.AmountTextBox.Multiline = True
        Me.AmountTextBox.Name = "txtAutoNyuusatuKingaku"
        Me.AmountTextBox.Size = New System.Drawing.Size(91, 25)
        Me.AmountTextBox.TabIndex = 0
        Me.AmountTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.AmountTextBox.WordWrap = False
        '
        'MaxAmountLabel
        '
        Me.MaxAmountLabel.AutoSize = True
        Me.MaxAmountLabel.BackColor = System.Drawing.Color.SandyBrown
        Me.MaxAmountLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaxAmountLabel.Location = New System.Drawing.Point(36, 8)
        Me.MaxAmountLabel.Name = "Label5"
        Me.MaxAmountLabel.Size = New System.Drawing.Size(84, 12)
        Me.MaxAmountLabel.TabIndex = 25
        Me.MaxAmountLabel.Text = "自動MAX金額"
        '
        'BidSecondsLabel
        '
        Me.BidSecondsLabel.AutoSize = True
        Me.BidSecondsLabel.BackColor = System.Drawing.Color.SandyBrown
        Me.BidSecondsLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BidSecondsLabel.Location = New System.Drawing.Point(55, 34)
        Me.BidSecondsLabel.Name = "Label6"
        Me.BidSecondsLabel.Size = New System.Drawing.Size(65, 12)
        Me.BidSecondsLabel.TabIndex = 28
        Me.BidSecondsLabel.Text = "入札開始秒"
        '
        'YenLabel
        '
        Me.YenLabel.AutoSize = True
        Me.YenLabel.BackColor = System.Drawing.Color.SandyBrown
        Me.YenLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.YenLabel.ForeColor = System.Drawing.Color.Maroon
        Me.YenLabel.Location = New System.Drawing.Point(215, 9)
        Me.YenLabel.Name = "Label7"
        Me.YenLabel.Size = New System.Drawing.Size(18, 12)
        Me.YenLabel.TabIndex = 30
        Me.YenLabel.Text = "円"
        '
        'SecondsLabel
        '
        Me.SecondsLabel.AutoSize = True
        Me.SecondsLabel.BackColor = System.Drawing.Color.SandyBrown
        Me.SecondsLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SecondsLabel.Location = New System.Drawing.Point(212, 34)
        Me.SecondsLabel.Name = "Label9"
        Me.SecondsLabel.Size = New System.Drawing.Size(24, 15)
        Me.SecondsLabel.TabIndex = 34
        Me.SecondsLabel.Text = "秒"
        '
        'MailTwoRadio
        '
        Me.MailTwoRadio.AutoSize = True
        Me.MailTwoRadio.BackColor = System.Drawing.Color.DarkSalmon
        Me.MailTwoRadio.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MailTwoRadio.Location = New System.Drawing.Point(411, 37)
        Me.MailTwoRadio.Name = "Rbn2"
        Me.MailTwoRadio.Size = New System.Drawing.Size(59, 16)
        Me.MailTwoRadio.TabIndex = 48
        Me.MailTwoRadio.Text = "Mail_2"
        Me.MailTwoRadio.UseVisualStyleBackColor = False
        '
        'TimeLeftCaptionLabel
        '
        Me.TimeLeftCaptionLabel.AutoSize = True
        Me.TimeLeftCaptionLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TimeLeftCaptionLabel.Location = New System.Drawing.Point(353, 98)
        Me.TimeLeftCaptionLabel.Name = "Label1"
        Me.TimeLeftCaptionLabel.Size = New System.Drawing.Size(53, 12)
        Me.TimeLeftCaptionLabel.TabIndex = 12
        Me.TimeLeftCaptionLabel.Text = "残り時間"
        '
        'BottomPanel
        '
        Me.BottomPanel.BackColor = System.Drawing.Color.DarkKhaki
        Me.BottomPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BottomPanel.Controls.Add(Me.AuctionIdLabel)
        Me.BottomPanel.Controls.Add(Me.UrlLabel)
        Me.BottomPanel.Controls.Add(Me.AuctionIdTextBox)
        Me.BottomPanel.Controls.Add(Me.IdSearchButton)
        Me.BottomPanel.Controls.Add(Me.PageMoveButton)
        Me.BottomPanel.Controls.Add(Me.UrlTextBox)
        Me.BottomPanel.Location = New System.Drawing.Point(176, 3)
        Me.BottomPanel.Name = "Panel4"
        Me.BottomPanel.Size = New System.Drawing.Size(232, 45)
        Me.BottomPanel.TabIndex = 45
        '
        'AuctionIdLabel
        '
        Me.AuctionIdLabel.AutoSize = True
        Me.AuctionIdLabel.Location = New System.Drawing.Point(3, 25)
        Me.AuctionIdLabel.Name = "Label11"
        Me.AuctionIdLabel.Size = New System.Drawing.Size(55, 12)
        Me.AuctionIdLabel.TabIndex = 48
        Me.AuctionIdLabel.Text = "AuctionID"
        '
        'UrlLabel
        '
        Me.UrlLabel.AutoSize = True
        Me.UrlLabel.Location = New System.Drawing.Point(30, 5)
        Me.UrlLabel.Name = "Label13"
        Me.UrlLabel.Size = New System.Drawing.Size(27, 12)
        Me.UrlLabel.TabIndex = 47
        Me.UrlLabel.Text = "URL"
        '
        'AuctionIdTextBox
        '
        Me.AuctionIdTextBox.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AuctionIdTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.AuctionIdTextBox.Location = New System.Drawing.Point(58, 21)
        Me.AuctionIdTextBox.Multiline = True
        Me.AuctionIdTextBox.Name = "txtAuctionID"
        Me.AuctionIdTextBox.Size = New System.Drawing.Size(91, 19)
        Me.AuctionIdTextBox.TabIndex = 6
        Me.AuctionIdTextBox.TabStop = False
        Me.AuctionIdTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'UrlTextBox
        '
        Me.UrlTextBox.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UrlTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.UrlTextBox.Location = New System.Drawing.Point(58, 1)
        Me.UrlTextBox.Multiline = True
        Me.UrlTextBox.Name = "txtUrl"
        Me.UrlTextBox.Size = New System.Drawing.Size(91, 19)
        Me.UrlTextBox.TabIndex = 3
        Me.UrlTextBox.TabStop = False
        Me.UrlTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'OffRadioButton
        '
        Me.OffRadioButton.AutoSize = True
        Me.OffRadioButton.BackColor = System.Drawing.Color.DarkSalmon
        Me.OffRadioButton.Checked = True
        Me.OffRadioButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OffRadioButton.Location = New System.Drawing.Point(411, 5)
        Me.OffRadioButton.Name = "RbnOff"
        Me.OffRadioButton.Size = New System.Drawing.Size(41, 16)
        Me.OffRadioButton.TabIndex = 49
        Me.OffRadioButton.TabStop = True
        Me.OffRadioButton.Text = "OFF"
        Me.OffRadioButton.UseVisualStyleBackColor = False
        '
        'FirstPanel
        '
        Me.FirstPanel.BackColor = System.Drawing.Color.RosyBrown
        Me.FirstPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FirstPanel.Controls.Add(Me.DummyPassTextBox)
        Me.FirstPanel.Controls.Add(Me.DummyIdTextBox)
        Me.FirstPanel.Controls.Add(Me.LoginButton)
        Me.FirstPanel.Controls.Add(Me.UserIdLabel)
        Me.FirstPanel.Controls.Add(Me.PasswordLabel)
        Me.FirstPanel.Location = New System.Drawing.Point(176, 49)
        Me.FirstPanel.Name = "Panel1"
        Me.FirstPanel.Size = New System.Drawing.Size(232, 45)
        Me.FirstPanel.TabIndex = 42
        '
        'DummyPassTextBox
        '
        Me.DummyPassTextBox.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DummyPassTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.DummyPassTextBox.Location = New System.Drawing.Point(58, 20)
        Me.DummyPassTextBox.Multiline = True
        Me.DummyPassTextBox.Name = "dummyPass"
        Me.DummyPassTextBox.Size = New System.Drawing.Size(91, 19)
        Me.DummyPassTextBox.TabIndex = 65
        Me.DummyPassTextBox.TabStop = False
        Me.DummyPassTextBox.UseSystemPasswordChar = True
        '
        'DummyIdTextBox
        '
        Me.DummyIdTextBox.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DummyIdTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.DummyIdTextBox.Location = New System.Drawing.Point(58, 0)
        Me.DummyIdTextBox.Multiline = True
        Me.DummyIdTextBox.Name = "dummyID"
        Me.DummyIdTextBox.Size = New System.Drawing.Size(91, 19)
        Me.DummyIdTextBox.TabIndex = 65
        Me.DummyIdTextBox.TabStop = False
        Me.DummyIdTextBox.UseSystemPasswordChar = True
        '
        'UserIdLabel
        '
        Me.UserIdLabel.AutoSize = True
        Me.UserIdLabel.Location = New System.Drawing.Point(18, 4)
        Me.UserIdLabel.Name = "Label3"
        Me.UserIdLabel.Size = New System.Drawing.Size(40, 12)
        Me.UserIdLabel.TabIndex = 20
        Me.UserIdLabel.Text = "UserID"
        '
        'PasswordLabel
        '
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.Location = New System.Drawing.Point(3, 23)
        Me.PasswordLabel.Name = "Label4"
        Me.PasswordLabel.Size = New System.Drawing.Size(55, 12)
        Me.PasswordLabel.TabIndex = 21
        Me.PasswordLabel.Text = "PassWord"
        '
        'PcOffLabel
        '
        Me.PcOffLabel.AutoSize = True
        Me.PcOffLabel.BackColor = System.Drawing.Color.Peru
        Me.PcOffLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PcOffLabel.ForeColor = System.Drawing.Color.Indigo
        Me.PcOffLabel.Location = New System.Drawing.Point(411, 78)
        Me.PcOffLabel.Name = "Label14"
        Me.PcOffLabel.Size = New System.Drawing.Size(103, 12)
        Me.PcOffLabel.TabIndex = 52
        Me.PcOffLabel.Text = "終了電源ＯFF ・・> "
        '
        'ResetButton
        '
        Me.ResetButton.Location = New System.Drawing.Point(0, 5)
        Me.ResetButton.Name = "Button2"
        Me.ResetButton.Size = New System.Drawing.Size(22, 29)
        Me.ResetButton.TabIndex = 66
        Me.ResetButton.Text = "-1"
        Me.ResetButton.UseVisualStyleBackColor = True
        Me.ResetButton.Visible = False
        '
        'StateLabel
        '
        Me.StateLabel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.StateLabel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StateLabel.ForeColor = System.Drawing.Color.Crimson
        Me.StateLabel.Location = New System.Drawing.Point(692, 1)
        Me.StateLabel.Name = "lbl_zyotai"
        Me.StateLabel.Size = New System.Drawing.Size(132, 17)
        Me.StateLabel.TabIndex = 69
        Me.StateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RemainingTimeLabel
        '
        Me.RemainingTimeLabel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RemainingTimeLabel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RemainingTimeLabel.ForeColor = System.Drawing.Color.Crimson
        Me.RemainingTimeLabel.Location = New System.Drawing.Point(823, 1)
        Me.RemainingTimeLabel.Name = "lblTime"
        Me.RemainingTimeLabel.Size = New System.Drawing.Size(260, 18)
        Me.RemainingTimeLabel.TabIndex = 70
        Me.RemainingTimeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RemainingTimeLabel.Visible = False
        '
        'CurrentUrlTextBox
        '
        Me.CurrentUrlTextBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CurrentUrlTextBox.Location = New System.Drawing.Point(0, 456)
        Me.CurrentUrlTextBox.Multiline = True
        Me.CurrentUrlTextBox.Name = "txtShowUrl"
        Me.CurrentUrlTextBox.ReadOnly = True
        Me.CurrentUrlTextBox.Size = New System.Drawing.Size(1287, 19)
        Me.CurrentUrlTextBox.TabIndex = 77
        Me.CurrentUrlTextBox.TabStop = False
        Me.CurrentUrlTextBox.Text = "url:"
        '
        'Browser
        '
        Me.Browser.Location = New System.Drawing.Point(182, -2)
        Me.Browser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Browser.Name = "WebBrowser2"
        Me.Browser.Size = New System.Drawing.Size(26, 25)
        Me.Browser.TabIndex = 8
        Me.Browser.Visible = False
        '
        'ThirdButton
        '
        Me.ThirdButton.BackColor = System.Drawing.Color.MediumAquamarine
        Me.ThirdButton.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ThirdButton.ForeColor = System.Drawing.Color.Red
        Me.ThirdButton.Location = New System.Drawing.Point(1021, 101)
        Me.ThirdButton.Name = "Button3"
        Me.ThirdButton.Size = New System.Drawing.Size(113, 24)
        Me.ThirdButton.TabIndex = 82
        Me.ThirdButton.TabStop = False
        Me.ThirdButton.Text = "アドバイス"
        Me.HintToolTip.SetToolTip(Me.ThirdButton, "マイ・オークションへ移動します")
        Me.ThirdButton.UseVisualStyleBackColor = False
        '
        'AuctionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(1287, 475)
        Me.Controls.Add(Me.PanelToggleButton)
        Me.Controls.Add(Me.LayoutThreeRadio)
        Me.Controls.Add(Me.RemainingTimeLabel)
        Me.Controls.Add(Me.RefreshButton2)
        Me.Controls.Add(Me.StateLabel)
        Me.Controls.Add(Me.LayoutTwoRadio)
        Me.Controls.Add(Me.LeftButton2)
        Me.Controls.Add(Me.RightButton2)
        Me.Controls.Add(Me.LayoutOneRadio)
        Me.Controls.Add(Me.LeftSplitter)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.Controls.Add(Me.EndTimeLabel)
        Me.Controls.Add(Me.Browser)
        Me.Controls.Add(Me.MainMenu)
        Me.Controls.Add(Me.LoginIdTextBox)
        Me.Controls.Add(Me.CurrentUrlTextBox)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MainMenu
        Me.Name = "Form1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "dallanor"
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.ToolbarPanel.ResumeLayout(False)
        Me.ToolbarPanel.PerformLayout()
        Me.GridPanel.ResumeLayout(False)
        Me.FilterPanel.ResumeLayout(False)
        Me.FilterPanel.PerformLayout()
        Me.DetailPanel.ResumeLayout(False)
        Me.FooterPanel.ResumeLayout(False)
        Me.BodyPanel.ResumeLayout(False)
        Me.SidePanel.ResumeLayout(False)
        Me.SidePanel.PerformLayout()
        Me.MainSplitter.Panel1.ResumeLayout(False)
        Me.MainSplitter.Panel1.PerformLayout()
        Me.MainSplitter.Panel2.ResumeLayout(False)
        Me.MainSplitter.ResumeLayout(False)
        Me.RightSplitter.Panel1.ResumeLayout(False)
        Me.RightSplitter.Panel2.ResumeLayout(False)
        Me.RightSplitter.ResumeLayout(False)
        Me.ContentSplitter.Panel1.ResumeLayout(False)
        Me.ContentSplitter.Panel2.ResumeLayout(False)
        Me.ContentSplitter.ResumeLayout(False)
        Me.OuterSplitter.Panel1.ResumeLayout(False)
        Me.OuterSplitter.Panel2.ResumeLayout(False)
        Me.OuterSplitter.ResumeLayout(False)
        Me.TrayContextMenu.ResumeLayout(False)
        Me.LeftSplitter.Panel1.ResumeLayout(False)
        Me.LeftSplitter.Panel2.ResumeLayout(False)
        Me.LeftSplitter.ResumeLayout(False)
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        Me.StatusPanel.ResumeLayout(False)
        Me.StatusPanel.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.FirstPanel.ResumeLayout(False)
        Me.FirstPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents UpdateTimer As System.Windows.Forms.Timer
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LoginIdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ClearLogButton As System.Windows.Forms.Button
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestartMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StealthModeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HomepageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateCheckMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpPageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents PanelToggleButton As System.Windows.Forms.Button
    Friend WithEvents LeftButton2 As System.Windows.Forms.Button
    Friend WithEvents RightButton2 As System.Windows.Forms.Button
    Friend WithEvents RefreshButton2 As System.Windows.Forms.Button
    Friend WithEvents LogComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents GetTimeButton As System.Windows.Forms.Button
    Friend WithEvents CountDownTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PcOffCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RefreshButton As System.Windows.Forms.Button
    Friend WithEvents LeftButton As System.Windows.Forms.Button
    Friend WithEvents LoginButton As System.Windows.Forms.Button
    Friend WithEvents RightButton As System.Windows.Forms.Button
    Friend WithEvents FavoriteButton As System.Windows.Forms.Button
    Friend WithEvents PageMoveButton As System.Windows.Forms.Button
    Friend WithEvents IdSearchButton As System.Windows.Forms.Button
    Friend WithEvents MyPageButton As System.Windows.Forms.Button
    Friend WithEvents BackButton As System.Windows.Forms.Button
    Friend WithEvents OpenBrowserButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents ExecuteButton As System.Windows.Forms.Button
    Friend WithEvents DelayedBidCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CalculatorButton As System.Windows.Forms.Button
    Friend WithEvents TradeContactButton As System.Windows.Forms.Button
    Friend WithEvents ToolbarPanel As System.Windows.Forms.Panel
    Friend WithEvents PhoneWatchLabel As System.Windows.Forms.Label
    Friend WithEvents GridPanel As System.Windows.Forms.Panel
    Friend WithEvents FilterPanel As System.Windows.Forms.Panel
    Friend WithEvents PriceTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PhoneWatchCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LogPanel As System.Windows.Forms.Panel
    Friend WithEvents DetailPanel As System.Windows.Forms.Panel
    Friend WithEvents SendButton As System.Windows.Forms.Button
    Friend WithEvents FooterPanel As System.Windows.Forms.Panel
    Friend WithEvents BodyPanel As System.Windows.Forms.Panel
    Friend WithEvents SidePanel As System.Windows.Forms.Panel
    Friend WithEvents EmailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ItemPanel As System.Windows.Forms.Panel
    Friend WithEvents EvaluateButton As System.Windows.Forms.Button
    Friend WithEvents SellButton As System.Windows.Forms.Button
    Friend WithEvents MyAuctionButton As System.Windows.Forms.Button
    Friend WithEvents BoostCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ResultTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RightSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents ContentSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents RatingBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents OuterSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents SellerAuctionsBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents QuestionBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents MainBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents LayoutThreeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents LayoutTwoRadio As System.Windows.Forms.RadioButton
    Friend WithEvents LayoutOneRadio As System.Windows.Forms.RadioButton
    Friend WithEvents StopButton As System.Windows.Forms.Button
    Friend WithEvents TrayContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TrayExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndTimeLabel As System.Windows.Forms.Label
    Friend WithEvents PollTimer As System.Windows.Forms.Timer
    Friend WithEvents CountdownTimer As System.Windows.Forms.Timer
    Friend WithEvents LeftSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents HeaderPanel As System.Windows.Forms.Panel
    Friend WithEvents ClockLabel As System.Windows.Forms.Label
    Friend WithEvents RemainingSecondsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents SubtitleLabel As System.Windows.Forms.Label
    Friend WithEvents ItemLabel As System.Windows.Forms.Label
    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents MailOneRadio As System.Windows.Forms.RadioButton
    Friend WithEvents StatusPanel As System.Windows.Forms.Panel
    Friend WithEvents BoostBidLabel As System.Windows.Forms.Label
    Friend WithEvents BidSecondsComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DelayedBidLabel As System.Windows.Forms.Label
    Friend WithEvents AmountTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MaxAmountLabel As System.Windows.Forms.Label
    Friend WithEvents BidSecondsLabel As System.Windows.Forms.Label
    Friend WithEvents YenLabel As System.Windows.Forms.Label
    Friend WithEvents SecondsLabel As System.Windows.Forms.Label
    Friend WithEvents MailTwoRadio As System.Windows.Forms.RadioButton
    Friend WithEvents TimeLeftCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents AuctionIdLabel As System.Windows.Forms.Label
    Friend WithEvents UrlLabel As System.Windows.Forms.Label
    Friend WithEvents AuctionIdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UrlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OffRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents FirstPanel As System.Windows.Forms.Panel
    Friend WithEvents DummyPassTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DummyIdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserIdLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents PcOffLabel As System.Windows.Forms.Label
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents StateLabel As System.Windows.Forms.Label
    Friend WithEvents RemainingTimeLabel As System.Windows.Forms.Label
    Friend WithEvents CurrentUrlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Browser As System.Windows.Forms.WebBrowser
    Friend WithEvents ThirdButton As System.Windows.Forms.Button
End Class
