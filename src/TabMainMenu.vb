''' <summary>
''' The main menu's tab control: its TabMainMenuPage children are the pages, one tab button per
''' page (TabText on the page's checked or unchecked image) is drawn in the button area, and only
''' the selected page is shown.
''' </summary>
Public Class TabMainMenu
    Inherits Panel

    Public Enum ButtonAlignment
        LeftTop
    End Enum

    Private Const cDefaultButtonHeight As Integer = 40
    Private mSelectedIndex As Integer

    Public Property TabButtonAlign As ButtonAlignment

    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Public Property SelectedIndex As Integer
        Get
            Return mSelectedIndex
        End Get
        Set(value As Integer)
            mSelectedIndex = value
            For i As Integer = 0 To Controls.Count - 1
                Dim page As TabMainMenuPage = TryCast(Controls(i), TabMainMenuPage)
                If page IsNot Nothing Then
                    page.Selected = (i = value)
                    page.Visible = page.Selected
                End If
            Next
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
        MyBase.OnControlAdded(e)
        SelectedIndex = mSelectedIndex
    End Sub

    ' Tab buttons run down from the page's AreaLocation, ButtonMargin apart, each as large as the
    ' page's unchecked image (without one: as wide as the space left of the page).
    Private Function GetButtonBounds(index As Integer) As Rectangle
        Dim page As TabMainMenuPage = DirectCast(Controls(index), TabMainMenuPage)
        Dim size As Size = If(page.ButtonUnCheckedBackImage Is Nothing,
                              New Size(page.Left - page.AreaLocation.X - page.ButtonMargin * 2, cDefaultButtonHeight),
                              page.ButtonUnCheckedBackImage.Size)
        Return New Rectangle(page.AreaLocation.X + page.ButtonMargin,
                             page.AreaLocation.Y + page.ButtonMargin + index * (size.Height + page.ButtonMargin), size.Width, size.Height)
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        For i As Integer = 0 To Controls.Count - 1
            Dim page As TabMainMenuPage = TryCast(Controls(i), TabMainMenuPage)
            If page Is Nothing Then Continue For
            Dim rect As Rectangle = GetButtonBounds(i)
            Dim img As Image = If(page.Selected, page.ButtonCheckedBackImage, page.ButtonUnCheckedBackImage)
            Dim layout As ImageLayout = If(page.Selected, page.ButtonCheckedBackImageLayout, page.ButtonUnCheckedBackImageLayout)
            If img IsNot Nothing Then
                If layout = ImageLayout.Stretch Then e.Graphics.DrawImage(img, rect) Else e.Graphics.DrawImage(img, rect.Location)
            Else
                ControlPaint.DrawButton(e.Graphics, rect, If(page.Selected, ButtonState.Pushed, ButtonState.Normal))
            End If
            TextRenderer.DrawText(e.Graphics, page.TabText, Font, rect, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        Next
    End Sub

    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        For i As Integer = 0 To Controls.Count - 1
            If TypeOf Controls(i) Is TabMainMenuPage AndAlso GetButtonBounds(i).Contains(e.Location) Then
                SelectedIndex = i
                Exit For
            End If
        Next
        MyBase.OnMouseClick(e)
    End Sub

End Class
