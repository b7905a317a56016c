''' <summary>
''' 口座登録済の世帯に振込結果（振込OK、支給完了）を登録する画面。frm振込NGはこれを継ぎ、結果だけが違う（振込NGは障害理由も選ぶ）。
''' </summary>
Public Class frm振込OK
    Inherits frm個別受付

    ''' <summary>登録する振込結果</summary>
    Protected Overridable ReadOnly Property 振込結果 As TransferResultCode
        Get
            ' Derived screens override this value, and both DoSearch_SetControl and ActionAccept
            ' read it, so a single override changes both the enabling range and the stored result.
            Return TransferResultCode.振込OK
        End Get
    End Property

    Protected Overrides Sub InitializeControls()
        ' 画面名はクラス名から（frm振込OK → 振込OK）。メニューは画面名を渡さない
        Dim strName As String = Mid(Me.GetType.Name, 4)
        FormNameText = strName
        Me.Text = GetModeTitleText(gSystemMode) & "　" & strName
        ' Inserting a line feed after two characters splits the button caption, so "振込OK" shows as
        ' "振込" above "OK".
        btnAccept.Text = strName.Insert(2, vbLf)
    End Sub

    Protected Overrides Sub DoSearch_SetControl()
        MyBase.DoSearch_SetControl()
        ' 口座登録から振込データ作成まで。振込NGは支給完了のあとにも登録できる
        btnAccept.Enabled = m進捗状況I >= ProgressCode.口座登録P And
            m進捗状況I <= If(振込結果 = TransferResultCode.振込NG, ProgressCode.振込P, ProgressCode.振込データ作成P) And Not IsSearchOnly
    End Sub

    Protected Overrides Sub ActionAccept(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ProgressValue As ProgressCode = GetValueProgress(ProgressCode.振込P)
        ' A None result stops the registration before anything is asked or written.
        If ProgressValue = ProgressCode.None Then Exit Sub
        Dim data As New UpdateAcceptData
        data.振込結果I = 振込結果
        data.障害理由S = GetValueReason()
        ' UpdateDB runs only when AskSetProgress returns True.
        If AskSetProgress(ProgressValue, data) = False Then Exit Sub
        UpdateDB(ProgressValue, data)
    End Sub
End Class
