Imports System.Reflection

''' <summary>
''' Drives screens as a user does: answers the message boxes that open while a click runs.
''' </summary>
Public Module 画面操作
  ''' <summary>Runs 操作, answers every message box with 答え and returns the boxes' texts in order.</summary>
  Public Function メッセージ(操作 As Action, Optional 答え As DialogResult = DialogResult.OK) As List(Of String)
    Dim texts As New List(Of String)
    Dim answered As New HashSet(Of Form)
    Using timer As New Timer With {.Interval = 50}
      AddHandler timer.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                 If f.GetType.Name = "MessageBoxForm" AndAlso answered.Add(f) Then
                                   texts.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                   f.DialogResult = 答え
                                 End If
                               Next
                             End Sub
      timer.Start()
      操作()
    End Using
    Return texts
  End Function

  ''' <summary>Clicks the button and returns the texts of the message boxes it opened.</summary>
  Public Function クリック(button As Button, Optional 答え As DialogResult = DialogResult.OK) As List(Of String)
    Return メッセージ(AddressOf button.PerformClick, 答え)
  End Function
End Module
