''' <summary>振込データの出力画面。</summary>
Public Class frm振込データ出力
    Inherits frm受付系画面ベース
End Class
