' Builds the application-form export file from the households in dPrintData, writing one or more
' delimited lines per household, and returns True on success or False after showing an error. The
' municipality in dJititaiData.市区町村名 decides the file name, the encoding, the persons per line,
' the name width and two ordered lists of item numbers. A Select Case walks the outer list, and
' item 13 passes each person to Csv_putPersonData with the inner list. Lines collect in one
' StringBuilder, which is appended to the file every 300 households and once more at the end.
Imports System.Text
Imports System.IO

Partial Public Class frm申請書印刷
    Inherits frm受付系画面ベース

    ''' <summary>
    ''' Returns True once every household has been written. It returns False after an exception
    ''' inside the Try has been reported. The municipality flags set below are read for each line,
    ''' so they must be final before the loop starts.
    ''' </summary>
    Private Function MakeCSVFile() As Boolean
        Dim strOneRecord As StringBuilder
        Dim OneStr As String
        Dim strWriteData As String
        Dim arr性別() As String
        Dim dt As DateTime
        Dim arr続柄外() As String
        ' These two arrays hold item numbers in output order. The whole-household list selects a
        ' Case in the main Select, and the person list is handed to Csv_putPersonData for each
        ' person column group.
        Dim arr出力項目別CSV全体項目() As Integer
        Dim arr出力項目別CSV対象者項目() As Integer

        ' CSV最大人数 is the number of persons written on one line. It sets both the page-count
        ' division and the width of the person block written by item 13.
        Dim CSV最大人数 As Integer
        ' CSV氏名桁数 is the character count at which names are cut. Items 11 and 23 split or truncate
        ' at this width.
        Dim CSV氏名桁数 As Integer
        Dim i1 As Integer
        Dim i2 As Integer
        Dim fs As FileStream
        Dim str出力先ファイル名 As String
        Dim i3 As Integer
        Dim ip As Integer
        Dim j As Long
        Dim strPrintPage As Integer
        Dim i4 As Integer
        Dim cnt As Integer
        Dim delmiter As String
        Dim b送付先を結合 As Boolean
        Dim b住所を結合 As Boolean
        Dim str出力文字コード As String
        Dim enc As Encoding
        Dim b生年月日ハイフン無し As Boolean
        Dim b郵便番号ハイフンなし As Boolean
        Dim b削除者コード不要 As Boolean
        Dim str受付者名 As String
        Dim i5, i8 As Integer
        Dim i6, i7 As Integer
        Dim i対象者数 As Integer
        Dim b代表者のみ印刷 As Boolean

        ' The trimmed text of txt番号 is written verbatim as item 36.
        str受付者名 = txt番号.Text.Trim

        str出力先ファイル名 = ""

        ReDim arr性別(1)

        ' The default width of 100 applies to municipalities that do not override it. The first
        ' municipality branch lowers it to 25.
        CSV氏名桁数 = 100

        ReDim arr続柄外(2)

        cnt = 0

        '出力ファイル情報

        If gSystemMode = 0 Then
            ' gSystemMode 0 and 1 choose between two default file names in the application folder.
            ' The second municipality branch then replaces this name with one of its own.
            str出力先ファイル名 = My.Application.Info.DirectoryPath & "\臨時福祉給付金申請書.CSV"
        ElseIf gSystemMode = 1 Then
            str出力先ファイル名 = My.Application.Info.DirectoryPath & "\子育て給付金申請書.CSV"
        End If

        ' This is only the starting value. Inside the loop the delimiter is reset per column: it
        ' is empty for the first column, and otherwise a tab, or a comma for the second
        ' municipality.
        delmiter = vbTab

        ' False makes item 23 blank the kana name of a person whose 個人国籍区分(0) is "1". Only the
        ' first municipality branch sets this to False.
        b削除者コード不要 = True

        '住所を結合
        b住所を結合 = False
        '送付先を結合
        b送付先を結合 = False

        b郵便番号ハイフンなし = False

        b生年月日ハイフン無し = False

        str出力文字コード = "utf-8"
        enc = Nothing

        b代表者のみ印刷 = False

        i6 = 0

        ' These are the gender codes written by item 23 and passed to Csv_putPersonData. A value
        ' of "男" maps to arr性別(0), and any other non-blank value maps to arr性別(1).
        arr性別(0) = "1"
        arr性別(1) = "2"

        ' ReDim to -1 leaves both lists empty. A municipality that matches neither branch below
        ' therefore gets no item columns, and CSV最大人数 stays at its default of zero.
        ReDim arr出力項目別CSV全体項目(-1)
        ReDim arr出力項目別CSV対象者項目(-1)

        ' In the first municipality, a line holds 5 persons and names are cut at 25 characters.
        ' Addresses and recipient names are split across several columns, and lines after the
        ' first in a household carry blank household fields.
        If dJititaiData.市区町村名 = "富士宮市" Then
            CSV最大人数 = 5

            b削除者コード不要 = False

            b住所を結合 = True

            b送付先を結合 = True

            b代表者のみ印刷 = True

            CSV氏名桁数 = 25

            ' Items 8 and 10 each expand to four columns here because b住所を結合 is True, and item 23
            ' expands to five columns. Item 13 adds the person block.
            ReDim arr出力項目別CSV全体項目(7)
            arr出力項目別CSV全体項目(0) = 5
            arr出力項目別CSV全体項目(1) = 7
            arr出力項目別CSV全体項目(2) = 8
            arr出力項目別CSV全体項目(3) = 9
            arr出力項目別CSV全体項目(4) = 10
            arr出力項目別CSV全体項目(5) = 23
            arr出力項目別CSV全体項目(6) = 13
            arr出力項目別CSV全体項目(7) = 21

            ReDim arr出力項目別CSV対象者項目(6)
            arr出力項目別CSV対象者項目(0) = 1
            arr出力項目別CSV対象者項目(1) = 2
            arr出力項目別CSV対象者項目(2) = 3
            arr出力項目別CSV対象者項目(3) = 5
            arr出力項目別CSV対象者項目(4) = 7
            arr出力項目別CSV対象者項目(5) = 8
            arr出力項目別CSV対象者項目(6) = 9

            ' The encoding is looked up from the code string, which is still "utf-8" at this
            ' point.
            enc = System.Text.Encoding.GetEncoding(str出力文字コード)
        ElseIf dJititaiData.市区町村名 = "佐倉市" Then
            ' Both flags make postal codes lose their hyphens. The second flag also switches birth
            ' dates to 生年月日値 and turns the send date into yyyyMMdd.
            b郵便番号ハイフンなし = True
            b生年月日ハイフン無し = True

            str出力文字コード = "utf-16"

            ' The output file name depends on chk2_1. The same checkbox also decides item 2 and
            ' item 20.
            If chk2_1.Checked Then
                str出力先ファイル名 = My.Application.Info.DirectoryPath & "\SKR_PS10_01.CSV"
            Else
                str出力先ファイル名 = My.Application.Info.DirectoryPath & "\SKR_PS10_02.CSV"
            End If

            CSV最大人数 = 12
            ' The list has 21 entries. Each 99 writes one empty column. Item 8 appears twice, so
            ' its address columns are written twice on each line.
            ReDim arr出力項目別CSV全体項目(20)
            arr出力項目別CSV全体項目(0) = 1 '申請区分
            arr出力項目別CSV全体項目(1) = 34 '個人住民区分
            arr出力項目別CSV全体項目(2) = 3 '住民区分
            arr出力項目別CSV全体項目(3) = 4 '連番
            arr出力項目別CSV全体項目(4) = 5 'バーコード
            arr出力項目別CSV全体項目(5) = 6 '未確定年度 分割数"99" →実際は世帯毎の合計ページ数
            arr出力項目別CSV全体項目(6) = 22 '本世帯世帯コード
            arr出力項目別CSV全体項目(7) = 18 '処理番号(60件分まとめる)
            arr出力項目別CSV全体項目(8) = 7 '郵便番号
            arr出力項目別CSV全体項目(9) = 99
            arr出力項目別CSV全体項目(10) = 8 '基準日住所
            arr出力項目別CSV全体項目(11) = 11
            arr出力項目別CSV全体項目(12) = 99
            arr出力項目別CSV全体項目(13) = 19 '発送日
            arr出力項目別CSV全体項目(14) = 99
            arr出力項目別CSV全体項目(15) = 35 '本来は申請区分だが、個人住民区分を設定する
            arr出力項目別CSV全体項目(16) = 16 '外国人含む
            arr出力項目別CSV全体項目(17) = 8 '基準日住所
            arr出力項目別CSV全体項目(18) = 10
            arr出力項目別CSV全体項目(19) = 13 '対象連番
            arr出力項目別CSV全体項目(20) = 36 '追加項目
            '対象者処理○20160425

            ReDim arr出力項目別CSV対象者項目(6)
            arr出力項目別CSV対象者項目(0) = 12 '住所コード
            arr出力項目別CSV対象者項目(1) = 15 '世帯コード
            arr出力項目別CSV対象者項目(2) = 14 '世帯主続柄
            arr出力項目別CSV対象者項目(3) = 1 '本人続柄
            arr出力項目別CSV対象者項目(4) = 4 '性別
            arr出力項目別CSV対象者項目(5) = 5 '生年月日
            arr出力項目別CSV対象者項目(6) = 11 '電話番号

            ' These codes are written by items 20 and 35 and are also passed to Csv_putPersonData.
            arr続柄外(0) = "1" '世帯主
            arr続柄外(1) = "2" '世帯員
            arr続柄外(2) = "3"

            ' UnicodeEncoding(False, False) selects little-endian UTF-16 with no byte order mark.
            enc = New System.Text.UnicodeEncoding(False, False)

        End If

        ' The old file is deleted and an empty one is created and closed before the loop. This
        ' matters because every later write appends; without this step, rows from an earlier run
        ' would remain in front of the new ones.
        If File.Exists(str出力先ファイル名) = True Then
            Kill(str出力先ファイル名)
        End If

        fs = File.Create(str出力先ファイル名)

        ' File.Create returns an open FileStream. Closing it here releases the file so that
        ' WriteAllText can open it for appending.
        fs.Close()

        strWriteData = ""

        ' One builder holds the lines of up to a few hundred households between flushes. The
        ' starting capacity of 30000 characters only avoids early regrowth.
        strOneRecord = New StringBuilder(30000)

        '進捗バー設定
        job_bar.Value = 0

        '処理中表示
        job_msg.Text = "出力データ作成中..."
        ' DoEvents lets the reset progress bar and the status message repaint before the long loop
        ' blocks the UI thread.
        System.Windows.Forms.Application.DoEvents()

        ' ReDim to -1 empties the sequence array. GetUpperBound then returns -1, and the Preserve
        ' below sizes it to exactly one slot per household.
        ReDim dシーケンス情報(-1)

        Try

            i3 = dPrintData.GetUpperBound(0)

            '通番順にソートされるように仮格納する。
            i8 = dシーケンス情報.GetUpperBound(0)
            ReDim Preserve dシーケンス情報(i8 + dPrintData.Length)

            For j = 0 To dPrintData.GetUpperBound(0)
                '仮格納
                i8 = i8 + 1
                ' Sequence numbers continue after Max送付No. For example, a Max送付No of 100 gives
                ' households 0, 1 and 2 the numbers 101, 102 and 103.
                dシーケンス情報(i8).SNumber = Max送付No + (j + 1)
                dシーケンス情報(i8).世帯コード = dPrintData(j).世帯コード

                ' The page count is the number of lines this household needs. It is at least 1,
                ' even when no persons remain after DaihyoCnt is subtracted. Otherwise it is the
                ' integer quotient by CSV最大人数, and a nonzero remainder in the Mod test adds one
                ' more line. For example, 25 persons at 12 per line give 2, and the remainder then
                ' makes it 3.
                i対象者数 = CInt(dPrintData(j).給付対象数 - DaihyoCnt)
                If i対象者数 < 1 Then
                    strPrintPage = 1
                Else
                    strPrintPage = i対象者数 \ CSV最大人数
                    If i対象者数 Mod PMaxCnt > 0 Then
                        strPrintPage = strPrintPage + 1
                    End If
                End If

                i2 = 0

                OneStr = ""

                '改ページ単位に出力
                For i5 = 0 To strPrintPage - 1

                    '出力項目単位に出力
                    For i4 = 0 To arr出力項目別CSV全体項目.GetUpperBound(0)
                        '先頭の出力項目の時、デリミターを設定しない
                        If i4 = 0 Then
                            delmiter = ""
                        Else
                            delmiter = vbTab
                            If dJititaiData.市区町村名 = "佐倉市" Then
                                delmiter = ","
                            End If
                        End If

                        ' Each Case appends its own delimiter before each column it writes. This
                        ' lets an item produce several columns and still keep the separators
                        ' right, whatever its position in the list.
                        Select Case arr出力項目別CSV全体項目(i4)
                            Case 1
                                '申請区分
                                strOneRecord.Append(delmiter)
                                OneStr = IIf(gSystemMode = 0, "1", "2")
                                strOneRecord.Append(OneStr)
                            Case 2
                                '申請区分(住民区分)
                                strOneRecord.Append(delmiter)
                                ' The value is "1" when chk2_1 is checked and "9" otherwise,
                                ' whatever the household data holds.
                                OneStr = IIf(chk2_1.Checked, "1", "9")
                                strOneRecord.Append(OneStr)
                            Case 3
                                '市内外
                                '0:市内　1:市外
                                strOneRecord.Append(delmiter)
                                ' 市内外 0 is written as "1", and any other value is written as "9".
                                OneStr = IIf(dPrintData(j).市内外 = 0, "1", "9")
                                strOneRecord.Append(OneStr)
                            Case 4
                                '連番
                                cnt = cnt + 1
                                strOneRecord.Append(delmiter)
                                OneStr = cnt.ToString("00000")
                                strOneRecord.Append(OneStr)
                            Case 5
                                'バーコード
                                strOneRecord.Append(delmiter)
                                OneStr = dPrintData(j).バーコード
                                strOneRecord.Append(OneStr)
                            Case 6
                                'ページ
                                strOneRecord.Append(delmiter)
                                ' Every line of the household carries the same total line count.
                                ' The Integer is converted to text when it is assigned.
                                OneStr = strPrintPage 's世帯毎ページ数
                                strOneRecord.Append(OneStr)
                            Case 7
                                '郵便番号
                                strOneRecord.Append(delmiter)

                                OneStr = dPrintData(j).郵便番号.Trim
                                ' The hyphen is removed only when the flag is set. For example,
                                ' "123-4567" becomes "1234567", and a blank code stays blank.
                                If b郵便番号ハイフンなし And OneStr.Trim <> "" Then
                                    OneStr = OneStr.Replace("-", "")
                                End If

                                ' When only the representative is printed, lines after the first
                                ' in a household get an empty column here. The column itself is
                                ' kept, so the layout stays aligned.
                                If b代表者のみ印刷 And i5 > 0 Then
                                    OneStr = ""
                                End If
                                strOneRecord.Append(OneStr)
                            Case 8
                                '住所１　住所２　住所３　住所４
                                If b住所を結合 Then
                                    strOneRecord.Append(delmiter)
                                    OneStr = dPrintData(j).住所1
                                    If b代表者のみ印刷 And i5 > 0 Then
                                        OneStr = ""
                                    End If
                                    strOneRecord.Append(OneStr)

                                    strOneRecord.Append(delmiter)
                                    OneStr = dPrintData(j).住所2
                                    If b代表者のみ印刷 And i5 > 0 Then
                                        OneStr = ""
                                    End If
                                    strOneRecord.Append(OneStr)

                                    strOneRecord.Append(delmiter)
                                    OneStr = dPrintData(j).住所3
                                    If b代表者のみ印刷 And i5 > 0 Then
                                        OneStr = ""
                                    End If
                                    strOneRecord.Append(OneStr)

                                    strOneRecord.Append(delmiter)
                                    OneStr = dPrintData(j).住所4
                                    If b代表者のみ印刷 And i5 > 0 Then
                                        OneStr = ""
                                    End If
                                    strOneRecord.Append(OneStr)
                                Else
                                    '住所１と住所２を結合
                                    strOneRecord.Append(delmiter)
                                    OneStr = dPrintData(j).CSV住所１ & "　" & dPrintData(j).CSV住所２

                                    strOneRecord.Append(OneStr)
                                End If

                            Case 9
                                strOneRecord.Append(delmiter)

                                OneStr = dPrintData(j).現住所郵便番号.Trim
                                If b郵便番号ハイフンなし And OneStr.Trim <> "" Then
                                    OneStr = OneStr.Replace("-", "")
                                End If

                                If b代表者のみ印刷 And i5 > 0 Then
                                    OneStr = ""
                                End If
                                strOneRecord.Append(OneStr)
                            Case 10
                                ' With b住所を結合 set, this item always writes exactly four columns,
                                ' taken from 基準日住所１ and 基準日住所２ in slices of 20 characters.
                                ' Otherwise it writes one column holding both parts joined by a
                                ' full-width space.
                                If b住所を結合 Then
                                    ' When 基準日住所１ is longer than 40 characters, it fills three
                                    ' columns on its own. For example, a 50-character address
                                    ' gives characters 0-19, 20-39 and 40-49, and 基準日住所２ fills the
                                    ' fourth column, cut to 20 characters.
                                    If Len(dPrintData(j).基準日住所１) > 40 Then
                                        strOneRecord.Append(delmiter)
                                        OneStr = dPrintData(j).基準日住所１.Substring(0, 20)

                                        If b代表者のみ印刷 And i5 > 0 Then
                                            OneStr = ""
                                        End If

                                        strOneRecord.Append(OneStr)

                                        strOneRecord.Append(delmiter)
                                        ' This also writes the second slice into the record's 住所2.
                                        ' Any later read of 住所2 for this household, such as item
                                        ' 8, sees the slice and not the stored value.
                                        dPrintData(j).住所2 = dPrintData(j).基準日住所１.Substring(20, 20)
                                        OneStr = dPrintData(j).基準日住所１.Substring(20, 20)

                                        strOneRecord.Append(OneStr)

                                        strOneRecord.Append(delmiter)
                                        ' Text beyond 60 characters is dropped. Anything up to 60
                                        ' characters is taken as the remaining tail.
                                        If Len(dPrintData(j).基準日住所１) > 60 Then
                                            OneStr = dPrintData(j).基準日住所１.Substring(40, 20)
                                        Else
                                            OneStr = dPrintData(j).基準日住所１.Substring(40)
                                        End If

                                        If b代表者のみ印刷 And i5 > 0 Then
                                            OneStr = ""
                                        End If

                                        strOneRecord.Append(OneStr)

                                        strOneRecord.Append(delmiter)
                                        If Len(dPrintData(j).基準日住所２) <= 20 Then
                                            OneStr = dPrintData(j).基準日住所２.Trim
                                        Else
                                            OneStr = dPrintData(j).基準日住所２.Substring(0, 20)
                                        End If

                                        If b代表者のみ印刷 And i5 > 0 Then
                                            OneStr = ""
                                        End If

                                        strOneRecord.Append(OneStr)
                                    Else
                                        '住所行が１連続の場合
                                        '基準日住所行
                                        If Len(dPrintData(j).基準日住所１) > 20 Then
                                            strOneRecord.Append(delmiter)
                                            OneStr = dPrintData(j).基準日住所１.Substring(0, 20)

                                            If b代表者のみ印刷 And i5 > 0 Then
                                                OneStr = ""
                                            End If

                                            strOneRecord.Append(OneStr)

                                            strOneRecord.Append(delmiter)
                                            OneStr = dPrintData(j).基準日住所１.Substring(20)

                                            If b代表者のみ印刷 And i5 > 0 Then
                                                OneStr = ""
                                            End If

                                            strOneRecord.Append(OneStr)
                                        Else
                                            strOneRecord.Append(delmiter)
                                            OneStr = dPrintData(j).基準日住所１.Trim
                                            If b代表者のみ印刷 And i5 > 0 Then
                                                OneStr = ""
                                            End If
                                            strOneRecord.Append(OneStr)


                                            strOneRecord.Append(delmiter)
                                            OneStr = ""
                                            strOneRecord.Append(OneStr)
                                        End If

                                        If Len(dPrintData(j).基準日住所２) > 20 Then
                                            strOneRecord.Append(delmiter)
                                            OneStr = dPrintData(j).基準日住所２.Substring(0, 20)
                                            If b代表者のみ印刷 And i5 > 0 Then
                                                OneStr = ""
                                            End If
                                            strOneRecord.Append(OneStr)

                                            strOneRecord.Append(delmiter)
                                            OneStr = dPrintData(j).基準日住所２.Substring(20)

                                            If b代表者のみ印刷 And i5 > 0 Then
                                                OneStr = ""
                                            End If

                                            strOneRecord.Append(OneStr)
                                        Else
                                            strOneRecord.Append(delmiter)
                                            ' 基準日住所２ is also copied, trimmed, into the record's
                                            ' 住所3, so later reads of 住所3 for this household see
                                            ' it.
                                            dPrintData(j).住所3 = dPrintData(j).基準日住所２.Trim
                                            OneStr = dPrintData(j).基準日住所２.Trim
                                            If b代表者のみ印刷 And i5 > 0 Then
                                                OneStr = ""
                                            End If

                                            strOneRecord.Append(OneStr)

                                            strOneRecord.Append(delmiter)
                                            OneStr = ""
                                            strOneRecord.Append(OneStr)
                                        End If
                                    End If
                                Else
                                    strOneRecord.Append(delmiter)
                                    OneStr = dPrintData(j).基準日住所１ & "　" & dPrintData(j).基準日住所２

                                    strOneRecord.Append(OneStr)
                                End If
                            Case 11
                                '送付先/現住所
                                If b送付先を結合 Then
                                    strOneRecord.Append(delmiter)
                                    If Len(dPrintData(j).CSV送付氏名) > CSV氏名桁数 Then

                                        OneStr = dPrintData(j).CSV送付氏名.Substring(0, CSV氏名桁数)

                                        strOneRecord.Append(OneStr)

                                        strOneRecord.Append(delmiter)

                                        OneStr = dPrintData(j).CSV送付氏名.Substring(CSV氏名桁数)
                                    Else
                                        OneStr = dPrintData(j).CSV送付氏名

                                        strOneRecord.Append(OneStr)

                                        strOneRecord.Append(delmiter)

                                        OneStr = ""
                                    End If

                                    strOneRecord.Append(OneStr)
                                Else
                                    strOneRecord.Append(delmiter)

                                    If Len(dPrintData(j).CSV送付氏名) > CSV氏名桁数 Then
                                        OneStr = dPrintData(j).CSV送付氏名.Substring(0, CSV氏名桁数)
                                    Else
                                        OneStr = dPrintData(j).CSV送付氏名
                                    End If

                                    strOneRecord.Append(OneStr)
                                End If
                            Case 12
                                '住所コード
                                strOneRecord.Append(delmiter)

                                OneStr = dPrintData(j).住所コード

                                strOneRecord.Append(OneStr)
                            Case 13
                                '対象者
                                If i5 = 0 Then
                                    For i1 = i6 To CSV最大人数 + i6 - 1

                                        Csv_putPersonData(strOneRecord, arr出力項目別CSV対象者項目, delmiter, arr性別, _
                                                          arr続柄外, b送付先を結合, CSV氏名桁数, b削除者コード不要, _
                                                          b生年月日ハイフン無し, dPrintData(j), i1, i6)

                                    Next
                                    i7 = i1

                                Else

                                    ' Each later line of the household starts at i7 and moves i7
                                    ' past the persons it wrote. Indexes past the last entry of
                                    ' 氏名 still write one empty column per person item, so every
                                    ' line has the same number of columns.
                                    For i1 = i7 To i7 + (CSV最大人数 + i6) - 1

                                        ' Indexes are checked against the upper bound of 氏名 on
                                        ' these later lines. The first line above calls
                                        ' Csv_putPersonData without this check.
                                        If i1 <= dPrintData(j).氏名.GetUpperBound(0) Then
                                            Csv_putPersonData(strOneRecord, arr出力項目別CSV対象者項目, delmiter, arr性別, _
                                                            arr続柄外, b送付先を結合, CSV氏名桁数, b削除者コード不要, _
                                                            b生年月日ハイフン無し, dPrintData(j), i1, i6)
                                        Else
                                            '人数オーバー
                                            For ip = 0 To arr出力項目別CSV対象者項目.GetUpperBound(0)
                                                strOneRecord.Append(delmiter)

                                                OneStr = ""

                                                strOneRecord.Append(OneStr)
                                            Next
                                        End If

                                    Next
                                    ' i7 again moves one past the last index written, so each
                                    ' later line continues from where the previous one stopped.
                                    i7 = i1
                                End If

                            Case 14
                                '給付額計
                                strOneRecord.Append(delmiter)
                                OneStr = dPrintData(j).給付額計
                                strOneRecord.Append(OneStr)
                            Case 15
                                '世帯コード
                                strOneRecord.Append(delmiter)
                                OneStr = dPrintData(j).世帯コード
                                strOneRecord.Append(OneStr)
                            Case 16
                                '外国人含む
                                strOneRecord.Append(delmiter)
                                OneStr = dPrintData(j).外国人含む
                                strOneRecord.Append(OneStr)
                            Case 17
                                '未申告
                                strOneRecord.Append(delmiter)

                                ' The second municipality always writes "2" here, and the
                                ' household's 未申告含む value is not used.
                                If dJititaiData.市区町村名 = "佐倉市" Then
                                    '未申告扱いを行わない
                                    OneStr = "2"
                                Else
                                    OneStr = dPrintData(j).未申告含む
                                End If
                                strOneRecord.Append(OneStr)
                            Case 18
                                '処理番号
                                strOneRecord.Append(delmiter)
                                ' Val reads the leading number from 代表者番号, and the result is
                                ' zero-padded to ten digits. For example, "123" gives
                                ' "0000000123", and text with no leading digits gives
                                ' "0000000000".
                                OneStr = (Val(dPrintData(j).代表者番号)).ToString("0000000000")
                                strOneRecord.Append(OneStr)
                            Case 19
                                '発送日
                                strOneRecord.Append(delmiter)
                                OneStr = dPrintData(j).発送日

                                ' The date is rewritten as yyyyMMdd only when the flag is set and
                                ' C日付.TryParse succeeds. Otherwise the stored text of 発送日 is
                                ' written unchanged.
                                If b生年月日ハイフン無し Then
                                    If C日付.TryParse(dPrintData(j).発送日, dt) Then
                                        OneStr = dt.ToString("yyyyMMdd")
                                    End If
                                End If

                                strOneRecord.Append(OneStr)
                            Case 20
                                '代表者区分
                                strOneRecord.Append(delmiter)
                                ' This reuses the relationship codes, picking the first one when
                                ' chk2_1 is checked and the third one otherwise.
                                OneStr = IIf(chk2_1.Checked, arr続柄外(0), arr続柄外(2))
                                strOneRecord.Append(OneStr)
                            Case 21
                                '申請金額
                                '千円単位用に編集（要望により追加）
                                strOneRecord.Append(delmiter)
                                ' Commas and the yen sign are stripped so the amount is plain
                                ' digits; for example, "12,000円" becomes "12000". In
                                ' representative-only mode, lines after the first show "******"
                                ' here.
                                OneStr = dPrintData(j).給付額計.Replace(",", "")
                                OneStr = OneStr.Replace("円", "")
                                If b代表者のみ印刷 And i5 > 0 Then
                                    OneStr = "******"
                                End If
                                strOneRecord.Append(OneStr)
                            Case 22
                                strOneRecord.Append(delmiter)
                                OneStr = dPrintData(j).本世帯コード
                                strOneRecord.Append(OneStr)
                            Case 23
                                ' This item writes five columns for the first person, index 0: the
                                ' name split at CSV氏名桁数, the kana name, the gender code and the
                                ' birth date. For example, with a width of 25, a 30-character name
                                ' becomes 25 characters and 5 characters.
                                strOneRecord.Append(delmiter)
                                '本人氏名
                                If Len(dPrintData(j).氏名(0)) > CSV氏名桁数 Then
                                    OneStr = dPrintData(j).氏名(0).Substring(0, CSV氏名桁数)
                                    If b代表者のみ印刷 And i5 > 0 Then
                                        OneStr = ""
                                    End If
                                    strOneRecord.Append(OneStr)

                                    strOneRecord.Append(delmiter)
                                    OneStr = dPrintData(j).氏名(0).Substring(CSV氏名桁数)
                                Else
                                    OneStr = dPrintData(j).氏名(0)
                                    If b代表者のみ印刷 And i5 > 0 Then
                                        OneStr = ""
                                    End If
                                    strOneRecord.Append(OneStr)

                                    strOneRecord.Append(delmiter)
                                    OneStr = ""
                                End If
                                If b代表者のみ印刷 And i5 > 0 Then
                                    OneStr = ""
                                End If
                                strOneRecord.Append(OneStr)

                                strOneRecord.Append(delmiter)
                                '本人氏名カナ
                                If Len(dPrintData(j).カナ氏名(0)) > CSV氏名桁数 Then
                                    OneStr = dPrintData(j).カナ氏名(0).Substring(0, CSV氏名桁数)
                                Else
                                    OneStr = dPrintData(j).カナ氏名(0)
                                End If

                                ' When b削除者コード不要 is False, the kana column is left empty for a
                                ' person whose 個人国籍区分(0) is "1".
                                If b削除者コード不要 = False Then
                                    If dPrintData(j).個人国籍区分(0) = "1" Then
                                        OneStr = ""
                                    End If
                                End If
                                If b代表者のみ印刷 And i5 > 0 Then
                                    OneStr = ""
                                End If
                                strOneRecord.Append(OneStr)

                                '本人性別
                                strOneRecord.Append(delmiter)

                                ' A blank gender gives an empty column. Any other value that is
                                ' not "男" maps to arr性別(1).
                                If dPrintData(j).性別(0).Trim = "" Then
                                    OneStr = ""
                                Else
                                    OneStr = IIf(dPrintData(j).性別(0) = "男", arr性別(0), arr性別(1))
                                End If

                                If b代表者のみ印刷 And i5 > 0 Then
                                    OneStr = ""
                                End If
                                strOneRecord.Append(OneStr)

                                '本人生年月日
                                strOneRecord.Append(delmiter)
                                OneStr = dPrintData(j).生年月日(0)
                                ' When the hyphen-free flag is set, the birth date comes from
                                ' 生年月日値 and not from the text of 生年月日.
                                If b生年月日ハイフン無し Then
                                    OneStr = dPrintData(j).生年月日値(0)
                                End If
                                If b代表者のみ印刷 And i5 > 0 Then
                                    OneStr = ""
                                End If
                                strOneRecord.Append(OneStr)
                            Case 24
                                '口座名義人
                                strOneRecord.Append(delmiter)
                                ' This column only tells whether an account holder name is
                                ' present. It is "1" for a non-blank name and "0" otherwise; the
                                ' name itself is written by item 31.
                                OneStr = IIf(dPrintData(j).口座名義人.Trim <> "", "1", "0")
                                strOneRecord.Append(OneStr)

                            Case 25
                                '金融機関区分
                                strOneRecord.Append(delmiter)

                                ' Stored institution codes "0" and "1" are written as "1" and "2".
                                ' Any other code gives an empty column.
                                Select Case dPrintData(j).金融機関区分
                                    Case "0"
                                        OneStr = "1"
                                    Case "1"
                                        OneStr = "2"
                                    Case Else
                                        OneStr = ""
                                End Select

                                strOneRecord.Append(OneStr)

                            Case 26
                                '金融機関コード
                                strOneRecord.Append(delmiter)
                                OneStr = dPrintData(j).金融機関コード
                                strOneRecord.Append(OneStr)

                            Case 27
                                '銀行名
                                strOneRecord.Append(delmiter)
                                OneStr = dPrintData(j).銀行名
                                strOneRecord.Append(OneStr)

                            Case 28
                                '支店コード
                                strOneRecord.Append(delmiter)
                                OneStr = dPrintData(j).支店コード
                                strOneRecord.Append(OneStr)

                            Case 29
                                '支店名
                                strOneRecord.Append(delmiter)
                                OneStr = dPrintData(j).支店名
                                strOneRecord.Append(OneStr)
                            Case 30
                                '口座種別
                                strOneRecord.Append(delmiter)
                                ' Stored account types "0", "1" and "4" are written as "1", "2"
                                ' and "4". Any other type gives an empty column.
                                Select Case dPrintData(j).口座種別コード
                                    Case "0"
                                        '普通預金
                                        OneStr = "1"
                                    Case "1"
                                        '当座預金
                                        OneStr = "2"
                                    Case "4"
                                        '貯蓄預金
                                        OneStr = "4"
                                    Case Else
                                        OneStr = ""
                                End Select
                                strOneRecord.Append(OneStr)

                            Case 31
                                '口座名義人
                                strOneRecord.Append(delmiter)
                                OneStr = dPrintData(j).口座名義人
                                strOneRecord.Append(OneStr)

                            Case 32
                                '口座番号
                                strOneRecord.Append(delmiter)
                                OneStr = dPrintData(j).口座番号
                                strOneRecord.Append(OneStr)

                            Case 33
                                '前年度管理番号
                                strOneRecord.Append(delmiter)
                                OneStr = dPrintData(j).前年度管理番号
                                strOneRecord.Append(OneStr)
                            Case 34
                                '個人住民区分
                                strOneRecord.Append(delmiter)
                                ' Only the first person's 個人住民区分 is checked. "0" is written as
                                ' "1", and any other value is written as "9".
                                OneStr = IIf(dPrintData(j).個人住民区分(0) = "0", "1", "9")
                                strOneRecord.Append(OneStr)
                            Case 35
                                '続柄
                                strOneRecord.Append(delmiter)
                                ' This uses the same test as item 34, but writes the first or
                                ' third relationship code.
                                OneStr = IIf(dPrintData(j).個人住民区分(0) = "0", arr続柄外(0), arr続柄外(2))
                                strOneRecord.Append(OneStr)
                            Case 36
                                strOneRecord.Append(delmiter)
                                OneStr = str受付者名
                                strOneRecord.Append(OneStr)
                            ' Item 99 is a placeholder that keeps a position in the fixed layout
                            ' with an empty column.
                            Case 99
                                strOneRecord.Append(delmiter)
                                OneStr = ""
                                strOneRecord.Append(OneStr)
                        End Select

                    Next

                    ' vbNewLine ends the line for this page. Each household therefore adds
                    ' strPrintPage lines to the buffer.
                    strOneRecord.Append(vbNewLine)

                Next

                ' The buffer is appended to the file after households 300, 600 and so on. The j >
                ' 0 test skips the first household, so the first flush carries 301 households.
                ' Setting Length to 0 empties the builder and keeps its capacity for reuse.
                If j > 0 AndAlso j Mod 300 = 0 Then
                    strWriteData = strOneRecord.ToString
                    My.Computer.FileSystem.WriteAllText(str出力先ファイル名, strWriteData, True, enc)

                    strOneRecord.Length = 0
                    strWriteData = ""
                    Application.DoEvents()
                End If

                ' Assigning a value above Maximum to a ProgressBar raises an exception, so the bar
                ' stops increasing at its limit.
                If job_bar.Value < job_bar.Maximum Then
                    job_bar.Value = job_bar.Value + 1
                End If

            Next

            ' This final append writes the households after the last multiple of 300. The method
            ' reports success only after this write.
            strWriteData = strOneRecord.ToString
            My.Computer.FileSystem.WriteAllText(str出力先ファイル名, strWriteData, True, enc)

            strOneRecord.Length = 0
            strWriteData = ""
            MakeCSVFile = True
        Catch ex As Exception


            ' The message names the household's representative number, the line within the
            ' household, and the item and person-item counters that were current when the
            ' exception was thrown, to locate the failing column.
            ShowErrorMessageException(ex.Message & _
                                      "(代表番号:" & dPrintData(j).代表者番号 & _
                                      ",ページ:" & i5 & _
                                      "/" & strPrintPage & _
                                      ",出力項目:" & i4 & _
                                      ",対象者項目:" & ip & _
                                      ")", String.Empty, "CSV出力", MessageBoxIcon.Error)
            ' Returning False tells the caller that the export stopped partway. Lines already
            ' flushed stay in the file.
            MakeCSVFile = False
        End Try

    End Function

End Class
