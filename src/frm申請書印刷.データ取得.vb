'****************************************************************************************
'*　機能：申請書印刷（事後） frm申請書印刷クラス　処理関数
'*
'*　戻値：True  - 成功, False - 失敗
'*
'****************************************************************************************
Partial Public Class frm申請書印刷
    Inherits frm受付系画面ベース

    ''' <summary>
    ''' Builds and runs the lookups and the main query that feed application-form printing, storing
    ''' lookup results in form-level arrays and leaving the main result in mobjRecordSet. Order
    ''' matters: the highest 送付番号 is read first, then the benefit category table, then the reason
    ''' tables chosen by chkFubi and chkKumi, and last the main query. The main query's WHERE clause
    ''' depends on pバーコード, the checkboxes, the date range and the municipality in dJititaiData. It
    ''' returns False with ErrorMSG set when the category lookup fails or the main query yields no
    ''' rows.
    ''' </summary>
    Private Function GetPrintData2() As Boolean
        Dim strSQL As String = ""
        Dim blnRet As Boolean = False
        Dim lngIndex As Integer = 0
        Dim sqlPrepare As String = ""
        Dim sqlFuhi As String = ""
        Dim sql1_2 As String = ""
        Dim sql1_3 As String = ""
        Dim sql1_4 As String = ""
        Dim sql1_5 As String = ""
        Dim sql2_1 As String = ""
        Dim sql2_2 As String = ""
        Dim sqlRet As String = ""
        Dim sqlADD As String = ""

        ' Each fragment string stays empty until its checkbox adds a condition below. A non-empty
        ' value is how later blocks know an earlier OR group was already written and a separator
        ' is needed.
        sqlPrepare = ""
        sqlFuhi = ""
        sql1_2 = ""
        sql1_3 = ""
        sql1_4 = ""
        sql1_5 = ""
        sqlADD = ""
        sql2_1 = ""
        sql2_2 = ""
        'エラー内容
        mstrエラー内容 = String.Empty

        'プログレスバー初期化
        job_bar.Value = 0
        job_msg.Text = "出力データ抽出中..."
        ' Lets the form repaint the progress label and bar before the queries below block the UI
        ' thread.
        Application.DoEvents()

        ' -1 survives only when the MAX query itself fails; a successful query overwrites it with
        ' the fetched value.
        Max送付No = -1

        '最大送付番号取得
        strSQL = ""
        strSQL = strSQL & "SELECT MAX(送付番号) as MaxSendNo"
        strSQL = strSQL & " FROM"
        strSQL = strSQL & " 定額給付情報"
        strSQL = strSQL & " WHERE "
        ' gSystemMode is concatenated as a bare number. The code below branches on 0 and 1 to
        ' choose between the fixed-benefit and child-rearing views and columns.
        strSQL = strSQL & " (種別コード = " & gSystemMode & ") "

        '1.データ取得
        blnRet = データ抽出(strSQL, mobjRecordSet)
        If blnRet Then
            Do Until mobjRecordSet.EOF
                ' An aggregate query returns one row, so this loop body runs once and its
                ' assignment is the one kept.
                Max送付No = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("MaxSendNo").Value, 0)
                mobjRecordSet.MoveNext()
            Loop
            ' The recordset is closed and cleared before it is reused for the next query; each
            ' lookup in this method follows the same open, read, close pattern.
            mobjRecordSet.Close()
            mobjRecordSet = Nothing
        End If

        '支給IDの取得
        strSQL = ""
        strSQL = strSQL & "SELECT"
        strSQL = strSQL & " キー１,翻訳１,翻訳２"
        strSQL = strSQL & " FROM"
        ' The view name depends on the mode, but both views expose キー１, 翻訳１ and 翻訳２, so the
        ' loading loop below is shared.
        If gSystemMode = 0 Then
            strSQL = strSQL & " v項目名_定額給付額区分"
        Else
            strSQL = strSQL & " v項目名_子育て給付金区分"
        End If
        strSQL = strSQL & " ORDER BY キー１"

        '1.データ取得
        blnRet = データ抽出(strSQL, mobjRecordSet)
        lngIndex = -1
        ' ReDim to -1 yields an empty array, and each row then grows it by one with Preserve.
        ' Three rows give entries 0 to 2 in キー１ order.
        ReDim 給付金区分Info(lngIndex)
        If blnRet Then
            Do Until mobjRecordSet.EOF
                lngIndex = 給付金区分Info.GetUpperBound(0) + 1
                ReDim Preserve 給付金区分Info(lngIndex)
                給付金区分Info(lngIndex).区分ID = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("キー１").Value)
                給付金区分Info(lngIndex).区分名称 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
                給付金区分Info(lngIndex).区分金額 = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("翻訳２").Value)
                mobjRecordSet.MoveNext()
            Loop
            mobjRecordSet.Close()
            mobjRecordSet = Nothing
        Else
            ' Only this lookup aborts the method on failure. When the other lookups fail, their
            ' targets just stay as initialised.
            ErrorMSG = "給付金区分情報が取得できませんでした"
            Return blnRet
        End If


        '不備理由データの取得
        If Me.chkFubi.Checked = True = True Then
            '不備理由データ抽出
            strSQL = "SELECT '5' AS 状態, キー1, 翻訳1 FROM v項目名_不備理由 "
            ' The constant 状態 column tags every row with '5', so entries from this view can be
            ' told apart from the '8' rows appended next.
            strSQL = strSQL & "ORDER BY 状態, キー1"

            '1.データ取得
            blnRet = データ抽出(strSQL, mobjRecordSet)
            lngIndex = -1
            ' dFubiData is reset here and then filled in two passes: reasons tagged 5 first, then
            ' transfer-failure reasons tagged 8 appended after them. With four reasons and two
            ' failure reasons the array ends with indices 0 to 5. A row can be matched by the pair
            ' of 状態フラグ and 不備理由, mirroring the 出力不備理由 CASE in the main query.
            ReDim dFubiData(lngIndex)
            If blnRet Then
                Do Until mobjRecordSet.EOF
                    lngIndex = UBound(dFubiData) + 1
                    ReDim Preserve dFubiData(lngIndex)
                    dFubiData(lngIndex).状態フラグ = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("状態").Value, 0)
                    dFubiData(lngIndex).不備理由 = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("キー1").Value, 0)
                    dFubiData(lngIndex).不備理由内容 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳1").Value)

                    mobjRecordSet.MoveNext()
                Loop
                mobjRecordSet.Close()
                mobjRecordSet = Nothing
            End If

            '振込み障害理由データの抽出
            strSQL = "SELECT '8' AS 状態, キー1, 翻訳1 FROM v項目名_振込み障害理由 "
            strSQL = strSQL & "ORDER BY 状態, キー1"

            '1.データ取得
            blnRet = データ抽出(strSQL, mobjRecordSet)
            ' There is no ReDim before this pass, so these rows are appended after the reason rows
            ' rather than replacing them.
            If blnRet Then
                Do Until mobjRecordSet.EOF
                    lngIndex = UBound(dFubiData) + 1
                    ReDim Preserve dFubiData(lngIndex)
                    dFubiData(lngIndex).状態フラグ = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("状態").Value, 0)
                    dFubiData(lngIndex).不備理由 = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("キー1").Value, 0)
                    dFubiData(lngIndex).不備理由内容 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳1").Value)

                    mobjRecordSet.MoveNext()
                Loop
                mobjRecordSet.Close()
                mobjRecordSet = Nothing
            End If
        End If

        '組戻しデータの取得
        If Me.chkKumi.Checked = True Then
            '組戻し理由データ抽出
            strSQL = "SELECT キー1, 翻訳1 FROM v項目名_組戻し理由 "
            strSQL = strSQL & "ORDER BY キー1"

            '1.データ取得
            blnRet = データ抽出(strSQL, mobjRecordSet)
            lngIndex = -1
            ' Because dFubiData is reset here, checking both chkFubi and chkKumi replaces the
            ' reason and transfer-failure entries loaded above with these entries.
            ReDim dFubiData(lngIndex)
            If blnRet Then
                Do Until mobjRecordSet.EOF
                    lngIndex = UBound(dFubiData) + 1
                    ReDim Preserve dFubiData(lngIndex)
                    ' Only the key and text are set; 状態フラグ is not assigned in this pass.
                    dFubiData(lngIndex).不備理由 = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("キー1").Value, 0)
                    dFubiData(lngIndex).不備理由内容 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳1").Value)

                    mobjRecordSet.MoveNext()
                Loop
                mobjRecordSet.Close()
                mobjRecordSet = Nothing
            End If
        End If

        '給付情報データの取得
        strSQL = ""
        strSQL = strSQL & "SELECT "

        If chk60.Checked = True Then
            ' TOP 60 caps the main result at sixty rows when chk60 is checked. Combined with the
            ' ORDER BY at the end, these are the first sixty in that order.
            strSQL = strSQL & "TOP 60 "
        End If

        strSQL = strSQL & " [定額給付情報].[種別コード],[定額給付情報].[国籍区分],[定額給付情報].[世帯コード],"
        strSQL = strSQL & " [定額給付情報].[代表者番号],[定額給付情報].[バーコード],[定額給付情報].[申請者番号],"
        strSQL = strSQL & " [定額給付情報].[支給番号],[定額給付情報].[状態フラグ],[定額給付情報].[審査日時],"
        ''----- 富士宮市　受付日、審査日　追記 ここから----------------------------------------------
        If dJititaiData.市区町村名 = "富士宮市" Then
            ' These two date columns are selected only for one municipality; for every other
            ' municipality the recordset lacks them.
            strSQL = strSQL & "[定額給付情報].[受付日],[定額給付情報].[審査日],"
        End If
        ''----- 富士宮市　受付日、審査日　追記 ここまで----------------------------------------------
        strSQL = strSQL & " (CASE "
        ' 出力不備理由 picks which reason code applies. 状態フラグ 5 or 3 with 審査結果 '1' gives 不備理由, and 状態フラグ
        ' 8 with 振込み結果 '1' gives 振込み障害理由. Anything else, such as 状態フラグ 2, gives NULL.
        strSQL = strSQL & " WHEN (状態フラグ = 5 OR 状態フラグ = 3) AND 審査結果 = '1' THEN 不備理由"
        strSQL = strSQL & " WHEN 状態フラグ = 8 AND 振込み結果 = '1' THEN 振込み障害理由"
        strSQL = strSQL & " ELSE NULL END) AS 出力不備理由, "
        strSQL = strSQL & " [定額給付情報].[送付番号],[定額給付情報].[再送付番号],"
        strSQL = strSQL & " [個人情報].[個人番号],"
        strSQL = strSQL & " (CASE "
        ' The display name is the kanji name unless that is NULL or empty, in which case the kana
        ' name is used.
        strSQL = strSQL & " WHEN 漢字氏名 IS NOT NULL AND 漢字氏名 <> '' THEN 漢字氏名"
        strSQL = strSQL & " ELSE カナ氏名 END) AS 氏名, [個人情報].[カナ氏名], [個人情報].[通称名漢字],"
        ' The era-style birth date format and the third argument to dbo.ASFN_日付変換 vary by
        ' municipality. The western-calendar copy and the raw value are selected alongside it for
        ' every municipality.
        Select Case dJititaiData.市区町村名
            Case "市川市"
                strSQL = strSQL & " dbo.ASFN_日付変換([個人情報].[生年月日],'ggyy/MM/dd',2) as 生年月日,"
            Case "富士宮市"
                strSQL = strSQL & " dbo.ASFN_日付変換([個人情報].[生年月日],'gggyy年MM月dd日',2) as 生年月日,"
            Case "新座市"
                strSQL = strSQL & " dbo.ASFN_日付変換([個人情報].[生年月日],'gggyy年MM月dd日',2) as 生年月日,"
            Case Else
                strSQL = strSQL & " dbo.ASFN_日付変換([個人情報].[生年月日],'gggyy年MM月dd日',0) as 生年月日,"
        End Select

        strSQL = strSQL & " dbo.ASFN_日付変換([個人情報].[生年月日],'yyyy年M月d日',0) as 生年月日西暦,"
        strSQL = strSQL & " [個人情報].[生年月日] as 生年月日値,"
        strSQL = strSQL & " [個人情報].[続柄コード],[個人情報].[続柄名],dbo.ASFN_性別([個人情報].[性別]) as 性別,"
        strSQL = strSQL & " [個人情報].[電話番号],"

        strSQL = strSQL & " (CASE "
        ' All the address columns use the same precedence: a non-empty 送付先住所１ selects the delivery
        ' address, else a non-empty 異動先住所１ selects the moved-to address, else the current address.
        ' Because 郵便番号, 住所コード, 住所１ and 住所２ all test the same columns, the four always come from
        ' one source. For example, an empty 送付先住所１ and a filled 異動先住所１ give all four from the 異動先
        ' columns.
        strSQL = strSQL & " WHEN 送付先住所１ IS NOT NULL AND 送付先住所１ <> '' THEN 送付先郵便番号"
        strSQL = strSQL & " WHEN 異動先住所１ IS NOT NULL AND 異動先住所１ <> '' THEN 異動先郵便番号"
        strSQL = strSQL & " ELSE 現住所郵便番号 END) AS 郵便番号, "


        strSQL = strSQL & " (CASE "
        strSQL = strSQL & " WHEN 送付先住所１ IS NOT NULL AND 送付先住所１ <> '' THEN 送付先住所コード"
        strSQL = strSQL & " WHEN 異動先住所１ IS NOT NULL AND 異動先住所１ <> '' THEN 異動先住所コード"
        strSQL = strSQL & " ELSE 現住所住所コード END) AS 住所コード, "


        strSQL = strSQL & " (CASE "
        strSQL = strSQL & " WHEN 送付先住所１ IS NOT NULL AND 送付先住所１ <> '' THEN 送付先住所１"
        strSQL = strSQL & " WHEN 異動先住所１ IS NOT NULL AND 異動先住所１ <> '' THEN 異動先住所１"
        strSQL = strSQL & " ELSE 現住所１ END) AS 住所１, "


        strSQL = strSQL & " (CASE "
        strSQL = strSQL & " WHEN 送付先住所１ IS NOT NULL AND 送付先住所１ <> '' THEN 送付先住所２"
        strSQL = strSQL & " WHEN 異動先住所１ IS NOT NULL AND 異動先住所１ <> '' THEN 異動先住所２"
        strSQL = strSQL & " ELSE 現住所２ END) AS 住所２, "
        ' 送付先住所使用 is 1 exactly when the first branch of the CASEs above was taken, so a delivery
        ' address can be told apart from a resident address.
        strSQL = strSQL & " (CASE WHEN 送付先住所１ IS NOT NULL AND 送付先住所１ <> '' THEN 1 ELSE 0 END) AS 送付先住所使用, "

        strSQL = strSQL & " [個人情報].[定額給付額区分],[個人情報].[子育て給付金フラグ],"
        strSQL = strSQL & " [個人情報].[国籍区分] AS 個人国籍区分,"
        strSQL = strSQL & " [個人情報].[消除事由コード],[個人情報].[異動先住所１],[個人情報].[異動先自治体コード],"
        strSQL = strSQL & " [個人情報].[現住所郵便番号],[個人情報].[現住所１],[個人情報].[現住所２],"

        strSQL = strSQL & " [個人情報].[生年月日] as 生年月日値 "
        ' This column ends the common list without a trailing comma, so each optional fragment
        ' that follows starts with its own leading comma.
        strSQL = strSQL & " ,[個人情報].[送付先宛名] "

        If gSystemMode = 0 Then
            ' The thirteen addition columns are in the select list only in mode 0.
            strSQL = strSQL & ",[個人情報].[加算項目０１],[個人情報].[加算項目０２],[個人情報].[加算項目０３],[個人情報].[加算項目０４],"
            strSQL = strSQL & " [個人情報].[加算項目０５],[個人情報].[加算項目０６],[個人情報].[加算項目０７],[個人情報].[加算項目０８],"
            strSQL = strSQL & " [個人情報].[加算項目０９],[個人情報].[加算項目１０],[個人情報].[加算項目１１],[個人情報].[加算項目１２],"
            strSQL = strSQL & " [個人情報].[加算項目１３]"
        End If

        ' These are municipality-specific columns, and several aliases reuse names with different
        ' sources. For example, one municipality takes 基準日住所１ from the moved-to or current address
        ' and exposes the stored 基準日住所１ as 基準住所１. The same alias therefore does not mean the same
        ' column everywhere.
        Select Case dJititaiData.市区町村名
            Case "佐倉市"
                strSQL = strSQL & ",[個人情報].[扶養主フラグ],[個人情報].[被扶養者フラグ],[個人情報].[本世帯コード]"
                strSQL = strSQL & ",[個人情報].[基準日郵便番号],[個人情報].[基準日住所コード]"
                strSQL = strSQL & ",[個人情報].[基準日住所１],[個人情報].[基準日住所２], [定額給付情報].[前年度バーコード] "
            Case "富士宮市"
                strSQL = strSQL & ",[個人情報].[基準日郵便番号],[個人情報].[基準日住所コード]"
                strSQL = strSQL & ",[個人情報].[基準日住所１],[個人情報].[基準日住所２] "
                strSQL = strSQL & ",[個人情報].[英字氏名] "
                strSQL = strSQL & ",(CASE WHEN 異動先住所１ IS NOT NULL AND 異動先住所１ <> '' THEN 異動先住所１ ELSE [個人情報].[現住所１] END) AS 基準住所１ "
                strSQL = strSQL & ",(CASE WHEN 異動先住所１ IS NOT NULL AND 異動先住所１ <> '' THEN 異動先住所２ ELSE [個人情報].[現住所２] END) AS 基準住所２ "
                strSQL = strSQL & ",[個人情報].[通称名カナ],[個人情報].[漢字氏名] "
            Case "船橋市"
                strSQL = strSQL & ",[個人情報].[本世帯コード]"
                strSQL = strSQL & ",[個人情報].[基準日郵便番号],[個人情報].[基準日住所コード]"
                strSQL = strSQL & ",[個人情報].[基準日住所１],[個人情報].[基準日住所２] "
                strSQL = strSQL & ",[個人情報].[通称名カナ],[個人情報].[英字氏名],[個人情報].[氏名利用区分] "
                strSQL = strSQL & ",[個人情報].[送付先住所１], [個人情報].[異動先住所１] "
                strSQL = strSQL & ",[個人情報].[送付先カナ] "
                strSQL = strSQL & ",[個人情報].[未申告] "
            Case "市川市"
                strSQL = strSQL & ",[個人情報].[課税状況],[個人情報].[在留資格] "
                strSQL = strSQL & ",[個人情報].[現住所１] AS 基準日住所１,[個人情報].[現住所２] AS 基準日住所２ " '現住所を基準日住所に戻さないと住基情報が生成できないため
                strSQL = strSQL & ",[個人情報].[平成27年度支給状況] "
                strSQL = strSQL & ",[個人情報].[定額給付リスト区分] "

            Case "新座市"
                strSQL = strSQL & ",(CASE WHEN 異動先住所１ IS NOT NULL AND 異動先住所１ <> '' THEN 異動先住所１ ELSE [個人情報].[現住所１] END) AS 基準日住所１ "
                strSQL = strSQL & ",(CASE WHEN 異動先住所１ IS NOT NULL AND 異動先住所１ <> '' THEN 異動先住所２ ELSE [個人情報].[現住所２] END) AS 基準日住所２ "
                strSQL = strSQL & ",[個人情報].[基準日住所１] AS 基準住所１,[個人情報].[基準日住所２] AS 基準住所２ "
                strSQL = strSQL & ",[個人情報].[送付先住所１] AS 送付先住所１, [個人情報].[異動先住所１] "
            Case Else
                '何もしない
        End Select

        strSQL = strSQL & ",[振込情報].[支給方法区分], [振込情報].[金融機関区分], [振込情報].[口座種類コード], [振込情報].[口座番号], "
        strSQL = strSQL & "[振込情報].[口座名義人カナ], [振込情報].[金融機関コード], [振込情報].[支店コード], "
        strSQL = strSQL & " [銀行マスタ].[銀行名], [銀行マスタ].[支店名], "
        strSQL = strSQL & " [個人情報].[住民区分] AS 個人住民区分, "
        ' 住民区分 is derived from the second character of the barcode: '1' gives 0, '9' gives 1, and
        ' any other character gives NULL. A barcode whose second character is '9' therefore reads
        ' as 1 regardless of the stored 個人住民区分.
        strSQL = strSQL & " (CASE WHEN SUBSTRING([定額給付情報].[バーコード],2,1) = '1' THEN 0 "
        strSQL = strSQL & " WHEN SUBSTRING([定額給付情報].[バーコード],2,1) = '9' THEN 1 END) AS 住民区分 "

        '前年障害支払確認の表示抑止
        If dJititaiData.市区町村名 <> "市川市" Then
            ' This column is omitted for one municipality, so its recordset has no such field.
            strSQL = strSQL & ", [個人情報].[前年障害支払確認] "
        End If
        '前年障害支払確認の表示抑止ここまで


        strSQL = strSQL & " FROM"
        ' The nested parentheses opened here close after the 振込情報 join. The name prefixes are
        ' concatenated directly before the table names.
        strSQL = strSQL & " ((定額給付情報 INNER JOIN " & 受給者ＤＢ物理名 & "個人情報"
        strSQL = strSQL & " ON 定額給付情報.世帯コード = " & 受給者ＤＢ物理名 & "個人情報.世帯コード)"

        If dJititaiData.市区町村名 = "佐倉市" AndAlso pバーコード = "" Then
            ' For one municipality, and only when no barcode is given, an inner join on a filtered
            ' copy of 個人情報 keeps households whose representative's 住民区分 matches the chosen
            ' checkbox. chk2_1 wins when both boxes are checked. The join compares 代表者番号 with the
            ' personal number cast to bigint.
            strSQL = strSQL & " INNER JOIN (SELECT 住民区分 as 住区,世帯コード as 世コ,個人番号 as 個番 FROM " & 受給者ＤＢ物理名 & "個人情報"
            If Me.chk2_1.Checked Then
                strSQL = strSQL & " WHERE 住民区分 = '0') AS 個人2"
            ElseIf Me.chk2_2.Checked Then
                strSQL = strSQL & " WHERE 住民区分 = '1') AS 個人2"
            End If
            strSQL = strSQL & " ON 定額給付情報.世帯コード = 個人2.世コ AND 定額給付情報.代表者番号 = CAST(個人2.個番 AS bigint) "
        End If

        ' The LEFT JOIN keeps benefit rows that have no non-deleted transfer record; their
        ' transfer and bank columns come back NULL.
        strSQL = strSQL & " LEFT JOIN " & 受付ＤＢ物理名 & "振込情報 ON 定額給付情報.世帯コード = 振込情報.世帯コード AND"
        strSQL = strSQL & " 定額給付情報.種別コード = 振込情報.種別コード "
        strSQL = strSQL & " AND [振込情報].[削除フラグ] <> '1') "
        strSQL = strSQL & " LEFT JOIN "
        strSQL = strSQL & " " & 受付ＤＢ物理名 & "銀行マスタ "
        strSQL = strSQL & " ON [振込情報].[金融機関コード] = CAST([銀行マスタ].[銀行コード] AS smallint) "
        '支店コードの変換表を作成し、該当市区町村の場合は変換表をJOINする　個別対応市区町村：市川
        Select Case dJititaiData.市区町村名
            Case "市川市", "佐倉市"
                ' For 金融機関コード 9900 with a five-digit branch code, the value compared with the bank
                ' master is built from characters 2 and 3, plus '8' when the first digit is '1' or
                ' '9' otherwise. For example, 12345 becomes '23' + '8' = '238' and is compared as
                ' 238. Every other row compares its stored branch code directly.
                strSQL = strSQL & "AND (CASE WHEN [振込情報].[金融機関コード] = '9900' AND LEN([振込情報].[支店コード]) = 5 "
                strSQL = strSQL & "THEN SUBSTRING(CONVERT(VARCHAR,[振込情報].[支店コード]),2,2) + "
                strSQL = strSQL & "(CASE WHEN LEFT([振込情報].[支店コード],1) = '1' THEN '8' ELSE '9' END) "
                strSQL = strSQL & "ELSE [振込情報].[支店コード] END) = CAST([銀行マスタ].[支店コード] AS int) "
            Case Else
                strSQL = strSQL & " AND [振込情報].[支店コード] = CAST([銀行マスタ].[支店コード] AS int) "
        End Select
        ' This condition belongs to the bank-master ON clause, so a mismatch leaves only the bank
        ' names NULL rather than dropping the row.
        strSQL = strSQL & " AND ([振込情報].[削除フラグ] = '0') "

        ' Without a barcode, the query filters by the checkbox groups, date range and send-number
        ' range. With a barcode, it fetches that single barcode and bypasses all of those filters.
        If pバーコード = "" Then
            strSQL = strSQL & " WHERE ("
            strSQL = strSQL & " ([定額給付情報].[種別コード] = " & gSystemMode & ") "
            ' Households with code '0' or with no members are excluded from batch output.
            strSQL = strSQL & " AND ([定額給付情報].[世帯コード] <> '0')"
            strSQL = strSQL & " AND ([定額給付情報].[世帯人数] > 0)"
            'チェックボックスの状況によって出力する帳票を変える　Start
            strSQL = strSQL & " AND ("
            If Me.chk1_1.Checked = True Then
                ' Each checked box in the chk1_x group adds one status condition, and the
                ' conditions are joined with OR. The four date-bound groups use d開始日 through d終了日
                ' inclusive, while chk1_4 takes every row with 状態フラグ 1 regardless of date. For
                ' example, checking chk1_1 and chk1_3 gives (状態 2 by 返戻日) OR (状態 8 by 振込み日).
                sqlPrepare = " ([定額給付情報].[状態フラグ] = 2"
                sqlPrepare = sqlPrepare & " AND [定額給付情報].[返戻日] >= " & CDB.To日付型(Me.d開始日) & ""
                sqlPrepare = sqlPrepare & " AND [定額給付情報].[返戻日] <= " & CDB.To日付型(Me.d終了日) & ")"
                strSQL = strSQL & sqlPrepare
            End If
            If Me.chk1_2.Checked = True Then
                If sqlPrepare <> "" Then
                    strSQL = strSQL & " OR "
                End If
                sqlFuhi = " ([定額給付情報].[状態フラグ] = 5 AND [定額給付情報].[審査結果] = 1"
                sqlFuhi = sqlFuhi & " AND [定額給付情報].[審査日] >= " & CDB.To日付型(Me.d開始日) & ""
                sqlFuhi = sqlFuhi & " AND [定額給付情報].[審査日] <= " & CDB.To日付型(Me.d終了日)
                ' Index 0 of the combo means no reason filter. Any other selection adds an
                ' equality on 不備理由, with single quotes doubled so the value stays inside the
                ' literal.
                If Me.cmbFubiRiyu.SelectedIndex > 0 Then
                    sqlFuhi = sqlFuhi & " AND [定額給付情報].[不備理由] = '" & Replace(CStr(Me.cmbFubiRiyu.SelectedValue), "'", "''") & "'"
                End If
                sqlFuhi = sqlFuhi & ")"
                strSQL = strSQL & sqlFuhi
            End If
            If Me.chk1_3.Checked = True Then
                If sqlPrepare <> "" Or sqlFuhi <> "" Then
                    strSQL = strSQL & " OR "
                End If
                sql1_2 = " ([定額給付情報].[状態フラグ] = 8 AND [定額給付情報].[振込み結果] = 1"
                sql1_2 = sql1_2 & " AND [定額給付情報].[振込み日] >= " & CDB.To日付型(Me.d開始日) & ""
                sql1_2 = sql1_2 & " AND [定額給付情報].[振込み日] <= " & CDB.To日付型(Me.d終了日) & ")"
                strSQL = strSQL & sql1_2
            End If
            If Me.chk1_4.Checked = True Then
                If sqlPrepare <> "" Or sqlFuhi <> "" Or sql1_2 <> "" Then
                    strSQL = strSQL & " OR "
                End If
                sql1_3 = " ([定額給付情報].[状態フラグ] = 1)"
                strSQL = strSQL & sql1_3
            End If
            If Me.chk1_5.Checked = True Then
                If sqlPrepare <> "" Or sqlFuhi <> "" Or sql1_2 <> "" Or sql1_3 <> "" Then
                    strSQL = strSQL & " OR "
                End If
                sqlADD = " ([定額給付情報].[状態フラグ] = 3"
                sqlADD = sqlADD & " AND [定額給付情報].[再発送日] >= " & CDB.To日付型(Me.d開始日) & ""
                sqlADD = sqlADD & " AND [定額給付情報].[再発送日] <= " & CDB.To日付型(Me.d終了日) & ")"
                strSQL = strSQL & sqlADD
            End If
            ' The status group is closed and the residency group opened only if at least one
            ' status box added a condition.
            If sqlPrepare <> "" Or sqlFuhi <> "" Or sql1_2 <> "" Or sql1_3 <> "" Or sqlADD <> "" Then
                strSQL = strSQL & ") AND ("
            End If
            'チェックボックスの状況によって出力する帳票を変える　End

            If Me.chk2_1.Checked = True Then
                ' For one municipality, the residency filter uses the 住区 column of the 個人2
                ' subquery joined above, which is joined only for that municipality. Elsewhere it
                ' uses 国籍区分 0 or 1.
                If dJititaiData.市区町村名 = "佐倉市" Then
                    sql2_1 = " ([個人2].[住区] = '0') "
                Else
                    sql2_1 = " ([定額給付情報].[国籍区分] = 0) "
                End If
                strSQL = strSQL & sql2_1
            End If
            If Me.chk2_2.Checked = True Then
                If sql2_1 <> "" Then
                    strSQL = strSQL & " OR "
                End If
                If dJititaiData.市区町村名 = "佐倉市" Then
                    sql2_2 = " ([個人2].[住区] = '1') "
                Else
                    sql2_2 = " ([定額給付情報].[国籍区分] = 1) "
                End If
                strSQL = strSQL & sql2_2
            End If

            If dJititaiData.市区町村コード <> "" Then
                If Me.chk3_1.Checked = True Then

                End If

                If Me.chk3_2.Checked = True Then

                End If
            End If

            ' Closes the residency group and the outer WHERE parenthesis.
            strSQL = strSQL & "))"


            '共通化新座
            If gSystemMode = 0 Then
                ' This is the eligibility filter. Mode 0 checks 定額給付額区分, with municipality
                ' variants that also admit the head of household, category 3, or a judgement
                ' history containing 1 or 2; one municipality gets no added condition. Mode 1
                ' checks 子育て給付金フラグ. The barcode branch below repeats the same rules, so any change
                ' must be made in both places.
                Select Case dJititaiData.市区町村名
                    Case "越谷市", "新座市"
                        strSQL = strSQL & " AND (" & 受給者ＤＢ物理名 & "[個人情報].[定額給付額区分] IN ('1','2') OR [個人情報].[続柄名] = '世帯主') "

                    Case "佐倉市"
                        strSQL = strSQL & " AND (" & 受給者ＤＢ物理名 & "[個人情報].[定額給付額区分] IN ('1','2','3')) "
                    Case "船橋市"
                        strSQL = strSQL & " AND (" & 受給者ＤＢ物理名 & "[個人情報].[定額給付額区分] IN ('1','2') OR ([個人情報].[臨時給付判定履歴] LIKE '%1%' OR [個人情報].[臨時給付判定履歴] LIKE '%2%')) "
                    Case "市川市"

                    Case Else
                        strSQL = strSQL & " AND (" & 受給者ＤＢ物理名 & "[個人情報].[定額給付額区分] IN ('1','2')) "
                End Select
            ElseIf gSystemMode = 1 Then
                Select Case dJititaiData.市区町村名
                    Case "船橋市"
                        strSQL = strSQL & " AND (" & 受給者ＤＢ物理名 & "[個人情報].[子育て給付金フラグ] IN ('1','2') OR ([個人情報].[子育て給付判定履歴] LIKE '%1%' OR [個人情報].[子育て給付判定履歴] LIKE '%2%')) "
                    Case Else
                        strSQL = strSQL & " AND (" & 受給者ＤＢ物理名 & "[個人情報].[子育て給付金フラグ] IN ('1','2')) "
                End Select
            End If

            ' RePrint becomes True whenever a send-number bound is entered and chkADD is
            ' unchecked. When chkADD is checked, the query is restricted to rows never sent (送付番号
            ' IS NULL) and both text boxes are ignored.
            RePrint = False
            Dim strPNo1 As String = Me.txtPNo1.Text.Trim
            Dim strPNo2 As String = Me.txtPNo2.Text.Trim
            Dim lngPNo As Long
            ' TryParse only validates; the trimmed text itself is spliced into the SQL.
            ' Non-numeric input becomes the literal NULL, and since a comparison with NULL is
            ' never true, an entry such as 'abc' makes the range match no rows.
            If strPNo1 <> "" AndAlso Not Long.TryParse(strPNo1, lngPNo) Then strPNo1 = "NULL"
            If strPNo2 <> "" AndAlso Not Long.TryParse(strPNo2, lngPNo) Then strPNo2 = "NULL"
            If Me.chkADD.Checked = True Then
                strSQL = strSQL & " AND [定額給付情報].[送付番号] IS NULL "
            Else
                If Me.txtPNo1.Text.Trim <> "" And Me.txtPNo2.Text.Trim <> "" Then
                    RePrint = True
                    ' Both bounds '0' mark a reprint with no send-number restriction, so every row
                    ' matching the other conditions is returned, sent or not.
                    If Me.txtPNo1.Text.Trim = "0" And Me.txtPNo2.Text.Trim = "0" Then

                    Else
                        strSQL = strSQL & " AND [定額給付情報].[送付番号] IS NOT NULL "
                        strSQL = strSQL & " AND ([定額給付情報].[送付番号] >= " & strPNo1
                        strSQL = strSQL & " AND [定額給付情報].[送付番号] <= " & strPNo2 & ")"
                    End If
                Else
                    ' A single bound gives an open range: only 送付番号 >= the first value, or only
                    ' 送付番号 <= the second.
                    If Me.txtPNo1.Text.Trim <> "" Then
                        RePrint = True
                        strSQL = strSQL & " AND [定額給付情報].[送付番号] IS NOT NULL "
                        strSQL = strSQL & " AND [定額給付情報].[送付番号] >= " & strPNo1
                    End If

                    If Me.txtPNo2.Text.Trim <> "" Then
                        RePrint = True
                        strSQL = strSQL & " AND [定額給付情報].[送付番号] IS NOT NULL "
                        strSQL = strSQL & " AND [定額給付情報].[送付番号] <= " & strPNo2
                    End If
                End If
            End If

            ' Batch output is ordered by payment number, then household code, then the
            ' display-order column for the mode.
            strSQL = strSQL & " ORDER BY [定額給付情報].[支給番号], "
            strSQL = strSQL & 受給者ＤＢ物理名 & "[個人情報].[世帯コード], "
            If gSystemMode = 0 Then
                strSQL = strSQL & 受給者ＤＢ物理名 & "[個人情報].[臨給表示順]"
            Else
                strSQL = strSQL & 受給者ＤＢ物理名 & "[個人情報].[子育表示順]"
            End If
        Else
            strSQL = strSQL & " WHERE ("
            strSQL = strSQL & " ([定額給付情報].[種別コード] = " & gSystemMode & ") "
            ' In the barcode lookup, the value is quoted with single quotes doubled, and a fixed
            ' set of statuses replaces the checkbox choices. RePrint is not changed in this
            ' branch, so it keeps whatever value it already had.
            strSQL = strSQL & " AND ([定額給付情報].[バーコード] ='" & Replace(pバーコード, "'", "''") & "')"
            strSQL = strSQL & " AND ([定額給付情報].[状態フラグ] = 1 OR [定額給付情報].[状態フラグ] = 2"
            strSQL = strSQL & " OR [定額給付情報].[状態フラグ] = 3"
            strSQL = strSQL & " OR ([定額給付情報].[状態フラグ] = 5 AND [定額給付情報].[審査結果] = 1)"
            strSQL = strSQL & " OR ([定額給付情報].[状態フラグ] = 3 AND [定額給付情報].[審査結果] = 1)"
            strSQL = strSQL & " OR ([定額給付情報].[状態フラグ] = 8 AND [定額給付情報].[振込み結果] = 1)))"

            If gSystemMode = 0 Then
                '共通化新座
                Select Case dJititaiData.市区町村名
                    Case "越谷市", "新座市"
                        strSQL = strSQL & " AND (" & 受給者ＤＢ物理名 & "[個人情報].[定額給付額区分] IN ('1','2') OR [個人情報].[続柄名] = '世帯主') "
                    Case "佐倉市"
                        strSQL = strSQL & " AND (" & 受給者ＤＢ物理名 & "[個人情報].[定額給付額区分] IN ('1','2','3')) "
                    Case "船橋市"
                        strSQL = strSQL & " AND (" & 受給者ＤＢ物理名 & "[個人情報].[定額給付額区分] IN ('1','2') OR ([個人情報].[臨時給付判定履歴] LIKE '%1%' OR [個人情報].[臨時給付判定履歴] LIKE '%2%')) "
                    Case "市川市"

                    Case Else
                        strSQL = strSQL & " AND (" & 受給者ＤＢ物理名 & "[個人情報].[定額給付額区分] IN ('1','2')) "
                End Select
            ElseIf gSystemMode = 1 Then
                Select Case dJititaiData.市区町村名
                    Case "船橋市"
                        strSQL = strSQL & " AND (" & 受給者ＤＢ物理名 & "[個人情報].[子育て給付金フラグ] IN ('1','2') OR ([個人情報].[子育て給付判定履歴] LIKE '%1%' OR [個人情報].[子育て給付判定履歴] LIKE '%2%')) "
                    Case Else
                        strSQL = strSQL & " AND (" & 受給者ＤＢ物理名 & "[個人情報].[子育て給付金フラグ] IN ('1','2')) "
                End Select
            End If

            ' Only the display-order column is used here, since every row matches the one barcode.
            strSQL = strSQL & " ORDER BY "
            If gSystemMode = 0 Then
                strSQL = strSQL & 受給者ＤＢ物理名 & "[個人情報].[臨給表示順]"
            Else
                strSQL = strSQL & 受給者ＤＢ物理名 & "[個人情報].[子育表示順]"
            End If
        End If

        lngIndex = -1
        ' dKyuufuData is emptied here and not filled in this method; it only supplies the upper
        ' bound -1 used by the scan below.
        ReDim dKyuufuData(lngIndex)
        blnRet = データ抽出(strSQL, mobjRecordSet, 9600)

        If blnRet = True Then
            With mobjRecordSet
                Do Until .EOF = True
                    ' UBound stays -1, so each row sets lngIndex to 0 and the Exit Do is not
                    ' reached. The loop reads to EOF, leaving lngIndex at 0 when at least one row
                    ' exists and at -1 when there are none.
                    lngIndex = UBound(dKyuufuData) + 1
                    If lngIndex > 0 Then
                        Exit Do
                    End If
                    .MoveNext()
                Loop
            End With
        End If

        ' A query failure and an empty result are handled the same way: ErrorMSG is set, the
        ' progress message is cleared and False is returned.
        If blnRet = False Or lngIndex = -1 Then
            ErrorMSG = "該当する給付情報が取得できませんでした"
            Me.job_msg.Text = ""
            blnRet = False
            Return blnRet
        End If

        ' On success, mobjRecordSet is left open and has been read to its end by the scan above.
        Return blnRet

    End Function


End Class
