''' <summary>
''' The main menu as Sub Main opens it: the feature rows of 項目名 (41/091, 092, 093, 101), the user's
''' view-only limit, 基盤連携, and the screens it opens.
''' </summary>
Public Class メニューTests
  ''' <summary>
  ''' This is the WHERE clause for the four feature rows the menu reads. Tests append it to UPDATE,
  ''' DELETE and SELECT statements alike.
  ''' </summary>
  Private Const 機能行 As String = " WHERE [項目種別コード]='41' AND [キー１] IN ('091','092','093','101')"

  Public Sub New()
    開始()
  End Sub

  Private Function メニュー() As frmメインメニュー
    Dim f As New frmメインメニュー(Long.MinValue)
    f.Show()
    Return f
  End Function

  ''' <summary>
  ''' These are the six reception and examination buttons whose Enabled state follows the feature
  ''' rows.
  ''' </summary>
  Private Function 受付審査ボタン(f As frmメインメニュー) As ButtonMainMenu()
    Return {f.cmd個別受付, f.cmd受付一括, f.cmd審査OK, f.cmd審査OK一括, f.cmd審査NG, f.cmd審査NG一括}
  End Function

  ''' <summary>
  ''' This test also leaves the rows at '1', the same value the other tests restore in Finally.
  ''' </summary>
  <Fact> Public Sub 機能行が1なら受付と審査のボタンが使える()
    実行("UPDATE [項目名] SET [属性１]='1'" & 機能行)
    Using f As frmメインメニュー = メニュー()
      Assert.All(受付審査ボタン(f), Sub(b) Assert.True(b.Enabled, b.Name))
    End Using
  End Sub

  <Fact> Public Sub 機能行が0ならボタンが使えず無効の画像になる()
    実行("UPDATE [項目名] SET [属性１]='0'" & 機能行)
    Try
      Using f As frmメインメニュー = メニュー()
        Assert.All(受付審査ボタン(f), Sub(b) Assert.False(b.Enabled, b.Name))
        ' A disabled button also swaps its background to BackDisabledImage; Assert.Same checks
        ' that it is the same image object.
        Assert.Same(f.cmd個別受付.BackDisabledImage, f.cmd個別受付.BackgroundImage)
      End Using
    Finally
      実行("UPDATE [項目名] SET [属性１]='1'" & 機能行)
    End Try
  End Sub

  ''' <summary>
  ''' Both the four feature rows and the '00'/'41' heading row are removed. Opening the menu must
  ''' recreate all four with 属性１ '0' and the heading as '詳細設定'. Finally then sets the rows to '1'
  ''' for later tests.
  ''' </summary>
  <Fact> Public Sub 機能行がなければ0で作られボタンが使えない()
    実行("DELETE FROM [項目名]" & 機能行)
    実行("DELETE FROM [項目名] WHERE [項目種別コード]='00' AND [キー１]='41'")
    Try
      Using f As frmメインメニュー = メニュー()
        Assert.All(受付審査ボタン(f), Sub(b) Assert.False(b.Enabled, b.Name))
      End Using
      Assert.Equal(4, CInt(値("SELECT COUNT(*) FROM [項目名]" & 機能行 & " AND [属性１]='0'")))
      Assert.Equal("詳細設定", 値("SELECT [翻訳１] FROM [項目名] WHERE [項目種別コード]='00' AND [キー１]='41'"))
    Finally
      実行("UPDATE [項目名] SET [属性１]='1'" & 機能行)
    End Try
  End Sub

  ''' <summary>
  ''' With the view-only limit, only some buttons are disabled: individual reception stays usable,
  ''' while batch reception, batch examination, benefit creation and settings do not. The flag lives
  ''' on the shared gobjユーザー, so Finally resets it.
  ''' </summary>
  <Fact> Public Sub 情報参照制限ありの利用者は更新系のボタンが使えない()
    gobjユーザー.Is情報参照制限あり = True
    Try
      Using f As frmメインメニュー = メニュー()
        Assert.True(f.cmd個別受付.Enabled)
        Assert.False(f.cmd受付一括.Enabled)
        Assert.False(f.cmd審査OK一括.Enabled)
        Assert.False(f.cmd給付情報作成.Enabled)
        Assert.False(f.cmd詳細設定.Enabled)
      End Using
    Finally
      gobjユーザー.Is情報参照制限あり = False
    End Try
  End Sub

  <Fact> Public Sub 基盤連携ではホストデータの三つのボタンが隠れる()
    gobjIni情報.基盤連携 = True
    Try
      Using f As frmメインメニュー = メニュー()
        ' The data-link tab is selected first because a control on a hidden tab page reports
        ' Visible as False. Without this, cmd給付情報作成 could not be shown to stay visible.
        f.TabMenu.SelectedIndex = f.TabMenu.Controls.IndexOf(f.TabPageデータ連携)
        Assert.False(f.cmdホストデータ取り込み.Visible)
        Assert.False(f.cmd異動データ取り込み.Visible)
        Assert.False(f.cmd名簿データ個別更新.Visible)
        Assert.True(f.cmd給付情報作成.Visible)
      End Using
    Finally
      gobjIni情報.基盤連携 = False
    End Try
  End Sub

  ''' <summary>
  ''' Two households get barcode "6" plus their code and one history row each. The history screen is
  ''' then fed three scans, with an unknown barcode in the middle.
  ''' </summary>
  <Fact> Public Sub 処理履歴参照は閉じずにバーコードごとの履歴を次々に表示する()
    Dim lng世帯() As Long = {新しい世帯コード(), 新しい世帯コード()}
    For Each lng As Long In lng世帯
      実行("INSERT INTO [定額給付情報] ([種別コード],[国籍区分],[世帯コード],[バーコード],[状態フラグ]) VALUES (0,0,?,?,1)", lng, "6" & lng)
      実行("INSERT INTO [受付処理履歴_給付情報] ([種別コード],[国籍区分],[世帯コード],[履歴番号],[状態フラグ]) VALUES (0,0,?,1,1)", lng)
    Next
    Dim bln表示中 As Boolean = False, str世帯 As String = Nothing
    Using f As frmメインメニュー = メニュー()
      開いたら(Of frm履歴情報)(Sub(h)
                            ' The screen's only TextBox receives each barcode, and its
                            ' AcceptButton is pressed after each. The unknown barcode produces the
                            ' single message asserted at the end.
                            Dim txt As TextBox = h.Controls.OfType(Of FlowLayoutPanel).Single.Controls.OfType(Of TextBox).Single
                            For Each strBarcode As String In {"6" & lng世帯(0), "6999999999999", "6" & lng世帯(1)}
                              txt.Text = strBarcode
                              DirectCast(h.AcceptButton, Button).PerformClick()
                            Next
                            ' still open once the clicks are done with
                            開いたら(Of frm履歴情報)(Sub(h2)
                                                  bln表示中 = True
                                                  Dim dgv As DataGridView = h2.Controls.OfType(Of DataGridView).Single
                                                  ' The column is found by its header text rather than
                                                  ' by index. Its value must be the last household
                                                  ' scanned, showing the screen stayed open and moved
                                                  ' on to each barcode in turn.
                                                  str世帯 = CStr(dgv.Rows(0).Cells(dgv.Columns.Cast(Of DataGridViewColumn).Single(Function(c) c.HeaderText = "世帯コード").Index).Value)
                                                  h2.Close()
                                                End Sub)
                          End Sub)
      応答する(DialogResult.OK)
      f.cmd履歴参照.PerformClick()
    End Using
    Assert.Equal({"該当する給付情報がありません。"}, メッセージ)
    Assert.True(bln表示中)
    Assert.Equal(lng世帯(1).ToString, str世帯)
  End Sub

  ''' <summary>
  ''' A 200 ms timer watches for frm個別受付 while the click runs, records whether the menu was hidden
  ''' at that moment, and closes the screen. The asserts after PerformClick rely on the click
  ''' returning only once the screen has closed.
  ''' </summary>
  <Fact> Public Sub 受付を開く間はメニューが隠れ戻ると出て終了で閉じる()
    Dim bln開いた As Boolean = False
    Dim blnメニュー表示 As Boolean = True
    Using f As frmメインメニュー = メニュー(), t As New Timer With {.Interval = 200}
      AddHandler t.Tick, Sub()
                           Dim 画面 As Form = Application.OpenForms.OfType(Of frm個別受付)().FirstOrDefault()
                           If 画面 Is Nothing Then Return
                           t.Stop()
                           bln開いた = True
                           blnメニュー表示 = f.Visible
                           画面.Close()
                         End Sub
      t.Start()
      f.cmd個別受付.PerformClick()
      Assert.True(bln開いた)
      Assert.False(blnメニュー表示)
      Assert.True(f.Visible)
      ' 終了 must dispose the menu, not just hide it.
      f.cmd終了.PerformClick()
      Assert.True(f.IsDisposed)
    End Using
  End Sub
End Class
