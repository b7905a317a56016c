Partial Class frm個別受付
    Inherits PremiumKanri.frm受付系画面ベース

    '''<summary>
    '''デザイナーのサポートに必要なメソッドです。
    ''' コード エディターを使って変更しないでください。
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'lblRelation
        '
        Me.lblRelation.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRelation.Location = New System.Drawing.Point(179, 95)
        Me.lblRelation.Name = "lblRelation"
        Me.lblRelation.Size = New System.Drawing.Size(159, 22)
        Me.lblRelation.TabIndex = 63
        Me.lblRelation.TabStop = False
        Me.lblRelation.Text = "世帯主"
        Me.lblRelation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRelationCode
        '
        Me.lblRelationCode.BackColor = System.Drawing.Color.Transparent
        Me.lblRelationCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRelationCode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRelationCode.Location = New System.Drawing.Point(89, 95)
        Me.lblRelationCode.Name = "lblRelationCode"
        Me.lblRelationCode.Size = New System.Drawing.Size(91, 22)
        Me.lblRelationCode.TabIndex = 62
        Me.lblRelationCode.TabStop = False
        Me.lblRelationCode.Text = "01234"
        Me.lblRelationCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_RelationCode
        '
        Me.lblH_RelationCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_RelationCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_RelationCode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_RelationCode.ForeColor = System.Drawing.Color.White
        Me.lblH_RelationCode.Location = New System.Drawing.Point(0, 95)
        Me.lblH_RelationCode.Name = "lblH_RelationCode"
        Me.lblH_RelationCode.Size = New System.Drawing.Size(90, 22)
        Me.lblH_RelationCode.TabIndex = 61
        Me.lblH_RelationCode.Text = "続柄コード"
        Me.lblH_RelationCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_PersonNo
        '
        Me.lblH_PersonNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PersonNo.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonNo.Location = New System.Drawing.Point(0, 72)
        Me.lblH_PersonNo.Name = "lblH_PersonNo"
        Me.lblH_PersonNo.Size = New System.Drawing.Size(90, 22)
        Me.lblH_PersonNo.TabIndex = 57
        Me.lblH_PersonNo.Text = "宛名番号"
        Me.lblH_PersonNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPersonAge
        '
        Me.lblPersonAge.BackColor = System.Drawing.Color.Transparent
        Me.lblPersonAge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPersonAge.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPersonAge.Location = New System.Drawing.Point(469, 49)
        Me.lblPersonAge.Name = "lblPersonAge"
        Me.lblPersonAge.Size = New System.Drawing.Size(71, 23)
        Me.lblPersonAge.TabIndex = 56
        Me.lblPersonAge.TabStop = False
        Me.lblPersonAge.Text = "99"
        Me.lblPersonAge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_PersonAge
        '
        Me.lblH_PersonAge.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonAge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonAge.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PersonAge.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonAge.Location = New System.Drawing.Point(420, 49)
        Me.lblH_PersonAge.Name = "lblH_PersonAge"
        Me.lblH_PersonAge.Size = New System.Drawing.Size(50, 23)
        Me.lblH_PersonAge.TabIndex = 55
        Me.lblH_PersonAge.Text = "年齢"
        Me.lblH_PersonAge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPersonalSex
        '
        Me.lblPersonalSex.BackColor = System.Drawing.Color.Transparent
        Me.lblPersonalSex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPersonalSex.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPersonalSex.Location = New System.Drawing.Point(337, 49)
        Me.lblPersonalSex.Name = "lblPersonalSex"
        Me.lblPersonalSex.Size = New System.Drawing.Size(71, 23)
        Me.lblPersonalSex.TabIndex = 54
        Me.lblPersonalSex.TabStop = False
        Me.lblPersonalSex.Text = "男"
        Me.lblPersonalSex.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_PersonSex
        '
        Me.lblH_PersonSex.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonSex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonSex.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PersonSex.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonSex.Location = New System.Drawing.Point(288, 49)
        Me.lblH_PersonSex.Name = "lblH_PersonSex"
        Me.lblH_PersonSex.Size = New System.Drawing.Size(50, 23)
        Me.lblH_PersonSex.TabIndex = 53
        Me.lblH_PersonSex.Text = "性別"
        Me.lblH_PersonSex.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPersonBD
        '
        Me.txtPersonBD.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtPersonBD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPersonBD.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPersonBD.ForeColor = System.Drawing.Color.FromArgb(cExcelNameFamilyCodeLength, CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtPersonBD.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPersonBD.Location = New System.Drawing.Point(89, 48)
        Me.txtPersonBD.MaxLength = 20
        Me.txtPersonBD.Name = "txtPersonBD"
        Me.txtPersonBD.Size = New System.Drawing.Size(186, 23)
        Me.txtPersonBD.TabIndex = 2
        Me.txtPersonBD.Text = "昭和21年12月21日"
        '
        'lblH_PersonBD
        '
        Me.lblH_PersonBD.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonBD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonBD.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PersonBD.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonBD.Location = New System.Drawing.Point(0, 48)
        Me.lblH_PersonBD.Name = "lblH_PersonBD"
        Me.lblH_PersonBD.Size = New System.Drawing.Size(90, 23)
        Me.lblH_PersonBD.TabIndex = 51
        Me.lblH_PersonBD.Text = "生年月日"
        Me.lblH_PersonBD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPersonNameKana
        '
        Me.txtPersonNameKana.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtPersonNameKana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPersonNameKana.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPersonNameKana.ForeColor = System.Drawing.Color.FromArgb(cExcelNameFamilyCodeLength, CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtPersonNameKana.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtPersonNameKana.Location = New System.Drawing.Point(89, 0)
        Me.txtPersonNameKana.MaxLength = 120
        Me.txtPersonNameKana.Name = "txtPersonNameKana"
        Me.txtPersonNameKana.Size = New System.Drawing.Size(451, 20)
        Me.txtPersonNameKana.TabIndex = 0
        Me.txtPersonNameKana.Text = "ｱｲｳｴｵｶｷｸｹｺｻｼｽｾｿﾀﾁﾂﾃﾄﾅﾆﾇﾈﾉﾊﾋﾌﾍﾎ"
        '
        'lblH_PersonName
        '
        Me.lblH_PersonName.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PersonName.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonName.Location = New System.Drawing.Point(0, 0)
        Me.lblH_PersonName.Name = "lblH_PersonName"
        Me.lblH_PersonName.Size = New System.Drawing.Size(90, 47)
        Me.lblH_PersonName.TabIndex = 48
        Me.lblH_PersonName.Text = "氏名"
        Me.lblH_PersonName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlFunction
        '
        Me.pnlFunction.Controls.Add(Me.btnF05)
        Me.pnlFunction.Controls.Add(Me.btnF01)
        Me.pnlFunction.Controls.Add(Me.btnF12)
        Me.pnlFunction.Controls.Add(Me.btnF02)
        Me.pnlFunction.Controls.Add(Me.btnF11)
        Me.pnlFunction.Controls.Add(Me.btnF03)
        Me.pnlFunction.Controls.Add(Me.btnF10)
        Me.pnlFunction.Controls.Add(Me.btnF04)
        Me.pnlFunction.Controls.Add(Me.btnF09)
        Me.pnlFunction.Controls.Add(Me.btnF06)
        Me.pnlFunction.Controls.Add(Me.btnF08)
        Me.pnlFunction.Controls.Add(Me.btnF07)
        Me.pnlFunction.Controls.Add(Me.lblH_Function1)
        Me.pnlFunction.Controls.Add(Me.lblH_Function12)
        Me.pnlFunction.Controls.Add(Me.lblH_Function11)
        Me.pnlFunction.Controls.Add(Me.lblH_Function10)
        Me.pnlFunction.Controls.Add(Me.lblH_Function9)
        Me.pnlFunction.Controls.Add(Me.lblH_Function8)
        Me.pnlFunction.Controls.Add(Me.lblH_Function7)
        Me.pnlFunction.Controls.Add(Me.lblH_Function6)
        Me.pnlFunction.Controls.Add(Me.lblH_Function5)
        Me.pnlFunction.Controls.Add(Me.lblH_Function4)
        Me.pnlFunction.Controls.Add(Me.lblH_Function3)
        Me.pnlFunction.Controls.Add(Me.lblH_Function2)
        Me.pnlFunction.Location = New System.Drawing.Point(7, 650)
        Me.pnlFunction.Name = "pnlFunction"
        Me.pnlFunction.Size = New System.Drawing.Size(1186, 70)
        Me.pnlFunction.TabIndex = 10
        '
        'btnF05
        '
        Me.btnF05.BackColor = System.Drawing.Color.White
        Me.btnF05.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnF05.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF05.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF05.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF05.Location = New System.Drawing.Point(403, 20)
        Me.btnF05.Name = "btnF05"
        Me.btnF05.Size = New System.Drawing.Size(90, 40)
        Me.btnF05.TabIndex = 4
        Me.btnF05.Text = "更新" & Global.Microsoft.VisualBasic.ChrW(13)
        Me.btnF05.UseVisualStyleBackColor = False
        '
        'btnF01
        '
        Me.btnF01.BackColor = System.Drawing.Color.White
        Me.btnF01.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnF01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF01.Enabled = False
        Me.btnF01.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF01.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF01.Location = New System.Drawing.Point(3, 20)
        Me.btnF01.Name = "btnF01"
        Me.btnF01.Size = New System.Drawing.Size(90, 40)
        Me.btnF01.TabIndex = 0
        Me.btnF01.UseVisualStyleBackColor = False
        '
        'btnF12
        '
        Me.btnF12.BackColor = System.Drawing.Color.White
        Me.btnF12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnF12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF12.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF12.Location = New System.Drawing.Point(1092, 20)
        Me.btnF12.Name = "btnF12"
        Me.btnF12.Size = New System.Drawing.Size(90, 40)
        Me.btnF12.TabIndex = cExcelNameFamilyCodeLength
        Me.btnF12.Text = "終了" & Global.Microsoft.VisualBasic.ChrW(13)
        Me.btnF12.UseVisualStyleBackColor = False
        '
        'btnF02
        '
        Me.btnF02.BackColor = System.Drawing.Color.White
        Me.btnF02.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnF02.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF02.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF02.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF02.Location = New System.Drawing.Point(100, 20)
        Me.btnF02.Name = "btnF02"
        Me.btnF02.Size = New System.Drawing.Size(90, 40)
        Me.btnF02.TabIndex = 1
        Me.btnF02.Text = "詳細検索"
        Me.btnF02.UseVisualStyleBackColor = False
        '
        'btnF11
        '
        Me.btnF11.BackColor = System.Drawing.Color.White
        Me.btnF11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnF11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF11.Location = New System.Drawing.Point(995, 20)
        Me.btnF11.Name = "btnF11"
        Me.btnF11.Size = New System.Drawing.Size(90, 40)
        Me.btnF11.TabIndex = 10
        Me.btnF11.Text = "日付履歴"
        Me.btnF11.UseVisualStyleBackColor = False
        '
        'btnF03
        '
        Me.btnF03.BackColor = System.Drawing.Color.White
        Me.btnF03.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnF03.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF03.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF03.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF03.Location = New System.Drawing.Point(197, 20)
        Me.btnF03.Name = "btnF03"
        Me.btnF03.Size = New System.Drawing.Size(90, 40)
        Me.btnF03.TabIndex = 2
        Me.btnF03.Text = "カナクリア"
        Me.btnF03.UseVisualStyleBackColor = False
        '
        'btnF10
        '
        Me.btnF10.BackColor = System.Drawing.Color.White
        Me.btnF10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnF10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF10.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF10.Location = New System.Drawing.Point(898, 20)
        Me.btnF10.Name = "btnF10"
        Me.btnF10.Size = New System.Drawing.Size(90, 40)
        Me.btnF10.TabIndex = 9
        Me.btnF10.Text = "画面情報" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "出力"
        Me.btnF10.UseVisualStyleBackColor = False
        '
        'btnF04
        '
        Me.btnF04.BackColor = System.Drawing.Color.White
        Me.btnF04.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnF04.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF04.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF04.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF04.Location = New System.Drawing.Point(294, 20)
        Me.btnF04.Name = "btnF04"
        Me.btnF04.Size = New System.Drawing.Size(90, 40)
        Me.btnF04.TabIndex = 3
        Me.btnF04.Text = "バーコード" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "クリア"
        Me.btnF04.UseVisualStyleBackColor = False
        '
        'btnF09
        '
        Me.btnF09.BackColor = System.Drawing.Color.White
        Me.btnF09.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnF09.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF09.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF09.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF09.Location = New System.Drawing.Point(801, 20)
        Me.btnF09.Name = "btnF09"
        Me.btnF09.Size = New System.Drawing.Size(90, 40)
        Me.btnF09.TabIndex = 8
        Me.btnF09.Text = "申請書画像"
        Me.btnF09.UseVisualStyleBackColor = False
        '
        'btnF06
        '
        Me.btnF06.BackColor = System.Drawing.Color.White
        Me.btnF06.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnF06.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF06.Enabled = False
        Me.btnF06.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF06.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF06.Location = New System.Drawing.Point(500, 20)
        Me.btnF06.Name = "btnF06"
        Me.btnF06.Size = New System.Drawing.Size(90, 40)
        Me.btnF06.TabIndex = 5
        Me.btnF06.Text = "詳細確認" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(検索)"
        Me.btnF06.UseVisualStyleBackColor = False
        '
        'btnF08
        '
        Me.btnF08.BackColor = System.Drawing.Color.White
        Me.btnF08.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnF08.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF08.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF08.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF08.Location = New System.Drawing.Point(693, 20)
        Me.btnF08.Name = "btnF08"
        Me.btnF08.Size = New System.Drawing.Size(90, 40)
        Me.btnF08.TabIndex = 7
        Me.btnF08.Text = "再通知書" & Global.Microsoft.VisualBasic.ChrW(13)
        Me.btnF08.UseVisualStyleBackColor = False
        '
        'btnF07
        '
        Me.btnF07.BackColor = System.Drawing.Color.White
        Me.btnF07.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnF07.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF07.Enabled = False
        Me.btnF07.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF07.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF07.Location = New System.Drawing.Point(597, 20)
        Me.btnF07.Name = "btnF07"
        Me.btnF07.Size = New System.Drawing.Size(90, 40)
        Me.btnF07.TabIndex = 6
        Me.btnF07.Text = "申請書" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ラベル"
        Me.btnF07.UseVisualStyleBackColor = False
        '
        'lblH_Function1
        '
        Me.lblH_Function1.BackColor = System.Drawing.Color.DarkGray
        Me.lblH_Function1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Function1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function1.ForeColor = System.Drawing.Color.Black
        Me.lblH_Function1.Location = New System.Drawing.Point(0, 0)
        Me.lblH_Function1.Name = "lblH_Function1"
        Me.lblH_Function1.Size = New System.Drawing.Size(97, 70)
        Me.lblH_Function1.TabIndex = 117
        Me.lblH_Function1.Text = "F1"
        Me.lblH_Function1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblH_Function12
        '
        Me.lblH_Function12.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblH_Function12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Function12.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function12.ForeColor = System.Drawing.Color.Black
        Me.lblH_Function12.Location = New System.Drawing.Point(1089, 0)
        Me.lblH_Function12.Name = "lblH_Function12"
        Me.lblH_Function12.Size = New System.Drawing.Size(97, 70)
        Me.lblH_Function12.TabIndex = 128
        Me.lblH_Function12.Text = "F12"
        Me.lblH_Function12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblH_Function11
        '
        Me.lblH_Function11.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblH_Function11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Function11.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function11.ForeColor = System.Drawing.Color.Black
        Me.lblH_Function11.Location = New System.Drawing.Point(992, 0)
        Me.lblH_Function11.Name = "lblH_Function11"
        Me.lblH_Function11.Size = New System.Drawing.Size(97, 70)
        Me.lblH_Function11.TabIndex = 127
        Me.lblH_Function11.Text = "F11"
        Me.lblH_Function11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblH_Function10
        '
        Me.lblH_Function10.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblH_Function10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Function10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function10.ForeColor = System.Drawing.Color.Black
        Me.lblH_Function10.Location = New System.Drawing.Point(895, 0)
        Me.lblH_Function10.Name = "lblH_Function10"
        Me.lblH_Function10.Size = New System.Drawing.Size(97, 70)
        Me.lblH_Function10.TabIndex = 126
        Me.lblH_Function10.Text = "F10"
        Me.lblH_Function10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblH_Function9
        '
        Me.lblH_Function9.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblH_Function9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Function9.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function9.ForeColor = System.Drawing.Color.Black
        Me.lblH_Function9.Location = New System.Drawing.Point(798, 0)
        Me.lblH_Function9.Name = "lblH_Function9"
        Me.lblH_Function9.Size = New System.Drawing.Size(97, 70)
        Me.lblH_Function9.TabIndex = 125
        Me.lblH_Function9.Text = "F9"
        Me.lblH_Function9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblH_Function8
        '
        Me.lblH_Function8.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblH_Function8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Function8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function8.ForeColor = System.Drawing.Color.Black
        Me.lblH_Function8.Location = New System.Drawing.Point(690, 0)
        Me.lblH_Function8.Name = "lblH_Function8"
        Me.lblH_Function8.Size = New System.Drawing.Size(97, 70)
        Me.lblH_Function8.TabIndex = 124
        Me.lblH_Function8.Text = "F8"
        Me.lblH_Function8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblH_Function7
        '
        Me.lblH_Function7.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblH_Function7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Function7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function7.ForeColor = System.Drawing.Color.Black
        Me.lblH_Function7.Location = New System.Drawing.Point(594, 0)
        Me.lblH_Function7.Name = "lblH_Function7"
        Me.lblH_Function7.Size = New System.Drawing.Size(97, 70)
        Me.lblH_Function7.TabIndex = 123
        Me.lblH_Function7.Text = "F7"
        Me.lblH_Function7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblH_Function6
        '
        Me.lblH_Function6.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblH_Function6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Function6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function6.ForeColor = System.Drawing.Color.Black
        Me.lblH_Function6.Location = New System.Drawing.Point(497, 0)
        Me.lblH_Function6.Name = "lblH_Function6"
        Me.lblH_Function6.Size = New System.Drawing.Size(97, 70)
        Me.lblH_Function6.TabIndex = 122
        Me.lblH_Function6.Text = "F6"
        Me.lblH_Function6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblH_Function5
        '
        Me.lblH_Function5.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblH_Function5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Function5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function5.ForeColor = System.Drawing.Color.Black
        Me.lblH_Function5.Location = New System.Drawing.Point(400, 0)
        Me.lblH_Function5.Name = "lblH_Function5"
        Me.lblH_Function5.Size = New System.Drawing.Size(97, 70)
        Me.lblH_Function5.TabIndex = 121
        Me.lblH_Function5.Text = "F5"
        Me.lblH_Function5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblH_Function4
        '
        Me.lblH_Function4.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblH_Function4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Function4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function4.ForeColor = System.Drawing.Color.Black
        Me.lblH_Function4.Location = New System.Drawing.Point(291, 0)
        Me.lblH_Function4.Name = "lblH_Function4"
        Me.lblH_Function4.Size = New System.Drawing.Size(97, 70)
        Me.lblH_Function4.TabIndex = 120
        Me.lblH_Function4.Text = "F4"
        Me.lblH_Function4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblH_Function3
        '
        Me.lblH_Function3.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblH_Function3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Function3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function3.ForeColor = System.Drawing.Color.Black
        Me.lblH_Function3.Location = New System.Drawing.Point(194, 0)
        Me.lblH_Function3.Name = "lblH_Function3"
        Me.lblH_Function3.Size = New System.Drawing.Size(97, 70)
        Me.lblH_Function3.TabIndex = 119
        Me.lblH_Function3.Text = "F3"
        Me.lblH_Function3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblH_Function2
        '
        Me.lblH_Function2.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblH_Function2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Function2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function2.ForeColor = System.Drawing.Color.Black
        Me.lblH_Function2.Location = New System.Drawing.Point(97, 0)
        Me.lblH_Function2.Name = "lblH_Function2"
        Me.lblH_Function2.Size = New System.Drawing.Size(97, 70)
        Me.lblH_Function2.TabIndex = 118
        Me.lblH_Function2.Text = "F2"
        Me.lblH_Function2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlBankInfo
        '
        Me.pnlBankInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlBankInfo.Controls.Add(Me.btnDeleteBankInfo)
        Me.pnlBankInfo.Controls.Add(Me.rdoSupplyWayCash)
        Me.pnlBankInfo.Controls.Add(Me.rdoSupplyWayPostOffice)
        Me.pnlBankInfo.Controls.Add(Me.rdoSupplyWayBank)
        Me.pnlBankInfo.Controls.Add(Me.pnlCash)
        Me.pnlBankInfo.Controls.Add(Me.pnlPostOffice)
        Me.pnlBankInfo.Controls.Add(Me.pnlBank)
        Me.pnlBankInfo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlBankInfo.Location = New System.Drawing.Point(742, 185)
        Me.pnlBankInfo.Name = "pnlBankInfo"
        Me.pnlBankInfo.Size = New System.Drawing.Size(430, 225)
        Me.pnlBankInfo.TabIndex = 7
        Me.pnlBankInfo.Visible = False
        '
        'btnDeleteBankInfo
        '
        Me.btnDeleteBankInfo.BackColor = System.Drawing.Color.White
        Me.btnDeleteBankInfo.BackgroundImage = My.Resources.Resources.臨時画面振込背景
        Me.btnDeleteBankInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDeleteBankInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDeleteBankInfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteBankInfo.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.btnDeleteBankInfo.Location = New System.Drawing.Point(300, 195)
        Me.btnDeleteBankInfo.Name = "btnDeleteBankInfo"
        Me.btnDeleteBankInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteBankInfo.Size = New System.Drawing.Size(110, 24)
        Me.btnDeleteBankInfo.TabIndex = 6
        Me.btnDeleteBankInfo.TabStop = False
        Me.btnDeleteBankInfo.Text = "口座情報削除"
        Me.btnDeleteBankInfo.UseVisualStyleBackColor = False
        '
        'rdoSupplyWayCash
        '
        Me.rdoSupplyWayCash.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoSupplyWayCash.BackgroundImage = My.Resources.Resources.ボタン120_30非選択
        Me.rdoSupplyWayCash.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.rdoSupplyWayCash.CheckedBackgroundImage = My.Resources.Resources.ボタン120_30選択
        Me.rdoSupplyWayCash.CheckedForeColor = System.Drawing.Color.Empty
        Me.rdoSupplyWayCash.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoSupplyWayCash.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.rdoSupplyWayCash.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoSupplyWayCash.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoSupplyWayCash.Location = New System.Drawing.Point(286, 18)
        Me.rdoSupplyWayCash.Name = "rdoSupplyWayCash"
        Me.rdoSupplyWayCash.Size = New System.Drawing.Size(120, 28)
        Me.rdoSupplyWayCash.TabIndex = 2
        Me.rdoSupplyWayCash.TabStop = True
        Me.rdoSupplyWayCash.Text = "現金支給"
        Me.rdoSupplyWayCash.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoSupplyWayCash.UseVisualStyleBackColor = True
        '
        'rdoSupplyWayPostOffice
        '
        Me.rdoSupplyWayPostOffice.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoSupplyWayPostOffice.BackgroundImage = My.Resources.Resources.ボタン120_30非選択
        Me.rdoSupplyWayPostOffice.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.rdoSupplyWayPostOffice.CheckedBackgroundImage = My.Resources.Resources.ボタン120_30選択
        Me.rdoSupplyWayPostOffice.CheckedForeColor = System.Drawing.Color.Empty
        Me.rdoSupplyWayPostOffice.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoSupplyWayPostOffice.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.rdoSupplyWayPostOffice.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoSupplyWayPostOffice.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoSupplyWayPostOffice.Location = New System.Drawing.Point(156, 18)
        Me.rdoSupplyWayPostOffice.Name = "rdoSupplyWayPostOffice"
        Me.rdoSupplyWayPostOffice.Size = New System.Drawing.Size(120, 28)
        Me.rdoSupplyWayPostOffice.TabIndex = 1
        Me.rdoSupplyWayPostOffice.TabStop = True
        Me.rdoSupplyWayPostOffice.Text = "ゆうちょ振込"
        Me.rdoSupplyWayPostOffice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoSupplyWayPostOffice.UseVisualStyleBackColor = True
        '
        'rdoSupplyWayBank
        '
        Me.rdoSupplyWayBank.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoSupplyWayBank.BackgroundImage = My.Resources.Resources.ボタン120_30非選択
        Me.rdoSupplyWayBank.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.rdoSupplyWayBank.CheckedBackgroundImage = My.Resources.Resources.ボタン120_30選択
        Me.rdoSupplyWayBank.CheckedForeColor = System.Drawing.Color.Empty
        Me.rdoSupplyWayBank.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoSupplyWayBank.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.rdoSupplyWayBank.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoSupplyWayBank.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoSupplyWayBank.Location = New System.Drawing.Point(26, 18)
        Me.rdoSupplyWayBank.Name = "rdoSupplyWayBank"
        Me.rdoSupplyWayBank.Size = New System.Drawing.Size(120, 28)
        Me.rdoSupplyWayBank.TabIndex = 0
        Me.rdoSupplyWayBank.TabStop = True
        Me.rdoSupplyWayBank.Text = "銀行振込"
        Me.rdoSupplyWayBank.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoSupplyWayBank.UseVisualStyleBackColor = True
        '
        'pnlCash
        '
        Me.pnlCash.BackColor = System.Drawing.Color.Transparent
        Me.pnlCash.Controls.Add(Me.lblH_Cash)
        Me.pnlCash.Location = New System.Drawing.Point(92, 87)
        Me.pnlCash.Name = "pnlCash"
        Me.pnlCash.Size = New System.Drawing.Size(255, 94)
        Me.pnlCash.TabIndex = 5
        '
        'lblH_Cash
        '
        Me.lblH_Cash.BackColor = System.Drawing.Color.Transparent
        Me.lblH_Cash.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Cash.Location = New System.Drawing.Point(3, 24)
        Me.lblH_Cash.Name = "lblH_Cash"
        Me.lblH_Cash.Size = New System.Drawing.Size(249, 43)
        Me.lblH_Cash.TabIndex = 26
        Me.lblH_Cash.Text = "現金での支給を行います。"
        Me.lblH_Cash.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlPostOffice
        '
        Me.pnlPostOffice.BackColor = System.Drawing.Color.Transparent
        Me.pnlPostOffice.Controls.Add(Me.txtBookAccountName)
        Me.pnlPostOffice.Controls.Add(Me.lblH_BookAccountName)
        Me.pnlPostOffice.Controls.Add(Me.txtBookNo1)
        Me.pnlPostOffice.Controls.Add(Me.lblH_BookNo1)
        Me.pnlPostOffice.Controls.Add(Me.txtBookNo0)
        Me.pnlPostOffice.Controls.Add(Me.lblH_BookNo0)
        Me.pnlPostOffice.Location = New System.Drawing.Point(20, 92)
        Me.pnlPostOffice.Name = "pnlPostOffice"
        Me.pnlPostOffice.Size = New System.Drawing.Size(395, 82)
        Me.pnlPostOffice.TabIndex = 4
        '
        'txtBookAccountName
        '
        Me.txtBookAccountName.BackColor = System.Drawing.Color.White
        Me.txtBookAccountName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBookAccountName.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBookAccountName.ForeColor = System.Drawing.Color.FromArgb(cExcelNameFamilyCodeLength, CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBookAccountName.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtBookAccountName.Location = New System.Drawing.Point(89, 57)
        Me.txtBookAccountName.MaxLength = 30
        Me.txtBookAccountName.Name = "txtBookAccountName"
        Me.txtBookAccountName.Size = New System.Drawing.Size(301, 23)
        Me.txtBookAccountName.TabIndex = 2
        Me.txtBookAccountName.Text = "ｱｲｳｴｵｶｷｸｹｺｻｼｽｾｿﾀﾁﾂﾃﾄﾅﾆﾇﾈﾉﾊﾋﾌﾍﾎ"
        '
        'lblH_BookAccountName
        '
        Me.lblH_BookAccountName.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_BookAccountName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_BookAccountName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_BookAccountName.ForeColor = System.Drawing.Color.White
        Me.lblH_BookAccountName.Location = New System.Drawing.Point(0, 57)
        Me.lblH_BookAccountName.Name = "lblH_BookAccountName"
        Me.lblH_BookAccountName.Size = New System.Drawing.Size(90, 22)
        Me.lblH_BookAccountName.TabIndex = 32
        Me.lblH_BookAccountName.Text = "名義人"
        Me.lblH_BookAccountName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBookNo1
        '
        Me.txtBookNo1.BackColor = System.Drawing.Color.White
        Me.txtBookNo1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBookNo1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!)
        Me.txtBookNo1.ForeColor = System.Drawing.Color.FromArgb(cExcelNameFamilyCodeLength, CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBookNo1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBookNo1.Location = New System.Drawing.Point(89, 29)
        Me.txtBookNo1.MaxLength = 8
        Me.txtBookNo1.Name = "txtBookNo1"
        Me.txtBookNo1.Size = New System.Drawing.Size(101, 26)
        Me.txtBookNo1.TabIndex = 1
        Me.txtBookNo1.Text = "01234567"
        Me.txtBookNo1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblH_BookNo1
        '
        Me.lblH_BookNo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_BookNo1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_BookNo1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_BookNo1.ForeColor = System.Drawing.Color.White
        Me.lblH_BookNo1.Location = New System.Drawing.Point(0, 29)
        Me.lblH_BookNo1.Name = "lblH_BookNo1"
        Me.lblH_BookNo1.Size = New System.Drawing.Size(90, 25)
        Me.lblH_BookNo1.TabIndex = 27
        Me.lblH_BookNo1.Text = "番号"
        Me.lblH_BookNo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBookNo0
        '
        Me.txtBookNo0.BackColor = System.Drawing.Color.White
        Me.txtBookNo0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBookNo0.Font = New System.Drawing.Font("MS UI Gothic", 14.25!)
        Me.txtBookNo0.ForeColor = System.Drawing.Color.FromArgb(cExcelNameFamilyCodeLength, CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBookNo0.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBookNo0.Location = New System.Drawing.Point(89, 0)
        Me.txtBookNo0.MaxLength = 5
        Me.txtBookNo0.Name = "txtBookNo0"
        Me.txtBookNo0.Size = New System.Drawing.Size(70, 26)
        Me.txtBookNo0.TabIndex = 0
        Me.txtBookNo0.Text = "01234"
        Me.txtBookNo0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblH_BookNo0
        '
        Me.lblH_BookNo0.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_BookNo0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_BookNo0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_BookNo0.ForeColor = System.Drawing.Color.White
        Me.lblH_BookNo0.Location = New System.Drawing.Point(0, 0)
        Me.lblH_BookNo0.Name = "lblH_BookNo0"
        Me.lblH_BookNo0.Size = New System.Drawing.Size(90, 26)
        Me.lblH_BookNo0.TabIndex = 25
        Me.lblH_BookNo0.Text = "記号"
        Me.lblH_BookNo0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlBank
        '
        Me.pnlBank.BackColor = System.Drawing.Color.Transparent
        Me.pnlBank.Controls.Add(Me.rdoBankItem4)
        Me.pnlBank.Controls.Add(Me.txtAccountName)
        Me.pnlBank.Controls.Add(Me.txtAccountNo)
        Me.pnlBank.Controls.Add(Me.lblBranchName)
        Me.pnlBank.Controls.Add(Me.txtBranchNameNo)
        Me.pnlBank.Controls.Add(Me.lblBankName)
        Me.pnlBank.Controls.Add(Me.txtBankNameNo)
        Me.pnlBank.Controls.Add(Me.rdoBankItem1)
        Me.pnlBank.Controls.Add(Me.rdoBankItem0)
        Me.pnlBank.Controls.Add(Me.lblH_AccountName)
        Me.pnlBank.Controls.Add(Me.lblH_AccountNo)
        Me.pnlBank.Controls.Add(Me.lblH_BranchName)
        Me.pnlBank.Controls.Add(Me.lblH_BankName)
        Me.pnlBank.Controls.Add(Me.lblH_BankItem)
        Me.pnlBank.Location = New System.Drawing.Point(20, 54)
        Me.pnlBank.Name = "pnlBank"
        Me.pnlBank.Size = New System.Drawing.Size(395, 141)
        Me.pnlBank.TabIndex = 3
        '
        'rdoBankItem4
        '
        Me.rdoBankItem4.AutoSize = True
        Me.rdoBankItem4.BackColor = System.Drawing.Color.Transparent
        Me.rdoBankItem4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoBankItem4.Location = New System.Drawing.Point(220, 3)
        Me.rdoBankItem4.Name = "rdoBankItem4"
        Me.rdoBankItem4.Size = New System.Drawing.Size(57, 19)
        Me.rdoBankItem4.TabIndex = 2
        Me.rdoBankItem4.Text = "貯蓄"
        Me.rdoBankItem4.UseVisualStyleBackColor = False
        '
        'txtAccountName
        '
        Me.txtAccountName.BackColor = System.Drawing.Color.White
        Me.txtAccountName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAccountName.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAccountName.ForeColor = System.Drawing.Color.FromArgb(cExcelNameFamilyCodeLength, CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtAccountName.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtAccountName.Location = New System.Drawing.Point(89, 112)
        Me.txtAccountName.MaxLength = 30
        Me.txtAccountName.Name = "txtAccountName"
        Me.txtAccountName.Size = New System.Drawing.Size(301, 23)
        Me.txtAccountName.TabIndex = 6
        Me.txtAccountName.Text = "ｱｲｳｴｵｶｷｸｹｺｻｼｽｾｿﾀﾁﾂﾃﾄﾅﾆﾇﾈﾉﾊﾋﾌﾍﾎ"
        '
        'txtAccountNo
        '
        Me.txtAccountNo.BackColor = System.Drawing.Color.White
        Me.txtAccountNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAccountNo.Font = New System.Drawing.Font("MS UI Gothic", 14.25!)
        Me.txtAccountNo.ForeColor = System.Drawing.Color.FromArgb(cExcelNameFamilyCodeLength, CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtAccountNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtAccountNo.Location = New System.Drawing.Point(89, 84)
        Me.txtAccountNo.MaxLength = 7
        Me.txtAccountNo.Name = "txtAccountNo"
        Me.txtAccountNo.Size = New System.Drawing.Size(101, 26)
        Me.txtAccountNo.TabIndex = 5
        Me.txtAccountNo.Text = "0123456"
        Me.txtAccountNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBranchName
        '
        Me.lblBranchName.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.lblBranchName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBranchName.Location = New System.Drawing.Point(159, 56)
        Me.lblBranchName.Name = "lblBranchName"
        Me.lblBranchName.Size = New System.Drawing.Size(231, 26)
        Me.lblBranchName.TabIndex = 36
        Me.lblBranchName.TabStop = False
        Me.lblBranchName.Text = "2"
        Me.lblBranchName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBranchNameNo
        '
        Me.txtBranchNameNo.BackColor = System.Drawing.Color.White
        Me.txtBranchNameNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBranchNameNo.Font = New System.Drawing.Font("MS UI Gothic", 14.25!)
        Me.txtBranchNameNo.ForeColor = System.Drawing.Color.FromArgb(cExcelNameFamilyCodeLength, CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBranchNameNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBranchNameNo.Location = New System.Drawing.Point(89, 56)
        Me.txtBranchNameNo.MaxLength = 3
        Me.txtBranchNameNo.Name = "txtBranchNameNo"
        Me.txtBranchNameNo.Size = New System.Drawing.Size(71, 26)
        Me.txtBranchNameNo.TabIndex = 4
        Me.txtBranchNameNo.Text = "01234"
        Me.txtBranchNameNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblBankName
        '
        Me.lblBankName.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.lblBankName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBankName.Location = New System.Drawing.Point(159, 28)
        Me.lblBankName.Name = "lblBankName"
        Me.lblBankName.Size = New System.Drawing.Size(231, 26)
        Me.lblBankName.TabIndex = 34
        Me.lblBankName.TabStop = False
        Me.lblBankName.Text = "○○○○○○銀行"
        Me.lblBankName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBankNameNo
        '
        Me.txtBankNameNo.BackColor = System.Drawing.Color.White
        Me.txtBankNameNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBankNameNo.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBankNameNo.ForeColor = System.Drawing.Color.FromArgb(cExcelNameFamilyCodeLength, CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBankNameNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBankNameNo.Location = New System.Drawing.Point(89, 28)
        Me.txtBankNameNo.MaxLength = 4
        Me.txtBankNameNo.Name = "txtBankNameNo"
        Me.txtBankNameNo.Size = New System.Drawing.Size(71, 26)
        Me.txtBankNameNo.TabIndex = 3
        Me.txtBankNameNo.Text = "0123"
        Me.txtBankNameNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rdoBankItem1
        '
        Me.rdoBankItem1.AutoSize = True
        Me.rdoBankItem1.BackColor = System.Drawing.Color.Transparent
        Me.rdoBankItem1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoBankItem1.Location = New System.Drawing.Point(157, 3)
        Me.rdoBankItem1.Name = "rdoBankItem1"
        Me.rdoBankItem1.Size = New System.Drawing.Size(57, 19)
        Me.rdoBankItem1.TabIndex = 1
        Me.rdoBankItem1.Text = "当座"
        Me.rdoBankItem1.UseVisualStyleBackColor = False
        '
        'rdoBankItem0
        '
        Me.rdoBankItem0.AutoSize = True
        Me.rdoBankItem0.BackColor = System.Drawing.Color.Transparent
        Me.rdoBankItem0.Checked = True
        Me.rdoBankItem0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoBankItem0.Location = New System.Drawing.Point(96, 3)
        Me.rdoBankItem0.Name = "rdoBankItem0"
        Me.rdoBankItem0.Size = New System.Drawing.Size(57, 19)
        Me.rdoBankItem0.TabIndex = 0
        Me.rdoBankItem0.TabStop = True
        Me.rdoBankItem0.Text = "普通"
        Me.rdoBankItem0.UseVisualStyleBackColor = False
        '
        'lblH_AccountName
        '
        Me.lblH_AccountName.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AccountName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AccountName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_AccountName.ForeColor = System.Drawing.Color.White
        Me.lblH_AccountName.Location = New System.Drawing.Point(0, 112)
        Me.lblH_AccountName.Name = "lblH_AccountName"
        Me.lblH_AccountName.Size = New System.Drawing.Size(90, 23)
        Me.lblH_AccountName.TabIndex = 30
        Me.lblH_AccountName.Text = "名義人"
        Me.lblH_AccountName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_AccountNo
        '
        Me.lblH_AccountNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AccountNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AccountNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_AccountNo.ForeColor = System.Drawing.Color.White
        Me.lblH_AccountNo.Location = New System.Drawing.Point(0, 84)
        Me.lblH_AccountNo.Name = "lblH_AccountNo"
        Me.lblH_AccountNo.Size = New System.Drawing.Size(90, 26)
        Me.lblH_AccountNo.TabIndex = 29
        Me.lblH_AccountNo.Text = "口座番号"
        Me.lblH_AccountNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_BranchName
        '
        Me.lblH_BranchName.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_BranchName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_BranchName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_BranchName.ForeColor = System.Drawing.Color.White
        Me.lblH_BranchName.Location = New System.Drawing.Point(0, 56)
        Me.lblH_BranchName.Name = "lblH_BranchName"
        Me.lblH_BranchName.Size = New System.Drawing.Size(90, 26)
        Me.lblH_BranchName.TabIndex = 28
        Me.lblH_BranchName.Text = "支店名"
        Me.lblH_BranchName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_BankName
        '
        Me.lblH_BankName.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_BankName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_BankName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_BankName.ForeColor = System.Drawing.Color.White
        Me.lblH_BankName.Location = New System.Drawing.Point(0, 28)
        Me.lblH_BankName.Name = "lblH_BankName"
        Me.lblH_BankName.Size = New System.Drawing.Size(90, 26)
        Me.lblH_BankName.TabIndex = 27
        Me.lblH_BankName.Text = "銀行名"
        Me.lblH_BankName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_BankItem
        '
        Me.lblH_BankItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_BankItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_BankItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_BankItem.ForeColor = System.Drawing.Color.White
        Me.lblH_BankItem.Location = New System.Drawing.Point(0, 0)
        Me.lblH_BankItem.Name = "lblH_BankItem"
        Me.lblH_BankItem.Size = New System.Drawing.Size(90, 26)
        Me.lblH_BankItem.TabIndex = 26
    End Sub
End Class
