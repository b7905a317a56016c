''' <summary>
''' Menu button whose background image follows Enabled: BackEnabledImage when enabled,
''' BackDisabledImage when disabled.
''' </summary>
Public Class ButtonMainMenu
    Inherits Button

    Public Property BackEnabledImage As Image
    Public Property BackDisabledImage As Image
    Public Property BackEnabledImageLayout As ImageLayout = ImageLayout.Tile
    Public Property BackDisabledImageLayout As ImageLayout = ImageLayout.Tile

    ''' <summary>
    ''' Images are swapped only when Enabled changes, so setting the image properties alone leaves
    ''' BackgroundImage as it was.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        If Enabled Then
            BackgroundImage = BackEnabledImage
            BackgroundImageLayout = BackEnabledImageLayout
        Else
            BackgroundImage = BackDisabledImage
            BackgroundImageLayout = BackDisabledImageLayout
        End If
        ' The base call comes after the swap, so EnabledChanged handlers already see the new
        ' image.
        MyBase.OnEnabledChanged(e)
    End Sub

End Class
