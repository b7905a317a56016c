''' <summary>受付状況一覧の印刷画面: 選んだ状態の世帯を、その状態になった日が期間内のもので一覧にする。</summary>
Public Class frm受付状況印刷
    Inherits frm一覧印刷ベース

    Public Sub New()
        ' Passes the list title, the date heading and the progress codes offered for selection.
        MyBase.New("受付状況一覧", "受付日", ProgressCode.受付P, ProgressCode.審査P, ProgressCode.口座登録P, ProgressCode.振込データ作成P, ProgressCode.振込P, ProgressCode.引換券発送)
    End Sub
End Class
