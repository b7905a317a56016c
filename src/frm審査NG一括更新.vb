''' <summary>
''' 審査NGを一括で登録する画面。
''' </summary>
Public Class frm審査NG一括更新
    Inherits frm審査OK一括更新

    Protected Overrides ReadOnly Property stateStr As String
        Get
            ' The base constructor reads this when building the title, giving 審査NG一括更新.
            Return "審査NG"
        End Get
    End Property

    Protected Overrides ReadOnly Property 審査結果 As InspectResultCode
        Get
            ' Read by the inherited Update_SetOptional, so the bulk update writes the NG code
            ' instead of OK.
            Return InspectResultCode.審査NG
        End Get
    End Property
End Class
