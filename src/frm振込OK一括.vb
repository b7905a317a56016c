''' <summary>
''' 振込結果を一括で登録する画面（振込OK）。審査日が空なら同じ日を入れます。
''' </summary>
Public Class frm振込OK一括
    Inherits frm引換券発送済一括更新

    Public Sub New()
        MyBase.New()
        ' stateStr is overridable and is read here in the constructor, so a derived class's value
        ' already sets the caption.
        Me.Text = stateStr & "一括更新"
    End Sub

    Protected Overrides ReadOnly Property stateStr As String
        Get
            Return "振込OK"
        End Get
    End Property

    Protected Overridable ReadOnly Property 振込結果 As TransferResultCode
        Get
            Return TransferResultCode.振込OK
        End Get
    End Property

    Protected Overrides Function searchdata_GetDataSql_ChooseState() As String
        ' Only rows whose 状態フラグ is at most 振込P's value are listed.
        Return " AND (d.[状態フラグ] <= " & CInt(ProgressCode.振込P) & ")"
    End Function

    Protected Overrides Function IsTargetProgress(ByRef intProgress As ProgressCode) As Boolean
        ' Rows at any other progress, including ones already at 振込P, are not updated.
        Return intProgress = ProgressCode.口座登録P Or intProgress = ProgressCode.振込データ作成P
    End Function

    Protected Overrides Function UpdateAll() As Boolean
        ' Every row that is updated moves to 振込P.
        Return UpdateAll(ProgressCode.振込P)
    End Function

    Protected Overrides Function Update_SetOptional() As String
        Dim strDate As String = CDB.To日付型(txtAcceptDate.Text.Trim())
        ' Both CASE expressions test 審査日. When it is NULL, 審査日時 gets the server time and 審査日 gets
        ' the entered date. Otherwise both keep their values, while 振込み日 always gets the entered
        ' date.
        Return "[審査日時] = (CASE WHEN [審査日] IS NULL THEN " & SQL_SERVER_NOW & " ELSE [審査日時] END), [審査日] = (CASE WHEN [審査日] IS NULL THEN " & strDate & " ELSE [審査日] END)" &
               ", [振込み結果] = '" & CInt(振込結果) & "', [振込み日] = " & strDate
    End Function

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' This runs after the base OnLoad, so the base label is relabelled for the transfer date.
        lblH_AcceptDate.Text = "振込み日"
    End Sub
End Class
