Imports System.Reflection

''' <summary>
''' Drives screens as a user does: answers the program's message boxes (recording their text), types into
''' a text box and presses Enter, clicks a button; controls are found by name.
''' </summary>
Public Module 画面操作
  Public ReadOnly メッセージ As New List(Of String)
  Private mTimer As Timer
  Private m回答 As DialogResult

  ''' <summary>From now on every message box is answered with 回答 and its text added to メッセージ (cleared here).</summary>
  Public Sub 応答する(回答 As DialogResult)
    メッセージ.Clear()
    m回答 = 回答
    If mTimer Is Nothing Then
      mTimer = New Timer With {.Interval = 50}
      AddHandler mTimer.Tick, AddressOf 応答
    End If
    mTimer.Start()
  End Sub

  Private Sub 応答(sender As Object, e As EventArgs)
    For Each f As Form In Application.OpenForms
      If f.GetType.Name = "MessageBoxForm" Then
        メッセージ.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
        f.DialogResult = m回答
        Return
      End If
    Next
  End Sub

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
End Module
