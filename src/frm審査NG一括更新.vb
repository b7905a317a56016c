''' <summary>審査NGの一括更新画面。</summary>
Public Class frm審査NG一括更新
    Inherits frm受付一括系ベース
End Class
