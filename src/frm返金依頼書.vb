''' <summary>返金依頼書 の印刷画面: 返金対象に登録された世帯への返金依頼書。</summary>
Public Class frm返金依頼書
    Inherits frm通知書印刷ベース

    Public Sub New()
        ' Passes the title, the refund-target state and the send-date column name.
        MyBase.New("返金依頼書", ProgressCode.返金対象P, "返金依頼書発送日")
    End Sub
End Class
