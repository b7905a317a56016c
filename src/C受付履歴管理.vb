' Records and reads change history for five acceptance-related tables by copying rows from each
' base table into a matching history table that adds audit columns. InitializeHistoryTableInfo
' must succeed first: it reads each history table's column list into mHistoryField, and
' getSqlHistoryInsert builds no SQL without it. Rows are either written at once through the
' InsertHistory methods, or queued as TargetInfo entries in mBatchTargetSave by the
' BatchTargetSave methods and written later by BatchInsertHistory, which clears the queue only
' when all inserts succeed. The SelectHistory methods build WHERE and ORDER BY clauses from the
' same key field lists and return recordsets, reporting failure through ErrorMessage.
Imports ADODB

Public Class C受付履歴管理

    ''' <summary>
    ''' Sentinel for an unset Integer key part; FieldInfoInteger.ValueValid treats it as no value,
    ''' so select conditions skip that column. Long key parts use Long.MinValue the same way.
    ''' </summary>
    Private Const NONE As Integer = Integer.MinValue
    ''' <summary>
    ''' Member values index TABLE_NAME_BASE, TABLE_NAME_HISTORY, TABLE_DB_BASE, TABLE_DB_HISTORY and
    ''' mHistoryField, so the member order must match those arrays: 給付情報 = 0 maps to 定額給付情報 and
    ''' 受付処理履歴_給付情報.
    ''' </summary>
    Private Enum HistoryTable
        給付情報
        振込情報
        返金口座情報
        個人情報
        メモ情報
    End Enum
    ''' <summary>
    ''' Chooses which gobjDBRelate table-name function getSqlTableName calls.
    ''' </summary>
    Private Enum DatabaseKind
        受付DB
        受給者DB
        メモ情報DB
    End Enum
    ''' <summary>
    ''' Names one key column and, in the subclasses, carries its typed value; arrays of these
    ''' describe a row's key for WHERE clauses, history inserts and duplicate checks. The base class
    ''' has no value and an empty SqlFieldValue.
    ''' </summary>
    Private Class FieldInfo
        Private mFieldName As String
        Public Sub New(ByVal strFieldName As String)
            mFieldName = strFieldName
        End Sub
        Public ReadOnly Property FieldName() As String
            Get
                Return mFieldName
            End Get
        End Property
        ''' <summary>
        ''' Column name as formatted for SQL by gobjDBRelate; FieldName stays the raw name used to
        ''' read recordset fields and to match history columns.
        ''' </summary>
        Public ReadOnly Property SqlFieldName() As String
            Get
                Return gobjDBRelate.GetSqlFieldName(mFieldName)
            End Get
        End Property
        Public Overridable ReadOnly Property SqlFieldValue() As String
            Get
                Return String.Empty
            End Get
        End Property
        ''' <summary>
        ''' Boxed value compared by EqualData; the base class returns Nothing.
        ''' </summary>
        Public Overridable ReadOnly Property Value() As Object
            Get
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' False marks a key part that select conditions leave out; the base class always counts as
        ''' valid.
        ''' </summary>
        Public Overridable ReadOnly Property ValueValid() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Equal only when names match, the runtime value types match and the values match, so an
        ''' Integer 5 and a Long 5 under the same name differ. TargetInfo uses this to drop repeated
        ''' keys.
        ''' </summary>
        Public Function EqualData(ByVal objFieldInfo As FieldInfo) As Boolean
            If FieldName <> objFieldInfo.FieldName Then Return False
            Dim objValue As Object = Me.Value
            Dim objTarget As Object = objFieldInfo.Value
            Dim tSource As Type = objValue.GetType
            Dim tTarget As Type = objTarget.GetType
            If tSource IsNot tTarget Then Return False
            If tSource Is GetType(Integer) Then
                Return CInt(objValue) = CInt(objTarget)
            ElseIf tSource Is GetType(Long) Then
                Return CLng(objValue) = CLng(objTarget)
            ElseIf tSource Is GetType(String) Then
                Return CStr(objValue) = CStr(objTarget)
            Else
                Return objValue.Equals(objTarget)
            End If
        End Function
    End Class
    ''' <summary>
    ''' Integer key part whose SQL literal is the plain decimal text, e.g. 12 becomes 12 with no
    ''' quoting.
    ''' </summary>
    Private Class FieldInfoInteger
        Inherits FieldInfo
        Private mValue As Integer
        Public Sub New(ByVal strFieldName As String, ByVal intValue As Integer)
            MyBase.New(strFieldName)
            mValue = intValue
        End Sub
        Public Overrides ReadOnly Property SqlFieldValue() As String
            Get
                Return mValue.ToString()
            End Get
        End Property
        Public Overrides ReadOnly Property Value() As Object
            Get
                Return mValue
            End Get
        End Property
        ''' <summary>
        ''' NONE means unset, so keys built by the parameterless overloads leave this column out of
        ''' select conditions.
        ''' </summary>
        Public Overrides ReadOnly Property ValueValid() As Boolean
            Get
                Return (mValue <> NONE)
            End Get
        End Property
    End Class
    Private Class FieldInfoLong
        Inherits FieldInfo
        Private mValue As Long
        Public Sub New(ByVal strFieldName As String, ByVal lngValue As Long)
            MyBase.New(strFieldName)
            mValue = lngValue
        End Sub
        Public Overrides ReadOnly Property SqlFieldValue() As String
            Get
                Return mValue.ToString()
            End Get
        End Property
        Public Overrides ReadOnly Property Value() As Object
            Get
                Return mValue
            End Get
        End Property
        Public Overrides ReadOnly Property ValueValid() As Boolean
            Get
                ' Long.MinValue is the unset marker for Long key parts.
                Return (mValue <> Long.MinValue)
            End Get
        End Property
    End Class
    Private Class FieldInfoString
        Inherits FieldInfo
        Private mValue As String
        Public Sub New(ByVal strFieldName As String, ByVal strValue As String)
            MyBase.New(strFieldName)
            mValue = strValue
        End Sub
        ''' <summary>
        ''' The literal comes from gobjDBRelate.GetSqlStringValue, unlike the numeric subclasses,
        ''' which emit raw digits.
        ''' </summary>
        Public Overrides ReadOnly Property SqlFieldValue() As String
            Get
                Return gobjDBRelate.GetSqlStringValue(mValue)
            End Get
        End Property
        Public Overrides ReadOnly Property Value() As Object
            Get
                Return mValue
            End Get
        End Property
        Public Overrides ReadOnly Property ValueValid() As Boolean
            Get
                ' Nothing and an empty string both count as unset.
                Return Not String.IsNullOrEmpty(mValue)
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Queue entry for one history table: parallel lists where the key array at index i pairs with
    ''' the action at index i. AddKeys is the only writer and keeps both lists the same length.
    ''' </summary>
    Private Class TargetInfo
        Private mTargetTable As HistoryTable
        Private mTargetActions As ArrayList
        Private mTargetKeys As ArrayList
        Public Sub New(ByRef intTable As HistoryTable)
            mTargetTable = intTable
            mTargetActions = New ArrayList
            mTargetKeys = New ArrayList
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                Return mTargetKeys.Count
            End Get
        End Property
        Public ReadOnly Property Table() As HistoryTable
            Get
                Return mTargetTable
            End Get
        End Property
        ''' <summary>
        ''' A key set already queued here with the same action is skipped without error, so repeated
        ''' rows from one SELECT yield one history insert.
        ''' </summary>
        Public Sub AddKeys(ByRef recKeys() As FieldInfo, ByRef intAction As HistoryAction)
            If checkDuplication(recKeys, intAction) = False Then Exit Sub
            mTargetKeys.Add(recKeys)
            mTargetActions.Add(intAction)
        End Sub
        ''' <summary>
        ''' An out-of-range index falls back to UPDATE instead of failing.
        ''' </summary>
        Public Function GetAction(ByVal intIndex As Integer) As HistoryAction
            If intIndex >= 0 And intIndex < mTargetKeys.Count Then
                Return CType(mTargetActions(intIndex), HistoryAction)
            Else
                Return HistoryAction.UPDATE
            End If
        End Function
        ''' <summary>
        ''' An out-of-range index gives an empty key array.
        ''' </summary>
        Public Function GetKeys(ByVal intIndex As Integer) As FieldInfo()
            If intIndex >= 0 And intIndex < mTargetKeys.Count Then
                Return CType(mTargetKeys(intIndex), FieldInfo())
            Else
                Return New FieldInfo() {}
            End If
        End Function
        ''' <summary>
        ''' Returns True when the key set may be added, and False when an earlier entry has the same
        ''' action, the same length and EqualData-equal fields position by position. Only this
        ''' TargetInfo is searched, so keys queued by separate batchTargetSave calls are never
        ''' compared; two empty arrays count as equal.
        ''' </summary>
        Private Function checkDuplication(ByRef recKeys() As FieldInfo, ByRef intAction As HistoryAction) As Boolean
            Dim recWork() As FieldInfo
            Dim bolEqual As Boolean
            Dim I As Integer
            For I = 0 To mTargetKeys.Count - 1
                If CType(mTargetActions(I), HistoryAction) <> intAction Then Continue For
                recWork = CType(mTargetKeys(I), FieldInfo())
                If recWork.Length <> recKeys.Length Then Continue For
                bolEqual = True
                For J As Integer = 0 To recWork.Length - 1
                    bolEqual = recWork(J).EqualData(recKeys(J))
                    If bolEqual = False Then Exit For
                Next
                If bolEqual = True Then Return False
            Next
            Return True
        End Function
    End Class

    '''<summary>更新処理の正常終了時にSQL文を保存する配列</summary>
    Private mBatchTargetSave As ArrayList = Nothing
    ''' <summary>SQL ServerのSYSTEMDATETIME４関数</summary>
    Private SQL_SERVER_NOW As String = Cデータベース関連定義.SQL_SERVER_NOW
    ''' <summary>SQL ServerのSYSTEMDATETIME関数</summary>
    Private SQL_SERVER_DATE As String = Cデータベース関連定義.SQL_SERVER_DATE
    ''' <summary>各テーブル名（受付DB,受給者DB）</summary>
    Private TABLE_NAME_BASE() As String = { _
                                                                    "定額給付情報", _
                                                                    "振込情報", _
                                                                    "返金口座情報", _
                                                                    "個人情報", _
                                                                    "メモ情報"}
    ''' <summary>各テーブル名（受付DBの履歴情報）</summary>
    Private TABLE_NAME_HISTORY() As String = { _
                                                                    "受付処理履歴_給付情報", _
                                                                    "受付処理履歴_振込情報", _
                                                                    "受付処理履歴_返金口座情報", _
                                                                    "受付処理履歴_個人情報", _
                                                                    "受付処理履歴_メモ情報"}
    ''' <summary>各テーブルが存在するデータベース番号（受付DB,受給者DB）</summary>
    Private TABLE_DB_BASE() As DatabaseKind = { _
                                                            DatabaseKind.受付DB, _
                                                            DatabaseKind.受付DB, _
                                                            DatabaseKind.受付DB, _
                                                            DatabaseKind.受給者DB, _
                                                            DatabaseKind.メモ情報DB}
    ''' <summary>各テーブルが存在するデータベース番号（受付DBの履歴情報）</summary>
    Private TABLE_DB_HISTORY() As DatabaseKind = { _
                                                            DatabaseKind.受付DB, _
                                                            DatabaseKind.受付DB, _
                                                            DatabaseKind.受付DB, _
                                                            DatabaseKind.受付DB, _
                                                            DatabaseKind.受付DB}
    ''' <summary>各テーブルのフィールド名を格納する配列（テーブルのインデックス番号の配列）</summary>
    Private mHistoryField() As ArrayList = Nothing
    ''' <summary>エラーメッセージ</summary>
    Private mErrorMessage As String = String.Empty

    ''' <summary>
    ''' Text of the last failure; most methods reset it on entry, so read it right after a call that
    ''' returned False or Nothing.
    ''' </summary>
    Public ReadOnly Property ErrorMessage() As String
        Get
            Return mErrorMessage
        End Get
    End Property

    '''<summary>更新された履歴情報を一括登録します</summary>
    '''<returns>True:正常終了 False:エラー発生（エラー内容はErrorMessageプロパティで参照可能）</returns>
    Public Function BatchInsertHistory() As Boolean
        ' NONE is negative, so this overload never yields to Application.DoEvents.
        Return Me.BatchInsertHistory(NONE)
    End Function

    '''<summary>更新された履歴情報を一括登録します</summary>
    '''<param name="intDoEventCount">API.DoEventsの呼び出し行数（0以下の場合は呼び出さない）</param>
    '''<returns>True:正常終了 False:エラー発生（エラー内容はErrorMessageプロパティで参照可能）</returns>
    Public Function BatchInsertHistory(ByRef intDoEventCount As Integer) As Boolean
        ' Nothing means nothing was queued since the last clear, which includes right after a
        ' successful run, because success sets the queue back to Nothing.
        If mBatchTargetSave Is Nothing Then
            mErrorMessage = "処理履歴の設定に失敗しました。"
            Return False
        End If

        mErrorMessage = String.Empty

        Dim bolSuccess As Boolean = True
        Dim strSql As String

        ' Targets run in the order they were queued. No transaction is opened here, so a caller
        ' wanting all-or-nothing must wrap the call; the first failure stops both loops.
        For intTableIndex As Integer = 0 To mBatchTargetSave.Count - 1
            Dim rTargetInfo As TargetInfo = CType(mBatchTargetSave(intTableIndex), TargetInfo)
            For intIndex As Integer = 0 To rTargetInfo.Count - 1
                ' With bolDeleteAfter False each row is copied from the current base row by INSERT
                ' ... SELECT, so a key whose base row no longer exists inserts nothing.
                strSql = getSqlHistoryInsert(rTargetInfo.Table, rTargetInfo.GetKeys(intIndex), rTargetInfo.GetAction(intIndex), False)
                bolSuccess = gobjDB.DbExecute(strSql, 60)
                If bolSuccess = False Then
                    mErrorMessage = gobjDB.エラー内容
                    Exit For
                End If
                ' Counts rows within one target, not across targets: with 100 the UI is pumped at
                ' rows 100, 200 and so on, never at row 0.
                If intIndex > 0 AndAlso intDoEventCount > 0 AndAlso intIndex Mod intDoEventCount = 0 Then
                    Application.DoEvents()
                End If
            Next
            If bolSuccess = False Then Exit For
        Next

        ' On failure the queue is kept, including targets whose inserts already ran.
        If bolSuccess Then
            Me.BatchTargetClear()
        End If

        Return bolSuccess
    End Function

    ''' <summary>
    ''' Drops all queued targets; BatchInsertHistory then fails until something new is queued.
    ''' </summary>
    Public Sub BatchTargetClear()
        If mBatchTargetSave IsNot Nothing Then
            mBatchTargetSave.Clear()
            mBatchTargetSave = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Queues one memo key exactly as given; the base row is not read until BatchInsertHistory, and
    ''' this path always returns True.
    ''' </summary>
    Public Function BatchTargetSaveMemo(ByVal int種別コード As Integer, ByVal lng世帯コード As Long, ByRef intAction As HistoryAction) As Boolean
        Return batchTargetSave( _
                    HistoryTable.メモ情報, _
                    getKeyFieldInfoMemo(int種別コード, lng世帯コード), _
                    intAction)
    End Function

    ''' <summary>
    ''' Queues one key per base memo row matching strSqlWhere, a raw SQL condition placed after
    ''' WHERE; an empty condition takes every row.
    ''' </summary>
    Public Function BatchTargetSaveMemo(ByRef strSqlWhere As String, ByRef intAction As HistoryAction) As Boolean
        Return batchTargetSave( _
                    HistoryTable.メモ情報, _
                    getKeyFieldInfoMemo(), _
                    strSqlWhere, _
                    intAction)
    End Function
    ''' <summary>
    ''' bolNormal picks the 振込情報 or the 返金口座情報 history table; the key fields are the same in both
    ''' cases.
    ''' </summary>
    Public Function BatchTargetSavePayInfo(ByVal bolNormal As Boolean, ByVal int種別コード As Integer, ByVal lng世帯コード As Long, ByRef intAction As HistoryAction) As Boolean
        Return batchTargetSave( _
                    getPayInfoHistoryTable(bolNormal), _
                    getKeyFieldInfoPayInfo(bolNormal, int種別コード, lng世帯コード), _
                    intAction)
    End Function

    ''' <summary>
    ''' Same as the key overload, but the keys are read from the chosen base table using strSqlWhere
    ''' when this is called.
    ''' </summary>
    Public Function BatchTargetSavePayInfo(ByVal bolNormal As Boolean, ByRef strSqlWhere As String, ByRef intAction As HistoryAction) As Boolean
        Return batchTargetSave( _
                    getPayInfoHistoryTable(bolNormal), _
                    getKeyFieldInfoPayInfo(bolNormal), _
                    strSqlWhere, _
                    intAction)
    End Function

    ''' <summary>
    ''' Queues one person key; only 個人番号 identifies the row.
    ''' </summary>
    Public Function BatchTargetSavePerson(ByVal lng個人番号 As Long, ByRef intAction As HistoryAction) As Boolean
        Return batchTargetSave( _
                    HistoryTable.個人情報, _
                    getKeyFieldInfoPerson(lng個人番号), _
                    intAction)
    End Function

    ''' <summary>
    ''' Queues the 個人番号 of every base 個人情報 row matching strSqlWhere.
    ''' </summary>
    Public Function BatchTargetSavePerson(ByRef strSqlWhere As String, ByRef intAction As HistoryAction) As Boolean
        Return batchTargetSave( _
                    HistoryTable.個人情報, _
                    getKeyFieldInfoPerson(), _
                    strSqlWhere, _
                    intAction)
    End Function

    ''' <summary>
    ''' Queues one provision key of 種別コード and 世帯コード.
    ''' </summary>
    Public Function BatchTargetSaveProvision(ByVal int種別コード As Integer, ByVal lng世帯コード As Long, ByRef intAction As HistoryAction) As Boolean
        Return batchTargetSave( _
                    HistoryTable.給付情報, _
                    getKeyFieldInfoProvision(int種別コード, lng世帯コード), _
                    intAction)
    End Function

    ''' <summary>
    ''' Queues the keys of every base 定額給付情報 row matching strSqlWhere.
    ''' </summary>
    Public Function BatchTargetSaveProvision(ByRef strSqlWhere As String, ByRef intAction As HistoryAction) As Boolean
        Return batchTargetSave( _
                    HistoryTable.給付情報, _
                    getKeyFieldInfoProvision(), _
                    strSqlWhere, _
                    intAction)
    End Function

    '''<summary>履歴情報テーブルに保存されているすべてのレコードを削除します</summary>
    '''<param name="bolInnerTrans">Trueの場合、トランザクション制御を行います</param>
    '''<returns>True:正常終了 False:エラー発生（エラー内容はErrorMessageプロパティで参照可能）</returns>
    Public Function DeleteAllHistory(Optional ByVal bolInnerTrans As Boolean = True) As Boolean
        mErrorMessage = String.Empty

        Dim bolSuccess As Boolean = True
        Dim strSql As String

        If bolInnerTrans Then
            bolSuccess = gobjDB.DbBeginTrans()
            If bolSuccess = False Then
                mErrorMessage = gobjDB.エラー内容
                Return False
            End If
        End If
        ' Stops at the first failing DELETE; with an inner transaction the earlier deletes are
        ' then rolled back.
        For I As Integer = 0 To TABLE_DB_HISTORY.Length - 1
            strSql = "DELETE " & getSqlTableName(TABLE_DB_HISTORY(I), TABLE_NAME_HISTORY(I)) & ";"

            bolSuccess = gobjDB.DbExecute(strSql, 60)
            If bolSuccess = False Then
                mErrorMessage = gobjDB.エラー内容
                Exit For
            End If
        Next
        If bolInnerTrans Then
            If bolSuccess Then
                bolSuccess = gobjDB.DbCommitTrans()
                If bolSuccess = False Then
                    mErrorMessage = gobjDB.エラー内容
                End If
            End If
            ' Also covers a failed commit.
            If bolSuccess = False Then
                gobjDB.DbRollbackTrans()
            End If
        End If

        Return bolSuccess
    End Function

    '''<summary>履歴情報のフィールド情報を初期化します</summary>
    '''<returns>True:正常終了 False:エラー発生（エラー内容はErrorMessageプロパティで参照可能）</returns>
    Public Function InitializeHistoryTableInfo() As Boolean
        mErrorMessage = String.Empty
        If mHistoryField IsNot Nothing Then Return True

        Dim bolSuccess As Boolean = True

        ' Relies on each table array having one entry per HistoryTable member, five here.
        Dim intTableCount As Integer = System.Enum.GetNames(GetType(HistoryTable)).Length
        ' A VB array bound is the last index, so this creates intTableCount slots.
        mHistoryField = New ArrayList(intTableCount - 1) {}
        For I As Integer = 0 To intTableCount - 1
            mHistoryField(I) = New ArrayList

            ' Only column metadata is used; Fields lists the names even for an empty table, and
            ' their order later lines up the values of the INSERT ... SELECT in
            ' getSqlHistoryInsert.
            Dim strSql As String = _
                "SELECT TOP 1 * FROM " & _
                getSqlTableName(TABLE_DB_HISTORY(I), TABLE_NAME_HISTORY(I)) & _
                ";"
            Dim rsSelect As Recordset = Nothing
            bolSuccess = gobjDB.RsSelect(strSql, rsSelect, 60)
            If bolSuccess Then
                Try
                    For J As Integer = 0 To rsSelect.Fields.Count - 1
                        mHistoryField(I).Add(rsSelect.Fields(J).Name)
                    Next

                Catch ex As Exception
                    mErrorMessage = ex.Message
                    bolSuccess = False
                Finally
                    If rsSelect IsNot Nothing Then
                        rsSelect.Close()
                        rsSelect = Nothing
                    End If
                End Try
            Else
                mErrorMessage = gobjDB.エラー内容
            End If
            If bolSuccess = False Then Exit For
        Next

        ' On failure every list is dropped so the next call retries from scratch; slots after the
        ' failing table are still Nothing, hence the check.
        If bolSuccess = False Then
            For I As Integer = 0 To intTableCount - 1
                If mHistoryField(I) IsNot Nothing Then
                    mHistoryField(I).Clear()
                    mHistoryField(I) = Nothing
                End If
            Next
            mHistoryField = Nothing
        End If

        Return bolSuccess
    End Function
    ''' <summary>
    ''' Writes one memo history row immediately instead of queueing it; without a successful
    ''' InitializeHistoryTableInfo the SQL passed to DbExecute is empty.
    ''' </summary>
    Public Function InsertHistoryMemo(ByVal int種別コード As Integer, ByVal lng世帯コード As Long, ByRef intAction As HistoryAction) As Boolean
        mErrorMessage = String.Empty
        Dim bolSuccess As Boolean
        Dim strSql As String

        strSql = getSqlHistoryInsert( _
                        HistoryTable.メモ情報, _
                        getKeyFieldInfoMemo(int種別コード, lng世帯コード), _
                        intAction, False)

        bolSuccess = gobjDB.DbExecute(strSql, 60)
        If bolSuccess = False Then
            mErrorMessage = gobjDB.エラー内容
        End If

        Return bolSuccess
    End Function
    ''' <summary>
    ''' Immediate insert into the 振込情報 or 返金口座情報 history table, chosen by bolNormal.
    ''' </summary>
    Public Function InsertHistoryPayInfo(ByVal bolNormal As Boolean, ByVal int種別コード As Integer, ByVal lng世帯コード As Long, ByRef intAction As HistoryAction) As Boolean
        mErrorMessage = String.Empty
        Dim bolSuccess As Boolean
        Dim strSql As String

        strSql = getSqlHistoryInsert( _
                        getPayInfoHistoryTable(bolNormal), _
                        getKeyFieldInfoPayInfo(bolNormal, int種別コード, lng世帯コード), _
                        intAction, False)

        bolSuccess = gobjDB.DbExecute(strSql, 60)
        If bolSuccess = False Then
            mErrorMessage = gobjDB.エラー内容
        End If

        Return bolSuccess
    End Function
    ''' <summary>
    ''' Immediate insert of one person's history row.
    ''' </summary>
    Public Function InsertHistoryPerson(ByVal lng個人番号 As Long, ByRef intAction As HistoryAction) As Boolean
        mErrorMessage = String.Empty
        Dim bolSuccess As Boolean
        Dim strSql As String

        strSql = getSqlHistoryInsert( _
                        HistoryTable.個人情報, _
                        getKeyFieldInfoPerson(lng個人番号), _
                        intAction, False)

        bolSuccess = gobjDB.DbExecute(strSql, 60)
        If bolSuccess = False Then
            mErrorMessage = gobjDB.エラー内容
        End If

        Return bolSuccess
    End Function

    ''' <summary>
    ''' Immediate insert of one provision history row.
    ''' </summary>
    Public Function InsertHistoryProvision(ByVal int種別コード As Integer, ByVal lng世帯コード As Long, ByRef intAction As HistoryAction) As Boolean
        mErrorMessage = String.Empty
        Dim bolSuccess As Boolean
        Dim strSql As String

        strSql = getSqlHistoryInsert( _
                        HistoryTable.給付情報, _
                        getKeyFieldInfoProvision(int種別コード, lng世帯コード), _
                        intAction, False)

        bolSuccess = gobjDB.DbExecute(strSql, 60)
        If bolSuccess = False Then
            mErrorMessage = gobjDB.エラー内容
        End If

        Return bolSuccess
    End Function

    ''' <summary>
    ''' Returns memo history for the key, highest 履歴番号 first within each key. An unset key part is
    ''' left out of the WHERE, and with both unset every row is returned; on error it returns
    ''' Nothing.
    ''' </summary>
    Public Function SelectHistoryMemo(ByVal int種別コード As Integer, ByVal lng世帯コード As Long) As Recordset
        mErrorMessage = String.Empty
        Dim rec As New ArrayList
        rec.Add(getKeyFieldInfoMemo(int種別コード, lng世帯コード))
        Dim strSql As String
        Dim rsReturn As Recordset
        Dim bolSuccess As Boolean

        strSql = getSqlHistorySelect(HistoryTable.メモ情報, rec)
        rec.Clear()
        rsReturn = New Recordset
        ' The recordset goes to the caller without being closed here.
        bolSuccess = gobjDB.RsSelect(strSql, rsReturn, 60)
        If bolSuccess = False Then
            mErrorMessage = gobjDB.エラー内容
            rsReturn = Nothing
        End If

        Return rsReturn
    End Function
    '''<summary>復元解除抽出ダイアログの選択時に表示する履歴情報を取得します</summary>
    '''<param name="bolNormal">Trueの場合、通常の振込情報を返します。Falseの場合、返金口座情報を返します。</param>
    '''<param name="int種別コード">種別コードを指定（正常値の場合のみ有効）</param>
    '''<param name="lng世帯コード">世帯コードを指定（正常値の場合のみ有効）</param>
    Public Function SelectHistoryPayInfo(ByVal bolNormal As Boolean, ByVal int種別コード As Integer, ByVal lng世帯コード As Long) As Recordset
        mErrorMessage = String.Empty
        Dim rec As New ArrayList
        rec.Add(getKeyFieldInfoPayInfo(bolNormal, int種別コード, lng世帯コード))
        Dim strSql As String
        Dim rsReturn As Recordset
        Dim bolSuccess As Boolean

        strSql = getSqlHistorySelect(getPayInfoHistoryTable(bolNormal), rec)
        rec.Clear()
        rsReturn = New Recordset
        bolSuccess = gobjDB.RsSelect(strSql, rsReturn, 60)
        If bolSuccess = False Then
            mErrorMessage = gobjDB.エラー内容
            rsReturn = Nothing
        End If

        Return rsReturn
    End Function

    ''' <summary>
    ''' Works in two steps: reads the household's distinct 個人番号 from the base 個人情報 table, then
    ''' fetches person history for all of them in one OR-joined query.
    ''' </summary>
    Public Function SelectHistoryPersonFamily(ByVal lng世帯コード As Long) As Recordset
        mErrorMessage = String.Empty
        If lng世帯コード = Long.MinValue Then
            mErrorMessage = "履歴情報を取得するための世帯コードが指定されていません。"
            Return Nothing
        End If

        Dim recPerson() As FieldInfo = getKeyFieldInfoPerson()
        Dim recKeys() As FieldInfo
        Dim recList As ArrayList
        Dim rsReturn As Recordset
        Dim rsBase As Recordset
        Dim bolSuccess As Boolean
        Dim strSql As String
        Dim strFields As String = String.Empty
        Dim strWhere As String
        Dim strHistorySql As String

        For I As Integer = 0 To recPerson.Length - 1
            If I > 0 Then strFields &= ","
            strFields &= recPerson(I).SqlFieldName
        Next

        ' Uses the provision key builder only for its 世帯コード part; with 種別コード set to NONE only
        ' 世帯コード is valid, so the WHERE is one condition, e.g. 世帯コード=1234.
        recKeys = getKeyFieldInfoProvision(NONE, lng世帯コード)
        strWhere = String.Empty
        For I As Integer = 0 To recKeys.Length - 1
            If recKeys(I).ValueValid Then
                If Not String.IsNullOrEmpty(strWhere) Then
                    strFields = strWhere & " AND "
                End If
                strWhere = strWhere & recKeys(I).SqlFieldName & "=" & recKeys(I).SqlFieldValue
            End If
        Next

        ' DISTINCT keeps each person number once in the later OR list.
        strSql = "SELECT DISTINCT " & strFields
        strSql = strSql & " FROM " & getSqlTableName(TABLE_DB_BASE(HistoryTable.個人情報), TABLE_NAME_BASE(HistoryTable.個人情報))
        If Not String.IsNullOrEmpty(strWhere) Then strSql = strSql & " WHERE " & strWhere
        strSql &= ";"

        rsBase = New Recordset
        bolSuccess = gobjDB.RsSelect(strSql, rsBase, 60)
        If bolSuccess = False Then
            mErrorMessage = gobjDB.エラー内容
            strSql = Nothing
            Return Nothing
        End If

        recList = New ArrayList
        Try
            Do While rsBase.EOF = False
                ' Rebuilds each row as a key array with the same field types as recPerson, so
                ' getSqlHistorySelect formats the values the same way.
                Dim recWork(recPerson.Length - 1) As FieldInfo
                For J As Integer = 0 To recPerson.Length - 1
                    Dim strFieldName As String = recPerson(J).FieldName
                    If TypeOf recPerson(J) Is FieldInfoInteger Then
                        recWork(J) = New FieldInfoInteger( _
                                                strFieldName, _
                                                gobjDBRelate.GetDBInteger(rsBase.Fields(strFieldName).Value))
                    ElseIf TypeOf recPerson(J) Is FieldInfoLong Then
                        recWork(J) = New FieldInfoLong( _
                                                strFieldName, _
                                                gobjDBRelate.GetDBLong(rsBase.Fields(strFieldName).Value))
                    ElseIf TypeOf recPerson(J) Is FieldInfoString Then
                        recWork(J) = New FieldInfoString( _
                                                strFieldName, _
                                                gobjDBRelate.GetDBString(rsBase.Fields(strFieldName).Value))
                    End If
                Next
                recList.Add(recWork)
                rsBase.MoveNext()
            Loop
        Catch ex As Exception
            mErrorMessage = ex.Message
            bolSuccess = False
        Finally
            If rsBase IsNot Nothing Then
                rsBase.Close()
                rsBase = Nothing
            End If
        End Try

        If bolSuccess = False Then Return Nothing

        ' If the household has no person rows, recList is empty. The select is then given a
        ' condition that matches no row of the person history table.
        If recList.Count = 0 Then
            strHistorySql = getSqlHistorySelect(HistoryTable.個人情報, "1=0")
        Else
            strHistorySql = getSqlHistorySelect(HistoryTable.個人情報, recList)
        End If
        recList.Clear()
        rsReturn = New Recordset
        bolSuccess = gobjDB.RsSelect(strHistorySql, rsReturn, 60)
        If bolSuccess = False Then
            mErrorMessage = gobjDB.エラー内容
            rsReturn = Nothing
        End If

        Return rsReturn
    End Function

    Public Function SelectHistoryPerson(ByVal lng個人番号 As Long) As Recordset
        mErrorMessage = String.Empty
        Dim rec As New ArrayList
        rec.Add(getKeyFieldInfoPerson(lng個人番号))
        Dim strSql As String
        Dim rsReturn As Recordset
        Dim bolSuccess As Boolean

        strSql = getSqlHistorySelect(HistoryTable.個人情報, rec)
        rec.Clear()
        rsReturn = New Recordset
        bolSuccess = gobjDB.RsSelect(strSql, rsReturn, 60)
        If bolSuccess = False Then
            mErrorMessage = gobjDB.エラー内容
            rsReturn = Nothing
        End If

        Return rsReturn
    End Function

    Public Function SelectHistoryProvision(ByVal int種別コード As Integer, ByVal lng世帯コード As Long) As Recordset
        mErrorMessage = String.Empty
        Dim rec As New ArrayList
        rec.Add(getKeyFieldInfoProvision(int種別コード, lng世帯コード))
        Dim strSql As String
        Dim rsReturn As Recordset
        Dim bolSuccess As Boolean

        strSql = getSqlHistorySelect(HistoryTable.給付情報, rec)
        rec.Clear()
        rsReturn = New Recordset
        bolSuccess = gobjDB.RsSelect(strSql, rsReturn, 60)
        If bolSuccess = False Then
            mErrorMessage = gobjDB.エラー内容
            rsReturn = Nothing
        End If

        Return rsReturn
    End Function

    '''<summary>更新後の履歴情報を一括登録するための更新対象情報をセットします</summary>
    Private Function batchTargetSave(ByRef intTable As HistoryTable, ByRef recKeys() As FieldInfo, ByRef intAction As HistoryAction) As Boolean
        mErrorMessage = String.Empty
        If mBatchTargetSave Is Nothing Then
            mBatchTargetSave = New ArrayList
        End If

        Dim rTargetInfo As New TargetInfo(intTable)
        rTargetInfo.AddKeys(recKeys, intAction)
        mBatchTargetSave.Add(rTargetInfo)

        Return True
    End Function

    '''<summary>更新後の履歴情報を一括登録するための更新対象情報をセットします</summary>
    Private Function batchTargetSave(ByRef intTable As HistoryTable, ByRef recKeys() As FieldInfo, ByRef strSqlWhere As String, ByRef intAction As HistoryAction) As Boolean
        mErrorMessage = String.Empty
        If mBatchTargetSave Is Nothing Then
            mBatchTargetSave = New ArrayList
        End If

        Dim rTargetInfo As New TargetInfo(intTable)

        Dim strSql As String = "SELECT "
        For I As Integer = 0 To recKeys.Length - 1
            If I > 0 Then strSql &= ","
            strSql &= recKeys(I).SqlFieldName
        Next
        strSql &= " FROM " & getSqlTableName(TABLE_DB_BASE(intTable), TABLE_NAME_BASE(intTable))
        If Not String.IsNullOrEmpty(strSqlWhere) Then strSql &= " WHERE " & strSqlWhere
        strSql &= ";"

        Dim rsBase As Recordset = Nothing
        Dim bolSuccess As Boolean = gobjDB.RsSelect(strSql, rsBase, 60)
        If bolSuccess Then
            Try
                Do While rsBase.EOF = False
                    Dim recWork(recKeys.Length - 1) As FieldInfo
                    For I As Integer = 0 To recKeys.Length - 1
                        Dim strFieldName As String = recKeys(I).FieldName
                        ' An exact type test picks the converter that matches each template; a
                        ' plain FieldInfo template keeps only the name.
                        If recKeys(I).GetType Is GetType(FieldInfoInteger) Then
                            recWork(I) = New FieldInfoInteger( _
                                                    strFieldName, _
                                                    gobjDBRelate.GetDBInteger(rsBase.Fields(strFieldName).Value))
                        ElseIf recKeys(I).GetType Is GetType(FieldInfoLong) Then
                            recWork(I) = New FieldInfoLong( _
                                                    strFieldName, _
                                                    gobjDBRelate.GetDBLong(rsBase.Fields(strFieldName).Value))
                        ElseIf recKeys(I).GetType Is GetType(FieldInfoString) Then
                            recWork(I) = New FieldInfoString( _
                                                    strFieldName, _
                                                    gobjDBRelate.GetDBString(rsBase.Fields(strFieldName).Value))
                        Else
                            recWork(I) = New FieldInfo(strFieldName)
                        End If
                    Next
                    rTargetInfo.AddKeys(recWork, intAction)
                    rsBase.MoveNext()
                Loop
            Catch ex As Exception
                mErrorMessage = ex.Message
                bolSuccess = False
            Finally
                If rsBase IsNot Nothing Then
                    rsBase.Close()
                    rsBase = Nothing
                End If
            End Try
        Else
            mErrorMessage = gobjDB.エラー内容
        End If

        ' The target is queued only when the select and copy succeeded; a select with no rows
        ' still queues an empty target, which BatchInsertHistory passes over.
        If bolSuccess = True Then
            mBatchTargetSave.Add(rTargetInfo)
        End If
        Return bolSuccess
    End Function
    ''' <summary>
    ''' Key with both parts unset, used for column names and for selecting by raw condition.
    ''' </summary>
    Private Function getKeyFieldInfoMemo() As FieldInfo()
        Return getKeyFieldInfoMemo(NONE, Long.MinValue)
    End Function
    Private Function getKeyFieldInfoMemo(ByRef int種別コード As Integer, ByRef lng世帯コード As Long) As FieldInfo()
        Dim rec1 As FieldInfo = New FieldInfoInteger( _
                                        "種別コード", _
                                        int種別コード)
        Dim rec2 As FieldInfo = New FieldInfoLong( _
                                        "世帯コード", _
                                        lng世帯コード)
        Return New FieldInfo() {rec1, rec2}
    End Function

    Private Function getKeyFieldInfoPayInfo(ByVal bolNormal As Boolean) As FieldInfo()
        Return getKeyFieldInfoPayInfo(bolNormal, NONE, Long.MinValue)
    End Function
    ''' <summary>
    ''' bolNormal is not used; payment and refund keys share 種別コード and 世帯コード.
    ''' </summary>
    Private Function getKeyFieldInfoPayInfo(ByVal bolNormal As Boolean, ByRef int種別コード As Integer, ByRef lng世帯コード As Long) As FieldInfo()
        Dim rec1 As FieldInfo = New FieldInfoInteger( _
                                        "種別コード", _
                                        int種別コード)
        Dim rec2 As FieldInfo = New FieldInfoLong( _
                                        "世帯コード", _
                                        lng世帯コード)
        Return New FieldInfo() {rec1, rec2}
    End Function

    Private Function getKeyFieldInfoPerson() As FieldInfo()
        Return getKeyFieldInfoPerson(Long.MinValue)
    End Function
    ''' <summary>
    ''' A person key has the single part 個人番号.
    ''' </summary>
    Private Function getKeyFieldInfoPerson(ByRef lng個人番号 As Long) As FieldInfo()
        Dim rec As FieldInfo = New FieldInfoLong( _
                                        "個人番号", _
                                        lng個人番号)
        Return New FieldInfo() {rec}
    End Function

    Private Function getKeyFieldInfoProvision() As FieldInfo()
        Return getKeyFieldInfoProvision(NONE, Long.MinValue)
    End Function
    Private Function getKeyFieldInfoProvision(ByRef int種別コード As Integer, ByRef lng世帯コード As Long) As FieldInfo()
        Dim rec1 As FieldInfo = New FieldInfoInteger( _
                                        "種別コード", _
                                        int種別コード)
        Dim rec2 As FieldInfo = New FieldInfoLong( _
                                        "世帯コード", _
                                        lng世帯コード)
        Return New FieldInfo() {rec1, rec2}
    End Function

    ''' <summary>
    ''' False selects the refund account table; True selects the normal transfer table.
    ''' </summary>
    Private Function getPayInfoHistoryTable(ByRef bolNormal As Boolean) As HistoryTable
        If bolNormal = False Then Return HistoryTable.返金口座情報
        Return HistoryTable.振込情報
    End Function

    ''' <summary>
    ''' Builds one INSERT that fills every history column in mHistoryField order: key columns get
    ''' the key literal, audit columns get computed values, and the rest copy the same-named column
    ''' of the base row. Returns an empty string until InitializeHistoryTableInfo has succeeded.
    ''' </summary>
    Private Function getSqlHistoryInsert(ByRef intTable As HistoryTable, ByRef recKey() As FieldInfo, ByRef intAction As HistoryAction, Optional ByVal bolDeleteAfter As Boolean = False) As String
        If mHistoryField Is Nothing Then Return String.Empty

        Dim strTableName As String = getSqlTableName(TABLE_DB_HISTORY(intTable), TABLE_NAME_HISTORY(intTable))
        Dim strBaseName As String = getSqlTableName(TABLE_DB_BASE(intTable), TABLE_NAME_BASE(intTable))
        ' Every key part is used here, valid or not, so callers must pass real values; e.g. 種別コード
        ' 1 and 世帯コード 5 give 種別コード=1 AND 世帯コード=5, with names as formatted by GetSqlFieldName.
        Dim strWhere As String = String.Empty
        For I As Integer = 0 To recKey.Length - 1
            If I > 0 Then strWhere &= " AND "
            strWhere &= recKey(I).SqlFieldName & "=" & recKey(I).SqlFieldValue
        Next

        Dim strFields As String = String.Empty
        For I As Integer = 0 To mHistoryField(intTable).Count - 1
            Dim strFieldName As String = CStr(mHistoryField(intTable)(I))
            Dim strValue As String = String.Empty
            ' Matching is on the raw FieldName; a key part with an empty SqlFieldValue (a plain
            ' FieldInfo) falls through to the rules below.
            For J As Integer = 0 To recKey.Length - 1
                If strFieldName = recKey(J).FieldName Then
                    strValue = recKey(J).SqlFieldValue
                    Exit For
                End If
            Next
            If String.IsNullOrEmpty(strValue) Then
                Select Case strFieldName
                    Case "履歴番号"
                        ' Numbers history per key, not per table: with rows 1 to 3 already stored
                        ' for the key the new row gets 4, and the first row for a key gets 1.
                        strValue = "(SELECT CASE WHEN Max([履歴番号])IS NULL THEN 1 ELSE Max([履歴番号])+1 END FROM " & strTableName & " WHERE " & strWhere & ")AS[履歴番号]"
                    Case "処理種別"
                        ' Stores the action's numeric value.
                        strValue = CByte(intAction).ToString
                    Case "処理日時"
                        strValue = SQL_SERVER_NOW
                    Case "ユーザー名"
                        strValue = gobjDBRelate.GetSqlStringValue(gobjユーザー.ユーザーID)
                    Case "処理実施場所"
                        strValue = gobjDBRelate.GetSqlStringValue(g受付場所コード)
                    Case "給付種別"
                        ' Takes the global system mode as its text form.
                        strValue = gSystemMode.ToString
                    Case "処理端末"
                        strValue = gobjDBRelate.GetSqlStringValue(gobjIni情報.端末名称)
                End Select
            End If
            ' Columns not handled above are copied from the base table by name, or written as NULL
            ' for a delete recorded after the row is gone.
            If String.IsNullOrEmpty(strValue) Then
                If intAction = HistoryAction.DELETE And bolDeleteAfter Then
                    strValue = "NULL"
                Else
                    strValue = gobjDBRelate.GetSqlFieldName(strFieldName)
                End If
            End If
            If I > 0 Then strFields &= ","
            strFields &= strValue
        Next

        Dim strSql As String = "INSERT INTO " & strTableName
        ' DELETE with bolDeleteAfter uses an explicit column list and VALUES, because the base row
        ' may no longer exist; every other case copies from the base row, so nothing is inserted
        ' when no base row matches.
        If intAction = HistoryAction.DELETE And bolDeleteAfter Then
            strSql &= " ("
            For I As Integer = 0 To mHistoryField(intTable).Count - 1
                If I > 0 Then strSql &= ","
                strSql &= gobjDBRelate.GetSqlFieldName(CStr(mHistoryField(intTable)(I)))
            Next
            strSql &= ") VALUES (" & strFields & ");"
        Else
            ' No column list is given, so the SELECT list order must equal the history table's
            ' column order, which mHistoryField keeps.
            strSql &= " SELECT " & strFields _
                  & " FROM " & strBaseName _
                  & " WHERE " & strWhere _
                  & ";"
        End If

        Return strSql
    End Function
    ''' <summary>
    ''' Orders by each key column ascending, then 履歴番号 descending, so each key's latest history row
    ''' comes first; e.g. 給付情報 gives ORDER BY 種別コード ASC,世帯コード ASC,履歴番号 DESC. An empty strSqlWhere
    ''' selects the whole table.
    ''' </summary>
    Private Function getSqlHistorySelect(ByRef intTable As HistoryTable, ByRef strSqlWhere As String) As String
        Dim strTableName As String = getSqlTableName(TABLE_DB_HISTORY(intTable), TABLE_NAME_HISTORY(intTable))
        Dim recKeys() As FieldInfo = Nothing
        Select Case intTable
            Case Is = HistoryTable.給付情報
                recKeys = getKeyFieldInfoProvision()
            Case Is = HistoryTable.個人情報
                recKeys = getKeyFieldInfoPerson()
            Case Is = HistoryTable.振込情報
                recKeys = getKeyFieldInfoPayInfo(True)
            Case Is = HistoryTable.返金口座情報
                recKeys = getKeyFieldInfoPayInfo(False)
            Case Is = HistoryTable.メモ情報
                recKeys = getKeyFieldInfoMemo()
        End Select

        Dim strOrderBy As String = String.Empty
        If recKeys IsNot Nothing Then
            For I As Integer = 0 To recKeys.Length - 1
                If I > 0 Then strOrderBy &= ","
                strOrderBy &= recKeys(I).SqlFieldName & " ASC"
            Next
            ' The trailing comma joins the key columns to the 履歴番号 term.
            strOrderBy &= ","
        End If
        strOrderBy = strOrderBy & gobjDBRelate.GetSqlFieldName("履歴番号") & " DESC"

        Dim strSql As String = "SELECT * FROM " & strTableName
        If Not String.IsNullOrEmpty(strSqlWhere) Then strSql = strSql & " WHERE " & strSqlWhere
        strSql = strSql & " ORDER BY " & strOrderBy & ";"

        Return strSql
    End Function

    ''' <summary>
    ''' Each element is one key array: its valid parts are ANDed and the arrays are ORed, e.g.
    ''' persons 10 and 11 give (個人番号=10) OR (個人番号=11). An array with no valid part adds nothing, so
    ''' when none has one the WHERE is empty and all rows match.
    ''' </summary>
    Private Function getSqlHistorySelect(ByRef intTable As HistoryTable, ByRef recKeys As ArrayList) As String
        Dim strSqlWhere As String = String.Empty

        For rI As Integer = 0 To recKeys.Count - 1
            Dim recKey() As FieldInfo = CType(recKeys(rI), FieldInfo())
            Dim strSqlCondition As String = String.Empty
            For rJ As Integer = 0 To recKey.Length - 1
                If recKey(rJ).ValueValid Then
                    If Not String.IsNullOrEmpty(strSqlCondition) Then
                        strSqlCondition &= " AND "
                    End If
                    strSqlCondition &= recKey(rJ).SqlFieldName & "=" & recKey(rJ).SqlFieldValue
                End If
            Next

            If Not String.IsNullOrEmpty(strSqlCondition) Then
                If Not String.IsNullOrEmpty(strSqlWhere) Then
                    strSqlWhere &= " OR "
                End If
                strSqlWhere &= "(" & strSqlCondition & ")"
            End If
        Next

        Return getSqlHistorySelect(intTable, strSqlWhere)
    End Function
    ''' <summary>
    ''' Qualifies a table name for the database it lives in; an unknown kind gives an empty string.
    ''' </summary>
    Private Function getSqlTableName(ByRef intDBKind As DatabaseKind, ByRef strTableName As String) As String
        Select Case intDBKind
            Case DatabaseKind.受付DB
                Return gobjDBRelate.TableAccept(strTableName)
            Case DatabaseKind.受給者DB
                Return gobjDBRelate.TableRecipient(strTableName)
            Case DatabaseKind.メモ情報DB
                Return gobjDBRelate.TableMemo(strTableName)
        End Select
        Return ""
    End Function

End Class
