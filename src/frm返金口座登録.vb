''' <summary>返金対象の世帯の返金口座情報を登録する画面。</summary>
Public Class frm返金口座登録
    Inherits frm個別受付

    Protected Overrides Sub InitializeControls()
        Me.Text = GetModeTitleText(gSystemMode) & "　返金口座入力"
        btnAccept.Text = "返金口座" & vbLf & "入力"
        ' The bank panel is shown only on this screen so account details can be entered.
        pnlBankInfo.Visible = True
    End Sub

    Protected Overrides Sub DoSearch_SetControl()
        MyBase.DoSearch_SetControl()
        ' Enabled only at the refund-target or account-registered state, so an entered account can
        ' be entered again, and never in search-only use.
        btnAccept.Enabled = (m進捗状況I = ProgressCode.返金対象P Or m進捗状況I = ProgressCode.返金口座登録P) And Not IsSearchOnly
    End Sub

    Protected Overrides Sub ActionAccept(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ProgressValue As ProgressCode = GetValueProgress(ProgressCode.返金口座登録P)
        If ProgressValue = ProgressCode.None Then Exit Sub
        Dim data As New UpdateAcceptData
        data.口座情報S = GetValueBankInfo(False, False)
        ' Nothing from the bank input stops the run before the confirmation is asked.
        If data.口座情報S Is Nothing OrElse AskSetProgress(ProgressValue, data) = False Then Exit Sub
        UpdateDB(ProgressValue, data)
    End Sub
End Class
