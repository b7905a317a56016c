''' <summary>
''' The master, settings and import screens, opened as the menu opens them.
''' </summary>
Public Class マスタTests
  ''' <summary>
  ''' Holds the person table's name as gobjDBRelate resolves it. It is concatenated into every
  ''' statement this class builds, not bound as a parameter.
  ''' </summary>
  Private ReadOnly 個人 As String

  Public Sub New()
    開始()
    個人 = gobjDBRelate.TableRecipient("個人情報")
  End Sub

  ''' <summary>
  ''' Writes the lines to a new temporary file in code page 932 and returns its path. The import
  ''' tests put that path into the screen's file box.
  ''' </summary>
  Private Shared Function CSV(ParamArray 行() As String) As String
    Dim strFile As String = IO.Path.GetTempFileName()
    IO.File.WriteAllLines(strFile, 行, Text.Encoding.GetEncoding(932))
    Return strFile
  End Function

  ''' <summary>
  ''' Seeds a person with 漢字氏名 '旧氏名' and 現住所１ '旧住所'. Later checks compare against these old values
  ''' to see which columns an import or update left alone.
  ''' </summary>
  Private Sub 個人登録(lng個人番号 As Long, lng世帯 As Long)
    実行("INSERT INTO " & 個人 & "([個人番号],[世帯コード],[漢字氏名],[現住所１])VALUES(?,?,'旧氏名','旧住所')", lng個人番号, lng世帯)
  End Sub

  Private Function 個人の値(str列 As String, lng個人番号 As Long) As Object
    Return 値("SELECT [" & str列 & "] FROM " & 個人 & " WHERE [個人番号]=?", lng個人番号)
  End Function

  ''' <summary>
  ''' Counts one person's history rows of one action type; the enum value is bound as its integer.
  ''' </summary>
  Private Function 個人履歴件数(lng個人番号 As Long, intAction As HistoryAction) As Integer
    Return CInt(値("SELECT COUNT(*) FROM [受付処理履歴_個人情報] WHERE [個人番号]=? AND [処理種別]=?", lng個人番号, CInt(intAction)))
  End Function

  ''' <summary>
  ''' Row 091 is set to '0' before the screen opens, so its box starts unchecked and the click can
  ''' be shown to write '1'. Finally puts '1' back for the other tests that share the row.
  ''' </summary>
  <Fact> Public Sub 詳細設定は機能使用を登録しメニューの読む行に書く()
    実行("UPDATE [項目名] SET [属性１]='0' WHERE [項目種別コード]='41' AND [キー１]='091'")
    Try
      Using f As New frm詳細設定
        f.Show()
        Assert.False(f.chk受付.Checked)
        Assert.True(f.chk審査OK.Checked)
        f.chk受付.Checked = True
        Assert.Equal({"登録しました。"}, クリック(f.cmd登録))
      End Using
      Assert.Equal("1", CStr(値("SELECT [属性１] FROM [v項目名_詳細設定] WHERE [キー１]='091'")))
      ' Row 092 must also read '1' in the settings view after the save.
      Assert.Equal("1", CStr(値("SELECT [属性１] FROM [v項目名_詳細設定] WHERE [キー１]='092'")))
    Finally
      実行("UPDATE [項目名] SET [属性１]='1' WHERE [項目種別コード]='41' AND [キー１]='091'")
    End Try
  End Sub

  ''' <summary>
  ''' The key comes from 新しい世帯コード so the 'ZT' rows stay apart from other runs. One existing row (キー２
  ''' '0') is edited and one new row (キー２ '1') is added, and a single 登録 must write both.
  ''' </summary>
  <Fact> Public Sub 項目名登録は変更した行と追加した行を書く()
    Dim strキー As String = 新しい世帯コード().ToString
    実行("INSERT INTO [項目名]([項目種別コード],[キー１],[キー２],[翻訳１])VALUES('ZT',?,'0','旧')", strキー)
    Using f As New frm項目名登録
      f.Show()
      f.txt項目種別.Text = "ZT"
      f.cmd表示.PerformClick()
      ' Grid column 2 is the value that reaches 翻訳１, as the first check after the screen closes
      ' shows.
      f.dgv一覧.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = strキー).Cells(2).Value = "新"
      ' The fifth value, "1", is what the test later expects in 属性１ of the added row.
      f.dgv一覧.Rows.Add(strキー, "1", "追加", "", "1", "")
      Assert.Equal({"登録しました。"}, クリック(f.cmd登録))
    End Using
    Assert.Equal("新", CStr(値("SELECT [翻訳１] FROM [項目名] WHERE [項目種別コード]='ZT' AND [キー１]=? AND [キー２]='0'", strキー)))
    Assert.Equal("1", CStr(値("SELECT [属性１] FROM [項目名] WHERE [項目種別コード]='ZT' AND [キー１]=? AND [キー２]='1'", strキー)))
  End Sub

  ''' <summary>
  ''' One row with an empty キー１ fails the whole save with a message, and the valid row added before
  ''' it is not written either, so its key counts 0.
  ''' </summary>
  <Fact> Public Sub 項目名登録はキーのない行があれば何も書かない()
    Dim strキー As String = 新しい世帯コード().ToString
    Using f As New frm項目名登録
      f.Show()
      f.txt項目種別.Text = "ZT"
      f.cmd表示.PerformClick()
      f.dgv一覧.Rows.Add(strキー, "0", "書かれない")
      f.dgv一覧.Rows.Add("", "0", "キーなし")
      Assert.Equal({"キー１とキー２を入力してください。"}, クリック(f.cmd登録))
    End Using
    Assert.Equal(0, CInt(値("SELECT COUNT(*) FROM [項目名] WHERE [キー１]=?", strキー)))
  End Sub

  <Fact> Public Sub 銀行マスタは追加した行と変更した行を書く()
    ' Mod 10000 formatted as "0000" gives a four-digit bank code; for example, 900123 becomes
    ' "0123".
    Dim str銀行 As String = (新しい世帯コード() Mod 10000).ToString("0000")
    Using f As New frm銀行マスタ
      f.Show()
      ' The first save inserts the row. The second save, on the same grid after the branch name is
      ' edited, must leave 支店名 '駅前支店' for that bank and branch.
      f.dgv一覧.Rows.Add(str銀行, "001", "テスト銀行", "本店")
      Assert.Equal({"登録しました。"}, クリック(f.cmd登録))
      f.dgv一覧.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = str銀行).Cells(3).Value = "駅前支店"
      Assert.Equal({"登録しました。"}, クリック(f.cmd登録))
    End Using
    Assert.Equal("駅前支店", CStr(値("SELECT [支店名] FROM [銀行マスタ] WHERE [銀行コード]=? AND [支店コード]='001'", str銀行)))
  End Sub

  <Fact> Public Sub 銀行マスタは支店コードのない行を書かない()
    Dim str銀行 As String = (新しい世帯コード() Mod 10000).ToString("0000")
    Using f As New frm銀行マスタ
      f.Show()
      f.dgv一覧.Rows.Add(str銀行, "", "テスト銀行")
      Assert.Equal({"銀行コードと支店コードを入力してください。"}, クリック(f.cmd登録))
    End Using
    Assert.Equal(0, CInt(値("SELECT COUNT(*) FROM [銀行マスタ] WHERE [銀行コード]=?", str銀行)))
  End Sub

  ''' <summary>
  ''' The existing person is seeded first, so the two CSV rows cover both cases: the existing person
  ''' is updated with an UPDATE history entry, and the new one is inserted with an INSERT entry.
  ''' </summary>
  <Fact> Public Sub 住基データ取り込みは個人を追加し更新して履歴を書く()
    Dim lng世帯 As Long = 新しい世帯コード(), lng既存 As Long = lng世帯 * 10, lng新規 As Long = lng世帯 * 10 + 1
    個人登録(lng既存, lng世帯)
    Using f As New frmホストデータ取り込み(Cホストデータ管理.取り込みデータ種別enum.住基データ)
      f.Show()
      ' The header names the target columns. The second data row leaves カナ氏名 empty and still
      ' counts toward the two imported rows.
      f.txtファイル.Text = CSV("個人番号,世帯コード,漢字氏名,カナ氏名", $"{lng既存},{lng世帯},住基　太郎,ジュウキ　タロウ", $"{lng新規},{lng世帯},住基　花子,")
      Assert.Equal({"2件取り込みました。"}, クリック(f.cmd取り込み))
    End Using
    Assert.Equal("住基　太郎", CStr(個人の値("漢字氏名", lng既存)))
    ' Columns absent from the CSV keep their old values, so 現住所１ stays '旧住所' after the update.
    Assert.Equal("旧住所", CStr(個人の値("現住所１", lng既存)))
    Assert.Equal("住基　花子", CStr(個人の値("漢字氏名", lng新規)))
    Assert.Equal(1, 個人履歴件数(lng既存, HistoryAction.UPDATE))
    Assert.Equal(1, 個人履歴件数(lng新規, HistoryAction.INSERT))
  End Sub

  ''' <summary>
  ''' A header column the import does not know rejects the whole file. The message names the column,
  ''' and no person row is created.
  ''' </summary>
  <Fact> Public Sub 住基データ取り込みは知らない列のあるファイルを取り込まない()
    Dim lng世帯 As Long = 新しい世帯コード()
    Using f As New frmホストデータ取り込み(Cホストデータ管理.取り込みデータ種別enum.住基データ)
      f.Show()
      f.txtファイル.Text = CSV("個人番号,世帯コード,旧姓", $"{lng世帯 * 10},{lng世帯},旧")
      Assert.Contains("「旧姓」は取り込めない列です。", クリック(f.cmd取り込み).Single)
    End Using
    Assert.Null(個人の値("世帯コード", lng世帯 * 10))
  End Sub

  ''' <summary>
  ''' The first file updates the one registered person. The second file also contains an
  ''' unregistered 個人番号 and is refused as a whole, so 現住所１ stays '新住所' rather than '別住所', and only
  ''' one UPDATE history entry exists.
  ''' </summary>
  <Fact> Public Sub 異動データ取り込みは登録済の個人だけを更新する()
    Dim lng世帯 As Long = 新しい世帯コード(), lng既存 As Long = lng世帯 * 10
    個人登録(lng既存, lng世帯)
    Using f As New frmホストデータ取り込み(Cホストデータ管理.取り込みデータ種別enum.住基異動データ)
      f.Show()
      f.txtファイル.Text = CSV("個人番号,現住所１", $"{lng既存},新住所")
      Assert.Equal({"1件取り込みました。"}, クリック(f.cmd取り込み))
      f.txtファイル.Text = CSV("個人番号,現住所１", $"{lng既存},別住所", $"{lng既存 + 1},転入先")
      Assert.Contains($"3行目の個人番号 {lng既存 + 1} は登録されていません。", クリック(f.cmd取り込み).Single)
    End Using
    Assert.Equal("新住所", CStr(個人の値("現住所１", lng既存)))
    Assert.Equal("旧氏名", CStr(個人の値("漢字氏名", lng既存)))
    Assert.Equal(1, 個人履歴件数(lng既存, HistoryAction.UPDATE))
    Assert.Null(個人の値("世帯コード", lng既存 + 1))
  End Sub

  ''' <summary>
  ''' One bank row is imported for a Japanese-nationality household. It must be stored with 削除フラグ
  ''' '0' and the given account number, and one history row with 処理種別 1 must be written.
  ''' </summary>
  <Fact> Public Sub 口座情報取り込みは振込情報を有効な口座として書き履歴を残す()
    Dim lng世帯 As Long = 新しい世帯コード()
    Using f As New frm口座情報取り込み(C選挙人台帳管理.国籍区分enum.日本人)
      f.Show()
      f.txtファイル.Text = CSV("世帯コード,支給方法区分,金融機関コード,支店コード,口座種類コード,口座番号,口座名義人カナ", $"{lng世帯},1,1,1,1,1234567,ジュウキ　タロウ")
      Assert.Equal({"1件取り込みました。"}, クリック(f.cmd取り込み))
    End Using
    ' This is the shared tail of the two queries; 種別コード is bound to gSystemMode, the mode the
    ' program was started in.
    Const cSql As String = " FROM [振込情報] WHERE [種別コード]=? AND [国籍区分]=0 AND [世帯コード]=?"
    Assert.Equal("0", CStr(値("SELECT [削除フラグ]" & cSql, gSystemMode, lng世帯)))
    Assert.Equal(1234567, CInt(値("SELECT [口座番号]" & cSql, gSystemMode, lng世帯)))
    Assert.Equal(1, CInt(値("SELECT COUNT(*) FROM [受付処理履歴_振込情報] WHERE [世帯コード]=? AND [処理種別]=1", lng世帯)))
  End Sub

  <Fact> Public Sub 口座情報取り込みは世帯コードのない行があれば何も書かない()
    Dim lng世帯 As Long = 新しい世帯コード()
    Using f As New frm口座情報取り込み(C選挙人台帳管理.国籍区分enum.日本人)
      f.Show()
      f.txtファイル.Text = CSV("世帯コード,口座番号", $"{lng世帯},1234567", ",7654321")
      Assert.Contains("3行目に世帯コードがありません。", クリック(f.cmd取り込み).Single)
    End Using
    Assert.Equal(0, CInt(値("SELECT COUNT(*) FROM [振込情報] WHERE [世帯コード]=?", lng世帯)))
  End Sub

  ''' <summary>
  ''' Only the edited grid row is written: 漢字氏名 changes, 現住所１ stays, and the history row with 処理種別 2
  ''' carries the new name.
  ''' </summary>
  <Fact> Public Sub 名簿データ個別更新は変更した項目を履歴とともに書く()
    Dim lng世帯 As Long = 新しい世帯コード(), lng個人 As Long = lng世帯 * 10
    個人登録(lng個人, lng世帯)
    Using f As New frm名簿データ個別更新
      f.Show()
      f.txt個人番号.Text = lng個人.ToString
      f.cmd検索.PerformClick()
      ' The grid lists one row per column, with cell 0 holding the column name and cell 1 its
      ' value.
      Dim row As DataGridViewRow = f.dgv一覧.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "漢字氏名")
      Assert.Equal("旧氏名", CStr(row.Cells(1).Value))
      row.Cells(1).Value = "新氏名"
      Assert.Equal({"登録しました。"}, クリック(f.cmd登録))
    End Using
    Assert.Equal("新氏名", CStr(個人の値("漢字氏名", lng個人)))
    Assert.Equal("旧住所", CStr(個人の値("現住所１", lng個人)))
    Assert.Equal("新氏名", CStr(値("SELECT [漢字氏名] FROM [受付処理履歴_個人情報] WHERE [個人番号]=? AND [処理種別]=2", lng個人)))
  End Sub

  ''' <summary>
  ''' Searching for an unknown 個人番号 reports it and leaves 登録 disabled, so nothing can be saved.
  ''' </summary>
  <Fact> Public Sub 名簿データ個別更新は登録のない個人番号では更新できない()
    Using f As New frm名簿データ個別更新
      f.Show()
      f.txt個人番号.Text = (新しい世帯コード() * 10).ToString
      Assert.Equal({"該当する個人情報がありません。"}, クリック(f.cmd検索))
      Assert.False(f.cmd登録.Enabled)
    End Using
  End Sub
End Class
