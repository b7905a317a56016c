''' <summary>
''' 口座情報取り込み画面。指定の国籍区分で振込情報へ取り込みます。
''' </summary>
Public Class frm口座情報取り込み
    Inherits frmホストデータ取り込み

    Public Sub New(ByVal 国籍区分 As C選挙人台帳管理.国籍区分enum)
        ' The national-status category selects how the new C選挙人台帳管理 is built before it is handed
        ' to the base import screen.
        MyBase.New(New C選挙人台帳管理(国籍区分))
    End Sub
End Class
