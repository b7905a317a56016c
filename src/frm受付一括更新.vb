''' <summary>
''' 受付一括画面。一覧に集めた世帯を受付済にします。frmメモ登録一括の基底でもあります。
''' </summary>
Public Class frm受付一括更新
    Inherits frm受付一括系ベース

    '★追加 画像（メニューが設定）
    Public IMGList As String()
    Public ACCFolder As String
    Public ORGFolder As String

    ''' <summary>
    ''' Appended to the base search's WHERE clause, so the list takes only households whose state
    ''' flag is at or below 審査P, on top of the base filter of state below 90.
    ''' </summary>
    Protected Overrides Function searchdata_GetDataSql_ChooseState() As String
        Return " AND d.[状態フラグ]<=" & CInt(ProgressCode.審査P)
    End Function

    ''' <summary>
    ''' States before 受付P are normal targets. A household already at or past 受付P still loads, but it
    ''' is counted as forced in the confirmation and drawn in the strong text colour, because
    ''' registering sets it back to 受付P.
    ''' </summary>
    Protected Overrides Function IsTargetProgress(ByRef intProgress As ProgressCode) As Boolean
        Return intProgress < ProgressCode.受付P
    End Function

    Private Sub frm受付一括更新_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetFontForPersonNameList(col氏名)
        SetFontForPersonNameList(col現住所)
        Me.Text = Me.ModeTitleText + " " + Me.Text
        ' Must run before any search or registration, because the base class keeps these controls
        ' and uses them to add rows and to enable buttons.
        InitializeControl(dgv一覧, btn登録, btn削除, lblH_Barcode, rdoSearchWayBarcode, rdoSearchWayPersonNumber)
        txtBarcode.Text = String.Empty
        ' Defaults to today in Japanese-era form; UpdateData reads this text back through
        ' C日付.Parse.
        txtAcceptDate.Text = C日付.和暦変換(DateTime.Now, "gy年M月d日")
        btnバーコードファイル読込.Visible = IsUseReadBarcodeFile
    End Sub

    Protected Overrides Sub SetModeImage()
        btnAcceptDate.BackgroundImage = IMAGE_COMMON_BUTTON_BACK(ColorMode)
        For Each btn As Button In New Button() {btn戻る, btn登録, btn全件クリア, btn削除, btnバーコードファイル読込}
            btn.BackgroundImage = IMAGE_OPERATE_BUTTON_BACK(ColorMode)
        Next
    End Sub

    ''' <summary>
    ''' Counts the rows and confirms first. Then it updates every listed household and writes a
    ''' history record for each, all in one transaction, so one failure undoes the whole batch.
    ''' </summary>
    Private Sub btn登録_Click(sender As Object, e As EventArgs) Handles btn登録.Click
        Dim intCount As Integer = 0
        Dim intForced As Integer = 0
        GetUpdateCount(dgv一覧, intCount, intForced)
        If intCount <= 0 Then Exit Sub
        Dim strMessage As String = "受付一括登録を行います。" & vbCrLf & vbCrLf & "     登録件数： " & StrConv(intCount.ToString(), vbWide) & "件"
        If intForced > 0 Then strMessage &= vbCrLf & vbCrLf & "状態が「受付」に差し戻されるものが" & StrConv(intForced.ToString(), vbWide) & "件含まれています。"
        ' Passing False makes No the default button, so a stray Enter does not start the batch.
        If Not MessageQuestion(strMessage & vbCrLf & "登録を実行しますか？", False) Then Exit Sub

        ' One input object is shared by every row: the same state and accept date for all.
        Dim infInput As New DataUpdateSetTemp With {.進捗 = ProgressCode.受付P, .受付日S = txtAcceptDate.Text.Trim()}
        Dim bln As Boolean = gobjDB.DbBeginTrans()
        SetWait(False, True)
        Try
            For i As Integer = 0 To dgv一覧.RowCount - 1
                ' Once bln turns False, from a failed begin or a failed row, the remaining rows
                ' are skipped and the progress title stops advancing.
                If bln AndAlso HasRowData(dgv一覧, i) Then
                    Dim info As DataInfo = CType(dgv一覧.Rows(i).Tag, DataInfo)
                    bln = UpdateData(infInput, info) AndAlso gobjHistory.InsertHistoryProvision(gSystemMode, info.世帯コードL, HistoryAction.UPDATE)
                    RefreshWaitText(False, i + 1, False)
                End If
            Next
            ' Commit is attempted only if every row and history insert succeeded. Any failure,
            ' including an exception, reaches the rollback in Finally.
            bln = bln AndAlso gobjDB.DbCommitTrans()
        Catch ex As Exception
            bln = False
        Finally
            If Not bln Then gobjDB.DbRollbackTrans()
            SetWait(False, False)
        End Try
        If bln Then MessageInformation("受付一括更新しました。") Else MessageError("登録中にエラーが発生しました。" & gobjDB.エラー内容)
    End Sub

    Private Sub btnAcceptDate_Click(sender As Object, e As EventArgs) Handles btnAcceptDate.Click
        ChooseDate(txtAcceptDate)
    End Sub

    Private Sub btn戻る_Click(sender As Object, e As EventArgs) Handles btn戻る.Click
        Close()
    End Sub

    Private Sub btn全件クリア_Click(sender As Object, e As EventArgs) Handles btn全件クリア.Click
        If Not MessageQuestion("一覧に表示されている内容はクリアされます。よろしいですか？") Then Exit Sub
        InitializeListData()
        txtBarcode.Text = String.Empty
        txtBarcode.Focus()
    End Sub

    Private Sub btn削除_Click(sender As Object, e As EventArgs) Handles btn削除.Click
        DeleteSelectRow(dgv一覧)
    End Sub

    Private Sub txtBarcode_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBarcode.KeyPress
        If e.KeyChar = Chr(Keys.Return) Then DoSearch(txtBarcode)
    End Sub

    Private Sub btnバーコードファイル読込_Click(sender As Object, e As EventArgs) Handles btnバーコードファイル読込.Click
        ' An empty path opens a file dialog; barcodes are read from the first column (index 0) as
        ' Shift_JIS.
        ReadBarcodeFileCsv(String.Empty, System.Text.Encoding.GetEncoding("shift_jis"), 0)
    End Sub

End Class
