Partial Public Class frm個別受付
    Inherits frm受付系画面ベース

    ''' <summary>読取専用表示の部品（サブクラスのデザイナが配置を決める）</summary>
    Friend WithEvents lblAcceptDate As New ReadonlyText
    ''' <summary>
    ''' Labels of type LabelNoClear keep their text when ClearControlOnContainer empties a panel.
    ''' The ReadonlyText fields are cleared with the input controls.
    ''' </summary>
    Friend WithEvents lblDecline As New LabelNoClear
    Friend WithEvents lblRescission As New LabelNoClear
    Friend WithEvents lblRepayment As New LabelNoClear
    Friend WithEvents lblNotReach As New LabelNoClear
    Friend WithEvents lblBankItem0 As New LabelNoClear
    Friend WithEvents lblBankItem1 As New LabelNoClear
    Friend WithEvents lblBankItem4 As New LabelNoClear
    Friend WithEvents lblBankNameNo As New ReadonlyText
    Friend WithEvents lblBranchNameNo As New ReadonlyText
    Friend WithEvents lblAccountNo As New ReadonlyText
    Friend WithEvents lblAccountName As New ReadonlyText
    Friend WithEvents lblBookNo0 As New ReadonlyText
    Friend WithEvents lblBookNo1 As New ReadonlyText
    Friend WithEvents lblBookAccountName As New ReadonlyText

    Protected Enum SYSTEM_MODE As Integer
        INPUT = 0
        INSPECTION = 1
    End Enum

    Private Const TEXT_PERSON_ATTRIBUTE_DV As String = "ＤＶ"
    Private Const TEXT_PERSON_ATTRIBUTE_PUBLIC As String = "公務員"
    Private Const TEXT_PERSON_ATTRIBUTE_LAST_PAYMENT As String = "前年度支払有"
    Private Const TEXT_PERSON_ATTRIBUTE_LAST_PAYMENT2 As String = "前年度障害支払有"
    Private Const TEXT_APPLY_ATTRIBUTE_SEND_NO_NONE As String = "なし"
    ''' <summary>
    ''' This is the sheet row limit of the .xls format that GetExcelTempFilePath gives its copies.
    ''' </summary>
    Private Const EXCEL_MAX_ROW As Integer = 65536

    ''' <summary>
    ''' Set once in OnLoad by SetSaveImageDirectryPath. It is empty when no ini information is
    ''' loaded.
    ''' </summary>
    Private mSaveImageDirectryPath As String
    ''' <summary>
    ''' Zero means the designer width of dgvFamilyInfo has not yet been captured. setFamilyInfoWide
    ''' fills it on its first call.
    ''' </summary>
    Private mFamilyInfoNarrowWidth As Integer = 0

#Region "プロパティ"
    Protected ReadOnly Property SAVE_IMAGE_DIRECTRY_PATH() As String
        Get
            Return mSaveImageDirectryPath
        End Get
    End Property

    Protected Overridable ReadOnly Property IsFormRepayment() As Boolean
        Get
            ' True for the three repayment screens. OnLoad uses it to choose which progress tab to
            ' keep, and FormatPayInfo passes its negation to the history call.
            Return TypeOf Me Is frm返金対象登録 OrElse TypeOf Me Is frm返金口座登録 OrElse TypeOf Me Is frm返金完了
        End Get
    End Property

    Protected ReadOnly Property IsShowPersonDataDV() As Boolean
        Get
            Return m詳細設定.表示方法_ＤＶ = C詳細設定管理.表示方法_表示する
        End Get
    End Property

    Protected ReadOnly Property IsShowAddItem() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected ReadOnly Property IsShowToolTipData() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected ReadOnly Property IsUseSearchTrivialName() As Boolean
        Get
            Return True
        End Get
    End Property
#End Region

#Region "初期化"
    ''' <summary>
    ''' An empty hook for subclasses. OnLoad calls it after clearControl and before the edit-change
    ''' handlers are attached, so values set here are not reported as edits.
    ''' </summary>
    Protected Overridable Sub InitializeControls()
    End Sub

    Private Sub SetSaveImageDirectryPath()
        ' With no ini information loaded the path is empty, and F9 then searches with an empty
        ' folder prefix.
        mSaveImageDirectryPath = If(gobjIni情報 Is Nothing, String.Empty, gobjIni情報.画像フォルダ)
    End Sub

    ''' <summary>読取専用表示の部品を入力部品と同じパネルに置きます（既定は非表示）。</summary>
    Private Sub initializeShowOnlyControls()
        ' Each read-only control goes into the same panel as the input it replaces, so
        ' setBankInfoControls can swap the two by visibility alone.
        pnlHeader.Controls.Add(lblAcceptDate)
        pnlPersonInfo.Controls.AddRange(New Control() {lblDecline, lblRescission, lblRepayment})
        pnlFamilyStateInfo.Controls.Add(lblNotReach)
        pnlBank.Controls.AddRange(New Control() {lblBankItem0, lblBankItem1, lblBankItem4, lblBankNameNo, lblBranchNameNo, lblAccountNo, lblAccountName})
        pnlPostOffice.Controls.AddRange(New Control() {lblBookNo0, lblBookNo1, lblBookAccountName})
        ' The account-type labels copy the radio button captions, so both show the same wording.
        lblBankItem0.Text = rdoBankItem0.Text
        lblBankItem1.Text = rdoBankItem1.Text
        lblBankItem4.Text = rdoBankItem4.Text
        For Each ctl As Control In New Control() {lblAcceptDate, lblDecline, lblRescission, lblRepayment, lblBankItem0, lblBankItem1, lblBankItem4, lblBankNameNo, lblBranchNameNo, lblAccountNo, lblAccountName, lblBookNo0, lblBookNo1, lblBookAccountName}
            ctl.Visible = False
            ' BringToFront puts each label above any input control at the same position, so it
            ' shows when the input is hidden.
            ctl.BringToFront()
        Next
        lblNotReach.Visible = Not IsNotReachEdit
        lblNotReach.BringToFront()
    End Sub

    Private Sub initializeMemo()
        ' When memo use is on, the normal caption of the first function button is replaced.
        If mUseableMemo Then objFunction(0).TextNormal = "メモ"
    End Sub

    ''' <summary>振込設定情報を読取専用にします。</summary>
    Protected Sub InitializeControlsBankInfoReadOnly()
        ' The flag must be set before setBankInfoControls runs, because that method reads it to
        ' choose inputs or labels.
        mIsBankInfoControlReadOnly = True
        setBankInfoControls()
    End Sub

    ''' <summary>理由の欄を出し、項目名の一覧を入れます（Tag は理由を記録する工程）。</summary>
    Protected Sub InitializeControlsReason(ByVal progress As ProgressCode, ByVal strName As String, ByVal strView As String)
        lblH_Reason.Text = strName
        ' The progress code is stored as an Integer so other code can tell which step this reason
        ' belongs to. OnLoad resets it to Nothing.
        cmbReason.Tag = CInt(progress)
        pnlReason.Visible = True
        Dim rs As ADODB.Recordset = Nothing
        ' The view named by strView is read in key order. Each row becomes a combo item that shows
        ' 翻訳１ and carries キー１ as its code.
        If Not gobjDB.RsSelect("SELECT [キー１],[翻訳１] FROM " & TableAccept(strView) & " ORDER BY [キー１]", rs, 60) Then
            ShowErrorMessageDB(strName & "の検索中にエラーが発生しました。", gobjDB.エラー内容)
            ' On a database error the message is shown and the combo keeps whatever items it
            ' already had.
            Return
        End If
        Do Until rs.EOF
            cmbReason.Items.Add(New ComboItemString(GetDBString(rs.Fields("翻訳１").Value), GetDBString(rs.Fields("キー１").Value)))
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Private Sub resetFunctionSelectView()
        ' The function buttons may not exist yet during early setup, so Nothing is allowed.
        If objFunction Is Nothing Then Return
        For Each f As FunctionObject In objFunction
            ' Clears the Ctrl-held state on every function button, so each button shows and runs
            ' its normal action again.
            f.IsSecretView = False
        Next
    End Sub

    Private Sub setWait(ByVal isWait As Boolean)
        Me.UseWaitCursor = isWait
        Me.Cursor = If(isWait, Cursors.WaitCursor, Cursors.Default)
        ' DoEvents lets the new cursor paint before the long work that usually follows.
        Application.DoEvents()
    End Sub
#End Region

#Region "コントロール操作"
    ''' <summary>パネル内の入力と表示を消去します。LabelNoClear とボタンは残します。</summary>
    Private Sub ClearControlOnContainer(ByVal container As Control)
        For Each ctl As Control In container.Controls
            ' AndAlso binds tighter than OrElse, so the RadioButton exclusion applies only to the
            ' ButtonBase test. Radio buttons therefore fall through and are unchecked.
            If TypeOf ctl Is LabelNoClear OrElse TypeOf ctl Is ButtonBase AndAlso Not TypeOf ctl Is RadioButton Then
                Continue For
            ElseIf TypeOf ctl Is CheckBox Then
                DirectCast(ctl, CheckBox).Checked = False
            ElseIf TypeOf ctl Is RadioButton Then
                DirectCast(ctl, RadioButton).Checked = False
            ElseIf TypeOf ctl Is ComboBox Then
                ' SelectedIndex -1 leaves the combo with no selection, so GetValueReason then
                ' returns Nothing.
                DirectCast(ctl, ComboBox).SelectedIndex = -1
            ElseIf TypeOf ctl Is TextBoxBase OrElse TypeOf ctl Is Label OrElse TypeOf ctl Is ReadonlyText Then
                ctl.Text = String.Empty
            ElseIf ctl.HasChildren AndAlso Not TypeOf ctl Is DataGridView Then
                ClearControlOnContainer(ctl)
            End If
        Next
    End Sub

    Private Sub ClearListTable(ByVal dgv As DataGridView, ByVal intRowCount As Integer)
        dgv.Rows.Clear()
        ' After clearing, the grid gets exactly intRowCount blank rows.
        dgv.RowCount = intRowCount
    End Sub

    Private Sub setCopyContext(ByVal container As Control)
        For Each ctl As Control In container.Controls
            If TypeOf ctl Is ReadonlyText OrElse TypeOf ctl Is DataGridView Then
                ' Only ReadonlyText and grids get the copy menu. Other containers are searched
                ' recursively; inputs keep their own menus.
                ctl.ContextMenuStrip = mContextMenu
            ElseIf ctl.HasChildren Then
                setCopyContext(ctl)
            End If
        Next
    End Sub

    Private Sub setFamilyInfoWide(ByVal isWide As Boolean)
        ' The narrow width is captured once, before the first widening, so narrowing can always
        ' restore it.
        If mFamilyInfoNarrowWidth = 0 Then mFamilyInfoNarrowWidth = dgvFamilyInfo.Width
        ' Wide mode stretches the grid to the parent's right edge. With a client width of 1000 and
        ' Left at 20, the grid becomes 980 wide.
        dgvFamilyInfo.Width = If(isWide, dgvFamilyInfo.Parent.ClientSize.Width - dgvFamilyInfo.Left, mFamilyInfoNarrowWidth)
        If isWide Then dgvFamilyInfo.BringToFront()
        ' Only the button for the opposite mode is shown.
        btnFamilyInfoWide.Visible = Not isWide
        btnFamilyInfoNarrow.Visible = isWide
    End Sub

    Private Function CreateCellTextBox(ByVal strText As String, Optional ByVal foreColor As Color = Nothing) As DataGridViewCell
        Dim cell As New DataGridViewTextBoxCell
        cell.Value = strText
        ' The default Nothing is Color.Empty, so the cell then keeps the grid's colour.
        If Not foreColor.IsEmpty Then cell.Style.ForeColor = foreColor
        Return cell
    End Function

    Private Function CreateCellComboBox(ByVal items() As ComboItemString, ByVal foreColor As Color) As DataGridViewCell
        Dim cell As New DataGridViewComboBoxCell
        cell.DisplayMember = "Display"
        cell.ValueMember = "Code"
        cell.DataSource = items
        ' The first item is preselected. An empty array leaves the value unset.
        If items.Length > 0 Then cell.Value = items(0).Code
        cell.Style.ForeColor = foreColor
        Return cell
    End Function

    Private Function GetAmountMoneyText(ByVal intAmount As Integer, ByVal bol辞退 As Boolean, ByVal bol個人不支給 As Boolean) As String
        ' Decline takes priority over non-payment, and both take priority over the amount.
        If bol辞退 Then Return "辞退"
        If bol個人不支給 Then Return "不支給"
        ' A negative amount shows as blank. Otherwise 1234567 becomes "1,234,567円" and 0 becomes
        ' "0円".
        If intAmount < 0 Then Return String.Empty
        Return intAmount.ToString("#,#0円")
    End Function

    Private Function GetSearchFormatBD(ByVal d As Date) As String
        ' Date.MinValue stands for no date and gives an empty string.
        If d = Date.MinValue Then Return String.Empty
        Return C日付.和暦変換(d, "gy年M月d日")
    End Function

    ''' <summary>給付方法と口座の入力に合わせて表示を切り替えます。</summary>
    Private Sub setBankInfoControls()
        ' At most one of the three payment panels shows, following the checked payment-method
        ' radio button.
        pnlBank.Visible = rdoSupplyWayBank.Checked
        pnlPostOffice.Visible = rdoSupplyWayPostOffice.Checked
        pnlCash.Visible = rdoSupplyWayCash.Checked
        ' The two arrays below are in matching order, so each input and its read-only label have
        ' opposite visibility.
        Dim ro As Boolean = mIsBankInfoControlReadOnly
        For Each ctl As Control In New Control() {rdoBankItem0, rdoBankItem1, rdoBankItem4, txtBankNameNo, txtBranchNameNo, txtAccountNo, txtAccountName, txtBookNo0, txtBookNo1, txtBookAccountName}
            ctl.Visible = Not ro
        Next
        For Each ctl As Control In New Control() {lblBankItem0, lblBankItem1, lblBankItem4, lblBankNameNo, lblBranchNameNo, lblAccountNo, lblAccountName, lblBookNo0, lblBookNo1, lblBookAccountName}
            ctl.Visible = ro
        Next
    End Sub

    ''' <summary>銀行マスタから銀行名・支店名を表示します。</summary>
    Private Sub setBankName(ByVal bankCode As String, ByVal branchCode As String, Optional ByVal isShowMessage As Boolean = True)
        Dim rs As ADODB.Recordset = Nothing
        Dim strSQL As String = "SELECT [銀行名],[支店名],[支店コード] FROM " & TableAccept("銀行マスタ") & " WHERE [銀行コード]=?"
        ' The branch filter is added only when a branch code is given. A bank-only lookup reads
        ' the bank's branches in branch order and uses the first row.
        If Not String.IsNullOrEmpty(branchCode) Then strSQL &= " AND [支店コード]=?"
        strSQL &= " ORDER BY [支店コード]"
        ' Codes are zero-padded before the lookup, so "5" becomes "0005" and branch "12" becomes
        ' "012". A Nothing branch is treated as empty.
        If Not gobjDB.RsSelect(strSQL, rs, 60, bankCode.PadLeft(4, "0"c), If(branchCode, "").PadLeft(3, "0"c)) Then
            ShowErrorMessageDB("銀行情報の検索中にエラーが発生しました。", gobjDB.エラー内容)
            Return
        End If
        If rs.EOF Then
            lblBankName.Text = String.Empty
            lblBranchName.Text = String.Empty
            ' The message names the branch heading when a branch code was given, and the bank
            ' heading otherwise. Callers pass False when they handle the missing row themselves.
            If isShowMessage Then ShowErrorMessageInput("該当する" & If(String.IsNullOrEmpty(branchCode), lblH_BankName.Text, lblH_BranchName.Text) & "がありません。")
        Else
            lblBankName.Text = GetDBString(rs.Fields("銀行名").Value)
            ' A bank-only lookup leaves the branch label as it was.
            If Not String.IsNullOrEmpty(branchCode) Then lblBranchName.Text = GetDBString(rs.Fields("支店名").Value)
        End If
        rs.Close()
    End Sub

    ''' <summary>現在の進捗状況の段階を強調表示します。</summary>
    Private Sub doSearch_ShowDataProgressView()
        ' Every stage is reset first. An unlisted progress code therefore leaves nothing
        ' highlighted.
        clearProgressShow(tbpProgressShow)
        Dim strName As String
        Select Case m進捗状況I
            Case ProgressCode.申請書発送済, ProgressCode.再発送P : strName = "Post"
            Case ProgressCode.返戻P : strName = "Return"
            Case ProgressCode.受付P : strName = "Accept"
            ' In the examine stage the examine result picks the label. A hold result shares
            ' "ExaminePD" with the hold progress stage.
            Case ProgressCode.審査P
                Select Case m審査結果I
                    Case InspectResultCode.審査NG : strName = "ExamineNG"
                    Case InspectResultCode.審査中 : strName = "Ongoing"
                    Case InspectResultCode.保留 : strName = "ExaminePD"
                    Case InspectResultCode.不支給 : strName = "NoProvide"
                    Case Else : strName = "Examine"
                End Select
            Case ProgressCode.口座登録P : strName = "RegBankInfo"
            Case ProgressCode.振込データ作成P : strName = "PreparePay"
            Case ProgressCode.振込P : strName = "Complete"
            Case ProgressCode.辞退P : strName = "Decline"
            Case ProgressCode.返金対象P : strName = "Repayment"
            Case ProgressCode.引換券発送, ProgressCode.引換券再発送 : strName = "TicketPost"
            Case ProgressCode.引換券返戻 : strName = "TicketReturn"
            Case ProgressCode.引換券未発送 : strName = "TicketNotPost"
            Case ProgressCode.保留P : strName = "ExaminePD"
            Case Else : Return
        End Select
        ' Both "lblProgress"+name and "lblProgress"+name+"P" are searched through all nested
        ' controls. For example, Accept matches lblProgressAccept and lblProgressAcceptP if both
        ' exist.
        For Each ctl As Control In tbpProgressShow.Controls.Find("lblProgress" & strName, True).Concat(tbpProgressShow.Controls.Find("lblProgress" & strName & "P", True))
            ' Index 0 holds the accept label's designer colour and font, captured in OnLoad.
            ctl.BackColor = COLOR_PROGRESS(0)
            ctl.Font = FONT_PROGRESS(0)
        Next
    End Sub

    ''' <summary>Mono の DataGridView はセルの置き換えを挿入として行うため、押し出された元のセルを外します。</summary>
    Private Sub dgvFamilyInfo_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvFamilyInfo.RowsAdded
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            ' A handler is attached to each new row's cell collection, so a replaced cell can be
            ' caught when it is inserted.
            AddHandler dgvFamilyInfo.Rows(i).Cells.CollectionChanged, AddressOf dgvFamilyInfoCells_CollectionChanged
        Next
    End Sub

    Private Sub dgvFamilyInfoCells_CollectionChanged(sender As Object, e As System.ComponentModel.CollectionChangeEventArgs)
        Dim cells As DataGridViewCellCollection = DirectCast(sender, DataGridViewCellCollection)
        ' Only an add that leaves more cells than columns is fixed. With 5 columns, replacing cell
        ' 2 inserts at index 2 and makes 6 cells, and the pushed original at index 3 is removed.
        If e.Action = System.ComponentModel.CollectionChangeAction.Add AndAlso cells.Count > dgvFamilyInfo.ColumnCount Then cells.RemoveAt(cells.IndexOf(DirectCast(e.Element, DataGridViewCell)) + 1)
    End Sub

    '日付選択ボタン処理
    Private Sub btnAcceptDate_Click(sender As Object, e As EventArgs) Handles btnAcceptDate.Click
        ChooseDate(txtAcceptDate)
    End Sub
#End Region

#Region "入力値"
    ''' <summary>受付日。正しくないときはメッセージを出して Nothing を返します。</summary>
    Private Function GetValueAcceptDate() As Date
        Dim d As Date
        ' A blank box and an unparsable value both end at the select below. The result is then
        ' Nothing, which for Date is Date.MinValue.
        If txtAcceptDate.Text.Trim.Length = 0 Then
            ShowErrorMessageInput(lblH_AcceptDate.Text & "を入力してください。")
        ElseIf C日付.TryParse(txtAcceptDate.Text.Trim, d) Then
            ' Any time part is dropped, so only the calendar date is stored.
            Return d.Date
        Else
            ShowErrorMessageInput(lblH_AcceptDate.Text & "に日付として使用できない値が入力されています。")
        End If
        txtAcceptDate.Select()
        Return Nothing
    End Function

    ''' <summary>反映する進捗状況。表示中の世帯がなければ None。</summary>
    Protected Function GetValueProgress(ByVal progressDefault As ProgressCode) As ProgressCode
        ' This relies on the FormState order: states before Shown, or no loaded barcode, mean
        ' there is no household to update.
        If mFormState < FormState.Shown OrElse String.IsNullOrEmpty(mバーコードS) Then Return ProgressCode.None
        Return progressDefault
    End Function

    ''' <summary>
    ''' 給付方法と口座情報（0:給付方法 1:支給方法区分 2:金融機関区分 3:金融機関コード 4:支店コード
    ''' 5:口座種類コード 6:口座番号 7:口座名義人カナ）。入力に誤りがあれば Nothing。
    ''' </summary>
    Protected Function GetValueBankInfo(ByVal bolNoCheckWay As Boolean, ByVal bolNoCheckAccount As Boolean) As String()
        Dim info(7) As String
        Dim way As String = Nothing
        If rdoSupplyWayBank.Checked Then way = "1"
        If rdoSupplyWayPostOffice.Checked Then way = "2"
        If rdoSupplyWayCash.Checked Then way = "3"
        ' With bolNoCheckWay the method goes on with a Nothing way, and every slot after 1 stays
        ' empty.
        If way Is Nothing AndAlso Not bolNoCheckWay Then
            ShowErrorMessageInput("給付方法を選択してください。")
            Return Nothing
        End If
        info(0) = way
        ' Slots 0 and 1 both get the way code: 1 bank, 2 post office, 3 cash.
        info(1) = way
        Dim boxes() As TextBox = Nothing
        If way = "1" Then
            info(2) = "1"
            ' The account type stays Nothing when no type radio button is checked.
            If rdoBankItem0.Checked Then info(5) = "0"
            If rdoBankItem1.Checked Then info(5) = "1"
            If rdoBankItem4.Checked Then info(5) = "4"
            boxes = New TextBox() {txtBankNameNo, txtBranchNameNo, txtAccountNo}
            info(3) = txtBankNameNo.Text.Trim
            info(4) = txtBranchNameNo.Text.Trim
            info(6) = txtAccountNo.Text.Trim
            info(7) = txtAccountName.Text.Trim
        ElseIf way = "2" Then
            info(2) = "2"
            ' Post office book numbers go into the branch slot 4 and the account slot 6. Slots 3
            ' and 5 stay empty.
            boxes = New TextBox() {txtBookNo0, txtBookNo1}
            info(4) = txtBookNo0.Text.Trim
            info(6) = txtBookNo1.Text.Trim
            info(7) = txtBookAccountName.Text.Trim
        End If
        ' Only the number boxes are checked; the name is not. An empty box fails Long.TryParse, so
        ' every listed box must be filled.
        If boxes IsNot Nothing AndAlso Not bolNoCheckAccount Then
            For Each txt As TextBox In boxes
                Dim n As Long
                If Not Long.TryParse(txt.Text.Trim, n) Then
                    ShowErrorMessageInput("口座情報に数値として使用できない値が入力されています。")
                    txt.Select()
                    Return Nothing
                End If
            Next
        End If
        ' Blank slots 3 to 7 become Nothing. For a bank, "0005"/"012"/ordinary gives
        ' {"1","1","1","0005","012","0",account,name}.
        For i As Integer = 3 To 7
            If String.IsNullOrEmpty(info(i)) Then info(i) = Nothing
        Next
        Return info
    End Function

    ''' <summary>選んだ理由のコード。理由の欄がない画面では Nothing。</summary>
    Protected Function GetValueReason() As String
        If cmbReason.SelectedItem Is Nothing Then Return Nothing
        Return CType(cmbReason.SelectedItem, ComboItemString).Code
    End Function

    ''' <summary>表示中の世帯の口座情報の件数。エラーのときは -1。</summary>
    Private Function getBankInfoDataCount(ByRef strErrDB As String) As Integer
        Dim rs As ADODB.Recordset = Nothing
        ' Counts every row for the current system mode and household, whatever its delete flag.
        If Not gobjDB.RsSelect("SELECT COUNT(*) AS [件数] FROM " & TableAccept(bankInfoTableName) & " WHERE [種別コード]=? AND [世帯コード]=?", rs, 60, gSystemMode, m世帯コードL) Then
            strErrDB = gobjDB.エラー内容
            ' strErrDB is written only on failure. The -1 return cannot be a real count.
            Return -1
        End If
        Dim cnt As Integer = GetDBInteger(rs.Fields("件数").Value)
        rs.Close()
        Return cnt
    End Function
#End Region

#Region "リセット"
    Private Function FormatExecute(ByVal strSQL As String, ByVal ParamArray values() As Object) As Boolean
        ' On failure the wrapper shows the shared reset error and returns False, so callers can
        ' chain steps with If Not … Then Return False.
        If gobjDB.DbExecute(strSQL, 60, values) Then Return True
        ShowErrorMessageDB("初期化処理中にエラーが発生しました。", gobjDB.エラー内容)
        Return False
    End Function

    Private Function FormatHistory(ByVal bln As Boolean) As Boolean
        If Not bln Then ShowErrorMessageDB("初期化処理中にエラーが発生しました。", gobjHistory.ErrorMessage)
        Return bln
    End Function

    ''' <summary>給付情報を発送済みの状態に戻します。</summary>
    Private Function FormatProvision(ByVal lng世帯コード As Long) As Boolean
        ' Besides the named columns, every date column in the list below is set to NULL.
        Dim strSQL As String = "UPDATE " & TableAccept("定額給付情報") & " SET [状態フラグ]=?,[給付方法]=NULL,[受付場所コード]=NULL,[受付端末]=NULL" &
            ",[審査結果]=NULL,[振込み結果]=NULL,[返戻理由]=NULL,[不備理由]=NULL,[振込み障害理由]=NULL,[返金理由]=NULL,[組戻し理由]=NULL"
        For Each col As String In New String() {"返戻日", "再発送日", "受付日", "口座情報登録日", "審査日", "審査日時", "審査中設定日", "支給通知書発送日", "振込み予定日", "振込み日", "辞退日", "返金日", "返金対象登録日", "返金口座登録日", "返金データ作成日", "返金依頼書発送日", "返金受領書発送日", "組戻し通知発送日", "応援券発送日"}
            strSQL &= ",[" & col & "]=NULL"
        Next
        strSQL &= " WHERE [種別コード]=? AND [世帯コード]=?"
        ' The parameters fill the placeholders in order: the state flag first, then the system
        ' mode and household in the WHERE clause.
        If Not FormatExecute(strSQL, CInt(ProgressCode.申請書発送済), gSystemMode, lng世帯コード) Then Return False
        ' The household is added to the history batch that the reset writes before it commits.
        Return FormatHistory(gobjHistory.BatchTargetSaveProvision(gSystemMode, lng世帯コード, HistoryAction.UPDATE))
    End Function

    ''' <summary>口座情報を削除済みにします。</summary>
    Private Function FormatPayInfo(ByVal lng世帯コード As Long) As Boolean
        ' Account rows are only marked deleted with flag '1', not removed.
        If Not FormatExecute("UPDATE " & TableAccept(bankInfoTableName) & " SET [削除フラグ]='1' WHERE [種別コード]=? AND [世帯コード]=?", gSystemMode, lng世帯コード) Then Return False
        Return FormatHistory(gobjHistory.BatchTargetSavePayInfo(Not IsFormRepayment, gSystemMode, lng世帯コード, HistoryAction.UPDATE))
    End Function

    ''' <summary>世帯員の辞退・不支給を取り消します。</summary>
    Private Function FormatPersonDecline(ByVal lng世帯コード As Long) As Boolean
        ' gSystemMode 1 selects the 子育て給付辞退 columns, for example [子育て給付辞退フラグ] and [子育て給付辞退日]. Any
        ' other mode uses the 定額給付辞退 columns.
        Dim col As String = If(gSystemMode = 1, "子育て給付辞退", "定額給付辞退")
        ' Runs over the first m世帯人数I person numbers, updating and logging each in turn. It stops
        ' at the first failure.
        For i As Integer = 0 To m世帯人数I - 1
            If Not FormatExecute("UPDATE " & TableRecipient("個人情報") & " SET [" & col & "フラグ]='0',[" & col & "日]='' WHERE [個人番号]=? AND [世帯コード]=?", m個人番号L(i), lng世帯コード) Then Return False
            If Not FormatHistory(gobjHistory.BatchTargetSavePerson(m個人番号L(i), HistoryAction.UPDATE)) Then Return False
        Next
        Return True
    End Function
#End Region

#Region "検索"
    ''' <summary>LIKE 用の前方一致の値（% と _ と [ はそのまま探します）。</summary>
    Private Function GetSQLOutWild(ByVal strText As String, ByVal intMode As Integer) As String
        ' "[" is escaped first; otherwise the brackets added for % and _ would be escaped again.
        ' Single quotes are doubled for the literal.
        Dim s As String = strText.Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("_", "[_]")
        ' Mode 0 gives a prefix match; any other mode gives a contains match. For example, "a_b"
        ' in mode 0 becomes N'a[_]b%'.
        Return "N'" & If(intMode = 0, "", "%") & s & "%'"
    End Function

    ''' <summary>入力された生年月日を yyyy / yyyyMM / yyyyMMdd にします。使えないときは空文字。</summary>
    Private Function GetSqlDateTextValue(ByVal strText As String) As String
        Dim d As Date
        ' Full-width digits become half-width, so "１９８７" is handled like "1987".
        Dim s As String = StrConv(strText, VbStrConv.Narrow).Trim
        If System.Text.RegularExpressions.Regex.IsMatch(s, "^\d{4}(\d{2}(\d{2})?)?$") Then
            ' Four or six digits are padded with "0101" only for the check. "198705" checks as
            ' 19870501 and is returned as "198705"; "19871340" fails and gives empty.
            If Date.TryParseExact((s & "0101").Substring(0, 8), "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, d) Then Return s
            Return String.Empty
        End If
        ' Other input goes through C日付.TryParse and comes back as a full yyyyMMdd value.
        If C日付.TryParse(s, d) Then Return d.ToString("yyyyMMdd")
        Return String.Empty
    End Function

    ''' <summary>加算対象項目のマスタ（ComboItemAttribute の一覧）。</summary>
    Private Function GetAddItemCodeMaster() As ArrayList
        Dim rs As ADODB.Recordset = Nothing
        ' The view follows the system mode, as FormatPersonDecline's columns do.
        Dim strView As String = If(gSystemMode = 1, "v項目名_子育て給付金区分", "v項目名_定額給付額区分")
        If Not gobjDB.RsSelect("SELECT [キー１],[翻訳１] FROM " & TableAccept(strView) & " ORDER BY [キー１]", rs, 60) Then
            ShowErrorMessageDB("加算対象項目の検索中にエラーが発生しました。", gobjDB.エラー内容)
            ' Nothing means a database error. An empty list means the view has no rows.
            Return Nothing
        End If
        Dim list As New ArrayList
        Do Until rs.EOF
            list.Add(New ComboItemAttribute(GetDBString(rs.Fields("翻訳１").Value), GetDBString(rs.Fields("キー１").Value)))
            rs.MoveNext()
        Loop
        rs.Close()
        Return list
    End Function

    ''' <summary>検索結果から1件を選ばせ、そのバーコードを返します。選ばなければ Nothing。</summary>
    Private Function SearchDataExtract(ByVal list() As SearchListData) As String
        If list Is Nothing OrElse list.Length = 0 Then Return Nothing
        ' A single hit is returned without showing the picker.
        If list.Length = 1 Then Return list(0).バーコードS
        Using f As New frm一覧選択ベース
            f.Text = "検索結果"
            For Each d As SearchListData In list
                f.AddRow(d.バーコードS, d.支給番号S, d.漢字氏名S, d.カナ氏名S, d.生年月日表記S, d.性別表記S)
            Next
            If f.ShowDialog(Me) <> DialogResult.OK Then Return Nothing
            ' The picker leaves the chosen barcode in its Tag. Using disposes the dialog on both
            ' returns.
            Return CStr(f.Tag)
        End Using
    End Function
#End Region

#Region "Excel"
    Private Function GetExcelSourceFilePath(ByVal strFileName As String) As String
        ' Templates are read from the "Excel" folder beside the application.
        Return IO.Path.Combine(My.Application.Info.DirectoryPath, "Excel", strFileName)
    End Function

    ''' <summary>雛形を一時フォルダへ複写し、その名前を返します。</summary>
    Private Function GetExcelTempFilePath(ByVal strSource As String) As String
        If Not IO.File.Exists(strSource) Then
            ShowErrorMessageCommon("ファイルの出力に失敗しました。" & vbCrLf & "雛形ファイルが見つかりません。(" & strSource & ")")
            Return Nothing
        End If
        ' A millisecond timestamp keeps repeated exports apart. The copy always gets the .xls
        ' extension.
        Dim strDest As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetFileNameWithoutExtension(strSource) & Now.ToString("yyyyMMddHHmmssfff") & ".xls")
        ' Overwrite is allowed in case the same timestamped name already exists.
        IO.File.Copy(strSource, strDest, True)
        Return strDest
    End Function
#End Region

#Region "口座情報入力の画面に共通"
    ''' <summary>口座欄を出し、登録できる給付方法を supplyWay に限る（Nothing は三つから選ぶ）。</summary>
    Protected Sub InitializeControlsBankEntry(ByVal strTitle As String, ByVal supplyWay As RadioButton)
        Me.Text = GetModeTitleText(gSystemMode) & "　" & strTitle
        btnAccept.Text = "口座情報" & vbLf & "入力"
        pnlBankInfo.Visible = True
        For Each rdo As RadioButton In New RadioButton() {rdoSupplyWayBank, rdoSupplyWayPostOffice, rdoSupplyWayCash}
            ' Passing Nothing enables all three payment methods. Otherwise only the given one can
            ' be chosen.
            rdo.Enabled = supplyWay Is Nothing OrElse rdo Is supplyWay
        Next
    End Sub

    ''' <summary>審査OKのあと、口座登録済みの修正、振込NGのあとの登録し直しで受け付ける。</summary>
    Protected Sub DoSearch_SetControlBankEntry(ByVal supplyWay As RadioButton)
        ' The fixed payment method is checked for the user.
        If supplyWay IsNot Nothing Then supplyWay.Checked = True
        ' Entry is enabled after an examine OK, while account registration is the current stage,
        ' or after a failed transfer. It is never enabled on search-only screens.
        btnAccept.Enabled = ((m進捗状況I = ProgressCode.審査P And m審査結果I = InspectResultCode.審査OK) Or m進捗状況I = ProgressCode.口座登録P Or
            (m進捗状況I = ProgressCode.振込P And m振込み結果I = TransferResultCode.振込NG)) And Not IsSearchOnly
    End Sub

    Protected Sub ActionAcceptBankEntry()
        ' None means no household is loaded, and nothing is done.
        Dim ProgressValue As ProgressCode = GetValueProgress(ProgressCode.口座登録P)
        If ProgressValue = ProgressCode.None Then Exit Sub
        Dim data As New UpdateAcceptData
        data.口座情報S = GetValueBankInfo(False, False)
        ' Both the method and the account numbers are validated. A validation failure, or a
        ' declined confirmation, stops before UpdateDB.
        If data.口座情報S Is Nothing OrElse AskSetProgress(ProgressValue, data) = False Then Exit Sub
        UpdateDB(ProgressValue, data)
    End Sub
#End Region

End Class
