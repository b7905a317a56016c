''' <summary>返戻の個別受付画面。</summary>
Public Class frm返戻
    Inherits frm個別受付
End Class
