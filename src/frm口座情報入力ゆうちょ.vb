''' <summary>口座情報入力（ゆうちょ）の個別受付画面。</summary>
Public Class frm口座情報入力ゆうちょ
    Inherits frm個別受付
End Class
