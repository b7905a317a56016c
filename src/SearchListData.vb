''' <summary>
''' One row of a search result list.
''' </summary>
Public Class SearchListData
  Public バーコードS As String
  Public 支給番号S As String
  Public 漢字氏名S As String
  Public カナ氏名S As String
  Public 生年月日D As Date
  Public 生年月日表記S As String
  Public 性別S As String
  Public 性別表記S As String
End Class
