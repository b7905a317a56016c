''' <summary>振込NGの個別受付画面。</summary>
Public Class frm振込NG
    Inherits frm個別受付
End Class
