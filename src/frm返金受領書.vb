''' <summary>返金受領書の印刷画面。</summary>
Public Class frm返金受領書
    Inherits frm受付系画面ベース
End Class
