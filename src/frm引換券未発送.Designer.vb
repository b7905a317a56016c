<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm引換券未発送
    Inherits PremiumKanri.frm個別受付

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
        Me.SuspendLayout()
        '
        'lblAcceptDate
        '
        Me.lblAcceptDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAcceptDate.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAcceptDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblAcceptDate.Location = New System.Drawing.Point(394, 14)
        Me.lblAcceptDate.Size = New System.Drawing.Size(186, 26)
        Me.lblAcceptDate.TabIndex = 88
        '
        'lblDecline
        '
        Me.lblDecline.BackColor = System.Drawing.Color.Transparent
        Me.lblDecline.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDecline.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblDecline.Location = New System.Drawing.Point(363, 86)
        Me.lblDecline.Size = New System.Drawing.Size(55, 19)
        Me.lblDecline.TabIndex = 92
        Me.lblDecline.Text = "辞退"
        Me.lblDecline.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRescission
        '
        Me.lblRescission.BackColor = System.Drawing.Color.Transparent
        Me.lblRescission.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRescission.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblRescission.Location = New System.Drawing.Point(363, 86)
        Me.lblRescission.Size = New System.Drawing.Size(72, 19)
        Me.lblRescission.TabIndex = 93
        Me.lblRescission.Text = "不支給"
        Me.lblRescission.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRepayment
        '
        Me.lblRepayment.BackColor = System.Drawing.Color.Transparent
        Me.lblRepayment.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRepayment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblRepayment.Location = New System.Drawing.Point(447, 86)
        Me.lblRepayment.Size = New System.Drawing.Size(89, 19)
        Me.lblRepayment.TabIndex = 94
        Me.lblRepayment.Text = "返金対象"
        Me.lblRepayment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNotReach
        '
        Me.lblNotReach.BackColor = System.Drawing.Color.Transparent
        Me.lblNotReach.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNotReach.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblNotReach.Location = New System.Drawing.Point(238, 4)
        Me.lblNotReach.Size = New System.Drawing.Size(151, 19)
        Me.lblNotReach.TabIndex = 94
        Me.lblNotReach.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBankItem0
        '
        Me.lblBankItem0.BackColor = System.Drawing.Color.Transparent
        Me.lblBankItem0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBankItem0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblBankItem0.Location = New System.Drawing.Point(99, 3)
        Me.lblBankItem0.Size = New System.Drawing.Size(54, 19)
        Me.lblBankItem0.TabIndex = 37
        Me.lblBankItem0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBankItem1
        '
        Me.lblBankItem1.BackColor = System.Drawing.Color.Transparent
        Me.lblBankItem1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBankItem1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblBankItem1.Location = New System.Drawing.Point(160, 3)
        Me.lblBankItem1.Size = New System.Drawing.Size(54, 19)
        Me.lblBankItem1.TabIndex = 38
        Me.lblBankItem1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBankItem4
        '
        Me.lblBankItem4.BackColor = System.Drawing.Color.Transparent
        Me.lblBankItem4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBankItem4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblBankItem4.Location = New System.Drawing.Point(223, 3)
        Me.lblBankItem4.Size = New System.Drawing.Size(54, 19)
        Me.lblBankItem4.TabIndex = 39
        Me.lblBankItem4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBankNameNo
        '
        Me.lblBankNameNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBankNameNo.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBankNameNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblBankNameNo.Location = New System.Drawing.Point(89, 28)
        Me.lblBankNameNo.Size = New System.Drawing.Size(71, 26)
        Me.lblBankNameNo.TabIndex = 40
        Me.lblBankNameNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBranchNameNo
        '
        Me.lblBranchNameNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBranchNameNo.Font = New System.Drawing.Font("MS UI Gothic", 14.25!)
        Me.lblBranchNameNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblBranchNameNo.Location = New System.Drawing.Point(89, 56)
        Me.lblBranchNameNo.Size = New System.Drawing.Size(71, 26)
        Me.lblBranchNameNo.TabIndex = 41
        Me.lblBranchNameNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAccountNo
        '
        Me.lblAccountNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAccountNo.Font = New System.Drawing.Font("MS UI Gothic", 14.25!)
        Me.lblAccountNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblAccountNo.Location = New System.Drawing.Point(89, 84)
        Me.lblAccountNo.Size = New System.Drawing.Size(101, 26)
        Me.lblAccountNo.TabIndex = 42
        Me.lblAccountNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAccountName
        '
        Me.lblAccountName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAccountName.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAccountName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblAccountName.Location = New System.Drawing.Point(89, 112)
        Me.lblAccountName.Size = New System.Drawing.Size(301, 23)
        Me.lblAccountName.TabIndex = 43
        '
        'lblBookNo0
        '
        Me.lblBookNo0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBookNo0.Font = New System.Drawing.Font("MS UI Gothic", 14.25!)
        Me.lblBookNo0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblBookNo0.Location = New System.Drawing.Point(89, 0)
        Me.lblBookNo0.Size = New System.Drawing.Size(70, 26)
        Me.lblBookNo0.TabIndex = 33
        Me.lblBookNo0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBookNo1
        '
        Me.lblBookNo1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBookNo1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!)
        Me.lblBookNo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblBookNo1.Location = New System.Drawing.Point(89, 29)
        Me.lblBookNo1.Size = New System.Drawing.Size(101, 26)
        Me.lblBookNo1.TabIndex = 34
        Me.lblBookNo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBookAccountName
        '
        Me.lblBookAccountName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBookAccountName.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBookAccountName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblBookAccountName.Location = New System.Drawing.Point(89, 57)
        Me.lblBookAccountName.Size = New System.Drawing.Size(301, 23)
        Me.lblBookAccountName.TabIndex = 35
        '
        'frm引換券未発送
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1200, 720)
        Me.Name = "frm引換券未発送"
        Me.Text = "引換券未発送"
        Me.ResumeLayout(False)

    End Sub

End Class
