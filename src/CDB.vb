''' <summary>
''' The database connection (gobjDB): every call reports success as Boolean and leaves the database's
''' message in エラー内容. Values for "?" placeholders are passed on as command parameters.
''' </summary>
Public Class CDB
  Private mCon As ADODB.Connection
  Private mstrエラー内容 As String = ""

  Public ReadOnly Property エラー内容() As String
    Get
      Return mstrエラー内容
    End Get
  End Property

  Public Function Connect(objIni As CIni情報) As Boolean
    mCon = New ADODB.Connection
    With objIni
      Return 試行(Sub() mCon.Open("Provider=SQLOLEDB;Data Source=" & .DB_Server & "," & .DB_Port & ";Initial Catalog=" & .DB_DatabaseU &
                                 ";User ID=" & .DB_User & ";Password=" & .DB_Password & ";"))
    End With
  End Function

  Public Function RsSelect(strSql As String, ByRef objRecordSet As ADODB.Recordset, Optional intCommandTimeout As Integer = 30) As Boolean
    Return RsSelect(strSql, objRecordSet, intCommandTimeout, New Object() {})
  End Function

  ''' <summary>
  ''' The recordset comes back on its first row; on failure it is Nothing.
  ''' </summary>
  Public Function RsSelect(strSql As String, ByRef objRecordSet As ADODB.Recordset, intCommandTimeout As Integer, ParamArray 値() As Object) As Boolean
    Try
      objRecordSet = 実行(strSql, intCommandTimeout, 値)
      Return True
    Catch ex As Exception
      mstrエラー内容 = ex.Message
      objRecordSet = Nothing
      Return False
    End Try
  End Function

  Public Function DbExecute(strSql As String, Optional intCommandTimeout As Integer = 30) As Boolean
    Return DbExecute(strSql, intCommandTimeout, New Object() {})
  End Function

  Public Function DbExecute(strSql As String, intCommandTimeout As Integer, ParamArray 値() As Object) As Boolean
    Return 試行(Sub() 実行(strSql, intCommandTimeout, 値))
  End Function

  Public Function DbBeginTrans() As Boolean
    Return 試行(Sub() mCon.BeginTrans())
  End Function

  Public Function DbCommitTrans() As Boolean
    Return 試行(Sub() mCon.CommitTrans())
  End Function

  Public Function DbRollbackTrans() As Boolean
    Return 試行(Sub() mCon.RollbackTrans())
  End Function

  Private Function 試行(処理 As Action) As Boolean
    Try
      処理()
      Return True
    Catch ex As Exception
      mstrエラー内容 = ex.Message
      Return False
    End Try
  End Function

  Private Function 実行(strSql As String, intCommandTimeout As Integer, 値() As Object) As ADODB.Recordset
    Dim cmd As New ADODB.Command
    cmd.ActiveConnection = mCon
    cmd.CommandText = strSql
    cmd.CommandTimeout = intCommandTimeout
    For Each v As Object In 値
      Dim intType As ADODB.DataTypeEnum = ADODB.DataTypeEnum.adVarWChar
      If TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then
        intType = ADODB.DataTypeEnum.adInteger
      ElseIf TypeOf v Is Long Then
        intType = ADODB.DataTypeEnum.adBigInt
      ElseIf TypeOf v Is DateTime Then
        intType = ADODB.DataTypeEnum.adDate
      End If
      cmd.Parameters.Append(cmd.CreateParameter(, intType, ADODB.ParameterDirectionEnum.adParamInput, , If(v, DBNull.Value)))
    Next
    Return cmd.Execute()
  End Function

  ''' <summary>
  ''' DBNull and Nothing become "", anything else is returned as it is.
  ''' </summary>
  Public Shared Function NullToSpace(objValue As Object) As Object
    If objValue Is Nothing OrElse IsDBNull(objValue) Then Return ""
    Return objValue
  End Function

  ''' <summary>
  ''' A Date, or a Western or 和暦 date string, becomes the literal 'yyyy/MM/dd'; an empty value, an
  ''' empty Date or text that is not a date becomes NULL.
  ''' </summary>
  Public Shared Function To日付型(obj日付 As Object) As String
    Dim dat日付 As DateTime = Nothing
    If TypeOf obj日付 Is DateTime Then
      dat日付 = CDate(obj日付)
    ElseIf obj日付 Is Nothing OrElse IsDBNull(obj日付) OrElse Not C日付.TryParse(obj日付.ToString.Trim, dat日付) Then
      Return "NULL"
    End If
    If dat日付 = Nothing Then Return "NULL"
    Return "'" & C日付.西暦変換(dat日付, C日付.書式_西暦スラッシュ) & "'"
  End Function

End Class
