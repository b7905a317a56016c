''' <summary>
''' A master item (code and display name), such as a 加算対象項目.
''' </summary>
Public Class ComboItemAttribute
  Public ReadOnly Display As String
  Public ReadOnly Code As String

  Public Sub New(strDisplay As String, strCode As String)
    Display = strDisplay
    Code = strCode
  End Sub

  Public Overrides Function ToString() As String
    Return Display
  End Function
End Class
