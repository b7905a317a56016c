''' <summary>
''' 受付済の世帯に審査結果（審査OK）を登録する画面。frm審査NG・frm審査保留・frm審査中はこれを継ぎ、結果だけが違う（審査NGは不備理由も選ぶ）。
''' </summary>
Public Class frm審査OK
    Inherits frm個別受付

    ''' <summary>登録する審査結果</summary>
    Protected Overridable ReadOnly Property 審査結果 As InspectResultCode
        Get
            ' Subclasses override only this value, and ActionAccept stores it in the update data.
            Return InspectResultCode.審査OK
        End Get
    End Property

    Protected Overrides Sub InitializeControls()
        ' 画面名はクラス名から（frm審査OK → 審査OK）
        Dim strName As String = Mid(Me.GetType.Name, 4)
        ' Mid from position 4 drops the three-character prefix, for example frm審査保留 gives 審査保留.
        Me.Text = GetModeTitleText(gSystemMode) & "　" & strName
        ' A line feed goes after the first two characters: 審査OK becomes 審査 / OK and 審査保留 becomes
        ' 審査 / 保留.
        btnAccept.Text = strName.Insert(2, vbLf)
    End Sub

    Protected Overrides Sub DoSearch_SetControl()
        MyBase.DoSearch_SetControl()
        ' 受付から振込までの間（支給完了を除く）は審査をやり直せる
        btnAccept.Enabled = m進捗状況I >= ProgressCode.受付P And m進捗状況I <= ProgressCode.振込P And
            Not (m進捗状況I = ProgressCode.振込P And m振込み結果I = TransferResultCode.振込OK) And Not IsSearchOnly
    End Sub

    Protected Overrides Sub ActionAccept(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A None result ends the action without writing anything.
        Dim ProgressValue As ProgressCode = GetValueProgress(ProgressCode.審査P)
        If ProgressValue = ProgressCode.None Then Exit Sub
        Dim data As New UpdateAcceptData
        data.審査結果I = 審査結果
        data.不備理由S = GetValueReason()
        ' If the user declines the confirmation, nothing is written.
        If AskSetProgress(ProgressValue, data) = False Then Exit Sub
        UpdateDB(ProgressValue, data)
    End Sub
End Class
