''' <summary>
''' The calendar button beside a date box; its Click handler opens frmカレンダー.
''' </summary>
Public Class ButtonCalendar
    Inherits Button
End Class
