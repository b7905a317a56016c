' Turns the benefit records held in dKyuufuData into the dPrintData array used for printing and
' CSV output, one record per entry. MakePrintData splits long addresses and names across several
' fields, formats the postal code, amount, bank, account type and dates, and builds a sort key
' whose rules depend on the municipality name in dJititaiData. dKyuufuData, pRecordCount,
' dJititaiData, d発送日 and Furikomibi must be filled before MakePrintData runs, and the form's
' option and check boxes are read during the loop. データ抽出 runs a query through gobjDB and keeps the
' error text when it fails.
Option Strict Off
Option Explicit On
Partial Public Class frm交付決定書印刷
    Inherits frm受付系画面ベース

    ''' <summary>
    ''' When non-empty after MakePrintData, the first record's amount is checked and may reset the
    ''' chk1_x boxes.
    ''' </summary>
    Public pバーコード As String
    Protected mstrエラー内容 As String 'エラー内容

    ''' <summary>
    ''' Used as the transfer date only when optType1_1 is checked and fram振込予定日 is visible.
    ''' </summary>
    Private Furikomibi As Date
    Private dPrintData() As PRINT_DATA
    Private dKyuufuData As New List(Of KYUUFU_DATA)
    ''' <summary>
    ''' Its municipality name decides the address split width, the sort key rules and several
    ''' per-city fields.
    ''' </summary>
    Private dJititaiData As JITITAI_DATA
    ''' <summary>
    ''' Formatted as an era date and copied into every print record.
    ''' </summary>
    Private d発送日 As Date
    ''' <summary>
    ''' Holds the last index, not the count: MakePrintData reads entries 0 through pRecordCount
    ''' inclusive.
    ''' </summary>
    Private pRecordCount As Long

    Friend WithEvents txt番号 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' 送付先氏名に市区町村名称を付け加えます
    ''' </summary>
    Private Function append市区町村(ByVal 住所 As String) As String
        ' Prefixes the municipality name only when chkCName is checked, the address does not
        ' already start with it and contains no "県". For example, with "佐倉市" the address "本町1-1"
        ' becomes "佐倉市本町1-1", while "千葉県佐倉市本町" is returned unchanged.
        If Me.chkCName.Checked Then
            If Not 住所.StartsWith(dJititaiData.市区町村名) Then
                If Not (住所.Contains("県")) Then
                    Return dJititaiData.市区町村名 & 住所
                Else
                    Return 住所
                End If
            Else
                Return 住所
            End If
        Else
            Return 住所
        End If
    End Function

    '========================================================================================
    ' 処理　 : 指定されたＳＱＬを元にレコードセットオブジェクトを設定する
    ' 引数　 : strSql         I ：SQL文
    '          objRecordSet   I ：レコードセット
    '          intCommandTimeout    I ：タイムアウト秒数
    ' 戻り値 : True  ：設定成功
    '          False ：設定失敗
    '========================================================================================
    Private Function データ抽出(ByVal strSql As String, ByRef objRecordSet As ADODB.Recordset, _
                            Optional ByVal intCommandTimeout As Integer = 30) As Boolean
        Dim blnRet As Boolean
        blnRet = False

        ' On failure the error text is copied to mstrエラー内容 and an opened recordset is closed, so
        ' callers should test the return value before reading objRecordSet.
        With gobjDB
            blnRet = .RsSelect(strSql, objRecordSet, intCommandTimeout)
            If blnRet = False Then
                mstrエラー内容 = .エラー内容
                If Not objRecordSet Is Nothing Then
                    objRecordSet.Close()
                End If
            End If
        End With

        Return blnRet
    End Function

    Private Sub MakePrintData()
        ' ReDim without Preserve drops any earlier records and creates pRecordCount + 1 entries,
        ' so dKyuufuData must hold at least that many items or the loop throws.
        ReDim dPrintData(pRecordCount)

        Dim i As Long
        For i = 0 To pRecordCount
            dPrintData(i).代表者番号 = dKyuufuData(i).代表者番号
            dPrintData(i).バーコード = dKyuufuData(i).バーコード
            dPrintData(i).本世帯コード = dKyuufuData(i).本世帯コード
            dPrintData(i).世帯人数 = dKyuufuData(i).世帯人数
            dPrintData(i).市内外 = dKyuufuData(i).市内外

            dPrintData(i).発送日 = C日付.和暦変換(d発送日, "gy年M月d日")

            dPrintData(i).cb住所1 = dKyuufuData(i).住所１

            If dKyuufuData(i).郵便番号.Trim <> "" Then
                ' The second address part is passed with a full-width space in front of it.
                dPrintData(i).カスタマーバーコード = CBar処理(dKyuufuData(i).郵便番号, dPrintData(i).cb住所1, "　" & dKyuufuData(i).住所２)
            Else
                ' A blank postal code overrides the 市内外 value copied above with 1 and puts a
                ' single space in place of the barcode.
                dPrintData(i).市内外 = 1
                dPrintData(i).カスタマーバーコード = " "
            End If
            dPrintData(i).郵便番号 = dKyuufuData(i).郵便番号

            ' Addresses are cut at 24 characters for 上尾市 and 20 elsewhere. A 30-character 住所１ in
            ' 上尾市 gives 24 characters in 住所1 and 6 in 住所2; short addresses leave 住所2 and 住所4 at
            ' their defaults.
            If dJititaiData.市区町村名 = "上尾市" Then
                If Len(dKyuufuData(i).住所１) > 24 Then
                    dPrintData(i).住所1 = dKyuufuData(i).住所１.Substring(0, 24)
                    dPrintData(i).住所2 = dKyuufuData(i).住所１.Substring(24)
                Else
                    dPrintData(i).住所1 = dKyuufuData(i).住所１
                End If
                If Len(dKyuufuData(i).住所２) > 24 Then
                    dPrintData(i).住所3 = dKyuufuData(i).住所２.Substring(0, 24)
                    dPrintData(i).住所4 = dKyuufuData(i).住所２.Substring(24)
                Else
                    dPrintData(i).住所3 = dKyuufuData(i).住所２
                End If
            Else
                If Len(dKyuufuData(i).住所１) > 20 Then
                    dPrintData(i).住所1 = dKyuufuData(i).住所１.Substring(0, 20)
                    dPrintData(i).住所2 = dKyuufuData(i).住所１.Substring(20)
                Else
                    dPrintData(i).住所1 = dKyuufuData(i).住所１
                End If
                If Len(dKyuufuData(i).住所２) > 20 Then
                    dPrintData(i).住所3 = dKyuufuData(i).住所２.Substring(0, 20)
                    dPrintData(i).住所4 = dKyuufuData(i).住所２.Substring(20)
                Else
                    dPrintData(i).住所3 = dKyuufuData(i).住所２
                End If
            End If

            ' The postal code must be at least 7 characters long, or Substring throws. For
            ' example, "1234567" becomes "123-4567". A blank postal code is left as it is.
            If dPrintData(i).郵便番号.Trim <> "" Then
                dPrintData(i).郵便番号 = dPrintData(i).郵便番号.Substring(0, 3) & "-" & dPrintData(i).郵便番号.Substring(3, 4) '2019/09/4以降再度追加,filtering関数では追加できない
            End If

            '宛先変更
            ''送付先氏名がセットされていない場合は氏名から
            If dKyuufuData(i).送付先氏名.Trim().Length > 0 Then
                ' The name is cut into blocks of 20: 45 characters give 20, 20 and 5; 30
                ' characters give 20 and 10 with 送付氏名3 empty. A 送付先氏名 made only of spaces falls
                ' through to 氏名.
                If Len(dKyuufuData(i).送付先氏名) > 40 Then
                    dPrintData(i).送付氏名1 = dKyuufuData(i).送付先氏名.Substring(0, 20)
                    dPrintData(i).送付氏名2 = dKyuufuData(i).送付先氏名.Substring(20, 20)
                    dPrintData(i).送付氏名3 = dKyuufuData(i).送付先氏名.Substring(40)
                Else
                    If Len(dKyuufuData(i).送付先氏名) > 20 Then
                        dPrintData(i).送付氏名1 = dKyuufuData(i).送付先氏名.Substring(0, 20)
                        dPrintData(i).送付氏名2 = dKyuufuData(i).送付先氏名.Substring(20)
                        dPrintData(i).送付氏名3 = ""
                    Else
                        dPrintData(i).送付氏名1 = dKyuufuData(i).送付先氏名
                        dPrintData(i).送付氏名2 = ""
                        dPrintData(i).送付氏名3 = ""
                    End If
                End If
                dPrintData(i).CSV送付氏名 = dKyuufuData(i).送付先氏名

            Else
                If Len(dKyuufuData(i).氏名) > 40 Then
                    dPrintData(i).送付氏名1 = dKyuufuData(i).氏名.Substring(0, 20)
                    dPrintData(i).送付氏名2 = dKyuufuData(i).氏名.Substring(20, 20)
                    dPrintData(i).送付氏名3 = dKyuufuData(i).氏名.Substring(40)
                Else
                    If Len(dKyuufuData(i).氏名) > 20 Then
                        dPrintData(i).送付氏名1 = dKyuufuData(i).氏名.Substring(0, 20)
                        dPrintData(i).送付氏名2 = dKyuufuData(i).氏名.Substring(20)
                        dPrintData(i).送付氏名3 = ""
                    Else
                        dPrintData(i).送付氏名1 = dKyuufuData(i).氏名
                        dPrintData(i).送付氏名2 = ""
                        dPrintData(i).送付氏名3 = ""
                    End If
                End If
                'CSV出力に氏名をセットする
                dPrintData(i).CSV送付氏名 = dKyuufuData(i).氏名

            End If

            ' For example, 1234567 becomes "1,234,567円" and zero becomes "0円", which the check
            ' after the loop compares against.
            dPrintData(i).給付額計 = Format(dKyuufuData(i).給付額計, "#,###,##0") & "円"

            dPrintData(i).口座名義人 = dKyuufuData(i).口座名義人カナ

            ' Bank and branch names are set only for these two options; otherwise they stay at
            ' their defaults.
            If optType1.Checked = True Or optType4.Checked = True Then
                dPrintData(i).銀行名 = dKyuufuData(i).金融機関名
                dPrintData(i).支店名 = dKyuufuData(i).支店名
                dPrintData(i).金融機関名 = dKyuufuData(i).金融機関名 & "　" & dKyuufuData(i).支店名
                'ゆうちょ銀行の場合には、金融機関名と銀行名が空白となるため
                If dKyuufuData(i).金融機関コード = "9900" Then
                    If dPrintData(i).銀行名.Trim = "" Then
                        dPrintData(i).銀行名 = "ゆうちょ銀行"
                    End If
                    If dPrintData(i).金融機関名.Trim = "" Then
                        dPrintData(i).金融機関名 = "ゆうちょ銀行"
                    End If
                End If
            End If

            dPrintData(i).口座番号 = dKyuufuData(i).口座番号
            ' Codes other than 0 and 1 leave both account fields unset.
            If dKyuufuData(i).口座種類コード = 0 Then
                dPrintData(i).口座種目 = "普通"
                dPrintData(i).口座種別コード = "1"
            ElseIf dKyuufuData(i).口座種類コード = 1 Then
                dPrintData(i).口座種目 = "当座"
                dPrintData(i).口座種別コード = "2"
            End If
            '成東分
            If dKyuufuData(i).支給方法区分 = 2 Then
                ' 支給方法区分 2 forces code "1" whatever the account type.
                dPrintData(i).口座種別コード = "1"
            End If

            dPrintData(i).審査日 = dKyuufuData(i).審査日

            ' optType1_1 uses the screen date when its frame is shown and the record's own date
            ' when hidden; every other option uses the review date.
            If optType1_1.Checked = True Then
                If fram振込予定日.Visible = True Then
                    dPrintData(i).振込予定日 = C日付.和暦変換(Furikomibi, "gy年M月d日")
                Else
                    dPrintData(i).振込予定日 = dKyuufuData(i).振込予定日
                End If
            Else
                dPrintData(i).振込予定日 = dKyuufuData(i).審査日
            End If

            dPrintData(i).振込み日 = "　"
            ' 上尾市 replaces the full-width space default with the receipt date; 佐倉市 in 成東 mode
            ' without CSV output takes the document number typed in txt番号.
            Select Case dJititaiData.市区町村名
                Case "上尾市"
                    dPrintData(i).振込み日 = dKyuufuData(i).受付日
                Case "佐倉市"
                    If gSystemMode = cSystemMode.成東 And chkCSV.Checked = False Then
                        dPrintData(i).文書管理番号 = Me.txt番号.Text.Trim
                    End If
            End Select

            dPrintData(i).給付区分 = dKyuufuData(i).支給方法区分

            dPrintData(i).金融機関コード = dKyuufuData(i).金融機関コード
            dPrintData(i).支店コード = dKyuufuData(i).支店コード

            dPrintData(i).CSV住所１ = dKyuufuData(i).住所１
            dPrintData(i).CSV住所２ = dKyuufuData(i).住所２

            dPrintData(i).住所コード = dKyuufuData(i).住所コード

            '佐倉,富士宮でのソート順を　住所コードをもとに設定
            Select Case dJititaiData.市区町村名
                Case "佐倉市", "富士宮市"
                    dPrintData(i).基準日住所１ = dKyuufuData(i).基準日住所１
                    dPrintData(i).基準日住所２ = dKyuufuData(i).基準日住所２
                Case Else
            End Select

            ' The leading digit groups the records: 0 for codes starting "12212", 2 for other "12"
            ' codes, 3 for other prefixes, 4 for "48", and 1, 5, 6, 7 for the same groups when
            ' 給付区分 is "3". For example, code "12212001" with 給付区分 "1" gives "012212001". A
            ' non-blank code must have at least 5 characters for Substring.
            If dJititaiData.市区町村名 = "佐倉市" Then
                If Not String.IsNullOrEmpty(dPrintData(i).住所コード.Trim) Then
                    If dPrintData(i).住所コード.Trim.Substring(0, 5) = "12212" Then '佐倉本体の世帯は最下位へ
                        If dPrintData(i).給付区分 = "3" Then '商品券世帯は最後に並べる
                            dPrintData(i).ソート = "1" & dPrintData(i).住所コード.Trim
                        Else
                            dPrintData(i).ソート = "0" & dPrintData(i).住所コード.Trim
                        End If
                    Else
                        Select Case dPrintData(i).住所コード.Trim.Substring(0, 2)
                            Case "12"
                                '本体以外の佐倉の他地区の世帯が続く
                                If dPrintData(i).給付区分 = "3" Then '商品券世帯
                                    dPrintData(i).ソート = "5" & dPrintData(i).住所コード.Trim
                                Else
                                    dPrintData(i).ソート = "2" & dPrintData(i).住所コード.Trim
                                End If
                            Case "48"
                                '四街道の世帯
                                If dPrintData(i).給付区分 = "3" Then '商品券世帯
                                    dPrintData(i).ソート = "7" & dPrintData(i).住所コード.Trim
                                Else
                                    dPrintData(i).ソート = "4" & dPrintData(i).住所コード.Trim
                                End If
                            Case Else
                                If dPrintData(i).給付区分 = "3" Then '商品券世帯
                                    dPrintData(i).ソート = "6" & dPrintData(i).住所コード.Trim
                                Else
                                    dPrintData(i).ソート = "3" & dPrintData(i).住所コード.Trim
                                End If

                        End Select
                    End If
                Else
                    '住所コードがない場合
                    If dPrintData(i).給付区分 = "3" Then '商品券世帯
                        ' Records without an address code get a fixed key in group 7 or 4.
                        dPrintData(i).ソート = "799999999999"
                    Else
                        dPrintData(i).ソート = "499999999999"
                    End If
                End If
                'ゆうちょのソート順住所コード+支店コード3桁目以降追加用に文字列で支店コードを送付
                If dPrintData(i).金融機関コード = "9900" Then
                    ' Short codes are padded to three digits and widened, so "12" becomes "０１２";
                    ' longer codes are widened unchanged, keeping any inner spaces.
                    If dKyuufuData(i).支店コード.Trim.Length < 3 Then
                        dPrintData(i).支店名 = StrConv(Val(dKyuufuData(i).支店コード).ToString("000"), VbStrConv.Wide)
                    Else
                        'ゆうちょの支店コードは3桁ではあるが、途中にスペースが入ることがあり
                        'その場にはスペースが入り対応する必要がある
                        dPrintData(i).支店名 = StrConv(dKyuufuData(i).支店コード, VbStrConv.Wide)
                    End If
                End If

                ' This replaces the widened branch code set above with the branch name.
                If gSystemMode = cSystemMode.成東 And chkCSV.Checked = False Then
                    'CSV出力ではない場合は支店名をセット
                    dPrintData(i).支店名 = dKyuufuData(i).支店名
                End If
            Else
                ' Outside 佐倉市 records sort by the hyphenated postal code, such as "123-4567".
                dPrintData(i).ソート = dPrintData(i).郵便番号
            End If

            Me.job_msg.Text = "出力データ格納中(" & i & "件)..."
            ' DoEvents lets the progress label repaint and the form respond during long runs.
            Application.DoEvents()
        Next
        'バーコードのチェック有、給付金額であれば、銀行は出力しない
        If pバーコード <> "" Then
            ' Only the first record's amount is inspected; when it is zero, chk1_1 to chk1_4 are
            ' cleared and only chk1_5 stays checked.
            If dPrintData(0).給付額計 = "0円" Or dPrintData(0).給付額計 = "0" Then
                Me.chk1_1.Checked = False
                Me.chk1_2.Checked = False
                Me.chk1_3.Checked = False
                Me.chk1_4.Checked = False
                Me.chk1_5.Checked = True
            End If
        End If

    End Sub

End Class
