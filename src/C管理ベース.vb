''' <summary>
''' Base for the manager classes: wraps calls on the shared gobjDB and builds SQL literal text for
''' statements that subclasses assemble by concatenation. Each database wrapper returns False on
''' failure after copying gobjDB.エラー内容 into mstrエラー内容, which the エラー内容 property exposes. Success
''' does not clear an earlier message, so the text is only meaningful right after a False return.
''' </summary>
Public Class C管理ベース
  Protected mstrエラー内容 As String
  '汎用レコードセット
  Protected mobjRecordSet As ADODB.Recordset = Nothing

  Public ReadOnly Property エラー内容() As String
    Get
      Return mstrエラー内容
    End Get
  End Property

  '****************************************************************************/
  'INPUT    strSql    :    SQL文
  '         objRecordSet    :    Recordsetオブジェクト
  '         intCommandTimeout    :    タイムアウト時間
  'OUTPUT   RET = True False     :エラーの場合
  '         objRecordSet    :    Recordsetオブジェクト
  '****************************************************************************/
  Friend Function データ抽出(strSql As String, ByRef objRecordSet As ADODB.Recordset, Optional intCommandTimeout As Integer = 30) As Boolean
    データ抽出 = False

    With gobjDB
      ' objRecordSet is passed ByRef straight through, so the caller gets whatever recordset
      ' RsSelect leaves.
      If Not .RsSelect(strSql, objRecordSet, intCommandTimeout) Then
        mstrエラー内容 = .エラー内容
        Exit Function
      End If
    End With
    データ抽出 = True
  End Function

  '****************************************************************************/
  'INPUT    strSql    :    SQL文
  '         intCommandTimeout    :    タイムアウト時間
  'OUTPUT   RET = True False     :エラーの場合
  '****************************************************************************/
  Friend Function SQL実行(strSql As String, Optional intCommandTimeout As Integer = 30) As Boolean
    SQL実行 = False

    With gobjDB
      If Not .DbExecute(strSql, intCommandTimeout) Then
        mstrエラー内容 = .エラー内容
        Exit Function
      End If
    End With
    SQL実行 = True
  End Function

  '****************************************************************************/
  'OUTPUT   RET = True False     :エラーの場合
  '****************************************************************************/
  Friend Function BeginTrans() As Boolean
    BeginTrans = False

    With gobjDB
      If Not .DbBeginTrans() Then
        mstrエラー内容 = .エラー内容
        Exit Function
      End If
    End With
    BeginTrans = True
  End Function

  '****************************************************************************/
  'OUTPUT   RET = True False     :エラーの場合
  '****************************************************************************/
  Friend Function CommitTrans() As Boolean
    CommitTrans = False

    With gobjDB
      If Not .DbCommitTrans() Then
        mstrエラー内容 = .エラー内容
        Exit Function
      End If
    End With
    CommitTrans = True
  End Function

  '****************************************************************************/
  'OUTPUT   RET = True False     :エラーの場合
  '****************************************************************************/
  Friend Function RollbackTrans() As Boolean
    RollbackTrans = False

    With gobjDB
      If Not .DbRollbackTrans() Then
        mstrエラー内容 = .エラー内容
        Exit Function
      End If
    End With
    RollbackTrans = True
  End Function


  '****************************************************************************/
  'INPUT    STRING VALUE    :    設定値
  'OUTPUT   SQL文            :    "設定値" or "NULL"
  '****************************************************************************/
  Friend Function SqlNumeric( _
        strValue As String _
        ) As String

    'NULLの場合の処理
    If strValue = "" Then
      ' Empty text, or Nothing, which VB compares equal to "", becomes an unquoted NULL.
      SqlNumeric = "NULL"

    ElseIf Decimal.TryParse(strValue,
        Globalization.NumberStyles.AllowLeadingWhite Or Globalization.NumberStyles.AllowTrailingWhite Or
        Globalization.NumberStyles.AllowLeadingSign Or Globalization.NumberStyles.AllowDecimalPoint,
        Globalization.CultureInfo.InvariantCulture, Nothing) Then
      ' Text that parses as a plain decimal under invariant rules is emitted unquoted and
      ' unchanged. Those rules allow surrounding spaces, a sign and a decimal point, but no
      ' thousands separator or exponent, so 1,000 is instead quoted as '1,000'.
      SqlNumeric = strValue
    Else
      SqlNumeric = SqlString(strValue)
    End If
  End Function


  '****************************************************************************/
  'INPUT    STRING VALUE    :    設定値
  'OUTPUT   SQL文            :    "設定値"
  '****************************************************************************/
  Friend Function SqlString( _
        strValue As String _
        ) As String

    ' Doubling single quotes keeps the value inside one literal: a'b becomes 'a''b'.
    strValue = Replace(strValue, "'", "''")
    SqlString = "'" & strValue & "'"

  End Function

  '****************************************************************************/
  'INPUT     STRING VALUE    :    設定値
  '          ユニコード対応フラグ
  'OUTPUT   SQL文            :    "設定値"
  '****************************************************************************/
  Friend Function SqlSpaceToNULL(strValue As String, Optional blnユニコード対応 As Boolean = False) As String

    'NULLの場合
    SqlSpaceToNULL = "NULL"

    ' A non-empty value becomes a quoted literal. When blnユニコード対応 is True it gets the N prefix for
    ' a national-character literal.
    If strValue <> "" Then
      SqlSpaceToNULL = SqlString(strValue)
      If blnユニコード対応 Then SqlSpaceToNULL = "N" & SqlSpaceToNULL
    End If

  End Function

  Friend Function 抽出日付西暦変換(obj日付 As Object) As String
    ' Text that is not exactly yyyyMMdd gives an empty string, because 日付変換 swallows errors.
    Return C日付.日付変換(CDB.NullToSpace(obj日付).ToString(), "yyyyMMdd", "yyyy/MM/dd")
  End Function

  Friend Function 抽出時刻変換(obj時刻 As Object) As String
    ' 0930 becomes 09:30, and any other shape gives an empty string.
    Return C日付.日付変換(CDB.NullToSpace(obj時刻).ToString(), "HHmm", "HH:mm")
  End Function

End Class
