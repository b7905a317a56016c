''' <summary>
''' Driving screens as a user does: answer the message boxes that block (recording their text), and
''' press keys on a control.
''' </summary>
Public Module 画面操作
  ''' <summary>The texts of the message boxes answered since the last 応答する.</summary>
  Public ReadOnly メッセージ As New List(Of String)
  Private m応答 As New Queue(Of DialogResult)
  Private WithEvents mTimer As New Timer With {.Interval = 50}

  ''' <summary>From now on each message box gets the next answer (the last one repeats).</summary>
  Public Sub 応答する(ParamArray 応答() As DialogResult)
    メッセージ.Clear()
    m応答 = New Queue(Of DialogResult)(応答)
    mTimer.Start()
  End Sub

  Private Sub mTimer_Tick(sender As Object, e As EventArgs) Handles mTimer.Tick
    For Each f As Form In Application.OpenForms
      If f.GetType.Name = "MessageBoxForm" AndAlso f.Visible Then
        メッセージ.Add(CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
        f.DialogResult = If(m応答.Count > 1, m応答.Dequeue, m応答.Peek)
        Return
      End If
    Next
  End Sub

  ''' <summary>A key pressed on a control, through its own KeyDown.</summary>
  Public Sub キー(ctl As Control, key As Keys)
    GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {New KeyEventArgs(key)})
  End Sub
End Module
