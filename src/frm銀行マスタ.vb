''' <summary>銀行マスタの登録画面。</summary>
Public Class frm銀行マスタ
    Inherits frmベース
End Class
