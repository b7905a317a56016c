' Converts between Gregorian dates and Japanese era (和暦) text using two shared formatting contexts
' built once in the shared constructor: an en-US Gregorian one and a ja-JP JapaneseCalendar one.
' String input always goes through TryParse, which tries Gregorian parsing, then era parsing, then
' a manual rule for the newest era in the table. 和暦変換 also rewrites text that the runtime calendar
' still labels as 平成 into the newest era, and turns year 1 into 元年. Column i of 辞書_元号 and key i of
' 辞書_元号期間 must describe the same era.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Public Class C日付
  Friend Const 書式_和暦年月日 As String = "gy年M月d日"
  Friend Const 書式_和暦スラッシュ As String = "gy/M/d"
  Friend Const 書式_西暦年月日 As String = "yyyy年M月d日"
  Friend Const 書式_西暦スラッシュ As String = "yyyy/MM/dd"
  Friend Const 書式_西暦区切りなし As String = "yyyyMMdd"
  Friend Const 書式_時刻コロン As String = "HH:mm:ss"
  Friend Const 書式_時刻区切りなし As String = "HHmmss"
  Friend Const 書式_時分コロン As String = "HH:mm"
  Friend Const 書式_時分区切りなし As String = "HHmm"

  ''' <summary>
  ''' The first index selects the form: 0 era name, 1 upper-case letter, 2 digit, 3 lower-case
  ''' letter. The second index selects the era, oldest first, and the last column (GetUpperBound(1))
  ''' is treated as the newest era.
  ''' </summary>
  Friend Shared 辞書_元号(,) As String = Nothing
  ''' <summary>
  ''' Key i holds {first day, last day} of the era in column i of 辞書_元号; the open ends use MinValue
  ''' and MaxValue.
  ''' </summary>
  Friend Shared 辞書_元号期間 As New SortedList(Of Integer, DateTime())
  Shared mFormatJP As DateTimeFormatInfo
  Shared mFormatGG As DateTimeFormatInfo

  Shared Sub New()
    mFormatGG = (New Globalization.CultureInfo("en-US", False)).DateTimeFormat
    mFormatGG.Calendar = New GregorianCalendar
    mFormatJP = (New Globalization.CultureInfo("ja-JP", False)).DateTimeFormat
    mFormatJP.Calendar = New JapaneseCalendar

    ReDim 辞書_元号(3, 4)
    辞書_元号(0, 0) = "明治"
    辞書_元号(1, 0) = "M"
    辞書_元号(2, 0) = "1"
    辞書_元号(3, 0) = "m"
    辞書_元号(0, 1) = "大正"
    辞書_元号(1, 1) = "T"
    辞書_元号(2, 1) = "2"
    辞書_元号(3, 1) = "t"
    辞書_元号(0, 2) = "昭和"
    辞書_元号(1, 2) = "S"
    辞書_元号(2, 2) = "3"
    辞書_元号(3, 2) = "s"
    辞書_元号(0, 3) = "平成"
    辞書_元号(1, 3) = "H"
    辞書_元号(2, 3) = "4"
    辞書_元号(3, 3) = "h"
    辞書_元号(0, 4) = "令和"
    辞書_元号(1, 4) = "R"
    辞書_元号(2, 4) = "5"
    辞書_元号(3, 4) = "r"

    辞書_元号期間(0) = {DateTime.MinValue, New DateTime(1912, 7, 29)}
    辞書_元号期間(1) = {New DateTime(1912, 7, 30), New DateTime(1926, 12, 24)}
    辞書_元号期間(2) = {New DateTime(1926, 12, 25), New DateTime(1989, 1, 7)}
    辞書_元号期間(3) = {New DateTime(1989, 1, 8), New DateTime(2019, 4, 30)}
    辞書_元号期間(4) = {New DateTime(2019, 5, 1), DateTime.MaxValue}
  End Sub

  ''' <summary>
  ''' Accepts a DateTime or a string. Any other type, or a string that TryParse rejects, leaves
  ''' datValue at its default, and if formatting throws, the Catch returns the input's own string
  ''' form.
  ''' </summary>
  Public Shared Function 和暦変換(dat日付 As Object, Optional strFormat As String = 書式_和暦年月日) As String
    Dim datValue As DateTime = Nothing
    If TypeOf (dat日付) Is String Then
      Dim dat結果 As DateTime = Nothing
      If TryParse(DirectCast(dat日付, String), dat結果) Then
        datValue = dat結果
      End If

    End If
    If TypeOf (dat日付) Is DateTime Then
      datValue = CDate(dat日付)
    End If

    Try
      With datValue
        Dim str書式日付 As String = .ToString(strFormat, mFormatJP)

        '不明な日付の代わり
        If str書式日付.Contains("？？") Then
          ' The ？？ placeholder becomes the newest era name, 辞書_元号(0, 4).
          str書式日付 = str書式日付.Replace("？？", 辞書_元号(0, 辞書_元号.GetUpperBound(1)))
        End If

        '平成の期間を過ぎていたら新元号で返す
        If 辞書_元号期間(3)(1) < datValue Then
          ' For a date in 2020 the calendar gives 平成32年, and the new-era year is 2020 − 2019 + 1 =
          ' 2, so the text becomes 令和2年; a year of 1 gives 令和元年. The replacement only matches
          ' where 年 directly follows the year.
          If str書式日付.StartsWith("平成") Then
            For i As Integer = 辞書_元号期間.Count - 1 To 4 Step -1
              If 辞書_元号期間(i)(0) <= datValue Then
                Dim 和暦年 As Integer = datValue.Year - 辞書_元号期間(i)(0).Year + 1
                str書式日付 = str書式日付.Replace(
                  "平成" & mFormatJP.Calendar.GetYear(datValue) & "年",
                  辞書_元号(0, i) & If(和暦年 = 1, "元", 和暦年.ToString) & "年")
                ' This early return skips the 元年 regex below, so year 1 is handled inline instead.
                Return str書式日付
              End If
            Next
          End If
        End If

        '「1年」を「元年」に入れ替える
        str書式日付 = Text.RegularExpressions.Regex.Replace(str書式日付, "^(\D+)1年", "$1元年")

        ' The regex above turns year 1 after a leading non-digit prefix into 元年, so 平成1年1月8日
        ' becomes 平成元年1月8日; 平成11年 is untouched because \D+ cannot take digits.
        Return str書式日付
      End With

    Catch ex As Exception
      Return Convert.ToString(dat日付)
    End Try

  End Function
  ''' <summary>
  ''' intKind picks the row of 辞書_元号 that replaces the era name: 1 letter, 2 digit, 3 lower-case
  ''' letter. 0 or an out-of-range value returns the text unchanged. Only the first era name found
  ''' in table order is replaced, so with intKind 1, 令和2年5月1日 gives R2年5月1日 and 令和元年 gives R元年.
  ''' </summary>
  Public Shared Function 和暦変換(dat日付 As Object, strFormat As String, intKind As Integer) As String
    Dim str結果 As String = 和暦変換(dat日付, strFormat)

    If 0 < intKind And intKind <= UBound(辞書_元号, 1) Then
      For i As Integer = 0 To UBound(辞書_元号, 2)
        If 0 <= str結果.IndexOf(辞書_元号(0, i)) Then
          Return str結果.Replace(辞書_元号(0, i), 辞書_元号(intKind, i))
        End If
      Next
    End If

    Return str結果
  End Function

  Public Shared Function 西暦変換(dat日付 As Object, Optional strFormat As String = 書式_西暦スラッシュ) As String
    If TypeOf (dat日付) Is DateTime Then
      Return DirectCast(dat日付, DateTime).ToString(strFormat, mFormatGG)
    ElseIf TypeOf (dat日付) Is String Then
      Dim dat結果 As DateTime = Nothing
      If TryParse(DirectCast(dat日付, String), dat結果) Then
        Return dat結果.ToString(strFormat, mFormatGG)
      End If
    End If
    Return Convert.ToString(dat日付)
  End Function

  ''' <summary>
  ''' Any parse or format failure, including Nothing input, yields an empty string. For example,
  ''' 20200315 with yyyyMMdd to yyyy/MM/dd gives 2020/03/15.
  ''' </summary>
  Public Shared Function 日付変換(str日付 As String, str変換前書式 As String, str変換後書式 As String) As String
    Dim str結果 As String = ""
    Try
      str結果 = DateTime.ParseExact(str日付, str変換前書式, mFormatGG).ToString(str変換後書式, mFormatGG)
    Catch ex As Exception
    End Try
    Return str結果
  End Function

  ''' <summary>
  ''' Sets dat変換結果 only on success, so after a False return it is untouched. val日付 must not be
  ''' Nothing, because its Length is read first.
  ''' </summary>
  Public Shared Function TryParse(val日付 As String, ByRef dat変換結果 As DateTime) As Boolean
    Dim val10進数 As Integer = 0
    Dim val変換前 As String = val日付
    'YYYYMMDD形式>>スラッシュ入り
    If 6 <= val日付.Length AndAlso Integer.TryParse(val日付, val10進数) Then
      ' Inserting at 6 before inserting at 4 keeps the second index valid: 20200315 becomes
      ' 202003/15, then 2020/03/15.
      val変換前 = val変換前.Insert(6, "/")
      val変換前 = val変換前.Insert(4, "/")
    End If

    '文字数が１以上で先頭が数字なら西暦として解釈
    If 0 < val変換前.Length AndAlso Integer.TryParse(val変換前.Substring(0, 1), val10進数) Then
      Try
        Dim dat結果 As DateTime = DateTime.Parse(val変換前, mFormatGG)
        dat変換結果 = dat結果
        Return True
      Catch ex As Exception
      End Try
    End If

    Try
      Dim dat結果 As DateTime = DateTime.Parse(val変換前, mFormatJP)
      dat変換結果 = dat結果
      Return True
    Catch ex As Exception
    End Try

    '和暦だったら変換
    Dim val代理文字 As String = 辞書_元号(0, 辞書_元号.GetUpperBound(1))
    If val変換前.Contains(val代理文字) Then
      Dim dat結果 As DateTime = Nothing
      Dim mat年月日 As Match
      ' The newest era name is first tried as the ？？ placeholder form.
      Dim str不明対応 As String = val変換前.Replace(val代理文字, "？？")
      If DateTime.TryParse(str不明対応, mFormatJP, DateTimeStyles.None, dat結果) Then
        dat変換結果 = dat結果
        Return True
      Else
        ' Month and day are optional and default to 1.
        mat年月日 = Regex.Match(val変換前, val代理文字 & "(元|\d+)年(?:(\d+)月)?(?:(\d+)日)?")
        If mat年月日.Success Then
          Try
            Dim intYYYY As Integer = 1
            ' This is the offset between the newest era's start year and 平成's: 2019 − 1989 = 30,
            ' so 令和2年 becomes 平成 year 32 and 元年 becomes 31.
            Dim 追加年 As Integer = 辞書_元号期間(辞書_元号期間.Count - 1)(0).Year - 辞書_元号期間(3)(0).Year
            If mat年月日.Groups(1).Value <> "元" Then
              intYYYY = Integer.Parse(mat年月日.Groups(1).Value)
            End If
            intYYYY += 追加年
            Dim intMM As Integer = 1
            If mat年月日.Groups(2).Success Then
              intMM = Integer.Parse(mat年月日.Groups(2).Value)
            End If
            Dim intDD As Integer = 1
            If mat年月日.Groups(3).Success Then
              intDD = Integer.Parse(mat年月日.Groups(3).Value)
            End If
            ' The date is built in 平成, era number 辞書_元号(2, 3), so 令和2年 alone lands on 1 January
            ' 2020. Any exception falls through to False.
            dat結果 = mFormatJP.Calendar.ToDateTime(intYYYY, intMM, intDD, 0, 0, 0, 0, Integer.Parse(辞書_元号(2, 3)))
            dat変換結果 = dat結果
            Return True
          Catch ex As Exception
          End Try
        End If
      End If
    End If
    Return False
  End Function

  ''' <summary>
  ''' Nothing rethrows at once. Any other Gregorian failure is discarded, so only the era parse's
  ''' exception reaches the caller.
  ''' </summary>
  Public Shared Function Parse(str日付 As String) As DateTime
    Try
      Return DateTime.Parse(str日付, mFormatGG)
    Catch ex As ArgumentNullException
      Throw
    Catch ex As Exception
    End Try

    Try
      Return DateTime.Parse(str日付, mFormatJP)
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Matches the exact runtime type against eight numeric types and formats them with en-US number
  ''' symbols. Any other type uses its plain ToString, and Nothing throws at GetType.
  ''' </summary>
  Public Shared Function NumberFormat(numValue As Object, strFormat As String) As String
    Dim obj型 As Type = numValue.GetType
    If obj型 Is GetType(Integer) Then
      Return DirectCast(numValue, Integer).ToString(strFormat, mFormatGG)
    End If
    If obj型 Is GetType(Long) Then
      Return DirectCast(numValue, Long).ToString(strFormat, mFormatGG)
    End If
    If obj型 Is GetType(Short) Then
      Return DirectCast(numValue, Short).ToString(strFormat, mFormatGG)
    End If

    If obj型 Is GetType(Double) Then
      Return DirectCast(numValue, Double).ToString(strFormat, mFormatGG)
    End If
    If obj型 Is GetType(Decimal) Then
      Return DirectCast(numValue, Decimal).ToString(strFormat, mFormatGG)
    End If
    If obj型 Is GetType(Single) Then
      Return DirectCast(numValue, Single).ToString(strFormat, mFormatGG)
    End If

    If obj型 Is GetType(Byte) Then
      Return DirectCast(numValue, Byte).ToString(strFormat, mFormatGG)
    End If
    If obj型 Is GetType(SByte) Then
      Return DirectCast(numValue, SByte).ToString(strFormat, mFormatGG)
    End If

    Return numValue.ToString
  End Function
End Class
