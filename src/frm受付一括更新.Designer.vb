<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm受付一括更新
    Inherits PremiumKanri.frm受付一括系ベース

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblFormName = New PremiumKanri.LabelNoClear()
        Me.lblH_Barcode = New System.Windows.Forms.Label()
        Me.txtBarcode = New PremiumKanri.TextBoxNumber()
        Me.pnlSearchWay = New System.Windows.Forms.Panel()
        Me.rdoSearchWayBarcode = New System.Windows.Forms.RadioButton()
        Me.rdoSearchWayPersonNumber = New System.Windows.Forms.RadioButton()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblH_AcceptDate = New System.Windows.Forms.Label()
        Me.txtAcceptDate = New PremiumKanri.TextBoxDate()
        Me.btnAcceptDate = New PremiumKanri.ButtonCalendar()
        Me.dgv一覧 = New System.Windows.Forms.DataGridView()
        Me.col個人番号 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col氏名 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colカナ氏名 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col性別 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col生年月日 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col支給番号 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col現住所 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colバーコード = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col国籍区分 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col世帯コード = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btn登録 = New System.Windows.Forms.Button()
        Me.btn削除 = New System.Windows.Forms.Button()
        Me.btn全件クリア = New System.Windows.Forms.Button()
        Me.btnバーコードファイル読込 = New System.Windows.Forms.Button()
        Me.btn戻る = New System.Windows.Forms.Button()
        Me.pnlSearchWay.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.dgv一覧, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFormName
        '
        Me.lblFormName.BackColor = System.Drawing.Color.Transparent
        Me.lblFormName.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblFormName.Location = New System.Drawing.Point(12, 9)
        Me.lblFormName.Name = "lblFormName"
        Me.lblFormName.Size = New System.Drawing.Size(375, 24)
        Me.lblFormName.Text = "画面名"
        '
        'lblH_Barcode
        '
        Me.lblH_Barcode.BackColor = System.Drawing.Color.FromArgb(36, 85, 157)
        Me.lblH_Barcode.ForeColor = System.Drawing.Color.White
        Me.lblH_Barcode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblH_Barcode.Location = New System.Drawing.Point(461, 16)
        Me.lblH_Barcode.Name = "lblH_Barcode"
        Me.lblH_Barcode.Size = New System.Drawing.Size(75, 28)
        Me.lblH_Barcode.Text = "バーコード"
        Me.lblH_Barcode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBarcode
        '
        Me.txtBarcode.BackColor = System.Drawing.Color.FromArgb(151, 255, 248)
        Me.txtBarcode.Font = New System.Drawing.Font("MS UI Gothic", 15.75!)
        Me.txtBarcode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBarcode.Location = New System.Drawing.Point(535, 16)
        Me.txtBarcode.MaxLength = 13
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(170, 28)
        Me.txtBarcode.TabIndex = 0
        '
        'pnlSearchWay
        '
        Me.pnlSearchWay.Controls.Add(Me.rdoSearchWayPersonNumber)
        Me.pnlSearchWay.Controls.Add(Me.rdoSearchWayBarcode)
        Me.pnlSearchWay.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.pnlSearchWay.Location = New System.Drawing.Point(711, 16)
        Me.pnlSearchWay.Name = "pnlSearchWay"
        Me.pnlSearchWay.Size = New System.Drawing.Size(258, 27)
        Me.rdoSearchWayBarcode.AutoSize = True
        Me.rdoSearchWayBarcode.Location = New System.Drawing.Point(3, 5)
        Me.rdoSearchWayBarcode.Name = "rdoSearchWayBarcode"
        Me.rdoSearchWayBarcode.Text = "バーコード検索"
        Me.rdoSearchWayPersonNumber.AutoSize = True
        Me.rdoSearchWayPersonNumber.Location = New System.Drawing.Point(122, 5)
        Me.rdoSearchWayPersonNumber.Name = "rdoSearchWayPersonNumber"
        Me.rdoSearchWayPersonNumber.Text = "宛名番号検索"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.lblH_AcceptDate)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtAcceptDate)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnAcceptDate)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(12, 45)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(502, 35)
        Me.lblH_AcceptDate.BackColor = System.Drawing.Color.FromArgb(36, 85, 157)
        Me.lblH_AcceptDate.ForeColor = System.Drawing.Color.White
        Me.lblH_AcceptDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblH_AcceptDate.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.lblH_AcceptDate.Name = "lblH_AcceptDate"
        Me.lblH_AcceptDate.Size = New System.Drawing.Size(69, 28)
        Me.lblH_AcceptDate.Text = "受付日"
        Me.lblH_AcceptDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.txtAcceptDate.Font = New System.Drawing.Font("MS UI Gothic", 15.75!)
        Me.txtAcceptDate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtAcceptDate.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.txtAcceptDate.MaxLength = 20
        Me.txtAcceptDate.Name = "txtAcceptDate"
        Me.txtAcceptDate.Size = New System.Drawing.Size(187, 28)
        Me.btnAcceptDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAcceptDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAcceptDate.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.btnAcceptDate.Name = "btnAcceptDate"
        Me.btnAcceptDate.Size = New System.Drawing.Size(90, 28)
        Me.btnAcceptDate.Text = "カレンダー"
        '
        'dgv一覧
        '
        Me.dgv一覧.AllowUserToAddRows = False
        Me.dgv一覧.AllowUserToDeleteRows = False
        Me.dgv一覧.BackgroundColor = System.Drawing.Color.FromArgb(200, 224, 255)
        Me.dgv一覧.ColumnHeadersHeight = 34
        Me.dgv一覧.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.col個人番号, Me.col氏名, Me.colカナ氏名, Me.col性別, Me.col生年月日, Me.col支給番号, Me.col現住所, Me.colバーコード, Me.col国籍区分, Me.col世帯コード})
        Me.dgv一覧.Location = New System.Drawing.Point(12, 80)
        Me.dgv一覧.MultiSelect = False
        Me.dgv一覧.Name = "dgv一覧"
        Me.dgv一覧.ReadOnly = True
        Me.dgv一覧.RowHeadersWidth = 33
        Me.dgv一覧.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.dgv一覧.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv一覧.Size = New System.Drawing.Size(994, 512)
        Me.col個人番号.HeaderText = "宛名番号"
        Me.col個人番号.Name = "col個人番号"
        Me.col個人番号.Width = 107
        Me.col氏名.HeaderText = "氏名"
        Me.col氏名.Name = "col氏名"
        Me.col氏名.Width = 110
        Me.colカナ氏名.HeaderText = "カナ氏名"
        Me.colカナ氏名.Name = "colカナ氏名"
        Me.colカナ氏名.Width = 118
        Me.col性別.HeaderText = "性別"
        Me.col性別.Name = "col性別"
        Me.col性別.Width = 50
        Me.col生年月日.HeaderText = "生年月日"
        Me.col生年月日.Name = "col生年月日"
        Me.col生年月日.Width = 148
        Me.col支給番号.HeaderText = "支給番号"
        Me.col支給番号.Name = "col支給番号"
        Me.col支給番号.Width = 90
        Me.col現住所.HeaderText = "現住所"
        Me.col現住所.Name = "col現住所"
        Me.col現住所.Width = 371
        Me.colバーコード.HeaderText = "バーコード"
        Me.colバーコード.Name = "colバーコード"
        Me.colバーコード.Visible = False
        Me.col国籍区分.HeaderText = "国籍区分"
        Me.col国籍区分.Name = "国籍区分"
        Me.col国籍区分.Visible = False
        Me.col世帯コード.HeaderText = "世帯コード"
        Me.col世帯コード.Name = "世帯コード"
        Me.col世帯コード.Visible = False
        '
        'buttons
        '
        Me.btn登録.Image = My.Resources.Resources.更新
        Me.btn登録.Location = New System.Drawing.Point(12, 604)
        Me.btn登録.Name = "btn登録"
        Me.btn登録.Size = New System.Drawing.Size(125, 34)
        Me.btn登録.Text = "  登録"
        Me.btn削除.Image = My.Resources.Resources.消しゴム
        Me.btn削除.Location = New System.Drawing.Point(163, 604)
        Me.btn削除.Name = "btn削除"
        Me.btn削除.Size = New System.Drawing.Size(107, 33)
        Me.btn削除.Text = "　削除"
        Me.btn全件クリア.Image = My.Resources.Resources.消しゴム
        Me.btn全件クリア.Location = New System.Drawing.Point(345, 604)
        Me.btn全件クリア.Name = "btn全件クリア"
        Me.btn全件クリア.Size = New System.Drawing.Size(120, 34)
        Me.btn全件クリア.Text = "全件クリア"
        Me.btnバーコードファイル読込.Image = My.Resources.Resources.取り込み
        Me.btnバーコードファイル読込.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.btnバーコードファイル読込.Location = New System.Drawing.Point(527, 604)
        Me.btnバーコードファイル読込.Name = "btnバーコードファイル読込"
        Me.btnバーコードファイル読込.Size = New System.Drawing.Size(140, 34)
        Me.btnバーコードファイル読込.Text = "バーコードファイル" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "読み込み"
        Me.btn戻る.Image = My.Resources.Resources.戻る小
        Me.btn戻る.Location = New System.Drawing.Point(887, 604)
        Me.btn戻る.Name = "btn戻る"
        Me.btn戻る.Size = New System.Drawing.Size(118, 34)
        Me.btn戻る.Text = "  戻る"
        For Each btn As System.Windows.Forms.Button In New System.Windows.Forms.Button() {Me.btn登録, Me.btn削除, Me.btn全件クリア, Me.btnバーコードファイル読込, Me.btn戻る}
            btn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
            btn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
            btn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Next
        '
        'frm受付一括更新
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 647)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.pnlSearchWay)
        Me.Controls.Add(Me.btnバーコードファイル読込)
        Me.Controls.Add(Me.btn戻る)
        Me.Controls.Add(Me.lblFormName)
        Me.Controls.Add(Me.dgv一覧)
        Me.Controls.Add(Me.txtBarcode)
        Me.Controls.Add(Me.lblH_Barcode)
        Me.Controls.Add(Me.btn削除)
        Me.Controls.Add(Me.btn全件クリア)
        Me.Controls.Add(Me.btn登録)
        Me.Name = "frm受付一括更新"
        Me.Text = "受付一括更新"
        Me.pnlSearchWay.ResumeLayout(False)
        Me.pnlSearchWay.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        CType(Me.dgv一覧, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFormName As PremiumKanri.LabelNoClear
    Friend WithEvents lblH_Barcode As System.Windows.Forms.Label
    Friend WithEvents txtBarcode As PremiumKanri.TextBoxNumber
    Friend WithEvents pnlSearchWay As System.Windows.Forms.Panel
    Friend WithEvents rdoSearchWayBarcode As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSearchWayPersonNumber As System.Windows.Forms.RadioButton
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblH_AcceptDate As System.Windows.Forms.Label
    Friend WithEvents txtAcceptDate As PremiumKanri.TextBoxDate
    Friend WithEvents btnAcceptDate As PremiumKanri.ButtonCalendar
    Friend WithEvents dgv一覧 As System.Windows.Forms.DataGridView
    Friend WithEvents col個人番号 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col氏名 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colカナ氏名 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col性別 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col生年月日 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col支給番号 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col現住所 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colバーコード As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col国籍区分 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col世帯コード As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents btn登録 As System.Windows.Forms.Button
    Friend WithEvents btn削除 As System.Windows.Forms.Button
    Public WithEvents btn全件クリア As System.Windows.Forms.Button
    Public WithEvents btnバーコードファイル読込 As System.Windows.Forms.Button
    Public WithEvents btn戻る As System.Windows.Forms.Button
End Class
