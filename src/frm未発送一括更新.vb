''' <summary>未発送の一括更新画面。</summary>
Public Class frm未発送一括更新
    Inherits frm受付一括系ベース
End Class
