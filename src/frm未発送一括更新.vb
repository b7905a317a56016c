''' <summary>
''' 支給（引換券）の未発送を一括で登録する画面。
''' </summary>
Public Class frm未発送一括更新
    Inherits frm引換券未発送一括

    Public Sub New()
        MyBase.New()
        ' stateStr already returns the value from the override below at this point, so the title
        ' becomes 未発送一括更新.
        Me.Text = stateStr & "一括更新"
    End Sub

    Protected Overrides ReadOnly Property stateStr As String
        Get
            Return "未発送"
        End Get
    End Property
End Class
