' 仮: 印刷画面・単一工程画面・mdlACPrin の本体が入るまでの最小の代わり
Public Class frm交付決定書印刷
    Inherits frm受付系画面ベース
    Public pバーコード, p支給番号, p国籍区分 As String
    Public p支給区分 As Integer
    Public IsUpdated As Boolean = True
    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        Me.Close()
    End Sub
End Class

Public Class frm申請書印刷
    Inherits frm交付決定書印刷
End Class

Public Class frm口座情報入力
    Inherits frm個別受付
End Class

Public Class frm口座情報入力一般
    Inherits frm口座情報入力
End Class

Public Class frm現金支給
    Inherits frm口座情報入力
End Class

Public Module mdlACPrin
    Public Function PrintSendLabel(ByVal data() As String, ByVal mode As String, ByVal report As String) As Boolean
        Return True
    End Function
End Module
