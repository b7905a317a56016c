''' <summary>
''' The batch screens: households scanned into the list, one step recorded for all of them with history.
''' </summary>
Public Class 一括Tests
  Public Sub New()
    開始()
  End Sub

  ''' <summary>A household of one person (個人番号 = 世帯 * 10, barcode "8" + 世帯) at the given state.</summary>
  Private Function 世帯作成(int状態 As Integer) As Long
    ' Inserts one benefit row (with 支給番号 = 世帯) at the given state and one person in PremJ.個人情報
    ' with 個人番号 = 世帯 * 10.
    Dim lng世帯 As Long = 新しい世帯コード()
    実行("INSERT INTO [定額給付情報] ([種別コード],[国籍区分],[世帯コード],[支給番号],[世帯人数],[代表者番号],[バーコード],[状態フラグ],[発送日]) VALUES (0,0,?,?,1,?,?,?,'2024-06-03')",
         lng世帯, lng世帯, lng世帯 * 10, バーコード(lng世帯), int状態)
    実行("INSERT INTO PremJ.個人情報 ([個人番号],[世帯コード],[国籍区分],[漢字氏名],[カナ氏名],[生年月日],[性別],[現住所１]) VALUES (?,?,0,'試験　太郎','シケン　タロウ','19800101','1','サンプル市本町')",
         lng世帯 * 10, lng世帯)
    Return lng世帯
  End Function

  ''' <summary>
  ''' The code is padded to 12 digits after the "8"; for example, 900123 gives "8000000900123".
  ''' </summary>
  Private Function バーコード(lng世帯 As Long) As String
    Return "8" & lng世帯.ToString.PadLeft(12, "0"c)
  End Function

  Private Function 列(strColumn As String, lng世帯 As Long) As Object
    Return 値("SELECT [" & strColumn & "] FROM [定額給付情報] WHERE [種別コード]=0 AND [世帯コード]=?", lng世帯)
  End Function

  ''' <summary>The screen as the menu opens it, shown.</summary>
  Private Function 画面(strName As String) As Form
    ' Each screen is built with the properties the menu sets on it. 受付 needs an empty image list
    ' and folder strings, and any other name falls through to frm画像受付.
    Dim frm As Form
    Select Case strName
      Case "引換券発送済" : frm = New frm引換券発送済一括更新
      Case "引換券返戻" : frm = New frm引換券返戻一括
      Case "引換券未発送" : frm = New frm引換券未発送一括
      ' 申請勧奨不達 uses the same form as 返戻, switched by the mode argument and a different title.
      Case "返戻" : frm = New frm返戻一括更新 With {.FormNameText = "返戻"}
      Case "申請勧奨不達" : frm = New frm返戻一括更新(frm返戻一括更新.返戻一括画面モード.申請勧奨不達) With {.FormNameText = "申請勧奨通知不達"}
      Case "受付" : frm = New frm受付一括更新 With {.FormNameText = "受付", .IMGList = New String() {}, .ACCFolder = "", .ORGFolder = ""}
      Case "審査OK" : frm = New frm審査OK一括更新 With {.FormNameText = "審査OK"}
      Case "審査NG" : frm = New frm審査NG一括更新 With {.FormNameText = "審査NG"}
      Case "口座情報入力" : frm = New frm口座情報一括 With {.FormNameText = "口座情報入力"}
      Case "振込OK" : frm = New frm振込OK一括 With {.FormNameText = "振込OK"}
      Case "振込NG" : frm = New frm振込NG一括 With {.FormNameText = "振込NG"}
      Case "未発送" : frm = New frm未発送一括更新 With {.FormNameText = "未発送"}
      Case "不支給" : frm = New frm不支給一括更新 With {.FormNameText = "不支給"}
      Case "受付日等修正" : frm = New frm受付日等一括修正 With {.FormNameText = "受付日等修正"}
      Case Else : frm = New frm画像受付
    End Select
    frm.Show()
    ' Pending window messages are processed here, so the screen has finished showing before input
    ' starts.
    Application.DoEvents()
    Return frm
  End Function

  ''' <summary>
  ''' Each case gives the screen, the state before and after, the date column that must receive the
  ''' entered date, and an optional extra column with its expected text.
  ''' </summary>
  <Theory>
  <InlineData("引換券発送済", 5, 50, "支給通知書発送日", "", "")>
  <InlineData("引換券返戻", 50, 51, "受付日", "", "")>
  <InlineData("引換券未発送", 5, 52, "受付日", "", "")>
  <InlineData("返戻", 1, 2, "返戻日", "", "")>
  <InlineData("申請勧奨不達", 3, 2, "返戻日", "申請勧奨不達", "1")>
  <InlineData("受付", 1, 4, "受付日", "受付場所コード", "01")>
  <InlineData("審査OK", 4, 5, "審査日", "審査結果", "0")>
  <InlineData("審査NG", 4, 5, "審査日", "審査結果", "1")>
  <InlineData("口座情報入力", 5, 6, "口座情報登録日", "", "")>
  <InlineData("振込OK", 7, 8, "振込み日", "振込み結果", "0")>
  <InlineData("振込NG", 6, 8, "振込み日", "振込み結果", "1")>
  <InlineData("未発送", 5, 52, "受付日", "", "")>
  <InlineData("不支給", 4, 5, "審査日", "審査結果", "4")>
  <InlineData("受付日等修正", 4, 4, "受付日", "受付端末", "受付端末01")>
  <InlineData("画像受付", 1, 4, "受付日", "", "")>
  Public Sub 二世帯を読んで登録すると両方に処理が記録され履歴が残る(strScreen As String, int前 As Integer, int後 As Integer, str日付列 As String, str列 As String, str値 As String)
    ' The first household is found by barcode and the second by 個人番号 after switching the search
    ' radio button, so both lookup paths are covered.
    Dim lng世帯1 As Long = 世帯作成(int前)
    Dim lng世帯2 As Long = 世帯作成(int前)
    Dim frm As Form = 画面(strScreen)
    Try
      入力(frm, "txtBarcode", バーコード(lng世帯1))
      部品(Of RadioButton)(frm, "rdoSearchWayPersonNumber").Checked = True
      入力(frm, "txtBarcode", (lng世帯2 * 10).ToString)
      Assert.Equal(2, 部品(Of DataGridView)(frm, "dgv一覧").RowCount)
      部品(Of TextBox)(frm, "txtAcceptDate").Text = "令和6年8月1日"
      応答する(DialogResult.Yes)
      押す(frm, "btn登録")
      ' There must be exactly two messages, and the second must report the batch update.
      Assert.Equal(2, メッセージ.Count)
      Assert.Contains("一括更新しました", メッセージ(1))
      For Each lng世帯 As Long In {lng世帯1, lng世帯2}
        Assert.Equal(int後, CInt(列("状態フラグ", lng世帯)))
        ' The entered 令和6年8月1日 must be stored as 2024-08-01 in the case's date column.
        Assert.Equal(#8/1/2024#, CDate(列(str日付列, lng世帯)))
        If str列 <> "" Then Assert.Equal(str値, 列(str列, lng世帯).ToString)
        ' a returned application was not received
        If str日付列 = "返戻日" Then Assert.True(IsDBNull(列("受付日", lng世帯)) AndAlso IsDBNull(列("受付場所コード", lng世帯)) AndAlso IsDBNull(列("受付端末", lng世帯)))
        ' Each household must have exactly one history row at the new state.
        Assert.Equal(1, CInt(値("SELECT COUNT(*) FROM [受付処理履歴_給付情報] WHERE [世帯コード]=? AND [状態フラグ]=?", lng世帯, int後)))
      Next
    Finally
      frm.Close()
    End Try
  End Sub

  <Theory>
  <InlineData("未発送")>
  <InlineData("引換券返戻")>
  <InlineData("引換券未発送")>
  Public Sub 登録と戻るのボタンは画面の中にある(strScreen As String)
    Dim frm As Form = 画面(strScreen)
    Try
      For Each strButton As String In {"btn登録", "btn戻る"}
        ' Each button's bounds must lie wholly inside the form's client area.
        Assert.True(frm.ClientRectangle.Contains(部品(Of Button)(frm, strButton).Bounds), strButton)
      Next
    Finally
      frm.Close()
    End Try
  End Sub

  ''' <summary>
  ''' An unknown barcode is read first, then the same household twice. Both problems are reported
  ''' and the list keeps a single row.
  ''' </summary>
  <Fact> Public Sub 知らないバーコードと二度目の読み込みは伝えられ一覧に載らない()
    Dim lng世帯 As Long = 世帯作成(5)
    Dim frm As Form = 画面("引換券発送済")
    Try
      応答する(DialogResult.OK)
      入力(frm, "txtBarcode", "8999999999999")
      入力(frm, "txtBarcode", バーコード(lng世帯))
      入力(frm, "txtBarcode", バーコード(lng世帯))
      Assert.Equal(2, メッセージ.Count)
      Assert.Contains("該当する給付情報がありません", メッセージ(0))
      Assert.Contains("既に一覧に表示されています", メッセージ(1))
      Assert.Equal(1, 部品(Of DataGridView)(frm, "dgv一覧").RowCount)
    Finally
      frm.Close()
    End Try
  End Sub

  ''' <summary>
  ''' With an empty list, 登録 shows no message at all, not even the confirmation that would be
  ''' answered Yes.
  ''' </summary>
  <Fact> Public Sub 一覧が空なら登録は何もしない()
    Dim frm As Form = 画面("審査OK")
    Try
      応答する(DialogResult.Yes)
      押す(frm, "btn登録")
      Assert.Empty(メッセージ)
    Finally
      frm.Close()
    End Try
  End Sub

  ''' <summary>
  ''' The household at state 8 cannot be listed and gives the first message. The household at state
  ''' 5 is listed, counted as one to send back, and answering No leaves its state and 審査日 untouched.
  ''' </summary>
  <Fact> Public Sub 対象外の状態の世帯は差し戻しを確かめいいえなら書かない()
    Dim lng済 As Long = 世帯作成(8)
    Dim lng世帯 As Long = 世帯作成(5)
    Dim frm As Form = 画面("審査OK")
    Try
      応答する(DialogResult.No)
      入力(frm, "txtBarcode", バーコード(lng済))
      入力(frm, "txtBarcode", バーコード(lng世帯))
      押す(frm, "btn登録")
      Assert.Equal(2, メッセージ.Count)
      Assert.Contains("該当する給付情報がありません", メッセージ(0))
      Assert.Contains("差し戻されるものが１件", メッセージ(1))
      Assert.Equal(5, CInt(列("状態フラグ", lng世帯)))
      Assert.True(IsDBNull(列("審査日", lng世帯)))
    Finally
      frm.Close()
    End Try
  End Sub
End Class
