''' <summary>
''' The program's own start (mdlメイン.初期化) once for all tests, against the database that test.sh loads
''' from the shipped schema; and small helpers to read and write rows.
''' </summary>
Public Module テスト環境
  Private m初期化済 As Boolean = False
  Private m世帯コード As Long = 900000 + (Environment.TickCount And &HFFFF) * 10

  Public Sub 開始()
    If m初期化済 Then Return
    Assert.True(初期化(), "初期化")
    m初期化済 = True
  End Sub

  ''' <summary>A 世帯コード no other test uses.</summary>
  Public Function 新しい世帯コード() As Long
    m世帯コード += 1
    Return m世帯コード
  End Function

  ''' <summary>The first column of the first row of a query, Nothing when there is no row.</summary>
  Public Function 値(strSql As String, ParamArray 引数() As Object) As Object
    Dim rs As ADODB.Recordset = Nothing
    Assert.True(gobjDB.RsSelect(strSql, rs, 30, 引数), gobjDB.エラー内容)
    If rs.EOF Then Return Nothing
    Return rs.Fields(0).Value
  End Function

  Public Sub 実行(strSql As String, ParamArray 引数() As Object)
    Assert.True(gobjDB.DbExecute(strSql, 30, 引数), gobjDB.エラー内容)
  End Sub
End Module
