''' <summary>
''' The database layer as the program calls it: CDB, the history, the settings, the benefit records and
''' the date conversions.
''' </summary>
Public Class データベース層Tests
  ''' <summary>
  ''' 開始 initializes the program only on its first call in the process, so each test instance calls
  ''' it without starting the program again.
  ''' </summary>
  Public Sub New()
    開始()
  End Sub

  ''' <summary>
  ''' Registers one household for the 臨時給付 mode, with 個人番号 = 世帯 * 10 and barcode "7" plus the 世帯コード
  ''' padded to 12 digits. For example, 900123 gives 個人番号 9001230 and barcode "7000000900123".
  ''' </summary>
  Private Function 給付情報登録(lng世帯 As Long) As Boolean
    Dim 世帯 As New C給付情報管理.st給付対象世帯情報 With {
      .個人番号 = (lng世帯 * 10).ToString, .国籍区分 = "0", .世帯コード = lng世帯.ToString,
      .バーコード = "7" & lng世帯.ToString.PadLeft(12, "0"c), .人数 = "2", .発送日 = "令和6年4月1日"}
    Return New C給付情報管理().定額給付情報登録(cモード.臨時給付, 世帯)
  End Function

  <Fact> Public Sub 給付情報登録は発送済の行を作る()
    Dim lng世帯 As Long = 新しい世帯コード()
    Assert.True(給付情報登録(lng世帯))
    Assert.Equal(1, CInt(値("SELECT [状態フラグ] FROM [定額給付情報] WHERE [種別コード]=0 AND [世帯コード]=?", lng世帯)))
    ' The era-dated text 令和6年4月1日 given to the registration must come back from 発送日 as the date
    ' 2024-04-01.
    Assert.Equal(#4/1/2024#, CDate(値("SELECT [発送日] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
    Assert.Equal(lng世帯 * 10, CLng(値("SELECT [代表者番号] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
  End Sub

  ''' <summary>
  ''' One INSERT entry is written directly at state 1. The row is then moved to state 4 and an
  ''' UPDATE entry goes through the batch path, so the history must hold both states.
  ''' </summary>
  <Fact> Public Sub 履歴は一件ずつでも一括でも書かれて読み返せる()
    Dim lng世帯 As Long = 新しい世帯コード()
    Assert.True(給付情報登録(lng世帯))
    Assert.True(gobjHistory.InsertHistoryProvision(0, lng世帯, HistoryAction.INSERT), gobjHistory.ErrorMessage)
    実行("UPDATE [定額給付情報] SET [状態フラグ]=4 WHERE [世帯コード]=?", lng世帯)
    ' Clears any batch targets held by the shared gobjHistory before this household is queued, so
    ' only its entry is written by BatchInsertHistory.
    gobjHistory.BatchTargetClear()
    Assert.True(gobjHistory.BatchTargetSaveProvision(0, lng世帯, HistoryAction.UPDATE))
    Assert.True(gobjHistory.BatchInsertHistory(), gobjHistory.ErrorMessage)

    Dim rs As ADODB.Recordset = gobjHistory.SelectHistoryProvision(0, lng世帯)
    Dim 状態 As New List(Of Integer)
    Do Until rs.EOF
      Assert.Equal(g受付場所コード, rs.Fields("処理実施場所").Value.ToString)
      状態.Add(CInt(rs.Fields("状態フラグ").Value))
      rs.MoveNext()
    Loop
    状態.Sort()
    ' The states are sorted first, so the comparison with {1, 4} does not depend on the order the
    ' history rows come back in.
    Assert.Equal(New Integer() {1, 4}, 状態.ToArray)
  End Sub

  <Fact> Public Sub データベース関連定義は項目名から基準日と自治体と給付額を読む()
    Assert.Equal(#1/1/2024#, gobjDBRelate.GetDateDatum())
    Assert.Equal("サンプル市", gobjDBRelate.GetGovernmentName())
    gobjDBRelate.SetSqlPay()
    Assert.Contains("WHEN '1' THEN", gobjDBRelate.SQL_PAY_FIXED)
    ' Maintenance runs twice, and the counts of exactly 1 below show that a second pass adds no
    ' duplicate 項目名 rows.
    gobjDBRelate.MaintenanceDatabase()
    gobjDBRelate.MaintenanceDatabase()
    Assert.Equal(1, CInt(値("SELECT COUNT(*) FROM [項目名] WHERE [項目種別コード]='38' AND [キー１]='4'")))
    Assert.Equal(1, CInt(値("SELECT COUNT(*) FROM [項目名] WHERE [項目種別コード]='41' AND [キー１]='102'")))
  End Sub

  <Fact> Public Sub 詳細設定は登録した値を検索で読み返す()
    Dim 設定 As New C詳細設定管理
    Assert.True(設定.詳細設定検索(), 設定.エラー内容)
    Dim str元 As String = 設定.帳票ファイル出力先
    ' The original output folder is written back in Finally, so the shared settings row is left as
    ' found even when an assert fails.
    Try
      設定.帳票ファイル出力先 = "出力先テスト"
      Assert.True(設定.詳細設定登録(), 設定.エラー内容)
      Dim 読込 As New C詳細設定管理
      Assert.True(読込.詳細設定検索())
      Assert.Equal("出力先テスト", 読込.帳票ファイル出力先)
    Finally
      設定.帳票ファイル出力先 = str元
      設定.詳細設定登録()
    End Try
  End Sub

  <Fact> Public Sub 世帯主続柄コードは属性２が１の続柄()
    Dim strコード As String = "", strメッセージ As String = ""
    Assert.True(New C給付情報管理().世帯主続柄コード検索(strコード, strメッセージ))
    ' The expected code is read from 項目名 itself, so the test follows whichever relationship row
    ' has 属性２ = '1' in the loaded schema.
    Assert.Equal(CStr(値("SELECT [キー１] FROM [項目名] WHERE [項目種別コード]='02' AND [属性２]='1'")), strコード)
  End Sub

  <Fact> Public Sub 和暦と西暦を相互に変換する()
    ' This is the era boundary: 2019-05-01 is the first day of 令和 and is written as 元年, while the
    ' day before is still 平成31年.
    Assert.Equal("令和元年5月1日", C日付.和暦変換(#5/1/2019#))
    Assert.Equal("平成31年4月30日", C日付.和暦変換(#4/30/2019#))
    Assert.Equal("R2/5/1", C日付.和暦変換(#5/1/2020#, "gy/M/d", 1))
    Assert.Equal("2020/05/01", C日付.西暦変換("令和2年5月1日"))
    Assert.Equal(#5/1/2020#, C日付.Parse("令和2年5月1日"))
    Dim d As DateTime
    Assert.False(C日付.TryParse("令和2年13月1日", d))
  End Sub

  <Fact> Public Sub SQLの誤りはエラー内容に入りロールバックで行が残らない()
    Assert.False(gobjDB.DbExecute("SELECT [無い列] FROM [定額給付情報]"))
    Assert.Contains("無い列", gobjDB.エラー内容)

    ' A fresh household registered inside a transaction and then rolled back must leave zero rows
    ' for its 世帯コード.
    Dim lng世帯 As Long = 新しい世帯コード()
    Assert.True(gobjDB.DbBeginTrans())
    Assert.True(給付情報登録(lng世帯))
    Assert.True(gobjDB.DbRollbackTrans())
    Assert.Equal(0, CInt(値("SELECT COUNT(*) FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
  End Sub
End Class
