''' <summary>
''' 審査OKの世帯の給付方法と口座情報を登録する画面。frm現金支給はこれを継ぎ、給付方法を現金に決める。
''' </summary>
Public Class frm口座情報入力
    Inherits frm個別受付

    ''' <summary>この画面で登録する給付方法（Nothing は三つから選ぶ）</summary>
    Protected Overridable ReadOnly Property SupplyWay As RadioButton
        Get
            Return Nothing
        End Get
    End Property

    Protected Overrides Sub InitializeControls()
        Me.Text = GetModeTitleText(gSystemMode) & "　口座情報入力"
        btnAccept.Text = "口座情報" & vbLf & "入力"
        pnlBankInfo.Visible = True
        For Each rdo As RadioButton In New RadioButton() {rdoSupplyWayBank, rdoSupplyWayPostOffice, rdoSupplyWayCash}
            rdo.Enabled = SupplyWay Is Nothing OrElse rdo Is SupplyWay
        Next
    End Sub

    Protected Overrides Sub DoSearch_SetControl()
        MyBase.DoSearch_SetControl()
        If SupplyWay IsNot Nothing Then SupplyWay.Checked = True
        ' 審査OKのあと、口座登録済みの修正、振込NGのあとの登録し直し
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
