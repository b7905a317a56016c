''' <summary>氏名・カナ・生年月日・宛名番号で給付情報を探します。OK のとき ResultData に該当者。</summary>
Public Class frm詳細検索
    Inherits frmベース

    ''' <summary>
    ''' The boxes are, in order, name, kana, birth date and number, and the Key properties read them
    ''' by index.
    ''' </summary>
    Private ReadOnly txtKeys() As TextBox = {New TextBox, New TextBox, New TextBox, New TextBox}
    Private WithEvents btnSearch As New Button With {.Text = "検索", .Dock = DockStyle.Bottom}
    ''' <summary>
    ''' Set only when a search finds 1 to 100 rows, at the same time as DialogResult becomes OK.
    ''' </summary>
    Public ResultData As SearchListData()

    Public Sub New(ByVal bolUseMemo As Boolean)
        Me.Text = "詳細検索"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(400, 220)
        ' With two columns, each label and its box fill one row.
        Dim tbl As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2}
        Dim names() As String = {"氏名", "カナ氏名", "生年月日", "宛名番号"}
        For i As Integer = 0 To 3
            tbl.Controls.Add(New Label With {.Text = names(i), .AutoSize = True})
            txtKeys(i).Width = 240
            tbl.Controls.Add(txtKeys(i))
        Next
        Me.Controls.Add(tbl)
        Me.Controls.Add(btnSearch)
        Me.AcceptButton = btnSearch
    End Sub

    Public Property Key漢字氏名() As String
        Get
            Return txtKeys(0).Text.Trim
        End Get
        Set(ByVal value As String)
            txtKeys(0).Text = value
        End Set
    End Property

    Public Property Keyカナ氏名() As String
        Get
            Return txtKeys(1).Text.Trim
        End Get
        Set(ByVal value As String)
            txtKeys(1).Text = value
        End Set
    End Property

    Public Property Key生年月日() As String
        Get
            Return txtKeys(2).Text.Trim
        End Get
        Set(ByVal value As String)
            txtKeys(2).Text = value
        End Set
    End Property

    Public Property Key個人番号() As String
        Get
            Return txtKeys(3).Text.Trim
        End Get
        Set(ByVal value As String)
            txtKeys(3).Text = value
        End Set
    End Property

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Dim d As Date
        Dim lngNo As Long
        ' Joining the four trimmed keys gives an empty string only when all of them are blank.
        If Key漢字氏名 & Keyカナ氏名 & Key生年月日 & Key個人番号 = "" Then
            ShowErrorMessageInput("検索条件を入力してください。")
            Return
        End If
        ' A birth date is parsed only when given, and the parsed value is used for the query
        ' below.
        If Key生年月日 <> "" AndAlso Not C日付.TryParse(Key生年月日, d) Then
            ShowErrorMessageInput("生年月日に日付として使用できない値が入力されています。")
            Return
        End If
        ' A blank number leaves lngNo at 0, which the query reads as no condition.
        If Key個人番号 <> "" AndAlso Not Long.TryParse(Key個人番号, lngNo) Then
            ShowErrorMessageInput("宛名番号に数値として使用できない値が入力されています。")
            Return
        End If
        Dim rs As ADODB.Recordset = Nothing
        ' TOP 101 lets the code tell more than 100 hits from exactly 100, and each "(?='' OR ...)"
        ' or "(?=0 OR ...)" group drops its condition when its key is blank.
        Dim strSQL As String = "SELECT TOP 101 d.[バーコード],d.[支給番号],p.[漢字氏名],p.[カナ氏名],p.[生年月日],v.[翻訳１]AS[性別S] FROM " &
            gobjDBRelate.TableAccept("定額給付情報") & " d INNER JOIN " & gobjDBRelate.TableRecipient("個人情報") & " p ON d.[世帯コード]=p.[世帯コード] LEFT JOIN " &
            gobjDBRelate.TableAccept("v項目名_性別") & " v ON p.[性別]=v.[キー１] WHERE d.[種別コード]=? AND d.[状態フラグ]<90" &
            " AND (?='' OR p.[漢字氏名] LIKE ? OR p.[通称名漢字] LIKE ?) AND (?='' OR p.[カナ氏名] LIKE ? OR p.[通称名カナ] LIKE ?) AND (?='' OR p.[生年月日]=?) AND (?=0 OR p.[個人番号]=?) ORDER BY p.[カナ氏名]"
        ' Wrapping in % makes a partial match against both the real and the alias kanji name.
        Dim kanji As String = "%" & Key漢字氏名 & "%"
        ' Kana is turned into half-width katakana before matching, so "やまだ" and "ヤマダ" both search
        ' for "ﾔﾏﾀﾞ".
        Dim kana As String = "%" & StrConv(Keyカナ氏名, VbStrConv.Narrow Or VbStrConv.Katakana) & "%"
        ' The parsed date is compared as yyyyMMdd text, so 1 April 1980 becomes "19800401".
        Dim bd As String = If(Key生年月日 = "", "", d.ToString("yyyyMMdd"))
        ' The values follow the placeholders in order: mode, then for each key its raw value for
        ' the blank test followed by its match values.
        If Not gobjDB.RsSelect(strSQL, rs, 60, gSystemMode, Key漢字氏名, kanji, kanji, Keyカナ氏名, kana, kana, bd, bd, lngNo, lngNo) Then
            ShowErrorMessageDB("検索中にエラーが発生しました。", gobjDB.エラー内容)
            Return
        End If
        Dim list As New List(Of SearchListData)
        Do Until rs.EOF
            Dim item As New SearchListData
            item.バーコードS = gobjDBRelate.GetDBString(rs.Fields("バーコード").Value)
            item.支給番号S = gobjDBRelate.GetDBString(rs.Fields("支給番号").Value)
            item.漢字氏名S = gobjDBRelate.GetDBString(rs.Fields("漢字氏名").Value)
            item.カナ氏名S = gobjDBRelate.GetDBString(rs.Fields("カナ氏名").Value)
            ' The stored yyyyMMdd value is shown in era form by "ggy年M月d日".
            item.生年月日表記S = C日付.日付変換(gobjDBRelate.GetDBString(rs.Fields("生年月日").Value), "yyyyMMdd", "ggy年M月d日")
            item.性別表記S = gobjDBRelate.GetDBString(rs.Fields("性別S").Value)
            list.Add(item)
            rs.MoveNext()
        Loop
        rs.Close()
        ' Zero rows or the 101st row only show a message and keep the dialog open; otherwise
        ' setting DialogResult closes it with the results.
        If list.Count = 0 Then
            ShowErrorMessageCommon("該当する情報がありません。", Me.Text)
        ElseIf list.Count > 100 Then
            ShowErrorMessageCommon("該当する情報が 100件以上存在します。" & vbCrLf & "検索条件を確認してください。", Me.Text)
        Else
            ResultData = list.ToArray
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
End Class
