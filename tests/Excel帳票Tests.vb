Imports NPOI.HSSF.UserModel
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' The Excel reports: 支給状況 (総括表, 明細表) and 受付状況明細表, written from their templates and saved
''' through the save dialog or handed to Excel to print or preview.
''' </summary>
Public Class Excel帳票Tests
  ''' <summary>
  ''' Each test drives a report form as a user would. It first adds 定額給付情報 and PremJ.[個人情報] rows
  ''' under its own 受付場所, then fills the form's fields and clicks a button. After the form is
  ''' disposed, it checks the collected messages, the saved .xls read back with NPOI, or the last
  ''' line in Excel.Application.Printed. m場所 is both the place code and part of every saved file
  ''' name.
  ''' </summary>
  Private ReadOnly m場所 As String
  Private ReadOnly mフォルダ As String = IO.Path.Combine(IO.Path.GetTempPath(), "Excel帳票Tests")

  ''' <summary>Each test lists its own 受付場所, so its rows are the only ones the report finds.</summary>
  Public Sub New()
    開始()
    応答する(DialogResult.OK)
    IO.Directory.CreateDirectory(mフォルダ)
    ' The place code comes from 新しい世帯コード, and its A4 項目名 row carries the label "場所" & code that
    ' the form helpers pick in cmb受付場所.
    m場所 = 新しい世帯コード().ToString
    実行("INSERT INTO [項目名] ([項目種別コード],[キー１],[キー２],[翻訳１]) VALUES ('A4',?,'',?)", m場所, "場所" & m場所)
  End Sub

  ''' <summary>
  ''' Adds one household with 支給番号 equal to its code and 代表者番号 equal to code*10, plus int人数 persons
  ''' numbered code*10+i, so the first person is the representative; for example, code 123 with two
  ''' persons gives 1230 and 1231, named 氏名1230 and 氏名1231. A missing dat発送日 is stored as DBNull.
  ''' </summary>
  Private Function 世帯(int状態 As Integer, int給付額 As Integer, dat受付日 As Date, Optional dat発送日 As Object = Nothing, Optional int人数 As Integer = 1) As Long
    Dim lng世帯 As Long = 新しい世帯コード()
    実行("INSERT INTO [定額給付情報] ([種別コード],[国籍区分],[世帯コード],[支給番号],[世帯人数],[代表者番号],[状態フラグ],[給付額計],[受付場所コード],[受付日],[支給通知書発送日]) VALUES (0,0,?,?,?,?,?,?,?,?,?)",
         lng世帯, lng世帯, int人数, lng世帯 * 10, int状態, int給付額, m場所, dat受付日, If(dat発送日, DBNull.Value))
    For i As Integer = 0 To int人数 - 1
      実行("INSERT INTO PremJ.[個人情報] ([個人番号],[世帯コード],[漢字氏名],[生年月日],[定額給付額区分],[定額給付辞退フラグ]) VALUES (?,?,?,'19800101','1','0')",
           lng世帯 * 10 + i, lng世帯, "氏名" & (lng世帯 * 10 + i))
    Next
    Return lng世帯
  End Function

  ''' <summary>
  ''' The path is queued in 保存先 before the click; the first test queues 総括 before 明細 for a single
  ''' cmdSave click.
  ''' </summary>
  Private Function 保存名(strName As String) As String
    Dim strPath As String = IO.Path.Combine(mフォルダ, strName & m場所 & ".xls")
    保存先.Enqueue(strPath)
    Return strPath
  End Function

  ''' <summary>The cells of the first sheet, one "a|b|c" line per row.</summary>
  Private Function 行(strPath As String) As List(Of String)
    Dim lst As New List(Of String)
    Using fs As New IO.FileStream(strPath, IO.FileMode.Open, IO.FileAccess.Read)
      For Each r As NPOI.SS.UserModel.IRow In New HSSFWorkbook(fs).GetSheetAt(0)
        ' Pads with "" for rows absent from the file, so list index i is sheet row i. Only cells
        ' that exist are joined, and a marker blanked at save still exists, which is where the
        ' empty fields in "||" come from.
        Do While lst.Count < r.RowNum
          lst.Add("")
        Loop
        lst.Add(String.Join("|", r.Cells.Select(Function(c) c.ToString)))
      Next
    End Using
    Return lst
  End Function

  ''' <summary>
  ''' Uses July 2024 (令和6年) with all three chk1_3 boxes checked; tests narrow this afterwards.
  ''' </summary>
  Private Function 支給状況() As frm支給状況印刷
    Dim frm As New frm支給状況印刷
    frm.Show()
    frm.cmb受付場所.SelectedIndex = frm.cmb受付場所.Items.IndexOf("場所" & m場所)
    frm.txt日付開始.Text = "令和6年7月1日"
    frm.txt日付終了.Text = "令和6年7月31日"
    frm.chk1_3_1.Checked = True
    frm.chk1_3_2.Checked = True
    frm.chk1_3_3.Checked = True
    Return frm
  End Function

  Private Function 受付状況(int対象 As Integer) As frm受付状況詳細印刷
    Dim frm As New frm受付状況詳細印刷
    frm.Show()
    frm.cmb受付場所.SelectedIndex = frm.cmb受付場所.Items.IndexOf("場所" & m場所)
    frm.cmbTaisyou.SelectedIndex = int対象
    frm.txt日付開始.Text = "令和6年7月1日"
    frm.txt日付終了.Text = "令和6年7月31日"
    frm.chk1_3.Checked = True
    Return frm
  End Function

  <Fact> Public Sub 支給状況の総括表と明細表は引換券の状態ごとの件数と額を書いて保存される()
    ' Four households fall in July and the 6/1 one is left out. State 50 gives 2 households and
    ' 15000+10000=25000, 51 gives 1 and 20000, and 52 gives 1 and 30000, so the 明細 shows 4
    ' households totalling 75000.
    Dim lng発送 As Long = 世帯(50, 15000, #7/2/2024#, #7/5/2024#)
    世帯(50, 10000, #7/3/2024#, #7/6/2024#)
    世帯(51, 20000, #7/4/2024#)
    世帯(52, 30000, #7/5/2024#)
    世帯(50, 40000, #6/1/2024#, #8/1/2024#)
    Dim str総括 As String = 保存名("総括"), str明細 As String = 保存名("明細")
    Using frm As frm支給状況印刷 = 支給状況()
      frm.optType2_1.Checked = True
      frm.cmdSave.PerformClick()
    End Using
    Assert.Equal({"ﾌｧｲﾙを保存しました", "ﾌｧｲﾙを保存しました"}, メッセージ.ToArray)
    Dim 総括 As List(Of String) = 行(str総括)
    Assert.Equal("場所" & m場所 & "||2|25000|1|20000|1|30000", 総括(6))
    Assert.Equal("合　　　計||2|25,000|1|20,000|1|30,000", 総括(7))
    Dim 明細 As List(Of String) = 行(str明細)
    Assert.Equal("件数|4", 明細(5))
    Assert.Equal("支給額合計|75000", 明細(6))
    ' The first detail row begins with the sequence 1 and the 代表者番号 padded to ten digits.
    Assert.StartsWith("1|" & (lng発送 * 10).ToString("0000000000") & "|" & lng発送 & "|" & lng発送 & "|氏名" & lng発送 * 10, 明細(9))
    Assert.Contains("|引換券発送|15000|", 明細(9))
    ' Rows longer than 20 characters from row 9 on are counted as detail rows, one per July
    ' household.
    Assert.Equal(4, 明細.Skip(9).Count(Function(s) s.Length > 20))
  End Sub

  <Fact> Public Sub 支給状況の印刷は明細表を書いてExcelに渡す()
    Dim lng世帯 As Long = 世帯(50, 15000, #7/2/2024#, #7/5/2024#)
    Using frm As frm支給状況印刷 = 支給状況()
      frm.optType3.Checked = True
      frm.cmdPrint.PerformClick()
    End Using
    Assert.Empty(メッセージ)
    ' The recorded line is split into file, sheet and mode; sheet "1" shows that one sheet was
    ' printed, not the whole book.
    Dim str記録() As String = Excel.Application.Printed.Last.Split(ControlChars.Tab)
    Assert.Equal({"1", "print"}, str記録.Skip(1).ToArray)
    Assert.Contains("氏名" & lng世帯 * 10, 行(str記録(0))(9))
  End Sub

  <Fact> Public Sub 支給状況は該当がなければ知らせる()
    世帯(50, 15000, #7/2/2024#, #8/5/2024#)
    Using frm As frm支給状況印刷 = 支給状況()
      frm.chk1_3_2.Checked = False
      frm.chk1_3_3.Checked = False
      frm.cmdPreview.PerformClick()
    End Using
    Assert.Equal({"該当する給付情報がありませんでした。"}, メッセージ.ToArray)
  End Sub

  <Fact> Public Sub 支給状況は期間が逆なら知らせる()
    Using frm As frm支給状況印刷 = 支給状況()
      frm.txt日付開始.Text = "令和6年8月1日"
      frm.cmdPreview.PerformClick()
    End Using
    Assert.Equal({"期間の終了日に開始日以前の日付が指定されています"}, メッセージ.ToArray)
  End Sub

  <Fact> Public Sub 受付状況明細表は世帯ごとに代表者を書いて保存される()
    ' The August household lies outside the period, and the two-person household gives a single
    ' row for its representative, so the table ends at row 6. Birth date 19800101 shows as S55/1/1
    ' (昭和55 is 1980).
    Dim lng世帯 As Long = 世帯(4, 20000, #7/2/2024#, int人数:=2)
    世帯(4, 20000, #8/2/2024#)
    Dim strPath As String = 保存名("受付")
    Using frm As frm受付状況詳細印刷 = 受付状況(0)
      frm.cmdSave.PerformClick()
    End Using
    Assert.Equal({"ﾌｧｲﾙを保存しました"}, メッセージ.ToArray)
    Dim 表 As List(Of String) = 行(strPath)
    Assert.Equal("世帯主コード|氏名|生年月日|受付場所|定額1|定額2|進捗状態|理由|個人番号", 表(5))
    Assert.Equal(lng世帯 & "|氏名" & lng世帯 * 10 & "|S55/1/1|場所" & m場所 & "|○||受付済み||" & lng世帯 * 10, 表(6))
    Assert.Equal(7, 表.Count)
  End Sub

  <Fact> Public Sub 受付状況明細表は個人ごとに全員を書いてプレビューする()
    ' With cmbTaisyou set to 1, each person gets a row, so persons code*10 and code*10+1 fill rows
    ' 6 and 7.
    Dim lng世帯 As Long = 世帯(4, 20000, #7/2/2024#, int人数:=2)
    Using frm As frm受付状況詳細印刷 = 受付状況(1)
      frm.cmdPreview.PerformClick()
    End Using
    Assert.Empty(メッセージ)
    Dim str記録() As String = Excel.Application.Printed.Last.Split(ControlChars.Tab)
    Assert.Equal("preview", str記録(2))
    Dim 表 As List(Of String) = 行(str記録(0))
    Assert.Equal("個人コード", 表(5).Split("|"c)(0))
    Assert.StartsWith(lng世帯 & "|氏名" & lng世帯 * 10 & "|", 表(6))
    Assert.StartsWith(lng世帯 & "|氏名" & (lng世帯 * 10 + 1) & "|", 表(7))
  End Sub

  <Fact> Public Sub 受付状況明細表は組み戻しを選ぶと組戻し理由のある世帯だけを書く()
    ' The second household gets an empty 組戻し理由 and must be left out, which leaves 7 rows.
    Dim lng世帯 As Long = 世帯(4, 20000, #7/2/2024#)
    実行("UPDATE [定額給付情報] SET [組戻し理由]='1' WHERE [世帯コード]=?", lng世帯)
    実行("UPDATE [定額給付情報] SET [組戻し理由]='' WHERE [世帯コード]=?", 世帯(4, 20000, #7/3/2024#))
    Dim strPath As String = 保存名("組戻し")
    Using frm As frm受付状況詳細印刷 = 受付状況(0)
      frm.chk1_15.Checked = True
      frm.cmdSave.PerformClick()
    End Using
    Dim 表 As List(Of String) = 行(strPath)
    Assert.StartsWith(lng世帯 & "|", 表(6))
    Assert.Equal(7, 表.Count)
  End Sub

  <Fact> Public Sub 受付状況明細表は受付状況が選ばれていなければ知らせる()
    Using frm As frm受付状況詳細印刷 = 受付状況(0)
      frm.chk1_3.Checked = False
      frm.cmdPrint.PerformClick()
    End Using
    Assert.Equal({"受付状況を選択してください"}, メッセージ.ToArray)
  End Sub
End Class
