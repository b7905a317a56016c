Imports Microsoft.Office.Interop

''' <summary>Printing through the work file 給付金印刷.mdb: 申請書印刷 and 交付決定書印刷.</summary>
Public Class 印刷Tests
  ''' <summary>
  ''' Formats a date in the Japanese era form that the date boxes take.
  ''' </summary>
  Private Shared ReadOnly 和暦 As Func(Of Date, String) = Function(d) C日付.和暦変換(d, "gy年M月d日")

  Public Sub New()
    開始()
  End Sub

  ''' <summary>A household of two (状態フラグ given) with an account; returns its barcode.</summary>
  Private Shared Function 世帯(世帯コード As Long, 状態 As Integer) As String
    ' "11" and the code padded to 11 digits: 123 gives "1100000000123".
    Dim bc As String = "11" & 世帯コード.ToString("00000000000")
    実行("INSERT INTO 定額給付情報 (種別コード,国籍区分,世帯コード,支給番号,世帯人数,代表者番号,申請者番号,バーコード,状態フラグ,給付額計,審査結果,審査日,受付日) VALUES (0,0,?,?,2,?,?,?,?,25000,'0',CURDATE(),CURDATE())", 世帯コード, 世帯コード, 世帯コード * 10, 世帯コード * 10, bc, 状態)
    実行("INSERT INTO 振込情報 (種別コード,国籍区分,世帯コード,支給方法区分,金融機関区分,金融機関コード,支店コード,口座種類コード,口座番号,口座名義人カナ,削除フラグ) VALUES (0,0,?,'1','1',1001,101,'0',1234567,'ﾃｽﾄ','0')", 世帯コード)
    For i As Integer = 0 To 1
      実行("INSERT INTO PremJ.個人情報 (個人番号,世帯コード,国籍区分,住民区分,漢字氏名,カナ氏名,生年月日,性別,続柄コード,続柄名,現住所郵便番号,現住所１,現住所２,定額給付額区分,臨給表示順) VALUES (?,?,0,'0',?,'ﾃｽﾄ','19800101','1','01',?,'1234567','本町一丁目2番3号','',?,?)", 世帯コード * 10 + i, 世帯コード, "印刷　" & {"太郎", "花子"}(i), {"世帯主", "妻"}(i), CStr(i + 1), CStr(i + 1))
    Next
    Return bc
  End Function

  ''' <summary>Adds persons 3 to 人数, each a target named 印刷　N, to the household.</summary>
  Private Shared Sub 世帯員(世帯コード As Long, 人数 As Integer)
    For i As Integer = 2 To 人数 - 1
      実行("INSERT INTO PremJ.個人情報 (個人番号,世帯コード,国籍区分,住民区分,漢字氏名,カナ氏名,生年月日,性別,続柄コード,続柄名,定額給付額区分,臨給表示順) VALUES (?,?,0,'0',?,'ﾃｽﾄ','20000101','1','03','子','1',?)", 世帯コード * 100 + i, 世帯コード, "印刷　" & i, CStr(i + 1))
    Next
  End Sub

  ''' <summary>Runs 操作 with 市区町村名 as the municipality (項目名 A1, キー１ 1).</summary>
  Private Shared Sub 自治体で(市区町村名 As String, 操作 As Action)
    Const 更新 As String = "UPDATE 項目名 SET 翻訳１ = ? WHERE 項目種別コード = 'A1' AND キー１ = '1'"
    ' The present name is saved first and written back in Finally, so a failing 操作 does not leave
    ' the name changed for later tests.
    Dim 元の名 As Object = 値("SELECT 翻訳１ FROM 項目名 WHERE 項目種別コード = 'A1' AND キー１ = '1'")
    実行(更新, 市区町村名)
    Try
      操作()
    Finally
      実行(更新, 元の名)
    End Try
  End Sub

  Private Shared Function 作業ファイル行数(表 As String, バーコード As String) As Long
    Dim con As New ADODB.Connection
    ' The work file 給付金印刷.mdb beside the application is opened through Jet with ADODB. The barcode
    ' goes into the SQL as a quoted literal.
    con.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & IO.Path.Combine(My.Application.Info.DirectoryPath, "給付金印刷.mdb"))
    Dim n As Long = CLng(con.Execute("SELECT COUNT(*) FROM " & 表 & " WHERE バーコード = '" & バーコード & "'").Fields(0).Value)
    con.Close()
    Return n
  End Function

  Private Shared Function 申請書画面() As frm申請書印刷
    Dim f As New frm申請書印刷 With {.pバーコード = ""}
    f.Show()
    Return f
  End Function

  <Fact>
  Public Sub 申請書_期間の未申請者分を印刷すると作業ファイルに書き発送日と送付番号を付ける()
    Dim hc As Long = 新しい世帯コード(), bc As String = 世帯(hc, 1)
    Dim f = 申請書画面()
    f.chk1_4.Checked = True
    ' Printed is counted before the click, so only entries from this print are searched.
    Dim n As Integer = Access.Application.Printed.Count
    Dim msgs = 応答して実行(Sub() f.cmdPrint.PerformClick())
    f.Close()
    Assert.Empty(msgs)
    ' The test expects one row for the household in the 申請書 table, a print entry of 申請書_世帯, today
    ' as 発送日 and a 送付番号 above zero.
    Assert.Equal(1L, 作業ファイル行数("申請書", bc))
    Assert.Contains(Access.Application.Printed.Skip(n), Function(l) l.StartsWith("申請書_世帯" & vbTab & "print"))
    Assert.Equal(Today, CDate(値("SELECT 発送日 FROM 定額給付情報 WHERE 世帯コード = ?", hc)))
    Assert.True(CInt(値("SELECT 送付番号 FROM 定額給付情報 WHERE 世帯コード = ?", hc)) > 0)
  End Sub

  <Theory>
  <InlineData(2)>
  <InlineData(17)>
  Public Sub 申請書_上尾市は引用符のある氏名も頁ごとに作業ファイルに書く(人数 As Integer)
    Dim hc As Long = 新しい世帯コード(), bc As String = 世帯(hc, 1)
    世帯員(hc, 人数)
    実行("UPDATE PremJ.個人情報 SET 漢字氏名 = CONCAT('O''NEIL　', 個人番号), 現住所１ = 'O''NEIL町1番' WHERE 世帯コード = ?", hc)
    自治体で("上尾市", Sub()
                      Dim f = 申請書画面()
                      f.chk1_4.Checked = True
                      Dim msgs = 応答して実行(Sub() f.cmdPrint.PerformClick())
                      f.Close()
                      Assert.Empty(msgs)
                    End Sub)
    ' 2 persons make one work-file row. 17 persons (15 added) make two, so a household of more
    ' than 16 persons gets a second row.
    Assert.Equal(If(人数 > 16, 2L, 1L), 作業ファイル行数("申請書", bc))
  End Sub

  <Fact>
  Public Sub 申請書_CSVは3行目以降の世帯員も書く()
    Dim hc As Long = 新しい世帯コード()
    世帯(hc, 1)
    世帯員(hc, 12)
    自治体で("富士宮市", Sub()
                       Dim f = 申請書画面()
                       f.chk1_4.Checked = True
                       f.chkCSV.Checked = True
                       Dim msgs = 応答して実行(Sub() f.cmdPrint.PerformClick())
                       f.Close()
                       Assert.Equal("申請書用CSVファイルを出力しました", msgs(0))
                     End Sub)
    Dim csv As String = IO.File.ReadAllText(IO.Path.Combine(My.Application.Info.DirectoryPath, "臨時福祉給付金申請書.CSV"))
    For i As Integer = 2 To 11
      Assert.Contains("印刷　" & i & vbTab, csv)
    Next
  End Sub

  <Theory>
  <InlineData("", "発送日が入力されていません")>
  <InlineData("2020", "入力された日付が正しくありません")>
  Public Sub 申請書_発送日が空か日付でなければ印刷しない(str発送日 As String, strMessage As String)
    Dim f = 申請書画面()
    ' An empty box and "2020" are each refused with exactly one message.
    f.txt発送日.Text = str発送日
    Dim msgs = 応答して実行(Sub() f.cmdPrint.PerformClick())
    f.Close()
    Assert.Equal({strMessage}, msgs)
  End Sub

  <Fact>
  Public Sub 申請書_期間が逆なら印刷しない()
    Dim f = 申請書画面()
    f.chk1_4.Checked = True
    ' The start date is set two days ahead of today, and the test expects the period's end to fall
    ' before it.
    f.txt日付開始.Text = 和暦(Today.AddDays(2))
    Dim msgs = 応答して実行(Sub() f.cmdPrint.PerformClick())
    f.Close()
    Assert.Equal({"期間の終了日に開始日以前の日付が指定されています"}, msgs)
  End Sub
  Private Shared Function 交付画面() As frm交付決定書印刷
    Dim f As New frm交付決定書印刷 With {.pバーコード = "", .p支給区分 = 1, .p国籍区分 = "0"}
    f.Show()
    Return f
  End Function

  <Fact>
  Public Sub 申請書_該当がなければ知らせる()
    Dim f = 申請書画面()
    f.chk1_5.Checked = True
    ' A one-day period thirty years back matches no household.
    f.txt日付開始.Text = 和暦(Today.AddYears(-30))
    f.txt日付終了.Text = 和暦(Today.AddYears(-30))
    Dim msgs = 応答して実行(Sub() f.cmdPrint.PerformClick())
    f.Close()
    Assert.Equal({"該当する給付情報が取得できませんでした"}, msgs)
  End Sub

  <Fact>
  Public Sub 交付決定書_明細は引換券を個人ごとに書き支給通知書発送日を付ける()
    Dim hc As Long = 新しい世帯コード(), bc As String = 世帯(hc, 5)
    Dim f = 交付画面()
    Dim n As Integer = Access.Application.Printed.Count
    Dim msgs = 応答して実行(Sub() f.cmdPrint.PerformClick())
    f.Close()
    Assert.Empty(msgs)
    ' The test expects one header row, one detail row per person (two), a print of the coupon
    ' report first, and today as 支給通知書発送日.
    Assert.Equal(1L, 作業ファイル行数("交付決定通知書", bc))
    Assert.Equal(2L, 作業ファイル行数("交付決定通知書明細", bc))
    Assert.StartsWith("プレミアム付商品券購入引換券" & vbTab & "print", Access.Application.Printed(n))
    Assert.Equal(Today, CDate(値("SELECT 支給通知書発送日 FROM 定額給付情報 WHERE 世帯コード = ?", hc)))
    Assert.True(f.IsUpdated)
  End Sub

  <Fact>
  Public Sub 交付決定書_合計は郵便番号のない世帯も世帯ごとにプレビューする()
    Dim hc As Long = 新しい世帯コード(), bc As String = 世帯(hc, 5)
    実行("UPDATE PremJ.個人情報 SET 現住所郵便番号 = NULL WHERE 世帯コード = ?", hc)
    Dim f = 交付画面()
    ' optType1_2 and optRepo1_1 choose the total form. The test expects no detail rows and a
    ' preview of the coupon report, even though the persons have no postal code.
    f.optType1_2.Checked = True
    f.optRepo1_1.Checked = True
    Dim n As Integer = Access.Application.Printed.Count
    Dim msgs = 応答して実行(Sub() f.cmdPreview.PerformClick())
    f.Close()
    Assert.Empty(msgs)
    Assert.Equal(1L, 作業ファイル行数("交付決定通知書", bc))
    Assert.Equal(0L, 作業ファイル行数("交付決定通知書明細", bc))
    Assert.StartsWith("プレミアム付商品券購入引換券" & vbTab & "preview", Access.Application.Printed(n))
  End Sub

  <Theory>
  <InlineData(False)>
  <InlineData(True)>
  Public Sub 交付決定書_引換券発送のCtrlF8は発送済の世帯の引換券を作業ファイルで再印刷する(bln合計 As Boolean)
    Dim hc As Long = 新しい世帯コード(), bc As String = 世帯(hc, 50)
    実行("UPDATE 振込情報 SET 支給方法区分 = '3' WHERE 世帯コード = ?", hc)
    Dim f As New frm引換券発送 With {.FormNameText = "引換券発送"}
    f.Show()
    f.txtBarcode.Text = bc
    キー(f.txtBarcode, Keys.Enter)
    Dim n As Integer = Access.Application.Printed.Count, msgs As List(Of String) = Nothing
    開いたら(Of frm交付決定書印刷)(Sub(p)
                               If bln合計 Then p.optRepo1_1.Checked = True
                               msgs = 応答して実行(Sub() p.cmdRePrint.PerformClick())
                               p.Close()
                             End Sub)
    キー(f, Keys.Control Or Keys.ControlKey)
    f.btnF08.PerformClick()
    f.Close()
    Assert.Empty(msgs)
    ' With either choice, the reprint writes one detail row per person.
    Assert.Equal(2L, 作業ファイル行数("交付決定通知書明細", bc))
    Assert.StartsWith("プレミアム付商品券購入引換券" & vbTab & "print", Access.Application.Printed(n))
  End Sub

  <Fact>
  Public Sub 交付決定書_CSVを書く()
    Dim hc As Long = 新しい世帯コード(), bc As String = 世帯(hc, 5)
    Dim f = 交付画面()
    f.chkCSV.Checked = True
    Dim msgs = 応答して実行(Sub() f.cmdPrint.PerformClick())
    f.Close()
    Assert.Equal({"支給通知書用CSVファイルを出力しました"}, msgs)
    ' The CSV beside the application must contain the household's barcode.
    Assert.Contains(bc, IO.File.ReadAllText(IO.Path.Combine(My.Application.Info.DirectoryPath, "臨時福祉給付金支給通知書.CSV")))
  End Sub

  <Fact>
  Public Sub 交付決定書_支給内容が選ばれていなければ出力しない()
    Dim f = 交付画面()
    ' With both 支給内容 boxes cleared, nothing is written and one message explains why.
    f.chk2_1.Checked = False
    f.chk2_2.Checked = False
    Dim msgs = 応答して実行(Sub() f.cmdPrint.PerformClick())
    f.Close()
    Assert.Equal({"出力対象（支給内容）が選択されていません"}, msgs)
  End Sub
End Class
