''' <summary>
''' A text box that takes the digits 0-9 only; control keys (Backspace, Ctrl+C, ...) pass.
''' </summary>
Public Class TextBoxNumber
    Inherits TextBox

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        If Not Char.IsControl(e.KeyChar) AndAlso (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) Then e.Handled = True
        MyBase.OnKeyPress(e)
    End Sub

End Class
