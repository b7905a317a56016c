'仮: 審査NG画面(後続で作成)が入るまでの最小のクラス
Public Class frm審査NG
    Inherits Form
End Class
