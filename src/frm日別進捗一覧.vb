''' <summary>日別の進捗一覧画面。</summary>
Public Class frm日別進捗一覧
    Inherits frm受付系画面ベース
End Class
