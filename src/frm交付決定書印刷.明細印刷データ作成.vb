' Builds the print records for decision notices from the loaded benefit rows. Consecutive rows
' that share a 支給番号 are folded into one PRINT_DATA entry. Its address, name, account and sort
' fields come from the row whose 個人番号 equals 代表者番号, and each included person fills one of fifteen
' 個人情報 slots. Many branches depend on dJititaiData.市区町村名, so slot selection, bank names and sort
' keys differ per municipality. The shared dPrintData array is sized from pRecordCount up front
' and trimmed to the records actually used, with 佐倉市 sort keys built by SetSort_佐倉市 once a record
' is complete.
Imports System.Drawing.Printing
Imports ADODB


Partial Public Class frm交付決定書印刷
    Inherits PremiumKanri.frm受付系画面ベース

#Region "宣言"

    ''' <summary>
    ''' Looked up by each row's 給付額区分 and passed to SetByKYUUFU, so it needs an entry for every
    ''' 給付額区分 value that occurs.
    ''' </summary>
    Private 給付金区分Info() As mdlメイン.s給付金区分

#End Region

#Region "プロパティ"


#End Region

    ''' <summary>
    ''' Runs through dKyuufuData from index 0 to pRecordCount inclusive. A change of 支給番号 opens a
    ''' new record, so rows of one payment must be adjacent; otherwise the same payment produces
    ''' several records.
    ''' </summary>
    Private Sub MakePrintDataMeisai()
        Dim cnt As Integer
        Dim lngKasan As Long
        Dim kojinCnt As Integer
        Dim fumeiCnt As Integer = 0
        Dim pIdx, i As Integer

        ' Each row opens at most one record, so pRecordCount + 1 entries is an upper bound. The
        ' array is trimmed after the loop.
        ReDim dPrintData(pRecordCount)
        ' Starts at -1 so that the first row always advances to index 0 through the pIdx < 0 test.
        pIdx = -1
        Dim befNo As Long = -1
        Dim kojinIdx As Integer
        Dim daihyoNo, kojinNo, shikyuNo As Long
        Dim kyuufuKbn As Integer
        Dim yubin As String

        Try
            For cnt = 0 To pRecordCount
                shikyuNo = dKyuufuData(cnt).支給番号
                daihyoNo = dKyuufuData(cnt).代表者番号
                kojinNo = dKyuufuData(cnt).個人番号
                kyuufuKbn = dKyuufuData(cnt).給付額区分

                If befNo <> shikyuNo Then
                    ' For 佐倉市 the index only advances when the current record has 支給人数 > 0 or
                    ' non-award notices are being output. Otherwise the next payment overwrites
                    ' the same slot, which drops the record.
                    If dJititaiData.市区町村名 <> "佐倉市" OrElse pIdx < 0 OrElse (dPrintData(pIdx).支給人数 > 0 Or 不交付通知出力) Then
                        If pIdx >= 0 AndAlso dJititaiData.市区町村名 = "佐倉市" Then
                            ' The 佐倉市 sort key needs the finished record, so it is built when that
                            ' record is left, before the index moves on.
                            dPrintData(pIdx).ソート = SetSort_佐倉市(dPrintData(pIdx))
                        End If
                        pIdx += 1
                    End If
                    befNo = shikyuNo
                    dPrintData(pIdx) = New PRINT_DATA()
                    ' Fixed to fifteen person slots (0 to 14). A payment with more than fifteen
                    ' included people pushes kojinIdx past 14, and the resulting exception is
                    ' reported by the Catch handler.
                    dPrintData(pIdx).個人情報 = New PRINT_KOJIN(14) {}
                    For i = 0 To 14
                        dPrintData(pIdx).個人情報(i).Initialize()
                    Next
                    dPrintData(pIdx).発送日 = C日付.和暦変換(d発送日, "gy年M月d日")
                    dPrintData(pIdx).加算額計 = "0"
                    lngKasan = 0
                    ' Slot 0 is kept for the representative, so other members start at slot 1. The
                    ' representative branch may reset this to 0.
                    kojinCnt = 1
                    ' Outside 佐倉市, ソート is set only in the representative branch. A previous record
                    ' with no sort key therefore had no row where 個人番号 equals 代表者番号, and it is
                    ' counted as 代表不明 in the progress text.
                    If cnt > 0 And pIdx > 0 AndAlso dPrintData(pIdx - 1).ソート Is Nothing Then
                        fumeiCnt += 1
                    End If
                End If

                If kojinNo = daihyoNo Then
                    dPrintData(pIdx).代表者番号 = dKyuufuData(cnt).代表者番号
                    dPrintData(pIdx).バーコード = dKyuufuData(cnt).バーコード
                    dPrintData(pIdx).本世帯コード = dKyuufuData(cnt).本世帯コード
                    dPrintData(pIdx).国籍区分 = dKyuufuData(cnt).国籍区分
                    dPrintData(pIdx).世帯コード = dKyuufuData(cnt).世帯コード
                    dPrintData(pIdx).市内外 = dKyuufuData(cnt).市内外
                    If dJititaiData.市区町村名 = "新座市" Then
                        If Not String.IsNullOrEmpty(dKyuufuData(cnt).住所１.Trim()) Then
                            dPrintData(pIdx).cb住所1 = mdlACPrin.RepChouNo(dKyuufuData(cnt).住所１)
                        End If
                    Else
                        dPrintData(pIdx).cb住所1 = dKyuufuData(cnt).住所１
                    End If
                    If dKyuufuData(cnt).郵便番号.Trim() <> "" Then
                        dPrintData(pIdx).カスタマーバーコード = mdlACPrin.CBar処理(dKyuufuData(cnt).郵便番号, dPrintData(pIdx).cb住所1, "　" & dKyuufuData(cnt).住所２)
                    Else
                        ' Without a postal code, 市内外 is forced to 1 and the customer barcode is a
                        ' single space.
                        dPrintData(pIdx).市内外 = 1
                        dPrintData(pIdx).カスタマーバーコード = " "
                    End If
                    dPrintData(pIdx).郵便番号 = dKyuufuData(cnt).郵便番号
                    ' The address is split into 20-character print lines. For example, a
                    ' 45-character 住所１ gives 住所1 = chars 0–19, 住所2 = 20–39 and 住所3 = 40–44, and
                    ' 住所２ is then cut to 20 characters in 住所4.
                    If Len(dKyuufuData(cnt).住所１) > 40 Then
                        dPrintData(pIdx).住所1 = dKyuufuData(cnt).住所１.Substring(0, 20)
                        dPrintData(pIdx).住所2 = dKyuufuData(cnt).住所１.Substring(20, 20)
                        dPrintData(pIdx).住所3 = dKyuufuData(cnt).住所１.Substring(40)
                        If Len(dKyuufuData(cnt).住所２) > 20 Then
                            dPrintData(pIdx).住所4 = dKyuufuData(cnt).住所２.Substring(0, 20)
                        Else
                            dPrintData(pIdx).住所4 = dKyuufuData(cnt).住所２
                        End If
                    Else
                        If Len(dKyuufuData(cnt).住所１) > 20 Then
                            dPrintData(pIdx).住所1 = dKyuufuData(cnt).住所１.Substring(0, 20)
                            dPrintData(pIdx).住所2 = dKyuufuData(cnt).住所１.Substring(20)
                        Else
                            dPrintData(pIdx).住所1 = dKyuufuData(cnt).住所１
                        End If
                        If Len(dKyuufuData(cnt).住所２) > 20 Then
                            dPrintData(pIdx).住所3 = dKyuufuData(cnt).住所２.Substring(0, 20)
                            dPrintData(pIdx).住所4 = dKyuufuData(cnt).住所２.Substring(20)
                        Else
                            dPrintData(pIdx).住所3 = dKyuufuData(cnt).住所２
                        End If
                    End If
                    ' Reformats the raw code as 3 digits, a hyphen and 4 digits, for example
                    ' "2850001" → "285-0001". A non-blank code therefore needs at least seven
                    ' characters.
                    If dPrintData(pIdx).郵便番号.Trim() <> "" Then
                        dPrintData(pIdx).郵便番号 = dPrintData(pIdx).郵便番号.Substring(0, 3) & "-" & dPrintData(pIdx).郵便番号.Substring(3, 4)
                    End If

                    ' A separate recipient name takes priority over the person's own name. Either
                    ' one is split into 20-character lines in the same way as 住所１.
                    If dKyuufuData(cnt).送付先氏名.Trim().Length > 0 Then
                        If Len(dKyuufuData(cnt).送付先氏名) > 40 Then
                            dPrintData(pIdx).送付氏名1 = dKyuufuData(cnt).送付先氏名.Substring(0, 20)
                            dPrintData(pIdx).送付氏名2 = dKyuufuData(cnt).送付先氏名.Substring(20, 20)
                            dPrintData(pIdx).送付氏名3 = dKyuufuData(cnt).送付先氏名.Substring(40)
                        ElseIf Len(dKyuufuData(cnt).送付先氏名) > 20 Then
                            dPrintData(pIdx).送付氏名1 = dKyuufuData(cnt).送付先氏名.Substring(0, 20)
                            dPrintData(pIdx).送付氏名2 = dKyuufuData(cnt).送付先氏名.Substring(20)
                            dPrintData(pIdx).送付氏名3 = ""
                        Else
                            dPrintData(pIdx).送付氏名1 = dKyuufuData(cnt).送付先氏名
                            dPrintData(pIdx).送付氏名2 = ""
                            dPrintData(pIdx).送付氏名3 = ""
                        End If
                        dPrintData(pIdx).CSV送付氏名 = dKyuufuData(cnt).送付先氏名
                    Else
                        If Len(dKyuufuData(cnt).氏名) > 40 Then
                            dPrintData(pIdx).送付氏名1 = dKyuufuData(cnt).氏名.Substring(0, 20)
                            dPrintData(pIdx).送付氏名2 = dKyuufuData(cnt).氏名.Substring(20, 20)
                            dPrintData(pIdx).送付氏名3 = dKyuufuData(cnt).氏名.Substring(40)
                        ElseIf Len(dKyuufuData(cnt).氏名) > 20 Then
                            dPrintData(pIdx).送付氏名1 = dKyuufuData(cnt).氏名.Substring(0, 20)
                            dPrintData(pIdx).送付氏名2 = dKyuufuData(cnt).氏名.Substring(20)
                            dPrintData(pIdx).送付氏名3 = ""
                        Else
                            dPrintData(pIdx).送付氏名1 = dKyuufuData(cnt).氏名
                            dPrintData(pIdx).送付氏名2 = ""
                            dPrintData(pIdx).送付氏名3 = ""
                        End If
                        dPrintData(pIdx).CSV送付氏名 = dKyuufuData(cnt).氏名
                    End If

                    ' For example, 30000 gives "30,000円", and zero gives "0円" because of the
                    ' trailing 0 in the pattern.
                    dPrintData(pIdx).給付額計 = Format(dKyuufuData(cnt).給付額計, "#,###,##0") & "円"
                    dPrintData(pIdx).口座名義人 = dKyuufuData(cnt).口座名義人カナ
                    If dJititaiData.市区町村名 = "八潮市" Then
                        ' Val drops any non-numeric tail and the result is zero-padded to seven
                        ' digits, for example "12345" → "0012345".
                        dPrintData(pIdx).口座番号 = Val(dKyuufuData(cnt).口座番号).ToString("0000000")
                    Else
                        dPrintData(pIdx).口座番号 = dKyuufuData(cnt).口座番号
                    End If
                    ' Maps 口座種類コード 0, 1 and anything else to 普通/"1", 当座/"2" and 貯蓄/"4". 支給方法区分 2
                    ' then forces the code back to "1".
                    If dKyuufuData(cnt).口座種類コード = 0 Then
                        dPrintData(pIdx).口座種目 = "普通"
                        dPrintData(pIdx).口座種別コード = "1"
                    ElseIf dKyuufuData(cnt).口座種類コード = 1 Then
                        dPrintData(pIdx).口座種目 = "当座"
                        dPrintData(pIdx).口座種別コード = "2"
                    Else
                        dPrintData(pIdx).口座種目 = "貯蓄"
                        dPrintData(pIdx).口座種別コード = "4"
                    End If
                    If dKyuufuData(cnt).支給方法区分 = 2 Then
                        dPrintData(pIdx).口座種別コード = "1"
                    End If
                    dPrintData(pIdx).審査日 = dKyuufuData(cnt).審査日
                    ' With optType1_1 and the date frame shown, the date entered on screen is
                    ' used. Otherwise the stored planned date is used, or the actual transfer date
                    ' when the other option is selected.
                    If optType1_1.Checked Then
                        If fram振込予定日.Visible Then
                            dPrintData(pIdx).振込予定日 = C日付.和暦変換(Furikomibi, "gy年M月d日")
                        Else
                            dPrintData(pIdx).振込予定日 = dKyuufuData(cnt).振込予定日
                        End If
                    Else
                        dPrintData(pIdx).振込予定日 = dKyuufuData(cnt).振込み日
                    End If
                    If mdlメイン.gSystemMode = 0 Then
                        dPrintData(pIdx).文書管理番号 = txt番号.Text.Trim()
                    End If
                    dPrintData(pIdx).給付区分 = dKyuufuData(cnt).支給方法区分
                    If dJititaiData.市区町村名 = "富士宮市" AndAlso (optType1.Checked Or optType4.Checked) Then
                        dPrintData(pIdx).金融機関名 = dKyuufuData(cnt).金融機関名 & "　" & dKyuufuData(cnt).支店名
                    End If
                    dPrintData(pIdx).銀行名 = dKyuufuData(cnt).金融機関名
                    dPrintData(pIdx).支店名 = dKyuufuData(cnt).支店名
                    dPrintData(pIdx).金融機関コード = dKyuufuData(cnt).金融機関コード
                    If dJititaiData.市区町村名 = "佐倉市" AndAlso (optType1.Checked Or optType4.Checked) Then
                        dPrintData(pIdx).金融機関名 = dKyuufuData(cnt).金融機関名 & "　" & dKyuufuData(cnt).支店名
                        ' For financial institution code 9900, a fixed bank name fills in only a
                        ' blank 銀行名 or 金融機関名.
                        If dKyuufuData(cnt).金融機関コード = "9900" Then
                            If dPrintData(pIdx).銀行名.Trim() = "" Then
                                dPrintData(pIdx).銀行名 = "ゆうちょ銀行"
                            End If
                            If dPrintData(pIdx).金融機関名.Trim() = "" Then
                                dPrintData(pIdx).金融機関名 = "ゆうちょ銀行"
                            End If
                        End If
                    End If
                    dPrintData(pIdx).支店コード = dKyuufuData(cnt).支店コード
                    dPrintData(pIdx).CSV住所１ = dKyuufuData(cnt).住所１
                    dPrintData(pIdx).CSV住所２ = dKyuufuData(cnt).住所２
                    dPrintData(pIdx).住所コード = dKyuufuData(cnt).住所コード
                    dPrintData(pIdx).基準日住所１ = dKyuufuData(cnt).基準日住所１
                    dPrintData(pIdx).基準日住所２ = dKyuufuData(cnt).基準日住所２
                    dPrintData(pIdx).現住所1 = dKyuufuData(cnt).現住所1
                    dPrintData(pIdx).現住所2 = dKyuufuData(cnt).現住所2
                    dPrintData(pIdx).送付先あり = dKyuufuData(cnt).送付先あり

                    If dJititaiData.市区町村名 = "佐倉市" Then
                        dPrintData(pIdx).世帯人数 = dKyuufuData(cnt).世帯人数
                        If dPrintData(pIdx).金融機関コード = "9900" Then
                            ' For code 9900 the branch name is built from the branch code in
                            ' full-width digits, padded to three digits when shorter, for example
                            ' "12" → "012" → "０１２".
                            If dKyuufuData(cnt).支店コード.Trim().Length < 3 Then
                                dPrintData(pIdx).支店名 = StrConv(Val(dKyuufuData(cnt).支店コード).ToString("000"), VbStrConv.Wide)
                            Else
                                dPrintData(pIdx).支店名 = StrConv(dKyuufuData(cnt).支店コード, VbStrConv.Wide)
                            End If
                        End If
                        ' In system mode 1 without CSV output, this replaces the code-derived
                        ' branch name set just above with the stored 支店名.
                        If mdlメイン.gSystemMode = 1 And Not chkCSV.Checked Then
                            dPrintData(pIdx).支店名 = dKyuufuData(cnt).支店名
                            dPrintData(pIdx).文書管理番号 = txt番号.Text.Trim()
                        End If
                        dPrintData(pIdx).簡易書留引受番号 = dKyuufuData(cnt).簡易書留引受番号
                    ElseIf dJititaiData.市区町村名 = "船橋市" Then
                        yubin = ""
                        yubin = dPrintData(pIdx).郵便番号.ToString().Replace("-", "")
                        dPrintData(pIdx).世帯人数 = dKyuufuData(cnt).世帯人数
                        ' The sort key is prefix + household size padded to 3 digits + postal
                        ' digits + barcode. The 27301 test must come before the 273 test, because
                        ' those codes also start with 273. For example, "274-0001" with 4 people
                        ' gives "2" & "004" & "2740001" & barcode.
                        If yubin.Substring(0, 5) = "27301" Then
                            dPrintData(pIdx).ソート = "3" & dPrintData(pIdx).世帯人数.ToString().PadLeft(3, "0"c) & yubin & dPrintData(pIdx).バーコード
                        ElseIf dPrintData(pIdx).郵便番号.ToString().Substring(0, 3) = "273" Then
                            dPrintData(pIdx).ソート = "1" & dPrintData(pIdx).世帯人数.ToString().PadLeft(3, "0"c) & yubin & dPrintData(pIdx).バーコード
                        ElseIf dPrintData(pIdx).郵便番号.ToString().Substring(0, 3) = "274" Then
                            dPrintData(pIdx).ソート = "2" & dPrintData(pIdx).世帯人数.ToString().PadLeft(3, "0"c) & yubin & dPrintData(pIdx).バーコード
                        Else
                            dPrintData(pIdx).ソート = "3" & dPrintData(pIdx).世帯人数.ToString().PadLeft(3, "0"c) & yubin & dPrintData(pIdx).バーコード
                        End If
                    Else
                        ' Other municipalities sort by the hyphenated postal code only.
                        dPrintData(pIdx).ソート = dPrintData(pIdx).郵便番号
                    End If

                    Select Case dJititaiData.市区町村名
                        ' For these municipalities the representative always takes slot 0.
                        ' Elsewhere (including 佐倉市) the representative is included only for 給付額区分
                        ' 1 or 2 or for non-award output. When excluded, kojinCnt = 0 lets the
                        ' next member take slot 0.
                        Case "新座市", "富士宮市", "船橋市", "弘前市"
                            kojinIdx = 0
                        Case Else
                            If kyuufuKbn = 1 Or kyuufuKbn = 2 Or 不交付通知出力 Then
                                kojinIdx = 0
                            Else
                                kojinIdx = -1
                                kojinCnt = 0
                            End If
                    End Select
                Else
                    Select Case dJititaiData.市区町村名
                        ' 佐倉市 is listed here but not in the representative case, so its members
                        ' are always included even when the representative is not.
                        Case "佐倉市", "新座市", "富士宮市", "船橋市", "弘前市"
                            kojinIdx = kojinCnt
                        Case Else
                            If Not (kyuufuKbn = 1) And Not (kyuufuKbn = 2) And Not 不交付通知出力 Then
                                kojinIdx = -1
                            Else
                                kojinIdx = kojinCnt
                            End If
                    End Select
                End If

                If kojinIdx > -1 Then
                    dPrintData(pIdx).個人情報(kojinIdx).SetByKYUUFU(dKyuufuData(cnt), 給付金区分Info(kyuufuKbn), dJititaiData.市区町村名)
                    If mdlメイン.gSystemMode = 0 Then
                        If dKyuufuData(cnt).給付額区分 = 2 And dKyuufuData(cnt).辞退フラグ = 0 Then
                            ' Only in system mode 0, each included person with 給付額区分 2 and 辞退フラグ 0
                            ' adds 30000 to the running total. For example, two such people give
                            ' "60000". The total is reset to 0 for each new payment.
                            lngKasan = lngKasan + 30000
                            dPrintData(pIdx).加算額計 = lngKasan.ToString()
                        End If
                    End If
                    ' The representative reuses slot 0 and does not consume a member slot, so only
                    ' member rows advance the counter.
                    If kojinNo <> daihyoNo Then
                        kojinCnt += 1
                    End If
                End If

                job_msg.Text = "出力データ格納中(" & cnt & "件 代表不明 " & fumeiCnt & "件)..."
                ' Lets the form repaint the progress text during a long loop.
                System.Windows.Forms.Application.DoEvents()
            Next

            ' The last record was never passed through the transition step, so it is finalized
            ' here. For 佐倉市 it is dropped when it has no 支給人数 and no non-award output.
            If dJititaiData.市区町村名 = "佐倉市" Then
                If dPrintData(pIdx).支給人数 > 0 Or 不交付通知出力 Then
                    dPrintData(pIdx).ソート = SetSort_佐倉市(dPrintData(pIdx))
                Else
                    pIdx -= 1
                End If
            End If
            ' Trims the array to the records used. When pIdx ends at -1, the result is an empty
            ' array.
            ReDim Preserve dPrintData(pIdx)
        Catch ex As Exception
            ' The message includes the row counter at the time of failure. The trim above is
            ' skipped, so dPrintData keeps its full size.
            Me.ShowErrorMessageException(ex.Message & "(件数:" & cnt & ")", String.Empty, "出力データ格納明細", MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the 佐倉市 key as 支給人数 (two digits) + 市内外 + postal code + barcode. For example, 3
    ''' people, 市内外 0, "285-0001" and barcode B give "030285-0001B". An empty or "0" postal code is
    ''' replaced by "9999999". The parameter shadows the dPrintData field.
    ''' </summary>
    Private Function SetSort_佐倉市(dPrintData As PRINT_DATA) As String
        Dim strSort As String = ""
        strSort = dPrintData.支給人数.ToString("00")
        strSort &= dPrintData.市内外.ToString()
        strSort &= If(String.IsNullOrEmpty(dPrintData.郵便番号) Or dPrintData.郵便番号 = "0", "9999999", dPrintData.郵便番号)
        strSort &= dPrintData.バーコード
        Return strSort
    End Function

End Class
