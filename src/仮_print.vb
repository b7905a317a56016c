'仮: 審査NG画面(後続で作成)が入るまでの最小のクラス
Public Class frm審査NG
    Inherits Form
End Class
Public Class frm審査NG一括更新
    Inherits Form
End Class
