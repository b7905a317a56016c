''' <summary>
''' The single-household step screens (frm個別受付 subclasses) opened as the menu opens them: each moves a
''' household one step, and refuses a household it may not move.
''' </summary>
Public Class 単一工程Tests
  Implements IDisposable

  Private mForm As frm個別受付
  ''' <summary>
  ''' The household made by 開いて表示. Dispose deletes its 給付情報 row after the test.
  ''' </summary>
  Private m世帯 As Long

  Public Sub New()
    開始()
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    応答する(DialogResult.Yes)
    If mForm IsNot Nothing Then mForm.Dispose()
    ' the households made here have no address: keep them out of the batch prints of other tests
    実行("DELETE FROM [定額給付情報] WHERE [世帯コード]=?", m世帯)
  End Sub

  ''' <summary>Opens the screen as the menu does and shows a new household at the given state.</summary>
  Private Function 開いて表示(str画面 As String, int状態 As Integer, str審査結果 As String, str振込結果 As String) As Long
    Dim lng世帯 As Long = 新しい世帯コード()
    m世帯 = lng世帯
    Dim strBarcode As String = 個別受付Tests.世帯(lng世帯, int状態, str審査結果)
    実行("UPDATE [定額給付情報] SET [振込み結果]=? WHERE [世帯コード]=?", str振込結果, lng世帯)
    ' The class is loaded by name from the PremiumKanri namespace, so str画面 must name a class
    ' there. Mid(…, 4) drops "frm": frm審査OK gives 審査OK.
    mForm = CType(Activator.CreateInstance(GetType(frm個別受付).Assembly.GetType("PremiumKanri." & str画面)), frm個別受付)
    mForm.FormNameText = Mid(str画面, 4)
    mForm.Show()
    Application.DoEvents()
    mForm.txtBarcode.Text = strBarcode
    キー(mForm.txtBarcode, Keys.Enter)
    Application.DoEvents()
    ' Checking the first name proves the search showed the household before any step is tried.
    Assert.Equal("試験　一", mForm.txtPersonName.Text)
    Return lng世帯
  End Function

  ''' <summary>
  ''' Columns are: screen, start state, 審査結果, 振込み結果, expected next state, result column and its
  ''' value, and date column. A Nothing skips that check.
  ''' </summary>
  <Theory>
  <InlineData("frm審査OK", 4, Nothing, Nothing, 5, "審査結果", "0", "審査日")>
  <InlineData("frm審査NG", 5, "0", Nothing, 5, "審査結果", "1", "審査日")>
  <InlineData("frm審査保留", 4, Nothing, Nothing, 5, "審査結果", "5", "審査日")>
  <InlineData("frm審査中", 4, Nothing, Nothing, 5, "審査結果", "2", "審査中設定日")>
  <InlineData("frm返戻", 1, Nothing, Nothing, 2, Nothing, Nothing, "返戻日")>
  <InlineData("frm口座情報入力", 5, "0", Nothing, 6, "給付方法", "3", "口座情報登録日")>
  <InlineData("frm口座情報入力一般", 8, "0", "1", 6, "給付方法", "1", "口座情報登録日")>
  <InlineData("frm口座情報入力ゆうちょ", 5, "0", Nothing, 6, "給付方法", "2", "口座情報登録日")>
  <InlineData("frm現金支給", 5, "0", Nothing, 6, "給付方法", "3", "口座情報登録日")>
  <InlineData("frm振込OK", 6, "0", Nothing, 8, "振込み結果", "0", "振込み日")>
  <InlineData("frm振込NG", 8, "0", "0", 8, "振込み結果", "1", "振込み日")>
  <InlineData("frm返金対象登録", 8, "0", "0", 10, Nothing, Nothing, "返金対象登録日")>
  <InlineData("frm返金口座登録", 10, "0", "0", 16, "給付方法", "3", "返金口座登録日")>
  <InlineData("frm返金完了", 16, "0", "0", 18, Nothing, Nothing, "返金日")>
  <InlineData("frm引換券返戻", 50, "0", Nothing, 51, Nothing, Nothing, Nothing)>
  Public Sub 画面の名の工程へ進める(str画面 As String, int状態 As Integer, str審査結果 As String, str振込結果 As String,
                                  int次 As Integer, str結果列 As String, str結果 As String, str日付列 As String)
    Dim lng世帯 As Long = 開いて表示(str画面, int状態, str審査結果, str振込結果)
    If mForm.pnlBankInfo.Visible Then
      ' as a user: the payment way (cash where the screen leaves the choice), then the account
      If Not (mForm.rdoSupplyWayBank.Checked Or mForm.rdoSupplyWayPostOffice.Checked) Then mForm.rdoSupplyWayCash.Checked = True
      mForm.rdoBankItem1.Checked = True
      ' Bank, branch, account and both book boxes get 1234, whichever payment way was chosen.
      For Each p In {mForm.txtBankNameNo, mForm.txtBranchNameNo, mForm.txtAccountNo, mForm.txtBookNo0, mForm.txtBookNo1}
        p.Text = "1234"
      Next
    End If
    ' Index 1 of the reason list is stored as code "2", which the reason check below expects.
    If mForm.pnlReason.Visible Then mForm.cmbReason.SelectedIndex = 1
    応答する(DialogResult.Yes)
    mForm.btnAccept.PerformClick()
    ' The message is built from the accept button's caption with its line feeds removed, so one
    ' rule covers every screen.
    Assert.Contains(mForm.btnAccept.Text.Replace(vbLf, "") & "を登録しました。", メッセージ)
    Dim strWhere As String = " FROM [定額給付情報] WHERE [世帯コード]=?"
    Assert.Equal(int次, CInt(値("SELECT [状態フラグ]" & strWhere, lng世帯)))
    If str結果列 IsNot Nothing Then Assert.Equal(str結果, 値("SELECT [" & str結果列 & "]" & strWhere, lng世帯))
    ' the reason picked (返戻, 審査NG, 振込NG, 返金対象)
    Assert.Equal(If(mForm.pnlReason.Visible, "2", ""), 値("SELECT CONCAT_WS('',[返戻理由],[不備理由],[振込み障害理由],[返金理由])" & strWhere, lng世帯))
    If str日付列 IsNot Nothing Then Assert.Equal(Today, CDate(値("SELECT [" & str日付列 & "]" & strWhere, lng世帯)))
    ' Every step writes exactly one history row.
    Assert.Equal(1, CInt(値("SELECT COUNT(*) FROM [受付処理履歴_給付情報] WHERE [世帯コード]=?", lng世帯)))
  End Sub

  <Fact> Public Sub 返金口座登録で銀行振込を選ぶと口座の欄に入力でき返金口座を登録する()
    Dim lng世帯 As Long = 開いて表示("frm返金口座登録", 10, "0", "0")
    mForm.rdoSupplyWayBank.Checked = True
    Application.DoEvents()
    ' what a click on the account box hits
    Dim p As Point = mForm.pnlBankInfo.PointToClient(mForm.txtAccountNo.PointToScreen(New Point(2, 2)))
    Assert.Same(mForm.pnlBank, mForm.pnlBankInfo.GetChildAtPoint(p, GetChildAtPointSkip.Invisible))
    mForm.rdoBankItem1.Checked = True
    mForm.txtBankNameNo.Text = "1001"
    mForm.txtBranchNameNo.Text = "101"
    mForm.txtAccountNo.Text = "7654321"
    mForm.txtAccountName.Text = "ｼｹﾝ ｲﾁ"
    応答する(DialogResult.Yes)
    mForm.btnAccept.PerformClick()
    Assert.Equal(16, CInt(値("SELECT [状態フラグ] FROM [定額給付情報] WHERE [世帯コード]=?", lng世帯)))
    ' The refund account goes to 返金口座情報, and the state moves from 10 to 16.
    Assert.Equal(7654321, CInt(値("SELECT [口座番号] FROM [返金口座情報] WHERE [世帯コード]=?", lng世帯)))
  End Sub

  ''' <summary>
  ''' Each row pairs a screen with a state or result it may not move, such as 審査OK at state 1 or
  ''' 引換券返戻 at 52. The accept button must stay disabled after the search.
  ''' </summary>
  <Theory>
  <InlineData("frm審査OK", 1, Nothing, Nothing)>
  <InlineData("frm返戻", 5, "0", Nothing)>
  <InlineData("frm口座情報入力", 5, "1", Nothing)>
  <InlineData("frm振込OK", 8, "0", "1")>
  <InlineData("frm返金対象登録", 8, "0", "1")>
  <InlineData("frm返金口座登録", 8, "0", "0")>
  <InlineData("frm返金完了", 10, "0", "0")>
  <InlineData("frm引換券返戻", 52, "0", Nothing)>
  Public Sub 進めない状態の世帯は登録できない(str画面 As String, int状態 As Integer, str審査結果 As String, str振込結果 As String)
    開いて表示(str画面, int状態, str審査結果, str振込結果)
    Assert.False(mForm.btnAccept.Enabled)
  End Sub
End Class
