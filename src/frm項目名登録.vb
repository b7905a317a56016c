''' <summary>
''' 項目名登録画面。項目種別コードの行を一覧し、変更した行と追加した行を登録します。
''' </summary>
Public Class frm項目名登録
    Inherits frmベース

    Friend txt項目種別 As New TextBox With {.Width = 40}
    Friend WithEvents cmd表示 As New Button With {.Text = "表示", .AutoSize = True}
    Friend dgv一覧 As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToDeleteRows = False}
    ''' <summary>
    ''' 登録 stays disabled until a first successful 表示, so m項目種別 is set before anything is saved.
    ''' </summary>
    Friend WithEvents cmd登録 As New Button With {.Text = "登録", .Size = New Size(111, 44), .Enabled = False}
    Friend WithEvents cmd戻る As New Button With {.Text = "  戻る", .Image = My.Resources.戻る小, .ImageAlign = ContentAlignment.MiddleLeft, .BackgroundImage = My.Resources.戻るボタン背景, .BackgroundImageLayout = ImageLayout.Stretch, .Size = New Size(111, 44)}
    Private mobj項目名 As New C項目名管理
    ''' <summary>
    ''' Holds the kind last loaded, not the text box, so editing the box after 表示 does not change
    ''' where 登録 saves.
    ''' </summary>
    Private m項目種別 As String

    Public Sub New()
        Me.Text = "項目名登録"
        For Each strName As String In {"キー１", "キー２", "翻訳１", "翻訳２", "属性１", "属性２"}
            dgv一覧.Columns.Add(strName, strName)
        Next
        Dim pnl上 As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        pnl上.Controls.AddRange(New Control() {New Label With {.Text = "項目種別コード", .AutoSize = True}, txt項目種別, cmd表示})
        Dim pnl下 As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
        pnl下.Controls.AddRange(New Control() {cmd登録, cmd戻る})
        Me.Controls.AddRange(New Control() {dgv一覧, pnl上, pnl下})
        Me.ClientSize = New Size(700, 450)
    End Sub

    Private Sub 表示(ByVal str項目種別 As String)
        ' On a failed search the grid and m項目種別 keep what the previous 表示 left.
        If Not mobj項目名.項目名検索(str項目種別, "") Then
            ShowErrorMessageDB("項目名の読み込み中にエラーが発生しました。", mobj項目名.エラー内容)
            Return
        End If
        dgv一覧.Rows.Clear()
        For i As Integer = 0 To mobj項目名.項目名件数 - 1
            With mobj項目名.項目名(i)
                ' Tag keeps the values read, so 登録 writes only the rows changed since.
                Dim row As DataGridViewRow = dgv一覧.Rows(dgv一覧.Rows.Add(.キー１, .キー２, .翻訳１, .翻訳２, .属性１, .属性２))
                row.Tag = 行の値(row)
                ' Key cells of loaded rows are locked so each changed row keeps the keys it was
                ' read with.
                row.Cells(0).ReadOnly = True
                row.Cells(1).ReadOnly = True
            End With
        Next
        m項目種別 = str項目種別
        cmd登録.Enabled = True
    End Sub

    ''' <summary>
    ''' Each cell becomes its text, with Nothing and DBNull as "". The array length is the grid's
    ''' column count: six here, four in frm銀行マスタ, which shares this for its snapshots and checks.
    ''' </summary>
    Friend Shared Function 行の値(ByVal row As DataGridViewRow) As String()
        Return row.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)).ToArray
    End Function

    Private Sub cmd表示_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd表示.Click
        表示(txt項目種別.Text)
    End Sub

    Private Sub cmd登録_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd登録.Click
        Dim obj項目名 As New List(Of C項目名管理.st項目名)
        For Each row As DataGridViewRow In dgv一覧.Rows
            If row.IsNewRow Then Continue For
            Dim str値() As String = 行の値(row)
            ' A row missing either key cancels the whole save, including rows already checked.
            If str値(0) = "" OrElse str値(1) = "" Then
                ShowErrorMessageInput("キー１とキー２を入力してください。")
                Return
            End If
            ' Only new rows (no Tag) and rows whose text differs from the loaded snapshot are
            ' passed on, all under m項目種別.
            If row.Tag Is Nothing OrElse Not str値.SequenceEqual(DirectCast(row.Tag, String())) Then
                obj項目名.Add(New C項目名管理.st項目名 With {.項目種別 = m項目種別, .キー１ = str値(0), .キー２ = str値(1),
                                                    .翻訳１ = str値(2), .翻訳２ = str値(3), .属性１ = str値(4), .属性２ = str値(5)})
            End If
        Next
        ' After success the list is reloaded, which refreshes every Tag so the next save compares
        ' against what was just stored.
        If mobj項目名.項目名更新(obj項目名.ToArray) Then
            ShowInformationMessage("登録しました。", Me.Text)
            表示(m項目種別)
        Else
            ShowErrorMessageDB("登録中にエラーが発生しました。", mobj項目名.エラー内容)
        End If
    End Sub

    Private Sub cmd戻る_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub
End Class
