Partial Public Class frm申請書印刷
    Inherits frm受付系画面ベース

    Private mFontName As String = ""
    Private LabelPrinterName As String = ""
    ''' <summary>
    ''' Reference date for every age in MakePrintData2. Only SetgDateDatum sets it, so it must run
    ''' first; otherwise the default Date value is used.
    ''' </summary>
    Private gDateDatum As Date

    Private Sub SetgDateDatum()
        gDateDatum = gobjDBRelate.GetDateDatum()
    End Sub

    Private Sub 人数分確保(ByRef p As PRINT_DATA, ByVal n As Integer)
        ' Clone gives each per-person field its own array, so writing one person's name never
        ' changes another field that started from the same empty array.
        Dim s() As String = Enumerable.Repeat("", n).ToArray()
        p.氏名 = s.Clone() : p.カナ氏名 = s.Clone() : p.続柄 = s.Clone() : p.生年月日 = s.Clone() : p.生年月日値 = s.Clone() : p.性別 = s.Clone()
        p.給付額 = s.Clone() : p.給付額値 = s.Clone() : p.年齢 = s.Clone() : p.給付対象 = s.Clone() : p.個人国籍区分 = s.Clone() : p.加算フラグ = s.Clone()
        p.加算対象番号 = s.Clone() : p.個人番号 = s.Clone() : p.扶養主フラグ = s.Clone() : p.被扶養者フラグ = s.Clone() : p.課税状況 = s.Clone()
        p.個人在留資格 = s.Clone() : p.個人住民区分 = s.Clone() : p.H27支給状況 = s.Clone()
        ' ReDim to n - 1 gives these three arrays n elements, matching the n slots of the string
        ' arrays above.
        ReDim p.対象者(n - 1), p.高齢者向け給付金受給(n - 1), p.遺族障害年金受給(n - 1)
    End Sub

    ''' <summary>GetPrintData2 の抽出結果(世帯ごとに並んだ個人の行)から世帯ごとの印刷データを作ります。</summary>
    Private Sub MakePrintData2()
        Dim lst As New List(Of PRINT_DATA), p As PRINT_DATA = Nothing, j As Integer, cnt As Integer
        With mobjRecordSet
            ' Walks rows already ordered by household. A household starts whenever the code
            ' differs from the last list entry, so rows of one household that are not adjacent
            ' produce a second entry.
            .MoveFirst()
            Do Until .EOF
                Dim 世帯 As Long = gobjDBRelate.GetDBLong(.Fields("世帯コード").Value)
                If lst.Count = 0 OrElse lst(lst.Count - 1).世帯コード <> 世帯 Then
                    ' Every household gets PMaxCnt + DaihyoCnt + 100 person slots. More named
                    ' people than that would index past the arrays.
                    p = New PRINT_DATA
                    人数分確保(p, PMaxCnt + DaihyoCnt + 100)
                    j = 0
                    p.世帯コード = 世帯
                    p.バーコード = gobjDBRelate.GetDBString(.Fields("バーコード").Value)
                    p.照会番号 = p.バーコード
                    p.代表者番号 = gobjDBRelate.GetDBString(.Fields("代表者番号").Value)
                    p.送付番号 = gobjDBRelate.GetDBInteger(.Fields("送付番号").Value, 0)
                    p.再送付番号 = gobjDBRelate.GetDBInteger(.Fields("再送付番号").Value, 0)
                    p.国籍区分 = gobjDBRelate.GetDBInteger(.Fields("国籍区分").Value, 0)
                    p.住民区分 = gobjDBRelate.GetDBInteger(.Fields("住民区分").Value, 0)
                    p.発送日 = C日付.和暦変換(d発送日, "gy年M月d日")
                    p.審査日時 = gobjDBRelate.GetDBDate(.Fields("審査日時").Value)
                    Dim 不備 As Integer = gobjDBRelate.GetDBInteger(.Fields("出力不備理由").Value, 0)
                    p.不備理由内容 = If(dFubiData Is Nothing, "", dFubiData.Where(Function(f) f.不備理由 = 不備).Select(Function(f) f.不備理由内容).FirstOrDefault())
                    p.郵便番号 = Format(Val(gobjDBRelate.GetDBString(.Fields("郵便番号").Value)), "000-0000")
                    p.現住所郵便番号 = gobjDBRelate.GetDBString(.Fields("現住所郵便番号").Value)
                    p.住所コード = gobjDBRelate.GetDBString(.Fields("住所コード").Value)
                    Dim 住所１ As String = gobjDBRelate.GetDBString(.Fields("住所１").Value), 住所２ As String = gobjDBRelate.GetDBString(.Fields("住所２").Value)
                    If bln住所市名付加 AndAlso chkCName.Checked AndAlso Not 住所１.StartsWith(dJititaiData.市区町村名) Then 住所１ = dJititaiData.市区町村名 & 住所１
                    p.CSV住所１ = 住所１ : p.CSV住所２ = 住所２ : p.cb住所1 = 住所１ : p.cb住所2 = 住所２
                    p.現住所１ = gobjDBRelate.GetDBString(.Fields("現住所１").Value) : p.現住所２ = gobjDBRelate.GetDBString(.Fields("現住所２").Value)
                    p.基準日住所１ = p.現住所１ : p.基準日住所２ = p.現住所２ : p.基準住所１ = p.現住所１ : p.基準住所２ = p.現住所２
                    ' Each address line is split into 20-character pieces: a 25-character 住所１
                    ' gives 住所1 of 20 characters and 住所2 of 5.
                    p.住所1 = Strings.Left(住所１, 20) : p.住所2 = Mid(住所１, 21) : p.住所3 = Strings.Left(住所２, 20) : p.住所4 = Mid(住所２, 21)
                    p.カスタマーバーコード = If(p.郵便番号 = "000-0000", " ", CBar処理(p.郵便番号, 住所１, 住所２))
                    p.市内外 = If(p.郵便番号 = "000-0000", 1, 0)
                    p.送付先住所使用 = gobjDBRelate.GetDBInteger(.Fields("送付先住所使用").Value, 0) = 1
                    p.銀行名 = gobjDBRelate.GetDBString(.Fields("銀行名").Value)
                    p.支店名 = gobjDBRelate.GetDBString(.Fields("支店名").Value)
                    p.口座種別コード = gobjDBRelate.GetDBString(.Fields("口座種類コード").Value)
                    ' "2" maps to 当座, an empty code to nothing, and any other code to 普通.
                    p.口座種目 = If(p.口座種別コード = "2", "当座", If(p.口座種別コード = "", "", "普通"))
                    p.口座番号 = gobjDBRelate.GetDBString(.Fields("口座番号").Value)
                    p.口座名義人 = gobjDBRelate.GetDBString(.Fields("口座名義人カナ").Value)
                    p.金融機関コード = gobjDBRelate.GetDBString(.Fields("金融機関コード").Value)
                    p.支店コード = gobjDBRelate.GetDBString(.Fields("支店コード").Value)
                    p.金融機関区分 = gobjDBRelate.GetDBString(.Fields("金融機関区分").Value)
                    p.本世帯コード = p.世帯コード.ToString() : p.前年度管理番号 = "" : p.重複対象 = "" : p.外国人含む = "" : p.未申告含む = ""
                    ' The key starts with the 市内外 digit, so households with no postcode (1) are
                    ' kept apart from those with one (0).
                    p.ソート = p.市内外 & p.郵便番号 & p.バーコード
                End If
                ' Mode 0 reads the fixed-benefit category and any other mode reads the
                ' child-rearing flag. Both are matched against the 給付金区分Info list loaded by
                ' GetPrintData2.
                Dim 区分 As Integer = gobjDBRelate.GetDBInteger(.Fields(If(gSystemMode = 0, "定額給付額区分", "子育て給付金フラグ")).Value, 0)
                Dim info As mdlメイン.s給付金区分 = 給付金区分Info.FirstOrDefault(Function(g) g.区分ID = 区分)
                Dim 氏名 As String = gobjDBRelate.GetDBString(.Fields("氏名").Value)
                ' Rows with an empty name take no slot, because j advances only here.
                If 氏名 <> "" Then
                    p.氏名(j) = 氏名
                    p.カナ氏名(j) = gobjDBRelate.GetDBString(.Fields("カナ氏名").Value)
                    p.続柄(j) = gobjDBRelate.GetDBString(.Fields("続柄名").Value)
                    p.生年月日(j) = gobjDBRelate.GetDBString(.Fields("生年月日").Value)
                    p.生年月日値(j) = C日付.西暦変換(.Fields("生年月日値").Value, "yyyy/MM/dd")
                    p.性別(j) = gobjDBRelate.GetDBString(.Fields("性別").Value)
                    p.年齢(j) = 年齢計算(C日付.和暦変換(gDateDatum, "gy年M月d日"), C日付.和暦変換(.Fields("生年月日値").Value, "gy年M月d日"))
                    p.給付額値(j) = info.区分金額.ToString()
                    p.給付額(j) = If(info.区分金額 > 0, Format(info.区分金額, "#,##0") & "円", "")
                    p.給付対象(j) = If(区分 = 1 OrElse 区分 = 2, "0", "2")
                    p.加算フラグ(j) = If(区分 = 2, "1", "")
                    p.個人国籍区分(j) = gobjDBRelate.GetDBString(.Fields("個人国籍区分").Value)
                    p.個人番号(j) = gobjDBRelate.GetDBString(.Fields("個人番号").Value)
                    p.個人住民区分(j) = gobjDBRelate.GetDBString(.Fields("個人住民区分").Value)
                    ' The first named person in the household becomes the addressee.
                    If j = 0 Then p.送付氏名1 = 氏名 & "　様" : p.CSV送付氏名 = 氏名
                    If 区分 = 1 OrElse 区分 = 2 Then
                        ' Totals are kept as strings and summed through Val. For example, a
                        ' category 1 person at 10000 and a category 2 person at 15000 give 給付対象数
                        ' "2", 給付額計 "25000", 加算対象数 "1" and 加算額計 "15000".
                        p.給付対象数 = CStr(Val(p.給付対象数) + 1)
                        p.給付額計 = CStr(Val(p.給付額計) + info.区分金額)
                        If 区分 = 2 Then p.加算対象数 = CStr(Val(p.加算対象数) + 1) : p.加算額計 = CStr(Val(p.加算額計) + info.区分金額)
                    End If
                    j += 1
                End If
                ' p is stored back after every row: appended on a household's first row and
                ' overwriting the last entry after that.
                If lst.Count = 0 OrElse lst(lst.Count - 1).世帯コード <> 世帯 Then lst.Add(p) Else lst(lst.Count - 1) = p
                cnt += 1
                .MoveNext()
            Loop
        End With
        ' Runs only after all rows are read, so the totals are final. Continuing the example, 基準額計
        ' becomes 25000 - 15000 = 10000 and 給付額計 becomes "25,000円".
        For i As Integer = 0 To lst.Count - 1
            Dim q As PRINT_DATA = lst(i)
            q.基準額計 = CStr(Val(q.給付額計) - Val(q.加算額計))
            ' Households with no category 1 or 2 person never set these counters, so they are
            ' given "0" here. Their 給付額計 formats as "0円".
            If q.給付対象数 Is Nothing Then q.給付対象数 = "0"
            If q.加算額計 Is Nothing Then q.加算額計 = "0"
            If q.加算対象数 Is Nothing Then q.加算対象数 = "0"
            q.給付額計 = Format(Val(q.給付額計), "#,##0") & "円"
            lst(i) = q
        Next
        dPrintData = lst.ToArray()
        ' The recordset reference is dropped, so GetPrintData2 must run again before another
        ' build.
        mobjRecordSet = Nothing
    End Sub

End Class
