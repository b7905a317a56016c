''' <summary>
''' 審査済の世帯に口座情報登録を一括で記録する画面。審査日が空なら同じ日を入れます。
''' </summary>
Public Class frm口座情報一括
    Inherits frm引換券発送済一括更新

    Public Sub New()
        MyBase.New()
        ' stateStr is overridable and resolves to this class's override even inside the
        ' constructor, giving the title 口座情報入力一括更新.
        Me.Text = stateStr & "一括更新"
    End Sub

    Protected Overrides ReadOnly Property stateStr As String
        Get
            Return "口座情報入力"
        End Get
    End Property

    Protected Overrides Function searchdata_GetDataSql_ChooseState() As String
        ' The search lists households with a state up to 口座登録P, while IsTargetProgress narrows the
        ' update targets to those at exactly 審査P.
        Return " AND (d.[状態フラグ] <= " & CInt(ProgressCode.口座登録P) & ")"
    End Function

    Protected Overrides Function IsTargetProgress(ByRef intProgress As ProgressCode) As Boolean
        Return intProgress = ProgressCode.審査P
    End Function

    Protected Overrides Function UpdateAll() As Boolean
        Return UpdateAll(ProgressCode.口座登録P)
    End Function

    Protected Overrides Function Update_SetOptional() As String
        Dim strDate As String = CDB.To日付型(txtAcceptDate.Text.Trim())
        ' The SET expressions see the pre-update row, so both CASEs test the old 審査日. 審査日 and 審査日時
        ' are filled only when 審査日 was NULL, and 口座情報登録日 is always overwritten with the entered
        ' date.
        Return "[審査日時] = (CASE WHEN [審査日] IS NULL THEN " & SQL_SERVER_NOW & " ELSE [審査日時] END), [審査日] = (CASE WHEN [審査日] IS NULL THEN " & strDate & " ELSE [審査日] END), [口座情報登録日] = " & strDate
    End Function

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Runs after the base OnLoad, so this label text replaces whatever the base set.
        lblH_AcceptDate.Text = "口座情報登録日"
    End Sub
End Class
