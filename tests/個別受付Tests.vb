''' <summary>
''' frm個別受付 and its subclasses opened as the menu opens them: search, show, and record a step.
''' </summary>
Public Class 個別受付Tests
  Implements IDisposable

  ''' <summary>
  ''' The screen the running test opened through 開く; Dispose disposes it, so no form outlives its
  ''' test.
  ''' </summary>
  Private mForm As frm個別受付

  ''' <summary>
  ''' xUnit builds a new instance of the class for each test, so 開始 runs before every test and
  ''' Dispose after it.
  ''' </summary>
  Public Sub New()
    開始()
  End Sub

  ''' <summary>
  ''' Yes is queued before disposing, so a message box raised while the screen closes is answered by
  ''' the timer instead of blocking the test.
  ''' </summary>
  Public Sub Dispose() Implements IDisposable.Dispose
    応答する(DialogResult.Yes)
    If mForm IsNot Nothing Then mForm.Dispose()
  End Sub

  ''' <summary>A two-person household at the given 状態フラグ; returns its barcode.</summary>
  Friend Shared Function 世帯(lng世帯 As Long, int状態 As Integer, Optional str審査結果 As String = Nothing) As String
    ' The barcode is "8" and the code padded to 12 digits: code 123 gives "8000000000123". The row
    ' makes person code×10 the representative and sets 給付額計 to 20000 for the two persons.
    Dim strBarcode As String = "8" & lng世帯.ToString.PadLeft(12, "0"c)
    実行("INSERT INTO [定額給付情報]([種別コード],[国籍区分],[世帯コード],[支給番号],[世帯人数],[代表者番号],[バーコード],[状態フラグ],[給付額計],[審査結果],[発送日])VALUES(0,0,?,?,2,?,?,?,20000,?,'2024-06-03')",
       lng世帯, lng世帯, lng世帯 * 10, strBarcode, int状態, str審査結果)
    For i As Integer = 0 To 1
      実行("INSERT INTO PremJ.[個人情報]([個人番号],[世帯コード],[本世帯コード],[国籍区分],[住民区分],[漢字氏名],[カナ氏名],[生年月日],[性別],[続柄名],[定額給付額区分],[定額給付辞退フラグ],[成年被後見人フラグ],[臨時給付判定履歴],[臨給表示順])" &
         "VALUES(?,?,?,0,'0',?,?,'19650120','1','世帯員','1','0','','1',?)", lng世帯 * 10 + i, lng世帯, lng世帯, "試験　" & "一二"(i), "シケン　" & "イニ"(i), (i + 1).ToString("00"))
    Next
    Return strBarcode
  End Function

  ''' <summary>
  ''' The screen is kept in mForm before Show, so Dispose reaches it even if showing fails. DoEvents
  ''' lets the load and show handlers run before the test reads any control.
  ''' </summary>
  Private Function 開く(Of T As {frm個別受付, New})(Optional strName As String = "受付") As T
    Dim f As New T
    mForm = f
    f.FormNameText = strName
    f.Show()
    Application.DoEvents()
    Return f
  End Function

  ''' <summary>Ctrl held down: the F-keys switch to their second action.</summary>
  Private Sub Ctrl()
    ' OnKeyDown is protected, so it is found by reflection. Invoke dispatches virtually, so an
    ' override in the screen's own class runs, and its KeyDown handlers see Control held.
    GetType(Form).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(mForm, {New KeyEventArgs(Keys.Control Or Keys.ControlKey)})
  End Sub

  ''' <summary>
  ''' Enter goes through the box's own KeyDown. The DoEvents after it drains queued messages, so the
  ''' household is shown before the caller asserts.
  ''' </summary>
  Private Sub バーコード検索(strBarcode As String)
    mForm.txtBarcode.Text = strBarcode
    キー(mForm.txtBarcode, Keys.Enter)
    Application.DoEvents()
  End Sub

  <Fact> Public Sub バーコードで世帯を表示する()
    Dim lng世帯 As Long = 新しい世帯コード()
    開く(Of frm個別受付)()
    バーコード検索(世帯(lng世帯, 1))
    Assert.Equal("試験　一", mForm.txtPersonName.Text)
    Assert.Equal("試験　二", mForm.dgvFamilyInfo(1, 1).Value)
    Assert.True(mForm.btnAccept.Enabled)
  End Sub

  <Fact> Public Sub 名前で世帯を表示する()
    Dim lng世帯 As Long = 新しい世帯コード()
    Dim strBarcode As String = 世帯(lng世帯, 1)
    実行("UPDATE PremJ.[個人情報] SET [カナ氏名]=? WHERE [個人番号]=?", "ｹﾝｻｸ" & lng世帯, lng世帯 * 10)
    開く(Of frm個別受付)()
    ' The kana name was made unique for this household, so the search finds only this person even
    ' when other tests' households are in the database.
    mForm.txtPersonNameKana.Text = "ｹﾝｻｸ" & lng世帯
    mForm.btnSearch.PerformClick()
    Assert.Equal(strBarcode, mForm.txtBarcode.Text)
    Assert.Equal("試験　一", mForm.txtPersonName.Text)
  End Sub

  <Fact> Public Sub 受付を登録する()
    Dim lng世帯 As Long = 新しい世帯コード()
    開く(Of frm個別受付)()
    バーコード検索(世帯(lng世帯, 1))
    mForm.pnlBankInfo.Visible = True   ' as the screens that take a payment way show it
    mForm.rdoSupplyWayCash.Checked = True
    ' Row 1 makes the second person current. DoEvents lets the selection handler run, and the
    ' Enabled check below depends on it.
    mForm.dgvFamilyInfo.CurrentCell = mForm.dgvFamilyInfo(1, 1)
    Application.DoEvents()
    Assert.True(mForm.chkDecline.Enabled)
    mForm.chkDecline.Checked = True
    応答する(DialogResult.Yes)
    mForm.btnAccept.PerformClick()
    Assert.Contains("受付を登録しました。", メッセージ)
    ' After the accept the test expects 状態フラグ 4, today as 受付日, and 支給方法区分 "3" for the cash choice.
    Assert.Equal(4, CInt(値("SELECT [状態フラグ] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
    Assert.Equal(Today, CDate(値("SELECT [受付日] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
    Assert.Equal("3", 値("SELECT [支給方法区分] FROM [振込情報] WHERE [世帯コード]=?", lng世帯))
    ' Each table the accept changed gets exactly one row in its history table: 給付情報, 振込情報 and the
    ' declined person's 個人情報.
    Assert.Equal(1, CInt(値("SELECT COUNT(*) FROM [受付処理履歴_給付情報] WHERE [世帯コード]=?", lng世帯)))
    Assert.Equal("1", 値("SELECT [定額給付辞退フラグ] FROM PremJ.[個人情報] WHERE [個人番号]=?", lng世帯 * 10 + 1))
    ' Declining one of the two persons takes that person's share off: 20000 becomes 10000.
    Assert.Equal(10000, CInt(値("SELECT [給付額計] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
    Assert.Equal(1, CInt(値("SELECT COUNT(*) FROM [受付処理履歴_振込情報] WHERE [世帯コード]=?", lng世帯)))
    Assert.Equal(1, CInt(値("SELECT COUNT(*) FROM [受付処理履歴_個人情報] WHERE [個人番号]=?", lng世帯 * 10 + 1)))
  End Sub

  <Fact> Public Sub カレンダーで選んだ日が受付日になる()
    開く(Of frm個別受付)()
    バーコード検索(世帯(新しい世帯コード(), 1))
    開いたら(Of frmカレンダー)(Sub(f)
                             ' The form's only MonthCalendar is set to 1 July 2024, then its
                             ' AcceptButton closes it with that date.
                             f.Controls.OfType(Of MonthCalendar).Single.SetDate(#7/1/2024#)
                             DirectCast(f.AcceptButton, Button).PerformClick()
                           End Sub)
    ' The click comes after 開いたら has registered the handler. The calendar opens modally, so the
    ' click returns only once the handler has accepted a date.
    mForm.btnAcceptDate.PerformClick()
    ' 2024-07-01 in the Japanese era form is 令和6年7月1日.
    Assert.Equal("令和6年7月1日", mForm.txtAcceptDate.Text)
  End Sub

  <Fact> Public Sub 代理人申請は一人だけ()
    Dim lng世帯 As Long = 新しい世帯コード()
    Dim strBarcode As String = 世帯(lng世帯, 1)
    実行("UPDATE PremJ.[個人情報] SET [成年被後見人フラグ]='1' WHERE [世帯コード]=?", lng世帯)
    開く(Of frm個別受付)()
    バーコード検索(strBarcode)
    mForm.rdoSupplyWayCash.Checked = True
    応答する(DialogResult.Yes)
    mForm.btnAccept.PerformClick()
    ' Both persons are flagged 成年被後見人, so the accept is refused with this message and 状態フラグ stays
    ' at 1.
    Assert.Contains("代理人申請は1人にのみ設定できます。", メッセージ)
    Assert.Equal(1, CInt(値("SELECT [状態フラグ] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
  End Sub

  <Fact> Public Sub 申請勧奨通知不達を記録する()
    Dim lng世帯 As Long = 新しい世帯コード()
    開く(Of frm個別受付)()
    バーコード検索(世帯(lng世帯, 1))
    ' Checking the box writes at once, with no accept click: the flag and one history row are
    ' already in the database.
    mForm.chkNotReach.Checked = True
    Assert.Equal("1", 値("SELECT [申請勧奨不達] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯))
    Assert.Equal(1, CInt(値("SELECT COUNT(*) FROM [受付処理履歴_給付情報] WHERE [世帯コード]=?", lng世帯)))
  End Sub

  <Fact> Public Sub 口座情報を削除する()
    Dim lng世帯 As Long = 新しい世帯コード()
    Dim strBarcode As String = 世帯(lng世帯, 4)
    実行("INSERT INTO [振込情報] VALUES(0,0,?,'1','1',1,1,'1',1234567,'ｼｹﾝ','0')", lng世帯)
    開く(Of frm個別受付)()
    mForm.pnlBankInfo.Visible = True
    バーコード検索(strBarcode)
    応答する(DialogResult.Yes)
    mForm.btnDeleteBankInfo.PerformClick()
    Assert.Contains("口座情報を削除しました。", メッセージ)
    ' The row is still found and is marked with 削除フラグ "1".
    Assert.Equal("1", 値("SELECT [削除フラグ] FROM [振込情報] WHERE [世帯コード]=?", lng世帯))
  End Sub

  <Fact> Public Sub リセットで発送済に戻す()
    Dim lng世帯 As Long = 新しい世帯コード()
    Dim strBarcode As String = 世帯(lng世帯, 5, "0")
    実行("UPDATE PremJ.[個人情報] SET [定額給付辞退フラグ]='1' WHERE [個人番号]=?", lng世帯 * 10 + 1)
    開く(Of frm個別受付)()
    バーコード検索(strBarcode)
    応答する(DialogResult.Yes)
    ' Ctrl switches F10 to its second action, a reset here. F10 without Ctrl writes the screen to
    ' Excel in 画面情報をExcelに出力する.
    Ctrl()
    mForm.btnF10.PerformClick()
    Assert.Contains("初期化を実行しました。", メッセージ)
    Assert.Equal(1, CInt(値("SELECT [状態フラグ] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
    Assert.Equal("0", 値("SELECT [定額給付辞退フラグ] FROM PremJ.[個人情報] WHERE [個人番号]=?", lng世帯 * 10 + 1))
  End Sub

  <Fact> Public Sub 引換券発送は通知書の印刷のあと記録する()
    Dim lng世帯 As Long = 新しい世帯コード()
    開く(Of frm引換券発送)("引換券発送")
    バーコード検索(世帯(lng世帯, 5, "0"))
    応答する(DialogResult.Yes)
    開いたら(Of frm交付決定書印刷)(Sub(f)
                               f.cmdPrint.PerformClick()
                               f.Close()
                             End Sub)
    ' Accept opens frm交付決定書印刷 modally. The handler above prints and closes it, and 状態フラグ 50 is
    ' checked only after that print.
    mForm.btnAccept.PerformClick()
    Assert.Contains("引換券発送を登録しました。", メッセージ)
    Assert.Equal(50, CInt(値("SELECT [状態フラグ] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
  End Sub

  <Fact> Public Sub 引換券未発送を記録する()
    Dim lng世帯 As Long = 新しい世帯コード()
    開く(Of frm引換券未発送)("引換券未発送")
    バーコード検索(世帯(lng世帯, 5, "0"))
    応答する(DialogResult.Yes)
    mForm.btnAccept.PerformClick()
    Assert.Contains("未発送を登録しました。", メッセージ)
    Assert.Equal(52, CInt(値("SELECT [状態フラグ] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
  End Sub

  <Fact> Public Sub 個人不支給を記録する()
    Dim lng世帯 As Long = 新しい世帯コード()
    開く(Of frm個人不支給)("個人申込辞退")
    バーコード検索(世帯(lng世帯, 4))
    mForm.dgvFamilyInfo.CurrentCell = mForm.dgvFamilyInfo(1, 1)
    Application.DoEvents()
    Assert.True(mForm.chkRescission.Enabled)
    ' Rescinding the second person sets that person's flag to "9" and takes the share off: 給付額計
    ' goes from 20000 to 10000.
    mForm.chkRescission.Checked = True
    応答する(DialogResult.Yes)
    mForm.btnAccept.PerformClick()
    Assert.Contains("個人不支給を登録しました。", メッセージ)
    Assert.Equal("9", 値("SELECT [定額給付辞退フラグ] FROM PremJ.[個人情報] WHERE [個人番号]=?", lng世帯 * 10 + 1))
    Assert.Equal(10000, CInt(値("SELECT [給付額計] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
  End Sub

  <Theory>
  <InlineData("", "バーコードを入力してください。")>
  <InlineData("9999999999999", "該当する給付情報がありません。")>
  Public Sub バーコードの誤りはその旨を伝える(strBarcode As String, strMessage As String)
    開く(Of frm個別受付)()
    応答する(DialogResult.OK)
    バーコード検索(strBarcode)
    Assert.Contains(strMessage, メッセージ)
  End Sub

  <Fact> Public Sub 引換券再発行は支給方法のない世帯ならその旨を伝える()
    開く(Of frm引換券発送)("引換券発送")
    バーコード検索(世帯(新しい世帯コード(), 50, "0"))
    応答する(DialogResult.OK)
    ' 世帯 writes no 振込情報 row, so the household has no payment way. Comparing the whole list proves
    ' that Ctrl+F08 raised this one box and no other.
    Ctrl()
    mForm.btnF08.PerformClick()
    Assert.Equal({"支給方法が選択されていません"}, メッセージ.ToArray)
  End Sub

  <Fact> Public Sub 宛名番号が数値でなければ伝える()
    開く(Of frm個別受付)()
    応答する(DialogResult.OK)
    mForm.txtPersonNo.Text = "ABC"
    キー(mForm.txtPersonNo, Keys.Enter)
    Assert.Contains("宛名番号に数値として使用できない値が入力されています。", メッセージ)
  End Sub
  Private Shared ReadOnly 実行フォルダ As String = IO.Path.GetDirectoryName(GetType(frm個別受付).Assembly.Location)

  <Fact> Public Sub 画面情報をExcelに出力する()
    Dim lng世帯 As Long = 新しい世帯コード()
    開く(Of frm個別受付)()
    バーコード検索(世帯(lng世帯, 1))
    応答する(DialogResult.No)
    mForm.btnF10.PerformClick()
    Assert.Contains("ファイルを保存しました。", メッセージ)
    ' The name carries the code padded to 11 digits and a suffix: code 123 matches
    ' 画面情報00000000123_*.xls. Single fails unless exactly one file matches.
    Dim strFile As String = IO.Directory.GetFiles(IO.Path.Combine(実行フォルダ, "画面情報"), "画面情報" & lng世帯.ToString("00000000000") & "_*.xls").Single
    Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
      Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook(fs)
      ' Each cell is enclosed in | on both sides, so Contains("|発送|") matches a whole cell and not
      ' part of a longer text.
      Dim strCells As String = "|"
      For Each r As NPOI.SS.UserModel.IRow In book.GetSheetAt(0)
        strCells &= String.Join("|", r.Cells.Select(Function(c) c.ToString)) & "|"
      Next
      Assert.Equal(1, book.NumberOfSheets)
      Assert.Contains("試験　二", strCells)
      Assert.Contains("|発送|", strCells)
    End Using
  End Sub

  <Fact> Public Sub 雛形にInfoシートがなければ出力しない()
    Dim strTemplate As String = IO.Path.Combine(実行フォルダ, "Excel", "画面情報.xls")
    開く(Of frm個別受付)()
    バーコード検索(世帯(新しい世帯コード(), 1))
    ' The template is moved aside and replaced by a workbook without an Info sheet. Finally
    ' deletes the copy and restores the original, so later tests still find it.
    IO.File.Move(strTemplate, strTemplate & ".bak")
    Try
      IO.File.Copy(IO.Path.Combine(実行フォルダ, "Excel", "支給状況総括表.xls"), strTemplate)
      Assert.Equal({"ファイルの出力に失敗しました。" & vbCrLf & "必要なシートが見つかりません。(Info)"}, クリック(mForm.btnF10))
    Finally
      IO.File.Delete(strTemplate)
      IO.File.Move(strTemplate & ".bak", strTemplate)
    End Try
  End Sub

  <Theory>
  <InlineData(True)>
  <InlineData(False)>
  Public Sub 申請書画像はバーコードの名のファイルを開く(bln画像あり As Boolean)
    Dim strBarcode As String = 世帯(新しい世帯コード(), 1)
    ' When written, the image is an empty file in a sub folder named after the barcode. The test
    ' expects F09 to find it by that name alone.
    IO.Directory.CreateDirectory(IO.Path.Combine(gobjIni情報.画像フォルダ, "sub"))
    If bln画像あり Then IO.File.WriteAllText(IO.Path.Combine(gobjIni情報.画像フォルダ, "sub", strBarcode & ".jpg"), "")
    開く(Of frm個別受付)()
    バーコード検索(strBarcode)
    Dim msgs As List(Of String) = クリック(mForm.btnF09)
    Assert.Equal(bln画像あり, Not msgs.Any(Function(m) m.StartsWith("申請書の画像ファイルを開けません、ファイルが存在するか確認してください。")))
  End Sub

  <Fact> Public Sub 日付履歴と処理履歴は世帯の履歴を表示する()
    Dim lng世帯 As Long = 新しい世帯コード()
    開く(Of frm個別受付)()
    バーコード検索(世帯(lng世帯, 1))
    mForm.chkNotReach.Checked = True
    Dim int行数 As New List(Of Integer)
    開いたら(Of frm日付履歴表示)(Sub(f)
                                int行数.Add(f.Controls.OfType(Of DataGridView).Single.RowCount)
                                f.Close()
                              End Sub)
    ' F11 opens the date history, and with Ctrl it opens the process history. Each handler is
    ' registered just before its click and removes itself after one run, so the row counts arrive
    ' in this order.
    mForm.btnF11.PerformClick()
    開いたら(Of frm履歴情報)(Sub(f)
                            int行数.Add(f.Controls.OfType(Of DataGridView).Single.RowCount)
                            f.Close()
                          End Sub)
    Ctrl()
    mForm.btnF11.PerformClick()
    Assert.Equal({1, 1}, int行数)
  End Sub

  <Fact> Public Sub 申請書ラベルと再通知書を印刷する()
    Dim lng世帯 As Long = 新しい世帯コード()
    Dim strBarcode As String = 世帯(lng世帯, 1)
    開く(Of frm個別受付)()
    バーコード検索(strBarcode)
    ' Printed is counted before the clicks, so only this test's entries are compared. Each entry
    ' is a report name, a tab, then the mode.
    Dim n As Integer = Microsoft.Office.Interop.Access.Application.Printed.Count
    ' F07 prints the label without opening a screen, so no handler is registered before it. F08
    ' then opens frm申請書印刷, which the handler previews.
    mForm.btnF07.PerformClick()
    Dim strバーコード As String = Nothing
    開いたら(Of frm申請書印刷)(Sub(f)
                             strバーコード = f.pバーコード
                             f.cmdPreview.PerformClick()
                             f.Close()
                           End Sub)
    応答する(DialogResult.OK)
    mForm.btnF08.PerformClick()
    Assert.Equal(strBarcode, strバーコード)
    Assert.Equal({"rpt_label70", "申請書_世帯"}, Microsoft.Office.Interop.Access.Application.Printed.Skip(n).Take(2).Select(Function(l) l.Split(ControlChars.Tab)(0)))
    Assert.NotNull(値("SELECT [発送日] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯))
    Assert.Equal(strBarcode, mForm.txtBarcode.Text)
  End Sub

  <Fact> Public Sub 申請情報修正で日付を直す()
    Dim lng世帯 As Long = 新しい世帯コード()
    開く(Of frm個別受付)()
    バーコード検索(世帯(lng世帯, 4))
    開いたら(Of frm申請情報修正)(Sub(f)
                              f.Controls.OfType(Of DataGridView).Single.Rows(3).Cells(1).Value = "令和6年7月1日"
                              f.Controls.OfType(Of Button).Single.PerformClick()
                            End Sub)
    応答する(DialogResult.OK)
    ' Ctrl+F06 opens the correction screen modally. The handler writes a date into row 3, column 1
    ' and clicks the form's only button.
    Ctrl()
    mForm.btnF06.PerformClick()
    Assert.Contains("申請情報を修正しました。", メッセージ)
    Assert.Equal(#7/1/2024#, CDate(値("SELECT [受付日] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
    ' Only the edited date changes: 受付日 becomes 2024-07-01, while 発送日 keeps the 2024-06-03 that 世帯
    ' set.
    Assert.Equal(CDate("2024/06/03"), CDate(値("SELECT [発送日] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
  End Sub

  <Fact> Public Sub 表示欄をコピーする()
    開く(Of frm個別受付)()
    バーコード検索(世帯(新しい世帯コード(), 1))
    ' the menu key on the box (WM_CONTEXTMENU) opens its menu
    GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(mForm.lblRelation, {Message.Create(mForm.lblRelation.Handle, &H7B, mForm.lblRelation.Handle, New IntPtr(-1))})
    mForm.lblRelation.ContextMenuStrip.Items(0).PerformClick()
    Assert.Equal("世帯員", Clipboard.GetText())
  End Sub

  <Fact> Public Sub 家族一覧に生年月日と年齢と消除事由を表示する()
    Dim lng世帯 As Long = 新しい世帯コード()
    Dim strBarcode As String = 世帯(lng世帯, 1)
    実行("UPDATE PremJ.[個人情報] SET [消除事由コード]='0021' WHERE [個人番号]=?", lng世帯 * 10 + 1)
    開く(Of frm個別受付)()
    バーコード検索(strBarcode)
    ' Columns 1, 5, 4 and 8 are checked. The age is the count of year boundaries, less one before
    ' 20 January: on 10 January 2025 DateDiff gives 60 and the age is 59. 1965-01-20 is
    ' 昭和40年1月20日.
    Assert.Equal({"試験　二", "昭和40年1月20日", (DateDiff(DateInterval.Year, #1/20/1965#, Today) + If(Today < New Date(Today.Year, 1, 20), -1, 0)).ToString, "0021"},
                 {1, 5, 4, 8}.Select(Function(c) CStr(mForm.dgvFamilyInfo(c, 1).Value)))
  End Sub

  <Fact> Public Sub 進捗状況は今の段階を強調する()
    開く(Of frm個別受付)()
    バーコード検索(世帯(新しい世帯コード(), 1))
    ' At 状態フラグ 1 the test expects lblProgressPostP painted in this colour and lblProgressAcceptP
    ' left transparent.
    Assert.Equal(Color.FromArgb(255, 232, 69), mForm.lblProgressPostP.BackColor)
    Assert.Equal(Color.Transparent, mForm.lblProgressAcceptP.BackColor)
  End Sub

  <Fact> Public Sub ホストデータで取り込んだ個人を個別受付で探す()
    Dim lng世帯 As Long = 新しい世帯コード()
    Dim strFile As String = IO.Path.GetTempFileName()
    IO.File.WriteAllLines(strFile, {"個人番号,世帯コード,漢字氏名,カナ氏名,生年月日,定額給付額区分,臨時給付判定履歴", $"{lng世帯 * 10},{lng世帯},取込　太郎,トリコミ　タロウ,19800101,1,1"}, Text.Encoding.GetEncoding(932))
    Using f As New frmホストデータ取り込み(Cホストデータ管理.取り込みデータ種別enum.住基データ)
      f.Show()
      f.txtファイル.Text = strFile
      Assert.Equal({"1件取り込みました。"}, クリック(f.cmd取り込み))
    End Using
    実行("INSERT INTO [定額給付情報]([種別コード],[国籍区分],[世帯コード],[支給番号],[世帯人数],[代表者番号],[バーコード],[状態フラグ],[給付額計])VALUES(0,0,?,?,1,?,?,1,10000)", lng世帯, lng世帯, lng世帯 * 10, "7" & lng世帯.ToString.PadLeft(12, "0"c))
    開く(Of frm個別受付)()
    ' The 給付情報 row, with the code padded to 12 digits after a "7", is added by hand after the
    ' import. The kana search must then reach the imported person.
    mForm.txtPersonNameKana.Text = "トリコミ　タロウ"
    mForm.btnSearch.PerformClick()
    Assert.Equal("取込　太郎", mForm.txtPersonName.Text)
  End Sub

  <Fact> Public Sub 詳細設定で使うとした機能はメニューで使える()
    実行("UPDATE [項目名] SET [属性１]='0' WHERE [項目種別コード]='41' AND [キー１]='091'")
    ' The attribute for 項目種別 41, キー１ 091 is reset to '0' first. Only checking 受付 and saving can
    ' then enable the menu button.
    Using f As New frm詳細設定
      f.Show()
      f.chk受付.Checked = True
      クリック(f.cmd登録)
    End Using
    Using f As New frmメインメニュー(Long.MinValue)
      f.Show()
      Assert.True(f.cmd個別受付.Enabled)
    End Using
  End Sub
End Class
