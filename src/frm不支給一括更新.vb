''' <summary>不支給の一括更新画面。</summary>
Public Class frm不支給一括更新
    Inherits frm受付一括系ベース
End Class
