' Handles bulk memo registration: UpdateData turns every grid row into one MERGE statement keyed
' on system mode, nationality category and household code, and the register button counts update
' targets first, stopping when there are none.
Option Strict Off
Option Explicit On

Public Class frmメモ登録一括

    'メモ登録一括は1件ずつ検索が無い為UpdateData(bSearch)メソッドをオーバーライドしない

    Protected Overrides Function UpdateData(ByRef infInput As frm受付一括系ベース.DataUpdateSetTemp, ByRef infTarget As frm受付一括系ベース.DataInfo) As Boolean


        Dim tblMemo As String = Me.TableMemo("メモ情報")
        Dim strOption As String = ""
        Dim strSQL As String

        Dim drTarget As DataGridViewRow

        'メモ情報テーブルへINSERT
        strSQL = "MERGE " & tblMemo & " AS target"
        strSQL = strSQL & " USING "
        strSQL = strSQL & " ( VALUES "

        ' Each grid row adds one VALUES tuple, comma-separated after the first, so three rows give
        ' (m,a,b),(m,c,d),(m,e,f).
        For i As Integer = 0 To Me.dgv一覧.RowCount - 1
            If i > 0 Then
                strSQL = strSQL & ","
            End If
            drTarget = Me.dgv一覧.Rows(i)
            strSQL = strSQL & "("
            ' gSystemMode fills the 種別コード column, so every tuple carries the same type code.
            strSQL = strSQL & gSystemMode & ","
            strSQL = strSQL & drTarget.Cells("国籍区分").Value & ","
            strSQL = strSQL & drTarget.Cells("世帯コード").Value
            strSQL = strSQL & ")"
        Next
        strSQL = strSQL & ")"
        strSQL = strSQL & " AS source ([種別コード], [国籍区分], [世帯コード])"
        strSQL = strSQL & " ON target.[種別コード] = source.[種別コード] AND target.[国籍区分] = source.[国籍区分] AND target.[世帯コード] = source.[世帯コード] "

        strSQL = strSQL & ""
        strSQL = strSQL & " UPDATE "
        ' An existing memo that is NULL or empty becomes ''; otherwise the memo is kept and two
        ' CHAR(13) plus '' are appended.
        strSQL = strSQL & " SET [メモ] = (CASE WHEN ([メモ] IS NULL OR [メモ] = '') THEN '' "
        strSQL = strSQL & " ELSE [メモ] + CHAR(13) + CHAR(13) + '' END)"

    End Function

    Private Sub btn登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn登録.Click
        Dim lngUpCount As Integer = 0
        Dim lngUpTargetCount As Integer = 0

        ' Both counters are filled by reference from the grid, but only lngUpCount is tested.
        Me.GetUpdateCount(Me.dgv一覧, lngUpCount, lngUpTargetCount)

        '更新対象が１件もない場合
        If lngUpCount <= 0 Then
            Exit Sub
        End If

    End Sub

    Private Sub frmメモ登録一括_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.rdoSearchWayPersonNumber.Visible = False  ' 2017/06/06 要望連番266 UPD
        Me.rdoSearchWayPersonNumber.Enabled = False  ' 2017/06/06 要望連番266 UPD
    End Sub
End Class
