''' <summary>世帯のメモを編集し登録します。登録したときは Tag に新しいメモ。</summary>
Public Class frmメモ機能
    Inherits frmベース

    ''' <summary>
    ''' Kept from the constructor. The nationality value is written only when a new memo row is
    ''' inserted, while the household code keys the existence count, the insert, the update and the
    ''' history row.
    ''' </summary>
    Private ReadOnly m国籍区分 As Integer
    Private ReadOnly m世帯コード As Long
    Private txtMemo As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical}
    Private WithEvents btnSave As New Button With {.Text = "登録", .Dock = DockStyle.Bottom}

    Public Sub New(ByVal int国籍区分 As Integer, ByVal lng世帯コード As Long, ByVal strMemo As String)
        m国籍区分 = int国籍区分
        m世帯コード = lng世帯コード
        Me.Text = "メモ"
        Me.StartPosition = FormStartPosition.CenterParent
        txtMemo.Text = strMemo
        Me.Controls.Add(txtMemo)
        Me.Controls.Add(btnSave)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim strTable As String = gobjDBRelate.TableMemo("メモ情報")
        Dim rs As ADODB.Recordset = Nothing
        ' Counting rows for this type and household decides between INSERT and UPDATE. A count of
        ' 0 means the memo is new, and isNew stays False if the count itself fails.
        Dim bln As Boolean = gobjDB.RsSelect("SELECT COUNT(*)AS[件数] FROM " & strTable & " WHERE [種別コード]=? AND [世帯コード]=?", rs, 60, gSystemMode, m世帯コード)
        Dim isNew As Boolean = bln AndAlso gobjDBRelate.GetDBInteger(rs.Fields("件数").Value) = 0
        ' The transaction starts only after the count succeeds, so the memo write and its history
        ' row commit or roll back together.
        If bln Then bln = gobjDB.DbBeginTrans()
        If bln Then
            If isNew Then
                bln = gobjDB.DbExecute("INSERT INTO " & strTable & "([種別コード],[国籍区分],[世帯コード],[メモ])VALUES(?,?,?,?)", 60, gSystemMode, m国籍区分, m世帯コード, txtMemo.Text)
            Else
                bln = gobjDB.DbExecute("UPDATE " & strTable & " SET [メモ]=? WHERE [種別コード]=? AND [世帯コード]=?", 60, txtMemo.Text, gSystemMode, m世帯コード)
            End If
        End If
        If bln Then bln = gobjHistory.InsertHistoryMemo(gSystemMode, m世帯コード, If(isNew, HistoryAction.INSERT, HistoryAction.UPDATE))
        If bln Then bln = gobjDB.DbCommitTrans()
        ' A failure at any step from the count through the commit ends here. The form stays open
        ' and Tag is left as it was, so the caller sees no new memo.
        If Not bln Then
            gobjDB.DbRollbackTrans()
            ShowErrorMessageDB("メモの登録中にエラーが発生しました。", gobjDB.エラー内容 & gobjHistory.ErrorMessage)
            Return
        End If
        ' Tag is set only after a successful commit, which is how the caller knows the saved text.
        Me.Tag = txtMemo.Text
        Me.Close()
    End Sub
End Class
