Public Class CheckDigit
  ''' <summary>
  ''' The mod-7 check digit of a 簡易書留 number.
  ''' </summary>
  Public Shared Function SevenCheck(lngNumber As Long) As Integer
    Return CInt(lngNumber Mod 7)
  End Function
End Class
