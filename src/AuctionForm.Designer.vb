<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AuctionForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents _countDownTimer As System.Windows.Forms.Timer
    Friend WithEvents _webBrowser2 As System.Windows.Forms.WebBrowser
    Friend WithEvents _passwordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _loginIdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _logClearButton As System.Windows.Forms.Button
    Friend WithEvents _menuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents _toolsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _initialSettingsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _aboutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _aboutMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _homepageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _toolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents _exitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _notifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents _contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _menuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _titleLabel As System.Windows.Forms.Label
    Friend WithEvents _splitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents _closeButton As System.Windows.Forms.Button
    Friend WithEvents _button1 As System.Windows.Forms.Button
    Friend WithEvents _eventLogTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _softwareUpdateMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _timeIntervalTimer As System.Windows.Forms.Timer
    Friend WithEvents _auctionTimer As System.Windows.Forms.Timer
    Friend WithEvents _splitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents _leftButton2 As System.Windows.Forms.Button
    Friend WithEvents _rightButton2 As System.Windows.Forms.Button
    Friend WithEvents _refreshButton2 As System.Windows.Forms.Button
    Friend WithEvents _helpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _statusLabel As System.Windows.Forms.Label
    Friend WithEvents _button2 As System.Windows.Forms.Button
    Friend WithEvents _timeLabel As System.Windows.Forms.Label
    Friend WithEvents _splitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents _webBrowser3 As System.Windows.Forms.WebBrowser
    Friend WithEvents _splitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents _radio3 As System.Windows.Forms.RadioButton
    Friend WithEvents _radio2 As System.Windows.Forms.RadioButton
    Friend WithEvents _radio1 As System.Windows.Forms.RadioButton
    Friend WithEvents _webBrowser4 As System.Windows.Forms.WebBrowser
    Friend WithEvents _webBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents _showUrlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _splitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents _webBrowser5 As System.Windows.Forms.WebBrowser
    Friend WithEvents _restartMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _panel13 As System.Windows.Forms.Panel
    Friend WithEvents _showVersionLabel As System.Windows.Forms.Label
    Friend WithEvents _gekiLabel As System.Windows.Forms.Label
    Friend WithEvents _panel5 As System.Windows.Forms.Panel
    Friend WithEvents _panel7 As System.Windows.Forms.Panel
    Friend WithEvents _panel8 As System.Windows.Forms.Panel
    Friend WithEvents _textBox2 As System.Windows.Forms.TextBox
    Friend WithEvents _panel6 As System.Windows.Forms.Panel
    Friend WithEvents _satuLabel As System.Windows.Forms.Label
    Friend WithEvents _panel9 As System.Windows.Forms.Panel
    Friend WithEvents _sendButton As System.Windows.Forms.Button
    Friend WithEvents _panel3 As System.Windows.Forms.Panel
    Friend WithEvents _label8 As System.Windows.Forms.Label
    Friend WithEvents _panel10 As System.Windows.Forms.Panel
    Friend WithEvents _panel11 As System.Windows.Forms.Panel
    Friend WithEvents _textBox3 As System.Windows.Forms.TextBox
    Friend WithEvents _keikaCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _panel12 As System.Windows.Forms.Panel
    Friend WithEvents _label10 As System.Windows.Forms.Label
    Friend WithEvents _tradeContactButton As System.Windows.Forms.Button
    Friend WithEvents _radioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents _panel2 As System.Windows.Forms.Panel
    Friend WithEvents _calculatorButton As System.Windows.Forms.Button
    Friend WithEvents _nyuusatuTimeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _label2 As System.Windows.Forms.Label
    Friend WithEvents _autoBidAmountTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _delayedBidCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _bidButton As System.Windows.Forms.Button
    Friend WithEvents _autoBidButton As System.Windows.Forms.Button
    Friend WithEvents _label5 As System.Windows.Forms.Label
    Friend WithEvents _textBox1 As System.Windows.Forms.TextBox
    Friend WithEvents _label6 As System.Windows.Forms.Label
    Friend WithEvents _label7 As System.Windows.Forms.Label
    Friend WithEvents _label9 As System.Windows.Forms.Label
    Friend WithEvents _timerStopButton As System.Windows.Forms.Button
    Friend WithEvents _resetButton As System.Windows.Forms.Button
    Friend WithEvents _radioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents MyPageButton2 As System.Windows.Forms.Button
    Friend WithEvents TitleLabel3 As System.Windows.Forms.Label
    Friend WithEvents BottomPanel2 As System.Windows.Forms.Panel
    Friend WithEvents ThirteenthLabel2 As System.Windows.Forms.Label
    Friend WithEvents AuctionIdTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents IdSearchButton2 As System.Windows.Forms.Button
    Friend WithEvents PageMoveButton2 As System.Windows.Forms.Button
    Friend WithEvents UrlTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents OffRadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents FavoriteButton2 As System.Windows.Forms.Button
    Friend WithEvents RightButton2 As System.Windows.Forms.Button
    Friend WithEvents FirstPanel2 As System.Windows.Forms.Panel
    Friend WithEvents DummyPassTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents DummyIdTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents LoginButton2 As System.Windows.Forms.Button
    Friend WithEvents ThirdLabel2 As System.Windows.Forms.Label
    Friend WithEvents FourthLabel2 As System.Windows.Forms.Label
    Friend WithEvents LeftButton2 As System.Windows.Forms.Button
    Friend WithEvents RefreshButton3 As System.Windows.Forms.Button
    Friend WithEvents PcOffCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CountDownTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents GetTimeButton2 As System.Windows.Forms.Button
    Friend WithEvents FourteenthLabel2 As System.Windows.Forms.Label
    Friend WithEvents LogComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents StealthModeMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EleventhLabel2 As System.Windows.Forms.Label
    Friend WithEvents TimeLabel3 As System.Windows.Forms.Label
    Friend WithEvents EvaluateButton2 As System.Windows.Forms.Button
    Friend WithEvents SellButton2 As System.Windows.Forms.Button
    Friend WithEvents MyAuctionButton2 As System.Windows.Forms.Button
    Friend WithEvents TwelfthLabel2 As System.Windows.Forms.Label
    Friend WithEvents BoostCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents ThirdButton2 As System.Windows.Forms.Button

    Private _popClient As TKMP.Net.PopClient

End Class
