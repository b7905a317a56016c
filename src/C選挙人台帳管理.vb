''' <summary>選挙人台帳（住基口座データ）の管理。</summary>
Public Class C選挙人台帳管理
    Inherits C管理ベース

    Public Enum 国籍区分enum
        日本人 = 1
    End Enum
End Class
