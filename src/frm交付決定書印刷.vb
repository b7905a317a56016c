<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm交付決定書印刷
    Inherits frm受付系画面ベース

    Private components As System.ComponentModel.IContainer
    Friend WithEvents pnl受付状況 As System.Windows.Forms.Panel
    Friend WithEvents pnl期間 As System.Windows.Forms.Panel
    Friend WithEvents chk1_6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk発送済含む As System.Windows.Forms.CheckBox
    Friend WithEvents lbl番号入力 As System.Windows.Forms.Label

    ''' <summary>
    ''' Shown in lbl支給番号 when the form loads.
    ''' </summary>
    Public p支給番号 As String = ""
    Protected mobjRecordSet As ADODB.Recordset = Nothing
    Private dServerNow As Date
    Private d回数 As String
    Private d期間1 As String
    Private d期間2 As String
    ''' <summary>
    ''' Set by the reprint buttons before Print runs.
    ''' </summary>
    Private dRePrint As Boolean
    ''' <summary>
    ''' Mirrors chk1_5 on every change.
    ''' </summary>
    Private 不交付通知出力 As Boolean
    ''' <summary>
    ''' Set to True only when 発送日記録 completes, and exposed through IsUpdated so the caller can tell
    ''' whether send dates were written.
    ''' </summary>
    Private mIsUpdated As Boolean
    ''' <summary>
    ''' Read at load from 項目名 type 62, key 1. It stays "" when that row is missing and is written,
    ''' quotes doubled, into the 設定 row.
    ''' </summary>
    Private mFontName As String = ""

    Private Enum cSystemMode
        Teigaku = 0
        S_Kodomo = 1
        成東 = 2
    End Enum

    '自治体マスタ
    Private Structure JITITAI_DATA
        ''' <summary>
        ''' Filled at load from v項目名_自治体, where keys 1 to 6 map in the order of these fields and
        ''' other keys are ignored.
        ''' </summary>
        Dim 市区町村名 As String
        Dim 市区町村長氏名 As String
        Dim 市区町村長役職 As String
        Dim 申請期限日 As String
        Dim 問合せ先 As String
        Dim 問合せ先電話 As String
    End Structure

    '給付金管理データ
    Private Structure KYUUFU_DATA
        Dim 種別コード, 国籍区分, 世帯人数, 市内外, 消除フラグ, 給付額区分, 表示順, 辞退フラグ As Integer
        Dim 世帯コード, 代表者番号, 個人番号, 支給番号, 給付額計 As Long
        Dim バーコード, 不支給区分, 住所コード, 住所１, 住所２, 住民区分, 前年障害支払確認, 加算対象番号, 受付日, 審査日, 振込み日, 振込予定日 As String
        Dim 口座名義人カナ, 口座番号, 口座種類コード, 基準日住所１, 基準日住所２, 基準日郵便番号, 支店コード, 支店名, 支給方法区分, 本世帯コード As String
        Dim 氏名, 氏名カナ, 現住所1, 現住所2, 生年月日, 生年月日値, 申請加算情報, 簡易書留引受番号, 続柄コード, 続柄名, 送付先氏名, 郵便番号, 金融機関コード, 金融機関名 As String
        Dim 生計同一, みなし扶養, 送付先あり As Boolean
    End Structure

    '明細の各個人
    Private Structure PRINT_KOJIN
        Dim 氏名, 続柄, 生年月日, 給付区分, 給付額 As String

        ''' <summary>
        ''' Clears every field to "". 印刷データ書込 skips slots whose 氏名 is "", so a cleared slot is never
        ''' written.
        ''' </summary>
        Public Sub Initialize()
            氏名 = "" : 続柄 = "" : 生年月日 = "" : 給付区分 = "" : 給付額 = ""
        End Sub

        ''' <summary>
        ''' Builds one detail line from a member and its benefit category. A member whose 辞退フラグ is
        ''' not 0 shows "0"; otherwise an amount of 10000 shows as "10,000".
        ''' </summary>
        Public Sub SetByKYUUFU(k As KYUUFU_DATA, kbn As mdlメイン.s給付金区分, 市区町村名 As String)
            氏名 = k.氏名
            続柄 = k.続柄名
            生年月日 = k.生年月日
            給付区分 = kbn.区分名称
            給付額 = If(k.辞退フラグ = 0, Format(kbn.区分金額, "#,##0"), "0")
        End Sub
    End Structure

    '印刷データ
    Private Structure PRINT_DATA
        Implements IComparable
        Dim CSV住所１, CSV住所２, CSV送付氏名, cb住所1, カスタマーバーコード, ソート, バーコード, 住所1, 住所2, 住所3, 住所4, 住所コード, 加算額計 As String
        Dim 口座名義人, 口座番号, 口座種別コード, 口座種目, 基準日住所１, 基準日住所２, 審査日, 振込み日, 振込予定日, 支店コード, 支店名, 文書管理番号 As String
        Dim 本世帯コード, 現住所1, 現住所2, 発送日, 給付額計, 簡易書留引受番号, 給付区分, 送付氏名1, 送付氏名2, 送付氏名3, 郵便番号, 金融機関コード, 金融機関名, 銀行名 As String
        Dim 世帯コード, 代表者番号 As Long
        Dim 世帯人数, 国籍区分, 市内外, 支給人数 As Integer
        Dim 送付先あり As Boolean
        Dim 個人情報() As PRINT_KOJIN

        ''' <summary>
        ''' Orders records by ソート using culture-sensitive string comparison, so sorting these
        ''' records puts notices in that key's order.
        ''' </summary>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            Return String.Compare(ソート, CType(obj, PRINT_DATA).ソート)
        End Function
    End Structure

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ReadOnly Property IsUpdated() As Boolean
        Get
            Return mIsUpdated
        End Get
    End Property
    ''' <summary>
    ''' Builds "database.dbo." from the ini setting so tables in another database can be named in
    ''' three parts. 受付ＤＢ物理名 below prefixes the 定額給付情報 updates.
    ''' </summary>
    Friend ReadOnly Property 受給者ＤＢ物理名() As String
        Get
            Return gobjIni情報.DB_DatabaseJ & ".dbo."
        End Get
    End Property
    Friend ReadOnly Property 受付ＤＢ物理名() As String
        Get
            Return gobjIni情報.DB_DatabaseU & ".dbo."
        End Get
    End Property
    Friend ReadOnly Property RQ物理名() As String
        Get
            Return 受給者ＤＢ物理名
        End Get
    End Property

    Private Sub frm交付決定書印刷_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The reprint controls and issue-number panel appear only when a barcode was handed in.
        ' CSV output is offered only without one.
        pnl出力分印刷.Visible = (pバーコード <> "")
        cmdRePrint.Visible = (pバーコード <> "")
        cmdRePreview.Visible = (pバーコード <> "")
        lbl支給番号.Text = p支給番号
        chkCSV.Visible = (pバーコード = "")
        mIsUpdated = False
        If データ抽出("SELECT キー１, 翻訳１ FROM v項目名_自治体 ORDER BY キー１", mobjRecordSet, 30) Then
            With mobjRecordSet
                Do Until .EOF
                    Dim v As String = gobjDBRelate.GetDBString(.Fields("翻訳１").Value)
                    Select Case gobjDBRelate.GetDBInteger(.Fields("キー１").Value)
                        Case 1 : dJititaiData.市区町村名 = v
                        Case 2 : dJititaiData.市区町村長氏名 = v
                        Case 3 : dJititaiData.市区町村長役職 = v
                        Case 4 : dJititaiData.申請期限日 = v
                        Case 5 : dJititaiData.問合せ先 = v
                        Case 6 : dJititaiData.問合せ先電話 = v
                    End Select
                    .MoveNext()
                Loop
            End With
        Else
            ' Without municipality data the notices cannot be filled, so print and preview are
            ' disabled.
            ErrorMSG = "自治体情報が取得できませんでした"
            cmdPreview.Enabled = False
            cmdPrint.Enabled = False
        End If
        If データ抽出("SELECT [翻訳２] FROM [項目名] WHERE [項目種別コード] = '62' AND [キー1] = '1'", mobjRecordSet, 30) AndAlso Not mobjRecordSet.EOF Then mFontName = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳２").Value)
        Load給付金区分Info()
        mobjRecordSet = Nothing
        ' Default dates when the form opens on day D: sending D, period D to D+1, planned transfer
        ' D+7.
        txt発送日.Text = C日付.和暦変換(Now, "gy年M月d日")
        txt日付開始.Text = C日付.和暦変換(Now, "gy年M月d日")
        txt日付終了.Text = C日付.和暦変換(Now.AddDays(1), "gy年M月d日")
        txt振込予定日.Text = C日付.和暦変換(Now.AddDays(7), "gy年M月d日")
    End Sub

    '給付金区分Info は給付額区分で直接引くため、区分IDを添字にして読み込む
    Private Sub Load給付金区分Info()
        ' Starts with slots 0 to 9 and grows only when a key exceeds the bound. A key of 12
        ' resizes to 0 to 12, keeping the earlier entries, and missing keys stay as default
        ' entries.
        ReDim 給付金区分Info(9)
        ' gSystemMode 0 reads the fixed-benefit categories, and any other mode reads the
        ' child-rearing ones.
        If データ抽出("SELECT キー１, 翻訳１, 翻訳２ FROM " & If(gSystemMode = 0, "v項目名_定額給付額区分", "v項目名_子育て給付金区分") & " ORDER BY キー１", mobjRecordSet, 30) Then
            With mobjRecordSet
                Do Until .EOF
                    Dim id As Integer = gobjDBRelate.GetDBInteger(.Fields("キー１").Value)
                    If id > 給付金区分Info.GetUpperBound(0) Then ReDim Preserve 給付金区分Info(id)
                    給付金区分Info(id).区分ID = id
                    給付金区分Info(id).区分名称 = gobjDBRelate.GetDBString(.Fields("翻訳１").Value)
                    給付金区分Info(id).区分金額 = gobjDBRelate.GetDBInteger(.Fields("翻訳２").Value)
                    .MoveNext()
                Loop
            End With
        End If
    End Sub

    ''' <summary>
    ''' Both Nothing and DBNull become integer 0, and any other value is returned unchanged.
    ''' </summary>
    Private Function NullToZero(ByVal value As Object) As Object
        If value Is Nothing OrElse IsDBNull(value) Then Return 0
        Return value
    End Function

    Private Function SetPrintData(ByVal pFlg As String, ByVal pPrint As String) As Boolean
        Return 印刷データ書込(pFlg, pPrint, False)
    End Function

    Private Function SetPrintDataMeisai(ByVal pFlg As String, ByVal pPrint As String) As Boolean
        Return 印刷データ書込(pFlg, pPrint, True)
    End Function

    '作業ファイルを原本から作り直し、設定と通知書(明細なら各個人も)を書き込む
    Private Function 印刷データ書込(ByVal pFlg As String, ByVal pPrint As String, ByVal blnMeisai As Boolean) As Boolean
        ' A copy under \custom is used when its .org file exists. Otherwise the application
        ' folder's original is used.
        wMDB = My.Application.Info.DirectoryPath & If(Dir(My.Application.Info.DirectoryPath & "\custom\給付金印刷.org", vbNormal) <> "", "\custom\給付金印刷", "\給付金印刷")
        If Dir(wMDB & ".mdb", vbNormal) <> "" Then Kill(wMDB & ".mdb")
        FileCopy(wMDB & ".org", wMDB & ".mdb")
        If OpenDataBase() = False Then Return False
        ' Each value is wrapped in single quotes with inner quotes doubled, so ab'c is written as
        ' 'ab''c'.
        Dim q As String = "'{0}'"
        Try
            ' All inserts share one transaction on the work file, so after a failure none of this
            ' run's rows remain.
            gConElect.BeginTrans()
            gConElect.Execute("INSERT INTO 設定 (Set1,Set2,Set3) VALUES ('" & pFlg & "','" & pPrint & "','" & mFontName.Replace("'", "''") & "')")
            For Each p As PRINT_DATA In dPrintData
                ' Kept in the same order as the column list below. The municipality fields repeat
                ' on every notice row, and 市区町村長氏名 fills the column 市区町村長名.
                Dim v() As Object = {p.バーコード, p.カスタマーバーコード, p.郵便番号, p.住所1, p.住所2, p.住所3, p.住所4, p.送付氏名1, p.送付氏名2, p.送付氏名3, p.発送日, p.給付額計, p.加算額計, p.世帯人数, p.審査日, p.振込予定日, p.振込み日,
                                     p.銀行名, p.支店名, p.口座種目, p.口座番号, p.口座名義人, p.文書管理番号, p.簡易書留引受番号, dJititaiData.市区町村名, dJititaiData.市区町村長氏名, dJititaiData.市区町村長役職, dJititaiData.問合せ先, dJititaiData.問合せ先電話}
                ' Nothing values become "" before quoting, so every column receives a string.
                gConElect.Execute("INSERT INTO 交付決定通知書 (バーコード,カスタマーバーコード,郵便番号,住所1,住所2,住所3,住所4,送付氏名1,送付氏名2,送付氏名3,発送日,給付額計,加算額計,世帯人数,審査日,振込予定日,振込み日,銀行名,支店名,口座種目,口座番号,口座名義人,文書管理番号,簡易書留引受番号,市区町村名,市区町村長名,市区町村長役職,問合せ先,問合せ先電話) VALUES (" & String.Join(",", v.Select(Function(x) String.Format(q, CStr(If(x, "")).Replace("'", "''")))) & ")")
                If blnMeisai Then
                    ' 番号 is the 1-based slot position, and skipped empty slots leave gaps: filled
                    ' slots 0 and 2 become numbers 1 and 3.
                    For i As Integer = 0 To p.個人情報.GetUpperBound(0)
                        Dim k As PRINT_KOJIN = p.個人情報(i)
                        If k.氏名 = "" Then Continue For
                        gConElect.Execute("INSERT INTO 交付決定通知書明細 (バーコード,番号,氏名,続柄,生年月日,給付区分,給付額) VALUES (" & String.Join(",", New Object() {p.バーコード, i + 1, k.氏名, k.続柄, k.生年月日, k.給付区分, k.給付額}.Select(Function(x) String.Format(q, CStr(x).Replace("'", "''")))) & ")")
                    Next
                End If
            Next
            gConElect.CommitTrans()
            Return True
        Catch ex As Exception
            ' The rollback undoes this run's inserts, the method returns False, and Finally closes
            ' the work file.
            gConElect.RollbackTrans()
            ShowErrorMessageException("印刷情報書込時(MDB)にエラーが発生しました", ex.Message, cTitle, MessageBoxIcon.Hand)
            Return False
        Finally
            CloseDataBase()
        End Try
    End Function

    '出力した世帯の支給通知書発送日(振込なら振込み予定日も)を記録する
    Private Sub SetDate(ByVal pMeisaiFlg As Boolean)
        発送日記録(d支給 = 0 AndAlso pバーコード = "" OrElse d支給 = 0 AndAlso p支給区分 <> 3)
    End Sub

    ''' <summary>
    ''' Non-issue notices record only the send date, without a planned transfer date.
    ''' </summary>
    Private Sub SetDate_不交付()
        発送日記録(False)
    End Sub

    Private Sub 発送日記録(ByVal bln振込予定日 As Boolean)
        ' The optional second SET changes the parameter list below: {send date, transfer date,
        ' barcode, type} or {send date, barcode, type}.
        Dim sql As String = "UPDATE " & 受付ＤＢ物理名 & "定額給付情報 SET 支給通知書発送日 = ?" & If(bln振込予定日, ", 振込み予定日 = ?", "") & " WHERE バーコード = ? AND 種別コード = ?"
        ' If the transaction cannot start, nothing is written and mIsUpdated keeps its value.
        If Not gobjDB.DbBeginTrans() Then
            ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", gobjDB.エラー内容, cTitle, MessageBoxIcon.Error)
            Return
        End If
        For Each p As PRINT_DATA In dPrintData
            Dim ok As Boolean = If(bln振込予定日, gobjDB.DbExecute(sql, 60, d発送日, Furikomibi, p.バーコード, gSystemMode), gobjDB.DbExecute(sql, 60, d発送日, p.バーコード, gSystemMode))
            ' The first failed row rolls back every row already updated in this run and returns
            ' before mIsUpdated is set.
            If Not ok Then
                gobjDB.DbRollbackTrans()
                ShowErrorMessageDB("登録中にエラーが発生しました。", gobjDB.エラー内容, cTitle, MessageBoxIcon.Error)
                Return
            End If
        Next
        gobjDB.DbCommitTrans()
        mIsUpdated = True
    End Sub

    '佐倉市: 発行した簡易書留の追跡番号を保存する
    Private Sub Update追跡番号()
        For Each p As PRINT_DATA In dPrintData
            ' Only records with a registered-mail number are updated. The number goes into
            ' 前年度バーコード, and each update runs by itself outside any transaction.
            If Not String.IsNullOrEmpty(p.簡易書留引受番号) Then gobjDB.DbExecute("UPDATE " & 受付ＤＢ物理名 & "定額給付情報 SET 前年度バーコード = ? WHERE バーコード = ? AND 種別コード = ?", 60, p.簡易書留引受番号, p.バーコード, gSystemMode)
        Next
    End Sub

    Private Function MakeCSVFile() As Boolean
        ' Mode 0 uses the fixed-benefit file name, and any other mode uses the child-rearing one.
        Return CSV出力(If(gSystemMode = 0, "臨時福祉給付金支給通知書.CSV", "子育て給付金支給通知書.CSV"))
    End Function

    Private Function MakeCSVFileFUNA() As Boolean
        Return CSV出力("船橋市支給通知書.CSV")
    End Function

    Private Function CSV出力(ByVal strFile As String) As Boolean
        Try
            ' Written to the application folder, replacing an existing file, as UTF-8 with
            ' tab-separated fields and a header row first.
            Using w As New IO.StreamWriter(IO.Path.Combine(My.Application.Info.DirectoryPath, strFile), False, System.Text.Encoding.UTF8)
                w.WriteLine(String.Join(vbTab, "バーコード", "郵便番号", "住所1", "住所2", "送付氏名", "発送日", "給付額計", "世帯人数", "審査日", "振込予定日", "銀行名", "支店名", "口座種目", "口座番号", "口座名義人", "文書管理番号", "簡易書留引受番号"))
                For Each p As PRINT_DATA In dPrintData
                    w.WriteLine(String.Join(vbTab, p.バーコード, p.郵便番号, p.CSV住所１, p.CSV住所２, p.CSV送付氏名, p.発送日, p.給付額計, p.世帯人数, p.審査日, p.振込予定日, p.銀行名, p.支店名, p.口座種目, p.口座番号, p.口座名義人, p.文書管理番号, p.簡易書留引受番号))
                Next
            End Using
            Return True
        Catch ex As Exception
            ' The exception text is kept for the caller to show, and nothing is displayed here.
            mstrエラー内容 = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Mode "0" prints and "1" previews. The mode, reprint and test flags are stored in fields
    ''' before Print runs.
    ''' </summary>
    Private Sub 出力(ByVal strMode As String, ByVal blnRePrint As Boolean, ByVal blnTest As Boolean)
        dPMode = strMode
        dRePrint = blnRePrint
        dTest = blnTest
        Print()
    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        出力("0", False, False)
    End Sub

    Private Sub cmdPreview_Click(sender As Object, e As EventArgs) Handles cmdPreview.Click
        出力("1", False, False)
    End Sub

    Private Sub cmdRePrint_Click(sender As Object, e As EventArgs) Handles cmdRePrint.Click
        出力("0", True, False)
    End Sub

    Private Sub cmdRePreview_Click(sender As Object, e As EventArgs) Handles cmdRePreview.Click
        出力("1", True, False)
    End Sub

    ''' <summary>
    ''' Test output always uses preview mode with only the test flag set.
    ''' </summary>
    Private Sub cmdTest_Click(sender As Object, e As EventArgs) Handles cmdTest.Click
        出力("1", False, True)
    End Sub

    Private Sub cmd戻る_Click(sender As Object, e As EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each calendar button fills its own date box, and txt発送日 is the default for the send-date
    ''' button. An unparseable box opens on the calendar's default date, and cancelling leaves the
    ''' box unchanged.
    ''' </summary>
    Private Sub cmdカレンダー_Click(sender As Object, e As EventArgs) Handles cmdカレンダー発送日.Click, cmdカレンダー開始.Click, cmdカレンダー終了.Click, cmdカレンダー振込予定.Click, cmdカレンダー支給決定.Click
        Dim txt対象 As TextBox = txt発送日
        If sender Is cmdカレンダー開始 Then txt対象 = txt日付開始
        If sender Is cmdカレンダー終了 Then txt対象 = txt日付終了
        If sender Is cmdカレンダー振込予定 Then txt対象 = txt振込予定日
        If sender Is cmdカレンダー支給決定 Then txt対象 = txt支給決定日
        Using objフォーム As New frmカレンダー
            Dim dst日付 As DateTime
            If C日付.TryParse(txt対象.Text, dst日付) Then objフォーム.選択日付 = dst日付
            If objフォーム.ShowDialog() = Windows.Forms.DialogResult.OK Then txt対象.Text = C日付.和暦変換(objフォーム.選択日付, "gy年M月d日")
        End Using
    End Sub

    Private Sub chk1_5_CheckedChanged(sender As Object, e As EventArgs) Handles chk1_5.CheckedChanged
        不交付通知出力 = chk1_5.Checked
    End Sub

    Private Sub chk2_1_CheckedChanged(sender As Object, e As EventArgs) Handles chk2_1.CheckedChanged
        ' For one particular municipality name, 2_1 and 2_2 exclude each other. Elsewhere both may
        ' be checked.
        If dJititaiData.市区町村名 = "braralia" AndAlso chk2_1.Checked Then chk2_2.CheckState = CheckState.Unchecked
    End Sub

    Private Sub chk2_2_CheckedChanged(sender As Object, e As EventArgs) Handles chk2_2.CheckedChanged
        If dJititaiData.市区町村名 = "braralia" AndAlso chk2_2.Checked Then chk2_1.CheckState = CheckState.Unchecked
    End Sub

    Private Sub chkCSV_CheckedChanged(sender As Object, e As EventArgs) Handles chkCSV.CheckedChanged
        ' CSV and PDF exclude each other. CSV disables preview and relabels print as output.
        If chkCSV.Checked Then chkPDF.Checked = False
        cmdPreview.Enabled = Not chkCSV.Checked
        cmdPrint.Text = If(chkCSV.Checked, "    出力", "    印刷")
    End Sub

    Private Sub chkPDF_CheckedChanged(sender As Object, e As EventArgs) Handles chkPDF.CheckedChanged
        ' PDF disables print and relabels preview as output.
        If chkPDF.Checked Then chkCSV.Checked = False
        cmdPrint.Enabled = Not chkPDF.Checked
        cmdPreview.Text = If(chkPDF.Checked, "　　出力", "　　ﾌﾟﾚﾋﾞｭｰ")
    End Sub

    Private Sub optType1_CheckedChanged(sender As Object, e As EventArgs) Handles optType1_1.CheckedChanged, optType1_2.CheckedChanged
        ' The decision-date frame is visible only while the second type-1 option is chosen.
        fram支給決定日.Visible = optType1_2.Checked
    End Sub

    Private Sub optType2_CheckedChanged(sender As Object, e As EventArgs) Handles optType2_1.CheckedChanged, optType2_2.CheckedChanged, optType2_3.CheckedChanged
        ' Both the newly checked and the unchecked button raise the event, so only the checked one
        ' updates the label.
        If CType(sender, RadioButton).Checked Then Label4.Text = CType(sender, RadioButton).Text
    End Sub

    Private Sub optType3_CheckedChanged(sender As Object, e As EventArgs) Handles optType3.CheckedChanged
        ' Choosing optType3 disables the planned-transfer date input.
        fram振込予定日.Enabled = Not optType3.Checked
    End Sub

End Class
