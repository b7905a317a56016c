''' <summary>
''' The values of gSystemMode (種別コード).
''' </summary>
Public Enum SystemMode As Integer
  RinziMode = 0
  KodateMode = 1
  Child = 1
End Enum
