''' <summary>
''' 振込データの出力画面: 口座情報登録日が期間内の口座情報入力済みの世帯のうち、削除されていない口座へ振り込む世帯の振込データを書き、
''' 振込データ作成済み(状態フラグ 7)として振込み日・振込み予定日に振込予定日を記録する。
''' </summary>
Public Class frm振込データ出力
    Inherits frm一覧印刷ベース

    Friend txt振込予定日 As New TextBox
    ''' <summary>
    ''' 出力前 sets this value and 書き出し records it, so 出力前 must succeed first.
    ''' </summary>
    Private d振込予定日 As Date

    Public Sub New()
        MyBase.New("振込データ出力", "口座情報登録日", ProgressCode.口座登録P)
        cmdSave.Text = "振込データ出力"
        pnl条件.Controls.AddRange(New Control() {New Label With {.Text = "振込予定日", .AutoSize = True}, txt振込予定日})
    End Sub

    Protected Overrides Function 抽出SQL(値 As List(Of Object)) As String
        ' 世帯コード and 国籍区分 come first because 書き出し drops the first two columns from the CSV.
        Return "SELECT a.世帯コード, a.国籍区分, b.金融機関コード, b.支店コード, b.口座種類コード, b.口座番号, b.口座名義人カナ, a.給付額計" &
               " FROM 定額給付情報 a INNER JOIN 振込情報 b ON a.世帯コード = b.世帯コード AND a.種別コード = b.種別コード AND a.国籍区分 = b.国籍区分" &
               抽出条件(値) & " AND b.支給方法区分 IN ('1','2') AND (b.削除フラグ = '0' OR b.削除フラグ IS NULL) ORDER BY b.金融機関コード, b.支店コード, a.世帯コード"
    End Function

    Protected Overrides Function 出力前(pMode As Integer) As Boolean
        ' Only mode 2, the data output, checks the planned date. Every other mode passes.
        If pMode <> 2 Then Return True
        If Not C日付.TryParse(txt振込予定日.Text.Trim, d振込予定日) Then
            ShowErrorMessageCommon("入力された日付が正しくありません", "振込データ出力", MessageBoxIcon.Hand)
            Return False
        End If
        ' Now includes the time, so today's date, whose time is midnight, fails and the earliest
        ' accepted date is tomorrow.
        If d振込予定日 <= Now() Then
            ShowErrorMessageCommon("振込予定日は今日より後の日付を指定してください", "振込データ出力", MessageBoxIcon.Hand)
            Return False
        End If
        Return True
    End Function

    Protected Overrides Sub 書き出し(tbl As DataTable, pMode As Integer)
        If pMode <> 2 Then MyBase.書き出し(tbl, pMode) : Return
        Dim strTemp As String = IO.Path.GetTempFileName()
        ' Each row becomes one line of its remaining values joined by commas, with no quoting,
        ' written in Shift_JIS.
        IO.File.WriteAllLines(strTemp, tbl.Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray.Skip(2))), System.Text.Encoding.GetEncoding("shift_jis"))
        ' When the save is not completed, the method returns before 記録, so no status or date is
        ' changed.
        If Not ファイル保存(strTemp, "振込データ.csv", "CSVファイル(*.csv)|*.csv") Then Return
        記録(tbl, "状態フラグ = ?, 振込み日 = ?, 振込み予定日 = ?", CInt(ProgressCode.振込データ作成P), d振込予定日, d振込予定日)
    End Sub
End Class
