''' <summary>
''' Writes fixed-amount benefit records and looks up the head-of-household relationship code.
''' 定額給付情報登録 builds one INSERT from the household structure and runs it through SQL実行, so a failure
''' is read from エラー内容.
''' </summary>
Public Class C給付情報管理
  Inherits C管理ベース


  Friend Structure st給付対象世帯情報
    Dim 個人番号 As String
    Dim 国籍区分 As String
    Dim 世帯コード As String
    Dim バーコード As String
    Dim 人数 As String
    Dim 登録済国籍区分 As String
    Dim 登録済人数 As String

    Dim 発送日 As String
  End Structure

  Friend Function 定額給付情報登録(
    給付種別 As cモード,
    ByRef obj給付対象世帯情報 As st給付対象世帯情報) As Boolean
    Dim strSql As String = ""
    strSql &= "INSERT INTO " & gobjDBRelate.TableAccept("定額給付情報") & "  "
    strSql &= " ("
    strSql &= " 種別コード"
    strSql &= ",国籍区分"
    strSql &= ",世帯コード"
    strSql &= ",支給番号"
    strSql &= ",世帯人数"
    strSql &= ",代表者番号"
    strSql &= ",バーコード"
    strSql &= ",申請者番号"
    strSql &= ",状態フラグ"
    strSql &= ",発送日"
    strSql &= " )"
    strSql &= "  VALUES"
    strSql &= " ("
    strSql &= " " & 給付種別
    strSql &= "," & SqlNumeric(obj給付対象世帯情報.国籍区分)
    strSql &= "," & SqlNumeric(obj給付対象世帯情報.世帯コード)
    ' 世帯コード fills both 世帯コード and 支給番号, and 個人番号 likewise fills 代表者番号 and 申請者番号. 状態フラグ is always 1.
    strSql &= "," & SqlNumeric(obj給付対象世帯情報.世帯コード)
    strSql &= "," & SqlNumeric(obj給付対象世帯情報.人数)
    strSql &= "," & SqlNumeric(obj給付対象世帯情報.個人番号)
    strSql &= "," & SqlString(obj給付対象世帯情報.バーコード)
    strSql &= "," & SqlNumeric(obj給付対象世帯情報.個人番号)
    strSql &= ",1"
    strSql &= "," & CDB.To日付型(obj給付対象世帯情報.発送日)
    strSql &= " )"

    Return SQL実行(strSql)

  End Function

  Friend Function 世帯主続柄コード検索(ByRef str世帯主続柄コード As String, ByRef strメッセージ As String) As Boolean
    世帯主続柄コード検索 = True
    With New C項目名管理
      世帯主続柄コード検索 = .項目名検索("02", "")      '項目種別＝続柄
      ' On failure the lookup's error goes to strメッセージ and False is returned.
      If Not 世帯主続柄コード検索 Then
        strメッセージ = .エラー内容
        Exit Function
      End If

      ' The first item with 属性２ = "1" wins. If none matches, str世帯主続柄コード is left unchanged and the
      ' function still returns True.
      For i As Integer = 0 To .項目名件数 - 1
        If .項目名(i).属性２ = "1" Then
          str世帯主続柄コード = .項目名(i).キー１
          Exit For
        End If
      Next
    End With
  End Function

End Class
