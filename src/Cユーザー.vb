''' <summary>
''' The signed-in user (taken from the settings file) and the user's rights.
''' </summary>
Public Class Cユーザー
  Public ユーザーID As String
  Public パスワード As String
  Public Is情報参照制限あり As Boolean
  Public IsＤＢ更新可 As Boolean
End Class
