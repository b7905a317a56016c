''' <summary>
''' 画像受付の画面。受付一括と同じく一覧に集めた世帯を受付済にします。
''' </summary>
Public Class frm画像受付
    Inherits frm受付一括更新

    Public Sub New()
        MyBase.New()
        Me.Text = "画像受付"
        ' Set after the caption so the form name repeats it.
        FormNameText = Me.Text
    End Sub
End Class
