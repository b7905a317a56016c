''' <summary>審査NGの個別受付画面。</summary>
Public Class frm審査NG
    Inherits frm個別受付
End Class
