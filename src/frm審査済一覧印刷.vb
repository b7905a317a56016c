''' <summary>審査済一覧の印刷画面。</summary>
Public Class frm審査済一覧印刷
    Inherits frm受付系画面ベース
End Class
