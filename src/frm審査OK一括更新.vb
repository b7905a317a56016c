''' <summary>審査OKの一括更新画面。</summary>
Public Class frm審査OK一括更新
    Inherits frm受付一括系ベース
End Class
