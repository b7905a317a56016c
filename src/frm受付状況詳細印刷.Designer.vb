<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm受付状況詳細印刷
    Inherits frm受付系画面ベース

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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmb受付場所 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbTaisyou = New System.Windows.Forms.ComboBox()
        Me.framNaiyou = New System.Windows.Forms.Panel()
        Me.chk2_3 = New System.Windows.Forms.CheckBox()
        Me.chk2_2 = New System.Windows.Forms.CheckBox()
        Me.chk2_1 = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txt日付終了 = New System.Windows.Forms.TextBox()
        Me.txt日付開始 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chk1_10 = New System.Windows.Forms.CheckBox()
        Me.chk1_9 = New System.Windows.Forms.CheckBox()
        Me.chk1_8 = New System.Windows.Forms.CheckBox()
        Me.chk1_7 = New System.Windows.Forms.CheckBox()
        Me.chk1_6 = New System.Windows.Forms.CheckBox()
        Me.chk1_5 = New System.Windows.Forms.CheckBox()
        Me.chk1_4 = New System.Windows.Forms.CheckBox()
        Me.chk1_3 = New System.Windows.Forms.CheckBox()
        Me.chk1_2 = New System.Windows.Forms.CheckBox()
        Me.chk1_1 = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdPreview = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdカレンダー終了 = New System.Windows.Forms.Button()
        Me.cmdカレンダー開始 = New System.Windows.Forms.Button()
        Me.SaveDlg = New System.Windows.Forms.SaveFileDialog()
        Me.cmd戻る = New System.Windows.Forms.Button()
        Me.lblMSG = New System.Windows.Forms.Label()
        Me.chk1_14 = New System.Windows.Forms.CheckBox()
        Me.chk1_13 = New System.Windows.Forms.CheckBox()
        Me.chk1_12 = New System.Windows.Forms.CheckBox()
        Me.chk1_11 = New System.Windows.Forms.CheckBox()
        Me.chk1_15 = New System.Windows.Forms.CheckBox()
        Me.job_msg = New System.Windows.Forms.Label()
        Me.job_bar = New System.Windows.Forms.ProgressBar()
        Me.chk1_16 = New System.Windows.Forms.CheckBox()
        Me.chk1_17 = New System.Windows.Forms.CheckBox()
        Me.chkTargetDecline = New System.Windows.Forms.CheckBox()
        Me.pnlPersonTarget = New System.Windows.Forms.Panel()
        Me.rdoPerson_3 = New System.Windows.Forms.RadioButton()
        Me.rdoPerson_2 = New System.Windows.Forms.RadioButton()
        Me.rdoOnlyTarget = New System.Windows.Forms.RadioButton()
        Me.chk1_50 = New System.Windows.Forms.CheckBox()
        Me.pnl受付状況 = New System.Windows.Forms.Panel()
        Me.chk1_51 = New System.Windows.Forms.CheckBox()
        Me.chk1_52 = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.framNaiyou.SuspendLayout()
        Me.pnlPersonTarget.SuspendLayout()
        Me.pnl受付状況.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmb受付場所)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmbTaisyou)
        Me.Panel1.Location = New System.Drawing.Point(3, 40)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(654, 70)
        Me.Panel1.TabIndex = 0
        '
        'cmb受付場所
        '
        Me.cmb受付場所.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmb受付場所.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb受付場所.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb受付場所.FormattingEnabled = True
        Me.cmb受付場所.Location = New System.Drawing.Point(239, 36)
        Me.cmb受付場所.Name = "cmb受付場所"
        Me.cmb受付場所.Size = New System.Drawing.Size(320, 27)
        Me.cmb受付場所.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(7, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(137, 29)
        Me.Label3.TabIndex = 135
        Me.Label3.Text = "受付場所"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(7, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(137, 29)
        Me.Label2.TabIndex = 134
        Me.Label2.Text = "世帯OR個人"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbTaisyou
        '
        Me.cmbTaisyou.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbTaisyou.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTaisyou.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTaisyou.FormattingEnabled = True
        Me.cmbTaisyou.Location = New System.Drawing.Point(239, 1)
        Me.cmbTaisyou.Name = "cmbTaisyou"
        Me.cmbTaisyou.Size = New System.Drawing.Size(320, 27)
        Me.cmbTaisyou.TabIndex = 0
        '
        'framNaiyou
        '
        Me.framNaiyou.Controls.Add(Me.chk2_3)
        Me.framNaiyou.Controls.Add(Me.chk2_2)
        Me.framNaiyou.Controls.Add(Me.chk2_1)
        Me.framNaiyou.Controls.Add(Me.Label6)
        Me.framNaiyou.Location = New System.Drawing.Point(3, 460)
        Me.framNaiyou.Name = "framNaiyou"
        Me.framNaiyou.Size = New System.Drawing.Size(654, 95)
        Me.framNaiyou.TabIndex = 24
        '
        'chk2_3
        '
        Me.chk2_3.AutoSize = True
        Me.chk2_3.BackColor = System.Drawing.Color.Transparent
        Me.chk2_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk2_3.Location = New System.Drawing.Point(167, 66)
        Me.chk2_3.Name = "chk2_3"
        Me.chk2_3.Size = New System.Drawing.Size(180, 20)
        Me.chk2_3.TabIndex = 2
        Me.chk2_3.Text = "現金支給対象者のみ"
        Me.chk2_3.UseVisualStyleBackColor = False
        Me.chk2_3.Visible = False
        '
        'chk2_2
        '
        Me.chk2_2.AutoSize = True
        Me.chk2_2.BackColor = System.Drawing.Color.Transparent
        Me.chk2_2.Checked = True
        Me.chk2_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk2_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk2_2.Location = New System.Drawing.Point(167, 40)
        Me.chk2_2.Name = "chk2_2"
        Me.chk2_2.Size = New System.Drawing.Size(266, 20)
        Me.chk2_2.TabIndex = 1
        Me.chk2_2.Text = "臨時福祉給付金（外国人登録者）"
        Me.chk2_2.UseVisualStyleBackColor = False
        '
        'chk2_1
        '
        Me.chk2_1.AutoSize = True
        Me.chk2_1.BackColor = System.Drawing.Color.Transparent
        Me.chk2_1.Checked = True
        Me.chk2_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk2_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk2_1.Location = New System.Drawing.Point(167, 14)
        Me.chk2_1.Name = "chk2_1"
        Me.chk2_1.Size = New System.Drawing.Size(198, 20)
        Me.chk2_1.TabIndex = 0
        Me.chk2_1.Text = "臨時福祉給付金（世帯）"
        Me.chk2_1.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(7, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(137, 29)
        Me.Label6.TabIndex = 138
        Me.Label6.Text = "支給対象"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(406, 177)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 16)
        Me.Label8.TabIndex = 223
        Me.Label8.Text = "まで"
        '
        'txt日付終了
        '
        Me.txt日付終了.BackColor = System.Drawing.Color.White
        Me.txt日付終了.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txt日付終了.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txt日付終了.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt日付終了.Location = New System.Drawing.Point(261, 174)
        Me.txt日付終了.MaxLength = 15
        Me.txt日付終了.Name = "txt日付終了"
        Me.txt日付終了.Size = New System.Drawing.Size(138, 23)
        Me.txt日付終了.TabIndex = 4
        Me.txt日付終了.Text = "平成19年12月13日"
        Me.txt日付終了.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt日付終了.WordWrap = False
        '
        'txt日付開始
        '
        Me.txt日付開始.BackColor = System.Drawing.Color.White
        Me.txt日付開始.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txt日付開始.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txt日付開始.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt日付開始.Location = New System.Drawing.Point(262, 123)
        Me.txt日付開始.MaxLength = 15
        Me.txt日付開始.Name = "txt日付開始"
        Me.txt日付開始.Size = New System.Drawing.Size(138, 23)
        Me.txt日付開始.TabIndex = 2
        Me.txt日付開始.Text = "平成19年12月13日"
        Me.txt日付開始.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt日付開始.WordWrap = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(406, 127)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 16)
        Me.Label7.TabIndex = 222
        Me.Label7.Text = "から"
        '
        'chk1_10
        '
        Me.chk1_10.AutoSize = True
        Me.chk1_10.BackColor = System.Drawing.Color.Transparent
        Me.chk1_10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_10.Location = New System.Drawing.Point(290, 110)
        Me.chk1_10.Name = "chk1_10"
        Me.chk1_10.Size = New System.Drawing.Size(61, 20)
        Me.chk1_10.TabIndex = 16
        Me.chk1_10.Text = "辞退"
        Me.chk1_10.UseVisualStyleBackColor = False
        '
        'chk1_9
        '
        Me.chk1_9.AutoSize = True
        Me.chk1_9.BackColor = System.Drawing.Color.Transparent
        Me.chk1_9.Enabled = False
        Me.chk1_9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_9.Location = New System.Drawing.Point(290, 85)
        Me.chk1_9.Name = "chk1_9"
        Me.chk1_9.Size = New System.Drawing.Size(101, 20)
        Me.chk1_9.TabIndex = 15
        Me.chk1_9.Text = "振込NG分"
        Me.chk1_9.UseVisualStyleBackColor = False
        Me.chk1_9.Visible = False
        '
        'chk1_8
        '
        Me.chk1_8.AutoSize = True
        Me.chk1_8.BackColor = System.Drawing.Color.Transparent
        Me.chk1_8.Enabled = False
        Me.chk1_8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_8.Location = New System.Drawing.Point(290, 59)
        Me.chk1_8.Name = "chk1_8"
        Me.chk1_8.Size = New System.Drawing.Size(101, 20)
        Me.chk1_8.TabIndex = 14
        Me.chk1_8.Text = "振込OK分"
        Me.chk1_8.UseVisualStyleBackColor = False
        Me.chk1_8.Visible = False
        '
        'chk1_7
        '
        Me.chk1_7.AutoSize = True
        Me.chk1_7.BackColor = System.Drawing.Color.Transparent
        Me.chk1_7.Enabled = False
        Me.chk1_7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_7.Location = New System.Drawing.Point(290, 35)
        Me.chk1_7.Name = "chk1_7"
        Me.chk1_7.Size = New System.Drawing.Size(174, 20)
        Me.chk1_7.TabIndex = 13
        Me.chk1_7.Text = "振込データ作成済み"
        Me.chk1_7.UseVisualStyleBackColor = False
        Me.chk1_7.Visible = False
        '
        'chk1_6
        '
        Me.chk1_6.AutoSize = True
        Me.chk1_6.BackColor = System.Drawing.Color.Transparent
        Me.chk1_6.Enabled = False
        Me.chk1_6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_6.Location = New System.Drawing.Point(290, 10)
        Me.chk1_6.Name = "chk1_6"
        Me.chk1_6.Size = New System.Drawing.Size(163, 20)
        Me.chk1_6.TabIndex = 12
        Me.chk1_6.Text = "口座情報入力済み"
        Me.chk1_6.UseVisualStyleBackColor = False
        Me.chk1_6.Visible = False
        '
        'chk1_5
        '
        Me.chk1_5.AutoSize = True
        Me.chk1_5.BackColor = System.Drawing.Color.Transparent
        Me.chk1_5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_5.Location = New System.Drawing.Point(170, 135)
        Me.chk1_5.Name = "chk1_5"
        Me.chk1_5.Size = New System.Drawing.Size(101, 20)
        Me.chk1_5.TabIndex = 10
        Me.chk1_5.Text = "審査NG分"
        Me.chk1_5.UseVisualStyleBackColor = False
        '
        'chk1_4
        '
        Me.chk1_4.AutoSize = True
        Me.chk1_4.BackColor = System.Drawing.Color.Transparent
        Me.chk1_4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_4.Location = New System.Drawing.Point(170, 110)
        Me.chk1_4.Name = "chk1_4"
        Me.chk1_4.Size = New System.Drawing.Size(101, 20)
        Me.chk1_4.TabIndex = 9
        Me.chk1_4.Text = "審査OK分"
        Me.chk1_4.UseVisualStyleBackColor = False
        '
        'chk1_3
        '
        Me.chk1_3.AutoSize = True
        Me.chk1_3.BackColor = System.Drawing.Color.Transparent
        Me.chk1_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_3.Location = New System.Drawing.Point(170, 60)
        Me.chk1_3.Name = "chk1_3"
        Me.chk1_3.Size = New System.Drawing.Size(95, 20)
        Me.chk1_3.TabIndex = 7
        Me.chk1_3.Text = "受付済み"
        Me.chk1_3.UseVisualStyleBackColor = False
        '
        'chk1_2
        '
        Me.chk1_2.AutoSize = True
        Me.chk1_2.BackColor = System.Drawing.Color.Transparent
        Me.chk1_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_2.Location = New System.Drawing.Point(170, 35)
        Me.chk1_2.Name = "chk1_2"
        Me.chk1_2.Size = New System.Drawing.Size(78, 20)
        Me.chk1_2.TabIndex = 6
        Me.chk1_2.Text = "返戻分"
        Me.chk1_2.UseVisualStyleBackColor = False
        '
        'chk1_1
        '
        Me.chk1_1.AutoSize = True
        Me.chk1_1.BackColor = System.Drawing.Color.Transparent
        Me.chk1_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_1.Location = New System.Drawing.Point(170, 10)
        Me.chk1_1.Name = "chk1_1"
        Me.chk1_1.Size = New System.Drawing.Size(95, 20)
        Me.chk1_1.TabIndex = 5
        Me.chk1_1.Text = "発送済み"
        Me.chk1_1.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(10, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(137, 29)
        Me.Label5.TabIndex = 207
        Me.Label5.Text = "受付状況"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(10, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(137, 29)
        Me.Label4.TabIndex = 206
        Me.Label4.Text = "期　　間"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(10, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 29)
        Me.Label1.TabIndex = 205
        Me.Label1.Text = "受付状況詳細"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.White
        Me.cmdSave.BackgroundImage = My.Resources.Resources.戻るボタン背景
        Me.cmdSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSave.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(261, 612)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(111, 45)
        Me.cmdSave.TabIndex = 27
        Me.cmdSave.Text = "EXCEL" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "出力"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdPreview
        '
        Me.cmdPreview.BackColor = System.Drawing.Color.White
        Me.cmdPreview.BackgroundImage = My.Resources.Resources.戻るボタン背景
        Me.cmdPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPreview.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdPreview.Image = My.Resources.Resources.プレビュー
        Me.cmdPreview.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPreview.Location = New System.Drawing.Point(13, 612)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.Size = New System.Drawing.Size(109, 45)
        Me.cmdPreview.TabIndex = 25
        Me.cmdPreview.Text = "　　ﾌﾟﾚﾋﾞｭｰ"
        Me.cmdPreview.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.White
        Me.cmdPrint.BackgroundImage = My.Resources.Resources.戻るボタン背景
        Me.cmdPrint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPrint.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdPrint.Image = My.Resources.Resources.プリンタ
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrint.Location = New System.Drawing.Point(137, 612)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(111, 45)
        Me.cmdPrint.TabIndex = 26
        Me.cmdPrint.Text = "    印刷"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdカレンダー終了
        '
        Me.cmdカレンダー終了.BackColor = System.Drawing.Color.White
        Me.cmdカレンダー終了.BackgroundImage = My.Resources.Resources.ボタン120_30非選択
        Me.cmdカレンダー終了.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdカレンダー終了.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdカレンダー終了.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdカレンダー終了.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdカレンダー終了.Image = My.Resources.Resources.カレンダー
        Me.cmdカレンダー終了.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdカレンダー終了.Location = New System.Drawing.Point(159, 167)
        Me.cmdカレンダー終了.Name = "cmdカレンダー終了"
        Me.cmdカレンダー終了.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdカレンダー終了.Size = New System.Drawing.Size(96, 37)
        Me.cmdカレンダー終了.TabIndex = 3
        Me.cmdカレンダー終了.Text = "ｶﾚﾝﾀﾞｰ"
        Me.cmdカレンダー終了.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdカレンダー終了.UseVisualStyleBackColor = False
        '
        'cmdカレンダー開始
        '
        Me.cmdカレンダー開始.BackColor = System.Drawing.Color.White
        Me.cmdカレンダー開始.BackgroundImage = My.Resources.Resources.ボタン120_30非選択
        Me.cmdカレンダー開始.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdカレンダー開始.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdカレンダー開始.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdカレンダー開始.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdカレンダー開始.Image = My.Resources.Resources.カレンダー
        Me.cmdカレンダー開始.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdカレンダー開始.Location = New System.Drawing.Point(159, 117)
        Me.cmdカレンダー開始.Name = "cmdカレンダー開始"
        Me.cmdカレンダー開始.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdカレンダー開始.Size = New System.Drawing.Size(97, 37)
        Me.cmdカレンダー開始.TabIndex = 1
        Me.cmdカレンダー開始.Text = "ｶﾚﾝﾀﾞｰ"
        Me.cmdカレンダー開始.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdカレンダー開始.UseVisualStyleBackColor = False
        '
        'SaveDlg
        '
        '
        'cmd戻る
        '
        Me.cmd戻る.BackColor = System.Drawing.Color.White
        Me.cmd戻る.BackgroundImage = My.Resources.Resources.戻るボタン背景
        Me.cmd戻る.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd戻る.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd戻る.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd戻る.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd戻る.Image = My.Resources.Resources.戻る小
        Me.cmd戻る.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd戻る.Location = New System.Drawing.Point(546, 613)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd戻る.Size = New System.Drawing.Size(111, 44)
        Me.cmd戻る.TabIndex = 28
        Me.cmd戻る.Text = "  戻る"
        Me.cmd戻る.UseVisualStyleBackColor = False
        '
        'lblMSG
        '
        Me.lblMSG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMSG.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMSG.Location = New System.Drawing.Point(618, 285)
        Me.lblMSG.Name = "lblMSG"
        Me.lblMSG.Size = New System.Drawing.Size(435, 270)
        Me.lblMSG.TabIndex = 235
        Me.lblMSG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMSG.Visible = False
        '
        'chk1_14
        '
        Me.chk1_14.AutoSize = True
        Me.chk1_14.BackColor = System.Drawing.Color.Transparent
        Me.chk1_14.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_14.Location = New System.Drawing.Point(475, 85)
        Me.chk1_14.Name = "chk1_14"
        Me.chk1_14.Size = New System.Drawing.Size(95, 20)
        Me.chk1_14.TabIndex = 20
        Me.chk1_14.Text = "返金済み"
        Me.chk1_14.UseVisualStyleBackColor = False
        '
        'chk1_13
        '
        Me.chk1_13.AutoSize = True
        Me.chk1_13.BackColor = System.Drawing.Color.Transparent
        Me.chk1_13.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_13.Location = New System.Drawing.Point(475, 60)
        Me.chk1_13.Name = "chk1_13"
        Me.chk1_13.Size = New System.Drawing.Size(174, 20)
        Me.chk1_13.TabIndex = 19
        Me.chk1_13.Text = "返金データ作成済み"
        Me.chk1_13.UseVisualStyleBackColor = False
        '
        'chk1_12
        '
        Me.chk1_12.AutoSize = True
        Me.chk1_12.BackColor = System.Drawing.Color.Transparent
        Me.chk1_12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_12.Location = New System.Drawing.Point(475, 35)
        Me.chk1_12.Name = "chk1_12"
        Me.chk1_12.Size = New System.Drawing.Size(163, 20)
        Me.chk1_12.TabIndex = 18
        Me.chk1_12.Text = "返金口座入力済み"
        Me.chk1_12.UseVisualStyleBackColor = False
        '
        'chk1_11
        '
        Me.chk1_11.AutoSize = True
        Me.chk1_11.BackColor = System.Drawing.Color.Transparent
        Me.chk1_11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_11.Location = New System.Drawing.Point(475, 10)
        Me.chk1_11.Name = "chk1_11"
        Me.chk1_11.Size = New System.Drawing.Size(95, 20)
        Me.chk1_11.TabIndex = 17
        Me.chk1_11.Text = "返金対象"
        Me.chk1_11.UseVisualStyleBackColor = False
        '
        'chk1_15
        '
        Me.chk1_15.AutoSize = True
        Me.chk1_15.BackColor = System.Drawing.Color.Transparent
        Me.chk1_15.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_15.ForeColor = System.Drawing.Color.Blue
        Me.chk1_15.Location = New System.Drawing.Point(475, 315)
        Me.chk1_15.Name = "chk1_15"
        Me.chk1_15.Size = New System.Drawing.Size(108, 20)
        Me.chk1_15.TabIndex = 21
        Me.chk1_15.Text = "※組み戻し"
        Me.chk1_15.UseVisualStyleBackColor = False
        '
        'job_msg
        '
        Me.job_msg.BackColor = System.Drawing.Color.Transparent
        Me.job_msg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.job_msg.Cursor = System.Windows.Forms.Cursors.Default
        Me.job_msg.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.job_msg.ForeColor = System.Drawing.Color.Black
        Me.job_msg.Location = New System.Drawing.Point(12, 563)
        Me.job_msg.Name = "job_msg"
        Me.job_msg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.job_msg.Size = New System.Drawing.Size(645, 23)
        Me.job_msg.TabIndex = 238
        '
        'job_bar
        '
        Me.job_bar.Location = New System.Drawing.Point(12, 587)
        Me.job_bar.Name = "job_bar"
        Me.job_bar.Size = New System.Drawing.Size(645, 16)
        Me.job_bar.TabIndex = 237
        '
        'chk1_16
        '
        Me.chk1_16.AutoSize = True
        Me.chk1_16.BackColor = System.Drawing.Color.Transparent
        Me.chk1_16.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_16.Location = New System.Drawing.Point(170, 85)
        Me.chk1_16.Name = "chk1_16"
        Me.chk1_16.Size = New System.Drawing.Size(78, 20)
        Me.chk1_16.TabIndex = 8
        Me.chk1_16.Text = "審査中"
        Me.chk1_16.UseVisualStyleBackColor = False
        '
        'chk1_17
        '
        Me.chk1_17.AutoSize = True
        Me.chk1_17.BackColor = System.Drawing.Color.Transparent
        Me.chk1_17.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_17.Location = New System.Drawing.Point(170, 160)
        Me.chk1_17.Name = "chk1_17"
        Me.chk1_17.Size = New System.Drawing.Size(78, 20)
        Me.chk1_17.TabIndex = 11
        Me.chk1_17.Text = "不交付"
        Me.chk1_17.UseVisualStyleBackColor = False
        '
        'chkTargetDecline
        '
        Me.chkTargetDecline.AutoSize = True
        Me.chkTargetDecline.BackColor = System.Drawing.Color.Transparent
        Me.chkTargetDecline.Checked = True
        Me.chkTargetDecline.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTargetDecline.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkTargetDecline.Location = New System.Drawing.Point(170, 416)
        Me.chkTargetDecline.Name = "chkTargetDecline"
        Me.chkTargetDecline.Size = New System.Drawing.Size(127, 20)
        Me.chkTargetDecline.TabIndex = 22
        Me.chkTargetDecline.Text = "辞退者を含む"
        Me.chkTargetDecline.UseVisualStyleBackColor = False
        '
        'pnlPersonTarget
        '
        Me.pnlPersonTarget.Controls.Add(Me.rdoPerson_3)
        Me.pnlPersonTarget.Controls.Add(Me.rdoPerson_2)
        Me.pnlPersonTarget.Controls.Add(Me.rdoOnlyTarget)
        Me.pnlPersonTarget.Location = New System.Drawing.Point(317, 412)
        Me.pnlPersonTarget.Name = "pnlPersonTarget"
        Me.pnlPersonTarget.Size = New System.Drawing.Size(340, 30)
        Me.pnlPersonTarget.TabIndex = 23
        '
        'rdoPerson_3
        '
        Me.rdoPerson_3.AutoSize = True
        Me.rdoPerson_3.BackColor = System.Drawing.Color.Transparent
        Me.rdoPerson_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rdoPerson_3.Location = New System.Drawing.Point(260, 3)
        Me.rdoPerson_3.Name = "rdoPerson_3"
        Me.rdoPerson_3.Size = New System.Drawing.Size(60, 20)
        Me.rdoPerson_3.TabIndex = 2
        Me.rdoPerson_3.Text = "全部"
        Me.rdoPerson_3.UseVisualStyleBackColor = False
        '
        'rdoPerson_2
        '
        Me.rdoPerson_2.AutoSize = True
        Me.rdoPerson_2.BackColor = System.Drawing.Color.Transparent
        Me.rdoPerson_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rdoPerson_2.Location = New System.Drawing.Point(130, 3)
        Me.rdoPerson_2.Name = "rdoPerson_2"
        Me.rdoPerson_2.Size = New System.Drawing.Size(111, 20)
        Me.rdoPerson_2.TabIndex = 1
        Me.rdoPerson_2.Text = "対象外のみ"
        Me.rdoPerson_2.UseVisualStyleBackColor = False
        '
        'rdoOnlyTarget
        '
        Me.rdoOnlyTarget.AutoSize = True
        Me.rdoOnlyTarget.BackColor = System.Drawing.Color.Transparent
        Me.rdoOnlyTarget.Checked = True
        Me.rdoOnlyTarget.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rdoOnlyTarget.Location = New System.Drawing.Point(3, 3)
        Me.rdoOnlyTarget.Name = "rdoOnlyTarget"
        Me.rdoOnlyTarget.Size = New System.Drawing.Size(111, 20)
        Me.rdoOnlyTarget.TabIndex = 0
        Me.rdoOnlyTarget.TabStop = True
        Me.rdoOnlyTarget.Text = "対象者のみ"
        Me.rdoOnlyTarget.UseVisualStyleBackColor = False
        '
        'chk1_50
        '
        Me.chk1_50.BackColor = System.Drawing.Color.Transparent
        Me.chk1_50.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_50.Location = New System.Drawing.Point(290, 10)
        Me.chk1_50.Name = "chk1_50"
        Me.chk1_50.Size = New System.Drawing.Size(174, 20)
        Me.chk1_50.TabIndex = 239
        Me.chk1_50.Text = "引換券発送済み"
        Me.chk1_50.UseVisualStyleBackColor = False
        '
        'pnl受付状況
        '
        Me.pnl受付状況.Controls.Add(Me.chk1_52)
        Me.pnl受付状況.Controls.Add(Me.chk1_51)
        Me.pnl受付状況.Controls.Add(Me.chk1_50)
        Me.pnl受付状況.Controls.Add(Me.chk1_17)
        Me.pnl受付状況.Controls.Add(Me.chk1_16)
        Me.pnl受付状況.Controls.Add(Me.chk1_14)
        Me.pnl受付状況.Controls.Add(Me.chk1_13)
        Me.pnl受付状況.Controls.Add(Me.chk1_12)
        Me.pnl受付状況.Controls.Add(Me.chk1_11)
        Me.pnl受付状況.Controls.Add(Me.chk1_10)
        Me.pnl受付状況.Controls.Add(Me.chk1_9)
        Me.pnl受付状況.Controls.Add(Me.chk1_8)
        Me.pnl受付状況.Controls.Add(Me.chk1_7)
        Me.pnl受付状況.Controls.Add(Me.chk1_6)
        Me.pnl受付状況.Controls.Add(Me.chk1_5)
        Me.pnl受付状況.Controls.Add(Me.chk1_4)
        Me.pnl受付状況.Controls.Add(Me.chk1_3)
        Me.pnl受付状況.Controls.Add(Me.chk1_2)
        Me.pnl受付状況.Controls.Add(Me.chk1_1)
        Me.pnl受付状況.Controls.Add(Me.Label5)
        Me.pnl受付状況.Location = New System.Drawing.Point(0, 205)
        Me.pnl受付状況.Name = "pnl受付状況"
        Me.pnl受付状況.Size = New System.Drawing.Size(670, 189)
        Me.pnl受付状況.TabIndex = 240
        '
        'chk1_51
        '
        Me.chk1_51.BackColor = System.Drawing.Color.Transparent
        Me.chk1_51.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_51.Location = New System.Drawing.Point(290, 35)
        Me.chk1_51.Name = "chk1_51"
        Me.chk1_51.Size = New System.Drawing.Size(174, 20)
        Me.chk1_51.TabIndex = 240
        Me.chk1_51.Text = "引換券返戻"
        Me.chk1_51.UseVisualStyleBackColor = False
        '
        'chk1_52
        '
        Me.chk1_52.BackColor = System.Drawing.Color.Transparent
        Me.chk1_52.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_52.Location = New System.Drawing.Point(290, 60)
        Me.chk1_52.Name = "chk1_52"
        Me.chk1_52.Size = New System.Drawing.Size(174, 20)
        Me.chk1_52.TabIndex = 241
        Me.chk1_52.Text = "引換券未発送"
        Me.chk1_52.UseVisualStyleBackColor = False
        '
        'frm受付状況詳細印刷
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(669, 668)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlPersonTarget)
        Me.Controls.Add(Me.chkTargetDecline)
        Me.Controls.Add(Me.job_msg)
        Me.Controls.Add(Me.chk1_15)
        Me.Controls.Add(Me.job_bar)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.framNaiyou)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdPreview)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmd戻る)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmdカレンダー終了)
        Me.Controls.Add(Me.cmdカレンダー開始)
        Me.Controls.Add(Me.txt日付終了)
        Me.Controls.Add(Me.txt日付開始)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblMSG)
        Me.Controls.Add(Me.pnl受付状況)
        Me.Name = "frm受付状況詳細印刷"
        Me.Text = "受付状況詳細印刷"
        Me.Panel1.ResumeLayout(False)
        Me.framNaiyou.ResumeLayout(False)
        Me.framNaiyou.PerformLayout()
        Me.pnlPersonTarget.ResumeLayout(False)
        Me.pnlPersonTarget.PerformLayout()
        Me.pnl受付状況.ResumeLayout(False)
        Me.pnl受付状況.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmb受付場所 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbTaisyou As System.Windows.Forms.ComboBox
    Friend WithEvents framNaiyou As System.Windows.Forms.Panel
    Friend WithEvents chk2_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdPreview As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents cmdカレンダー終了 As System.Windows.Forms.Button
    Public WithEvents cmdカレンダー開始 As System.Windows.Forms.Button
    Friend WithEvents txt日付終了 As System.Windows.Forms.TextBox
    Friend WithEvents txt日付開始 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chk1_10 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_9 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_8 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_7 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SaveDlg As System.Windows.Forms.SaveFileDialog
    Public WithEvents cmd戻る As System.Windows.Forms.Button
    Friend WithEvents lblMSG As System.Windows.Forms.Label
    Friend WithEvents chk2_3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_14 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_13 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_12 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_11 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_15 As System.Windows.Forms.CheckBox
    Public WithEvents job_msg As System.Windows.Forms.Label
    Friend WithEvents job_bar As System.Windows.Forms.ProgressBar
    Friend WithEvents chk1_16 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_17 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTargetDecline As System.Windows.Forms.CheckBox
    Friend WithEvents pnlPersonTarget As System.Windows.Forms.Panel
    Friend WithEvents rdoPerson_3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPerson_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOnlyTarget As System.Windows.Forms.RadioButton
    Friend WithEvents chk1_50 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl受付状況 As System.Windows.Forms.Panel
    Friend WithEvents chk1_52 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_51 As System.Windows.Forms.CheckBox
End Class
