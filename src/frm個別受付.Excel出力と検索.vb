' Exports the contents of the visible screen to an Excel workbook built from a template, and runs
' the search that fills the screen. createExcelFormCopy opens the workbook at a temporary path and
' builds the output sheet's name from template cells that sit next to markers for the visible
' panels. It fills that sheet through the recursive createExcelFormCopyWriteText, deletes every
' other sheet, and copies the result into an output folder. deleteBankInfoData flags the
' household's bank rows as deleted inside a transaction. doSearch checks the input for the chosen
' search kind, resolves it to a barcode, loads family and person data, then shows it and enables
' the function buttons.
Option Strict Off
Option Explicit On

Imports ExcelCreator

Partial Public Class frm個別受付
	Inherits frm受付系画面ベース
	
#Region "Const定数定義"
#End Region
	
#Region "変数領域"
	
#End Region
	
#Region "内部変数"
#End Region

#Region "コントロール"
#End Region

#Region "Excel帳票出力科"
    ''' <summary>
    ''' Returns the full path of the saved workbook, or Nothing when opening, filling or copying
    ''' fails; each failure has already been reported to the user by then. lngFamilyCode is used
    ''' only to build the output file name.
    ''' </summary>
    Private Function createExcelFormCopy(ByRef lngFamilyCode As Long) As String
        Dim strCopySource As String
        Dim strCopyDestination As String = Nothing
        Dim bolSuccess As Boolean = True
        Dim appException As ApplicationException = Nothing
        Dim strPastePosVar As String
        Dim intSheetFound As Integer
        Dim xls As XlsCreator = Nothing

        strCopySource = GetExcelSourceFilePath(cExcelFormCopy_SourceFileName)

        xls = New XlsCreator()
        Try
            strCopyDestination = GetExcelTempFilePath(strCopySource)
            If Not String.IsNullOrEmpty(strCopyDestination) Then

                xls.OpenBook(strCopyDestination, "")

                'ペーストするExcelシート名をInfoから割り出す
                strPastePosVar = String.Empty
                ' SheetNo2 looks a sheet up by name, and a negative result is treated as not
                ' found. The information sheet holds "**" markers whose neighbouring cells supply
                ' the pieces of the output sheet name.
                intSheetFound = xls.SheetNo2(cExcelFormCopy_InformationSheet)

                If intSheetFound >= 0 Then
                    xls.SheetNo = intSheetFound
                    '画面上表示されているもの可視の設定位置から取得
                    'TOP
                    '基本項目
                    If Me.lblH_AcceptDate.Visible Then
                        ' GetVarNamePos gives the marker's column as Width and its row as Height.
                        ' The text one column to the right is appended, so a marker at column 2,
                        ' row 5 contributes the text at column 3, row 5. Appending follows screen
                        ' visibility, so each combination of visible panels selects a different
                        ' template sheet.
                        With xls.GetVarNamePos("**lblH_AcceptDate")
                            strPastePosVar &= xls.Pos(.Width + 1, .Height).Str
                        End With
                    End If

                    If Me.pnlFamilyStateInfo.Visible Then
                        With xls.GetVarNamePos("**pnlFamilyStateInfo")
                            strPastePosVar &= xls.Pos(.Width + 1, .Height).Str
                        End With
                    End If

                    If Me.pnlAgain.Visible Then
                        With xls.GetVarNamePos("**pnlAgain")
                            strPastePosVar &= xls.Pos(.Width + 1, .Height).Str
                        End With
                    End If

                    If Me.pnlReason.Visible Then
                        With xls.GetVarNamePos("**pnlReason")
                            strPastePosVar &= xls.Pos(.Width + 1, .Height).Str
                        End With
                    End If

                    ' A checked supply-way radio button decides the name piece. With none checked,
                    ' the first visible bank, post-office or cash sub-panel decides. If neither
                    ' applies, nothing is appended for the bank section.
                    If Me.pnlBankInfo.Visible Then
                        If Me.rdoSupplyWayBank.Checked Then
                            With xls.GetVarNamePos("**rdoSupplyWayBank")
                                strPastePosVar &= xls.Pos(.Width + 1, .Height).Str
                            End With
                        ElseIf Me.rdoSupplyWayPostOffice.Checked Then
                            With xls.GetVarNamePos("**rdoSupplyWayPostOffice")
                                strPastePosVar &= xls.Pos(.Width + 1, .Height).Str
                            End With
                        ElseIf Me.rdoSupplyWayCash.Checked Then
                            With xls.GetVarNamePos("**rdoSupplyWayCash")
                                strPastePosVar &= xls.Pos(.Width + 1, .Height).Str
                            End With
                        ElseIf Me.pnlBank.Visible Then
                            With xls.GetVarNamePos("**rdoSupplyWayBank")
                                strPastePosVar &= xls.Pos(.Width + 1, .Height).Str
                            End With
                        ElseIf Me.pnlPostOffice.Visible Then
                            With xls.GetVarNamePos("**rdoSupplyWayPostOffice")
                                strPastePosVar &= xls.Pos(.Width + 1, .Height).Str
                            End With
                        ElseIf Me.pnlCash.Visible Then
                            With xls.GetVarNamePos("**rdoSupplyWayCash")
                                strPastePosVar &= xls.Pos(.Width + 1, .Height).Str
                            End With
                        End If
                    End If

                    If Me.lblH_AddItem.Visible Then
                        With xls.GetVarNamePos("**lblH_AddItem")
                            strPastePosVar &= xls.Pos(.Width + 1, .Height).Str
                        End With
                    End If
                Else
                    appException = New ApplicationException("必要なシートが見つかりません。(" & cExcelFormCopy_InformationSheet & ")")
                    bolSuccess = False
                End If

                ' Integer.MinValue is a placeholder. It is read only when bolSuccess is True, and
                ' by then it holds a real index.
                Dim outputSheetIndex As Integer = Integer.MinValue
                If bolSuccess Then
                    ' The concatenated pieces must exactly match an existing sheet name. Otherwise
                    ' a "sheet not found" exception naming the computed string is raised after the
                    ' book is closed.
                    outputSheetIndex = xls.SheetNo2(strPastePosVar)

                    If outputSheetIndex >= 0 Then
                        xls.ActiveSheet = outputSheetIndex
                        xls.SheetNo = outputSheetIndex
                        Me.createExcelFormCopyWriteText(xls, Me.pnlHeader, True)
                        Me.createExcelFormCopyWriteText(xls, Me.pnlPersonInfo, True)
                        Me.createExcelFormCopyWriteText(xls, Me.pnlFamilyInfo, True)
                        Me.createExcelFormCopyWriteText(xls, Me.pnlPersonInfo, True)
                        Me.createExcelFormCopyWriteText(xls, Me.pnlApplicationInfo, True)
                        Me.createExcelFormCopyWriteText(xls, Me.pnlProgressInfo, True)
                        Me.createExcelFormCopyWriteText(xls, Me.pnlFamilyStateInfo, True)
                        Me.createExcelFormCopyWriteText(xls, Me.pnlAgain, True)
                        Me.createExcelFormCopyWriteText(xls, Me.pnlReason, True)
                        Me.createExcelFormCopyWriteText(xls, Me.pnlBankInfo, True)
                        ' The progress-date tab page is passed False, so its controls are written
                        ' whether or not they are visible.
                        Me.createExcelFormCopyWriteText(xls, Me.tbpProgressDate, False)


                        ' Only one of the two progress tab pages is attached to the form at a
                        ' time, detected through Parent. The normal page is preferred when both
                        ' are attached.
                        Dim tabPageShow As TabPage = Nothing
                        If Me.tbpProgressShow.Parent IsNot Nothing Then
                            tabPageShow = Me.tbpProgressShow
                        ElseIf Me.tbpProgressShowRepayment.Parent IsNot Nothing Then
                            tabPageShow = Me.tbpProgressShowRepayment
                        End If
                        If tabPageShow IsNot Nothing Then
                            xls.Cell("**tbpProgressShow").Str = tabPageShow.Text
                            ' Looks through the labels of visible panels on that page and writes
                            ' the first label coloured COLOR_PROGRESS(0) as the current progress.
                            ' Its line breaks are removed so it fits on one cell line.
                            For Each ctl As Control In tabPageShow.Controls.OfType(Of Panel)().Where(Function(cntPanel) cntPanel.Visible).SelectMany(Function(cntPanel) cntPanel.Controls.OfType(Of Label)())
                                If TypeOf ctl Is Label Then
                                    Dim ctlLabel As Label = CType(ctl, Label)
                                    If ctlLabel.BackColor.Equals(COLOR_PROGRESS(0)) Then
                                        xls.Cell("**進捗状況").Str = ctlLabel.Text.Replace(vbCr, String.Empty).Replace(vbLf, String.Empty)
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                        tabPageShow = Nothing

                        ' Excel limits sheet names to 31 characters and rejects an empty name. A
                        ' blank title therefore becomes a single space, and a longer one is cut to
                        ' its first 31 characters.
                        Dim shtName As String = Me.Text.Trim
                        If String.IsNullOrEmpty(shtName) Then
                            shtName = " "
                        ElseIf shtName.Length > 31 Then
                            shtName = shtName.Substring(0, 31)
                        End If
                        xls.SheetName = shtName
                    Else
                        appException = New ApplicationException("必要なシートが見つかりません。(" & strPastePosVar & ")")
                        bolSuccess = False
                    End If
                End If

                If bolSuccess = True Then

                    ' Removes every sheet except the filled one. The trailing sheets are deleted
                    ' first so outputSheetIndex stays valid for the second call. Example: with 5
                    ' sheets and output index 2, DelSheet(3, 2) removes indices 3 to 4, then
                    ' DelSheet(0, 2) removes indices 0 to 1.
                    If outputSheetIndex < xls.SheetCount - 1 Then
                        'out put后
                        xls.DelSheet(outputSheetIndex + 1, xls.SheetCount - (outputSheetIndex + 1))
                    End If

                    If outputSheetIndex > 0 Then
                        xls.DelSheet(0, outputSheetIndex)
                    End If
                End If

                ' The book is closed before the stored exception is thrown, so it is released
                ' before the Catch block shows the message. The success flag is passed to
                ' CloseBook.
                xls.CloseBook(bolSuccess)
                If bolSuccess = False AndAlso appException IsNot Nothing Then
                    Throw appException
                End If
            End If
        Catch ex As Exception
            ' Catches the "sheet not found" exceptions thrown above as well as library errors, and
            ' turns them into a message plus a failed result.
            ShowErrorMessageCommon("ファイルの出力に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxIcon.Exclamation)
            bolSuccess = False
        Finally
            If xls IsNot Nothing Then
                xls.Dispose()
                xls = Nothing
            End If
        End Try

        Dim strSaveFileName As String = Nothing
        If bolSuccess Then
            Dim strFileName As String
            ' The file name comes from a template with placeholders for the current time and the
            ' family code. The code is zero-padded to a fixed length; for example, with a length
            ' of 8, code 123 becomes "00000123".
            strFileName = C日付.西暦変換(Date.Now, cExcelNameNowDateFormat)
            strFileName = cExcelFormCopy_CreateFileName.Replace("[現在時刻]", strFileName)
            strFileName = strFileName.Replace("[世帯コード]", lngFamilyCode.ToString().PadLeft(cExcelNameFamilyCodeLength, "0"c))

            ' The output folder lives under the application directory. A failure to create it is
            ' ignored here and surfaces later as a save error when File.Copy fails.
            strSaveFileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, cExcelFormCopy_CreateFolder)
            If Not System.IO.Directory.Exists(strSaveFileName) Then
                Try
                    System.IO.Directory.CreateDirectory(strSaveFileName)
                Catch ex2 As Exception

                End Try
            End If

            strSaveFileName = System.IO.Path.Combine(strSaveFileName, strFileName)
        End If

        If Not bolSuccess Then
            Return Nothing
        End If

        Try
            ' The copy overwrites an existing file of the same name. Deleting the temporary
            ' workbook is best effort, and a failure there does not fail the export.
            System.IO.File.Copy(strCopyDestination, strSaveFileName, True)
            Try
                System.IO.File.Delete(strCopyDestination)
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ShowErrorMessageCommon("ファイルの保存に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxIcon.Exclamation)
            bolSuccess = False
        End Try

        If Not bolSuccess Then
            Return Nothing
        End If

        Return strSaveFileName
    End Function

	''' <summary>
	''' ControlからExcelへ値を入れる。
	''' </summary>
	''' <param name="objXls">操作対象のExcelSheet</param>
	''' <param name="cntParent">対象のControl</param>
	''' <param name="isOnlyParentVisibled">親のVisible属性を見てInputカスタムメソッドを実行するか？</param>
    Private Sub createExcelFormCopyWriteText(ByRef objXls As XlsCreator, ByVal cntParent As Control, ByRef isOnlyParentVisibled As Boolean)
        ' Writes each control's text into the template cell marked "**" plus its name. It recurses
        ' through panels and group boxes. When isOnlyParentVisibled is False, visibility checks
        ' are skipped for this control and all its descendants, because the flag is passed down
        ' unchanged.
        If (cntParent.Visible = True OrElse isOnlyParentVisibled = False) Then
            If TypeOf cntParent Is GroupBox OrElse TypeOf cntParent Is TabPage Then
                objXls.Cell("**" + cntParent.Name).Str = cntParent.Text
            End If
            For Each ctl As Control In cntParent.Controls
                ' Labels and ReadonlyText controls are written only when the template contains
                ' their marker, which VarCheck confirms. Missing markers are simply skipped.
                If TypeOf ctl Is Label OrElse TypeOf ctl Is ReadonlyText Then
                    If ctl.Visible OrElse isOnlyParentVisibled = False Then
                        Dim strVarWord As String = "**" & ctl.Name
                        If objXls.VarCheck(strVarWord) Then objXls.Cell(strVarWord).Str = ctl.Text
                    End If
                ElseIf TypeOf ctl Is TextBox OrElse TypeOf ctl Is ComboBox OrElse TypeOf ctl Is CheckBox OrElse TypeOf ctl Is RadioButton Then
                    ' A hidden input control can still be output when its companion label is
                    ' visible. The label name is "lbl" plus the control name after its first three
                    ' characters, so txtAddress pairs with lblAddress, and the label's text is
                    ' written in place of the control's. The string indexer of Controls returns
                    ' Nothing when no such label exists.
                    Dim isOutput As Boolean = (ctl.Visible = True OrElse isOnlyParentVisibled <> True)
                    Dim lblCtl As Control = Nothing
                    If (isOutput = False) Then
                        lblCtl = cntParent.Controls(String.Concat("lbl", ctl.Name.Substring(3)))
                        If (lblCtl IsNot Nothing) Then
                            isOutput = lblCtl.Visible
                        End If
                    End If
                    If (isOutput = True) Then
                        ' A check box or radio button is written only when it is checked, so
                        ' unchecked options leave their cells as they are.
                        If (TypeOf ctl Is CheckBox) Then
                            isOutput = DirectCast(ctl, CheckBox).Checked
                        ElseIf (TypeOf ctl Is RadioButton) Then
                            isOutput = DirectCast(ctl, RadioButton).Checked
                        End If
                    End If
                    If (isOutput = True) Then
                        Dim strVarWord As String
                        ' Radio buttons write to their container's marker, so the caption of the
                        ' checked option fills a single cell for the whole group.
                        If (TypeOf ctl Is RadioButton) Then
                            strVarWord = "**" & cntParent.Name
                        Else
                            strVarWord = "**" & ctl.Name
                        End If
                        If objXls.VarCheck(strVarWord) Then
                            If (lblCtl IsNot Nothing) Then
                                objXls.Cell(strVarWord).Str = lblCtl.Text
                            Else
                                objXls.Cell(strVarWord).Str = ctl.Text
                            End If
                        End If
                    End If
                ElseIf TypeOf ctl Is DataGridView Then
                    ' A grid is written column by column, for visible columns with a marker only.
                    ' The header text goes on the marker row and the visible data rows start on
                    ' the row below it.
                    Dim dgvGrid As DataGridView = DirectCast(ctl, DataGridView)
                    Dim visibleRows = dgvGrid.Rows.OfType(Of DataGridViewRow).Where(Function(drow) drow.Visible = True)

                    For colIndex As Integer = 0 To dgvGrid.ColumnCount() - 1
                        If dgvGrid.Columns(colIndex).Visible Then
                            Dim strVarWord As String = "**" & dgvGrid.Columns(colIndex).Name
                            If objXls.VarCheck(strVarWord) Then
                                Dim cellPos As System.Drawing.Size = objXls.GetVarNamePos(strVarWord)
                                Dim cellWidth As Integer
                                Dim cellHeight As Integer
                                ' whether can past all record: rows
                                cellHeight = Math.Min(visibleRows.Count() - 1, EXCEL_MAX_ROW - cellPos.Height - 1)
                                For tmpCellHeight As Integer = 1 To cellHeight
                                    cellWidth = cellPos.Width
                                    ' column index is 0 and Header of Column is Visible  
                                    If (colIndex = 0 And dgvGrid.RowHeadersVisible _
                                                AndAlso visibleRows.Any(Function(drow) drow.HeaderCell.Value IsNot Nothing)) Then
                                        ' For the first column, when row headers carry values, the
                                        ' copied range is widened one column to the left so the
                                        ' header column's formatting repeats too.
                                        cellWidth = cellWidth - 1
                                    End If
                                    objXls.Pos(cellWidth, cellPos.Height + 1, cellPos.Width, cellPos.Height + 1).Copy()
                                    objXls.Pos(cellWidth, cellPos.Height + 1 + tmpCellHeight, cellPos.Width, cellPos.Height + 1 + tmpCellHeight).Paste()
                                Next

                                For rowCount As Integer = 0 To cellHeight
                                    ' copy row header if need
                                    Dim rowHeaderText As Object = visibleRows(rowCount).HeaderCell.Value
                                    ' A non-empty row header is written in the column just left of
                                    ' the first column's marker, on the same row as that record.
                                    If (colIndex = 0 And dgvGrid.RowHeadersVisible And rowHeaderText IsNot Nothing AndAlso rowHeaderText.ToString() <> "") Then
                                        objXls.Pos(cellPos.Width - 1, cellPos.Height + 1 + rowCount).Str = rowHeaderText.ToString()
                                    End If
                                    ' copy cell data
                                    objXls.Pos(cellPos.Width, cellPos.Height + 1 + rowCount).Str = visibleRows(rowCount).Cells(colIndex).FormattedValue.ToString()
                                Next
                                ' The column header overwrites the marker cell last, after the
                                ' rows below it have been filled.
                                objXls.Pos(cellPos.Width, cellPos.Height).Str = dgvGrid.Columns(colIndex).HeaderText

                            End If
                        End If
                    Next
                ElseIf (TypeOf ctl Is Panel) OrElse (TypeOf cntParent Is GroupBox) Then
                    ' Recurses into panels, and into any other child control of a group box, with
                    ' the same visibility flag.
                    Me.createExcelFormCopyWriteText(objXls, ctl, isOnlyParentVisibled)
                End If
            Next
        End If
    End Sub
#End Region
	
#Region "メニューを制御する"
	''' <summary>
	''' Soft-deletes the household's bank-account rows by setting the delete flag. It also records a
	''' history entry and commits, all in one transaction. A failure at any step rolls back. On
	''' success the cached bank fields are reset to their "no value" forms and the bank display is
	''' refreshed. The form stays disabled with a wait cursor throughout.
	''' </summary>
	Private Sub deleteBankInfoData()
		Dim bolSuccess As Boolean
        Dim sql As String
		
		Me.Enabled = False
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		bolSuccess = gobjDB.DbBeginTrans
		If Not bolSuccess Then
			ShowErrorMessageDB("口座情報削除準備中にエラーが発生しました。", gobjDB.エラー内容)
		End If
		
		If bolSuccess Then
			sql = "UPDATE " & TableAccept(bankInfoTableName) & " SET [削除フラグ]='1'"
			sql = sql & " WHERE [種別コード]=" & gSystemMode.ToString
			sql = sql & " AND [世帯コード]=" & m世帯コードL.ToString
			sql = sql & ";"
			bolSuccess = gobjDB.DbExecute(sql, 60)
			If Not bolSuccess Then
				ShowErrorMessageDB("口座情報削除中にエラーが発生しました。", gobjDB.エラー内容)
			End If
		End If
		
		If bolSuccess Then
			' The history entry is part of the same transaction, so a failure here also undoes the
			' flag update.
			bolSuccess = gobjHistory.InsertHistoryPayInfo(Not IsFormRepayment, gSystemMode, m世帯コードL, HistoryAction.UPDATE)
		End If
		
		If bolSuccess Then
			bolSuccess = gobjDB.DbCommitTrans
			If Not bolSuccess Then
				ShowErrorMessageDB("口座情報削除中にエラーが発生しました。", gobjDB.エラー内容)
			End If
		End If
		
		If Not bolSuccess Then
			gobjDB.DbRollbackTrans()
		End If
		
		If bolSuccess Then
			mHasBankInfoData = False
			' NullChar, Integer.MinValue and String.Empty are the "unset" values for the cached
			' fields, and showBackInfoData reads them to redraw the section.
			m支給方法区分C = ControlChars.NullChar
			m金融機関区分C = ControlChars.NullChar
			m金融機関コードI = Integer.MinValue
			m支店コードI = Integer.MinValue
			m金融機関名S = String.Empty
			m支店名S = String.Empty
			m口座種別C = ControlChars.NullChar
			m口座番号I = Integer.MinValue
			m口座名義人カナS = String.Empty
			Me.showBackInfoData()
		End If
		
		' Pending window messages are processed while the form is still disabled, before input is
		' allowed again.
		System.Windows.Forms.Application.DoEvents()
		Me.Enabled = True
		Me.Cursor = System.Windows.Forms.Cursors.Default
		
		If bolSuccess Then
			Call ShowInformationMessage("口座情報を削除しました。", Me.Text)
		End If
	End Sub
	
	Private Function doSearch(ByRef intKind As SearchKind) As Boolean
		' Calls the full overload with bolUserSearch False, so the memo window is never opened
		' automatically from this path.
		Return Me.doSearch(intKind, False)
	End Function
	
	''' <summary>
	''' Returns True only when the search key resolves to a barcode and both the family and person
	''' data load. The first Select validates input and returns False with focus on the offending
	''' box. The second Select resolves the key to a barcode, where Nothing means not found.
	''' </summary>
	Private Function doSearch(ByRef intKind As SearchKind, ByRef bolUserSearch As Boolean) As Boolean
		If intKind <> SearchKind.KeyBarCode Then
			' The remembered supply-way choice survives only across barcode searches. Every other
			' kind of search forgets it.
			mLastSupplyWay = Nothing
		End If
		
		Dim strBarcode As String = Nothing
		Dim strPersonNameKana As String = Nothing
		Dim strPersonNameFamily As String = Nothing
		Dim strPersonBD As String = Nothing
		Dim lngPersonNo As Long = Long.MinValue
		Dim bolIsKey As Boolean
		Dim strPersonNoInputText As String
		
		Select Case intKind
			Case SearchKind.KeyPersonName
				If txtBarcode.Text.Trim.Length > 0 Then
					Call ShowErrorMessageInput("バーコードを入力した状態での検索は実行できません。")
					txtBarcode.Select()
					Return False
				End If
				
				strPersonBD = txtPersonBD.Text.Trim
				strPersonNameKana = Me.txtPersonNameKana.Text.Replace(vbTab, ChrW(0)).Trim '20070702 サーバー側で[ ]を空白と判断していないため
                strPersonNameFamily = Me.txtPersonName.Text.Replace(vbTab, ChrW(0)).Trim '20070702 サーバー側で[ ]を空白と判断していないため
				
				' At least one of kana name, name or birth date is required. A blank birth date
				' alone is allowed when a name is given.
				If String.IsNullOrEmpty(strPersonNameKana) AndAlso String.IsNullOrEmpty(strPersonNameFamily) AndAlso String.IsNullOrEmpty(strPersonBD) Then
					Call ShowErrorMessageInput("氏名または生年月日を入力してください。")
					txtPersonNameKana.Select()
					Return False
				End If
				
				If Not String.IsNullOrEmpty(strPersonBD) Then
					' GetSqlDateTextValue returns an empty result for text that is not a valid
					' date, which is reported as invalid input.
					strPersonBD = GetSqlDateTextValue(strPersonBD)
					If String.IsNullOrEmpty(strPersonBD) Then
						Call ShowErrorMessageInput("生年月日に日付として使用できない値が入力されています。")
						txtPersonBD.Select()
						Return False
					End If
				End If
				
                If Not String.IsNullOrEmpty(strPersonNameKana) Then
                    '氏名かな正規書式化（NLポイント11492
                    strPersonNameKana = StrConv(strPersonNameKana, VbStrConv.Narrow Or VbStrConv.Katakana)
                End If

			Case SearchKind.KeyPersonNo
				strPersonNoInputText = txtPersonNo.Text.Trim
				If String.IsNullOrEmpty(strPersonNoInputText) Then
					Call ShowErrorMessageInput(lblH_PersonNo.Text.Trim & "を入力してください。")
					txtPersonNo.Select()
					Return False
				End If
				
				' TryParse also rejects values outside the Long range, which then get the same
				' "not a number" message.
				If Not Long.TryParse(strPersonNoInputText, lngPersonNo) Then
					Call ShowErrorMessageInput(lblH_PersonNo.Text.Trim & "に数値として使用できない値が入力されています。")
					txtPersonNo.Select()
					Return False
				End If
			Case SearchKind.KeyParameter
				' Long.MinValue marks a person number that was never passed in.
				If mPersonNumber = Long.MinValue Then
					Call ShowErrorMessageInput(lblH_PersonNo.Text.Trim & "が指定されていません。")
					Return False
				End If
			Case Else
				' The barcode kind, and any other value, uses the typed barcode directly as the
				' key. The second Select leaves it unchanged.
				strBarcode = txtBarcode.Text.Trim
				
				If (strBarcode.Length < 1) Then
					Call ShowErrorMessageInput("バーコードを入力してください。")
					Me.txtBarcode.Select()
					Return False
				End If
		End Select
		
		Me.setWait(True)
		
		Select Case intKind
			Case SearchKind.KeyPersonName
				strBarcode = doSearch_SearchPersonName(strPersonNameKana, strPersonNameFamily, strPersonBD)
			Case SearchKind.KeyPersonNo
				strBarcode = doSearch_SearchParameter(lngPersonNo)
			Case SearchKind.KeyParameter
				strBarcode = doSearch_SearchParameter(mPersonNumber)
		End Select
		
		bolIsKey = (Not (strBarcode Is Nothing))
		
		If bolIsKey Then
			Call clearData()
		End If
		
		If bolIsKey Then
			clearControl()
			Refresh()
		End If
		
		' The add-item master is loaded once and cached in mMasterAddItem. If it cannot be loaded,
		' the search fails.
		If bolIsKey AndAlso mMasterAddItem Is Nothing Then
			mMasterAddItem = GetAddItemCodeMaster()
			bolIsKey = (Not (mMasterAddItem Is Nothing))
		End If
		'でーたかってくる
		If bolIsKey Then
			bolIsKey = doSearch_GetDataFamily(strBarcode)
		End If
		
		If bolIsKey Then
			' Must run after the family load, which sets m世帯コードL and m代表者個人番号L, the keys used
			' here.
			bolIsKey = doSearch_GetDataPersons(m世帯コードL, m代表者個人番号L)
		End If
		'で－た内容がおかしいので固める
		If Not bolIsKey Then
			' Any failure after the screen was cleared wipes the partly loaded data again, so no
			' mix of old and new records remains.
			Call clearData()
		End If
		'でーたの内容を画面にだす
		If bolIsKey Then
			doSearch_ShowData()
			
			Me.insertDBSearchLog()
		End If
		If bolIsKey Then
			' When a supply way is saved, a checked radio button becomes the remembered choice. If
			' none is checked, the remembered button from the previous barcode search is checked
			' again.
			If mSupplyWaySaved Then
				'画面入力されている場合はそれを最新として値を保持する
				If rdoSupplyWayBank.Checked Then
					mLastSupplyWay = rdoSupplyWayBank
				ElseIf rdoSupplyWayPostOffice.Checked Then 
					mLastSupplyWay = rdoSupplyWayPostOffice
				ElseIf rdoSupplyWayCash.Checked Then 
					mLastSupplyWay = rdoSupplyWayCash
				ElseIf Not mLastSupplyWay Is Nothing Then 
					mLastSupplyWay.Checked = True
				End If
			Else
				'支給方法区分フラグがたっていなければ「消える」
				mLastSupplyWay = Nothing
			End If
		End If
		
		If bolIsKey And mUseableMemo Then
			objFunction(0).EnabledNormal = True
		End If
		
		If bolIsKey Then
			If Not m申請書画像パスS(0) Is Nothing AndAlso Not String.IsNullOrEmpty(m申請書画像パスS(0).Trim) Then
				objFunction(8).EnabledNormal = True
			End If
			
			' Button 8 is enabled when the record has an application image path, or when an image
			' save directory is configured.
			If objFunction(8).EnabledNormal = False AndAlso Not SAVE_IMAGE_DIRECTRY_PATH Is Nothing AndAlso SAVE_IMAGE_DIRECTRY_PATH.Trim <> String.Empty Then
				objFunction(8).EnabledNormal = True
			End If
		End If
		
		If bolIsKey Then
			objFunction(4).EnabledNormal = True
			objFunction(5).EnabledNormal = True
			' Button 5 ends up disabled for normal view, so only its secret view can be enabled
			' below.
			objFunction(5).EnabledNormal = False
			objFunction(6).EnabledNormal = True
			objFunction(7).EnabledNormal = True
			objFunction(9).EnabledNormal = True
			objFunction(10).EnabledNormal = True
			If objFunction(5).HasSecretView Then
				objFunction(5).EnabledSecret = True
			End If
			If objFunction(9).HasSecretView Then
				objFunction(9).EnabledSecret = True
			End If
			If objFunction(10).HasSecretView Then
				objFunction(10).EnabledSecret = True
			End If
		End If
		
		If bolIsKey Then
            Call DoSearch_SetControl() '検索時の初期処理
		End If
		
		Me.setWait(False)
		
		'メモを保持する場合先にメモを開いておく
		If bolIsKey And CBool(mUseableMemo) And bolUserSearch = True Then
			If (mメモS.Length > 0) Then
				btnF01.PerformClick()
			End If
		End If
		' After a failed name or number search, focus goes to the kana box. After any barcode
		' search or any success, it goes to the barcode box for the next scan.
		If ((Not bolIsKey) And (Not (intKind = SearchKind.KeyBarCode))) Then
			txtPersonNameKana.Select()
		Else
			txtBarcode.Select()
		End If
		
        ' The form is marked as shown whatever the search result was.
        Me.mFormState = FormState.Shown

		Return bolIsKey
		
	End Function

#End Region

End Class
