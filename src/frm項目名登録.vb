''' <summary>項目名の登録画面。</summary>
Public Class frm項目名登録
    Inherits frmベース
End Class
