''' <summary>
''' Specializes the inherited bulk-update form for the 引換券返戻 step: it searches rows whose 状態フラグ is
''' 50 or 53, accepts only 引換券発送 or 引換券再発送 progress, and updates all of them to 引換券返戻.
''' </summary>
Public Class frm引換券返戻一括
    Inherits frm引換券発送済一括更新

    Protected Overrides ReadOnly Property stateStr As String
        Get
            stateStr = "引換券返戻"
        End Get
    End Property

    Protected Overrides Function searchdata_GetDataSql_ChooseState() As String
        ' The leading AND lets this clause be appended after conditions already in the search
        ' query.
        searchdata_GetDataSql_ChooseState = " AND (d.[状態フラグ] IN (" & CStr(50) & ", " & CStr(53) & "))"
    End Function

    Protected Overrides Function IsTargetProgress(ByRef intProgress As ProgressCode) As Boolean
        IsTargetProgress = (intProgress = ProgressCode.引換券発送 Or intProgress = ProgressCode.引換券再発送)
    End Function

    Protected Overrides Function UpdateAll() As Boolean
        UpdateAll = UpdateAll(ProgressCode.引換券返戻, False)
    End Function

    Protected Overrides Function Update_SetOptional() As String
        Update_SetOptional = ""
    End Function
End Class
