''' <summary>受付日等修正の一括更新画面。</summary>
Public Class frm受付日等一括修正
    Inherits frm受付一括系ベース
End Class
