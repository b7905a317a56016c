''' <summary>審査保留の個別受付画面。</summary>
Public Class frm審査保留
    Inherits frm個別受付
End Class
