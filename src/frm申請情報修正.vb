''' <summary>給付情報の各日付を直接修正します。登録すると IsUpdated が True。</summary>
Public Class frm申請情報修正
    Inherits frmベース

    ''' <summary>
    ''' 種別コードI, 国籍区分I and 世帯コードL pick the row that the save updates. They must be set before the
    ''' save, along with the date fields, before the form loads.
    ''' </summary>
    Public 種別コードI, 国籍区分I, 進捗状況I, 再送付番号I As Integer
    Public 世帯コードL As Long
    ''' <summary>
    ''' OnLoad reads these fields by the names in COLUMNS through reflection, so a name mismatch
    ''' makes GetField return Nothing. Date.MinValue stands for no date.
    ''' </summary>
    Public 発送日D, 返戻日D, 再発送日D, 受付日D, 審査日D, 審査日時D, 審査中設定日D, 口座情報入力日D, 支給通知書類発送日D, 振込予定日D, 振込日D,
        返金日D, 辞退日D, 勧奨通知送付日D, 不備通知送付日D, 申請書転送日D, 勧奨通知転送日D, 返金依頼書発送日D, 返金受領書発送日D, 組戻し通知発送日D,
        返金対象登録日D, 返金口座登録日D, 返金データ作成日D, 応援券発送日D As Date
    ''' <summary>
    ''' Becomes True only after the update and the history insert have both committed.
    ''' </summary>
    Public IsUpdated As Boolean = False

    ''' <summary>項目（フィールド名）と 定額給付情報 の列名</summary>
    Private Shared ReadOnly COLUMNS(,) As String = {{"発送日D", "発送日"}, {"返戻日D", "返戻日"}, {"再発送日D", "再発送日"}, {"受付日D", "受付日"},
        {"審査日D", "審査日"}, {"審査中設定日D", "審査中設定日"}, {"口座情報入力日D", "口座情報登録日"}, {"支給通知書類発送日D", "支給通知書発送日"},
        {"振込予定日D", "振込み予定日"}, {"振込日D", "振込み日"}, {"返金日D", "返金日"}, {"辞退日D", "辞退日"}, {"勧奨通知送付日D", "勧奨通知送付日"},
        {"不備通知送付日D", "不備通知送付日"}, {"申請書転送日D", "申請書転送日"}, {"勧奨通知転送日D", "勧奨通知転送日"}, {"返金依頼書発送日D", "返金依頼書発送日"},
        {"返金受領書発送日D", "返金受領書発送日"}, {"組戻し通知発送日D", "組戻し通知発送日"}, {"返金対象登録日D", "返金対象登録日"},
        {"返金口座登録日D", "返金口座登録日"}, {"返金データ作成日D", "返金データ作成日"}, {"応援券発送日D", "応援券発送日"}}

    Private dgvDates As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False}
    Private WithEvents btnSave As New Button With {.Text = "登録", .Dock = DockStyle.Bottom}

    Public Sub New()
        Me.Text = "申請情報修正"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(420, 640)
        dgvDates.Columns.Add("item", "項目")
        dgvDates.Columns.Add("value", "日付")
        ' Column 0 shows the table column name and cannot be edited. Only column 1, the date text,
        ' is edited.
        dgvDates.Columns(0).ReadOnly = True
        dgvDates.Columns(0).Width = 200
        Me.Controls.Add(dgvDates)
        Me.Controls.Add(btnSave)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        For i As Integer = 0 To COLUMNS.GetLength(0) - 1
            ' An unset field holds Date.MinValue, and that value is shown as an empty cell.
            Dim d As Date = CDate(Me.GetType.GetField(COLUMNS(i, 0)).GetValue(Me))
            dgvDates.Rows.Add(COLUMNS(i, 1), If(d = Date.MinValue, "", C日付.和暦変換(d, "gy年M月d日")))
        Next
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim strSQL As String = ""
        Dim values As New List(Of Object)
        For i As Integer = 0 To COLUMNS.GetLength(0) - 1
            ' Row i matches COLUMNS(i, ...) because OnLoad added the rows in that order. An empty
            ' cell gives an empty string through CStr.
            Dim strText As String = CStr(dgvDates.Rows(i).Cells(1).Value)
            Dim d As Date = Nothing
            ' An empty cell is accepted and leaves d at Date.MinValue. One invalid entry stops the
            ' whole save before anything is written.
            If Not String.IsNullOrEmpty(strText) AndAlso Not C日付.TryParse(strText, d) Then
                ShowErrorMessageInput(COLUMNS(i, 1) & "に日付として使用できない値が入力されています。")
                Return
            End If
            ' Every column is always set, so the 23 entries give 23 SET placeholders.
            strSQL &= If(strSQL = "", "", ",") & "[" & COLUMNS(i, 1) & "]=?"
            ' Date.MinValue is sent as DBNull, so clearing a cell clears that column.
            values.Add(If(d = Date.MinValue, CObj(DBNull.Value), d))
        Next
        ' The key values go last because the WHERE placeholders come after all the SET
        ' placeholders.
        values.AddRange(New Object() {種別コードI, 国籍区分I, 世帯コードL})
        ' The update, the history insert and the commit each run only if every earlier step
        ' returned True.
        Dim bln As Boolean = gobjDB.DbBeginTrans()
        If bln Then bln = gobjDB.DbExecute("UPDATE " & gobjDBRelate.TableAccept("定額給付情報") & " SET " & strSQL & " WHERE [種別コード]=? AND [国籍区分]=? AND [世帯コード]=?", 60, values.ToArray)
        If bln Then bln = gobjHistory.InsertHistoryProvision(種別コードI, 世帯コードL, HistoryAction.UPDATE)
        If bln Then bln = gobjDB.DbCommitTrans()
        If Not bln Then
            ' A failure at any step, including the commit, rolls back both the update and the
            ' history row.
            gobjDB.DbRollbackTrans()
            ShowErrorMessageDB("申請情報の修正中にエラーが発生しました。", gobjDB.エラー内容 & gobjHistory.ErrorMessage)
            Return
        End If
        IsUpdated = True
        ShowInformationMessage("申請情報を修正しました。", Me.Text)
        Me.Close()
    End Sub
End Class
