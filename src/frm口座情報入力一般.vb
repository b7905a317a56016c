''' <summary>審査OKの世帯の口座情報（銀行振込）を登録する画面。</summary>
Public Class frm口座情報入力一般
    Inherits frm個別受付

    Protected Overrides Sub InitializeControls()
        Me.Text = GetModeTitleText(gSystemMode) & "　口座情報入力（銀行振込）"
        btnAccept.Text = "口座情報" & vbLf & "入力"
        pnlBankInfo.Visible = True
        For Each rdo As RadioButton In New RadioButton() {rdoSupplyWayBank, rdoSupplyWayPostOffice, rdoSupplyWayCash}
            rdo.Enabled = rdo Is rdoSupplyWayBank
        Next
    End Sub

    Protected Overrides Sub DoSearch_SetControl()
        MyBase.DoSearch_SetControl()
        rdoSupplyWayBank.Checked = True
        ' frm口座情報入力と同じ
        btnAccept.Enabled = ((m進捗状況I = ProgressCode.審査P And m審査結果I = InspectResultCode.審査OK) Or m進捗状況I = ProgressCode.口座登録P Or
            (m進捗状況I = ProgressCode.振込P And m振込み結果I = TransferResultCode.振込NG)) And Not IsSearchOnly
    End Sub

    Protected Overrides Sub ActionAccept(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ProgressValue As ProgressCode = GetValueProgress(ProgressCode.口座登録P)
        If ProgressValue = ProgressCode.None Then Exit Sub
        Dim data As New UpdateAcceptData
        data.口座情報S = GetValueBankInfo(False, False)
        If data.口座情報S Is Nothing OrElse AskSetProgress(ProgressValue, data) = False Then Exit Sub
        UpdateDB(ProgressValue, data)
    End Sub
End Class
