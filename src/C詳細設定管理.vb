''' <summary>
''' Holds detailed-settings values as string fields and maps them to items of kind 項目種別_詳細設定 in the
''' inherited item store, keyed by the mc code constants. 詳細設定検索 loads the items and copies each 属性１
''' into the field matching its キー１. 詳細設定登録 writes the same six settings back through 項目名更新. Only
''' 帳票ファイル出力先 and the five 機能使用 fields are read or written by these methods; every other field keeps
''' its initializer value.
''' </summary>
Public Class C詳細設定管理
  Inherits C項目名管理

  Friend Const 表示方法_表示しない As String = "0"
  Friend Const 表示方法_表示する As String = "1"
  Friend Const 表示方法_空白表示 As String = "2"
  Friend 表示方法_ＤＶ As String = "0"
  Friend 表示方法_１１条 As String = "0"
  Friend 表示方法_抹消者 As String = "0"
  Friend 表示方法_転出者 As String = "0"

  Friend 使用者ログ時間 As String = "0"
  Friend 閲覧最大頁数 As String = "0"

  Friend ログファイル出力先 As String = ""
  Friend 公開ファイル出力先 As String = ""

  Friend 閲覧画面一覧表示件数 As String = ""
  Friend 名簿データ１頁行数 As String = ""

  Friend 帳票ファイル出力先 As String = ""

  Friend Const 機能使用_使用しない As String = "0"
  Friend Const 機能使用_使用する As String = "1"

  Friend Const 閲覧日付書式_１ As String = "1"
  Friend Const 閲覧日付書式_２ As String = "2"
  Friend Const 閲覧日付書式_３ As String = "3"

  Friend 閲覧日付書式 As String = "1"

  Friend 閲覧検索条件_簿冊番号 As String = "0"
  Friend 閲覧検索条件_町丁目 As String = "0"
  Friend 閲覧検索条件_枝番 As String = "0"

  Private Const mc表示方法_ＤＶ As String = "001"
  Private Const mc表示方法_１１条 As String = "002"
  Private Const mc表示方法_抹消者 As String = "003"
  Private Const mc表示方法_転出者 As String = "004"
  Private Const mc閲覧最大頁数 As String = "011"

  Private Const mc使用者ログ時間 As String = "031"
  Private Const mcログファイル出力先 As String = "041"
  Private Const mc帳票ファイル出力先 As String = "042"
  Private Const mc公開ファイル出力先 As String = "043"

  Private Const mc閲覧画面一覧表示件数 As String = "051"
  Private Const mc名簿データ１頁行数 As String = "061"

  Private Const mc閲覧日付書式 As String = "071"

  Private Const mc閲覧検索条件_簿冊番号 As String = "081"
  Private Const mc閲覧検索条件_町丁目 As String = "082"
  Private Const mc閲覧検索条件_枝番 As String = "083"

  Friend 機能使用_受付 As String = "0"
  Friend 機能使用_審査ＯＫ As String = "0"
  Friend 機能使用_審査ＮＧ As String = "0"
  Friend 機能使用_支給区分選択 As String = "0"
  Friend 機能使用_検索表示履歴 As String = "0"

  Private Const mc機能使用_受付 As String = "091"
  Private Const mc機能使用_審査ＯＫ As String = "092"
  Private Const mc機能使用_審査ＮＧ As String = "093"
  Private Const mc機能使用_支給区分選択 As String = "101"
  Private Const mc機能使用_検索表示履歴 As String = "102"

  Friend Function 詳細設定検索() As Boolean
    Dim blnRet As Boolean
    Dim lngCnt As Integer
    Dim str属性１ As String

    '項目種別：詳細設定
    blnRet = 項目名検索(項目種別_詳細設定, "")
    If blnRet = True Then
      With Me
        For lngCnt = 0 To .項目名件数 - 1
          str属性１ = .項目名(lngCnt).属性１
          ' Unknown キー１ codes are ignored, and a setting absent from the store keeps its previous
          ' value. If the load fails, no field changes and False is returned.
          Select Case .項目名(lngCnt).キー１
            Case mc帳票ファイル出力先

              帳票ファイル出力先 = str属性１
            Case mc機能使用_受付
              機能使用_受付 = str属性１
            Case mc機能使用_審査ＯＫ
              機能使用_審査ＯＫ = str属性１
            Case mc機能使用_審査ＮＧ
              機能使用_審査ＮＧ = str属性１
            Case mc機能使用_支給区分選択
              機能使用_支給区分選択 = str属性１
            Case mc機能使用_検索表示履歴
              機能使用_検索表示履歴 = str属性１
          End Select
        Next
      End With
    End If

    詳細設定検索 = blnRet
  End Function

  Friend Function 詳細設定登録() As Boolean
    Dim lngCnt As Integer
    ' Six elements, 0 to 5, one per setting. The array bound, the loop limit and the Case list
    ' must change together when a setting is added.
    Dim objCIKLST(5) As C項目名管理.st項目名

    '項目名管理クラスに値を設定
    lngCnt = 0
    Do
      With objCIKLST(lngCnt)
        .項目種別 = 項目種別_詳細設定

        ' Every entry is written with キー２ "0".
        .キー２ = "0"

        ' The slot index fixes which code and field go together, and the codes match those handled
        ' in 詳細設定検索.
        Select Case lngCnt

          Case 0
            .キー１ = mc帳票ファイル出力先
            .属性１ = 帳票ファイル出力先
          Case 1
            .キー１ = mc機能使用_受付
            .属性１ = 機能使用_受付
          Case 2
            .キー１ = mc機能使用_審査ＯＫ
            .属性１ = 機能使用_審査ＯＫ
          Case 3
            .キー１ = mc機能使用_審査ＮＧ
            .属性１ = 機能使用_審査ＮＧ
          Case 4
            .キー１ = mc機能使用_支給区分選択
            .属性１ = 機能使用_支給区分選択
          Case 5
            .キー１ = mc機能使用_検索表示履歴
            .属性１ = 機能使用_検索表示履歴
        End Select

      End With
      lngCnt = lngCnt + 1
    Loop While lngCnt <= 5

    ' Values come from the current fields, including their defaults if 詳細設定検索 was never run.
    Return 項目名更新(objCIKLST)

  End Function

End Class
