''' <summary>返金完了の個別受付画面。</summary>
Public Class frm返金完了
    Inherits frm個別受付
End Class
