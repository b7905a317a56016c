Imports mdlACPrin 'ADO使用の印刷用関数群
Imports adodb

Partial Public Class frm申請書印刷
    Inherits PremiumKanri.frm受付系画面ベース

#Region " 親フォームから設定される情報"
#End Region

#Region " フォーム内の変数"
#End Region

#Region " 印刷用の構造体"
#End Region

    ''' <summary>
    ''' Builds one INSERT into 申請書 for dPrintData(ix), printed as page ixP, carrying the
    ''' municipality, address, sender-name and totals fields plus PMaxCnt + DaihyoCnt person slots.
    ''' The column list and the VALUES list are built by two separate passes that must stay in step
    ''' position by position, so any column added or removed here needs a matching value further
    ''' down.
    ''' </summary>
    Private Function BuildInsertQuery_上尾市_Head(ix As Integer, ixP As Integer) As String
        Dim a_SQLstr As String
        a_SQLstr = ""
        a_SQLstr = a_SQLstr & "INSERT INTO 申請書 "
        a_SQLstr = a_SQLstr & " (バーコード,照会番号,市区町村名,市区町村長名,市区町村長役職,世帯コード,"
        a_SQLstr = a_SQLstr & "カスタマーバーコード,郵便番号,住所1,住所2,住所3,住所4,給付額計,申請期限日,発送日,"
        ' In mode 0 two total columns are listed here, and the same two values are appended after
        ' 発送日 under the same condition, keeping the positions aligned.
        If gSystemMode = 0 Then
            a_SQLstr = a_SQLstr & "基準額計,加算額計,"
        End If

        Dim x As Integer
        a_SQLstr = a_SQLstr & "給付対象数,"
        ' Column names are numbered from 1 while the value loop indexes from 0, so column 氏名x is
        ' filled from 氏名(x-1). For example, PMaxCnt 10 and DaihyoCnt 1 list 氏名1..氏名11 and take
        ' values from indexes 0..10.
        For x = 1 To PMaxCnt + DaihyoCnt
            a_SQLstr = a_SQLstr & "氏名" & x & ","
            a_SQLstr = a_SQLstr & "氏名カナ" & x & ","
            a_SQLstr = a_SQLstr & "続柄" & x & ","
            a_SQLstr = a_SQLstr & "生年月日" & x & ","
            a_SQLstr = a_SQLstr & "性別" & x & ","
            a_SQLstr = a_SQLstr & "給付額" & x & ","
            a_SQLstr = a_SQLstr & "年齢" & x & ","

            ' Mode 0 adds two columns per person, and the value loop adds two values per person
            ' under the same test. The mode 1 branch adds nothing, so in mode 1 each slot has nine
            ' columns.
            If gSystemMode = 0 Then
                a_SQLstr = a_SQLstr & "給付対象" & x & ","
                a_SQLstr = a_SQLstr & "申請" & x & ","
            End If
            If gSystemMode = 1 Then
            End If

            a_SQLstr = a_SQLstr & "国籍区分" & x & ","
            a_SQLstr = a_SQLstr & "個人番号" & x & ","
        Next

        ' The last column name has no trailing comma, and the closing parenthesis follows straight
        ' after.
        a_SQLstr = a_SQLstr & "問合せ先,問合せ先電話,送付氏名1,送付氏名2,送付氏名3,住所コード,"
        a_SQLstr = a_SQLstr & "給付金タイトル,不備理由,シーケンスNo,ページ,代表者番号,ゆうちょ名義人"
        a_SQLstr = a_SQLstr & ",金融機関名,口座種目,口座番号,口座名義人"
        a_SQLstr = a_SQLstr & ",記号番号"
        a_SQLstr = a_SQLstr & ")"
        ' Each later value starts with "','", which closes the previous literal and opens the
        ' next. Every value up to the sequence number is therefore a quoted string, totals
        ' included. The barcode fills both バーコード and 照会番号.
        a_SQLstr = a_SQLstr & " VALUES ( '" & EscapeSql(dPrintData(ix).バーコード)    '01
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).バーコード)    '02
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dJititaiData.市区町村名)          'a
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dJititaiData.市区町村長氏名)      'b
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dJititaiData.市区町村長役職)      'b2
        ' 世帯コード is always written as an empty string.
        a_SQLstr = a_SQLstr & "','" '世帯コード              'b3
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).カスタマーバーコード)        'c
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).郵便番号)        'd
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).住所1)        'e
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).住所2)        'f
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).住所3)        'f1
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).住所4)        'f2
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).給付額計)       'g
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dJititaiData.申請期限日)          'h
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).発送日)        'i
        If gSystemMode = 0 Then
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).基準額計)
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).加算対象数)
        End If

        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).給付対象数)

        Dim cnt As Integer
        ' There is no bounds check here. Every per-person array of dPrintData(ix) needs at least
        ' PMaxCnt + DaihyoCnt elements, or indexing throws. Each 加算対象番号 element must also be
        ' non-Nothing, because Trim is called on it.
        For cnt = 0 To PMaxCnt + DaihyoCnt - 1
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).氏名(cnt))                  'j
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).カナ氏名(cnt))              'j-1
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).続柄(cnt))                  'k
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).生年月日(cnt))                'l
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).性別(cnt))                  'l
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).給付額(cnt))                'm
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).年齢(cnt))                  'n

            If gSystemMode = 0 Then
                a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).加算対象番号(cnt).Trim)
                ' The 申請 column never takes a value from the record; it always gets ChrW(&H3000),
                ' a full-width space.
                a_SQLstr = a_SQLstr & "','" & ChrW(&H3000)
            End If
            If gSystemMode = 1 Then
            End If
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).個人国籍区分(cnt))
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).個人番号(cnt))
        Next

        a_SQLstr = a_SQLstr & "','" & EscapeSql(dJititaiData.問合せ先)
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dJititaiData.問合せ先電話)
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).送付氏名1)
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).送付氏名2)
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).送付氏名3)
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).住所コード)

        ' The title comes from ModeDocumentText. The String.Empty assignment just before it is
        ' overwritten at once.
        Dim MTitle As String
        MTitle = String.Empty
        MTitle = ModeDocumentText
        a_SQLstr = a_SQLstr & "','" & EscapeSql(MTitle)
        ' 不備理由 carries the record's reason text only when chkFubi or chkKumi is checked; otherwise
        ' it gets an empty string.
        If chkFubi.Checked Or chkKumi.Checked Then
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).不備理由内容)
        Else
            a_SQLstr = a_SQLstr & "','"
        End If
        ' For a first print, the sequence number is SNumber of the last element of dシーケンス情報, so
        ' that array needs at least one entry and every row built before it changes shares that
        ' number. A reprint uses the record's own 送付番号 instead. Either way, the trailing quote
        ' closes the literal.
        If RePrint = False Then
            a_SQLstr = a_SQLstr & "','" & dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber & "'"
        Else
            a_SQLstr = a_SQLstr & "','" & dPrintData(ix).送付番号 & "'"
        End If
        ' ページ is written as a bare number. From here on the separator is "," and each value is
        ' wrapped in its own quotes.
        a_SQLstr = a_SQLstr & "," & ixP
        ' The last seven values are taken in this order and fill the seven remaining listed
        ' columns, 代表者番号 through 記号番号, by position.
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).代表者番号) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).重複対象) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).銀行名) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).支店名) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).口座番号) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).口座名義人) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).口座種別コード) & "'"
        a_SQLstr = a_SQLstr & " )"
        '==================================================================================================================
        Return a_SQLstr
    End Function

    ''' <summary>
    ''' PageDown分のデータを作成する
    ''' </summary>
    Private Function BuildInsertQuery_上尾市_Tail(ix As Integer, ixP As Integer, PDRow As Integer) As String
        ' Builds a continuation row for the same record. It repeats the barcode, dispatch date,
        ' totals and trailing fields, but leaves out the municipality, address and 送付氏名 columns.
        ' It fills PMaxCnt person slots starting at person index PDRow and stores them under page
        ' number ixP.
        Dim a_SQLstr As String
        a_SQLstr = ""
        a_SQLstr = a_SQLstr & "INSERT INTO 申請書 "
        a_SQLstr = a_SQLstr & " (バーコード,照会番号,"
        a_SQLstr = a_SQLstr & "発送日,"
        If gSystemMode = 0 Then
            a_SQLstr = a_SQLstr & "基準額計,加算額計,"
        End If

        Dim x As Integer
        a_SQLstr = a_SQLstr & "給付対象数,"
        ' Only columns DaihyoCnt+1 through PMaxCnt+DaihyoCnt are listed, so this row writes
        ' nothing to the first DaihyoCnt person slots.
        For x = DaihyoCnt + 1 To PMaxCnt + DaihyoCnt
            a_SQLstr = a_SQLstr & "氏名" & x & ","
            a_SQLstr = a_SQLstr & "氏名カナ" & x & ","
            a_SQLstr = a_SQLstr & "続柄" & x & ","
            a_SQLstr = a_SQLstr & "生年月日" & x & ","
            a_SQLstr = a_SQLstr & "性別" & x & ","
            a_SQLstr = a_SQLstr & "給付額" & x & ","
            a_SQLstr = a_SQLstr & "年齢" & x & ","

            If gSystemMode = 0 Then
                a_SQLstr = a_SQLstr & "給付対象" & x & ","
                a_SQLstr = a_SQLstr & "申請" & x & ","
            End If
            If gSystemMode = 1 Then
            End If

            a_SQLstr = a_SQLstr & "国籍区分" & x & ","
            a_SQLstr = a_SQLstr & "個人番号" & x & ","
        Next

        a_SQLstr = a_SQLstr & "問合せ先,問合せ先電話,住所コード,"
        a_SQLstr = a_SQLstr & "給付金タイトル,不備理由,シーケンスNo,ページ,代表者番号,ゆうちょ名義人"
        a_SQLstr = a_SQLstr & ",金融機関名,口座種目,口座番号,口座名義人"
        a_SQLstr = a_SQLstr & ",記号番号"
        a_SQLstr = a_SQLstr & ")"
        a_SQLstr = a_SQLstr & " VALUES ( '" & EscapeSql(dPrintData(ix).バーコード)    '01
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).バーコード)    '02
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).発送日)        'i
        If gSystemMode = 0 Then
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).基準額計)
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).加算対象数)
        End If

        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).給付対象数)

        Dim cnt As Integer
        ' Person PDRow goes into slot DaihyoCnt+1, and so on. For example, with PMaxCnt 10,
        ' DaihyoCnt 1, PDRow 11 and an upper bound of 14 for 氏名, indexes 11..14 fill slots 2..5
        ' and indexes 15..20 produce blank slots 6..11.
        For cnt = PDRow To PDRow + PMaxCnt - 1
            ' Only the upper bound of 氏名 is checked, so the other per-person arrays must be at
            ' least as long. The blank branch must emit exactly as many values as the filled
            ' branch, including the mode 0 pair, or the row shifts.
            If cnt > dPrintData(ix).氏名.GetUpperBound(0) Then
                a_SQLstr = a_SQLstr & "','"             'j
                a_SQLstr = a_SQLstr & "','"             'j-1
                a_SQLstr = a_SQLstr & "','"             'k
                a_SQLstr = a_SQLstr & "','"               'l
                a_SQLstr = a_SQLstr & "','"               'l
                a_SQLstr = a_SQLstr & "','"             'm
                a_SQLstr = a_SQLstr & "','"             'n

                If gSystemMode = 0 Then
                    a_SQLstr = a_SQLstr & "','"
                    ' A blank slot still gets the full-width space in 申請, the same as a filled
                    ' slot.
                    a_SQLstr = a_SQLstr & "','" & ChrW(&H3000)
                End If

                a_SQLstr = a_SQLstr & "','"
                a_SQLstr = a_SQLstr & "','"
            Else
                a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).氏名(cnt))            'j
                a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).カナ氏名(cnt))              'j-1
                a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).続柄(cnt))            'k
                a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).生年月日(cnt))          'l
                a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).性別(cnt))          'l
                a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).給付額(cnt))           'm
                a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).年齢(cnt))            'n

                If gSystemMode = 0 Then
                    a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).加算対象番号(cnt).Trim)
                    a_SQLstr = a_SQLstr & "','" & ChrW(&H3000)
                End If
                If gSystemMode = 1 Then
                End If

                a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).個人国籍区分(cnt))
                a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).個人番号(cnt))
            End If
        Next

        a_SQLstr = a_SQLstr & "','" & EscapeSql(dJititaiData.問合せ先)
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dJititaiData.問合せ先電話)
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).住所コード)

        Dim MTitle As String
        MTitle = String.Empty
        MTitle = ModeDocumentText
        a_SQLstr = a_SQLstr & "','" & EscapeSql(MTitle)
        If chkFubi.Checked Or chkKumi.Checked Then
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).不備理由内容)
        Else
            a_SQLstr = a_SQLstr & "','"
        End If
        If RePrint = False Then
            a_SQLstr = a_SQLstr & "','" & dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber & "'"
        Else
            a_SQLstr = a_SQLstr & "','" & dPrintData(ix).送付番号 & "'"
        End If
        ' The page number comes from the caller, so the caller decides the page order of
        ' continuation rows.
        a_SQLstr = a_SQLstr & "," & ixP
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).代表者番号) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).重複対象) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).銀行名) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).支店名) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).口座番号) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).口座名義人) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).口座種別コード) & "'"
        a_SQLstr = a_SQLstr & " )"

        Return a_SQLstr
    End Function
    ''' <summary>
    ''' 上尾市デフォルト1ページデータの作成
    ''' </summary>
    ''' <param name="ix">ID</param>
    Private Function BuildInsertQuery_上尾市_SinglePage(ix As Integer) As String
        ' Builds the single-page form. It has a fixed 15 person slots, the full header fields as
        ' in the Head builder, and ページ hard-coded to 1. This ignores PMaxCnt and DaihyoCnt.
        Dim a_SQLstr As String
        a_SQLstr = "INSERT INTO 申請書 "
        a_SQLstr = a_SQLstr & " (バーコード,照会番号,市区町村名,市区町村長名,市区町村長役職,世帯コード,"
        a_SQLstr = a_SQLstr & "カスタマーバーコード,郵便番号,住所1,住所2,住所3,住所4,給付額計,申請期限日,発送日,"
        If gSystemMode = 0 Then
            a_SQLstr = a_SQLstr & "基準額計,加算額計,"
        End If

        Dim x As Integer
        a_SQLstr = a_SQLstr & "給付対象数,"
        For x = 1 To 15
            a_SQLstr = a_SQLstr & "氏名" & x & ","
            a_SQLstr = a_SQLstr & "氏名カナ" & x & ","
            a_SQLstr = a_SQLstr & "続柄" & x & ","
            a_SQLstr = a_SQLstr & "生年月日" & x & ","
            a_SQLstr = a_SQLstr & "性別" & x & ","
            a_SQLstr = a_SQLstr & "給付額" & x & ","
            a_SQLstr = a_SQLstr & "年齢" & x & ","

            If gSystemMode = 0 Then
                a_SQLstr = a_SQLstr & "給付対象" & x & ","
                a_SQLstr = a_SQLstr & "申請" & x & ","
            End If
            If gSystemMode = 1 Then
            End If

            a_SQLstr = a_SQLstr & "国籍区分" & x & ","
            a_SQLstr = a_SQLstr & "個人番号" & x & ","
        Next

        a_SQLstr = a_SQLstr & "問合せ先,問合せ先電話,送付氏名1,送付氏名2,送付氏名3,住所コード,"
        ' The 振込予定日 column is listed only when 市区町村名 equals this exact literal and chkFubi is
        ' checked.
        If dJititaiData.市区町村名 = "ixbetra" And chkFubi.Checked Then
            a_SQLstr = a_SQLstr & "振込予定日,"
        End If

        a_SQLstr = a_SQLstr & "給付金タイトル,不備理由,シーケンスNo,ページ,代表者番号,ゆうちょ名義人"
        a_SQLstr = a_SQLstr & ",金融機関名,口座種目,口座番号,口座名義人"
        a_SQLstr = a_SQLstr & ",記号番号"
        a_SQLstr = a_SQLstr & ")"
        a_SQLstr = a_SQLstr & " VALUES ( '" & EscapeSql(dPrintData(ix).バーコード)    '01
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).バーコード)    '02
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dJititaiData.市区町村名)          'a
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dJititaiData.市区町村長氏名)      'b
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dJititaiData.市区町村長役職)      'b2
        a_SQLstr = a_SQLstr & "','" '世帯コード              'b3
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).カスタマーバーコード)        'c
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).郵便番号)        'd
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).住所1)        'e
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).住所2)        'f
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).住所3)        'f1
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).住所4)        'f2
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).給付額計)       'g
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dJititaiData.申請期限日)          'h
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).発送日)        'i
        If gSystemMode = 0 Then
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).基準額計)
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).加算対象数)
        End If

        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).給付対象数)

        Dim cnt As Integer
        ' The fixed range 0..14 requires every per-person array of the record to have at least 15
        ' elements.
        For cnt = 0 To 14 '0~14
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).氏名(cnt))                 'j
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).カナ氏名(cnt))              'j-1
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).続柄(cnt))                  'k
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).生年月日(cnt))                'l
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).性別(cnt))                'l
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).給付額(cnt))                'm
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).年齢(cnt))                  'n

            If gSystemMode = 0 Then
                a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).加算対象番号(cnt).Trim)
                a_SQLstr = a_SQLstr & "','" & ChrW(&H3000)
            End If
            If gSystemMode = 1 Then
            End If

            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).個人国籍区分(cnt))
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).個人番号(cnt))
        Next

        a_SQLstr = a_SQLstr & "','" & EscapeSql(dJititaiData.問合せ先)
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dJititaiData.問合せ先電話)
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).送付氏名1)
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).送付氏名2)
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).送付氏名3)
        a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).住所コード)

        Dim MTitle As String
        MTitle = String.Empty
        MTitle = ModeDocumentText
        a_SQLstr = a_SQLstr & "','" & EscapeSql(MTitle)
        If chkFubi.Checked Or chkKumi.Checked Then
            a_SQLstr = a_SQLstr & "','" & EscapeSql(dPrintData(ix).不備理由内容)
        Else
            a_SQLstr = a_SQLstr & "','"
        End If
        If RePrint = False Then
            a_SQLstr = a_SQLstr & "','" & dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber & "'"
        Else
            a_SQLstr = a_SQLstr & "','" & dPrintData(ix).送付番号 & "'"
        End If
        ' This row is always stored as page 1.
        a_SQLstr = a_SQLstr & ",1" 'ページ
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).代表者番号) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).重複対象) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).銀行名) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).支店名) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).口座番号) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).口座名義人) & "'"
        a_SQLstr = a_SQLstr & ",'" & EscapeSql(dPrintData(ix).口座種別コード) & "'"
        a_SQLstr = a_SQLstr & " )"
        '==================================================================================================================
        Return a_SQLstr
    End Function

    ''' <summary>
    ''' Rebuilds the print database from its .org template, writes one 設定 row carrying dPMode, and
    ''' inserts one hand-written sample 申請書 row. It then closes the connection and passes the
    ''' database path and "支給通知書印刷" to ExecProc.
    ''' </summary>
    Private Sub TestPrint()
        Dim x As Long
        Dim y As Integer
        Dim SQLstr As String

        Dim DLLNAME As String = ""

        Dim sourceFile As String
        Dim dist As String

        ' Dir returns an empty string when nothing matches, so the custom folder is used only if
        ' an entry named 給付金印刷 exists there; otherwise the application folder is used.
        DLLNAME = Dir(My.Application.Info.DirectoryPath & "\custom\給付金印刷")
        If DLLNAME <> "" Then
            dist = My.Application.Info.DirectoryPath & "\custom\給付金印刷"
        Else
            dist = My.Application.Info.DirectoryPath & "\給付金印刷"
        End If

        ' Any existing .mdb is deleted and replaced by a copy of the .org file, so each run starts
        ' from the template with no earlier rows.
        sourceFile = Dir(dist & ".mdb")
        If sourceFile.Trim <> "" Then
            Kill(dist & ".mdb")
        End If
        FileCopy(dist & ".org", dist & ".mdb")

        ' If OpenDataBase returns False, the routine stops before any insert, leaving the fresh
        ' copy in place.
        If OpenDataBase() = False Then
            Return
        End If

        ' 設定 gets dPMode, which the calling button sets to "0" or "1", along with the document
        ' name.
        SQLstr = ""
        SQLstr = SQLstr & "INSERT INTO 設定 (Set1,Set2,Set3)"
        SQLstr = SQLstr & " VALUES ( '" & dPMode & "','支給通知書',' ')"

        ' Each insert runs in its own BeginTrans/CommitTrans pair on gConElect.
        gConElect.BeginTrans()
        gConElect.Execute(SQLstr & ";")
        gConElect.CommitTrans()

        ' The loop runs once, so only one sample record is built; its barcode is Format(1,
        ' "0000000"), which is "0000001".
        For x = 1 To 1 '作成枚数

            SQLstr = ""
            SQLstr = SQLstr & "INSERT INTO 申請書 (バーコード,照会番号,市区町村名,市区町村長名,市区町村長役職,"
            SQLstr = SQLstr & "カスタマーバーコード,郵便番号,住所1,住所2,住所3,住所4,給付額計,申請期限日,発送日,"

            ' Each of the 15 slots lists five columns here, so the VALUES part must supply 15
            ' groups of five after the header values.
            For y = 1 To 15
                SQLstr = SQLstr & "氏名" & y & ","
                SQLstr = SQLstr & "続柄" & y & ","
                SQLstr = SQLstr & "生年月日" & y & ","
                SQLstr = SQLstr & "給付額" & y & ","
                SQLstr = SQLstr & "年齢" & y & ","
            Next

            SQLstr = SQLstr & "問合せ先,問合せ先電話,送付氏名1,送付氏名2,送付氏名3)"
            ' The header values supply the barcode twice, then the municipality, mayor name and
            ' title, customer barcode, postal code, four address lines, total, deadline and
            ' dispatch date, in listed order.
            SQLstr = SQLstr & " VALUES ( '" & Format(x, "0000000") '01
            SQLstr = SQLstr & "','" & Format(x, "0000000") '02
            SQLstr = SQLstr & "','" & "○○市"
            SQLstr = SQLstr & "','" & "○○太郎"
            SQLstr = SQLstr & "','" & "○○市長"
            SQLstr = SQLstr & "','" & "1234567"
            SQLstr = SQLstr & "','" & "123-4567"
            SQLstr = SQLstr & "','" & "○○県○○市"
            SQLstr = SQLstr & "','" & "○○１－２－３"
            SQLstr = SQLstr & "','" & " "
            SQLstr = SQLstr & "','" & " "
            SQLstr = SQLstr & "','" & "24,000円"
            SQLstr = SQLstr & "','" & "平成21年10月21日"
            SQLstr = SQLstr & "','" & "平成21年4月1日"
            SQLstr = SQLstr & "','" & "給付太郎"
            SQLstr = SQLstr & "','" & "世帯主"
            SQLstr = SQLstr & "','" & "昭和40年1月20日"
            SQLstr = SQLstr & "','" & "12,000円"
            ' The age is whatever 年齢計算 returns for these two date strings, and it is concatenated
            ' unquoted into the open literal.
            SQLstr = SQLstr & "','" & 年齢計算("平成21年2月1日", "昭和40年1月20日")
            SQLstr = SQLstr & "','" & "給付花子"
            SQLstr = SQLstr & "','" & "妻"
            SQLstr = SQLstr & "','" & "昭和45年2月20日"
            SQLstr = SQLstr & "','" & "12,000円"
            SQLstr = SQLstr & "','" & 年齢計算("平成21年2月1日", "昭和45年2月20日")

            ' Slots 1 and 2 are filled above, and this loop adds 13 empty groups of five, making
            ' up all 15 slots.
            For y = 2 To 14
                SQLstr = SQLstr & "','"
                SQLstr = SQLstr & "','"
                SQLstr = SQLstr & "','"
                SQLstr = SQLstr & "','"
                SQLstr = SQLstr & "','"
            Next
            ' The contact, phone and first sender name are filled, and 送付氏名2 and 送付氏名3 are left
            ' empty. The final "' )" closes the last literal.
            SQLstr = SQLstr & "','" & "○○市○○課"
            SQLstr = SQLstr & "','" & "03-987-9876"
            SQLstr = SQLstr & "','" & "給付太郎"
            SQLstr = SQLstr & "','"
            SQLstr = SQLstr & "','"
            SQLstr = SQLstr & "' )"

            gConElect.BeginTrans()

            gConElect.Execute(SQLstr & ";")
            gConElect.CommitTrans()

        Next

        ' The connection is closed before ExecProc is given the .mdb path.
        CloseDataBase()

        ExecProc(dist & ".mdb", "支給通知書印刷")

    End Sub
    ''' <summary>
    ''' Works like TestPrint, but always uses the application-folder database with no custom lookup.
    ''' Its column list also has a 対象者 column per slot and a trailing 対象者数 column.
    ''' </summary>
    Private Sub TestPrint2()
        Dim x As Long
        Dim y As Integer
        Dim SQLstr As String
        Dim dist As String
        Dim sourceFile As String

        dist = My.Application.Info.DirectoryPath & "\給付金印刷"
        sourceFile = Dir(dist & ".mdb")
        If sourceFile.Trim <> "" Then
            Kill(dist & ".mdb")
        End If

        FileCopy(dist & ".org", dist & ".mdb")

        If OpenDataBase() = False Then
            Return
        End If

        SQLstr = ""
        SQLstr = SQLstr & "INSERT INTO 設定 (Set1,Set2,Set3)"
        SQLstr = SQLstr & " VALUES ( '" & dPMode & "','支給通知書',' ')"

        gConElect.BeginTrans()

        gConElect.Execute(SQLstr & ";")
        gConElect.CommitTrans()


        For x = 1 To 1 '作成枚数

            SQLstr = ""
            SQLstr = SQLstr & "INSERT INTO 申請書 (バーコード,照会番号,市区町村名,市区町村長名,市区町村長役職,"
            SQLstr = SQLstr & "カスタマーバーコード,郵便番号,住所1,住所2,住所3,住所4,給付額計,申請期限日,発送日,"

            For y = 1 To 15
                SQLstr = SQLstr & "氏名" & y & ","
                SQLstr = SQLstr & "続柄" & y & ","
                SQLstr = SQLstr & "生年月日" & y & ","
                SQLstr = SQLstr & "給付額" & y & ","
                SQLstr = SQLstr & "年齢" & y & ","
                SQLstr = SQLstr & "対象者" & y & ","
            Next

            SQLstr = SQLstr & "問合せ先,問合せ先電話,送付氏名1,送付氏名2,送付氏名3,対象者数)"
            SQLstr = SQLstr & " VALUES ( '" & Format(x, "0000000") '01
            SQLstr = SQLstr & "','" & Format(x, "0000000") '02
            SQLstr = SQLstr & "','" & "○○市"
            SQLstr = SQLstr & "','" & "○○太郎"
            SQLstr = SQLstr & "','" & "○○市長"
            SQLstr = SQLstr & "','" & "1234567"
            SQLstr = SQLstr & "','" & "123-4567"
            SQLstr = SQLstr & "','" & "○○県○○市"
            SQLstr = SQLstr & "','" & "○○１－２－３"
            SQLstr = SQLstr & "','" & " "
            SQLstr = SQLstr & "','" & " "
            SQLstr = SQLstr & "','" & "24,000円"
            SQLstr = SQLstr & "','" & "平成21年10月21日"
            SQLstr = SQLstr & "','" & "平成21年4月1日"
            SQLstr = SQLstr & "','" & "給付太郎"
            SQLstr = SQLstr & "','" & "世帯主"
            SQLstr = SQLstr & "','" & "昭和40年1月20日"
            SQLstr = SQLstr & "','" & "12,000円"
            SQLstr = SQLstr & "','" & 年齢計算("平成21年2月1日", "昭和40年1月20日")
            SQLstr = SQLstr & "','" & "給付花子"
            SQLstr = SQLstr & "','" & "妻"
            SQLstr = SQLstr & "','" & "昭和45年2月20日"
            SQLstr = SQLstr & "','" & "12,000円"
            SQLstr = SQLstr & "','" & 年齢計算("平成21年2月1日", "昭和45年2月20日")

            For y = 2 To 14
                SQLstr = SQLstr & "','"
                SQLstr = SQLstr & "','"
                SQLstr = SQLstr & "','"
                SQLstr = SQLstr & "','"
                SQLstr = SQLstr & "','"
            Next
            SQLstr = SQLstr & "','" & "○○市○○課"
            SQLstr = SQLstr & "','" & "03-987-9876"
            SQLstr = SQLstr & "','" & "給付太郎"
            SQLstr = SQLstr & "','"
            SQLstr = SQLstr & "','"
            SQLstr = SQLstr & "' )"

            gConElect.BeginTrans()

            gConElect.Execute(SQLstr & ";")
            gConElect.CommitTrans()

        Next

        CloseDataBase()

        ExecProc(dist & ".mdb", "支給通知書印刷")
    End Sub


    ''' <summary>
    ''' Sets dPMode to "1", the same value the preview button uses, and runs the sample print.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        dPMode = "1"
        TestPrint()
    End Sub


    ''' <summary>
    ''' Sets dPMode to "0", the same value the print button uses, and runs the sample print.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        dPMode = "0"
        TestPrint()
    End Sub

#Region "メニュー関連"

    ''' <summary>
    ''' dPMode must be set before Print runs; preview uses "1".
    ''' </summary>
    Private Sub cmdPreview_Click(sender As Object, e As EventArgs) Handles cmdPreview.Click
        dPMode = "1"
        Print()
    End Sub

    ''' <summary>
    ''' Printing uses dPMode "0" before calling Print.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        dPMode = "0"
        Print()
    End Sub

    ''' <summary>
    ''' The prompt appears only when txt番号 is visible and its trimmed text is non-empty. Answering
    ''' No just skips the save, and the close is never cancelled.
    ''' </summary>
    Private Sub frm申請書印刷_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If txt番号.Visible = True _
            AndAlso
            Not String.IsNullOrEmpty(txt番号.Text.Trim) Then

            ' Only the Yes answer writes the number to the database.
            If MessageBox.Show("文書管理番号を保存しますか？", "交付通知書印刷", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Update管理番号()
            End If
        End If

        ' Both values are cleared on every close, whether or not the number was saved.
        pバーコード = ""
        p支給番号 = ""
    End Sub

    ''' <summary>
    ''' Upserts the number from txt番号 into 項目名 under type code '49', キー１ set to gSystemMode and キー２
    ''' '1', storing it in 翻訳１. This keeps one row per system mode that is updated if present and
    ''' inserted if not.
    ''' </summary>
    Private Sub Update管理番号()
        Dim a_SQLstr As String = "MERGE INTO [項目名] AS target "

        ' The text is trimmed and each single quote is doubled so it stays inside its literal.
        ' gSystemMode is embedded as text, so each mode keeps its own number.
        a_SQLstr &= "USING (SELECT '49','" & gSystemMode & "','1', '" & txt番号.Text.Trim.Replace("'", "''") & "') AS source ([項目種別コード], [キー１], [キー２], [翻訳１])"
        a_SQLstr &= "ON target.[項目種別コード] = source.[項目種別コード] AND target.[キー１] = source.[キー１] AND target.[キー２] = source.[キー２] "
        a_SQLstr &= "WHEN MATCHED THEN "
        a_SQLstr &= "UPDATE SET [翻訳１] = source.[翻訳１] "
        a_SQLstr &= "WHEN NOT MATCHED THEN "
        a_SQLstr &= "INSERT([項目種別コード], [キー１], [キー２], [翻訳１]) VALUES (source.[項目種別コード], source.[キー１], source.[キー２], source.[翻訳１])"
        a_SQLstr &= ";"

        ' The statement runs with a 60-second timeout.
        gobjDB.DbExecute(a_SQLstr, 60)
    End Sub

#End Region

End Class
