''' <summary>返戻の一括更新画面。申請勧奨不達の一括更新にも使います。</summary>
Public Class frm返戻一括更新
    Inherits frm受付一括系ベース

    Public Enum 返戻一括画面モード
        返戻
        申請勧奨不達
    End Enum

    Private m画面モード As 返戻一括画面モード

    Public Sub New()
        Me.New(返戻一括画面モード.返戻)
    End Sub

    Public Sub New(ByVal 画面モード As 返戻一括画面モード)
        m画面モード = 画面モード
    End Sub
End Class
