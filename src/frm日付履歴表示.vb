''' <summary>世帯の給付情報の処理履歴（各日付の移り変わり）。</summary>
Public Class frm日付履歴表示
    Inherits frm一覧選択ベース

    Public Sub New(ByVal int種別コード As Integer, ByVal int国籍区分 As Integer, ByVal lng世帯コード As Long)
        Me.Text = "日付履歴"
        btnOK.Visible = False
        ' The base list shows the date history rows for this type code and household code.
        ShowRecordset(gobjHistory.SelectHistoryProvision(int種別コード, lng世帯コード))
    End Sub
End Class
