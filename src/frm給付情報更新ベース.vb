' Recalculates household benefit rows in 定額給付情報 from person rows in 個人情報, as a base form for batch
' screens. OnLoad disables the form, and OnShown checks the householder relationship code and sets
' FormState. updateProvision counts the target households, then reads them in chunks by ascending
' 世帯コード. It passes each chunk to updateProvisionData, which groups the person rows by household
' and calls updateProvisionData_Update for each household. Progress counters and the chunk size
' are shared fields, reported through setProgress to the overridable
' OnUpdateProvisionActionProgress. After all chunks, updateProvisionRelateData copies 国籍区分 into
' three related tables.
Option Explicit On

Public Class frm給付情報更新ベース
    Inherits PremiumKanri.frm受付一括系ベース

#Region "定数"

    ' 処理中 状態
    Protected Enum UpdateFormState
        INITIALIZE = 0      ' 初期処理中
        ''' <summary>
        ''' Only OnShown sets this state. Because OnShown promotes to NORMAL only when the state is
        ''' not this value, the state stays here for the life of the form.
        ''' </summary>
        INITIALIZE_ERROR    ' 初期処理中エラー発生
        NORMAL              ' 通常処理状態
    End Enum

    ' 一括処理などのための分割処理時の単位件数
    Private Const ACTION_STEP_PROVISION_DEFAULT As Integer = 100
    ''' <summary>
    ''' Margin used by setActionStepProvision: if the total target count is at most the chunk size
    ''' plus this value, the whole set becomes one chunk. With a chunk size of 100, a total of 120
    ''' runs as one chunk of 120, while 130 runs as chunks of 100 and 30.
    ''' </summary>
    Private Const ACTION_STEP_PROVISION_ADD As Integer = 25

    ' 処理ステップタイムアウト
    Private Const ACTION_TIMEOUT_SELECT As Integer = 600
    ''' <summary>
    ''' SELECT statements pass the first value as the timeout argument of RsSelect, and UPDATE
    ''' statements pass the second to DbExecute.
    ''' </summary>
    Private Const ACTION_TIMEOUT_INSERT As Integer = 240

    ' 進捗の進み具合
    Private Const PROGRESS_STEP_COUNT As Long = 5L

    ' 履歴の更新件数とDoEventsの処理ステップ数
    Private Const HISTORY_DOEVENTS_STEP_COUNT As Integer = 5

    ' 修正処理での入力チェックでのデータありの該当していないデータは、スキップする（エラーにしない）
    Private Const UPDATE_ERROR_SKIP As Boolean = True

    ' 進捗表示状態メッセージ
    Private Const PROGRESS_MSG_COUNT_TARGET_DATA As String = "世帯の情報の件数を確認しています"
    Private Const PROGRESS_MSG_CHECK_PERSON_DATA As String = "世帯の情報を確認しています"
    Private Const PROGRESS_MSG_COUNT_PERSON_DATA As String = "世帯の情報を集計しています"
    Private Const PROGRESS_MSG_SELECT_PERSON_DATA As String = "世帯の情報を取得しています"
    Private Const PROGRESS_MSG_PROVISION_UPDATE As String = "給付情報を更新しています"
    Private Const PROGRESS_MSG_PROVISION_HISTORY As String = "給付情報の履歴データを更新しています"
    Private Const PROGRESS_MSG_PROVISION_RELATE As String = "給付情報に連動する情報を確認しています"

#End Region

#Region "変数"

    '分割処理時の単位件数(初期値)
    Private ACTION_STEP_PROVISION As Integer

    ' フォーム処理状態
    Private mFormState As UpdateFormState

    ''' <summary>
    ''' Filled by the lookup in OnShown. An empty value after that lookup leaves the form in
    ''' INITIALIZE_ERROR.
    ''' </summary>
    Private mMstHouseholderCode As String

    ' 進捗状態
    Private mUpdateDataCount As Long
    ''' <summary>
    ''' Total target rows for the current run. It is the progress denominator and also decides
    ''' whether the chunk size collapses to the whole set.
    ''' </summary>
    Private mTargetDataCount As Long

#End Region

#Region "コンストラクタ　フォームロード　フォームイベント"

    ''' <summary>
    ''' Resets every run-state field before the base OnLoad runs, so handlers attached to Load see
    ''' initialised values. The form is then disabled with a wait cursor until OnShown re-enables
    ''' it.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' 分割処理時の単位件数
        ACTION_STEP_PROVISION = ACTION_STEP_PROVISION_DEFAULT

        ' フォーム内部状態
        mFormState = UpdateFormState.INITIALIZE

        ' 処理状態管理変数
        mMstHouseholderCode = String.Empty

        ' 進捗管理変数
        mUpdateDataCount = 0
        mTargetDataCount = 0

        ' ログ情報クリア
        ClearLogInfo()

        MyBase.OnLoad(e)

        ' 初期処理中表示
        Me.Enabled = False
        Me.UseWaitCursor = True
        Me.Cursor = Cursors.WaitCursor
    End Sub

    Protected Overrides Sub OnShown(e As System.EventArgs)
        ' When there is no database object, both checks are skipped and the state goes straight to
        ' NORMAL.
        If gobjDB IsNot Nothing Then
            ' 世帯主の続柄コード設定
            Dim objDBSystem As C給付情報管理 = New C給付情報管理
            Dim strErrCode As String = Nothing
            ' Receives the field to fill and an error-code variable. A False result shows the DB
            ' error message and marks the form as failed, but the empty-code check still runs
            ' afterwards.
            If Not objDBSystem.世帯主続柄コード検索(mMstHouseholderCode, strErrCode) Then
                ShowErrorMessageDB("世帯主続柄コードの取得でエラーが発生しました。", strErrCode)
                mFormState = UpdateFormState.INITIALIZE_ERROR
            End If
            objDBSystem = Nothing

            ' 続柄コードチェック　必須
            If String.IsNullOrEmpty(mMstHouseholderCode) Then
                ShowErrorMessageCommon("世帯主の続柄コードが設定されていないため処理できません。" & ControlChars.CrLf & _
                                     "マスタ登録メニューの「多目的」で世帯主の続柄コードを設定してください。")
                mFormState = UpdateFormState.INITIALIZE_ERROR
            End If
        End If

        ' 初期処理エラーでない場合のみ正常に進める
        If FormState <> UpdateFormState.INITIALIZE_ERROR Then
            mFormState = UpdateFormState.NORMAL
        End If

        ' 初期処理終了表示
        MyBase.OnShown(e)
        Me.UseWaitCursor = False
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Hook with an empty body that setProgress calls with the processed count, the total count and
    ''' a status message. Derived forms override it to display progress; without an override,
    ''' nothing is displayed.
    ''' </summary>
    Protected Overridable Sub OnUpdateProvisionActionProgress(ByRef intUpdatedCount As Long, ByRef intTargetCount As Long, ByRef strStateMessage As String)
    End Sub

    ' 処理状態
    Protected ReadOnly Property FormState() As UpdateFormState
        Get
            Return mFormState
        End Get
    End Property

#End Region

#Region "処理メソッド"

#Region "給付情報更新呼び出し関数"

    ''' <summary>
    ''' Main batch entry point. It counts the targets, sizes the chunks, pages through households
    ''' with keyset paging on 世帯コード, updates each chunk, then syncs the related tables. It returns
    ''' False if the count query or a chunk query fails.
    ''' </summary>
    Protected Function updateProvision(ByRef lstProgressCodes As ArrayList, ByRef isResetHouseholder As Boolean, ByRef isPersonOnlyTarget As Boolean) As Boolean
        ' 処理開始をログ出力
        writeStartLog()

        '-----------------------------------------------------------------
        ' 更新処理対象全件数確認
        '-----------------------------------------------------------------
        '　<<SQL>>
        'SELECT COUNT(*)AS[件数]
        ' FROM [定額給付情報]
        ' WHERE [種別コード]=0 AND [状態フラグ]<90 AND [状態フラグ]IN(･･･)
        '　　[状態フラグ]
        '　　　給付額・辞退・不支給は対象、未入力・確認中は除く

        Dim strSqlBase As String
        strSqlBase = " FROM " & TableAccept("定額給付情報")

        Dim strSqlFrom As String
        ' The kind filter comes from gSystemMode, and the status filter always excludes values of
        ' 90 and above.
        strSqlFrom = " WHERE [種別コード]=" & gSystemMode.ToString
        strSqlFrom &= " AND [状態フラグ]<" & (90).ToString
        ' Nothing or an empty list adds no extra status filter. One code adds an equality test,
        ' and several codes are joined into an IN list, so {10,20} yields " AND [状態フラグ]IN(10,20)".
        ' CInt throws on a non-numeric item.
        If Not lstProgressCodes Is Nothing Then
            ' 状態数
            Dim intProgressCodeCount As Integer = lstProgressCodes.Count
            If intProgressCodeCount = 1 Then
                ' 状態１種指定
                strSqlFrom &= " AND [状態フラグ]=" & CInt(lstProgressCodes(0)).ToString
            ElseIf intProgressCodeCount > 1 Then
                ' 状態複数指定
                strSqlFrom &= " AND [状態フラグ]IN("
                Dim i As Integer
                For i = 0 To lstProgressCodes.Count - 1 Step 1
                    If i > 0 Then
                        strSqlFrom &= ","
                    End If
                    strSqlFrom &= CInt(lstProgressCodes(i)).ToString
                Next
                strSqlFrom &= ")"
            End If
        End If

        ' 進捗状態(開始)
        mUpdateDataCount = 0
        mTargetDataCount = 0
        ' Reports the start with both counters at zero, before the count is known.
        setProgress(PROGRESS_MSG_COUNT_TARGET_DATA)

        Dim rs As ADODB.Recordset = Nothing
        ' Stores the count in mTargetDataCount, which setActionStepProvision then reads to choose
        ' the chunk size.
        Dim blnSuccess As Boolean = gobjDB.RsSelect("SELECT COUNT(*)AS[件数]" & strSqlBase & strSqlFrom & ";", rs, ACTION_TIMEOUT_SELECT)
        If blnSuccess Then
            Try
                If Not rs.EOF Then
                    mTargetDataCount = GetDBLong(rs.Fields("件数").Value)
                End If
            Catch ex As Exception
                ShowErrorMessageDB("対象の給付情報の確認中にエラーが発生しました。", gobjDB.エラー内容)
                blnSuccess = False
            Finally
                If rs IsNot Nothing Then
                    rs.Close()
                    rs = Nothing
                End If
            End Try
        Else
            ShowErrorMessageDB("対象の給付情報の確認中にエラーが発生しました。", gobjDB.エラー内容)
        End If
        If Not blnSuccess Then
            ' On failure the start log has already been written, but no end log is written.
            Return blnSuccess
        End If

        '-----------------------------------------------------------------
        ' 更新処理
        '-----------------------------------------------------------------
        ' 分割処理情報設定
        setActionStepProvision()

        ' 対象データ有無チェック 1件でもあれば抜ける
        Dim isEof As Boolean = False

        ' カウント数に応じて配列を作成
        Dim lngFamilyCodes(ACTION_STEP_PROVISION - 1) As Long               'ID・世帯コード
        Dim intKeyKinds(lngFamilyCodes.Length - 1) As Integer               'ID・国籍区分
        Dim lngHouseholder(lngFamilyCodes.Length - 1) As Long               '取得項目・代表者番号
        Dim intProgressCodes(lngFamilyCodes.Length - 1) As Integer          '取得項目・状態フラグ
        Dim intSettingCount As Integer

        ' Holds the last 世帯コード read. Each following query asks only for larger codes, so chunks
        ' continue where the previous one stopped.
        Dim strPreviousFamilyCode As String = Nothing

        ' The loop stops when a chunk query fails or a query returns no rows at all.
        Do Until Not blnSuccess Or isEof
            '-----------------------------------------------------------------
            ' 更新処理対象の世帯毎の事前集計
            '-----------------------------------------------------------------
            setProgress(PROGRESS_MSG_CHECK_PERSON_DATA)

            '　<<SQL>>
            'SELECT TOP 100 [国籍区分],[世帯コード],[代表者番号],[状態フラグ]
            ' FROM [定額給付情報]
            ' WHERE [種別コード]=0 AND [状態フラグ]<90 AND [状態フラグ]IN(･･･)
            ' AND [世帯コード]>[前回の世帯コード]
            ' ORDER BY [世帯コード]ASC;
            '　　TOP [取得件数]
            '　　　分割処理対象の件数（設定最大100件）
            '　　[世帯コード]
            '　　　分割処理で最も大きい世帯コード
            Dim strSql As String = "SELECT TOP " & ACTION_STEP_PROVISION.ToString & " [国籍区分],[世帯コード],[代表者番号],[状態フラグ]"

            strSql &= strSqlBase & strSqlFrom
            If Not String.IsNullOrEmpty(strPreviousFamilyCode) Then
                ' The code is appended as an unquoted number. On the first pass it is Nothing, so
                ' no lower bound is added.
                strSql &= " AND [世帯コード]>" & strPreviousFamilyCode
            End If
            strSql &= " ORDER BY [世帯コード]ASC;"

            Dim rsTarget As ADODB.Recordset = Nothing
            blnSuccess = gobjDB.RsSelect(strSql, rsTarget, ACTION_TIMEOUT_SELECT)
            intSettingCount = 0
            If blnSuccess Then
                setProgress(PROGRESS_MSG_COUNT_PERSON_DATA)

                Try
                    ' 件数が取得件数未満なら残件数なし
                    isEof = rsTarget.EOF
                    ' 順次読込
                    Do Until rsTarget.EOF
                        intKeyKinds(intSettingCount) = GetDBInteger(rsTarget.Fields("国籍区分").Value)
                        lngFamilyCodes(intSettingCount) = GetDBLong(rsTarget.Fields("世帯コード").Value)
                        lngHouseholder(intSettingCount) = GetDBLong(rsTarget.Fields("代表者番号").Value)
                        intProgressCodes(intSettingCount) = GetDBInteger(rsTarget.Fields("状態フラグ").Value)

                        ' Updated on every row, so after the loop it holds the largest code in
                        ' this chunk, given the ascending ORDER BY.
                        strPreviousFamilyCode = lngFamilyCodes(intSettingCount).ToString
                        intSettingCount += 1
                        rsTarget.MoveNext()
                    Loop
                Catch ex As Exception
                    writeErrorLog("給付情報の確認中にエラーが発生しました。", ex.Message, strSql)
                    blnSuccess = False
                End Try
            Else
                writeErrorLog("給付情報の確認中にエラーが発生しました。", gobjDB.エラー内容, strSql)
            End If
            If rsTarget IsNot Nothing Then
                rsTarget.Close()
                rsTarget = Nothing
            End If

            '-----------------------------------------------------------------
            ' 更新
            '-----------------------------------------------------------------
            If blnSuccess Then
                ' intSettingCount is the number of filled slots. Slots beyond it may still hold
                ' the previous chunk's values, and updateProvisionData ignores them.
                blnSuccess = updateProvisionData(lngFamilyCodes, intKeyKinds, lngHouseholder, intProgressCodes, intSettingCount, isResetHouseholder, isPersonOnlyTarget)
                blnSuccess = True
            End If
        Loop

        ' 世帯コード情報の解放
        intKeyKinds = Nothing
        lngFamilyCodes = Nothing
        lngHouseholder = Nothing

        ' The loop exits with blnSuccess False only when a chunk query fails, so the related tables
        ' are synced after every run whose chunk queries all succeeded.
        If blnSuccess Then
            blnSuccess = updateProvisionRelateData()
        End If

        ' 処理済をログ出力
        writeEndLog()
        Return blnSuccess
    End Function

    ' 給付情報確認(旧関数を呼び出し用に残し)
    Protected Function updateProvision(ByRef int国籍区分 As ArrayList, ByRef lng世帯コード As ArrayList, ByRef lng代表者番号 As ArrayList, ByRef int状態フラグ As ArrayList, ByRef isResetHouseholder As Boolean, ByRef isPersonOnlyTarget As Boolean) As Boolean
        ' 件数確認
        mUpdateDataCount = 0
        mTargetDataCount = 0
        If int国籍区分 Is Nothing Or lng世帯コード Is Nothing Then
            Return False
        ElseIf int国籍区分.Count <> lng世帯コード.Count Then
            Return False
        End If
        mTargetDataCount = int国籍区分.Count
        If mTargetDataCount < 1 Then
            Return True
        End If

        ' 処理開始をログ出力
        Dim intTargetDataCount As Integer = CInt(mTargetDataCount)
        writeStartLog()

        ' 分割処理情報設定
        setActionStepProvision()

        ' The arrays are sized to the smaller of the total and the chunk size, so a short list
        ' does not allocate a full chunk.
        Dim lngFamilyCodes(Math.Min(intTargetDataCount, ACTION_STEP_PROVISION) - 1) As Long
        Dim intKeyKinds(lngFamilyCodes.Length - 1) As Integer
        Dim lngHouseholder(lngFamilyCodes.Length - 1) As Long
        Dim intProgressCodes(lngFamilyCodes.Length - 1) As Integer

        Dim blnSuccess As Boolean = True

        Dim intStepCount As Integer = 0
        For i As Integer = 0 To intTargetDataCount - 1
            ' Position within the current chunk. With a chunk size of 100 and 250 items, i=150
            ' maps to slot 50 once one chunk has been flushed.
            Dim idx As Integer = i - ACTION_STEP_PROVISION * intStepCount

            intKeyKinds(idx) = CInt(int国籍区分(i))
            lngFamilyCodes(idx) = CLng(lng世帯コード(i))
            lngHouseholder(idx) = CLng(lng代表者番号(i))
            intProgressCodes(idx) = CInt(int状態フラグ(i))

            ' 分割処理位置と同世帯のみの変わり目で処理する
            If (i = intTargetDataCount - 1) OrElse ((i + 1) Mod ACTION_STEP_PROVISION = 0) Then
                ' A failed chunk stops the loop and skips the related-table sync.
                blnSuccess = updateProvisionData(lngFamilyCodes, intKeyKinds, lngHouseholder, intProgressCodes, idx + 1, isResetHouseholder, isPersonOnlyTarget)
                If Not blnSuccess Then
                    Exit For
                End If
                intStepCount += 1
            End If
        Next
        intKeyKinds = Nothing
        lngFamilyCodes = Nothing
        lngHouseholder = Nothing

        If blnSuccess Then
            blnSuccess = updateProvisionRelateData()
        End If
        writeEndLog()
        Return blnSuccess
    End Function

#End Region

#Region "処理用クラス"

    ' 定額給付情報保持用
    Private Class PersonInfo
        ' 取得フィールド用名称定数
        Public Const FIELD_NAMES_FIXED As String = "続柄コード,定額給付額区分,成年被後見人フラグ,ＤＶフラグ,扶養主フラグ"
        ''' <summary>
        ''' Mode 1 reads the list with 子育て給付金フラグ, and every other mode reads the one with 定額給付額区分.
        ''' These must match the column lists that updateProvisionData builds into its SELECT.
        ''' </summary>
        Public Const FIELD_NAMES_CHILD As String = "続柄コード,子育て給付金フラグ,成年被後見人フラグ,ＤＶフラグ,扶養主フラグ"

        ' データ
        Public 世帯コード As Long = Long.MinValue
        Public 個人番号 As Long = Long.MinValue
        Public 国籍区分 As Integer = Integer.MinValue
        Public 給付額 As Integer = Integer.MinValue
        Public 辞退フラグ As Boolean = False
        Public 不支給フラグ As Boolean = False

        Public Fields As String()
        Public Values As String()

        ' コンストラクタ
        Public Sub New(ByVal intSystemMode As Integer)
            Select Case intSystemMode
                Case 1
                    Fields = FIELD_NAMES_CHILD.Split(","c)
                Case Else
                    Fields = FIELD_NAMES_FIXED.Split(","c)
            End Select
            ReDim Values(Fields.Length - 1)
            For i As Integer = 0 To Values.Length - 1 Step 1
                Values(i) = String.Empty
            Next
        End Sub

        ''' <summary>
        ''' Reads the recordset's current row; the caller is responsible for moving to the next one.
        ''' </summary>
        Public Sub New(ByVal intSystemMode As Integer, ByRef datRecordset As ADODB.Recordset)
            Me.New(intSystemMode)
            GetData(datRecordset)
        End Sub

        ' データ取得
        Public Sub GetData(ByRef datRecordset As ADODB.Recordset)
            世帯コード = gobjDBRelate.GetDBLong(datRecordset.Fields("世帯コード").Value)
            個人番号 = gobjDBRelate.GetDBLong(datRecordset.Fields("個人番号").Value)
            国籍区分 = gobjDBRelate.GetDBInteger(datRecordset.Fields("国籍区分").Value)
            給付額 = gobjDBRelate.GetDBInteger(datRecordset.Fields("給付額").Value)
            辞退フラグ = gobjDBRelate.GetDBString(datRecordset.Fields("辞退フラグ").Value) = 1.ToString
            不支給フラグ = gobjDBRelate.GetDBString(datRecordset.Fields("辞退フラグ").Value) = 9.ToString

            ' Each listed field must exist in the recordset, or the Fields lookup throws.
            For i As Integer = 0 To Fields.Length - 1 Step 1
                Values(i) = gobjDBRelate.GetDBString(datRecordset.Fields(Fields(i)).Value)
            Next
        End Sub

        ' データ返却
        Public Function Value(ByRef strField As String) As String
            ' Case-sensitive linear search. An unknown field name returns Nothing.
            For i As Integer = 0 To Fields.Length - 1 Step 1
                If Fields(i).Equals(strField) Then
                    Return Values(i)
                End If
            Next
            Return Nothing
        End Function

    End Class

    ''' <summary>
    ''' Linear search over the first intCount entries. Entries set to Long.MinValue mark households
    ''' already processed and never match. It returns Integer.MinValue when the target is MinValue
    ''' or is not found, so for codes {5, MinValue, 12}, searching 12 gives 2 and searching 9 gives
    ''' MinValue.
    ''' </summary>
    Private Function getFamilyCodeIndex(ByRef lngTarget As Long, ByRef lngFamilyCodes As Long(), ByRef intCount As Integer) As Integer
        If lngTarget <> Long.MinValue Then
            For i As Integer = 0 To intCount - 1 Step 1
                If lngFamilyCodes(i) <> Long.MinValue AndAlso lngTarget = lngFamilyCodes(i) Then
                    Return i
                End If
            Next
        End If
        Return Integer.MinValue
    End Function

    ' 分割処理情報設定
    Private Sub setActionStepProvision()
        ' Chunk size comes from the default, then from the INI value if it is positive, then
        ' collapses to the total when the total is small. With an INI value of 50 and 70 targets,
        ' 70 is at most 75, so the chunk becomes 70. Zero targets give 0.
        ACTION_STEP_PROVISION = ACTION_STEP_PROVISION_DEFAULT
        If gobjIni情報 IsNot Nothing AndAlso gobjIni情報.給付情報全更新単位件数 > 0 Then
            ACTION_STEP_PROVISION = gobjIni情報.給付情報全更新単位件数
        End If
        If mTargetDataCount <= (ACTION_STEP_PROVISION + ACTION_STEP_PROVISION_ADD) Then ACTION_STEP_PROVISION = CInt(mTargetDataCount)
    End Sub

    ' 進捗表示
    Private Sub setProgress(ByRef strStateMessage As String)
        ' Counters and message are passed ByRef to the hook. DoEvents then pumps the message queue
        ' so the form repaints during the long run, which also lets other queued UI events run at
        ' this point.
        OnUpdateProvisionActionProgress(mUpdateDataCount, mTargetDataCount, strStateMessage)
        System.Windows.Forms.Application.DoEvents()
    End Sub

#End Region

#Region "自動世帯更新処理（世帯単位）"

    ' 給付情報確認実処理
    Private Function updateProvisionData(ByRef lngFamilyCodes As Long(), ByRef intKeyKinds As Integer(), ByRef lngHouseholder As Long(), ByRef intProgressCodes As Integer(), ByRef intCount As Integer, ByRef isResetHouseholder As Boolean, ByRef isPersonOnlyTarget As Boolean) As Boolean
        ' Processes one chunk. It reads the person rows for the chunk's code range, groups them
        ' per household and updates each household, then updates households with no person rows
        ' and writes the batch history. An empty chunk returns True at once.
        If intCount <= 0 Then Return True

        '-----------------------------------------------------------------
        ' 住民向け個人情報取得
        '-----------------------------------------------------------------
        setProgress(PROGRESS_MSG_SELECT_PERSON_DATA)

        ' 条件取得 SQL 作成
        Dim lng世帯コード上限 As Long = lngFamilyCodes(0)
        Dim lng世帯コード下限 As Long = lngFamilyCodes(0)
        For i As Integer = 1 To intCount - 1 Step 1
            lng世帯コード上限 = Math.Max(lng世帯コード上限, lngFamilyCodes(i))
            lng世帯コード下限 = Math.Min(lng世帯コード下限, lngFamilyCodes(i))
        Next
        ' The history batch is cleared for each chunk. The update calls fill it, and
        ' BatchInsertHistory writes it at the end of the chunk.
        gobjHistory.BatchTargetClear()

        ' <<SQL>>
        'SELECT [世帯コード],[国籍区分],[個人番号],[定額給付額]AS[給付額],[定額給付辞退フラグ]AS[辞退フラグ]
        ',[続柄コード],[定額給付額区分],[成年被後見人フラグ],[ＤＶフラグ],[扶養主フラグ]
        ' FROM [個人情報]
        ' WHERE [世帯コード]=[世帯コード]
        ' AND [種別コード]=0 AND [状態フラグ]=[状態フラグ]
        ' ORDER BY [世帯コード]ASC
        ',[状態フラグ]ASC,[扶養主フラグ]ASC,[続柄コード]ASC,[生年月日]ASC,[個人番号]ASC;
        '　　[世帯コード][国籍区分]
        '　　　借り入れ分の世帯コード範囲
        '　　[状態フラグ]
        '　　　処理の対象となる状態

        Dim strSqlBase As String
        strSqlBase = "SELECT [世帯コード],[国籍区分],[個人番号],"
        Select Case gSystemMode
            Case 1
                ' Removes "p." from the amount expression because this query uses no table alias.
                strSqlBase &= SQL_PAY_CHILD.Replace("p.", String.Empty) & "AS[給付額],[子育て給付辞退フラグ]AS[辞退フラグ]"
                ' Turns the comma list into bracketed columns, "[続柄コード],[子育て給付金フラグ],...", matching
                ' PersonInfo's field list for mode 1.
                strSqlBase &= ",[" & "続柄コード,子育て給付金フラグ,成年被後見人フラグ,ＤＶフラグ,扶養主フラグ".Replace(",", "],[") & "]"
            Case Else
                strSqlBase &= SQL_PAY_FIXED.Replace("p.", String.Empty) & "AS[給付額],[定額給付辞退フラグ]AS[辞退フラグ]"
                strSqlBase &= ",[" & "続柄コード,定額給付額区分,成年被後見人フラグ,ＤＶフラグ,扶養主フラグ".Replace(",", "],[") & "]"
        End Select
        strSqlBase &= " FROM " & TableRecipient("個人情報")

        Dim strSql As String = strSqlBase
        If lng世帯コード上限 = lng世帯コード下限 Then
            strSql &= " WHERE [世帯コード]=" & lng世帯コード上限.ToString
        Else
            strSql &= " WHERE [世帯コード]>" & (lng世帯コード下限 - 1).ToString & " AND [世帯コード]<" & (lng世帯コード上限 + 1).ToString
        End If
        ' The flag chooses between the target-person filter for the current mode and the
        ' household-member filter with no code restriction.
        If isPersonOnlyTarget Then
            strSql &= " AND " & gobjDBRelate.GetSqlWhereTargetPerson(GOVERNMENT_NAME, gSystemMode)
        Else
            strSql &= " AND " & gobjDBRelate.GetSqlWhereFamilyPerson(GOVERNMENT_NAME, Long.MinValue)
        End If

        ' ORDERは世帯主を判定できる順にて
        strSql &= " ORDER BY [世帯コード]ASC," & GetSqlOrderFamilyPerson() & ",[個人番号]ASC;"

        Dim rs As ADODB.Recordset = Nothing
        Dim blnSuccess As Boolean = gobjDB.RsSelect(strSql, rs, ACTION_TIMEOUT_SELECT)
        If Not blnSuccess Then
            writeErrorLog("給付額の確認中にエラーが発生しました。", gobjDB.エラー内容, strSql)
            If rs IsNot Nothing Then
                rs.Close()
                rs = Nothing
            End If
            ' A failed person query is logged, but the chunk still returns True.
            Return True
        End If

        If blnSuccess Then
            setProgress(PROGRESS_MSG_PROVISION_UPDATE)

            Dim lngPreviousFamilyCode As Long = Long.MinValue
            Dim lngFamilyCode As Long = Long.MinValue

            Dim datInfos As New ArrayList

            Try
                ' Rows are gathered into datInfos while the household code stays the same. When it
                ' changes, the previous group is written and its slot is marked done.
                Do Until rs.EOF Or Not blnSuccess
                    ' 該当する世帯コードか
                    lngPreviousFamilyCode = GetDBLong(rs.Fields("世帯コード").Value)
                    Dim blnSelectedFamily As Boolean = getFamilyCodeIndex(lngPreviousFamilyCode, lngFamilyCodes, intCount) <> Integer.MinValue

                    ' 更新対象情報展開
                    If blnSelectedFamily Then
                        Dim lngCurrentFamilyCode As Long = lngPreviousFamilyCode

                        If lngFamilyCode <> lngCurrentFamilyCode Then
                            ' 新しい世帯コード

                            ' 前の情報を更新
                            If lngFamilyCode <> Long.MinValue Then
                                Dim lngFamilyCodeIndex As Integer = getFamilyCodeIndex(lngFamilyCode, lngFamilyCodes, intCount)
                                If lngFamilyCodeIndex <> Integer.MinValue Then
                                    blnSuccess = updateProvisionData_Update(lngFamilyCode, lngHouseholder(lngFamilyCodeIndex), intKeyKinds(lngFamilyCodeIndex), intProgressCodes(lngFamilyCodeIndex), datInfos, isResetHouseholder)
                                    blnSuccess = True
                                    ' 完了済
                                    lngFamilyCodes(lngFamilyCodeIndex) = Long.MinValue
                                End If
                            End If

                            ' 次へ
                            lngFamilyCode = lngCurrentFamilyCode

                            datInfos.Clear()
                        End If

                        If blnSuccess Then
                            Dim objPersonInfo As New PersonInfo(gSystemMode, rs)
                            datInfos.Add(objPersonInfo)
                        End If
                    End If

                    rs.MoveNext()
                Loop

                ' 残りデータ
                If blnSuccess AndAlso datInfos.Count > 0 Then
                    Dim i As Integer = getFamilyCodeIndex(lngFamilyCode, lngFamilyCodes, intCount)
                    If i <> Integer.MinValue Then
                        blnSuccess = updateProvisionData_Update(lngFamilyCode, lngHouseholder(i), intKeyKinds(i), intProgressCodes(i), datInfos, isResetHouseholder)
                        blnSuccess = True
                        ' 完了済
                        lngFamilyCodes(i) = Long.MinValue
                    End If
                    datInfos.Clear()
                End If

                If blnSuccess Then
                    datInfos.Clear()
                    ' 条件にあり、未処理の世帯（住民向け情報が取得できなかった＝給付対象者が取得できない）データ
                    For i As Integer = 0 To intCount - 1 Step 1
                        If lngFamilyCodes(i) <> Long.MinValue Then
                            ' 住民向け個人情報該当なし
                            blnSuccess = updateProvisionData_Update(lngFamilyCodes(i), lngHouseholder(i), intKeyKinds(i), intProgressCodes(i), datInfos, isResetHouseholder)
                            blnSuccess = True
                        End If
                    Next
                End If
                setProgress(PROGRESS_MSG_PROVISION_UPDATE)

                ' 履歴更新
                If blnSuccess Then
                    setProgress(PROGRESS_MSG_PROVISION_HISTORY)
                    ' A history write failure is logged, then treated as success so the batch
                    ' continues.
                    blnSuccess = gobjHistory.BatchInsertHistory(HISTORY_DOEVENTS_STEP_COUNT)
                    If Not blnSuccess Then
                        writeErrorLog("給付情報の履歴更新中にエラーが発生しました。", gobjHistory.ErrorMessage)
                        blnSuccess = True    ' 履歴はエラーでも続行
                    End If
                    setProgress(PROGRESS_MSG_PROVISION_HISTORY)
                End If
            Catch ex As Exception
                ' An exception is logged with the household code of the row being read. blnSuccess
                ' keeps whatever value it had when the exception occurred.
                writeErrorLog("給付情報の更新処理中にエラーが発生しました。", ex.Message, lngPreviousFamilyCode)
            End Try
            datInfos.Clear()
        End If

        If rs IsNot Nothing Then
            rs.Close()
            rs = Nothing
        End If

        Return blnSuccess
    End Function

    ' 項目更新
    Private Function updateProvisionData_Update(ByRef lngFamilyCode As Long, ByRef lngHouseholder As Long, ByRef intKind As Integer, ByRef intProgressCode As Integer, ByRef datInfo As ArrayList, ByRef isResetHouseholder As Boolean) As Boolean
        ' 続柄コード  1(世帯主)
        Dim intHouseholderKindCode As Integer = Integer.MinValue

        ' Without a reset, the stored representative is looked up by 個人番号 in the group. If the
        ' representative is absent, the kind stays MinValue and no kind change is made.
        If Not isResetHouseholder Then
            '' 世帯主を捜す
            '-----------------------------------------------------------------
            '　　lng世帯主IDを修正しない場合の国籍区分を捜す処理。
            '-----------------------------------------------------------------
            For i As Integer = 0 To datInfo.Count - 1 Step 1
                If CType(datInfo(i), PersonInfo).個人番号 = lngHouseholder Then
                    ' 世帯主の 国籍区分
                    intHouseholderKindCode = CType(datInfo(i), PersonInfo).国籍区分
                    Exit For
                End If
            Next
        End If


        ' lng世帯主ID 更新指示あり
        Dim lngHouseholderCode As Long = Long.MinValue
        ' With a reset, the first person in the SQL order becomes the representative. An empty
        ' group changes nothing.
        If isResetHouseholder Then
            If datInfo.Count > 0 Then
                intHouseholderKindCode = CType(datInfo(0), PersonInfo).国籍区分               ' 種別
                lngHouseholderCode = CType(datInfo(0), PersonInfo).個人番号
            End If
        End If

        ' 給付額計計算
        Dim blnUpdatePaySumTarget As Boolean = gobjDBRelate.IsUnlockPaySum(intProgressCode)
        ' 個数確認
        Dim intPeopleCount As Integer = datInfo.Count
        Dim intAmounts As Integer()                 ' 額
        Dim bolReturns As Boolean()                 ' 辞退フラグ
        Dim bolNones As Boolean()                 ' 不支給フラグ
        intAmounts = Nothing
        bolReturns = Nothing
        bolNones = Nothing
        If blnUpdatePaySumTarget Then
            ' データ用配列確保
            If intPeopleCount > 0 Then
                ReDim intAmounts(intPeopleCount - 1)
                ReDim bolReturns(intPeopleCount - 1)
                ReDim bolNones(intPeopleCount - 1)
                For i As Integer = 0 To intPeopleCount - 1 Step 1
                    intAmounts(i) = CType(datInfo(i), PersonInfo).給付額
                    bolReturns(i) = CType(datInfo(i), PersonInfo).辞退フラグ
                    bolNones(i) = CType(datInfo(i), PersonInfo).不支給フラグ
                Next
            Else
                ReDim intAmounts(-1)
                ReDim bolReturns(-1)
            End If
        End If

        ' 更新項目情報初期化
        Dim blnSuccess As Boolean = True
        Dim strAdditional As String = String.Empty

        ' 給付額計計算
        If blnUpdatePaySumTarget Then
            ' With, for example, 3 people, this produces " SET [給付額計]=<sum>,[世帯人数]=<count>", using
            ' the helpers' results.
            strAdditional = " SET [給付額計]=" & GetValuePaySum(intPeopleCount, intAmounts, bolReturns, bolNones).ToString
            strAdditional &= ",[世帯人数]=" & GetValueTargetCount(intPeopleCount, intAmounts, bolNones).ToString
        End If

        ' lng世帯主ID 更新指示あり
        If lngHouseholderCode <> Long.MinValue Then
            ' lng世帯主ID 更新指示 [種別コード]=intKind AND [個人番号]=個人番号 
            If String.IsNullOrEmpty(strAdditional) Then
                strAdditional &= "SET "
            Else
                strAdditional &= ","
            End If
            strAdditional &= "[国籍区分]=" & intHouseholderKindCode.ToString
            strAdditional &= ",[代表者番号]=" & lngHouseholderCode.ToString
        ElseIf (lngHouseholderCode = Long.MinValue) And (intHouseholderKindCode <> intKind) And (intHouseholderKindCode <> Integer.MinValue) Then

            ' lng世帯主ID 更新指示なし かつ 国籍区分が相異なる場合(↑でintHouseholderKindCode<>Integer.MinValue)

            ' lng世帯主ID 更新指示 [種別コード]=intKind AND [個人番号]=個人番号 
            If String.IsNullOrEmpty(strAdditional) Then
                strAdditional &= "SET "
            Else
                strAdditional &= ","
            End If
            strAdditional &= "[国籍区分]=" & intHouseholderKindCode.ToString
        End If

        ' When there is nothing to set, no statement runs, and the household still counts as
        ' updated.
        If Not String.IsNullOrEmpty(strAdditional) Then
            '-----------------------------------------------------------------
            ' 定額・子育てテーブル更新
            '-----------------------------------------------------------------
            Dim strWhere As String = "[種別コード]=" & gSystemMode.ToString & " AND [世帯コード]=" & lngFamilyCode.ToString
            Dim strSql As String = _
                "UPDATE " & TableAccept("定額給付情報") & _
                strAdditional & _
                " WHERE " & strWhere & _
                ";"
            blnSuccess = gobjDB.DbExecute(strSql, ACTION_TIMEOUT_INSERT)
            If Not blnSuccess Then
                writeErrorLog("給付情報の更新中にエラーが発生しました。", gobjDB.エラー内容, lngFamilyCode, strSql)
            Else
                ' 履歴(世帯コード単位)
                gobjHistory.BatchTargetSaveProvision(strWhere, HistoryAction.UPDATE)
            End If

            ' Only after a representative reset, that person's display-order column for the
            ' current mode is set to '01'. The result is combined into the overall outcome.
            If lngHouseholderCode <> Long.MinValue Then
                '-----------------------------------------------------------------
                '給付額等を更新（個人の状態は変更しない）
                '-----------------------------------------------------------------
                If gSystemMode = 0 Then
                    strAdditional = "SET 臨給表示順 = '01' "
                ElseIf gSystemMode = 1 Then
                    strAdditional = "SET 子育表示順 = '01' "
                End If
                strWhere = "[個人番号]=" & lngHouseholderCode.ToString

                strSql = _
                    "UPDATE " & TableRecipient("個人情報") & _
                    strAdditional & _
                    " WHERE " & strWhere & _
                    ";"
                Dim blnPersonSuccess As Boolean = gobjDB.DbExecute(strSql, ACTION_TIMEOUT_INSERT)
                If Not blnPersonSuccess Then
                    writeErrorLog("個人情報の更新中にエラーが発生しました。", gobjDB.エラー内容, lngFamilyCode, strSql)
                Else
                    ' 履歴(個人単位)
                    gobjHistory.BatchTargetSavePerson(strWhere, HistoryAction.UPDATE)
                End If
                blnSuccess = blnSuccess AndAlso blnPersonSuccess
            End If
        End If

        ' 変数等を解除
        intAmounts = Nothing
        bolReturns = Nothing

        ' 進捗状況
        If blnSuccess Then
            ' Counts households updated successfully and refreshes progress every fifth one, for
            ' example at 5 and 10.
            mUpdateDataCount += 1
            If (mUpdateDataCount Mod PROGRESS_STEP_COUNT = 0) Then
                setProgress(PROGRESS_MSG_PROVISION_UPDATE)
            End If
        End If

        Return blnSuccess
    End Function

    ' 関連情報更新
    Private Function updateProvisionRelateData() As Boolean
        Dim blnSuccess As Boolean = True

        '----------------------------------------------------------------------------------
        ' 給付情報Ａ～Ｄテーブル情報更新
        '　更新する項目は[国籍区分]のみ
        '----------------------------------------------------------------------------------
        Dim strSqlUpdate As String = "UPDATE tg SET [国籍区分]=pv.[国籍区分] FROM "
        ' Each statement has the form "UPDATE tg SET ... FROM <table> tg INNER JOIN <benefit
        ' table> pv ON ...", so the alias tg always refers to the table being updated.
        Dim strSqlFrom As String = " tg" & _
            " INNER JOIN " & TableAccept("定額給付情報") & " pv" & _
            " ON tg.[種別コード]=pv.[種別コード] AND tg.[世帯コード]=pv.[世帯コード] AND tg.[国籍区分]!=pv.[国籍区分];"

        Dim strSqlWhere(2) As String
        strSqlWhere(0) = strSqlUpdate & TableAccept("振込情報") & strSqlFrom
        strSqlWhere(1) = strSqlUpdate & TableAccept("返金口座情報") & strSqlFrom
        strSqlWhere(2) = strSqlUpdate & TableMemo("メモ情報") & strSqlFrom

        setProgress(PROGRESS_MSG_PROVISION_RELATE)
        For i As Integer = 0 To strSqlWhere.Length - 1 Step 1
            If Not gobjDB.DbExecute(strSqlWhere(i), ACTION_TIMEOUT_INSERT) Then
                blnSuccess = False
                writeErrorLog("給付情報に連動する情報の確認中にエラーが発生しました。", gobjDB.エラー内容, strSqlWhere(i))
            End If
            setProgress(PROGRESS_MSG_PROVISION_RELATE)
        Next

        Return blnSuccess
    End Function

#End Region

#Region "ログコメント書込み"

    ' 処理終了コメント書込み
    Protected Function writeEndLog() As Boolean
        ' Starts with a line break so the end marker is separated from any error entries above it.
        Dim strComment As String = String.Empty & ControlChars.CrLf & "処理終了" & ControlChars.Tab & C日付.西暦変換(DateTime.Now, LOG_DATETIME_FORMAT)
        Return WriteLog(strComment)
    End Function

    ' エラーコメント書込み
    Protected Function writeErrorLog(ByRef strTitle As String, ByRef strDetails As String) As Boolean
        ' These overloads pass Long.MinValue and an empty string to mean "not given", and the full
        ' overload skips those parts.
        Return writeErrorLog(strTitle, strDetails, Long.MinValue, String.Empty)
    End Function
    Protected Function writeErrorLog(ByRef strTitle As String, ByRef strDetails As String, ByRef lngFamilyCode As Long) As Boolean
        Return writeErrorLog(strTitle, strDetails, lngFamilyCode, String.Empty)
    End Function
    Protected Function writeErrorLog(ByRef strTitle As String, ByRef strDetails As String, ByRef strSqlStr As String) As Boolean
        Return writeErrorLog(strTitle, strDetails, Long.MinValue, strSqlStr)
    End Function
    Protected Function writeErrorLog(ByRef strTitle As String, ByRef strDetails As String, ByRef lngFamilyCode As Long, ByRef strSqlStr As String) As Boolean
        ' 処理タイトル
        Dim strComment As String = String.Empty
        If Not String.IsNullOrEmpty(strTitle) Then
            strComment &= ControlChars.CrLf & ControlChars.Tab & strTitle
        End If

        ' エラー内容
        If Not String.IsNullOrEmpty(strDetails) Then
            ' Line breaks inside the details are replaced with spaces, so each detail stays on one
            ' tab-indented line.
            strComment &= ControlChars.CrLf & ControlChars.Tab & strDetails.Replace(ControlChars.CrLf, " ")
        End If

        ' 世帯コード
        If lngFamilyCode > Long.MinValue Then
            strComment &= ControlChars.CrLf & ControlChars.Tab & "世帯コード" & ControlChars.Tab & lngFamilyCode.ToString
        End If

        ' SQL ステートメント
        If Not String.IsNullOrEmpty(strSqlStr) Then
            strComment &= ControlChars.CrLf & ControlChars.Tab & strSqlStr
        End If

        Return WriteLog(strComment)
    End Function

    ' 処理開始コメント書込み
    Protected Function writeStartLog() As Boolean
        ' Called at the start of each updateProvision run, so the log information is cleared
        ' before the start line is written.
        ClearLogInfo()
        Dim strComment As String = "処理開始" & ControlChars.Tab & C日付.西暦変換(DateTime.Now, LOG_DATETIME_FORMAT)
        Return WriteLog(strComment)
    End Function

#End Region

#End Region

End Class
