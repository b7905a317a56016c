''' <summary>
''' 状態フラグ of 定額給付情報. 90 to 99 are 保留. None and ResultRescission are never stored.
''' </summary>
Public Enum ProgressCode As Integer
  None = Integer.MinValue
  ''' <summary>結果取消: written as 受付OK with 審査結果 辞退.</summary>
  ResultRescission = Integer.MaxValue
  Fault = -1
  計算済 = 0
  申請書発送済 = 1
  返戻P = 2
  再発送P = 3
  受付P = 4
  審査P = 5
  受付OK = 5
  口座登録P = 6
  結果入力済 = 6
  振込データ作成P = 7
  振込P = 8
  辞退P = 9
  返金対象P = 10
  返金口座登録P = 16
  返金データ作成P = 17
  返金済P = 18
  書類チェック済 = 20
  住所変更済 = 21
  支給済 = 22
  処理停止 = 23
  削除 = 24
  引換券発送 = 50
  引換券返戻 = 51
  引換券未発送 = 52
  引換券再発送 = 53
  保留P = 90
End Enum
