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
  Private Function 世帯(lng世帯 As Long, int状態 As Integer, Optional str審査結果 As String = Nothing) As String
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
End Class
