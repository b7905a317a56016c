Partial Public Class frm支給状況印刷
    Inherits frm受付系画面ベース

    ''' <summary>
    ''' 総括表の集計元: 受付状況Premium の引換券の状態ごと、受付場所ごとの件数と給付額計。
    ''' 受付場所は支給方法区分 4 の行の支店コードに入る（SetPrintData_Premium）。
    ''' </summary>
    Private Function GetPrintData() As Boolean
        ' Parameters are added in the same order as their ? placeholders appear in the SQL.
        Dim 値 As New List(Of Object)
        Dim 状態 As New List(Of String)
        Dim rs As ADODB.Recordset = Nothing
        ' n is the index of the last summary row in dFuriData, and -1 means none has been made
        ' yet.
        Dim n As Integer = -1
        Dim strSQL As String = "SELECT a.状態フラグ, a.受付場所コード, COUNT(*) AS 件数, SUM(a.給付額計) AS 金額 FROM 定額給付情報 a" & 抽出条件(値)
        mstrエラー内容 = String.Empty
        ' 引換券発送は支給通知書発送日が期間内のもの、返戻・未発送は期間によらない（受付状況詳細印刷と同じ）
        If chk1_3_1.Checked Then
            状態.Add("(a.状態フラグ = 50 AND a.支給通知書発送日 BETWEEN ? AND ?)")
            値.Add(d開始日)
            値.Add(d終了日)
        End If
        If chk1_3_2.Checked Then 状態.Add("a.状態フラグ = 52")
        If chk1_3_3.Checked Then 状態.Add("a.状態フラグ = 51")
        ' ORDER BY 受付場所コード keeps rows for the same place together. The loop depends on this, since
        ' it starts a new summary row only when the place changes from the previous row.
        strSQL &= " AND (" & String.Join(" OR ", 状態.ToArray) & ") GROUP BY a.状態フラグ, a.受付場所コード ORDER BY a.受付場所コード"

        ' 値 holds the 抽出条件 parameters first and then the two dates, matching the order of the
        ' WHERE placeholders and the BETWEEN placeholders.
        If Not gobjDB.RsSelect(strSQL, rs, 60, 値.ToArray) Then
            ErrorMSG = "給付情報が取得できませんでした。"
            mstrエラー内容 = gobjDB.エラー内容
            Return False
        End If
        ' Sizing to -1 gives empty arrays with Length 0, and each row then grows an array by one.
        ReDim dKyuufuData(-1)
        ReDim dFuriData(-1)
        Do Until rs.EOF
            ReDim Preserve dKyuufuData(dKyuufuData.Length)
            With dKyuufuData(dKyuufuData.Length - 1)
                .支給方法区分 = 4
                .状態フラグ = CInt(rs.Fields("状態フラグ").Value)
                .支店コード = CDB.NullToSpace(rs.Fields("受付場所コード").Value).ToString
                .振込件数 = CLng(rs.Fields("件数").Value)
                ' A NULL sum becomes a blank value, which Val turns into 0.
                .振込金額 = CLng(Val(CDB.NullToSpace(rs.Fields("金額").Value)))
                ' 受付場所ごとに総括表の一行
                If n < 0 OrElse dFuriData(n).支店コード <> .支店コード Then
                    ' For places A, A, B in that order, n goes to 0 on the first row, stays 0 on
                    ' the second and becomes 1 on the third.
                    n += 1
                    ReDim Preserve dFuriData(n)
                    dFuriData(n).支給方法区分 = 4
                    dFuriData(n).支店コード = .支店コード
                    ' For method 4 the place name is stored in 銀行名, which SetPrintData copies to
                    ' 金融機関名.
                    dFuriData(n).銀行名 = SetUketuke(.支店コード)
                End If
            End With
            rs.MoveNext()
        Loop
        ' n stays -1 only when the query returned no rows.
        If n < 0 Then
            ErrorMSG = "該当する給付情報がありませんでした。"
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' 明細表: 選んだ状態の世帯を一件ずつ、明細表の抽出基準日（受付日・口座情報登録日・振込日・引換券発送日）が期間内のもの。
    ''' </summary>
    Private Function GetPrintDataMeisai() As Boolean
        Dim 値 As New List(Of Object)
        Dim 状態 As New List(Of String)
        Dim rs As ADODB.Recordset = Nothing
        ' 支給通知書発送日 stays the base date when none of the three options is checked.
        Dim str基準日 As String = "支給通知書発送日"
        Dim strSQL As String
        mstrエラー内容 = String.Empty
        If optType2_1.Checked Then str基準日 = "受付日"
        If optType2_2.Checked Then str基準日 = "口座情報登録日"
        If optType2_3.Checked Then str基準日 = "振込み日"
        If chk1_3_1.Checked Then 状態.Add("50")
        If chk1_3_2.Checked Then 状態.Add("52")
        If chk1_3_3.Checked Then 状態.Add("51")
        ' str基準日 is joined into the SQL as a column name. The LEFT JOINs keep households that have
        ' no account, bank or personal row, and the missing fields are read as blanks.
        strSQL = "SELECT a.支給番号, a.代表者番号, a.世帯コード, a.給付額計, a.状態フラグ, a.口座情報登録日, a.振込み日," &
                 " b.口座種類コード, b.口座番号, b.口座名義人カナ, c.銀行名, c.支店名, d.漢字氏名, d.カナ氏名, d.現住所１, d.現住所２" &
                 " FROM ((定額給付情報 a LEFT JOIN 振込情報 b ON a.世帯コード = b.世帯コード AND a.種別コード = b.種別コード AND a.国籍区分 = b.国籍区分)" &
                 " LEFT JOIN 銀行マスタ c ON b.金融機関コード = CAST(c.銀行コード AS smallint) AND b.支店コード = CAST(c.支店コード AS int))" &
                 " LEFT JOIN " & 受給者ＤＢ物理名 & "個人情報 d ON a.代表者番号 = d.個人番号" & 抽出条件(値) &
                 " AND a.状態フラグ IN (" & String.Join(",", 状態.ToArray) & ") AND a." & str基準日 & " BETWEEN ? AND ? ORDER BY a.世帯コード"
        値.Add(d開始日)
        値.Add(d終了日)

        ' The two dates were added after 抽出条件's parameters because the BETWEEN placeholders come
        ' last.
        If Not gobjDB.RsSelect(strSQL, rs, 60, 値.ToArray) Then
            ErrorMSG = "給付情報が取得できませんでした。"
            mstrエラー内容 = gobjDB.エラー内容
            Return False
        End If
        ReDim dPrintDataMeisai(-1)
        Do Until rs.EOF
            ReDim Preserve dPrintDataMeisai(dPrintDataMeisai.Length)
            With dPrintDataMeisai(dPrintDataMeisai.Length - 1)
                ' Val of the blank that replaces a NULL gives 0, so a missing number prints as 0.
                .支給番号 = CLng(Val(CDB.NullToSpace(rs.Fields("支給番号").Value)))
                .代表者番号 = CLng(Val(CDB.NullToSpace(rs.Fields("代表者番号").Value)))
                .世帯コード = rs.Fields("世帯コード").Value.ToString
                .給付額計 = CLng(Val(CDB.NullToSpace(rs.Fields("給付額計").Value)))
                .支給方法 = SetJoutai(CInt(rs.Fields("状態フラグ").Value))
                .金融機関名 = CDB.NullToSpace(rs.Fields("銀行名").Value).ToString
                .支店名 = CDB.NullToSpace(rs.Fields("支店名").Value).ToString
                ' Codes other than "0" and "1" leave 口座種目 unset.
                Select Case CDB.NullToSpace(rs.Fields("口座種類コード").Value).ToString
                    Case "0" : .口座種目 = "普通"
                    Case "1" : .口座種目 = "当座"
                End Select
                .口座番号 = CDB.NullToSpace(rs.Fields("口座番号").Value).ToString
                .カナ氏名2 = CDB.NullToSpace(rs.Fields("口座名義人カナ").Value).ToString
                .氏名 = CDB.NullToSpace(rs.Fields("漢字氏名").Value).ToString
                .カナ氏名 = CDB.NullToSpace(rs.Fields("カナ氏名").Value).ToString
                .住所 = CDB.NullToSpace(rs.Fields("現住所１").Value).ToString & CDB.NullToSpace(rs.Fields("現住所２").Value).ToString
                .口座情報登録日 = gobjDBRelate.GetDBDate(rs.Fields("口座情報登録日").Value)
                .振込み日 = gobjDBRelate.GetDBDate(rs.Fields("振込み日").Value)
            End With
            rs.MoveNext()
        Loop
        ' An empty result ends with a message and returns False, so no detail sheet is made.
        If dPrintDataMeisai.Length = 0 Then
            ErrorMSG = "該当する給付情報がありませんでした。"
            Return False
        End If
        Return True
    End Function

    ' 総括表と明細表に共通の条件: 種別、支給対象（世帯・外国人登録者）、受付場所（00 は全庁分）
    Private Function 抽出条件(ByVal 値 As List(Of Object)) As String
        値.AddRange(New Object() {gSystemMode, If(chk2_1.Checked, 0, -1), If(chk2_2.Checked, 1, -1)})
        ' An unchecked box supplies -1 in place of 0 or 1. The code "00" is the 全庁分 entry, so this
        ' branch adds no place filter and no extra parameter.
        If dPlace = "00" Then Return " WHERE a.種別コード = ? AND a.国籍区分 IN (?, ?)"
        値.Add(dPlace)
        Return " WHERE a.種別コード = ? AND a.国籍区分 IN (?, ?) AND a.受付場所コード = ?"
    End Function

    Private Function SetUketuke(ByVal str受付場所コード As String) As String
        ' IndexOf returns -1 when the code is not in the list, and the code itself is then shown
        ' in place of a name.
        Dim i As Integer = Array.IndexOf(d受付場所コード, str受付場所コード)
        Return If(i < 0, str受付場所コード, d受付場所名(i))
    End Function

    Private Function SetJoutai(ByVal int状態フラグ As Integer) As String
        Select Case int状態フラグ
            ' The label is the checkbox caption, so the printed state reads the same as the
            ' screen.
            Case ProgressCode.引換券発送 : Return chk1_3_1.Text
            Case ProgressCode.引換券未発送 : Return chk1_3_2.Text
        End Select
        ' Any flag other than the two above, 51 included, gets chk1_3_3's caption.
        Return chk1_3_3.Text
    End Function
End Class
