''' <summary>
''' 取り込み画面。ファイルを参照で選ぶかパスを入力し、取り込みで画面に渡された管理クラスが書き込みます。
''' </summary>
Public Class frmホストデータ取り込み
    Inherits frmベース

    ''' <summary>
    ''' Not WithEvents: nothing reacts to typing; the text is read only when the buttons are
    ''' clicked.
    ''' </summary>
    Friend txtファイル As New TextBox With {.Width = 400}
    Friend WithEvents cmd参照 As New Button With {.Text = "参照", .AutoSize = True}
    Friend WithEvents cmd取り込み As New Button With {.Text = "取り込み", .Size = New Size(111, 44)}
    Friend WithEvents cmd戻る As New Button With {.Text = "  戻る", .Image = My.Resources.戻る小, .ImageAlign = ContentAlignment.MiddleLeft, .BackgroundImage = My.Resources.戻るボタン背景, .BackgroundImageLayout = ImageLayout.Stretch, .Size = New Size(111, 44)}
    ''' <summary>
    ''' Kept for the form's lifetime; 名称 sets the title, and 取り込み, 件数 and エラー内容 are used on each
    ''' import.
    ''' </summary>
    Private mobj管理 As Cホストデータ管理

    Public Sub New(ByVal 種別 As Cホストデータ管理.取り込みデータ種別enum)
        ' The public constructor uses a plain Cホストデータ管理 for 種別. The protected one lets derived
        ' screens pass a subclass, such as C選挙人台帳管理, whose 取り込み override runs instead.
        Me.New(New Cホストデータ管理(種別))
    End Sub

    Protected Sub New(ByVal obj管理 As Cホストデータ管理)
        mobj管理 = obj管理
        ' For example, C選挙人台帳管理 gives the caption "口座情報取り込み".
        Me.Text = obj管理.名称 & "取り込み"
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .Padding = New Padding(8)}
        pnl.Controls.AddRange(New Control() {New Label With {.Text = "ファイル", .AutoSize = True}, txtファイル, cmd参照, cmd取り込み, cmd戻る})
        ' The break after 参照 moves 取り込み and 戻る to a second row.
        pnl.SetFlowBreak(cmd参照, True)
        Me.Controls.Add(pnl)
        Me.ClientSize = New Size(580, 100)
    End Sub

    Private Sub cmd参照_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd参照.Click
        Using dlg As New OpenFileDialog With {.Filter = "CSVファイル (*.csv)|*.csv|すべてのファイル (*.*)|*.*"}
            ' Only OK copies the chosen path; cancelling leaves any typed path as it was.
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtファイル.Text = dlg.FileName
        End Using
    End Sub

    Private Sub cmd取り込み_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd取り込み.Click
        ' Only an empty path is caught here; whether the file exists is left to 取り込み.
        If txtファイル.Text = "" Then
            ShowErrorMessageInput("ファイルを指定してください。")
        ElseIf mobj管理.取り込み(txtファイル.Text) Then
            ' 件数 is read after the import succeeds, so it reports this run's count.
            ShowInformationMessage(mobj管理.件数 & "件取り込みました。", Me.Text)
        Else
            ShowErrorMessageDB("取り込み中にエラーが発生しました。", mobj管理.エラー内容)
        End If
    End Sub

    Private Sub cmd戻る_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd戻る.Click
        ' Close ends ShowDialog. When the form was opened through frmベース.ShowForm, that method
        ' then disposes it and shows the caller again.
        Me.Close()
    End Sub
End Class
