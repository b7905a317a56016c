Partial Class frm個別受付
    Inherits PremiumKanri.frm受付系画面ベース

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabProgressInfo = New System.Windows.Forms.TabControl
        Me.tbpProgressShow = New System.Windows.Forms.TabPage
        Me.pnlProgressShowP = New System.Windows.Forms.TableLayoutPanel
        Me.lblProgressReturnP = New System.Windows.Forms.Label
        Me.lblProgressPostP = New System.Windows.Forms.Label
        Me.lblA_2 = New System.Windows.Forms.Label
        Me.lblA_3 = New System.Windows.Forms.Label
        Me.lblProgressNotPostP = New System.Windows.Forms.Label
        Me.lblA_6 = New System.Windows.Forms.Label
        Me.lblProgressAcceptP = New System.Windows.Forms.Label
        Me.lblA_8 = New System.Windows.Forms.Label
        Me.lblProgressOngoingP = New System.Windows.Forms.Label
        Me.lblA_10 = New System.Windows.Forms.Label
        Me.lblA_11 = New System.Windows.Forms.Label
        Me.lblProgressExamineNGP = New System.Windows.Forms.Label
        Me.lblProgressExaminePDP = New System.Windows.Forms.Label
        Me.lblA_14 = New System.Windows.Forms.Label
        Me.lblProgressExamineP = New System.Windows.Forms.Label
        Me.lblA_16 = New System.Windows.Forms.Label
        Me.lblA_18 = New System.Windows.Forms.Label
        Me.lblA_19 = New System.Windows.Forms.Label
        Me.lblProgressTicketReturn = New System.Windows.Forms.Label
        Me.lblProgressTicketNotPost = New System.Windows.Forms.Label
        Me.lblProgressTicketPost = New System.Windows.Forms.Label
        Me.pnlProgressShow = New System.Windows.Forms.Panel
        Me.lblProgressNotPost = New System.Windows.Forms.Label
        Me.lblProgressPost = New System.Windows.Forms.Label
        Me.lblProgressNoProvide = New System.Windows.Forms.Label
        Me.lblA_Progress0No = New System.Windows.Forms.Label
        Me.lblProgressRegBankInfo = New System.Windows.Forms.Label
        Me.lblProgressOngoing = New System.Windows.Forms.Label
        Me.lblProgressExaminePD = New System.Windows.Forms.Label
        Me.lblProgressRepayment = New System.Windows.Forms.Label
        Me.lblProgressDecline = New System.Windows.Forms.Label
        Me.lblProgressPayNG = New System.Windows.Forms.Label
        Me.lblProgressComplete = New System.Windows.Forms.Label
        Me.lblProgressPreparePay = New System.Windows.Forms.Label
        Me.lblA_Progress5 = New System.Windows.Forms.Label
        Me.lblProgressExamineNG = New System.Windows.Forms.Label
        Me.lblA_Progress3 = New System.Windows.Forms.Label
        Me.lblProgressReturn = New System.Windows.Forms.Label
        Me.lblA_Progress4 = New System.Windows.Forms.Label
        Me.lblProgressExamine = New System.Windows.Forms.Label
        Me.lblProgressAccept = New System.Windows.Forms.Label
        Me.lblA_Progress0Er = New System.Windows.Forms.Label
        Me.lblA_Progress2Er = New System.Windows.Forms.Label
        Me.lblA_Progress4Er = New System.Windows.Forms.Label
        Me.lblA_Progress1 = New System.Windows.Forms.Label
        Me.lblA_Progress2 = New System.Windows.Forms.Label
        Me.lblA_Progress2Pd = New System.Windows.Forms.Label
        Me.lblA_Progress0 = New System.Windows.Forms.Label
        Me.tbpProgressShowRepayment = New System.Windows.Forms.TabPage
        Me.lblProgressCompleteR = New System.Windows.Forms.Label
        Me.lblProgressRepaymentFix = New System.Windows.Forms.Label
        Me.lblProgressCreateRepaymentData = New System.Windows.Forms.Label
        Me.lblProgressRegRepaymentBankInfo = New System.Windows.Forms.Label
        Me.lblProgressRepaymentTarget = New System.Windows.Forms.Label
        Me.lblA_ProgressRepayment3 = New System.Windows.Forms.Label
        Me.lblA_ProgressRepayment1 = New System.Windows.Forms.Label
        Me.lblA_ProgressRepayment0 = New System.Windows.Forms.Label
        Me.lblA_ProgressRepayment2 = New System.Windows.Forms.Label
        Me.tbpProgressDate = New System.Windows.Forms.TabPage
        Me.dgvProgressDate = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlPersonInfo = New System.Windows.Forms.Panel
        Me.chkDeputyApply = New System.Windows.Forms.CheckBox
        Me.lblHasLastPayment = New System.Windows.Forms.Label
        Me.chkRescission = New System.Windows.Forms.CheckBox
        Me.lblPublicServant = New System.Windows.Forms.Label
        Me.txtPersonNo = New PremiumKanri.TextBoxNumber
        Me.chkRepayment = New System.Windows.Forms.CheckBox
        Me.lblDV = New System.Windows.Forms.Label
        Me.cmbAddItem = New System.Windows.Forms.ComboBox
        Me.lblAddItem = New PremiumKanri.ReadonlyText
        Me.lblH_AddItem = New PremiumKanri.LabelNoClear
        Me.txtPersonName = New System.Windows.Forms.TextBox
        Me.pnlRegistrantInfo = New System.Windows.Forms.Panel
        Me.lblSendName = New PremiumKanri.ReadonlyText
        Me.lblH_SendName = New PremiumKanri.LabelNoClear
        Me.lblClassification = New PremiumKanri.ReadonlyText
        Me.lblH_Classification = New PremiumKanri.LabelNoClear
        Me.lblMoveAddress1 = New PremiumKanri.ReadonlyText
        Me.lblMoveAddress0 = New PremiumKanri.ReadonlyText
        Me.lblH_MoveAddress = New PremiumKanri.LabelNoClear
        Me.lblDelete = New PremiumKanri.ReadonlyText
        Me.lblDeleteCode = New PremiumKanri.ReadonlyText
        Me.lblH_Delete = New PremiumKanri.LabelNoClear
        Me.lblDeleteDate = New PremiumKanri.ReadonlyText
        Me.lblH_DeleteDate = New PremiumKanri.LabelNoClear
        Me.lblRegistrantDate = New PremiumKanri.ReadonlyText
        Me.lblH_RegistrantDate = New PremiumKanri.LabelNoClear
        Me.btnSearch = New System.Windows.Forms.Button
        Me.btnAccept = New System.Windows.Forms.Button
        Me.chkDecline = New System.Windows.Forms.CheckBox
        Me.lblTelNo = New PremiumKanri.ReadonlyText
        Me.lblH_TelNo = New PremiumKanri.LabelNoClear
        Me.lblAddress1 = New PremiumKanri.ReadonlyText
        Me.lblAddress0 = New PremiumKanri.ReadonlyText
        Me.lblH_Address = New PremiumKanri.LabelNoClear
        Me.lblAddressCode = New PremiumKanri.ReadonlyText
        Me.lblH_AddressCode = New PremiumKanri.LabelNoClear
        Me.lblZip = New PremiumKanri.ReadonlyText
        Me.lblH_Zip = New PremiumKanri.LabelNoClear
        Me.lblRelation = New PremiumKanri.ReadonlyText
        Me.lblRelationCode = New PremiumKanri.ReadonlyText
        Me.lblH_RelationCode = New PremiumKanri.LabelNoClear
        Me.lblH_PersonNo = New PremiumKanri.LabelNoClear
        Me.lblPersonAge = New PremiumKanri.ReadonlyText
        Me.lblH_PersonAge = New PremiumKanri.LabelNoClear
        Me.lblPersonalSex = New PremiumKanri.ReadonlyText
        Me.lblH_PersonSex = New PremiumKanri.LabelNoClear
        Me.txtPersonBD = New PremiumKanri.TextBoxDate
        Me.lblH_PersonBD = New PremiumKanri.LabelNoClear
        Me.txtPersonNameKana = New PremiumKanri.TextBoxKana
        Me.lblH_PersonName = New PremiumKanri.LabelNoClear
        Me.pnlFunction = New System.Windows.Forms.Panel
        Me.btnF05 = New System.Windows.Forms.Button
        Me.btnF01 = New System.Windows.Forms.Button
        Me.btnF12 = New System.Windows.Forms.Button
        Me.btnF02 = New System.Windows.Forms.Button
        Me.btnF11 = New System.Windows.Forms.Button
        Me.btnF03 = New System.Windows.Forms.Button
        Me.btnF10 = New System.Windows.Forms.Button
        Me.btnF04 = New System.Windows.Forms.Button
        Me.btnF09 = New System.Windows.Forms.Button
        Me.btnF06 = New System.Windows.Forms.Button
        Me.btnF08 = New System.Windows.Forms.Button
        Me.btnF07 = New System.Windows.Forms.Button
        Me.lblH_Function1 = New System.Windows.Forms.Label
        Me.lblH_Function12 = New System.Windows.Forms.Label
        Me.lblH_Function11 = New System.Windows.Forms.Label
        Me.lblH_Function10 = New System.Windows.Forms.Label
        Me.lblH_Function9 = New System.Windows.Forms.Label
        Me.lblH_Function8 = New System.Windows.Forms.Label
        Me.lblH_Function7 = New System.Windows.Forms.Label
        Me.lblH_Function6 = New System.Windows.Forms.Label
        Me.lblH_Function5 = New System.Windows.Forms.Label
        Me.lblH_Function4 = New System.Windows.Forms.Label
        Me.lblH_Function3 = New System.Windows.Forms.Label
        Me.lblH_Function2 = New System.Windows.Forms.Label
        Me.pnlBankInfo = New System.Windows.Forms.Panel
        Me.btnDeleteBankInfo = New System.Windows.Forms.Button
        Me.rdoSupplyWayCash = New PremiumKanri.ImageRadioButton
        Me.rdoSupplyWayPostOffice = New PremiumKanri.ImageRadioButton
        Me.rdoSupplyWayBank = New PremiumKanri.ImageRadioButton
        Me.pnlCash = New System.Windows.Forms.Panel
        Me.lblH_Cash = New PremiumKanri.LabelNoClear
        Me.pnlPostOffice = New System.Windows.Forms.Panel
        Me.txtBookAccountName = New PremiumKanri.TextBoxKana
        Me.lblH_BookAccountName = New PremiumKanri.LabelNoClear
        Me.txtBookNo1 = New PremiumKanri.TextBoxNumber
        Me.lblH_BookNo1 = New PremiumKanri.LabelNoClear
        Me.txtBookNo0 = New PremiumKanri.TextBoxNumber
        Me.lblH_BookNo0 = New PremiumKanri.LabelNoClear
        Me.pnlBank = New System.Windows.Forms.Panel
        Me.rdoBankItem4 = New System.Windows.Forms.RadioButton
        Me.txtAccountName = New PremiumKanri.TextBoxKana
        Me.txtAccountNo = New PremiumKanri.TextBoxNumber
        Me.lblBranchName = New PremiumKanri.ReadonlyText
        Me.txtBranchNameNo = New PremiumKanri.TextBoxNumber
        Me.lblBankName = New PremiumKanri.ReadonlyText
        Me.txtBankNameNo = New PremiumKanri.TextBoxNumber
        Me.rdoBankItem1 = New System.Windows.Forms.RadioButton
        Me.rdoBankItem0 = New System.Windows.Forms.RadioButton
        Me.lblH_AccountName = New PremiumKanri.LabelNoClear
        Me.lblH_AccountNo = New PremiumKanri.LabelNoClear
        Me.lblH_BranchName = New PremiumKanri.LabelNoClear
        Me.lblH_BankName = New PremiumKanri.LabelNoClear
        Me.lblH_BankItem = New PremiumKanri.LabelNoClear
        Me.pnlFamilyInfo = New System.Windows.Forms.Panel
        Me.dgvFamilyInfo = New System.Windows.Forms.DataGridView
        Me.col状況 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col漢字氏名 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col続柄 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col性別 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col年齢 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col生年月日 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col給付額 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col個人番号 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col消除事由 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colカナ氏名 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col住民区分 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col加算対象 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnFamilyInfoNarrow = New System.Windows.Forms.Button
        Me.btnFamilyInfoWide = New System.Windows.Forms.Button
        Me.lblH_FamilyInfo = New PremiumKanri.LabelNoClear
        Me.pnlReason = New System.Windows.Forms.Panel
        Me.cmbReason = New System.Windows.Forms.ComboBox
        Me.lblH_Reason = New PremiumKanri.LabelNoClear
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblFormName = New PremiumKanri.LabelNoClear
        Me.lblDeputy = New PremiumKanri.LabelNoClear
        Me.lblAcceptTerminal = New PremiumKanri.ReadonlyText
        Me.lblAcceptPlace = New PremiumKanri.ReadonlyText
        Me.lblH_AcceptTerminal = New PremiumKanri.LabelNoClear
        Me.txtAcceptDate = New PremiumKanri.TextBoxDate
        Me.btnAcceptDate = New PremiumKanri.ButtonCalendar
        Me.lblH_AcceptDate = New PremiumKanri.LabelNoClear
        Me.lblH_AcceptPlace = New PremiumKanri.LabelNoClear
        Me.txtBarcode = New PremiumKanri.TextBoxNumber
        Me.lblH_Barcode = New PremiumKanri.LabelNoClear
        Me.pnlFamilyStateInfo = New System.Windows.Forms.Panel
        Me.lblH_ReprintCount = New PremiumKanri.LabelNoClear
        Me.lblReprintCount = New PremiumKanri.ReadonlyText
        Me.chkNotReach = New System.Windows.Forms.CheckBox
        Me.pnlAgain = New System.Windows.Forms.Panel
        Me.cmbAgain = New System.Windows.Forms.ComboBox
        Me.lblH_Again = New PremiumKanri.LabelNoClear
        Me.pnlCover1 = New System.Windows.Forms.Panel
        Me.lblCover = New System.Windows.Forms.Label
        Me.pnlCover2 = New System.Windows.Forms.Panel
        Me.pnlApplicationInfo = New System.Windows.Forms.FlowLayoutPanel
        Me.lblH_PaySum = New PremiumKanri.LabelNoClear
        Me.lblPaySum = New PremiumKanri.ReadonlyText
        Me.lblH_SendNo = New PremiumKanri.LabelNoClear
        Me.lblSendNo = New PremiumKanri.ReadonlyText
        Me.lblH_LastBarcord = New PremiumKanri.LabelNoClear
        Me.lblLastBarcord = New PremiumKanri.ReadonlyText
        Me.pnlProgressInfo = New System.Windows.Forms.Panel
        Me.lblProgressInfo = New System.Windows.Forms.Label
        Me.tabProgressInfo.SuspendLayout()
        Me.tbpProgressShow.SuspendLayout()
        Me.pnlProgressShowP.SuspendLayout()
        Me.pnlProgressShow.SuspendLayout()
        Me.tbpProgressShowRepayment.SuspendLayout()
        Me.tbpProgressDate.SuspendLayout()
        CType(Me.dgvProgressDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPersonInfo.SuspendLayout()
        Me.pnlRegistrantInfo.SuspendLayout()
        Me.pnlFunction.SuspendLayout()
        Me.pnlBankInfo.SuspendLayout()
        Me.pnlCash.SuspendLayout()
        Me.pnlPostOffice.SuspendLayout()
        Me.pnlBank.SuspendLayout()
        Me.pnlFamilyInfo.SuspendLayout()
        CType(Me.dgvFamilyInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlReason.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlFamilyStateInfo.SuspendLayout()
        Me.pnlAgain.SuspendLayout()
        Me.pnlCover1.SuspendLayout()
        Me.pnlApplicationInfo.SuspendLayout()
        Me.pnlProgressInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabProgressInfo
        '
        Me.tabProgressInfo.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tabProgressInfo.Controls.Add(Me.tbpProgressShow)
        Me.tabProgressInfo.Controls.Add(Me.tbpProgressShowRepayment)
        Me.tabProgressInfo.Controls.Add(Me.tbpProgressDate)
        Me.tabProgressInfo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tabProgressInfo.ItemSize = New System.Drawing.Size(186, 23)
        Me.tabProgressInfo.Location = New System.Drawing.Point(767, 441)
        Me.tabProgressInfo.Name = "tabProgressInfo"
        Me.tabProgressInfo.SelectedIndex = 0
        Me.tabProgressInfo.Size = New System.Drawing.Size(410, 199)
        Me.tabProgressInfo.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabProgressInfo.TabIndex = 9
        '
        'tbpProgressShow
        '
        Me.tbpProgressShow.BackColor = System.Drawing.Color.White
        Me.tbpProgressShow.Controls.Add(Me.pnlProgressShowP)
        Me.tbpProgressShow.Controls.Add(Me.pnlProgressShow)
        Me.tbpProgressShow.Location = New System.Drawing.Point(4, 27)
        Me.tbpProgressShow.Name = "tbpProgressShow"
        Me.tbpProgressShow.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpProgressShow.Size = New System.Drawing.Size(402, 168)
        Me.tbpProgressShow.TabIndex = 0
        Me.tbpProgressShow.Text = "進捗状況"
        Me.tbpProgressShow.UseVisualStyleBackColor = True
        '
        'pnlProgressShowP
        '
        Me.pnlProgressShowP.BackColor = System.Drawing.Color.White
        Me.pnlProgressShowP.ColumnCount = 12
        Me.pnlProgressShowP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlProgressShowP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.pnlProgressShowP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.pnlProgressShowP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.pnlProgressShowP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.pnlProgressShowP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.pnlProgressShowP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.pnlProgressShowP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.pnlProgressShowP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.pnlProgressShowP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.pnlProgressShowP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.pnlProgressShowP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlProgressShowP.Controls.Add(Me.lblProgressReturnP, 0, 2)
        Me.pnlProgressShowP.Controls.Add(Me.lblProgressPostP, 0, 0)
        Me.pnlProgressShowP.Controls.Add(Me.lblA_2, 0, 1)
        Me.pnlProgressShowP.Controls.Add(Me.lblA_3, 1, 1)
        Me.pnlProgressShowP.Controls.Add(Me.lblProgressNotPostP, 1, 2)
        Me.pnlProgressShowP.Controls.Add(Me.lblA_6, 2, 0)
        Me.pnlProgressShowP.Controls.Add(Me.lblProgressAcceptP, 3, 0)
        Me.pnlProgressShowP.Controls.Add(Me.lblA_8, 4, 0)
        Me.pnlProgressShowP.Controls.Add(Me.lblProgressOngoingP, 5, 0)
        Me.pnlProgressShowP.Controls.Add(Me.lblA_10, 5, 1)
        Me.pnlProgressShowP.Controls.Add(Me.lblA_11, 6, 1)
        Me.pnlProgressShowP.Controls.Add(Me.lblProgressExamineNGP, 5, 2)
        Me.pnlProgressShowP.Controls.Add(Me.lblProgressExaminePDP, 6, 2)
        Me.pnlProgressShowP.Controls.Add(Me.lblA_14, 7, 0)
        Me.pnlProgressShowP.Controls.Add(Me.lblProgressExamineP, 8, 0)
        Me.pnlProgressShowP.Controls.Add(Me.lblA_16, 9, 0)
        Me.pnlProgressShowP.Controls.Add(Me.lblA_18, 10, 1)
        Me.pnlProgressShowP.Controls.Add(Me.lblA_19, cExcelNameFamilyCodeLength, 1)
        Me.pnlProgressShowP.Controls.Add(Me.lblProgressTicketReturn, 10, 2)
        Me.pnlProgressShowP.Controls.Add(Me.lblProgressTicketNotPost, cExcelNameFamilyCodeLength, 2)
        Me.pnlProgressShowP.Controls.Add(Me.lblProgressTicketPost, 10, 0)
        Me.pnlProgressShowP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProgressShowP.Location = New System.Drawing.Point(3, 3)
        Me.pnlProgressShowP.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlProgressShowP.Name = "pnlProgressShowP"
        Me.pnlProgressShowP.RowCount = 3
        Me.pnlProgressShowP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlProgressShowP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlProgressShowP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlProgressShowP.Size = New System.Drawing.Size(396, 162)
        Me.pnlProgressShowP.TabIndex = 34
        '
        'lblProgressReturnP
        '
        Me.lblProgressReturnP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgressReturnP.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressReturnP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressReturnP.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressReturnP.ForeColor = System.Drawing.Color.Black
        Me.lblProgressReturnP.Location = New System.Drawing.Point(17, 91)
        Me.lblProgressReturnP.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblProgressReturnP.Name = "lblProgressReturnP"
        Me.lblProgressReturnP.Size = New System.Drawing.Size(26, 60)
        Me.lblProgressReturnP.TabIndex = 80
        Me.lblProgressReturnP.Text = "返" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "戻"
        Me.lblProgressReturnP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressPostP
        '
        Me.lblProgressPostP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgressPostP.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.lblProgressPostP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlProgressShowP.SetColumnSpan(Me.lblProgressPostP, 2)
        Me.lblProgressPostP.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressPostP.ForeColor = System.Drawing.Color.Black
        Me.lblProgressPostP.Location = New System.Drawing.Point(24, cExcelNameFamilyCodeLength)
        Me.lblProgressPostP.Margin = New System.Windows.Forms.Padding(3, 0, 8, 0)
        Me.lblProgressPostP.Name = "lblProgressPostP"
        Me.lblProgressPostP.Size = New System.Drawing.Size(40, 60)
        Me.lblProgressPostP.TabIndex = 54
        Me.lblProgressPostP.Text = "発" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "送"
        Me.lblProgressPostP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_2
        '
        Me.lblA_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblA_2.AutoSize = True
        Me.lblA_2.BackColor = System.Drawing.Color.Transparent
        Me.lblA_2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_2.ForeColor = System.Drawing.Color.Black
        Me.lblA_2.Location = New System.Drawing.Point(20, 71)
        Me.lblA_2.Margin = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.lblA_2.Name = "lblA_2"
        Me.lblA_2.Size = New System.Drawing.Size(20, 19)
        Me.lblA_2.TabIndex = 66
        Me.lblA_2.Text = "⇓"
        Me.lblA_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_3
        '
        Me.lblA_3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblA_3.AutoSize = True
        Me.lblA_3.BackColor = System.Drawing.Color.Transparent
        Me.lblA_3.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_3.ForeColor = System.Drawing.Color.Black
        Me.lblA_3.Location = New System.Drawing.Point(48, 71)
        Me.lblA_3.Margin = New System.Windows.Forms.Padding(0)
        Me.lblA_3.Name = "lblA_3"
        Me.lblA_3.Size = New System.Drawing.Size(20, 19)
        Me.lblA_3.TabIndex = 79
        Me.lblA_3.Text = "⇓"
        Me.lblA_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressNotPostP
        '
        Me.lblProgressNotPostP.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblProgressNotPostP.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressNotPostP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressNotPostP.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressNotPostP.ForeColor = System.Drawing.Color.Black
        Me.lblProgressNotPostP.Location = New System.Drawing.Point(45, 91)
        Me.lblProgressNotPostP.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblProgressNotPostP.Name = "lblProgressNotPostP"
        Me.lblProgressNotPostP.Size = New System.Drawing.Size(26, 60)
        Me.lblProgressNotPostP.TabIndex = 81
        Me.lblProgressNotPostP.Text = "未" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "発" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "送"
        Me.lblProgressNotPostP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_6
        '
        Me.lblA_6.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblA_6.AutoSize = True
        Me.lblA_6.BackColor = System.Drawing.Color.Transparent
        Me.lblA_6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_6.ForeColor = System.Drawing.Color.Black
        Me.lblA_6.Location = New System.Drawing.Point(72, 34)
        Me.lblA_6.Margin = New System.Windows.Forms.Padding(0, 0, 0, 21)
        Me.lblA_6.Name = "lblA_6"
        Me.lblA_6.Size = New System.Drawing.Size(24, 16)
        Me.lblA_6.TabIndex = 82
        Me.lblA_6.Text = "⇒"
        Me.lblA_6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressAcceptP
        '
        Me.lblProgressAcceptP.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblProgressAcceptP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressAcceptP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressAcceptP.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressAcceptP.ForeColor = System.Drawing.Color.Black
        Me.lblProgressAcceptP.Location = New System.Drawing.Point(96, cExcelNameFamilyCodeLength)
        Me.lblProgressAcceptP.Margin = New System.Windows.Forms.Padding(0)
        Me.lblProgressAcceptP.Name = "lblProgressAcceptP"
        Me.lblProgressAcceptP.Size = New System.Drawing.Size(40, 60)
        Me.lblProgressAcceptP.TabIndex = 83
        Me.lblProgressAcceptP.Text = "受" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "付"
        Me.lblProgressAcceptP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_8
        '
        Me.lblA_8.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblA_8.AutoSize = True
        Me.lblA_8.BackColor = System.Drawing.Color.Transparent
        Me.lblA_8.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_8.ForeColor = System.Drawing.Color.Black
        Me.lblA_8.Location = New System.Drawing.Point(136, 34)
        Me.lblA_8.Margin = New System.Windows.Forms.Padding(0, 0, 0, 21)
        Me.lblA_8.Name = "lblA_8"
        Me.lblA_8.Size = New System.Drawing.Size(24, 16)
        Me.lblA_8.TabIndex = 84
        Me.lblA_8.Text = "⇒"
        Me.lblA_8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressOngoingP
        '
        Me.lblProgressOngoingP.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblProgressOngoingP.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblProgressOngoingP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlProgressShowP.SetColumnSpan(Me.lblProgressOngoingP, 2)
        Me.lblProgressOngoingP.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressOngoingP.ForeColor = System.Drawing.Color.Black
        Me.lblProgressOngoingP.Location = New System.Drawing.Point(161, cExcelNameFamilyCodeLength)
        Me.lblProgressOngoingP.Margin = New System.Windows.Forms.Padding(0)
        Me.lblProgressOngoingP.Name = "lblProgressOngoingP"
        Me.lblProgressOngoingP.Size = New System.Drawing.Size(54, 60)
        Me.lblProgressOngoingP.TabIndex = 85
        Me.lblProgressOngoingP.Text = "審査中"
        Me.lblProgressOngoingP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_10
        '
        Me.lblA_10.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblA_10.AutoSize = True
        Me.lblA_10.BackColor = System.Drawing.Color.Transparent
        Me.lblA_10.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_10.ForeColor = System.Drawing.Color.Black
        Me.lblA_10.Location = New System.Drawing.Point(164, 71)
        Me.lblA_10.Margin = New System.Windows.Forms.Padding(0)
        Me.lblA_10.Name = "lblA_10"
        Me.lblA_10.Size = New System.Drawing.Size(20, 19)
        Me.lblA_10.TabIndex = 86
        Me.lblA_10.Text = "⇓"
        Me.lblA_10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_11
        '
        Me.lblA_11.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblA_11.AutoSize = True
        Me.lblA_11.BackColor = System.Drawing.Color.Transparent
        Me.lblA_11.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_11.ForeColor = System.Drawing.Color.Black
        Me.lblA_11.Location = New System.Drawing.Point(192, 71)
        Me.lblA_11.Margin = New System.Windows.Forms.Padding(0)
        Me.lblA_11.Name = "lblA_11"
        Me.lblA_11.Size = New System.Drawing.Size(20, 19)
        Me.lblA_11.TabIndex = 87
        Me.lblA_11.Text = "⇓"
        Me.lblA_11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressExamineNGP
        '
        Me.lblProgressExamineNGP.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblProgressExamineNGP.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressExamineNGP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressExamineNGP.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressExamineNGP.ForeColor = System.Drawing.Color.Black
        Me.lblProgressExamineNGP.Location = New System.Drawing.Point(161, 91)
        Me.lblProgressExamineNGP.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblProgressExamineNGP.Name = "lblProgressExamineNGP"
        Me.lblProgressExamineNGP.Size = New System.Drawing.Size(26, 60)
        Me.lblProgressExamineNGP.TabIndex = 88
        Me.lblProgressExamineNGP.Text = "不" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "備"
        Me.lblProgressExamineNGP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressExaminePDP
        '
        Me.lblProgressExaminePDP.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblProgressExaminePDP.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressExaminePDP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressExaminePDP.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressExaminePDP.ForeColor = System.Drawing.Color.Black
        Me.lblProgressExaminePDP.Location = New System.Drawing.Point(189, 91)
        Me.lblProgressExaminePDP.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblProgressExaminePDP.Name = "lblProgressExaminePDP"
        Me.lblProgressExaminePDP.Size = New System.Drawing.Size(26, 60)
        Me.lblProgressExaminePDP.TabIndex = 89
        Me.lblProgressExaminePDP.Text = "不交付"
        Me.lblProgressExaminePDP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_14
        '
        Me.lblA_14.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblA_14.AutoSize = True
        Me.lblA_14.BackColor = System.Drawing.Color.Transparent
        Me.lblA_14.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_14.ForeColor = System.Drawing.Color.Black
        Me.lblA_14.Location = New System.Drawing.Point(216, 34)
        Me.lblA_14.Margin = New System.Windows.Forms.Padding(0, 0, 0, 21)
        Me.lblA_14.Name = "lblA_14"
        Me.lblA_14.Size = New System.Drawing.Size(24, 16)
        Me.lblA_14.TabIndex = 90
        Me.lblA_14.Text = "⇒"
        Me.lblA_14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressExamineP
        '
        Me.lblProgressExamineP.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblProgressExamineP.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressExamineP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressExamineP.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressExamineP.ForeColor = System.Drawing.Color.Black
        Me.lblProgressExamineP.Location = New System.Drawing.Point(240, cExcelNameFamilyCodeLength)
        Me.lblProgressExamineP.Margin = New System.Windows.Forms.Padding(0)
        Me.lblProgressExamineP.Name = "lblProgressExamineP"
        Me.lblProgressExamineP.Size = New System.Drawing.Size(60, 60)
        Me.lblProgressExamineP.TabIndex = 91
        Me.lblProgressExamineP.Text = "審査" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "OK"
        Me.lblProgressExamineP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_16
        '
        Me.lblA_16.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblA_16.AutoSize = True
        Me.lblA_16.BackColor = System.Drawing.Color.Transparent
        Me.lblA_16.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_16.ForeColor = System.Drawing.Color.Black
        Me.lblA_16.Location = New System.Drawing.Point(300, 34)
        Me.lblA_16.Margin = New System.Windows.Forms.Padding(0, 0, 0, 21)
        Me.lblA_16.Name = "lblA_16"
        Me.lblA_16.Size = New System.Drawing.Size(24, 16)
        Me.lblA_16.TabIndex = 92
        Me.lblA_16.Text = "⇒"
        Me.lblA_16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_18
        '
        Me.lblA_18.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblA_18.AutoSize = True
        Me.lblA_18.BackColor = System.Drawing.Color.Transparent
        Me.lblA_18.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_18.ForeColor = System.Drawing.Color.Black
        Me.lblA_18.Location = New System.Drawing.Point(328, 71)
        Me.lblA_18.Margin = New System.Windows.Forms.Padding(0)
        Me.lblA_18.Name = "lblA_18"
        Me.lblA_18.Size = New System.Drawing.Size(20, 19)
        Me.lblA_18.TabIndex = 94
        Me.lblA_18.Text = "⇓"
        Me.lblA_18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_19
        '
        Me.lblA_19.AutoSize = True
        Me.lblA_19.BackColor = System.Drawing.Color.Transparent
        Me.lblA_19.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_19.ForeColor = System.Drawing.Color.Black
        Me.lblA_19.Location = New System.Drawing.Point(356, 71)
        Me.lblA_19.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.lblA_19.Name = "lblA_19"
        Me.lblA_19.Size = New System.Drawing.Size(20, 19)
        Me.lblA_19.TabIndex = 95
        Me.lblA_19.Text = "⇓"
        Me.lblA_19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressTicketReturn
        '
        Me.lblProgressTicketReturn.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressTicketReturn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressTicketReturn.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressTicketReturn.ForeColor = System.Drawing.Color.Black
        Me.lblProgressTicketReturn.Location = New System.Drawing.Point(325, 91)
        Me.lblProgressTicketReturn.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblProgressTicketReturn.Name = "lblProgressTicketReturn"
        Me.lblProgressTicketReturn.Size = New System.Drawing.Size(26, 60)
        Me.lblProgressTicketReturn.TabIndex = 96
        Me.lblProgressTicketReturn.Text = "返" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "戻"
        Me.lblProgressTicketReturn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressTicketNotPost
        '
        Me.lblProgressTicketNotPost.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressTicketNotPost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressTicketNotPost.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressTicketNotPost.ForeColor = System.Drawing.Color.Black
        Me.lblProgressTicketNotPost.Location = New System.Drawing.Point(353, 91)
        Me.lblProgressTicketNotPost.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblProgressTicketNotPost.Name = "lblProgressTicketNotPost"
        Me.lblProgressTicketNotPost.Size = New System.Drawing.Size(26, 60)
        Me.lblProgressTicketNotPost.TabIndex = 97
        Me.lblProgressTicketNotPost.Text = "未" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "発" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "送"
        Me.lblProgressTicketNotPost.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressTicketPost
        '
        Me.lblProgressTicketPost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblProgressTicketPost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlProgressShowP.SetColumnSpan(Me.lblProgressTicketPost, 2)
        Me.lblProgressTicketPost.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressTicketPost.ForeColor = System.Drawing.Color.Black
        Me.lblProgressTicketPost.Location = New System.Drawing.Point(324, cExcelNameFamilyCodeLength)
        Me.lblProgressTicketPost.Margin = New System.Windows.Forms.Padding(0)
        Me.lblProgressTicketPost.Name = "lblProgressTicketPost"
        Me.lblProgressTicketPost.Size = New System.Drawing.Size(54, 60)
        Me.lblProgressTicketPost.TabIndex = 93
        Me.lblProgressTicketPost.Text = "引換券" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "発送"
        Me.lblProgressTicketPost.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlProgressShow
        '
        Me.pnlProgressShow.Controls.Add(Me.lblProgressNotPost)
        Me.pnlProgressShow.Controls.Add(Me.lblProgressPost)
        Me.pnlProgressShow.Controls.Add(Me.lblProgressNoProvide)
        Me.pnlProgressShow.Controls.Add(Me.lblA_Progress0No)
        Me.pnlProgressShow.Controls.Add(Me.lblProgressRegBankInfo)
        Me.pnlProgressShow.Controls.Add(Me.lblProgressOngoing)
        Me.pnlProgressShow.Controls.Add(Me.lblProgressExaminePD)
        Me.pnlProgressShow.Controls.Add(Me.lblProgressRepayment)
        Me.pnlProgressShow.Controls.Add(Me.lblProgressDecline)
        Me.pnlProgressShow.Controls.Add(Me.lblProgressPayNG)
        Me.pnlProgressShow.Controls.Add(Me.lblProgressComplete)
        Me.pnlProgressShow.Controls.Add(Me.lblProgressPreparePay)
        Me.pnlProgressShow.Controls.Add(Me.lblA_Progress5)
        Me.pnlProgressShow.Controls.Add(Me.lblProgressExamineNG)
        Me.pnlProgressShow.Controls.Add(Me.lblA_Progress3)
        Me.pnlProgressShow.Controls.Add(Me.lblProgressReturn)
        Me.pnlProgressShow.Controls.Add(Me.lblA_Progress4)
        Me.pnlProgressShow.Controls.Add(Me.lblProgressExamine)
        Me.pnlProgressShow.Controls.Add(Me.lblProgressAccept)
        Me.pnlProgressShow.Controls.Add(Me.lblA_Progress0Er)
        Me.pnlProgressShow.Controls.Add(Me.lblA_Progress2Er)
        Me.pnlProgressShow.Controls.Add(Me.lblA_Progress4Er)
        Me.pnlProgressShow.Controls.Add(Me.lblA_Progress1)
        Me.pnlProgressShow.Controls.Add(Me.lblA_Progress2)
        Me.pnlProgressShow.Controls.Add(Me.lblA_Progress2Pd)
        Me.pnlProgressShow.Controls.Add(Me.lblA_Progress0)
        Me.pnlProgressShow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProgressShow.Location = New System.Drawing.Point(3, 3)
        Me.pnlProgressShow.Name = "pnlProgressShow"
        Me.pnlProgressShow.Size = New System.Drawing.Size(396, 162)
        Me.pnlProgressShow.TabIndex = 34
        Me.pnlProgressShow.Visible = False
        '
        'lblProgressNotPost
        '
        Me.lblProgressNotPost.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressNotPost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressNotPost.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressNotPost.ForeColor = System.Drawing.Color.Black
        Me.lblProgressNotPost.Location = New System.Drawing.Point(39, 76)
        Me.lblProgressNotPost.Name = "lblProgressNotPost"
        Me.lblProgressNotPost.Size = New System.Drawing.Size(26, 60)
        Me.lblProgressNotPost.TabIndex = 77
        Me.lblProgressNotPost.Text = "未" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "発" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "送"
        Me.lblProgressNotPost.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressPost
        '
        Me.lblProgressPost.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.lblProgressPost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressPost.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressPost.ForeColor = System.Drawing.Color.Black
        Me.lblProgressPost.Location = New System.Drawing.Point(18, 0)
        Me.lblProgressPost.Name = "lblProgressPost"
        Me.lblProgressPost.Size = New System.Drawing.Size(36, 60)
        Me.lblProgressPost.TabIndex = 53
        Me.lblProgressPost.Text = "発" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "送"
        Me.lblProgressPost.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressNoProvide
        '
        Me.lblProgressNoProvide.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressNoProvide.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressNoProvide.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressNoProvide.ForeColor = System.Drawing.Color.Black
        Me.lblProgressNoProvide.Location = New System.Drawing.Point(338, 68)
        Me.lblProgressNoProvide.Name = "lblProgressNoProvide"
        Me.lblProgressNoProvide.Size = New System.Drawing.Size(55, 26)
        Me.lblProgressNoProvide.TabIndex = 76
        Me.lblProgressNoProvide.Text = "不支給"
        Me.lblProgressNoProvide.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_Progress0No
        '
        Me.lblA_Progress0No.AutoSize = True
        Me.lblA_Progress0No.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress0No.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress0No.ForeColor = System.Drawing.Color.Black
        Me.lblA_Progress0No.Location = New System.Drawing.Point(41, 59)
        Me.lblA_Progress0No.Name = "lblA_Progress0No"
        Me.lblA_Progress0No.Size = New System.Drawing.Size(20, 19)
        Me.lblA_Progress0No.TabIndex = 78
        Me.lblA_Progress0No.Text = "⇓"
        Me.lblA_Progress0No.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressRegBankInfo
        '
        Me.lblProgressRegBankInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressRegBankInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressRegBankInfo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressRegBankInfo.ForeColor = System.Drawing.Color.Black
        Me.lblProgressRegBankInfo.Location = New System.Drawing.Point(219, 0)
        Me.lblProgressRegBankInfo.Name = "lblProgressRegBankInfo"
        Me.lblProgressRegBankInfo.Size = New System.Drawing.Size(42, 60)
        Me.lblProgressRegBankInfo.TabIndex = 74
        Me.lblProgressRegBankInfo.Text = "口座" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "入力"
        Me.lblProgressRegBankInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressOngoing
        '
        Me.lblProgressOngoing.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressOngoing.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressOngoing.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressOngoing.ForeColor = System.Drawing.Color.Black
        Me.lblProgressOngoing.Location = New System.Drawing.Point(176, 0)
        Me.lblProgressOngoing.Name = "lblProgressOngoing"
        Me.lblProgressOngoing.Size = New System.Drawing.Size(26, 60)
        Me.lblProgressOngoing.TabIndex = 72
        Me.lblProgressOngoing.Text = "審" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "査" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "中"
        Me.lblProgressOngoing.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressExaminePD
        '
        Me.lblProgressExaminePD.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressExaminePD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressExaminePD.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressExaminePD.ForeColor = System.Drawing.Color.Black
        Me.lblProgressExaminePD.Location = New System.Drawing.Point(139, 76)
        Me.lblProgressExaminePD.Name = "lblProgressExaminePD"
        Me.lblProgressExaminePD.Size = New System.Drawing.Size(26, 60)
        Me.lblProgressExaminePD.TabIndex = 70
        Me.lblProgressExaminePD.Text = "保" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "留"
        Me.lblProgressExaminePD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressRepayment
        '
        Me.lblProgressRepayment.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressRepayment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressRepayment.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressRepayment.ForeColor = System.Drawing.Color.Black
        Me.lblProgressRepayment.Location = New System.Drawing.Point(338, 102)
        Me.lblProgressRepayment.Name = "lblProgressRepayment"
        Me.lblProgressRepayment.Size = New System.Drawing.Size(55, 26)
        Me.lblProgressRepayment.TabIndex = 69
        Me.lblProgressRepayment.Text = "返金"
        Me.lblProgressRepayment.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDecline
        '
        Me.lblProgressDecline.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressDecline.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDecline.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDecline.ForeColor = System.Drawing.Color.Black
        Me.lblProgressDecline.Location = New System.Drawing.Point(338, 136)
        Me.lblProgressDecline.Name = "lblProgressDecline"
        Me.lblProgressDecline.Size = New System.Drawing.Size(55, 26)
        Me.lblProgressDecline.TabIndex = 68
        Me.lblProgressDecline.Text = "辞退"
        Me.lblProgressDecline.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressPayNG
        '
        Me.lblProgressPayNG.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressPayNG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressPayNG.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressPayNG.ForeColor = System.Drawing.Color.Black
        Me.lblProgressPayNG.Location = New System.Drawing.Point(278, 75)
        Me.lblProgressPayNG.Name = "lblProgressPayNG"
        Me.lblProgressPayNG.Size = New System.Drawing.Size(42, 60)
        Me.lblProgressPayNG.TabIndex = 60
        Me.lblProgressPayNG.Text = "振込" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "不能"
        Me.lblProgressPayNG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressComplete
        '
        Me.lblProgressComplete.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressComplete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressComplete.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressComplete.ForeColor = System.Drawing.Color.Black
        Me.lblProgressComplete.Location = New System.Drawing.Point(337, 0)
        Me.lblProgressComplete.Name = "lblProgressComplete"
        Me.lblProgressComplete.Size = New System.Drawing.Size(42, 60)
        Me.lblProgressComplete.TabIndex = 59
        Me.lblProgressComplete.Text = "支給" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "完了"
        Me.lblProgressComplete.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressPreparePay
        '
        Me.lblProgressPreparePay.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressPreparePay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressPreparePay.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressPreparePay.ForeColor = System.Drawing.Color.Black
        Me.lblProgressPreparePay.Location = New System.Drawing.Point(278, 0)
        Me.lblProgressPreparePay.Name = "lblProgressPreparePay"
        Me.lblProgressPreparePay.Size = New System.Drawing.Size(42, 60)
        Me.lblProgressPreparePay.TabIndex = 58
        Me.lblProgressPreparePay.Text = "振込" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "作成"
        Me.lblProgressPreparePay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_Progress5
        '
        Me.lblA_Progress5.AutoSize = True
        Me.lblA_Progress5.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress5.ForeColor = System.Drawing.Color.Black
        Me.lblA_Progress5.Location = New System.Drawing.Point(319, 23)
        Me.lblA_Progress5.Name = "lblA_Progress5"
        Me.lblA_Progress5.Size = New System.Drawing.Size(24, 16)
        Me.lblA_Progress5.TabIndex = 64
        Me.lblA_Progress5.Text = "⇒"
        Me.lblA_Progress5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressExamineNG
        '
        Me.lblProgressExamineNG.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressExamineNG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressExamineNG.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressExamineNG.ForeColor = System.Drawing.Color.Black
        Me.lblProgressExamineNG.Location = New System.Drawing.Point(110, 76)
        Me.lblProgressExamineNG.Name = "lblProgressExamineNG"
        Me.lblProgressExamineNG.Size = New System.Drawing.Size(26, 60)
        Me.lblProgressExamineNG.TabIndex = 57
        Me.lblProgressExamineNG.Text = "不" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "備"
        Me.lblProgressExamineNG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_Progress3
        '
        Me.lblA_Progress3.AutoSize = True
        Me.lblA_Progress3.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress3.ForeColor = System.Drawing.Color.Black
        Me.lblA_Progress3.Location = New System.Drawing.Point(201, 23)
        Me.lblA_Progress3.Name = "lblA_Progress3"
        Me.lblA_Progress3.Size = New System.Drawing.Size(24, 16)
        Me.lblA_Progress3.TabIndex = 73
        Me.lblA_Progress3.Text = "⇒"
        Me.lblA_Progress3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressReturn
        '
        Me.lblProgressReturn.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressReturn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressReturn.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressReturn.ForeColor = System.Drawing.Color.Black
        Me.lblProgressReturn.Location = New System.Drawing.Point(9, 76)
        Me.lblProgressReturn.Name = "lblProgressReturn"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
