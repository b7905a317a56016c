''' <summary>返金口座登録の個別受付画面。</summary>
Public Class frm返金口座登録
    Inherits frm個別受付
End Class
