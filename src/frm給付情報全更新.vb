''' <summary>給付情報の全更新画面。</summary>
Public Class frm給付情報全更新
    Inherits frm給付情報更新ベース
End Class
