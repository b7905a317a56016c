''' <summary>
''' 受付済の世帯に審査結果を一括で登録する画面（審査OK）。
''' </summary>
Public Class frm審査OK一括更新
    Inherits frm引換券発送済一括更新

    Public Sub New()
        MyBase.New()
        ' Uses the overridable stateStr, so subclasses such as frm審査NG一括更新 get their own title.
        Me.Text = stateStr & "一括更新"
    End Sub

    Protected Overrides ReadOnly Property stateStr As String
        Get
            Return "審査OK"
        End Get
    End Property

    Protected Overridable ReadOnly Property 審査結果 As InspectResultCode
        Get
            Return InspectResultCode.審査OK
        End Get
    End Property

    Protected Overrides Function searchdata_GetDataSql_ChooseState() As String
        ' The search lists households up to 審査P, but IsTargetProgress limits the update targets to
        ' those at or below 受付P.
        Return " AND (d.[状態フラグ] <= " & CInt(ProgressCode.審査P) & ")"
    End Function

    Protected Overrides Function IsTargetProgress(ByRef intProgress As ProgressCode) As Boolean
        Return intProgress <= ProgressCode.受付P
    End Function

    Protected Overrides Function UpdateAll() As Boolean
        Return UpdateAll(ProgressCode.審査P)
    End Function

    Protected Overrides Function Update_SetOptional() As String
        ' The result is written as a quoted integer code, the 審査日 comes from the entered date, and
        ' 審査日時 uses the server clock.
        Return "[審査結果] = '" & CInt(審査結果) & "', [審査日] = " & CDB.To日付型(txtAcceptDate.Text.Trim()) & ", [審査日時] = " & SQL_SERVER_NOW
    End Function

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Set after the base OnLoad so it replaces the base label text.
        lblH_AcceptDate.Text = "審査日"
    End Sub
End Class
