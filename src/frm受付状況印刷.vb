''' <summary>受付状況一覧の印刷画面。</summary>
Public Class frm受付状況印刷
    Inherits frm受付系画面ベース
End Class
