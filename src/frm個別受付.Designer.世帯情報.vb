Partial Class frm個別受付
    Inherits PremiumKanri.frm受付系画面ベース

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()

        '
        'lblH_BankItem
        '
        Me.lblH_BankItem.Text = "科目"
        Me.lblH_BankItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlFamilyInfo
        '
        Me.pnlFamilyInfo.Controls.Add(Me.dgvFamilyInfo)
        Me.pnlFamilyInfo.Controls.Add(Me.btnFamilyInfoNarrow)
        Me.pnlFamilyInfo.Controls.Add(Me.btnFamilyInfoWide)
        Me.pnlFamilyInfo.Controls.Add(Me.lblH_FamilyInfo)
        Me.pnlFamilyInfo.Location = New System.Drawing.Point(20, 441)
        Me.pnlFamilyInfo.Name = "pnlFamilyInfo"
        Me.pnlFamilyInfo.Size = New System.Drawing.Size(1165, 199)
        Me.pnlFamilyInfo.TabIndex = 8
        '
        'dgvFamilyInfo
        '
        Me.dgvFamilyInfo.AllowUserToAddRows = False
        Me.dgvFamilyInfo.AllowUserToDeleteRows = False
        Me.dgvFamilyInfo.AllowUserToResizeColumns = False
        Me.dgvFamilyInfo.AllowUserToResizeRows = False
        Me.dgvFamilyInfo.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(169, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvFamilyInfo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvFamilyInfo.ColumnHeadersHeight = 27
        Me.dgvFamilyInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvFamilyInfo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.col状況, Me.col漢字氏名, Me.col続柄, Me.col性別, Me.col年齢, Me.col生年月日, Me.col給付額, Me.col個人番号, Me.col消除事由, Me.colカナ氏名, Me.col住民区分, Me.col加算対象})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(169, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvFamilyInfo.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgvFamilyInfo.GridColor = System.Drawing.Color.Gray
        Me.dgvFamilyInfo.Location = New System.Drawing.Point(0, 22)
        Me.dgvFamilyInfo.MultiSelect = False
        Me.dgvFamilyInfo.Name = "dgvFamilyInfo"
        Me.dgvFamilyInfo.RowHeadersVisible = False
        Me.dgvFamilyInfo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvFamilyInfo.RowTemplate.Height = 26
        Me.dgvFamilyInfo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFamilyInfo.Size = New System.Drawing.Size(737, 177)
        Me.dgvFamilyInfo.TabIndex = 0
        '
        'col状況
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.col状況.DefaultCellStyle = DataGridViewCellStyle2
        Me.col状況.FillWeight = 75.0!
        Me.col状況.HeaderText = ""
        Me.col状況.MinimumWidth = 75
        Me.col状況.Name = "col状況"
        Me.col状況.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col状況.Width = 75
        '
        'col漢字氏名
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.col漢字氏名.DefaultCellStyle = DataGridViewCellStyle3
        Me.col漢字氏名.FillWeight = 130.0!
        Me.col漢字氏名.HeaderText = "漢字氏名"
        Me.col漢字氏名.MinimumWidth = 130
        Me.col漢字氏名.Name = "col漢字氏名"
        Me.col漢字氏名.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col漢字氏名.Width = 130
        '
        'col続柄
        '
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        Me.col続柄.DefaultCellStyle = DataGridViewCellStyle11
        Me.col続柄.FillWeight = 90.0!
        Me.col続柄.HeaderText = "続柄"
        Me.col続柄.MinimumWidth = 90
        Me.col続柄.Name = "col続柄"
        Me.col続柄.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col続柄.Width = 90
        '
        'col性別
        '
        Me.col性別.FillWeight = 50.0!
        Me.col性別.HeaderText = "性別"
        Me.col性別.MinimumWidth = 50
        Me.col性別.Name = "col性別"
        Me.col性別.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col性別.Width = 50
        '
        'col年齢
        '
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        Me.col年齢.DefaultCellStyle = DataGridViewCellStyle12
        Me.col年齢.FillWeight = 50.0!
        Me.col年齢.HeaderText = "年齢"
        Me.col年齢.MinimumWidth = 50
        Me.col年齢.Name = "col年齢"
        Me.col年齢.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col年齢.Width = 50
        '
        'col生年月日
        '
        Me.col生年月日.FillWeight = 90.0!
        Me.col生年月日.HeaderText = "生年月日"
        Me.col生年月日.MinimumWidth = 90
        Me.col生年月日.Name = "col生年月日"
        Me.col生年月日.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col生年月日.Width = 90
        '
        'col給付額
        '
        Me.col給付額.FillWeight = 70.0!
        Me.col給付額.HeaderText = "給付額"
        Me.col給付額.MinimumWidth = 70
        Me.col給付額.Name = "col給付額"
        Me.col給付額.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col給付額.Visible = False
        Me.col給付額.Width = 70
        '
        'col個人番号
        '
        Me.col個人番号.HeaderText = "宛名番号"
        Me.col個人番号.MinimumWidth = 100
        Me.col個人番号.Name = "col個人番号"
        Me.col個人番号.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'col消除事由
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.col消除事由.DefaultCellStyle = DataGridViewCellStyle4
        Me.col消除事由.HeaderText = "消除事由"
        Me.col消除事由.MinimumWidth = 100
        Me.col消除事由.Name = "col消除事由"
        Me.col消除事由.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colカナ氏名
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colカナ氏名.DefaultCellStyle = DataGridViewCellStyle5
        Me.colカナ氏名.FillWeight = 150.0!
        Me.colカナ氏名.HeaderText = "カナ氏名"
        Me.colカナ氏名.MinimumWidth = 150
        Me.colカナ氏名.Name = "colカナ氏名"
        Me.colカナ氏名.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colカナ氏名.Width = 150
        '
        'col住民区分
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.col住民区分.DefaultCellStyle = DataGridViewCellStyle6
        Me.col住民区分.HeaderText = "住民区分"
        Me.col住民区分.Name = "col住民区分"
        Me.col住民区分.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col住民区分.Width = 80
        '
        'col加算対象
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.col加算対象.DefaultCellStyle = DataGridViewCellStyle7
        Me.col加算対象.FillWeight = 360.0!
        Me.col加算対象.HeaderText = "加算対象"
        Me.col加算対象.Name = "col加算対象"
        Me.col加算対象.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.col加算対象.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col加算対象.Width = 360
        '
        'btnFamilyInfoNarrow
        '
        Me.btnFamilyInfoNarrow.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnFamilyInfoNarrow.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFamilyInfoNarrow.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFamilyInfoNarrow.ForeColor = System.Drawing.Color.White
        Me.btnFamilyInfoNarrow.Location = New System.Drawing.Point(1136, 1)
        Me.btnFamilyInfoNarrow.Name = "btnFamilyInfoNarrow"
        Me.btnFamilyInfoNarrow.Size = New System.Drawing.Size(28, 21)
        Me.btnFamilyInfoNarrow.TabIndex = 2
        Me.btnFamilyInfoNarrow.Text = "<<"
        Me.btnFamilyInfoNarrow.UseVisualStyleBackColor = False
        '
        'btnFamilyInfoWide
        '
        Me.btnFamilyInfoWide.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnFamilyInfoWide.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFamilyInfoWide.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFamilyInfoWide.ForeColor = System.Drawing.Color.White
        Me.btnFamilyInfoWide.Location = New System.Drawing.Point(709, 1)
        Me.btnFamilyInfoWide.Name = "btnFamilyInfoWide"
        Me.btnFamilyInfoWide.Size = New System.Drawing.Size(28, 21)
        Me.btnFamilyInfoWide.TabIndex = 1
        Me.btnFamilyInfoWide.Text = ">>"
        Me.btnFamilyInfoWide.UseVisualStyleBackColor = False
        '
        'lblH_FamilyInfo
        '
        Me.lblH_FamilyInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_FamilyInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_FamilyInfo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_FamilyInfo.ForeColor = System.Drawing.Color.White
        Me.lblH_FamilyInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblH_FamilyInfo.Name = "lblH_FamilyInfo"
        Me.lblH_FamilyInfo.Size = New System.Drawing.Size(736, 23)
        Me.lblH_FamilyInfo.TabIndex = 58
        Me.lblH_FamilyInfo.Text = "申請者・給付対象者"
        Me.lblH_FamilyInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlReason
        '
        Me.pnlReason.Controls.Add(Me.cmbReason)
        Me.pnlReason.Controls.Add(Me.lblH_Reason)
        Me.pnlReason.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlReason.Location = New System.Drawing.Point(758, 152)
        Me.pnlReason.Name = "pnlReason"
        Me.pnlReason.Size = New System.Drawing.Size(395, 30)
        Me.pnlReason.TabIndex = 5
        Me.pnlReason.Visible = False
        '
        'cmbReason
        '
        Me.cmbReason.BackColor = System.Drawing.Color.White
        Me.cmbReason.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmbReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReason.Font = New System.Drawing.Font("MS UI Gothic", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbReason.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbReason.FormattingEnabled = True
        Me.cmbReason.Location = New System.Drawing.Point(90, 0)
        Me.cmbReason.Name = "cmbReason"
        Me.cmbReason.Size = New System.Drawing.Size(300, 25)
        Me.cmbReason.TabIndex = 0
        '
        'lblH_Reason
        '
        Me.lblH_Reason.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Reason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Reason.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Reason.ForeColor = System.Drawing.Color.White
        Me.lblH_Reason.Location = New System.Drawing.Point(0, 0)
        Me.lblH_Reason.Name = "lblH_Reason"
        Me.lblH_Reason.Size = New System.Drawing.Size(90, 25)
        Me.lblH_Reason.TabIndex = 62
        Me.lblH_Reason.Text = "返戻理由"
        Me.lblH_Reason.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlHeader
        '
        Me.pnlHeader.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlHeader.Controls.Add(Me.lblFormName)
        Me.pnlHeader.Controls.Add(Me.lblDeputy)
        Me.pnlHeader.Controls.Add(Me.lblAcceptTerminal)
        Me.pnlHeader.Controls.Add(Me.lblAcceptPlace)
        Me.pnlHeader.Controls.Add(Me.lblH_AcceptTerminal)
        Me.pnlHeader.Controls.Add(Me.txtAcceptDate)
        Me.pnlHeader.Controls.Add(Me.btnAcceptDate)
        Me.pnlHeader.Controls.Add(Me.lblH_AcceptDate)
        Me.pnlHeader.Controls.Add(Me.lblH_AcceptPlace)
        Me.pnlHeader.Controls.Add(Me.txtBarcode)
        Me.pnlHeader.Controls.Add(Me.lblH_Barcode)
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1020, 82)
        Me.pnlHeader.TabIndex = 0
        '
        'lblFormName
        '
        Me.lblFormName.BackColor = System.Drawing.Color.Transparent
        Me.lblFormName.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFormName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblFormName.Location = New System.Drawing.Point(20, 43)
        Me.lblFormName.Name = "lblFormName"
        Me.lblFormName.Size = New System.Drawing.Size(375, 36)
        Me.lblFormName.TabIndex = 87
        Me.lblFormName.Text = "画面名"
        Me.lblFormName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDeputy
        '
        Me.lblDeputy.AutoSize = True
        Me.lblDeputy.BackColor = System.Drawing.Color.Transparent
        Me.lblDeputy.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDeputy.ForeColor = System.Drawing.Color.White
        Me.lblDeputy.Location = New System.Drawing.Point(500, 47)
        Me.lblDeputy.Name = "lblDeputy"
        Me.lblDeputy.Size = New System.Drawing.Size(109, 19)
        Me.lblDeputy.TabIndex = 86
        Me.lblDeputy.Text = "代理人申込"
        '
        'lblAcceptTerminal
        '
        Me.lblAcceptTerminal.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.lblAcceptTerminal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAcceptTerminal.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAcceptTerminal.Location = New System.Drawing.Point(809, 43)
        Me.lblAcceptTerminal.Name = "lblAcceptTerminal"
        Me.lblAcceptTerminal.Size = New System.Drawing.Size(191, 26)
        Me.lblAcceptTerminal.TabIndex = 4
        Me.lblAcceptTerminal.TabStop = False
        Me.lblAcceptTerminal.Text = "市役所一号機"
        Me.lblAcceptTerminal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAcceptPlace
        '
        Me.lblAcceptPlace.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.lblAcceptPlace.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAcceptPlace.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAcceptPlace.Location = New System.Drawing.Point(809, 14)
        Me.lblAcceptPlace.Name = "lblAcceptPlace"
        Me.lblAcceptPlace.Size = New System.Drawing.Size(191, 26)
        Me.lblAcceptPlace.TabIndex = 3
        Me.lblAcceptPlace.TabStop = False
        Me.lblAcceptPlace.Text = "○○市役所"
        Me.lblAcceptPlace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_AcceptTerminal
        '
        Me.lblH_AcceptTerminal.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AcceptTerminal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AcceptTerminal.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_AcceptTerminal.ForeColor = System.Drawing.Color.White
        Me.lblH_AcceptTerminal.Location = New System.Drawing.Point(720, 43)
        Me.lblH_AcceptTerminal.Name = "lblH_AcceptTerminal"
        Me.lblH_AcceptTerminal.Size = New System.Drawing.Size(90, 26)
        Me.lblH_AcceptTerminal.TabIndex = 18
        Me.lblH_AcceptTerminal.Text = "受付端末"
        Me.lblH_AcceptTerminal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAcceptDate
        '
        Me.txtAcceptDate.BackColor = System.Drawing.Color.White
        Me.txtAcceptDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAcceptDate.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAcceptDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtAcceptDate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtAcceptDate.Location = New System.Drawing.Point(394, 14)
        Me.txtAcceptDate.MaxLength = 20
        Me.txtAcceptDate.Name = "txtAcceptDate"
        Me.txtAcceptDate.Size = New System.Drawing.Size(186, 26)
        Me.txtAcceptDate.TabIndex = 1
        Me.txtAcceptDate.Text = "平成21年12月21日"
        '
        'btnAcceptDate
        '
        Me.btnAcceptDate.BackColor = System.Drawing.Color.White
        Me.btnAcceptDate.BackgroundImage = My.Resources.Resources.ボタン120_30非選択
        Me.btnAcceptDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAcceptDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAcceptDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAcceptDate.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAcceptDate.Location = New System.Drawing.Point(585, 14)
        Me.btnAcceptDate.Name = "btnAcceptDate"
        Me.btnAcceptDate.Size = New System.Drawing.Size(120, 30)
        Me.btnAcceptDate.TabIndex = 2
        Me.btnAcceptDate.Text = "カレンダー"
        Me.btnAcceptDate.UseVisualStyleBackColor = False
        '
        'lblH_AcceptDate
        '
        Me.lblH_AcceptDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AcceptDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AcceptDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_AcceptDate.ForeColor = System.Drawing.Color.White
        Me.lblH_AcceptDate.Location = New System.Drawing.Point(305, 14)
        Me.lblH_AcceptDate.Name = "lblH_AcceptDate"
        Me.lblH_AcceptDate.Size = New System.Drawing.Size(90, 26)
        Me.lblH_AcceptDate.TabIndex = 15
        Me.lblH_AcceptDate.Text = "受付日"
        Me.lblH_AcceptDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_AcceptPlace
        '
        Me.lblH_AcceptPlace.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AcceptPlace.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AcceptPlace.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_AcceptPlace.ForeColor = System.Drawing.Color.White
        Me.lblH_AcceptPlace.Location = New System.Drawing.Point(720, 14)
        Me.lblH_AcceptPlace.Name = "lblH_AcceptPlace"
        Me.lblH_AcceptPlace.Size = New System.Drawing.Size(90, 26)
        Me.lblH_AcceptPlace.TabIndex = 13
        Me.lblH_AcceptPlace.Text = "受付場所"
        Me.lblH_AcceptPlace.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBarcode
        '
        Me.txtBarcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtBarcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBarcode.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBarcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBarcode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBarcode.Location = New System.Drawing.Point(109, 14)
        Me.txtBarcode.MaxLength = 13
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(186, 26)
        Me.txtBarcode.TabIndex = 0
        Me.txtBarcode.Text = "1234567890123"
        '
        'lblH_Barcode
        '
        Me.lblH_Barcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Barcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Barcode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Barcode.ForeColor = System.Drawing.Color.White
        Me.lblH_Barcode.Location = New System.Drawing.Point(20, 14)
        Me.lblH_Barcode.Name = "lblH_Barcode"
        Me.lblH_Barcode.Size = New System.Drawing.Size(90, 26)
        Me.lblH_Barcode.TabIndex = 9
        Me.lblH_Barcode.Text = "バーコード"
        Me.lblH_Barcode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlFamilyStateInfo
        '
        Me.pnlFamilyStateInfo.Controls.Add(Me.lblH_ReprintCount)
        Me.pnlFamilyStateInfo.Controls.Add(Me.lblReprintCount)
        Me.pnlFamilyStateInfo.Controls.Add(Me.chkNotReach)
        Me.pnlFamilyStateInfo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlFamilyStateInfo.Location = New System.Drawing.Point(758, 121)
        Me.pnlFamilyStateInfo.Name = "pnlFamilyStateInfo"
        Me.pnlFamilyStateInfo.Size = New System.Drawing.Size(395, 30)
        Me.pnlFamilyStateInfo.TabIndex = 4
        '
        'lblH_ReprintCount
        '
        Me.lblH_ReprintCount.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ReprintCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ReprintCount.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ReprintCount.ForeColor = System.Drawing.Color.White
        Me.lblH_ReprintCount.Location = New System.Drawing.Point(0, 0)
        Me.lblH_ReprintCount.Name = "lblH_ReprintCount"
        Me.lblH_ReprintCount.Size = New System.Drawing.Size(90, 25)
        Me.lblH_ReprintCount.TabIndex = 93
        Me.lblH_ReprintCount.Text = "再発行回数"
        Me.lblH_ReprintCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblReprintCount
        '
        Me.lblReprintCount.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.lblReprintCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReprintCount.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblReprintCount.Location = New System.Drawing.Point(89, 0)
        Me.lblReprintCount.Name = "lblReprintCount"
        Me.lblReprintCount.Size = New System.Drawing.Size(101, 25)
        Me.lblReprintCount.TabIndex = 64
        Me.lblReprintCount.TabStop = False
        Me.lblReprintCount.Text = "1回"
        Me.lblReprintCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkNotReach
        '
        Me.chkNotReach.AutoSize = True
        Me.chkNotReach.BackColor = System.Drawing.Color.Transparent
        Me.chkNotReach.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkNotReach.Location = New System.Drawing.Point(235, 4)
        Me.chkNotReach.Name = "chkNotReach"
        Me.chkNotReach.Size = New System.Drawing.Size(154, 19)
        Me.chkNotReach.TabIndex = 0
        Me.chkNotReach.Text = "申請勧奨通知不達"
        Me.chkNotReach.UseVisualStyleBackColor = False
        '
        'pnlAgain
        '
        Me.pnlAgain.Controls.Add(Me.cmbAgain)
        Me.pnlAgain.Controls.Add(Me.lblH_Again)
        Me.pnlAgain.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlAgain.Location = New System.Drawing.Point(1021, 88)
        Me.pnlAgain.Name = "pnlAgain"
        Me.pnlAgain.Size = New System.Drawing.Size(395, 30)
        Me.pnlAgain.TabIndex = 6
        Me.pnlAgain.Visible = False
        '
        'cmbAgain
        '
        Me.cmbAgain.BackColor = System.Drawing.Color.White
        Me.cmbAgain.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmbAgain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAgain.Font = New System.Drawing.Font("MS UI Gothic", 12.75!)
        Me.cmbAgain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbAgain.FormattingEnabled = True
        Me.cmbAgain.Location = New System.Drawing.Point(90, 0)
        Me.cmbAgain.Name = "cmbAgain"
        Me.cmbAgain.Size = New System.Drawing.Size(300, 25)
        Me.cmbAgain.TabIndex = 0
        '
        'lblH_Again
        '
        Me.lblH_Again.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Again.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Again.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Again.ForeColor = System.Drawing.Color.White
        Me.lblH_Again.Location = New System.Drawing.Point(0, 0)
        Me.lblH_Again.Name = "lblH_Again"
        Me.lblH_Again.Size = New System.Drawing.Size(90, 25)
        Me.lblH_Again.TabIndex = 62
        Me.lblH_Again.Text = "組み戻し"
        Me.lblH_Again.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlCover1
        '
        Me.pnlCover1.Controls.Add(Me.lblCover)
        Me.pnlCover1.Location = New System.Drawing.Point(0, 121)
        Me.pnlCover1.Name = "pnlCover1"
        Me.pnlCover1.Size = New System.Drawing.Size(1205, 528)
        Me.pnlCover1.TabIndex = 33
        Me.pnlCover1.Visible = False
        '
        'lblCover
        '
        Me.lblCover.BackColor = System.Drawing.Color.White
        Me.lblCover.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCover.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCover.ForeColor = System.Drawing.Color.DimGray
        Me.lblCover.Location = New System.Drawing.Point(419, 144)
        Me.lblCover.Name = "lblCover"
        Me.lblCover.Size = New System.Drawing.Size(360, 240)
        Me.lblCover.TabIndex = 33
        Me.lblCover.Text = "しばらくお待ちください"
        Me.lblCover.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlCover2
        '
        Me.pnlCover2.Location = New System.Drawing.Point(0, 82)
        Me.pnlCover2.Name = "pnlCover2"
        Me.pnlCover2.Size = New System.Drawing.Size(711, 40)
        Me.pnlCover2.TabIndex = 34
        Me.pnlCover2.Visible = False
        '
        'pnlApplicationInfo
        '
        Me.pnlApplicationInfo.Controls.Add(Me.lblH_PaySum)
        Me.pnlApplicationInfo.Controls.Add(Me.lblPaySum)
        Me.pnlApplicationInfo.Controls.Add(Me.lblH_SendNo)
        Me.pnlApplicationInfo.Controls.Add(Me.lblSendNo)
        Me.pnlApplicationInfo.Controls.Add(Me.lblH_LastBarcord)
        Me.pnlApplicationInfo.Controls.Add(Me.lblLastBarcord)
        Me.pnlApplicationInfo.Location = New System.Drawing.Point(30, 415)
        Me.pnlApplicationInfo.Name = "pnlApplicationInfo"
        Me.pnlApplicationInfo.Size = New System.Drawing.Size(681, 24)
        Me.pnlApplicationInfo.TabIndex = 2
        '
        'lblH_PaySum
        '
        Me.lblH_PaySum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblH_PaySum.AutoSize = True
        Me.lblH_PaySum.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PaySum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PaySum.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PaySum.ForeColor = System.Drawing.Color.White
        Me.lblH_PaySum.Location = New System.Drawing.Point(0, 0)
        Me.lblH_PaySum.Margin = New System.Windows.Forms.Padding(0)
        Me.lblH_PaySum.Name = "lblH_PaySum"
        Me.lblH_PaySum.Size = New System.Drawing.Size(93, 23)
        Me.lblH_PaySum.TabIndex = 73
        Me.lblH_PaySum.Text = "購入可能金額"
        Me.lblH_PaySum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPaySum
        '
        Me.lblPaySum.BackColor = System.Drawing.Color.Transparent
        Me.lblPaySum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPaySum.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPaySum.Location = New System.Drawing.Point(93, 0)
        Me.lblPaySum.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPaySum.Name = "lblPaySum"
        Me.lblPaySum.Size = New System.Drawing.Size(100, 23)
        Me.lblPaySum.TabIndex = 0
        Me.lblPaySum.TabStop = False
        Me.lblPaySum.Text = "30,000円"
        Me.lblPaySum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblH_SendNo
        '
        Me.lblH_SendNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_SendNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_SendNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_SendNo.ForeColor = System.Drawing.Color.White
        Me.lblH_SendNo.Location = New System.Drawing.Point(196, 0)
        Me.lblH_SendNo.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblH_SendNo.Name = "lblH_SendNo"
        Me.lblH_SendNo.Size = New System.Drawing.Size(80, 23)
        Me.lblH_SendNo.TabIndex = 78
        Me.lblH_SendNo.Text = "送付番号"
        Me.lblH_SendNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSendNo
        '
        Me.lblSendNo.BackColor = System.Drawing.Color.Transparent
        Me.lblSendNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSendNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSendNo.Location = New System.Drawing.Point(276, 0)
        Me.lblSendNo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSendNo.Name = "lblSendNo"
        Me.lblSendNo.Size = New System.Drawing.Size(150, 23)
        Me.lblSendNo.TabIndex = 2
        Me.lblSendNo.TabStop = False
        Me.lblSendNo.Text = "01234567890123"
        Me.lblSendNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_LastBarcord
        '
        Me.lblH_LastBarcord.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_LastBarcord.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_LastBarcord.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_LastBarcord.ForeColor = System.Drawing.Color.White
        Me.lblH_LastBarcord.Location = New System.Drawing.Point(429, 0)
        Me.lblH_LastBarcord.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblH_LastBarcord.Name = "lblH_LastBarcord"
        Me.lblH_LastBarcord.Size = New System.Drawing.Size(90, 23)
        Me.lblH_LastBarcord.TabIndex = 75
        Me.lblH_LastBarcord.Text = "追跡番号"
        Me.lblH_LastBarcord.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLastBarcord
        '
        Me.lblLastBarcord.BackColor = System.Drawing.Color.Transparent
        Me.lblLastBarcord.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLastBarcord.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLastBarcord.Location = New System.Drawing.Point(519, 0)
        Me.lblLastBarcord.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLastBarcord.Name = "lblLastBarcord"
        Me.lblLastBarcord.Size = New System.Drawing.Size(160, 23)
        Me.lblLastBarcord.TabIndex = 1
        Me.lblLastBarcord.TabStop = False
        Me.lblLastBarcord.Text = "01234567890123"
        Me.lblLastBarcord.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlProgressInfo
        '
        Me.pnlProgressInfo.Controls.Add(Me.lblProgressInfo)
        Me.pnlProgressInfo.Location = New System.Drawing.Point(758, 88)
        Me.pnlProgressInfo.Name = "pnlProgressInfo"
        Me.pnlProgressInfo.Size = New System.Drawing.Size(260, 31)
        Me.pnlProgressInfo.TabIndex = 3
        '
        'lblProgressInfo
        '
        Me.lblProgressInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressInfo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressInfo.ForeColor = System.Drawing.Color.Red
        Me.lblProgressInfo.Location = New System.Drawing.Point(0, 6)
        Me.lblProgressInfo.Name = "lblProgressInfo"
        Me.lblProgressInfo.Size = New System.Drawing.Size(260, 22)
        Me.lblProgressInfo.TabIndex = 0
        Me.lblProgressInfo.Text = "不備理由表示"
        Me.lblProgressInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frm個別受付
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(1200, 720)
        Me.Controls.Add(Me.pnlProgressInfo)
        Me.Controls.Add(Me.pnlApplicationInfo)
        Me.Controls.Add(Me.pnlAgain)
        Me.Controls.Add(Me.pnlFamilyStateInfo)
        Me.Controls.Add(Me.pnlReason)
        Me.Controls.Add(Me.pnlBankInfo)
        Me.Controls.Add(Me.pnlFunction)
        Me.Controls.Add(Me.tabProgressInfo)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlPersonInfo)
        Me.Controls.Add(Me.pnlFamilyInfo)
        Me.Controls.Add(Me.pnlCover2)
        Me.Controls.Add(Me.pnlCover1)
        Me.KeyPreview = True
        Me.Name = "frm個別受付"
        Me.tabProgressInfo.ResumeLayout(False)
        Me.tbpProgressShow.ResumeLayout(False)
        Me.pnlProgressShowP.ResumeLayout(False)
        Me.pnlProgressShowP.PerformLayout()
        Me.pnlProgressShow.ResumeLayout(False)
        Me.pnlProgressShow.PerformLayout()
        Me.tbpProgressShowRepayment.ResumeLayout(False)
        Me.tbpProgressShowRepayment.PerformLayout()
        Me.tbpProgressDate.ResumeLayout(False)
        CType(Me.dgvProgressDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPersonInfo.ResumeLayout(False)
        Me.pnlPersonInfo.PerformLayout()
        Me.pnlRegistrantInfo.ResumeLayout(False)
        Me.pnlFunction.ResumeLayout(False)
        Me.pnlBankInfo.ResumeLayout(False)
        Me.pnlCash.ResumeLayout(False)
        Me.pnlPostOffice.ResumeLayout(False)
        Me.pnlPostOffice.PerformLayout()
        Me.pnlBank.ResumeLayout(False)
        Me.pnlBank.PerformLayout()
        Me.pnlFamilyInfo.ResumeLayout(False)
        CType(Me.dgvFamilyInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlReason.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlFamilyStateInfo.ResumeLayout(False)
        Me.pnlFamilyStateInfo.PerformLayout()
        Me.pnlAgain.ResumeLayout(False)
        Me.pnlCover1.ResumeLayout(False)
        Me.pnlApplicationInfo.ResumeLayout(False)
        Me.pnlApplicationInfo.PerformLayout()
        Me.pnlProgressInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
