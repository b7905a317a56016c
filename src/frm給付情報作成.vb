''' <summary>給付情報の作成画面。</summary>
Public Class frm給付情報作成
    Inherits frm給付情報更新ベース
End Class
