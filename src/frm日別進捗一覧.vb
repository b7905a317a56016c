''' <summary>日別の進捗一覧画面: 期間内の受付日ごとに、今の状態フラグごとの世帯数を表示する。</summary>
Public Class frm日別進捗一覧
    Inherits frm一覧印刷ベース

    Public Sub New()
        MyBase.New("日別進捗一覧", "受付日")
    End Sub

    Protected Overrides Function 抽出SQL(値 As List(Of Object)) As String
        ' SQL Server style 111 turns 受付日 into yyyy/mm/dd text, so times on the same day fall into
        ' one group. ORDER BY 1, 2 sorts by that text, then by flag.
        Return "SELECT CONVERT(varchar(10), a.受付日, 111) AS 受付日, a.状態フラグ, COUNT(*) AS 件数 FROM 定額給付情報 a" & 抽出条件(値) &
               " GROUP BY CONVERT(varchar(10), a.受付日, 111), a.状態フラグ ORDER BY 1, 2"
    End Function

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        出力(3)
    End Sub
End Class
