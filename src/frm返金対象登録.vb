''' <summary>返金対象登録の個別受付画面。</summary>
Public Class frm返金対象登録
    Inherits frm個別受付
End Class
