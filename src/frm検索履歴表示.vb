''' <summary>利用者が個別受付で表示した世帯の履歴（新しい順）。Tag に選んだバーコード。</summary>
Public Class frm検索履歴表示
    Inherits frm一覧選択ベース

    Public Sub New(ByVal strUserID As String)
        Me.Text = "検索履歴"
        Dim rs As ADODB.Recordset = Nothing
        ' Lists at most the 100 newest entries for strUserID. Each entry is joined on type,
        ' nationality and household codes to get its barcode. The list is filled only when
        ' RsSelect returns True.
        If gobjDB.RsSelect("SELECT TOP 100 d.[バーコード],h.[処理日時],h.[代表者氏名],h.[画面名] FROM " & gobjDBRelate.TableAccept("検索表示履歴_個別受付") & " h INNER JOIN " & gobjDBRelate.TableAccept("定額給付情報") &
                           " d ON d.[種別コード]=h.[種別コード] AND d.[国籍区分]=h.[国籍区分] AND d.[世帯コード]=h.[世帯コード] WHERE h.[ユーザーID]=? ORDER BY h.[処理日時] DESC", rs, 60, strUserID) Then ShowRecordset(rs)
    End Sub
End Class
