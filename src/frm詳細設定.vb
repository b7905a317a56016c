''' <summary>詳細設定の画面。</summary>
Public Class frm詳細設定
    Inherits frmベース
End Class
