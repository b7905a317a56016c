' A bulk-update form that moves every record listed in the grid to one state, inside one database
' transaction. Clicking 登録 counts the listed rows and asks for confirmation. It then runs a single
' UPDATE built by UpdateAll and writes one history entry per row through UpdateLogAll, then
' commits. Any failure or exception ends in a rollback. Derived forms change the target state, the
' extra columns and whether reception data is recorded by overriding stateStr, Is受付記録, UpdateAll
' and Update_SetOptional.
Imports PremiumKanri.frm受付一括系ベース

Public Class frm引換券発送済一括更新
    Inherits frm受付一括系ベース

#Region "プロパティ"
    ''' <summary>
    ''' 対象となる状態の文字列取得
    ''' </summary>
    ''' <returns>対象とする状態文字列</returns>
    ''' <remarks></remarks>
    Protected Overridable ReadOnly Property stateStr() As String
        Get
            ' This text appears in the confirmation message, the completion message and the form
            ' name, so overriding it relabels all three.
            Return "引換券発送済"
        End Get
    End Property

    ''' <summary>UpdateAll が受付日・受付場所コード・受付端末を（空なら）記録するか。受付ではない工程は False。</summary>
    Protected Overridable ReadOnly Property Is受付記録 As Boolean = True
#End Region

#Region "Overrides Sub"

    Protected Overrides Function searchdata_GetDataSql_ChooseState() As String
        ' Only rows whose 状態フラグ is 5 or less, or is exactly 50, 52 or 53, are offered by the
        ' search.
        Return " AND (d.[状態フラグ] <= " & 5 & " OR d.[状態フラグ] IN (" _
               & 50 & ", " _
               & 52 & ", " _
               & 53 & "))"
    End Function

#End Region

#Region "Sub 更新処理"

    ''' <summary>
    ''' 登録処理
    ''' </summary>
    Protected Overridable Sub btn登録_Click(sender As Object, e As EventArgs) Handles btn登録.Click
        btn登録Action()
    End Sub

    ''' <summary>
    ''' 登録処理
    ''' </summary>
    Protected Sub btn登録Action()

        ' Both counts start at zero, so if GetUpdateCount leaves them unchanged the check below
        ' exits without touching the database.
        Dim wTargetCount As Integer = 0

        Dim wForcedUpdateCount As Integer = 0

        GetUpdateCount(dgv一覧, wTargetCount, wForcedUpdateCount)

        'データが一件も選択されていない場合はエラー終了
        If wTargetCount <= 0 Then Exit Sub

        Dim message As String = 更新実行確認メッセージ(stateStr, btn登録.Text.Trim(), wTargetCount, wForcedUpdateCount)

        ' Cancelling here returns before SetWait, so no wait display needs undoing.
        If MessageQuestion(message, False) = False Then Exit Sub

        '処理中表示
        SetWait(False, True)

        Dim blnDBTrans As Boolean = False

        Try
            'トランザクション開始
            blnDBTrans = gobjDB.DbBeginTrans()
            ' blnDBTrans serves as the overall success flag; it stays True only once commit
            ' succeeds, which is what keeps the Finally block from rolling back.
            If blnDBTrans = False Then
                MessageError("登録準備中にエラーが発生しました。" + gobjDB.エラー内容)
                Exit Sub
            End If

            ' UpdateAll returns False on an empty target list as well as on a failed statement, so
            ' both cases are reported and rolled back.
            blnDBTrans = UpdateAll()
            If blnDBTrans = False Then
                MessageError("登録中にエラーが発生しました。" + gobjDB.エラー内容)
                Exit Sub
            End If

            ' Always True at this point, because a False result exited above.
            If (blnDBTrans = True) Then
                blnDBTrans = UpdateLogAll()
                If (blnDBTrans = False) Then
                    MessageError("登録中にエラーが発生しました。" + gobjHistory.ErrorMessage)
                    Exit Sub
                End If
            End If

            '表示件数クリア
            RefreshWaitText(False, dgv一覧.RowCount, True)

            'トランザクション終了かつコミット
            blnDBTrans = gobjDB.DbCommitTrans()
            If blnDBTrans = False Then
                MessageError("登録処理中にエラーが発生しました。" + gobjDB.エラー内容)
                Exit Sub
            End If

            MessageInformation(stateStr + "一括更新しました。")

        Catch ex As Exception
            ' Forcing False sends the caught exception into the rollback path in Finally.
            blnDBTrans = False
            MessageError("登録処理中にエラーが発生しました。" + ex.Message)
        Finally
            ' Exit Sub inside the Try still runs this Finally, so every early exit above, and any
            ' exception caught by the Catch, ends in a rollback.
            If (blnDBTrans = False) Then
                gobjDB.DbRollbackTrans()
            End If
            ' Runs on every path, including the early exits, so the wait display set above is
            ' always cleared.
            SetWait(False, False)
        End Try
    End Sub
#End Region

#Region "Function"

    ''' <summary>
    ''' 更新確認メッセージを作成
    ''' </summary>
    ''' <param name="stateStr">対象となる状態を表す文字列</param>
    ''' <param name="actionStr">更新操作(登録・削除・レセプト情報を元に更新・没にする 等)</param>
    ''' <param name="wTargetCount">対象件数</param>
    ''' <param name="wForcedUpdateCount">強制的に更新されるデータの件数</param>
    Protected Function 更新実行確認メッセージ(ByVal stateStr As String, ByVal actionStr As String, _
                                 ByVal wTargetCount As Integer, _
                                 ByVal wForcedUpdateCount As Integer) As String
        ' Example with stateStr "引換券発送済", 3 targets and 0 forced: the result is
        ' "引換券発送済一括登録を行います。よろしいですか？", a blank line, then "     登録件数： ３件". With 1 forced,
        ' "よろしいですか？" is dropped and the revert notice and "<button text>を実行しますか？" are appended.
        Dim strMESSAGE As String = stateStr + "一括登録を行います。"
        If wForcedUpdateCount <= 0 Then
            strMESSAGE += "よろしいですか？"
        End If

        strMESSAGE += vbCrLf + vbCrLf _
                    + "     登録件数： " _
                    + StrConv(wTargetCount.ToString(), vbWide) + "件"

        If wForcedUpdateCount > 0 Then
            strMESSAGE += vbCrLf + vbCrLf _
                        + "状態が「" + stateStr + "」に差し戻されるものが" _
                        + StrConv(wForcedUpdateCount.ToString(), vbWide) + "件含まれています。"
            strMESSAGE += vbCrLf + actionStr + "を実行しますか？"
        End If

        Return strMESSAGE
    End Function

    Protected Overrides Function IsTargetProgress(ByRef intProgress As ProgressCode) As Boolean
        ' The enum is compared numerically, so only progress codes 5 or below count as targets.
        Return intProgress <= 5
    End Function

#End Region

#Region "更新処理"
    ''' <summary>
    ''' 更新処理 呼び出し側
    ''' </summary>
    Protected Overridable Function UpdateAll() As Boolean
        ' The default path sets the 引換券発送 progress with force受付 False, so reception columns are
        ' only filled where empty, and only when Is受付記録 is True.
        Return UpdateAll(ProgressCode.引換券発送)
    End Function

    ''' <summary>
    ''' 更新処理
    ''' </summary>
    ''' <param name="force受付">受付日時が空のデータが対象の場合はTrue</param>
    Protected Overridable Function UpdateAll(ByVal progress As ProgressCode, Optional ByVal force受付 As Boolean = False) As Boolean

        '定額給付情報を更新するSQL文を作成
        Dim targetList As New List(Of String)
        ' Each row with data adds a tuple such as "(1,12345)"; the two values are concatenated
        ' unquoted into the SQL.
        For i As Integer = 0 To dgv一覧.RowCount - 1
            If (HasRowData(dgv一覧, i) = True) Then
                Dim data As DataInfo = CType(dgv一覧.Rows(i).Tag, DataInfo)
                targetList.Add("(" & data.国籍区分I & "," & data.世帯コードL & ")")
            End If
        Next
        If Not targetList.Any() Then
            Return False
        End If

        Dim wSQL As String

        wSQL = "UPDATE target"

        ' The enum value is written as its number.
        wSQL += " SET [状態フラグ] = " & progress
        '何もチェックせず「受付済」とする人には、受付該当日を設定しない
        If force受付 Then
            '受付日設定
            wSQL += ", [受付日] = " & CDB.To日付型(txtAcceptDate.Text.Trim())
            'このプログラムを使用して受付処理をおこなった場合の受付場所にはIniファイルに記載されている場所を入れる
            wSQL += ", [受付場所コード] = '" & CStr(g受付場所コード).Replace("'", "''") & "'"
            ' With force受付, reception date, place and terminal are overwritten unconditionally;
            ' single quotes are doubled before embedding.
            wSQL += ", [受付端末] = N'" & gobjIni情報.端末名称.Replace("'", "''") & "'"
        ElseIf Is受付記録 Then
            ' Otherwise each reception column is filled only where it is NULL, keeping values from
            ' an earlier reception.
            wSQL += ", [受付日] = (CASE WHEN [受付日] IS NULL THEN " & CDB.To日付型(txtAcceptDate.Text.Trim()) & " ELSE [受付日] END)"
            wSQL += ", [受付場所コード] = (CASE WHEN [受付場所コード] IS NULL THEN '" & CStr(g受付場所コード).Replace("'", "''") & "' ELSE [受付場所コード] END)"
            wSQL += ", [受付端末] = (CASE WHEN [受付端末] IS NULL THEN N'" & gobjIni情報.端末名称.Replace("'", "''") & "' ELSE [受付端末] END)"
        End If
        'フォーム毎の付加更新要素
        Dim op As String = Update_SetOptional()
        ' An empty optional fragment adds nothing, which avoids a dangling comma.
        If Not String.IsNullOrEmpty(op) Then
            wSQL += ", " & op
        End If
        ' The listed keys become an inline VALUES table joined to the target table on 国籍区分 and
        ' 世帯コード. This updates all rows in one statement.
        wSQL += " FROM " & TableAccept("定額給付情報") & " AS target INNER JOIN (VALUES "
        wSQL += String.Join(",", targetList.ToArray())
        wSQL += ") AS source(国籍区分, 世帯コード) "
        wSQL += " ON target.[国籍区分] = source.[国籍区分]"
        wSQL += " AND target.[世帯コード] = source.[世帯コード]"
        ' Matching keys under a different 種別コード than gSystemMode are left untouched.
        wSQL += " WHERE [種別コード] = " + gSystemMode.ToString()
        wSQL += ";"

        Return gobjDB.DbExecute(wSQL, 60)

    End Function

    Protected Overridable Function Update_SetOptional() As String
        ' By default the current date field fills 支給通知書発送日 only when it is still NULL; other forms
        ' override this to set different columns.
        Return "[支給通知書発送日] = (CASE WHEN [支給通知書発送日] Is NULL THEN " & CDB.To日付型(txtAcceptDate.Text.Trim()) & " ELSE [支給通知書発送日] END) "
    End Function

    Protected Overridable Function UpdateLogAll() As Boolean

        For i As Integer = 0 To dgv一覧.RowCount - 1
            If (HasRowData(dgv一覧, i) = True) Then
                Dim data As DataInfo = CType(dgv一覧.Rows(i).Tag, DataInfo)
                ' One UPDATE history entry is recorded per listed row, keyed by 世帯コードL. The first
                ' failure returns False and the caller rolls back.
                If gobjHistory.InsertHistoryProvision(gSystemMode, data.世帯コードL, HistoryAction.UPDATE) = False Then
                    Return False
                End If
            End If
        Next

        Return True
    End Function
#End Region

#Region "フォームロード系"

    Private Sub frm引換券発送済一括更新_Load(sender As Object, e As EventArgs) Handles Me.Load
        '基本的には受付・発送一括更新を受け継ぐ
        '「引換券発送日」の表記のみ異なる
        lblH_AcceptDate.Text = "引換券発送日"
    End Sub

    Protected Overrides Sub SetModeImage()
        SetImageMode_受付一括系ベース()
    End Sub

    ''' <summary>
    ''' Overloads hides the base handler of the same name. This version sets the name fonts, the
    ''' title and the controls, then resets the barcode field and sets the date field to today.
    ''' </summary>
    Protected Overloads Sub frm受付一括系ベース_Load(sender As Object, e As EventArgs) Handles Me.Load

        '基本フォントの設定
        Me.SetFontFamilyForPersonName()

        '氏名は、特定フォントで表示
        Me.SetFontForPersonNameList(col氏名)
        '現住所は、特定フォントで表示
        Me.SetFontForPersonNameList(col現住所)

        MyBase.FormNameText = Me.stateStr
        ' ModeTitleText is prefixed to the existing caption.
        Me.Text = Me.ModeTitleText + " " + Me.Text

        '状態を指定して初期化
        Me.InitializeControl(Me.dgv一覧, Me.btn登録, Me.btn削除, Me.lblH_Barcode, Me.rdoSearchWayBarcode, Me.rdoSearchWayPersonNumber)

        ' ***初期値の設定
        '** 前回の検索条件値を初期化
        txtBarcode.Text = String.Empty
        ' Today's date is shown in Japanese era format following the pattern gy年M月d日.
        txtAcceptDate.Text = C日付.和暦変換(DateTime.Now, "gy年M月d日")

        ' The file-import button is shown only when barcode file reading is enabled.
        btnバーコードファイル読込.Visible = IsUseReadBarcodeFile
    End Sub

    ''' <summary>
    ''' Every button background is chosen by the current ColorMode; 登録 and the other action buttons
    ''' use the operate image, while the date button uses the common one.
    ''' </summary>
    Protected Sub SetImageMode_受付一括系ベース()
        '一般ボタン背景設定
        btnAcceptDate.BackgroundImage = IMAGE_COMMON_BUTTON_BACK(ColorMode)

        btn戻る.BackgroundImage = IMAGE_OPERATE_BUTTON_BACK(ColorMode)

        btn登録.BackgroundImage = IMAGE_OPERATE_BUTTON_BACK(ColorMode)
        btn全件クリア.BackgroundImage = IMAGE_OPERATE_BUTTON_BACK(ColorMode)
        btn削除.BackgroundImage = IMAGE_OPERATE_BUTTON_BACK(ColorMode)
        btnバーコードファイル読込.BackgroundImage = IMAGE_OPERATE_BUTTON_BACK(ColorMode)
    End Sub
#End Region

#Region "個別項目入力イベント関係"

    '日付選択ボタン処理
    Private Sub btnAcceptDate_Click(sender As Object, e As EventArgs) Handles btnAcceptDate.Click
        ChooseDate(txtAcceptDate)
    End Sub

    Private Sub btn戻る_Click(sender As Object, e As EventArgs) Handles btn戻る.Click
        Close()
    End Sub

    Private Sub btn全件クリア_Click(sender As Object, e As EventArgs) Handles btn全件クリア.Click
        ' Clearing needs confirmation; afterwards focus returns to the barcode field for the next
        ' scan.
        If Not MessageQuestion("一覧に表示されている内容はクリアされます。よろしいですか？") Then
            Exit Sub
        End If
        InitializeListData()
        txtBarcode.Text = String.Empty
        txtBarcode.Focus()
    End Sub

    Private Sub btn削除_Click(sender As Object, e As EventArgs) Handles btn削除.Click
        DeleteSelectRow(dgv一覧)
    End Sub

#End Region

#Region "バーコード検索時のイベント"
    Private Sub txtBarcode_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBarcode.KeyPress
        Select Case e.KeyChar
            ' Only Enter triggers a search with the scanned text; all other keys type normally.
            Case Chr(Keys.Return)
                DoSearch(Me.txtBarcode)
                Exit Sub
        End Select
    End Sub

#End Region

#Region "バーコードファイル読込"

    Private Sub btnバーコードファイル読込_Click(sender As Object, e As EventArgs) Handles btnバーコードファイル読込.Click
        ' Barcode CSV files are read as Shift_JIS.
        ReadBarcodeFileCsv(String.Empty, System.Text.Encoding.GetEncoding("shift_jis"), 0)
    End Sub

#End Region


End Class
