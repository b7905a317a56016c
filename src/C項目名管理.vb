''' <summary>
''' The 項目名 master: rows keyed by 項目種別コード, キー１ and キー２.
''' </summary>
Public Class C項目名管理
  Inherits C管理ベース

  ''' <summary>
  ''' A 項目種別コード value, kept as text because 項目名検索 binds str項目種別 against the text column [項目種別コード].
  ''' </summary>
  Friend Const 項目種別_詳細設定 As String = "41"

  Public Structure st項目名
    Dim 項目種別 As String
    Dim キー１ As String
    Dim キー２ As String
    Dim 翻訳１ As String
    Dim 翻訳２ As String
    Dim 属性１ As String
    Dim 属性２ As String
  End Structure

  ''' <summary>
  ''' Each 項目名検索 call clears this list before querying. A failed query therefore leaves it empty
  ''' rather than holding the previous result. It is read through 項目名件数 and 項目名.
  ''' </summary>
  Private m項目名 As New List(Of st項目名)

  Friend ReadOnly Property 項目名件数() As Integer
    Get
      Return m項目名.Count
    End Get
  End Property

  ''' <summary>
  ''' intIndex runs from 0 to 項目名件数 - 1. An index outside that range throws from the List indexer.
  ''' </summary>
  Friend ReadOnly Property 項目名(intIndex As Integer) As st項目名
    Get
      Return m項目名(intIndex)
    End Get
  End Property

  ''' <summary>
  ''' Reads the rows of one 項目種別 (only キー１ = strキー when it is not empty), ordered by the keys.
  ''' </summary>
  Friend Function 項目名検索(str項目種別 As String, strキー As String) As Boolean
    Dim strSql As String = "SELECT * FROM " & gobjDBRelate.TableAccept("項目名") & " WHERE [項目種別コード]=?"
    ' The キー１ placeholder is added only for a non-empty key. The parameter array passed to
    ' RsSelect must then carry one or two values in the same order.
    If strキー <> "" Then strSql &= " AND [キー１]=?"
    m項目名.Clear()
    Dim rs As ADODB.Recordset = Nothing
    If Not gobjDB.RsSelect(strSql & " ORDER BY [キー１],[キー２];", rs, 30, If(strキー = "", {str項目種別}, {str項目種別, strキー})) Then
      mstrエラー内容 = gobjDB.エラー内容
      Return False
    End If
    ' Rows arrive sorted by キー１ and then キー２, so the list keeps that order for callers that index
    ' it.
    Do Until rs.EOF
      m項目名.Add(New st項目名 With {
        .項目種別 = CDB.NullToSpace(rs.Fields("項目種別コード").Value).ToString,
        .キー１ = CDB.NullToSpace(rs.Fields("キー１").Value).ToString,
        .キー２ = CDB.NullToSpace(rs.Fields("キー２").Value).ToString,
        .翻訳１ = CDB.NullToSpace(rs.Fields("翻訳１").Value).ToString,
        .翻訳２ = CDB.NullToSpace(rs.Fields("翻訳２").Value).ToString,
        .属性１ = CDB.NullToSpace(rs.Fields("属性１").Value).ToString,
        .属性２ = CDB.NullToSpace(rs.Fields("属性２").Value).ToString})
      rs.MoveNext()
    Loop
    rs.Close()
    Return True
  End Function

  ''' <summary>
  ''' Writes the rows in one transaction: a missing row is inserted, an existing one keeps the
  ''' columns given as Nothing.
  ''' </summary>
  Friend Function 項目名更新(ByRef obj項目名() As st項目名) As Boolean
    Dim strTable As String = gobjDBRelate.TableAccept("項目名")
    Const cWhere As String = " WHERE [項目種別コード]=? AND [キー１]=? AND [キー２]=?;"
    If Not BeginTrans() Then Return False
    For Each item As st項目名 In obj項目名
      Dim rs As ADODB.Recordset = Nothing
      ' A failed count query leaves blnRet False, so neither the INSERT nor the UPDATE runs and
      ' the rollback below handles it.
      Dim blnRet As Boolean = gobjDB.RsSelect("SELECT COUNT(*)AS[件数] FROM " & strTable & cWhere, rs, 30, item.項目種別, item.キー１, item.キー２)
      If blnRet AndAlso CInt(rs.Fields("件数").Value) = 0 Then
        blnRet = gobjDB.DbExecute("INSERT INTO " & strTable & "([項目種別コード],[キー１],[キー２],[翻訳１],[翻訳２],[属性１],[属性２])VALUES(?,?,?,?,?,?,?);", 30,
                                  item.項目種別, item.キー１, item.キー２, item.翻訳１, item.翻訳２, item.属性１, item.属性２)
      ElseIf blnRet Then
        ' The four SET values come first and the three keys last, matching the placeholder order.
        ' COALESCE keeps a stored column whenever its value is passed as Nothing.
        blnRet = gobjDB.DbExecute("UPDATE " & strTable & " SET [翻訳１]=COALESCE(?,[翻訳１]),[翻訳２]=COALESCE(?,[翻訳２]),[属性１]=COALESCE(?,[属性１]),[属性２]=COALESCE(?,[属性２])" & cWhere, 30,
                                  item.翻訳１, item.翻訳２, item.属性１, item.属性２, item.項目種別, item.キー１, item.キー２)
      End If
      If Not blnRet Then
        mstrエラー内容 = gobjDB.エラー内容
        ' The first failing item undoes every earlier insert or update in this call and returns
        ' False with the error text. An empty array begins and commits an empty transaction.
        RollbackTrans()
        Return False
      End If
    Next
    Return CommitTrans()
  End Function

End Class
