''' <summary>受付状況の監視画面。</summary>
Public Class frm状況監視
    Inherits frm受付系画面ベース
End Class
