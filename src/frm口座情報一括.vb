''' <summary>口座情報の一括更新画面。</summary>
Public Class frm口座情報一括
    Inherits frm受付一括系ベース
End Class
