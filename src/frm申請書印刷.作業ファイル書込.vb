Partial Public Class frm申請書印刷
    Inherits frm受付系画面ベース

    '申請書の印刷情報を対象者印刷ＭＤＢに書き込む
    Private Function SetPrintData(ByVal pFlg As String, ByVal pPrint As String, ByVal pSType As Integer) As Boolean
        '**************************************************
        '【機能】印刷情報を対象者印刷ＭＤＢに書き込む
        '【引数】pFlg   :印刷種類 1：申請書／２：依頼書／予備
        '　　　　pPrint :帳票用紙 1：Ａ４／２：Ａ３
        '　　　　pSType :1：単独世帯のみ／0：複数世帯のみ
        '【戻値】True   :OK
        '        False  :NG(MDB書き込み時エラー）
        '**************************************************
        Const MaxCnt = 800000
        ' n does double duty: it numbers the person columns while a column list is built, then
        ' indexes people in dPrintData while values are appended. For a multi-page household the
        ' value it holds when page 1 finishes is where the first continuation page starts, and
        ' each continuation page leaves it where the next one begins, so nothing may reuse n
        ' between the pages of one household.
        Dim n, i, j As Integer
        ' wLCnt holds seven counters, indexes 0 to 6, one per sequence range. They are local to
        ' this call, so numbering starts again from the bases set below on every run.
        Dim wLCnt(6) As Long
        ' kCnt is the page count of the current multi-page household and also picks its counter
        ' slot. CB is the length of the account-number tail that stays visible after masking.
        Dim kCnt, CB As Integer
        ' k walks dPrintData from 0 to UBound, which is read directly, so dPrintData must not be
        ' Nothing. With an empty array the loop body never runs and only the 設定 row is written.
        Dim k As Long

        ' The household counters restart on every call and count only households that pass the
        ' filters below.
        d個人世帯数 = 0
        d複数世帯数 = 0
        ' wMDB holds the database path without an extension. The .org template and the .mdb
        ' working copy are both formed from it, so they always sit in the same folder.
        wMDB = ""
        ' ImportDIR serves only the existence test below.
        Dim ImportDIR As String = ""
        ' Dir returns an empty string when the file is absent. A template in custom takes
        ' precedence over the one next to the executable.
        ImportDIR = Dir(My.Application.Info.DirectoryPath & "\custom\給付金印刷.org", vbNormal)
        If ImportDIR <> "" Then
            ' When the custom template exists, the working .mdb is also created inside custom,
            ' next to it.
            wMDB = My.Application.Info.DirectoryPath & "\custom\給付金印刷"
        Else
            ' Otherwise both the template and the working copy sit next to the executable.
            wMDB = My.Application.Info.DirectoryPath & "\給付金印刷"
        End If

        ' The output database is rebuilt from the template on every run, so no rows from an
        ' earlier run remain. No error handler is armed yet, so a missing template or a locked
        ' file raises to the caller instead of returning False.
        If Dir(wMDB & ".mdb", vbNormal) <> "" Then
            ' Removing the previous copy first means the working file always starts from the
            ' template, whatever state the last run left it in.
            Kill(wMDB & ".mdb")
        End If
        ' The template must exist in the chosen folder, or FileCopy raises. By that point any old
        ' .mdb has already been deleted.
        FileCopy(wMDB & ".org", wMDB & ".mdb")
        'OpenするＭＤＢ
        If OpenDataBase() = False Then Return False

        ' The bar restarts at zero and advances once for each household that reaches the end of
        ' the loop body. Households skipped by any Continue For leave it unchanged.
        job_bar.Value = 0

        job_msg.Text = "印刷データ作成中..."
        ' DoEvents lets the message paint before the long loop starts.
        Application.DoEvents()

        '印刷データをMDBに書き込む
        '既存のデータは削除する
        mDBEdit = ""
        ' The 設定 row stores print kind, paper size and font name. It is committed in its own
        ' transaction, so a later rollback in this call leaves it in place.
        mDBEdit = mDBEdit & "INSERT INTO 設定 (Set1,Set2,Set3)"
        ' All three settings are written as quoted text literals after EscapeSql, so a quote in
        ' the font name still yields a valid literal.
        mDBEdit = mDBEdit & " VALUES ( '" & EscapeSql(pFlg) & "','" & EscapeSql(pPrint) & "','" & EscapeSql(mFontName) & "')"
        ' This first transaction covers only the 設定 insert.
        gConElect.BeginTrans()
        ' The handler is armed before Execute, so a failing 設定 insert jumps to SetPrintData_Error.
        ' That label rolls back the transaction still open here and returns False.
        On Error GoTo SetPrintData_Error
        ' Every statement in this method is executed with a semicolon appended to the built text.
        gConElect.Execute(mDBEdit & ";")
        gConElect.CommitTrans()
        ' Disarming here means that runtime errors in the numbering setup go to the caller until
        ' the first household insert arms the handler again.
        On Error GoTo 0

        '認定結果からセットした送付番号を取得する
        gConElect.BeginTrans()

        ' Each wLCnt slot is the base of one sequence range and is incremented before use, so the
        ' first number issued is the base plus 1. For example, outside 上尾市 the first single-page
        ' in-city household gets 100001. Slot 0 serves single-page in-city households and slot 3
        ' single-page out-of-city ones. Slots 1 to 2 and 4 to 5 serve multi-page households by
        ' page count. Slot 6 serves 文字数超過 households.
        If dJititaiData.市区町村名 = "上尾市" Then
            ' For 上尾市 with a gSystemMode other than 0 or 1, slots 0 to 5 keep their initial value
            ' of 0.
            If gSystemMode = 0 Then
                ' 上部５件までは連番
                ' 上部6件目以降は市内外の区分毎の連番
                wLCnt(0) = 300000
                ' In mode 0 the in-city ranges start at 300000, 500000 and 700000 for one, two and
                ' three pages. The out-of-city ranges start at 400000, 600000 and 800000.
                wLCnt(1) = 500000
                wLCnt(2) = 700000
                wLCnt(3) = 400000
                wLCnt(4) = 600000
                wLCnt(5) = 800000
            ElseIf gSystemMode = 1 Then
                ' Mode 1 uses the same slot layout shifted down. In-city ranges start at 100000,
                ' 300000 and 500000, and out-of-city ranges at 200000, 400000 and 600000, so the
                ' two kinds alternate.
                wLCnt(0) = 100000
                wLCnt(1) = 300000
                wLCnt(2) = 500000
                wLCnt(3) = 200000
                wLCnt(4) = 400000
                wLCnt(5) = 600000
            End If
        Else
            ' For every other municipality the in-city ranges come first, 100000 to 300000 by page
            ' count, and the out-of-city ranges follow at 400000 to 600000, whatever gSystemMode
            ' is.
            wLCnt(0) = 100000
            wLCnt(1) = 200000
            wLCnt(2) = 300000
            wLCnt(3) = 400000
            wLCnt(4) = 500000
            wLCnt(5) = 600000
        End If
        ' The 文字数超過 range starts at 700000, or at 900000 for 上尾市 in mode 0, where slot 2
        ' already starts at 700000.
        wLCnt(6) = 700000
        ' This slot-6 base applies whether or not chkADD is checked, because the chkADD block
        ' below changes only slot 0.
        If dJititaiData.市区町村名 = "上尾市" And gSystemMode = 0 Then wLCnt(6) = 900000

        '12/24 ADD START
        If chkADD.Checked Then
            ' The chkADD override is limited to municipalities other than 上尾市 and 新座市. For those
            ' two, every base keeps the value set above.
            If Not (dJititaiData.市区町村名 = "上尾市" Or dJititaiData.市区町村名 = "新座市") Then
                ' With chkADD, other municipalities continue numbering past what was already
                ' issued, starting at MaxCnt or higher. Max送付No = 812345 makes the next number
                ' 812346, and Max送付No = 5000 makes it 800001.
                If Max送付No < MaxCnt Then
                    wLCnt(0) = MaxCnt
                Else
                    wLCnt(0) = Max送付No
                End If
            End If
        End If
        '12/24 ADD END


        ReDim dシーケンス情報(-1)
        ' Entries without 代表者番号 are skipped before any counting or numbering and do not advance
        ' the progress bar.
        For k = 0 To UBound(dPrintData)
            ' Only Nothing is skipped. An empty 代表者番号 passes and is later written into the 代表者番号
            ' column as an empty literal.
            If dPrintData(k).代表者番号 Is Nothing Then
                Continue For
            End If

            ' Clearing mDBEdit here matters for the single-page path outside 上尾市, which appends
            ' its INSERT to the current value instead of resetting it. Without this, text from the
            ' previous household would come before the statement.
            mDBEdit = ""
            ' With MultiRepo, pSType 1 keeps only single-target households and pSType 0 only
            ' multi-target ones. Without MultiRepo every household is counted in d複数世帯数,
            ' single-target ones included.
            If MultiRepo = True Then
                ' The filters run before the counters, so a household rejected by pSType is
                ' neither counted nor numbered.
                If pSType = 1 And dPrintData(k).給付対象数 > 1 Then
                    Continue For
                End If
                If pSType = 0 And dPrintData(k).給付対象数 = 1 Then
                    Continue For
                End If
                ' A household whose 給付対象数 is 0 passes both filters under either pSType and then
                ' falls into neither counter here.
                If dPrintData(k).給付対象数 = 1 Then
                    d個人世帯数 = d個人世帯数 + 1
                ElseIf dPrintData(k).給付対象数 > 1 Then
                    d複数世帯数 = d複数世帯数 + 1
                End If
            Else
                ' This count also includes households with zero targets, which the next check then
                ' skips without writing a row.
                d複数世帯数 = d複数世帯数 + 1
            End If

            ' Zero-target households get no row and no sequence entry. Without MultiRepo they have
            ' already been counted above, so d複数世帯数 can exceed the number of households written.
            If Val(dPrintData(k).給付対象数) = "0" Then Continue For

            ' Only households with more than PMaxCnt + DaihyoCnt targets are split. Page 1 holds
            ' PMaxCnt + DaihyoCnt persons and each later page holds PMaxCnt. kCnt is the
            ' rounded-up page count: if PMaxCnt is 5 and DaihyoCnt is 1, 12 targets give (12 - 1)
            ' \ 5 = 2 with remainder 1, so kCnt is 3.
            If dPrintData(k).給付対象数 > PMaxCnt + DaihyoCnt Then
                kCnt = (dPrintData(k).給付対象数 - DaihyoCnt) \ PMaxCnt
                ' Any remainder adds a page. With PMaxCnt 5 and DaihyoCnt 1, 11 targets give (11 -
                ' 1) \ 5 = 2 with no remainder, so two full pages and no third. PMaxCnt must be
                ' greater than zero for the division.
                If ((dPrintData(k).給付対象数 - DaihyoCnt) Mod PMaxCnt) > 0 Then kCnt = kCnt + 1
                ' One sequence entry is added per household, not per page. Every page of the
                ' household prints the same SNumber. Entries appear in the order households are
                ' written.
                ReDim Preserve dシーケンス情報(dシーケンス情報.GetUpperBound(0) + 1)

                '12/24 ADD START
                If chkADD.Checked Then
                    ' For 上尾市 and 新座市 the chkADD path numbers exactly like the unchecked path.
                    If dJititaiData.市区町村名 = "上尾市" Or dJititaiData.市区町村名 = "新座市" Then
                        ' 文字数超過 is tested before 市内外, so an out-of-city household with 文字数超過 = 1
                        ' still draws from slot 6.
                        If dPrintData(k).文字数超過 = 1 Then
                            'シーケンス　文字数超過
                            wLCnt(6) = wLCnt(6) + 1
                            dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = wLCnt(6)
                        Else
                            ' This uses the same slot mapping by page count as the branch without
                            ' chkADD.
                            If dPrintData(k).市内外 = 0 Then
                                ' 市内外区分 アップデート
                                wLCnt(kCnt - 1) = wLCnt(kCnt - 1) + 1
                                dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = wLCnt(kCnt - 1)
                            Else
                                wLCnt(kCnt + 2) = wLCnt(kCnt + 2) + 1
                                dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = wLCnt(kCnt + 2)
                            End If
                        End If
                        ' 世帯コード is stored with the number, so each dシーケンス情報 entry ties an issued
                        ' SNumber to its household.
                        dシーケンス情報(dシーケンス情報.GetUpperBound(0)).世帯コード = dPrintData(k).世帯コード
                    Else
                        ' Under chkADD every household outside 上尾市 and 新座市 draws from wLCnt(0),
                        ' whether it is multi-page or 文字数超過.
                        wLCnt(0) = wLCnt(0) + 1
                        ' wLCnt(0) was set from MaxCnt or Max送付No above, so these households
                        ' continue that single series. Slots 1 to 6 are never advanced on this
                        ' path.
                        dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = wLCnt(0)
                        dシーケンス情報(dシーケンス情報.GetUpperBound(0)).世帯コード = dPrintData(k).世帯コード
                    End If
                Else
                    'シーケンス　文字数超過
                    If dPrintData(k).文字数超過 = 1 Then
                        wLCnt(6) = wLCnt(6) + 1
                        dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = wLCnt(6)
                    Else
                        ' kCnt is at least 2 here, so in-city households take slot kCnt - 1, which
                        ' is 1 or 2, and out-of-city households take slot kCnt + 2, which is 4 or
                        ' 5. For example, a 3-page out-of-city household draws from wLCnt(5).
                        If dPrintData(k).市内外 = 0 Then
                            ' 市内外区分 アップデート
                            wLCnt(kCnt - 1) = wLCnt(kCnt - 1) + 1
                            dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = wLCnt(kCnt - 1)
                        Else
                            wLCnt(kCnt + 2) = wLCnt(kCnt + 2) + 1
                            dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = wLCnt(kCnt + 2)
                        End If
                    End If
                    ' Each branch fills the entry just appended, which stays the last element
                    ' until the next household is processed. The page inserts below therefore read
                    ' SNumber through GetUpperBound(0).
                    dシーケンス情報(dシーケンス情報.GetUpperBound(0)).世帯コード = dPrintData(k).世帯コード
                End If

                ' Only page 1 carries the address, mayor and recipient-name columns. Later pages
                ' repeat the barcode, totals, contact and bank columns alongside the next persons.
                For i = 1 To kCnt
                    ' Page 1 builds the full header row. Every later page goes to the Else branch,
                    ' which has a shorter column list.
                    If i = 1 Then
                        Select Case dJititaiData.市区町村名
                            Case "上尾市"
                                '上尾市特殊処理 20090813
                                mDBEdit = BuildInsertQuery_上尾市_Head(k, i)
                                ' For 上尾市, n is set to PMaxCnt + DaihyoCnt - 1, one less than in
                                ' the default path, and BuildInsertQuery_上尾市_Tail receives that
                                ' value unchanged.
                                n = PMaxCnt + DaihyoCnt - 1
                            Case Else
                                ' The default statement is built in two halves that must agree:
                                ' first the column list, then VALUES in exactly the same order.
                                mDBEdit = ""
                                mDBEdit = mDBEdit & "INSERT INTO 申請書 "
                                ' バーコード and 照会番号 open every statement this method builds for 申請書.
                                mDBEdit = mDBEdit & " (バーコード,照会番号,市区町村名,市区町村長名,市区町村長役職,世帯コード,"
                                ' The household address block is listed only on page 1 and on
                                ' single-page rows.
                                mDBEdit = mDBEdit & "カスタマーバーコード,郵便番号,住所1,住所2,住所3,住所4,給付額計,申請期限日,発送日,"

                                ' These two columns exist only in mode 0, and the VALUES half
                                ' appends their two values under the same gSystemMode test.
                                If gSystemMode = 0 Then
                                    mDBEdit = mDBEdit & "基準額計,加算額計,"
                                End If

                                mDBEdit = mDBEdit & "給付対象数,"

                                'コードレビュー
                                '↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓
                                For n = 1 To PMaxCnt + DaihyoCnt
                                    ' Each person slot lists eleven columns in mode 0, adding 給付対象
                                    ' and 申請, and nine otherwise. The VALUES loop further down
                                    ' emits the same number per slot. With PMaxCnt 5 and DaihyoCnt
                                    ' 1, page 1 lists 66 person columns in mode 0.
                                    mDBEdit = mDBEdit & "氏名" & n & ","
                                    mDBEdit = mDBEdit & "氏名カナ" & n & ","
                                    mDBEdit = mDBEdit & "続柄" & n & ","
                                    mDBEdit = mDBEdit & "生年月日" & n & ","
                                    mDBEdit = mDBEdit & "性別" & n & ","
                                    mDBEdit = mDBEdit & "給付額" & n & ","
                                    mDBEdit = mDBEdit & "年齢" & n & ","

                                    If gSystemMode = 0 Then
                                        mDBEdit = mDBEdit & "給付対象" & n & ","
                                        mDBEdit = mDBEdit & "申請" & n & ","
                                    ElseIf gSystemMode = 1 Then
                                    End If

                                    mDBEdit = mDBEdit & "国籍区分" & n & ","
                                    mDBEdit = mDBEdit & "個人番号" & n & ","
                                Next
                                '↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑
                                Select Case dJititaiData.市区町村名
                                    ' 市川市 gets four extra columns for a fifteenth person. Their
                                    ' values come from array index 14 after the person loop.
                                    Case "市川市"
                                        mDBEdit = mDBEdit & "氏名15,氏名カナ15,生年月日15,性別15,"
                                    ' 新座市 gets a 申請15 column. The value placed in that position is
                                    ' the 送付先住所使用 flag, written as 1 or 0.
                                    Case "新座市"
                                        mDBEdit = mDBEdit & "申請15,"
                                End Select

                                ' 送付氏名1 to 3 are page-1-only columns. Continuation pages list
                                ' 問合せ先, 問合せ先電話 and 住所コード without the recipient names.
                                mDBEdit = mDBEdit & "問合せ先,問合せ先電話,送付氏名1,送付氏名2,送付氏名3,住所コード,"
                                If dJititaiData.市区町村名 = "市川市" And chkFubi.Checked = True Then
                                    ' 振込予定日 is listed only for 市川市 with chkFubi, the same
                                    ' condition under which the review timestamp is appended to
                                    ' VALUES.
                                    mDBEdit = mDBEdit & "振込予定日,"
                                End If
                                ' 給付金タイトル takes ModeDocumentText. 不備理由 is filled only when chkFubi
                                ' or chkKumi is checked.
                                mDBEdit = mDBEdit & "給付金タイトル,不備理由,シーケンスNo,ページ,代表者番号,ゆうちょ名義人"
                                mDBEdit = mDBEdit & ",金融機関名,口座種目,口座番号,口座名義人"
                                Select Case dJititaiData.市区町村名
                                    Case "富士宮市"
                                        mDBEdit = mDBEdit & ",記号番号)"
                                    Case Else
                                        mDBEdit = mDBEdit & ")"
                                End Select
                                ' バーコード is written twice, into バーコード and into 照会番号. Every optional
                                ' column added above needs a value added under the same condition
                                ' below, for example 振込予定日 with 審査日時 and 記号番号 with 口座種別コード.
                                mDBEdit = mDBEdit & " VALUES ( '" & EscapeSql(dPrintData(k).バーコード)

                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).バーコード)

                                Select Case dJititaiData.市区町村名
                                    ' For 佐倉市 the columns are reused: 市区町村名 gets 未申告含む, the next
                                    ' two get the reference-date address, and 世帯コード gets 本世帯コード.
                                    Case "佐倉市"
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).未申告含む)
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).基準日住所１)
                                        ' A blank second address line is written as one full-width
                                        ' space rather than an empty string.
                                        mDBEdit = mDBEdit & "','" & EscapeSql(IIf(dPrintData(k).基準日住所２.Trim() = "", "　", dPrintData(k).基準日住所２))
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).本世帯コード)
                                    ' For these municipalities the 市区町村長名 and 市区町村長役職 columns
                                    ' receive the two reference-date address lines. 世帯コード is left
                                    ' empty.
                                    Case "船橋市", "市川市", "新座市", "富士宮市"   '20121120 富士宮追加
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dJititaiData.市区町村名)
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).基準日住所１)
                                        mDBEdit = mDBEdit & "','" & EscapeSql(IIf(dPrintData(k).基準日住所２.Trim() = "", "　", dPrintData(k).基準日住所２))
                                        mDBEdit = mDBEdit & "','"
                                    Case Else
                                        ' In the default case 世帯コード is written empty, so only 佐倉市
                                        ' fills that column.
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dJititaiData.市区町村名)
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dJititaiData.市区町村長氏名)
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dJititaiData.市区町村長役職)
                                        mDBEdit = mDBEdit & "','"
                                End Select

                                ' From カスタマーバーコード through 給付額計 the values follow the column list
                                ' one for one, with no substitution by municipality.
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).カスタマーバーコード)
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).郵便番号)
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).住所1)
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).住所2)
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).住所3)
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).住所4)
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).給付額計)
                                ' For 佐倉市 the 申請期限日 column carries 外国人含む instead of the deadline.
                                If dJititaiData.市区町村名 = "佐倉市" Then
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).外国人含む)
                                Else
                                    ' Every other municipality writes the deadline held in
                                    ' dJititaiData, which is the same for all households.
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dJititaiData.申請期限日)
                                End If

                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).発送日)

                                If gSystemMode = 0 Then
                                    ' 基準額計 and the 加算額計 value that follows are appended only in
                                    ' mode 0, matching the two columns listed under the same test.
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).基準額計)

                                    Select Case dJititaiData.市区町村名
                                        ' The 加算額計 column carries 遺族障害年金受給数 for 新座市 and 市川市, and
                                        ' 加算対象数 for 弘前市.
                                        Case "新座市", "市川市"
                                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).遺族障害年金受給数)
                                        Case "弘前市"
                                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).加算対象数)
                                        Case Else
                                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).加算額計)
                                    End Select
                                End If
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).給付対象数)

                                ' Page 1 reads indexes 0 to PMaxCnt + DaihyoCnt - 1 with no bound
                                ' test, unlike continuation pages. Every per-person array must
                                ' therefore hold at least that many entries, even for a household
                                ' with fewer targets.
                                For n = 0 To PMaxCnt + DaihyoCnt - 1
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).氏名(n))
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).カナ氏名(n))

                                    If dJititaiData.市区町村名 = "市川市" Then
                                        ' For 市川市 the 続柄 column carries H27支給状況 instead of the
                                        ' relationship.
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).H27支給状況(n))
                                    Else
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).続柄(n))
                                    End If
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).生年月日(n))
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).性別(n))

                                    ' For 船橋市 the 給付額 column carries the 未申告 flag, as '1' or an
                                    ' unquoted NULL. The next value reopens its quote with ",'".
                                    If dJititaiData.市区町村名 = "船橋市" Then
                                        mDBEdit = mDBEdit & "',"
                                        mDBEdit = mDBEdit & If(dPrintData(k).対象者(n).未申告, "'1'", "NULL")
                                    Else
                                        ' This branch closes the 給付額 literal itself. That is why
                                        ' the 年齢 value that follows opens with a comma and a quote
                                        ' rather than the usual closing quote.
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).給付額(n)) & "'"
                                    End If

                                    ' 年齢 is left open. The mode-0 block or the 国籍区分 value that
                                    ' follows supplies its closing quote.
                                    mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).年齢(n))
                                    If gSystemMode = 0 Then
                                        ' In the 給付対象 column the first match wins: 1 for
                                        ' 高齢者向け給付金受給, then 2 for 遺族障害年金受給, then 3 when a 個人番号 is
                                        ' present, otherwise empty.
                                        If dJititaiData.市区町村名 = "佐倉市" Then
                                            ' 佐倉市 closes 年齢 here and lets each 給付対象 case open its
                                            ' own quote, so the empty case still yields an empty
                                            ' literal.
                                            mDBEdit = mDBEdit & "',"
                                            If dPrintData(k).高齢者向け給付金受給(n) > 0 Then
                                                mDBEdit = mDBEdit & "'1"
                                            ElseIf dPrintData(k).遺族障害年金受給(n) > 0 Then
                                                mDBEdit = mDBEdit & "'2"
                                            ElseIf Not String.IsNullOrEmpty(dPrintData(k).個人番号(n)) Then
                                                mDBEdit = mDBEdit & "'3"
                                            Else
                                                mDBEdit = mDBEdit & "'"
                                            End If

                                            ' Trim is called directly, so 被扶養者フラグ and 氏名 must not
                                            ' be Nothing for any printed slot.
                                            If dPrintData(k).被扶養者フラグ(n).Trim() <> "" And dPrintData(k).氏名(n).Trim() <> "" Then
                                                ' And evaluates both Trim calls, so neither value
                                                ' may be Nothing even when the other one is blank.
                                                mDBEdit = mDBEdit & "','*******"
                                            Else
                                                mDBEdit = mDBEdit & "','　"
                                            End If
                                        ElseIf dJititaiData.市区町村名 = "市川市" Then
                                            ' For 市川市 the 給付対象 column is 1 when 遺族障害年金受給 is
                                            ' positive and empty otherwise. The 申請 column then
                                            ' carries the tax status text.
                                            mDBEdit = mDBEdit & "','"
                                            If dPrintData(k).遺族障害年金受給(n) > 0 Then
                                                mDBEdit = mDBEdit & "1"
                                            End If

                                            ' 課税状況 maps 0 to なし, 1 to 非課税 and 2 to 課税. Any other
                                            ' value, blank included, prints as asterisks. Because
                                            ' Trim is called, the field must not be Nothing.
                                            If dPrintData(k).課税状況(n).Trim() = "0" Then
                                                mDBEdit = mDBEdit & "','なし"
                                            ElseIf dPrintData(k).課税状況(n).Trim() = "1" Then
                                                mDBEdit = mDBEdit & "','非課税"
                                            ElseIf dPrintData(k).課税状況(n).Trim() = "2" Then
                                                mDBEdit = mDBEdit & "','課税"
                                            Else
                                                mDBEdit = mDBEdit & "','*****"
                                            End If
                                        ElseIf dJititaiData.市区町村名 = "船橋市" Then
                                            ' For 船橋市 the 給付対象 column reflects 遺族障害年金受給 and the 申請
                                            ' column reflects 高齢者向け給付金受給. The 申請 column gets a
                                            ' full-width space when 高齢者向け給付金受給 is not positive.
                                            mDBEdit = mDBEdit & "','"
                                            If dPrintData(k).遺族障害年金受給(n) > 0 Then
                                                mDBEdit = mDBEdit & "1"
                                            End If
                                            mDBEdit = mDBEdit & "','"
                                            If dPrintData(k).高齢者向け給付金受給(n) > 0 Then
                                                mDBEdit = mDBEdit & "1"
                                            Else
                                                mDBEdit = mDBEdit & "　"
                                            End If
                                        Else
                                            ' 加算対象番号 is trimmed directly, so it must not be
                                            ' Nothing. The 申請 column gets a full-width space.
                                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).加算対象番号(n).Trim())
                                            mDBEdit = mDBEdit & "','　"
                                        End If
                                    End If

                                    If gSystemMode = 1 Then
                                    End If

                                    ' For 市川市 the 国籍区分 column is 1 when 個人在留資格 is non-empty and 0
                                    ' otherwise. 佐倉市 puts 個人住民区分 there instead.
                                    If dJititaiData.市区町村名 = "市川市" Then
                                        If dPrintData(k).個人在留資格(n) <> "" Then
                                            mDBEdit = mDBEdit & "','1"
                                        Else
                                            mDBEdit = mDBEdit & "','0"
                                        End If
                                    ElseIf dJititaiData.市区町村名 = "佐倉市" Then
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).個人住民区分(n))
                                    Else
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).個人国籍区分(n))

                                    End If
                                    ' 個人番号 ends each person slot. Its closing quote comes from the
                                    ' next value appended.
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).個人番号(n))

                                Next

                                ' 市川市 prints array index 14 into the 氏名15 columns, so its
                                ' per-person arrays need at least 15 entries.
                                If dJititaiData.市区町村名 = "市川市" Then
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).氏名(14))
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).カナ氏名(14))
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).生年月日(14))
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).性別(14))
                                End If
                                ' n is the index of the first person on page 2, because page 1
                                ' printed indexes 0 to PMaxCnt + DaihyoCnt - 1. It is carried into
                                ' the next loop pass for the continuation pages.
                                n = PMaxCnt + DaihyoCnt

                                ' This value fills the 申請15 position listed for 新座市. It must stay
                                ' directly after the person loop to keep later positions aligned.
                                If dJititaiData.市区町村名 = "新座市" Then
                                    '20160808；新座＞宛先区分補正
                                    mDBEdit = mDBEdit & "','" & If(dPrintData(k).送付先住所使用, "1", "0")
                                End If
                                '2015-11-20 富士宮追加
                                If (dJititaiData.市区町村名 = "新座市" Or dJititaiData.市区町村名 = "富士宮市") And chkFubi.Checked = False And chkKumi.Checked = False Then
                                    ' These two values land in 問合せ先 and 問合せ先電話 by position, in
                                    ' place of the municipality's contact details.
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).基準住所１)
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).基準住所２)

                                Else

                                    ' Otherwise the contact details come from dJititaiData and are
                                    ' the same for every household.
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dJititaiData.問合せ先)
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dJititaiData.問合せ先電話)
                                End If


                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).送付氏名1)
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).送付氏名2)
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).送付氏名3)
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).住所コード)
                                ' The 振込予定日 column receives the review timestamp as 8 digits, a
                                ' space and 9 digits. The format contains no quote, so it is not
                                ' escaped.
                                If dJititaiData.市区町村名 = "市川市" And chkFubi.Checked = True Then
                                    mDBEdit = mDBEdit & "','" & dPrintData(k).審査日時.ToString("yyyyMMdd HHmmssfff")
                                End If
                                Dim documentName As String = String.Empty
                                ' ModeDocumentText supplies the value for 給付金タイトル. It is read
                                ' again for every page and passed through EscapeSql.
                                documentName = ModeDocumentText
                                mDBEdit = mDBEdit & "','" & EscapeSql(documentName)

                                ' Without chkFubi or chkKumi, the 不備理由 column is written as an
                                ' empty literal.
                                If chkFubi.Checked = True Or chkKumi.Checked = True Then
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).不備理由内容)
                                Else
                                    mDBEdit = mDBEdit & "','"
                                End If

                                ' A new sequence number is printed only when RePrint is False. The
                                ' counters and dシーケンス情報 still advance on a reprint; only the
                                ' printed value switches to the stored 送付番号.
                                If RePrint = False Then
                                    ' SNumber is appended inside quotes, so シーケンスNo receives the
                                    ' number as text, for example '100001'.
                                    mDBEdit = mDBEdit & "','" & dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber & "'"
                                Else
                                    ' On a reprint every page of the household shows the 送付番号
                                    ' already stored on the record.
                                    mDBEdit = mDBEdit & "','" & dPrintData(k).送付番号 & "'"
                                End If
                                ' This is the page number within the household, from 1 to kCnt.
                                mDBEdit = mDBEdit & "," & i
                                ' From here on each value opens and closes its own quote with a
                                ' leading comma, unlike the earlier chain in which each value
                                ' closes the previous one.
                                mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).代表者番号) & "'"
                                ' Values are matched to columns only by position. 重複対象 lands in
                                ' ゆうちょ名義人, 銀行名 in 金融機関名 and 支店名 in 口座種目. Adding or removing a
                                ' value anywhere in the chain shifts every later column.
                                mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).重複対象) & "'"
                                mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).銀行名) & "'"
                                '2016-02-04
                                If dJititaiData.市区町村名 = "市川市" Then
                                    ' For ゆうちょ銀行 accounts in 市川市 the branch name is replaced by
                                    ' asterisks.
                                    If dPrintData(k).銀行名 = "ゆうちょ銀行" Then
                                        mDBEdit = mDBEdit & ",'******'"
                                    Else
                                        mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).支店名) & "'"
                                    End If
                                Else
                                    mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).支店名) & "'"
                                End If
                                '2016-02-02
                                If dJititaiData.市区町村名 = "市川市" Then
                                    ' An empty or Nothing account number is written as empty and
                                    ' never masked.
                                    If dPrintData(k).口座番号 <> "" Then
                                        If dPrintData(k).銀行名 = "ゆうちょ銀行" Then
                                            ' The padded number is written back into
                                            ' dPrintData(k).口座番号, so it stays padded after this
                                            ' call. Padding again on later pages changes nothing.
                                            dPrintData(k).口座番号 = dPrintData(k).口座番号.PadLeft(8, "0")
                                        Else
                                            ' Other banks pad to 7 characters, so a 7-digit number
                                            ' keeps its last 3 characters after masking.
                                            dPrintData(k).口座番号 = dPrintData(k).口座番号.PadLeft(7, "0")
                                        End If
                                        ' Masking keeps everything after the first 4 characters.
                                        ' "12345" pads to "0012345" and prints as "****345". A
                                        ' ゆうちょ銀行 number "123456" pads to "00123456" and prints as
                                        ' "****3456". A number longer than the pad width is not
                                        ' padded and still loses its first 4 characters.
                                        CB = dPrintData(k).口座番号.Length - 4
                                        mDBEdit = mDBEdit & ",'" & "****" & EscapeSql(dPrintData(k).口座番号.Substring(4, CB)) & "'"
                                    Else
                                        mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).口座番号) & "'"
                                    End If
                                ElseIf dJititaiData.市区町村名 = "船橋市" Then
                                    ' 船橋市 masks every non-empty account number after padding it to
                                    ' 7, whatever the bank. "98765" becomes "0098765" and prints
                                    ' as "****765".
                                    If dPrintData(k).口座番号 <> "" Then
                                        dPrintData(k).口座番号 = dPrintData(k).口座番号.PadLeft(7, "0")
                                        CB = dPrintData(k).口座番号.Length - 4
                                        mDBEdit = mDBEdit & ",'" & "****" & EscapeSql(dPrintData(k).口座番号.Substring(4, CB)) & "'"
                                    Else
                                        mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).口座番号) & "'"
                                    End If
                                Else
                                    ' Every other municipality writes the account number unmasked
                                    ' and unpadded.
                                    mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).口座番号) & "'"
                                End If

                                ' For all municipalities except 富士宮市, 口座名義人 is the last value.
                                mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).口座名義人) & "'"
                                If dJititaiData.市区町村名 = "富士宮市" Then    ' 20121120
                                    ' 富士宮市 adds 口座種別コード last, filling the 記号番号 column listed only
                                    ' for it.
                                    mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).口座種別コード) & "'"
                                End If
                                ' The statement is complete here. It is executed after the Select,
                                ' on the same path as the continuation-page statements.
                                mDBEdit = mDBEdit & " )"
                        End Select
                    Else
                        Select Case dJititaiData.市区町村名
                            Case "上尾市"
                                ' BuildInsertQuery_上尾市_Tail receives n as it was left by the head
                                ' page or by the previous tail page.
                                mDBEdit = BuildInsertQuery_上尾市_Tail(k, i, n)

                                ' For example, with PMaxCnt 5 and DaihyoCnt 1, n is 5 after page
                                ' 1. Page 2 is built with 5, then n becomes 9 for page 3.
                                n = n + (PMaxCnt - 1)
                            Case Else
                                ' Continuation rows omit the municipality, mayor, household-code,
                                ' customer-barcode, address, deadline and recipient-name columns.
                                mDBEdit = ""
                                mDBEdit = mDBEdit & "INSERT INTO 申請書 "
                                mDBEdit = mDBEdit & " (バーコード,照会番号,"

                                mDBEdit = mDBEdit & "発送日,"

                                If gSystemMode = 0 Then
                                    ' As on page 1, these two columns appear only in mode 0.
                                    mDBEdit = mDBEdit & "基準額計,加算額計,"
                                End If

                                mDBEdit = mDBEdit & "給付対象数,"

                                ' Continuation pages reuse the person columns numbered DaihyoCnt +
                                ' 1 to PMaxCnt + DaihyoCnt, so the leading representative slots
                                ' stay empty. For example, if PMaxCnt is 5 and DaihyoCnt is 1,
                                ' columns 氏名2 to 氏名6 hold persons n to n + 4.
                                For j = DaihyoCnt + 1 To PMaxCnt + DaihyoCnt
                                    ' Column numbers start at DaihyoCnt + 1 while person indexes
                                    ' start at n, so on these pages the column number and the
                                    ' array index are unrelated.
                                    mDBEdit = mDBEdit & "氏名" & j & ","
                                    mDBEdit = mDBEdit & "氏名カナ" & j & ","
                                    mDBEdit = mDBEdit & "続柄" & j & ","
                                    mDBEdit = mDBEdit & "生年月日" & j & ","
                                    mDBEdit = mDBEdit & "性別" & j & ","
                                    mDBEdit = mDBEdit & "給付額" & j & ","
                                    mDBEdit = mDBEdit & "年齢" & j & ","

                                    If gSystemMode = 0 Then
                                        mDBEdit = mDBEdit & "給付対象" & j & ","
                                        mDBEdit = mDBEdit & "申請" & j & ","
                                    ElseIf gSystemMode = 1 Then
                                    End If

                                    mDBEdit = mDBEdit & "国籍区分" & j & ","
                                    mDBEdit = mDBEdit & "個人番号" & j & ","
                                Next

                                ' No 送付氏名 columns appear on continuation pages.
                                mDBEdit = mDBEdit & "問合せ先,問合せ先電話,住所コード,"

                                If dJititaiData.市区町村名 = "市川市" And chkFubi.Checked = True Then
                                    mDBEdit = mDBEdit & "振込予定日,"
                                End If

                                If dJititaiData.市区町村名 = "富士宮市" Or dJititaiData.市区町村名 = "新座市" Then
                                    ' 給付額計 is listed only for 富士宮市 and 新座市. The matching values
                                    ' are appended after the optional timestamp and before the
                                    ' title.
                                    mDBEdit = mDBEdit & "給付額計,"
                                End If

                                ' From 給付金タイトル on, the trailing columns match page 1. Every page
                                ' therefore carries the sequence number, page number,
                                ' representative number and bank details.
                                mDBEdit = mDBEdit & "給付金タイトル,不備理由,シーケンスNo,ページ,代表者番号,ゆうちょ名義人"
                                mDBEdit = mDBEdit & ",金融機関名,口座種目,口座番号,口座名義人"
                                Select Case dJititaiData.市区町村名
                                    Case "富士宮市"
                                        mDBEdit = mDBEdit & ",記号番号)"
                                    Case Else
                                        mDBEdit = mDBEdit & ")"
                                End Select

                                mDBEdit = mDBEdit & " VALUES ( '" & EscapeSql(dPrintData(k).バーコード)

                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).バーコード)

                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).発送日)


                                If gSystemMode = 0 Then
                                    ' The 加算額計 substitution by municipality is the same as on page
                                    ' 1.
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).基準額計)
                                    Select Case dJititaiData.市区町村名
                                        Case "新座市", "市川市"
                                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).遺族障害年金受給数)
                                        Case "弘前市"
                                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).加算対象数)
                                        Case Else
                                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).加算額計)
                                    End Select
                                End If
                                '↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).給付対象数)

                                ' This walks exactly PMaxCnt persons starting at n, which must
                                ' already point at the first person not yet printed. Its order has
                                ' to follow the column list built above, field for field.
                                For j = n To n + PMaxCnt - 1
                                    ' Persons past the upper bound of 氏名 get placeholder text
                                    ' instead of an array read, and 市川市 fills those slots with
                                    ' asterisks. Only the bound of 氏名 is tested, so every other
                                    ' per-person array read below must reach at least as far for
                                    ' any j that passes this check.
                                    If j > dPrintData(k).氏名.GetUpperBound(0) Then
                                        ' 市川市 fills a missing person with asterisk text in the
                                        ' name, kana, 続柄 and 生年月日 slots and in the 申請 slot. This
                                        ' keeps eleven values in mode 0 and nine otherwise, the
                                        ' same count as for a real person.
                                        If dJititaiData.市区町村名 = "市川市" Then
                                            mDBEdit = mDBEdit & "','**********"
                                            mDBEdit = mDBEdit & "','**********"
                                            mDBEdit = mDBEdit & "','***"
                                            mDBEdit = mDBEdit & "','*****"
                                            mDBEdit = mDBEdit & "','"
                                            mDBEdit = mDBEdit & "','"
                                            mDBEdit = mDBEdit & "','"
                                            If gSystemMode = 0 Then
                                                mDBEdit = mDBEdit & "','"
                                                mDBEdit = mDBEdit & "','*****"
                                            End If
                                            mDBEdit = mDBEdit & "','"
                                            mDBEdit = mDBEdit & "','"
                                        Else
                                            ' Other municipalities write empty literals for a
                                            ' missing person, with a full-width space in the 申請
                                            ' slot in mode 0. The slot count again matches the
                                            ' column list.
                                            mDBEdit = mDBEdit & "','"
                                            mDBEdit = mDBEdit & "','"
                                            mDBEdit = mDBEdit & "','"
                                            mDBEdit = mDBEdit & "','"
                                            mDBEdit = mDBEdit & "','"
                                            mDBEdit = mDBEdit & "','"
                                            mDBEdit = mDBEdit & "','"
                                            If gSystemMode = 0 Then
                                                mDBEdit = mDBEdit & "','"
                                                mDBEdit = mDBEdit & "','　"
                                            End If

                                            ' 20160318 市川＞国籍区分空白
                                            ' 20151023 市川S27>S29
                                            If dJititaiData.市区町村名 = "市川市" Then
                                                If dPrintData(k).個人在留資格(j) <> "" Then
                                                    mDBEdit = mDBEdit & "','1"
                                                Else
                                                    mDBEdit = mDBEdit & "','0"
                                                End If
                                            Else
                                                mDBEdit = mDBEdit & "','"
                                            End If
                                            mDBEdit = mDBEdit & "','"
                                        End If
                                    Else
                                        ' For persons inside the array the values mirror the
                                        ' page-1 person block field for field, indexed by j
                                        ' instead of n.
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).氏名(j))
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).カナ氏名(j))

                                        If dJititaiData.市区町村名 = "市川市" Then
                                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).H27支給状況(j))
                                        Else
                                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).続柄(j))
                                        End If
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).生年月日(j))
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).性別(j))

                                        If dJititaiData.市区町村名 = "船橋市" Then
                                            mDBEdit = mDBEdit & "',"
                                            mDBEdit = mDBEdit & If(dPrintData(k).対象者(j).未申告, "'1'", "NULL")
                                        Else
                                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).給付額(j)) & "'"
                                        End If
                                        mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).年齢(j))
                                        If gSystemMode = 0 Then
                                            If dJititaiData.市区町村名 = "佐倉市" Then
                                                mDBEdit = mDBEdit & "',"
                                                If dPrintData(k).高齢者向け給付金受給(j) > 0 Then
                                                    mDBEdit = mDBEdit & "'1"
                                                ElseIf dPrintData(k).遺族障害年金受給(j) > 0 Then
                                                    mDBEdit = mDBEdit & "'2"
                                                ElseIf Not String.IsNullOrEmpty(dPrintData(k).個人番号(j)) Then
                                                    mDBEdit = mDBEdit & "'3"
                                                Else
                                                    mDBEdit = mDBEdit & "'"
                                                End If

                                                If dPrintData(k).被扶養者フラグ(j).Trim() <> "" And dPrintData(k).氏名(j).Trim() <> "" Then
                                                    mDBEdit = mDBEdit & "','*******"
                                                Else
                                                    mDBEdit = mDBEdit & "','　"
                                                End If
                                            ElseIf dJititaiData.市区町村名 = "市川市" Then
                                                mDBEdit = mDBEdit & "','"
                                                If dPrintData(k).遺族障害年金受給(j) > 0 Then
                                                    mDBEdit = mDBEdit & "1"
                                                End If

                                                If dPrintData(k).課税状況(j).Trim() = "0" Then
                                                    mDBEdit = mDBEdit & "','なし"
                                                ElseIf dPrintData(k).課税状況(j).Trim() = "1" Then
                                                    mDBEdit = mDBEdit & "','非課税"
                                                ElseIf dPrintData(k).課税状況(j).Trim() = "2" Then
                                                    mDBEdit = mDBEdit & "','課税"
                                                Else
                                                    mDBEdit = mDBEdit & "','*****"
                                                End If
                                            ElseIf dJititaiData.市区町村名 = "船橋市" Then
                                                mDBEdit = mDBEdit & "','"
                                                If dPrintData(k).遺族障害年金受給(j) > 0 Then
                                                    mDBEdit = mDBEdit & "1"
                                                End If
                                                mDBEdit = mDBEdit & "','"
                                                If dPrintData(k).高齢者向け給付金受給(j) > 0 Then
                                                    mDBEdit = mDBEdit & "1"
                                                Else
                                                    mDBEdit = mDBEdit & "　"
                                                End If
                                            Else
                                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).加算対象番号(j).Trim())
                                                mDBEdit = mDBEdit & "','　"
                                            End If
                                        End If

                                        If gSystemMode = 1 Then
                                        End If
                                        ' 20160318 市川：国籍区分
                                        If dJititaiData.市区町村名 = "市川市" Then
                                            If dPrintData(k).個人在留資格(j) <> "" Then
                                                mDBEdit = mDBEdit & "','1"
                                            Else
                                                mDBEdit = mDBEdit & "','0"
                                            End If
                                        ElseIf dJititaiData.市区町村名 = "佐倉市" Then
                                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).個人住民区分(j))
                                        Else
                                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).個人国籍区分(j))
                                        End If
                                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).個人番号(j))
                                    End If
                                Next
                                '↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑
                                n = j

                                '2015-11-20 富士宮追加
                                If (dJititaiData.市区町村名 = "新座市" Or dJititaiData.市区町村名 = "富士宮市") And chkFubi.Checked = False And chkKumi.Checked = False Then
                                    ' As on page 1, 新座市 and 富士宮市 put 基準住所 into the two contact
                                    ' columns unless chkFubi or chkKumi is checked.
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).基準住所１)
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).基準住所２)

                                Else

                                    mDBEdit = mDBEdit & "','" & EscapeSql(dJititaiData.問合せ先)
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dJititaiData.問合せ先電話)
                                End If

                                ' 住所コード is repeated on every page.
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).住所コード)

                                If dJititaiData.市区町村名 = "市川市" And chkFubi.Checked = True Then
                                    ' The review timestamp is repeated on every page, under the
                                    ' same 市川市 and chkFubi condition as its column.
                                    mDBEdit = mDBEdit & "','" & dPrintData(k).審査日時.ToString("yyyyMMdd HHmmssfff")
                                End If

                                ' On continuation pages 富士宮市 puts asterisks in the 給付額計 column,
                                ' while 新座市 prints the real total.
                                If dJititaiData.市区町村名 = "富士宮市" Then
                                    mDBEdit = mDBEdit & "','" & "******"
                                End If
                                If dJititaiData.市区町村名 = "新座市" Then
                                    ' These two values must stay in this position, between the
                                    ' optional timestamp and the title, to match the column list.
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).給付額計)
                                End If

                                Dim documentName As String = String.Empty
                                documentName = ModeDocumentText
                                mDBEdit = mDBEdit & "','" & EscapeSql(documentName)
                                If chkFubi.Checked = True Or chkKumi.Checked = True Then
                                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).不備理由内容)
                                Else
                                    mDBEdit = mDBEdit & "','"
                                End If

                                '20151015 RePrint=Falseは送付番号を新採番する
                                If RePrint = False Then
                                    ' Every page of a household prints the same number, taken from
                                    ' the entry appended before its first page.
                                    mDBEdit = mDBEdit & "','" & dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber & "'"
                                Else
                                    mDBEdit = mDBEdit & "','" & dPrintData(k).送付番号 & "'"
                                End If
                                mDBEdit = mDBEdit & "," & i
                                mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).代表者番号) & "'"
                                mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).重複対象) & "'"
                                mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).銀行名) & "'"
                                '2016-02-04
                                If dJititaiData.市区町村名 = "市川市" Then
                                    If dPrintData(k).銀行名 = "ゆうちょ銀行" Then
                                        ' The ゆうちょ銀行 branch masking for 市川市 is the same on every
                                        ' page.
                                        mDBEdit = mDBEdit & ",'******'"
                                    Else
                                        mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).支店名) & "'"
                                    End If
                                Else
                                    mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).支店名) & "'"
                                End If
                                '2016-02-02
                                If dJititaiData.市区町村名 = "市川市" Then
                                    If dPrintData(k).口座番号 <> "" Then
                                        If dPrintData(k).銀行名 = "ゆうちょ銀行" Then
                                            dPrintData(k).口座番号 = dPrintData(k).口座番号.PadLeft(8, "0")
                                        Else
                                            dPrintData(k).口座番号 = dPrintData(k).口座番号.PadLeft(7, "0")
                                        End If
                                        CB = dPrintData(k).口座番号.Length - 4
                                        mDBEdit = mDBEdit & ",'" & "****" & EscapeSql(dPrintData(k).口座番号.Substring(4, CB)) & "'"
                                    Else
                                        mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).口座番号) & "'"
                                    End If
                                ElseIf dJititaiData.市区町村名 = "船橋市" Then
                                    If dPrintData(k).口座番号 <> "" Then
                                        dPrintData(k).口座番号 = dPrintData(k).口座番号.PadLeft(7, "0")
                                        CB = dPrintData(k).口座番号.Length - 4
                                        mDBEdit = mDBEdit & ",'" & "****" & EscapeSql(dPrintData(k).口座番号.Substring(4, CB)) & "'"
                                    Else
                                        mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).口座番号) & "'"
                                    End If
                                Else
                                    mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).口座番号) & "'"
                                End If

                                mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).口座名義人) & "'"

                                If dJititaiData.市区町村名 = "富士宮市" Then
                                    mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).口座種別コード) & "'"
                                End If

                                mDBEdit = mDBEdit & " )"
                        End Select
                    End If
                    ' The handler is armed again before each insert. A failure on any page
                    ' abandons the household loop and rolls back every household row written in
                    ' this run.
                    On Error GoTo SetPrintData_Error
                    ' Each page is executed as its own statement inside the open transaction.
                    gConElect.Execute(mDBEdit & ";")
                Next
            Else
                ' Single-page households use slot 0 in-city and slot 3 out-of-city, or slot 6 when
                ' 文字数超過 is 1.
                ReDim Preserve dシーケンス情報(dシーケンス情報.GetUpperBound(0) + 1)

                '8/15 ADD START
                If chkADD.Checked Then
                    ' For 上尾市 and 新座市 the chkADD path is identical to the unchecked one.
                    If dJititaiData.市区町村名 = "上尾市" Or dJititaiData.市区町村名 = "新座市" Then

                        'シーケンス　文字数超過済
                        If dPrintData(k).文字数超過 = 1 Then
                            wLCnt(6) = wLCnt(6) + 1
                            dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = wLCnt(6)
                        Else
                            If dPrintData(k).市内外 = 0 Then
                                ' A single-page in-city household uses slot 0, so its first number
                                ' is the slot-0 base plus 1.
                                wLCnt(0) = wLCnt(0) + 1
                                dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = wLCnt(0)
                            Else
                                'シーケンス　越境分
                                ' 市内外区分 アップデート
                                wLCnt(3) = wLCnt(3) + 1
                                ' Out-of-city single-page households use slot 3 instead.
                                dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = wLCnt(3)
                            End If
                        End If
                        dシーケンス情報(dシーケンス情報.GetUpperBound(0)).世帯コード = dPrintData(k).世帯コード
                    Else
                        ' This is the same single counter as the multi-page chkADD branch, so all
                        ' households share one increasing series.
                        wLCnt(0) = wLCnt(0) + 1
                        ' Here slot 0 may have started from Max送付No, so the numbers continue the
                        ' series already issued.
                        dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = wLCnt(0)
                        dシーケンス情報(dシーケンス情報.GetUpperBound(0)).世帯コード = dPrintData(k).世帯コード
                    End If
                Else
                    'シーケンス　文字数超過済
                    If dPrintData(k).文字数超過 = 1 Then
                        wLCnt(6) = wLCnt(6) + 1
                        dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = wLCnt(6)
                    Else
                        If dPrintData(k).市内外 = 0 Then
                            wLCnt(0) = wLCnt(0) + 1
                            dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = wLCnt(0)
                        Else
                            'シーケンス　越境分
                            ' 市内外区分 アップデート
                            wLCnt(3) = wLCnt(3) + 1
                            dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = wLCnt(3)
                        End If
                    End If
                    dシーケンス情報(dシーケンス情報.GetUpperBound(0)).世帯コード = dPrintData(k).世帯コード
                End If


                '上尾市特殊処理 20090818
                If dJititaiData.市区町村名 = "上尾市" Then
                    ' For 上尾市 the single-page statement comes whole from
                    ' BuildInsertQuery_上尾市_SinglePage and replaces mDBEdit.
                    mDBEdit = BuildInsertQuery_上尾市_SinglePage(k)
                Else

                    ' This appends to mDBEdit, which was cleared at the start of this household's
                    ' pass, so the statement begins with INSERT.
                    mDBEdit = mDBEdit & "INSERT INTO 申請書 "
                    mDBEdit = mDBEdit & " (バーコード,照会番号,市区町村名,市区町村長名,市区町村長役職,世帯コード,"
                    mDBEdit = mDBEdit & "カスタマーバーコード,郵便番号,住所1,住所2,住所3,住所4,給付額計,申請期限日,発送日,"

                    If gSystemMode = 0 Then
                        mDBEdit = mDBEdit & "基準額計,加算額計,"
                    End If

                    mDBEdit = mDBEdit & "給付対象数,"

                    ' The column list mirrors page 1 of a multi-page household, with the same
                    ' eleven or nine columns per person slot.
                    For n = 1 To PMaxCnt + DaihyoCnt
                        mDBEdit = mDBEdit & "氏名" & n & ","
                        mDBEdit = mDBEdit & "氏名カナ" & n & ","
                        mDBEdit = mDBEdit & "続柄" & n & ","
                        mDBEdit = mDBEdit & "生年月日" & n & ","
                        mDBEdit = mDBEdit & "性別" & n & ","
                        mDBEdit = mDBEdit & "給付額" & n & ","
                        mDBEdit = mDBEdit & "年齢" & n & ","

                        If gSystemMode = 0 Then
                            mDBEdit = mDBEdit & "給付対象" & n & ","
                            mDBEdit = mDBEdit & "申請" & n & ","
                        ElseIf gSystemMode = 1 Then

                        End If

                        mDBEdit = mDBEdit & "国籍区分" & n & ","
                        mDBEdit = mDBEdit & "個人番号" & n & ","

                    Next

                    ' Unlike page 1 of a multi-page household, only 新座市 adds a column here. 市川市
                    ' gets no 氏名15 columns and no index-14 values on single-page rows.
                    Select Case dJititaiData.市区町村名
                        Case "新座市"
                            mDBEdit = mDBEdit & "申請15,"
                    End Select

                    mDBEdit = mDBEdit & "問合せ先,問合せ先電話,送付氏名1,送付氏名2,送付氏名3,住所コード,"
                    If dJititaiData.市区町村名 = "市川市" And chkFubi.Checked = True Then
                        mDBEdit = mDBEdit & "振込予定日,"
                    End If
                    mDBEdit = mDBEdit & "給付金タイトル,不備理由,シーケンスNo,ページ,代表者番号,ゆうちょ名義人"
                    mDBEdit = mDBEdit & ",金融機関名,口座種目,口座番号,口座名義人"
                    Select Case dJititaiData.市区町村名
                        Case "富士宮市"
                            mDBEdit = mDBEdit & ",記号番号)"
                        Case Else
                            mDBEdit = mDBEdit & ")"
                    End Select

                    mDBEdit = mDBEdit & " VALUES ( '" & EscapeSql(dPrintData(k).バーコード)

                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).バーコード)

                    Select Case dJititaiData.市区町村名
                        Case "佐倉市"
                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).未申告含む)
                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).基準日住所１)
                            mDBEdit = mDBEdit & "','" & EscapeSql(IIf(dPrintData(k).基準日住所２.Trim() = "", "　", dPrintData(k).基準日住所２))
                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).本世帯コード)
                        Case "船橋市", "市川市", "新座市", "富士宮市"   '20121120 船橋追加
                            mDBEdit = mDBEdit & "','" & EscapeSql(dJititaiData.市区町村名)
                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).基準日住所１)
                            mDBEdit = mDBEdit & "','" & EscapeSql(IIf(dPrintData(k).基準日住所２.Trim() = "", "　", dPrintData(k).基準日住所２))
                            mDBEdit = mDBEdit & "','"
                        Case Else
                            mDBEdit = mDBEdit & "','" & EscapeSql(dJititaiData.市区町村名)
                            mDBEdit = mDBEdit & "','" & EscapeSql(dJititaiData.市区町村長氏名)
                            mDBEdit = mDBEdit & "','" & EscapeSql(dJititaiData.市区町村長役職)
                            mDBEdit = mDBEdit & "','"
                    End Select

                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).カスタマーバーコード)
                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).郵便番号)
                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).住所1)
                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).住所2)
                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).住所3)
                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).住所4)
                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).給付額計)
                    If dJititaiData.市区町村名 = "佐倉市" Then
                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).外国人含む)
                    Else
                        mDBEdit = mDBEdit & "','" & EscapeSql(dJititaiData.申請期限日)
                    End If

                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).発送日)

                    If gSystemMode = 0 Then
                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).基準額計)
                        Select Case dJititaiData.市区町村名
                            Case "新座市", "市川市"
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).遺族障害年金受給数)
                            Case "弘前市"
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).加算対象数)
                            Case Else
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).加算額計)
                        End Select
                    End If
                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).給付対象数)

                    ' This reads the same fixed index range as page 1, so the per-person arrays
                    ' need PMaxCnt + DaihyoCnt entries even for a one-person household.
                    For n = 0 To PMaxCnt + DaihyoCnt - 1
                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).氏名(n))
                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).カナ氏名(n))

                        If dJititaiData.市区町村名 = "市川市" Then
                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).H27支給状況(n))
                        Else
                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).続柄(n))
                        End If
                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).生年月日(n))

                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).性別(n))

                        If dJititaiData.市区町村名 = "船橋市" Then
                            mDBEdit = mDBEdit & "',"
                            mDBEdit = mDBEdit & If(dPrintData(k).対象者(n).未申告, "'1'", "NULL")
                        Else
                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).給付額(n)) & "'"
                        End If

                        mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).年齢(n))
                        If gSystemMode = 0 Then
                            If dJititaiData.市区町村名 = "佐倉市" Then
                                mDBEdit = mDBEdit & "',"
                                If dPrintData(k).高齢者向け給付金受給(n) > 0 Then
                                    mDBEdit = mDBEdit & "'1"
                                ElseIf dPrintData(k).遺族障害年金受給(n) > 0 Then
                                    mDBEdit = mDBEdit & "'2"
                                ElseIf Not String.IsNullOrEmpty(dPrintData(k).個人番号(n)) Then
                                    mDBEdit = mDBEdit & "'3"
                                Else
                                    mDBEdit = mDBEdit & "'"
                                End If

                                If dPrintData(k).被扶養者フラグ(n).Trim() <> "" And dPrintData(k).氏名(n).Trim() <> "" Then
                                    mDBEdit = mDBEdit & "','*******"
                                Else
                                    mDBEdit = mDBEdit & "','　"
                                End If
                            ElseIf dJititaiData.市区町村名 = "市川市" Then
                                mDBEdit = mDBEdit & "','"
                                If dPrintData(k).遺族障害年金受給(n) > 0 Then
                                    mDBEdit = mDBEdit & "1"
                                End If
                                If dPrintData(k).課税状況(n).Trim() = "0" Then
                                    mDBEdit = mDBEdit & "','なし"
                                ElseIf dPrintData(k).課税状況(n).Trim() = "1" Then
                                    mDBEdit = mDBEdit & "','非課税"
                                ElseIf dPrintData(k).課税状況(n).Trim() = "2" Then
                                    mDBEdit = mDBEdit & "','課税"
                                Else
                                    mDBEdit = mDBEdit & "','*****"
                                End If
                            ElseIf dJititaiData.市区町村名 = "船橋市" Then
                                mDBEdit = mDBEdit & "','"
                                If dPrintData(k).遺族障害年金受給(n) > 0 Then
                                    mDBEdit = mDBEdit & "1"
                                End If
                                mDBEdit = mDBEdit & "','"
                                If dPrintData(k).高齢者向け給付金受給(n) > 0 Then
                                    mDBEdit = mDBEdit & "1"
                                Else
                                    mDBEdit = mDBEdit & "　"
                                End If
                            Else
                                mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).加算対象番号(n).Trim())
                                mDBEdit = mDBEdit & "','　"
                            End If
                        End If

                        If gSystemMode = 1 Then
                        End If


                        If dJititaiData.市区町村名 = "市川市" Then
                            If dPrintData(k).個人在留資格(n) <> "" Then
                                mDBEdit = mDBEdit & "','1"
                            Else
                                mDBEdit = mDBEdit & "','0"
                            End If
                        ElseIf dJititaiData.市区町村名 = "佐倉市" Then
                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).個人住民区分(n))
                        Else
                            mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).個人国籍区分(n))
                        End If

                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).個人番号(n))
                    Next

                    ' 新座市's flag fills the 申請15 column listed for it above.
                    If dJititaiData.市区町村名 = "新座市" Then
                        mDBEdit = mDBEdit & "','" & If(dPrintData(k).送付先住所使用, "1", "0")
                    End If

                    If (dJititaiData.市区町村名 = "新座市" Or dJititaiData.市区町村名 = "富士宮市") And chkFubi.Checked = False And chkKumi.Checked = False Then
                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).基準住所１)
                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).基準住所２)

                    Else

                        mDBEdit = mDBEdit & "','" & EscapeSql(dJititaiData.問合せ先)
                        mDBEdit = mDBEdit & "','" & EscapeSql(dJititaiData.問合せ先電話)
                    End If

                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).送付氏名1)
                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).送付氏名2)
                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).送付氏名3)
                    mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).住所コード)
                    If dJititaiData.市区町村名 = "市川市" And chkFubi.Checked = True Then
                        mDBEdit = mDBEdit & "','" & dPrintData(k).審査日時.ToString("yyyyMMdd HHmmssfff")
                    End If

                    Dim documentName As String = String.Empty

                    documentName = ModeDocumentText
                    mDBEdit = mDBEdit & "','" & EscapeSql(documentName)
                    If chkFubi.Checked = True Or chkKumi.Checked = True Then
                        mDBEdit = mDBEdit & "','" & EscapeSql(dPrintData(k).不備理由内容)
                    Else
                        mDBEdit = mDBEdit & "','"
                    End If

                    '20151015 RePrint = Falseは送りの通し番号を採番する
                    If RePrint = False Then
                        '↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓
                        mDBEdit = mDBEdit & "','" & dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber & "'"
                    Else
                        ' On a reprint the stored 送付番号 is printed, although the counter above has
                        ' still advanced.
                        mDBEdit = mDBEdit & "','" & dPrintData(k).送付番号 & "'"
                    End If
                    '↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑
                    mDBEdit = mDBEdit & ",1"
                    mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).代表者番号) & "'"
                    mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).重複対象) & "'"
                    mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).銀行名) & "'"
                    '2016-02-02
                    If dJititaiData.市区町村名 = "市川市" Then
                        If dPrintData(k).銀行名 = "ゆうちょ銀行" Then
                            mDBEdit = mDBEdit & ",'******'"
                        Else
                            mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).支店名) & "'"
                        End If
                    Else
                        mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).支店名) & "'"
                    End If
                    '2016-02-02
                    If dJititaiData.市区町村名 = "市川市" Then
                        If dPrintData(k).口座番号 <> "" Then
                            If dPrintData(k).銀行名 = "ゆうちょ銀行" Then
                                ' Padding writes back into the record here too, so the stored
                                ' number keeps its leading zeros after the call.
                                dPrintData(k).口座番号 = dPrintData(k).口座番号.PadLeft(8, "0")
                            Else
                                dPrintData(k).口座番号 = dPrintData(k).口座番号.PadLeft(7, "0")
                            End If
                            CB = dPrintData(k).口座番号.Length - 4
                            mDBEdit = mDBEdit & ",'" & "****" & EscapeSql(dPrintData(k).口座番号.Substring(4, CB)) & "'"
                        Else
                            mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).口座番号) & "'"
                        End If
                    ElseIf dJititaiData.市区町村名 = "船橋市" Then
                        If dPrintData(k).口座番号 <> "" Then
                            dPrintData(k).口座番号 = dPrintData(k).口座番号.PadLeft(7, "0")
                            CB = dPrintData(k).口座番号.Length - 4
                            mDBEdit = mDBEdit & ",'" & "****" & EscapeSql(dPrintData(k).口座番号.Substring(4, CB)) & "'"
                        Else
                            mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).口座番号) & "'"
                        End If
                    Else
                        mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).口座番号) & "'"
                    End If

                    mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).口座名義人) & "'"

                    If dJititaiData.市区町村名 = "富士宮市" Then
                        mDBEdit = mDBEdit & ",'" & EscapeSql(dPrintData(k).口座種別コード) & "'"
                    End If

                    mDBEdit = mDBEdit & " )"
                End If

                ' The handler is armed again before the single-page insert, so a failure here also
                ' rolls back all household rows of this run.
                On Error GoTo SetPrintData_Error
                gConElect.Execute(mDBEdit & ";")

            End If

            ' The bar is capped at its Maximum, so a Maximum smaller than the household count only
            ' stops it growing.
            If job_bar.Value < job_bar.Maximum Then job_bar.Value = job_bar.Value + 1
        Next

        ' Rows become visible only here. Numbering in dシーケンス情報 is kept in memory whether or not
        ' the commit succeeds.
        gConElect.CommitTrans()
        '送付番号取得終わり

        'CloseするＭＤＢ
        CloseDataBase()

        On Error GoTo 0
        ' True means the template copy, the 設定 row and every household row were written and
        ' committed.
        Return True

' Any runtime error raised while the handler is armed lands here, including one from the final
' CommitTrans or CloseDataBase.
SetPrintData_Error:
        ' On failure the household rows are rolled back and False is returned. The rebuilt .mdb
        ' and its 設定 row remain.
        ShowErrorMessageException("印刷情報書込時(MDB)にエラーが発生しました" & vbCr & vbLf & Err.Description, ErrorToString(Err.Number), cTitle, MessageBoxIcon.Error)

        ' Only the transaction open at the time of the error is rolled back. When the failing
        ' statement is the 設定 insert itself, that is the first transaction.
        gConElect.RollbackTrans()
        ' CloseDataBase is called on the failure path as well, as on the success path.
        CloseDataBase()
        On Error GoTo 0
        Return False
    End Function

    'SQL文字列リテラルに埋め込む値の単一引用符をエスケープする
    Private Shared Function EscapeSql(ByVal value As Object) As String
        ' Nothing and DBNull become an empty string. Any other value is converted with CStr and
        ' each single quote is doubled, so O'Brien becomes O''Brien inside a quoted literal.
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        ' CStr follows VB conversion rules before quotes are doubled, so a Boolean becomes True or
        ' False and a number uses the current culture's format.
        Return CStr(value).Replace("'", "''")
    End Function

End Class
