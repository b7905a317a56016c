' Validates the print-screen inputs and then produces the 交付 notices from them. Input comes from
' three sources: the search-condition fields, values for a scanned barcode (p国籍区分, p支給区分), or with
' pMode True the first entry of mdlACPrin.pKyuufuData. From these it decides the layout code
' dレイアウト, the payment code d支給 and whether detail (明細) data is used. It then fetches the data
' through GetPrintData, GetPrintDataMeisai or GetPrintData2, builds and sorts dPrintData, and
' writes one output: CSV, PDF, or a transfer run through mdlACPrin.ExecProc. Because the fetch and
' Make routines take no arguments, the date and code fields set during validation must be set
' before those calls. Unless dTest is set, output is followed by SetDate or SetDate_不交付.
Partial Public Class frm交付決定書印刷
    Inherits frm受付系画面ベース

    ''' <summary>
    ''' When this is "1", the barcode path ticks only chk2_2; any other value ticks only chk2_1.
    ''' </summary>
    Public p国籍区分 As String
    ''' <summary>
    ''' On the barcode path, 1 or 2 selects optType1 and 3 selects optType3 and forces layout 1; d支給
    ''' becomes this value minus one, so 3 gives 2 and 1 gives 0.
    ''' </summary>
    Public p支給区分 As Integer

    ''' <summary>
    ''' Parsed only when the 支給決定日 frame is visible and its text is not blank; otherwise it keeps
    ''' whatever value it already had.
    ''' </summary>
    Private Ketteibi As Date

    Private Const cTitle As String = "交付通知書印刷"
    ''' <summary>
    ''' Base name to which ".mdb" is appended when the Access transfer is executed.
    ''' </summary>
    Private wMDB As String

    ''' <summary>
    ''' True skips all period, payment-type and 支給内容 checks and takes the layout and payment code
    ''' from mdlACPrin.pKyuufuData(0), fetching with GetPrintData2.
    ''' </summary>
    Public pMode As Boolean
    Private d開始日 As Date
    Private d終了日 As Date
    ''' <summary>
    ''' Layout code 0 to 3: 0 from optType1_1, 1 from optType1_2, optType3, p支給区分 3 or pMode, 2 from
    ''' optType1_3, and 3 when optType1_3 is combined with 不交付通知出力; it picks the template names and
    ''' whether SetDate_不交付 or SetDate runs.
    ''' </summary>
    Private dレイアウト As Integer
    ''' <summary>
    ''' Payment code: 0 for optType1, 2 for optType3, p支給区分 minus one on the barcode path, and 0
    ''' under pMode when 支給方法区分 is 1 or 2.
    ''' </summary>
    Private d支給 As Integer
    ''' <summary>
    ''' Passed unchanged as the first argument to every SetPrintData and SetPrintDataMeisai call.
    ''' </summary>
    Private dPMode As String
    ''' <summary>
    ''' When True, output is still produced but neither SetDate nor SetDate_不交付 is called
    ''' afterwards.
    ''' </summary>
    Private dTest As Boolean
    ''' <summary>
    ''' Shown when a fetch returns False; if mstrエラー内容 is not empty it is shown alongside as detail.
    ''' </summary>
    Private ErrorMSG As String

    ''' <summary>
    ''' Wherever this option is checked, layout 2 (or 3 with 不交付通知出力) is chosen and the detail fetch
    ''' is forced.
    ''' </summary>
    Friend WithEvents optType1_3 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Every validation failure exits before the wait cursor is set, so only later exits need to
    ''' restore the cursor.
    ''' </summary>
    Private Sub Print()
        ' Starts from the 明細 option and decides the whole chain: which fetch, which Make routine,
        ' which SetPrint routine and the argument passed to SetDate.
        Dim pMeisaiFlg As Boolean = False
        Dim bRet As Boolean
        Dim buf As String
        ' At least one of chk2_1 and chk2_2 must be ticked on the search path; the barcode path
        ' ticks one itself and then sets this True.
        Dim chk2_Checked As Boolean = False

        '-------------------------------------------------------------------------------
        '   印刷時のエラーチェック
        '-------------------------------------------------------------------------------
        If txt発送日.Text.Trim = "" Then
            ' The shipping date is required in every mode, including pMode.
            ShowErrorMessageCommon("発送日が入力されていません", cTitle, MessageBoxIcon.Hand)
            Exit Sub
        End If

        ' On success TryParse fills d発送日, which is used by later stages.
        If C日付.TryParse(txt発送日.Text, d発送日) = False Then
            ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
            Exit Sub
        End If

        '2015/04/20追加
        If chkCSV.Checked And optRepo1_1.Checked And dJititaiData.市区町村名 = "佐倉市" Then
            ShowErrorMessageCommon("書式「合計」でのCSV出力は出来ません", cTitle, MessageBoxIcon.Hand)
            Exit Sub
        End If
        If chkCSV.Checked And optRepo1_1.Checked And dJititaiData.市区町村名 = "富士宮市" Then
            ShowErrorMessageCommon("書式「合計」でのCSV出力は出来ません", cTitle, MessageBoxIcon.Hand)
            Exit Sub
        End If

        pMeisaiFlg = optRepo1_2.Checked

        Try

            ' With pMode False, an empty pバーコード means the search-condition path; a non-empty one
            ' means the barcode path, where the option controls are set from p国籍区分 and p支給区分.
            If pMode = False Then
                If pバーコード = "" Then

                    '"検索条件時"
                    If txt日付開始.Text.Trim = "" Then
                        ShowErrorMessageCommon("期間の開始日が入力されていません", cTitle, MessageBoxIcon.Hand)
                        Exit Sub
                    End If

                    If txt日付終了.Text.Trim = "" Then
                        ShowErrorMessageCommon("期間の終了日が入力されていません", cTitle, MessageBoxIcon.Hand)
                        Exit Sub
                    End If

                    If C日付.TryParse(txt日付開始.Text, d開始日) = False Then
                        ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
                        Exit Sub
                    End If

                    If C日付.TryParse(txt日付終了.Text, d終了日) = False Then
                        ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
                        Exit Sub
                    End If

                    ' Equal dates pass; only a start strictly after the end is rejected, e.g.
                    ' start and end both on the same day is accepted.
                    If d開始日 > d終了日 Then
                        ShowErrorMessageCommon("期間の終了日に開始日以前の日付が指定されています", cTitle, MessageBoxIcon.Hand)
                        Exit Sub
                    End If

                    ' On this path the transfer date only has to parse; it is not compared with
                    ' today as on the barcode path below.
                    If C日付.TryParse(txt振込予定日.Text.Trim, Furikomibi) = False Then
                        ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
                        Exit Sub
                    End If

                    If fram支給決定日.Visible = True And txt支給決定日.Text.Trim <> "" Then
                        If C日付.TryParse(txt支給決定日.Text.Trim, Ketteibi) = False Then
                            ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
                            Exit Sub
                        End If
                    End If

                    If optType1_1.Checked = True Then
                        dレイアウト = 0
                    End If

                    If optType1_2.Checked = True Then
                        dレイアウト = 1
                    End If

                    '2016/04/15追加
                    If optType1_3.Checked = True Then
                        dレイアウト = 2
                        ' Layouts 2 and 3 force the detail fetch and output even when optRepo1_2
                        ' is not selected, here and in the branches for a non-empty pバーコード.
                        pMeisaiFlg = True

                        If 不交付通知出力 Then
                            dレイアウト = 3
                        End If
                    End If

                    ' optType3 is tested after the layout options, so it resets layout 2 or 3 back
                    ' to 1 while pMeisaiFlg keeps whatever value it already has.
                    If optType1.Checked = True Then
                        d支給 = 0
                    End If
                    If optType3.Checked = True Then
                        d支給 = 2
                        dレイアウト = 1
                    End If

                    '出力対象（支給内容）
                    If chk2_1.Checked = True Then chk2_Checked = True
                    If chk2_2.Checked = True Then chk2_Checked = True

                    If chk2_Checked = False Then
                        ShowErrorMessageCommon("出力対象（支給内容）が選択されていません", cTitle, MessageBoxIcon.Hand)
                        Exit Sub
                    End If
                Else
                    ' 支給区分 3 defaults to layout 1, and only optType1_3 can move it to 2 or 3; the
                    ' transfer date is not checked in this branch.
                    If p支給区分 = 3 Then
                        dレイアウト = 1

                        If optType1_3.Checked = True Then
                            dレイアウト = 2
                            pMeisaiFlg = True

                            If 不交付通知出力 Then
                                dレイアウト = 3
                            End If
                        End If

                        If fram支給決定日.Visible = True And txt支給決定日.Text.Trim <> "" Then
                            If C日付.TryParse(txt支給決定日.Text.Trim, Ketteibi) = False Then
                                ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
                                Exit Sub
                            End If
                        End If
                    Else
                        ' Only one of optType1_1 and optType1_2 is applied here, and optType1_3
                        ' then overrides either of them.
                        If optType1_1.Checked() Then
                            dレイアウト = 0
                        ElseIf optType1_2.Checked Then
                            dレイアウト = 1
                        End If

                        If optType1_3.Checked = True Then
                            dレイアウト = 2
                            pMeisaiFlg = True
                            If 不交付通知出力 Then
                                dレイアウト = 3
                            End If
                        End If

                        '"印刷メニュー画面から「振込データ出力」実行時"
                        If C日付.TryParse(txt振込予定日.Text.Trim, Furikomibi) = False Then
                            ShowErrorMessageCommon("入力された日付が正しくありません", "振込データ出力", MessageBoxIcon.Hand)
                            Exit Sub
                        Else
                            If Furikomibi <= Now() Then
                                ShowErrorMessageCommon("振込予定日は今日より後の日付を指定してください", "振込データ出力", MessageBoxIcon.Hand)
                                Exit Sub
                            End If
                        End If
                    End If

                    ' These assignments run after validation, so the checkboxes reflect the
                    ' barcode data by the time the fetch reads the form.
                    If p国籍区分 = "1" Then
                        chk2_1.Checked = False
                        chk2_2.Checked = True
                    Else
                        chk2_1.Checked = True
                        chk2_2.Checked = False
                    End If

                    ' Values other than 1 to 3 leave the options unchanged, yet d支給 is still
                    ' derived, e.g. 0 gives -1.
                    Select Case p支給区分
                        Case 1
                            optType1.Checked = True
                        Case 2
                            optType1.Checked = True
                        Case 3
                            optType3.Checked = True
                    End Select
                    d支給 = (p支給区分 - 1)
                    chk2_Checked = True
                End If

                ' From here on, each exit resets the cursor or falls through to the reset after
                ' the Try block.
                Me.Cursor = Cursors.WaitCursor

                '-------------------------------------------------------------------------------
                '   出力データ取得処理
                '-------------------------------------------------------------------------------
                bRet = False
                If pMeisaiFlg = False Then
                    bRet = GetPrintData()
                Else
                    bRet = GetPrintDataMeisai()
                End If

                ' With pMode False, bRet stays True after a successful fetch, and the output stage
                ' below relies on that value.
                If bRet = False Then
                    If String.IsNullOrEmpty(mstrエラー内容) Then
                        ShowErrorMessageCommon(ErrorMSG, cTitle, MessageBoxIcon.Hand)
                    Else
                        ShowErrorMessageException(ErrorMSG, mstrエラー内容, cTitle, MessageBoxIcon.Hand)
                    End If
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            Else
                ' The pMode path always uses layout 1 and keeps pMeisaiFlg as taken from
                ' optRepo1_2.
                dレイアウト = 1
                If mdlACPrin.pKyuufuData(0).支給方法区分 = 1 Then
                    d支給 = 0
                ElseIf mdlACPrin.pKyuufuData(0).支給方法区分 = 2 Then
                    d支給 = 0
                End If

                '-------------------------------------------------------------------------------
                '   出力データ取得処理
                '-------------------------------------------------------------------------------
                If GetPrintData2() = False Then
                    If String.IsNullOrEmpty(mstrエラー内容) Then
                        ShowErrorMessageCommon(ErrorMSG, cTitle, MessageBoxIcon.Hand)
                    Else
                        ShowErrorMessageException(ErrorMSG, mstrエラー内容, cTitle, MessageBoxIcon.Hand)
                    End If
                    Exit Sub
                End If
            End If

            '-------------------------------------------------------------------------------
            '   宛名ソフト用データ生成
            '-------------------------------------------------------------------------------
            If pMeisaiFlg = False Then
                ' Builds dPrintData from the fetched data; the sort that follows orders it by the
                ' elements' own comparison, and any exception it raises lands in the Catch.
                MakePrintData()
            Else
                MakePrintDataMeisai()
            End If

            '1) ソート
            Array.Sort(dPrintData)

            ' Exactly one output runs: CSV takes priority over PDF, and PDF over the Access
            ' transfer.
            If chkCSV.Checked = True Then
                Dim bRetC As Boolean = False
                '-------------------------------------------------------------------------------
                '   CSV形式での出力
                '-------------------------------------------------------------------------------
                If dJititaiData.市区町村名 = "船橋市" Then
                    bRetC = MakeCSVFileFUNA()
                Else
                    bRetC = MakeCSVFile()
                End If


                If bRetC = True Then
                    ShowInformationMessage("支給通知書用CSVファイルを出力しました", cTitle)

                    ' After CSV output this update runs for any layout, whereas after the Access
                    ' transfer it runs only for layout 2.
                    If dJititaiData.市区町村名 = "佐倉市" Then
                        Update追跡番号()
                    End If

                    ' Layout 3 records dates only through SetDate_不交付 and only when chk1_5 is
                    ' ticked; every other layout calls SetDate with the detail flag.
                    If dTest = False Then
                        Select Case dレイアウト
                            Case 3
                                If chk1_5.Checked = True Then
                                    SetDate_不交付()
                                End If
                            Case Else
                                SetDate(pMeisaiFlg)
                        End Select
                    End If
                Else
                    ShowErrorMessageCommon("支給通知書用CSVファイルの出力時にエラーが発生しました", cTitle, MessageBoxIcon.Hand)
                End If

                Me.Cursor = Cursors.Default
                Exit Sub
            ElseIf chkPDF.Checked = True Then
                '-------------------------------------------------------------------------------
                '   PDF形式での出力
                '-------------------------------------------------------------------------------
                If pMeisaiFlg = False Then
                    bRet = SetPrintData(dPMode, "交付決定通知書")
                Else
                    '明細書
                    If dJititaiData.市区町村名 = "佐倉市" Then
                        If gSystemMode = 0 Then
                            If 不交付通知出力 Then
                                bRet = SetPrintDataMeisai(dPMode, "臨給不支給決定通知書")
                            Else
                                bRet = SetPrintDataMeisai(dPMode, "臨給交付決定通知書")
                            End If
                        Else
                            bRet = SetPrintDataMeisai(dPMode, "交付決定通知書")
                        End If
                    Else
                        bRet = SetPrintDataMeisai(dPMode, "交付決定通知書_明細")
                    End If
                End If

                If bRet = False Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                ' Unlike the CSV and Access paths, PDF output always calls SetDate, even for
                ' layout 3.
                If dTest = False Then
                    SetDate(pMeisaiFlg)
                End If

                ShowInformationMessage("印刷用データ出力が終了しました", cTitle)
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                '-------------------------------------------------------------------------------
                '   Accessへtransfer出力
                '-------------------------------------------------------------------------------
                If dレイアウト = 0 Then
                    Select Case dJititaiData.市区町村名
                        Case "新座市"
                            ' For this name layout 0 always uses the detail routine, whatever
                            ' pMeisaiFlg holds.
                            If gSystemMode = 0 Then
                                '世帯支給がある場合
                                bRet = SetPrintDataMeisai(dPMode, "支給決定通知書_世帯")
                            ElseIf gSystemMode = 1 Then
                                bRet = SetPrintDataMeisai(dPMode, "支給決定通知書_子育")
                            End If
                        Case Else
                            If pMeisaiFlg = False Then
                                bRet = SetPrintData(dPMode, "交付予定通知書")
                            Else
                                bRet = SetPrintDataMeisai(dPMode, "交付予定通知書")
                            End If
                    End Select
                ElseIf dレイアウト = 1 Then
                    Select Case dJititaiData.市区町村名
                        Case "新座市"
                            If 不交付通知出力 Then
                                bRet = SetPrintDataMeisai(dPMode, "引換券不支給決定通知書")
                            Else
                                If gSystemMode = 0 Then
                                    bRet = SetPrintDataMeisai(dPMode, "プレミアム付商品券購入引換券")
                                ElseIf gSystemMode = 1 Then
                                    bRet = SetPrintDataMeisai(dPMode, "プレミアム付商品券購入引換券")
                                End If
                            End If
                        Case "佐倉市"
                            ' The payment options are checked in order; optType4 only produces
                            ' output when the detail flag is set.
                            If optType1.Checked Then
                                If pMeisaiFlg = False Then
                                    bRet = SetPrintData(dPMode, "交付決定通知書")
                                Else
                                    If gSystemMode = 1 Then
                                        bRet = SetPrintData(dPMode, "交付決定通知書")
                                    ElseIf gSystemMode = 0 Then
                                        If 不交付通知出力 Then
                                            bRet = SetPrintDataMeisai(dPMode, "臨給不支給決定通知書")
                                        Else
                                            bRet = SetPrintDataMeisai(dPMode, "臨給交付決定通知書")
                                        End If
                                    Else
                                        bRet = SetPrintDataMeisai(dPMode, "交付決定通知書")
                                    End If
                                End If
                            ElseIf optType3.Checked Then
                                '現金支給の場合は、「交付決定通知書現金支給」
                                If pMeisaiFlg = False Then
                                    bRet = SetPrintData(dPMode, "交付決定通知書現金支給")
                                Else
                                    bRet = SetPrintDataMeisai(dPMode, "交付決定通知書現金支給")
                                End If
                            ElseIf optType4.Checked Then
                                If pMeisaiFlg = True Then
                                    If 不交付通知出力 Then
                                        bRet = SetPrintDataMeisai(dPMode, "引換券不支給決定通知書")
                                    Else
                                        bRet = SetPrintDataMeisai(dPMode, "プレミアム付商品券購入引換券")
                                    End If
                                End If
                            End If
                        Case "船橋市"
                            buf = "プレミアム付商品券購入引換券"
                            If 不交付通知出力 Then
                                buf = "引換券不支給決定通知書"
                            End If

                            If pMeisaiFlg = False Then

                                bRet = SetPrintData(dPMode, buf)
                            Else
                                bRet = SetPrintDataMeisai(dPMode, buf)
                            End If
                        Case Else
                            buf = "プレミアム付商品券購入引換券"
                            If 不交付通知出力 Then
                                buf = "引換券不支給決定通知書"
                            End If

                            If pMeisaiFlg = True Then
                                bRet = SetPrintDataMeisai(dPMode, buf)
                            Else
                                bRet = SetPrintData(dPMode, buf)
                            End If
                    End Select
                ElseIf dレイアウト = 2 Then
                    ' Layout 2 always uses the detail routine, in line with pMeisaiFlg being
                    ' forced True wherever layout 2 is chosen.
                    buf = "プレミアム付商品券購入引換券"
                    bRet = SetPrintDataMeisai(dPMode, buf)
                ElseIf dレイアウト = 3 Then
                    buf = "引換券不支給決定通知書"
                    If pMeisaiFlg = True Then
                        bRet = SetPrintDataMeisai(dPMode, buf)
                    Else
                        bRet = SetPrintData(dPMode, buf)
                    End If
                End If

                ' If no branch above called a SetPrint routine, bRet keeps its previous value:
                ' True from the fetch when pMode is False, and False on the pMode path, which
                ' never assigned it.
                If bRet = False Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else
                    ' The transfer is executed only after the SetPrint routine succeeds, and the
                    ' date recording follows it.
                    mdlACPrin.ExecProc(wMDB & ".mdb", cTitle)

                    If dJititaiData.市区町村名 = "佐倉市" And dレイアウト = 2 Then
                        Update追跡番号()
                    End If

                    If dTest = False Then
                        Select Case dレイアウト
                            Case 3
                                If chk1_5.Checked = True Then
                                    SetDate_不交付()
                                End If
                            Case Else
                                SetDate(pMeisaiFlg)
                        End Select
                    End If
                End If
            End If

        Catch e As Exception
            ' Any exception from validation onwards ends here, and the cursor reset after End Try
            ' still runs.
            ShowErrorMessageException(e.Message, "", "出力データ格納明細", MessageBoxIcon.Hand)
        End Try

        ' Reached after the Access transfer path or after an exception; the CSV and PDF paths have
        ' already returned.
        Me.Cursor = Cursors.Default
    End Sub

End Class
