' Builds and runs the queries that load the grant decision notice print data into dKyuufuData, and
' returns True only when at least one row was read. The method first reads municipality settings
' and the server time from v項目名_自治体, then the count and period labels from 項目名. For braralia it
' also prepares the registered-mail numbering values. It then assembles one SELECT whose columns,
' joins and filters depend on gSystemMode, the municipality name, d支給, dRePrint, dレイアウト and the
' form's check boxes, either for a bulk print or for the single barcode in pバーコード. Each result row
' becomes a KYUUFU_DATA with address, name and bonus markers resolved by per-municipality rules,
' and the municipality name read first drives most of those branches.
Imports GrapeCity.Win.BaseGrid
Imports GrapeCity.Win.BaseGrid.Cell
Imports GrapeCity.Win.BaseGrid.Model


Partial Public Class frm交付決定書印刷
    Inherits PremiumKanri.frm受付系画面ベース
    ''' <summary>
    ''' On a failed lookup or an empty result it returns False with ErrorMSG set. Exceptions are
    ''' caught and shown, and also return False. Besides dKyuufuData, it writes dServerNow,
    ''' dJititaiData, d回数, d期間1, d期間2, max書留番号, headerNum, minSequence, calcCheckDigit and
    ''' pRecordCount.
    ''' </summary>
    Private Function GetPrintDataMeisai() As Boolean

        Dim blnRet As Boolean
        ' Holds the zero-based index of the last row added to dKyuufuData. The value -1 means no
        ' row was read, and the check near the end turns that into a False result.
        Dim iListCount As Integer     ' ListIndex

        'ＳＱＬ文の作成 
        Dim strSQL As String = ""
        ' These hold the nationality or resident-class condition text. The second box adds OR only
        ' when the first one produced a condition.
        Dim flg_取得対象フラグ1 As String = ""
        Dim flg_取得対象フラグ2 As String = ""
        ' Collects 状態フラグ values, each followed by a comma. The trailing comma is cut off when the
        ' IN list is built.
        Dim strフラグ As String = ""

        ' strSQLs holds the SELECT, FROM and shared WHERE text. strSQL is the statement actually
        ' run, and it is also the one quoted in the exception message.
        Dim strSQLs As String
        Dim strTwk As String

        ' Barcode of the row currently being read, so that an exception message can name the row
        ' that failed.
        Dim strUPD_DATA As String = ""
        Dim cnt As Integer = 0

        mstrエラー内容 = String.Empty

        Try
            strSQL = "SELECT"
            ' GetDate() repeats on every row, but it is read only once, before the loop starts.
            strSQL = strSQL & " GetDate()AS[サーバー日時],キー１"
            strSQL = strSQL & ",翻訳１"
            strSQL = strSQL & " FROM"
            strSQL = strSQL & " v項目名_自治体"

            strSQL = strSQL & " ORDER BY キー１"

            blnRet = データ抽出(strSQL, mobjRecordSet, 30)

            If blnRet = True Then
                With mobjRecordSet
                    ' The Field objects are bound once before the loop. An ADO Field always
                    ' reflects the current row, so after each MoveNext they give that row's values
                    ' without another lookup by name.
                    Dim udtfldKEI As ADODB.Field
                    Dim udtfldJIT As ADODB.Field
                    Dim udtfldSYS As ADODB.Field
                    udtfldKEI = .Fields("キー１")
                    udtfldJIT = .Fields("翻訳１")
                    udtfldSYS = mobjRecordSet.Fields("サーバー日時")
                    ' A NULL server time leaves dServerNow as Nothing.
                    If IsDBNull(udtfldSYS.Value) Then
                        dServerNow = Nothing
                    Else
                        dServerNow = udtfldSYS.Value
                    End If

                    'レコードの終わりまで繰り返し
                    Do Until .EOF

                        ' キー１ from 1 to 6 picks the dJititaiData member to fill, and any other key
                        ' is ignored. If a key appears twice, the later row in キー１ order
                        ' overwrites the earlier one.
                        Select Case (udtfldKEI.Value)
                            Case 1
                                dJititaiData.市区町村名 = NullToSpace(udtfldJIT.Value).ToString
                            Case 2
                                dJititaiData.市区町村長氏名 = NullToSpace(udtfldJIT.Value).ToString
                            Case 3
                                dJititaiData.市区町村長役職 = NullToSpace(udtfldJIT.Value).ToString
                            Case 4
                                dJititaiData.申請期限日 = NullToSpace(udtfldJIT.Value).ToString
                            Case 5
                                dJititaiData.問合せ先 = NullToSpace(udtfldJIT.Value).ToString
                            Case 6
                                dJititaiData.問合せ先電話 = NullToSpace(udtfldJIT.Value).ToString
                        End Select
                        .MoveNext()
                    Loop

                    'レコードセットのクローズ
                    .Close()

                End With
            Else
                ' A failure here ends the method before any print query runs, so dKyuufuData keeps
                ' its previous contents.
                ErrorMSG = "自治体情報が取得できませんでした"
                Return blnRet
            End If

            strSQL = "SELECT"
            strSQL = strSQL & " 翻訳２, 属性１, 属性２"
            strSQL = strSQL & " FROM 項目名 "
            ' Kind '66' rows are narrowed by mode: mode 0 reads キー１ '1' and mode 1 reads '2'. Any
            ' other mode gets no キー１ filter, so every kind-66 row is read.
            strSQL = strSQL & " WHERE 項目種別コード = '66'"

            If gSystemMode = 0 Then
                strSQL = strSQL & " AND キー１ = '1'"
            ElseIf gSystemMode = 1 Then
                strSQL = strSQL & " AND キー１ = '2'"
            End If

            blnRet = データ抽出(strSQL, mobjRecordSet, 30)

            If blnRet = True Then
                With mobjRecordSet
                    'レコードの終わりまで繰り返し
                    Do Until .EOF()
                        ' 回数の表示用文字列を取得する 
                        d回数 = NullToSpace(.Fields("翻訳２").Value).ToString
                        ' Each row overwrites d回数, d期間1 and d期間2, so the last row wins. With no
                        ' rows they keep their earlier values.
                        d期間1 = NullToSpace(.Fields("属性１").Value).ToString
                        d期間2 = NullToSpace(.Fields("属性２").Value).ToString
                        .MoveNext()
                    Loop

                    'レコードセットのクローズ
                    .Close()

                End With
            Else
                ' As with the municipality lookup, this failure returns before the print query is
                ' built.
                ErrorMSG = "回数情報が取得できませんでした"
                Return blnRet
            End If

            cnt = 1    'データ取得中
            ' braralia only: finds the highest 前年度バーコード stored so far, and the numbering values
            ' are then set up for this run.
            If dJititaiData.市区町村名 = "braralia" Then
                Dim strSQL2, strSQLUpd As String

                ' The MAX covers the whole 定額給付情報 table, whatever the 種別コード.
                strSQL2 = "SELECT MAX(前年度バーコード) AS Max書留番号 FROM " & 受付ＤＢ物理名 & "定額給付情報"
                ' Copied into strSQL so that the exception handler reports this statement if the
                ' lookup throws.
                strSQL = strSQL2

                If データ抽出(strSQL2, mobjRecordSet, 30) Then
                    If Not mobjRecordSet.EOF Then
                        ' MAX always returns one row. On an empty table or all-NULL column it is
                        ' NULL, which NullToSpace and Trim turn into an empty string.
                        max書留番号 = NullToSpace(mobjRecordSet.Fields("Max書留番号").Value).ToString
                        mobjRecordSet.MoveNext()
                    End If
                    mobjRecordSet.Close()
                    max書留番号 = max書留番号.Trim
                End If

                ' 引受番号・チェック関連
                headerNum = 92144
                ' These three form-level values are only assigned here and are not read anywhere
                ' in this method.
                minSequence = 17000
                calcCheckDigit = AddressOf CheckDigit.SevenCheck
                ' When a stored maximum exists and does not begin with the digits of headerNum,
                ' the old numbers are wiped. For example, a maximum beginning "92144" is kept,
                ' while one beginning with other digits triggers the UPDATE. An empty maximum
                ' skips this block.
                If Not String.IsNullOrEmpty(max書留番号) AndAlso Not max書留番号.StartsWith(headerNum.ToString) Then
                    ' 以前の番号体系のIDを消す（次年度の抽出とナンバ重複対策）
                    strSQLUpd = "UPDATE " & 受付ＤＢ物理名 & "定額給付情報 SET [前年度バーコード] = NULL"
                    ' The UPDATE has no WHERE clause, so it sets 前年度バーコード to NULL on every row of
                    ' the table, for both modes.
                    gobjDB.DbExecute(strSQLUpd, 60)
                    max書留番号 = ""
                End If
            End If

            ' 印刷対象データを取得するＳＱＬ文の作成 
            If pバーコード = "" Then
                '--------------------------------------------------------------------------------------------------------
                ' 纏めて印刷ボタンをクリックされた場合の処理
                '--------------------------------------------------------------------------------------------------------
                strSQL = ""

                ' Bulk path. The column list must stay in step with the reads in the row loop,
                ' because any field read there has to be selected here under the same conditions.
                strSQLs = ""
                strSQLs = strSQLs & "SELECT "
                strSQLs = strSQLs & "a.世帯コード, a.国籍区分, a.代表者番号, a.支給番号, a.給付額計, a.振込み日, a.バーコード, "
                strSQLs = strSQLs & "a.審査日, a.振込み予定日, b.支給方法区分,  b.口座種類コード, "
                strSQLs = strSQLs & "b.口座番号, b.口座名義人カナ, b.金融機関コード, b.支店コード, "
                ' The bank name columns come from alias c, which is joined only when d支給 = 0. The
                ' row loop reads them only under that same condition.
                If d支給 = 0 Then
                    strSQLs = strSQLs & " c.銀行名, c.支店名, "
                End If
                strSQLs = strSQLs & "d.漢字氏名, d.カナ氏名, d.生年月日, d.続柄コード, d.続柄名, d.個人番号, "
                strSQLs = strSQLs & "d.通称名漢字, d.国籍区分 AS [個人国籍区分], "
                strSQLs = strSQLs & "d.送付先宛名, "
                strSQLs = strSQLs & "d.送付先郵便番号, d.送付先住所１, d.送付先住所２, d.送付先住所コード, "
                strSQLs = strSQLs & "d.異動先郵便番号, d.異動先住所１, d.異動先住所２, d.異動先住所コード, "
                strSQLs = strSQLs & "d.現住所郵便番号, d.現住所１, d.現住所２, d.現住所住所コード, d.消除事由コード, "
                ' This part ends without a comma, so every optional column added below starts with
                ' its own comma.
                strSQLs = strSQLs & "d.定額給付額区分, d.子育て給付金フラグ, d.定額給付辞退フラグ, d.子育て給付辞退フラグ "

                ' The thirteen 加算項目 columns are selected only in mode 0. The row loop reads them
                ' under the same mode test.
                If gSystemMode = 0 Then
                    strSQLs = strSQLs & ",d.[加算項目０１],d.[加算項目０２],d.[加算項目０３],d.[加算項目０４],"
                    strSQLs = strSQLs & " d.[加算項目０５],d.[加算項目０６],d.[加算項目０７],d.[加算項目０８],"
                    strSQLs = strSQLs & " d.[加算項目０９],d.[加算項目１０],d.[加算項目１１],d.[加算項目１２],"
                    strSQLs = strSQLs & " d.[加算項目１３],d.[臨時給付判定履歴]"
                End If

                strSQLs = strSQLs & ",d.[基準日住所１],d.[基準日住所２],d.本世帯コード,d.[基準日郵便番号] "

                strSQLs = strSQLs & ",d.[住民区分] "

                ' The alias 簡易書留引受番号 is the name that the braralia branch near the end of the loop
                ' reads.
                strSQLs = strSQLs & ",a.[前年度バーコード] AS [簡易書留引受番号] "

                strSQLs = strSQLs & ",a.[世帯人数] "

                ' 不支給区分 is selected only in mode 0 outside ixbetra. The read near the end of the
                ' row loop uses the same guard, and it would fail if the two differed.
                If (gSystemMode = 0) AndAlso (dJititaiData.市区町村名 <> "ixbetra") Then
                    ' RQ物理名 prefixes the scalar function name so that it resolves in the right
                    ' database. The function receives the dependant flag, tax class and grant
                    ' class of each person.
                    strSQLs = strSQLs & "," & RQ物理名 & "ASFN_税非課(d.[被扶養者フラグ],d.[税区分],d.[定額給付額区分]) as 不支給区分 "
                End If
                ' The calsalin and ixvezo columns added here are exactly those read by the name
                ' rules in the loop. A municipality with no case gets no extra name columns.
                Select Case (dJititaiData.市区町村名)
                    Case "calsalin"
                        strSQLs = strSQLs & ",d.通称名カナ,d.英字氏名,d.氏名利用区分 "
                        ' 申請書シーケンス番号, 生計同一 and みなし扶養 exist only for calsalin in mode 0. The row
                        ' loop reads them only in that case.
                        If gSystemMode = 0 Then
                            ' 申請書シーケンス番号 has no table alias, so SQL Server resolves it from
                            ' whichever joined table owns that column name.
                            strSQLs = strSQLs & ",申請書シーケンス番号 "
                            strSQLs = strSQLs & ",d.[除外１] AS [生計同一] "
                            strSQLs = strSQLs & ",(CASE WHEN d.電話番号 = 'みなし' THEN 1 ELSE 0 END) AS [みなし扶養] "
                        End If
                        strSQLs = strSQLs & ",d.送付先カナ "
                    Case "ixbetra", "valvirio" 'なにもしない
                    Case "ixvezo"
                        strSQLs = strSQLs & ",d.通称名カナ,d.英字氏名 "
                End Select
                ' The display-order column for the mode is selected so that the ORDER BY and
                ' DATA.表示順 can use it.
                If (gSystemMode = 0) Then
                    strSQLs = strSQLs & ",d.臨給表示順 "
                ElseIf (gSystemMode = 1) Then
                    strSQLs = strSQLs & ",d.子育表示順 "
                End If

                ' Selected under the same test that the row loop uses before it reads 前年障害支払確認.
                If dJititaiData.市区町村名 <> "ixbetra" And gSystemMode = 0 Then
                    strSQLs = strSQLs & ", d.[前年障害支払確認]"
                End If

                strSQLs = strSQLs & " FROM "

                ' This opening parenthesis pairs with the one closed after the 代表者 join. Both are
                ' added only for braralia.
                If dJititaiData.市区町村名 = "braralia" Then
                    strSQLs = strSQLs & "("
                End If

                ' The LEFT JOIN to b keeps households with no transfer row, leaving b's columns
                ' NULL. The INNER JOIN to d gives one row per person, so each household appears as
                ' several consecutive rows.
                strSQLs = strSQLs & "((" & 受付ＤＢ物理名 & "定額給付情報 a LEFT JOIN " & 受付ＤＢ物理名 & "振込情報 b "
                strSQLs = strSQLs & " ON a.世帯コード = b.世帯コード AND a.種別コード = b.種別コード AND a.国籍区分 = b.国籍区分) "
                strSQLs = strSQLs & " INNER JOIN "
                strSQLs = strSQLs & " " & 受給者ＤＢ物理名 & "個人情報 d "
                strSQLs = strSQLs & " ON a.世帯コード = d.世帯コード)"

                If dJititaiData.市区町村名 = "braralia" Then
                    '世帯HD住所を出すときは世帯主の住民区分で判断する（個人［自］だと住所がNULLの人がいる）
                    strSQLs = strSQLs & "INNER JOIN "
                    ' The second copy of 個人情報, aliased 代表者, is matched on household and
                    ' representative number. The nationality filter below uses it for braralia.
                    strSQLs = strSQLs & " " & 受給者ＤＢ物理名 & "個人情報 代表者 "
                    strSQLs = strSQLs & " ON 代表者.世帯コード = a.世帯コード "
                    strSQLs = strSQLs & " AND 代表者.個人番号 = a.代表者番号"
                    strSQLs = strSQLs & ")"
                End If

                If d支給 = 0 Then
                    strSQLs = strSQLs & " LEFT JOIN "
                    strSQLs = strSQLs & " " & 受付ＤＢ物理名 & "銀行マスタ c "
                    ' The bank master codes are cast to numbers before the comparison, so leading
                    ' zeros in 銀行マスタ do not block a match.
                    strSQLs = strSQLs & " ON b.金融機関コード = CAST(c.銀行コード AS smallint) AND b.支店コード = CAST(c.支店コード AS int) "
                End If

                ' gSystemMode is concatenated as a number, which ties the 種別コード of the rows to the
                ' current mode.
                strSQLs = strSQLs & " WHERE (a.種別コード = " & gSystemMode & ")"
                ' Opens the group, closed after the second check box, that holds the nationality
                ' or resident-class conditions.
                strSQLs = strSQLs & " AND ("

                ' For braralia the resident class of the household representative is tested, not
                ' the household nationality class. When both boxes are checked, the two conditions
                ' are joined with OR inside one group.
                If chk2_1.Checked = True Then
                    If dJititaiData.市区町村名 = "braralia" Then
                        flg_取得対象フラグ1 = "代表者.住民区分 = '0'"
                    Else
                        flg_取得対象フラグ1 = "a.国籍区分 = 0"
                    End If
                    strSQLs = strSQLs & flg_取得対象フラグ1
                End If

                If chk2_2.Checked = True Then
                    ' For example, with both boxes checked outside braralia the group becomes
                    ' "(a.国籍区分 = 0 OR a.国籍区分 = 1)".
                    If flg_取得対象フラグ1 <> "" Then
                        strSQLs = strSQLs & " OR "
                    End If
                    If dJititaiData.市区町村名 = "braralia" Then
                        flg_取得対象フラグ2 = "代表者.住民区分 = '1'"
                    Else
                        flg_取得対象フラグ2 = "a.国籍区分 = 1"
                    End If
                    strSQLs = strSQLs & flg_取得対象フラグ2
                End If

                strSQLs = strSQLs & ")"

                ' The date-range filters apply only in mode 0. Mode 1 selects rows regardless of
                ' these dates.
                If gSystemMode = 0 Then

                    ' 期間で印刷するボタンをクリックされた場合の処理
                    If optType2_1.Checked = True Then
                        ' Both ends of the range are inclusive. With chk発送済含む checked, the text is
                        ' "AND ((審査日 in range) OR (a.審査日 IS NULL))", so unreviewed rows are
                        ' included as well.
                        strSQLs = strSQLs & " AND ((a.審査日 >= " & To日付型(d開始日) & " AND a.審査日 <= " & To日付型(d終了日) & ")"
                        If chk発送済含む.Checked Then
                            strSQLs = strSQLs & " OR (a.審査日 IS NULL)"
                        Else
                            strSQLs = strSQLs & " AND (a.審査日 Is Not NULL)"
                        End If
                        strSQLs = strSQLs & ")"

                    ElseIf optType2_2.Checked = True Then
                        ' optType1_1 filters on the scheduled transfer date and optType1_2 on the
                        ' actual transfer date. If neither is checked, no date filter is added.
                        If optType1_1.Checked = True Then
                            strSQLs = strSQLs & " AND (a.振込み予定日 >= " & To日付型(d開始日) & " AND a.振込み予定日 <= " & To日付型(d終了日) & ")"
                            strSQLs = strSQLs & " AND (a.振込み予定日 Is Not NULL)"
                        ElseIf optType1_2.Checked = True Then
                            strSQLs = strSQLs & " AND (a.振込み日 >= " & To日付型(d開始日) & " AND a.振込み日 <= " & To日付型(d終了日) & ")"
                            strSQLs = strSQLs & " AND (a.振込み日 Is Not NULL)"
                        End If

                    ElseIf optType2_3.Checked = True Then
                        ' Filters on the date the account details were registered, and excludes
                        ' rows where it is NULL.
                        strSQLs = strSQLs & " AND (a.口座情報登録日 >= " & To日付型(d開始日) & " AND a.口座情報登録日 <= " & To日付型(d終了日) & ")"
                        strSQLs = strSQLs & " AND (a.口座情報登録日 Is Not NULL)"
                    End If

                End If

                ' Unless optType4 is checked, the payment method narrows the rows: d支給 0 keeps
                ' 支給方法区分 1 or 2, and d支給 2 keeps 3. Other d支給 values add no filter. Because the
                ' test is on b, households with no 振込情報 row drop out whenever it applies.
                If optType4.Checked = False Then
                    If d支給 = 0 Then
                        strSQLs = strSQLs & " AND b.支給方法区分 IN (1,2)"
                    ElseIf d支給 = 2 Then
                        strSQLs = strSQLs & " AND b.支給方法区分 = 3"
                    End If
                End If

                ' For a first print, rows already handled are left out. The column tested depends
                ' on dレイアウト, and layouts other than 0 to 3 get no such filter.
                If dRePrint = False Then

                    ' 今回発送の印刷
                    Select Case dレイアウト
                        Case 0
                            ' はがき、封筒の場合
                            strSQLs = strSQLs & " AND a.振込み予定日 Is Null"

                        Case 1, 2
                            ' 通知書モードの場合
                            strSQLs = strSQLs & " AND a.支給通知書発送日 Is Null"

                        Case 3
                            ' 不支給通知の場合
                            If chk発送済含む.Checked = False Then
                                strSQLs = strSQLs & " AND a.支給通知書発送日 Is Null"
                            End If
                    End Select

                End If

                ' 以下、条件を追加 

                strSQLs = strSQLs & " AND ("
                ' The person-level condition group opened above is closed only after the
                ' representative OR, so the representative is always kept whatever the grant
                ' conditions.
                If gSystemMode = 0 Then
                    Select Case dJititaiData.市区町村名
                        Case "valviria", "ixbetra"
                            strSQLs = strSQLs & "(d.[定額給付額区分]IN('1','2') OR d.[続柄名]='世帯主' OR d.[臨時給付判定履歴] LIKE '%1%' OR d.[臨時給付判定履歴] LIKE '%2%')"
                        Case "calsalin"
                            strSQLs = strSQLs & "(d.[定額給付額区分]IN('1','2') OR d.[臨時給付判定履歴] LIKE '%1%' OR d.[臨時給付判定履歴] LIKE '%2%')"
                        Case Else
                            ' Municipalities other than the listed ones keep only grant classes 1
                            ' and 2, unless non-grant notices are being produced. In that case the
                            ' judgement-history matches are added too.
                            strSQLs = strSQLs & "(d.[定額給付額区分]IN('1','2')"
                            If 不交付通知出力 Then
                                strSQLs = strSQLs & " OR d.[臨時給付判定履歴] LIKE '%1%' OR d.[臨時給付判定履歴] LIKE '%2%'"
                            End If
                            strSQLs = strSQLs & ")"
                    End Select
                ElseIf gSystemMode = 1 Then
                    Select Case dJititaiData.市区町村名
                        Case "valviria", "ixbetra"
                            strSQLs = strSQLs & "(d.[子育て給付金フラグ]IN('1','2') OR d.[子育て給付判定履歴] LIKE '%1%' OR d.[子育て給付判定履歴] LIKE '%2%')"
                        Case "calsalin"
                            strSQLs = strSQLs & "(d.[子育て給付金フラグ]IN('1','2') OR d.[子育て給付判定履歴] LIKE '%1%' OR d.[子育て給付判定履歴] LIKE '%2%')"
                        Case Else
                            ' Mode 1 follows the same pattern using the child-care flag and its
                            ' judgement history.
                            strSQLs = strSQLs & "(d.[子育て給付金フラグ]IN('1','2')"
                            If 不交付通知出力 Then
                                strSQLs = strSQLs & " OR d.[子育て給付判定履歴] LIKE '%1%' OR d.[子育て給付判定履歴] LIKE '%2%'"
                            End If
                            strSQLs = strSQLs & ")"
                    End Select
                End If
                '代表者にはステータスが入ってこない場合がある（0519合併資料より）
                strSQLs = strSQLs & " OR d.[個人番号] = a.[代表者番号]"
                strSQLs = strSQLs & ")"

                ' strSQL begins from strSQLs. The status clause is added to strSQL only, so
                ' strSQLs is still free of it for the non-grant branch below.
                strSQL = strSQLs

                If gSystemMode = 0 Then
                    ' For example, mode 0 on a first print gives "IN (5)". A reprint gives "IN
                    ' (5,50, 52, 53)". Any other mode leaves strフラグ empty and adds no status
                    ' filter.
                    strフラグ = "5,"
                ElseIf gSystemMode = 1 Then
                    strフラグ = "1,"
                End If

                '更新から除外する逆照会中や戻しレコードも出力する（issue　#22322 　紙からの反映が逆照会中の時もあるから）
                If dRePrint Then
                    strフラグ += "50, 52, 53,"
                End If

                If strフラグ <> "" Then
                    strSQL = strSQL & " AND ("
                    strSQL = strSQL & "(a.状態フラグ IN (" & strフラグ.Substring(0, strフラグ.Length - 1) & ")) "
                    If gSystemMode = 0 Then
                        ' Mode 0 also requires 審査結果 '0' inside the same group.
                        strSQL = strSQL & " AND a.審査結果 = '0'"
                    End If

                    strSQL = strSQL & ")"
                End If

                If 不交付通知出力 Then

                    '給付額0を再計算するSQL　再計算ボタンを押した時もここを通る
                    'issue #22604 の不交付通知で時間が掛かる問題を、if抜けている（）をいれて給付額ゼロが早く検索できるようにした
                    strSQL = strSQLs

                    ' Status 5 is always allowed, and 50 is added when chk発送済含む is checked.
                    Dim l_状態フラグ As New List(Of Integer)
                    l_状態フラグ.Add(5)
                    If chk発送済含む.Checked = True Then
                        l_状態フラグ.Add(50)
                    End If
                    ' For example, the joined list is "5" or "5,50".
                    Dim str状態フラグ As String = String.Join(",", l_状態フラグ.Select(Function(d) d.ToString).ToArray)
                    ' With chk1_5 and chk発送済含む both checked, the text added is "AND (a.状態フラグ IN
                    ' (5,50)) AND (a.給付額計 = 0) AND ((a.状態フラグ = 50) OR (a.審査結果 = '0'))".
                    If chk1_5.Checked Then
                        '１－５（不交付通知二次郵便）では、単独に発送済みをクリックした時に給付額０のみを対象にする
                        strSQL = strSQL & " AND (a.状態フラグ IN (" & str状態フラグ & ")) AND (a.給付額計 = 0) AND ("
                        If chk発送済含む.Checked Then
                            strSQL = strSQL & "(a.状態フラグ = 50) OR "
                        End If
                        strSQL = strSQL & "(a.審査結果 = '0'))"
                    End If
                End If

                ' calsalin and braralia always exclude people who declined. Other municipalities
                ' exclude them only outside non-grant notice mode. ISNULL makes NULL, '' and '0'
                ' all count as not declined.
                Dim 辞退者を除く As Boolean = False
                Select Case dJititaiData.市区町村名
                    Case "calsalin", "braralia"
                        辞退者を除く = True
                    Case Else
                        辞退者を除く = Not 不交付通知出力

                End Select
                If 辞退者を除く Then
                    If gSystemMode = 0 Then
                        ' The decline flag checked depends on the mode: 定額給付辞退フラグ in mode 0 and
                        ' 子育て給付辞退フラグ in mode 1.
                        strSQL = strSQL & " AND (ISNULL(d.[定額給付辞退フラグ],'') = '' OR ISNULL(d.[定額給付辞退フラグ],'') = '0') "
                    ElseIf gSystemMode = 1 Then
                        strSQL = strSQL & " AND (ISNULL(d.[子育て給付辞退フラグ],'') = '' OR ISNULL(d.[子育て給付辞退フラグ],'') = '0') "
                    End If

                End If

                ' Sorting by 支給番号, then household, display order, birth date and person number
                ' keeps each household's members together and in print order.
                strSQL = strSQL & " ORDER BY a.[支給番号], "
                If (gSystemMode = 0) Then
                    strSQL = strSQL & "d.[世帯コード],d.[臨給表示順],d.[生年月日],d.[個人番号] "
                ElseIf (gSystemMode = 1) Then
                    strSQL = strSQL & "d.[世帯コード],d.[子育表示順],d.[生年月日],d.[個人番号] "
                End If
            Else
                '--------------------------------------------------------------------------------------------------------
                ' 個別に印刷ボタンをクリックされた場合の処理
                '--------------------------------------------------------------------------------------------------------

                strSQLs = ""
                ' Single-barcode path. It uses the same column list as the bulk path, but has no
                ' 代表者 join and none of the check-box, date, layout or decline filters.
                strSQLs = strSQLs & "SELECT "
                strSQLs = strSQLs & "a.世帯コード, a.国籍区分, a.代表者番号, a.支給番号, a.給付額計, a.振込み日, a.バーコード, "
                strSQLs = strSQLs & "a.審査日, a.振込み予定日, b.支給方法区分,  b.口座種類コード, "
                strSQLs = strSQLs & "b.口座番号, b.口座名義人カナ, b.金融機関コード, b.支店コード, "
                If d支給 = 0 Then
                    strSQLs = strSQLs & " c.銀行名, c.支店名, "
                End If
                strSQLs = strSQLs & "d.漢字氏名, d.カナ氏名, d.生年月日, d.続柄コード, d.続柄名, d.個人番号, "
                strSQLs = strSQLs & "d.通称名漢字, d.国籍区分 AS [個人国籍区分], "
                strSQLs = strSQLs & "d.送付先宛名, "
                strSQLs = strSQLs & "d.送付先郵便番号, d.送付先住所１, d.送付先住所２, d.送付先住所コード, "
                strSQLs = strSQLs & "d.異動先郵便番号, d.異動先住所１, d.異動先住所２, d.異動先住所コード, "
                strSQLs = strSQLs & "d.現住所郵便番号, d.現住所１, d.現住所２, d.現住所住所コード, d.消除事由コード, "
                strSQLs = strSQLs & "d.定額給付額区分, d.子育て給付金フラグ, d.定額給付辞退フラグ, d.子育て給付辞退フラグ "
                If gSystemMode = 0 Then
                    strSQLs = strSQLs & ",d.[加算項目０１],d.[加算項目０２],d.[加算項目０３],d.[加算項目０４],"
                    strSQLs = strSQLs & " d.[加算項目０５],d.[加算項目０６],d.[加算項目０７],d.[加算項目０８],"
                    strSQLs = strSQLs & " d.[加算項目０９],d.[加算項目１０],d.[加算項目１１],d.[加算項目１２],"
                    strSQLs = strSQLs & " d.[加算項目１３],d.[臨時給付判定履歴]"
                End If

                strSQLs = strSQLs & ",d.[基準日住所１],d.[基準日住所２],d.本世帯コード,d.[基準日郵便番号] "
                strSQLs = strSQLs & ",d.[住民区分] "
                strSQLs = strSQLs & ",a.[前年度バーコード] AS [簡易書留引受番号] "
                strSQLs = strSQLs & ",a.[世帯人数] "

                ' Same guard as in the bulk path, so the 不支給区分 read in the row loop finds its
                ' column.
                If (gSystemMode = 0) AndAlso (dJititaiData.市区町村名 <> "ixbetra") Then
                    strSQLs = strSQLs & "," & RQ物理名 & "ASFN_税非課(d.[被扶養者フラグ],d.[税区分],d.[定額給付額区分]) as 不支給区分 "
                End If

                ' The name columns here must match what the name rules in the row loop read for
                ' calsalin and ixvezo.
                Select Case (dJititaiData.市区町村名)
                    Case "calsalin"
                        strSQLs = strSQLs & ",d.通称名カナ,d.英字氏名,d.氏名利用区分 "
                        If gSystemMode = 0 Then
                            strSQLs = strSQLs & ",申請書シーケンス番号 "
                            strSQLs = strSQLs & ",d.[除外１] AS [生計同一] "
                            strSQLs = strSQLs & ",(CASE WHEN d.電話番号 = 'みなし' THEN 1 ELSE 0 END) AS [みなし扶養] "
                        End If
                        strSQLs = strSQLs & ",d.送付先カナ "
                    Case "valvirio"
                    Case "ixvezo"
                        strSQLs = strSQLs & ",d.通称名カナ,d.英字氏名 "
                End Select
                If gSystemMode = 0 Then
                    strSQLs = strSQLs & ",d.臨給表示順 "
                ElseIf gSystemMode = 1 Then
                    strSQLs = strSQLs & ",d.子育表示順 "
                End If

                If dJititaiData.市区町村名 <> "ixbetra" And gSystemMode = 0 Then
                    strSQLs = strSQLs & ", d.[前年障害支払確認]"
                End If

                strSQLs = strSQLs & " FROM "

                ' Same joins as the bulk path without the braralia outer parenthesis. Each person
                ' in the matching household still becomes a separate row.
                strSQLs = strSQLs & "((" & 受付ＤＢ物理名 & "定額給付情報 a LEFT JOIN " & 受付ＤＢ物理名 & "振込情報 b "
                strSQLs = strSQLs & " ON a.世帯コード = b.世帯コード AND a.種別コード = b.種別コード AND a.国籍区分 = b.国籍区分) "
                strSQLs = strSQLs & " INNER JOIN "
                strSQLs = strSQLs & " " & 受給者ＤＢ物理名 & "個人情報 d"
                strSQLs = strSQLs & " ON a.世帯コード = d.世帯コード)"

                If d支給 = 0 Then
                    strSQLs = strSQLs & " LEFT JOIN "
                    strSQLs = strSQLs & " " & 受付ＤＢ物理名 & "銀行マスタ c "
                    strSQLs = strSQLs & " ON b.金融機関コード = CAST(c.銀行コード AS smallint) AND b.支店コード = CAST(c.支店コード AS int) "
                End If

                strSQL = strSQLs
                ' This WHERE group, and the status parenthesis opened below, are both closed by
                ' the "))" after the reprint test.
                strSQL = strSQL & " WHERE ("
                strSQL = strSQL & " (a.種別コード = " & gSystemMode & ") "
                ' Single quotes in the barcode are doubled so the value stays inside the string
                ' literal.
                strSQL = strSQL & " AND (a.バーコード ='" & pバーコード.Replace("'", "''") & "')"
                If gSystemMode = 0 Then
                    ' Mode 0 requires review result '0' and status 5. Mode 1 requires status 1. A
                    ' reprint also accepts statuses 50, 52 and 53.
                    strSQL = strSQL & " AND a.審査結果 = '0' AND (a.状態フラグ = 5"
                ElseIf gSystemMode = 1 Then
                    strSQL = strSQL & " AND (a.状態フラグ = 1"
                End If

                If dRePrint Then
                    strSQL = strSQL & " OR a.状態フラグ IN (50, 52, 53)"
                End If
                strSQL = strSQL & "))"

                strSQL = strSQL & " ORDER BY a.[支給番号], "
                If (gSystemMode = 0) Then
                    strSQL = strSQL & "d.[世帯コード],d.[臨給表示順],d.[生年月日],d.[個人番号] "
                ElseIf (gSystemMode = 1) Then
                    strSQL = strSQL & "d.[世帯コード],d.[子育表示順],d.[生年月日],d.[個人番号] "
                End If

            End If

            ' Reset to -1 so that an empty result can be recognised after the loop.
            iListCount = -1

            ' Rows from an earlier call are discarded before the new ones are added.
            dKyuufuData.Clear()

            job_msg.Text = "出力データ取得開始..."
            ' DoEvents lets the label repaint before the long query. It also processes any other
            ' pending UI events at this point.
            Application.DoEvents()
            ' Cleared again so that the message checked after the loop comes only from this
            ' extraction.
            mstrエラー内容 = ""

            blnRet = データ抽出(strSQL, mobjRecordSet, 9600)
            cnt = 2    'データ取得中
            ' Thirteen elements, indexes 0 to 12, declared outside the loop. They are refilled for
            ' each row only in mode 0.
            Dim str加算金額(12) As String
            If blnRet = True Then
                With mobjRecordSet
                    Dim idx As ADODB.Fields

                    ' The Fields collection is held once so that each read in the loop goes
                    ' through idx.
                    idx = .Fields
                    'レコードの終わりまで繰り返し
                    Do Until .EOF()
                        ' The counter is incremented before the 5,000-row check, which is why that
                        ' check undoes it when it stops the loop.
                        iListCount = iListCount + 1
                        ' A new KYUUFU_DATA per row. Members left unassigned, such as a NULL
                        ' transfer date, stay at their defaults.
                        Dim DATA = New KYUUFU_DATA
                        If gSystemMode = 0 Then
                            str加算金額(0) = gobjDBRelate.GetDBString(idx("加算項目０１").Value, "0")
                            str加算金額(1) = gobjDBRelate.GetDBString(idx("加算項目０２").Value, "0")
                            str加算金額(2) = gobjDBRelate.GetDBString(idx("加算項目０３").Value, "0")
                            str加算金額(3) = gobjDBRelate.GetDBString(idx("加算項目０４").Value, "0")
                            str加算金額(4) = gobjDBRelate.GetDBString(idx("加算項目０５").Value, "0")
                            str加算金額(5) = gobjDBRelate.GetDBString(idx("加算項目０６").Value, "0")
                            str加算金額(6) = gobjDBRelate.GetDBString(idx("加算項目０７").Value, "0")
                            str加算金額(7) = gobjDBRelate.GetDBString(idx("加算項目０８").Value, "0")
                            str加算金額(8) = gobjDBRelate.GetDBString(idx("加算項目０９").Value, "0")
                            str加算金額(9) = gobjDBRelate.GetDBString(idx("加算項目１０").Value, "0")
                            str加算金額(10) = gobjDBRelate.GetDBString(idx("加算項目１１").Value, "0")
                            str加算金額(11) = gobjDBRelate.GetDBString(idx("加算項目１２").Value, "0")
                            str加算金額(12) = gobjDBRelate.GetDBString(idx("加算項目１３").Value, "0")
                        End If

                        ' Set first so that an exception anywhere in this row reports this row's
                        ' barcode.
                        strUPD_DATA = NullToSpace(idx("バーコード").Value).ToString
                        DATA.バーコード = NullToSpace(idx("バーコード").Value).ToString
                        DATA.国籍区分 = Val(NullToSpace(idx("国籍区分").Value).ToString)
                        ' These four numeric fields use 0 when the column is NULL.
                        DATA.世帯コード = If(IsDBNull(idx("世帯コード").Value), 0, idx("世帯コード").Value)
                        DATA.代表者番号 = If(IsDBNull(idx("代表者番号").Value), 0, idx("代表者番号").Value)
                        DATA.支給番号 = If(IsDBNull(idx("支給番号").Value), 0, idx("支給番号").Value)
                        DATA.給付額計 = If(IsDBNull(idx("給付額計").Value), 0, idx("給付額計").Value)

                        If Not IsDBNull(idx("振込み日").Value) Then
                            ' Dates are formatted as Japanese era text with the "gy年M月d日" pattern,
                            ' and NULL dates are skipped.
                            DATA.振込み日 = C日付.和暦変換(idx("振込み日").Value, "gy年M月d日")
                        End If
                        If Not IsDBNull(idx("振込み予定日").Value) Then
                            DATA.振込予定日 = C日付.和暦変換(idx("振込み予定日").Value, "gy年M月d日")
                        End If
                        If Not IsDBNull(idx("審査日").Value) Then
                            DATA.審査日 = C日付.和暦変換(idx("審査日").Value, "gy年M月d日")
                        End If
                        ' Passing through Val stores the numeric text, so a value such as "01"
                        ' becomes "1".
                        DATA.支給方法区分 = Val(NullToSpace(idx("支給方法区分").Value)).ToString
                        ' Bank details are filled only for d支給 0 outside non-grant notice mode.
                        ' Otherwise all six fields become a full-width space, which prints as a
                        ' blank.
                        If (d支給 = 0) And (不交付通知出力 = False) Then
                            DATA.金融機関名 = NullToSpace(idx("銀行名").Value).ToString
                            DATA.支店名 = NullToSpace(idx("支店名").Value).ToString
                            DATA.金融機関コード = NullToSpace(idx("金融機関コード").Value).ToString
                            DATA.支店コード = NullToSpace(idx("支店コード").Value).ToString
                            DATA.口座番号 = NullToSpace(idx("口座番号").Value).ToString
                            DATA.口座名義人カナ = NullToSpace(idx("口座名義人カナ").Value).ToString

                            ' A blank account-holder kana is replaced by a full-width space, the
                            ' same filler used when no bank details apply.
                            If (DATA.口座名義人カナ.Trim = "") Then
                                DATA.口座名義人カナ = "　"
                            End If

                            If dJititaiData.市区町村名 = "calsalin" Then
                                'UPD 2016/10/07 請求 #23327.-- Start
                                strTwk = ""
                                ' The institution code is taken as text for the code list below,
                                ' which therefore has to match it without leading zeros.
                                strTwk = gobjDBRelate.GetDBString(idx("金融機関コード").Value)

                                ' For calsalin the bank name is shown only for the listed
                                ' institution codes. Every other code prints asterisks. The codes
                                ' are compared as text without leading zeros.
                                Select Case strTwk
                                    Case "134", "1", "5", "9", "10", "135", "137", "288", "289", "294", "522", "526", "1260", "1262", "1320", "2306", "2963", "4959", "4975", "9900", "397", "33", "35", "36", "38", "39", "41", "34", "40"
                                        DATA.金融機関名 = NullToSpace(idx("銀行名").Value).ToString
                                    Case Else
                                        DATA.金融機関名 = "＊＊＊＊＊＊"
                                End Select
                            End If
                            'UPD 2016/10/07 請求 #23327.-- End

                        Else
                            DATA.金融機関名 = "　"
                            DATA.支店名 = "　"
                            DATA.金融機関コード = "　"
                            DATA.支店コード = "　"
                            DATA.口座番号 = "　"
                            DATA.口座名義人カナ = "　"
                        End If
                        DATA.口座種類コード = Val(NullToSpace(idx("口座種類コード").Value)).ToString

                        ' The printed address is chosen in this order: delivery address, then
                        ' moved-to address, then current address. A later source is used only
                        ' while 住所１ is still empty. Outside braralia, the delivery and moved-to
                        ' addresses set 市内外 to 1 and the current address sets it to 0.
                        If NullToSpace(idx("送付先住所１").Value).ToString.Trim <> "" Then
                            ' The postal code goes through Val and is then formatted to seven
                            ' digits with leading zeros, so "0600001" stays "0600001" and NULL
                            ' becomes "0000000".
                            DATA.郵便番号 = Format(If(IsDBNull(idx("送付先郵便番号").Value), 0, Val(idx("送付先郵便番号").Value)), "0000000")
                            DATA.住所コード = NullToSpace(idx("送付先住所コード").Value).ToString
                            DATA.送付先あり = True   '振込み先の指定がある場合
                            If dJititaiData.市区町村名 = "braralia" Then
                                ' For braralia the 市内外 value comes from the first three postal
                                ' digits. Within that prefix, codes starting "28509" keep the
                                ' address as stored, and the rest get append市区町村 applied.
                                If DATA.郵便番号.Substring(0, 3) = "285" Then
                                    If DATA.郵便番号.Substring(0, 5) = "28509" Then
                                        DATA.住所１ = NullToSpace(idx("送付先住所１").Value).ToString
                                    Else
                                        DATA.住所１ = append市区町村(NullToSpace(idx("送付先住所１").Value).ToString)
                                    End If
                                    DATA.市内外 = 0
                                Else
                                    DATA.住所１ = NullToSpace(idx("送付先住所１").Value).ToString
                                    DATA.市内外 = 1
                                End If
                            Else
                                DATA.住所１ = NullToSpace(idx("送付先住所１").Value).ToString
                                DATA.市内外 = 1
                            End If
                            DATA.住所２ = NullToSpace(idx("送付先住所２").Value).ToString
                        End If

                        ' The moved-to address is used only when no delivery address filled 住所１.
                        ' When a moved-to address exists, the current address is never considered,
                        ' even if 住所１ is already set.
                        If NullToSpace(idx("異動先住所１").Value).ToString.Trim <> "" Then
                            If String.IsNullOrEmpty(DATA.住所１) Then
                                DATA.郵便番号 = Format(If(IsDBNull(idx("異動先郵便番号").Value), 0, Val(idx("異動先郵便番号").Value)), "0000000")
                                DATA.住所１ = NullToSpace(idx("異動先住所１").Value).ToString
                                DATA.住所２ = NullToSpace(idx("異動先住所２").Value).ToString
                                DATA.住所コード = NullToSpace(idx("異動先住所コード").Value).ToString
                                ' For braralia, 市内外 follows the same three-digit postal prefix
                                ' rule as the delivery address.
                                If dJititaiData.市区町村名 = "braralia" Then
                                    If DATA.郵便番号.Substring(0, 3) = "285" Then
                                        DATA.市内外 = 0
                                    Else
                                        DATA.市内外 = 1
                                    End If
                                Else
                                    DATA.市内外 = 1
                                End If

                            End If
                        Else
                            ' The current address always passes through append市区町村. Outside
                            ' braralia it sets 市内外 to 0.
                            If String.IsNullOrEmpty(DATA.住所１) Then
                                DATA.郵便番号 = Format(If(IsDBNull(idx("現住所郵便番号").Value), 0, Val(idx("現住所郵便番号").Value)), "0000000")
                                DATA.住所１ = append市区町村(NullToSpace(idx("現住所１").Value).ToString)
                                DATA.住所２ = NullToSpace(idx("現住所２").Value).ToString
                                DATA.住所コード = NullToSpace(idx("現住所住所コード").Value).ToString
                                If dJititaiData.市区町村名 = "braralia" Then
                                    If DATA.郵便番号.Substring(0, 3) = "285" Then
                                        DATA.市内外 = 0
                                    Else
                                        DATA.市内外 = 1
                                    End If
                                Else
                                    DATA.市内外 = 0
                                End If
                            End If
                        End If
                        'キャプチャー用
                        DATA.現住所1 = append市区町村(NullToSpace(idx("現住所１").Value).ToString)
                        ' The current address is kept separately from the printed address,
                        ' whatever source was chosen above.
                        DATA.現住所2 = NullToSpace(idx("現住所２").Value).ToString


                        ' The reference-date postal code uses the same seven-digit formatting as
                        ' the printed one.
                        DATA.基準日郵便番号 = Format(If(IsDBNull(idx("基準日郵便番号").Value), 0, Val(idx("基準日郵便番号").Value)), "0000000")
                        DATA.基準日住所１ = append市区町村(NullToSpace(idx("基準日住所１").Value).ToString)
                        DATA.基準日住所２ = NullToSpace(idx("基準日住所２").Value).ToString
                        ' For braralia, the 基準日住所１ set just above is recomputed using the same
                        ' postal-prefix rule as the delivery address.
                        Select Case dJititaiData.市区町村名
                            Case "braralia"
                                ' Same rule as for the delivery address: "285" prefixes other than
                                ' "28509" get append市区町村, and every other code keeps the stored
                                ' text.
                                If DATA.基準日郵便番号.Substring(0, 3) = "285" Then
                                    If DATA.基準日郵便番号.Substring(0, 5) = "28509" Then
                                        DATA.基準日住所１ = NullToSpace(idx("基準日住所１").Value).ToString
                                    Else
                                        DATA.基準日住所１ = append市区町村(NullToSpace(idx("基準日住所１").Value).ToString)
                                    End If
                                Else
                                    DATA.基準日住所１ = NullToSpace(idx("基準日住所１").Value).ToString
                                End If
                                DATA.本世帯コード = NullToSpace(idx("本世帯コード").Value).ToString
                                ' braralia reads 住民区分 and 世帯人数 through NullToZero, while calsalin
                                ' reads 世帯人数 through NullToSpace.
                                DATA.住民区分 = NullToZero(idx("住民区分").Value).ToString
                                DATA.世帯人数 = NullToZero(idx("世帯人数").Value)
                            Case "calsalin"
                                DATA.本世帯コード = NullToSpace(idx("本世帯コード").Value).ToString
                                DATA.世帯人数 = NullToSpace(idx("世帯人数").Value).ToString
                        End Select
                        DATA.個人番号 = gobjDBRelate.GetDBLong(idx("個人番号").Value, 0)
                        ' When the kanji name is empty, the kana name is printed as 氏名 and 氏名カナ is
                        ' left empty.
                        If NullToSpace(idx("漢字氏名").Value).ToString <> "" Then
                            DATA.氏名 = NullToSpace(idx("漢字氏名").Value).ToString
                            DATA.氏名カナ = NullToSpace(idx("カナ氏名").Value).ToString
                        Else
                            DATA.氏名 = NullToSpace(idx("カナ氏名").Value).ToString
                            DATA.氏名カナ = ""
                        End If

                        ' These per-municipality name rules override the kanji/kana default set
                        ' just above. valviria and teltevex use the alias only for nationality class
                        ' 1, while braralia uses it whenever one exists.
                        Select Case dJititaiData.市区町村名
                            Case "valviria", "teltevex"
                                If Val(NullToSpace(idx("国籍区分").Value).ToString) = 1 Then
                                    If NullToSpace(idx("通称名漢字").Value).ToString <> "" Then
                                        DATA.氏名 = NullToSpace(idx("通称名漢字").Value).ToString
                                    End If
                                End If
                            Case "braralia"

                                If NullToSpace(idx("通称名漢字").Value).ToString <> "" Then
                                    DATA.氏名 = NullToSpace(idx("通称名漢字").Value).ToString
                                End If

                            Case "calsalin"
                                ' For calsalin the delivery name and kana win. Otherwise 氏名利用区分 2
                                ' selects the English name and 3 the alias, and any other value
                                ' keeps the default.
                                If NullToSpace(idx("送付先宛名").Value).Trim <> "" Or NullToSpace(idx("送付先カナ").Value).Trim <> "" Then
                                    DATA.氏名 = NullToSpace(idx("送付先宛名").Value).ToString
                                    DATA.氏名カナ = NullToSpace(idx("送付先カナ").Value).ToString
                                Else
                                    Select Case NullToSpace(idx("氏名利用区分").Value).ToString
                                        Case Is = "2"
                                            DATA.氏名 = NullToSpace(idx("英字氏名").Value).ToString
                                            DATA.氏名カナ = NullToSpace(idx("カナ氏名").Value).ToString
                                        Case Is = "3"
                                            DATA.氏名 = NullToSpace(idx("通称名漢字").Value).ToString
                                            DATA.氏名カナ = NullToSpace(idx("通称名カナ").Value).ToString
                                    End Select
                                End If

                            Case "ixvezo"
                                ' ixvezo chooses by 住民区分: "0" uses the kanji and kana names. Any
                                ' other value uses the alias if present, and otherwise the English
                                ' name with empty kana.
                                Select Case NullToSpace(idx("住民区分").Value).ToString
                                    Case Is = "0"
                                        DATA.氏名 = NullToSpace(idx("漢字氏名").Value).ToString
                                        DATA.氏名カナ = NullToSpace(idx("カナ氏名").Value).ToString
                                    Case Else
                                        If NullToSpace(idx("通称名漢字").Value) <> "" Then
                                            DATA.氏名 = NullToSpace(idx("通称名漢字").Value).ToString
                                            DATA.氏名カナ = NullToSpace(idx("通称名カナ").Value).ToString
                                        Else
                                            DATA.氏名 = NullToSpace(idx("英字氏名").Value).ToString
                                            DATA.氏名カナ = ""
                                        End If
                                End Select


                        End Select
                        ' A non-blank delivery name always wins. Otherwise the recipient starts as
                        ' the 氏名 just chosen and the municipality rules below may override it.
                        If NullToSpace(idx("送付先宛名").Value).Trim <> "" Then
                            DATA.送付先氏名 = gobjDBRelate.GetDBString(idx("送付先宛名").Value)
                        Else
                            DATA.送付先氏名 = DATA.氏名
                            Select Case dJititaiData.市区町村名
                                Case "braralia"
                                    If NullToSpace(idx("通称名漢字").Value).ToString <> "" Then
                                        DATA.送付先氏名 = NullToSpace(idx("通称名漢字").Value).ToString
                                    End If
                                Case "calsalin"
                                    ' Only 氏名利用区分 is checked here, because the delivery name is
                                    ' known to be blank in this branch.
                                    Select Case NullToSpace(idx("氏名利用区分").Value).ToString
                                        Case Is = "2"
                                            DATA.送付先氏名 = NullToSpace(idx("英字氏名").Value).ToString
                                        Case Is = "3"
                                            DATA.送付先氏名 = NullToSpace(idx("通称名漢字").Value).ToString
                                    End Select
                                Case "ixvezo"
                                    Select Case NullToSpace(idx("住民区分").Value).ToString
                                        Case Is = "0"
                                            DATA.送付先氏名 = NullToSpace(idx("漢字氏名").Value).ToString
                                        Case Else
                                            If NullToSpace(idx("通称名漢字").Value) <> "" Then
                                                DATA.送付先氏名 = NullToSpace(idx("通称名漢字").Value).ToString
                                            Else
                                                DATA.送付先氏名 = NullToSpace(idx("英字氏名").Value).ToString
                                            End If
                                    End Select
                            End Select

                        End If


                        Select Case dJititaiData.市区町村名
                            Case "calsalin"
                                ' calsalin removes the private-use character U+E929 from both
                                ' names. The recipient name is set to empty first if it is
                                ' Nothing, so Replace can run.
                                DATA.氏名 = DATA.氏名.Replace(ChrW(&HE929), "")
                                If DATA.送付先氏名 Is Nothing Then DATA.送付先氏名 = ""
                                DATA.送付先氏名 = DATA.送付先氏名.Replace(ChrW(&HE929), "")
                        End Select

                        ' The birth date is stored twice: once as era text for printing and once
                        ' as "yyyy/MM/dd" Western text.
                        DATA.生年月日 = C日付.和暦変換(idx("生年月日").Value, "gy年M月d日")
                        DATA.生年月日値 = C日付.西暦変換(idx("生年月日").Value, "yyyy/MM/dd")
                        DATA.続柄コード = NullToSpace(idx("続柄コード").Value).ToString
                        DATA.続柄名 = NullToSpace(idx("続柄名").Value).ToString
                        If gSystemMode = 0 Then
                            ' In mode 0 the grant class is taken as stored, with NULL as 0. Mode 1
                            ' reads the child-care flag through Val.
                            DATA.給付額区分 = If(IsDBNull(idx("定額給付額区分").Value), 0, idx("定額給付額区分").Value)

                            DATA.辞退フラグ = Val(NullToSpace(idx("定額給付辞退フラグ").Value).ToString)
                            If dJititaiData.市区町村名 <> "ixbetra" Then
                                ' Read only when the query selected 不支給区分, which the guards on the
                                ' SELECT ensure.
                                DATA.不支給区分 = NullToSpace(idx("不支給区分").Value).ToString
                            End If
                            DATA.表示順 = Val(NullToSpace(idx("臨給表示順").Value).ToString)
                        ElseIf gSystemMode = 1 Then
                            DATA.給付額区分 = Val(NullToSpace(idx("子育て給付金フラグ").Value).ToString)
                            DATA.辞退フラグ = Val(NullToSpace(idx("子育て給付辞退フラグ").Value).ToString)
                            DATA.表示順 = Val(NullToSpace(idx("子育表示順").Value).ToString)
                        End If
                        ' 消除フラグ holds the numeric removal reason code, and it is 0 when the column
                        ' is blank.
                        DATA.消除フラグ = Val(NullToSpace(idx("消除事由コード").Value).ToString)
                        If dJititaiData.市区町村名 <> "ixbetra" And gSystemMode = 0 Then
                            DATA.前年障害支払確認 = NullToSpace(idx("前年障害支払確認").Value).ToString
                        End If
                        If dJititaiData.市区町村名 = "calsalin" And gSystemMode = 0 Then
                            ' For calsalin in mode 0, 申請加算情報 takes the application sequence number
                            ' selected only in that case.
                            DATA.申請加算情報 = NullToSpace(idx("申請書シーケンス番号").Value).ToString
                        End If
                        ' Cleared for each row, because the markers are appended rather than
                        ' assigned.
                        DATA.加算対象番号 = ""
                        ' Items 01 to 03 all map to marker 1, so each positive one appends it
                        ' again. Item 10 gives marker 8 only when its value is exactly "1"; any
                        ' other positive value gives 9. For example, item 01 = 500, item 04 = 300
                        ' and item 10 = "2" give " 1 2 9". valvirio uses circled digits in place
                        ' of the spaced numbers.
                        For i As Integer = 0 To str加算金額.GetUpperBound(0)
                            ' Only amounts whose Val is above zero add a marker. With the example
                            ' in the comment above, valvirio would give "①②⑨".
                            If Val(str加算金額(i)) > 0 Then
                                If dJititaiData.市区町村名 = "valvirio" Then
                                    Select Case (i)
                                        Case 0, 1, 2 : DATA.加算対象番号 += "①"
                                        Case 3 : DATA.加算対象番号 += "②"
                                        Case 4 : DATA.加算対象番号 += "③"
                                        Case 5 : DATA.加算対象番号 += "④"
                                        Case 6 : DATA.加算対象番号 += "⑤"
                                        Case 7 : DATA.加算対象番号 += "⑥"
                                        Case 8 : DATA.加算対象番号 += "⑦"
                                        Case 9 : If str加算金額(i) = "1" Then
                                                DATA.加算対象番号 += "⑧"
                                            Else
                                                DATA.加算対象番号 += "⑨"
                                            End If
                                        Case 10 : DATA.加算対象番号 += "⑩"
                                        Case 11 : DATA.加算対象番号 += "⑪"
                                        Case 12 : DATA.加算対象番号 += "⑫"
                                    End Select
                                Else
                                    Select Case (i)
                                        Case 0, 1, 2 : DATA.加算対象番号 += " 1"
                                        Case 3 : DATA.加算対象番号 += " 2"
                                        Case 4 : DATA.加算対象番号 += " 3"
                                        Case 5 : DATA.加算対象番号 += " 4"
                                        Case 6 : DATA.加算対象番号 += " 5"
                                        Case 7 : DATA.加算対象番号 += " 6"
                                        Case 8 : DATA.加算対象番号 += " 7"
                                        Case 9 : If str加算金額(i) = "1" Then
                                                DATA.加算対象番号 += " 8"
                                            Else
                                                DATA.加算対象番号 += " 9"
                                            End If
                                        Case 10 : DATA.加算対象番号 += " 10"
                                        Case 11 : DATA.加算対象番号 += " 11"
                                        Case 12 : DATA.加算対象番号 += " 12"
                                    End Select
                                End If
                            End If
                        Next
                        '簡易書留引受番号
                        Select Case dJititaiData.市区町村名
                            Case "braralia"
                                ' The registered-mail number is read only for braralia, from the
                                ' alias set in the SELECT.
                                DATA.簡易書留引受番号 = If(IsDBNull(idx("簡易書留引受番号")), "", idx("簡易書留引受番号").Value.ToString)
                            Case "calsalin"
                                If gSystemMode = 0 Then
                                    ' 生計同一 is True only when the stored text is exactly "1". みなし扶養
                                    ' comes from the CASE column, which is 1 only for the 'みなし'
                                    ' phone value.
                                    DATA.生計同一 = idx("生計同一").Value.ToString = "1"
                                    DATA.みなし扶養 = CInt(idx("みなし扶養").Value) = 1
                                End If
                        End Select
                        ' The 5,000-row limit applies only when neither CSV nor PDF is checked.
                        ' The check runs before the row is added, using the zero-based
                        ' counter. Rows already read stay in dKyuufuData and the function still
                        ' returns True.
                        If (chkCSV.Checked = False And chkPDF.Checked = False) Then   '確定時は行わない
                            If iListCount > 4999 Then
                                ShowErrorMessageCommon("一度に印刷できるのは5,000件までです。それ以上は複数回に分けて印刷してください")
                                ' The decrement cancels the increment for the row that was not
                                ' added, so iListCount again equals the last index in dKyuufuData.
                                iListCount = iListCount - 1
                                Exit Do
                            End If
                        End If
                        ' A row reaches the list only after all of its fields have been resolved
                        ' and the row limit has passed.
                        dKyuufuData.Add(DATA)
                        ' The label shows the zero-based counter, so after the first row it reads
                        ' 0件.
                        job_msg.Text = "出力データ取得中(" & iListCount & "件)..."
                        Application.DoEvents()

                        .MoveNext()
                    Loop
                    'レコードセットのクローズ
                    .Close()
                    ' pRecordCount is one less than the number of rows. For example, three rows
                    ' give 2.
                    pRecordCount = iListCount

                End With
            Else
                ' After a failed extraction iListCount is still -1, so the block below replaces
                ' this message.
                ErrorMSG = "給付情報が取得できませんでした"
            End If
            ' No rows means failure. An error text left by データ抽出 is preferred over the generic
            ' no-data message.
            If iListCount = -1 Then
                'バーコードラベル印刷時に一度に大量に印刷した時に発生
                If mstrエラー内容.Trim <> "" Then
                    ErrorMSG = mstrエラー内容
                Else
                    ErrorMSG = "該当する給付情報が取得できませんでした"
                End If
                blnRet = False
            End If
            Return blnRet
        Catch ex As Exception
            ' The message includes the SQL text when one was built, and the barcode of the current
            ' row when one was reached.
            If Not String.IsNullOrEmpty(strSQL) Then
                If strUPD_DATA.Trim <> "" Then
                    ShowErrorMessageException("印刷情報取得時にエラーが発生しました", ex.Message & " ﾊﾞｰｺｰﾄﾞ=" & strUPD_DATA & " SQL=" & strSQL, cTitle, MessageBoxIcon.Hand)
                Else
                    ShowErrorMessageException("印刷情報取得時にエラーが発生しました", ex.Message & " SQL=" & strSQL, cTitle, MessageBoxIcon.Hand)
                End If
            Else
                ShowErrorMessageException("印刷情報取得時にエラーが発生しました", ex.Message, cTitle, MessageBoxIcon.Hand)
            End If
            ' Every exception ends with False. dKyuufuData may already hold the rows read before
            ' the failure.
            Return False
        End Try

    End Function

End Class
