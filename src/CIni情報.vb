''' <summary>
''' The settings file (key=value lines; [sections] and ;comments are skipped).
''' </summary>
Public Class CIni情報
  Private mValues As New Dictionary(Of String, String)

  Public DB_Server As String
  Public DB_Port As String
  Public DB_User As String
  Public DB_Password As String
  Public DB_DatabaseU As String
  Public DB_DatabaseJ As String
  Public DB_DatabaseJR As String
  Public DB_DatabaseJK As String
  Public DB_DatabaseM As String
  Public 端末名称 As String
  Public 基盤連携 As Boolean
  Public ExcelFolder As String
  Public 給付情報全更新単位件数 As Integer
  ''' <summary>Application images folder, ending with a path separator.</summary>
  Public 画像フォルダ As String

  ''' <summary>
  ''' The whole file is read at once, so a missing file throws from ReadAllLines, and a key the file
  ''' lacks leaves its field "".
  ''' </summary>
  Public Sub New(strPath As String)
    For Each strLine As String In IO.File.ReadAllLines(strPath)
      Dim intPos As Integer = strLine.IndexOf("="c)
      ' Only lines with '=' after the first character and not starting with ';' are kept, so
      ' [section] lines drop out. Keys and values are trimmed, a repeated key keeps its last
      ' value, and lookups are case-sensitive.
      If intPos > 0 AndAlso Not strLine.StartsWith(";") Then mValues(strLine.Substring(0, intPos).Trim) = strLine.Substring(intPos + 1).Trim
    Next
    DB_Server = 値("DB_Server")
    DB_Port = 値("DB_Port")
    DB_User = 値("DB_User")
    DB_Password = 値("DB_Password")
    DB_DatabaseU = 値("DB_DatabaseU")
    DB_DatabaseJ = 値("DB_DatabaseJ")
    DB_DatabaseJR = 値("DB_DatabaseJR")
    DB_DatabaseJK = 値("DB_DatabaseJK")
    DB_DatabaseM = 値("DB_DatabaseM")
    端末名称 = 値("端末名称")
    基盤連携 = 値("基盤連携") = "1"
    ExcelFolder = 値("ExcelFolder")
    給付情報全更新単位件数 = CInt(Val(値("給付情報全更新単位件数")))
    画像フォルダ = IO.Path.Combine(IO.Path.GetDirectoryName(IO.Path.GetFullPath(strPath)), 値("画像フォルダ")).TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
  End Sub

  ''' <summary>
  ''' The value of a key, or "" when the file lacks it.
  ''' </summary>
  Friend Function 値(strKey As String) As String
    Dim strValue As String = ""
    ' When the key is missing, TryGetValue sets strValue to Nothing, and the If below turns that
    ' into "".
    mValues.TryGetValue(strKey, strValue)
    Return If(strValue, "")
  End Function

End Class
