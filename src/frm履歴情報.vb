''' <summary>受付履歴の参照画面。</summary>
Public Class frm履歴情報
    Inherits frmベース
End Class
