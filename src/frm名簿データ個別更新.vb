''' <summary>
''' 名簿データ個別更新画面。個人番号で個人情報を一件表示し、変更した項目を履歴とともに更新します。
''' </summary>
Public Class frm名簿データ個別更新
    Inherits frmベース

    ''' <summary>
    ''' All controls are created in code, and the constructor lays them out.
    ''' </summary>
    Friend txt個人番号 As New TextBox With {.Width = 120}
    Friend WithEvents cmd検索 As New Button With {.Text = "検索", .AutoSize = True}
    Friend dgv一覧 As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False}
    Friend WithEvents cmd登録 As New Button With {.Text = "登録", .Size = New Size(111, 44), .Enabled = False}
    Friend WithEvents cmd戻る As New Button With {.Text = "  戻る", .Image = My.Resources.戻る小, .ImageAlign = ContentAlignment.MiddleLeft, .BackgroundImage = My.Resources.戻るボタン背景, .BackgroundImageLayout = ImageLayout.Stretch, .Size = New Size(111, 44)}
    ''' <summary>
    ''' The key of the record currently shown. 登録 updates this row, not whatever was typed into
    ''' txt個人番号 after the search.
    ''' </summary>
    Private m個人番号 As Long

    Public Sub New()
        Me.Text = "名簿データ個別更新"
        dgv一覧.Columns.Add("項目", "項目")
        dgv一覧.Columns.Add("値", "値")
        dgv一覧.Columns(0).ReadOnly = True
        dgv一覧.Columns(1).Width = 300
        Dim pnl上 As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        pnl上.Controls.AddRange(New Control() {New Label With {.Text = "個人番号", .AutoSize = True}, txt個人番号, cmd検索})
        Dim pnl下 As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
        pnl下.Controls.AddRange(New Control() {cmd登録, cmd戻る})
        Me.Controls.AddRange(New Control() {dgv一覧, pnl上, pnl下})
        Me.ClientSize = New Size(500, 600)
    End Sub

    Private Sub 表示(ByVal lng個人番号 As Long)
        Dim rs As ADODB.Recordset = Nothing
        ' The grid is cleared and 登録 disabled first, so a failed or empty lookup leaves nothing
        ' that can be registered.
        dgv一覧.Rows.Clear()
        cmd登録.Enabled = False
        If Not gobjDB.RsSelect("SELECT * FROM " & gobjDBRelate.TableRecipient("個人情報") & " WHERE [個人番号]=?", rs, 30, lng個人番号) Then
            ShowErrorMessageDB("個人情報の読み込み中にエラーが発生しました。", gobjDB.エラー内容)
            Return
        End If
        ' No matching row leaves the grid empty and 登録 disabled.
        If rs.EOF Then
            ShowErrorMessageInput("該当する個人情報がありません。")
            Return
        End If
        For i As Integer = 0 To rs.Fields.Count - 1
            ' Tag keeps the value read, so 登録 writes only the items changed since.
            Dim row As DataGridViewRow = dgv一覧.Rows(dgv一覧.Rows.Add(rs.Fields(i).Name, Convert.ToString(rs.Fields(i).Value)))
            row.Tag = Convert.ToString(rs.Fields(i).Value)
            ' The key column is read-only because it is also the WHERE key of the update.
            row.ReadOnly = (rs.Fields(i).Name = "個人番号")
        Next
        m個人番号 = lng個人番号
        cmd登録.Enabled = True
    End Sub

    Private Sub cmd検索_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd検索.Click
        Dim lng個人番号 As Long
        ' Non-numeric input is rejected before any query is run.
        If Long.TryParse(txt個人番号.Text, lng個人番号) Then
            表示(lng個人番号)
        Else
            ShowErrorMessageInput("個人番号を入力してください。")
        End If
    End Sub

    Private Sub cmd登録_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd登録.Click
        Dim str列 As New List(Of String)
        Dim obj値 As New List(Of Object)
        For Each row As DataGridViewRow In dgv一覧.Rows
            Dim str値 As String = Convert.ToString(row.Cells(1).Value)
            ' Each cell is compared as a string with the Tag value loaded at display. A cell
            ' cleared to "" is sent as Nothing; for example, 旧姓 changed from "山田" to "" adds
            ' "[旧姓]=?" with Nothing.
            If str値 <> CStr(row.Tag) Then
                str列.Add("[" & CStr(row.Cells(0).Value) & "]=?")
                obj値.Add(If(str値 = "", Nothing, str値))
            End If
        Next
        If str列.Count = 0 Then
            ShowErrorMessageInput("変更された項目がありません。")
            Return
        End If
        ' The key goes last to match the final ? in the WHERE clause after all the SET parameters.
        obj値.Add(m個人番号)
        ' Each later step runs only while bolSuccess is still True, so the first failure skips the
        ' update, history and commit and leads to the rollback branch.
        Dim bolSuccess As Boolean = gobjDB.DbBeginTrans()
        If bolSuccess Then bolSuccess = gobjDB.DbExecute("UPDATE " & gobjDBRelate.TableRecipient("個人情報") & " SET " & String.Join(",", str列) & " WHERE [個人番号]=?", 30, obj値.ToArray)
        ' The history row copies the person as updated, in the same transaction.
        If bolSuccess Then bolSuccess = gobjHistory.InsertHistoryPerson(m個人番号, HistoryAction.UPDATE)
        If bolSuccess Then bolSuccess = gobjDB.DbCommitTrans()
        ' On success the record is shown again, so each Tag holds the saved value and the next 登録
        ' sees no changes.
        If bolSuccess Then
            ShowInformationMessage("登録しました。", Me.Text)
            表示(m個人番号)
        Else
            ' The error text is read before the rollback call, so the message reports the step
            ' that failed.
            Dim strError As String = gobjDB.エラー内容
            gobjDB.DbRollbackTrans()
            ShowErrorMessageDB("登録中にエラーが発生しました。", strError)
        End If
    End Sub

    Private Sub cmd戻る_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd戻る.Click
        ' Closes without saving; edits not yet registered are discarded.
        Me.Close()
    End Sub
End Class
