' Backs a form screen: exposes an update flag and two database-name prefixes read from the shared
' ini settings, lets three calendar buttons fill their paired date text box, and closes the form
' from the back button.
Partial Public Class frm申請書印刷
    Inherits frm受付系画面ベース

    Public WithEvents job_msg As System.Windows.Forms.Label

#Region "プロパティ"
    ReadOnly Property IsUpdated() As Boolean
        Get
            Return Me.mIsUpdated
        End Get
    End Property
    ''' <summary>受給者DB物理名の参照</summary>
    ''' <returns>String</returns>
    ''' <remarks>DB名.dbo.</remarks>
    Friend ReadOnly Property 受給者ＤＢ物理名() As String
        Get
            ' Appending .dbo. yields a prefix that a table name can follow directly for
            ' cross-database queries.
            Return gobjIni情報.DB_DatabaseJ & ".dbo."
        End Get
    End Property
    ''' <summary>受付DB物理名</summary>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property 受付ＤＢ物理名() As String
        Get
            Return gobjIni情報.DB_DatabaseU & ".dbo."
        End Get
    End Property

#End Region

#Region "イベント"
    ''' <summary>カレンダーアイコンクリック処理</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdカレンダー_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdカレンダー発送日.Click, cmdカレンダー開始.Click, cmdカレンダー終了.Click
        'イベントの発生したボタン＝＞対応するテキストボックスに該当日付戻す
        Dim objフォーム As New frmカレンダー
        Dim dst日付 As DateTime
        Dim txt対象 As TextBox

        Dim btn As Button = CType(sender, Button)
        ' Buttons are matched by Name; any other handled button, here cmdカレンダー発送日, falls through
        ' to txt発送日.
        If btn.Name = cmdカレンダー開始.Name Then
            txt対象 = txt日付開始
        ElseIf btn.Name = cmdカレンダー終了.Name Then
            txt対象 = txt日付終了
        Else
            txt対象 = txt発送日
        End If

        'フォーム元号変換して渡す
        With objフォーム
            ' A blank or unparsable box leaves the calendar's own default date.
            If C日付.TryParse(txt対象.Text, dst日付) Then .選択日付 = dst日付
            ' Cancelling leaves the text box unchanged.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then txt対象.Text = C日付.和暦変換(.選択日付, "gy年M月d日")
        End With
        ' Forms shown with ShowDialog are not disposed when closed, so it is released here.
        objフォーム.Dispose()
    End Sub

#End Region

#Region "イベントチェック処理"
    Private Sub cmd戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

#End Region

End Class
