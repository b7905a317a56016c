''' <summary>
''' 給付情報一括更新画面。選んだ状態の世帯の給付情報を計算し直します。
''' </summary>
Public Class frm給付情報一括更新
    Inherits frm給付情報全更新

    Friend lst状態 As New CheckedListBox With {.CheckOnClick = True, .Size = New Size(200, 150)}

    Public Sub New()
        Me.Text = "給付情報一括更新"
        ' Each entry is "code:name" and is added with the name first and the code second, so
        ' "2:返戻" is shown as 返戻 and carries code "2".
        For Each s As String In "0:計算済,1:申請書発送済,2:返戻,3:再発送,4:受付,5:審査,6:口座登録,7:振込データ作成,8:振込,50:引換券発送,51:引換券返戻,52:引換券未発送,53:引換券再発送".Split(","c)
            lst状態.Items.Add(New ComboItemString(s.Split(":"c)(1), s.Split(":"c)(0)))
        Next
        pnl条件.Controls.AddRange(New Control() {New Label With {.Text = "更新する状態", .AutoSize = True}, lst状態})
    End Sub

    Protected Overrides Function 入力確認() As Boolean
        ' At least one state must be checked, or the update does not start.
        If lst状態.CheckedItems.Count > 0 Then Return True
        ShowErrorMessageInput("更新する状態を選択してください。")
        Return False
    End Function

    Protected Overrides Function 更新() As Boolean
        Dim lst As New ArrayList
        For Each item As ComboItemString In lst状態.CheckedItems
            ' The string codes become Integer state values, so checking 返戻 and 受付 passes {2, 4}
            ' along with the representative choice.
            lst.Add(CInt(item.Code))
        Next
        Return updateProvision(lst, chk代表者再設定.Checked, False)
    End Function
End Class
