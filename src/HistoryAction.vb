''' <summary>
''' 処理種別 of the 受付処理履歴 tables.
''' </summary>
Public Enum HistoryAction
  INSERT = 1
  UPDATE = 2
  DELETE = 3
End Enum
