''' <summary>受付状況の監視画面: 受付場所の世帯数を状態フラグごとに表示する。</summary>
Public Class frm状況監視
    Inherits frm一覧印刷ベース

    Public Sub New()
        MyBase.New("状況監視", "")
    End Sub

    Protected Overrides Function 抽出SQL(値 As List(Of Object)) As String
        ' Gives one row per 状態フラグ with its count, ordered by flag. 抽出条件 adds the base class's
        ' conditions on alias a.
        Return "SELECT a.状態フラグ, COUNT(*) AS 件数 FROM 定額給付情報 a" & 抽出条件(値) & " GROUP BY a.状態フラグ ORDER BY 1"
    End Function

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        出力(3)
    End Sub
End Class
