''' <summary>バーコードの世帯の処理履歴（給付情報）。</summary>
Public Class frm履歴情報
    Inherits frm一覧選択ベース

    ''' <summary>
    ''' Input is limited to 13 characters, the barcode length.
    ''' </summary>
    Private txtBarcode As New TextBoxNumber With {.MaxLength = 13}

    ''' <summary>メニューから：バーコードを入力して表示します。</summary>
    Public Sub New()
        Me.Text = "処理履歴"
        btnOK.Text = "表示"
        pnlButtons.Controls.Add(txtBarcode)
    End Sub

    Public Sub New(ByVal strBarcode As String)
        ' Chaining to the default constructor first builds the title and controls, then the given
        ' barcode is shown at once.
        Me.New()
        txtBarcode.Text = strBarcode
        ShowHistory()
    End Sub

    ''' <summary>表示: 入力したバーコードの履歴を出し、画面は閉じません。</summary>
    Protected Overrides Sub btnOK_Click(sender As Object, e As EventArgs)
        ShowHistory()
    End Sub

    Private Sub ShowHistory()
        Dim rs As ADODB.Recordset = Nothing
        ' OrElse skips rs.EOF when the query fails, so a query error and a missing barcode both
        ' give the same message.
        If Not gobjDB.RsSelect("SELECT [世帯コード] FROM " & gobjDBRelate.TableAccept("定額給付情報") & " WHERE [種別コード]=? AND [バーコード]=?", rs, 60, gSystemMode, txtBarcode.Text.Trim) OrElse rs.EOF Then
            ShowErrorMessageInput("該当する給付情報がありません。")
            Return
        End If
        Dim lng世帯コード As Long = gobjDBRelate.GetDBLong(rs.Fields("世帯コード").Value)
        ' The first recordset is closed before the history query, and the grid is cleared so each
        ' display replaces the last one.
        rs.Close()
        dgvList.Rows.Clear()
        ShowRecordset(gobjHistory.SelectHistoryProvision(gSystemMode, lng世帯コード))
    End Sub
End Class
