' Builds a detailed list of benefit application records whose status falls in a chosen date range,
' writes it to an Excel workbook, and then prints it, previews it or saves a copy. The Load
' handler fills the shared lookup tables: reception places, reason texts and municipality
' settings. Print checks the inputs, then calls GetPrintData, SetPrintData and MakePrintData in
' that order, and finally PrintData or SaveData. GetPrintData fills dPrintData with one row per
' household and dKojinData with person rows. SetPrintData attaches each person to its household
' row and recomputes dKensuu, which MakePrintData uses to size the sheet before writing rows into
' the temporary workbook named by dTempName.
Option Explicit On

''' <summary>
''' Query results live in form-level arrays between button clicks. Each Print call rebuilds them
''' from empty, so nothing carries over from a previous run.
''' </summary>
Public Class frm受付状況詳細印刷
    Inherits frm受付系画面ベース
    ''' <summary>
    ''' One entry per row of the UNION query in GetPrintData. The five trailing arrays run in
    ''' parallel and are filled by SetPrintData: index 0 is the row whose 個人番号 equals 代表者番号, and
    ''' higher indexes are the other household members in the order the person query returns them.
    ''' </summary>
    Private Structure stPRINT_DATA
        Dim 支給番号 As Long                    '発送番号
        Dim 世帯コード As Long                  '世帯コード
        Dim 受付場所コード As String            '受付場所
        Dim 状態 As Integer                     '状態
        Dim 世帯人数 As Integer                 '世帯人数
        Dim 返戻理由 As String                  '返戻理由
        Dim 不備理由 As String                  '不備理由
        Dim 障害理由 As String                  '障害理由
        Dim 返金理由 As String                  '返金理由
        Dim 組戻し理由 As String                '組み戻し理由
        Dim 代表者番号 As Long                  '代表者
        Dim 氏名() As String                    '氏名
        Dim 生年月日() As DateTime              '生年月日
        Dim 定額給付額区分() As Integer         '定額給付額区分
        Dim 進捗状態() As String                '進捗状態
        Dim 個人番号() As Long                  '個人番号
    End Structure
    ''' <summary>
    ''' One row of the person query in GetPrintData. It is matched to stPRINT_DATA by 世帯コード. Its
    ''' decline and refund flags decide the progress text that SetPrintData derives.
    ''' </summary>
    Private Structure KOJIN_DATA
        Dim 個人番号 As Long                        '個人情報:個人番号
        Dim 世帯コード As Long                      '世帯コード
        Dim 氏名 As String                          '氏名
        Dim 生年月日 As DateTime                    '生年月日
        Dim 続柄コード As String                    '続柄コード
        Dim 続柄名 As String                        '続柄名
        Dim 定額給付額区分 As Integer               '定額給付額区分
        Dim 定額給付辞退フラグ As Integer           '定額給付辞退フラグ
        Dim 定額給付辞退日 As DateTime              '定額給付辞退日
        Dim 子育て給付辞退フラグ As Integer         '子育て給付辞退フラグ
        Dim 子育て給付辞退日 As DateTime            '子育て給付辞退日
        Dim 臨時給付返金フラグ As Integer           '臨時給付返金フラグ
        Dim 臨時給付返金日 As DateTime              '臨時給付返金日
        Dim 子育て給付返金フラグ As Integer         '子育て給付返金フラグ
        Dim 子育て給付返金日 As DateTime            '子育て給付返金日

    End Structure
    ''' <summary>
    ''' Settings read in the Load handler from v項目名_自治体, keyed by the numeric キー１ column. 市区町村名 also
    ''' switches special handling in Load and in GetPrintData.
    ''' </summary>
    Private Structure JITITAI_DATA
        Dim 市区町村名 As String                    '自治体名
        Dim 市区町村長氏名 As String
        Dim 市区町村長役職 As String
        Dim 申請期限日 As String
        Dim 問合せ先 As String
        Dim 問合せ先電話 As String
        Dim 市区町村コード As String
    End Structure

    ''' <summary>
    ''' Prefixes a table name with the recipient database name and ".dbo." so one query can reach a
    ''' table in another database. GetPrintData uses it to qualify 個人情報.
    ''' </summary>
    Friend ReadOnly Property 受給者ＤＢ物理名() As String
        Get
            Return mdlメイン.gobjIni情報.DB_DatabaseJ & ".dbo."
        End Get
    End Property
    ''' <summary>
    ''' Same three-part prefix, built from the reception database name in the INI settings.
    ''' </summary>
    Friend ReadOnly Property 受付ＤＢ物理名() As String
        Get
            Return mdlメイン.gobjIni情報.DB_DatabaseU & ".dbo."
        End Get
    End Property

    ''' <summary>
    ''' Set by the three buttons before Print runs: 0 prints, 1 previews, 2 saves. Print passes
    ''' values below 2 to PrintData as pView.
    ''' </summary>
    Private dPMode As Integer               '実行モード判定用
    ''' <summary>
    ''' Taken from cmbTaisyou.SelectedIndex, so 0 is the first item "世帯" and 1 is "個人". With 0, only
    ''' the representative of each household is collected and written. With 1, every member gets a
    ''' row.
    ''' </summary>
    Private dDMode As Integer               '印刷モード(0=個人,1=世帯)
    ''' <summary>
    ''' "00" is the code of the 全庁分 entry, and GetPrintData adds no place condition for it.
    ''' </summary>
    Private dPlace As String                '受付場所コード
    Private dTempName As String             '一時ファイル名
    Private dSikyuu As Integer              '支給対象(0=個人,1=世帯)

    ''' <summary>
    ''' Number of detail rows the sheet needs. GetPrintData sets a provisional count; SetPrintData
    ''' replaces it with the real number of person slots; MakePrintData uses it to copy template
    ''' rows and to decide whether a second sheet is needed.
    ''' </summary>
    Private dKensuu As Long
    ''' <summary>
    ''' Holds low-level error text, from データ抽出 on a failed query or from an exception in
    ''' GetPrintData. Print checks whether it is empty to choose between the plain and the detailed
    ''' error dialog.
    ''' </summary>
    Protected mstrエラー内容 As String
    ''' <summary>
    ''' レコードセット
    ''' </summary>
    ''' <remarks></remarks>
    Protected mobjRecordSet As ADODB.Recordset = Nothing

    Private d開始日 As DateTime
    Private d終了日 As DateTime

    '***************************************************
    ' Excel

    Private Const cExcelName = "受付状況明細表"
    Private Const cTitle = "受付状況明細表印刷"
    ''' <summary>
    ''' d受付場所名 and d受付場所コード run in parallel with the items of cmb受付場所, so one SelectedIndex selects
    ''' the same place in all three. Index 0 is 全庁分 with code "00".
    ''' </summary>
    Private d受付場所名() As String
    Private d受付場所コード() As String
    Private ErrorMSG As String

    Private mSaveEnabledWait As Hashtable           ''' 各項目の初期実行可能制御用(作業中制御用)

    '***************************************************

    '  Excelクラス定義

    Private dPrintData() As stPRINT_DATA   '印刷データ構造体
    Private dKojinData() As KOJIN_DATA     '個人情報構造体
    Private dJititaiData As JITITAI_DATA   '自治体構造体
    ''' <summary>
    ''' Each reason table has two rows and one column per entry: row 0 holds the キー１ code and row 1
    ''' the display text. GetFubiriyuu re-dimensions them to zero columns before filling them, and
    ''' MakePrintData looks codes up in row 0.
    ''' </summary>
    Dim d返戻理由(1, 0) As String
    Dim d不備理由(1, 0) As String
    Dim d障害理由(1, 0) As String
    Dim d返金理由(1, 0) As String
    Dim d組戻し理由(1, 0) As String
    '***************************************************

    ''' <summary>
    ''' カレンダーダイアログを表示する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdカレンダー_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdカレンダー開始.Click, cmdカレンダー終了.Click
        ' Serves both calendar buttons. It compares the sender's Name to decide which date text
        ' box receives the chosen date.
        Dim dateValue As DateTime
        Dim frm As frmカレンダー
        Dim target As TextBox


        frm = New frmカレンダー()
        If CType(sender, Button).Name = Me.cmdカレンダー開始.Name Then
            target = txt日付開始
        Else
            target = txt日付終了
        End If

        ' テキスト中の値から日付を読み取って、読めればその日付をダイアログの初期値にする
        With frm
            ' If the current text cannot be parsed, the dialog opens with its own default date.
            ' Cancelling leaves the text box unchanged.
            If C日付.TryParse(target.Text, dateValue) Then
                .選択日付 = dateValue
            End If
            ' OKかキャンセルを選択してください
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                target.Text = C日付.和暦変換(.選択日付, "gy年M月d日")
            End If
        End With  ' frm
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Runs the lookups whose results later steps depend on. The reception places must be loaded
    ''' before SelectedIndex is set to 0. The reason tables must be loaded before MakePrintData
    ''' looks reason codes up.
    ''' </summary>
    Private Sub frm受付状況印刷_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bolRet As Boolean
        Dim strSQL As String
        Dim dateValue As Integer

        Dim tmpTitle As String = String.Empty

        ' 表示メッセージによる文字表示
        tmpTitle = ModeDocumentText

        chk2_1.Text = tmpTitle + "（世帯）"
        chk2_2.Text = tmpTitle + "（外国人登録者）"

        ' 受付場所
        受付場所情報取得()

        ' Index 0 is the 全庁分 entry that 受付場所情報取得 always adds first, so this works even if the
        ' place query returned no rows.
        cmb受付場所.SelectedIndex = 0

        ' 返戻理由／不備理由の取得(2012/11/08)

        GetFubiriyuu()

        ' 世帯or個人
        cmbTaisyou.Items.Add("世帯")
        cmbTaisyou.Items.Add("個人")
        cmbTaisyou.SelectedIndex = 0

        ' Both dates start as today in Japanese era format, the same format the calendar dialog
        ' writes back.
        txt日付開始.Text = C日付.和暦変換(Now(), "gy年M月d日")
        txt日付終了.Text = C日付.和暦変換(Now(), "gy年M月d日")

        ' Reads every municipality setting row in キー１ order. The loop below copies only the keys
        ' it knows.
        strSQL = ""
        strSQL = strSQL & "SELECT"
        strSQL = strSQL & " GetDate()AS[サーバー日時],キー１"
        strSQL = strSQL & ",翻訳１"

        strSQL = strSQL & " FROM"
        strSQL = strSQL & " v項目名_自治体"
        strSQL = strSQL & " ORDER BY キー１"

        bolRet = データ抽出(strSQL, mobjRecordSet)
        If bolRet = True Then
            Do Until mobjRecordSet.EOF
                ' Keys 1 to 6 and 84 each fill one field of dJititaiData. Rows with other keys are
                ' skipped, and fields whose key is absent keep their default value.
                dateValue = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("キー１").Value)
                If dateValue = 1 Then
                    dJititaiData.市区町村名 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
                ElseIf dateValue = 2 Then
                    dJititaiData.市区町村長氏名 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
                ElseIf dateValue = 3 Then
                    dJititaiData.市区町村長役職 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
                ElseIf dateValue = 4 Then
                    dJititaiData.申請期限日 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
                ElseIf dateValue = 5 Then
                    dJititaiData.問合せ先 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
                ElseIf dateValue = 6 Then
                    dJititaiData.問合せ先電話 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
                ElseIf dateValue = 84 Then
                    dJititaiData.市区町村コード = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
                End If
                mobjRecordSet.MoveNext()
            Loop
            mobjRecordSet = Nothing
        End If

        ' 自治体別の特別対応
        Select Case dJititaiData.市区町村名
            Case "ixbetra"
                Me.pnlPersonTarget.Visible = False
        End Select

    End Sub

    ''' <summary>
    ''' 印刷データ作成
    ''' </summary>
    ''' <returns>True=作成成功／False＝作成失敗</returns>
    ''' <remarks></remarks>
    Private Function SetPrintData() As Boolean
        Dim ret As Boolean
        Dim i As Int64
        Dim j As Int64
        Dim monCnt As Integer
        Dim monIdx As Integer
        Dim monPos As Integer

        mstrエラー内容 = String.Empty
        job_bar.Value = 0
        job_msg.Text = "出力データ作成中..."
        Application.DoEvents()
        ' The maximum is the upper bound rather than the count. The check at the end of the loop
        ' keeps the value from passing it.
        job_bar.Maximum = dPrintData.GetUpperBound(0)

        If dDMode = 1 Then dKensuu = 0

        Dim listPrintData As List(Of stPRINT_DATA)

        Try

            listPrintData = New List(Of stPRINT_DATA)

            For i = 0 To dPrintData.GetUpperBound(0)
                monIdx = 1
                If dDMode = 0 Then
                    monCnt = 0
                Else
                    monCnt = dPrintData(CInt(i)).世帯人数 - 1
                End If

                ' ReDim to -1 gives zero-length arrays. GetUpperBound(0) is then -1, so the first
                ' matching person always triggers the growth below.
                ReDim dPrintData(CInt(i)).氏名(-1)
                ReDim dPrintData(CInt(i)).生年月日(-1)
                ReDim dPrintData(CInt(i)).定額給付額区分(-1)
                ReDim dPrintData(CInt(i)).進捗状態(-1)
                ReDim dPrintData(CInt(i)).個人番号(-1)

                For j = 0 To dKojinData.GetUpperBound(0)
                    If dPrintData(CInt(i)).世帯コード = dKojinData(CInt(j)).世帯コード Then
                        ' The representative always takes slot 0, whatever its position in the
                        ' person list.
                        If dKojinData(CInt(j)).個人番号 = dPrintData(CInt(i)).代表者番号 Then
                            monPos = 0
                        Else
                            If dDMode = 0 Then
                                ' In per-household mode only the representative is kept. Other
                                ' members are skipped before they can take a slot or advance
                                ' monIdx.
                                Continue For
                            End If
                            monPos = monIdx
                        End If
                        ' The arrays grow only when the slot lies past the current end, and
                        ' Preserve keeps the slots already filled. If the representative is not
                        ' among the persons, slot 0 stays Nothing, and MakePrintData prints "対象外"
                        ' for it.
                        If monPos > dPrintData(CInt(i)).氏名.GetUpperBound(0) Then
                            ReDim Preserve dPrintData(CInt(i)).氏名(monPos)
                            ReDim Preserve dPrintData(CInt(i)).生年月日(monPos)
                            ReDim Preserve dPrintData(CInt(i)).定額給付額区分(monPos)
                            ReDim Preserve dPrintData(CInt(i)).進捗状態(monPos)
                            ReDim Preserve dPrintData(CInt(i)).個人番号(monPos)
                        End If
                        dPrintData(CInt(i)).氏名(monPos) = dKojinData(CInt(j)).氏名
                        dPrintData(CInt(i)).生年月日(monPos) = dKojinData(CInt(j)).生年月日
                        dPrintData(CInt(i)).定額給付額区分(monPos) = dKojinData(CInt(j)).定額給付額区分
                        dPrintData(CInt(i)).個人番号(monPos) = dKojinData(CInt(j)).個人番号

                        ' Derives the progress text. For a declined person, per-household mode
                        ' shows the household status and member mode shows "辞退". For households in
                        ' statuses 10 to 13 (the refund stages), only persons with a refund flag
                        ' show that stage; the others show SetJoutai(7). For example, status 12
                        ' with both refund flags at 0 shows "支給完了".
                        If dKojinData(CInt(j)).定額給付辞退フラグ = 1 Or dKojinData(CInt(j)).子育て給付辞退フラグ = 1 Then
                            If dDMode = 0 Then
                                dPrintData(CInt(i)).進捗状態(monPos) = SetJoutai(dPrintData(CInt(i)).状態)
                            Else
                                dPrintData(CInt(i)).進捗状態(monPos) = "辞退"
                            End If
                        ElseIf dPrintData(CInt(i)).状態 >= 10 And dPrintData(CInt(i)).状態 <= 13 Then
                            If dKojinData(CInt(j)).臨時給付返金フラグ = 1 Or dKojinData(CInt(j)).子育て給付返金フラグ = 1 Then
                                dPrintData(CInt(i)).進捗状態(monPos) = SetJoutai(dPrintData(CInt(i)).状態)
                            Else
                                dPrintData(CInt(i)).進捗状態(monPos) = SetJoutai(7)
                            End If
                        Else
                            dPrintData(CInt(i)).進捗状態(monPos) = SetJoutai(dPrintData(CInt(i)).状態)
                        End If
                        ' monIdx advances only for non-representatives, so members fill slots 1,
                        ' 2, 3 in the order they appear.
                        If dPrintData(CInt(i)).代表者番号 <> dKojinData(CInt(j)).個人番号 Then
                            monIdx = monIdx + 1
                        End If
                    End If
                Next j

                ' Any is False for a zero-length array, so households without a matched person are
                ' left out of the output.
                If dPrintData(CInt(i)).氏名.Any = True Then
                    listPrintData.Add(dPrintData(CInt(i)))
                End If

                If job_bar.Value < job_bar.Maximum Then
                    job_bar.Value = job_bar.Value + 1
                End If

            Next i

            ' From here dPrintData holds only the kept rows. MakePrintData's loop bounds and its
            ' last-row border depend on this.
            dPrintData = listPrintData.ToArray

            ' Counts slots, not names, so an empty slot 0 still takes a row. For example,
            ' households with 1 and 3 slots give dKensuu = 4.
            dKensuu = listPrintData.Sum(Function(p As stPRINT_DATA) p.氏名.GetUpperBound(0) + 1)

            ret = True
        Catch ex As Exception
            ErrorMSG = "印刷情報設定時(SetPrintData)にエラーが発生しました(" & ex.Message & ")"
            ret = False
        End Try
        SetPrintData = ret
    End Function

    ''' <summary>
    ''' Excel書き出し用印刷データ作成処理
    ''' </summary>
    ''' <returns>True=作成成功／False＝作成失敗</returns>
    ''' <remarks></remarks>
    Private Function MakePrintData() As Boolean
        Dim strAreaEx As String
        Dim ret As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim dblCnt As Long
        Dim monPage As Integer
        Dim pos(13) As Size
        Dim oBook As ExcelCreator.XlsCreator
        oBook = New ExcelCreator.XlsCreator

        Dim momods As String
        Dim mo311 As String
        momods = ""
        mo311 = ""


        strAreaEx = ""
        ret = False

        ' An empty path means no temporary workbook could be prepared. The method fails before
        ' opening anything.
        dTempName = mdlメイン.CreateTempXls(cExcelName)
        If String.IsNullOrEmpty(dTempName) Then
            ErrorMSG = "印刷ﾃﾞｰﾀ用ファイルを取得できません。"
            Return False
        End If

        Try
            With oBook
                strAreaEx = "：Excelファイル操作時"
                .OpenBook(dTempName, "")
                '内容
                pos(0) = .GetVarNamePos("**タイトル", 0)
                pos(1) = .GetVarNamePos("**期間", 0)
                pos(2) = .GetVarNamePos("**コード別", 0)
                pos(3) = .GetVarNamePos("**受付場所", 0)
                pos(4) = .GetVarNamePos("**支給対象", 0)
                pos(5) = .GetVarNamePos("**世帯番号", 0)
                pos(6) = .GetVarNamePos("**氏名", 0)
                pos(7) = .GetVarNamePos("**生年月日", 0)
                pos(8) = .GetVarNamePos("**受付場所2", 0)
                pos(9) = .GetVarNamePos("**定額1", 0)
                pos(10) = .GetVarNamePos("**定額2", 0)
                pos(11) = .GetVarNamePos("**進捗状態", 0)
                pos(12) = .GetVarNamePos("**不備理由", 0)
                ' The 個人番号 placeholder is optional. Its column is written only when Width is not
                ' -1 (see the guard further down).
                pos(13) = .GetVarNamePos("**個人番号", 0)

                '変数表示エリア
                monPage = 1
                ' More than 64999 rows moves the overflow to a second sheet, copied from sheet 0.
                ' Each sheet holds 65000 rows, counted by dblCnt.
                If dKensuu > 64999 Then
                    monPage = 2
                    .CopySheet(0, 1, "受付状況明細2")
                End If

                .SheetNo = 0
                dblCnt = 0

                If monPage = 1 Then
                    ' Copies each detail row onto the next one, dKensuu - 1 times, so the template
                    ' row is repeated once per slot. For example, with dKensuu = 3 the copies run
                    ' for i = 0 and 1 and give 3 rows.
                    For i = 0 To dKensuu - 1
                        If i < dKensuu - 1 Then
                            .RowCopy(pos(5).Height + i, pos(5).Height + i + 1)
                        End If
                    Next i
                ElseIf monPage = 2 Then
                    ' Fills sheet 0 first, then fills sheet 1 for the remaining rows using offsets
                    ' from 65000.
                    For i = 0 To 64999
                        If i < dKensuu - 1 Then
                            .RowCopy(pos(5).Height + i, pos(5).Height + i + 1)
                        End If
                    Next i
                    .SheetNo = 1
                    For i = 65000 To dKensuu - 1
                        If i < dKensuu - 1 Then
                            .RowCopy(pos(5).Height + i - 65000, pos(5).Height + i - 65000 + 1)
                        End If
                    Next i
                    .SheetNo = 0
                End If

                ' dblCnt is the row offset within the current sheet. The header is written for the
                ' first household and again after the switch to sheet 1.
                For i = 0 To dPrintData.GetUpperBound(0)
                    ' The sheet switch is checked only at the start of a household, so all members
                    ' of one household stay on the same sheet.
                    If i = 0 Or dblCnt >= 65000 Then
                        If dblCnt >= 65000 Then
                            .SheetNo = 1
                            dblCnt = 0
                        End If
                        .Pos(pos(0).Width, pos(0).Height).Str = ModeDocumentText
                        .Pos(pos(1).Width, pos(1).Height).Str = C日付.和暦変換(d開始日, "gy年M月d日") & "～" & _
                                                                C日付.和暦変換(d終了日, "gy年M月d日")
                        ' The code-column label follows dDMode. In mode 0 the code is written once
                        ' per household; in mode 1 it is written on every member row, further
                        ' down.
                        .Pos(pos(2).Width, pos(2).Height).Str = IIf(dDMode = 0, "世帯主コード", "個人コード")
                        .Pos(pos(3).Width, pos(3).Height).Str = d受付場所名(cmb受付場所.SelectedIndex)
                        .Pos(pos(4).Width, pos(4).Height).Str = IIf(chk2_1.Checked = True, "世帯　", "") & _
                                                                IIf(chk2_2.Checked = True, "外国人登録者", "") & _
                                                                IIf(chk2_3.Checked = True, "　現金支給のみ", "")
                    End If
                    If dDMode = 0 Then .Pos(pos(5).Width, pos(5).Height + dblCnt).Str = dPrintData(i).世帯コード
                    .Pos(pos(8).Width, pos(8).Height + dblCnt).Str = SetUketuke(dPrintData(i).受付場所コード)
                    If dPrintData(i).氏名.Length > 0 Then
                        strAreaEx = "：各種事由設定時"
                        ''出力する。
                        momods = ""
                        ' Picks one reason text by status: 1 uses 返戻理由, 4 uses 不備理由, 8 uses 障害理由,
                        ' and 11 to 13 use 返金理由. The last table entry whose code matches wins. No
                        ' match, or any other status, leaves momods empty.
                        If dPrintData(i).状態 = 1 Then
                            ''返戻理由
                            For j = 0 To d返戻理由.GetUpperBound(1)
                                If dPrintData(i).返戻理由 = d返戻理由(0, j) Then momods = d返戻理由(1, j)
                            Next j
                        End If
                        If dPrintData(i).状態 = 4 Then
                            ''不備理由
                            For j = 0 To d不備理由.GetUpperBound(1)
                                If dPrintData(i).不備理由 = d不備理由(0, j) Then momods = d不備理由(1, j)
                            Next j
                        End If
                        If dPrintData(i).状態 = 8 Then
                            ''障害理由
                            For j = 0 To d障害理由.GetUpperBound(1)
                                If dPrintData(i).障害理由 = d障害理由(0, j) Then momods = d障害理由(1, j)
                            Next j
                        End If
                        If dPrintData(i).状態 = 11 Or dPrintData(i).状態 = 12 Or dPrintData(i).状態 = 13 Then
                            ''返金理由
                            For j = 0 To d返金理由.GetUpperBound(1)
                                If dPrintData(i).返金理由 = d返金理由(0, j) Then momods = d返金理由(1, j)
                            Next j
                        End If

                        ' GetPrintData restricts the rows to non-empty 組戻し理由 when this box is
                        ' ticked. The text is added in parentheses after any other reason, so
                        ' reason "A" with 組戻し "B" prints "A(B)".
                        If chk1_15.Checked Then
                            mo311 = ""
                            For j = 0 To d組戻し理由.GetUpperBound(1)
                                If dPrintData(i).組戻し理由 = d組戻し理由(0, j) Then
                                    If momods.Trim <> "" Then
                                        mo311 = "(" & d組戻し理由(1, j) & ")"
                                    Else
                                        mo311 = d組戻し理由(1, j)
                                    End If
                                End If
                            Next j
                        End If

                        .Pos(pos(12).Width, pos(12).Height + dblCnt).Str = momods & mo311

                        strAreaEx = "：個別情報設定時"

                        ' Writes one sheet row per slot. dblCnt moves between slots but not after
                        ' the last one, because the step after the loop does that. Three slots
                        ' therefore use rows +0, +1 and +2.
                        For k = 0 To dPrintData(i).氏名.GetUpperBound(0)
                            If Not dPrintData(i).氏名(k) Is Nothing Then
                                .Pos(pos(6).Width, pos(6).Height + dblCnt).Str = IIf(dPrintData(i).氏名(k) Is Nothing, String.Empty, dPrintData(i).氏名(k))

                                ' An unfilled birth date is DateTime's default value, which
                                ' compares equal to Nothing and prints as "不明".
                                If dPrintData(i).生年月日(k) = Nothing Then
                                    .Pos(pos(7).Width, pos(7).Height + dblCnt).Str = "不明"
                                Else
                                    .Pos(pos(7).Width, pos(7).Height + dblCnt).Str = _
                                        C日付.和暦変換(dPrintData(i).生年月日(k), "gy/M/d", 1)
                                End If
                                ' In system mode 0, the amount class picks the column that gets
                                ' the mark: 1 goes to 定額1 and 2 goes to 定額2. Other values mark
                                ' neither.
                                If gSystemMode = 0 Then
                                    If dPrintData(i).定額給付額区分(k) = 1 Then
                                        .Pos(pos(9).Width, pos(9).Height + dblCnt).Str = "○"
                                    ElseIf dPrintData(i).定額給付額区分(k) = 2 Then
                                        .Pos(pos(10).Width, pos(10).Height + dblCnt).Str = "○"
                                    End If
                                End If
                                ' Whenever a 組戻し reason was found for the household, every
                                ' member's progress text gets the "(組み戻し)" prefix.
                                If mo311.Trim <> "" Then
                                    .Pos(pos(11).Width, pos(11).Height + dblCnt).Str = "(組み戻し)" & dPrintData(i).進捗状態(k)
                                Else
                                    .Pos(pos(11).Width, pos(11).Height + dblCnt).Str = dPrintData(i).進捗状態(k)
                                End If
                                If pos(13).Width <> -1 Then
                                    .Pos(pos(13).Width, pos(13).Height + dblCnt).Str = dPrintData(i).個人番号(k)
                                End If
                            Else
                                .Pos(pos(6).Width, pos(6).Height + dblCnt).Str = "対象外"
                            End If
                            If dDMode = 1 Then .Pos(pos(5).Width, pos(5).Height + dblCnt).Str = dPrintData(i).世帯コード
                            ' Slot 0 gets a top border, which draws a line above each household.
                            ' The bottom border after the loop closes the last household.
                            If k = 0 Then .Pos(pos(5).Width, pos(5).Height + dblCnt).Attr.LineTop = CType(16777216, ExcelCreator.xlLineStyle)

                            If k < dPrintData(i).氏名.GetUpperBound(0) Then
                                dblCnt = dblCnt + 1
                            End If
                        Next k
                    Else
                        .Pos(pos(6).Width, pos(6).Height + dblCnt).Str = "対象者なし"
                        .Pos(pos(5).Width, pos(5).Height + dblCnt).Attr.LineTop = CType(16777216, ExcelCreator.xlLineStyle)
                    End If
                    If i = dPrintData.GetUpperBound(0) Then .Pos(pos(5).Width, pos(5).Height + dblCnt).Attr.LineBottom = CType(16777216, ExcelCreator.xlLineStyle)

                    dblCnt = dblCnt + 1

                Next i
                ' Saving on close is what makes the temporary file usable by PrintData and
                ' SaveData.
                .CloseBook(True)
                .Dispose()
            End With

            ret = True

        Catch ex As Exception

            ErrorMSG = "印刷ﾃﾞｰﾀ作成時(MakePrintData)にエラーが発生しました(" & ex.Message & strAreaEx & ")"
            ' Closes without saving and ignores any further error, so the original error message
            ' is kept.
            Try
                oBook.CloseBook(False)
            Catch
            End Try
            oBook.Dispose()

            ret = False

        End Try

        Return ret

    End Function

    Private Sub cmd戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each button only sets dPMode and then runs the same Print pipeline.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        dPMode = 0
        Call Print()
    End Sub
    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click
        dPMode = 1
        Call Print()
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        dPMode = 2
        Call Print()
    End Sub
    ''' <summary>
    ''' Checks both dates, their order, at least one supply target and at least one status box in
    ''' pnl受付状況. It then runs the fetch, merge and write steps, stopping at the first failure with
    ''' its message. Only a fully written workbook is printed, previewed or saved.
    ''' </summary>
    Private Sub Print()
        '*****************************************************
        '   印刷処理
        '*****************************************************

        If Me.txt日付開始.Text.Trim() = "" Then
            Call ShowErrorMessageCommon("期間の開始日が入力されていません", "振込データ出力", MessageBoxIcon.Error)
            Exit Sub
        End If

        If Me.txt日付終了.Text.Trim() = "" Then
            Call ShowErrorMessageCommon("期間の終了日が入力されていません", "振込データ出力", MessageBoxIcon.Error)
            Exit Sub
        End If

        If C日付.TryParse(Me.txt日付開始.Text, d開始日) = False Then
            ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Error)
            Exit Sub
        End If
        If C日付.TryParse(Me.txt日付終了.Text, d終了日) = False Then
            ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Error)
            Exit Sub
        End If
        If d開始日 > d終了日 Then
            ShowErrorMessageCommon("期間の終了日に開始日以前の日付が指定されています", cTitle, MessageBoxIcon.Error)
            Exit Sub
        End If

        If chk2_1.Checked = False And chk2_2.Checked = False Then
            ShowErrorMessageCommon("支給対象を選択してください", cTitle, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Only check boxes placed directly in pnl受付状況 are checked here; boxes inside nested
        ' containers are not seen by OfType.
        If pnl受付状況.Controls.OfType(Of CheckBox).All(Function(c As CheckBox) c.Checked = False) Then
            ShowErrorMessageCommon("受付状況を選択してください", cTitle, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' dDMode and dPlace are captured here so the later steps use the values at the moment of
        ' the click.
        dDMode = cmbTaisyou.SelectedIndex
        dPlace = d受付場所コード(cmb受付場所.SelectedIndex)
        setWait(True)
        Me.lblMSG.Text = "受付状況詳細" & vbNewLine & "印刷用データを取得しています"
        Me.Refresh()

        If GetPrintData() = False Then
            ' An empty mstrエラー内容 means the failure was a condition found by GetPrintData itself,
            ' such as no matching rows, so only ErrorMSG is shown.
            If mstrエラー内容 = String.Empty Then
                Call ShowErrorMessageCommon(ErrorMSG, cTitle, MessageBoxIcon.Error)
            Else
                Call ShowErrorMessageException(ErrorMSG, mstrエラー内容, cTitle, MessageBoxIcon.Error)
            End If
            setWait(False)
            Exit Sub
        End If
        If SetPrintData() = False Then
            Call ShowErrorMessageException(ErrorMSG, String.Empty, cTitle, MessageBoxIcon.Error)
            setWait(False)
            Exit Sub
        End If

        '***************************************************
        Me.lblMSG.Text = "受付状況詳細" & vbNewLine & "印刷用ファイルを作成しています"
        Me.Refresh()

        If MakePrintData() = False Then
            ' 印刷データの作成に失敗しました
            Call ShowErrorMessageException(ErrorMSG, cTitle, 16)
            setWait(False)
            Exit Sub
        End If

        ' The wait state ends before the Excel window or the save dialog opens, so the form is
        ' usable again afterwards.
        setWait(False)

        If dPMode < 2 Then
            Call PrintData(dPMode)
        Else
            Call SaveData()
        End If
    End Sub
    ''' <summary>
    ''' 印刷データの取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetPrintData() As Boolean
        Dim ret As Boolean
        Dim SQL As String
        Dim ni As Integer
        Dim g As String
        Dim fmods As String
        fmods = ""
        g = ""
        mstrエラー内容 = String.Empty

        Dim lstWhere As List(Of String)

        Try

            SQL = ""
            ' SQL is the filter shared by every branch and begins with " AND". Print guarantees at
            ' least one nationality box, so the parentheses are never empty. For example, with
            ' both boxes ticked it becomes " AND (([定額給付情報].[国籍区分] = 0) OR ([定額給付情報].[国籍区分] = 1))
            ' ".
            SQL = SQL & " AND ("
            If chk2_1.Checked = True Then
                fmods = "([定額給付情報].[国籍区分] = 0)"
                SQL = SQL & fmods
            End If

            '対象者
            If chk2_2.Checked = True Then
                ' fmods is non-empty only when the first clause was added, which is what decides
                ' whether OR is needed.
                If fmods.Trim <> "" Then SQL = SQL & " OR "
                SQL = SQL & "([定額給付情報].[国籍区分] = 1)"
            End If
            SQL = SQL & ") "

            If chk2_3.Checked = True Then
                SQL = SQL & " AND [給付方法] = " & "'2'"
            End If

            ' Restricts every branch to the current gSystemMode.
            SQL = SQL & " AND [種別コード] = " & gSystemMode

            If chk1_15.Checked Then
                SQL = SQL & " AND ([組戻し理由] IS NOT NULL AND [組戻し理由] <> '') "
            End If

            lstWhere = New List(Of String)

            g = ""

            '発送済み
            If chk1_1.Checked = True Then
                g = g & " SELECT 0 AS[状態],[支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"
                ' w is the branch's own status and date condition. It is kept in lstWhere so the
                ' person query can apply the same condition.
                Dim w As String = "([状態フラグ] = 1 OR [状態フラグ] = 3) AND ([発送日] >= " & CDB.To日付型(d開始日) & " AND [発送日] <= " & CDB.To日付型(d終了日) & ")"
                g = g & " WHERE " & w
                g = g & SQL
                ' When a place other than 全庁分 is chosen, each branch is limited to that 受付場所コード.
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If

            '-----------------------------------
            '返戻日

            If chk1_2.Checked = True Then
                ' UNION is inserted only between branches, and it also removes identical rows that
                ' two branches return.
                If g <> "" Then g = g & " UNION"
                g = g & " SELECT 1 AS[状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"
                Dim w As String = "[状態フラグ] = 2 AND ([返戻日] >= " & CDB.To日付型(d開始日) & " AND [返戻日] <= " & CDB.To日付型(d終了日) & ")"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If

            '-----------------------------------
            '受付日
            If chk1_3.Checked = True Then
                If g <> "" Then g = g & " UNION"
                g = g & " SELECT 2 AS[状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"
                Dim w As String = "[状態フラグ] = 4 AND ([受付日] >= " & CDB.To日付型(d開始日) & " AND [受付日] <= " & CDB.To日付型(d終了日) & ")"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If

            '-----------------------------------
            '審査OK分

            If chk1_4.Checked = True Then
                If g <> "" Then g = g & " UNION"
                g = g & " SELECT 3 AS[状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"
                Dim w As String = "[状態フラグ] = 5 AND ([審査日] >= " & CDB.To日付型(d開始日) & " AND [審査日] <= " & CDB.To日付型(d終了日) & ") AND [審査結果] = 0"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)

            End If

            '-----------------------------------
            '審査NG分
            If chk1_5.Checked = True Then
                If g <> "" Then g = g & " UNION"
                g = g & " SELECT 4 AS[状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"
                Dim w As String = "[状態フラグ] = 5 AND ([審査日] >= " & CDB.To日付型(d開始日) & " AND [審査日] <= " & CDB.To日付型(d終了日) & ") AND 審査結果 = 1"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If
            '-----------------------------------------------------------
            '引換券発送済

            If chk1_50.Checked = True Then
                If g <> "" Then g = g & " UNION"
                g = g & " SELECT 50 AS [状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"
                Dim w As String = "[状態フラグ] = 50 AND ([支給通知書発送日] >= " & CDB.To日付型(d開始日) & " AND [支給通知書発送日] <= " & CDB.To日付型(d終了日) & ")"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If

            '２０１８．１１－
            Dim 引換券区分 As New List(Of Integer)

            '引換券の追加であり、状態体ブルに無いので状態フラグでの追加
            If chk1_51.Checked = True Then
                引換券区分.Add(51)
            End If

            If chk1_52.Checked = True Then
                引換券区分.Add(52)
            End If

            ' Flags 51 and 52 share one SELECT that passes the stored flag through as 状態. There is
            ' no date condition, so every row with these flags qualifies.
            If 引換券区分.Any Then
                If g <> "" Then g = g & " UNION"
                g = g & " SELECT [状態フラグ] AS [状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"
                Dim w As String = "[状態フラグ] IN (" & String.Join(",", 引換券区分.Select(Function(i As Integer) i.ToString).ToArray) & ")"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If

            '-----------------------------------------------------------
            '口座情報入力済み

            If chk1_6.Checked = True Then
                If g <> "" Then g = g & " UNION"
                g = g & " SELECT 5 AS[状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"
                Dim w As String = "[状態フラグ] = 6 AND ([口座情報登録日] >= " & CDB.To日付型(d開始日) & " AND [口座情報登録日] <= " & CDB.To日付型(d終了日) & ")"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If

            '-----------------------------------------------------------
            '振込データ作成済み

            If chk1_7.Checked = True Then

                If g <> "" Then g = g & " UNION"
                g = g & " SELECT 6 AS[状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"
                Dim w As String = "[状態フラグ] = 7 AND ([振込み日] >= " & CDB.To日付型(d開始日) & " AND [振込み日] <= " & CDB.To日付型(d終了日) & ")"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If

            '-----------------------------------------------------------
            '振り込みOKだより分
            If chk1_8.Checked = True Then
                If g <> "" Then g = g & " UNION"
                g = g & " SELECT 7 AS[状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"
                Dim w As String = "[状態フラグ] = 8 AND ([振込み日] >= " & CDB.To日付型(d開始日) & " AND [振込み日] <= " & CDB.To日付型(d終了日) & ") AND [振込み結果] = 0"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If

            '-----------------------------------------------------------
            '振り込みNGだより分
            If chk1_9.Checked = True Then
                If g <> "" Then g = g & " UNION"
                g = g & " SELECT 8 AS[状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"

                Dim w As String = "[状態フラグ] = 8 AND ([振込み日] >= " & CDB.To日付型(d開始日) & " AND [振込み日] <= " & CDB.To日付型(d終了日) & ") AND [振込み結果] = 1"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If

            '-----------------------------------------------------------
            '辞退分
            If chk1_10.Checked = True Then
                If g <> "" Then g = g & " UNION"
                g = g & " SELECT 9 AS[状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"
                ' Declined rows have no date condition, so every row with flag 9 qualifies.
                Dim w As String = "[状態フラグ] = 9"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If

            '-----------------------------------------------------------
            '返金対象
            If chk1_11.Checked = True Then
                ' V2.16 続き
                If g <> "" Then g = g & " UNION"
                g = g & " SELECT 10 AS[状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"
                Dim w As String = "[状態フラグ] = 10 AND ([返金対象登録日] >= " & CDB.To日付型(d開始日) & " AND [返金対象登録日] <= " & CDB.To日付型(d終了日) & ")"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If

            '-----------------------------------------------------------
            '返金口座入力済み
            If chk1_12.Checked = True Then
                If g <> "" Then g = g & " UNION"
                g = g & " SELECT 11 AS[状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"
                Dim w As String = "[状態フラグ] = 16 AND ([返金口座登録日] >= " & CDB.To日付型(d開始日) & " AND [返金口座登録日] <= " & CDB.To日付型(d終了日) & ")"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If
            '-----------------------------------------------------------
            '返金データ作成済み
            If chk1_13.Checked = True Then
                If g <> "" Then g = g & " UNION"
                g = g & " SELECT 12 AS[状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"
                Dim w As String = "[状態フラグ] = 17 AND ([返金データ作成日] >= " & CDB.To日付型(d開始日) & " AND [返金データ作成日] <= " & CDB.To日付型(d終了日) & ")"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If
            '-----------------------------------------------------------
            '返金済み
            If chk1_14.Checked = True Then
                If g <> "" Then g = g & " UNION"
                g = g & " SELECT 13 AS[状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"

                Dim w As String = "[状態フラグ] = 18 AND ([返金日] >= " & CDB.To日付型(d開始日) & " AND [返金日] <= " & CDB.To日付型(d終了日) & ")"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If


            '審査中
            If chk1_16.Checked = True Then
                If g <> "" Then g = g & " UNION"
                g = g & " SELECT 14 AS[状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"
                Dim w As String = "[状態フラグ] = 5 AND ([審査中設定日] >= " & CDB.To日付型(d開始日) & " AND [審査中設定日] <= " & CDB.To日付型(d終了日) & ") AND [審査結果] = 2"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If

            ' 20121120追加
            If chk1_17.Checked = True Then
                If g <> "" Then g = g & " UNION"
                g = g & " SELECT 15 AS[状態], [支給番号],[世帯コード],[返戻理由],[不備理由],[振込み障害理由],[世帯人数],[代表者番号],[受付場所コード],[返金理由],[組戻し理由]"
                g = g & " FROM 定額給付情報"

                Dim w As String = "[状態フラグ] = 5 AND ([審査日] >= " & CDB.To日付型(d開始日) & " AND [審査日] <= " & CDB.To日付型(d終了日) & ") AND [審査結果] = 3"
                g = g & " WHERE " & w
                g = g & SQL
                If dPlace <> "00" Then g = g & " AND [受付場所コード] = " & dPlace
                lstWhere.Add(w)
            End If

            ' Only for this municipality is the result wrapped and sorted by status, reason and
            ' number. 支給番号 is read only in this case as well.
            If dJititaiData.市区町村名 = "ixvezo" Then
                g = "SELECT * FROM (" & g & ") AS rap ORDER BY rap.[状態], rap.[不備理由], rap.[支給番号]"
            End If
            ni = -1
            ' ReDim to -1 starts from an empty array, and each record then grows it by one.
            ReDim dPrintData(ni)
            dKensuu = 0
            job_msg.Text = "出力データ取得開始(給付情報)..."
            Application.DoEvents()
            ' Allows 1800 seconds instead of the default 60 that データ抽出 uses.
            ret = データ抽出(g, mobjRecordSet, 1800)
            If ret Then
                With mobjRecordSet
                    Do While Not .EOF
                        ni = UBound(dPrintData) + 1       'ｻｲｽﾞ再設定
                        ReDim Preserve dPrintData(ni)
                        dPrintData(ni).状態 = CInt(.Fields("状態").Value)
                        If dJititaiData.市区町村名 = "ixvezo" Then
                            dPrintData(ni).支給番号 = CLng(IIf(IsDBNull(.Fields("支給番号").Value),
                                                                0,
                                                                .Fields("支給番号").Value))
                        End If

                        dPrintData(ni).受付場所コード = CDB.NullToSpace(.Fields("受付場所コード").Value).ToString
                        dPrintData(ni).世帯コード = CLng(IIf(IsDBNull(.Fields("世帯コード").Value),
                                                                0,
                                                                .Fields("世帯コード").Value))

                        dPrintData(ni).返戻理由 = CDB.NullToSpace(.Fields("返戻理由").Value).ToString
                        dPrintData(ni).不備理由 = CDB.NullToSpace(.Fields("不備理由").Value).ToString
                        dPrintData(ni).障害理由 = CDB.NullToSpace(.Fields("振込み障害理由").Value).ToString
                        dPrintData(ni).返金理由 = CDB.NullToSpace(.Fields("返金理由").Value).ToString
                        dPrintData(ni).組戻し理由 = CDB.NullToSpace(.Fields("組戻し理由").Value).ToString

                        dPrintData(ni).世帯人数 = CInt(IIf(IsDBNull(.Fields("世帯人数").Value),
                                                                0,
                                                                .Fields("世帯人数").Value))

                        dPrintData(ni).代表者番号 = CLng(IIf(IsDBNull(.Fields("代表者番号").Value),
                                                                0,
                                                                .Fields("代表者番号").Value))

                        ' This provisional count is replaced in SetPrintData once the actual
                        ' member slots are known.
                        If dDMode = 0 Then
                            dKensuu = dKensuu + 1
                        Else
                            dKensuu = dKensuu + dPrintData(ni).世帯人数
                        End If

                        ' DoEvents on every record keeps the form repainting its progress text
                        ' during long reads.
                        job_msg.Text = "出力データ取得中(給付情報 " & ni & "件)..."
                        Application.DoEvents()
                        .MoveNext()
                    Loop
                End With
            Else
                ErrorMSG = "給付情報が取得できませんでした。"
                Return False
            End If
            ' ケース指定
            If ni = -1 Then
                ErrorMSG = "該当する給付情報がありませんでした。"
                ret = False
                Return False
            End If
            ' Selects persons whose household is in 定額給付情報, adding 生年月日D as a date converted from
            ' [生年月日]. In dDMode 0 the join also requires the person to be the representative.
            g = ""
            g = g & "SELECT"
            g = g & " 個人情報.*," & Me.GetSqlFieldCharToDate("[生年月日]") & " AS [生年月日D]"
            g = g & " FROM"
            g = g & " " & 受給者ＤＢ物理名 & "個人情報"
            g = g & " INNER JOIN 定額給付情報 ON [個人情報].[世帯コード] = [定額給付情報].[世帯コード]"
            If dDMode = 0 Then g = g & " AND [個人情報].[個人番号] = [定額給付情報].[代表者番号]"

            ' Filters persons by the radio buttons and by system mode. For example, system mode 1,
            ' dDMode 1 and rdoOnlyTarget give "([子育て給付金フラグ]='2')". A system mode other than 0 or 1
            ' leaves this part empty.
            Dim personTarget As String = String.Empty
            If Me.pnlPersonTarget.Visible Then
                If Me.rdoOnlyTarget.Checked Then
                    Select Case mdlメイン.gSystemMode
                        Case 0
                            personTarget = "([定額給付額区分]IN('1','2'))"
                        Case 1
                            Select Case dDMode
                                Case 1
                                    personTarget = "([子育て給付金フラグ]='2')"
                                Case Else
                                    personTarget = "([子育て給付金フラグ]IN('1','2'))"
                            End Select
                        Case Else
                    End Select
                ElseIf Me.rdoPerson_2.Checked Then
                    Select Case mdlメイン.gSystemMode
                        Case 0
                            personTarget = "([定額給付額区分]NOT IN('1','2'))"
                        Case 1
                            Select Case dDMode
                                Case 1
                                    personTarget = "([子育て給付金フラグ]<>'2')"
                                Case Else
                                    personTarget = "([子育て給付金フラグ]NOT IN('1','2'))"
                            End Select
                    End Select
                End If
            Else
                ' With the panel hidden, this municipality keeps only persons whose 定額給付額区分 is not
                ' null or empty.
                Select Case dJititaiData.市区町村名
                    Case "ixbetra"
                        personTarget = "(ISNULL([定額給付額区分],'')<>'')"
                End Select
            End If

            If Not String.IsNullOrEmpty(personTarget) Then
                personTarget &= " AND "
            End If

            ' A decline-flag condition is always added, on the flag column that matches the system
            ' mode.
            Select Case mdlメイン.gSystemMode
                Case 1
                    personTarget &= "(ISNULL([子育て給付辞退フラグ],'')"
                Case Else
                    personTarget &= "(ISNULL([定額給付辞退フラグ],'')"
            End Select

            ' When the box is unticked, values '1' and '9' are excluded; when it is ticked, only
            ' '9' is. The result is, for example, "(ISNULL([定額給付辞退フラグ],'')NOT IN('1','9'))".
            If Not Me.chkTargetDecline.Checked Then
                personTarget &= "NOT IN('" & (1).ToString() & "','" & (9).ToString() & "')"
            Else
                personTarget &= "<>'" & (9).ToString() & "'"
            End If

            personTarget &= ")"

            If lstWhere.Any Then
                ' Appends the shared filter, which starts with " AND", and the OR of all branch
                ' conditions, so persons come only from households matching a ticked status in the
                ' date range.
                personTarget &= SQL & " AND (" & String.Join(" OR ", lstWhere.Select(Function(p As String) "(" & p & ")").ToArray) & ")"
            End If

            If Not String.IsNullOrEmpty(personTarget) Then
                g = g & " WHERE " & personTarget
            End If

            ' Sorting by household and then by person number fixes the order in which SetPrintData
            ' hands out member slots.
            g = g & " ORDER BY 世帯コード, 個人番号"

            ni = -1
            ReDim dKojinData(ni)
            job_msg.Text = "出力データ取得開始(個人情報)..."
            Application.DoEvents()
            ret = データ抽出(g, mobjRecordSet, 3600)
            If ret Then
                With mobjRecordSet
                    Do While Not .EOF
                        ni = UBound(dKojinData) + 1       'ｻｲｽﾞ再設定
                        ReDim Preserve dKojinData(ni)
                        dKojinData(ni).個人番号 = Val(IIf(IsDBNull(.Fields("個人番号").Value) = True, 0, .Fields("個人番号").Value))                      '個人情報:個人番号
                        dKojinData(ni).世帯コード = Val(IIf(IsDBNull(.Fields("世帯コード").Value) = True, 0, .Fields("世帯コード").Value))               '世帯コード
                        dKojinData(ni).氏名 = CDB.NullToSpace(.Fields("漢字氏名").Value)                               '氏名 
                        ' 定額給付額区分 is read from a different column per system mode, so later code
                        ' sees one field either way.
                        If gSystemMode = 0 Then
                            dKojinData(ni).定額給付額区分 = Val(IIf(IsDBNull(.Fields("定額給付額区分").Value) = True, 0, .Fields("定額給付額区分").Value))      '定額給付額区分
                        ElseIf gSystemMode = 1 Then
                            dKojinData(ni).定額給付額区分 = Val(IIf(IsDBNull(.Fields("子育て給付金フラグ").Value) = True, 0, .Fields("子育て給付金フラグ").Value))      '定額給付額区分
                        End If

                        dKojinData(ni).定額給付辞退フラグ = Val(IIf(IsDBNull(.Fields("定額給付辞退フラグ").Value) = True, 0, .Fields("定額給付辞退フラグ").Value)) '定額給付辞退フラグ
                        dKojinData(ni).子育て給付辞退フラグ = Val(IIf(IsDBNull(.Fields("子育て給付辞退フラグ").Value) = True, 0, .Fields("子育て給付辞退フラグ").Value)) '子育て給付辞退フラグ
                        dKojinData(ni).生年月日 = gobjDBRelate.GetDBDate(.Fields("生年月日D").Value)                                     '生年月日
                        dKojinData(ni).続柄コード = gobjDBRelate.GetDBString(.Fields("続柄コード").Value)                                      '続柄コード
                        dKojinData(ni).定額給付辞退日 = gobjDBRelate.GetDBDate(.Fields("定額給付辞退日").Value)                                '定額給付辞退日
                        dKojinData(ni).子育て給付辞退日 = gobjDBRelate.GetDBDate(.Fields("子育て給付辞退日").Value)                                '子育て給付辞退日

                        dKojinData(ni).臨時給付返金フラグ = Val(IIf(IsDBNull(.Fields("臨時給付返金フラグ").Value) = True, 0, .Fields("臨時給付返金フラグ").Value)) '臨時給付返金フラグ
                        dKojinData(ni).子育て給付返金フラグ = Val(IIf(IsDBNull(.Fields("子育て給付返金フラグ").Value) = True, 0, .Fields("子育て給付返金フラグ").Value)) '子育て給付返金フラグ
                        dKojinData(ni).臨時給付返金日 = gobjDBRelate.GetDBDate(.Fields("臨時給付返金日").Value)                                '臨時給付返金日
                        dKojinData(ni).子育て給付返金日 = gobjDBRelate.GetDBDate(.Fields("子育て給付返金日").Value)                                '子育て給付返金日

                        job_msg.Text = "出力データ取得中(個人情報 " & ni & "件)..."
                        Application.DoEvents()
                        .MoveNext()
                    Loop
                End With
            Else
                ErrorMSG = "個人情報が取得できませんでした"
                ret = False
            End If
            ' ケース指定
            If ni = -1 Then
                ErrorMSG = "該当する個人情報がありませんでした"
                ret = False
            End If
            ' Returns False if the person query failed or found no rows; ErrorMSG then holds the
            ' matching message.
            GetPrintData = ret
        Catch ex As Exception
            ' The exception text goes into mstrエラー内容, which makes Print show the detailed error
            ' dialog.
            ErrorMSG = "印刷データ取得時(GetPrintData)にエラーが発生しました"
            mstrエラー内容 = ex.Message
            GetPrintData = False
        End Try
    End Function
    ''' <summary>
    ''' 受付場所の取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function 受付場所情報取得() As Boolean
        Dim ret As Boolean
        Dim strSQL As String
        Dim lngIdx As Integer
        Dim objRecordSet As ADODB.Recordset = Nothing

        ret = False

        strSQL = ""
        strSQL = strSQL & "SELECT"
        strSQL = strSQL & " キー１"
        strSQL = strSQL & ",翻訳１"
        strSQL = strSQL & " FROM"
        strSQL = strSQL & " v項目名_受付場所"
        strSQL = strSQL & " ORDER BY キー１"

        ret = データ抽出(strSQL, objRecordSet)

        ReDim d受付場所名(0)
        ReDim d受付場所コード(0)
        cmb受付場所.Items.Add("全庁分")

        d受付場所コード(0) = "00"
        d受付場所名(0) = "全庁分"

        If ret = True Then

            With objRecordSet

                Do Until .EOF

                    lngIdx = UBound(d受付場所名) + 1

                    ReDim Preserve d受付場所名(lngIdx)
                    ReDim Preserve d受付場所コード(lngIdx)

                    cmb受付場所.Items.Add(CDB.NullToSpace(.Fields("翻訳１").Value).ToString)

                    d受付場所コード(lngIdx) = CDB.NullToSpace(.Fields("キー１").Value).ToString
                    d受付場所名(lngIdx) = CDB.NullToSpace(.Fields("翻訳１").Value).ToString

                    .MoveNext()

                Loop

            End With

        End If

        Return ret

    End Function


    ''' <summary>
    ''' Sets up and shows the save dialog. The actual copy happens in the FileOk handler. Any error
    ''' jumps to the end without a message.
    ''' </summary>
    Private Sub SaveData()
        '*****************************************************
        '   ファイル出力処理
        '*****************************************************
        On Error GoTo PRINT_ERR

        ' << 20050414 ファイル名も決め打ちしてしまう
        SaveDlg.FileName = cExcelName & ".xls"
        '(TO5) 1120 Stと同じにするように
        SaveDlg.RestoreDirectory = True
        SaveDlg.Filter = "Excelファイル(*.xls)|*.xls|すべてのファイル(*.*)|*.*"
        SaveDlg.InitialDirectory = gobjIni情報.ExcelFolder
        ' >> 20050414 ファイル名も決め打ちしてしまう
        SaveDlg.ShowDialog()

PRINT_ERR:
        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' Runs only after the user confirms a file name. It copies the workbook that MakePrintData
    ''' wrote to the chosen path.
    ''' </summary>
    Private Sub SaveDlg_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveDlg.FileOk
        FileCopy(dTempName, SaveDlg.FileName)
        ShowInformationMessage("ﾌｧｲﾙを保存しました", "ﾌｧｲﾙ保存")
    End Sub
    ''' <summary>
    ''' Opens the temporary workbook in Excel through COM. pView 1 shows Excel and previews the
    ''' first sheet; any other value prints it without showing Excel. When pBook is True, the whole
    ''' workbook is printed or previewed instead. Each COM object is released before Excel quits.
    ''' </summary>
    Private Sub PrintData(ByVal pView As Integer, Optional ByVal pBook As Boolean = False)
        On Error GoTo ERR_MSG
        Dim xlsApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim wbsXLS As Microsoft.Office.Interop.Excel.Workbooks
        Dim wbkXLS As Microsoft.Office.Interop.Excel.Workbook
        Dim shtXLS As Microsoft.Office.Interop.Excel.Worksheet
        Dim shtsXLS As Microsoft.Office.Interop.Excel.Sheets

        ' Once Excel has been created, errors go to ERR_, which quits Excel and then falls through
        ' to the message.
        On Error GoTo ERR_
        wbsXLS = xlsApp.Workbooks
        wbkXLS = wbsXLS.Open(dTempName)
        shtsXLS = wbkXLS.Worksheets
        shtXLS = CType(shtsXLS.Item(1), Microsoft.Office.Interop.Excel.Worksheet)

        With shtXLS

            If pView = 1 Then
                ' On OS major version 6, the window is minimized and then maximized before Excel
                ' is made visible.
                If System.Environment.OSVersion.Version.Major = 6 Then
                    xlsApp.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
                    xlsApp.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized
                End If
                xlsApp.Visible = True
                If pBook Then
                    wbkXLS.PrintOut(, , 1, True, Type.Missing, Type.Missing, True, Type.Missing)
                Else
                    .PrintPreview()
                End If
            Else
                If pBook Then
                    wbkXLS.PrintOut()
                Else
                    .PrintOut()
                End If
            End If

        End With

        ' The workbook is closed and released in reverse order of acquisition: sheet, sheets,
        ' workbook, then workbooks. Excel is released last, after Quit.
        wbkXLS.Close(True)
        wbsXLS.Close()
        MRComObject(shtXLS)
        MRComObject(shtsXLS)
        MRComObject(wbkXLS)
        MRComObject(wbsXLS)
        xlsApp.Quit()
        MRComObject(xlsApp)
        On Error GoTo 0

        Exit Sub

ERR_:
        xlsApp.Quit()
        MRComObject(xlsApp)
ERR_MSG:
        ' pView tells the two error texts apart, and the error code is turned into text for the
        ' detail.
        If pView = 1 Then
            ShowErrorMessageException("プレビュー時にエラーが発生しました", ErrorToString(Err.Number), "印刷")
        Else
            ShowErrorMessageException("印刷時にエラーが発生しました", ErrorToString(Err.Number), "印刷")
        End If
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Calls ReleaseComObject repeatedly until the reference count reaches zero or less. A non-COM
    ''' or Nothing argument does nothing, and errors are ignored.
    ''' </summary>
    Private Sub MRComObject(ByVal objCom As Object)
        'Release
        Try
            Do While (objCom IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(objCom) = True)
                Dim count As Integer = System.Runtime.InteropServices.Marshal.ReleaseComObject(objCom)
                If (count <= 0) Then
                    Exit Do
                End If
            Loop
        Catch
        Finally
            objCom = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query through gobjDB.RsSelect with the given timeout, 60 seconds by default, and
    ''' returns the recordset through ByRef. On failure it copies the DB error text into mstrエラー内容.
    ''' Success with no rows still returns True.
    ''' </summary>
    Private Function データ抽出(ByVal strSql As String, _
                                         ByRef objRecordSet As ADODB.Recordset, _
                                         Optional ByVal intCommandTimeout As Integer = 60) As Boolean


        '************************************************************
        '   処理概要：データの抽出
        '   戻り値　：成功＝True, 失敗＝False
        '             レコードセットが無い時も成功と判断する
        '************************************************************

        Dim bolRet As Boolean
        Dim objDB As CDB

        bolRet = False
        objDB = gobjDB

        bolRet = objDB.RsSelect(strSql, objRecordSet, intCommandTimeout)

        If bolRet = False Then mstrエラー内容 = objDB.エラー内容

        objDB = Nothing

        データ抽出 = bolRet

    End Function

    ''' <summary>
    ''' Maps the 状態 tags set in GetPrintData to display text. SetPrintData also calls it with 7 for
    ''' completed members of refund-stage households. Values without a case return an empty string.
    ''' </summary>
    Private Function SetJoutai(ByVal pStatus As Integer) As String
        'pStatus = 0のとき発送済み
        'pStatus = 1のとき返戻分
        'pStatus = 2のとき受付
        'pStatus = 3のとき審査OK

        'pStatus = 15のとき不交付

        SetJoutai = ""

        Select Case pStatus
            Case 0
                SetJoutai = "発送済み"

            Case 1
                SetJoutai = "返戻"
            Case 2
                SetJoutai = "受付済み"
            Case 3
                SetJoutai = "審査OK"
            Case 4
                SetJoutai = "審査NG"
            Case 5
                SetJoutai = "口座入力済み"
            Case 6
                SetJoutai = "振込データ作成済み"
            Case 7
                SetJoutai = "支給完了"
            Case 8
                SetJoutai = "振込不可"
            Case 9
                SetJoutai = "辞退"
            Case 10
                SetJoutai = "返金対象"
            Case 11
                SetJoutai = "返金口座入力済み"
            Case 12
                SetJoutai = "返金データ作成済み"
            Case 13
                SetJoutai = "返金済み"

            Case 14
                SetJoutai = "審査中"
            Case 15
                SetJoutai = "不交付"

            Case 50
                Return "引換券発送済み"

            Case 51
                Return "引換券返戻"

            Case 52
                Return "引換券未発送"

        End Select

    End Function

    ''' <summary>
    ''' Scans the place codes in full and returns the name of the last match. An unknown code gives
    ''' an empty string.
    ''' </summary>
    Private Function SetUketuke(ByVal pStatus As String) As String

        Dim i As Integer
        SetUketuke = ""
        For i = 0 To d受付場所コード.GetUpperBound(0)
            If Me.d受付場所コード(i) = pStatus Then
                SetUketuke = d受付場所名(i)
            End If
        Next i


    End Function

    ''' <summary>
    ''' 各種理由の取得
    ''' </summary>

    ''' <remarks>V2.43 2012/11/08</remarks>
    Private Function GetFubiriyuu() As Boolean

        Dim ret As Boolean
        Dim nObj As Integer

        Dim strノード As String

        strノード = ""
        strノード = strノード & "SELECT キー１,"
        strノード = strノード & "翻訳１"

        strノード = strノード & " FROM v項目名_返戻理由"

        nObj = -1
        ' With zero columns, GetUpperBound(1) is -1, so the lookup loops in MakePrintData skip an
        ' empty table.
        ReDim d返戻理由(1, nObj)
        ret = データ抽出(strノード, mobjRecordSet)
        If ret = True Then

            With mobjRecordSet

                Do Until .EOF
                    nObj = UBound(d返戻理由, 2) + 1
                    ReDim Preserve d返戻理由(1, nObj)
                    d返戻理由(0, nObj) = .Fields("キー１").Value
                    d返戻理由(1, nObj) = .Fields("翻訳１").Value
                    .MoveNext()
                Loop
            End With

        Else
            ErrorMSG = "返戻理由情報を取得できませんでした"
        End If

        strノード = ""
        strノード = strノード & "SELECT キー１,"
        strノード = strノード & "翻訳１"

        strノード = strノード & " FROM v項目名_不備理由"

        nObj = -1
        ReDim d不備理由(1, nObj)
        ret = データ抽出(strノード, mobjRecordSet)
        If ret = True Then

            With mobjRecordSet

                Do Until .EOF
                    nObj = UBound(d不備理由, 2) + 1
                    ReDim Preserve d不備理由(1, nObj)
                    d不備理由(0, nObj) = .Fields("キー１").Value
                    d不備理由(1, nObj) = .Fields("翻訳１").Value
                    .MoveNext()
                Loop

            End With

        Else
            ErrorMSG = "審査不備理由情報を取得できませんでした"
        End If

        strノード = ""
        strノード = strノード & "SELECT キー１,"
        strノード = strノード & "翻訳１"

        strノード = strノード & " FROM v項目名_振込み障害理由"

        nObj = -1
        ReDim d障害理由(1, nObj)
        ret = データ抽出(strノード, mobjRecordSet)
        If ret = True Then
            With mobjRecordSet

                Do Until .EOF
                    nObj = UBound(d障害理由, 2) + 1
                    ReDim Preserve d障害理由(1, nObj)
                    d障害理由(0, nObj) = .Fields("キー１").Value
                    d障害理由(1, nObj) = .Fields("翻訳１").Value
                    .MoveNext()
                Loop

            End With

        Else
            ErrorMSG = "振込障害理由情報を取得できませんでした"
        End If

        strノード = ""
        strノード = strノード & "SELECT キー１,"
        strノード = strノード & "翻訳１"

        strノード = strノード & " FROM v項目名_返金理由"

        nObj = -1
        ReDim d返金理由(1, nObj)
        ret = データ抽出(strノード, mobjRecordSet)
        If ret = True Then

            With mobjRecordSet

                Do Until .EOF
                    nObj = UBound(d返金理由, 2) + 1
                    ReDim Preserve d返金理由(1, nObj)
                    d返金理由(0, nObj) = .Fields("キー１").Value
                    d返金理由(1, nObj) = .Fields("翻訳１").Value
                    .MoveNext()
                Loop

            End With

        Else
            ErrorMSG = "返金理由情報を取得できませんでした"
        End If

        strノード = ""
        strノード = strノード & "SELECT キー１,"
        strノード = strノード & "翻訳１"

        strノード = strノード & " FROM v項目名_組戻し理由"

        nObj = -1
        ReDim d組戻し理由(1, nObj)
        ret = データ抽出(strノード, mobjRecordSet)
        If ret = True Then

            With mobjRecordSet

                Do Until .EOF
                    nObj = UBound(d組戻し理由, 2) + 1
                    ReDim Preserve d組戻し理由(1, nObj)
                    d組戻し理由(0, nObj) = .Fields("キー１").Value
                    d組戻し理由(1, nObj) = .Fields("翻訳１").Value
                    .MoveNext()
                Loop

            End With

        Else
            ErrorMSG = "組戻し理由情報を取得できませんでした"
        End If

        Return ret

    End Function

    ''' <summary>
    ''' Chooses the button background images and the emphasis color of chk1_15 by the current
    ''' ColorMode index.
    ''' </summary>
    Protected Overrides Sub SetModeImage()

        Dim pc As frm受付系画面ベース.ColorModeIndex
        pc = Me.ColorMode

        Me.cmdカレンダー開始.BackgroundImage = Me.IMAGE_COMMON_BUTTON_BACK(pc)
        Me.cmdカレンダー終了.BackgroundImage = Me.IMAGE_COMMON_BUTTON_BACK(pc)

        Me.cmdPrint.BackgroundImage = Me.IMAGE_OPERATE_BUTTON_BACK(pc)
        Me.cmdPreview.BackgroundImage = Me.IMAGE_OPERATE_BUTTON_BACK(pc)
        Me.cmdSave.BackgroundImage = Me.IMAGE_OPERATE_BUTTON_BACK(pc)
        Me.cmd戻る.BackgroundImage = Me.IMAGE_OPERATE_BUTTON_BACK(pc)

        Me.chk1_15.ForeColor = Me.COLOR_STRONG_TEXT(pc)


    End Sub
    ''' <summary>
    ''' 作業中状態制御
    ''' </summary>
    ''' <param name="isWait"></param>
    ''' <remarks></remarks>
    Private Sub setWait(ByRef isWait As Boolean)

        If isWait Then
            ' If the wait cursor is already set, the controls were disabled earlier. Saving their
            ' state again would record False and lose their original Enabled values.
            Dim isBusy As Boolean = Me.Cursor Is Cursors.WaitCursor
            Me.Cursor = Cursors.WaitCursor
            If Not isBusy Then
                Me.setWaitControl(True, Me)
            End If
            Me.lblMSG.Top = 160
            Me.lblMSG.Left = Math.Max((Me.Width - Me.lblMSG.Width) \ 2, 0)
            Me.lblMSG.BringToFront()
            Me.lblMSG.Visible = True
        Else
            Me.lblMSG.Visible = False
            Me.setWaitControl(False, Me)
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If

    End Sub
    ''' <summary>
    ''' 作業中制御時の個別制御
    ''' </summary>
    ''' <param name="isWait"></param>
    ''' <remarks></remarks>
    Private Sub setWaitControl(ByRef isWait As Boolean, ByVal cntParent As Control)
        For Each c As Control In cntParent.Controls
            If TypeOf (c) Is CheckBox OrElse _
                TypeOf (c) Is RadioButton OrElse _
                TypeOf (c) Is Button OrElse _
                TypeOf (c) Is TextBox OrElse _
                TypeOf (c) Is ComboBox OrElse _
                TypeOf (c) Is ListBox Then
                If isWait Then
                    If mSaveEnabledWait Is Nothing Then
                        mSaveEnabledWait = New Hashtable()
                    End If
                    mSaveEnabledWait(c.Name) = c.Enabled
                    c.Enabled = False
                Else
                    Dim state As Boolean = True
                    If Not mSaveEnabledWait Is Nothing AndAlso Not mSaveEnabledWait(c.Name) Is Nothing Then
                        state = CType(mSaveEnabledWait(c.Name), Boolean)
                    End If
                    c.Enabled = state
                End If
            ElseIf TypeOf (c) Is Panel OrElse _
                TypeOf (c) Is GroupBox Then
                setWaitControl(isWait, c)
            End If
        Next
    End Sub

End Class
