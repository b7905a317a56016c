''' <summary>
''' Radio button (shown as a button) that takes CheckedBackgroundImage and CheckedForeColor while
''' checked and gets its own image and colour back when unchecked.
''' </summary>
Public Class ImageRadioButton
    Inherits RadioButton

    Public Property CheckedBackgroundImage As Image
    Public Property CheckedForeColor As Color

    Private mBackImage As Image
    Private mForeColor As Color
    Private mSaved As Boolean

    Protected Overrides Sub OnCheckedChanged(e As EventArgs)
        If Checked Then
            mBackImage = BackgroundImage
            mForeColor = ForeColor
            mSaved = True
            If CheckedBackgroundImage IsNot Nothing Then BackgroundImage = CheckedBackgroundImage
            If Not CheckedForeColor.IsEmpty Then ForeColor = CheckedForeColor
        ElseIf mSaved Then
            BackgroundImage = mBackImage
            ForeColor = mForeColor
            mSaved = False
        End If
        MyBase.OnCheckedChanged(e)
    End Sub

End Class
