''' <summary>
''' Adapts the base bulk form to the 引換券未発送 state by supplying its label, a SQL state filter, a
''' progress test and the bulk-update call.
''' </summary>
Public Class frm引換券未発送一括

#Region " ＊ プロパティ "

    ''' <summary>
    ''' 状態
    ''' </summary>
    Protected Overrides ReadOnly Property stateStr() As String
        Get
            Return "引換券未発送"
        End Get
    End Property

#End Region

#Region " searchdata_GetDataSql_ChooseState "

    Protected Overrides Function searchdata_GetDataSql_ChooseState() As String
        ' Yields " AND (d.[状態フラグ] <= 5 OR d.[状態フラグ] IN (50, 52, 53))", so flag 3 or 52 matches but
        ' 6 or 51 does not.
        Return " AND (d.[状態フラグ] <= " & 5 & _
                " OR d.[状態フラグ] IN (" & 50 & ", " & 52 & ", " & 53 & "))"
    End Function

#End Region

#Region " IsTargetProgress "

    Protected Overrides Function IsTargetProgress(ByRef intProgress As ProgressCode) As Boolean
        ' Only 5 or below passes here, although the SQL filter also admits 50, 52 and 53.
        Return intProgress <= 5
    End Function

#End Region

#Region " UpdateAll "

    ''' <summary>
    ''' Delegates to the base overload with ProgressCode.引換券未発送 and False.
    ''' </summary>
    Protected Overrides Function UpdateAll() As Boolean

        '全データを更新
        Return UpdateAll(ProgressCode.引換券未発送, False)

    End Function

#End Region

#Region " Update_SetOptional "

    ''' <summary>
    ''' 任意設定項目
    ''' </summary>
    Protected Overrides Function Update_SetOptional() As String

        Return ""

    End Function

#End Region

End Class
