''' <summary>銀行マスタから銀行を選びます。Tag = {銀行コード, 銀行名}。</summary>
Public Class frm銀行検索
    Inherits frm一覧選択ベース

    Public Sub New()
        Me.Text = "銀行検索"
        Dim rs As ADODB.Recordset = Nothing
        ' Grouping by 銀行コード with MAX(銀行名) gives one row per bank, even when its branch rows carry
        ' different bank names.
        If gobjDB.RsSelect("SELECT [銀行コード],MAX([銀行名])AS[銀行名] FROM " & gobjDBRelate.TableAccept("銀行マスタ") & " GROUP BY [銀行コード] ORDER BY [銀行コード]", rs, 60) Then ShowRecordset(rs)
    End Sub

    Protected Overrides Sub SetResult(ByVal row As DataGridViewRow)
        Me.Tag = New String() {CStr(row.Cells(0).Value), CStr(row.Cells(1).Value)}
    End Sub
End Class
