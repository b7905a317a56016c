' Handles the payment-status print form. A calendar dialog fills either date box. The print,
' preview and save buttons set dPMode to 0, 1 or 2 and then call Print. Print validates the dates
' and check boxes and copies the choices into form fields (d開始日, d終了日, dSikyuu, dPlace, dPrint).
' It then runs up to two report passes, each of which fetches data, builds the layout and ends in
' PrintData or SaveData according to dPMode.
Imports GrapeCity.Win.BaseGrid.Export
Imports GrapeCity.Win.BaseGrid
Imports ADODB

Partial Public Class frm支給状況印刷
    Inherits PremiumKanri.frm受付系画面ベース

#Region " プロパティ用変数 "

    ''' <summary>
    ''' Returns the DB_DatabaseJ setting followed by ".dbo.", so a table name can be appended to
    ''' form a database-qualified name.
    ''' </summary>
    Friend ReadOnly Property 受給者ＤＢ物理名 As String
        Get
            Return gobjIni情報.DB_DatabaseJ + ".dbo."
        End Get
    End Property

    ''' <summary>
    ''' Same prefix form as above, built from the DB_DatabaseU setting.
    ''' </summary>
    Friend ReadOnly Property 受付ＤＢ物理名 As String
        Get
            Return gobjIni情報.DB_DatabaseU + ".dbo."
        End Get
    End Property
#End Region

#Region " カレンダー "
    ''' <summary>
    ''' Both calendar buttons share this handler, and the sender's Name decides which date box is
    ''' read and written back.
    ''' </summary>
    Private Sub cmdカレンダー_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdカレンダー開始.Click,
                                                                                                        cmdカレンダー終了.Click

        Dim frm As New frmカレンダー
        Dim txt As TextBox
        Dim dt As Date

        If CType(sender, Button).Name = cmdカレンダー開始.Name Then
            txt = txt日付開始
        Else
            txt = txt日付終了
        End If

        With frm
            ' Only text that parses as a date preselects the calendar. Blank or invalid text
            ' leaves the dialog's own initial value.
            If C日付.TryParse(txt.Text, dt) Then
                .選択日付 = dt
            End If

            If .ShowDialog = DialogResult.OK Then
                ' The chosen date is written back using the era pattern "gy年M月d日", and Print later
                ' parses this same text.
                txt.Text = C日付.和暦変換(.選択日付, "gy年M月d日")
            End If
        End With

        ' The dialog is disposed explicitly because a form shown with ShowDialog is not disposed
        ' when it closes.
        frm.Dispose()

    End Sub
#End Region


    Private Sub cmd戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        ' Selects the output mode: 0 and 1 go to PrintData(dPMode, False) further down, and 2 goes
        ' to SaveData.
        dPMode = 0
        Print()
    End Sub

    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click
        '印刷プレビュー
        dPMode = 1
        Print()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        '変換保存
        dPMode = 2
        Print()
    End Sub

    Private Sub Print()
        Dim strMsg As String
        Dim strTtl As String
        Dim dlgIcn As MessageBoxIcon

        If txt日付開始.Text.Trim = "" Then
            ShowErrorMessageCommon("期間の開始日が入力されていません", "振込データ出力", MessageBoxIcon.Error)
            Exit Sub
        End If

        If txt日付終了.Text.Trim = "" Then
            ShowErrorMessageCommon("期間の終了日が入力されていません", "振込データ出力", MessageBoxIcon.Error)
            Exit Sub
        End If

        '日付妥当性チェック

        If Not C日付.TryParse(txt日付開始.Text, d開始日) Then
            'エラーメッセージ
            strMsg = "入力された日付が正しくありません"
            strTtl = cTitle
            dlgIcn = MessageBoxIcon.Error
            ShowErrorMessageCommon(strMsg, strTtl, dlgIcn)
            Exit Sub
        End If

        ' The parsed dates are stored in form-level fields rather than locals, so they stay set
        ' after Print returns.
        If Not C日付.TryParse(txt日付終了.Text, d終了日) Then
            'エラーメッセージ
            strMsg = "入力された日付が正しくありません"
            strTtl = cTitle
            dlgIcn = MessageBoxIcon.Error
            ShowErrorMessageCommon(strMsg, strTtl, dlgIcn)
            Exit Sub
        End If

        ' An equal start and end date is accepted, and only a start later than the end is
        ' rejected.
        If d開始日 > d終了日 Then
            'エラーメッセージ
            strMsg = "期間の終了日に開始日以前の日付が指定されています"
            strTtl = cTitle
            dlgIcn = MessageBoxIcon.Error
            ShowErrorMessageCommon(strMsg, strTtl, dlgIcn)
            Exit Sub
        End If

        If chk2_1.Checked = False And chk2_2.Checked = False Then
            strMsg = "支給対象を選択してください"
            strTtl = cTitle
            dlgIcn = MessageBoxIcon.Error
            ShowErrorMessageCommon(strMsg, strTtl, dlgIcn)
            Exit Sub
        End If

        ' When the panel is visible, any one checked box inside it is enough. Otherwise the chk1
        ' group and its sub-options are checked instead.
        If pnl受付状況Premium.Visible Then
            If pnl受付状況Premium.Controls.OfType(Of CheckBox)().All(Function(Chk) Not Chk.Checked) Then
                strMsg = "受付状況を選択してください"
                strTtl = cTitle
                dlgIcn = MessageBoxIcon.Error
                ShowErrorMessageCommon(strMsg, strTtl, dlgIcn)
                Exit Sub
            End If
        Else
            If chk1_1.Checked = False And chk1_2.Checked = False Then '受付状況
                strMsg = "受付状況を選択してください"
                strTtl = cTitle
                dlgIcn = MessageBoxIcon.Error
                ShowErrorMessageCommon(strMsg, strTtl, dlgIcn)
                Exit Sub
            End If
            ' The four sub-options and the chk3 pair are only required when chk1_1 is checked.
            If chk1_1.Checked Then
                If chk1_1_1.Checked = False And chk1_1_2.Checked = False And chk1_1_3.Checked = False _
                    And chk1_1_4.Checked = False Then
                    strMsg = "受付状況を選択してください"
                    strTtl = cTitle
                    dlgIcn = MessageBoxIcon.Error
                    ShowErrorMessageCommon(strMsg, strTtl, dlgIcn)
                    Exit Sub
                End If
                If chk3_1.Checked = False And chk3_2.Checked = False Then
                    strMsg = "対象金融機関を選択してください"
                    strTtl = cTitle
                    dlgIcn = MessageBoxIcon.Error
                    ShowErrorMessageCommon(strMsg, strTtl, dlgIcn)
                    Exit Sub
                End If
            End If
        End If

        ' Checking both boxes gives 2, chk2_1 alone gives 0, and chk2_2 alone gives 1. The check
        ' at the top of Print guarantees at least one box, so dSikyuu is always assigned here.
        If chk2_1.Checked And chk2_2.Checked Then
            dSikyuu = 2
        Else
            If chk2_1.Checked Then
                dSikyuu = 0
            End If
            If chk2_2.Checked Then
                dSikyuu = 1
            End If
        End If

        ' The combo index is used directly as the array index, so the list order must match
        ' d受付場所コード.
        dPlace = d受付場所コード(cmb受付場所.SelectedIndex)

        ' optType1 runs both passes, optType2 runs only this one, and optType3 runs only the
        ' second. With optType1, this first output finishes before the second pass fetches its
        ' data.
        If optType1.Checked = True Or optType2.Checked Then
            dPrint = 0
            If GetPrintData() = False Then
                ' An empty mstrエラー内容 shows only the generic message, while a filled one also shows
                ' the captured detail.
                If String.IsNullOrEmpty(mstrエラー内容) Then
                    ShowErrorMessageCommon(ErrorMSG, cTitle, MessageBoxIcon.Error)

                Else
                    ShowErrorMessageException(ErrorMSG, mstrエラー内容, cTitle, MessageBoxIcon.Error)
                End If
                Exit Sub
            End If

            SetPrintData()
            MakePrintData()

            If dPMode < 2 Then
                PrintData(dPMode, False)
            Else
                SaveData() 'データ保存モードへ移動　2014/10/15
            End If
        End If

        If optType1.Checked = True Or optType3.Checked = True Then
            dPrint = 1
            Me.Cursor = Cursors.WaitCursor

            ' The status label is placed at a fixed position, and Refresh repaints the form before
            ' the retrieval, which runs on the UI thread.
            lblMSG.Top = 160
            lblMSG.Left = 80

            lblMSG.Text = "支給状況明細表" & vbNewLine & "印刷用データを取得しています"
            lblMSG.Visible = True
            Me.Refresh()
            If Not GetPrintDataMeisai() Then
                If String.IsNullOrEmpty(mstrエラー内容) Then
                    ShowErrorMessageCommon(ErrorMSG, cTitle, MessageBoxIcon.Error)
                Else
                    ShowErrorMessageException(ErrorMSG, mstrエラー内容, cTitle, MessageBoxIcon.Error)
                End If
                ' The label and cursor are reset before leaving, otherwise the wait cursor would
                ' remain.
                lblMSG.Visible = False
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            lblMSG.Text = "支給状況明細表" & vbNewLine & "印刷用ファイルを作成しています"
            Me.Refresh()
            MakePrintDataMeisai()
            lblMSG.Visible = False
            Me.Cursor = Cursors.Default

            If dPMode < 2 Then
                PrintData(dPMode, False)
            Else
                SaveData() 'データ保存モードへ移動　2014/10/15
            End If
        End If
    End Sub

End Class
