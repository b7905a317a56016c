''' <summary>
''' The 給付情報 screens: benefit records created and recalculated from the households' persons, with the run's log.
''' </summary>
Public Class 給付情報Tests
  ''' <summary>
  ''' xUnit builds a new instance for every test, so 開始 runs before each one.
  ''' </summary>
  Public Sub New()
    開始()
  End Sub

  ''' <summary>
  ''' Persons of a household: 世帯主 (世帯*10+3, 加算対象 15000, 表示順 01), 妻 (+1, 10000), 子 (+2, 10000, 辞退), 祖母 (+4, 対象外).
  ''' Recalculated: 給付額計 25000, 世帯人数 3, 代表者 世帯主. With a 状態, its 定額給付情報 row is wrong in all three.
  ''' </summary>
  Private Function 世帯作成(Optional int状態 As Integer = -1) As Long
    Dim lng世帯 As Long = 新しい世帯コード()
    ' Each entry is the 個人番号 offset, the code used as both 続柄コード and 臨給表示順, then 定額給付額区分 and
    ' 辞退フラグ; 世帯 42 gives persons 423, 421, 422 and 424.
    For Each p In {({3, "01", "2", "0"}), ({1, "02", "1", "0"}), ({2, "03", "1", "1"}), ({4, "04", "0", "0"})}
      実行("INSERT INTO PremJ.個人情報 ([個人番号],[世帯コード],[国籍区分],[漢字氏名],[生年月日],[続柄コード],[臨給表示順],[定額給付額区分],[定額給付辞退フラグ]) VALUES (?,?,0,'試験','19800101',?,?,?,?)",
           lng世帯 * 10 + CInt(p(0)), lng世帯, p(1), p(1), p(2), p(3))
    Next
    ' The 給付額計 0, 世帯人数 9 and 妻 as 代表者 in this row show as "0,9,1" wherever a household is left
    ' untouched.
    If int状態 >= 0 Then
      実行("INSERT INTO [定額給付情報] ([種別コード],[国籍区分],[世帯コード],[支給番号],[世帯人数],[代表者番号],[バーコード],[状態フラグ],[給付額計]) VALUES (0,0,?,?,9,?,?,?,0)",
           lng世帯, lng世帯, lng世帯 * 10 + 1, バーコード(lng世帯), int状態)
    End If
    Return lng世帯
  End Function

  Private Function バーコード(lng世帯 As Long) As String
    ' Pads 世帯 42 to "1100000000042", thirteen characters.
    Return "11" & lng世帯.ToString.PadLeft(11, "0"c)
  End Function

  ''' <summary>給付額計, 世帯人数, 代表者番号 - 世帯*10.</summary>
  Private Function 給付(lng世帯 As Long) As String
    ' Subtracting 世帯*10 turns 代表者番号 into the person offset, so "25000,3,3" means the 世帯主 was
    ' chosen.
    Return String.Join(",", {"給付額計", "世帯人数", "代表者番号"}.Select(Function(c) 値("SELECT [" & c & "]" & If(c = "代表者番号", "-[世帯コード]*10", "") & " FROM [定額給付情報] WHERE [種別コード]=0 AND [世帯コード]=?", lng世帯).ToString))
  End Function

  ''' <summary>Opens the screen, lets 準備 fill it, runs it answering Yes; returns the messages and the log written.</summary>
  Private Function 実行する(frm As frm給付情報全更新, Optional 準備 As Action = Nothing, Optional bln代表者 As Boolean = False) As String
    Dim strDir As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frm給付情報全更新).Assembly.Location), "Log")
    ' Listing the log files beforehand lets the run's own log be found with Except, and Single
    ' fails unless exactly one new file appeared.
    Dim strBefore() As String = If(IO.Directory.Exists(strDir), IO.Directory.GetFiles(strDir), {})
    Try
      frm.Show()
      Application.DoEvents()
      If 準備 IsNot Nothing Then 準備()
      ' OrElse keeps a checkbox that 準備 has already checked.
      frm.chk代表者再設定.Checked = frm.chk代表者再設定.Checked OrElse bln代表者
      Dim msgs As List(Of String) = クリック(frm.btn実行, DialogResult.Yes)
      ' A completed run shows exactly two messages, and the second one reports the finish.
      Assert.Equal(2, msgs.Count)
      Assert.Contains("終了しました", msgs(1))
      Dim strLog As String = IO.File.ReadAllText(IO.Directory.GetFiles(strDir, frm.Name & "_*.log").Except(strBefore).Single)
      Assert.StartsWith("処理開始", strLog)
      Assert.Contains("処理終了", strLog)
      Return strLog
    Finally
      ' The Finally block closes the form even when an assert fails.
      frm.Close()
    End Try
  End Function

  <Fact> Public Sub 作成は給付情報のない世帯の給付情報を作り計算する()
    Dim lng世帯 As Long = 世帯作成()
    実行する(New frm給付情報作成)
    Assert.Equal("25000,3,3", 給付(lng世帯))
    Assert.Equal(1, CInt(値("SELECT [状態フラグ] FROM [定額給付情報] WHERE [種別コード]=0 AND [世帯コード]=? AND [バーコード]=?", lng世帯, バーコード(lng世帯))))
  End Sub

  <Fact> Public Sub 個別修正はバーコードの一世帯だけを計算し直す()
    Dim lng世帯 As Long = 世帯作成(4)
    Dim lng他 As Long = 世帯作成(4)
    Dim frm As New frm給付情報個別修正
    実行する(frm, Sub() frm.txtBarcode.Text = バーコード(lng世帯), True)
    Assert.Equal("25000,3,3", 給付(lng世帯))
    Assert.Equal("0,9,1", 給付(lng他))
  End Sub

  <Fact> Public Sub 一括更新は選んだ状態の世帯だけを計算し代表者は変えない()
    Dim lng受付 As Long = 世帯作成(4)
    Dim lng審査 As Long = 世帯作成(5)
    Dim frm As New frm給付情報一括更新 With {.FormNameText = "給付情報一括更新"}
    実行する(frm, Sub() frm.lst状態.SetItemChecked(4, True))
    ' The 代表者 stays 妻 (1) because chk代表者再設定 is left unchecked.
    Assert.Equal("25000,3,1", 給付(lng受付))
    Assert.Equal("0,9,1", 給付(lng審査))
  End Sub

  <Fact> Public Sub 全更新は単位件数ごとに全世帯を更新し支給の進んだ世帯の給付額は変えない()
    Dim lng発送 As Long = 世帯作成(1)
    Dim lng振込 As Long = 世帯作成(8)
    Dim int単位 As Integer = gobjIni情報.給付情報全更新単位件数
    ' A unit of 1 forces one batch per household, and gobjIni情報 is shared, so the old value is
    ' restored in Finally.
    gobjIni情報.給付情報全更新単位件数 = 1
    Try
      実行する(New frm給付情報全更新, bln代表者:=True)
    Finally
      gobjIni情報.給付情報全更新単位件数 = int単位
    End Try
    Assert.Equal("25000,3,3", 給付(lng発送))
    ' The 状態 8 household keeps 0 and 9, yet its 代表者 is still reset.
    Assert.Equal("0,9,3", 給付(lng振込))
  End Sub

  <Fact> Public Sub 世帯主の続柄がなければ伝えて実行させない()
    実行("UPDATE [項目名] SET [属性２]=NULL WHERE [項目種別コード]='02' AND [属性２]='1'")
    Dim frm As New frm給付情報作成
    Try
      応答する(DialogResult.OK)
      frm.Show()
      Application.DoEvents()
      Assert.Contains("世帯主の続柄コードが設定されていないため処理できません。", メッセージ.Single)
      Assert.False(frm.btn実行.Enabled)
    Finally
      frm.Close()
      実行("UPDATE [項目名] SET [属性２]='1' WHERE [項目種別コード]='02' AND [キー１]='01'")
    End Try
  End Sub
End Class
