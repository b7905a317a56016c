''' <summary>申請勧奨通知書の印刷画面。</summary>
Public Class frm申請勧奨通知書
    Inherits frm受付系画面ベース
End Class
