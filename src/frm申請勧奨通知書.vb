''' <summary>申請勧奨通知書 の印刷画面: 申請書を発送して期間内に受付のない世帯への申請勧奨通知書。</summary>
Public Class frm申請勧奨通知書
    Inherits frm通知書印刷ベース

    Public Sub New()
        ' Targets households at 申請書発送済 and passes the column name 勧奨通知送付日.
        MyBase.New("申請勧奨通知書", ProgressCode.申請書発送済, "勧奨通知送付日")
    End Sub
End Class
