' Validates the application-form print screen, then produces output in one of two ways. One way
' builds and sorts the print data and writes it to a CSV file. The other merges the data into
' print templates and runs the print procedures, first for the multi-household set and then, when
' MultiRepo is on, for the individual set. The steps must run in order: GetPrintData2, then
' MakePrintData2, then sorting dPrintData, then output. Date fields, counts and the wMDB path are
' shared form state. The form stays disabled from the start of processing until each exit, and
' history is recorded only after output finishes.
Partial Public Class frm申請書印刷
    Inherits PremiumKanri.frm受付系画面ベース

#Region "グローバル変数"
#End Region
#Region "エラー内容グローバル変数"
#End Region
    Private Const cTitle As String = "申請書印刷"

    ''' <summary>
    ''' Each check stops at the first failure with a message. All checks run before the form is
    ''' disabled, so these early exits leave it enabled.
    ''' </summary>
    Private Sub Print()
        Dim selCHK As Boolean
        Dim selCHK2 As Boolean
        Dim wFile As String

        selCHK = False
        selCHK2 = False

        If txt発送日.Text.Trim = "" Then
            ShowErrorMessageCommon("発送日が入力されていません", cTitle, MessageBoxIcon.Hand)
            Exit Sub
        End If
        ' TryParse writes the parsed value into the field d発送日; when the text does not parse, the
        ' method stops.
        If Not C日付.TryParse(txt発送日.Text, d発送日) Then
            ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
            Exit Sub
        End If
        '2014.08.05 受理日番号１桁目が数値以外の場合エラー
        If Not txtPNo1.Text.Trim = "" Then
            ' A blank box is allowed; only non-blank text must be numeric, so "12" passes and "1a"
            ' is rejected. The same rule applies to txtPNo2 below.
            If Not IsNumeric(txtPNo1.Text.Trim) Then
                ShowErrorMessageCommon("数値以外が入力されています", cTitle, MessageBoxIcon.Hand)
                Exit Sub
            End If
        End If
        '2014.08.08 受理日番号２桁目が数値以外の場合エラー
        If Not txtPNo2.Text.Trim = "" Then
            If Not IsNumeric(txtPNo2.Text.Trim) Then
                ShowErrorMessageCommon("数値以外が入力されています", cTitle, MessageBoxIcon.Hand)
                Exit Sub
            End If
        End If
        ' An empty pバーコード means a period-based batch, so the period and checkbox groups are
        ' validated. A non-empty one takes the Else branch, which skips those checks and forces
        ' the benefit selection instead.
        If pバーコード = "" Then
            If txt日付開始.Text.Trim = "" Then
                ShowErrorMessageCommon("期間の開始日が入力されていません", cTitle, MessageBoxIcon.Hand)
                Exit Sub
            End If
            If txt日付終了.Text.Trim = "" Then
                ShowErrorMessageCommon("期間の終了日が入力されていません", cTitle, MessageBoxIcon.Hand)
                Exit Sub
            End If
            If Not C日付.TryParse(txt日付開始.Text, d開始日) Then
                ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
                Exit Sub
            End If
            If Not C日付.TryParse(txt日付終了.Text, d終了日) Then
                ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
                Exit Sub
            End If
            ' Only a start date strictly later than the end date is rejected; equal start and end
            ' dates pass.
            If d開始日 > d終了日 Then
                ShowErrorMessageCommon("期間の終了日に開始日以前の日付が指定されています", cTitle, MessageBoxIcon.Hand)
                Exit Sub
            End If
            '2013/06/05 不備通知書出力選択時に分岐追加(受付状況CheckService)
            If chkCSV.Checked Then
                selCHK = True
            End If
            If chk1_1.Checked Then
                selCHK = True
            End If
            If chk1_2.Checked Then
                selCHK = True
            End If
            If chk1_3.Checked Then
                selCHK = True
            End If
            If chk1_4.Checked Then
                selCHK = True
            End If
            If chk1_5.Checked Then
                selCHK = True
            End If
            ' At least one of the six status options (the CSV option or chk1_1 to chk1_5) must be
            ' on.
            If selCHK = False Then
                ShowErrorMessageCommon("出力対象（受付状況）が選択されていません", cTitle, MessageBoxIcon.Hand)
                Exit Sub
            End If

            '2013/06/05 不備通知書出力選択時に分岐追加(対象書類CheckService)
            If chk2_1.Checked Then
                selCHK2 = True
            End If
            If chk2_2.Checked Then
                selCHK2 = True
            End If
            If selCHK2 = False Then
                ShowErrorMessageCommon("出力対象（支給内容）が選択されていません", cTitle, MessageBoxIcon.Hand)
                Exit Sub
            End If
            ' selCHK2 is reused for the resident group. It is reset here, or a passing benefit
            ' group would also satisfy the resident check.
            selCHK2 = False
            If chk3_1.Checked Then
                selCHK2 = True
            End If
            If chk3_2.Checked Then
                selCHK2 = True
            End If
            If selCHK2 = False Then
                ShowErrorMessageCommon("住民区分が選択されていません", cTitle, MessageBoxIcon.Hand)
                Exit Sub
            End If
            '2014/01//15 不備通知書不要市区町村は不備通知書対象以外も不備通知書で出力
            If chkFubi.Checked Then
                ' The confirmation appears only when chkFubi is on together with chk1_1, chk1_4 or
                ' chk1_5. Answering No cancels before anything is output.
                If (chk1_1.Checked Or chk1_4.Checked Or chk1_5.Checked) Then
                    If MsgBox("不備通知書の対象以外の受付状況が選択されています、このまま出力しますか", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, cTitle) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
            End If

            '佐倉用処理 (2013.02.13)
            Select Case dJititaiData.市区町村名
                ' For this municipality, CSV output with both benefit options selected is
                ' rejected, so only one may be on.
                Case "佐倉市"
                    If chkCSV.Checked Then
                        If chk2_1.Checked = True And chk2_2.Checked = True Then
                            ShowErrorMessageCommon("CSV出力時は支給対象は１つのみ選択してください", cTitle, MessageBoxIcon.Hand)
                            Exit Sub
                        End If
                    End If
            End Select

            'ここから個人
        Else
            ' This overrides whatever the user ticked. A value of "1" leaves only chk2_2 on; any
            ' other value, including empty, leaves only chk2_1 on.
            If p国籍区分 = "1" Then
                chk2_1.Checked = False
                chk2_2.Checked = True
            Else
                chk2_1.Checked = True
                chk2_2.Checked = False
            End If
        End If

        '申請書なし在りはなしに関わらず不備通知書、組戻し通知書は出力 2018.07.12
        If chkNotSin.Checked Then
            ' Applies in both branches above. With chkNotSin on, at least one of chkFubi or
            ' chkKumi is required.
            If Not chkFubi.Checked And Not chkKumi.Checked Then
                MsgBox("「申請書なし」選択時は不備通知書または組み戻し通知書を選択してください", MsgBoxStyle.Exclamation, cTitle)
                Exit Sub
            End If
        End If

        ' From here on, every exit path sets Enabled back to True before leaving.
        Me.Enabled = False '強制終了や、エラーが回収不能だったときを考えて最初に移動
        ' The checkbox is read once into the flag before the data is built.
        bln住所市名付加 = chkCName.Checked

        If chkCSV.Checked Then
            'エクセルデータ用処理
            If GetPrintData2() = False Then
                ' An empty mstrエラー内容 gives the plain message with ErrorMSG; otherwise the detail
                ' text is shown through the exception-style message.
                If String.IsNullOrEmpty(mstrエラー内容) Then
                    ShowErrorMessageCommon(ErrorMSG, cTitle, MessageBoxIcon.Hand)
                Else
                    ShowErrorMessageException(ErrorMSG, mstrエラー内容, cTitle, MessageBoxIcon.Hand)
                End If
                Me.Enabled = True
                Exit Sub
            End If
            MakePrintData2()
            ' Sorting uses the elements' default comparison, which fixes the row order in the CSV.
            Array.Sort(dPrintData)
            ' On failure the method exits here, so no history is written for a failed file.
            If MakeCSVFile Then
                ShowInformationMessage("申請書用CSVファイルを出力しました", cTitle)
            Else
                ShowErrorMessageCommon("申請書用CSVファイルの出力時にエラーが発生しました", cTitle, MessageBoxIcon.Hand)
                Me.Enabled = True
                Exit Sub
            End If
            ' History is written only when the 60, reprint and suppress-history options are all
            ' off. This happens only after the CSV write succeeded.
            If Not chk60.Checked And Not RePrint And Not chkSupplessHist.Checked Then
                'SEQNOセット
                SetSeqNo()
                ShowInformationMessage("申請書出力情報の保存が終了しました", cTitle)
            End If
            Me.Enabled = True
        Else
            'PDF変換用処理
            If chkPDF.Checked Then
                '複数世帯
                MultiRepo = False
            End If
            ' MultiRepo is cleared just above only for PDF output; otherwise it keeps its current
            ' value, which decides whether the individual block below runs.
            If GetPrintData2() = False Then
                If String.IsNullOrEmpty(mstrエラー内容) Then
                    ShowErrorMessageCommon(ErrorMSG, cTitle, MessageBoxIcon.Hand)
                Else
                    ShowErrorMessageException(ErrorMSG, mstrエラー内容, cTitle, MessageBoxIcon.Hand)
                End If
                Me.Enabled = True
                Exit Sub
            End If
            MakePrintData2()
            Array.Sort(dPrintData)
            ' Template choice: the default is 申請書_世帯 and gSystemMode 1 gives 申請書_子育. For 船橋市, a
            ' barcode starting with "5" overrides either choice with 申請書_世帯_新規. The non-empty
            ' check comes before Substring(0, 1) is reached.
            wFile = "申請書_世帯"

            Select Case gSystemMode
                Case 0
                Case 1
                    wFile = "申請書_子育"
            End Select
            '2018.06.29 船橋市新規判別
            If dJititaiData.市区町村名 = "船橋市" And pバーコード <> "" Then
                If pバーコード.Substring(0, 1) = "5" Then
                    wFile = "申請書_世帯_新規"
                End If
            End If
            '2015.08.26 0件の場合、差込処理せずに次の処理へ
            selCHK = SetPrintData(dPMode, wFile, 0)
            If selCHK = False Then
                Me.Enabled = True
                Exit Sub
            End If
            '印刷用MDBの保存
            If Not My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "\PrintMDB") Then
                My.Computer.FileSystem.CreateDirectory(My.Application.Info.DirectoryPath & "\PrintMDB")
            End If
            ' The copy's name carries a timestamp down to the second, so each run keeps its own
            ' file in the PrintMDB folder created above.
            FileCopy(wMDB & ".mdb", My.Application.Info.DirectoryPath & "\PrintMDB\給付金印刷" & Now.ToString("yyyyMMddHHmmss") & ".mdb")
            ' Lets the form process pending window messages before the print procedures start.
            Application.DoEvents()
            If d複数世帯数 > 0 Then
                ' The application-form procedure is skipped for PDF output or when chkNotSin is
                ' on.
                If Not chkPDF.Checked And Not chkNotSin.Checked Then
                    '申請書　クエリ直接設定する
                    ExecProc(wMDB & ".mdb", cTitle) '2012.11.18 変更（世帯印刷用クエリの設定）
                End If
                ' Only one notice type runs, in priority order: chkFubi, then chkKumi, then the
                ' 支給通知書, which needs both chkSin and chkPDF off.
                If chkFubi.Checked Then
                    '不備通知書
                    '2012.11.17 追加
                    Select Case dJititaiData.市区町村名
                        ' For these municipalities the notice template depends on gSystemMode; the
                        ' others use the common template.
                        Case "八潮市", "上尾市"
                            If gSystemMode = 0 Then
                                SetPrintSetting(dPMode, "不備通知書_世帯", cTitle)
                            ElseIf gSystemMode = 1 Then
                                SetPrintSetting(dPMode, "不備通知書_子育", cTitle)
                            End If
                        Case Else
                            SetPrintSetting(dPMode, "不備通知書", cTitle)
                    End Select
                    ExecProc(wMDB & ".mdb", cTitle) '不備通知書印刷用クエリの実行
                ElseIf chkKumi.Checked Then
                    '組み戻し通知書
                    SetPrintSetting(dPMode, "組戻し通知書", cTitle)
                    ExecProc(wMDB & ".mdb", cTitle) '組戻し通知書印刷用クエリの実行
                ElseIf Not chkSin.Checked And Not chkPDF.Checked Then
                    '支給通知書
                    SetPrintSetting(dPMode, "支給通知書", cTitle)
                    ExecProc(wMDB & ".mdb", cTitle) '支給通知書印刷用クエリの実行
                End If
                '請求書、宛名ラベル4/9(PDFの時は宛名ラベル不要のため)
                If LblPut And Not chkPDF.Checked Then
                    PrintLabel(dPMode, wMDB, "atena_sheet_s", cTitle) '4/9分の宛名ラベル印刷
                End If
            End If
            '個人の場合の処理
            If MultiRepo Then
                wFile = "申請書_個人"
                Select Case gSystemMode
                    Case 0
                    Case 1
                End Select
                '2015.08.26 0件の場合、差込処理せずに次の処理へ
                selCHK = SetPrintData(dPMode, wFile, 1)
                If selCHK = False Then
                    Me.Enabled = True
                    Exit Sub
                End If
                If d個人世帯数 > 0 Then
                    If Not chkPDF.Checked And Not chkNotSin.Checked Then
                        '申請書　クエリを直接設定する
                        ExecProc(wMDB & ".mdb", cTitle) '2012.11.18 変更（世帯印刷用クエリの設定）
                    End If
                    If chkFubi.Checked Then
                        '不備通知書
                        '2012.11.17 追加
                        Select Case dJititaiData.市区町村名
                            Case "八潮市", "上尾市"
                                If gSystemMode = 0 Then
                                    SetPrintSetting(dPMode, "不備通知書_世帯", cTitle)
                                ElseIf gSystemMode = 1 Then
                                    SetPrintSetting(dPMode, "不備通知書_子育", cTitle)
                                End If
                            Case Else
                                SetPrintSetting(dPMode, "不備通知書", cTitle)
                        End Select
                        ExecProc(wMDB & ".mdb", cTitle) '不備通知書印刷用クエリの実行
                    ElseIf chkKumi.Checked Then
                        '組み戻し通知書
                        SetPrintSetting(dPMode, "組戻し通知書", cTitle)
                        ExecProc(wMDB & ".mdb", cTitle) '組戻し通知書印刷用クエリの実行
                    ElseIf Not chkSin.Checked And Not chkPDF.Checked Then
                        '支給通知書
                        SetPrintSetting(dPMode, "支給通知書", cTitle)
                        ExecProc(wMDB & ".mdb", cTitle) '支給通知書印刷用クエリの実行
                    End If
                    '請求書、宛名ラベル１/請求書番号９/9(PDFの時は宛名ラベル不要のため)
                    If LblPut And Not chkPDF.Checked Then
                        PrintLabel(dPMode, wMDB, "atena_sheet_s", cTitle) '1/9分の宛名ラベル印刷
                    End If
                End If
            End If
            If chkPDF.Checked Then
                ShowInformationMessage("印刷データの出力が終了しました", cTitle)
                ' After PDF output, SetSeqNo runs under the same three conditions as the CSV path.
                If Not chk60.Checked And Not RePrint And Not chkSupplessHist.Checked Then
                    '機能15以降で申請書出力した場合にSEQNOをセットする
                    SetSeqNo()
                    ShowInformationMessage("申請書出力情報の保存が終了しました", cTitle)
                End If
            Else
                ' For printed output, RePrint is not checked, so a reprint still records the sent
                ' date unless chk60 or chkSupplessHist is on.
                If Not chk60.Checked And Not chkSupplessHist.Checked Then
                    '機能15以降で申請書出力した場合に申請書送付日をセットする
                    SetSentDate()
                End If
            End If
            ' The form is re-enabled only after all printing and history steps have finished.
            Me.Enabled = True
        End If

    End Sub
End Class
