''' <summary>ホストデータの取り込み管理。</summary>
Public Class Cホストデータ管理
    Inherits C管理ベース

    Public Enum 取り込みデータ種別enum
        住基データ
        住基異動データ
    End Enum
End Class
