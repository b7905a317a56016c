''' <summary>
''' 住民区分 of 個人情報; the member names are shown on screen.
''' </summary>
Public Enum PersonClassificationKind As Integer
  BasicResidentRegister = 0
  住民 = 1
End Enum
