''' <summary>一覧から1行を選ぶダイアログ。OK で選んだ行の先頭列の値を Tag に入れます。</summary>
Public Class frm一覧選択ベース
    Inherits frmベース

    Protected WithEvents dgvList As New DataGridView
    Protected WithEvents btnOK As New Button
    Protected pnlButtons As New FlowLayoutPanel

    Public Sub New()
        Me.Size = New Size(720, 480)
        Me.StartPosition = FormStartPosition.CenterParent
        dgvList.Dock = DockStyle.Fill
        dgvList.ReadOnly = True
        dgvList.AllowUserToAddRows = False
        dgvList.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvList.MultiSelect = False
        dgvList.RowHeadersVisible = False
        dgvList.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        pnlButtons.Dock = DockStyle.Bottom
        pnlButtons.Height = 36
        pnlButtons.FlowDirection = FlowDirection.RightToLeft
        btnOK.Text = "選択"
        Dim btnCancel As New Button With {.Text = "閉じる", .DialogResult = DialogResult.Cancel}
        pnlButtons.Controls.AddRange(New Control() {btnCancel, btnOK})
        Me.Controls.Add(dgvList)
        Me.Controls.Add(pnlButtons)
        ' Enter triggers 選択 and Esc the close button. The close button's DialogResult ends the
        ' dialog without touching Tag.
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' Columns c0, c1, … with empty headers are added until the grid is as wide as the row. A
    ''' shorter row leaves its trailing cells empty.
    ''' </summary>
    Public Sub AddRow(ByVal ParamArray values() As Object)
        Do While dgvList.ColumnCount < values.Length
            dgvList.Columns.Add("c" & dgvList.ColumnCount, "")
        Loop
        dgvList.Rows.Add(values)
    End Sub

    ''' <summary>Recordset の全行を列名つきで一覧にします。</summary>
    Protected Sub ShowRecordset(ByVal rs As ADODB.Recordset)
        If rs Is Nothing Then Return
        ' The old columns are dropped so the headers match this recordset's field names in field
        ' order.
        dgvList.Columns.Clear()
        For i As Integer = 0 To rs.Fields.Count - 1
            dgvList.Columns.Add("c" & i, rs.Fields(i).Name)
        Next
        Do Until rs.EOF
            Dim values(rs.Fields.Count - 1) As Object
            For i As Integer = 0 To values.Length - 1
                ' Database nulls become "" so the grid shows blank cells.
                values(i) = If(IsDBNull(rs.Fields(i).Value), "", rs.Fields(i).Value)
            Next
            dgvList.Rows.Add(values)
            rs.MoveNext()
        Loop
        ' The recordset is closed here, so the caller cannot read it again afterwards.
        rs.Close()
    End Sub

    ''' <summary>選ばれた行の値を Tag に入れます。</summary>
    Protected Overridable Sub SetResult(ByVal row As DataGridViewRow)
        ' The base result is the first cell's value. Overrides decide what Tag holds instead.
        Me.Tag = row.Cells(0).Value
    End Sub

    Protected Overridable Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' With no current row nothing happens and the dialog stays open.
        If dgvList.CurrentRow Is Nothing Then Return
        SetResult(dgvList.CurrentRow)
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub dgvList_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvList.CellDoubleClick
        ' Double-clicks on the header (row index -1) are ignored. A double-click on a row acts
        ' like 選択.
        If e.RowIndex >= 0 Then btnOK.PerformClick()
    End Sub
End Class
