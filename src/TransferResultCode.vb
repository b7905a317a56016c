''' <summary>
''' 振込み結果 of 定額給付情報. None is never stored.
''' </summary>
Public Enum TransferResultCode As Integer
  None = Integer.MinValue
  Fault = -1
  振込OK = 0
  振込NG = 1
End Enum
