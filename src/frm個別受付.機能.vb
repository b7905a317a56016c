' Drives the individual intake screen. The constructor wires the twelve function-key slots and
' prepares the progress-date grid. Lookups by barcode go through doSearch, and every action that
' can change stored data (the print dialogs, the application-correction dialog, acceptance)
' finishes with a reload by the current mバーコードS. mFormState gates the actions and triggers a
' discard confirmation when it is Edited. Each F-key handler checks IsSecretView on its slot to
' choose between its normal and alternate behaviour, and objFunction(1).EnabledSecret follows
' whether mSearchHistory still holds entries.
Imports PremiumKanri.Configuration
Imports PremiumKanri.Entity
Imports PremiumKanri.Masters
Imports PremiumKanri.Utility
Imports PremiumKanri.ValueObject

Partial Public Class frm個別受付
    Inherits frm受付系画面ベース

#Region "【定数・変数】"

    Private m詳細設定 As New C詳細設定管理

    ''' <summary>
    ''' 支給方法選択ON/OFF
    ''' </summary>
    ''' <remarks></remarks>
    Protected mSupplyWayNecessary As Boolean = False

    ''' <summary>
    ''' 支給方法記憶
    ''' </summary>
    ''' <remarks></remarks>
    Private mSupplyWaySaved As Boolean = False

    Private mFormState As FormState = FormState.UnInitialized
    Private mIndexActivePerson As Integer = Integer.MinValue


    Private mPersonNumber As Long

    Private mUseableMemo As Boolean = False
    Private mIsBankInfoControlReadOnly As Boolean = False
    Private mHasBankInfoData As Boolean = False

    Private mUseSearchLog As Boolean = False

#End Region

#Region "【初期処理】"
    ''' <summary>
    ''' The parameterless constructor chains to the overload with Long.MinValue, so mPersonNumber
    ''' holds Long.MinValue when no person number is supplied.
    ''' </summary>
    Public Sub New()
        Me.New(Long.MinValue)
    End Sub
    ''' <summary>
    ''' 支給対象情報を指定し画面を初期加重する新規作成時に使用するコンストラクタ
    ''' </summary>
    ''' <param name="lngPersonNumber">支給対象情報</param>
    Public Sub New(ByVal lngPersonNumber As Long)
        Me.InitializeComponent()

        mPersonNumber = lngPersonNumber

        ' ReDim with upper bound 11 gives twelve slots, and slot i pairs the label and button for
        ' F(i+1). The handlers below rely on that mapping: objFunction(0) is F1, (1) is F2, (5) is
        ' F6, (6) is F7 and (7) is F8.
        ReDim objFunction(11)
        objFunction(0) = New FunctionObject(lblH_Function1, btnF01)
        objFunction(1) = New FunctionObject(lblH_Function2, btnF02)
        objFunction(2) = New FunctionObject(lblH_Function3, btnF03)
        objFunction(3) = New FunctionObject(lblH_Function4, btnF04)
        objFunction(4) = New FunctionObject(lblH_Function5, btnF05)
        objFunction(5) = New FunctionObject(lblH_Function6, btnF06)
        objFunction(6) = New FunctionObject(lblH_Function7, btnF07)
        objFunction(7) = New FunctionObject(lblH_Function8, btnF08)
        objFunction(8) = New FunctionObject(lblH_Function9, btnF09)
        objFunction(9) = New FunctionObject(lblH_Function10, btnF10)
        objFunction(10) = New FunctionObject(lblH_Function11, btnF11)
        objFunction(11) = New FunctionObject(lblH_Function12, btnF12)

        '支給進捗状況の初期化
        InitializeProgressDateGrid()

        ' For the single government name tested here, the pay-sum label pair is hidden and the
        ' send-number label loses its margin.
        If GOVERNMENT_NAME = "市川市" Then
            lblH_PaySum.Visible = False
            lblPaySum.Visible = False
            lblH_SendNo.Margin = New Padding(0)
        End If
    End Sub

    ''' <summary>
    ''' 支給進捗状況の初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeProgressDateGrid()

        '行数の設定(ヘッダー用に1行余分に作成する)
        Me.dgvProgressDate.RowCount = 18

        ' Row indices 0 to 17 are fixed positions. Rows 6, 8, 9 and 17 are hidden and get no
        ' header text, so the visible headings keep their row index even where the numbering has
        ' gaps.
        With Me.dgvProgressDate.Rows
            'ヘッダー設定(各行の左に表示)
            .Item(0).HeaderCell.Value = "発送年月日"
            .Item(1).HeaderCell.Value = "返戻年月日"
            .Item(2).HeaderCell.Value = "再発送年月日"
            .Item(3).HeaderCell.Value = "受付済み年月日"
            .Item(4).HeaderCell.Value = "審査済み年月日"
            .Item(5).HeaderCell.Value = "審査中設定年月日"
            .Item(6).Visible = False
            .Item(7).HeaderCell.Value = "購入引換券発送年月日"
            .Item(8).Visible = False
            .Item(9).Visible = False
            .Item(10).HeaderCell.Value = "辞退年月日"
            .Item(11).HeaderCell.Value = "返金対象登録日"
            .Item(12).HeaderCell.Value = "返金依頼書発送日"
            .Item(13).HeaderCell.Value = "返金口座入力日"
            .Item(14).HeaderCell.Value = "返金データ作成日"
            .Item(15).HeaderCell.Value = "返金日"
            .Item(16).HeaderCell.Value = "返金受領書発送日"
            .Item(17).Visible = False
        End With
        'autoでコンボボックスが開かれるため回避
        Me.dgvProgressDate.CurrentCell = Nothing
    End Sub

    Private Sub DataGridView1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvProgressDate.CellFormatting
        ' Only column 0 is formatted. Other columns, and column 0 values that are not DateTime,
        ' are displayed unchanged.
        Select Case e.ColumnIndex
            Case 0
                'Cell書式設定イベント
                If TypeOf e.Value Is DateTime Then
                    ' Date.MinValue acts as the empty date and shows as a blank cell. Any other
                    ' date is shown in Japanese era form using the pattern gy年M月d日.
                    If CDate(e.Value) = Date.MinValue Then
                        e.Value = String.Empty
                    Else
                        e.Value = C日付.和暦変換(e.Value, "gy年M月d日")
                    End If
                End If
        End Select
    End Sub

    Public WriteOnly Property FormNameText() As String
        Set(ByVal value As String)
            ' Half-width spaces, full-width spaces, CR and LF are all removed before the text is
            ' wrapped. For example, "個別 受付" plus a line break becomes "[個別受付]".
            If Not String.IsNullOrEmpty(value) Then
                value = value.Replace(" ", String.Empty)
                value = value.Replace("　", String.Empty)
                value = value.Replace(vbCr, String.Empty)
                value = value.Replace(ControlChars.Lf, String.Empty)
            End If
            ' A value that is Nothing, empty, or made only of removed characters clears the label
            ' instead of showing "[]".
            If String.IsNullOrEmpty(value) Then
                Me.lblFormName.Text = String.Empty
            Else
                Me.lblFormName.Text = "[" & value & "]"
            End If
        End Set
    End Property

#End Region

#Region "【機能】"

    ''' <summary>
    ''' Steps run in a fixed order: accept date, then the progress to set, then bank info, then user
    ''' confirmation, then UpdateDB. Any step that yields its empty result ends the action, so
    ''' nothing is written.
    ''' </summary>
    Protected Overridable Sub ActionAccept(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        Dim dateAccept As Date = Me.GetValueAcceptDate()
        ' In VB, comparing a Date with Nothing compares it with Date.MinValue, so this catches the
        ' empty date that GetValueAcceptDate returns.
        If dateAccept = Nothing Then
            Return
        End If
        Dim progress As ProgressCode = GetValueProgress(ProgressCode.受付P)
        If progress = ProgressCode.None Then
            Return
        End If
        Dim arrStrBank() As String = Nothing
        ' Bank info is read only while its panel is visible. Otherwise 口座情報S stays Nothing in the
        ' update data.
        If True = Me.pnlBankInfo.Visible Then
            arrStrBank = Me.GetValueBankInfo(False, False)
            If arrStrBank Is Nothing Then
                Return
            End If
        End If
        Dim objData As New UpdateAcceptData()
        objData.受付日D = dateAccept
        objData.口座情報S = arrStrBank
        ' AskSetProgress receives the assembled data before anything is saved. A False result
        ' leaves the database untouched.
        If False = AskSetProgress(progress, objData) Then
            Return
        End If
        UpdateDB(progress, objData)
    End Sub

    Private Sub ActionDeleteBankInfo(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteBankInfo.Click
        ' Deletion needs a displayed record (a state at or beyond Shown) that holds saved bank
        ' data. The confirmation dialog defaults to No.
        If mFormState < FormState.Shown Then
            Return
        End If

        If mHasBankInfoData = False Then
            Return
        End If

        If MessageBox.Show("保存されている口座情報を削除します。" & vbCrLf & "削除を実施しますか？", btnDeleteBankInfo.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> System.Windows.Forms.DialogResult.Yes Then
            Return
        End If

        ' mFormState ends at Shown whatever it was before. For example, an Edited form becomes
        ' Shown after the deletion.
        mFormState = FormState.Setting
        deleteBankInfoData()
        mFormState = FormState.Shown
    End Sub

    ''' <summary>
    ''' ［F1］メモ作成(21/6)
    ''' </summary>
    Private Sub ActionFunction01(ByVal sender As Object, ByVal e As EventArgs) Handles btnF01.Click
        ' In secret view, F1 switches to the search-log window instead of the memo dialog.
        If objFunction(0).IsSecretView Then
            ActionCtrlFunction01()
            Return
        End If
        If mUseableMemo = False Then
            Return
        End If
        Dim frmMemo As New frmメモ機能(m国籍区分I, m世帯コードL, mメモS)
        frmMemo.ShowDialog(Me)
        ' The memo dialog hands back its text through Tag. A Nothing Tag, such as after
        ' cancelling, keeps the current mメモS.
        If Not frmMemo.Tag Is Nothing Then
            mメモS = CType(frmMemo.Tag, String)
        End If
        frmMemo.Dispose()
        frmMemo = Nothing
    End Sub

    ''' <summary>
    ''' ［Ctrl+F1］検索履歴ウィンドウを表示する
    ''' </summary>
    Private Sub ActionCtrlFunction01()
        ' The search-log dialog is created on first use and kept in dialogSearchLog, so later
        ' calls reuse the same instance.
        If dialogSearchLog Is Nothing Then
            dialogSearchLog = New frm検索履歴表示(gobjユーザー.ユーザーID)
        End If

        Dim result As DialogResult = dialogSearchLog.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            ' Tag is converted with CLng and back to text before it is used as the barcode for the
            ' search.
            txtBarcode.Text = CLng(dialogSearchLog.Tag).ToString()
            doSearch(SearchKind.KeyBarCode)
        End If
        resetFunctionSelectView()
    End Sub

    ''' <summary>
    ''' ［F2］各種検索(21/6/21)
    ''' </summary>
    Private Sub ActionFunction02(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF02.Click

        If objFunction(1).IsSecretView Then
            '検索履歴から検索を行う
            If mSearchHistory Is Nothing = False AndAlso mSearchHistory.Count > 0 Then
                Dim strCurrentBarcode As String = String.Empty
                If mFormState >= FormState.Shown Then
                    strCurrentBarcode = mバーコードS
                End If

                Dim strBarcode As String = Nothing
                ' History is consumed from the end, and an entry equal to the displayed barcode is
                ' dropped and skipped. For example, with history [A, B, C] and C on screen, C is
                ' discarded, B is searched, and [A] remains.
                While mSearchHistory.Count > 0 AndAlso strBarcode Is Nothing
                    strBarcode = mSearchHistory(mSearchHistory.Count - 1)
                    mSearchHistory.RemoveAt(mSearchHistory.Count - 1)

                    If mFormState >= FormState.Shown AndAlso strBarcode.Equals(mバーコードS) Then
                        strBarcode = Nothing
                    End If
                End While

                If Not String.IsNullOrEmpty(strBarcode) Then
                    txtBarcode.Text = strBarcode
                    doSearch(SearchKind.KeyBarCode, True)
                End If
                resetFunctionSelectView()
                ' F2's alternate action stays enabled only while history entries remain to replay.
                objFunction(1).EnabledSecret = mSearchHistory.Count > 0
            End If
        Else
            '検索ボタンからの検索
            If txtBarcode.Text.Trim.Length > 0 Then
                ShowErrorMessageInput("バーコードを入力した状態での検索は実行できません。")
                txtBarcode.Select()
                Return
            End If
            ' The dialog is prefilled from the current name, kana, birth-date and person-number
            ' fields.
            Dim dialogSearch As frm詳細検索 = New frm詳細検索(mUseableMemo)
            dialogSearch.Key漢字氏名 = Me.txtPersonName.Text.Trim
            dialogSearch.Keyカナ氏名 = Me.txtPersonNameKana.Text.Trim
            dialogSearch.Key生年月日 = Me.txtPersonBD.Text.Trim
            dialogSearch.Key個人番号 = Me.txtPersonNo.Text.Trim


            Dim result As Boolean = DialogResult.OK = dialogSearch.ShowDialog(Me)
            ' ResultData is read before Dispose, so the results survive the dialog being released.
            Dim arrSearchListData As SearchListData() = dialogSearch.ResultData

            ' On cancel, the keys left in the dialog are copied back to the screen: the kanji key
            ' to txtPersonName and the kana key to txtPersonNameKana. Empty keys leave the
            ' existing field text as it is.
            If result = False Then
                Dim strKana As String = dialogSearch.Key漢字氏名
                Dim strPersonName As String = dialogSearch.Keyカナ氏名
                Dim strKeyBD As String = dialogSearch.Key生年月日
                Dim strPersonNo As String = dialogSearch.Key個人番号

                If Not String.IsNullOrEmpty(strKana) Then
                    txtPersonName.Text = strKana
                End If
                If Not String.IsNullOrEmpty(strPersonName) Then
                    txtPersonNameKana.Text = strPersonName
                End If
                If Not String.IsNullOrEmpty(strKeyBD) Then
                    txtPersonBD.Text = strKeyBD
                End If
                If Not String.IsNullOrEmpty(strPersonNo) Then
                    txtPersonNo.Text = strPersonNo
                End If
            End If
            dialogSearch.Dispose()
            dialogSearch = Nothing

            If result = True Then
                ' SearchDataExtract turns the chosen rows into one barcode. Only a search that
                ' succeeds is added to the history.
                Dim strBarcode As String = SearchDataExtract(arrSearchListData)
                If Not String.IsNullOrEmpty(strBarcode) Then
                    txtBarcode.Text = strBarcode
                    result = doSearch(SearchKind.KeyBarCode, True)
                    If (result) Then
                        addSearchHistory()
                    End If

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' ［F3］データ消去(21/6)
    ''' </summary>
    Private Sub ActionFunction03(ByVal sender As Object, ByVal e As EventArgs) Handles btnF03.Click
        ' F3 and F4 do the same reset, with the previous supply way forgotten and F2's history
        ' flag refreshed. They differ only in focus: F3 moves it to the kana name field and F4 to
        ' the barcode field.
        mLastSupplyWay = Nothing
        clearControl()
        Me.txtPersonNameKana.Focus()
        objFunction(1).EnabledSecret = mSearchHistory.Count > 0
    End Sub

    ''' <summary>
    ''' ［F4］全クリア(20/6)
    ''' </summary>
    Private Sub ActionFunction04(ByVal sender As Object, ByVal e As EventArgs) Handles btnF04.Click
        mLastSupplyWay = Nothing
        clearControl()
        txtBarcode.Focus()
        objFunction(1).EnabledSecret = mSearchHistory.Count > 0
    End Sub

    ''' <summary>
    ''' ［F5］表示中の情報を最新に更新(22/6)
    ''' </summary>
    Private Sub ActionFunction05(ByVal sender As Object, ByVal e As EventArgs) Handles btnF05.Click
        ' Unsaved edits require a Yes, which is not the default, before the displayed record is
        ' reloaded by its stored barcode.
        If mFormState = FormState.Edited Then
            If MessageBox.Show("編集後、保存されていない情報があります。" + vbCrLf + "変更を破棄して最新の情報を表示しますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                Return
            End If
        End If
        txtBarcode.Text = mバーコードS
        doSearch(SearchKind.KeyBarCode)
    End Sub

    ''' <summary>
    ''' ［F6］申請情報修正ダイアログを表示する(20/6)
    ''' </summary>
    Private Sub ActionFunction06(ByVal sender As Object, ByVal e As EventArgs) Handles btnF06.Click
        ' F6 does nothing unless its slot is in secret view.
        If objFunction(5).IsSecretView = False Then
            Return
        End If

        Dim result As Boolean = True
        Dim bolIsUpdated As Boolean = False
        If mFormState = FormState.Edited Then
            If MessageBox.Show("編集後、保存されていない情報があります。" + vbCrLf + "変更を破棄して申請情報の修正を行いますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                result = False
            End If
        End If
        If result = True Then
            ' Every stored progress date and the resend number are passed to the correction
            ' dialog, so it starts from the record as last loaded.
            Dim frmTarget As New frm申請情報修正
            frmTarget.種別コードI = gSystemMode
            frmTarget.国籍区分I = m国籍区分I
            frmTarget.世帯コードL = m世帯コードL
            frmTarget.進捗状況I = m進捗状況I
            frmTarget.発送日D = m発送日D
            frmTarget.返戻日D = m返戻日D
            frmTarget.再発送日D = m再発送日D
            frmTarget.受付日D = m受付日D
            frmTarget.審査日D = m審査日D
            frmTarget.審査日時D = m審査日時D
            frmTarget.審査中設定日D = m審査中設定日D
            frmTarget.口座情報入力日D = m口座情報登録日D
            frmTarget.支給通知書類発送日D = m支給通知書発送日D
            frmTarget.振込予定日D = m振込み予定日D
            frmTarget.振込日D = m振込み日D
            frmTarget.返金日D = m返金日D
            frmTarget.辞退日D = m辞退日D
            frmTarget.勧奨通知送付日D = m勧奨通知送付日D
            frmTarget.不備通知送付日D = m不備通知送付日D
            frmTarget.申請書転送日D = m申請書転送日D
            frmTarget.勧奨通知転送日D = m勧奨通知転送日D
            frmTarget.返金依頼書発送日D = m返金依頼書発送日D
            frmTarget.返金受領書発送日D = m返金受領書発送日D
            frmTarget.組戻し通知発送日D = m組戻し通知発送日D
            frmTarget.再送付番号I = m再送付番号I
            frmTarget.返金対象登録日D = m返金対象登録日D
            frmTarget.返金口座登録日D = m返金口座登録日D
            frmTarget.返金データ作成日D = m返金データ作成日D
            frmTarget.応援券発送日D = m応援券発送日D


            frmTarget.ShowDialog(Me)
            bolIsUpdated = frmTarget.IsUpdated
            frmTarget.Dispose()
            frmTarget = Nothing
        End If

        ' The function-key view is reset even when the user declines to discard edits.
        resetFunctionSelectView()

        'データが更新された場合は再読み込み
        If bolIsUpdated Then
            txtBarcode.Text = mバーコードS
            doSearch(SearchKind.KeyBarCode)
        End If

    End Sub

    ''' <summary>
    ''' ［F7］交付決定書or封筒印字(10/1)
    ''' </summary>
    Private Sub ActionFunction07(ByVal sender As Object, ByVal e As EventArgs) Handles btnF07.Click
        ' mSupplyWayNecessary selects between two different F7 jobs: printing the decision
        ' document, or printing a mailing label.
        If mSupplyWayNecessary Then
            '　交付決定書印刷
            If objFunction(6).EnabledNormal = False Then
                Return
            End If
            ' Only the supply-way codes '1', '2' and '3' continue to printing. Any other value
            ' shows an error and stops.
            Select Case m支給方法区分C
                Case "1"c
                Case "2"c
                Case "3"c
                Case Else
                    Me.ShowErrorMessageCommon("支給方法が選択されていません", Me.Text, MessageBoxIcon.Hand)
                    Exit Sub
            End Select

            Dim result As Boolean = True
            Dim bolIsUpdated As Boolean = False

            If mFormState = FormState.Edited Then
                If MessageBox.Show("編集後、保存されていない情報があります。" + vbCrLf + "変更を破棄して申請書の印刷を行いますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                    result = False
                End If
            End If

            If result = True Then
                Dim frmTarget As New frm交付決定書印刷
                frmTarget.pバーコード = mバーコードS
                ' The payment number is left-padded with zeros to the barcode's length. For
                ' example, 123 with an 8-character barcode becomes "00000123"; a longer number is
                ' not cut.
                frmTarget.p支給番号 = m支給番号L.ToString().PadLeft(mバーコードS.Length, "0"c)
                frmTarget.p国籍区分 = m国籍区分I.ToString()

                ' The supply-way character is turned into its digit, so '2' becomes 2.
                frmTarget.p支給区分 = CInt(m支給方法区分C.ToString)
                frmTarget.ShowDialog(Me)
                bolIsUpdated = frmTarget.IsUpdated
                frmTarget.Dispose()
                frmTarget = Nothing
            End If

            resetFunctionSelectView()

            'データが更新された場合は再読み込み
            If bolIsUpdated Then
                txtBarcode.Text = mバーコードS
                doSearch(SearchKind.KeyBarCode)
            End If
        Else
            '　送付用封筒印刷
            Dim dataPaper() As String
            ' The label takes seven fields, all read from index 0 of the per-person arrays. The
            ' birth date is shown in era form, followed by a full-width space and the sex.
            ReDim dataPaper(6)
            dataPaper(0) = mバーコードS
            dataPaper(1) = m漢字氏名S(0)
            dataPaper(2) = mカナ氏名S(0)
            dataPaper(3) = C日付.和暦変換(m生年月日D(0), "gy年M月d日") & "　" & m性別S(0)
            dataPaper(4) = m現住所郵便番号S(0)
            dataPaper(5) = m現住所0S(0)
            dataPaper(6) = m現住所1S(0)
            Dim PrintCurrentPage As Boolean = mdlACPrin.PrintSendLabel(dataPaper, "0", "rpt_label70")
        End If
    End Sub

    ''' <summary>
    ''' ［F8］申請書(8/8)
    ''' </summary>
    Private Sub ActionFunction08(ByVal sender As Object, ByVal e As EventArgs) Handles btnF08.Click
        Dim result As Boolean = True
        Dim bolIsUpdated As Boolean = False
        ' In normal view F8 prints the application form. In secret view it prints the decision
        ' document instead.
        If Not objFunction(7).IsSecretView Then
            If mFormState = FormState.Edited Then
                If MessageBox.Show("編集後、保存されていない情報があります。" & vbCrLf & "変更を破棄して申請書の印刷を行いますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                    result = False
                End If
            End If
            If result = True Then
                '　申請書印刷
                Dim frmTarget As New frm申請書印刷
                frmTarget.pバーコード = mバーコードS
                frmTarget.p支給番号 = m支給番号L.ToString().PadLeft(mバーコードS.Length, "0"c)
                frmTarget.p国籍区分 = m国籍区分I.ToString()
                frmTarget.ShowDialog(Me)
                bolIsUpdated = frmTarget.IsUpdated
                frmTarget.Dispose()
                frmTarget = Nothing
            End If
        Else
            ' This path accepts any supply-way character from '0' to '9', which is wider than the
            ' '1' to '3' accepted by F7.
            If m支給方法区分C < "0"c OrElse m支給方法区分C > "9"c Then
                Me.ShowErrorMessageCommon("支給方法が選択されていません", Me.Text, MessageBoxIcon.Hand)
                Exit Sub
            End If
            If mFormState = FormState.Edited Then
                If MessageBox.Show("編集後、保存されていない情報があります。" & vbCrLf & "変更を破棄して申請書の印刷を行いますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                    result = False
                End If
            End If
            If result = True Then
                '　交付決定書印刷
                Dim frmTarget As New frm交付決定書印刷
                frmTarget.pバーコード = mバーコードS
                frmTarget.p支給番号 = m支給番号L.ToString().PadLeft(mバーコードS.Length, "0"c)
                frmTarget.p国籍区分 = m国籍区分I.ToString()
                frmTarget.p支給区分 = CInt(m支給方法区分C.ToString)
                frmTarget.ShowDialog(Me)
                bolIsUpdated = frmTarget.IsUpdated
                frmTarget.Dispose()
                frmTarget = Nothing
            End If
        End If

        resetFunctionSelectView()

        'データが更新された場合は再読み込み
        If bolIsUpdated Then
            txtBarcode.Text = mバーコードS
            doSearch(SearchKind.KeyBarCode)
        End If

    End Sub

#End Region

End Class
