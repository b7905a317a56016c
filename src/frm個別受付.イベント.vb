' Handles the user events of the individual intake form: function keys F9 to F12, bank and
' account-name entry helpers, search, checkbox and grid events, payment-method switching, and the
' form's load, show, key and close overrides. Holding Ctrl switches each function button to its
' alternate action once mFormState has reached that button's ShowSecretState, and releasing Ctrl
' restores the normal view, so F10 and F11 each lead to one of two actions. mFormState is shared
' throughout: handlers ignore events before Shown, switch to Setting while values are loaded by
' code, and mark Edited after user changes, which OnFormClosing then checks. OnLoad configures the
' buttons and attaches change handlers, and OnShown runs an initial search when a person number
' was supplied.
Option Strict On
Option Explicit On

Imports System.Collections.Specialized

Partial Public Class frm個別受付
    Inherits PremiumKanri.frm受付系画面ベース

#Region "Handles"
#Region "ファンクションボタン"

    ''' <summary>処理区分の[F9]申請書画像表示を実行します。</summary>
    Private Sub ActionFunction09(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF09.Click
        '属性
        Dim saveFileName As String = String.Empty
        Dim saveDirectory As String = String.Empty

        Dim some As Boolean

        '処理開始

        saveFileName = String.Empty
        saveDirectory = String.Empty

        Dim dir As String = String.Empty

        ' The trailing backslash is removed only for the ConnectSrv call; the file lookups below
        ' use SAVE_IMAGE_DIRECTRY_PATH unchanged and append names directly to it, so it needs to
        ' end in a separator for those paths to be well formed.
        If Me.SAVE_IMAGE_DIRECTRY_PATH.Substring(Me.SAVE_IMAGE_DIRECTRY_PATH.Length - 1, 1) = "\" Then
            dir = (Me.SAVE_IMAGE_DIRECTRY_PATH.Substring(0, Me.SAVE_IMAGE_DIRECTRY_PATH.Length - 1))
        Else
            dir = Me.SAVE_IMAGE_DIRECTRY_PATH
        End If

        ' A positive return value from ConnectSrv ends the handler silently, before any file
        ' lookup or message is shown.
        some = mdlLib.ConnectSrv(dir, gobjユーザー.ユーザーID, gobjユーザー.パスワード) > 0
        If some Then
            Return
        End If

        '添付画像の探索(支給用)
        If Not My.Computer.FileSystem.FileExists(m申請書画像パスS(0) & m申請書ファイル名S(0)) Then
            saveFileName = String.Empty
            saveDirectory = String.Empty

            ' A match directly in the image folder is split into directory and bare file name, and
            ' the Process.Start concatenation below rebuilds the full path.
            If My.Computer.FileSystem.FileExists(Me.SAVE_IMAGE_DIRECTRY_PATH & mバーコードS & ".jpg") Then
                saveDirectory = Me.SAVE_IMAGE_DIRECTRY_PATH
                saveFileName = mバーコードS & ".jpg"
            Else
                ' When the match is in a subfolder, saveDirectory stays empty and saveFileName
                ' holds the first full path found.
                Dim files() As String = GetFilesMostDeep(Me.SAVE_IMAGE_DIRECTRY_PATH, mバーコードS & ".jpg")
                Dim bufFiles As String = String.Empty
                ' Only the first path returned is kept; GetFilesMostDeep lists the root folder's
                ' matches before those of subfolders, and its error result of a single empty
                ' string leaves bufFiles empty.
                For Each f As String In files
                    If bufFiles = String.Empty Then bufFiles = f
                Next f

                If Not bufFiles = String.Empty Then saveFileName = bufFiles
            End If

            ' The .tif lookup runs even when a .jpg was found, so a .tif match replaces it; when
            ' no .tif exists anywhere, the .jpg result from above is kept.
            If My.Computer.FileSystem.FileExists(Me.SAVE_IMAGE_DIRECTRY_PATH & mバーコードS & ".tif") Then
                saveDirectory = Me.SAVE_IMAGE_DIRECTRY_PATH
                saveFileName = mバーコードS & ".tif"
            Else
                Dim files() As String = GetFilesMostDeep(Me.SAVE_IMAGE_DIRECTRY_PATH, mバーコードS & ".tif")
                Dim bufFiles As String = String.Empty
                For Each f As String In files
                    If bufFiles = String.Empty Then bufFiles = f
                Next f

                ' saveDirectory is cleared because bufFiles already holds a full path, and a
                ' root-level .jpg hit above may have set the directory.
                If Not bufFiles = String.Empty Then
                    saveDirectory = String.Empty
                    saveFileName = bufFiles
                End If
            End If

            ' The error text shows the originally recorded path, not the barcode-based names that
            ' were also searched.
            If String.IsNullOrEmpty(saveFileName) Then
                Dim msgText As String = "申請書の画像ファイルを開けません、ファイルが存在するか確認してください。"
                msgText &= vbNewLine & "指定されたパス(" & m申請書画像パスS(0) & m申請書ファイル名S(0) & ")"
                msgText &= vbNewLine & "ファイルがネットワーク上にある場合はアクセス可能かどうか確認してください。"
                ShowErrorMessageCommon(msgText, "申請書画像表示", MessageBoxIcon.Exclamation)
                Return
            End If
        Else
            saveDirectory = m申請書画像パスS(0)
            saveFileName = m申請書ファイル名S(0)
        End If

        Try
            ' Process.Start opens the image with the program the system associates with its
            ' extension; a missing file or a missing association lands in the Catch below.
            Dim p As System.Diagnostics.Process = System.Diagnostics.Process.Start(saveDirectory.Trim & saveFileName.Trim)
        Catch exc As Exception
            Dim msgText As String = "申請書の画像ファイルを開けません、ファイルを確認してください。"
            ShowErrorMessageCommon(msgText, "申請書画像表示", MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Recursively collects every file matching stPattern under stRootPath: matches in the folder
    ''' itself first, then each subfolder depth-first in the order GetDirectories returns them. If
    ''' any call throws, for example on an unreadable folder, that call returns a one-element array
    ''' holding an empty string, which its parent adds to the results like a real path.
    ''' </summary>
    Public Shared Function GetFilesMostDeep(ByVal stRootPath As String, ByVal stPattern As String) As String()
        Try
            Dim sc As StringCollection = New StringCollection()

            '指定フォルダ内を探す  
            Dim stFileName As String
            For Each stFileName In System.IO.Directory.GetFiles(stRootPath, stPattern)
                sc.Add(stFileName)
            Next

            '指定のフォルダ内のフォルダを全て探す再帰処理  
            Dim stDirName As String
            For Each stDirName In System.IO.Directory.GetDirectories(stRootPath)
                Dim stBuff As String() = GetFilesMostDeep(stDirName, stPattern)

                If Not stBuff Is Nothing Then
                    sc.AddRange(stBuff)
                End If
            Next

            '配列に変換  
            Dim stRet As String() = New String(sc.Count - 1) {}
            ' The array was sized with upper bound sc.Count - 1, so with no matches it has zero
            ' elements and CopyTo copies nothing.
            sc.CopyTo(stRet, 0)
            Return stRet
        Catch ex As Exception
            Return {""}
        End Try
    End Function

    ''' <summary>処理区分の[F10]Excel出力、またはリセットを実行します。</summary>
    Private Sub ActionFunction10(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF10.Click
        '属性
        Dim isBankInfo As Boolean
        '作業
        Dim confirm As String

        '処理開始

        If objFunction(9).IsSecretView = False Then
            '通常実行

            '進捗状況をEXCEL出力します。
            Me.Enabled = False
            ' objFunction(9) is the F10 button; without its alternate view this export path runs.
            ' The form is disabled with a wait cursor while createExcelFormCopy builds the
            ' workbook, so no other input is accepted meanwhile.
            Me.UseWaitCursor = True
            Me.Cursor = Cursors.WaitCursor
            Dim excelFilePath As String = Me.createExcelFormCopy(m世帯コードL)
            ' DoEvents processes queued window messages before the cursor and enabled state are
            ' restored.
            Application.DoEvents()
            Me.Cursor = Cursors.Default
            Me.UseWaitCursor = False
            Me.Enabled = True
            ' resetFunctionSelectView returns the function buttons to their normal captions, the
            ' same call OnKeyUp makes when Ctrl is released.
            Me.resetFunctionSelectView()

            ' An empty path from createExcelFormCopy is treated as no file saved, so neither
            ' prompt appears.
            If Not String.IsNullOrEmpty(excelFilePath) Then
                If MessageBox.Show("保存したファイルを開きますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Process.Start(excelFilePath)
                Else
                    Me.ShowInformationMessage("ファイルを保存しました。", Me.Text)
                End If
            End If

        Else
            'リセット実行

            '確認メッセージを設定
            confirm = "以下の申し込みを発送済みの状態に戻します。"
            ' Reset path. The support number is zero-padded to the barcode's length, for example
            ' 123 with an 8-character barcode shows as 00000123; the representative's name is
            ' added only when the household has at least one member.
            confirm &= vbCrLf & vbCrLf & "  支給番号：" & m支給番号L.ToString.PadLeft(mバーコードS.Length, "0"c)
            If m世帯人数I > 0 Then confirm &= vbCrLf & "  代表者氏名：" & m漢字氏名S(0)
            confirm &= vbCrLf & vbCrLf & "これまでに行われた処理は全て初期化され、"
            confirm &= vbCrLf & "元に戻すことはできません。"
            confirm &= vbCrLf & vbCrLf & "初期化を実行しますか？"
            '確認メッセージを表示
            If MessageBox.Show(confirm, "リセット", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                ' Declining keeps all data and only restores the normal button view; Button2 makes
                ' No the default, so pressing Enter alone does not reset.
                Me.resetFunctionSelectView()
                Return
            End If

            ' A second confirmation is asked when IsUnlockPaySum reports False for the current
            ' progress state, which the message describes as transfer data already output.
            If gobjDBRelate.IsUnlockPaySum(CInt(m進捗状況I)) = False Then
                '確認メッセージを設定
                confirm = "この申し込みは振込データが出力済みとなっています。"
                confirm &= vbCrLf & vbCrLf & "設定された給付額も含め、全ての処理が初期化され、"
                confirm &= vbCrLf & "元に戻すことはできません。"
                confirm &= vbCrLf & vbCrLf & "初期化を実行しますか？"
                '確認メッセージを表示
                If MessageBox.Show(confirm, "リセット", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                    Me.resetFunctionSelectView()
                    Return
                End If
            End If

            '申請情報に口座情報が存在する場合、その削除を決定する
            isBankInfo = IsBankInfoFormat
            ' When IsBankInfoFormat is already True, account data is deleted without asking;
            ' otherwise the user is asked only if the payment-method code is not '0', and
            ' answering No leaves isBankInfo False so FormatPayInfo is skipped.
            If isBankInfo = False AndAlso m支給方法区分C <> "0"c Then
                confirm = "この申し込みに設定されている口座情報も削除しますか？"
                isBankInfo = MessageBox.Show(confirm, "口座情報削除", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes
            End If

            Dim iResult As Boolean

            '履歴の一括登録対象をクリア
            gobjHistory.BatchTargetClear()

            'トランザクション開始
            iResult = gobjDB.DbBeginTrans()
            ' The history batch is cleared before the transaction so BatchInsertHistory writes
            ' only entries queued after this point. Each step below runs only while iResult is
            ' still True, so the first failure skips the remaining steps and falls through to the
            ' rollback.
            If iResult = False Then
                '開始に失敗した場合、エラー通知
                ShowErrorMessageDB("初期化処理の準備中にエラーが発生しました。", gobjDB.エラー内容)
            End If

            If iResult = True Then
                '支給情報に支給日、発送日及び発送方法コードがリセットできる
                iResult = FormatProvision(m世帯コードL)
            End If

            If iResult = True Then
                '口座情報を削除し、併せてリセットできる
                If isBankInfo = True Then
                    iResult = FormatPayInfo(m世帯コードL)
                End If
            End If

            If iResult = True Then
                ' Runs on every successful reset, unlike FormatPayInfo, which depends on
                ' isBankInfo.
                iResult = FormatPersonDecline(m世帯コードL)
            End If

            If iResult = True Then
                '履歴の一括登録
                iResult = gobjHistory.BatchInsertHistory()
                If iResult = False Then
                    '履歴登録に失敗した場合、エラー通知
                    ShowErrorMessageDB("処理履歴の登録中にエラーが発生しました。", gobjHistory.ErrorMessage)
                End If
            End If

            If iResult = True Then
                ' Commit happens only after the history insert succeeded, so the provision,
                ' account and decline changes and their history entries are committed together or
                ' rolled back together.
                iResult = gobjDB.DbCommitTrans()
                If iResult = False Then
                    ShowErrorMessageDB("初期化処理中にエラーが発生しました。", gobjDB.エラー内容)
                End If
            End If

            If iResult = False Then
                ' Also runs when DbBeginTrans itself failed, since iResult is False from that
                ' point.
                gobjDB.DbRollbackTrans()
            End If

            If iResult Then
                ShowInformationMessage("初期化を実行しました。", "リセット")

                ' mFormState is set to Shown, then the F5 handler is invoked with the same sender
                ' and arguments to reload the reset record.
                mFormState = FormState.Shown
                '再度検索を実行
                ActionFunction05(sender, e)
            End If

        End If

    End Sub

    ''' <summary>処理区分の[F11]処理履歴を実行します。</summary>
    Private Sub ActionFunction11(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF11.Click

        ' objFunction(10) is the F11 button: its alternate view opens the processing history for
        ' the barcode, otherwise the date history for the household opens. Each modal dialog is
        ' disposed as soon as it closes.
        If objFunction(10).IsSecretView Then
            Dim objForm As frm履歴情報 = New frm履歴情報(mバーコードS)
            objForm.ShowDialog(Me)
            objForm.Dispose()
            objForm = Nothing
        End If

        If objFunction(10).IsSecretView = False Then
            Dim objForm As frm日付履歴表示 = New frm日付履歴表示(gSystemMode, m国籍区分I, m世帯コードL)
            objForm.ShowDialog(Me)
            objForm.Dispose()
            objForm = Nothing
        End If

        ' Called on both paths so the buttons return to their normal captions after the dialog.
        resetFunctionSelectView()

    End Sub

    ''' <summary>処理区分の[F12]終了を実行します。</summary>
    Private Sub ActionFunction12(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF12.Click

        ' Closing goes through OnFormClosing, which can cancel when unsaved edits exist.
        Me.Close()

    End Sub

#End Region

    ''' <summary>
    ''' 支給指定の口座名義項目にフォーカスが移った場合
    ''' </summary>
    Private Sub AccountName_GotFocus(sender As Object, e As EventArgs) Handles txtAccountName.GotFocus, txtBookAccountName.GotFocus

        ' On entry into an empty holder-name box, the first household member's kana name is filled
        ' in and selected, so typing replaces it. The bank name box needs one of rdoBankItem0, 1
        ' or 4 checked plus bank and branch codes; the passbook name box needs both passbook
        ' number parts. Nothing happens with text already present or an empty household.
        Dim txt As TextBox

        '口座名義の類推を処理する
        txt = CType(sender, TextBox)

        If txt.Text.Trim.Length > 0 Then Return
        If Me.m世帯人数I < 1 Then Return

        If txt.Equals(Me.txtAccountName) Then
            If (Me.rdoBankItem0.Checked _
                    OrElse Me.rdoBankItem1.Checked _
                    OrElse Me.rdoBankItem4.Checked) _
                AndAlso Me.txtBankNameNo.Text.Trim.Length > 0 _
                AndAlso Me.txtBranchNameNo.Text.Trim.Length > 0 Then
                txt.Text = Me.mカナ氏名S(0)
                txt.SelectAll()
            End If
        Else
            If Not Me.txtBookNo0.Text.Trim.Length = 0 _
                AndAlso Me.txtBookNo1.Text.Trim.Length > 0 Then
                txt.Text = Me.mカナ氏名S(0)
                txt.SelectAll()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Resolves bank and branch codes on double-click or Enter. Traced cases: both codes typed
    ''' gives a name lookup via setBankName; only the bank code, from the bank box, looks up the
    ''' bank name alone; only the branch code, from the branch box, shows an error and focuses the
    ''' bank box; an empty bank code from the bank box opens the bank search, then the branch search
    ''' for the chosen bank if no branch was typed. Any other case, such as a bank code with an
    ''' empty branch from the branch box, opens the branch search directly.
    ''' </summary>
    Private Sub BankCode_DoubleClick(sender As Object, e As EventArgs) Handles txtBankNameNo.DoubleClick, txtBranchNameNo.DoubleClick

        Dim bankCode As String
        Dim branchCode As String

        bankCode = CType(Me.txtBankNameNo.Text.Trim(), String)
        branchCode = CType(Me.txtBranchNameNo.Text.Trim(), String)

        If bankCode.Length > 0 And branchCode.Length > 0 Then
            Me.setBankName(bankCode, branchCode)

            ' エラーを消してオリジナルからフォーカスを移す
            CType(sender, PremiumKanri.TextBoxNumber).Select()

            Return
        End If

        If bankCode.Length > 0 And sender.Equals(Me.txtBankNameNo) Then
            Me.setBankName(bankCode, Nothing)
            Me.txtBankNameNo.Select()
            Return
        End If

        If branchCode.Length > 0 And sender.Equals(Me.txtBranchNameNo) Then
            Me.ShowErrorMessageInput(Me.lblH_BankName.Text & "の値を入力してください。")
            Me.txtBankNameNo.Select()
            Return
        End If

        ' The bank dialog reports a choice by setting Tag to a string array of code and name; Tag
        ' left as Nothing means cancelled, and focus returns to the bank box.
        If ((bankCode.Length < 1 And branchCode.Length < 1) _
        Or (bankCode.Length < 1 And sender.Equals(Me.txtBankNameNo))) _
        AndAlso sender.Equals(Me.txtBankNameNo) Then
            Dim dialogBank As frm銀行検索 = New frm銀行検索

            Dim parentResult As Boolean
            dialogBank.ShowDialog(Me)
            parentResult = Not dialogBank.Tag Is Nothing
            If parentResult Then
                Dim selected() As String = CType(dialogBank.Tag, String())
                Me.txtBankNameNo.Text = selected(0)
                Me.lblBankName.Text = selected(1)
                bankCode = selected(0).Trim
            End If
            dialogBank.Dispose()
            dialogBank = Nothing

            If parentResult = False Then
                Me.txtBankNameNo.Select()
                Return
            End If

            ' When a branch code was already typed, it is resolved against the newly chosen bank
            ' via setBankName instead of opening the branch search.
            If branchCode.Length > 0 Then
                Me.setBankName(bankCode, branchCode, False)
                Me.txtBranchNameNo.Select()
                Return
            End If

        End If

        ' When set, the branch dialog's Tag holds bank code, bank name, branch code and branch
        ' name, and all four are copied back, so the bank fields are overwritten as well.
        Dim dialogBranch As frm銀行支店検索 = New frm銀行支店検索(bankCode)
        Dim childResult As Boolean
        dialogBranch.ShowDialog(Me)
        childResult = Not dialogBranch.Tag Is Nothing
        If childResult Then
            Dim selected() As String = CType(dialogBranch.Tag, String())
            Me.txtBankNameNo.Text = selected(0)
            Me.lblBankName.Text = selected(1)
            Me.txtBranchNameNo.Text = selected(2)
            Me.lblBranchName.Text = selected(3)
        End If
        dialogBranch.Dispose()
        dialogBranch = Nothing

        Me.txtBranchNameNo.Select()

    End Sub

    Private Sub BankCode_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBankNameNo.KeyDown, txtBranchNameNo.KeyDown

        ' KeyData includes modifiers, so only a plain Enter triggers the lookup; the KeyEventArgs
        ' is passed on as the EventArgs, which BankCode_DoubleClick does not read.
        Select Case e.KeyData
            Case Keys.Enter
                BankCode_DoubleClick(sender, e)
        End Select

    End Sub

    ''' <summary>ナローボタンクリックイベント</summary>
    Private Sub btnFamilyInfoNarrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFamilyInfoNarrow.Click
        ' Focus returns to the grid after the width change so keyboard use continues there.
        setFamilyInfoWide(False)
        dgvFamilyInfo.Focus()
    End Sub

    ''' <summary>ワイドボタンクリックイベント</summary>
    Private Sub btnFamilyInfoWide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFamilyInfoWide.Click
        setFamilyInfoWide(True)
        dgvFamilyInfo.Focus()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        Dim iResult As Boolean = False

        ' A person number, when entered, takes precedence over the name; the search is added to
        ' the history only when doSearch returns True.
        If Not String.IsNullOrEmpty(Me.txtPersonNo.Text.Trim) Then
            iResult = Me.doSearch(SearchKind.KeyPersonNo, True)
        Else
            iResult = Me.doSearch(SearchKind.KeyPersonName, True)
        End If

        If iResult Then Me.addSearchHistory()

    End Sub

    Private Sub chkPersonState_KeyDown(sender As Object, e As KeyEventArgs) Handles chkRescission.KeyDown, chkDecline.KeyDown, chkRepayment.KeyDown, chkDeputyApply.KeyDown

        ' Enter toggles the checkbox, which raises CheckedChanged and, for these four boxes, the
        ' EditControl_Changed handler attached in OnLoad. Ignored until the form reaches Shown.
        If mFormState < FormState.Shown Then Return

        Select Case e.KeyData
            Case Keys.Enter
                Dim checker As CheckBox = CType(sender, CheckBox)
                checker.Checked = Not checker.Checked
        End Select

    End Sub

    Private Sub chkNotReach_CheckedChanged(sender As Object, e As EventArgs) Handles chkNotReach.CheckedChanged

        ' The not-reached flag is passed on at once through updateDBNotReachState and is not among
        ' the controls wired to EditControl_Changed. Changes are ignored before Shown and while
        ' the box or its parent is hidden or disabled, so values set during load or with the
        ' section inactive are not written.
        If mFormState < FormState.Shown Then Return

        With Me.chkNotReach
            If .Parent.Visible = False Then Return
            If .Visible = False Then Return
            If .Parent.Enabled = False Then Return
            If .Enabled = False Then Return

            m申請勧奨不達B = .Checked
            Me.updateDBNotReachState(True)
        End With

    End Sub

    Private Sub chkNotReach_KeyDown(sender As Object, e As KeyEventArgs) Handles chkNotReach.KeyDown

        If mFormState < FormState.Shown Then Return

        Select Case e.KeyData
            Case Keys.Enter
                Dim checker As CheckBox = CType(sender, CheckBox)
                checker.Checked = Not checker.Checked
        End Select

    End Sub

    Private Sub dgvFamilyInfo_CellMouseDown(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvFamilyInfo.CellMouseDown

        ' Negative indexes mean header cells; a right-click on a data cell also selects its row,
        ' which a DataGridView does not do on its own for the right button.
        If e.RowIndex < 0 Then Return
        If e.ColumnIndex < 0 Then Return

        If e.Button = MouseButtons.Right Then
            Me.dgvFamilyInfo.Rows(e.RowIndex).Selected = True
        End If

    End Sub

    Private Sub dgvFamilyInfo_CurrentCellChanged(sender As Object, e As EventArgs) Handles dgvFamilyInfo.CurrentCellChanged

        If mFormState < FormState.Shown Then Return

        ' Rows whose Tag is False are skipped, so only rows flagged True load person details into
        ' the form.
        Dim current As DataGridViewRow = Me.dgvFamilyInfo.CurrentRow
        If current Is Nothing Then Return
        If DirectCast(current.Tag, Boolean) = False Then Return

        ' Setting keeps the edit handlers from treating the loaded values as user edits. The state
        ' before the change is restored afterwards.
        Dim lastState As FormState = mFormState
        mFormState = FormState.Setting
        Me.showPersonData(current.Index)
        mFormState = lastState

    End Sub

#Region "オーバーライド"

    ''' <summary>
    ''' Base handlers run first; then the menu, tooltip and add-item list created at runtime are
    ''' released, with the Click handler detached before the menu item is disposed.
    ''' </summary>
    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        MyBase.OnFormClosed(e)

        If mMasterAddItem IsNot Nothing Then
            mMasterAddItem.Clear()
            mMasterAddItem = Nothing
        End If

        If mStripItemCopy IsNot Nothing Then
            RemoveHandler mStripItemCopy.Click, AddressOf StripItemCopy_Click
        End If

        If mContextMenu IsNot Nothing Then
            mContextMenu.Items.Clear()
            mContextMenu.Dispose()
            mContextMenu = Nothing
        End If

        If mStripItemCopy IsNot Nothing Then
            mStripItemCopy.Dispose()
            mStripItemCopy = Nothing
        End If

        If mPersonToolTip IsNot Nothing Then
            mPersonToolTip.Dispose()
            mPersonToolTip = Nothing
        End If
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        MyBase.OnFormClosing(e)

        ' Only the Edited state prompts; No, the default button, cancels the close and keeps the
        ' unsaved edits.
        If mFormState = FormState.Edited _
            AndAlso MessageBox.Show("編集後、保存されていない情報があります。" & vbCrLf & vbCrLf & "変更を破棄してこの画面を終了しますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
            e.Cancel = True
        End If

        If dialogSearchLog IsNot Nothing Then
            dialogSearchLog.Dispose()
            dialogSearchLog = Nothing
        End If
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)

        ' Holding Ctrl switches each function button to its alternate action only when mFormState
        ' is at or beyond that button's ShowSecretState. Because this runs before the F-key
        ' dispatch below, Ctrl+F10 sets objFunction(9).IsSecretView first and then clicks btnF10,
        ' which, with that state reached, takes the reset path.
        If e.Control Then
            For index As Integer = 0 To objFunction.Length - 1
                objFunction(index).IsSecretView = mFormState >= objFunction(index).ShowSecretState
            Next
        End If

        ' Each function key F1 to F12 is routed to its button's PerformClick, so keyboard and
        ' mouse share one handler.
        Select Case e.KeyCode
            Case Keys.F1
                btnF01.PerformClick()
            Case Keys.F2
                btnF02.PerformClick()
            Case Keys.F3
                btnF03.PerformClick()
            Case Keys.F4
                btnF04.PerformClick()
            Case Keys.F5
                btnF05.PerformClick()
            Case Keys.F6
                btnF06.PerformClick()
            Case Keys.F7
                btnF07.PerformClick()
            Case Keys.F8
                btnF08.PerformClick()
            Case Keys.F9
                btnF09.PerformClick()
            Case Keys.F10
                btnF10.PerformClick()
            Case Keys.F11
                btnF11.PerformClick()
            Case Keys.F12
                btnF12.PerformClick()
        End Select
    End Sub

    Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
        MyBase.OnKeyUp(e)

        ' Releasing Ctrl restores the normal button captions and actions.
        If e.KeyCode = Keys.ControlKey Then
            resetFunctionSelectView()
        End If
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        ' The image folder is set before any search, since the F9 handler reads
        ' SAVE_IMAGE_DIRECTRY_PATH.
        SetSaveImageDirectryPath()

        SetFontFamilyForPersonName()
        SetFontForPersonNameText(txtPersonName)
        SetFontForPersonNameText(lblAddress0)
        SetFontForPersonNameText(lblAddress1)
        SetFontForPersonNameText(lblMoveAddress0)
        SetFontForPersonNameText(lblMoveAddress1)
        SetFontForPersonNameList(col漢字氏名)
        SetFontForPersonNameText(lblSendName)

        Dim visibleAddItem As Boolean
        ' The add-item label, combo and grid column are shown or hidden together.
        visibleAddItem = IsShowAddItem
        lblH_AddItem.Visible = visibleAddItem
        lblAddItem.Visible = visibleAddItem
        cmbAddItem.Visible = visibleAddItem
        col加算対象.Visible = visibleAddItem

        ' The designer's initial colours and fonts are captured here before anything changes them,
        ' so other code can switch labels between these stored styles; the bold classification
        ' font is built from the label's own face and size.
        COLOR_PROGRESS = New Color() {lblProgressAccept.BackColor, lblProgressPost.BackColor, lblProgressExamine.BackColor}
        FONT_PROGRESS = New Font() {lblProgressAccept.Font, lblProgressPost.Font, lblProgressExamine.Font}
        COLOR_CLASSIFICATION = New Color() {lblClassification.ForeColor, lblDV.ForeColor}
        FONT_CLASSIFICATION = New Font() {lblClassification.Font, New Font(lblClassification.Font.Name, lblClassification.Font.Size, FontStyle.Bold)}

        ' Indexes are zero-based, so objFunction(5) is F6: it is disabled in its normal mode, and
        ' its alternate caption is set only for users with DB update permission.
        objFunction(5).EnabledNormal = False

        ' The search-history setting is read only outside the designer and only when 詳細設定検索
        ' succeeds; otherwise mUseSearchLog keeps its existing value. A value of "1" gives F1 an
        ' alternate 検索履歴 action from SearchWait onward.
        If Not Me.DesignMode AndAlso m詳細設定.詳細設定検索() Then
            mUseSearchLog = String.Equals(m詳細設定.機能使用_検索表示履歴, "1")
        End If

        If mUseSearchLog Then
            objFunction(0).TextSecret = "検索履歴"
            objFunction(0).EnabledSecret = True
            objFunction(0).ShowSecretState = FormState.SearchWait
        End If

        objFunction(1).TextSecret = "1件前を" & vbCrLf & "表示"
        objFunction(1).EnabledSecret = False
        objFunction(1).ShowSecretState = FormState.SearchWait

        If gobjユーザー.IsＤＢ更新可 Then
            objFunction(5).TextSecret = "申請情報" & vbCrLf & "修正"
        End If

        ' In search-only mode F10 and F11 get no alternate captions.
        If Not IsSearchOnly Then
            objFunction(9).TextSecret = "リセット"
        End If

        If Not IsSearchOnly Then
            objFunction(10).TextSecret = "処理履歴"
        End If

        ' Exactly one of the two progress tabs is kept, depending on IsFormRepayment.
        If IsFormRepayment Then
            tabProgressInfo.TabPages.Remove(tbpProgressShow)
        Else
            tabProgressInfo.TabPages.Remove(tbpProgressShowRepayment)
        End If

        initializeShowOnlyControls()

        ' Reset before clearControl and the other initialisers below run.
        cmbReason.Tag = Nothing
        mSearchHistory = New ArrayList()

        clearControl()
        setBankInfoControls()
        initializeMemo()
        showDeclineControl()

        If IsRepaymentEdit Then
            chkRepayment.Visible = True
            chkRepayment.Enabled = False
        Else
            chkRepayment.Visible = False
        End If
        lblRepayment.Visible = False

        If IsNotReachEdit Then
            lblNotReach.Text = String.Empty
        Else
            lblNotReach.Text = chkNotReach.Text
        End If
        ' With not-reached editing enabled the checkbox is shown and the label is empty; otherwise
        ' the label shows the checkbox text for display only.
        chkNotReach.Visible = IsNotReachEdit

        InitializeControls()

        ' These handlers are attached only after clearControl and InitializeControls, so values
        ' set during initialisation do not reach EditControl_Changed.
        AddHandler txtAcceptDate.TextChanged, AddressOf EditControl_Changed
        AddHandler chkDecline.CheckedChanged, AddressOf EditControl_Changed
        AddHandler chkRescission.CheckedChanged, AddressOf EditControl_Changed
        AddHandler chkRepayment.CheckedChanged, AddressOf EditControl_Changed
        AddHandler chkDeputyApply.CheckedChanged, AddressOf EditControl_Changed
        AddHandler rdoBankItem0.CheckedChanged, AddressOf EditControl_Changed
        AddHandler rdoBankItem1.CheckedChanged, AddressOf EditControl_Changed
        AddHandler rdoBankItem4.CheckedChanged, AddressOf EditControl_Changed
        AddHandler txtBankNameNo.TextChanged, AddressOf EditControl_Changed
        AddHandler txtBranchNameNo.TextChanged, AddressOf EditControl_Changed
        AddHandler txtAccountNo.TextChanged, AddressOf EditControl_Changed
        AddHandler txtAccountName.TextChanged, AddressOf EditControl_Changed
        AddHandler txtBookNo0.TextChanged, AddressOf EditControl_Changed
        AddHandler txtBookNo1.TextChanged, AddressOf EditControl_Changed
        AddHandler cmbReason.SelectedIndexChanged, AddressOf EditControl_Changed
        AddHandler cmbAgain.SelectedIndexChanged, AddressOf EditControl_Changed

        ' A single copy item, also bound to Ctrl+C, goes into one context menu; each panel and the
        ' tab control below are then passed to setCopyContext.
        mStripItemCopy = New ToolStripMenuItem()
        mStripItemCopy.ShortcutKeys = Keys.Control Or Keys.C
        mStripItemCopy.Text = "コピー"
        mContextMenu = New ContextMenuStrip()
        mContextMenu.Items.AddRange(New ToolStripItem() {mStripItemCopy})
        AddHandler mStripItemCopy.Click, AddressOf StripItemCopy_Click

        setCopyContext(pnlHeader)
        setCopyContext(pnlPersonInfo)
        setCopyContext(pnlApplicationInfo)
        setCopyContext(pnlPersonInfo)
        setCopyContext(pnlProgressInfo)
        setCopyContext(pnlFamilyStateInfo)
        setCopyContext(pnlReason)
        setCopyContext(pnlAgain)
        setCopyContext(tabProgressInfo)
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)

        Dim iResult As Boolean = False

        ' Long.MinValue marks that no person number was supplied; it is reset after use so the
        ' parameter search is not repeated.
        If mPersonNumber <> Long.MinValue Then
            iResult = Me.doSearch(SearchKind.KeyParameter, True)
        End If
        mPersonNumber = Long.MinValue

        If iResult Then Me.addSearchHistory()
    End Sub

#End Region

    Private Sub rdoSupplyWay_CheckedChanged(sender As Object, e As EventArgs) Handles rdoSupplyWayBank.CheckedChanged, rdoSupplyWayPostOffice.CheckedChanged, rdoSupplyWayCash.CheckedChanged

        ' When the previously selected radio is unchecked and its bank or post-office panel holds
        ' any typed text, confirmation is asked before switching; cash has no panel, so leaving it
        ' never prompts. Only controls whose exact type is TextBox, TextBoxNumber or TextBoxKana
        ' are inspected.
        If mFormState >= FormState.Shown Then

            Dim rdo As RadioButton = CType(sender, RadioButton)

            If rdo.Checked = False Then
                Dim isAlertType As Boolean = True
                Dim removedPanel As Panel = Nothing

                If rdo.Equals(Me.rdoSupplyWayBank) Then
                    removedPanel = Me.pnlBank
                ElseIf rdo.Equals(Me.rdoSupplyWayPostOffice) Then
                    removedPanel = Me.pnlPostOffice
                End If

                If removedPanel IsNot Nothing Then
                    For Each eachControl As Control In removedPanel.Controls
                        Select Case eachControl.GetType
                            Case GetType(TextBox), GetType(TextBoxNumber), GetType(PremiumKanri.TextBoxKana)
                                Dim inputText As TextBox = CType(eachControl, TextBox)
                                If inputText.Text.Trim.Length > 0 Then
                                    isAlertType = False
                                    Exit For
                                End If
                        End Select
                    Next
                End If

                If isAlertType = False Then
                    isAlertType = (MessageBox.Show("給付方法を変更しますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes)
                    If isAlertType = False Then
                        ' The old radio is re-checked under the Setting state, as in
                        ' dgvFamilyInfo_CurrentCellChanged, then Shown is restored and the handler
                        ' returns before marking Edited.
                        mFormState = FormState.Setting
                        rdo.Checked = True
                        mFormState = FormState.Shown
                        Return
                    End If
                End If

            Else
                ' The newly checked radio is remembered as the last payment method.
                mLastSupplyWay = rdo
            End If

        End If

        ' Any accepted change marks the form Edited, which OnFormClosing checks; the bank controls
        ' are refreshed in every case.
        If mFormState >= FormState.Shown Then mFormState = FormState.Edited
        Me.setBankInfoControls()

    End Sub

#End Region

End Class
