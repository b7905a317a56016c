' Gathers everything a decision or payment notice printout needs into the form's shared state
' before anything is printed. GetPrintData first reads municipality settings into dJititaiData and
' the server clock into dServerNow, then the round number and period values. Only then does it
' build the main query, because the municipality name read first decides which extra columns are
' selected and later read per row. The main query follows the screen's filter controls, or targets
' one barcode when pバーコード is set. Each row becomes a KYUUFU_DATA in dKyuufuData, pRecordCount is
' set, and failures surface through ErrorMSG with a False result.
Imports System.Runtime.InteropServices
Imports EC_V2
Imports GrapeCity.Win.BaseGrid.Editors

Partial Public Class frm交付決定書印刷
    Inherits frm受付系画面ベース

#Region " プライベート関数群 "

    ''' <summary>
    ''' Returns True only when every query succeeds and at least one benefit row is read. A failed
    ''' settings lookup exits early with False. Any exception is reported and also yields False.
    ''' </summary>
    Private Function GetPrintData() As Boolean
        Dim bOK As Boolean = False
        Dim sKokuseki As String = ""
        Dim sState As String = ""
        Dim sSQL As String = ""
        Dim sSelect As String = ""
        Dim lngLine As Integer
        ' Cleared at the start so the empty-result check near the end only sees error text
        ' produced during this call.
        mstrエラー内容 = String.Empty

        Try

            '自治体情報の取得
            sSQL = "SELECT"
            sSQL += " GetDate()AS[サーバー日時],キー１"
            sSQL += ",翻訳１"
            sSQL += " FROM"
            sSQL += " v項目名_自治体"
            sSQL += " ORDER BY キー１"
            bOK = データ抽出(sSQL, mobjRecordSet, 30)
            If bOK = True Then
                With mobjRecordSet
                    Do While Not .EOF
                        ' Each row is matched by its key value 1 to 6 and fills one municipality
                        ' setting. Rows with other keys are ignored, and a repeated key overwrites
                        ' the earlier value.
                        If .Fields("キー１").Value = 1 Then
                            dJititaiData.市区町村名 = (NullToSpace(.Fields("翻訳１").Value)).ToString
                        End If
                        If .Fields("キー１").Value = 2 Then
                            dJititaiData.市区町村長氏名 = (NullToSpace(.Fields("翻訳１").Value)).ToString
                        End If
                        If .Fields("キー１").Value = 3 Then
                            dJititaiData.市区町村長役職 = (NullToSpace(.Fields("翻訳１").Value)).ToString
                        End If
                        If .Fields("キー１").Value = 4 Then
                            dJititaiData.申請期限日 = (NullToSpace(.Fields("翻訳１").Value)).ToString
                        End If
                        If .Fields("キー１").Value = 5 Then
                            dJititaiData.問合せ先 = (NullToSpace(.Fields("翻訳１").Value)).ToString
                        End If
                        If .Fields("キー１").Value = 6 Then
                            dJititaiData.問合せ先電話 = (NullToSpace(.Fields("翻訳１").Value)).ToString
                        End If
                        ' Written on every row, so it ends up holding the last row's server time.
                        ' If the view returns no rows, dServerNow keeps whatever value it had
                        ' before.
                        dServerNow = IIf(IsDBNull(.Fields("サーバー日時").Value), DateTime.MinValue, CDate(.Fields("サーバー日時").Value))
                        .MoveNext()
                    Loop
                    .Close()
                End With
            Else
                Me.ErrorMSG = "自治体情報が取得できませんでした"
                GetPrintData = bOK
                Exit Function
            End If

            '回数の取得()
            sSQL = "SELECT"
            sSQL += " 翻訳２, 属性１, 属性２"
            sSQL += " FROM 項目名 "
            sSQL += " WHERE 項目種別コード = '66'"
            ' Other modes add no key filter, so several rows can match. The loop then leaves the
            ' last row's values in d回数, d期間1 and d期間2.
            If gSystemMode = cSystemMode.Teigaku Then
                sSQL += " AND キー１ = '1'"
            ElseIf gSystemMode = cSystemMode.S_Kodomo Then
                sSQL += " AND キー１ = '2'"
            End If
            bOK = データ抽出(sSQL, mobjRecordSet, 30)
            If bOK = True Then
                With mobjRecordSet
                    Do While Not .EOF
                        d回数 = (NullToSpace(.Fields("翻訳２").Value)).ToString
                        d期間1 = (NullToSpace(.Fields("属性１").Value)).ToString
                        d期間2 = (NullToSpace(.Fields("属性２").Value)).ToString
                        .MoveNext()
                    Loop
                    .Close()
                End With
            Else
                Me.ErrorMSG = "回数情報が取得できませんでした"
                GetPrintData = bOK
                Exit Function
            End If

            '取得条件別（バーコードがあれば個別）SQL生成
            If pバーコード = "" Then
                'データの個数を取得するSQL
                sSelect = ""
                sSelect += "SELECT "
                sSelect += "a.世帯コード, a.代表者番号, a.支給番号, a.給付額計, a.振込み日, a.バーコード, a.世帯人数, "
                sSelect += "a.審査日, a.振込み予定日, a.受付日, b.支給方法区分,  b.口座種類コード, "
                sSelect += "b.口座番号, b.口座名義人カナ, b.金融機関コード, b.支店コード, "
                ' Bank and branch names are selected only when d支給 is 0. The matching LEFT JOIN on
                ' 銀行マスタ is added under the same condition further down.
                If d支給 = 0 Then
                    sSelect += " c.銀行名, c.支店名, "
                End If
                sSelect += "d.漢字氏名, d.カナ氏名, d.生年月日, d.続柄コード, d.続柄名, d.通称名漢字, d.送付先宛名, "
                sSelect += "d.送付先郵便番号, d.送付先住所１, d.送付先住所２, d.送付先住所コード, "
                sSelect += "d.異動先郵便番号, d.異動先住所１, d.異動先住所２, d.異動先住所コード, "
                sSelect += "d.現住所郵便番号, d.現住所１, d.現住所２, d.現住所住所コード, d.個人番号, "
                sSelect += "d.定額給付額区分, d.子育て給付金フラグ, d.定額給付辞退フラグ, d.子育て給付辞退フラグ "
                ' Extra columns depend on the municipality name read earlier. The row loop reads
                ' these same columns under matching conditions, so the two places must be changed
                ' together.
                Select Case dJititaiData.市区町村名
                    Case "佐倉市"
                        sSelect += ",d.[基準日住所１],d.[基準日住所２], d.本世帯コード "
                        sSelect += ",d.[住民区分] "
                    Case "船橋市"
                        If gSystemMode = cSystemMode.Teigaku Then
                            sSelect += "," + RQ物理名 + "ASFN_税非課(d.[被扶養者フラグ],d.[税区分],d.[定額給付額区分]) as 不支給区分 "
                            sSelect += ",申請書シーケンス番号 "
                            sSelect += ",d.送付先カナ "
                        End If
                End Select
                If dJititaiData.市区町村名 <> "市川市" Then
                    sSelect += ", d.[前年障害支払確認]"
                End If
                sSelect += " FROM "
                ' With the not-issued notice option, a LEFT JOIN keeps households that have no
                ' 振込情報 row. The row loop then fills the bank fields with placeholders instead of
                ' reading them.
                If 不交付通知出力 = True Then
                    sSelect += "((" + 受付ＤＢ物理名 + "定額給付情報 a LEFT JOIN " + 受付ＤＢ物理名 + "振込情報 b "
                Else
                    sSelect += "((" + 受付ＤＢ物理名 + "定額給付情報 a INNER JOIN " + 受付ＤＢ物理名 + "振込情報 b "
                End If
                sSelect += " ON a.世帯コード = b.世帯コード AND a.種別コード = b.種別コード AND a.国籍区分 = b.国籍区分) "
                sSelect += " INNER JOIN "
                sSelect += " " + 受給者ＤＢ物理名 + "個人情報 d "
                sSelect += " ON a.代表者番号 = d.個人番号)"
                If d支給 = 0 Then
                    sSelect += " LEFT JOIN "
                    sSelect += " " + 受付ＤＢ物理名 + "銀行マスタ c "
                    sSelect += " ON b.金融機関コード = CAST(c.銀行コード AS smallint) AND b.支店コード = CAST(c.支店コード AS int) "
                End If
                ' gSystemMode is concatenated as its numeric value, which limits the rows to the
                ' current benefit type.
                sSelect += " WHERE (a.種別コード = " & gSystemMode & ")"
                sSelect += " AND ("
                ' sKokuseki only records whether the first nationality term was added, so that an
                ' OR is placed between the two. With both boxes checked, the result is (a.国籍区分 = 0
                ' OR a.国籍区分 = 1).
                If chk2_1.Checked = True Then
                    sKokuseki = "a.国籍区分 = 0"
                    sSelect += sKokuseki
                End If
                If chk2_2.Checked = True Then
                    If sKokuseki <> "" Then
                        sSelect += " OR "
                    End If
                    sSelect += "a.国籍区分 = 1"
                End If
                sSelect += ")"
                ' The option buttons choose which date column is filtered. Both bounds are
                ' inclusive, and rows where that date is NULL are excluded.
                If optType2_1.Checked = True Then
                    sSelect += " AND (a.審査日 >= " + To日付型(d開始日) + " AND a.審査日 <= " + To日付型(d終了日) + ")"
                    sSelect += " AND (a.審査日 Is Not NULL)"
                ElseIf optType2_2.Checked = True Then
                    If optType1_1.Checked = True Then
                        sSelect += " AND (a.振込み予定日 >= " + To日付型(d開始日) + " AND a.振込み予定日 <= " + To日付型(d終了日) + ")"
                        sSelect += " AND (a.振込み予定日 Is Not NULL)"
                    ElseIf optType1_2.Checked = True Then
                        sSelect += " AND (a.振込み日 >= " + To日付型(d開始日) + " AND a.振込み日 <= " + To日付型(d終了日) + ")"
                        sSelect += " AND (a.振込み日 Is Not NULL)"
                    End If
                ElseIf optType2_3.Checked = True Then
                    sSelect += " AND (a.口座情報登録日 >= " + To日付型(d開始日) + " AND a.口座情報登録日 <= " + To日付型(d終了日) + ")"
                    sSelect += " AND (a.口座情報登録日 Is Not NULL)"
                End If
                '最終 17/01/27 給付方法条件を外した場合は支給自体されないのでここでは給付方法で絞る
                If optType4.Checked = False Then
                    If d支給 = 0 Then
                        sSelect += " AND b.支給方法区分 IN (1,2)"
                    ElseIf d支給 = 2 Then
                        sSelect += " AND b.支給方法区分 = 3"
                    End If
                End If
                ' On a first print, rows already handled are skipped. Layout 0 excludes rows that
                ' already have a scheduled transfer date, and layout 1 excludes rows whose payment
                ' notice has already been sent.
                If dRePrint = False Then
                    If dレイアウト = 0 Then
                        sSelect += " AND a.振込み予定日 Is Null"
                    ElseIf dレイアウト = 1 Then
                        sSelect += " AND a.支給通知書発送日 Is Null"
                    End If
                End If
                sSQL = ""
                sSQL = sSelect
                ' Each checkbox appends comma-terminated status codes. For example, chk1_1 plus
                ' chk1_3 gives "6,1,3,", and trimming the last character yields IN (6,1,3).
                If chk1_1.Checked = True Then   '支給対象者は必ず処理をしているので全て排除出来る(住民基本のみ)
                    sState = "6,"           '支給可
                End If
                If chk1_4.Checked = True Then
                    sState += "7,"          '事後申請
                End If
                If chk1_3.Checked = True Then
                    sState += "1,3,"        '保留者は保留・手入力も含める
                End If
                If chk1_6.Checked = True Then
                    sState += "5,"          '審査者は審査済(支給可能扱い)も含める
                End If
                If dRePrint = True Then         '再印刷は全てのデータで...（＝どんな状態でも）
                    sState += "50, 52, 53," '口座情報確認依頼者,口座情報登録者,口座情報強制登録は排除しない
                End If
                ' When no status checkbox and no reprint flag is set, sState stays empty and no
                ' status filter is added at all.
                If sState <> "" Then
                    ' Error-handling reissue adds status 8 rows whose transfer result is not 1.
                    ' This is ORed with the selected status list.
                    If chk1_2.Checked = True Then
                        '過誤処理も再発行
                        sSQL += " AND (a.状態フラグ IN (" & sState.Substring(0, sState.Length - 1) + ") OR (a.状態フラグ = 8 AND a.振込み結果 <> 1))"
                    Else
                        ' When reviewed rows are requested, the review result must not be 1. This
                        ' condition applies to the whole status list, not only to status 5.
                        If chk1_6.Checked = True Then
                            sSQL += " AND (a.状態フラグ IN (" + sState.Substring(0, sState.Length - 1) + ") AND a.審査結果 <> 1)"
                        Else
                            sSQL += " AND (a.状態フラグ IN (" & sState.Substring(0, sState.Length - 1) + "))"
                        End If
                    End If
                End If
            Else
                'データの個数を取得するSQL
                sSelect = ""
                ' The barcode path ignores the date, nationality and status controls. It also
                ' selects a.国籍区分 and always uses an INNER JOIN to 振込情報.
                sSelect += "SELECT "
                sSelect += "a.世帯コード, a.国籍区分, a.代表者番号, a.支給番号, a.給付額計, a.振込み日, a.バーコード, a.世帯人数, "
                sSelect += "a.審査日, a.振込み予定日, a.受付日, b.支給方法区分,  b.口座種類コード, "
                sSelect += "b.口座番号, b.口座名義人カナ, b.金融機関コード, b.支店コード, "
                If d支給 = 0 Then
                    sSelect += " c.銀行名, c.支店名, "
                End If
                sSelect += "d.漢字氏名, d.カナ氏名, d.生年月日, d.続柄コード, d.続柄名, d.通称名漢字, d.送付先宛名, "
                sSelect += "d.送付先郵便番号, d.送付先住所１, d.送付先住所２, d.送付先住所コード, "
                sSelect += "d.異動先郵便番号, d.異動先住所１, d.異動先住所２, d.異動先住所コード, "
                sSelect += "d.現住所郵便番号, d.現住所１, d.現住所２, d.個人番号, d.現住所住所コード, "
                sSelect += "d.定額給付額区分, d.子育て給付金フラグ, d.定額給付辞退フラグ, d.子育て給付辞退フラグ "
                Select Case dJititaiData.市区町村名
                    ' Both municipalities get the reference-date address columns, but the row loop
                    ' reads them only for the first one.
                    Case "佐倉市", "富士宮市"
                        sSelect += ",d.[基準日住所１],d.[基準日住所２], d.本世帯コード  "
                        If dJititaiData.市区町村名 = "佐倉市" Then
                            sSelect += ",d.[住民区分] "
                        End If
                    Case "船橋市"
                        If gSystemMode = cSystemMode.Teigaku Then
                            sSelect += "," + RQ物理名 + "ASFN_税非課(d.[被扶養者フラグ],d.[税区分],d.[定額給付額区分]) as 不支給区分 "
                            sSelect += ",申請書シーケンス番号 "
                            sSelect += ",d.送付先カナ "
                        End If
                End Select
                If dJititaiData.市区町村名 <> "市川市" Then
                    sSelect += ", d.[前年障害支払確認]"
                End If
                sSelect += " FROM "
                sSelect += "((" + 受付ＤＢ物理名 + "定額給付情報 a INNER JOIN " + 受付ＤＢ物理名 + "振込情報 b "
                sSelect += " ON a.世帯コード = b.世帯コード AND a.種別コード = b.種別コード AND a.国籍区分 = b.国籍区分) "
                sSelect += " INNER JOIN "
                sSelect += " " + 受給者ＤＢ物理名 + "個人情報 d "
                sSelect += " ON a.代表者番号 = d.個人番号)"
                If d支給 = 0 Then
                    sSelect += " LEFT JOIN "
                    sSelect += " " + 受付ＤＢ物理名 + "銀行マスタ c "
                    sSelect += " ON b.金融機関コード = CAST(c.銀行コード AS smallint) AND b.支店コード = CAST(c.支店コード AS int) "
                End If
                sSQL = sSelect
                sSQL += " WHERE ("
                sSQL += " (a.種別コード = " & gSystemMode & ") "
                ' Single quotes in the barcode are doubled so that the value stays inside the SQL
                ' string literal.
                sSQL += " AND (a.バーコード ='" + pバーコード.Replace("'", "''") + "')"
                ' The WHERE parenthesis opened above is closed inside each layout branch. Layout 0
                ' needs status 5 with review result 0.
                If dレイアウト = 0 Then
                    '交付決定書
                    sSQL += " AND (a.状態フラグ = 5 AND a.審査結果 = 0))"
                ElseIf dレイアウト = 1 Then
                    '支給通知書
                    sSQL += " AND (b.支給方法区分 ='" & p支給区分 & "')"
                    ' Layout 1 matches status 6, 7 or 8 and the payment method in p支給区分. On
                    ' reprint, statuses 50, 52 and 53 are also allowed.
                    sSQL += " AND ((a.状態フラグ > 5 AND a.状態フラグ < 9)"
                    If dRePrint = True Then
                        sSQL += " OR a.状態フラグ IN (50, 52, 53)"
                    End If
                    sSQL += "))"
                End If
            End If

            ' -1 marks "no rows read". lngLine then holds the zero-based index of the last stored
            ' record.
            lngLine = -1
            ' Cleared so that records from an earlier call do not mix with this result set.
            dKyuufuData.Clear()
            job_msg.Text = "出力データ取得開始..."
            ' DoEvents lets the status label repaint before the long query blocks the UI thread.
            Application.DoEvents()

            mstrエラー内容 = ""

            bOK = データ抽出(sSQL, mobjRecordSet, 9600)
            If bOK = True Then
                With mobjRecordSet
                    Do While Not .EOF
                        lngLine += 1
                        Dim dtlKyuufuData As New KYUUFU_DATA
                        dtlKyuufuData.バーコード = (NullToSpace(.Fields("バーコード").Value)).ToString
                        dtlKyuufuData.世帯コード = IIf(IsDBNull(.Fields("世帯コード").Value), 0, .Fields("世帯コード").Value)
                        dtlKyuufuData.代表者番号 = IIf(IsDBNull(.Fields("代表者番号").Value), 0, .Fields("代表者番号").Value)
                        dtlKyuufuData.支給番号 = IIf(IsDBNull(.Fields("支給番号").Value), 0, .Fields("支給番号").Value)
                        dtlKyuufuData.給付額計 = IIf(IsDBNull(.Fields("給付額計").Value), 0, .Fields("給付額計").Value)
                        dtlKyuufuData.世帯人数 = Val(.Fields("世帯人数").Value)
                        If IsDBNull(.Fields("振込み日").Value) = False Then
                            ' Each date is stored in era format using the pattern gy年M月d日. A NULL
                            ' date leaves that field at its default value.
                            dtlKyuufuData.振込み日 = C日付.和暦変換(.Fields("振込み日").Value, "gy年M月d日")
                        End If
                        If IsDBNull(.Fields("振込み予定日").Value) = False Then
                            dtlKyuufuData.振込予定日 = C日付.和暦変換(.Fields("振込み予定日").Value, "gy年M月d日")
                        End If
                        If IsDBNull(.Fields("審査日").Value) = False Then
                            dtlKyuufuData.審査日 = C日付.和暦変換(.Fields("審査日").Value, "gy年M月d日")
                        End If
                        If IsDBNull(.Fields("受付日").Value) = False Then
                            dtlKyuufuData.受付日 = C日付.和暦変換(.Fields("受付日").Value, "gy年M月d日")
                        End If

                        dtlKyuufuData.支給方法区分 = (NullToSpace(.Fields("支給方法区分").Value)).ToString
                        ' Real bank details are read only when bank columns were selected and the
                        ' not-issued notice option is off. In every other case each bank field
                        ' gets a full-width space placeholder.
                        If d支給 = 0 And 不交付通知出力 = False Then
                            dtlKyuufuData.金融機関名 = (NullToSpace(.Fields("銀行名").Value)).ToString
                            dtlKyuufuData.支店名 = (NullToSpace(.Fields("支店名").Value)).ToString
                            dtlKyuufuData.金融機関コード = (NullToSpace(.Fields("金融機関コード").Value)).ToString
                            dtlKyuufuData.支店コード = (NullToSpace(.Fields("支店コード").Value)).ToString
                            dtlKyuufuData.口座番号 = (NullToSpace(.Fields("口座番号").Value)).ToString
                            dtlKyuufuData.口座名義人カナ = (NullToSpace(.Fields("口座名義人カナ").Value)).ToString
                            ' A blank account-holder kana is replaced with the same full-width
                            ' space placeholder used for the other bank fields.
                            If (dtlKyuufuData.口座名義人カナ.Trim = "") Then
                                dtlKyuufuData.口座名義人カナ = "　"
                            End If
                        Else
                            dtlKyuufuData.金融機関名 = "　"
                            dtlKyuufuData.支店名 = "　"
                            dtlKyuufuData.金融機関コード = "　"
                            dtlKyuufuData.支店コード = "　"
                            dtlKyuufuData.口座番号 = "　"
                            dtlKyuufuData.口座名義人カナ = "　"
                        End If

                        dtlKyuufuData.口座種類コード = IIf(IsDBNull(.Fields("口座種類コード").Value), 0, .Fields("口座種類コード").Value)
                        ' The kanji name is used when present, otherwise the kana name. For one
                        ' municipality, a non-empty alias name overrides both.
                        If (NullToSpace(.Fields("漢字氏名").Value)).ToString <> "" Then
                            dtlKyuufuData.氏名 = (NullToSpace(.Fields("漢字氏名").Value)).ToString
                        Else
                            dtlKyuufuData.氏名 = (NullToSpace(.Fields("カナ氏名").Value)).ToString
                        End If
                        If dJititaiData.市区町村名 = "佐倉市" Then
                            If (NullToSpace(.Fields("通称名漢字").Value)).ToString <> "" Then
                                dtlKyuufuData.氏名 = (NullToSpace(.Fields("通称名漢字").Value)).ToString
                            End If
                        End If
                        ' The recipient name falls back to the resident's own name when the
                        ' mailing name is blank.
                        If (NullToSpace(.Fields("送付先宛名").Value)).Trim() <> "" Then
                            dtlKyuufuData.送付先氏名 = gobjDBRelate.GetDBString(.Fields("送付先宛名").Value)
                        Else
                            dtlKyuufuData.送付先氏名 = dtlKyuufuData.氏名
                        End If
                        ' The birth date is kept twice: as era text for display and as yyyy/MM/dd
                        ' in 生年月日値.
                        dtlKyuufuData.生年月日 = C日付.和暦変換(.Fields("生年月日").Value, "gy年M月d日")
                        dtlKyuufuData.生年月日値 = C日付.西暦変換(.Fields("生年月日").Value, "yyyy/MM/dd")
                        dtlKyuufuData.続柄コード = (NullToSpace(.Fields("続柄コード").Value)).ToString
                        dtlKyuufuData.続柄名 = (NullToSpace(.Fields("続柄名").Value)).ToString
                        ' A personal number that CLng cannot convert raises an exception, which
                        ' the Catch below turns into a False result.
                        dtlKyuufuData.個人番号 = CLng((NullToSpace(.Fields("個人番号").Value)).ToString)
                        ' The mailing address wins, then the moved-to address, then the current
                        ' address. 市内外 is 1 for the first two sources and 0 for the current
                        ' address.
                        If (NullToSpace(.Fields("送付先住所１").Value)).ToString.Trim <> "" Then
                            ' Val then Format pads the postal code to seven digits. For example,
                            ' 60001 becomes "0060001", and NULL becomes "0000000".
                            dtlKyuufuData.郵便番号 = Format(If(IsDBNull(.Fields("送付先郵便番号").Value), 0, Val(.Fields("送付先郵便番号").Value)), "0000000")
                            dtlKyuufuData.住所１ = (NullToSpace(.Fields("送付先住所１").Value)).ToString
                            dtlKyuufuData.住所２ = (NullToSpace(.Fields("送付先住所２").Value)).ToString
                            dtlKyuufuData.住所コード = (NullToSpace(.Fields("送付先住所コード").Value)).ToString
                            dtlKyuufuData.市内外 = 1
                        ElseIf (NullToSpace(.Fields("異動先住所１").Value)).ToString.Trim <> "" Then
                            dtlKyuufuData.郵便番号 = Format(If(IsDBNull(.Fields("異動先郵便番号").Value), 0, Val(.Fields("異動先郵便番号").Value)), "0000000")
                            dtlKyuufuData.住所１ = (NullToSpace(.Fields("異動先住所１").Value)).ToString
                            dtlKyuufuData.住所２ = (NullToSpace(.Fields("異動先住所２").Value)).ToString
                            dtlKyuufuData.住所コード = (NullToSpace(.Fields("異動先住所コード").Value)).ToString
                            dtlKyuufuData.市内外 = 1
                        Else
                            dtlKyuufuData.郵便番号 = Format(If(IsDBNull(.Fields("現住所郵便番号").Value), 0, Val(.Fields("現住所郵便番号").Value)), "0000000")
                            ' Only the current-address branch passes through append市区町村. The other
                            ' two address sources are stored as read.
                            dtlKyuufuData.住所１ = append市区町村((NullToSpace(.Fields("現住所１").Value)).ToString)
                            dtlKyuufuData.住所２ = (NullToSpace(.Fields("現住所２").Value)).ToString
                            dtlKyuufuData.住所コード = (NullToSpace(.Fields("現住所住所コード").Value)).ToString
                            dtlKyuufuData.市内外 = 0
                        End If
                        ' These columns exist only because the query selected them for this
                        ' municipality name. Reading them for another name would fail.
                        Select Case dJititaiData.市区町村名
                            Case "佐倉市"
                                dtlKyuufuData.基準日住所１ = append市区町村((NullToSpace(.Fields("基準日住所１").Value)).ToString)
                                dtlKyuufuData.基準日住所２ = (NullToSpace(.Fields("基準日住所２").Value)).ToString
                                dtlKyuufuData.本世帯コード = (NullToSpace(.Fields("本世帯コード").Value)).ToString
                                dtlKyuufuData.住民区分 = (NullToZero(.Fields("住民区分").Value)).ToString
                        End Select

                        ' The benefit mode decides which classification and decline-flag columns
                        ' feed 給付額区分 and 辞退フラグ.
                        If gSystemMode = cSystemMode.Teigaku Then
                            dtlKyuufuData.給付額区分 = IIf(IsDBNull(.Fields("定額給付額区分").Value), 0, .Fields("定額給付額区分").Value)
                            dtlKyuufuData.辞退フラグ = Val((NullToSpace(.Fields("定額給付辞退フラグ").Value)).ToString)
                            ' This column was selected for every municipality name except one, so
                            ' the same exception applies here.
                            If dJititaiData.市区町村名 <> "市川市" Then
                                dtlKyuufuData.前年障害支払確認 = (NullToSpace(.Fields("前年障害支払確認").Value)).ToString
                            End If
                            If dJititaiData.市区町村名 = "船橋市" Then
                                dtlKyuufuData.申請加算情報 = (NullToSpace(.Fields("申請書シーケンス番号").Value)).ToString
                            End If
                        Else
                            dtlKyuufuData.給付額区分 = IIf(IsDBNull(.Fields("子育て給付金フラグ").Value), 0, .Fields("子育て給付金フラグ").Value)
                            dtlKyuufuData.辞退フラグ = Val((NullToSpace(.Fields("子育て給付辞退フラグ").Value)).ToString)
                        End If
                        If Me.chkCSV.Checked = False And Me.chkPDF.Checked = False Then
                            ' The cap applies only to direct printing, not to CSV or PDF output.
                            ' The test runs before Add, so the loop stops with 5,000 records in
                            ' dKyuufuData and the function still returns True.
                            If lngLine > 4999 Then
                                ShowErrorMessageCommon("一度に印刷できるのは5,000件までです。それ以上は複数回に分けて印刷してください")
                                ' For example, the 5,001st row raises lngLine to 5000.
                                ' Decrementing it back to 4999 keeps it equal to the index of the
                                ' last stored record.
                                lngLine -= 1
                                Exit Do
                            End If
                        End If
                        dKyuufuData.Add(dtlKyuufuData)
                        ' The label shows lngLine, the zero-based index, so the first record is
                        ' shown as 0.
                        job_msg.Text = "出力データ取得中(" & lngLine & "件)..."
                        Application.DoEvents()
                        .MoveNext()
                    Loop
                    .Close()
                    ' pRecordCount receives the last index rather than the count. Three rows give
                    ' 2.
                    pRecordCount = lngLine
                End With
            Else
                ' A failed extraction leaves lngLine at -1, so this message is replaced just
                ' below.
                Me.ErrorMSG = "給付情報が取得できませんでした"
            End If

            ' When no row was read, any error text set since it was cleared before the main query
            ' takes priority over the generic not-found message. Either way the result is False.
            If lngLine = -1 Then
                If Me.mstrエラー内容.Trim <> "" Then
                    Me.ErrorMSG = Me.mstrエラー内容
                Else
                    Me.ErrorMSG = "該当する給付情報が取得できませんでした"
                End If
                bOK = False
            End If

            GetPrintData = bOK

        Catch oExcept As Exception
            ' The SQL text is added to the detail message whenever one has been built, so the
            ' statement that failed can be seen.
            If String.IsNullOrEmpty(sSQL) = False Then
                ShowErrorMessageException("印刷情報取得時にエラーが発生しました", oExcept.Message & " SQL=" & sSQL, cTitle, MessageBoxIcon.Error)
            Else
                ShowErrorMessageException("印刷情報取得時にエラーが発生しました", oExcept.Message, cTitle, MessageBoxIcon.Error)
            End If
            GetPrintData = False
        End Try

    End Function

#End Region

End Class
