''' <summary>
''' 受付済の世帯の受付日・受付場所・受付端末を一括で書き直す画面。
''' </summary>
Public Class frm受付日等一括修正
    Inherits frm引換券発送済一括更新

    Public Sub New()
        MyBase.New()
        Me.Text = "受付日等一括修正"
    End Sub

    Protected Overrides ReadOnly Property stateStr As String
        Get
            Return "受付日等修正"
        End Get
    End Property

    Protected Overrides Function searchdata_GetDataSql_ChooseState() As String
        ' Restricts the base search to households whose 状態フラグ equals the 受付P code, so only already
        ' accepted records are listed.
        Return " AND (d.[状態フラグ] = " & CInt(ProgressCode.受付P) & ")"
    End Function

    Protected Overrides Function IsTargetProgress(ByRef intProgress As ProgressCode) As Boolean
        Return intProgress = ProgressCode.受付P
    End Function

    Protected Overrides Function UpdateAll() As Boolean
        ' Delegates to the base overload, passing 受付P as the same progress code that
        ' IsTargetProgress checks.
        Return UpdateAll(ProgressCode.受付P, True)
    End Function

    Protected Overrides Function Update_SetOptional() As String
        ' Returns an empty string for the optional part of the update.
        Return ""
    End Function

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        lblH_AcceptDate.Text = "受付日"
    End Sub
End Class
