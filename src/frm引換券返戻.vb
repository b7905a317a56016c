''' <summary>引換券返戻の個別受付画面。</summary>
Public Class frm引換券返戻
    Inherits frm個別受付
End Class
