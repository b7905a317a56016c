''' <summary>振込NGの一括更新画面。</summary>
Public Class frm振込NG一括
    Inherits frm受付一括系ベース
End Class
