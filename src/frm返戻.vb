''' <summary>発送した申請書が返ってきた世帯に返戻を登録する画面。</summary>
Public Class frm返戻
    Inherits frm個別受付

    Protected Overrides Sub InitializeControls()
        Me.Text = GetModeTitleText(gSystemMode) & "　返戻"
        btnAccept.Text = "返戻"
        ' The reason list and progress choice are set up for the return state, using the
        ' return-reason view.
        InitializeControlsReason(ProgressCode.返戻P, "返戻理由", "v項目名_返戻理由")
    End Sub

    Protected Overrides Sub DoSearch_SetControl()
        MyBase.DoSearch_SetControl()
        ' 申請書の発送から受付までの間
        btnAccept.Enabled = m進捗状況I >= ProgressCode.申請書発送済 And m進捗状況I <= ProgressCode.受付P And Not IsSearchOnly
    End Sub

    Protected Overrides Sub ActionAccept(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ProgressValue As ProgressCode = GetValueProgress(ProgressCode.返戻P)
        ' None stops here without asking or updating.
        If ProgressValue = ProgressCode.None Then Exit Sub
        Dim data As New UpdateAcceptData
        ' The reason is stored with the update data before the confirmation, so UpdateDB receives
        ' it.
        data.返戻理由S = GetValueReason()
        If AskSetProgress(ProgressValue, data) = False Then Exit Sub
        UpdateDB(ProgressValue, data)
    End Sub
End Class
