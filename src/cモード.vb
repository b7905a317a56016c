''' <summary>
''' 給付種別 (種別コード), as gSystemMode.
''' </summary>
Public Enum cモード As Integer
  臨時給付 = 0
  子育給付 = 1
End Enum
