' 仮: 単一工程画面の本体が入るまでの最小の代わり
Public Class frm口座情報入力
    Inherits frm個別受付
End Class

Public Class frm口座情報入力一般
    Inherits frm口座情報入力
End Class

Public Class frm現金支給
    Inherits frm口座情報入力
End Class
