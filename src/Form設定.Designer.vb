<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form設定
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form設定))
        Me.BtnHozon = New System.Windows.Forms.Button()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.txtPassWord = New System.Windows.Forms.TextBox()
        Me.txtMail_1 = New System.Windows.Forms.TextBox()
        Me.txtMail_2 = New System.Windows.Forms.TextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt画面あて先1 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txt送信者名1 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txt送信者アドレス1 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txt受信者名1 = New System.Windows.Forms.TextBox()
        Me.txt受信者名2 = New System.Windows.Forms.TextBox()
        Me.txt送信者アドレス2 = New System.Windows.Forms.TextBox()
        Me.txt送信者名2 = New System.Windows.Forms.TextBox()
        Me.txt画面あて先2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtメールタイトル = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Chk確認OFF = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txt起動パスワード = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rdi_Gmail = New System.Windows.Forms.RadioButton()
        Me.rdi_yahoo = New System.Windows.Forms.RadioButton()
        Me.rdi_25port = New System.Windows.Forms.RadioButton()
        Me.btnSoukinNIn = New System.Windows.Forms.Button()
        Me.SKN = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtSMTP = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPotalSite = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtPOP = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtMail_U_ID = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtMailPass = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Btn送信確認 = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Chk_TaskIn = New System.Windows.Forms.CheckBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.chkAutoUpdate = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.chkAuctionEnd = New System.Windows.Forms.CheckBox()
        Me.Chkソフト更新 = New System.Windows.Forms.CheckBox()
        Me.Btn受信確認 = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Chk価格更新 = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.ChkEndpage = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtFromPass = New System.Windows.Forms.TextBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.chk_AucLogHozon = New System.Windows.Forms.CheckBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.chk_logout = New System.Windows.Forms.CheckBox()
        Me.btn_deltoridata = New System.Windows.Forms.Button()
        Me.btn_logdel = New System.Windows.Forms.Button()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.chk_kojin = New System.Windows.Forms.CheckBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnHozon
        '
        Me.BtnHozon.BackColor = System.Drawing.Color.Transparent
        Me.BtnHozon.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnHozon.ForeColor = System.Drawing.Color.DarkBlue
        Me.BtnHozon.Location = New System.Drawing.Point(501, 642)
        Me.BtnHozon.Name = "BtnHozon"
        Me.BtnHozon.Size = New System.Drawing.Size(110, 30)
        Me.BtnHozon.TabIndex = 20
        Me.BtnHozon.Text = "保存(&S)"
        Me.ToolTip1.SetToolTip(Me.BtnHozon, "入力内容を保存します")
        Me.BtnHozon.UseVisualStyleBackColor = False
        '
        'txtUserID
        '
        Me.txtUserID.BackColor = System.Drawing.Color.LavenderBlush
        Me.txtUserID.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtUserID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtUserID.Location = New System.Drawing.Point(122, 42)
        Me.txtUserID.MaxLength = 100
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(239, 23)
        Me.txtUserID.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtUserID, "オークションサイトで取得されたユーザーIDを入力します")
        '
        'BtnCancel
        '
        Me.BtnCancel.BackColor = System.Drawing.Color.Transparent
        Me.BtnCancel.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnCancel.ForeColor = System.Drawing.Color.Red
        Me.BtnCancel.Location = New System.Drawing.Point(613, 642)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(125, 30)
        Me.BtnCancel.TabIndex = 20
        Me.BtnCancel.TabStop = False
        Me.BtnCancel.Text = "キャンセル(&C)"
        Me.ToolTip1.SetToolTip(Me.BtnCancel, "入力内容を保存せずに画面を閉じます")
        Me.BtnCancel.UseVisualStyleBackColor = False
        '
        'txtPassWord
        '
        Me.txtPassWord.BackColor = System.Drawing.Color.LavenderBlush
        Me.txtPassWord.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPassWord.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPassWord.Location = New System.Drawing.Point(122, 69)
        Me.txtPassWord.MaxLength = 100
        Me.txtPassWord.Name = "txtPassWord"
        Me.txtPassWord.Size = New System.Drawing.Size(239, 23)
        Me.txtPassWord.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtPassWord, "オークションサイトで取得されたユーザパスワードを入力します")
        '
        'txtMail_1
        '
        Me.txtMail_1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMail_1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtMail_1.Location = New System.Drawing.Point(121, 290)
        Me.txtMail_1.MaxLength = 100
        Me.txtMail_1.Name = "txtMail_1"
        Me.txtMail_1.Size = New System.Drawing.Size(252, 23)
        Me.txtMail_1.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtMail_1, "受信者のアドレスです。「dallanor」からのメールを受け取る「携帯のアドレス」です。")
        '
        'txtMail_2
        '
        Me.txtMail_2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMail_2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtMail_2.Location = New System.Drawing.Point(475, 291)
        Me.txtMail_2.MaxLength = 100
        Me.txtMail_2.Name = "txtMail_2"
        Me.txtMail_2.Size = New System.Drawing.Size(252, 23)
        Me.txtMail_2.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtMail_2, "受信者のアドレスです。「dallanor」からのメールを受け取る「携帯のアドレス」です。")
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.BackColor = System.Drawing.Color.LightGray
        Me.label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label2.Location = New System.Drawing.Point(70, 48)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(50, 13)
        Me.label2.TabIndex = 23
        Me.label2.Text = "UserID"
        Me.ToolTip1.SetToolTip(Me.label2, "オークションサイトで取得されたユーザーIDを入力します")
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.BackColor = System.Drawing.Color.LightGray
        Me.label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label1.Location = New System.Drawing.Point(51, 73)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(69, 13)
        Me.label1.TabIndex = 24
        Me.label1.Text = "PassWord"
        Me.ToolTip1.SetToolTip(Me.label1, "オークションサイトで取得されたユーザパスワードを入力します")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.LightGray
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(29, 295)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "受信者アドレス1"
        Me.ToolTip1.SetToolTip(Me.Label3, "受信者のアドレスです。「dallanor」からのメールを受け取る端末のアドレスです。")
        '
        'txt画面あて先1
        '
        Me.txt画面あて先1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt画面あて先1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt画面あて先1.Location = New System.Drawing.Point(121, 178)
        Me.txt画面あて先1.MaxLength = 100
        Me.txt画面あて先1.Name = "txt画面あて先1"
        Me.txt画面あて先1.Size = New System.Drawing.Size(122, 23)
        Me.txt画面あて先1.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txt画面あて先1, "メイン画面の「メール送信選択ボタン」に表示されるタイトルです（上段）")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.LightGray
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(29, 183)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(92, 13)
        Me.Label11.TabIndex = 40
        Me.Label11.Text = "画面表示名称1"
        Me.ToolTip1.SetToolTip(Me.Label11, "メイン画面の「メール送信選択ボタン」に表示されるタイトルです（上段）")
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.LightGray
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(55, 212)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, 13)
        Me.Label12.TabIndex = 45
        Me.Label12.Text = "送信者名1"
        Me.ToolTip1.SetToolTip(Me.Label12, "メール受信者の端末に表示される、メール送信者です（送り主）です")
        '
        'txt送信者名1
        '
        Me.txt送信者名1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt送信者名1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt送信者名1.Location = New System.Drawing.Point(121, 206)
        Me.txt送信者名1.MaxLength = 100
        Me.txt送信者名1.Name = "txt送信者名1"
        Me.txt送信者名1.Size = New System.Drawing.Size(107, 23)
        Me.txt送信者名1.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txt送信者名1, "メール受信者の端末に表示される、メール送信者です（送り主）です")
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.LightGray
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(29, 240)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(92, 13)
        Me.Label14.TabIndex = 47
        Me.Label14.Text = "送信者アドレス1"
        Me.ToolTip1.SetToolTip(Me.Label14, "送信者のメールアドレスです、「Gmail」や「インターネット・プロバイダ」から" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "提供されたメールアドレスを入力して下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※ メール受信設定の「アカウント名」のアットマー" & _
                "ク「＠」もしくはパーセント「％」" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　 よりも前の文字列と「メールアドレス」のアットマーク「＠」" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　 よりも前の文字列は必ず一致します。")
        '
        'txt送信者アドレス1
        '
        Me.txt送信者アドレス1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt送信者アドレス1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt送信者アドレス1.Location = New System.Drawing.Point(121, 234)
        Me.txt送信者アドレス1.MaxLength = 100
        Me.txt送信者アドレス1.Name = "txt送信者アドレス1"
        Me.txt送信者アドレス1.Size = New System.Drawing.Size(252, 23)
        Me.txt送信者アドレス1.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txt送信者アドレス1, "送信者のメールアドレスです、「Gmail」や「インターネット・プロバイダ」から" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "提供されたメールアドレスを入力して下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※ メール受信設定の「アカウント名」のアットマー" & _
                "ク「＠」もしくはパーセント「％」" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　 よりも前の文字列と「メールアドレス」のアットマーク「＠」" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　 よりも前の文字列は必ず一致します。")
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.LightGray
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(55, 267)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(66, 13)
        Me.Label15.TabIndex = 49
        Me.Label15.Text = "受信者名1"
        Me.ToolTip1.SetToolTip(Me.Label15, "メールアドレスの受信者の名称です。自由になんでも構いません。")
        '
        'txt受信者名1
        '
        Me.txt受信者名1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt受信者名1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt受信者名1.Location = New System.Drawing.Point(121, 262)
        Me.txt受信者名1.MaxLength = 100
        Me.txt受信者名1.Name = "txt受信者名1"
        Me.txt受信者名1.Size = New System.Drawing.Size(107, 23)
        Me.txt受信者名1.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txt受信者名1, "メールアドレスの受信者の名称です。自由になんでも構いません。")
        '
        'txt受信者名2
        '
        Me.txt受信者名2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt受信者名2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt受信者名2.Location = New System.Drawing.Point(475, 262)
        Me.txt受信者名2.MaxLength = 100
        Me.txt受信者名2.Name = "txt受信者名2"
        Me.txt受信者名2.Size = New System.Drawing.Size(107, 23)
        Me.txt受信者名2.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.txt受信者名2, "メールアドレスの受信者の名称です。自由になんでも構いません。")
        '
        'txt送信者アドレス2
        '
        Me.txt送信者アドレス2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt送信者アドレス2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt送信者アドレス2.Location = New System.Drawing.Point(475, 234)
        Me.txt送信者アドレス2.MaxLength = 100
        Me.txt送信者アドレス2.Name = "txt送信者アドレス2"
        Me.txt送信者アドレス2.Size = New System.Drawing.Size(252, 23)
        Me.txt送信者アドレス2.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.txt送信者アドレス2, "送信者のメールアドレスです、「Gmail」や「インターネット・プロバイダ」から" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "提供されたメールアドレスを入力して下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※ メール受信設定の「アカウント名」のアットマー" & _
                "ク「＠」もしくはパーセント「％」" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　 よりも前の文字列と「メールアドレス」のアットマーク「＠」" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　 よりも前の文字列は必ず一致します。")
        '
        'txt送信者名2
        '
        Me.txt送信者名2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt送信者名2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt送信者名2.Location = New System.Drawing.Point(475, 205)
        Me.txt送信者名2.MaxLength = 100
        Me.txt送信者名2.Name = "txt送信者名2"
        Me.txt送信者名2.Size = New System.Drawing.Size(107, 23)
        Me.txt送信者名2.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.txt送信者名2, "メール受信者の端末に表示される、メール送信者です（送り主）です")
        '
        'txt画面あて先2
        '
        Me.txt画面あて先2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt画面あて先2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt画面あて先2.Location = New System.Drawing.Point(475, 177)
        Me.txt画面あて先2.MaxLength = 100
        Me.txt画面あて先2.Name = "txt画面あて先2"
        Me.txt画面あて先2.Size = New System.Drawing.Size(122, 23)
        Me.txt画面あて先2.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txt画面あて先2, "メイン画面の「メール送信選択ボタン」に表示されるタイトルです（下段段）")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(26, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 13)
        Me.Label6.TabIndex = 59
        Me.Label6.Text = "メールタイトル"
        Me.ToolTip1.SetToolTip(Me.Label6, "メール受信者の端末に表示される、メールタイトル（件名）です")
        '
        'txtメールタイトル
        '
        Me.txtメールタイトル.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtメールタイトル.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtメールタイトル.Location = New System.Drawing.Point(102, 15)
        Me.txtメールタイトル.MaxLength = 100
        Me.txtメールタイトル.Name = "txtメールタイトル"
        Me.txtメールタイトル.Size = New System.Drawing.Size(239, 23)
        Me.txtメールタイトル.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtメールタイトル, "メール受信者の端末に表示される、メールタイトル（件名）です")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.Chk確認OFF)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.txt起動パスワード)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Location = New System.Drawing.Point(17, 26)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(723, 86)
        Me.Panel1.TabIndex = 60
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Navy
        Me.Label32.Location = New System.Drawing.Point(4, 67)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(353, 12)
        Me.Label32.TabIndex = 66
        Me.Label32.Text = "設定がよく分からない場合は、ここだけ入力して下さい。動作します。"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.LightGray
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Maroon
        Me.Label18.Location = New System.Drawing.Point(457, 23)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(167, 12)
        Me.Label18.TabIndex = 65
        Me.Label18.Text = "ログイン時にパスワードを求めます。"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label16.Location = New System.Drawing.Point(368, 44)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(84, 13)
        Me.Label16.TabIndex = 63
        Me.Label16.Text = "実行パスワード"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.LightGray
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.DarkRed
        Me.Label19.Location = New System.Drawing.Point(392, 65)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(288, 12)
        Me.Label19.TabIndex = 61
        Me.Label19.Text = "次回から自動入札セット時にパスワード入力を求めない"
        Me.ToolTip1.SetToolTip(Me.Label19, "実行パスワードの入力を要求しなく出来ます")
        '
        'Chk確認OFF
        '
        Me.Chk確認OFF.AutoSize = True
        Me.Chk確認OFF.Location = New System.Drawing.Point(680, 65)
        Me.Chk確認OFF.Name = "Chk確認OFF"
        Me.Chk確認OFF.Size = New System.Drawing.Size(15, 14)
        Me.Chk確認OFF.TabIndex = 60
        Me.Chk確認OFF.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Chk確認OFF, "実行パスワードの入力を要求しなく出来ます")
        Me.Chk確認OFF.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Maroon
        Me.Label17.Location = New System.Drawing.Point(457, 10)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(237, 12)
        Me.Label17.TabIndex = 64
        Me.Label17.Text = "実行パスワードを登録すると、自動入札セット時、"
        '
        'txt起動パスワード
        '
        Me.txt起動パスワード.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt起動パスワード.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt起動パスワード.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt起動パスワード.Location = New System.Drawing.Point(454, 39)
        Me.txt起動パスワード.MaxLength = 100
        Me.txt起動パスワード.Name = "txt起動パスワード"
        Me.txt起動パスワード.Size = New System.Drawing.Size(239, 23)
        Me.txt起動パスワード.TabIndex = 2
        Me.txt起動パスワード.TabStop = False
        Me.txt起動パスワード.UseSystemPasswordChar = True
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Location = New System.Drawing.Point(-2, 93)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(377, 45)
        Me.Panel5.TabIndex = 61
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.LightGray
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.rdi_Gmail)
        Me.Panel2.Controls.Add(Me.rdi_yahoo)
        Me.Panel2.Controls.Add(Me.rdi_25port)
        Me.Panel2.Controls.Add(Me.btnSoukinNIn)
        Me.Panel2.Controls.Add(Me.SKN)
        Me.Panel2.Controls.Add(Me.txtメールタイトル)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Location = New System.Drawing.Point(17, 133)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(723, 246)
        Me.Panel2.TabIndex = 61
        '
        'rdi_Gmail
        '
        Me.rdi_Gmail.AutoSize = True
        Me.rdi_Gmail.Checked = True
        Me.rdi_Gmail.Enabled = False
        Me.rdi_Gmail.Location = New System.Drawing.Point(271, 185)
        Me.rdi_Gmail.Name = "rdi_Gmail"
        Me.rdi_Gmail.Size = New System.Drawing.Size(80, 16)
        Me.rdi_Gmail.TabIndex = 71
        Me.rdi_Gmail.TabStop = True
        Me.rdi_Gmail.Text = "Gmail(SSL)"
        Me.ToolTip1.SetToolTip(Me.rdi_Gmail, "Gmailをご利用の方は、こちらをチェックして下さい。")
        Me.rdi_Gmail.UseVisualStyleBackColor = True
        '
        'rdi_yahoo
        '
        Me.rdi_yahoo.AutoSize = True
        Me.rdi_yahoo.Location = New System.Drawing.Point(181, 185)
        Me.rdi_yahoo.Name = "rdi_yahoo"
        Me.rdi_yahoo.Size = New System.Drawing.Size(78, 16)
        Me.rdi_yahoo.TabIndex = 70
        Me.rdi_yahoo.Text = "Yahoo!Mail"
        Me.ToolTip1.SetToolTip(Me.rdi_yahoo, "メールソフトの「アカウント」詳細設定等を確認し、メール送信に使っている「ポート番号」" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "送信メール(SMTP)といった項目を参考にし、利用しているポート番号の方を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "選択しチェックを入れて下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※通常こちらの25番ポートでメール送" & _
                "信できると思われますが、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　もし、うまく送信出来ない場合は、隣の「587番ポート(認証)」を選択し、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　「メール送信テスト」を行って下さい。")
        Me.rdi_yahoo.UseVisualStyleBackColor = True
        '
        'rdi_25port
        '
        Me.rdi_25port.AutoSize = True
        Me.rdi_25port.Enabled = False
        Me.rdi_25port.Location = New System.Drawing.Point(103, 185)
        Me.rdi_25port.Name = "rdi_25port"
        Me.rdi_25port.Size = New System.Drawing.Size(59, 16)
        Me.rdi_25port.TabIndex = 69
        Me.rdi_25port.Text = "未実装"
        Me.ToolTip1.SetToolTip(Me.rdi_25port, resources.GetString("rdi_25port.ToolTip"))
        Me.rdi_25port.UseVisualStyleBackColor = True
        '
        'btnSoukinNIn
        '
        Me.btnSoukinNIn.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnSoukinNIn.Font = New System.Drawing.Font("MS UI Gothic", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSoukinNIn.ForeColor = System.Drawing.Color.Navy
        Me.btnSoukinNIn.Location = New System.Drawing.Point(456, 203)
        Me.btnSoukinNIn.Name = "btnSoukinNIn"
        Me.btnSoukinNIn.Size = New System.Drawing.Size(118, 32)
        Me.btnSoukinNIn.TabIndex = 68
        Me.btnSoukinNIn.TabStop = False
        Me.btnSoukinNIn.Text = "送金認証"
        Me.ToolTip1.SetToolTip(Me.btnSoukinNIn, "「dallanor」の機能制限「解除キー」入力画面を開きます。")
        Me.btnSoukinNIn.UseVisualStyleBackColor = False
        '
        'SKN
        '
        Me.SKN.Location = New System.Drawing.Point(457, 180)
        Me.SKN.Name = "SKN"
        Me.SKN.Size = New System.Drawing.Size(240, 19)
        Me.SKN.TabIndex = 62
        Me.SKN.TabStop = False
        Me.SKN.Visible = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.LightGray
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.txtSMTP)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Location = New System.Drawing.Point(13, 203)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(348, 31)
        Me.Panel4.TabIndex = 67
        '
        'txtSMTP
        '
        Me.txtSMTP.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSMTP.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSMTP.Location = New System.Drawing.Point(87, 2)
        Me.txtSMTP.MaxLength = 100
        Me.txtSMTP.Name = "txtSMTP"
        Me.txtSMTP.Size = New System.Drawing.Size(252, 23)
        Me.txtSMTP.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.txtSMTP, resources.GetString("txtSMTP.ToolTip"))
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "SMTPサーバ"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.LightGray
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(408, 266)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 66
        Me.Label4.Text = "受信者名2"
        Me.ToolTip1.SetToolTip(Me.Label4, "メールアドレスの受信者の名称です。自由になんでも構いません。")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.LightGray
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(382, 239)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 13)
        Me.Label7.TabIndex = 65
        Me.Label7.Text = "送信者アドレス2"
        Me.ToolTip1.SetToolTip(Me.Label7, "送信者のメールアドレスです、「Gmail」や「インターネット・プロバイダ」から" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "提供されたメールアドレスを入力して下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※ メール受信設定の「アカウント名」のアットマー" & _
                "ク「＠」もしくはパーセント「％」" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　 よりも前の文字列と「メールアドレス」のアットマーク「＠」" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　 よりも前の文字列は必ず一致します。")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.LightGray
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(409, 209)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 13)
        Me.Label8.TabIndex = 64
        Me.Label8.Text = "送信者名2"
        Me.ToolTip1.SetToolTip(Me.Label8, "メール受信者の端末に表示される、メール送信者です（送り主）")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.LightGray
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(383, 181)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 13)
        Me.Label9.TabIndex = 63
        Me.Label9.Text = "画面表示名称2"
        Me.ToolTip1.SetToolTip(Me.Label9, "メイン画面の「メール送信選択ボタン」に表示されるタイトルです（下段段）")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.LightGray
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(382, 296)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(92, 13)
        Me.Label10.TabIndex = 62
        Me.Label10.Text = "受信者アドレス2"
        Me.ToolTip1.SetToolTip(Me.Label10, "受信者のアドレスです。「dallanor」からのメールを受け取る端末のアドレスです。")
        '
        'txtPotalSite
        '
        Me.txtPotalSite.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPotalSite.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPotalSite.Location = New System.Drawing.Point(119, 613)
        Me.txtPotalSite.MaxLength = 500
        Me.txtPotalSite.Name = "txtPotalSite"
        Me.txtPotalSite.Size = New System.Drawing.Size(619, 23)
        Me.txtPotalSite.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.txtPotalSite, "「dallanor」のホームページを入力します")
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(41, 618)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(78, 13)
        Me.Label13.TabIndex = 69
        Me.Label13.Text = "ポータルサイト"
        Me.ToolTip1.SetToolTip(Me.Label13, "「dallanor」のホームページを入力します")
        '
        'txtPOP
        '
        Me.txtPOP.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPOP.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPOP.Location = New System.Drawing.Point(121, 417)
        Me.txtPOP.MaxLength = 100
        Me.txtPOP.Name = "txtPOP"
        Me.txtPOP.Size = New System.Drawing.Size(254, 23)
        Me.txtPOP.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.txtPOP, resources.GetString("txtPOP.ToolTip"))
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(49, 422)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(69, 13)
        Me.Label20.TabIndex = 71
        Me.Label20.Text = "IMAPサーバ"
        Me.ToolTip1.SetToolTip(Me.Label20, resources.GetString("Label20.ToolTip"))
        '
        'txtMail_U_ID
        '
        Me.txtMail_U_ID.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMail_U_ID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtMail_U_ID.Location = New System.Drawing.Point(121, 445)
        Me.txtMail_U_ID.MaxLength = 100
        Me.txtMail_U_ID.Name = "txtMail_U_ID"
        Me.txtMail_U_ID.Size = New System.Drawing.Size(254, 23)
        Me.txtMail_U_ID.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.txtMail_U_ID, resources.GetString("txtMail_U_ID.ToolTip"))
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.Location = New System.Drawing.Point(50, 450)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(68, 13)
        Me.Label21.TabIndex = 73
        Me.Label21.Text = "アカウント名"
        Me.ToolTip1.SetToolTip(Me.Label21, resources.GetString("Label21.ToolTip"))
        '
        'txtMailPass
        '
        Me.txtMailPass.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMailPass.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtMailPass.Location = New System.Drawing.Point(121, 473)
        Me.txtMailPass.MaxLength = 100
        Me.txtMailPass.Name = "txtMailPass"
        Me.txtMailPass.Size = New System.Drawing.Size(254, 23)
        Me.txtMailPass.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.txtMailPass, resources.GetString("txtMailPass.ToolTip"))
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(59, 478)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(58, 13)
        Me.Label22.TabIndex = 75
        Me.Label22.Text = "パスワード"
        Me.ToolTip1.SetToolTip(Me.Label22, resources.GetString("Label22.ToolTip"))
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.Btn送信確認)
        Me.Panel3.Controls.Add(Me.Label31)
        Me.Panel3.Controls.Add(Me.Chk_TaskIn)
        Me.Panel3.Controls.Add(Me.Label30)
        Me.Panel3.Controls.Add(Me.chkAutoUpdate)
        Me.Panel3.Controls.Add(Me.Label24)
        Me.Panel3.Controls.Add(Me.Label25)
        Me.Panel3.Controls.Add(Me.chkAuctionEnd)
        Me.Panel3.Controls.Add(Me.Chkソフト更新)
        Me.Panel3.Controls.Add(Me.Btn受信確認)
        Me.Panel3.Controls.Add(Me.Label23)
        Me.Panel3.Controls.Add(Me.Chk価格更新)
        Me.Panel3.Controls.Add(Me.Label26)
        Me.Panel3.Controls.Add(Me.ChkEndpage)
        Me.Panel3.Location = New System.Drawing.Point(17, 402)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(723, 108)
        Me.Panel3.TabIndex = 76
        '
        'Btn送信確認
        '
        Me.Btn送信確認.BackColor = System.Drawing.Color.LightSalmon
        Me.Btn送信確認.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn送信確認.Location = New System.Drawing.Point(364, 14)
        Me.Btn送信確認.Name = "Btn送信確認"
        Me.Btn送信確認.Size = New System.Drawing.Size(100, 24)
        Me.Btn送信確認.TabIndex = 86
        Me.Btn送信確認.TabStop = False
        Me.Btn送信確認.Text = "メール送信テスト"
        Me.ToolTip1.SetToolTip(Me.Btn送信確認, "メールを実際に送信して、正常送信できるか確認します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "正しく、設定されていれば指定先のアドレスで受信することができます。")
        Me.Btn送信確認.UseVisualStyleBackColor = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.LightGray
        Me.Label31.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.DarkRed
        Me.Label31.Location = New System.Drawing.Point(505, 54)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(191, 12)
        Me.Label31.TabIndex = 85
        Me.Label31.Text = "最小化時に、タスクトレイへ格納する"
        Me.ToolTip1.SetToolTip(Me.Label31, "メイン画面の「最小化ボタン」を押した際に、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "画面右下、デジタル時計横の「タスクトレイ」へ格納し、小さいアイコン表示が出来るようになります。")
        '
        'Chk_TaskIn
        '
        Me.Chk_TaskIn.AutoSize = True
        Me.Chk_TaskIn.Location = New System.Drawing.Point(697, 54)
        Me.Chk_TaskIn.Name = "Chk_TaskIn"
        Me.Chk_TaskIn.Size = New System.Drawing.Size(15, 14)
        Me.Chk_TaskIn.TabIndex = 84
        Me.Chk_TaskIn.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Chk_TaskIn, "メイン画面の「最小化ボタン」を押した際に、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "画面右下、デジタル時計横の「タスクトレイ」へ格納し、小さいアイコン表示が出来るようになります。")
        Me.Chk_TaskIn.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.LightGray
        Me.Label30.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.DarkRed
        Me.Label30.Location = New System.Drawing.Point(501, 22)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(194, 12)
        Me.Label30.TabIndex = 83
        Me.Label30.Text = "起動時、通知せずに自動更新を行う"
        Me.ToolTip1.SetToolTip(Me.Label30, "「起動時、ソフト更新確認機能をオンにする」がオンになっている際に、起動時、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "通知画面を表示することなく、自動的に「dallanor」を最新の状態に更新します。")
        '
        'chkAutoUpdate
        '
        Me.chkAutoUpdate.AutoSize = True
        Me.chkAutoUpdate.Location = New System.Drawing.Point(697, 22)
        Me.chkAutoUpdate.Name = "chkAutoUpdate"
        Me.chkAutoUpdate.Size = New System.Drawing.Size(15, 14)
        Me.chkAutoUpdate.TabIndex = 82
        Me.chkAutoUpdate.TabStop = False
        Me.ToolTip1.SetToolTip(Me.chkAutoUpdate, "「起動時、ソフト更新確認機能をオンにする」がオンになっている際に、起動時、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "通知画面を表示することなく、自動的に「激札オー" & _
                "クション」を最新の状態に更新します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.chkAutoUpdate.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.LightGray
        Me.Label24.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.DarkRed
        Me.Label24.Location = New System.Drawing.Point(500, 87)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(196, 12)
        Me.Label24.TabIndex = 81
        Me.Label24.Text = "オークション終了後、ソフトを終了する"
        Me.ToolTip1.SetToolTip(Me.Label24, "オンにすると、自動入札終了後、「dallanor」を終了します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "複数のオークションへ自動入札をセットしている場合に、オ" & _
                "ークションが終了していて、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "必要がなくなったにも関わらず、起動したままの「dallanor」を終了し、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "パソコンへの負担を軽く出来ます。")
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.LightGray
        Me.Label25.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.DarkRed
        Me.Label25.Location = New System.Drawing.Point(476, 6)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(220, 12)
        Me.Label25.TabIndex = 79
        Me.Label25.Text = "起動時、ソフト更新確認機能をオンにする"
        Me.ToolTip1.SetToolTip(Me.Label25, "「dallanor」の最新版が存在しないか、ソフト起動時に確認します。")
        '
        'chkAuctionEnd
        '
        Me.chkAuctionEnd.AutoSize = True
        Me.chkAuctionEnd.Location = New System.Drawing.Point(697, 86)
        Me.chkAuctionEnd.Name = "chkAuctionEnd"
        Me.chkAuctionEnd.Size = New System.Drawing.Size(15, 14)
        Me.chkAuctionEnd.TabIndex = 80
        Me.chkAuctionEnd.TabStop = False
        Me.ToolTip1.SetToolTip(Me.chkAuctionEnd, "オンにすると、自動入札終了後、「dallanor」を終了します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "複数のオークションへ自動入札をセットしている場合に、オ" & _
                "ークションが終了していて、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "必要がなくなったにも関わらず、起動したままの「dallanor」を終了し、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "パソコンへの負担を軽く出来ます。")
        Me.chkAuctionEnd.UseVisualStyleBackColor = True
        '
        'Chkソフト更新
        '
        Me.Chkソフト更新.AutoSize = True
        Me.Chkソフト更新.Checked = True
        Me.Chkソフト更新.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chkソフト更新.Location = New System.Drawing.Point(697, 6)
        Me.Chkソフト更新.Name = "Chkソフト更新"
        Me.Chkソフト更新.Size = New System.Drawing.Size(15, 14)
        Me.Chkソフト更新.TabIndex = 78
        Me.Chkソフト更新.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Chkソフト更新, "「dallanor」の最新版が存在しないか、ソフト起動時に確認します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "オフにすると、ソフトの新機能追加やバグ" & _
                "修正等が行われていても、通知しません。")
        Me.Chkソフト更新.UseVisualStyleBackColor = True
        '
        'Btn受信確認
        '
        Me.Btn受信確認.BackColor = System.Drawing.Color.LightBlue
        Me.Btn受信確認.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn受信確認.Location = New System.Drawing.Point(364, 42)
        Me.Btn受信確認.Name = "Btn受信確認"
        Me.Btn受信確認.Size = New System.Drawing.Size(100, 24)
        Me.Btn受信確認.TabIndex = 69
        Me.Btn受信確認.TabStop = False
        Me.Btn受信確認.Text = "メール受信テスト"
        Me.ToolTip1.SetToolTip(Me.Btn受信確認, "「POPサーバー」「アカウント名」「パスワード」の３項目の設定に誤りがないか、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "メールを模擬受信して、" & _
                "正常受信できるか確認します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "正しく、設定されていれば「接続成功！」と表示されます。")
        Me.Btn受信確認.UseVisualStyleBackColor = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.LightGray
        Me.Label23.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.DarkRed
        Me.Label23.Location = New System.Drawing.Point(475, 38)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(221, 12)
        Me.Label23.TabIndex = 63
        Me.Label23.Text = "価格更新メール受け取り機能をオンにする"
        Me.ToolTip1.SetToolTip(Me.Label23, resources.GetString("Label23.ToolTip"))
        '
        'Chk価格更新
        '
        Me.Chk価格更新.AutoSize = True
        Me.Chk価格更新.Location = New System.Drawing.Point(697, 38)
        Me.Chk価格更新.Name = "Chk価格更新"
        Me.Chk価格更新.Size = New System.Drawing.Size(15, 14)
        Me.Chk価格更新.TabIndex = 62
        Me.Chk価格更新.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Chk価格更新, resources.GetString("Chk価格更新.ToolTip"))
        Me.Chk価格更新.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.LightGray
        Me.Label26.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.DarkRed
        Me.Label26.Location = New System.Drawing.Point(531, 71)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(165, 12)
        Me.Label26.TabIndex = 81
        Me.Label26.Text = "最後に開いたページを記憶する"
        Me.ToolTip1.SetToolTip(Me.Label26, "オンにすると、「dallanor」を終了する際に表示していた" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ページを次回起動時に表示します。")
        '
        'ChkEndpage
        '
        Me.ChkEndpage.AutoSize = True
        Me.ChkEndpage.Checked = True
        Me.ChkEndpage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkEndpage.Location = New System.Drawing.Point(697, 70)
        Me.ChkEndpage.Name = "ChkEndpage"
        Me.ChkEndpage.Size = New System.Drawing.Size(15, 14)
        Me.ChkEndpage.TabIndex = 80
        Me.ChkEndpage.TabStop = False
        Me.ToolTip1.SetToolTip(Me.ChkEndpage, "オンにすると、「dallanor」を終了する際に表示していた" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ページを次回起動時に表示します。")
        Me.ChkEndpage.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.LightGray
        Me.Label27.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label27.Location = New System.Drawing.Point(27, 19)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(429, 15)
        Me.Label27.TabIndex = 82
        Me.Label27.Text = "最小限の設定（dallanorを利用する上で最小必要な情報）"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.LightGray
        Me.Label28.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label28.Location = New System.Drawing.Point(27, 126)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(465, 15)
        Me.Label28.TabIndex = 83
        Me.Label28.Text = "メール送信設定（オークションの経過情報を携帯等で受信する際に必要）"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.LightGray
        Me.Label29.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label29.Location = New System.Drawing.Point(27, 395)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(353, 15)
        Me.Label29.TabIndex = 84
        Me.Label29.Text = "メール受信設定（価格更新機能を利用する際に必要）"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label33.Location = New System.Drawing.Point(372, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(84, 13)
        Me.Label33.TabIndex = 68
        Me.Label33.Text = "保護パスワード"
        Me.ToolTip1.SetToolTip(Me.Label33, "「取引連絡補助」や「初期設定」を開く際に、ここに、入力されたパスワードを、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "入力しないと、開けなくする為のパスワードです。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'txtFromPass
        '
        Me.txtFromPass.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFromPass.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFromPass.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFromPass.Location = New System.Drawing.Point(456, 3)
        Me.txtFromPass.MaxLength = 100
        Me.txtFromPass.Name = "txtFromPass"
        Me.txtFromPass.Size = New System.Drawing.Size(254, 23)
        Me.txtFromPass.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.txtFromPass, "「取引連絡補助」や「初期設定」を開く際に、ここに、入力されたパスワードを、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "入力しないと、開けなくする為のパスワードです。")
        Me.txtFromPass.UseSystemPasswordChar = True
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.Label37)
        Me.Panel6.Controls.Add(Me.chk_AucLogHozon)
        Me.Panel6.Controls.Add(Me.Label36)
        Me.Panel6.Controls.Add(Me.chk_logout)
        Me.Panel6.Controls.Add(Me.btn_deltoridata)
        Me.Panel6.Controls.Add(Me.btn_logdel)
        Me.Panel6.Controls.Add(Me.Label35)
        Me.Panel6.Controls.Add(Me.chk_kojin)
        Me.Panel6.Controls.Add(Me.Label33)
        Me.Panel6.Controls.Add(Me.txtFromPass)
        Me.Panel6.Location = New System.Drawing.Point(17, 529)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(723, 80)
        Me.Panel6.TabIndex = 85
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.LightGray
        Me.Label37.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.DarkRed
        Me.Label37.Location = New System.Drawing.Point(551, 61)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(145, 12)
        Me.Label37.TabIndex = 83
        Me.Label37.Text = "Auction Logを記録しない"
        Me.ToolTip1.SetToolTip(Me.Label37, "メイン画面のメッセージ表示は、初期設定では、毎回記録され25件程度記録保持して" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "いますが、これを、記録しなくします。")
        '
        'chk_AucLogHozon
        '
        Me.chk_AucLogHozon.AutoSize = True
        Me.chk_AucLogHozon.Location = New System.Drawing.Point(697, 60)
        Me.chk_AucLogHozon.Name = "chk_AucLogHozon"
        Me.chk_AucLogHozon.Size = New System.Drawing.Size(15, 14)
        Me.chk_AucLogHozon.TabIndex = 82
        Me.chk_AucLogHozon.TabStop = False
        Me.ToolTip1.SetToolTip(Me.chk_AucLogHozon, "メイン画面のメッセージ表示は、初期設定では、毎回記録され25件程度記録保持して" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "いますが、これを、記録しなくします。")
        Me.chk_AucLogHozon.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.LightGray
        Me.Label36.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.DarkRed
        Me.Label36.Location = New System.Drawing.Point(450, 45)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(246, 12)
        Me.Label36.TabIndex = 74
        Me.Label36.Text = "ソフト終了時、Auction終了時にログアウトする"
        Me.ToolTip1.SetToolTip(Me.Label36, "「自動入札終了後」や「dallanor」を閉じた際に、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "オークションサイトから自動的にログアウトします。")
        '
        'chk_logout
        '
        Me.chk_logout.AutoSize = True
        Me.chk_logout.Location = New System.Drawing.Point(697, 44)
        Me.chk_logout.Name = "chk_logout"
        Me.chk_logout.Size = New System.Drawing.Size(15, 14)
        Me.chk_logout.TabIndex = 73
        Me.chk_logout.TabStop = False
        Me.ToolTip1.SetToolTip(Me.chk_logout, "「自動入札終了後」や「dallanor」を閉じた際に、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "オークションサイトから自動的にログアウトします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.chk_logout.UseVisualStyleBackColor = True
        '
        'btn_deltoridata
        '
        Me.btn_deltoridata.BackColor = System.Drawing.Color.Transparent
        Me.btn_deltoridata.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_deltoridata.ForeColor = System.Drawing.Color.Black
        Me.btn_deltoridata.Location = New System.Drawing.Point(6, 45)
        Me.btn_deltoridata.Name = "btn_deltoridata"
        Me.btn_deltoridata.Size = New System.Drawing.Size(187, 27)
        Me.btn_deltoridata.TabIndex = 72
        Me.btn_deltoridata.Text = "取引補助データを削除する"
        Me.ToolTip1.SetToolTip(Me.btn_deltoridata, "「取引連絡補助」表示画面で保存された情報を全て削除します。")
        Me.btn_deltoridata.UseVisualStyleBackColor = False
        '
        'btn_logdel
        '
        Me.btn_logdel.BackColor = System.Drawing.Color.Transparent
        Me.btn_logdel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_logdel.ForeColor = System.Drawing.Color.Black
        Me.btn_logdel.Location = New System.Drawing.Point(6, 18)
        Me.btn_logdel.Name = "btn_logdel"
        Me.btn_logdel.Size = New System.Drawing.Size(187, 27)
        Me.btn_logdel.TabIndex = 71
        Me.btn_logdel.Text = "Auction Logを削除する"
        Me.ToolTip1.SetToolTip(Me.btn_logdel, "メイン画面のメッセージ表示は、毎回記録され25件程度記録保持して" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "いますが、これを、全て削除します。")
        Me.btn_logdel.UseVisualStyleBackColor = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.LightGray
        Me.Label35.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.DarkRed
        Me.Label35.Location = New System.Drawing.Point(454, 29)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(242, 12)
        Me.Label35.TabIndex = 70
        Me.Label35.Text = "個人データ参照画面を開く際ににパスを求める"
        Me.ToolTip1.SetToolTip(Me.Label35, "「保護パスワード」設定時に、オンにすると、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「取引連絡補助」や「初期設定」を開く際に、ここに、入力されたパスワードを、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "入力しないと、開けなくします。")
        '
        'chk_kojin
        '
        Me.chk_kojin.AutoSize = True
        Me.chk_kojin.Location = New System.Drawing.Point(697, 28)
        Me.chk_kojin.Name = "chk_kojin"
        Me.chk_kojin.Size = New System.Drawing.Size(15, 14)
        Me.chk_kojin.TabIndex = 69
        Me.chk_kojin.TabStop = False
        Me.ToolTip1.SetToolTip(Me.chk_kojin, "「保護パスワード」設定時に、オンにすると、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「取引連絡補助」や「初期設定」を開く際に、ここに、入力されたパスワードを、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "入力しないと、開けなくします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.chk_kojin.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.LightGray
        Me.Label34.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label34.Location = New System.Drawing.Point(29, 525)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(368, 15)
        Me.Label34.TabIndex = 86
        Me.Label34.Text = "個人情報保護設定（使用ユーザーを限定する再に必要）"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 20000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 1
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(16, 656)
        Me.WebBrowser1.Margin = New System.Windows.Forms.Padding(2)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(15, 16)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(39, 30)
        Me.WebBrowser1.TabIndex = 87
        Me.WebBrowser1.Visible = False
        '
        'Form設定
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(757, 695)
        Me.ControlBox = False
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.txtMailPass)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.txtMail_U_ID)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtPOP)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtPotalSite)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txt受信者名2)
        Me.Controls.Add(Me.txt送信者アドレス2)
        Me.Controls.Add(Me.txt送信者名2)
        Me.Controls.Add(Me.txt画面あて先2)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txt受信者名1)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txt送信者アドレス1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txt送信者名1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txt画面あて先1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.txtMail_2)
        Me.Controls.Add(Me.txtMail_1)
        Me.Controls.Add(Me.txtPassWord)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.txtUserID)
        Me.Controls.Add(Me.BtnHozon)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form設定"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "初期設定（オプション）　　　　※「保存」ボタンが押せない時は、「Alt」+「S」ボタンを" & _
    "押して下さい。"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BtnHozon As System.Windows.Forms.Button
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents txtPassWord As System.Windows.Forms.TextBox
    Friend WithEvents txtMail_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtMail_2 As System.Windows.Forms.TextBox
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt画面あて先1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txt送信者名1 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txt送信者アドレス1 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txt受信者名1 As System.Windows.Forms.TextBox
    Friend WithEvents txt受信者名2 As System.Windows.Forms.TextBox
    Friend WithEvents txt送信者アドレス2 As System.Windows.Forms.TextBox
    Friend WithEvents txt送信者名2 As System.Windows.Forms.TextBox
    Friend WithEvents txt画面あて先2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtメールタイトル As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents txtPotalSite As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txt起動パスワード As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Chk確認OFF As System.Windows.Forms.CheckBox
    Friend WithEvents SKN As System.Windows.Forms.TextBox
    Friend WithEvents btnSoukinNIn As System.Windows.Forms.Button
    Friend WithEvents txtPOP As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtMail_U_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtMailPass As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Chk価格更新 As System.Windows.Forms.CheckBox
    Friend WithEvents Btn受信確認 As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Chkソフト更新 As System.Windows.Forms.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents ChkEndpage As System.Windows.Forms.CheckBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkAuctionEnd As System.Windows.Forms.CheckBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents chkAutoUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Chk_TaskIn As System.Windows.Forms.CheckBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtFromPass As System.Windows.Forms.TextBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents chk_kojin As System.Windows.Forms.CheckBox
    Friend WithEvents btn_deltoridata As System.Windows.Forms.Button
    Friend WithEvents btn_logdel As System.Windows.Forms.Button
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents chk_logout As System.Windows.Forms.CheckBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents chk_AucLogHozon As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Btn送信確認 As System.Windows.Forms.Button
    Friend WithEvents rdi_25port As System.Windows.Forms.RadioButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtSMTP As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rdi_yahoo As System.Windows.Forms.RadioButton
    Friend WithEvents rdi_Gmail As System.Windows.Forms.RadioButton
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
End Class
