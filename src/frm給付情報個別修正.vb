''' <summary>給付情報の個別修正画面。</summary>
Public Class frm給付情報個別修正
    Inherits frm給付情報更新ベース
End Class
