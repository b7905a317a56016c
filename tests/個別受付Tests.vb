''' <summary>
''' frm個別受付 and its subclasses opened as the menu opens them: search, show, and record a step.
''' </summary>
Public Class 個別受付Tests
  Implements IDisposable

  Private mForm As frm個別受付

  Public Sub New()
    開始()
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    応答する(DialogResult.Yes)
    If mForm IsNot Nothing Then mForm.Dispose()
  End Sub

  ''' <summary>A two-person household at the given 状態フラグ; returns its barcode.</summary>
  Friend Shared Function 世帯(lng世帯 As Long, int状態 As Integer, Optional str審査結果 As String = Nothing) As String
    Dim strBarcode As String = "8" & lng世帯.ToString.PadLeft(12, "0"c)
    実行("INSERT INTO [定額給付情報]([種別コード],[国籍区分],[世帯コード],[支給番号],[世帯人数],[代表者番号],[バーコード],[状態フラグ],[給付額計],[審査結果],[発送日])VALUES(0,0,?,?,2,?,?,?,20000,?,'2024-06-03')",
       lng世帯, lng世帯, lng世帯 * 10, strBarcode, int状態, str審査結果)
    For i As Integer = 0 To 1
      実行("INSERT INTO PremJ.[個人情報]([個人番号],[世帯コード],[本世帯コード],[国籍区分],[住民区分],[漢字氏名],[カナ氏名],[生年月日],[性別],[続柄名],[定額給付額区分],[定額給付辞退フラグ],[成年被後見人フラグ],[臨時給付判定履歴],[臨給表示順])" &
         "VALUES(?,?,?,0,'0',?,?,'19650120','1','世帯員','1','0','','1',?)", lng世帯 * 10 + i, lng世帯, lng世帯, "試験　" & "一二"(i), "シケン　" & "イニ"(i), (i + 1).ToString("00"))
    Next
    Return strBarcode
  End Function

  Private Function 開く(Of T As {frm個別受付, New})(Optional strName As String = "受付") As T
    Dim f As New T
    mForm = f
    f.FormNameText = strName
    f.Show()
    Application.DoEvents()
    Return f
  End Function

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
    mForm.dgvFamilyInfo.CurrentCell = mForm.dgvFamilyInfo(1, 1)
    Application.DoEvents()
    mForm.chkDecline.Checked = True
    応答する(DialogResult.Yes)
    mForm.btnAccept.PerformClick()
    Assert.Contains("受付を登録しました。", メッセージ)
    Assert.Equal(4, CInt(値("SELECT [状態フラグ] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
    Assert.Equal(Today, CDate(値("SELECT [受付日] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
    Assert.Equal("3", 値("SELECT [支給方法区分] FROM [振込情報] WHERE [世帯コード]=?", lng世帯))
    Assert.Equal(1, CInt(値("SELECT COUNT(*) FROM [受付処理履歴_給付情報] WHERE [世帯コード]=?", lng世帯)))
    Assert.Equal("1", 値("SELECT [定額給付辞退フラグ] FROM PremJ.[個人情報] WHERE [個人番号]=?", lng世帯 * 10 + 1))
    Assert.Equal(10000, CInt(値("SELECT [給付額計] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
    Assert.Equal(1, CInt(値("SELECT COUNT(*) FROM [受付処理履歴_振込情報] WHERE [世帯コード]=?", lng世帯)))
    Assert.Equal(1, CInt(値("SELECT COUNT(*) FROM [受付処理履歴_個人情報] WHERE [個人番号]=?", lng世帯 * 10 + 1)))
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
    Assert.Contains("代理人申請は1人にのみ設定できます。", メッセージ)
    Assert.Equal(1, CInt(値("SELECT [状態フラグ] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
  End Sub

  <Fact> Public Sub 申請勧奨通知不達を記録する()
    Dim lng世帯 As Long = 新しい世帯コード()
    開く(Of frm個別受付)()
    バーコード検索(世帯(lng世帯, 1))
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
    Assert.Equal("1", 値("SELECT [削除フラグ] FROM [振込情報] WHERE [世帯コード]=?", lng世帯))
  End Sub

  <Fact> Public Sub リセットで発送済に戻す()
    Dim lng世帯 As Long = 新しい世帯コード()
    Dim strBarcode As String = 世帯(lng世帯, 5, "0")
    実行("UPDATE PremJ.[個人情報] SET [定額給付辞退フラグ]='1' WHERE [個人番号]=?", lng世帯 * 10 + 1)
    開く(Of frm個別受付)()
    バーコード検索(strBarcode)
    応答する(DialogResult.Yes)
    GetType(Form).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(mForm, {New KeyEventArgs(Keys.Control Or Keys.ControlKey)})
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
    mForm.chkRescission.Checked = True
    応答する(DialogResult.Yes)
    mForm.btnAccept.PerformClick()
    Assert.Contains("個人不支給を登録しました。", メッセージ)
    Assert.Equal("9", 値("SELECT [定額給付辞退フラグ] FROM PremJ.[個人情報] WHERE [個人番号]=?", lng世帯 * 10 + 1))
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

  <Fact> Public Sub 宛名番号が数値でなければ伝える()
    開く(Of frm個別受付)()
    応答する(DialogResult.OK)
    mForm.txtPersonNo.Text = "ABC"
    キー(mForm.txtPersonNo, Keys.Enter)
    Assert.Contains("宛名番号に数値として使用できない値が入力されています。", メッセージ)
  End Sub
End Class
