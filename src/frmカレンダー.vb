''' <summary>
''' 日付を選ぶダイアログ。選択日付に初期値を入れて開き、OKで閉じた後の選択日付を読みます。
''' </summary>
Public Class frmカレンダー
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With MaxSelectionCount 1, SelectionStart is the one selected date.
    ''' </summary>
    Private WithEvents calMain As New MonthCalendar With {.MaxSelectionCount = 1, .Location = New Point(8, 8)}
    Private WithEvents btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Private WithEvents btnCancel As New Button With {.Text = "キャンセル", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Text = "カレンダー"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        ' Mono's MonthCalendar draws no day numbers at the default 8.25pt; at 8pt it draws them.
        calMain.Font = New Font(calMain.Font.FontFamily, 8)
        Me.Controls.Add(calMain)
        ' The buttons are placed from calMain's bounds, read after its font has been changed.
        btnOK.Location = New Point(8, calMain.Bottom + 8)
        btnCancel.Location = New Point(btnOK.Right + 8, btnOK.Top)
        Me.Controls.AddRange(New Control() {btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        ' The dialog fits the wider of the calendar and the Cancel button, with an 8-pixel margin.
        Me.ClientSize = New Size(Math.Max(calMain.Right, btnCancel.Right) + 8, btnOK.Bottom + 8)
    End Sub

    Public Property 選択日付() As DateTime
        Get
            ' .Date drops any time part of the selection.
            Return calMain.SelectionStart.Date
        End Get
        Set(ByVal value As DateTime)
            ' SetDate selects this single date and brings its month into view. A value outside the
            ' calendar's MinDate to MaxDate range throws.
            calMain.SetDate(value)
        End Set
    End Property

    Private Sub calMain_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles calMain.DateSelected
        ' Picking a day with the mouse closes the modal dialog as OK, without pressing the button.
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
