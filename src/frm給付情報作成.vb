''' <summary>
''' 給付情報作成画面。個人情報に給付対象者がいて給付情報のない世帯の給付情報を作り、給付額計・世帯人数・代表者を計算します。
''' </summary>
Public Class frm給付情報作成
    Inherits frm給付情報全更新

    Public Sub New()
        Me.Text = "給付情報作成"
        ' New records always get a representative, so the option is forced on and locked.
        chk代表者再設定.Checked = True
        chk代表者再設定.Enabled = False
    End Sub

    Protected Overrides Function 更新() As Boolean
        Dim rs As ADODB.Recordset = Nothing
        ' Picks households that have target persons but no record yet for the current type code,
        ' one row per household; MIN chooses one nationality and one personal number, and COUNT
        ' gives the member count.
        If Not gobjDB.RsSelect("SELECT p.[世帯コード],MIN(p.[国籍区分])AS[国籍区分],MIN(p.[個人番号])AS[個人番号],COUNT(*)AS[人数] FROM " & TableRecipient("個人情報") & " p" &
                               " WHERE " & gobjDBRelate.GetSqlWhereTargetPerson(GOVERNMENT_NAME, "p.") &
                               " AND NOT EXISTS(SELECT * FROM " & TableAccept("定額給付情報") & " d WHERE d.[種別コード]=? AND d.[世帯コード]=p.[世帯コード])" &
                               " GROUP BY p.[世帯コード] ORDER BY p.[世帯コード];", rs, 600, gSystemMode) Then
            ShowErrorMessageDB("給付情報を作成する世帯の確認中にエラーが発生しました。", gobjDB.エラー内容)
            Return False
        End If
        Dim bln As Boolean = True
        ' Four parallel lists hold nationality, household code, personal number and progress code,
        ' index by index, in the shape that updateProvision takes.
        Dim lst() As ArrayList = {New ArrayList, New ArrayList, New ArrayList, New ArrayList}
        Dim obj給付情報 As New C給付情報管理
        Do Until rs.EOF
            ' For mode 2, nationality "0" and household 12345, the barcode built below is "3" &
            ' "1" & "00000012345".
            Dim inf As New C給付情報管理.st給付対象世帯情報 With {.世帯コード = GetDBString(rs.Fields("世帯コード").Value), .国籍区分 = GetDBString(rs.Fields("国籍区分").Value),
                .個人番号 = GetDBString(rs.Fields("個人番号").Value), .人数 = GetDBString(rs.Fields("人数").Value)}
            ' バーコード: 種別コード+1、住民(1)/外国人(9)、世帯コード11桁
            inf.バーコード = (gSystemMode + 1).ToString & If(inf.国籍区分 = "0", "1", "9") & inf.世帯コード.PadLeft(11, "0"c)
            If obj給付情報.定額給付情報登録(CType(gSystemMode, cモード), inf) Then
                ' Only households whose record was registered are added, each starting at 申請書発送済.
                lst(0).Add(CInt(inf.国籍区分)) : lst(1).Add(CLng(inf.世帯コード)) : lst(2).Add(CLng(inf.個人番号)) : lst(3).Add(CInt(ProgressCode.申請書発送済))
            Else
                ' A failure is logged against its household and the loop goes on, but the overall
                ' result becomes False.
                bln = False
                writeErrorLog("給付情報の作成中にエラーが発生しました。", obj給付情報.エラー内容, CLng(inf.世帯コード))
            End If
            rs.MoveNext()
        Loop
        ' updateProvision is evaluated first, so the created records are recalculated even when
        ' some registrations failed.
        Return updateProvision(lst(0), lst(1), lst(2), lst(3), True, True) AndAlso bln
    End Function
End Class
