''' <summary>宛名ラベルの印刷画面。</summary>
Public Class frm宛名ラベル印刷
    Inherits frm受付系画面ベース
End Class
