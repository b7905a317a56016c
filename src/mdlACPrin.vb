Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions

'ADO使用の印刷用関数群: 印刷用作業ファイル(給付金印刷.mdb)への接続と Access による帳票印刷
Public Module mdlACPrin

    Public Structure KYUUFU_DATA
        Dim 種別コード, 国籍区分, 給付額区分, 辞退フラグ As Integer
        Dim 世帯コード, 代表者番号, 支給番号, 給付額計 As Long
        Dim 振込み日, 振込予定日, 審査日, 支給方法区分, 金融機関名, 支店名, 口座種類コード, 口座番号, 口座名義人カナ As String
        Dim 氏名, 生年月日, 続柄コード, 続柄名, 郵便番号, 住所１, 住所２ As String
    End Structure

    Public pKyuufuData() As KYUUFU_DATA
    Public gConElect As ADODB.Connection
    Public mDBEdit As String

    '作業ファイルの名前(拡張子なし): custom フォルダに原本があればそちら
    Private Function 作業ファイル() As String
        ' Returns a path without extension that callers finish with .mdb or .org; a 給付金印刷.org in
        ' the custom folder moves the whole working pair there.
        If Dir(My.Application.Info.DirectoryPath & "\custom\給付金印刷.org", vbNormal) <> "" Then Return My.Application.Info.DirectoryPath & "\custom\給付金印刷"
        Return My.Application.Info.DirectoryPath & "\給付金印刷"
    End Function

    Private Function 接続(ByVal strMDB As String) As ADODB.Connection
        Dim con As New ADODB.Connection
        con.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strMDB.Replace("\"c, IO.Path.DirectorySeparatorChar))
        Return con
    End Function

    Public Function OpenDataBase() As Boolean
        Try
            gConElect = 接続(作業ファイル() & ".mdb")
            Return True
        Catch ex As Exception
            メッセージ表示_エラー("印刷用データベースに接続できませんでした" & vbCrLf & ex.Message, "印刷")
            Return False
        End Try
    End Function

    Public Sub CloseDataBase()
        If gConElect IsNot Nothing Then gConElect.Close()
        gConElect = Nothing
    End Sub

    '設定(Set1=0 印刷/1 プレビュー, Set2=帳票名)の帳票を Access で出力する
    Public Sub ExecProc(ByVal strMDB As String, ByVal strTitle As String)
        Try
            Dim con As ADODB.Connection = 接続(strMDB)
            Dim rs As ADODB.Recordset = con.Execute("SELECT Set1, Set2 FROM 設定")
            ' Only the first row of 設定 is read; an empty table fails here and is reported by the
            ' catch like any other error.
            Dim strMode As String = CStr(rs.Fields("Set1").Value), strReport As String = CStr(rs.Fields("Set2").Value)
            con.Close()
            Dim ac As New Access.Application
            ac.OpenCurrentDatabase(strMDB.Replace("\"c, IO.Path.DirectorySeparatorChar))
            ' Set1 "1" opens a preview; any other value uses acViewNormal, which sends the report
            ' straight to the printer.
            ac.DoCmd.OpenReport(strReport, If(strMode = "1", Access.AcView.acViewPreview, Access.AcView.acViewNormal))
            ac.Quit()
        Catch ex As Exception
            メッセージ表示_エラー("帳票の出力でエラーが発生しました" & vbCrLf & ex.Message, strTitle)
        End Try
    End Sub

    Public Sub SetPrintSetting(ByVal strMode As String, ByVal strReport As String, ByVal strTitle As String)
        Try
            Dim con As ADODB.Connection = 接続(作業ファイル() & ".mdb")
            ' Updates every row of 設定 in the working file. ExecProc reads the file it is given, so
            ' PrintLabel's strMDB must name that same file for these settings to apply.
            con.Execute("UPDATE 設定 SET Set1 = '" & strMode & "', Set2 = '" & strReport & "'")
            con.Close()
        Catch ex As Exception
            メッセージ表示_エラー("印刷設定の書込みでエラーが発生しました" & vbCrLf & ex.Message, strTitle)
        End Try
    End Sub

    Public Sub PrintLabel(ByVal strMode As String, ByVal strMDB As String, ByVal strReport As String, ByVal strTitle As String)
        SetPrintSetting(strMode, strReport, strTitle)
        ExecProc(strMDB & ".mdb", strTitle)
    End Sub

    '送付用封筒ラベル: data = バーコード, 氏名, カナ氏名, 生年月日と性別, 郵便番号, 住所1, 住所2
    Public Function PrintSendLabel(ByVal data() As String, ByVal strMode As String, ByVal strReport As String) As Boolean
        Dim strMDB As String = 作業ファイル()
        ' The .mdb is rebuilt from the .org each time, so no rows from an earlier print remain
        ' when Access runs.
        If Dir(strMDB & ".mdb", vbNormal) <> "" Then Kill(strMDB & ".mdb")
        FileCopy(strMDB & ".org", strMDB & ".mdb")
        If Not OpenDataBase() Then Return False
        Try
            gConElect.Execute("INSERT INTO 設定 (Set1,Set2,Set3) VALUES ('" & strMode & "','" & strReport & "','')")
            ' Quotes in the label values are doubled. The array must hold exactly seven values in
            ' this column order, and a Nothing value is written as ''.
            gConElect.Execute("INSERT INTO ラベル (バーコード,氏名,カナ氏名,生年月日,郵便番号,住所1,住所2) VALUES ('" & String.Join("','", data.Select(Function(s) If(s, "").Replace("'", "''"))) & "')")
        Catch ex As Exception
            メッセージ表示_エラー("印刷情報書込時(MDB)にエラーが発生しました" & vbCrLf & ex.Message, "送付用ラベル")
            Return False
        Finally
            CloseDataBase()
        End Try
        ' ExecProc shows its own errors and returns nothing, so True means only that the data was
        ' written.
        ExecProc(strMDB & ".mdb", "送付用ラベル")
        Return True
    End Function

    '郵便カスタマバーコード: 郵便番号7桁と住所表示番号(最大13字)をCC4で20字に埋め、チェックデジットと開始/停止コードを付ける
    Public Function CBar処理(ByVal 郵便番号 As String, ByVal 住所 As String, ByVal 住所2 As String) As String
        Const 記号 As String = "0123456789-abcdefgh"    '値0-9,ハイフン10,CC1-CC8 11-18
        ' Kanji numerals become digits, the text is narrowed and uppercased, and each run of
        ' digits or single letter is joined with hyphens: 三丁目5番2号 gives 3-5-2.
        Dim strNo As String = String.Join("-", Regex.Matches(StrConv(漢数字変換(住所 & 住所2), VbStrConv.Narrow).ToUpper(), "[0-9]+|[A-Z]").Cast(Of Match).Select(Function(m) m.Value))
        Dim sb As New System.Text.StringBuilder(StrConv(郵便番号, VbStrConv.Narrow).Replace("-", ""))
        For Each c As Char In strNo
            ' A letter becomes two symbols, a CC symbol for its group of ten and then a digit: A
            ' gives a0, K gives b0, Z gives c5.
            If c >= "A"c Then
                Dim n As Integer = AscW(c) - AscW("A"c)
                sb.Append(記号(11 + n \ 10)).Append(記号(n Mod 10))
            Else
                sb.Append(c)
            End If
        Next
        Dim s As String = sb.ToString()
        ' The symbols are cut or filled with CC4 (d, value 14) to exactly 20.
        s = If(s.Length > 20, s.Substring(0, 20), s.PadRight(20, "d"c))
        Dim sum As Integer = s.Sum(Function(ch) 記号.IndexOf(ch))
        ' The check symbol brings the total to a multiple of 19. For example, postcode 123-4567
        ' with 3-5-2 sums to 58, plus 8×14=112, giving 170; 170 mod 19 is 18, so the check is 1
        ' and the result is [12345673-5-2dddddddd1].
        Return "[" & s & 記号((19 - sum Mod 19) Mod 19) & "]"
    End Function

    '住所の丁目の漢数字を算用数字にする
    Public Function RepChouNo(ByVal 住所 As String) As String
        Return Regex.Replace(住所, "[一二三四五六七八九十〇]+(?=丁目)", Function(m) 漢数字変換(m.Value))
    End Function

    Private Function 漢数字変換(ByVal str As String) As String
        ' Without 十, each numeral maps to one digit (三五 gives 35). With 十, an empty tens part
        ' counts as 1 and an empty units part as 0, so 十 is 10 and 二十三 is 23; 百 and larger units
        ' are not matched.
        Return Regex.Replace(str, "[一二三四五六七八九〇]?十[一二三四五六七八九]?|[一二三四五六七八九〇]+", Function(m)
                                                                                   Dim v As String = m.Value
                                                                                   If Not v.Contains("十") Then Return String.Concat(v.Select(Function(c) "〇一二三四五六七八九".IndexOf(c).ToString()))
                                                                                   Dim a() As String = v.Split("十"c)
                                                                                   Return (If(a(0) = "", 1, "〇一二三四五六七八九".IndexOf(a(0))) * 10 + If(a(1) = "", 0, "〇一二三四五六七八九".IndexOf(a(1)))).ToString()
                                                                               End Function)
    End Function

    '基準日時点の満年齢
    Public Function 年齢計算(ByVal 基準日 As String, ByVal 生年月日 As String) As String
        Dim d基準 As Date, d生年 As Date
        If Not C日付.TryParse(基準日, d基準) OrElse Not C日付.TryParse(生年月日, d生年) Then Return ""
        Dim n As Integer = d基準.Year - d生年.Year
        ' One is taken off while the birthday in the reference year is still ahead, so the day
        ' before the 24th birthday gives 23; a 29 February birth counts from 28 February in other
        ' years, as AddYears does.
        If d基準 < d生年.AddYears(n) Then n -= 1
        Return n.ToString()
    End Function

End Module
