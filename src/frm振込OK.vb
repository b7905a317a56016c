''' <summary>振込OKの登録画面。</summary>
Public Class frm振込OK
    Inherits frmベース
End Class
