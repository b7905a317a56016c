' Temporary: the given screens the menu opens, until their own files come into the build.
Public Class frm個別受付
    Inherits frm受付系画面ベース
    Public Sub New()
        Me.New(Long.MinValue)
    End Sub
    Public Sub New(ByVal lngPersonNumber As Long)
    End Sub
    Public WriteOnly Property FormNameText() As String
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property
End Class
Public Class frm個人不支給 : Inherits frm個別受付 : End Class
Public Class frm引換券発送 : Inherits frm個別受付 : End Class
Public Class frm引換券未発送 : Inherits frm個別受付 : End Class
Public Class frm申請書印刷 : Inherits frm受付系画面ベース : End Class
Public Class frm交付決定書印刷 : Inherits frm受付系画面ベース : End Class
Public Class frm支給状況印刷 : Inherits frm受付系画面ベース : End Class
Public Class frm受付状況詳細印刷 : Inherits frm受付系画面ベース : End Class
Public Class frm受付一括系ベース
    Inherits frm受付系画面ベース
    Public WriteOnly Property FormNameText() As String
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property
End Class
Public Class frm受付一括更新
    Inherits frm受付一括系ベース
    Public IMGList As String()
    Public ACCFolder As String
    Public ORGFolder As String
End Class
Public Class frmメモ登録一括 : Inherits frm受付一括更新 : End Class
Public Class frm引換券発送済一括更新 : Inherits frm受付一括系ベース : End Class
Public Class frm引換券返戻一括 : Inherits frm引換券発送済一括更新 : End Class
Public Class frm引換券未発送一括 : Inherits frm引換券発送済一括更新 : End Class
Public Class frm給付情報更新ベース : Inherits frm受付一括系ベース : End Class
