''' <summary>
''' 不支給の審査結果を一括で登録する画面。
''' </summary>
Public Class frm不支給一括更新
    Inherits frm審査OK一括更新

    ''' <summary>
    ''' Only the label and the result code are overridden, and everything else comes from the base
    ''' screen.
    ''' </summary>
    Protected Overrides ReadOnly Property stateStr As String
        Get
            Return "不支給"
        End Get
    End Property

    Protected Overrides ReadOnly Property 審査結果 As InspectResultCode
        Get
            Return InspectResultCode.不支給
        End Get
    End Property
End Class
