' Fills a copy of the 支給状況明細表 Excel template with one detail row per entry in dPrintDataMeisai,
' plus header cells built from the period dates, the selected reception place and the checked
' status and target boxes. MakePrintDataMeisai gets a temporary workbook path, writes the header,
' then walks the array. For each entry it copies the template row down and fills only the markers
' the template defines. Finally it writes the amount total and closes the workbook.
Option Explicit On

Partial Public Class frm支給状況印刷
    Inherits PremiumKanri.frm受付系画面ベース

    Private dTempName As String '印刷に使う一時ファイル名
    Private Const cExcelName2 As String = "支給状況明細表"

    ''' <summary>
    ''' Read by the combo's SelectedIndex, so its order must match the items of cmb受付場所.
    ''' </summary>
    Private d受付場所名() As String

    ''' <summary>
    ''' Must be dimensioned before MakePrintDataMeisai runs, because UBound is called on it
    ''' unguarded.
    ''' </summary>
    Private dPrintDataMeisai() As PRINT_DATA_MEISAI
    Private d開始日 As Date
    Private d終了日 As Date

    Friend WithEvents chk2_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_1_3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_1_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_1_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmb受付場所 As System.Windows.Forms.ComboBox

    Private Sub MakePrintDataMeisai()
        Dim xls As New ExcelCreator.XlsCreator
        Dim i As Integer
        Dim 支給額 As Long = 0

        '一時ファイル取得
        dTempName = mdlメイン.CreateTempXls(cExcelName2)
        ' With no temporary path the method returns after the message, without opening any
        ' workbook.
        If String.IsNullOrEmpty(dTempName) Then
            ShowErrorMessageCommon("印刷ﾃﾞｰﾀ用ファイルを取得できません。", "印刷", MessageBoxIcon.Hand)
            Exit Sub
        End If

        On Error GoTo ErrorHandle
        xls.OpenBook(dTempName, "")
        On Error GoTo 0

        ' Only pos.Height is used, as the row of the detail template line that every data row is
        ' placed from.
        Dim pos As Drawing.Size = xls.GetVarNamePos("**金融機関名", 0)

        If mdlメイン.gSystemMode = 0 Then
            xls.Cell("**タイトル").Str = "臨時福祉給付金"
        Else
            xls.Cell("**タイトル").Str = "子育て世帯臨時特例給付金"
        End If

        xls.Cell("**期間").Str = C日付.和暦変換(d開始日, "gy年M月d日") & "～" & C日付.和暦変換(d終了日, "gy年M月d日")
        ' Needs a selected item, because an index of -1 would fall outside the array.
        xls.Cell("**受付場所").Str = d受付場所名(cmb受付場所.SelectedIndex)

        Dim 状況 As String = ""
        状況 = IIf(chk1_1.Checked, "振込支給　", "") & IIf(chk1_1_1.Checked, "口座情報入力済み　", "") & IIf(chk1_1_2.Checked, "振込設定OK　", "") & _
                IIf(chk1_1_3.Checked, "振込設定NG　", "") & IIf(chk1_2.Checked, "現金支給", "")
        xls.Cell("**受付状況").Str = 状況

        ' The full-width space is written even when neither box is checked.
        xls.Cell("**支給対象").Str = IIf(chk2_1.Checked, "世帯", "") & "　" & IIf(chk2_2.Checked, "外国人登録者", "")

        If xls.VarCheck("**件数") = True Then
            ' With three entries UBound is 2, so 3 is written.
            xls.Cell("**件数").Value = UBound(dPrintDataMeisai, 1) + 1
        End If
        For i = 0 To UBound(dPrintDataMeisai, 1)
            ' Copies the current template row to the row below before filling it, so the next pass
            ' still has a template row. With pos.Height 5, pass 0 copies row 5 to row 6.
            xls.RowCopy(pos.Height + i, pos.Height + i + 1)

            If xls.VarCheck("**連番") = True Then
                xls.Cell("**連番", 0, i).Value = i + 1
            End If

            If xls.VarCheck("**金融機関名") = True Then
                xls.Cell("**金融機関名", 0, i).Str = dPrintDataMeisai(i).金融機関名
            End If

            If xls.VarCheck("**代表者番号") = True Then
                ' Pads to ten digits, so 123 prints as "0000000123".
                xls.Cell("**代表者番号", 0, i).Str = dPrintDataMeisai(i).代表者番号.ToString("0000000000")
            End If

            If xls.VarCheck("**世帯コード") = True Then
                xls.Cell("**世帯コード", 0, i).Str = dPrintDataMeisai(i).世帯コード
            End If

            If xls.VarCheck("**支店名") = True Then
                xls.Cell("**支店名", 0, i).Str = dPrintDataMeisai(i).支店名
            End If

            If xls.VarCheck("**カナ氏名") = True Then
                xls.Cell("**カナ氏名", 0, i).Str = dPrintDataMeisai(i).カナ氏名
            End If

            If xls.VarCheck("**科目") = True Then
                xls.Cell("**科目", 0, i).Str = dPrintDataMeisai(i).口座種目
            End If

            If xls.VarCheck("**口座番号") = True Then
                xls.Cell("**口座番号", 0, i).Str = dPrintDataMeisai(i).口座番号
            End If

            If xls.VarCheck("**支給方法") = True Then
                xls.Cell("**支給方法", 0, i).Str = dPrintDataMeisai(i).支給方法
            End If

            If xls.VarCheck("**支給額") = True Then
                xls.Cell("**支給額", 0, i).Value = dPrintDataMeisai(i).給付額計
                支給額 = 支給額 + dPrintDataMeisai(i).給付額計
            End If

            If xls.VarCheck("**漢字氏名") = True Then
                xls.Cell("**漢字氏名", 0, i).Str = dPrintDataMeisai(i).氏名
            End If

            If xls.VarCheck("**カナ氏名2") = True Then
                xls.Cell("**カナ氏名2", 0, i).Str = dPrintDataMeisai(i).カナ氏名2
            End If
            ' A date still equal to Nothing, the default Date, leaves the cell blank instead of
            ' printing a converted default date.
            If dPrintDataMeisai(i).口座情報登録日 <> Nothing Then
                If xls.VarCheck("**入力日") = True Then
                    xls.Cell("**入力日", 0, i).Str = C日付.和暦変換(dPrintDataMeisai(i).口座情報登録日, "gy.MM.dd", 1)
                End If
            End If

            If dPrintDataMeisai(i).振込み日 <> Nothing Then
                If xls.VarCheck("**振込予定") = True Then
                    xls.Cell("**振込予定", 0, i).Str = C日付.和暦変換(dPrintDataMeisai(i).振込み日, "gy.MM.dd", 1)
                End If
            End If

            If xls.VarCheck("**住所") = True Then
                xls.Cell("**住所", 0, i).Str = dPrintDataMeisai(i).住所
            End If

            If xls.VarCheck("**支給番号") = True Then
                xls.Cell("**支給番号", 0, i).Str = CStr(dPrintDataMeisai(i).支給番号)
            End If

        Next
        If xls.VarCheck("**支給額合計") = True Then
            xls.Cell("**支給額合計").Value = 支給額
        End If
        ' The workbook is closed and disposed only on the normal path; dTempName keeps the file's
        ' path for later use.
        xls.CloseBook(True)
        xls.Dispose()
        xls = Nothing
        On Error GoTo 0

        Exit Sub
' Reached only when OpenBook fails, and Exit Sub above keeps the normal path out of it.
ErrorHandle:
        On Error GoTo 0
        xls.Dispose()
        xls = Nothing
        ShowErrorMessageCommon("印刷ﾃﾞｰﾀ用ファイルを開けません。", "印刷", MessageBoxIcon.Hand)
    End Sub

End Class
