''' <summary>名簿データの個別更新画面。</summary>
Public Class frm名簿データ個別更新
    Inherits frmベース
End Class
