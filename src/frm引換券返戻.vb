''' <summary>発送した購入引換券が返ってきた世帯に引換券返戻を登録する画面。</summary>
Public Class frm引換券返戻
    Inherits frm個別受付

    Protected Overrides Sub InitializeControls()
        ' メニューは画面名を渡さない
        FormNameText = "引換券返戻"
        Me.Text = GetModeTitleText(gSystemMode) & "　引換券返戻"
        ' The button text is split over two lines with a line feed.
        btnAccept.Text = "引換券" & vbLf & "返戻"
    End Sub

    Protected Overrides Sub DoSearch_SetControl()
        ' The base settings run first, and the Enabled rule on the next line then replaces the
        ' base's button state.
        MyBase.DoSearch_SetControl()
        ' frm引換券返戻一括と同じく、発送・再発送した引換券だけ
        btnAccept.Enabled = (m進捗状況I = ProgressCode.引換券発送 Or m進捗状況I = ProgressCode.引換券再発送) And Not IsSearchOnly
    End Sub

    Protected Overrides Sub ActionAccept(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A None result from the progress prompt ends the action without writing anything.
        Dim ProgressValue As ProgressCode = GetValueProgress(ProgressCode.引換券返戻)
        If ProgressValue = ProgressCode.None Then Exit Sub
        Dim data As New UpdateAcceptData
        ' The update data is left empty, since a return records only the progress change.
        If AskSetProgress(ProgressValue, data) = False Then Exit Sub
        UpdateDB(ProgressValue, data)
    End Sub
End Class
