' Builds the table names, SQL fragments and value conversions that the rest of the program uses
' with the shared gobjDB connection to SQL Server. Database names come from gobjIni情報 and are
' loaded lazily by InitializeTableName, which every table-name and database-function helper calls
' first, so no separate setup call is needed. The GetDB* converters turn recordset field values
' into typed values, returning sentinel results for null and mapping integers onto enum members.
' The WHERE and ORDER BY builders vary by system mode and municipality name, and they chain
' through overloads that fill in the global gSystemMode and an empty table prefix. SetSqlPay must
' run before SQL_PAY_FIXED or SQL_PAY_CHILD is used, and MaintenanceDatabase adds missing rows,
' columns and a table.
Option Strict On
Option Explicit On
Option Compare Binary

Public Class Cデータベース関連定義

    '給付額抽出用のSQL。
    Private Const SQL_PAY_PATTERN As String = "WHEN '$Code$' THEN $Value$"
    ''' <summary>
    ''' Empty until SetSqlPay replaces it with a CASE expression built from SQL_PAY_FIXED_BASE, so
    ''' reading it earlier yields an empty string.
    ''' </summary>
    Friend SQL_PAY_FIXED As String = String.Empty   '定額給付額区分
    Friend SQL_PAY_CHILD As String = String.Empty   '子育て給付金フラグ

    'デフォルトを示す値
    '利用箇所をすべて明確にするため、デフォルト処理箇所でのハードコードを避ける
    '同等のことはSQLのビュー定義で行っているが、画面側で別途用意するクエリには定義内容が反映されないため
    Public Const DEFAULT_TRUE_VALUE As String = "1"
    Public Const DEFAULT_FALSE_VALUE As String = "0"

    'データベース名関連定義
    Private Const DBNAME_DEFAULT_MEMO As String = "臨時福祉給付金_メモ"
    ''' <summary>
    ''' Nothing means not loaded yet; InitializeTableName stores "&lt;database&gt;.dbo." here so
    ''' that TableAccept only has to append the bracketed table name.
    ''' </summary>
    Private DBNAME_ACCEPT As String = Nothing       '移送用DB
    ''' <summary>
    ''' Unlike the other names, this one is reassigned on every InitializeTableName call rather than
    ''' only when it is Nothing.
    ''' </summary>
    Private DBNAME_RECIPIENT As String = Nothing    '受給対象者DB（保健福祉モード）
    Private DBNAME_MEMO As String = Nothing         'メモDB
    Private DBNAME_RECIPIENT_R As String = Nothing  '受給対象者DB（臨時福祉給付金モード）
    Private DBNAME_RECIPIENT_K As String = Nothing  '受給対象者DB（子育て給付金モード）

    'データベース関数名関連定義
    '※SQLServer用
    Private DBFUNCTION_CALC_AGE As String = Nothing
    ''' <summary>
    ''' Each DBFUNCTION template uses "*" as the placeholder for a field expression and is built
    ''' once, prefixed with DBNAME_RECIPIENT.
    ''' </summary>
    Private DBFUNCTION_CHAR_TO_DATE As String = Nothing
    Private DBFUNCTION_GET_CHANGES_TEXT As String = Nothing

    Friend Shared SQL_SERVER_NOW As String = "GETDATE()"    '現在日時
    ''' <summary>
    ''' Style 111 turns the current datetime into yyyy/mm/dd text and converts it back, which drops
    ''' the time so the result is today at midnight.
    ''' </summary>
    Friend Shared SQL_SERVER_DATE As String = "CONVERT(datetime,CONVERT(nvarchar," & SQL_SERVER_NOW & ",111),111)" '本日日付
    ''' <summary>
    ''' The "p." prefix means any query that uses these fragments must alias its table as p.
    ''' </summary>
    Friend Shared SQL_PAY_FIXED_FIELD As String = "p.[定額給付額区分]"     '定額給付額区分
    Friend Shared SQL_PAY_CHILD_FIELD As String = "p.[子育て給付金フラグ]" '子育て給付金フラグ
    ''' <summary>
    ''' SetSqlPay replaces $Pattern$ with WHEN clauses, and the ELSE branch makes any unlisted code
    ''' evaluate to 0.
    ''' </summary>
    Friend Shared SQL_PAY_FIXED_BASE As String = "(CASE " & SQL_PAY_FIXED_FIELD & " $Pattern$ ELSE 0 END)"
    Friend Shared SQL_PAY_CHILD_BASE As String = "(CASE " & SQL_PAY_CHILD_FIELD & " $Pattern$ ELSE 0 END)"

    ''' <summary>
    ''' Enum values are cached once per instance as Integer arrays, so the code converters can test
    ''' membership with a simple loop.
    ''' </summary>
    Private mProgressCodeValues() As Integer = CType([Enum].GetValues(GetType(ProgressCode)), Integer())
    Private mInspectResultCodeValues() As Integer = CType([Enum].GetValues(GetType(InspectResultCode)), Integer())
    Private mTransferResultCodeValues() As Integer = CType([Enum].GetValues(GetType(TransferResultCode)), Integer())

    ''' <summary>
    ''' 基準日を取得します。
    ''' </summary>
    ''' <returns>
    ''' 基準日。
    ''' </returns>
    ''' <remarks>
    ''' 取得処理に失敗した場合は、2014年1月1日を返します。
    ''' </remarks>
    Friend Function GetDateDatum() As DateTime
        ' This fallback is returned when the query fails, the view has no row, or the field
        ' converts to Nothing.
        Dim dtmDatum As DateTime = New DateTime(2014, 1, 1)
        ' TOP 1 together with ORDER BY the key ascending picks the row with the smallest key.
        Dim strSql As String = _
            "SELECT TOP 1 [翻訳１]AS[Date] FROM " & Me.TableAccept("v項目名_基準日") & _
            " ORDER BY [キー１] ASC;"
        Dim dtmResult As DateTime = Nothing
        Dim rs As ADODB.Recordset = Nothing
        ' RsSelect reports failure through its return value, and the error text is then read from
        ' gobjDB.エラー内容.
        Dim blnResult As Boolean = gobjDB.RsSelect(strSql, rs, 60)
        If blnResult Then
            Try
                ' If the view is empty, dtmResult stays Nothing (DateTime.MinValue), so the
                ' fallback date is kept.
                If Not rs.EOF Then
                    dtmResult = Me.GetDBDate(rs.Fields("Date").Value)   '1レコードのみ取得
                End If
            Catch ex As Exception
                メッセージ表示_エラー("基準日の情報取得中にエラーが発生しました。" & ex.Message, "")
                blnResult = False
            Finally
                ' Closing in Finally means the recordset is released even when GetDBDate throws.
                rs.Close()
            End Try
        Else
            メッセージ表示_エラー("基準日の情報取得中にエラーが発生しました。" & gobjDB.エラー内容, "")
        End If
        rs = Nothing
        ' A DateTime compared with Nothing is compared with DateTime.MinValue, so a MinValue
        ' result counts as missing and the fallback is used.
        If blnResult And (Not dtmResult = Nothing) Then
            dtmDatum = dtmResult
        End If
        Return dtmDatum
    End Function

    ''' <summary>
    ''' データベースの値をChar型に変換します。
    ''' </summary>
    ''' <param name="Value">
    ''' データベースから取得した値です。
    ''' </param>
    ''' <returns>
    ''' 変換後のChar値です。
    ''' </returns>
    ''' <remarks></remarks>
    Friend Function GetDBChar(ByVal Value As Object) As Char
        ' NullChar is the "no value" result for Nothing, DBNull and empty strings alike.
        If Value Is Nothing Then Return ControlChars.NullChar
        If IsDBNull(Value) Then Return ControlChars.NullChar
        Dim strValue As String = Value.ToString
        Select Case strValue.Length
            Case 0
                Return ControlChars.NullChar
            Case 1
                ' A single character is returned untrimmed, so " " yields a space rather than
                ' NullChar.
                Return strValue.Chars(0)
            Case Else
                ' Longer text is trimmed and must leave exactly one character: " A " gives 'A',
                ' while "AB" or an all-space string makes Char.Parse throw FormatException.
                Return Char.Parse(strValue.Trim)
        End Select
    End Function

    ''' <summary>
    ''' データベースの値をDate型に変換します。
    ''' </summary>
    ''' <param name="Value">
    ''' データベースから取得した値です。
    ''' </param>
    ''' <returns>
    ''' 変換後のDate値です。
    ''' </returns>
    ''' <remarks>
    ''' 取得した値を一旦Timestamp(データ型),SQLSERVER時刻(日付型),SQLSERVER日付(日付型),西暦(文字列)として
    ''' 解釈し、日付として解釈する事が出来た場合のみ結果を返します。
    ''' </remarks>
    Friend Function GetDBDate(ByVal Value As Object) As DateTime
        ' Returning Nothing gives DateTime.MinValue, which callers such as GetDateDatum test for
        ' with "= Nothing".
        If Value Is Nothing Then Return Nothing
        If IsDBNull(Value) Then Return Nothing
        If TypeOf Value Is DateTime Then Return CType(Value, DateTime)
        Dim strValue As String = Value.ToString.Trim
        If String.IsNullOrEmpty(strValue) Then Return Nothing
        ' The compact yyyyMMdd form is tried first from the first eight characters, and anything
        ' after them is ignored, so "yyyyMMddHHmm" text parses as its date part.
        If strValue.Length >= 8 Then
            Dim dtmResult As DateTime = Nothing
            Try
                ' NumberStyles.None rejects signs, spaces and separators, so slash-separated text
                ' fails here (the fifth character is "/") and falls through to C日付.Parse.
                Dim intYear As Integer = Integer.Parse(strValue.Substring(0, 4), Globalization.NumberStyles.None)
                Dim intMonth As Integer = Integer.Parse(strValue.Substring(4, 2), Globalization.NumberStyles.None)
                Dim intDay As Integer = Integer.Parse(strValue.Substring(6, 2), Globalization.NumberStyles.None)
                ' An out-of-range month or day makes the constructor throw, and the Catch turns
                ' that into Nothing so parsing continues below.
                dtmResult = New DateTime(intYear, intMonth, intDay)
            Catch ex As Exception
                dtmResult = Nothing
            End Try
            If Not dtmResult = Nothing Then
                Return dtmResult
            End If
        End If
        ' Text shorter than eight characters, or text that failed the compact parse, is handed to
        ' C日付.Parse, and its result is returned unchanged.
        Return C日付.Parse(strValue)
    End Function

    ''' <summary>
    ''' データベースの値をLong型に変換します。
    ''' </summary>
    ''' <param name="Value">
    ''' データベースから取得した値です。
    ''' </param>
    ''' <returns>
    ''' 変換後のLong値です。
    ''' </returns>
    ''' <remarks></remarks>
    Friend Overloads Function GetDBLong(ByVal Value As Object) As Long
        ' Long.MinValue is the null sentinel, and GetSqlWhereFamilyPerson treats that same value
        ' as "no household filter".
        Return GetDBLong(Value, Long.MinValue)
    End Function

    ''' <summary>
    ''' データベースの値をLong型に変換します。
    ''' </summary>
    ''' <param name="Value">
    ''' データベースから取得した値です。
    ''' </param>
    ''' <param name="lngNullValue">
    ''' データベースから取得した値がNullまたは空欄の場合に返す値です。
    ''' </param>
    ''' <returns>
    ''' 変換後のLong値です。
    ''' </returns>
    Friend Overloads Function GetDBLong(ByVal Value As Object, ByRef lngNullValue As Long) As Long
        If Value Is Nothing Then Return lngNullValue
        If IsDBNull(Value) Then Return lngNullValue
        ' Empty and whitespace-only strings count as null; other strings reach CLng, which throws
        ' InvalidCastException on non-numeric text.
        If TypeOf Value Is String Then
            If String.IsNullOrEmpty(CStr(Value)) Then Return lngNullValue
            If String.IsNullOrEmpty(CStr(Value).Trim) Then Return lngNullValue
        End If
        ' CLng follows VB conversion rules, so fractional values are rounded rather than
        ' truncated.
        Return CLng(Value)
    End Function

    ''' <summary>
    ''' データベースの値をInspectResultCode値に変換します。
    ''' </summary>
    ''' <param name="Value">
    ''' データベースから取得した値です。
    ''' </param>
    ''' <returns>
    ''' 変換後のInspectResultCode値です。
    ''' </returns>
    ''' <remarks></remarks>
    Friend Function GetDBInspectResultCode(ByVal Value As Object) As InspectResultCode
        ' Null input becomes Integer.MinValue through GetDBInteger, and since that value is
        ' excluded from matching, null yields Fault.
        Dim intValue As Integer = GetDBInteger(Value)
        For intIndex As Integer = 0 To mInspectResultCodeValues.Length - 1
            ' Enum members equal to Integer.MaxValue or Integer.MinValue are skipped, so data can
            ' never be mapped onto them.
            If Not mInspectResultCodeValues(intIndex) = Integer.MaxValue _
                And Not mInspectResultCodeValues(intIndex) = Integer.MinValue Then
                If intValue = mInspectResultCodeValues(intIndex) Then Return CType(intValue, InspectResultCode)
            End If
        Next
        ' Any value that is not a listed enum member, null included, maps to Fault.
        Return InspectResultCode.Fault
    End Function

    ''' <summary>
    ''' データベースの値をInteger型に変換します。
    ''' </summary>
    ''' <param name="Value">
    ''' データベースから取得した値です。
    ''' </param>
    ''' <returns>
    ''' 変換後のInteger値です。
    ''' </returns>
    ''' <remarks></remarks>
    Friend Overloads Function GetDBInteger(ByVal Value As Object) As Integer
        ' Integer.MinValue is the null sentinel, and the enum converters rely on it never matching
        ' a member.
        Return GetDBInteger(Value, Integer.MinValue)
    End Function

    ''' <summary>
    ''' データベースの値をInteger型に変換します。
    ''' </summary>
    ''' <param name="Value">
    ''' データベースから取得した値です。
    ''' </param>
    ''' <param name="intNullValue">
    ''' データベースから取得した値がNullまたは空欄の場合に返す値です。
    ''' </param>
    ''' <returns>
    ''' 変換後のInteger値です。
    ''' </returns>
    ''' <remarks></remarks>
    Friend Overloads Function GetDBInteger(ByVal Value As Object, ByRef intNullValue As Integer) As Integer
        If Value Is Nothing Then Return intNullValue
        If IsDBNull(Value) Then Return intNullValue
        If TypeOf Value Is String Then
            If String.IsNullOrEmpty(CStr(Value)) Then Return intNullValue
            If String.IsNullOrEmpty(CStr(Value).Trim) Then Return intNullValue
        End If
        ' CInt throws OverflowException for numbers outside the Integer range and
        ' InvalidCastException for non-numeric text.
        Return CInt(Value)
    End Function

    ''' <summary>
    ''' データベースの値をProgressCode値に変換します。
    ''' </summary>
    ''' <param name="Value">
    ''' データベースから取得した値です。
    ''' </param>
    ''' <returns>
    ''' 変換後のProgressCode値です。
    ''' </returns>
    ''' <remarks>
    ''' 定義されていない値を変換する場合は常にProgressCodeFault(-1)を返します。
    ''' </remarks>
    Friend Function GetDBProgressCode(ByVal Value As Object) As ProgressCode
        Dim intValue As Integer = GetDBInteger(Value)
        For intIndex As Integer = 0 To mProgressCodeValues.Length - 1
            ' Beyond the MaxValue and MinValue guards, members equal to 2147483646 are also
            ' excluded from matching.
            If Not mProgressCodeValues(intIndex) = Integer.MaxValue _
                AndAlso Not mProgressCodeValues(intIndex) = Integer.MinValue _
                AndAlso mProgressCodeValues(intIndex) <> 2147483646 Then
                If intValue = mProgressCodeValues(intIndex) Then Return CType(intValue, ProgressCode)
            End If
        Next
        ' Values that are not members but fall between 90 and 99 all map to 保留P, so 93 gives 保留P
        ' while 100 gives Fault; defined members in that range were already returned as
        ' themselves.
        If intValue >= 90 And intValue < 100 Then Return ProgressCode.保留P
        Return ProgressCode.Fault
    End Function

    ''' <summary>
    ''' データベースの値をString型に変換します。
    ''' </summary>
    ''' <param name="Value">
    ''' データベースから取得した値です。
    ''' </param>
    ''' <returns>
    ''' 変換後のString値です。
    ''' </returns>
    ''' <remarks></remarks>
    Friend Overloads Function GetDBString(ByVal Value As Object) As String
        Return GetDBString(Value, String.Empty)
    End Function

    ''' <summary>
    ''' データベースの値をString型に変換します。
    ''' </summary>
    ''' <param name="Value">
    ''' データベースから取得した値です。
    ''' </param>
    ''' <param name="strNullValue">
    ''' データベースから取得した値がNullの場合に返す値です。
    ''' </param>
    ''' <returns>
    ''' 変換後のString値です。
    ''' </returns>
    ''' <remarks></remarks>
    Friend Overloads Function GetDBString(ByVal Value As Object, ByRef strNullValue As String) As String
        If Value Is Nothing Then Return strNullValue
        If IsDBNull(Value) Then Return strNullValue
        ' Only Nothing and DBNull use the substitute; an empty string is returned as is, and
        ' numbers are formatted by ToString in the current culture.
        Return Value.ToString
    End Function

    ''' <summary>
    ''' データベースの値をTransferResultCode値に変換します。
    ''' </summary>
    ''' <param name="Value">
    ''' データベースから取得した値です。
    ''' </param>
    ''' <returns>
    ''' 変換後のTransferResultCode値です。
    ''' </returns>
    ''' <remarks></remarks>
    Friend Function GetDBTransferResultCode(ByVal Value As Object) As TransferResultCode
        ' Follows the same scheme as GetDBInspectResultCode: null becomes Integer.MinValue and any
        ' unmatched value becomes Fault.
        Dim intValue As Integer = GetDBInteger(Value)
        For intIndex As Integer = 0 To mTransferResultCodeValues.Length - 1
            If Not mTransferResultCodeValues(intIndex) = Integer.MaxValue _
                And Not mTransferResultCodeValues(intIndex) = Integer.MinValue Then
                If intValue = mTransferResultCodeValues(intIndex) Then Return CType(intValue, TransferResultCode)
            End If
        Next
        Return TransferResultCode.Fault
    End Function

    ''' <summary>
    ''' Reads the municipality name from the view row whose key is '1' and returns an empty string
    ''' when the query fails, finds no row, or the value is null or empty.
    ''' </summary>
    Friend Function GetGovernmentName() As String
        Dim strResult As String = String.Empty
        Dim strSql As String = _
            "SELECT [翻訳１]AS[Name] FROM " & Me.TableAccept("v項目名_自治体") & _
            " WHERE [キー1] = '1';"
        Dim strResultValue As String = Nothing
        Dim rs As ADODB.Recordset = Nothing
        Dim blnResult As Boolean = gobjDB.RsSelect(strSql, rs, 60)
        If blnResult Then
            Try
                If Not rs.EOF Then
                    strResultValue = Me.GetDBString(rs.Fields("Name").Value)
                End If
            Catch ex As Exception
                メッセージ表示_エラー("自治体名の情報取得中にエラーが発生しました。" & ex.Message, "")
                blnResult = False
            Finally
                rs.Close()
            End Try
        Else
            メッセージ表示_エラー("自治体名の情報取得中にエラーが発生しました。" & gobjDB.エラー内容, "")
        End If
        rs = Nothing
        ' The name from here is what the WHERE and ORDER builders below compare against their
        ' municipality-specific cases.
        If blnResult And Not String.IsNullOrEmpty(strResultValue) Then
            strResult = strResultValue
        End If
        Return strResult
    End Function

    ''' <summary>
    ''' アプリケーションの値をデータベースの値に変換します。
    ''' </summary>
    ''' <param name="bolNotReach">
    ''' アプリケーションの値。
    ''' </param>
    ''' <returns>
    ''' 変換したデータベースの値。
    ''' </returns>
    ''' <remarks>
    ''' Boolean型の値を直接アプリケーションから取得できない可能性が
    ''' あるため、Param.Value如きで変数の参照渡しを行っている。
    ''' 変換するデータによっては、変更してもよい。
    ''' </remarks>
    Friend Function GetNotReachDBValue(ByRef bolNotReach As Boolean) As Char
        ' IIf returns the string "1" or "0" as Object, and CType takes its single character; the
        ' ByRef argument is only read.
        Return CType(IIf(bolNotReach, "1", "0"), Char)
    End Function

    ''' <summary>
    ''' ＳＱＬで指定可能な日付の値を取得します。
    ''' </summary>
    ''' <param name="Value">
    ''' 値となる日付。
    ''' </param>
    ''' <returns>
    ''' 'yyyy/MM/dd'の形式の値。
    ''' </returns>
    ''' <remarks>
    ''' 値の前後にSINGLE QUOTATIONを付加します。
    ''' </remarks>
    Friend Function GetSqlDateValue(ByVal Value As DateTime) As String
        ' The value is quoted here, so callers must not add quotes of their own; the date text
        ' itself comes from C日付.西暦変換.
        Return "'" & C日付.西暦変換(Value, "yyyy/MM/dd") & "'"
    End Function

    ''' <summary>
    ''' ＳＱＬで指定可能な年月日の値を取得します。
    ''' </summary>
    ''' <param name="Value">
    ''' 値となる日付。
    ''' </param>
    ''' <returns>
    ''' 'yyyyMMdd'の形式の値。
    ''' </returns>
    ''' <remarks>
    ''' 値の前後にSINGLE QUOTATIONを付加します。
    ''' </remarks>
    Friend Function GetSqlDateValueString(ByVal Value As DateTime) As String
        Return "'" & C日付.西暦変換(Value, "yyyyMMdd") & "'"
    End Function

    ''' <summary>
    ''' ＳＱＬで指定可能な日時の値を取得します。
    ''' </summary>
    ''' <param name="Value">
    ''' 値となる日時。
    ''' </param>
    ''' <returns>
    ''' 'yyyy/MM/dd HH:mm:ss.FFF'の形式の値。
    ''' </returns>
    ''' <remarks>
    ''' 値の前後にSINGLE QUOTATIONを付加します。
    ''' </remarks>
    Friend Function GetSqlDateTimeValue(ByVal Value As DateTime) As String
        ' FFF writes the fraction of a second without trailing zeros, so the length of the literal
        ' varies with the milliseconds.
        Return "'" & C日付.西暦変換(Value, "yyyy/MM/dd HH:mm:ss.FFF") & "'"
    End Function

    ''' <summary>
    ''' 指定の項目を生年月日として年齢(数値)を返すSQL文を取得します。
    ''' </summary>
    ''' <param name="FieldName">対象項目名</param>
    Friend Function GetSqlFieldCalcAge(ByRef FieldName As String) As String
        ' InitializeTableName runs first so the template exists. Every "*" is replaced verbatim,
        ' so a FieldName of "[生年月日]" gives
        ' "<recipient>.dbo.ASFN_年齢(CONVERT(nvarchar,GETDATE(),112),[生年月日])", where style 112
        ' produces yyyymmdd text.
        Me.InitializeTableName()
        Return Me.DBFUNCTION_CALC_AGE.Replace("*", FieldName)
    End Function

    ''' <summary>
    ''' 変換元の文字列として指定の項目を返すSQL文を取得します。
    ''' </summary>
    ''' <param name="FieldName">対象項目名</param>
    Friend Function GetSqlFieldCharToDate(ByRef FieldName As String) As String
        Me.InitializeTableName()
        ' The field is inserted verbatim into the conversion call, whose format text and trailing
        ' 0 argument are fixed in the template.
        Return Me.DBFUNCTION_CHAR_TO_DATE.Replace("*", FieldName)
    End Function

    ''' <summary>
    ''' 指定の項目を異動コードとして事由名称を返すSQL文を取得します。
    ''' </summary>
    ''' <param name="FieldName">対象項目名</param>
    Friend Function GetSqlFieldGetChangesText(ByRef FieldName As String) As String
        Me.InitializeTableName()
        Return Me.DBFUNCTION_GET_CHANGES_TEXT.Replace("*", FieldName)
    End Function

    ''' <summary>
    ''' 項目名を取得します。
    ''' </summary>
    ''' <param name="FieldName">対象項目名</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function GetSqlFieldName(ByRef FieldName As String) As String
        ' The name is wrapped in brackets without escaping, so a name that contains "]" would
        ' break out of the brackets.
        Return "[" & FieldName & "]"
    End Function

    ''' <summary>
    ''' ＳＱＬで指定可能な文字列の値を取得します。
    ''' </summary>
    ''' <param name="Value">
    ''' 値となる文字列。
    ''' </param>
    ''' <returns>
    ''' シングルクォートで囲んだ値。
    ''' </returns>
    ''' <remarks>
    ''' 値に含まれるシングルクォートはダブルシングルクォートにエスケープ処理を行います。
    ''' </remarks>
    Friend Function GetSqlStringValue(ByVal Value As String) As String
        ' Doubling single quotes keeps the text a single literal, for example a'b becomes 'a''b';
        ' a Nothing argument throws NullReferenceException.
        Return "'" & Value.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' 世帯個人表示用のソート条件を取得します。
    ''' </summary>
    ''' <param name="strGovernmentName">自治体の名称。</param>
    ''' <returns>ソート条件</returns>
    ''' <remarks></remarks>
    Friend Function GetSqlOrderFamilyPerson(ByRef strGovernmentName As String) As String
        ' These overloads fill in the global gSystemMode and an empty prefix, which gives an
        ' unqualified column.
        Return GetSqlOrderFamilyPerson(strGovernmentName, gSystemMode, String.Empty)
    End Function

    ''' <summary>
    ''' 世帯個人表示用のソート条件を取得します。
    ''' </summary>
    ''' <param name="strGovernmentName">自治体の名称。</param>
    ''' <param name="strTableName">テーブル名</param>
    ''' <returns>ソート条件</returns>
    ''' <remarks></remarks>
    Friend Function GetSqlOrderFamilyPerson(ByRef strGovernmentName As String, ByRef strTableName As String) As String
        Return GetSqlOrderFamilyPerson(strGovernmentName, gSystemMode, strTableName)
    End Function

    ''' <summary>
    ''' 世帯個人表示用のソート条件を取得します。
    ''' </summary>
    ''' <param name="strGovernmentName">自治体の名称。</param>
    ''' <param name="intSystemMode">処理モード</param>
    ''' <param name="strTableName">テーブル名</param>
    ''' <returns>ソート条件</returns>
    ''' <remarks></remarks>
    Friend Function GetSqlOrderFamilyPerson(ByRef strGovernmentName As String, ByVal intSystemMode As Integer, ByRef strTableName As String) As String
        ' The table prefix is concatenated directly before the bracket, so callers pass it with
        ' its dot, for example "p." gives "p.[臨給表示順]ASC".
        Dim strOrder As String = String.Empty

        Select Case intSystemMode
            Case SystemMode.KodateMode
                '子育て給付金
                strOrder = strTableName & "[子育表示順]ASC"
            Case Else
                '臨時給付金
                strOrder = strTableName & "[臨給表示順]ASC"
        End Select

        Return strOrder
    End Function

    ''' <summary>
    ''' 世帯個人表示用のWhere条件(対象者のみ)を取得します。
    ''' </summary>
    ''' <param name="strGovernmentName">自治体の名称。</param>
    ''' <param name="intFamilyCode">抽出対象の世帯コード</param>
    ''' <returns>Where条件</returns>
    ''' <remarks></remarks>
    Friend Function GetSqlWhereFamilyPerson(ByRef strGovernmentName As String, ByRef intFamilyCode As Long) As String
        Return GetSqlWhereFamilyPerson(strGovernmentName, intFamilyCode, String.Empty)
    End Function

    ''' <summary>
    ''' 世帯個人表示用のWhere条件(対象者のみ)を取得します。
    ''' </summary>
    ''' <param name="strGovernmentName">自治体の名称。</param>
    ''' <param name="intFamilyCode">抽出対象の世帯コード</param>
    ''' <param name="strTableName">テーブル名</param>
    ''' <returns>Where条件</returns>
    ''' <remarks></remarks>
    Friend Function GetSqlWhereFamilyPerson(ByRef strGovernmentName As String, ByRef intFamilyCode As Long, ByRef strTableName As String) As String
        Return GetSqlWhereFamilyPerson(strGovernmentName, gSystemMode, intFamilyCode, strTableName)
    End Function

    ''' <summary>
    ''' 世帯個人表示用のWhere条件(対象者のみ)を取得します。
    ''' </summary>
    ''' <param name="strGovernmentName">自治体の名称。</param>
    ''' <param name="intSystemMode">処理モード</param>
    ''' <param name="intFamilyCode">抽出対象の世帯コード</param>
    ''' <param name="strTableName">テーブル名</param>
    ''' <returns>Where条件</returns>
    ''' <remarks></remarks>
    Friend Function GetSqlWhereFamilyPerson(ByRef strGovernmentName As String, ByVal intSystemMode As Integer, ByRef intFamilyCode As Long, ByRef strTableName As String) As String
        Dim strWhere As String = String.Empty
        ' Long.MinValue, the GetDBLong null sentinel, means no household code was given, so only
        ' the target-person condition is built.
        If Not intFamilyCode = Long.MinValue Then
            strWhere = strTableName & "[世帯コード]=" & intFamilyCode.ToString
            Select Case strGovernmentName
                Case "市川市"
                    ' For this municipality a household code alone forms the whole filter, so its
                    ' members are listed without any target-person check.
                    Return strWhere
            End Select
        End If
        Dim strEnable As String '判定履歴の項目
        Dim strHistory As String '過去対象者判定あり
        ' " AND " is added only when a household condition exists, so with no code the result
        ' starts directly with the parenthesised target condition.
        If Not String.IsNullOrEmpty(strWhere) Then strWhere &= " AND "
        strWhere &= "(" & Me.GetSqlWhereTargetPerson(strGovernmentName, intSystemMode, strTableName)
        Select Case intSystemMode
            Case SystemMode.KodateMode
                '子育て給付金
                strEnable = strTableName & "[子育て給付判定履歴]"
            Case Else
                '臨時給付金
                strEnable = strTableName & "[臨時給付判定履歴]"
        End Select
        ' Each target kind becomes its own LIKE test joined by OR. With kinds {"1","2"} and code
        ' 123 the full result is "[世帯コード]=123 AND ([定額給付額区分]IN('1','2') OR [臨時給付判定履歴] LIKE '%1%'
        ' OR [臨時給付判定履歴] LIKE '%2%')".
        strHistory = strEnable & " LIKE '%" & String.Join("%' OR " & strEnable & " LIKE '%", Me.GetTargetPersonKind(strGovernmentName, intSystemMode)) & "%'"
        '抽出条件の追加
        strWhere &= " OR " & strHistory & ")"
        Return strWhere
    End Function

    ''' <summary>
    ''' 子育て給付金：世帯個人表示用のWhere条件(対象者のみ)を取得します。
    ''' </summary>
    ''' <returns>Where条件</returns>
    ''' <remarks></remarks>
    Friend Function GetSqlWhereTargetChildren() As String
        ' Unlike the generic builders, this condition uses fixed unprefixed columns and only the
        ' code '2', whether it appears as the current flag or anywhere in the history text.
        Dim strWhere As String = String.Empty
        strWhere &= "([子育て給付金フラグ] = '2' OR [子育て給付判定履歴] LIKE '%2%')"
        Return strWhere
    End Function

    ''' <summary>
    ''' 世帯個人表示用のWhere条件(対象者のみ)を取得します。
    ''' </summary>
    ''' <param name="strGovernmentName">自治体の名称。</param>
    ''' <returns>Where条件</returns>
    ''' <remarks></remarks>
    Friend Overloads Function GetSqlWhereTargetPerson(ByRef strGovernmentName As String) As String
        Return GetSqlWhereTargetPerson(strGovernmentName, gSystemMode, String.Empty)
    End Function

    ''' <summary>
    ''' 世帯個人表示用のWhere条件(対象者のみ)を取得します。
    ''' </summary>
    ''' <param name="strGovernmentName">自治体の名称。</param>
    ''' <param name="strTableName">テーブル名</param>
    ''' <returns>Where条件</returns>
    ''' <remarks></remarks>
    Friend Overloads Function GetSqlWhereTargetPerson(ByRef strGovernmentName As String, ByRef strTableName As String) As String
        Return GetSqlWhereTargetPerson(strGovernmentName, gSystemMode, strTableName)
    End Function

    ''' <summary>
    ''' 世帯個人表示用のWhere条件(対象者のみ)を取得します。
    ''' </summary>
    ''' <param name="strGovernmentName">自治体の名称。</param>
    ''' <param name="intSystemMode">処理モード</param>
    ''' <returns>Where条件</returns>
    ''' <remarks></remarks>
    Friend Overloads Function GetSqlWhereTargetPerson(ByRef strGovernmentName As String, ByVal intSystemMode As Integer) As String
        Return GetSqlWhereTargetPerson(strGovernmentName, intSystemMode, String.Empty)
    End Function

    ''' <summary>
    ''' 世帯個人表示用のWhere条件(対象者のみ)を取得します。
    ''' </summary>
    ''' <param name="strGovernmentName">自治体の名称。</param>
    ''' <param name="intSystemMode">処理モード</param>
    ''' <param name="strTableName">テーブル名</param>
    ''' <returns>Where条件</returns>
    ''' <remarks></remarks>
    Friend Overloads Function GetSqlWhereTargetPerson(ByRef strGovernmentName As String, ByVal intSystemMode As Integer, ByRef strTableName As String) As String
        ' All overloads end here, and the IN list comes from GetTargetPersonKind, so changing the
        ' target codes there changes every filter built here.
        Select Case intSystemMode
            Case SystemMode.KodateMode
                '子育て給付金
                Return strTableName & "[子育て給付金フラグ]IN('" & String.Join("','", Me.GetTargetPersonKind(strGovernmentName, intSystemMode)) & "')"

            Case Else
                '臨時給付金
                Select Case strGovernmentName
                    Case "越谷市"   '世帯主のみのデータがある
                        ' For this municipality, rows whose relationship is the householder are
                        ' included whatever their class; the whole OR is parenthesised so that
                        ' callers can AND it safely.
                        Return "(" & strTableName & "[定額給付額区分]IN('" & String.Join("','", Me.GetTargetPersonKind(strGovernmentName, intSystemMode)) & "') OR " & strTableName & "[続柄名]='世帯主')"
                End Select
        End Select

        ' This is the default for every other municipality in the non-child mode: an IN list over
        ' the fixed-amount class.
        Return strTableName & "[定額給付額区分]IN('" & String.Join("','", Me.GetTargetPersonKind(strGovernmentName, intSystemMode)) & "')"
    End Function

    ''' <summary>
    ''' 対象者の区分を示す一覧を取得します。
    ''' </summary>
    ''' <param name="strGovernmentName">自治体の名称。</param>
    ''' <param name="intSystemMode">処理モード</param>
    ''' <returns>対象者区分のリスト。</returns>
    ''' <remarks></remarks>
    Friend Function GetTargetPersonKind(ByRef strGovernmentName As String, ByVal intSystemMode As Integer) As String()
        ' A new array is returned on each call. These codes feed both the IN lists and the LIKE
        ' history patterns, so adding a code widens both filters.
        Select Case intSystemMode
            Case SystemMode.KodateMode
                '子育て給付金
                Return {"1", "2"}

            Case Else
                '臨時給付金
                Select Case strGovernmentName
                    Case "越谷市"
                        Return {"1", "2"}
                    Case "佐倉市"
                        Return {"1", "2", "3"}
                    Case "市川市" '1,3と等しい代替
                        ' When a household code is given, GetSqlWhereFamilyPerson returns early
                        ' for this municipality, so these codes only apply to filters built
                        ' without one.
                        Return {"0", "1"}
                    Case Else
                        Return {"1", "2"}
                End Select
        End Select
    End Function

    ''' <summary>
    ''' 指定の給付区分値が未支給非表示対象かを取得します。
    ''' </summary>
    ''' <returns>
    ''' 未支給非表示フラグ
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Friend Function IsUnlockPaySum(ByVal intProgressCode As Integer) As Boolean
        ' The listed cases are checked first, so they win even if their numeric values fall inside
        ' the ranges tested below.
        Select Case intProgressCode
            Case ProgressCode.支給済, ProgressCode.計算済, ProgressCode.申請書発送済
                Return True
            Case ProgressCode.処理停止, ProgressCode.削除
                Return False
            Case Else
                ' These tests rely on the enum's numeric order: every code from 書類チェック済 through
                ' 住所変更済, and every code above 結果入力済, returns False.
                If intProgressCode >= ProgressCode.書類チェック済 And intProgressCode <= ProgressCode.住所変更済 Then Return False
                If intProgressCode > ProgressCode.結果入力済 Then Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' 給付額計算に必要となるSQLを設定します。
    ''' </summary>
    Friend Sub SetSqlPay()
        ' Resetting to the base text on each call matters because a previous call has already
        ' replaced $Pattern$, and without the reset a second call would find no placeholder.
        SQL_PAY_FIXED = Cデータベース関連定義.SQL_PAY_FIXED_BASE
        SQL_PAY_CHILD = Cデータベース関連定義.SQL_PAY_CHILD_BASE
        Dim blnError As Boolean = False
        ' Pass 0 reads the fixed-amount classes and pass 1 the child classes, and each pass fills
        ' its own field.
        For intType As Integer = 0 To 1
            Dim strSql As String = "SELECT [キー１]AS[Code],[翻訳２]AS[Value] FROM "
            Select Case intType
                Case 0
                    strSql &= Me.TableAccept("v項目名_定額給付額区分")
                Case Else
                    strSql &= Me.TableAccept("v項目名_子育て給付金区分")
            End Select
            strSql &= " ORDER BY [キー１] ASC;"
            Dim rs As ADODB.Recordset = Nothing
            Dim blnResult As Boolean = gobjDB.RsSelect(strSql, rs, 60)
            If blnResult Then
                Try
                    Dim strPattern As String = String.Empty
                    While Not rs.EOF
                        ' Rows become space-separated WHEN clauses, so rows (1,A) and (2,B) give
                        ' "(CASE p.[定額給付額区分] WHEN '1' THEN A WHEN '2' THEN B ELSE 0 END)". The
                        ' Value text is inserted unquoted, so it must be a valid SQL expression.
                        If Not String.IsNullOrEmpty(strPattern) Then strPattern &= " "
                        strPattern &= Cデータベース関連定義.SQL_PAY_PATTERN _
                            .Replace("$Code$", Me.GetDBString(rs.Fields("Code").Value)) _
                            .Replace("$Value$", Me.GetDBString(rs.Fields("Value").Value))
                        rs.MoveNext()
                    End While
                    ' With no rows the pattern is empty and the CASE is left with no WHEN clause;
                    ' if the query fails, the field keeps its $Pattern$ placeholder.
                    Select Case intType
                        Case 0
                            SQL_PAY_FIXED = SQL_PAY_FIXED.Replace("$Pattern$", strPattern)
                        Case 1
                            SQL_PAY_CHILD = SQL_PAY_CHILD.Replace("$Pattern$", strPattern)
                    End Select
                Catch ex As Exception
                    ' blnError limits the error message to one, even when both passes fail.
                    If Not blnError Then
                        メッセージ表示_エラー("給付額の情報取得中にエラーが発生しました。" & ex.Message, "")
                        blnError = True
                    End If
                    blnResult = False
                Finally
                    rs.Close()
                End Try
            ElseIf Not blnError Then
                メッセージ表示_エラー("給付額の情報取得中にエラーが発生しました。" & gobjDB.エラー内容, "")
                blnError = True
            End If
            rs = Nothing
        Next
    End Sub

    ''' <summary>
    ''' 移送用DB内の指定のテーブルを指す名前を取得します。
    ''' </summary>
    ''' <param name="strTableName">対象テーブル名</param>
    ''' <returns>移送用DB内の指定のテーブルを指す名前</returns>
    ''' <remarks></remarks>
    Friend Function TableAccept(ByRef strTableName As String) As String
        ' With DB_DatabaseU set to X, this gives "X.dbo.[項目名]"; the table name is not escaped.
        Me.InitializeTableName()
        Return Me.DBNAME_ACCEPT & "[" & strTableName & "]"
    End Function

    ''' <summary>
    ''' 受給対象者DB内の指定のテーブルを指す名前を取得します。
    ''' </summary>
    ''' <param name="strTableName">対象テーブル名</param>
    ''' <returns>受給対象者DB内の指定のテーブルを指す名前</returns>
    ''' <remarks></remarks>
    Friend Overloads Function TableRecipient(ByRef strTableName As String) As String
        Me.InitializeTableName()
        Return Me.DBNAME_RECIPIENT & "[" & strTableName & "]"
    End Function

    ''' <summary>
    ''' 受給対象者DB内の指定のテーブルを指す名前を取得します。
    ''' </summary>
    ''' <param name="strTableName">対象テーブル名</param>
    ''' <returns>受給対象者DB内の指定のテーブルを指す名前</returns>
    ''' <remarks></remarks>
    Friend Overloads Function TableRecipient(ByRef strTableName As String, ByVal intSystemMode As Integer) As String
        ' Modes other than the two named fall back to the same name the one-argument overload
        ' uses.
        Me.InitializeTableName()
        Select Case intSystemMode
            Case SystemMode.RinziMode
                '臨時給付金の場合
                Return Me.DBNAME_RECIPIENT_R & "[" & strTableName & "]"
            Case SystemMode.KodateMode
                '子育て給付金の場合
                Return Me.DBNAME_RECIPIENT_K & "[" & strTableName & "]"
        End Select
        Return Me.DBNAME_RECIPIENT & "[" & strTableName & "]"
    End Function

    ''' <summary>
    ''' メモDB内の指定のテーブルを指す名前を取得します。
    ''' </summary>
    ''' <param name="strTableName">対象テーブル名</param>
    ''' <returns>メモDB内の指定のテーブルを指す名前</returns>
    ''' <remarks></remarks>
    Friend Function TableMemo(ByRef strTableName As String) As String
        Me.InitializeTableName()
        Return Me.DBNAME_MEMO & "[" & strTableName & "]"
    End Function

    ''' <summary>
    ''' DB名の設定を行います。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeTableName()
        ' Most names are loaded only once, but DBNAME_RECIPIENT is refreshed on every call, while
        ' the DBFUNCTION templates built from it keep the value they had when first built.
        If Me.DBNAME_ACCEPT Is Nothing Then
            Me.DBNAME_ACCEPT = gobjIni情報.DB_DatabaseU & ".dbo."
        End If
        Me.DBNAME_RECIPIENT = gobjIni情報.DB_DatabaseJ & ".dbo."
        If Me.DBNAME_RECIPIENT_R Is Nothing Then
            Me.DBNAME_RECIPIENT_R = gobjIni情報.DB_DatabaseJR & ".dbo."
        End If
        If Me.DBNAME_RECIPIENT_K Is Nothing Then
            Me.DBNAME_RECIPIENT_K = gobjIni情報.DB_DatabaseJK & ".dbo."
        End If
        ' Only the memo database has a default; an empty ini value for the other databases leaves
        ' a bare ".dbo." prefix.
        If Me.DBNAME_MEMO Is Nothing Then
            Me.DBNAME_MEMO = gobjIni情報.DB_DatabaseM
            If String.IsNullOrEmpty(Me.DBNAME_MEMO) Then Me.DBNAME_MEMO = Cデータベース関連定義.DBNAME_DEFAULT_MEMO
            Me.DBNAME_MEMO &= ".dbo."
        End If
        If Me.DBFUNCTION_CALC_AGE Is Nothing Then
            Me.DBFUNCTION_CALC_AGE = Me.DBNAME_RECIPIENT & "ASFN_年齢(CONVERT(nvarchar," & Cデータベース関連定義.SQL_SERVER_NOW & ",112),*)"
        End If
        If Me.DBFUNCTION_CHAR_TO_DATE Is Nothing Then
            Me.DBFUNCTION_CHAR_TO_DATE = Me.DBNAME_RECIPIENT & "ASFN_日付変換(*,'gggyy年MM月dd日',0)"
        End If
        If Me.DBFUNCTION_GET_CHANGES_TEXT Is Nothing Then
            Me.DBFUNCTION_GET_CHANGES_TEXT = Me.DBNAME_RECIPIENT & "ASFN_異動事由(*)"
        End If
    End Sub

    ''' <summary>
    ''' データベースのメンテナンスを行います。
    ''' </summary>
    Public Sub MaintenanceDatabase()
        Dim strSql As String
        Dim strSql1 As String
        Dim strSql2 As String
        Dim strSql3 As String
        ' Checks for one fixed 項目名 row and inserts it only when it is absent, so repeated runs add
        ' nothing.
        strSql1 = "SELECT TOP 1 * FROM " & Me.TableAccept("項目名") & " WHERE [項目種別コード]='38' AND [キー１]='4' AND [キー２]='0';"
        If Not Me.sqlHasData(strSql1) Then
            strSql = "INSERT INTO " & Me.TableAccept("項目名") & "([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２])" & _
                     "VALUES('38','4','0','貯蓄','4');"
            Me.maintenanceExecute(strSql)
        End If

        '『定額給付情報』必要な列があるか
        strSql1 = Me.TableAccept("定額給付情報")
        strSql2 = "前年度バーコード"
        ' sqlHasField returns False on a query failure as well, in which case the ADD COLUMN is
        ' still attempted.
        If Not Me.sqlHasField(strSql1, strSql2) Then
            strSql1 = "ALTER TABLE " & Me.TableAccept("定額給付情報") & " ADD [前年度バーコード] [varchar](15) NULL;"
            Me.maintenanceExecute(strSql1)
        End If

        '『受付処理履歴_給付情報』必要な列があるか
        strSql1 = Me.TableAccept("受付処理履歴_給付情報")
        strSql2 = "前年度バーコード"
        If Not Me.sqlHasField(strSql1, strSql2) Then
            strSql1 = "ALTER TABLE " & Me.TableAccept("受付処理履歴_給付情報") & " ADD [前年度バーコード] [varchar](15) NULL;"
            Me.maintenanceExecute(strSql1)
        End If

        '『定額給付情報』『受付処理履歴_給付情報』列の型変更
        strSql1 = "ALTER TABLE " & Me.TableAccept("定額給付情報") & " ALTER COLUMN [バーコード] [varchar](15);"
        Me.maintenanceExecute(strSql1)
        strSql1 = "ALTER TABLE " & Me.TableAccept("定額給付情報") & " ALTER COLUMN [前年度バーコード] [varchar](15);"
        Me.maintenanceExecute(strSql1)
        strSql1 = "ALTER TABLE " & Me.TableAccept("受付処理履歴_給付情報") & " ALTER COLUMN [バーコード] [varchar](15);"
        Me.maintenanceExecute(strSql1)
        strSql1 = "ALTER TABLE " & Me.TableAccept("受付処理履歴_給付情報") & " ALTER COLUMN [前年度バーコード] [varchar](15);"
        Me.maintenanceExecute(strSql1)

        '情報項目追加
        strSql1 = "SELECT TOP 1 * FROM " & Me.TableAccept("項目名") & " WHERE [項目種別コード]='41' AND [キー１]='102'"
        ' When the row is missing it is inserted with 属性１='0', so the history table is not created
        ' in that same run.
        If Not Me.sqlHasData(strSql1) Then
            strSql = "INSERT INTO " & Me.TableAccept("項目名") & "([項目種別コード], [キー１], [キー２], [属性１]) VALUES ('41', '102', '0', '0')"
            Me.maintenanceExecute(strSql)
        Else
            '存在する場合は、項目を元にテーブルの必要性を判断する
            strSql = "SELECT TOP 1 * FROM " & Me.TableAccept("項目名") & " WHERE [項目種別コード]='41' AND [キー１]='102' AND [属性１]='1'"
            ' The table is created only when the existing row has 属性１='1'.
            If Me.sqlHasData(strSql) Then
                '履歴テーブルの存在確認
                strSql = "SELECT TOP 1 * FROM sys.objects WHERE name = N'検索表示履歴_個別受付' AND type = 'U'"
                If Not sqlHasData(strSql) Then
                    strSql3 = "CREATE TABLE [検索表示履歴_個別受付] ( [履歴番号] [bigint] IDENTITY(1,1) NOT NULL, [処理日時] [datetime] NOT NULL, [ユーザーID] [varchar](10) NOT NULL, [画面名] [nvarchar](50) NULL, [種別コード] [tinyint] NOT NULL, [国籍区分] [tinyint] NOT NULL, [世帯コード] [bigint] NOT NULL, [代表者番号] [bigint] NULL, [代表者氏名] [nvarchar](100) NULL, [処理実施場所] [varchar](10) NULL, [処理端末] [nvarchar](20) NULL CONSTRAINT [PK_検索表示履歴_個別受付] PRIMARY KEY CLUSTERED ([処理日時] Desc , [履歴番号] Asc)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]) ON [PRIMARY]"
                    maintenanceExecute(strSql3)
                End If
            End If
        End If
    End Sub

    'メンテナンス用実行関数
    Private Sub maintenanceExecute(ByRef strSql As String)
        ' Passing Nothing as the second statement makes the IsNullOrEmpty check skip it, so only
        ' one statement runs in the transaction.
        maintenanceExecute(strSql, Nothing)
    End Sub

    Private Sub maintenanceExecute(ByRef strSql1 As String, ByRef strSql2 As String)
        Dim blnResult As Boolean
        blnResult = gobjDB.DbBeginTrans()
        blnResult = gobjDB.DbExecute(strSql1, 60)
        If blnResult AndAlso Not String.IsNullOrEmpty(strSql2) Then
            blnResult = gobjDB.DbExecute(strSql2, 60)
        End If
        ' The commit runs only if every statement succeeded, and a failed statement or commit
        ' leads to a rollback with no message.
        If blnResult Then blnResult = gobjDB.DbCommitTrans()
        If Not blnResult Then gobjDB.DbRollbackTrans()
    End Sub

    ''' <summary>
    ''' Returns True only when RsSelect succeeds and returns at least one row; exceptions also give
    ''' False, and the Return inside Try still passes through Finally.
    ''' </summary>
    Private Function sqlHasData(ByRef strSql As String) As Boolean
        Dim rs As ADODB.Recordset = Nothing
        Dim result As Boolean = False
        Try
            result = gobjDB.RsSelect(strSql, rs, 60)
            If rs Is Nothing Then Return False
            If rs.EOF Then Return False
        Catch ex As Exception
            Return False
        Finally
            If Not rs Is Nothing Then
                rs.Close()
                rs = Nothing
            End If
        End Try
        Return result
    End Function

    ''' <summary>
    ''' A single row is requested only to read the field metadata, so an existing column is found
    ''' even in an empty table.
    ''' </summary>
    Private Function sqlHasField(ByRef strTableName As String, ByRef strFieldName As String) As Boolean
        Dim rs As ADODB.Recordset = Nothing
        Dim result As Boolean = False
        Try
            result = gobjDB.RsSelect("SELECT TOP 1 * FROM " & strTableName & ";", rs, 60)
            If rs Is Nothing Then Return False
            result = False
            For intIndex As Integer = 0 To rs.Fields.Count - 1
                ' String.Equals is an ordinal, case-sensitive comparison, so the column name must
                ' match exactly.
                If rs.Fields(intIndex).Name.Equals(strFieldName) Then
                    result = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            result = False
        Finally
            If Not rs Is Nothing Then
                rs.Close()
                rs = Nothing
            End If
        End Try
        Return result
    End Function

End Class
