''' <summary>
''' 返戻を一括で登録する画面。申請勧奨不達モードでは申請勧奨通知の不達も記録します。
''' </summary>
Public Class frm返戻一括更新
    Inherits frm引換券発送済一括更新

    Public Enum 返戻一括画面モード
        返戻
        申請勧奨不達
    End Enum

    Private mMode As 返戻一括画面モード

    Public Sub New()
        ' The parameterless form opens in return mode.
        Me.New(返戻一括画面モード.返戻)
    End Sub

    Public Sub New(ByVal intMode As 返戻一括画面モード)
        MyBase.New()
        mMode = intMode
        ' mMode is set before the caption is built, so stateStr gives the right name.
        Me.Text = stateStr & "一括更新"
    End Sub

    Protected Overrides ReadOnly Property stateStr As String
        Get
            Return If(mMode = 返戻一括画面モード.申請勧奨不達, "申請勧奨通知不達", "返戻")
        End Get
    End Property

    Protected Overrides Function searchdata_GetDataSql_ChooseState() As String
        ' The search lists every record whose state flag is at most 審査P.
        Return " AND (d.[状態フラグ] <= " & CInt(ProgressCode.審査P) & ")"
    End Function

    Protected Overrides Function IsTargetProgress(ByRef intProgress As ProgressCode) As Boolean
        ' Only states up to 再発送P count as targets, a narrower range than the search filter above.
        Return intProgress <= ProgressCode.再発送P
    End Function

    ''' <summary>返戻は受付ではないので、受付日・受付場所コード・受付端末はそのままにします。</summary>
    Protected Overrides ReadOnly Property Is受付記録 As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides Function UpdateAll() As Boolean
        ' The bulk update sets every target to 返戻P.
        Return UpdateAll(ProgressCode.返戻P)
    End Function

    Protected Overrides Function Update_SetOptional() As String
        ' Builds a SET fragment, which is "[返戻日] = <date>" in return mode with ", [申請勧奨不達] =
        ' '<value>'" added in the reminder mode.
        Dim str As String = "[返戻日] = " & CDB.To日付型(txtAcceptDate.Text.Trim())
        If mMode = 返戻一括画面モード.申請勧奨不達 Then str &= ", [申請勧奨不達] = '" & gobjDBRelate.GetNotReachDBValue(True) & "'"
        Return str
    End Function

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Relabelled after the base load so the base cannot overwrite it.
        lblH_AcceptDate.Text = "返戻日"
    End Sub
End Class
