Imports System.Reflection

''' <summary>Message boxes answered while a screen runs: a timer finds the open MessageBoxForm, records its text and closes it.</summary>
Public Module 画面操作
  ''' <summary>Runs the action, answering each message box with the given result; returns the texts shown.</summary>
  Public Function 応答して実行(action As Action, Optional answer As DialogResult = DialogResult.OK) As List(Of String)
    Dim texts As New List(Of String)
    Using t As New Timer With {.Interval = 50}
      AddHandler t.Tick, Sub()
                           For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                             If f.GetType().Name <> "MessageBoxForm" Then Continue For
                             texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                             f.DialogResult = answer
                           Next
                         End Sub
      t.Start()
      action()
      t.Stop()
    End Using
    Return texts
  End Function
End Module
