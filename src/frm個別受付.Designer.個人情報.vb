Partial Public Class frm個別受付
    Inherits frm受付系画面ベース

#Region "初期化処理"

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblProgressReturn.Size = New System.Drawing.Size(26, 60)
        Me.lblProgressReturn.TabIndex = 56
        Me.lblProgressReturn.Text = "返" & vbCrLf & "戻"
        Me.lblProgressReturn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_Progress4
        '
        Me.lblA_Progress4.AutoSize = True
        Me.lblA_Progress4.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress4.ForeColor = System.Drawing.Color.Black
        Me.lblA_Progress4.Location = New System.Drawing.Point(260, 23)
        Me.lblA_Progress4.Name = "lblA_Progress4"
        Me.lblA_Progress4.Size = New System.Drawing.Size(24, 16)
        Me.lblA_Progress4.TabIndex = 75
        Me.lblA_Progress4.Text = "⇒"
        Me.lblA_Progress4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressExamine
        '
        Me.lblProgressExamine.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblProgressExamine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressExamine.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressExamine.ForeColor = System.Drawing.Color.Black
        Me.lblProgressExamine.Location = New System.Drawing.Point(116, 0)
        Me.lblProgressExamine.Name = "lblProgressExamine"
        Me.lblProgressExamine.Size = New System.Drawing.Size(42, 60)
        Me.lblProgressExamine.TabIndex = 55
        Me.lblProgressExamine.Text = "審査" & vbCrLf & "済み"
        Me.lblProgressExamine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressAccept
        '
        Me.lblProgressAccept.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressAccept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressAccept.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressAccept.ForeColor = System.Drawing.Color.Black
        Me.lblProgressAccept.Location = New System.Drawing.Point(72, 0)
        Me.lblProgressAccept.Name = "lblProgressAccept"
        Me.lblProgressAccept.Size = New System.Drawing.Size(26, 60)
        Me.lblProgressAccept.TabIndex = 54
        Me.lblProgressAccept.Text = "受" & vbCrLf & "付"
        Me.lblProgressAccept.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_Progress0Er
        '
        Me.lblA_Progress0Er.AutoSize = True
        Me.lblA_Progress0Er.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress0Er.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress0Er.ForeColor = System.Drawing.Color.Black
        Me.lblA_Progress0Er.Location = New System.Drawing.Point(13, 59)
        Me.lblA_Progress0Er.Name = "lblA_Progress0Er"
        Me.lblA_Progress0Er.Size = New System.Drawing.Size(20, 19)
        Me.lblA_Progress0Er.TabIndex = 65
        Me.lblA_Progress0Er.Text = "⇓"
        Me.lblA_Progress0Er.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_Progress2Er
        '
        Me.lblA_Progress2Er.AutoSize = True
        Me.lblA_Progress2Er.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress2Er.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress2Er.ForeColor = System.Drawing.Color.Black
        Me.lblA_Progress2Er.Location = New System.Drawing.Point(114, 59)
        Me.lblA_Progress2Er.Name = "lblA_Progress2Er"
        Me.lblA_Progress2Er.Size = New System.Drawing.Size(20, 19)
        Me.lblA_Progress2Er.TabIndex = 66
        Me.lblA_Progress2Er.Text = "⇓"
        Me.lblA_Progress2Er.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_Progress4Er
        '
        Me.lblA_Progress4Er.AutoSize = True
        Me.lblA_Progress4Er.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress4Er.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress4Er.ForeColor = System.Drawing.Color.Black
        Me.lblA_Progress4Er.Location = New System.Drawing.Point(286, 59)
        Me.lblA_Progress4Er.Name = "lblA_Progress4Er"
        Me.lblA_Progress4Er.Size = New System.Drawing.Size(20, 19)
        Me.lblA_Progress4Er.TabIndex = 67
        Me.lblA_Progress4Er.Text = "⇓"
        Me.lblA_Progress4Er.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_Progress1
        '
        Me.lblA_Progress1.AutoSize = True
        Me.lblA_Progress1.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress1.ForeColor = System.Drawing.Color.Black
        Me.lblA_Progress1.Location = New System.Drawing.Point(97, 23)
        Me.lblA_Progress1.Name = "lblA_Progress1"
        Me.lblA_Progress1.Size = New System.Drawing.Size(24, 16)
        Me.lblA_Progress1.TabIndex = 62
        Me.lblA_Progress1.Text = "⇒"
        Me.lblA_Progress1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_Progress2
        '
        Me.lblA_Progress2.AutoSize = True
        Me.lblA_Progress2.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress2.ForeColor = System.Drawing.Color.Black
        Me.lblA_Progress2.Location = New System.Drawing.Point(157, 23)
        Me.lblA_Progress2.Name = "lblA_Progress2"
        Me.lblA_Progress2.Size = New System.Drawing.Size(24, 16)
        Me.lblA_Progress2.TabIndex = 63
        Me.lblA_Progress2.Text = "⇒"
        Me.lblA_Progress2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_Progress2Pd
        '
        Me.lblA_Progress2Pd.AutoSize = True
        Me.lblA_Progress2Pd.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress2Pd.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress2Pd.ForeColor = System.Drawing.Color.Black
        Me.lblA_Progress2Pd.Location = New System.Drawing.Point(143, 59)
        Me.lblA_Progress2Pd.Name = "lblA_Progress2Pd"
        Me.lblA_Progress2Pd.Size = New System.Drawing.Size(20, 19)
        Me.lblA_Progress2Pd.TabIndex = 71
        Me.lblA_Progress2Pd.Text = "⇓"
        Me.lblA_Progress2Pd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_Progress0
        '
        Me.lblA_Progress0.AutoSize = True
        Me.lblA_Progress0.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress0.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress0.ForeColor = System.Drawing.Color.Black
        Me.lblA_Progress0.Location = New System.Drawing.Point(51, 23)
        Me.lblA_Progress0.Name = "lblA_Progress0"
        Me.lblA_Progress0.Size = New System.Drawing.Size(24, 16)
        Me.lblA_Progress0.TabIndex = 52
        Me.lblA_Progress0.Text = "⇒"
        Me.lblA_Progress0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbpProgressShowRepayment
        '
        Me.tbpProgressShowRepayment.BackColor = System.Drawing.Color.White
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblProgressCompleteR)
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblProgressRepaymentFix)
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblProgressCreateRepaymentData)
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblProgressRegRepaymentBankInfo)
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblProgressRepaymentTarget)
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblA_ProgressRepayment3)
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblA_ProgressRepayment1)
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblA_ProgressRepayment0)
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblA_ProgressRepayment2)
        Me.tbpProgressShowRepayment.Location = New System.Drawing.Point(4, 27)
        Me.tbpProgressShowRepayment.Name = "tbpProgressShowRepayment"
        Me.tbpProgressShowRepayment.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpProgressShowRepayment.Size = New System.Drawing.Size(402, 168)
        Me.tbpProgressShowRepayment.TabIndex = 2
        Me.tbpProgressShowRepayment.Text = "進捗状況"
        Me.tbpProgressShowRepayment.UseVisualStyleBackColor = True
        '
        'lblProgressCompleteR
        '
        Me.lblProgressCompleteR.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressCompleteR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressCompleteR.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressCompleteR.ForeColor = System.Drawing.Color.Black
        Me.lblProgressCompleteR.Location = New System.Drawing.Point(62, 16)
        Me.lblProgressCompleteR.Name = "lblProgressCompleteR"
        Me.lblProgressCompleteR.Size = New System.Drawing.Size(50, 60)
        Me.lblProgressCompleteR.TabIndex = 69
        Me.lblProgressCompleteR.Text = "支給" & vbCrLf & "完了"
        Me.lblProgressCompleteR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressRepaymentFix
        '
        Me.lblProgressRepaymentFix.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressRepaymentFix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressRepaymentFix.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressRepaymentFix.ForeColor = System.Drawing.Color.Black
        Me.lblProgressRepaymentFix.Location = New System.Drawing.Point(287, 91)
        Me.lblProgressRepaymentFix.Name = "lblProgressRepaymentFix"
        Me.lblProgressRepaymentFix.Size = New System.Drawing.Size(50, 60)
        Me.lblProgressRepaymentFix.TabIndex = 65
        Me.lblProgressRepaymentFix.Text = "返金" & vbCrLf & "完了"
        Me.lblProgressRepaymentFix.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressCreateRepaymentData
        '
        Me.lblProgressCreateRepaymentData.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressCreateRepaymentData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressCreateRepaymentData.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressCreateRepaymentData.ForeColor = System.Drawing.Color.Black
        Me.lblProgressCreateRepaymentData.Location = New System.Drawing.Point(199, 91)
        Me.lblProgressCreateRepaymentData.Name = "lblProgressCreateRepaymentData"
        Me.lblProgressCreateRepaymentData.Size = New System.Drawing.Size(70, 60)
        Me.lblProgressCreateRepaymentData.TabIndex = 63
        Me.lblProgressCreateRepaymentData.Text = "引き落し" & vbCrLf & "作成"
        Me.lblProgressCreateRepaymentData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressRegRepaymentBankInfo
        '
        Me.lblProgressRegRepaymentBankInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(97, Byte), Integer))
        Me.lblProgressRegRepaymentBankInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressRegRepaymentBankInfo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressRegRepaymentBankInfo.ForeColor = System.Drawing.Color.Black
        Me.lblProgressRegRepaymentBankInfo.Location = New System.Drawing.Point(131, 91)
        Me.lblProgressRegRepaymentBankInfo.Name = "lblProgressRegRepaymentBankInfo"
        Me.lblProgressRegRepaymentBankInfo.Size = New System.Drawing.Size(50, 60)
        Me.lblProgressRegRepaymentBankInfo.TabIndex = 55
        Me.lblProgressRegRepaymentBankInfo.Text = "返金" & vbCrLf & "口座入力"
        Me.lblProgressRegRepaymentBankInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressRepaymentTarget
        '
        Me.lblProgressRepaymentTarget.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.lblProgressRepaymentTarget.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressRepaymentTarget.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressRepaymentTarget.ForeColor = System.Drawing.Color.Black
        Me.lblProgressRepaymentTarget.Location = New System.Drawing.Point(62, 91)
        Me.lblProgressRepaymentTarget.Name = "lblProgressRepaymentTarget"
        Me.lblProgressRepaymentTarget.Size = New System.Drawing.Size(50, 60)
        Me.lblProgressRepaymentTarget.TabIndex = 54
        Me.lblProgressRepaymentTarget.Text = "返金" & vbCrLf & "対象" & vbCrLf & "設定"
        Me.lblProgressRepaymentTarget.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_ProgressRepayment3
        '
        Me.lblA_ProgressRepayment3.AutoSize = True
        Me.lblA_ProgressRepayment3.BackColor = System.Drawing.Color.Transparent
        Me.lblA_ProgressRepayment3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_ProgressRepayment3.ForeColor = System.Drawing.Color.Black
        Me.lblA_ProgressRepayment3.Location = New System.Drawing.Point(268, 113)
        Me.lblA_ProgressRepayment3.Name = "lblA_ProgressRepayment3"
        Me.lblA_ProgressRepayment3.Size = New System.Drawing.Size(24, 16)
        Me.lblA_ProgressRepayment3.TabIndex = 71
        Me.lblA_ProgressRepayment3.Text = "⇒"
        Me.lblA_ProgressRepayment3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_ProgressRepayment1
        '
        Me.lblA_ProgressRepayment1.AutoSize = True
        Me.lblA_ProgressRepayment1.BackColor = System.Drawing.Color.Transparent
        Me.lblA_ProgressRepayment1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_ProgressRepayment1.ForeColor = System.Drawing.Color.Black
        Me.lblA_ProgressRepayment1.Location = New System.Drawing.Point(111, 113)
        Me.lblA_ProgressRepayment1.Name = "lblA_ProgressRepayment1"
        Me.lblA_ProgressRepayment1.Size = New System.Drawing.Size(24, 16)
        Me.lblA_ProgressRepayment1.TabIndex = 70
        Me.lblA_ProgressRepayment1.Text = "⇒"
        Me.lblA_ProgressRepayment1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_ProgressRepayment0
        '
        Me.lblA_ProgressRepayment0.AutoSize = True
        Me.lblA_ProgressRepayment0.BackColor = System.Drawing.Color.Transparent
        Me.lblA_ProgressRepayment0.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_ProgressRepayment0.ForeColor = System.Drawing.Color.Black
        Me.lblA_ProgressRepayment0.Location = New System.Drawing.Point(79, 75)
        Me.lblA_ProgressRepayment0.Name = "lblA_ProgressRepayment0"
        Me.lblA_ProgressRepayment0.Size = New System.Drawing.Size(17, 16)
        Me.lblA_ProgressRepayment0.TabIndex = 64
        Me.lblA_ProgressRepayment0.Text = "⇓"
        Me.lblA_ProgressRepayment0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_ProgressRepayment2
        '
        Me.lblA_ProgressRepayment2.AutoSize = True
        Me.lblA_ProgressRepayment2.BackColor = System.Drawing.Color.Transparent
        Me.lblA_ProgressRepayment2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_ProgressRepayment2.ForeColor = System.Drawing.Color.Black
        Me.lblA_ProgressRepayment2.Location = New System.Drawing.Point(179, 113)
        Me.lblA_ProgressRepayment2.Name = "lblA_ProgressRepayment2"
        Me.lblA_ProgressRepayment2.Size = New System.Drawing.Size(24, 16)
        Me.lblA_ProgressRepayment2.TabIndex = 68
        Me.lblA_ProgressRepayment2.Text = "⇒"
        Me.lblA_ProgressRepayment2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbpProgressDate
        '
        Me.tbpProgressDate.BackColor = System.Drawing.Color.White
        Me.tbpProgressDate.Controls.Add(Me.dgvProgressDate)
        Me.tbpProgressDate.Location = New System.Drawing.Point(4, 27)
        Me.tbpProgressDate.Name = "tbpProgressDate"
        Me.tbpProgressDate.Size = New System.Drawing.Size(402, 168)
        Me.tbpProgressDate.TabIndex = 1
        Me.tbpProgressDate.Text = "日付確認"
        Me.tbpProgressDate.UseVisualStyleBackColor = True
        '
        'dgvProgressDate
        '
        Me.dgvProgressDate.AllowUserToAddRows = False
        Me.dgvProgressDate.AllowUserToDeleteRows = False
        Me.dgvProgressDate.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.dgvProgressDate.CausesValidation = False
        Me.dgvProgressDate.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProgressDate.ColumnHeadersVisible = False
        Me.dgvProgressDate.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(cExcelNameFamilyCodeLength, CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(cExcelNameFamilyCodeLength, CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvProgressDate.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvProgressDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProgressDate.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvProgressDate.EnableHeadersVisualStyles = False
        Me.dgvProgressDate.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.dgvProgressDate.Location = New System.Drawing.Point(0, 0)
        Me.dgvProgressDate.MultiSelect = False
        Me.dgvProgressDate.Name = "dgvProgressDate"
        Me.dgvProgressDate.ReadOnly = True
        Me.dgvProgressDate.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvProgressDate.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvProgressDate.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.dgvProgressDate.RowTemplate.Height = 26
        Me.dgvProgressDate.RowTemplate.ReadOnly = True
        Me.dgvProgressDate.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvProgressDate.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvProgressDate.ShowCellErrors = False
        Me.dgvProgressDate.ShowEditingIcon = False
        Me.dgvProgressDate.ShowRowErrors = False
        Me.dgvProgressDate.Size = New System.Drawing.Size(402, 168)
        Me.dgvProgressDate.TabIndex = 34
        '
        'Column1
        '
        Me.Column1.HeaderText = ""
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 187
        '
        'pnlPersonInfo
        '
        Me.pnlPersonInfo.Controls.Add(Me.chkDeputyApply)
        Me.pnlPersonInfo.Controls.Add(Me.lblHasLastPayment)
        Me.pnlPersonInfo.Controls.Add(Me.chkRescission)
        Me.pnlPersonInfo.Controls.Add(Me.lblPublicServant)
        Me.pnlPersonInfo.Controls.Add(Me.txtPersonNo)
        Me.pnlPersonInfo.Controls.Add(Me.chkRepayment)
        Me.pnlPersonInfo.Controls.Add(Me.lblDV)
        Me.pnlPersonInfo.Controls.Add(Me.cmbAddItem)
        Me.pnlPersonInfo.Controls.Add(Me.lblAddItem)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_AddItem)
        Me.pnlPersonInfo.Controls.Add(Me.txtPersonName)
        Me.pnlPersonInfo.Controls.Add(Me.pnlRegistrantInfo)
        Me.pnlPersonInfo.Controls.Add(Me.btnSearch)
        Me.pnlPersonInfo.Controls.Add(Me.btnAccept)
        Me.pnlPersonInfo.Controls.Add(Me.chkDecline)
        Me.pnlPersonInfo.Controls.Add(Me.lblTelNo)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_TelNo)
        Me.pnlPersonInfo.Controls.Add(Me.lblAddress1)
        Me.pnlPersonInfo.Controls.Add(Me.lblAddress0)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_Address)
        Me.pnlPersonInfo.Controls.Add(Me.lblAddressCode)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_AddressCode)
        Me.pnlPersonInfo.Controls.Add(Me.lblZip)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_Zip)
        Me.pnlPersonInfo.Controls.Add(Me.lblRelation)
        Me.pnlPersonInfo.Controls.Add(Me.lblRelationCode)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_RelationCode)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_PersonNo)
        Me.pnlPersonInfo.Controls.Add(Me.lblPersonAge)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_PersonAge)
        Me.pnlPersonInfo.Controls.Add(Me.lblPersonalSex)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_PersonSex)
        Me.pnlPersonInfo.Controls.Add(Me.txtPersonBD)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_PersonBD)
        Me.pnlPersonInfo.Controls.Add(Me.txtPersonNameKana)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_PersonName)
        Me.pnlPersonInfo.Location = New System.Drawing.Point(30, 88)
        Me.pnlPersonInfo.Name = "pnlPersonInfo"
        Me.pnlPersonInfo.Size = New System.Drawing.Size(681, 326)
        Me.pnlPersonInfo.TabIndex = 1
        '
        'chkDeputyApply
        '
        Me.chkDeputyApply.BackColor = System.Drawing.Color.Transparent
        Me.chkDeputyApply.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkDeputyApply.Location = New System.Drawing.Point(228, 74)
        Me.chkDeputyApply.Name = "chkDeputyApply"
        Me.chkDeputyApply.Size = New System.Drawing.Size(110, 19)
        Me.chkDeputyApply.TabIndex = 5
        Me.chkDeputyApply.Text = "代理人申請"
        Me.chkDeputyApply.UseVisualStyleBackColor = False
        '
        'lblHasLastPayment
        '
        Me.lblHasLastPayment.BackColor = System.Drawing.Color.Transparent
        Me.lblHasLastPayment.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHasLastPayment.ForeColor = System.Drawing.Color.Red
        Me.lblHasLastPayment.Location = New System.Drawing.Point(548, 302)
        Me.lblHasLastPayment.Name = "lblHasLastPayment"
        Me.lblHasLastPayment.Size = New System.Drawing.Size(132, 22)
        Me.lblHasLastPayment.TabIndex = 91
        Me.lblHasLastPayment.Text = "前年度の給付実績あり"
        Me.lblHasLastPayment.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkRescission
        '
        Me.chkRescission.BackColor = System.Drawing.Color.Transparent
        Me.chkRescission.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkRescission.Location = New System.Drawing.Point(360, 98)
        Me.chkRescission.Name = "chkRescission"
        Me.chkRescission.Size = New System.Drawing.Size(75, 19)
        Me.chkRescission.TabIndex = 7
        Me.chkRescission.Text = "不支給"
        Me.chkRescission.UseVisualStyleBackColor = False
        '
        'lblPublicServant
        '
        Me.lblPublicServant.BackColor = System.Drawing.Color.Transparent
        Me.lblPublicServant.Font = New System.Drawing.Font("MS UI Gothic", 21.75!, System.Drawing.FontStyle.Bold)
        Me.lblPublicServant.Location = New System.Drawing.Point(575, 145)
        Me.lblPublicServant.Name = "lblPublicServant"
        Me.lblPublicServant.Size = New System.Drawing.Size(105, 50)
        Me.lblPublicServant.TabIndex = 90
        Me.lblPublicServant.Text = TEXT_PERSON_ATTRIBUTE_PUBLIC
        Me.lblPublicServant.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPersonNo
        '
        Me.txtPersonNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtPersonNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPersonNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.txtPersonNo.ForeColor = System.Drawing.Color.FromArgb(cExcelNameFamilyCodeLength, CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtPersonNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPersonNo.Location = New System.Drawing.Point(89, 72)
        Me.txtPersonNo.MaxLength = 13
        Me.txtPersonNo.Name = "txtPersonNo"
        Me.txtPersonNo.Size = New System.Drawing.Size(121, 22)
        Me.txtPersonNo.TabIndex = 3
        Me.txtPersonNo.Text = "1234567890123"
        Me.txtPersonNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkRepayment
        '
        Me.chkRepayment.BackColor = System.Drawing.Color.Transparent
        Me.chkRepayment.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkRepayment.Location = New System.Drawing.Point(444, 86)
        Me.chkRepayment.Name = "chkRepayment"
        Me.chkRepayment.Size = New System.Drawing.Size(92, 19)
        Me.chkRepayment.TabIndex = 8
        Me.chkRepayment.Text = "返金対象"
        Me.chkRepayment.UseVisualStyleBackColor = False
        '
        'lblDV
        '
        Me.lblDV.BackColor = System.Drawing.Color.Transparent
        Me.lblDV.Font = New System.Drawing.Font("MS UI Gothic", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDV.ForeColor = System.Drawing.Color.Red
        Me.lblDV.Location = New System.Drawing.Point(575, 90)
        Me.lblDV.Name = "lblDV"
        Me.lblDV.Size = New System.Drawing.Size(105, 50)
        Me.lblDV.TabIndex = 89
        Me.lblDV.Text = "DV"
        Me.lblDV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbAddItem
        '
        Me.cmbAddItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmbAddItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAddItem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbAddItem.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbAddItem.ForeColor = System.Drawing.Color.Red
        Me.cmbAddItem.FormattingEnabled = True
        Me.cmbAddItem.Location = New System.Drawing.Point(345, 188)
        Me.cmbAddItem.Name = "cmbAddItem"
        Me.cmbAddItem.Size = New System.Drawing.Size(193, 20)
        Me.cmbAddItem.TabIndex = 9
        Me.cmbAddItem.Visible = False
        '
        'lblAddItem
        '
        Me.lblAddItem.BackColor = System.Drawing.Color.Transparent
        Me.lblAddItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAddItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAddItem.ForeColor = System.Drawing.Color.Red
        Me.lblAddItem.Location = New System.Drawing.Point(344, 186)
        Me.lblAddItem.Name = "lblAddItem"
        Me.lblAddItem.Size = New System.Drawing.Size(196, 23)
        Me.lblAddItem.TabIndex = 87
        Me.lblAddItem.TabStop = False
        Me.lblAddItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAddItem.Visible = False
        '
        'lblH_AddItem
        '
        Me.lblH_AddItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AddItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AddItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_AddItem.ForeColor = System.Drawing.Color.White
        Me.lblH_AddItem.Location = New System.Drawing.Point(255, 186)
        Me.lblH_AddItem.Name = "lblH_AddItem"
        Me.lblH_AddItem.Size = New System.Drawing.Size(90, 23)
        Me.lblH_AddItem.TabIndex = 86
        Me.lblH_AddItem.Text = "加算対象"
        Me.lblH_AddItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblH_AddItem.Visible = False
        '
        'txtPersonName
        '
        Me.txtPersonName.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtPersonName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPersonName.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPersonName.ForeColor = System.Drawing.Color.FromArgb(cExcelNameFamilyCodeLength, CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtPersonName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtPersonName.Location = New System.Drawing.Point(89, 19)
        Me.txtPersonName.MaxLength = 100
        Me.txtPersonName.Name = "txtPersonName"
        Me.txtPersonName.Size = New System.Drawing.Size(451, 28)
        Me.txtPersonName.TabIndex = 1
        Me.txtPersonName.Text = "あいうえおかきくけこさしすせそたちつてと"
        '
        'pnlRegistrantInfo
        '
        Me.pnlRegistrantInfo.Controls.Add(Me.lblSendName)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblH_SendName)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblClassification)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblH_Classification)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblMoveAddress1)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblMoveAddress0)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblH_MoveAddress)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblDelete)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblDeleteCode)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblH_Delete)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblDeleteDate)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblH_DeleteDate)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblRegistrantDate)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblH_RegistrantDate)
        Me.pnlRegistrantInfo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlRegistrantInfo.Location = New System.Drawing.Point(0, 211)
        Me.pnlRegistrantInfo.Name = "pnlRegistrantInfo"
        Me.pnlRegistrantInfo.Size = New System.Drawing.Size(542, 115)
        Me.pnlRegistrantInfo.TabIndex = 84
        '
        'lblSendName
        '
        Me.lblSendName.BackColor = System.Drawing.Color.Transparent
        Me.lblSendName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSendName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSendName.Location = New System.Drawing.Point(89, 46)
        Me.lblSendName.Name = "lblSendName"
        Me.lblSendName.Size = New System.Drawing.Size(452, 23)
        Me.lblSendName.TabIndex = 60
        Me.lblSendName.TabStop = False
        Me.lblSendName.Text = "あいうえおかきくけこさしすせそたちつてと"
        Me.lblSendName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_SendName
        '
        Me.lblH_SendName.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_SendName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_SendName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_SendName.ForeColor = System.Drawing.Color.White
        Me.lblH_SendName.Location = New System.Drawing.Point(0, 46)
        Me.lblH_SendName.Name = "lblH_SendName"
        Me.lblH_SendName.Size = New System.Drawing.Size(90, 23)
        Me.lblH_SendName.TabIndex = 59
        Me.lblH_SendName.Text = "送付先宛名"
        Me.lblH_SendName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClassification
        '
        Me.lblClassification.BackColor = System.Drawing.Color.Transparent
        Me.lblClassification.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClassification.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblClassification.Location = New System.Drawing.Point(344, 0)
        Me.lblClassification.Name = "lblClassification"
        Me.lblClassification.Size = New System.Drawing.Size(100, 22)
        Me.lblClassification.TabIndex = 58
        Me.lblClassification.TabStop = False
        Me.lblClassification.Text = "日本人"
        Me.lblClassification.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_Classification
        '
        Me.lblH_Classification.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Classification.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Classification.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Classification.ForeColor = System.Drawing.Color.White
        Me.lblH_Classification.Location = New System.Drawing.Point(255, 0)
        Me.lblH_Classification.Name = "lblH_Classification"
        Me.lblH_Classification.Size = New System.Drawing.Size(90, 22)
        Me.lblH_Classification.TabIndex = 57
        Me.lblH_Classification.Text = "住民区分"
        Me.lblH_Classification.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMoveAddress1
        '
        Me.lblMoveAddress1.BackColor = System.Drawing.Color.Transparent
        Me.lblMoveAddress1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMoveAddress1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMoveAddress1.Location = New System.Drawing.Point(89, 92)
        Me.lblMoveAddress1.Name = "lblMoveAddress1"
        Me.lblMoveAddress1.Size = New System.Drawing.Size(452, 22)
        Me.lblMoveAddress1.TabIndex = 56
        Me.lblMoveAddress1.TabStop = False
        Me.lblMoveAddress1.Text = "あいうえおかきくけこさしすせそたちつてと"
        Me.lblMoveAddress1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMoveAddress0
        '
        Me.lblMoveAddress0.BackColor = System.Drawing.Color.Transparent
        Me.lblMoveAddress0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMoveAddress0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMoveAddress0.Location = New System.Drawing.Point(89, 70)
        Me.lblMoveAddress0.Name = "lblMoveAddress0"
        Me.lblMoveAddress0.Size = New System.Drawing.Size(452, 23)
        Me.lblMoveAddress0.TabIndex = 55
        Me.lblMoveAddress0.TabStop = False
        Me.lblMoveAddress0.Text = "あいうえおかきくけこさしすせそたちつてと"
        Me.lblMoveAddress0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_MoveAddress
        '
        Me.lblH_MoveAddress.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_MoveAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_MoveAddress.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_MoveAddress.ForeColor = System.Drawing.Color.White
        Me.lblH_MoveAddress.Location = New System.Drawing.Point(0, 70)
        Me.lblH_MoveAddress.Name = "lblH_MoveAddress"
        Me.lblH_MoveAddress.Size = New System.Drawing.Size(90, 44)
        Me.lblH_MoveAddress.TabIndex = 54
        Me.lblH_MoveAddress.Text = "転出先" & vbCrLf & "(送付先)"
        Me.lblH_MoveAddress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDelete
        '
        Me.lblDelete.BackColor = System.Drawing.Color.Transparent
        Me.lblDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDelete.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDelete.Location = New System.Drawing.Point(404, 23)
        Me.lblDelete.Name = "lblDelete"
        Me.lblDelete.Size = New System.Drawing.Size(137, 22)
        Me.lblDelete.TabIndex = 53
        Me.lblDelete.TabStop = False
        Me.lblDelete.Text = "職権消除"
        Me.lblDelete.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDeleteCode
        '
        Me.lblDeleteCode.BackColor = System.Drawing.Color.Transparent
        Me.lblDeleteCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDeleteCode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDeleteCode.Location = New System.Drawing.Point(344, 23)
        Me.lblDeleteCode.Name = "lblDeleteCode"
        Me.lblDeleteCode.Size = New System.Drawing.Size(61, 22)
        Me.lblDeleteCode.TabIndex = 52
        Me.lblDeleteCode.TabStop = False
        Me.lblDeleteCode.Text = "0"
        Me.lblDeleteCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_Delete
        '
        Me.lblH_Delete.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Delete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Delete.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Delete.ForeColor = System.Drawing.Color.White
        Me.lblH_Delete.Location = New System.Drawing.Point(255, 23)
        Me.lblH_Delete.Name = "lblH_Delete"
        Me.lblH_Delete.Size = New System.Drawing.Size(90, 22)
        Me.lblH_Delete.TabIndex = 51
        Me.lblH_Delete.Text = "消除事由"
        Me.lblH_Delete.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDeleteDate
        '
        Me.lblDeleteDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDeleteDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDeleteDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDeleteDate.Location = New System.Drawing.Point(89, 23)
        Me.lblDeleteDate.Name = "lblDeleteDate"
        Me.lblDeleteDate.Size = New System.Drawing.Size(161, 22)
        Me.lblDeleteDate.TabIndex = 50
        Me.lblDeleteDate.TabStop = False
        Me.lblDeleteDate.Text = "平成21年12月21日"
        Me.lblDeleteDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_DeleteDate
        '
        Me.lblH_DeleteDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_DeleteDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_DeleteDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_DeleteDate.ForeColor = System.Drawing.Color.White
        Me.lblH_DeleteDate.Location = New System.Drawing.Point(0, 23)
        Me.lblH_DeleteDate.Name = "lblH_DeleteDate"
        Me.lblH_DeleteDate.Size = New System.Drawing.Size(90, 22)
        Me.lblH_DeleteDate.TabIndex = 49
        Me.lblH_DeleteDate.Text = "消除日"
        Me.lblH_DeleteDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRegistrantDate
        '
        Me.lblRegistrantDate.BackColor = System.Drawing.Color.Transparent
        Me.lblRegistrantDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRegistrantDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRegistrantDate.Location = New System.Drawing.Point(89, 0)
        Me.lblRegistrantDate.Name = "lblRegistrantDate"
        Me.lblRegistrantDate.Size = New System.Drawing.Size(161, 22)
        Me.lblRegistrantDate.TabIndex = 48
        Me.lblRegistrantDate.TabStop = False
        Me.lblRegistrantDate.Text = "平成21年12月21日"
        Me.lblRegistrantDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_RegistrantDate
        '
        Me.lblH_RegistrantDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_RegistrantDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_RegistrantDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_RegistrantDate.ForeColor = System.Drawing.Color.White
        Me.lblH_RegistrantDate.Location = New System.Drawing.Point(0, 0)
        Me.lblH_RegistrantDate.Name = "lblH_RegistrantDate"
        Me.lblH_RegistrantDate.Size = New System.Drawing.Size(90, 22)
        Me.lblH_RegistrantDate.TabIndex = 47
        Me.lblH_RegistrantDate.Text = "住民日"
        Me.lblH_RegistrantDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.White
        Me.btnSearch.BackgroundImage = My.Resources.Resources.検索ボタン
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.btnSearch.Image = My.Resources.Resources.検索ボタン用アイコン
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.Location = New System.Drawing.Point(575, 12)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(105, 75)
        Me.btnSearch.TabIndex = 4
        Me.btnSearch.Text = "検索"
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'btnAccept
        '
        Me.btnAccept.BackColor = System.Drawing.Color.White
        Me.btnAccept.BackgroundImage = My.Resources.Resources.受付ボタン
        Me.btnAccept.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAccept.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAccept.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAccept.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAccept.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnAccept.Location = New System.Drawing.Point(574, 218)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Padding = New System.Windows.Forms.Padding(0, 0, 25, 0)
        Me.btnAccept.Size = New System.Drawing.Size(105, 75)
        Me.btnAccept.TabIndex = 10
        Me.btnAccept.Text = "受付"
        Me.btnAccept.UseVisualStyleBackColor = False
        '
        'chkDecline
        '
        Me.chkDecline.BackColor = System.Drawing.Color.Transparent
        Me.chkDecline.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkDecline.Location = New System.Drawing.Point(360, 86)
        Me.chkDecline.Name = "chkDecline"
        Me.chkDecline.Size = New System.Drawing.Size(58, 19)
        Me.chkDecline.TabIndex = 6
        Me.chkDecline.Text = "辞退"
        Me.chkDecline.UseVisualStyleBackColor = False
        '
        'lblTelNo
        '
        Me.lblTelNo.BackColor = System.Drawing.Color.Transparent
        Me.lblTelNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTelNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTelNo.Location = New System.Drawing.Point(89, 186)
        Me.lblTelNo.Name = "lblTelNo"
        Me.lblTelNo.Size = New System.Drawing.Size(161, 23)
        Me.lblTelNo.TabIndex = 72
        Me.lblTelNo.TabStop = False
        Me.lblTelNo.Text = "090-9999-9999"
        Me.lblTelNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_TelNo
        '
        Me.lblH_TelNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_TelNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_TelNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_TelNo.ForeColor = System.Drawing.Color.White
        Me.lblH_TelNo.Location = New System.Drawing.Point(0, 186)
        Me.lblH_TelNo.Name = "lblH_TelNo"
        Me.lblH_TelNo.Size = New System.Drawing.Size(90, 23)
        Me.lblH_TelNo.TabIndex = 71
        Me.lblH_TelNo.Text = "電話番号"
        Me.lblH_TelNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAddress1
        '
        Me.lblAddress1.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAddress1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAddress1.Location = New System.Drawing.Point(89, 163)
        Me.lblAddress1.Name = "lblAddress1"
        Me.lblAddress1.Size = New System.Drawing.Size(451, 22)
        Me.lblAddress1.TabIndex = 70
        Me.lblAddress1.TabStop = False
        Me.lblAddress1.Text = "あいうえおかきくけこさしすせそたちつてと"
        Me.lblAddress1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAddress0
        '
        Me.lblAddress0.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAddress0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAddress0.Location = New System.Drawing.Point(89, 141)
        Me.lblAddress0.Name = "lblAddress0"
        Me.lblAddress0.Size = New System.Drawing.Size(451, 23)
        Me.lblAddress0.TabIndex = 69
        Me.lblAddress0.TabStop = False
        Me.lblAddress0.Text = "あいうえおかきくけこさしすせそたちつてと"
        Me.lblAddress0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_Address
        '
        Me.lblH_Address.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Address.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Address.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Address.ForeColor = System.Drawing.Color.White
        Me.lblH_Address.Location = New System.Drawing.Point(0, 141)
        Me.lblH_Address.Name = "lblH_Address"
        Me.lblH_Address.Size = New System.Drawing.Size(90, 44)
        Me.lblH_Address.TabIndex = 68
        Me.lblH_Address.Text = "住所"
        Me.lblH_Address.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAddressCode
        '
        Me.lblAddressCode.BackColor = System.Drawing.Color.Transparent
        Me.lblAddressCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAddressCode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAddressCode.Location = New System.Drawing.Point(304, 118)
        Me.lblAddressCode.Name = "lblAddressCode"
        Me.lblAddressCode.Size = New System.Drawing.Size(236, 22)
        Me.lblAddressCode.TabIndex = 67
        Me.lblAddressCode.TabStop = False
        Me.lblAddressCode.Text = "01234567890123456789"
        Me.lblAddressCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_AddressCode
        '
        Me.lblH_AddressCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AddressCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AddressCode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_AddressCode.ForeColor = System.Drawing.Color.White
        Me.lblH_AddressCode.Location = New System.Drawing.Point(215, 118)
        Me.lblH_AddressCode.Name = "lblH_AddressCode"
        Me.lblH_AddressCode.Size = New System.Drawing.Size(90, 22)
        Me.lblH_AddressCode.TabIndex = 66
        Me.lblH_AddressCode.Text = "住所コード"
        Me.lblH_AddressCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblZip
        '
        Me.lblZip.BackColor = System.Drawing.Color.Transparent
        Me.lblZip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZip.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblZip.Location = New System.Drawing.Point(89, 118)
        Me.lblZip.Name = "lblZip"
        Me.lblZip.Size = New System.Drawing.Size(121, 22)
        Me.lblZip.TabIndex = 65
        Me.lblZip.TabStop = False
        Me.lblZip.Text = "123-4567"
        Me.lblZip.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_Zip
        '
        Me.lblH_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Zip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Zip.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Zip.ForeColor = System.Drawing.Color.White
        Me.lblH_Zip.Location = New System.Drawing.Point(0, 118)
        Me.lblH_Zip.Name = "lblH_Zip"
        Me.lblH_Zip.Size = New System.Drawing.Size(90, 22)
        Me.lblH_Zip.TabIndex = 64
        Me.lblH_Zip.Text = "郵便番号"
        Me.lblH_Zip.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRelation
        '
        Me.lblRelation.BackColor = System.Drawing.Color.Transparent
        Me.lblRelation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    End Sub

#End Region

End Class
