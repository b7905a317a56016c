''' <summary>現金支給の個別受付画面。</summary>
Public Class frm現金支給
    Inherits frm口座情報入力
End Class
