Imports NPOI.HSSF.UserModel
Imports Microsoft.Office.Interop

''' <summary>
''' The list, notice, label and transfer screens on frm一覧印刷ベース: each test lists its own 受付場所,
''' so its rows are the only ones found.
''' </summary>
Public Class 一覧帳票Tests
  ''' <summary>
  ''' xUnit creates a new instance for each test, so every test gets its own place code and finds
  ''' only its own rows.
  ''' </summary>
  Private ReadOnly m場所 As String
  ''' <summary>
  ''' One folder is shared by all tests in this class; the constructor creates it if it is missing.
  ''' </summary>
  Private ReadOnly mフォルダ As String = IO.Path.Combine(IO.Path.GetTempPath(), "一覧帳票Tests")

  Public Sub New()
    開始()
    応答する(DialogResult.OK)
    IO.Directory.CreateDirectory(mフォルダ)
    ' The place is registered as an 'A4' 項目名 row named "場所" plus the code, which is the text 画面
    ' looks up in the place combo.
    m場所 = 新しい世帯コード().ToString
    実行("INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１]) VALUES ('A4',?,'',?)", m場所, "場所" & m場所)
  End Sub

  ''' <summary>A household at this test's place in the state, with the date in the state's date column and 受付日.</summary>
  Private Function 世帯(int状態 As Integer, str日付列 As String, dat日付 As Date) As Long
    ' Inserts a benefit row with 給付額計 15000 and 受付日, then copies the date into the named column.
    ' It also adds an active bank transfer row and the person with 個人番号 = 世帯 * 10.
    Dim lng As Long = 新しい世帯コード()
    実行("INSERT INTO 定額給付情報 (種別コード,国籍区分,世帯コード,世帯人数,代表者番号,バーコード,状態フラグ,給付額計,受付場所コード,受付日) VALUES (0,0,?,1,?,?,?,15000,?,?)",
         lng, lng * 10, "11" & lng, int状態, m場所, dat日付)
    実行("UPDATE 定額給付情報 SET " & str日付列 & " = ? WHERE 世帯コード = ?", dat日付, lng)
    実行("INSERT INTO 振込情報 (種別コード,国籍区分,世帯コード,支給方法区分,金融機関コード,支店コード,口座種類コード,口座番号,口座名義人カナ,削除フラグ) VALUES (0,0,?,'1',1001,101,'0',1234567,'ﾃｽﾄ','0')", lng)
    実行("INSERT INTO PremJ.個人情報 (個人番号,世帯コード,漢字氏名,生年月日,現住所郵便番号,現住所１) VALUES (?,?,?,'19800101','1234567','本町1番')", lng * 10, lng, "氏名" & lng)
    Return lng
  End Function

  ''' <summary>
  ''' Any screen derived from frm一覧印刷ベース is created through its parameterless constructor. The
  ''' period is fixed to July 2024, so rows dated in August fall outside it.
  ''' </summary>
  Private Function 画面(t As Type, Optional str状態 As String = Nothing) As frm一覧印刷ベース
    Dim frm As frm一覧印刷ベース = CType(Activator.CreateInstance(t), frm一覧印刷ベース)
    frm.Show()
    ' If the text is missing, IndexOf returns -1, and setting that index leaves the combo with no
    ' selection.
    frm.cmb受付場所.SelectedIndex = frm.cmb受付場所.Items.IndexOf("場所" & m場所)
    If str状態 IsNot Nothing Then frm.cmb状態.SelectedIndex = frm.cmb状態.Items.IndexOf(str状態)
    frm.txt日付開始.Text = "令和6年7月1日"
    frm.txt日付終了.Text = "令和6年7月31日"
    Return frm
  End Function

  ''' <summary>The cells of the first sheet, one "a|b|c" line per row.</summary>
  Private Shared Function 行(strPath As String) As List(Of String)
    ' The .xls is read with NPOI. A row missing from the sheet becomes "", so list indexes match
    ' sheet row numbers.
    Using fs As New IO.FileStream(strPath, IO.FileMode.Open, IO.FileAccess.Read)
      Dim sh = New HSSFWorkbook(fs).GetSheetAt(0)
      ' LastRowNum is zero-based, hence the +1 to include the last row.
      Return Enumerable.Range(0, sh.LastRowNum + 1).Select(Function(i) If(sh.GetRow(i) Is Nothing, "", String.Join("|", sh.GetRow(i).Cells.Select(Function(c) c.ToString)))).ToList
    End Using
  End Function

  Private Shared Function 表示行(frm As frm一覧印刷ベース) As String()
    ' Each grid row becomes its cell values joined by "|", in column order.
    Return frm.dgv一覧.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToArray
  End Function

  ''' <summary>
  ''' Of the three households, only the one at state 5 with a July 審査日 matches. The August one is
  ''' outside the period, and the state-4 one is not the chosen state.
  ''' </summary>
  <Fact> Public Sub 受付状況一覧は選んだ状態の期間内の世帯を保存する()
    Dim lng As Long = 世帯(5, "審査日", #7/2/2024#)
    世帯(5, "審査日", #8/2/2024#)
    世帯(4, "受付日", #7/2/2024#)
    Dim strPath As String = IO.Path.Combine(mフォルダ, "受付" & m場所 & ".xls")
    保存先.Enqueue(strPath)
    ' The path is queued in 保存先 before the save, so the file is written where the test then reads
    ' it.
    Using frm = 画面(GetType(frm受付状況印刷), "審査OK")
      Assert.Equal(1, frm.cmb受付場所.Items.Cast(Of String).Count(Function(s) s = "全庁分"))
      frm.cmdSave.PerformClick()
    End Using
    Dim 表 As List(Of String) = 行(strPath)
    Assert.Equal({"ﾌｧｲﾙを保存しました"}, メッセージ)
    ' The title is in sheet row 0 and the headers are in row 4. Every row after that must belong
    ' to this test's one household.
    Assert.Equal("受付状況一覧", 表(0))
    Assert.Equal("世帯コード|氏名|世帯人数|給付額計|受付場所コード", 表(4))
    Assert.Equal({lng & "|氏名" & lng & "|1|15000|" & m場所}, 表.Skip(5).ToArray)
  End Sub

  ''' <summary>
  ''' Two households differ only in 審査結果, '0' for one and '1' for the other. The sheet must have 6
  ''' rows, leaving a single data row at index 5.
  ''' </summary>
  <Fact> Public Sub 審査済一覧は審査OKの世帯をExcelで印刷する()
    Dim lng As Long = 世帯(5, "審査日", #7/3/2024#)
    Dim lngNG As Long = 世帯(5, "審査日", #7/3/2024#)
    実行("UPDATE 定額給付情報 SET 審査結果 = CASE WHEN 世帯コード = ? THEN '0' ELSE '1' END WHERE 世帯コード IN (?, ?)", lng, lng, lngNG)
    Using frm = 画面(GetType(frm審査済一覧印刷))
      Assert.Empty(クリック(frm.cmdPrint))
    End Using
    ' The last print record is tab-separated: field 0 is the workbook path read below, and field 2
    ' is the action.
    Dim str記録() As String = Excel.Application.Printed.Last.Split(ControlChars.Tab)
    Assert.Equal("print", str記録(2))
    Dim 表 As List(Of String) = 行(str記録(0))
    Assert.Equal(6, 表.Count)
    Assert.StartsWith(lng & "|氏名" & lng & "|", 表(5))
  End Sub

  ''' <summary>
  ''' Each case gives the screen, the state, the date column that selects by period, the report
  ''' printed, and the column that receives the send date, or "" when there is none.
  ''' </summary>
  <Theory>
  <InlineData(GetType(frm宛名ラベル印刷), 1, "発送日", "atena_sheet_s", "")>
  <InlineData(GetType(frm申請勧奨通知書), 1, "発送日", "申請勧奨通知書", "勧奨通知送付日")>
  <InlineData(GetType(frm返金依頼書), 10, "返金対象登録日", "返金依頼書", "返金依頼書発送日")>
  <InlineData(GetType(frm返金受領書), 18, "返金日", "返金受領書", "返金受領書発送日")>
  Public Sub 通知書とラベルは該当世帯を作業ファイルに書いて印刷し通知書は送付日を記録する(t As Type, int状態 As Integer, str日付列 As String, str帳票 As String, str送付日列 As String)
    Dim lng As Long = 世帯(int状態, str日付列, #7/3/2024#)
    世帯(int状態, str日付列, #8/3/2024#)
    ' The record count is taken before the click, so only entries added by this test are compared.
    Dim n As Integer = Access.Application.Printed.Count
    Using frm As frm一覧印刷ベース = 画面(t)
      Assert.Empty(クリック(frm.cmdPrint))
    End Using
    ' Exactly one new entry must appear, giving the report, the action and the count field.
    Assert.Equal({str帳票 & vbTab & "print" & vbTab & "1"}, Access.Application.Printed.Skip(n).ToArray)
    If str送付日列 = "" Then Return
    ' Notice screens stamp today's date in their send-date column and write a history row carrying
    ' it.
    Assert.Equal(Today, CDate(値("SELECT " & str送付日列 & " FROM 定額給付情報 WHERE 世帯コード = ?", lng)))
    Assert.Equal(1, CInt(値("SELECT COUNT(*) FROM 受付処理履歴_給付情報 WHERE 世帯コード = ? AND " & str送付日列 & " = ?", lng, Today)))
  End Sub

  ''' <summary>
  ''' Three households sit at state 6: one with a normal transfer, one paid in cash with no account,
  ''' and one whose account row is marked deleted. Only the first may reach the file.
  ''' </summary>
  <Fact> Public Sub 振込データは口座入力済みの世帯を書いて振込データ作成済みにする()
    Dim lng As Long = 世帯(6, "口座情報登録日", #7/3/2024#)
    ' paid in cash, and paid to a deleted account: neither is transferred
    Dim lng現金 As Long = 世帯(6, "口座情報登録日", #7/3/2024#)
    実行("UPDATE 振込情報 SET 支給方法区分 = '3', 金融機関コード = NULL, 支店コード = NULL, 口座番号 = NULL WHERE 世帯コード = ?", lng現金)
    Dim lng削除 As Long = 世帯(6, "口座情報登録日", #7/3/2024#)
    実行("UPDATE 振込情報 SET 削除フラグ = '1' WHERE 世帯コード = ?", lng削除)
    Dim strPath As String = IO.Path.Combine(mフォルダ, "振込" & m場所 & ".csv")
    保存先.Enqueue(strPath)
    Using frm = DirectCast(画面(GetType(frm振込データ出力)), frm振込データ出力)
      ' The planned transfer date is three days ahead, written in the era format the screen takes.
      frm.txt振込予定日.Text = C日付.和暦変換(Today.AddDays(3), "gy年M月d日")
      frm.cmdSave.PerformClick()
    End Using
    Assert.Equal({"ﾌｧｲﾙを保存しました"}, メッセージ)
    ' The single CSV line holds the bank, branch, account type, account number, holder kana and
    ' amount, read back in Shift_JIS.
    Assert.Equal({"1001,101,0,1234567,ﾃｽﾄ,15000"}, IO.File.ReadAllLines(strPath, System.Text.Encoding.GetEncoding("shift_jis")))
    ' The written household moves from state 6 to 7, gets the planned date and gets a history row
    ' at state 7.
    Assert.Equal(7, CInt(値("SELECT 状態フラグ FROM 定額給付情報 WHERE 世帯コード = ?", lng)))
    Assert.Equal(Today.AddDays(3), CDate(値("SELECT 振込み予定日 FROM 定額給付情報 WHERE 世帯コード = ?", lng)))
    Assert.Equal(1, CInt(値("SELECT COUNT(*) FROM 受付処理履歴_給付情報 WHERE 世帯コード = ? AND 状態フラグ = 7", lng)))
    ' The cash and deleted-account households must still be at state 6 with no 振込み日.
    Assert.Equal(0, CInt(値("SELECT COUNT(*) FROM 定額給付情報 WHERE 世帯コード IN (?, ?) AND (状態フラグ <> 6 OR 振込み日 IS NOT NULL)", lng現金, lng削除)))
  End Sub

  ''' <summary>
  ''' A planned date of today is refused with a message, and the household stays at state 6.
  ''' </summary>
  <Fact> Public Sub 振込予定日が今日なら出力しない()
    Dim lng As Long = 世帯(6, "口座情報登録日", #7/3/2024#)
    Using frm = DirectCast(画面(GetType(frm振込データ出力)), frm振込データ出力)
      frm.txt振込予定日.Text = C日付.和暦変換(Today, "gy年M月d日")
      Assert.Equal({"振込予定日は今日より後の日付を指定してください"}, クリック(frm.cmdSave))
    End Using
    Assert.Equal(6, CInt(値("SELECT 状態フラグ FROM 定額給付情報 WHERE 世帯コード = ?", lng)))
  End Sub

  ''' <summary>
  ''' Counts are grouped by state within July: two households at state 4 and one at state 5.
  ''' </summary>
  <Fact> Public Sub 状況監視は状態フラグごとの件数を表示する()
    世帯(4, "受付日", #7/2/2024#)
    世帯(4, "受付日", #7/3/2024#)
    世帯(5, "審査日", #7/3/2024#)
    Using frm = 画面(GetType(frm状況監視))
      Assert.Empty(クリック(frm.cmdPreview))
      Assert.Equal({"4|2", "5|1"}, 表示行(frm))
    End Using
  End Sub

  ''' <summary>
  ''' Counts are grouped by 受付日 and state. The state-5 household dated in August falls outside the
  ''' period and is not counted.
  ''' </summary>
  <Fact> Public Sub 日別進捗一覧は受付日と状態フラグごとの件数を表示する()
    世帯(4, "受付日", #7/2/2024#)
    世帯(4, "受付日", #7/2/2024#)
    世帯(5, "審査日", #7/3/2024#)
    世帯(5, "審査日", #8/3/2024#)
    Using frm = 画面(GetType(frm日別進捗一覧))
      Assert.Empty(クリック(frm.cmdPreview))
      Assert.Equal({"2024/07/02|4|2", "2024/07/03|5|1"}, 表示行(frm))
    End Using
  End Sub

  ''' <summary>
  ''' Each case sets the start date after the July 31 end, leaves it empty, or gives a valid start
  ''' with no matching rows, since no households are created here.
  ''' </summary>
  <Theory>
  <InlineData(GetType(frm受付状況印刷), "令和6年8月1日", "期間の終了日に開始日以前の日付が指定されています")>
  <InlineData(GetType(frm審査済一覧印刷), "令和6年7月1日", "該当する給付情報がありませんでした。")>
  <InlineData(GetType(frm宛名ラベル印刷), "", "期間の開始日が入力されていません")>
  <InlineData(GetType(frm申請勧奨通知書), "令和6年7月1日", "該当する給付情報がありませんでした。")>
  <InlineData(GetType(frm返金依頼書), "令和6年8月1日", "期間の終了日に開始日以前の日付が指定されています")>
  <InlineData(GetType(frm返金受領書), "", "期間の開始日が入力されていません")>
  <InlineData(GetType(frm振込データ出力), "令和6年7月1日", "該当する給付情報がありませんでした。")>
  <InlineData(GetType(frm日別進捗一覧), "令和6年8月1日", "期間の終了日に開始日以前の日付が指定されています")>
  <InlineData(GetType(frm状況監視), "令和6年7月1日", "該当する給付情報がありませんでした。")>
  Public Sub 期間が空か逆か該当がなければ知らせて何も出さない(t As Type, str開始 As String, strメッセージ As String)
    ' The sum of both print logs must be unchanged after the click, so nothing was printed.
    Dim n As Integer = Access.Application.Printed.Count + Excel.Application.Printed.Count
    Using frm As frm一覧印刷ベース = 画面(t)
      frm.txt日付開始.Text = str開始
      ' Every screen here is driven through cmdPrint, including those whose main action in other
      ' tests is Save or Preview.
      Assert.Equal({strメッセージ}, クリック(frm.cmdPrint))
    End Using
    Assert.Equal(n, Access.Application.Printed.Count + Excel.Application.Printed.Count)
  End Sub
End Class
