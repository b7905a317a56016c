''' <summary>
''' Imports account data into 振込情報 for one 国籍区分 under the current mode: a CSV file whose header
''' names 振込情報 columns, each row one household by 世帯コード, added or updated as a live account.
''' </summary>
Public Class C選挙人台帳管理
  Inherits Cホストデータ管理

  Public Enum 国籍区分enum
    日本人 = 0
    外国人 = 1
  End Enum

  Private m国籍区分 As 国籍区分enum

  Public Sub New(ByVal 国籍区分 As 国籍区分enum)
    m国籍区分 = 国籍区分
  End Sub

  Friend Overrides ReadOnly Property 名称() As String
    Get
      Return "口座情報"
    End Get
  End Property

  Friend Overrides Function 取り込み(strFile As String) As Boolean
    Dim obj固定 As New Dictionary(Of String, Object) From {{"種別コード", gSystemMode}, {"国籍区分", CInt(m国籍区分)}, {"削除フラグ", "0"}}
    Return CSV取り込み(strFile, gobjDBRelate.TableAccept("振込情報"), {"種別コード", "国籍区分", "世帯コード"}, obj固定, True)
  End Function

  Protected Overrides Function 履歴登録(lngキー As Long, intAction As HistoryAction) As Boolean
    Return gobjHistory.InsertHistoryPayInfo(True, gSystemMode, lngキー, intAction)
  End Function

End Class
