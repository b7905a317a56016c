''' <summary>
''' The calendar button beside a date box: a plain Button. The screen that holds it opens frmカレンダー
''' from its Click (ChooseDate of frm受付系画面ベース).
''' </summary>
Public Class ButtonCalendar
    Inherits Button
End Class
