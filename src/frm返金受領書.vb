''' <summary>返金受領書 の印刷画面: 返金を受けた世帯への返金受領書。</summary>
Public Class frm返金受領書
    Inherits frm通知書印刷ベース

    Public Sub New()
        ' Passes the title, the refunded state and the send-date column name.
        MyBase.New("返金受領書", ProgressCode.返金済P, "返金受領書発送日")
    End Sub
End Class
