''' <summary>
''' 期間・受付場所・状態を選び、該当世帯を一覧表(Excel)に、または印刷用作業ファイル経由で通知書・ラベルに出す画面の共通部分。
''' </summary>
Public Class frm一覧印刷ベース
    Inherits frm受付系画面ベース

    ''' <summary>選べる状態フラグと、その状態の期間を見る日付の列。</summary>
    Private Shared ReadOnly 状態一覧 As New Dictionary(Of Integer, String()) From {
        {ProgressCode.申請書発送済, {"申請書発送済み", "発送日"}}, {ProgressCode.受付P, {"受付済み", "受付日"}}, {ProgressCode.審査P, {"審査OK", "審査日"}},
        {ProgressCode.口座登録P, {"口座情報入力済み", "口座情報登録日"}}, {ProgressCode.振込データ作成P, {"振込データ作成済み", "振込み日"}}, {ProgressCode.振込P, {"支給完了", "振込み日"}},
        {ProgressCode.返金対象P, {"返金対象", "返金対象登録日"}}, {ProgressCode.返金済P, {"返金済み", "返金日"}}, {ProgressCode.引換券発送, {"引換券発送済み", "支給通知書発送日"}}}

    Friend txt日付開始 As New TextBox, txt日付終了 As New TextBox
    Friend cmb受付場所 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend cmb状態 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents cmdPrint As New Button With {.Text = "印刷"}
    Friend WithEvents cmdPreview As New Button With {.Text = "プレビュー"}
    Friend WithEvents cmdSave As New Button With {.Text = "EXCEL出力"}
    Friend WithEvents cmd戻る As New Button With {.Text = "戻る"}
    Friend dgv一覧 As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False}
    Protected pnl条件 As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 64}
    ''' <summary>
    ''' Set by 出力 only after both date boxes parse and start is not after end. 抽出条件 and 一覧表出力 use
    ''' them only when 日付列 is non-empty.
    ''' </summary>
    Protected d開始日 As Date, d終了日 As Date
    ''' <summary>
    ''' Parallel to cmb受付場所.Items: entry i holds the code for item i, with "00" at index 0 for the
    ''' whole-office entry. 抽出条件 looks the code up by the combo's SelectedIndex.
    ''' </summary>
    Private d受付場所コード As New List(Of String)
    ''' <summary>
    ''' Same order as cmb状態.Items, so cmb状態.SelectedIndex picks both the state flag and, through
    ''' 状態一覧, its date column.
    ''' </summary>
    Private m状態() As Integer

    ''' <summary>期間を見ない画面は日付列を "" で作る。状態を選ぶ画面の期間はその状態の日付の列で見る。</summary>
    Public Sub New(strTitle As String, str日付列 As String, ParamArray int状態() As Integer)
        Me.Text = strTitle
        Me.Size = New Size(760, 480)
        m状態 = int状態
        Me.日付列 = str日付列
        Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        pnlButtons.Controls.AddRange(New Control() {cmd戻る, cmdSave, cmdPreview, cmdPrint})
        For Each b As Button In pnlButtons.Controls
            b.AutoSize = True
        Next
        pnl条件.Controls.AddRange(New Control() {New Label With {.Text = "受付場所", .AutoSize = True}, cmb受付場所})
        ' The period inputs appear only when a date column was given. With "" the screen filters
        ' by office and, if offered, state only.
        If str日付列 <> "" Then pnl条件.Controls.AddRange(New Control() {New Label With {.Text = "期間", .AutoSize = True}, txt日付開始, New Label With {.Text = "～", .AutoSize = True}, txt日付終了})
        If int状態.Length > 0 Then pnl条件.Controls.AddRange(New Control() {New Label With {.Text = "状態", .AutoSize = True}, cmb状態})
        Me.Controls.AddRange(New Control() {dgv一覧, pnl条件, pnlButtons})
        ' Every state code passed in must be a key of 状態一覧, or the dictionary lookup throws here
        ' in the constructor.
        For Each i As Integer In int状態
            cmb状態.Items.Add(状態一覧(i)(0))
        Next
    End Sub

    Private ReadOnly 日付列 As String

    ''' <summary>一覧の SELECT 列と FROM 句(定額給付情報 a、代表者の個人情報 d)。</summary>
    Protected Overridable ReadOnly Property 抽出列 As String
        Get
            Return "a.世帯コード, d.漢字氏名 AS 氏名, a.世帯人数, a.給付額計, a.受付場所コード"
        End Get
    End Property

    ''' <summary>印刷用作業ファイルに書く表と帳票名。空なら一覧表(Excel)に出す。</summary>
    Protected Overridable ReadOnly Property 作業表 As String = ""
    Protected Overridable ReadOnly Property 帳票名 As String = ""
    ''' <summary>印刷した世帯の送付日を記録する列。空なら記録しない。</summary>
    Protected Overridable ReadOnly Property 送付日列 As String = ""

    Protected Overridable Function 抽出SQL(値 As List(Of Object)) As String
        ' 抽出条件 fills 値 in the same order as it writes ? markers, so an override must add each
        ' value exactly where it adds its placeholder.
        Return "SELECT " & 抽出列 & " FROM 定額給付情報 a LEFT JOIN " & TableRecipient("個人情報") & " d ON a.代表者番号 = d.個人番号" & 抽出条件(値) & " ORDER BY a.世帯コード"
    End Function

    ''' <summary>種別、受付場所(00 は全庁分)、状態、期間の条件。</summary>
    Protected Overridable Function 抽出条件(値 As List(Of Object)) As String
        Dim s As String = " WHERE a.種別コード = ?"
        値.Add(gSystemMode)
        ' The whole-office code "00" adds no office filter. Any other selection adds one ? with
        ' its code.
        If d受付場所コード(cmb受付場所.SelectedIndex) <> "00" Then s &= " AND a.受付場所コード = ?" : 値.Add(d受付場所コード(cmb受付場所.SelectedIndex))
        If m状態.Length > 0 Then s &= " AND a.状態フラグ = ?" : 値.Add(m状態(cmb状態.SelectedIndex))
        ' When states are offered, the period is checked on the selected state's date column:
        ' choosing 受付済み gives "a.受付日 BETWEEN ? AND ?". Without states, 日付列 itself is used.
        If 日付列 <> "" Then s &= " AND a." & If(m状態.Length > 0, 状態一覧(m状態(cmb状態.SelectedIndex))(1), 日付列) & " BETWEEN ? AND ?" : 値.AddRange(New Object() {d開始日, d終了日})
        Return s
    End Function

    Protected Overrides Sub OnLoad(e As EventArgs)
        Dim rs As ADODB.Recordset = Nothing
        ' The whole-office entry goes first in both lists so that index 0 means "00". If the
        ' lookup fails, it is the only choice offered.
        d受付場所コード.Add("00")
        cmb受付場所.Items.Add("全庁分")
        If gobjDB.RsSelect("SELECT キー１, 翻訳１ FROM v項目名_受付場所 ORDER BY キー１", rs) Then
            Do Until rs.EOF
                d受付場所コード.Add(CDB.NullToSpace(rs.Fields("キー１").Value).ToString)
                cmb受付場所.Items.Add(CDB.NullToSpace(rs.Fields("翻訳１").Value).ToString)
                rs.MoveNext()
            Loop
        End If
        ' Selecting index 0 here means 抽出条件 never reads index -1 of the office list. The state
        ' combo is selected only when it has items.
        cmb受付場所.SelectedIndex = 0
        If cmb状態.Items.Count > 0 Then cmb状態.SelectedIndex = 0
        ' Both period boxes default to today in the era format, so a first run covers only the
        ' current day.
        txt日付開始.Text = C日付.和暦変換(Now(), "gy年M月d日")
        txt日付終了.Text = txt日付開始.Text
        MyBase.OnLoad(e)
    End Sub

    Private Sub cmd戻る_Click(sender As Object, e As EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Print maps to mode 0, preview to 1 and EXCEL出力 to 2. Mode 3 is not reached from these
    ''' buttons.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click, cmdPreview.Click, cmdSave.Click
        出力(If(sender Is cmdPrint, 0, If(sender Is cmdPreview, 1, 2)))
    End Sub

    ''' <summary>pMode 0 印刷, 1 プレビュー, 2 ファイル出力, 3 画面に表示するだけ。</summary>
    Protected Sub 出力(pMode As Integer)
        If 日付列 <> "" Then
            If txt日付開始.Text.Trim() = "" Then ShowErrorMessageCommon("期間の開始日が入力されていません", Me.Text) : Return
            If txt日付終了.Text.Trim() = "" Then ShowErrorMessageCommon("期間の終了日が入力されていません", Me.Text) : Return
            If Not C日付.TryParse(txt日付開始.Text, d開始日) OrElse Not C日付.TryParse(txt日付終了.Text, d終了日) Then ShowErrorMessageCommon("入力された日付が正しくありません", Me.Text) : Return
            ' Equal dates pass the check, and BETWEEN then covers that single day.
            If d開始日 > d終了日 Then ShowErrorMessageCommon("期間の終了日に開始日以前の日付が指定されています", Me.Text) : Return
        End If
        ' Screen-specific hook. Returning False stops here without any message from this method.
        If Not 出力前(pMode) Then Return
        Dim 値 As New List(Of Object), rs As ADODB.Recordset = Nothing
        ' VB evaluates the arguments left to right, so 抽出SQL has filled 値 before 値.ToArray is
        ' taken.
        If Not gobjDB.RsSelect(抽出SQL(値), rs, 60, 値.ToArray) Then ShowErrorMessageDB("給付情報が取得できませんでした。", gobjDB.エラー内容, Me.Text) : Return
        ' An empty result is an error only for the output modes. Mode 3 goes on and shows an empty
        ' grid.
        If rs.EOF AndAlso pMode < 3 Then ShowErrorMessageCommon("該当する給付情報がありませんでした。", Me.Text) : Return
        Dim tbl As New DataTable
        ' Columns are added by name only, so they are string columns and every value is stored as
        ' text.
        For i As Integer = 0 To rs.Fields.Count - 1
            tbl.Columns.Add(rs.Fields(i).Name)
        Next
        Do Until rs.EOF
            tbl.Rows.Add(Enumerable.Range(0, rs.Fields.Count).Select(Function(i) CDB.NullToSpace(rs.Fields(i).Value)).ToArray)
            rs.MoveNext()
        Loop
        dgv一覧.DataSource = tbl
        If pMode < 3 Then 書き出し(tbl, pMode)
    End Sub

    ''' <summary>期間の確認の後、抽出の前に画面ごとの入力を確かめる。</summary>
    Protected Overridable Function 出力前(pMode As Integer) As Boolean
        Return True
    End Function

    Protected Overridable Sub 書き出し(tbl As DataTable, pMode As Integer)
        ' Only a screen with a report name that is printing or previewing goes through the work
        ' file. Saving (mode 2) and screens with an empty 帳票名 produce the Excel list.
        If 帳票名 <> "" AndAlso pMode < 2 Then 作業ファイル出力(tbl, pMode) Else 一覧表出力(tbl, pMode)
    End Sub

    ''' <summary>一覧表.xls の見出し行に列名、明細行から一行ずつ書き、Excel で印刷・プレビューするか保存する。</summary>
    Private Sub 一覧表出力(tbl As DataTable, pMode As Integer)
        Dim strTemp As String = CreateTempXls("一覧表")
        If strTemp = "" Then ShowErrorMessageCommon("印刷ﾃﾞｰﾀ用ファイルを取得できません。", Me.Text) : Return
        Using oBook As New ExcelCreator.XlsCreator
            oBook.OpenBook(strTemp, "")
            oBook.Cell("**タイトル").Str = Me.Text
            ' Without a date column the period cell is blank, because d開始日 and d終了日 were never
            ' validated.
            oBook.Cell("**期間").Str = If(日付列 = "", "", C日付.和暦変換(d開始日, "gy年M月d日") & "～" & C日付.和暦変換(d終了日, "gy年M月d日"))
            oBook.Cell("**受付場所").Str = cmb受付場所.Text & If(m状態.Length > 0, "　" & cmb状態.Text, "")
            ' The position of **明細 is the top-left corner of the data. Row r, column c goes c
            ' cells right and r down, so with **明細 at (1,5), row 0 column 2 lands at (3,5).
            Dim p As Size = oBook.GetVarNamePos("**明細")
            For c As Integer = 0 To tbl.Columns.Count - 1
                oBook.Cell("**見出し", c).Str = tbl.Columns(c).ColumnName
                For r As Integer = 0 To tbl.Rows.Count - 1
                    oBook.Pos(p.Width + c, p.Height + r).Str = tbl.Rows(r)(c).ToString
                Next
            Next
            ' Closing with True saves the filled copy before it is copied or opened in Excel.
            oBook.CloseBook(True)
        End Using
        ' Mode 2 only copies the saved file to the place the user picks and never starts Excel.
        If pMode = 2 Then ファイル保存(strTemp, Me.Text & ".xls", "Excelファイル(*.xls)|*.xls") : Return
        Dim xlsApp As New Microsoft.Office.Interop.Excel.ApplicationClass
        Try
            Dim wbkXLS As Microsoft.Office.Interop.Excel.Workbook = xlsApp.Workbooks.Open(strTemp)
            ' Preview needs Excel to be visible. Printing runs with Excel hidden.
            If pMode = 1 Then xlsApp.Visible = True : wbkXLS.Worksheets.Item(1).PrintPreview() Else wbkXLS.Worksheets.Item(1).PrintOut()
            wbkXLS.Close(True)
        Finally
            ' Quit is reached whether or not opening or printing throws.
            xlsApp.Quit()
        End Try
    End Sub

    Protected Function ファイル保存(strFile As String, strName As String, strFilter As String) As Boolean
        Using dlg As New SaveFileDialog With {.FileName = strName, .Filter = strFilter, .InitialDirectory = gobjIni情報.ExcelFolder, .RestoreDirectory = True}
            ' If the dialog is cancelled, the method returns False without copying the file or
            ' showing the confirmation.
            If dlg.ShowDialog() <> DialogResult.OK Then Return False
            FileCopy(strFile, dlg.FileName)
        End Using
        ShowInformationMessage("ﾌｧｲﾙを保存しました", "ﾌｧｲﾙ保存")
        Return True
    End Function

    ''' <summary>抽出した列を作業ファイルの同名の列に書き、帳票名の帳票を Access で印刷・プレビューする。</summary>
    Private Sub 作業ファイル出力(tbl As DataTable, pMode As Integer)
        ' The work database is recreated from the .org file on every run, so rows from an earlier
        ' output do not carry over.
        Dim strMDB As String = My.Application.Info.DirectoryPath & "\給付金印刷"
        If Dir(strMDB & ".mdb", vbNormal) <> "" Then Kill(strMDB & ".mdb")
        FileCopy(strMDB & ".org", strMDB & ".mdb")
        If Not OpenDataBase() Then Return
        Try
            gConElect.Execute("INSERT INTO 設定 (Set1,Set2,Set3) VALUES ('" & pMode & "','" & 帳票名 & "','')")
            ' Column names come straight from the query, so 作業表 needs a same-named column for each
            ' selected column.
            Dim strCols As String = String.Join(",", tbl.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
            For Each row As DataRow In tbl.Rows
                Dim cmd As New ADODB.Command With {.ActiveConnection = gConElect, .CommandText = "INSERT INTO " & 作業表 & " (" & strCols & ") VALUES (" & String.Join(",", Enumerable.Repeat("?", tbl.Columns.Count)) & ")"}
                For Each v As Object In row.ItemArray
                    ' Values are appended as text in column order, matching the ? list built from
                    ' the same column count.
                    cmd.Parameters.Append(cmd.CreateParameter(, , , , v.ToString))
                Next
                cmd.Execute()
            Next
        Catch ex As Exception
            メッセージ表示_エラー("印刷情報書込時(MDB)にエラーが発生しました" & vbCrLf & ex.Message, Me.Text)
            ' After a write error the report is not run and no send date is recorded, but Finally
            ' still closes the database.
            Return
        Finally
            CloseDataBase()
        End Try
        ExecProc(strMDB & ".mdb", Me.Text)
        ' Only a real print (mode 0) on a screen with a send-date column stamps today's date on
        ' the listed households.
        If pMode = 0 AndAlso 送付日列 <> "" Then 記録(tbl, 送付日列 & " = ?", Today)
    End Sub

    ''' <summary>tbl の世帯(国籍区分の列があればその行)の定額給付情報を strSet で更新し、給付情報の履歴とともに一つのトランザクションで書く。</summary>
    Protected Sub 記録(tbl As DataTable, strSet As String, ParamArray 値() As Object)
        ' When the list has 国籍区分, each update also matches that row's value, which is appended
        ' after the household code to fill the extra ?.
        Dim b国籍 As Boolean = tbl.Columns.Contains("国籍区分")
        Dim bln As Boolean = gobjDB.DbBeginTrans()
        For Each r As DataRow In tbl.Rows
            ' Parameter order follows the SQL: the caller's SET values first, then type and
            ' household. For example, 記録(tbl, "発送日 = ?", Today) gives {Today, type, household}.
            Dim p As New List(Of Object)(値) From {gSystemMode, CLng(r("世帯コード"))}
            If b国籍 Then p.Add(CInt(r("国籍区分")))
            ' AndAlso skips every later row once bln is False, so the first failure leads straight
            ' to rollback.
            bln = bln AndAlso gobjDB.DbExecute("UPDATE 定額給付情報 SET " & strSet & " WHERE 種別コード = ? AND 世帯コード = ?" & If(b国籍, " AND 国籍区分 = ?", ""), 60, p.ToArray) AndAlso
                  gobjHistory.InsertHistoryProvision(gSystemMode, CLng(r("世帯コード")), HistoryAction.UPDATE)
        Next
        ' The commit is attempted only if every update and history insert succeeded. A failed
        ' commit also falls through to the message and rollback.
        If bln AndAlso gobjDB.DbCommitTrans() Then Return
        ShowErrorMessageDB("登録中にエラーが発生しました。", gobjDB.エラー内容, Me.Text)
        gobjDB.DbRollbackTrans()
    End Sub
End Class
