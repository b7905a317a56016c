''' <summary>
''' Imports host data from a CSV file (Shift_JIS) whose header row names columns of the target table,
''' writing each row and its history in one transaction: 住基データ adds or updates 個人情報 by
''' 個人番号, 住基異動データ updates persons already there.
''' </summary>
Public Class Cホストデータ管理
  Inherits C管理ベース

  Public Enum 取り込みデータ種別enum
    住基データ
    住基異動データ
  End Enum

  ''' <summary>
  ''' Decides whether a person missing from 個人情報 is added (住基データ) or makes the whole import fail
  ''' (住基異動データ).
  ''' </summary>
  Private m種別 As 取り込みデータ種別enum
  Private m件数 As Integer

  Public Sub New(ByVal 種別 As 取り込みデータ種別enum)
    m種別 = 種別
  End Sub

  ''' <summary>
  ''' Leaves m種別 at its default, the first member 住基データ.
  ''' </summary>
  Protected Sub New()
  End Sub

  ''' <summary>Rows written by the last 取り込み.</summary>
  Friend ReadOnly Property 件数() As Integer
    Get
      Return m件数
    End Get
  End Property

  Friend Overridable ReadOnly Property 名称() As String
    Get
      Return m種別.ToString
    End Get
  End Property

  Friend Overridable Function 取り込み(strFile As String) As Boolean
    ' The fixed-column dictionary is empty, so every column, including the 個人番号 key, must come
    ' from the CSV header.
    Return CSV取り込み(strFile, gobjDBRelate.TableRecipient("個人情報"), {"個人番号"}, New Dictionary(Of String, Object), m種別 = 取り込みデータ種別enum.住基データ)
  End Function

  Protected Overridable Function 履歴登録(lngキー As Long, intAction As HistoryAction) As Boolean
    Return gobjHistory.InsertHistoryPerson(lngキー, intAction)
  End Function

  ''' <summary>
  ''' The last of strキー comes from the file and must be a number; the other keys and any further
  ''' columns come from obj固定. A row whose keys find no row is added only when bol追加.
  ''' </summary>
  Protected Function CSV取り込み(strFile As String, strTable As String, strキー() As String, obj固定 As Dictionary(Of String, Object), bol追加 As Boolean) As Boolean
    m件数 = 0
    Dim str列 As New List(Of String)(obj固定.Keys)
    Dim obj値 As New List(Of Object)(obj固定.Values)
    ' obj値 always starts with these intCSV fixed values. Each row's file values are appended after
    ' them, in the same order as str列.
    Dim intCSV As Integer = str列.Count
    Dim str行 As New List(Of String())
    Dim rs As ADODB.Recordset = Nothing
    ' The WHERE 1=0 query returns no rows but still exposes the table's column names, which the
    ' header row is matched against.
    If Not データ抽出("SELECT * FROM " & strTable & " WHERE 1=0", rs) Then Return False
    Try
      Using objFile As New FileIO.TextFieldParser(strFile, Text.Encoding.GetEncoding(932))
        objFile.SetDelimiters(",")
        For Each str見出し As String In objFile.ReadFields()
          Dim i As Integer = Enumerable.Range(0, rs.Fields.Count).Where(Function(n) String.Equals(rs.Fields(n).Name, str見出し.Trim, StringComparison.OrdinalIgnoreCase)).DefaultIfEmpty(-1).First()
          ' A header that names no column, repeats a column already listed or repeats a fixed
          ' column stops the import before any row is read.
          If i < 0 OrElse str列.Contains(rs.Fields(i).Name) Then
            mstrエラー内容 = "「" & str見出し & "」は取り込めない列です。"
            Return False
          End If
          str列.Add(rs.Fields(i).Name)
        Next
        Do Until objFile.EndOfData
          str行.Add(objFile.ReadFields())
        Loop
      End Using
    Catch ex As Exception
      mstrエラー内容 = ex.Message
      Return False
    End Try
    Dim intキー() As Integer = strキー.Select(Function(k) str列.IndexOf(k)).ToArray
    If intキー.Contains(-1) Then
      mstrエラー内容 = strキー.Last & "の列がありません。"
      Return False
    End If
    Dim strWhere As String = " WHERE " & String.Join(" AND ", strキー.Select(Function(k) "[" & k & "]=?"))
    Dim str更新列() As String = str列.Where(Function(c) Not strキー.Contains(c)).ToArray

    If Not BeginTrans() Then Return False
    For intLine As Integer = 0 To str行.Count - 1
      ' Drops the previous row's file values and keeps the fixed ones at the front.
      obj値.RemoveRange(intCSV, obj値.Count - intCSV)
      ' An empty CSV field becomes Nothing, so it is written as NULL.
      obj値.AddRange(str行(intLine).Select(Function(s) If(s = "", Nothing, CObj(s))))
      Dim lngキー As Long
      If Not Long.TryParse(CStr(obj値(intキー.Last)), lngキー) Then Return 中止((intLine + 2) & "行目に" & strキー.Last & "がありません。")
      Dim objキー() As Object = intキー.Select(Function(i) obj値(i)).ToArray
      If Not gobjDB.RsSelect("SELECT COUNT(*) AS [件数] FROM " & strTable & strWhere, rs, 30, objキー) Then Return 中止(gobjDB.エラー内容)
      Dim intAction As HistoryAction = HistoryAction.UPDATE
      Dim blnRet As Boolean
      If CInt(rs.Fields("件数").Value) > 0 Then
        ' Every non-key column from the header is overwritten, so a blank field clears an existing
        ' value.
        blnRet = gobjDB.DbExecute("UPDATE " & strTable & " SET " & String.Join(",", str更新列.Select(Function(c) "[" & c & "]=?")) & strWhere, 30,
                                  str更新列.Select(Function(c) obj値(str列.IndexOf(c))).Concat(objキー).ToArray)
      ElseIf bol追加 Then
        intAction = HistoryAction.INSERT
        blnRet = gobjDB.DbExecute("INSERT INTO " & strTable & "([" & String.Join("],[", str列) & "])VALUES(" & String.Join(",", str列.Select(Function(c) "?")) & ")", 30, obj値.ToArray)
      Else
        Return 中止((intLine + 2) & "行目の" & strキー.Last & " " & lngキー & " は登録されていません。")
      End If
      If Not blnRet Then Return 中止(gobjDB.エラー内容)
      ' A failure on any row, in the data or its history, rolls back every row written so far.
      If Not 履歴登録(lngキー, intAction) Then Return 中止(gobjHistory.ErrorMessage)
      m件数 += 1
    Next
    ' Commits only after all rows and their history succeed.
    Return CommitTrans()
  End Function

  ''' <summary>
  ''' Returns False so that callers can end with Return 中止(...).
  ''' </summary>
  Private Function 中止(strMessage As String) As Boolean
    mstrエラー内容 = strMessage
    RollbackTrans()
    Return False
  End Function

End Class
