''' <summary>
''' 一括処理画面の基底フォーム。バーコード（または宛名番号）で世帯を一覧に集め、一覧の全世帯に一つの処理を登録します。
''' </summary>
Public Class frm受付一括系ベース
    Inherits frm受付系画面ベース

    ''' <summary>一覧の一行（行の Tag）</summary>
    Public Class DataInfo
        ''' <summary>
        ''' 国籍区分I and 世帯コードL together identify a household: the duplicate check uses them, and so
        ''' does the UPDATE's WHERE clause.
        ''' </summary>
        Public 国籍区分I As Integer
        Public 世帯コードL As Long
        Public 進捗状況I As ProgressCode
    End Class

    ''' <summary>画面で指定された更新内容</summary>
    Public Class DataUpdateSetTemp
        Public 進捗 As ProgressCode
        Public 受付日S As String
    End Class

    Protected Const LOG_DATETIME_FORMAT As String = "yyyy/MM/dd HH:mm:ss"

    ''' <summary>
    ''' These fields are set only by InitializeControl, which must be called before any list, search
    ''' or registration method.
    ''' </summary>
    Private mDgv As DataGridView
    Private mBtnUpdate As Button
    Private mBtnDelete As Button
    Private mLblBarcode As Label
    Private mRdoPersonNo As RadioButton
    Private mWaitTitle As String
    ''' <summary>
    ''' Stays Nothing until the first WriteLog creates a file; ClearLogInfo resets it.
    ''' </summary>
    Private mLogFile As String

    ''' <summary>
    ''' Writes to a control named lblFormName anywhere in the form, and does nothing if none exists.
    ''' Half-width and full-width spaces and line breaks are removed, so "受付 一括" shows as "[受付一括]",
    ''' while Nothing or a blank value clears the label.
    ''' </summary>
    Public WriteOnly Property FormNameText() As String
        Set(ByVal value As String)
            Dim ctl() As Control = Me.Controls.Find("lblFormName", True)
            If ctl.Length = 0 Then Return
            value = If(value, "").Replace(" ", "").Replace("　", "").Replace(vbCr, "").Replace(vbLf, "")
            ctl(0).Text = If(value = "", "", "[" & value & "]")
        End Set
    End Property

    Protected ReadOnly Property IsUseReadBarcodeFile() As Boolean
        Get
            Return True
        End Get
    End Property

#Region "派生画面で決める項目"
    ''' <summary>一覧に載せる状態の条件（" AND (d.[状態フラグ] …)"）</summary>
    Protected Overridable Function searchdata_GetDataSql_ChooseState() As String
        Return ""
    End Function

    ''' <summary>処理の対象となる状態か。対象外の行は強制的に更新される件数に数えます。</summary>
    Protected Overridable Function IsTargetProgress(ByRef intProgress As ProgressCode) As Boolean
        Return True
    End Function

    ''' <summary>一行分の更新。状態と受付日、受付場所、受付端末を書きます。</summary>
    Protected Overridable Function UpdateData(ByRef infInput As DataUpdateSetTemp, ByRef infTarget As DataInfo) As Boolean
        ' Arguments follow the order of the ? markers. The accept location and terminal come from
        ' globals, and the WHERE clause matches the system mode and the row's household key.
        Return gobjDB.DbExecute("UPDATE " & TableAccept("定額給付情報") & " SET [状態フラグ]=?" &
            ",[受付日]=?,[受付場所コード]=?,[受付端末]=?" &
            " WHERE [種別コード]=? AND [国籍区分]=? AND [世帯コード]=?;", 60,
            CInt(infInput.進捗), C日付.Parse(infInput.受付日S), g受付場所コード, gobjIni情報.端末名称,
            gSystemMode, infTarget.国籍区分I, infTarget.世帯コードL)
    End Function
#End Region

#Region "一覧"
    ''' <summary>一覧と検索の部品を受け取り、初期状態にします。</summary>
    Protected Sub InitializeControl(ByVal dgv As DataGridView, ByVal btnUpdate As Button, ByVal btnDelete As Button, ByVal lblBarcode As Label, ByVal rdoBarcode As RadioButton, ByVal rdoPersonNo As RadioButton)
        mDgv = dgv
        mBtnUpdate = btnUpdate
        mBtnDelete = btnDelete
        mLblBarcode = lblBarcode
        mRdoPersonNo = rdoPersonNo
        ' The label follows the radio buttons, and DoSearch reads mRdoPersonNo to choose the
        ' search kind.
        AddHandler rdoPersonNo.CheckedChanged, Sub() mLblBarcode.Text = If(mRdoPersonNo.Checked, "宛名番号", "バーコード")
        ' Barcode search is the starting mode.
        rdoBarcode.Checked = True
        InitializeListData()
    End Sub

    Protected Sub InitializeListData()
        mDgv.Rows.Clear()
        RefreshControls()
    End Sub

    Private Sub RefreshControls()
        ' Registration and deletion are allowed only while the list has rows.
        mBtnUpdate.Enabled = mDgv.RowCount > 0
        mBtnDelete.Enabled = mDgv.RowCount > 0
    End Sub

    Protected Function HasRowData(ByVal dgv As DataGridView, ByVal row As Integer) As Boolean
        ' False for an index past the end and for any row whose Tag is not a DataInfo, so such
        ' rows are neither counted nor updated.
        Return row < dgv.RowCount AndAlso TypeOf dgv.Rows(row).Tag Is DataInfo
    End Function

    ''' <summary>一覧の件数と、そのうち対象外の状態から強制的に更新される件数</summary>
    Protected Sub GetUpdateCount(ByVal dgv As DataGridView, ByRef targetCount As Integer, ByRef forcedCount As Integer)
        targetCount = 0
        forcedCount = 0
        ' Example: three listed rows, one already at 受付P in frm受付一括更新, gives targetCount 3 and
        ' forcedCount 1.
        For i As Integer = 0 To dgv.RowCount - 1
            If HasRowData(dgv, i) Then
                targetCount += 1
                If Not IsTargetProgress(CType(dgv.Rows(i).Tag, DataInfo).進捗状況I) Then forcedCount += 1
            End If
        Next
    End Sub

    Protected Sub DeleteSelectRow(ByVal dgv As DataGridView)
        For Each row As DataGridViewRow In dgv.SelectedRows
            dgv.Rows.Remove(row)
        Next
        RefreshControls()
    End Sub
#End Region

#Region "検索"
    ''' <summary>入力されたバーコード（宛名番号検索のときは宛名番号）の世帯を一覧に加えます。</summary>
    Protected Sub DoSearch(ByVal txt As TextBox)
        ' On success the box is cleared for the next scan. On failure the code beeps, shows the
        ' message and selects the text so it can be retyped.
        Dim strMessage As String = SearchData(txt.Text.Trim, mRdoPersonNo.Checked)
        If strMessage = "" Then
            txt.Text = String.Empty
        Else
            MessageEffector.PlaySound(SoundKind.SYSTEM_EXCLAMATION, "")
            MessageError(strMessage)
            txt.SelectAll()
        End If
        txt.Focus()
    End Sub

    ''' <summary>一件を検索して一覧に加えます。戻り値はうまくいかなかったときの利用者向けメッセージ、加えたときは ""。</summary>
    Private Function SearchData(ByVal strKey As String, ByVal blnPersonNo As Boolean) As String
        Dim strKind As String = If(blnPersonNo, "宛名番号", "バーコード")
        Dim lngPersonNo As Long
        If strKey = "" Then Return strKind & "を入力してください。"
        ' Person-number keys must parse as Long; barcode keys are passed as text.
        If blnPersonNo AndAlso Not Long.TryParse(strKey, lngPersonNo) Then Return strKind & "に数値として使用できない値が入力されています。"

        Dim rs As ADODB.Recordset = Nothing
        ' Barcode search matches only the household's representative person, while person-number
        ' search matches any member. Both add the derived class's state condition and take two
        ' parameters: the system mode and the key.
        Dim strSQL As String = "SELECT d.[国籍区分],d.[世帯コード],d.[状態フラグ],d.[バーコード],d.[支給番号],p.[個人番号],p.[漢字氏名],p.[カナ氏名]" &
            ",v1.[翻訳１]AS[性別S]," & GetSqlFieldCharToDate("p.[生年月日]") & "AS[生年月日D],p.[現住所１],p.[現住所２]" &
            " FROM (" & TableAccept("定額給付情報") & " d INNER JOIN " & TableRecipient("個人情報") & " p ON d.[世帯コード]=p.[世帯コード])" &
            " LEFT JOIN " & TableAccept("v項目名_性別") & " v1 ON p.[性別]=v1.[キー１]" &
            " WHERE d.[種別コード]=? AND d.[状態フラグ]<90" &
            If(blnPersonNo, " AND p.[個人番号]=?", " AND d.[バーコード]=? AND p.[個人番号]=d.[代表者番号]") &
            searchdata_GetDataSql_ChooseState() & ";"
        If Not gobjDB.RsSelect(strSQL, rs, 60, gSystemMode, If(blnPersonNo, CObj(lngPersonNo), strKey)) Then
            Return "給付情報の検索中にエラーが発生しました。" & vbCrLf & gobjDB.エラー内容
        End If
        ' Only the first matching record is used.
        If rs.EOF Then Return "該当する給付情報がありません。" & vbCrLf & strKind & "：" & strKey

        Dim info As New DataInfo With {.国籍区分I = GetDBInteger(rs.Fields("国籍区分").Value), .世帯コードL = GetDBLong(rs.Fields("世帯コード").Value),
                                       .進捗状況I = GetDBProgressCode(rs.Fields("状態フラグ").Value)}
        ' Duplicates are judged by household, not by the key typed, so a second member's person
        ' number for a listed household is rejected.
        For i As Integer = 0 To mDgv.RowCount - 1
            Dim d As DataInfo = TryCast(mDgv.Rows(i).Tag, DataInfo)
            If d IsNot Nothing AndAlso d.国籍区分I = info.国籍区分I AndAlso d.世帯コードL = info.世帯コードL Then
                Return "既に一覧に表示されています。" & vbCrLf & strKind & "：" & strKey
            End If
        Next

        ' A missing birth date yields Nothing, which leaves the cell blank.
        Dim dat生年月日 As Date = GetDBDate(rs.Fields("生年月日D").Value)
        Dim values() As Object = {GetDBLong(rs.Fields("個人番号").Value), GetDBString(rs.Fields("漢字氏名").Value), GetDBString(rs.Fields("カナ氏名").Value),
            GetDBString(rs.Fields("性別S").Value), If(dat生年月日 = Nothing, "", C日付.和暦変換(dat生年月日, "gy年M月d日")), GetDBLong(rs.Fields("支給番号").Value),
            GetDBString(rs.Fields("現住所１").Value) & GetDBString(rs.Fields("現住所２").Value), GetDBString(rs.Fields("バーコード").Value), info.国籍区分I, info.世帯コードL}
        ' Ten values are built, and only as many as the grid has columns are passed, in this
        ' order.
        Dim row As DataGridViewRow = mDgv.Rows(mDgv.Rows.Add(values.Take(mDgv.ColumnCount).ToArray()))
        row.Tag = info
        ' Forced rows are highlighted, and the new row is scrolled into view.
        If Not IsTargetProgress(info.進捗状況I) Then row.DefaultCellStyle.ForeColor = COLOR_STRONG_TEXT(ColorMode)
        mDgv.FirstDisplayedScrollingRowIndex = row.Index
        RefreshControls()
        Return ""
    End Function

    ''' <summary>CSV ファイルの指定列のバーコードを順に一覧に加えます。ファイル名が空なら選ばせます。</summary>
    Protected Sub ReadBarcodeFileCsv(ByVal path As String, ByVal enc As System.Text.Encoding, ByVal col As Integer)
        If path = "" Then
            Using dlg As New OpenFileDialog With {.Filter = "CSVファイル (*.csv)|*.csv|すべてのファイル (*.*)|*.*"}
                ' Cancelling the dialog returns without reading anything.
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                path = dlg.FileName
            End Using
        End If
        Dim errors As New List(Of String)
        SetWait(True, True)
        Try
            Dim count As Integer = 0
            ' Lines are split on plain commas, and the column is trimmed of quotes and spaces.
            ' Lines that are short or blank in that column are skipped and not counted. Every
            ' other line is searched as a barcode, and failures are collected rather than stopping
            ' the loop.
            For Each line As String In IO.File.ReadAllLines(path, enc)
                Dim fields() As String = line.Split(","c)
                If fields.Length <= col OrElse fields(col).Trim(""""c, " "c) = "" Then Continue For
                Dim strMessage As String = SearchData(fields(col).Trim(""""c, " "c), False)
                If strMessage <> "" Then errors.Add(strMessage.Replace(vbCrLf, " "))
                count += 1
                RefreshWaitText(True, count, False)
            Next
        Catch ex As Exception
            ' An exception, such as an unreadable file, ends the reading; its message is reported
            ' with the rows that could not be added.
            errors.Add(ex.Message)
        Finally
            SetWait(True, False)
        End Try
        If errors.Count > 0 Then MessageError("一覧に追加できなかったものがあります。" & vbCrLf & String.Join(vbCrLf, errors))
    End Sub
#End Region

#Region "処理中表示とメッセージ"
    ''' <summary>処理中の表示（待機カーソルと件数を出す題名）にするか戻します。</summary>
    Protected Sub SetWait(ByVal blnSearch As Boolean, ByVal isWait As Boolean)
        If isWait Then
            ' Saves the title on entry so RefreshWaitText can append counts to it; on exit the
            ' title is restored only if it was saved.
            mWaitTitle = Me.Text
        ElseIf mWaitTitle IsNot Nothing Then
            Me.Text = mWaitTitle
        End If
        Me.UseWaitCursor = isWait
        ' Lets the window repaint the title and cursor while the loop keeps the UI thread busy.
        Application.DoEvents()
    End Sub

    Protected Sub RefreshWaitText(ByVal blnSearch As Boolean, ByVal count As Integer, ByVal isEnd As Boolean)
        Me.Text = mWaitTitle & "　" & If(blnSearch, "読込", "登録") & If(isEnd, "済 ", "中 ") & count.ToString & "件"
        Application.DoEvents()
    End Sub

    Protected Sub MessageError(ByVal msg As String)
        ShowErrorMessageCommon(msg)
    End Sub

    Protected Function MessageQuestion(ByVal msg As String, Optional ByVal defaultYes As Boolean = True) As Boolean
        ' Returns True only for Yes; defaultYes chooses which button Enter presses.
        Return MessageBox.Show(msg, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                               If(defaultYes, MessageBoxDefaultButton.Button1, MessageBoxDefaultButton.Button2)) = DialogResult.Yes
    End Function

    Protected Sub MessageInformation(ByVal msg As String)
        ShowInformationMessage(msg, Me.Text)
    End Sub
#End Region

#Region "ログ"
    ''' <summary>次の WriteLog から新しいログファイル（exe の Log フォルダ）に書きます。</summary>
    Protected Sub ClearLogInfo()
        mLogFile = Nothing
    End Sub

    Protected Function WriteLog(ByVal comment As String) As Boolean
        Try
            ' The first call after ClearLogInfo creates a Log folder beside the executable and a
            ' file named from the form name and the current time. Later calls append to that same
            ' file.
            If mLogFile Is Nothing Then
                Dim dir As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Log")
                IO.Directory.CreateDirectory(dir)
                mLogFile = IO.Path.Combine(dir, Me.Name & "_" & DateTime.Now.ToString("yyyyMMddHHmmss") & ".log")
            End If
            IO.File.AppendAllText(mLogFile, comment & vbCrLf, System.Text.Encoding.UTF8)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

End Class
