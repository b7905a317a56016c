' Loads every member of one household from the personal-information table into the form's parallel
' per-person arrays. doSearch_GetDataPersons builds one SELECT whose computed amount column
' depends on gSystemMode, copies each recordset row into a Hashtable keyed by column name, and
' then fills index i of every array from row i. While filling, it applies name rules chosen by
' GOVERNMENT_NAME and flag rules chosen by gSystemMode. Finally it moves the member whose number
' equals the header personal number to index 0. All arrays share one index and the length m世帯人数I,
' so a new per-person array must be resized, filled, saved, shifted and restored exactly like the
' others.
Imports ADODB

Partial Public Class frm個別受付
    Inherits frm受付系画面ベース

#Region "共通項目（個人単位）"

    ' 20200525↓↓↓

    ' 20200805
    ' 20200525↑↑↑

#End Region

    ''' <summary>
    ''' Returns True only when the query ran, at least one row came back and every row was copied
    ''' without an exception. Each failure path shows its own message box before returning False.
    ''' intFamilyCode selects the household through GetSqlWhereFamilyPerson, and intHeaderPersonalNo
    ''' only decides which member ends up at index 0. The additive-item step reads mMasterAddItem,
    ''' so that list must already be loaded before this is called.
    ''' </summary>
    Private Function doSearch_GetDataPersons( _
                        ByRef intFamilyCode As Long, _
                        ByRef intHeaderPersonalNo As Long) As Boolean

        Dim mrs As ADODB.Recordset
        Dim strSQL As String
        Dim blnRet As Boolean

        Dim i As Integer
        Dim j As Integer

        Dim mH As System.Collections.Hashtable
        Dim mcolH As System.Collections.ArrayList

        Dim hH As System.Collections.Hashtable    '個人単位

        Dim 郵便番号 As Integer

        Dim tmpカナ氏名S As String

        Dim tmp通称1 As String
        Dim tmp通称2 As String
        Dim tmp氏名利用区分S As String
        Dim tmpIndex As Integer
        Dim tmpChildBuf As ArrayList

        ' 20200525↓↓↓
        Dim tmpCount As Integer
        Dim tmpCount2 As Integer
        Dim tmpCode As ComboItemAttribute

        ' 20200805
        Dim tmpS前年支払一覧B As Boolean
        Dim tmpE給付辞退B As Boolean
        Dim tmpE個人不支給B As Boolean
        Dim tmpE代理人申請臨給B As Boolean
        Dim tmpE代理人申請子育B As Boolean
        Dim tmpE返金対象B As Boolean

        ' These tmp variables hold one member's values while the arrays are shifted to bring the
        ' header member to the front; they are unused when no move is needed.
        Dim tmp個人番号L As Long
        Dim tmp個人国籍区分I As Integer
        Dim tmp漢字氏名S As String
        Dim tmp性別S As String
        Dim tmp生年月日D As Date
        Dim tmp年齢I As Integer
        Dim tmp続柄コードS As String
        Dim tmp続柄名S As String
        Dim tmp現住所住所コードS As String
        Dim tmp現住所郵便番号S As String
        Dim tmp現住所0S As String
        Dim tmp現住所1S As String
        Dim tmp電話番号S As String
        Dim tmp住民日S As String
        Dim tmp住民区分S As String
        Dim tmp消除日S As String
        Dim tmp消除事由コードS As String
        Dim tmp消除事由S As String
        Dim tmp異動先住所0S As String
        Dim tmp異動先住所1S As String
        Dim tmp送付先宛名S As String
        Dim tmp送付先カナS As String
        Dim tmp給付額I As Integer
        Dim tmp給付辞退B As Boolean
        Dim tmp個人不支給B As Boolean
        Dim tmp公務員B As Boolean
        Dim tmp代理人申請臨給B As Boolean
        Dim tmp代理人申請子育B As Boolean
        Dim tmpDVB As Boolean
        Dim tmpALWB As Integer
        Dim tmp申請書ファイル名S As String
        Dim tmp申請書画像パスS As String
        Dim tmp返金対象B As Boolean
        Dim tmp代理人氏名S As String
        Dim tmp前年障害支払確認B As Boolean
        Dim tmp未申告B As Boolean
        ' 20200525↑↑↑

        mrs = Nothing

        ' p.* returns every personal column so the copy loop can read them by name. The 性別 key is
        ' replaced by its display text from the lookup view, aliased 性別S.
        strSQL = "SELECT p.*,v1.[翻訳１]AS[性別S]"
        '20200512----------
        Select Case gSystemMode
            Case 1
                strSQL = strSQL _
                        & "," & SQL_PAY_CHILD & "AS[子育て給付額V]"
            Case Else
                strSQL = strSQL _
                        & "," & SQL_PAY_FIXED & "AS[定額給付額V]"
        End Select
        '------------------

        strSQL = strSQL _
                    & "," & GetSqlFieldCharToDate("p.[生年月日]") & "AS[生年月日D]" _
                    & "," & GetSqlFieldCalcAge("p.[生年月日]") & "AS[年齢I]" _
                    & "," & GetSqlFieldGetChangesText("p.[消除事由コード]") & "AS[消除事由S]"

        ' The date, age and removal-reason columns built just above are computed in SQL and
        ' aliased 生年月日D, 年齢I and 消除事由S, which are the keys read later. The join is LEFT, so a
        ' person whose 性別 has no row in the lookup view is still returned, with a null 性別S.
        strSQL = strSQL _
                    & " FROM " & TableRecipient("個人情報") & " p" _
                    & " LEFT JOIN " & TableAccept("v項目名_性別") & " v1 ON p.[性別]=v1.[キー１]"

        ' Both helpers receive the "p." prefix to match the table alias. The ORDER BY fixes the
        ' array order that holds until the header member is moved to the front.
        strSQL = strSQL & " WHERE " & GetSqlWhereFamilyPerson(intFamilyCode, "p.")
        strSQL = strSQL & " ORDER BY " & GetSqlOrderFamilyPerson("p.")

        strSQL = strSQL & ";"

        ' On failure mrs is set to Nothing so the Close at the end is skipped, and blnRet being
        ' False bypasses all the copying.
        blnRet = gobjDB.RsSelect(strSQL, mrs, 60)
        If Not blnRet Then
            ShowErrorMessageDB("個人情報の検索中にエラーが発生しました。", gobjDB.エラー内容)
            mrs = Nothing
        End If

        If blnRet Then
            Try

                ' Each row becomes a Hashtable of column name to raw value, so the cursor is
                ' walked once and later code can index rows by number. Hashtable.Add throws on a
                ' repeated key, so two result columns with the same name would raise an exception
                ' that the Catch reports as a search error.
                mcolH = New System.Collections.ArrayList()

                Do Until mrs.EOF = True
                    mH = New System.Collections.Hashtable()
                    For j = 0 To mrs.Fields.Count - 1
                        mH.Add(mrs.Fields(j).Name, mrs.Fields(j).Value)
                    Next
                    mcolH.Add(mH)

                    mrs.MoveNext()
                Loop

                ' The count is stored before the empty check, so a household with no rows leaves
                ' m世帯人数I at 0 while the arrays keep their previous contents.
                m世帯人数I = mcolH.Count

                blnRet = (mcolH.Count > 0)
                If Not blnRet Then
                    ShowErrorMessageCommon("該当する個人情報がありません。", Text)
                End If

                If blnRet Then

                    ' Every array is resized without Preserve to m世帯人数I elements, discarding the
                    ' previous household; for example, 4 rows give indexes 0 to 3. New string
                    ' slots start as Nothing, Boolean slots as False and numeric slots as 0.
                    ReDim Me.m個人番号L(m世帯人数I - 1)
                    ReDim Me.m個人国籍区分I(m世帯人数I - 1)
                    ReDim Me.m漢字氏名S(m世帯人数I - 1)
                    ReDim Me.mカナ氏名S(m世帯人数I - 1)
                    ReDim Me.m性別S(m世帯人数I - 1)
                    ReDim Me.m生年月日D(m世帯人数I - 1)
                    ReDim Me.m年齢I(m世帯人数I - 1)
                    ReDim Me.m続柄コードS(m世帯人数I - 1)
                    ReDim Me.m続柄名S(m世帯人数I - 1)

                    ReDim Me.m現住所住所コードS(m世帯人数I - 1)
                    ReDim Me.m現住所郵便番号S(m世帯人数I - 1)
                    ReDim Me.m現住所0S(m世帯人数I - 1)
                    ReDim Me.m現住所1S(m世帯人数I - 1)
                    ReDim Me.m電話番号S(m世帯人数I - 1)
                    ReDim Me.m住民日S(m世帯人数I - 1)
                    ReDim Me.m住民区分S(m世帯人数I - 1)
                    ReDim Me.m消除日S(m世帯人数I - 1)
                    ReDim Me.m消除事由コードS(m世帯人数I - 1)
                    ReDim Me.m消除事由S(m世帯人数I - 1)

                    ReDim Me.m異動先住所0S(m世帯人数I - 1)
                    ReDim Me.m異動先住所1S(m世帯人数I - 1)
                    ReDim Me.m送付先宛名S(m世帯人数I - 1)
                    ReDim Me.m送付先カナS(m世帯人数I - 1)

                    ReDim Me.m給付額I(m世帯人数I - 1)
                    ReDim Me.m給付辞退B(m世帯人数I - 1)
                    ReDim Me.m個人不支給B(m世帯人数I - 1)
                    ReDim Me.m公務員B(m世帯人数I - 1)
                    ReDim Me.m代理人申請臨給B(m世帯人数I - 1)
                    ReDim Me.m代理人申請子育B(m世帯人数I - 1)
                    ReDim Me.mDVB(m世帯人数I - 1)
                    ReDim Me.m加算対象項目(m世帯人数I - 1)

                    ' 20200525↓↓↓
                    ReDim Me.m申請書ファイル名S(m世帯人数I - 1)
                    ReDim Me.m申請書画像パスS(m世帯人数I - 1)
                    ReDim Me.m返金対象B(m世帯人数I - 1)
                    ReDim Me.m前年障害支払確認B(m世帯人数I - 1)
                    ReDim Me.m未申告(m世帯人数I - 1)
                    ReDim Me.m代理人氏名S(m世帯人数I - 1)

                    ' 20200805
                    ReDim Me.mS前年支払一覧B(m世帯人数I - 1)
                    ReDim Me.mE給付辞退B(m世帯人数I - 1)
                    ReDim Me.mE個人不支給B(m世帯人数I - 1)
                    ReDim Me.mE代理人申請臨給B(m世帯人数I - 1)
                    ReDim Me.mE代理人申請子育B(m世帯人数I - 1)
                    ReDim Me.mE返金対象B(m世帯人数I - 1)
                    ' 20200525↑↑↑

                    For i = 0 To m世帯人数I - 1
                        ' Row i of the query result supplies index i of every array until the
                        ' reorder step below.
                        hH = CType(mcolH.Item(i), System.Collections.Hashtable)

                        ' 20200525↓↓↓
                        ' 20200805↓↓↓
                        Me.m個人番号L(i) = GetDBLong(hH.Item("個人番号"))
                        ' The registered kanji and kana names are stored first; the
                        ' GOVERNMENT_NAME branches may overwrite them, and a name not listed keeps
                        ' them unchanged.
                        Me.m個人国籍区分I(i) = GetDBInteger(hH.Item("国籍区分"))
                        Me.m漢字氏名S(i) = GetDBString(hH.Item("漢字氏名"))
                        Me.mカナ氏名S(i) = GetDBString(hH.Item("カナ氏名"))
                        ' 住民区分 must be read before the city-specific name rules, because the
                        ' ixvezo branch tests it.
                        Me.m住民区分S(i) = GetDBString(hH.Item("住民区分"))
                        ' The braralia rule uses a non-blank 通称名漢字 as the displayed name and
                        ' clears the kana, since the alias read here has no kana.
                        If GOVERNMENT_NAME = "braralia" Then
                            ' 氏名変更
                            tmp通称1 = GetDBString(hH.Item("通称名漢字"))

                            ' A value made only of spaces counts as blank, but a non-blank alias
                            ' is stored as read, without trimming.
                            If String.IsNullOrEmpty(tmp通称1.Trim) = False Then
                                Me.m漢字氏名S(i) = tmp通称1
                                Me.mカナ氏名S(i) = String.Empty
                            End If
                        ElseIf GOVERNMENT_NAME = "calsalin" Then
                            ' Under the calsalin rule, "2" shows 英字氏名 and keeps the registered
                            ' kana, and "3" shows the alias in both kanji and kana. Any other
                            ' value keeps the registered names.
                            tmp氏名利用区分S = GetDBString(hH.Item("氏名利用区分"))

                            If tmp氏名利用区分S = "2" Then
                                Me.m漢字氏名S(i) = GetDBString(hH.Item("英字氏名"))
                            ElseIf tmp氏名利用区分S = "3" Then
                                Me.m漢字氏名S(i) = GetDBString(hH.Item("通称名漢字"))
                                Me.mカナ氏名S(i) = GetDBString(hH.Item("通称名カナ"))
                            End If
                        ElseIf GOVERNMENT_NAME = "ixvezo" Then
                            ' 2020/08/24 追加 ここから ------------------------------------
                            If Me.m住民区分S(i) <> 0.ToString Then
                                tmp通称2 = GetDBString(hH.Item("通称名漢字"))
                                If String.IsNullOrEmpty(tmp通称2.Trim) = False Then
                                    Me.m漢字氏名S(i) = tmp通称2
                                    Me.mカナ氏名S(i) = GetDBString(hH.Item("通称名カナ"))
                                Else
                                    Me.m漢字氏名S(i) = GetDBString(hH.Item("英字氏名"))
                                    Me.mカナ氏名S(i) = String.Empty
                                End If
                            End If
                            ' 2020/08/24 追加 ここまで ------------------------------------
                        End If

                        Me.m性別S(i) = GetDBString(hH.Item("性別S"))
                        Me.m生年月日D(i) = GetDBDate(hH.Item("生年月日D"))
                        Me.m年齢I(i) = GetDBInteger(hH.Item("年齢I"))
                        Me.m続柄コードS(i) = GetDBString(hH.Item("続柄コード"))
                        Me.m続柄名S(i) = GetDBString(hH.Item("続柄名"))

                        Me.m現住所住所コードS(i) = GetDBString(hH.Item("現住所住所コード"))
                        郵便番号 = GetDBInteger(hH.Item("現住所郵便番号"))
                        ' When GetDBInteger yields Integer.MinValue, the postal slot is left as
                        ' Nothing from the resize. Otherwise the number is formatted with the
                        ' "000-0000" mask. This is the same form array even though the Me prefix
                        ' is missing.
                        If 郵便番号 <> Integer.MinValue Then
                            m現住所郵便番号S(i) = C日付.NumberFormat(郵便番号, "000-0000")
                        End If

                        Me.m現住所0S(i) = GetDBString(hH.Item("現住所１"))
                        Me.m現住所1S(i) = GetDBString(hH.Item("現住所２"))
                        Me.m電話番号S(i) = GetDBString(hH.Item("電話番号"))
                        ' Both dates stay as text and are converted from the yyyyMMdd form to the
                        ' yyyy/MM/dd form by C日付.日付変換.
                        Me.m住民日S(i) = C日付.日付変換(GetDBString(hH.Item("住民日")), "yyyyMMdd", "yyyy/MM/dd")
                        Me.m消除日S(i) = C日付.日付変換(GetDBString(hH.Item("消除日")), "yyyyMMdd", "yyyy/MM/dd")
                        Me.m消除事由コードS(i) = GetDBString(hH.Item("消除事由コード"))
                        Me.m消除事由S(i) = GetDBString(hH.Item("消除事由S"))

                        ' The 送付先 address is preferred. The 異動先 address replaces it only when both
                        ' 送付先 lines are empty, so one non-empty 送付先 line keeps both slots from 送付先
                        ' even if the other line is blank.
                        Me.m異動先住所0S(i) = GetDBString(hH.Item("送付先住所１"))
                        Me.m異動先住所1S(i) = GetDBString(hH.Item("送付先住所２"))
                        If Me.m異動先住所0S(i).Length < 1 And Me.m異動先住所1S(i).Length < 1 Then
                            Me.m異動先住所0S(i) = GetDBString(hH.Item("異動先住所１"))
                            Me.m異動先住所1S(i) = GetDBString(hH.Item("異動先住所２"))
                        End If
                        Me.m送付先宛名S(i) = GetDBString(hH.Item("送付先宛名"))
                        Me.m送付先カナS(i) = GetDBString(hH.Item("送付先カナ"))

                        ' In either mode, a 辞退フラグ of "1" sets 給付辞退, "9" sets 個人不支給, and any other
                        ' value leaves both False. 公務員 can be True only in mode 1, after Trim and
                        ' ToUpper, so " p" counts. For any other gSystemMode no case runs, and the
                        ' amount and these flags keep the resize defaults of 0 and False.
                        Select Case gSystemMode
                            Case 0
                                Me.m給付額I(i) = GetDBInteger(hH.Item("定額給付額V"))
                                Me.m給付辞退B(i) = (GetDBString(hH.Item("定額給付辞退フラグ")) = 1.ToString)
                                Me.m個人不支給B(i) = (GetDBString(hH.Item("定額給付辞退フラグ")) = 9.ToString)
                                Me.m返金対象B(i) = (GetDBString(hH.Item("臨時給付返金フラグ")) = "1")
                                Me.m公務員B(i) = False
                            Case 1
                                Me.m給付額I(i) = GetDBInteger(hH.Item("子育て給付額V"))
                                Me.m給付辞退B(i) = (GetDBString(hH.Item("子育て給付辞退フラグ")) = 1.ToString)
                                Me.m個人不支給B(i) = (GetDBString(hH.Item("子育て給付辞退フラグ")) = 9.ToString)
                                Me.m返金対象B(i) = (GetDBString(hH.Item("子育て給付返金フラグ")) = "1")
                                Me.m公務員B(i) = (GetDBString(hH.Item("子育公務員")).Trim.ToUpper = "P")
                        End Select

                        ' A value of 1 sets only the 臨給 flag, 2 sets only the 子育 flag, 3 sets
                        ' both, and any other value, including whatever GetDBInteger returns for a
                        ' null, clears both.
                        tmpALWB = GetDBInteger(hH.Item("成年被後見人フラグ"))
                        Select Case tmpALWB
                            Case 1
                                Me.m代理人申請臨給B(i) = True
                                Me.m代理人申請子育B(i) = False
                            Case 2
                                Me.m代理人申請臨給B(i) = False
                                Me.m代理人申請子育B(i) = True
                                ' 20201102↓↓↓
                            Case 3
                                Me.m代理人申請臨給B(i) = True
                                Me.m代理人申請子育B(i) = True
                                ' 20201102↑↑↑
                            Case Else
                                Me.m代理人申請臨給B(i) = False
                                Me.m代理人申請子育B(i) = False
                        End Select

                        Me.mDVB(i) = (GetDBString(hH.Item("ＤＶフラグ")) = "1")
                        ' The integer is compared through ToString, so only the value 1 gives
                        ' True.
                        Me.m前年障害支払確認B(i) = (GetDBInteger(hH.Item("前年障害支払確認")).ToString = "1")

                        Me.m未申告(i) = (GetDBString(hH.Item("未申告")) = "1")

                        Me.m申請書ファイル名S(i) = GetDBString(hH.Item("申請書画像ファイル名"))
                        Me.m申請書画像パスS(i) = GetDBString(hH.Item("申請書画像パス"))

                        Me.m代理人氏名S(i) = GetDBString(hH.Item("代理人氏名"))

                        ' Every member gets a fresh list even when no additive item is set, so
                        ' m加算対象項目(i) is never Nothing for a loaded member.
                        Me.m加算対象項目(i) = New ArrayList

                        ' Each column name is built from the number in full-width digits, padded
                        ' with a full-width zero. For example, 3 becomes "３", then "０３", giving
                        ' "加算項目０３", while 12 becomes "１２" unchanged.
                        For tmpCount = 1 To 15
                            If GetDBString(hH.Item("加算項目" & StrConv(tmpCount.ToString, vbWide).PadLeft(2, "０"c))) = "1" Then
                                For tmpCount2 = 0 To mMasterAddItem.Count - 1
                                    tmpCode = CType(mMasterAddItem.Item(tmpCount2), ComboItemAttribute)

                                    ' Master entries are appended in master order. Every entry
                                    ' whose Code converts to this number is added, so duplicate
                                    ' codes add duplicates. A Code that CInt cannot convert throws
                                    ' an exception, which ends in the Catch.
                                    If CInt(tmpCode.Code) = tmpCount Then
                                        Me.m加算対象項目(i).Add(tmpCode)
                                    End If
                                Next tmpCount2
                            End If
                        Next tmpCount

                        ' 20200805
                        Select Case GOVERNMENT_NAME
                            ' Under this rule the flag is True only when 前年障害支払確認 is set, 加算項目０１
                            ' or 加算項目０２ is "1", and the sequence-number column for the current
                            ' mode equals "1". A mode other than 0 or 1 leaves it False.
                            Case "calsalin"
                                mS前年支払一覧B(i) = False

                                If m前年障害支払確認B(i) Then
                                    If GetDBString(hH.Item("加算項目０１")) = "1" OrElse GetDBString(hH.Item("加算項目０２")) = "1" Then
                                        Select Case gSystemMode
                                            Case 0
                                                mS前年支払一覧B(i) = (GetDBString(hH.Item("申請書シーケンス番号")) = "1")
                                            Case 1
                                                mS前年支払一覧B(i) = (GetDBString(hH.Item("子育申請書シーケンス番号")) = "1")
                                        End Select
                                    End If
                                End If

                            Case Else
                                ' Every other GOVERNMENT_NAME copies 前年障害支払確認 unchanged.
                                mS前年支払一覧B(i) = m前年障害支払確認B(i)
                        End Select

                        ' The mE arrays start as copies of the current flags. Because they are
                        ' separate Boolean arrays, changing an element in one set does not change
                        ' the other.
                        mE給付辞退B(i) = m給付辞退B(i)
                        mE個人不支給B(i) = m個人不支給B(i)
                        mE代理人申請臨給B(i) = m代理人申請臨給B(i)
                        mE代理人申請子育B(i) = m代理人申請子育B(i)
                        mE返金対象B(i) = m返金対象B(i)

                        ' The row table is emptied once its values are copied; the arrays keep no
                        ' reference to it.
                        hH.Clear()
                        hH = Nothing
                    Next

                    ' 20200525↑↑↑
                    ' 20200805↑↑↑

                    mcolH.Clear()
                    mcolH = Nothing

                    ' Moves the header member to index 0 and keeps the others in their relative
                    ' order. For example, with rows A,B,C,D and C as the header (i=2), the result
                    ' is C,A,B,D. If index 0 already matches, or no member matches, the order is
                    ' left as the query returned it.
                    If m個人番号L(0) <> intHeaderPersonalNo Then
                        For i = 1 To m世帯人数I - 1
                            If m個人番号L(i) = intHeaderPersonalNo Then
                                ' Every per-person array appears in the save here, the shift below
                                ' and the restore after it; an array missing from any of these
                                ' three steps would fall out of step with the others.
                                tmp個人番号L = m個人番号L(i)
                                tmp個人国籍区分I = m個人国籍区分I(i)
                                tmp漢字氏名S = m漢字氏名S(i)
                                tmpカナ氏名S = mカナ氏名S(i)
                                tmp性別S = m性別S(i)
                                tmp生年月日D = m生年月日D(i)
                                tmp年齢I = m年齢I(i)
                                tmp続柄コードS = m続柄コードS(i)
                                tmp続柄名S = m続柄名S(i)
                                tmp現住所住所コードS = m現住所住所コードS(i)
                                tmp現住所郵便番号S = m現住所郵便番号S(i)
                                tmp現住所0S = m現住所0S(i)
                                tmp現住所1S = m現住所1S(i)
                                tmp電話番号S = m電話番号S(i)
                                tmp住民日S = m住民日S(i)
                                tmp住民区分S = m住民区分S(i)
                                tmp消除日S = m消除日S(i)
                                tmp消除事由コードS = m消除事由コードS(i)
                                tmp消除事由S = m消除事由S(i)
                                tmp異動先住所0S = m異動先住所0S(i)
                                tmp異動先住所1S = m異動先住所1S(i)
                                tmp送付先宛名S = m送付先宛名S(i)
                                tmp送付先カナS = m送付先カナS(i)
                                tmp給付額I = m給付額I(i)
                                tmp給付辞退B = m給付辞退B(i)
                                tmp個人不支給B = m個人不支給B(i)
                                tmp公務員B = m公務員B(i)
                                tmp代理人申請臨給B = m代理人申請臨給B(i)
                                tmp代理人申請子育B = m代理人申請子育B(i)
                                tmpDVB = mDVB(i)
                                tmpChildBuf = m加算対象項目(i)
                                tmp申請書ファイル名S = m申請書ファイル名S(i)
                                tmp申請書画像パスS = m申請書画像パスS(i)
                                tmp返金対象B = m返金対象B(i)
                                tmp代理人氏名S = m代理人氏名S(i)
                                tmp前年障害支払確認B = m前年障害支払確認B(i)
                                tmp未申告B = m未申告(i)

                                ' 20200805
                                tmpS前年支払一覧B = mS前年支払一覧B(i)
                                tmpE給付辞退B = mE給付辞退B(i)
                                tmpE個人不支給B = mE個人不支給B(i)
                                tmpE代理人申請臨給B = mE代理人申請臨給B(i)
                                tmpE代理人申請子育B = mE代理人申請子育B(i)
                                tmpE返金対象B = mE返金対象B(i)

                                ' The shift runs downward from i-1 to 0, so each slot is copied up
                                ' before it is overwritten. In the C example, B moves from 1 to 2
                                ' and then A moves from 0 to 1, overwriting the old copy of C,
                                ' which was saved above.
                                For tmpIndex = i - 1 To 0 Step -1
                                    Me.m個人番号L(tmpIndex + 1) = Me.m個人番号L(tmpIndex)
                                    Me.m個人国籍区分I(tmpIndex + 1) = Me.m個人国籍区分I(tmpIndex)
                                    Me.m漢字氏名S(tmpIndex + 1) = Me.m漢字氏名S(tmpIndex)
                                    Me.mカナ氏名S(tmpIndex + 1) = Me.mカナ氏名S(tmpIndex)
                                    Me.m性別S(tmpIndex + 1) = Me.m性別S(tmpIndex)
                                    Me.m生年月日D(tmpIndex + 1) = Me.m生年月日D(tmpIndex)
                                    Me.m年齢I(tmpIndex + 1) = Me.m年齢I(tmpIndex)
                                    Me.m続柄コードS(tmpIndex + 1) = Me.m続柄コードS(tmpIndex)
                                    Me.m続柄名S(tmpIndex + 1) = Me.m続柄名S(tmpIndex)

                                    Me.m現住所住所コードS(tmpIndex + 1) = Me.m現住所住所コードS(tmpIndex)
                                    Me.m現住所郵便番号S(tmpIndex + 1) = Me.m現住所郵便番号S(tmpIndex)
                                    Me.m現住所0S(tmpIndex + 1) = Me.m現住所0S(tmpIndex)
                                    Me.m現住所1S(tmpIndex + 1) = Me.m現住所1S(tmpIndex)
                                    Me.m電話番号S(tmpIndex + 1) = Me.m電話番号S(tmpIndex)
                                    Me.m住民日S(tmpIndex + 1) = Me.m住民日S(tmpIndex)
                                    Me.m住民区分S(tmpIndex + 1) = Me.m住民区分S(tmpIndex)
                                    Me.m消除日S(tmpIndex + 1) = Me.m消除日S(tmpIndex)
                                    Me.m消除事由コードS(tmpIndex + 1) = Me.m消除事由コードS(tmpIndex)
                                    Me.m消除事由S(tmpIndex + 1) = Me.m消除事由S(tmpIndex)

                                    Me.m異動先住所0S(tmpIndex + 1) = Me.m異動先住所0S(tmpIndex)
                                    Me.m異動先住所1S(tmpIndex + 1) = Me.m異動先住所1S(tmpIndex)
                                    Me.m送付先宛名S(tmpIndex + 1) = Me.m送付先宛名S(tmpIndex)
                                    Me.m送付先カナS(tmpIndex + 1) = Me.m送付先カナS(tmpIndex)

                                    Me.m給付額I(tmpIndex + 1) = Me.m給付額I(tmpIndex)
                                    Me.m給付辞退B(tmpIndex + 1) = Me.m給付辞退B(tmpIndex)
                                    Me.m個人不支給B(tmpIndex + 1) = Me.m個人不支給B(tmpIndex)
                                    Me.m公務員B(tmpIndex + 1) = Me.m公務員B(tmpIndex)
                                    Me.m代理人申請臨給B(tmpIndex + 1) = Me.m代理人申請臨給B(tmpIndex)
                                    Me.m代理人申請子育B(tmpIndex + 1) = Me.m代理人申請子育B(tmpIndex)
                                    Me.mDVB(tmpIndex + 1) = Me.mDVB(tmpIndex)
                                    Me.m加算対象項目(tmpIndex + 1) = Me.m加算対象項目(tmpIndex)

                                    ' 20200525↓↓↓
                                    Me.m申請書ファイル名S(tmpIndex + 1) = Me.m申請書ファイル名S(tmpIndex)
                                    Me.m申請書画像パスS(tmpIndex + 1) = Me.m申請書画像パスS(tmpIndex)
                                    Me.m返金対象B(tmpIndex + 1) = Me.m返金対象B(tmpIndex)
                                    Me.m代理人氏名S(tmpIndex + 1) = Me.m代理人氏名S(tmpIndex)
                                    Me.m前年障害支払確認B(tmpIndex + 1) = Me.m前年障害支払確認B(tmpIndex)
                                    Me.m未申告(tmpIndex + 1) = Me.m未申告(tmpIndex)

                                    ' 20200805
                                    Me.mS前年支払一覧B(tmpIndex + 1) = Me.mS前年支払一覧B(tmpIndex)
                                    Me.mE給付辞退B(tmpIndex + 1) = Me.mE給付辞退B(tmpIndex)
                                    Me.mE個人不支給B(tmpIndex + 1) = Me.mE個人不支給B(tmpIndex)
                                    Me.mE代理人申請臨給B(tmpIndex + 1) = Me.mE代理人申請臨給B(tmpIndex)
                                    Me.mE代理人申請子育B(tmpIndex + 1) = Me.mE代理人申請子育B(tmpIndex)
                                    Me.mE返金対象B(tmpIndex + 1) = Me.mE返金対象B(tmpIndex)
                                    ' 20200525↑↑↑
                                Next tmpIndex

                                ' The saved member is written into the freed slot 0. For m加算対象項目
                                ' the same ArrayList reference is moved, not a copy.
                                Me.m個人番号L(0) = tmp個人番号L
                                Me.m個人国籍区分I(0) = tmp個人国籍区分I
                                Me.m漢字氏名S(0) = tmp漢字氏名S
                                Me.mカナ氏名S(0) = tmpカナ氏名S
                                Me.m性別S(0) = tmp性別S
                                Me.m生年月日D(0) = tmp生年月日D
                                Me.m年齢I(0) = tmp年齢I
                                Me.m続柄コードS(0) = tmp続柄コードS
                                Me.m続柄名S(0) = tmp続柄名S
                                Me.m現住所住所コードS(0) = tmp現住所住所コードS
                                Me.m現住所郵便番号S(0) = tmp現住所郵便番号S
                                Me.m現住所0S(0) = tmp現住所0S
                                Me.m現住所1S(0) = tmp現住所1S
                                Me.m電話番号S(0) = tmp電話番号S
                                Me.m住民日S(0) = tmp住民日S
                                Me.m住民区分S(0) = tmp住民区分S
                                Me.m消除日S(0) = tmp消除日S
                                Me.m消除事由コードS(0) = tmp消除事由コードS
                                Me.m消除事由S(0) = tmp消除事由S
                                Me.m異動先住所0S(0) = tmp異動先住所0S
                                Me.m異動先住所1S(0) = tmp異動先住所1S
                                Me.m送付先宛名S(0) = tmp送付先宛名S
                                Me.m送付先カナS(0) = tmp送付先カナS
                                Me.m給付額I(0) = tmp給付額I
                                Me.m給付辞退B(0) = tmp給付辞退B
                                Me.m個人不支給B(0) = tmp個人不支給B
                                Me.m公務員B(0) = tmp公務員B
                                Me.m代理人申請臨給B(0) = tmp代理人申請臨給B
                                Me.m代理人申請子育B(0) = tmp代理人申請子育B
                                Me.mDVB(0) = tmpDVB
                                Me.m加算対象項目(0) = tmpChildBuf
                                Me.m申請書ファイル名S(0) = tmp申請書ファイル名S
                                Me.m申請書画像パスS(0) = tmp申請書画像パスS
                                Me.m返金対象B(0) = tmp返金対象B
                                Me.m代理人氏名S(0) = tmp代理人氏名S
                                Me.m前年障害支払確認B(0) = tmp前年障害支払確認B
                                Me.m未申告(0) = tmp未申告B

                                ' 20200805
                                Me.mS前年支払一覧B(0) = tmpS前年支払一覧B
                                Me.mE給付辞退B(0) = tmpE給付辞退B
                                Me.mE個人不支給B(0) = tmpE個人不支給B
                                Me.mE代理人申請臨給B(0) = tmpE代理人申請臨給B
                                Me.mE代理人申請子育B(0) = tmpE代理人申請子育B
                                Me.mE返金対象B(0) = tmpE返金対象B

                                ' Only the first member whose number matches is moved; any later
                                ' duplicate number stays where the query put it.
                                Exit For
                            End If
                        Next
                    End If

                End If

            Catch ex As Exception
                ' Any exception while copying ends here, including one from Hashtable.Add, CInt or
                ' a lookup, so the arrays may be left partly filled while False is returned.
                ShowErrorMessageDB("個人情報の検索中にエラーが発生しました。", ex.Message)
                blnRet = False
            End Try

        End If

        ' The recordset is closed after both success and failure, since the Catch does not
        ' rethrow; it is skipped only when the query itself failed.
        If Not mrs Is Nothing Then
            mrs.Close()
            mrs = Nothing
        End If

        Return blnRet
    End Function

End Class
