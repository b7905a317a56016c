''' <summary>
''' 銀行マスタ画面。銀行マスタを一覧し、変更した行と追加した行を登録します。
''' </summary>
Public Class frm銀行マスタ
    Inherits frmベース

    ''' <summary>
    ''' Deleting grid rows is off, and 登録 deletes only to replace a changed row, so no bank row can
    ''' be removed from this screen.
    ''' </summary>
    Friend dgv一覧 As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToDeleteRows = False}
    Friend WithEvents cmd登録 As New Button With {.Text = "登録", .Size = New Size(111, 44)}
    Friend WithEvents cmd戻る As New Button With {.Text = "  戻る", .Image = My.Resources.戻る小, .ImageAlign = ContentAlignment.MiddleLeft, .BackgroundImage = My.Resources.戻るボタン背景, .BackgroundImageLayout = ImageLayout.Stretch, .Size = New Size(111, 44)}
    ''' <summary>
    ''' This order drives the SELECT, the grid columns and the INSERT with its four ? marks; the
    ''' first two entries are the key that the save deletes by.
    ''' </summary>
    Private Shared ReadOnly mc列() As String = {"銀行コード", "支店コード", "銀行名", "支店名"}

    Public Sub New()
        Me.Text = "銀行マスタ"
        For Each strName As String In mc列
            dgv一覧.Columns.Add(strName, strName)
        Next
        Dim pnl下 As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
        pnl下.Controls.AddRange(New Control() {cmd登録, cmd戻る})
        Me.Controls.AddRange(New Control() {dgv一覧, pnl下})
        Me.ClientSize = New Size(600, 450)
    End Sub

    Private Sub 表示() Handles Me.Load
        Dim rs As ADODB.Recordset = Nothing
        If Not gobjDB.RsSelect("SELECT [" & String.Join("],[", mc列) & "] FROM " & gobjDBRelate.TableAccept("銀行マスタ") & " ORDER BY [銀行コード],[支店コード]", rs, 30) Then
            ShowErrorMessageDB("銀行マスタの読み込み中にエラーが発生しました。", gobjDB.エラー内容)
            Return
        End If
        dgv一覧.Rows.Clear()
        Do Until rs.EOF
            ' Tag keeps the values read, so 登録 writes only the rows changed since.
            Dim row As DataGridViewRow = dgv一覧.Rows(dgv一覧.Rows.Add(Enumerable.Range(0, mc列.Length).Select(Function(i) rs.Fields(i).Value).ToArray))
            row.Tag = frm項目名登録.行の値(row)
            ' Loaded rows lock their key cells, so a changed row is deleted and reinserted under
            ' the key it was read with; rows the user types in keep editable keys.
            row.Cells(0).ReadOnly = True
            row.Cells(1).ReadOnly = True
            rs.MoveNext()
        Loop
    End Sub

    Private Sub cmd登録_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd登録.Click
        Dim str変更 As New List(Of String())
        For Each row As DataGridViewRow In dgv一覧.Rows
            If row.IsNewRow Then Continue For
            Dim str値() As String = frm項目名登録.行の値(row)
            ' One row without both keys stops the whole save before any statement runs.
            If str値(0) = "" OrElse str値(1) = "" Then
                ShowErrorMessageInput("銀行コードと支店コードを入力してください。")
                Return
            End If
            ' New rows have no Tag and are always saved; loaded rows are saved only when some cell
            ' text differs from the snapshot.
            If row.Tag Is Nothing OrElse Not str値.SequenceEqual(DirectCast(row.Tag, String())) Then str変更.Add(str値)
        Next
        Dim strTable As String = gobjDBRelate.TableAccept("銀行マスタ")
        Dim bolSuccess As Boolean = gobjDB.DbBeginTrans()
        For Each str値() As String In str変更
            ' Each changed row is replaced by DELETE then INSERT on its key. A new row with an
            ' existing key therefore overwrites it, and when two grid rows share a key the later
            ' one wins. After the first failure no further statement runs.
            If bolSuccess Then bolSuccess = gobjDB.DbExecute("DELETE FROM " & strTable & " WHERE [銀行コード]=? AND [支店コード]=?", 30, str値(0), str値(1))
            If bolSuccess Then bolSuccess = gobjDB.DbExecute("INSERT INTO " & strTable & "([" & String.Join("],[", mc列) & "])VALUES(?,?,?,?)", 30, str値)
        Next
        If bolSuccess Then bolSuccess = gobjDB.DbCommitTrans()
        If bolSuccess Then
            ShowInformationMessage("登録しました。", Me.Text)
            表示()
        Else
            Dim strError As String = gobjDB.エラー内容
            gobjDB.DbRollbackTrans()
            ShowErrorMessageDB("登録中にエラーが発生しました。", strError)
        End If
    End Sub

    Private Sub cmd戻る_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub
End Class
