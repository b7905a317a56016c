''' <summary>
''' Display-only text (not a Label, so the screens can tell it apart) with a border, a
''' ContentAlignment like a label's, and Copy() to put its text on the clipboard.
''' </summary>
Public Class ReadonlyText
    Inherits Control

    ''' <summary>
    ''' TopLeft adds no flags in OnPaint, because TextFormatFlags.Left and Top are zero.
    ''' </summary>
    Private mTextAlign As ContentAlignment = ContentAlignment.TopLeft
    Private mBorderStyle As BorderStyle = BorderStyle.None

    Public Sub New()
        ' ResizeRedraw makes a size change repaint, so wrapping and alignment are recomputed. The
        ' other two styles allow a Transparent BackColor and reduce flicker.
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Public Property TextAlign As ContentAlignment
        Get
            Return mTextAlign
        End Get
        Set(value As ContentAlignment)
            mTextAlign = value
            ' The new alignment only takes effect on the next paint, so a repaint is queued.
            Invalidate()
        End Set
    End Property

    Public Property BorderStyle As BorderStyle
        Get
            Return mBorderStyle
        End Get
        Set(value As BorderStyle)
            mBorderStyle = value
            Invalidate()
        End Set
    End Property

    Public Sub Copy()
        ' Clipboard.SetText rejects an empty string, so copying an empty control does nothing.
        If Text <> "" Then Clipboard.SetText(Text)
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        ' Control does not repaint when its text changes, so without this the old text would stay
        ' on screen.
        Invalidate()
        MyBase.OnTextChanged(e)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim flags As TextFormatFlags = TextFormatFlags.WordBreak
        ' Horizontal and vertical flags are picked separately and combined. For example,
        ' MiddleRight gives WordBreak, Right and VerticalCenter.
        Select Case mTextAlign
            Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                flags = flags Or TextFormatFlags.HorizontalCenter
            Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                flags = flags Or TextFormatFlags.Right
        End Select
        Select Case mTextAlign
            Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                flags = flags Or TextFormatFlags.VerticalCenter
            Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                flags = flags Or TextFormatFlags.Bottom
        End Select
        ' A disabled control draws its text in the system grey instead of ForeColor.
        TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, If(Enabled, ForeColor, SystemColors.GrayText), flags)
        ' The border is drawn after the text, so text reaching the edge cannot overwrite it.
        Select Case mBorderStyle
            Case BorderStyle.FixedSingle
                ControlPaint.DrawBorder(e.Graphics, ClientRectangle, Color.Black, ButtonBorderStyle.Solid)
            Case BorderStyle.Fixed3D
                ControlPaint.DrawBorder3D(e.Graphics, ClientRectangle, Border3DStyle.SunkenOuter)
        End Select
    End Sub

End Class
