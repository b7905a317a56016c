''' <summary>返金依頼書の印刷画面。</summary>
Public Class frm返金依頼書
    Inherits frm受付系画面ベース
End Class
