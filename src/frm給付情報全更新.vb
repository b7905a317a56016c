''' <summary>
''' 給付情報全更新画面。全世帯の給付額計と世帯人数（選べば代表者も）を個人情報から計算し直します。
''' 給付情報の作成・個別修正・一括更新の画面の基底でもあります。
''' </summary>
Public Class frm給付情報全更新
    Inherits frm給付情報更新ベース

    Friend lblFormName As New LabelNoClear With {.Name = "lblFormName", .AutoSize = True, .Font = New Font("MS UI Gothic", 15.75!, FontStyle.Bold), .Dock = DockStyle.Top}
    Friend pnl条件 As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .Padding = New Padding(12)}
    Friend chk代表者再設定 As New CheckBox With {.Text = "代表者を設定し直す", .AutoSize = True}
    Friend lbl進捗 As New Label With {.AutoSize = True}
    Friend WithEvents btn実行 As New Button With {.Text = "実行", .Size = New Size(111, 44)}
    Friend WithEvents btn戻る As New Button With {.Text = "  戻る", .Image = My.Resources.戻る小, .ImageAlign = ContentAlignment.MiddleLeft, .BackgroundImageLayout = ImageLayout.Stretch, .Size = New Size(111, 44)}
    ''' <summary>
    ''' Holds the bare process name taken in OnLoad, before the caption gets the mode prefix, for
    ''' use in the confirmation and result messages.
    ''' </summary>
    Private m処理名 As String

    Public Sub New()
        ' Uses the runtime type name, so each derived screen gets its own name.
        Me.Name = Me.GetType.Name
        Me.Text = "給付情報全更新"
        Dim pnl下 As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
        pnl下.Controls.AddRange(New Control() {btn実行, btn戻る, lbl進捗})
        ' Docking follows reverse order in the collection, so the bottom panel and the title take
        ' their space first and the fill panel gets what is left.
        Me.Controls.AddRange(New Control() {pnl条件, lblFormName, pnl下})
        Me.ClientSize = New Size(560, 360)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' Derived constructors set Text after this base constructor, so the name is read here and
        ' not in New.
        m処理名 = Me.Text
        ' A form name that is already set is kept.
        If lblFormName.Text = "" Then FormNameText = m処理名
        Me.Text = ModeTitleText & " " & m処理名
        ' Added at load, so the option comes after any conditions that derived constructors placed
        ' in the panel.
        pnl条件.Controls.Add(chk代表者再設定)
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        ' Execute is usable only when the base reports the normal state.
        btn実行.Enabled = (FormState = UpdateFormState.NORMAL)
    End Sub

    Protected Overrides Sub SetModeImage()
        btn実行.BackgroundImage = IMAGE_OPERATE_BUTTON_BACK(ColorMode)
        btn戻る.BackgroundImage = IMAGE_OPERATE_BUTTON_BACK(ColorMode)
    End Sub

    Protected Overrides Sub OnUpdateProvisionActionProgress(ByRef intUpdatedCount As Long, ByRef intTargetCount As Long, ByRef strStateMessage As String)
        ' With 3 done out of 10 this shows the message, a full-width space, then "3／10件".
        lbl進捗.Text = strStateMessage & "　" & intUpdatedCount.ToString & "／" & intTargetCount.ToString & "件"
    End Sub

    ''' <summary>実行前の入力の確認。うまくいかなければメッセージを出して False。</summary>
    Protected Overridable Function 入力確認() As Boolean
        ' The default needs no input; derived screens override this to check their own conditions.
        Return True
    End Function

    ''' <summary>対象の世帯の給付情報を計算し直します。</summary>
    Protected Overridable Function 更新() As Boolean
        ' Passes Nothing where the batch screen passes the chosen state codes.
        Return updateProvision(Nothing, chk代表者再設定.Checked, False)
    End Function

    Private Sub btn実行_Click(sender As Object, e As EventArgs) Handles btn実行.Click
        ' Input is checked before the confirmation, and either one can cancel the run.
        If Not 入力確認() OrElse Not MessageQuestion(m処理名 & "を実行します。よろしいですか？", False) Then Return
        Dim bln As Boolean
        ' The button is turned back on in Finally even if 更新 throws, but the result message is
        ' then skipped.
        btn実行.Enabled = False
        SetWait(False, True)
        Try
            bln = 更新()
        Finally
            SetWait(False, False)
            btn実行.Enabled = True
        End Try
        If bln Then MessageInformation(m処理名 & "が終了しました。") Else MessageError(m処理名 & "中にエラーが発生しました。ログを確認してください。")
    End Sub

    Private Sub btn戻る_Click(sender As Object, e As EventArgs) Handles btn戻る.Click
        Close()
    End Sub
End Class
