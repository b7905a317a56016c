' Screen-control logic for the individual acceptance form. Read-only properties combine
' GOVERNMENT_NAME, the user's reference-restriction flag and the concrete form type to decide
' which bank-info and edit controls appear or are enabled. Change handlers copy checkbox states
' into per-person arrays indexed by mIndexActivePerson, then refresh that member's amount cell and
' the pay total. Pressing Enter in a search box runs a search, and a successful barcode or
' person-number search is appended to a bounded history. AskSetProgress compares the requested
' progress code with the loaded m進捗状況I and asks Yes/No before a backward move or an overwrite,
' while clearControl and clearData reset the screen and the loaded record between searches.
Option Strict Off
Option Explicit On
Imports Microsoft.Office.Interop
Imports System.ComponentModel

Partial Public Class frm個別受付
    Inherits frm受付系画面ベース


    '----------------------------------------------------------
    '   定数･変数宣言
    '----------------------------------------------------------
#Region "宣言"


    '-- 申請情報

    '-- 個人情報


#End Region

#Region "コントロール"
#End Region


#Region "プロパティ"
    ''' <summary>
    ''' Returns False for the three GOVERNMENT_NAME values listed in the Select and True for any
    ''' other name.
    ''' </summary>
    Protected ReadOnly Property IsBankInfoLimitedVisible() As Boolean
        Get
            '口座情報入力制限あり
            Select Case GOVERNMENT_NAME
                Case "上尾市", "新座市", "富士宮市"
                    Return False
            End Select
            Return True
        End Get
    End Property
    ''' <summary>
    ''' (frm個別給付以外で)口座情報フォームであることを示す
    ''' </summary>
    Protected ReadOnly Property IsBankInfoFormat() As Boolean
        Get
            ' Fixed at False in this class; it is not Overridable, so callers going through this
            ' class always get False.
            Return False
        End Get
    End Property
    ''' <summary>
    ''' (frm個別給付以外で)想定した子画面が表示されているとき、個人別給付辞退ボタンの有効化が可能
    ''' </summary>
    ''' <remarks>frm個別給付でオーバーライドし、frm口座情報入力・frm口座情報入力一般・frm振込T以外で、
    ''' 想定した子画面表示中の無効化を兼ねる</remarks>
    Protected Overridable ReadOnly Property IsDeclineEdit() As Boolean
        Get
            ' Base default of True; subclasses override it to withhold the decline edit.
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Enabling has two gates. The first passes for every name except the one in the Select, where
    ''' users with a reference restriction are refused. The second requires loaded bank data.
    ''' </summary>
    Protected ReadOnly Property IsDeleteBankInfoButtonEnabled() As Boolean
        Get
            '口座削除ボタン有効化
            Dim bln As Boolean
            Select Case GOVERNMENT_NAME
                Case "新座市"
                    bln = Not gobjユーザー.Is情報参照制限あり
                Case Else
                    bln = True
            End Select
            ' Bank data is checked only after the first gate passes; e.g. an unrestricted user
            ' with mHasBankInfoData False (as clearData leaves it) gets False.
            If bln Then
                bln = mHasBankInfoData
            End If
            Return bln
        End Get
    End Property
    ''' <summary>口座削除ボタン表示</summary>
    Protected ReadOnly Property IsDeleteBankInfoButtonVisible() As Boolean
        Get
            '口座削除ボタン表示
            Dim bln As Boolean
            ' Visibility splits the other way from enabling. For the listed name, only the form
            ' type decides (a frm口座情報入力 that is not a frm現金支給). For every other name, only the
            ' user's restriction flag decides.
            Select Case GOVERNMENT_NAME
                Case "新座市"
                    bln = TypeOf Me Is frm口座情報入力 AndAlso Not TypeOf Me Is frm現金支給
                Case Else
                    bln = Not gobjユーザー.Is情報参照制限あり
            End Select
            ' A read-only bank-info area hides the button whatever the first check gave.
            If bln Then
                bln = Not mIsBankInfoControlReadOnly
            End If
            Return bln
        End Get
    End Property

    ''' <summary>
    ''' Overridable default; subclasses narrow it.
    ''' </summary>
    Protected Overridable ReadOnly Property IsNotReachEdit() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Overridable default of False; only subclasses that override it allow repayment editing.
    ''' </summary>
    Protected Overridable ReadOnly Property IsRepaymentEdit() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Overridable default of False, like IsRepaymentEdit.
    ''' </summary>
    Protected Overridable ReadOnly Property IsRescissionEdit() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Mirrors the user's information-reference restriction flag directly.
    ''' </summary>
    Protected ReadOnly Property IsSearchOnly() As Boolean
        Get
            Return gobjユーザー.Is情報参照制限あり
        End Get
    End Property

    Protected ReadOnly Property IsAskBankCourse() As Boolean
        Get
            ' TypeOf also matches subclasses, so any form derived from either bank-info input form
            ' counts.
            Return TypeOf Me Is frm口座情報入力 OrElse
                    TypeOf Me Is frm口座情報入力一般
        End Get
    End Property
#Region "前年度支払有アトリビュート"
    Protected ReadOnly Property IsAttributeLastPaymentString() As Boolean
        Get
            ' True only for the single GOVERNMENT_NAME in the Select; any other name gives False.
            Select Case GOVERNMENT_NAME
                Case "上尾市"
                    Return True
            End Select
            Return False
        End Get
    End Property
#End Region

    ''' <summary>
    ''' 口座情報のテーブル名
    ''' </summary>
    Private ReadOnly Property bankInfoTableName() As String
        Get
            ' Repayment forms use the repayment bank table; all other forms use the transfer
            ' table.
            If IsFormRepayment Then
                Return "返金口座情報"
            End If
            Return "振込情報"
        End Get
    End Property

#End Region

#Region "イベント"
#Region "editコントロールの変更検知"
    ''' <summary>
    ''' It has no Handles clause, so it runs only for controls attached with AddHandler. It updates
    ''' the in-memory edit arrays and marks the form as edited.
    ''' </summary>
    Private Sub EditControl_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Changes arriving while mFormState is below Editable are dropped, so they neither touch
        ' the arrays nor set Edited.
        If mFormState < FormState.Editable Then Exit Sub

        ' A bank number change clears both looked-up names because the branch depends on the bank.
        ' A branch number change clears only the branch name.
        If sender.Equals(txtBankNameNo) Then
            lblBankName.Text = String.Empty
            lblBranchName.Text = String.Empty
        ElseIf sender.Equals(txtBranchNameNo) Then
            lblBranchName.Text = String.Empty
        End If

        ' Integer.MinValue is the no-active-person sentinel from clearData; without this guard the
        ' array indexing below would fail.
        If mIndexActivePerson <> Integer.MinValue Then
            If sender.Equals(chkDecline) Then
                mE給付辞退B(mIndexActivePerson) = chkDecline.Checked
                ' The amount text is rebuilt from the amount plus both the decline and the
                ' non-payment flags, so toggling either updates the same cell, and showPaySum then
                ' recomputes the total.
                dgvFamilyInfo.Rows(mIndexActivePerson).Cells(6).Value = GetAmountMoneyText(m給付額I(mIndexActivePerson), mE給付辞退B(mIndexActivePerson), mE個人不支給B(mIndexActivePerson))
                Me.showPaySum()

            ElseIf sender.Equals(chkRescission) Then
                mE個人不支給B(mIndexActivePerson) = chkRescission.Checked
                ' Same refresh as for decline, keeping cell 6 consistent with both flags.
                dgvFamilyInfo.Rows(mIndexActivePerson).Cells(6).Value = GetAmountMoneyText(m給付額I(mIndexActivePerson), mE給付辞退B(mIndexActivePerson), mE個人不支給B(mIndexActivePerson))
                Me.showPaySum()

            ElseIf sender.Equals(chkDeputyApply) Then
                ' gSystemMode picks which deputy array is written (0 or 1). Any other mode stores
                ' nothing, but the form is still marked Edited.
                Select Case gSystemMode
                    Case 0
                        mE代理人申請臨給B(mIndexActivePerson) = chkDeputyApply.Checked
                    Case 1
                        mE代理人申請子育B(mIndexActivePerson) = chkDeputyApply.Checked
                End Select

            ElseIf sender.Equals(chkRepayment) Then
                mE返金対象B(mIndexActivePerson) = chkRepayment.Checked
            End If
        End If
        ' Every accepted change sets Edited, including bank or branch number edits made while no
        ' person is active.
        mFormState = FormState.Edited
    End Sub
#End Region

#Region "検索コントロールのキー検知"
    ''' <summary>
    ''' 画面表示中
    ''' 検索コントロールのキーが押されたとき,Enterが押された場合は画面検索を動作
    ''' </summary>
    Private Sub SearchControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
                            Handles txtBarcode.KeyDown, txtPersonBD.KeyDown, txtPersonNameKana.KeyDown,
                            txtPersonName.KeyDown, txtPersonNo.KeyDown
        ' blnDone becomes True only on the direct doSearch paths. The search-button path leaves it
        ' False, so it adds no history here.
        Dim blnDone As Boolean = False
        ' e.KeyData includes modifier keys, so Shift+Enter or Ctrl+Enter does not match
        ' Keys.Enter.
        Select Case e.KeyData
            Case Keys.Enter
                If sender.Equals(txtBarcode) Then
                    blnDone = doSearch(SearchKind.KeyBarCode, True)

                ElseIf sender.Equals(txtPersonNo) Then
                    blnDone = doSearch(SearchKind.KeyPersonNo, True)

                Else
                    '検索ボタンを押す
                    If btnSearch.CanFocus Then
                        btnSearch.Focus()
                    End If
                    btnSearch.PerformClick()
                End If
        End Select

        '検索履歴追加
        If blnDone Then
            addSearchHistory()
        End If
    End Sub
#End Region

#Region "コンテキストメニュークリック"
    Private Sub StripItemCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' SourceControl identifies which control opened the shared context menu. Any type other
        ' than the two handled below is ignored.
        Dim objSource As Control = mContextMenu.SourceControl
        If objSource IsNot Nothing Then
            If TypeOf objSource Is ReadonlyText Then
                DirectCast(objSource, ReadonlyText).Copy()
            ElseIf TypeOf objSource Is DataGridView Then
                Dim dgv As DataGridView = DirectCast(objSource, DataGridView)
                ' The grid is copied only when rows are selected; GetClipboardContent supplies its
                ' selected content.
                If dgv.SelectedRows IsNot Nothing AndAlso dgv.SelectedRows.Count > 0 Then
                    Clipboard.SetDataObject(DirectCast(objSource, DataGridView).GetClipboardContent)
                End If
            End If
        End If
    End Sub
#End Region
#End Region

#Region "本体"
#Region "searchの履歴"
    ''' <summary>
    ''' searchの実行後に履歴を加える
    ''' </summary>
    Private Sub addSearchHistory()
        ' History is recorded only on an editable form with a loaded barcode.
        If mFormState < FormState.Editable Then Exit Sub
        If String.IsNullOrEmpty(mバーコードS) Then Exit Sub

        Dim blnNotDuplicate As Boolean = True
        ' The list is created lazily. Only a repeat of the last entry is skipped, so non-adjacent
        ' repeats are kept.
        If mSearchHistory Is Nothing Then
            mSearchHistory = New ArrayList
        ElseIf mSearchHistory.Count > 0 Then
            '最後と重複してたら履歴追加しない
            If DirectCast(mSearchHistory(mSearchHistory.Count - 1), String).Equals(mバーコードS) Then
                blnNotDuplicate = False
            End If
        End If
        If blnNotDuplicate Then
            ' The oldest entries are removed from the front until there is room. For example, with
            ' cSearchHistoryMax 10 and 10 entries, entry 0 is dropped and the new one appended,
            ' leaving 10.
            Do While mSearchHistory.Count >= cSearchHistoryMax
                mSearchHistory.RemoveAt(0)
            Loop
            mSearchHistory.Add(CType(mバーコードS.Clone, String))
        End If
        ' The history function key's secret enable needs at least two entries.
        objFunction(1).EnabledSecret = mSearchHistory.Count > 1
    End Sub
#End Region

#Region "進捗状況を設定する場合のAsk"
    ''' <summary>
    ''' 進捗状況を設定する場合に確認を求める
    ''' </summary>
    ''' <param name="intProgress">設定する進捗状況</param>
    ''' <param name="datData">更新データ</param>
    Protected Function AskSetProgress(ByRef intProgress As ProgressCode, ByRef datData As UpdateAcceptData) As Boolean
        ' Defaults to True, so when no message is built the caller proceeds without asking.
        ' Neither ByRef argument is changed here.
        Dim bln As Boolean = True
        ' Line feeds are removed from the button caption because the caption is inserted into
        ' sentences.
        Dim acceptButtonText As String = btnAccept.Text.Replace(vbLf, String.Empty)
#Region "確認メッセージ"
        Dim intIcon As MessageBoxIcon = MessageBoxIcon.Question
        Dim strMsg As String = Nothing

        ' Case 1: the target is 振込P. A successful transfer in the new data warns that completion
        ' is final. An already completed record warns that bank entry must be redone. A record not
        ' yet at 振込P gets the plain redo warning. A record at 振込P without 振込OK gets no message
        ' here.
        If intProgress = ProgressCode.振込P Then
            If datData.振込結果I = TransferResultCode.振込OK Then
                intIcon = MessageBoxIcon.Exclamation
                strMsg = "支給完了を登録します。"
                strMsg &= vbCrLf & "完了を登録すると、状態の変更や修正を行うことはできません。"
            ElseIf m進捗状況I = ProgressCode.振込P And m振込み結果I = TransferResultCode.振込OK Then
                intIcon = MessageBoxIcon.Exclamation
                strMsg = "この申請は既に支給完了となっています。"
                strMsg &= vbCrLf & acceptButtonText & "の登録を行うと、再度「口座情報入力」画面での登録からやり直す必要があります。"
            ElseIf m進捗状況I <> ProgressCode.振込P Then
                strMsg = acceptButtonText & "の登録を行うと、再度「口座情報入力」画面での登録からやり直す必要があります。"
            End If

        ElseIf m進捗状況I >= ProgressCode.口座登録P And m進捗状況I <= ProgressCode.振込P Then
            If intProgress <= ProgressCode.審査P Then
                strMsg = "この申請は既に口座情報入力済みとなっています。"
                strMsg &= vbCrLf & acceptButtonText & "の登録を行うと、再度「口座情報入力」画面で登録を行う必要があります。"
            End If

        ElseIf m進捗状況I = ProgressCode.審査P Then
            ' For example, current 審査P with target 受付P warns that the record returns to
            ' uninspected.
            If intProgress <= ProgressCode.受付P Then
                strMsg = "この申請は既に審査済みとなっています。"
                strMsg &= vbCrLf & acceptButtonText & "の登録を行うと、未審査の状態に戻ります。"
            End If

        ElseIf m進捗状況I = ProgressCode.受付P Then
            ' A move forward or a repeat of 受付P builds no message in this branch.
            If intProgress < ProgressCode.受付P Then
                strMsg = "この申請は既に受付済みとなっています。"
                strMsg &= vbCrLf & acceptButtonText & "の登録を行うと、受付前の状態に戻ります。"
            End If
        End If
#End Region
#Region "上書き確認メッセージ"
        ' Overwrite confirmation runs only when no transition message was built and the target
        ' equals the current progress. Each case reads a fixed dgvProgressDate row header to name
        ' the overwritten date. Codes not listed build no message and proceed without asking.
        If strMsg Is Nothing _
                AndAlso m進捗状況I = intProgress Then

            Select Case m進捗状況I
                Case ProgressCode.返戻P
                    ' HeaderCell.Value is an Object; concatenating it with & compiles under Option
                    ' Strict Off.
                    strMsg = dgvProgressDate.Rows(1).HeaderCell.Value & "の上書きが行われます。"
                Case ProgressCode.受付P
                    strMsg = dgvProgressDate.Rows(3).HeaderCell.Value & "の上書きが行われます。"
                Case ProgressCode.審査P
                    ' For 審査P, a warning is given only when the inspection result is unchanged.
                    ' 審査中 names row 5, and the four final results name row 4.
                    If m審査結果I = datData.審査結果I Then
                        Select Case datData.審査結果I
                            Case InspectResultCode.審査OK, InspectResultCode.審査NG, InspectResultCode.保留, InspectResultCode.不支給
                                strMsg = dgvProgressDate.Rows(4).HeaderCell.Value & "の上書きが行われます。"
                            Case InspectResultCode.審査中
                                strMsg = dgvProgressDate.Rows(5).HeaderCell.Value & "の上書きが行われます。"
                        End Select
                    End If
                Case ProgressCode.口座登録P
                    strMsg = dgvProgressDate.Rows(6).HeaderCell.Value & "の上書きが行われます。"
                Case ProgressCode.振込P
                    strMsg = dgvProgressDate.Rows(9).HeaderCell.Value & "の上書きが行われます。"
                Case ProgressCode.辞退P
                    strMsg = dgvProgressDate.Rows(10).HeaderCell.Value & "の上書きが行われます。"
                Case ProgressCode.返金対象P
                    strMsg = dgvProgressDate.Rows(11).HeaderCell.Value & "の上書きが行われます。"
                Case ProgressCode.返金口座登録P
                    strMsg = dgvProgressDate.Rows(13).HeaderCell.Value & "の上書きが行われます。"
                Case ProgressCode.返金データ作成P
                    strMsg = dgvProgressDate.Rows(14).HeaderCell.Value & "の上書きが行われます。"
                Case ProgressCode.返金済P
                    strMsg = dgvProgressDate.Rows(15).HeaderCell.Value & "の上書きが行われます。"
                Case ProgressCode.引換券発送
                    strMsg = dgvProgressDate.Rows(7).HeaderCell.Value & "の上書きが行われます。"
            End Select

            If strMsg IsNot Nothing Then
                ' The overwrite detail is prefixed with a sentence naming the already-set
                ' operation.
                strMsg = "この申請は既に" & acceptButtonText & "を設定済みとなっています。" & vbCrLf & strMsg
            End If

        End If
#End Region

        If strMsg IsNot Nothing Then
            strMsg &= vbCrLf & vbCrLf & "処理を実行しますか？"
            ' Button2 (No) is the default, so pressing Enter cancels; only Yes returns True.
            bln = MessageBox.Show(strMsg, Me.Text, MessageBoxButtons.YesNo, intIcon, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes
        End If
        Return bln

    End Function
#End Region

#Region "メンバクリア"
    ''' <summary>
    ''' 画面上の直接値を受ける項目以外をクリアします
    ''' </summary>
    Private Sub clearControl()
        ' The state is set before anything is cleared, so handlers that check mFormState see the
        ' search-wait state during the clearing.
        mFormState = FormState.SearchWait
        ' The person tooltip is deactivated, disposed and released so that none of it survives
        ' into the next record.
        If mPersonToolTip IsNot Nothing Then
            mPersonToolTip.Active = False
            mPersonToolTip.Dispose()
            mPersonToolTip = Nothing
        End If
        ClearControlOnContainer(pnlHeader)
        txtAcceptDate.Enabled = False
        btnAcceptDate.Enabled = False
        ' Place and terminal labels are refilled only when ini information exists; otherwise they
        ' stay as ClearControlOnContainer left them.
        If gobjIni情報 IsNot Nothing Then
            lblAcceptPlace.Text = g受付場所名
            lblAcceptTerminal.Text = gobjIni情報.端末名称
        End If
        lblDeputy.Visible = False
        ClearControlOnContainer(pnlPersonInfo)
        showDeclineControl()    'chkDeclineは他処理で制御のため
        chkRepayment.Enabled = False
        chkDeputyApply.Visible = False
        cmbAddItem.Visible = False
        lblClassification.ForeColor = COLOR_CLASSIFICATION(0)
        lblClassification.Font = FONT_CLASSIFICATION(0)
        ClearControlOnContainer(pnlRegistrantInfo)
        ClearControlOnContainer(pnlApplicationInfo)
        ClearListTable(dgvFamilyInfo, 6)
        ' Every family row's Tag is reset to False after the table is cleared.
        For i As Integer = 0 To dgvFamilyInfo.RowCount - 1
            dgvFamilyInfo.Rows(i).Tag = False
        Next
        setFamilyInfoWide(False)
        ClearControlOnContainer(pnlBankInfo)
        ClearControlOnContainer(pnlBank)
        ClearControlOnContainer(pnlPostOffice)
        btnDeleteBankInfo.Enabled = False
        clearProgressShow(tbpProgressShow)
        clearProgressShow(tbpProgressShowRepayment)
        clearProgressDate()
        cmbReason.SelectedIndex = -1
        cmbReason.Enabled = False
        cmbAgain.SelectedIndex = -1
        cmbAgain.Enabled = False
        ClearControlOnContainer(pnlFamilyStateInfo)
        chkNotReach.Enabled = False
        ClearControlOnContainer(pnlProgressInfo)

        ' Normal enable is turned off for keys 0 and 4–10, and secret enable for keys 5–10. Keys
        ' 1–3 are left alone, so the history key keeps the state addSearchHistory gave it.
        objFunction(0).EnabledNormal = False
        objFunction(4).EnabledNormal = False
        objFunction(5).EnabledNormal = False
        objFunction(6).EnabledNormal = False
        objFunction(7).EnabledNormal = False
        objFunction(8).EnabledNormal = False
        objFunction(9).EnabledNormal = False
        objFunction(10).EnabledNormal = False
        objFunction(5).EnabledSecret = False
        objFunction(6).EnabledSecret = False
        objFunction(7).EnabledSecret = False
        objFunction(8).EnabledSecret = False
        objFunction(9).EnabledSecret = False
        objFunction(10).EnabledSecret = False
        resetFunctionSelectView()

        btnAccept.Enabled = False
    End Sub
#End Region

#Region "データクリア"
    ''' <summary>
    ''' 可能な場合、Nothing/Date.minvalue/int.minvalueを設定する
    ''' </summary>
    ''' <remarks>メンバをクリアする</remarks>
    Private Sub clearData()
        ' Scalars get MinValue or empty sentinels for "no value". mIndexActivePerson at
        ' Integer.MinValue stops EditControl_Changed from writing arrays, and mHasBankInfoData
        ' False keeps the delete-bank button disabled.
        mIndexActivePerson = Integer.MinValue
        mHasBankInfoData = False

        mServerNow = Date.MinValue
        '-- 申請情報
        mバーコードS = String.Empty             'CHAR(15)     1～15       バーコード(個人識別情報) 【第6世代】(複数同時印刷回数+現地停滞日数+国籍区分+処理年度+請求区分+支給区分+被告知者種別+被保険者台帳整理番号) ※個人単位の項目
        m国籍区分I = Integer.MinValue            'SMALLINT     16     1=日本人, 2=外国人 ※個人単位の項目
        m世帯コードL = Long.MinValue              'NUMBER(12)   17～28   世帯コード 【第6世代】(自己負担額処理番号+世帯コード)
        m支給番号L = Long.MinValue                'NUMBER(13)   29～41    0埋め(支給番号)
        m代表者個人番号L = Long.MinValue          'NUMBER(12)   代表者個人番号(国保の主被保険者番号)(文字列型で入ってくる)
        m世帯人数I = 0             '            世帯人数
        m受付場所S = String.Empty              'VARCHAR2(15)   受付場所
        m受付端末S = String.Empty              'VARCHAR2(3)    受付端末
        m進捗状況I = ProgressCode.None      'INTEGER    進捗状況
        m発送日D = Date.MinValue                 'SMALLINT      発送日(SMALLSINT × 立替システム初期日)
        m返戻日D = Date.MinValue                 'SMALLINT      返戻日(SMALLSINT × 立替システム初期日)
        m返戻理由S = String.Empty             'VARCHAR2(40)  返戻理由
        m再発送日D = Date.MinValue               'SMALLINT      再発送日(SMALLSINT × 立替システム初期日)
        m受付日D = Date.MinValue                 'SMALLINT      受付日(SMALLSINT × 立替システム初期日)
        m口座情報登録日D = Date.MinValue         'SMALLINT      口座情報登録日(SMALLSINT × 立替システム初期日)
        m審査日D = Date.MinValue                 'SMALLINT      審査日(SMALLSINT × 立替システム初期日)
        m審査結果I = InspectResultCode.None  'INTEGER       審査結果
        m不備理由S = String.Empty             'ジャンプリスト  VARCHAR2(40)    不備理由
        m不備理由表記S = String.Empty
        m審査中設定日D = Date.MinValue           'SMALLINT      審査中設定日(SMALLINT × 立替システム初期日)
        m支給通知書発送日D = Date.MinValue       'SMALLINT      支給通知書発送日(SMALLSINT × 立替システム初期日)
        m振込み予定日D = Date.MinValue           'SMALLINT      振込予定日(SMALLSINT × 立替システム初期日)
        m振込み日D = Date.MinValue               'SMALLINT      振込日(SMALLSINT × 立替システム初期日)
        m振込み結果I = TransferResultCode.None   'INTEGER       振込結果 0:不明,1:成功,2:失敗
        m振込み障害理由S = String.Empty       'VARCHAR2(20)  振込障害理由
        m辞退日D = Date.MinValue                 'SMALLINT      辞退日(SMALLSINT × 立替システム初期日)
        m返金日D = Date.MinValue                 'SMALLINT      返金日(SMALLSINT × 立替システム初期日)
        m返金理由S = String.Empty             'VARCHAR2(40)  返金理由
        m給付方法C = Nothing      'CHAR(1)       給付方法：1は口座振込、2は返金、3は現金、0は未設定
        m申請勧奨不達B = Nothing     'CHAR(1)       申請勧奨不達：0は到着、1は不達
        m審査日時D = Date.MinValue               'SMALLINT      審査日時(SMALLSINT × 立替システム初期日)
        m勧奨通知送付日D = Date.MinValue         'SMALLINT      勧奨通知送付日(SMALLSINT × 立替システム初期日)
        m不備通知送付日D = Date.MinValue         '(SMALLSINT × 立替システム初期日)
        m申請書転送日D = Date.MinValue           'SMALLINT      申請書転送日(SMALLSINT × 立替システム初期日)
        m勧奨通知転送日D = Date.MinValue         'SMALLINT      勧奨通知転送日(SMALLSINT × 立替システム初期日)
        m返金依頼書発送日D = Date.MinValue       'SMALLINT      返金依頼書発送日(SMALLSINT × 立替システム初期日)
        m返金受領書発送日D = Date.MinValue       'SMALLINT      返金受領書発送日(SMALLSINT × 立替システム初期日)
        m組戻し通知発送日D = Date.MinValue       'SMALLINT      組戻し通知発送日(SMALLSINT × 立替システム初期日)
        m再送付番号I = Integer.MinValue          'SMALLINT      再送付実施番号(再送付回数)
        m返金対象登録日D = Date.MinValue         'SMALLINT      返金対象登録日(SMALLSINT × 立替システム初期日)
        m返金口座登録日D = Date.MinValue         'SMALLINT      返金口座登録日(SMALLSINT × 立替システム初期日)
        m返金データ作成日D = Date.MinValue       'SMALLINT      返金データ作成日(SMALLSINT × 立替システム初期日)
        m応援券発送日D = Date.MinValue           '応援券発送日
        m組戻し理由S = String.Empty           'VARCHAR2(20)  組戻し理由
        m前年度バーコードS = String.Empty     'CHAR(15)
        m給付額計I = Integer.MinValue            '給付額計（補助対象の給付額の合計）
        m送付番号L = String.Empty             'NUMBER(7)     送付番号
        m支給方法区分C = Nothing           'CHAR(1)       支給方法区分(支給方法(0:未設定,L:臨時給付金(その他給付金,その他),P:口座振込み,R:返金,C:現金))
        m金融機関区分C = Nothing           'CHAR(1)       金融機関区分
        m金融機関コードI = Integer.MinValue      'NUMBER(4)     金融機関コード
        m金融機関名S = String.Empty           'VARCHAR2(6)   金融機関名
        m支店コードI = Integer.MinValue           'NUMBER(3)     支店コード
        m支店名S = String.Empty               'VARCHAR2(6)   支店名
        m口座種別C = Nothing               'CHAR(1)       口座種別：1は普通、2は当座
        m口座番号I = Integer.MinValue            'VARCHAR2(7)   口座番号
        m口座名義人カナS = String.Empty       'CHAR(3)       口座名義人カナ
        mメモS = String.Empty                  'VARCHAR2(250) メモ

        '-- 個人情報
        m個人番号L = Nothing             'NUMBER(12)    個人番号（主なので空）
        m個人国籍区分I = Nothing      'SMALLINT      (世帯員コード 1～15)
        m漢字氏名S = Nothing           'VARCHAR2(16)  漢字氏名
        mカナ氏名S = Nothing           'CHAR(13)      カナ氏名
        m性別S = Nothing               'CHAR(1)       性別 性別(1:男,2:女)
        m生年月日D = Nothing             'SMALLINT      生年月日(SMALLSINT × 立替システム初期日)
        m年齢I = Nothing              'SMALLINT      年齢
        m続柄コードS = Nothing         'CHAR(2)       続柄コード
        m続柄名S = Nothing             'SMALLINT      続柄名
        m現住所住所コードS = Nothing   'SMALLINT      現住所住所コード
        m現住所郵便番号S = Nothing     'SMALLINT      現住所郵便番号
        m現住所0S = Nothing            'SMALLINT      現住所0
        m現住所1S = Nothing            'SMALLINT      現住所1
        m電話番号S = Nothing           'VARCHAR2(28)  電話番号
        m住民日S = Nothing             'VARCHAR2(8)   住民日
        m住民区分S = Nothing           'VARCHAR2(1)   住民区分
        m消除日S = Nothing             'VARCHAR2(8)   消除日
        m消除事由コードS = Nothing     'VARCHAR2(2)   消除事由コード
        m消除事由S = Nothing           'VARCHAR2(10)  消除事由
        m異動先住所0S = Nothing        'VARCHAR2(76)  異動先住所0
        m異動先住所1S = Nothing        'VARCHAR2(76)  異動先住所1
        m送付先宛名S = Nothing         'VARCHAR2(50)  送付先宛名
        m送付先カナS = Nothing         '送付先カナ
        m給付額I = Nothing            'INT          給付額
        m給付辞退B = Nothing          '給付辞退
        m個人不支給B = Nothing        '個人不支給
        m公務員B = Nothing             '公務員
        m代理人申請臨給B = Nothing    '代理人申請（臨給）
        m代理人申請子育B = Nothing   '代理人申請（子育）
        mDVB = Nothing                 'DV
        m申請書ファイル名S = Nothing   '申請書ファイル名
        m申請書画像パスS = Nothing     '申請書画像パス
        m返金対象B = Nothing           '返金対象
        m前年障害支払確認B = Nothing   '前年障害支払確認 ※未使用
        m代理人氏名S = Nothing         '代理人氏名
        ' Each addition-item entry is cleared and released before the whole array is dropped.
        If m加算対象項目 IsNot Nothing Then
            For intCount As Integer = 0 To m加算対象項目.Length - 1
                If m加算対象項目(intCount) IsNot Nothing Then
                    m加算対象項目(intCount).Clear()
                    m加算対象項目(intCount) = Nothing
                End If
            Next
            m加算対象項目 = Nothing         '加算対象項目
        End If
        mS前年支払一覧B = Nothing

        ' The E-prefixed arrays are the copies EditControl_Changed writes; dropping them goes with
        ' the MinValue active index set above.
        mE給付辞退B = Nothing           'E給付辞退
        mE個人不支給B = Nothing         'E個人不支給
        mE代理人申請臨給B = Nothing     'E代理人申請（臨給）
        mE代理人申請子育B = Nothing     'E代理人申請（子育）
        mE返金対象B = Nothing           'E返金対象
    End Sub
#End Region

#Region "進捗初期化"
    ''' <summary>
    ''' 状況表示用タブページの文字クリア
    ''' </summary>
    ''' <param name="objTabPage">対象タブページ</param>
    ''' <remarks>元:main状況の反転クリア
    ''' 状況・返金を呼ぶ</remarks>
    Private Sub clearProgressShow(ByRef objTabPage As TabPage)
        ' GetType Is GetType(Label) matches plain Labels only, not subclasses. Labels whose names
        ' contain "lblA_" are skipped. Setting Font to Nothing makes a bold label fall back to its
        ' parent's font.
        For Each objControl As Control In objTabPage.Controls
            If objControl.GetType Is GetType(Label) AndAlso
                    objControl.Name.IndexOf("lblA_") < 0 Then
                With objControl
                    .BackColor = Color.Transparent
                    If .Font.Bold Then
                        .Font = Nothing
                    End If
                End With
            End If
        Next

        ' pnlProgressShowP is reset on every call, whichever tab page is passed, and OfType also
        ' includes Label subclasses.
        For Each objControl As Label In pnlProgressShowP.Controls.OfType(Of Label)
            If objControl.Name.IndexOf("lblA_") < 0 Then
                With objControl
                    .BackColor = Color.Transparent
                    If .Font.Bold Then
                        .Font = Nothing
                    End If
                End With
            End If
        Next
    End Sub
#End Region

#Region "日付クリア"
    Private Sub clearProgressDate()
        ' Only cell 0 of each row is emptied. The header cells remain, since AskSetProgress reads
        ' them as date names.
        For Each dgvR As DataGridViewRow In dgvProgressDate.Rows
            dgvR.Cells(0).Value = ""
        Next

    End Sub
#End Region
#End Region
End Class
