''' <summary>
''' A label that the screens' clear routines leave as it is.
''' </summary>
Public Class LabelNoClear
    Inherits Label
End Class
