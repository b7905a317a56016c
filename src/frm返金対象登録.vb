''' <summary>支給完了の世帯を返金対象として登録する画面。</summary>
Public Class frm返金対象登録
    Inherits frm個別受付

    Protected Overrides Sub InitializeControls()
        Me.Text = GetModeTitleText(gSystemMode) & "　返金対象登録"
        btnAccept.Text = "返金" & vbLf & "対象"
        InitializeControlsReason(ProgressCode.返金対象P, "返金理由", "v項目名_返金理由")
    End Sub

    Protected Overrides Sub DoSearch_SetControl()
        MyBase.DoSearch_SetControl()
        ' The button is enabled only for a household at 振込P whose transfer result is 振込OK, or one
        ' already at 返金対象P, and never in search-only mode.
        btnAccept.Enabled = ((m進捗状況I = ProgressCode.振込P And m振込み結果I = TransferResultCode.振込OK) Or m進捗状況I = ProgressCode.返金対象P) And Not IsSearchOnly
    End Sub

    Protected Overrides Sub ActionAccept(ByVal sender As Object, ByVal e As System.EventArgs)
        ' When GetValueProgress gives None, nothing is asked or saved; otherwise the reason text
        ' travels in data through both the confirmation and UpdateDB.
        Dim ProgressValue As ProgressCode = GetValueProgress(ProgressCode.返金対象P)
        If ProgressValue = ProgressCode.None Then Exit Sub
        Dim data As New UpdateAcceptData
        data.返金理由S = GetValueReason()
        If AskSetProgress(ProgressValue, data) = False Then Exit Sub
        UpdateDB(ProgressValue, data)
    End Sub
End Class
