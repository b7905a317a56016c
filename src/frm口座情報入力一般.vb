''' <summary>口座情報入力（銀行）の個別受付画面。</summary>
Public Class frm口座情報入力一般
    Inherits frm個別受付
End Class
