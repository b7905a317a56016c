''' <summary>審査中の個別受付画面。</summary>
Public Class frm審査中
    Inherits frm個別受付
End Class
