''' <summary>
''' Kana entry box; the designers set its ImeMode to half-width katakana.
''' </summary>
Public Class TextBoxKana
    Inherits TextBox
End Class
