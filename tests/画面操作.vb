Imports System.Reflection

''' <summary>
''' Answers the dialogs a screen opens while a test drives it: each message box is recorded and closed
''' with 返答; a save dialog gets the next name of 保存先 typed in and its save button pressed (after
''' this tick, so the tick can answer the messages that saving shows).
''' </summary>
Public Module 画面操作
  Public ReadOnly メッセージ As New List(Of String)
  Public ReadOnly 保存先 As New Queue(Of String)
  Public 返答 As DialogResult = DialogResult.OK
  Private WithEvents mTimer As New Timer With {.Interval = 100}
  Private ReadOnly m応答済 As New HashSet(Of Form)

  Public Sub 応答開始()
    メッセージ.Clear()
    保存先.Clear()
    返答 = DialogResult.OK
    mTimer.Start()
  End Sub

  Private Sub 応答(sender As Object, e As EventArgs) Handles mTimer.Tick
    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
      Select Case f.GetType.Name
        Case "MessageBoxForm"
          If Not m応答済.Add(f) Then Continue For
          メッセージ.Add(CStr(欄(f, "msgbox_text")))
          f.DialogResult = 返答
        Case "DialogForm"
          ' The same form shows each time; it is waiting while its file name is not yet a full path.
          Dim dlg As Object = 欄(f, "owner")
          Dim cmb As ComboBox = CType(欄(dlg, "fileNameComboBox"), ComboBox)
          If Not f.Visible OrElse IO.Path.IsPathRooted(cmb.Text) Then Continue For
          cmb.Text = 保存先.Dequeue()
          f.BeginInvoke(New Action(AddressOf CType(欄(dlg, "openSaveButton"), Button).PerformClick))
      End Select
    Next
  End Sub

  ''' <summary>A private field, declared on the object's type or one of its bases.</summary>
  Private Function 欄(o As Object, strName As String) As Object
    Dim t As Type = o.GetType
    Do Until t.GetField(strName, BindingFlags.Instance Or BindingFlags.NonPublic) IsNot Nothing
      t = t.BaseType
    Loop
    Return t.GetField(strName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(o)
  End Function
End Module
