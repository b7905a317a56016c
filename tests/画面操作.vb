Imports System.Reflection

''' <summary>
''' Drives screens as a user does: answers the message boxes that block (recording their text), types into
''' a text box and presses Enter or another key, clicks a button; controls are found by name.
''' </summary>
Public Module 画面操作
  ''' <summary>The texts of the message boxes answered since the last 応答する.</summary>
  Public ReadOnly メッセージ As New List(Of String)
  ''' <summary>File names typed, in turn, into the save dialogs that open.</summary>
  Public ReadOnly 保存先 As New Queue(Of String)
  Private m応答 As New Queue(Of DialogResult)
  Private WithEvents mTimer As New Timer With {.Interval = 50}
  Private m開いたら As New List(Of KeyValuePair(Of Type, Action(Of Form)))

  ''' <summary>From now on each message box gets the next answer (the last one repeats).</summary>
  Public Sub 応答する(ParamArray 応答() As DialogResult)
    メッセージ.Clear()
    保存先.Clear()
    m応答 = New Queue(Of DialogResult)(応答)
    mTimer.Start()
  End Sub

  Private Sub mTimer_Tick(sender As Object, e As EventArgs) Handles mTimer.Tick
    For Each f As Form In Application.OpenForms
      If f.GetType.Name = "MessageBoxForm" AndAlso f.Visible Then
        メッセージ.Add(CStr(欄(f, "msgbox_text")))
        f.DialogResult = If(m応答.Count > 1, m応答.Dequeue, m応答.Peek)
        Return
      ElseIf f.GetType.Name = "DialogForm" AndAlso f.Visible Then
        ' Mono's file dialogs reuse this form; it waits while its file name is not yet a full path.
        Dim dlg As Object = 欄(f, "owner")
        Dim cmb As ComboBox = CType(欄(dlg, "fileNameComboBox"), ComboBox)
        If IO.Path.IsPathRooted(cmb.Text) OrElse 保存先.Count = 0 Then Continue For
        cmb.Text = 保存先.Dequeue()
        f.BeginInvoke(New Action(AddressOf CType(欄(dlg, "openSaveButton"), Button).PerformClick))
        Return
      End If
      For Each p In m開いたら
        If f.GetType Is p.Key AndAlso f.Visible Then
          m開いたら.Remove(p)
          f.BeginInvoke(p.Value, f)
          Return
        End If
      Next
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

  ''' <summary>When a screen of type T opens (e.g. modally from a click), 操作 runs on it once.</summary>
  Public Sub 開いたら(Of T As Form)(操作 As Action(Of T))
    m開いたら.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) 操作(DirectCast(f, T))))
    mTimer.Start()
  End Sub

  ''' <summary>Runs 操作 answering every message box with 答え; returns the boxes' texts in order.</summary>
  Public Function 応答して実行(操作 As Action, Optional 答え As DialogResult = DialogResult.OK) As List(Of String)
    応答する(答え)
    操作()
    Return メッセージ.ToList
  End Function

  ''' <summary>Clicks the button and returns the texts of the message boxes it opened.</summary>
  Public Function クリック(button As Button, Optional 答え As DialogResult = DialogResult.OK) As List(Of String)
    Return 応答して実行(AddressOf button.PerformClick, 答え)
  End Function

  Public Function 部品(Of T As Control)(frm As Form, strName As String) As T
    Return CType(frm.Controls.Find(strName, True)(0), T)
  End Function

  ''' <summary>Types the text into the box and presses Enter.</summary>
  Public Sub 入力(frm As Form, strName As String, strText As String)
    Dim txt As TextBox = 部品(Of TextBox)(frm, strName)
    txt.Text = strText
    GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txt, New Object() {New KeyPressEventArgs(ChrW(13))})
  End Sub

  Public Sub 押す(frm As Form, strName As String)
    部品(Of Button)(frm, strName).PerformClick()
    Application.DoEvents()
  End Sub

  ''' <summary>A key pressed on a control, through its own KeyDown.</summary>
  Public Sub キー(ctl As Control, key As Keys)
    GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {New KeyEventArgs(key)})
  End Sub
End Module
