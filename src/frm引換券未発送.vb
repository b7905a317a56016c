' Sets up the screen that marks a case's voucher as not sent, on top of the shared per-case intake
' form. After each search, the accept button is enabled according to the system mode and the
' case's progress and review result, and it stays disabled in search-only use. On click, the
' target progress is resolved first, then the user is asked to confirm, and only then is the
' database updated.
Option Explicit On
Option Strict On

Public Class frm引換券未発送
    Inherits frm個別受付

    ''' <summary>初期化</summary>
    ''' <remarks></remarks>
    Protected Overrides Sub InitializeControls()
        ' The untitled form text is kept before the mode title is put in front of it.
        FormNameText = Me.Text
        Me.Text = GetModeTitleText(gSystemMode) & "　" & Me.Text

        '進捗反映ボタンのフォントサイズの変更（変更前のフォントクラス・スタイルでサイズのみ変える）
        With btnAccept.Font
            ' A Font cannot be changed in place, so a new one is built from the old family and
            ' style with only the size set to 14 points.
            btnAccept.Font = New Font(.FontFamily, 14, .Style, GraphicsUnit.Point)
        End With

        '進捗反映は「未発送」に
        btnAccept.Text = "未発送"
    End Sub

    ''' <summary>検索後処理：ボタン等の制御</summary>
    ''' <remarks></remarks>
    Protected Overrides Sub DoSearch_SetControl()
        MyBase.DoSearch_SetControl()

        ' Modes not listed below leave this False, so the button stays disabled.
        Dim InputMode = False

        '登録するかしないかはシステムモード、進捗状況、結果コードによって決まる
        Select Case gSystemMode
            Case SYSTEM_MODE.INPUT
                InputMode = ((m進捗状況I = ProgressCode.審査P) And (m審査結果I = InspectResultCode.審査OK))

            Case SYSTEM_MODE.INSPECTION
                InputMode = True

        End Select

        '更新ボタン有効（入力時）
        btnAccept.Enabled = InputMode And (Not IsSearchOnly)
    End Sub

    ''' <summary>反映ボタン：クリック時</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Protected Overrides Sub ActionAccept(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ProgressValue As ProgressCode = GetValueProgress(ProgressCode.引換券未発送)
        ' A None result stops here, so neither the confirmation nor the update runs.
        If ProgressValue = ProgressCode.None Then Exit Sub

        Dim data As New UpdateAcceptData
        If AskSetProgress(ProgressValue, data) = False Then Exit Sub

        UpdateDB(ProgressValue, data)
    End Sub
End Class
