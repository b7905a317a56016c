''' <summary>画像による受付画面。</summary>
Public Class frm画像受付
    Inherits frmベース
End Class
