''' <summary>
''' A combo box item showing Display and carrying Code.
''' </summary>
Public Class ComboItemString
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
