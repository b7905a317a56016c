''' <summary>給付情報の一括更新画面。</summary>
Public Class frm給付情報一括更新
    Inherits frm給付情報更新ベース
End Class
