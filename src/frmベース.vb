''' <summary>
''' 全画面の基底フォーム。画面の呼び出しとメッセージ表示を共通化します。
''' </summary>
Public Class frmベース
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 画面を開きます。開いている間は呼び出し元を隠し、閉じた後に再表示します。
    ''' </summary>
    Protected Sub ShowForm(ByVal frm As Form)
        ' The caller stays hidden while the modal screen is open. Finally reshows it and disposes
        ' frm even if ShowDialog throws, so a form passed here cannot be shown again.
        Me.Hide()
        Try
            frm.ShowDialog()
        Finally
            frm.Dispose()
            Me.Show()
        End Try
    End Sub

    ''' <summary>現在のモードのシステム名称</summary>
    Protected ReadOnly Property ModeTitleText() As String
        Get
            Return GetModeTitleText(gSystemMode)
        End Get
    End Property

    ''' <summary>現在の動作モード</summary>
    Protected ReadOnly Property ActionMode() As frm受付系画面ベース.ActionModeIndex
        Get
            Return GetActionMode(gSystemMode)
        End Get
    End Property

    ''' <summary>
    ''' 指定の種別コードの動作モード。子育て以外は臨時給付動作モードに従います。
    ''' </summary>
    Protected Shared Function GetActionMode(ByVal intSystemMode As Integer) As frm受付系画面ベース.ActionModeIndex
        ' Only KodateMode (1) maps directly. Every other value, including 0, takes the mode from
        ' the 臨時給付動作モード resource, which must be integer text or CInt throws.
        If intSystemMode = SystemMode.KodateMode Then Return frm受付系画面ベース.ActionModeIndex.子育給付
        Return CType(CInt(My.Resources.臨時給付動作モード), frm受付系画面ベース.ActionModeIndex)
    End Function

    ''' <summary>指定の種別コードのシステム名称</summary>
    Protected Shared Function GetModeTitleText(ByVal intSystemMode As Integer) As String
        ' For example, intSystemMode 1 gives 子育給付 and so 名称表記1子育. A mode whose resource resolves
        ' to 臨給年金 gives 名称表記2年金, and any other ActionModeIndex falls through to 名称表記0臨給.
        Select Case GetActionMode(intSystemMode)
            Case frm受付系画面ベース.ActionModeIndex.子育給付
                Return My.Resources.名称表記1子育
            Case frm受付系画面ベース.ActionModeIndex.臨給年金
                Return My.Resources.名称表記2年金
        End Select
        Return My.Resources.名称表記0臨給
    End Function

    Protected Sub ShowErrorMessageCommon(ByVal strMessage As String, Optional ByVal strTitle As String = "", Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Error)
        ' An empty title falls back to the form's own caption.
        MessageBox.Show(strMessage, If(strTitle = "", Me.Text, strTitle), MessageBoxButtons.OK, icon)
    End Sub

    Protected Sub ShowErrorMessageDB(ByVal strMessage As String, ByVal strDBError As String, Optional ByVal strTitle As String = "", Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Error)
        ' The database error text is shown after a blank line, below the message.
        MessageBox.Show(strMessage & vbCrLf & vbCrLf & strDBError, If(strTitle = "", Me.Text, strTitle), MessageBoxButtons.OK, icon)
    End Sub

    Protected Sub ShowErrorMessageException(ByVal strMessage As String, ByVal strDetail As String, Optional ByVal strTitle As String = "", Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Error)
        ' Exception details use the same layout and title rule as database errors.
        ShowErrorMessageDB(strMessage, strDetail, strTitle, icon)
    End Sub

    Protected Sub ShowInformationMessage(ByVal strMessage As String, ByVal strTitle As String)
        MessageBox.Show(strMessage, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Protected Sub ShowErrorMessageInput(ByVal strMessage As String)
        ' Input mistakes always use the form caption and the exclamation icon.
        MessageBox.Show(strMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

End Class
