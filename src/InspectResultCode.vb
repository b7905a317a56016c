''' <summary>
''' 審査結果 of 定額給付情報. None is never stored.
''' </summary>
Public Enum InspectResultCode As Integer
  None = Integer.MinValue
  Fault = -1
  審査OK = 0
  審査NG = 1
  審査中 = 2
  ''' <summary>不交付 (個人不支給).</summary>
  辞退 = 3
  不支給 = 4
  保留 = 5
End Enum
