''' <summary>銀行マスタから支店を選びます。Tag = {銀行コード, 銀行名, 支店コード, 支店名}。</summary>
Public Class frm銀行支店検索
    Inherits frm一覧選択ベース

    Public Sub New(ByVal strBankCode As String)
        Me.Text = "銀行支店検索"
        Dim rs As ADODB.Recordset = Nothing
        Dim strSQL As String = "SELECT [銀行コード],[銀行名],[支店コード],[支店名] FROM " & gobjDBRelate.TableAccept("銀行マスタ")
        If Not String.IsNullOrEmpty(strBankCode) Then strSQL &= " WHERE [銀行コード]=?"
        ' A given code is left-padded to four digits, so "5" finds 銀行コード 0005; without a code
        ' every branch is listed, and when the query fails ShowRecordset is not called.
        If gobjDB.RsSelect(strSQL & " ORDER BY [銀行コード],[支店コード]", rs, 60, If(strBankCode, "").PadLeft(4, "0"c)) Then ShowRecordset(rs)
    End Sub

    Protected Overrides Sub SetResult(ByVal row As DataGridViewRow)
        Me.Tag = New String() {CStr(row.Cells(0).Value), CStr(row.Cells(1).Value), CStr(row.Cells(2).Value), CStr(row.Cells(3).Value)}
    End Sub
End Class
