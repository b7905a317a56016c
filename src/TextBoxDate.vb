''' <summary>
''' Date entry box: on leaving, a date that C日付.TryParse reads (Western or 和暦) is rewritten as
''' 和暦 "gy年M月d日"; other text is left for the screen's own check.
''' </summary>
Public Class TextBoxDate
    Inherits TextBox

    Protected Overrides Sub OnLeave(e As EventArgs)
        Dim d As DateTime
        If Text.Trim <> "" AndAlso C日付.TryParse(Text.Trim, d) Then Text = C日付.和暦変換(d, C日付.書式_和暦年月日)
        MyBase.OnLeave(e)
    End Sub

End Class
