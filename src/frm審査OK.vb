''' <summary>審査OKの個別受付画面。</summary>
Public Class frm審査OK
    Inherits frm個別受付
End Class
