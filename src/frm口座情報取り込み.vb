''' <summary>住基口座データの取り込み画面。</summary>
Public Class frm口座情報取り込み
    Inherits frmベース

    Private m国籍区分 As C選挙人台帳管理.国籍区分enum

    Public Sub New(ByVal 国籍区分 As C選挙人台帳管理.国籍区分enum)
        m国籍区分 = 国籍区分
    End Sub
End Class
