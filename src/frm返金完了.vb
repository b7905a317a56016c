''' <summary>返金口座を登録した世帯の返金完了を登録する画面。</summary>
Public Class frm返金完了
    Inherits frm個別受付

    Protected Overrides Sub InitializeControls()
        Me.Text = GetModeTitleText(gSystemMode) & "　返金完了"
        btnAccept.Text = "返金" & vbLf & "完了"
    End Sub

    Protected Overrides Sub DoSearch_SetControl()
        MyBase.DoSearch_SetControl()
        ' 返金口座の登録から返金済まで
        btnAccept.Enabled = m進捗状況I >= ProgressCode.返金口座登録P And m進捗状況I <= ProgressCode.返金済P And Not IsSearchOnly
    End Sub

    Protected Overrides Sub ActionAccept(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ProgressValue As ProgressCode = GetValueProgress(ProgressCode.返金済P)
        If ProgressValue = ProgressCode.None Then Exit Sub
        Dim data As New UpdateAcceptData
        ' No extra data is sent; only the confirmation stands between the choice and the update.
        If AskSetProgress(ProgressValue, data) = False Then Exit Sub
        UpdateDB(ProgressValue, data)
    End Sub
End Class
