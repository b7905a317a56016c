''' <summary>受付状況一覧の印刷画面: 選んだ状態の世帯を、その状態になった日が期間内のもので一覧にする。</summary>
Public Class frm受付状況印刷
    Inherits frm一覧印刷ベース

    Public Sub New()
        MyBase.New("受付状況一覧", "受付日", 4, 5, 6, 7, 8, 50)
    End Sub
End Class
