''' <summary>
''' 詳細設定画面。帳票ファイル出力先と機能使用の設定を表示し、登録します。メニューは次に開いたときに読みます。
''' </summary>
Public Class frm詳細設定
    Inherits frmベース

    Friend txt帳票ファイル出力先 As New TextBox With {.Width = 300}
    Friend chk受付 As New CheckBox With {.Text = "受付を使用する", .AutoSize = True}
    Friend chk審査OK As New CheckBox With {.Text = "審査OKを使用する", .AutoSize = True}
    Friend chk審査NG As New CheckBox With {.Text = "審査NGを使用する", .AutoSize = True}
    Friend chk支給区分選択 As New CheckBox With {.Text = "支給区分選択を使用する", .AutoSize = True}
    Friend chk検索表示履歴 As New CheckBox With {.Text = "検索表示履歴を使用する", .AutoSize = True}
    Friend WithEvents cmd登録 As New Button With {.Text = "登録", .Size = New Size(111, 44)}
    Friend WithEvents cmd戻る As New Button With {.Text = "  戻る", .Image = My.Resources.戻る小, .ImageAlign = ContentAlignment.MiddleLeft, .BackgroundImage = My.Resources.戻るボタン背景, .BackgroundImageLayout = ImageLayout.Stretch, .Size = New Size(111, 44)}
    ''' <summary>
    ''' One settings object is loaded at start and written back on register, so values not shown
    ''' here keep what was loaded.
    ''' </summary>
    Private mobj設定 As New C詳細設定管理

    Public Sub New()
        Me.Text = "詳細設定"
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .Padding = New Padding(8)}
        pnl.Controls.AddRange(New Control() {New Label With {.Text = "帳票ファイル出力先", .AutoSize = True}, txt帳票ファイル出力先,
                                             chk受付, chk審査OK, chk審査NG, chk支給区分選択, chk検索表示履歴, cmd登録, cmd戻る})
        Me.Controls.Add(pnl)
        Me.ClientSize = New Size(340, 330)
    End Sub

    Private Sub frm詳細設定_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' After a read error the controls are still filled from whatever the object holds.
        If Not mobj設定.詳細設定検索() Then ShowErrorMessageDB("詳細設定の読み込み中にエラーが発生しました。", mobj設定.エラー内容)
        With mobj設定
            txt帳票ファイル出力先.Text = .帳票ファイル出力先
            ' A box is checked only when the stored value equals the 使用する constant; any other
            ' value shows as unchecked.
            chk受付.Checked = (.機能使用_受付 = C詳細設定管理.機能使用_使用する)
            chk審査OK.Checked = (.機能使用_審査ＯＫ = C詳細設定管理.機能使用_使用する)
            chk審査NG.Checked = (.機能使用_審査ＮＧ = C詳細設定管理.機能使用_使用する)
            chk支給区分選択.Checked = (.機能使用_支給区分選択 = C詳細設定管理.機能使用_使用する)
            chk検索表示履歴.Checked = (.機能使用_検索表示履歴 = C詳細設定管理.機能使用_使用する)
        End With
    End Sub

    Private Shared Function 機能使用(ByVal chk As CheckBox) As String
        ' This is the reverse of the load step: a checked box maps to the 使用する constant and any
        ' other box to 使用しない.
        Return If(chk.Checked, C詳細設定管理.機能使用_使用する, C詳細設定管理.機能使用_使用しない)
    End Function

    Private Sub cmd登録_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd登録.Click
        With mobj設定
            ' The output path is stored exactly as typed, without trimming.
            .帳票ファイル出力先 = txt帳票ファイル出力先.Text
            .機能使用_受付 = 機能使用(chk受付)
            .機能使用_審査ＯＫ = 機能使用(chk審査OK)
            .機能使用_審査ＮＧ = 機能使用(chk審査NG)
            .機能使用_支給区分選択 = 機能使用(chk支給区分選択)
            .機能使用_検索表示履歴 = 機能使用(chk検索表示履歴)
            ' All fields are assigned before the single register call, and the form stays open
            ' after either message.
            If .詳細設定登録() Then
                ShowInformationMessage("登録しました。", Me.Text)
            Else
                ShowErrorMessageDB("登録中にエラーが発生しました。", .エラー内容)
            End If
        End With
    End Sub

    Private Sub cmd戻る_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub
End Class
