''' <summary>振込OKの一括更新画面。</summary>
Public Class frm振込OK一括
    Inherits frm受付一括系ベース
End Class
