''' <summary>
''' A page of TabMainMenu: a scrollable panel holding the menu buttons, with the text and the
''' images of its tab button.
''' </summary>
Public Class TabMainMenuPage
    Inherits Panel

    Public Property TabText As String = ""
    Public Property Selected As Boolean
    Public Property AreaLocation As Point
    Public Property ButtonAlign As TabMainMenu.ButtonAlignment
    Public Property ButtonMargin As Integer
    Public Property ButtonCheckedBackImage As Image
    Public Property ButtonUnCheckedBackImage As Image
    Public Property ButtonCheckedBackImageLayout As ImageLayout = ImageLayout.Tile
    Public Property ButtonUnCheckedBackImageLayout As ImageLayout = ImageLayout.Tile

End Class
