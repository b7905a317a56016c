' Builds the payment-status summary sheet. SetPrintData creates one print row in dPrintData for
' each entry of dFuriData, then adds counts and amounts from every dKyuufuData record into the
' matching row, using a different rule for each payment method. MakePrintData fills a temporary
' copy of the Excel template from those rows, ends with a totals line, and saves it to dTempName.
' PrintData opens that same file through Excel interop to preview or print it. SaveData and
' SaveDlg_FileOk copy it to a path the user picks. SetPrintData must therefore run before
' MakePrintData, and MakePrintData before PrintData or the save.
Imports ADODB
Imports System.Runtime.InteropServices
Imports ExcelCreator

Partial Public Class frm支給状況印刷
    Inherits frm受付系画面ベース

    'エラー内容格納定数


    '印刷ワークファイル名格納用

    '計算処理用　定数
    Private Const cExcelName As String = "支給状況総括表"
    '印刷用データ格納配列宣言

    Private Sub SetPrintData()
        Dim i1 As Long
        Dim i2 As Long
        Dim i3 As Long


        ' ReDim without Preserve gives a fresh array with one row per dFuriData entry, in the same
        ' index order, so the copy loop below can use one index for both.
        ReDim dPrintData(UBound(dFuriData))

        For i1 = 0 To UBound(dFuriData)
            dPrintData(i1).支給方法区分 = dFuriData(i1).支給方法区分
            dPrintData(i1).金融機関コード = dFuriData(i1).金融機関コード
            dPrintData(i1).支店コード = dFuriData(i1).支店コード
            dPrintData(i1).金融機関名 = dFuriData(i1).銀行名
            dPrintData(i1).支店名 = dFuriData(i1).支店名
        Next

        ' Each row first has its eight totals zeroed and then scans every dKyuufuData record, so
        ' the work grows as rows × records.
        For i2 = 0 To UBound(dPrintData)
            dPrintData(i2).口座登録件数 = 0
            dPrintData(i2).口座登録金額 = 0

            dPrintData(i2).データ作成件数 = 0
            dPrintData(i2).データ作成金額 = 0

            dPrintData(i2).振込ＯＫ件数 = 0
            dPrintData(i2).振込ＯＫ金額 = 0

            dPrintData(i2).振込ＮＧ件数 = 0
            dPrintData(i2).振込ＮＧ金額 = 0

            For i1 = 0 To UBound(dKyuufuData)

                ' A record counts only toward rows with the same payment method. Within that
                ' method, each branch below applies its own key match and its own status rules.
                If dPrintData(i2).支給方法区分 = dKyuufuData(i1).支給方法区分 Then
                    ' Method 1 needs both bank code and branch code to match. Every matching
                    ' record adds to the registered pair, status 7 also adds to the data-created
                    ' pair, and status 8 goes to OK when 振込み結果 is 0, otherwise to NG. Example:
                    ' record A (1 item, 10000, status 8, result 0) and record B (2 items, 20000,
                    ' status 7) give registered 3/30000, data-created 2/20000, OK 1/10000, NG 0/0.
                    If dPrintData(i2).支給方法区分 = 1 Then
                        '金融機関コードが一致
                        If dKyuufuData(i1).金融機関コード = dPrintData(i2).金融機関コード And dKyuufuData(i1).支店コード = dPrintData(i2).支店コード Then
                            '口座登録:口座登録もしくは引換券返戻だったら。
                            dPrintData(i2).口座登録件数 = dPrintData(i2).口座登録件数 + dKyuufuData(i1).振込件数
                            dPrintData(i2).口座登録金額 = dPrintData(i2).口座登録金額 + dKyuufuData(i1).振込金額

                            '2009/09/04
                            If dKyuufuData(i1).状態フラグ = 7 Then

                                dPrintData(i2).データ作成件数 = dPrintData(i2).データ作成件数 + dKyuufuData(i1).振込件数
                                dPrintData(i2).データ作成金額 = dPrintData(i2).データ作成金額 + dKyuufuData(i1).振込金額
                            End If

                            '振込完了
                            If dKyuufuData(i1).状態フラグ = 8 Then
                                If dKyuufuData(i1).振込み結果 = 0 Then
                                    dPrintData(i2).振込ＯＫ件数 = dPrintData(i2).振込ＯＫ件数 + dKyuufuData(i1).振込件数
                                    dPrintData(i2).振込ＯＫ金額 = dPrintData(i2).振込ＯＫ金額 + dKyuufuData(i1).振込金額
                                Else
                                    dPrintData(i2).振込ＮＧ件数 = dPrintData(i2).振込ＮＧ件数 + dKyuufuData(i1).振込件数
                                    dPrintData(i2).振込ＮＧ金額 = dPrintData(i2).振込ＮＧ金額 + dKyuufuData(i1).振込金額
                                End If
                            End If

                        End If
                        '郵便振込
                    ElseIf dPrintData(i2).支給方法区分 = 2 Then
                        ' Method 2 compares no codes, so every method-2 record is added into every
                        ' method-2 row. If dFuriData holds two method-2 rows, both end up with
                        ' identical totals.
                        dPrintData(i2).口座登録件数 = dPrintData(i2).口座登録件数 + dKyuufuData(i1).振込件数
                        dPrintData(i2).口座登録金額 = dPrintData(i2).口座登録金額 + dKyuufuData(i1).振込金額

                        '2009/09/04
                        If dKyuufuData(i1).状態フラグ = 7 Then
                            dPrintData(i2).データ作成件数 = dPrintData(i2).データ作成件数 + dKyuufuData(i1).振込件数
                            dPrintData(i2).データ作成金額 = dPrintData(i2).データ作成金額 + dKyuufuData(i1).振込金額
                        End If

                        '振込完了
                        If dKyuufuData(i1).状態フラグ = 8 Then
                            If dKyuufuData(i1).振込み結果 = 0 Then
                                dPrintData(i2).振込ＯＫ件数 = dPrintData(i2).振込ＯＫ件数 + dKyuufuData(i1).振込件数
                                dPrintData(i2).振込ＯＫ金額 = dPrintData(i2).振込ＯＫ金額 + dKyuufuData(i1).振込金額
                            Else
                                dPrintData(i2).振込ＮＧ件数 = dPrintData(i2).振込ＮＧ件数 + dKyuufuData(i1).振込件数
                                dPrintData(i2).振込ＮＧ金額 = dPrintData(i2).振込ＮＧ金額 + dKyuufuData(i1).振込金額
                            End If
                        End If
                        '三菱ＵＦＪ
                    ElseIf dPrintData(i2).支給方法区分 = 3 Then
                        ' Method 3 matches on branch code alone and has no status-7 step, so its
                        ' data-created pair stays 0.
                        If dKyuufuData(i1).支店コード = dPrintData(i2).支店コード Then
                            '口座登録:口座登録もしくは引換券返戻だったら。
                            dPrintData(i2).口座登録件数 = dPrintData(i2).口座登録件数 + dKyuufuData(i1).振込件数
                            dPrintData(i2).口座登録金額 = dPrintData(i2).口座登録金額 + dKyuufuData(i1).振込金額

                            '振込完了
                            If dKyuufuData(i1).状態フラグ = 8 Then
                                If dKyuufuData(i1).振込み結果 = 0 Then
                                    dPrintData(i2).振込ＯＫ件数 = dPrintData(i2).振込ＯＫ件数 + dKyuufuData(i1).振込件数
                                    dPrintData(i2).振込ＯＫ金額 = dPrintData(i2).振込ＯＫ金額 + dKyuufuData(i1).振込金額
                                Else
                                    dPrintData(i2).振込ＮＧ件数 = dPrintData(i2).振込ＮＧ件数 + dKyuufuData(i1).振込件数
                                    dPrintData(i2).振込ＮＧ金額 = dPrintData(i2).振込ＮＧ金額 + dKyuufuData(i1).振込金額
                                End If
                            End If
                        End If

                    ElseIf dPrintData(i2).支給方法区分 = 4 Then  '本部以外


                        '支店コードで金額を算出
                        SetPrintData_Premium(i2, dKyuufuData(i1))


                    End If
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Adds one record into the method-4 row at printIndex when the branch codes match. Each status
    ''' adds to exactly one pair: 50 to registered, 51 to OK and 52 to NG; any other status adds
    ''' nothing. Unlike methods 1–3, OK and NG records are not also counted as registered. Example:
    ''' status 51 with 2 items and 5000 raises OK by 2/5000 and leaves registered unchanged.
    ''' </summary>
    Private Sub SetPrintData_Premium(ByVal printIndex As Integer, ByVal kyuufuData As KYUUFU_DATA)
        Dim dataIndex As Integer = printIndex

        If kyuufuData.支店コード = dPrintData(dataIndex).支店コード Then
            Select Case kyuufuData.状態フラグ
                Case 50
                    dPrintData(dataIndex).口座登録件数 += kyuufuData.振込件数
                    dPrintData(dataIndex).口座登録金額 += kyuufuData.振込金額
                Case 51
                    dPrintData(dataIndex).振込ＯＫ件数 = dPrintData(dataIndex).振込ＯＫ件数 + kyuufuData.振込件数
                    dPrintData(dataIndex).振込ＯＫ金額 = dPrintData(dataIndex).振込ＯＫ金額 + kyuufuData.振込金額
                Case 52
                    dPrintData(dataIndex).振込ＮＧ件数 = dPrintData(dataIndex).振込ＮＧ件数 + kyuufuData.振込件数
                    dPrintData(dataIndex).振込ＮＧ金額 = dPrintData(dataIndex).振込ＮＧ金額 + kyuufuData.振込金額
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Only proposes a file name and starting folder and then shows the dialog. The file is
    ''' actually copied in SaveDlg_FileOk, which the dialog raises when the user confirms a name.
    ''' </summary>
    Private Sub SaveData()


        On Error GoTo ErrorHandle
        ' dPrint 0 proposes the summary file name and any other value proposes the detail name;
        ' the copied content is dTempName either way.
        If dPrint = 0 Then
            SaveDlg.FileName = "支給状況総括.xls"
        Else
            SaveDlg.FileName = "支給状況明細.xls"
        End If

        ' Makes the dialog put back the process's current directory when it closes, so relative
        ' paths used elsewhere are not affected by where the user browsed.
        SaveDlg.RestoreDirectory = True
        SaveDlg.Filter = "Excelファイル(*.xls)|*.xls|すべてのファイル(*.*)|*.*"

        ' Starts browsing in the Excel folder from the ini settings object.
        SaveDlg.InitialDirectory = gobjIni情報.ExcelFolder

        SaveDlg.ShowDialog()

ErrorHandle:
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Runs only after the user confirms a name. It copies the workbook that MakePrintData saved to
    ''' dTempName, so that file must already exist.
    ''' </summary>
    Private Sub SaveDlg_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveDlg.FileOk

        FileSystem.FileCopy(dTempName, SaveDlg.FileName)

        ShowInformationMessage("ﾌｧｲﾙを保存しました", "ﾌｧｲﾙ保存")
    End Sub

    ''' <summary>
    ''' pView 1 shows Excel and opens a print preview, and any other value prints straight away
    ''' without showing Excel. pBook True acts on the whole workbook and False acts on the first
    ''' sheet only.
    ''' </summary>
    Private Sub PrintData(ByVal pView As Integer, Optional ByVal pBook As Boolean = False)
        Dim objExcel As Microsoft.Office.Interop.Excel.Application
        Dim objBooks As Microsoft.Office.Interop.Excel.Workbooks
        Dim objBook As Microsoft.Office.Interop.Excel.Workbook
        Dim objSheets As Microsoft.Office.Interop.Excel.Sheets
        Dim objSheet As Microsoft.Office.Interop.Excel.Worksheet


        ' Errors up to obtaining the first sheet go to ErrorHandle1, which releases what was
        ' obtained and shows a message. objExcel may still be Nothing there, so Quit runs only if it exists.
        On Error GoTo ErrorHandle1
        ' Every COM object in the chain gets its own variable so that each one can be released
        ' separately afterwards. Releasing only the Application would leave the intermediate
        ' references holding Excel open.
        objExcel = New Microsoft.Office.Interop.Excel.Application
        objBooks = objExcel.Workbooks
        objBook = objBooks.Open(dTempName)
        objSheets = objBook.Worksheets
        objSheet = objSheets(1)


        '2007/09/12　
        On Error GoTo ErrorHandle2

        With objSheet
            If pView = 1 Then

                ' Only when the OS major version is 6 is the window minimized and then maximized,
                ' which forces Excel to redraw before it is made visible.
                If System.Environment.OSVersion.Version.Major = 6 Then  'Vista以降のOSだったらExcel Version2007以降と判断している
                    objExcel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
                    objExcel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized    'さらにVISTAであればウィンドウを再描画しておく
                End If
                objExcel.Visible = True

                If pBook Then
                    ' Preview:=True makes PrintOut show a preview of the whole workbook instead of
                    ' printing. The Else branch previews only the first sheet.
                    objBook.PrintOut(Copies:=1, Preview:=True, Collate:=True)
                Else
                    .PrintPreview()
                End If
            Else
                If pBook Then
                    objBook.PrintOut()
                Else
                    .PrintOut()
                End If
            End If
        End With

        ' Closes the book with saving, then releases children before their parents. Quit is called
        ' before the Application reference is released so that the Excel process can end.
        objBook.Close(True)
        objBooks.Close()
        MRComObject(objSheet)
        MRComObject(objSheets)
        MRComObject(objBook)
        MRComObject(objBooks)
        objExcel.Quit()
        MRComObject(objExcel)

        On Error GoTo 0
        ' Exit Sub keeps the success path from running into the error labels below.
        Exit Sub '2007/09/12
ErrorHandle2:
        ' Reached only for errors after the first sheet was obtained, when objBook is known to
        ' exist. It closes without saving and falls into ErrorHandle1.
        objBook.Close(False)
ErrorHandle1:
        MRComObject(objSheet)
        MRComObject(objSheets)
        MRComObject(objBook)
        MRComObject(objBooks)
        ' objExcel is Nothing when creating Excel itself failed, so Quit is only called on an
        ' existing instance.
        If objExcel IsNot Nothing Then
            objExcel.Quit()
            MRComObject(objExcel)
        End If
        ' Err.Number still holds the trapped error here, and the message wording follows pView.
        If pView = 1 Then
            ShowErrorMessageException("プレビュー時にエラーが発生しました", ErrorToString(Err.Number), "印刷")
        Else
            ShowErrorMessageException("印刷時にエラーが発生しました", ErrorToString(Err.Number), "印刷")
        End If

        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Calls ReleaseComObject repeatedly until the returned count is zero or less, dropping every
    ''' reference the runtime holds on the object. Nothing and non-COM objects are skipped, and any
    ''' release exception is swallowed so cleanup continues. Setting the parameter to Nothing
    ''' affects only this ByVal copy; the caller's variable keeps its reference.
    ''' </summary>
    Private Sub MRComObject(ByVal objCom As Object)
        Try
            If objCom IsNot Nothing Then
                If Marshal.IsComObject(objCom) Then
                    While True
                        If Marshal.ReleaseComObject(objCom) <= 0 Then Exit While
                    End While
                End If
            End If
        Catch
        Finally
            objCom = Nothing
        End Try
    End Sub

    'メソッド名:      データ抽出
    'メソッドの概要:  レコードセットを取得する。
    'パラメータ:      引数1: SQL (IN)ＳＱＬ文
    '　　　　　　　　　引数2: RecordSet (IN/OUT)データ抽出先
    'すなわちオブジェクト
    '　　　　　　　　　　値⇒抽出結果の参照をセットする（RecordSetの場合）
    Private Function データ抽出(ByVal strSql As String, ByRef objRecordSet As ADODB.Recordset _
                               , Optional ByVal intCommandTimeout As Integer = 60 _
                                ) As Boolean
        Dim bytRet As Boolean = False

        With gobjDB
            '戻り値のチェック
            bytRet = .RsSelect(strSql, objRecordSet, intCommandTimeout)
            ' On failure the database object's error text is copied into mstrエラー内容 for the caller
            ' to show. The function result is only the Boolean from RsSelect.
            If bytRet = False Then
                mstrエラー内容 = .エラー内容
            End If
        End With

        データ抽出 = bytRet
    End Function

    ''' <summary>
    ''' sumData holds the report totals in the order registered count, registered amount, OK count,
    ''' OK amount, NG count, NG amount. Each entry of dPrintData becomes one sheet row, and a totals
    ''' row is written below the last one.
    ''' </summary>
    Private Sub MakePrintData()
        Dim xlsCreator As XlsCreator
        Dim sumData(5) As Long
        Dim i1 As Integer
        Dim i2 As Integer
        Dim tmpSize As System.Drawing.Size
        Dim stlist As List(Of String)
        Dim strMeisaiNo(,) As String
        Dim strKariTemp As String
        Dim blnOpened As Boolean
        Dim exSave As Exception

        xlsCreator = New XlsCreator

        'エクセルワークファイル名取得　フォームの数だけテンプレートを用意し,テンプレート番号をパスタと一緒に送る（ShHeet名にも利用）
        dTempName = CreateTempXls(cExcelName)
        ' An empty name means no working copy of the template was made. The user is told, and
        ' nothing is written or saved.
        If String.IsNullOrEmpty(dTempName) Then
            ShowErrorMessageCommon("印刷ﾃﾞｰﾀ用ファイルを取得できません。", "印刷", Windows.Forms.MessageBoxIcon.Hand)
            Exit Sub
        End If

        With xlsCreator
            ' If OpenBook raises, ErrorSave releases the creator and shows a message. Later
            ' errors also go to ErrorSave, which releases the creator and raises them again.
            On Error GoTo ErrorSave
            .OpenBook(dTempName, "")
            blnOpened = True

            ' The Height of the returned size is used as the sheet row of the "**金融機関名" marker.
            ' That row is the first data row, and RowCopy offsets are counted from it.
            tmpSize = .GetVarNamePos("**金融機関名", 0)

            .Cell("**タイトル").Str = ModeDocumentText
            ' Both ends of the period are written as Japanese-era dates in the "gy年M月d日" pattern,
            ' joined by a wave dash.
            .Cell("**期間").Str = "" & C日付.和暦変換(d開始日, "gy年M月d日") & "～" & C日付.和暦変換(d終了日, "gy年M月d日")

            '2015/10/19　連番名 追加
            stlist = New List(Of String)
            ' The labels of the checked filters are joined with full-width spaces. If none is
            ' checked, the cell gets an empty string.
            If chk1_1.Checked = True Then stlist.Add("振込支給")
            If chk1_1_1.Checked = True Then stlist.Add("口座情報入力済み")
            If chk1_1_2.Checked = True Then stlist.Add("振込設定OK")
            If chk1_1_3.Checked = True Then stlist.Add("振込設定NG")
            If chk1_2.Checked = True Then stlist.Add("現金支給")
            If chk1_3_1.Checked = True Then stlist.Add("引換券発送")
            If chk1_3_2.Checked = True Then stlist.Add("引換券未発送")
            If chk1_3_3.Checked = True Then stlist.Add("引換券返戻")
            .Cell("**受付状況").Str = String.Join("　", stlist.ToArray)

            ' IIf evaluates both branches and always places a full-width space between the two
            ' parts. With both boxes unchecked, the cell holds just that one space.
            .Cell("**支給対象").Str = "" & IIf(chk2_1.Checked = True, "世帯", "") & "　" & IIf(chk2_2.Checked = True, "外国人登録者", "")

            sumData(0) = 0
            sumData(1) = 0
            sumData(2) = 0
            sumData(3) = 0
            sumData(4) = 0
            sumData(5) = 0

            i2 = 0

            For i1 = 0 To UBound(dPrintData)
                ' The current template row is copied to the next row before it is filled, so a
                ' formatted row always waits below. Example: marker at row 10; iteration 0 copies
                ' 10→11 and fills 10, iteration 1 copies 11→12 and fills 11. The row copied in the
                ' last iteration becomes the totals row.
                .RowCopy(tmpSize.Height + i2, tmpSize.Height + i2 + 1)

                Select Case dPrintData(i1).支給方法区分
                    Case 1, 2

                        .Cell("**金融機関名", 0, i2).Str = dPrintData(i1).金融機関名
                        .Cell("**支店名", 0, i2).Str = dPrintData(i1).支店名
                        .Cell("**入力済件数", 0, i2).Attr.Format = "#,###,##0"
                        .Cell("**入力済金額", 0, i2).Attr.Format = "#,###,##0"

                        .Cell("**振込ＯＫ件数", 0, i2).Attr.Format = "#,###,##0"
                        .Cell("**振込ＯＫ金額", 0, i2).Attr.Format = "#,###,##0"

                        .Cell("**振込ＮＧ件数", 0, i2).Attr.Format = "#,###,##0"
                        .Cell("**振込ＮＧ金額", 0, i2).Attr.Format = "#,###,##0"


                        ' For methods 1 and 2, each column pair is written only when its checkbox
                        ' is ticked; the registered pair is written when chk1_1_1 or chk1_1_4 is
                        ' ticked. Zero is written as an empty string, so the cell shows a blank
                        ' instead of 0.
                        If chk1_1_1.Checked Or chk1_1_4.Checked Then
                            If dPrintData(i1).口座登録件数 = 0 Then
                                .Cell("**入力済件数", 0, i2).Str = ""
                            Else
                                .Cell("**入力済件数", 0, i2).Long = CInt(dPrintData(i1).口座登録件数)
                            End If

                            If dPrintData(i1).口座登録金額 = 0 Then
                                .Cell("**入力済金額", 0, i2).Str = ""
                            Else
                                .Cell("**入力済金額", 0, i2).Long = CInt(dPrintData(i1).口座登録金額)
                            End If
                        End If

                        If chk1_1_2.Checked Then
                            If dPrintData(i1).振込ＯＫ件数 = 0 Then
                                .Cell("**振込ＯＫ件数", 0, i2).Str = ""
                            Else
                                .Cell("**振込ＯＫ件数", 0, i2).Long = CInt(dPrintData(i1).振込ＯＫ件数)
                            End If

                            If dPrintData(i1).振込ＯＫ金額 = 0 Then
                                .Cell("**振込ＯＫ金額", 0, i2).Str = ""
                            Else
                                .Cell("**振込ＯＫ金額", 0, i2).Long = CInt(dPrintData(i1).振込ＯＫ金額)
                            End If
                        End If

                        If chk1_1_3.Checked Then
                            If dPrintData(i1).振込ＮＧ件数 = 0 Then
                                .Cell("**振込ＮＧ件数", 0, i2).Str = ""
                            Else
                                .Cell("**振込ＮＧ件数", 0, i2).Long = CInt(dPrintData(i1).振込ＮＧ件数)
                            End If

                            If dPrintData(i1).振込ＮＧ金額 = 0 Then
                                .Cell("**振込ＮＧ金額", 0, i2).Str = ""
                            Else
                                .Cell("**振込ＮＧ金額", 0, i2).Long = CInt(dPrintData(i1).振込ＮＧ金額)
                            End If
                        End If

                    ' Method 3 writes all six values whatever the checkboxes say, again showing
                    ' zero as blank.
                    Case 3

                        .Cell("**金融機関名", 0, i2).Str = dPrintData(i1).金融機関名
                        .Cell("**支店名", 0, i2).Str = dPrintData(i1).支店名

                        If dPrintData(i1).口座登録件数 = 0 Then
                            .Cell("**入力済件数", 0, i2).Str = ""
                        Else
                            .Cell("**入力済件数", 0, i2).Long = CInt(dPrintData(i1).口座登録件数)
                        End If

                        If dPrintData(i1).口座登録金額 = 0 Then
                            .Cell("**入力済金額", 0, i2).Str = ""
                        Else
                            .Cell("**入力済金額", 0, i2).Long = CInt(dPrintData(i1).口座登録金額)
                        End If

                        If dPrintData(i1).振込ＯＫ件数 = 0 Then
                            .Cell("**振込ＯＫ件数", 0, i2).Str = ""
                        Else
                            .Cell("**振込ＯＫ件数", 0, i2).Long = CInt(dPrintData(i1).振込ＯＫ件数)
                        End If

                        If dPrintData(i1).振込ＯＫ金額 = 0 Then
                            .Cell("**振込ＯＫ金額", 0, i2).Str = ""
                        Else
                            .Cell("**振込ＯＫ金額", 0, i2).Long = CInt(dPrintData(i1).振込ＯＫ金額)
                        End If

                        If dPrintData(i1).振込ＮＧ件数 = 0 Then
                            .Cell("**振込ＮＧ件数", 0, i2).Str = ""
                        Else
                            .Cell("**振込ＮＧ件数", 0, i2).Long = CInt(dPrintData(i1).振込ＮＧ件数)
                        End If

                        If dPrintData(i1).振込ＮＧ金額 = 0 Then
                            .Cell("**振込ＮＧ金額", 0, i2).Str = ""
                        Else
                            .Cell("**振込ＮＧ金額", 0, i2).Long = CInt(dPrintData(i1).振込ＮＧ金額)
                        End If

                    ' Method 4 is written the same way as method 3, with no checkbox filtering.
                    Case 4

                        .Cell("**金融機関名", 0, i2).Str = dPrintData(i1).金融機関名
                        .Cell("**支店名", 0, i2).Str = dPrintData(i1).支店名

                        If dPrintData(i1).口座登録件数 = 0 Then
                            .Cell("**入力済件数", 0, i2).Str = ""
                        Else
                            .Cell("**入力済件数", 0, i2).Long = CInt(dPrintData(i1).口座登録件数)
                        End If

                        If dPrintData(i1).口座登録金額 = 0 Then
                            .Cell("**入力済金額", 0, i2).Str = ""
                        Else
                            .Cell("**入力済金額", 0, i2).Long = CInt(dPrintData(i1).口座登録金額)
                        End If

                        If dPrintData(i1).振込ＯＫ件数 = 0 Then
                            .Cell("**振込ＯＫ件数", 0, i2).Str = ""
                        Else
                            .Cell("**振込ＯＫ件数", 0, i2).Long = CInt(dPrintData(i1).振込ＯＫ件数)
                        End If

                        If dPrintData(i1).振込ＯＫ金額 = 0 Then
                            .Cell("**振込ＯＫ金額", 0, i2).Str = ""
                        Else
                            .Cell("**振込ＯＫ金額", 0, i2).Long = CInt(dPrintData(i1).振込ＯＫ金額)
                        End If

                        If dPrintData(i1).振込ＮＧ件数 = 0 Then
                            .Cell("**振込ＮＧ件数", 0, i2).Str = ""
                        Else
                            .Cell("**振込ＮＧ件数", 0, i2).Long = CInt(dPrintData(i1).振込ＮＧ件数)
                        End If

                        If dPrintData(i1).振込ＮＧ金額 = 0 Then
                            .Cell("**振込ＮＧ金額", 0, i2).Str = ""
                        Else
                            .Cell("**振込ＮＧ金額", 0, i2).Long = CInt(dPrintData(i1).振込ＮＧ金額)
                        End If
                End Select

                'ゼロ件の印字去行デバッグ　2016/01/07
                If dPrintData(i1).口座登録件数 = 0 And _
                   dPrintData(i1).振込ＯＫ件数 = 0 And _
                   dPrintData(i1).振込ＮＧ件数 = 0 Then
                    ' A row is hidden by setting its height to 0 when its registered, OK and NG
                    ' counts are all zero. Amounts are not checked, and the data-created pair
                    ' never appears on this sheet.
                    .Cell("**金融機関名", 0, i2).RowHeight = 0
                End If
                '合計
                Select Case dPrintData(i1).支給方法区分
                    ' Totals use the same checkbox rule as the cells, so for methods 1 and 2 the
                    ' total matches what is printed. Example: with chk1_1_2 unchecked, a method-1
                    ' row with 3 OK adds nothing to sumData(2), while a method-3 row with 2 OK
                    ' adds 2.
                    Case 1, 2
                        If chk1_1_1.Checked Or chk1_1_4.Checked Then
                            sumData(0) = sumData(0) + dPrintData(i1).口座登録件数
                            sumData(1) = sumData(1) + dPrintData(i1).口座登録金額
                        End If

                        If chk1_1_2.Checked Then
                            sumData(2) = sumData(2) + dPrintData(i1).振込ＯＫ件数
                            sumData(3) = sumData(3) + dPrintData(i1).振込ＯＫ金額
                        End If

                        If chk1_1_3.Checked Then
                            sumData(4) = sumData(4) + dPrintData(i1).振込ＮＧ件数
                            sumData(5) = sumData(5) + dPrintData(i1).振込ＮＧ金額
                        End If
                        Exit Select
                    Case Else
                        sumData(0) = sumData(0) + dPrintData(i1).口座登録件数
                        sumData(1) = sumData(1) + dPrintData(i1).口座登録金額
                        sumData(2) = sumData(2) + dPrintData(i1).振込ＯＫ件数
                        sumData(3) = sumData(3) + dPrintData(i1).振込ＯＫ金額
                        sumData(4) = sumData(4) + dPrintData(i1).振込ＮＧ件数
                        sumData(5) = sumData(5) + dPrintData(i1).振込ＮＧ金額

                End Select

                ' After the last row, the totals go into the row at offset i2 + 1, which is the
                ' row RowCopy prepared in this iteration. Zero totals are left blank like the row
                ' cells.
                If i1 = UBound(dPrintData) Then
                    .Cell("**金融機関名", 0, i2 + 1).Str = "合　　　計"
                    .Cell("**入力済件数", 0, i2 + 1).Attr.Format = "#,###,##0"
                    .Cell("**入力済金額", 0, i2 + 1).Attr.Format = "#,###,##0"

                    .Cell("**振込ＯＫ件数", 0, i2 + 1).Attr.Format = "#,###,##0"
                    .Cell("**振込ＯＫ金額", 0, i2 + 1).Attr.Format = "#,###,##0"

                    .Cell("**振込ＮＧ件数", 0, i2 + 1).Attr.Format = "#,###,##0"
                    .Cell("**振込ＮＧ金額", 0, i2 + 1).Attr.Format = "#,###,##0"

                    If sumData(0) = 0 Then
                        .Cell("**入力済件数", 0, i2 + 1).Str = ""
                    Else
                        .Cell("**入力済件数", 0, i2 + 1).Value = sumData(0)
                    End If

                    If sumData(1) = 0 Then
                        .Cell("**入力済金額", 0, i2 + 1).Str = ""
                    Else
                        .Cell("**入力済金額", 0, i2 + 1).Value = sumData(1)
                    End If

                    If sumData(2) = 0 Then
                        .Cell("**振込ＯＫ件数", 0, i2 + 1).Str = ""
                    Else
                        .Cell("**振込ＯＫ件数", 0, i2 + 1).Value = sumData(2)
                    End If

                    If sumData(3) = 0 Then
                        .Cell("**振込ＯＫ金額", 0, i2 + 1).Str = ""
                    Else
                        .Cell("**振込ＯＫ金額", 0, i2 + 1).Value = sumData(3)
                    End If

                    If sumData(4) = 0 Then
                        .Cell("**振込ＮＧ件数", 0, i2 + 1).Str = ""
                    Else
                        .Cell("**振込ＮＧ件数", 0, i2 + 1).Value = sumData(4)
                    End If

                    If sumData(5) = 0 Then
                        .Cell("**振込ＮＧ金額", 0, i2 + 1).Str = ""
                    Else
                        .Cell("**振込ＮＧ金額", 0, i2 + 1).Value = sumData(5)
                    End If

                End If

                i2 = i2 + 1

            Next

            ' Saving writes the filled sheet back to dTempName, which PrintData opens and
            ' SaveDlg_FileOk copies.
            .CloseBook(True)
            .Dispose()

        End With

        ' Keeps the normal path from entering ErrorSave.
        Exit Sub
ErrorSave:
        ' The exception is taken before On Error GoTo 0, because that statement clears Err.
        exSave = Err.GetException()
        xlsCreator.Dispose()
        On Error GoTo 0
        ' A failure after the book opened is thrown on to the caller once the creator is disposed.
        ' Only a failure to open the book ends with the message below.
        If blnOpened Then Throw exSave
        ShowErrorMessageCommon("印刷ﾃﾞｰﾀ用ファイルを開けません。", "印刷", Windows.Forms.MessageBoxIcon.Hand)

    End Sub

End Class
