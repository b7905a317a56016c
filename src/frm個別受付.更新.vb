Partial Public Class frm個別受付
    Inherits frm受付系画面ベース

    '-------------------------------------------------------------------------------
    ' 定数宣言
    '   frm個別受付用の定数宣言
    '-------------------------------------------------------------------------------

    Protected Sub UpdateDB(ByRef intProgress As ProgressCode, ByRef datData As UpdateAcceptData)
        ' Runs the whole accept registration. It validates deputy flags, checks how many bank rows
        ' exist, opens one transaction, updates the household row in 定額給付情報, updates each changed
        ' person row, inserts or updates the bank row, writes the batched history, and commits.
        ' Any failure rolls everything back. Each step runs only while blnSuccess is still True,
        ' so the first error message shown is the one that stops the chain.
        Dim strSQL As String
        Dim blnSuccess As Boolean
        Dim blnUpdate As Boolean
        Dim strActionName As String
        Dim strValueDate As String
        Dim strValueSetDate As String
        Dim blnBankInfoExist As Boolean
        Dim strErrDB As String

        ' Counts members whose edited deputy flag is set for the current system mode. Mode 0 reads
        ' the 臨給 flags, mode 1 reads the 子育 flags, and any other mode counts nobody.
        Dim cntDeputy As Integer

        cntDeputy = 0
        For i As Integer = 0 To m世帯人数I - 1 Step 1
            Select Case gSystemMode
                Case 0
                    If mE代理人申請臨給B(i) = True Then
                        cntDeputy = cntDeputy + 1
                    End If
                Case 1
                    If mE代理人申請子育B(i) = True Then
                        cntDeputy = cntDeputy + 1
                    End If
                Case Else
            End Select
        Next

        ' At most one deputy applicant per household. For example, two members checked in mode 0
        ' give a count of 2 and stop here, before the wait state is set, so nothing needs undoing.
        If cntDeputy > 1 Then
            ShowErrorMessageInput(chkDeputyApply.Text & "は1人にのみ設定できます。")
            Exit Sub
        End If

        blnSuccess = True

        setWait(True)

        ' Clears history targets left from an earlier call, so BatchInsertHistory later writes
        ' only the targets gathered in this run.
        gobjHistory.BatchTargetClear()

        ' The button caption without line feeds becomes the action name used in every message
        ' below.
        strActionName = btnAccept.Text.Replace(vbLf, String.Empty)
        ' The same server time is kept in two SQL forms. strValueDate feeds the household date
        ' columns, and strValueSetDate feeds the person flag dates.
        strValueDate = To日付型(mServerNow)
        strValueSetDate = GetSqlDateValueString(mServerNow)
        blnBankInfoExist = False
        strErrDB = Nothing

        ' The existing bank row count decides the later write. 0 leads to an INSERT, 1 leads to an
        ' UPDATE, a negative count means the query failed, and 2 or more is treated as bad data
        ' that blocks registration.
        Select Case getBankInfoDataCount(strErrDB)
            Case 0
                blnBankInfoExist = False
            Case 1
                blnBankInfoExist = True
            Case Is < 0
                ShowErrorMessageDB(strActionName & "登録準備中にエラーが発生しました。", strErrDB)
                blnSuccess = False
            Case Else
                ShowErrorMessageCommon(bankInfoTableName & "のデータに問題があります。" & vbCrLf & strActionName & "登録できません。")
                blnSuccess = False
        End Select

        ' Stopping here happens before any transaction is opened, so only the wait state has to be
        ' reset.
        If blnSuccess = False Then
            setWait(False)
            Exit Sub
        End If

        ' Everything from here to the commit shares this one transaction. A failure to open it
        ' skips all writes and leads to the rollback branch at the end.
        blnSuccess = gobjDB.DbBeginTrans()

        If blnSuccess = False Then
            ShowErrorMessageDB(strActionName & "登録準備中にエラーが発生しました。", gobjDB.エラー内容)
        End If

        ' blnUpdate decides whether the household UPDATE runs. Only the parts that set it turn a
        ' status-only statement into one worth executing.
        blnUpdate = False

        If blnSuccess Then
            strSQL = "UPDATE " & TableAccept("定額給付情報")

            '進捗状況毎にUPDATE文生成
            Select Case intProgress
                ' Rescission writes the state 受付OK together with the result 辞退. The accept date is
                ' deliberately not written for this case.
                Case ProgressCode.ResultRescission
                    strSQL &= " SET [状態フラグ]=" & CInt(ProgressCode.受付OK).ToString &
                                        ",[審査結果]='" & CInt(InspectResultCode.辞退).ToString & "'"

                    blnUpdate = True
                ' None and Fault do not change the state; they rewrite the loaded state m進捗状況I.
                ' This alone leaves blnUpdate False, so the statement runs only if a later field
                ' sets it.
                Case ProgressCode.None, ProgressCode.Fault
                    strSQL &= " SET [状態フラグ]='" & CInt(m進捗状況I).ToString & "'"
                Case Else
                    strSQL &= " SET [状態フラグ]='" & CInt(intProgress).ToString & "'"
                    blnUpdate = True
            End Select

            ' A Date compared with Nothing tests for Date.MinValue, so an accept date is written
            ' only when one was actually supplied.
            If datData.受付日D <> Nothing AndAlso Not intProgress = ProgressCode.ResultRescission Then
                strSQL &= ",[受付日]=" & To日付型(datData.受付日D)
                blnUpdate = True
            End If

            ' Element 0 of 口座情報S is the 給付方法 value, and elements 1 to 7 are the bank columns
            ' written further down. A missing array clears 給付方法 to NULL, but that alone does not
            ' mark the row for update.
            If datData.口座情報S IsNot Nothing Then
                If datData.口座情報S(0) IsNot Nothing Then
                    strSQL &= ",[給付方法]='" & datData.口座情報S(0).Replace("'", "''") & "'"
                Else
                    strSQL &= ",[給付方法]=NULL"
                End If

                blnUpdate = True
            Else
                strSQL &= ",[給付方法]=NULL"
            End If

            ' Each progress code stamps its own date column with today's server date. For 審査P, a
            ' result of 審査中 sets only 審査中設定日; any other result sets 審査日 and the server-side
            ' timestamp 審査日時.
            Select Case intProgress
                Case ProgressCode.返戻P
                    strSQL &= ",[返戻日]=" & strValueDate
                Case ProgressCode.審査P
                    If datData.審査結果I = InspectResultCode.審査中 Then
                        strSQL &= ",[審査中設定日]=" & strValueDate
                    Else
                        strSQL &= ",[審査日]=" & strValueDate
                        strSQL &= ",[審査日時]=" & SQL_SERVER_NOW
                    End If
                Case ProgressCode.口座登録P
                    strSQL &= ",[口座情報登録日]=" & strValueDate
                Case ProgressCode.辞退P
                    strSQL &= ",[辞退日]=" & strValueDate
                Case ProgressCode.振込P
                    strSQL &= ",[振込み日]=" & strValueDate
                Case ProgressCode.返金対象P
                    strSQL &= ",[返金対象登録日]=" & strValueDate
                Case ProgressCode.返金口座登録P
                    strSQL &= ",[返金口座登録日]=" & strValueDate
                Case ProgressCode.返金データ作成P
                    strSQL &= ",[返金データ作成日]=" & strValueDate
                Case ProgressCode.返金済P
                    strSQL &= ",[返金日]=" & strValueDate
            End Select

            ' Registering bank info or a transfer on a record that has no review date yet also
            ' fills in the review date. This cannot clash with the 審査P branch above, because the
            ' cases do not overlap.
            Select Case intProgress
                Case ProgressCode.口座登録P, ProgressCode.振込P
                    If m審査日D = Nothing Then
                        strSQL &= ",[審査日]=" & strValueDate
                        strSQL &= ",[審査日時]=" & SQL_SERVER_NOW
                    End If
            End Select

            ' Empty reason strings leave their columns unchanged. Single quotes are doubled so the
            ' text stays inside its SQL literal.
            If Not String.IsNullOrEmpty(datData.返戻理由S) Then
                strSQL &= ",[返戻理由]='" & datData.返戻理由S.Replace("'", "''") & "'"
                blnUpdate = True
            End If

            If datData.審査結果I <> InspectResultCode.None AndAlso datData.審査結果I <> InspectResultCode.Fault Then
                strSQL &= ",[審査結果]='" & CInt(datData.審査結果I).ToString & "'"
                blnUpdate = True
            End If

            If Not String.IsNullOrEmpty(datData.不備理由S) Then
                strSQL &= ",[不備理由]='" & datData.不備理由S.Replace("'", "''") & "'"
                blnUpdate = True
            End If

            If datData.振込結果I <> TransferResultCode.None AndAlso datData.振込結果I <> TransferResultCode.Fault Then
                strSQL &= ",[振込み結果]='" & CInt(datData.振込結果I).ToString & "'"
                blnUpdate = True
            End If

            If Not String.IsNullOrEmpty(datData.障害理由S) Then
                strSQL &= ",[振込み障害理由]='" & datData.障害理由S.Replace("'", "''") & "'"
                blnUpdate = True
            End If

            If Not String.IsNullOrEmpty(datData.返金理由S) Then
                strSQL &= ",[返金理由]='" & datData.返金理由S.Replace("'", "''") & "'"
                blnUpdate = True
            End If

            ' Nothing leaves 組戻し理由 untouched, while an empty string explicitly clears it to NULL.
            ' This is the only reason field that can be cleared.
            If datData.組戻理由S IsNot Nothing Then
                If String.IsNullOrEmpty(datData.組戻理由S) Then
                    strSQL &= ",[組戻し理由]=NULL"
                Else
                    strSQL &= ",[組戻し理由]='" & datData.組戻理由S.Replace("'", "''") & "'"
                End If

                blnUpdate = True
            End If

            ' Outside the repayment form, the payment total and the person count are recomputed
            ' from the edited per-person decline and non-payment flags each time.
            If IsFormRepayment = False Then
                strSQL &= ",[給付額計]=" & GetValuePaySum(m世帯人数I, m給付額I, mE給付辞退B, mE個人不支給B).ToString

                '人数の再計算は、子育て採用時から運用開始のため、世帯人数の数量ではなく、個々の対象人数をカウントして設定に変更
                strSQL &= ",[世帯人数]=" & GetValueTargetCount(m世帯人数I, m給付額I, mE個人不支給B).ToString
                blnUpdate = True
            End If

            '受付日がある場合のみ設定する
            If datData.受付日D <> Nothing Then
                ' The place code and terminal name are recorded only together with an accept date.
                strSQL &= ",[受付場所コード]='" & g受付場所コード & "'"
                strSQL &= ",[受付端末]='" & gobjIni情報.端末名称.Replace("'", "''") & "'"
                blnUpdate = True
            End If

            ' The not-reached flag is written only when that control is editable. Its stored value
            ' comes from GetNotReachDBValue.
            If IsNotReachEdit Then
                strSQL &= ",[申請勧奨不達]='" & gobjDBRelate.GetNotReachDBValue(m申請勧奨不達B) & "'"
                blnUpdate = True
            End If

            ' The row is identified by the system mode as 種別コード plus the household code. The 60
            ' passed to DbExecute is the same value used for every statement in this file.
            If blnUpdate Then
                strSQL &= " WHERE [種別コード]=" & gSystemMode.ToString
                strSQL &= " AND [世帯コード]=" & m世帯コードL.ToString
                strSQL &= ";"

                blnSuccess = gobjDB.DbExecute(strSQL, 60)

                If blnSuccess = False Then
                    ShowErrorMessageDB(strActionName & "登録中にエラーが発生しました。", gobjDB.エラー内容)
                End If

                If blnSuccess Then
                    ' Queues a provision history target. It is written later by BatchInsertHistory
                    ' inside the same transaction.
                    blnSuccess = gobjHistory.BatchTargetSaveProvision(gSystemMode, m世帯コードL, HistoryAction.UPDATE)

                    If blnSuccess = False Then
                        ShowErrorMessageDB(strActionName & "登録中にエラーが発生しました。", gobjHistory.ErrorMessage)
                    End If
                End If
            End If
        End If

        ' Person rows are written only for members whose edited flags (mE arrays) differ from the
        ' loaded ones (m arrays). Unchanged members produce no statement and no history entry.
        If blnSuccess Then
            '登録
            For i As Integer = 0 To m世帯人数I - 1 Step 1

                '辞退したと判断？
                ' ---------------------------------------------------------------------------
                ' [2021.02.09] 辞退の判断を取り消した表示時に
                '対象者情報を保存しない不具合を修正
                ' ---------------------------------------------------------------------------
                If (m給付辞退B(i) = mE給付辞退B(i) AndAlso
                    m個人不支給B(i) = mE個人不支給B(i) AndAlso
                    m代理人申請臨給B(i) = mE代理人申請臨給B(i) AndAlso
                    m代理人申請子育B(i) = mE代理人申請子育B(i) AndAlso
                    m返金対象B(i) = mE返金対象B(i)) _
                    = False Then

                    ' strSQL is reused here to collect only the SET list for this person. Each
                    ' following part adds a leading comma only when something came before it.
                    strSQL = String.Empty

                    ' The decline flag is 1 for declined and 9 for individually not paid, and
                    ' declined wins when both are set. Otherwise it is 0 with an empty date. Mode
                    ' 0 writes the 定額給付 columns and mode 1 the 子育て columns.
                    If m給付辞退B(i) <> mE給付辞退B(i) _
                        OrElse m個人不支給B(i) <> mE個人不支給B(i) Then
                        Select Case gSystemMode
                            Case 0
                                If mE給付辞退B(i) Then
                                    strSQL &= "[定額給付辞退フラグ]='" & 1.ToString & "',[定額給付辞退日]=" & strValueSetDate
                                ElseIf mE個人不支給B(i) Then
                                    strSQL &= "[定額給付辞退フラグ]='" & 9.ToString & "',[定額給付辞退日]=" & strValueSetDate
                                Else
                                    strSQL &= "[定額給付辞退フラグ]='" & 0.ToString & "',[定額給付辞退日]=''"
                                End If
                            Case 1
                                If mE給付辞退B(i) Then
                                    strSQL &= "[子育て給付辞退フラグ]='" & 1.ToString & "',[子育て給付辞退日]=" & strValueSetDate
                                ElseIf mE個人不支給B(i) Then
                                    strSQL &= "[子育て給付辞退フラグ]='" & 9.ToString & "',[子育て給付辞退日]=" & strValueSetDate
                                Else
                                    strSQL &= "[子育て給付辞退フラグ]='" & 0.ToString & "',[子育て給付辞退日]=''"
                                End If
                        End Select
                    End If

                    ' Both deputy flags fold into one column. Both set gives 3, 臨給 only gives 1,
                    ' 子育 only gives 2, and neither gives an empty string. It is rewritten when
                    ' either flag changed.
                    If m代理人申請臨給B(i) <> mE代理人申請臨給B(i) _
                        OrElse m代理人申請子育B(i) <> mE代理人申請子育B(i) Then
                        If String.IsNullOrEmpty(strSQL) = False Then strSQL &= ","

                        If mE代理人申請臨給B(i) AndAlso mE代理人申請子育B(i) Then
                            strSQL &= "[成年被後見人フラグ]='" & 3.ToString & "'"
                        ElseIf mE代理人申請臨給B(i) Then
                            strSQL &= "[成年被後見人フラグ]='" & 1.ToString & "'"
                        ElseIf mE代理人申請子育B(i) Then
                            strSQL &= "[成年被後見人フラグ]='" & 2.ToString & "'"
                        Else
                            strSQL &= "[成年被後見人フラグ]=''"
                        End If
                    End If

                    '返金対象をチェックしたか? 
                    If m返金対象B(i) <> mE返金対象B(i) Then
                        ' Refund flag 1 stamps the refund date, and 0 clears it. The column pair
                        ' again depends on the mode.
                        If String.IsNullOrEmpty(strSQL) = False Then strSQL &= ","

                        '返金対象のフラグ種別 追加対応
                        Select Case gSystemMode
                            Case 0
                                If mE返金対象B(i) Then
                                    strSQL &= "[臨時給付返金フラグ]='" & "1" & "',[臨時給付返金日]=" & strValueSetDate
                                Else
                                    strSQL &= "[臨時給付返金フラグ]='" & "0" & "',[臨時給付返金日]=''"
                                End If
                            Case 1
                                If mE返金対象B(i) Then
                                    strSQL &= "[子育て給付返金フラグ]='" & "1" & "',[子育て給付返金日]=" & strValueSetDate
                                Else
                                    strSQL &= "[子育て給付返金フラグ]='" & "0" & "',[子育て給付返金日]=''"
                                End If
                        End Select

                    End If

                    ' Wraps the collected SET list into an UPDATE that targets one person within
                    ' this household.
                    strSQL = "UPDATE " & TableRecipient("個人情報") & " SET " & strSQL
                    strSQL &= " WHERE [個人番号]=" & m個人番号L(i).ToString
                    strSQL = strSQL & " AND [世帯コード]=" & m世帯コードL.ToString
                    strSQL = strSQL & ";"

                    blnSuccess = gobjDB.DbExecute(strSQL, 60)

                    If blnSuccess = False Then
                        ShowErrorMessageDB(strActionName & "登録中にエラーが発生しました。", gobjDB.エラー内容)
                        ' The first failed person stops the loop with blnSuccess False, so the
                        ' rollback below undoes the person rows already written.
                        Exit For
                    Else
                        blnSuccess = gobjHistory.BatchTargetSavePerson(m個人番号L(i), HistoryAction.UPDATE)
                        If blnSuccess = False Then
                            ShowErrorMessageDB(strActionName & "登録中にエラーが発生しました。", gobjHistory.ErrorMessage)
                            Exit For
                        End If
                    End If

                End If
            Next
        End If

        ' Bank data is written only when the bank panel supplied an array. Column i takes its
        ' value from 口座情報S(i + 1).
        If blnSuccess And datData.口座情報S IsNot Nothing Then
            Dim BankInfo_ColumnName(6) As String '検索列名
            Dim BankInfo_NotNamed(6) As Boolean
            BankInfo_ColumnName(0) = "[支給方法区分]"
            BankInfo_ColumnName(1) = "[金融機関区分]"
            BankInfo_ColumnName(2) = "[金融機関コード]"
            BankInfo_ColumnName(3) = "[支店コード]"
            BankInfo_ColumnName(4) = "[口座種類コード]"
            BankInfo_ColumnName(5) = "[口座番号]"
            BankInfo_ColumnName(6) = "[口座名義人カナ]"
            '文字列の場合:FALSE,	数値の場合:true
            BankInfo_NotNamed(0) = False
            ' A True entry writes the value unquoted, so the supplied text must already be a valid
            ' SQL number.
            BankInfo_NotNamed(1) = False
            BankInfo_NotNamed(2) = True
            BankInfo_NotNamed(3) = True
            BankInfo_NotNamed(4) = False
            BankInfo_NotNamed(5) = True
            BankInfo_NotNamed(6) = False

            ' With exactly one existing row, that row is updated in place. Setting 削除フラグ to '0'
            ' also restores a row previously marked deleted.
            If blnBankInfoExist Then
                strSQL = "UPDATE " & TableAccept(bankInfoTableName) & " SET "

                ' A comma goes before every column except the first. Elements that are Nothing
                ' become NULL.
                For i As Integer = 0 To 6
                    If i > 0 Then
                        strSQL &= ","
                    End If

                    If datData.口座情報S(i + 1) IsNot Nothing Then
                        If BankInfo_NotNamed(i) = False Then

                            strSQL &= BankInfo_ColumnName(i) & "='" & datData.口座情報S(i + 1).Replace("'", "''") & "'"
                        Else
                            strSQL &= BankInfo_ColumnName(i) & "=" & datData.口座情報S(i + 1)
                        End If
                    Else
                        strSQL &= BankInfo_ColumnName(i) & "=NULL"
                    End If
                Next

                strSQL &= ",[削除フラグ]='0'"
                strSQL &= " WHERE [種別コード]=" & gSystemMode.ToString
                strSQL &= " AND [世帯コード]=" & m世帯コードL.ToString
                strSQL &= ";"
            Else
                ' With no existing row, a new one is inserted keyed by mode, nationality class and
                ' household, with the same column order and quoting rules as the UPDATE.
                strSQL = "INSERT INTO " & TableAccept(bankInfoTableName)

                strSQL &= "([種別コード],[国籍区分],[世帯コード]"
                For i As Integer = 0 To 6
                    strSQL &= "," & BankInfo_ColumnName(i)
                Next
                strSQL &= ",[削除フラグ])VALUES(" & gSystemMode.ToString
                strSQL &= "," & m国籍区分I.ToString
                strSQL &= "," & m世帯コードL.ToString
                For i As Integer = 0 To 6
                    If datData.口座情報S(i + 1) IsNot Nothing Then
                        If BankInfo_NotNamed(i) = False Then
                            strSQL &= ",'" & datData.口座情報S(i + 1).Replace("'", "''") & "'"
                        Else
                            strSQL &= "," & datData.口座情報S(i + 1)
                        End If
                    Else
                        strSQL &= ",NULL"
                    End If
                Next
                ' Closes the VALUES list with 削除フラグ '0', matching the UPDATE branch.
                strSQL = strSQL & ",'0');"
            End If

            blnSuccess = gobjDB.DbExecute(strSQL, 60)

            If blnSuccess = False Then
                ShowErrorMessageDB(strActionName & "登録中にエラーが発生しました。", gobjDB.エラー内容)
            End If

            If blnSuccess Then
                '対象情報
                Dim blnIsPayForProvision As Boolean
                ' Pay info counts as provision data except on the repayment form.
                blnIsPayForProvision = IsFormRepayment = False

                ' The history action mirrors which statement ran, INSERT for a new bank row and
                ' UPDATE for an existing one.
                If blnBankInfoExist = False Then
                    blnSuccess = gobjHistory.BatchTargetSavePayInfo(blnIsPayForProvision, gSystemMode, m世帯コードL, HistoryAction.INSERT)
                Else
                    blnSuccess = gobjHistory.BatchTargetSavePayInfo(blnIsPayForProvision, gSystemMode, m世帯コードL, HistoryAction.UPDATE)
                End If

                If blnSuccess = False Then
                    ShowErrorMessageDB(strActionName & "登録中にエラーが発生しました。", gobjHistory.ErrorMessage)
                End If
            End If
        End If

        If blnSuccess Then
            ' Writes every target queued since BatchTargetClear. This happens before the commit,
            ' so the history and the data commit or roll back together.
            blnSuccess = gobjHistory.BatchInsertHistory()

            If blnSuccess = False Then
                ShowErrorMessageDB("処理履歴の登録中にエラーが発生しました。", gobjHistory.ErrorMessage)
            End If
        End If

        If blnSuccess Then
            blnSuccess = gobjDB.DbCommitTrans()

            If blnSuccess = False Then
                ShowErrorMessageDB(strActionName & "登録処理中にエラーが発生しました。", gobjDB.エラー内容)
            End If
        End If

        If blnSuccess = False Then
            ' Any failure at any step, including a failed commit, ends in this rollback.
            gobjDB.DbRollbackTrans()
        End If

        If blnSuccess = False Then
            ' The wait state is cleared here only on failure. On success the flow goes straight on
            ' to the message and reload.
            setWait(False)
        End If

        If blnSuccess Then
            ' After success the record is searched again by its stored barcode, so the screen
            ' shows what was just committed.
            ShowInformationMessage(strActionName & "を登録しました。", Me.Text)

            'バーコードをセットして検索（別途世帯所得情報をロード）
            'mTargetIdに検索と同時にバーコードからセットされる
            txtBarcode.Text = mバーコードS
            doSearch(SearchKind.KeyBarCode)
        End If
    End Sub

    ''' <summary>
    ''' Writes only the not-reached flag of the household row. With bolHistorySet True it runs in
    ''' its own transaction and records a provision history entry. With False it issues the bare
    ''' UPDATE, with no transaction calls and no history.
    ''' </summary>
    Private Sub updateDBNotReachState(Optional ByRef bolHistorySet As Boolean = True)
        ' The form is disabled with a wait cursor for the duration. The last three lines restore
        ' it whether or not the write succeeded.
        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        Dim blnSuccess As Boolean
        Dim strSQL As String

        blnSuccess = True

        If bolHistorySet Then
            blnSuccess = gobjDB.DbBeginTrans()
            If blnSuccess = False Then
                ShowErrorMessageDB(chkNotReach.Text & "登録準備中にエラーが発生しました。", gobjDB.エラー内容)
            End If
        End If

        If blnSuccess Then
            '取り扱い状況の更新
            strSQL = "UPDATE " & TableAccept("定額給付情報") & " SET [申請勧奨不達]='" & gobjDBRelate.GetNotReachDBValue(m申請勧奨不達B) & "'"
            ' The row is matched by the same mode and household keys as in UpdateDB.
            strSQL = strSQL & " WHERE [種別コード]=" & gSystemMode.ToString
            strSQL = strSQL & " AND [世帯コード]=" & m世帯コードL.ToString
            strSQL = strSQL & ";"

            blnSuccess = gobjDB.DbExecute(strSQL, 60)
            If blnSuccess = False Then
                ShowErrorMessageDB(chkNotReach.Text & "登録中にエラーが発生しました。", gobjDB.エラー内容)
            End If

            If bolHistorySet Then
                If blnSuccess Then
                    ' Unlike UpdateDB, this records history immediately rather than through the
                    ' batch.
                    blnSuccess = gobjHistory.InsertHistoryProvision(gSystemMode, m世帯コードL, HistoryAction.UPDATE)
                    If blnSuccess = False Then
                        ShowErrorMessageDB(chkNotReach.Text & "登録中にエラーが発生しました。", gobjHistory.ErrorMessage)
                    End If
                End If
            End If
        End If

        If bolHistorySet Then
            If blnSuccess Then
                blnSuccess = gobjDB.DbCommitTrans()
                If blnSuccess = False Then
                    ShowErrorMessageDB(chkNotReach.Text & "登録処理中にエラーが発生しました。", gobjDB.エラー内容)
                End If
            End If


            ' Rollback happens only when this method opened the transaction itself.
            If blnSuccess = False Then
                gobjDB.DbRollbackTrans()
            End If
        End If

        ' Pending window messages are processed before the form is enabled again.
        Application.DoEvents()
        Me.Enabled = True
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Appends one row to the search display log, with the time, user, screen name, household and
    ''' representative. The DbExecute result is not checked, and no transaction is used.
    ''' </summary>
    Private Sub insertDBSearchLog()
        Dim strSQL As String

        strSQL = "INSERT INTO " & TableAccept("検索表示履歴_個別受付")
        strSQL = strSQL & "([処理日時], [ユーザーID], [画面名], [種別コード], [国籍区分], [世帯コード], [代表者番号], [代表者氏名], [処理実施場所], [処理端末]) VALUES ("
        strSQL = strSQL & gobjDBRelate.GetSqlDateTimeValue(Now)
        strSQL = strSQL & ", '" & gobjユーザー.ユーザーID
        ' The screen name is taken from the label with its brackets trimmed. For example, "[個別受付]"
        ' is stored as "個別受付". N'' literals keep the Unicode text intact.
        strSQL = strSQL & "', N'" & Me.lblFormName.Text.Trim("["c, "]"c)
        strSQL = strSQL & "', " & gSystemMode.ToString
        strSQL = strSQL & ", " & m国籍区分I.ToString
        strSQL = strSQL & ", " & m世帯コードL.ToString
        strSQL = strSQL & ", " & m代表者個人番号L.ToString
        ' The first member's kanji name is stored as the representative name.
        strSQL = strSQL & ", N'" & m漢字氏名S(0).ToString.Replace("'", "''")
        strSQL = strSQL & "', '" & g受付場所コード
        strSQL = strSQL & "', N'" & gobjIni情報.端末名称.Replace("'", "''") & "')"

        gobjDB.DbExecute(strSQL, 60)
    End Sub

    Private Sub dgvProgressDate_VisibleChanged(sender As Object, e As EventArgs) Handles dgvProgressDate.VisibleChanged
        ' The grid accepts input only while it is visible.
        dgvProgressDate.Enabled = dgvProgressDate.Visible
    End Sub

    Protected Partial Class FunctionObject
        ''' <summary>
        ''' Binds one function key's caption label and button. Each array holds two entries: index 0
        ''' for the normal view and index 1 for the secret view, selected by mViewIndex.
        ''' </summary>
        Private mLabel As Label
        Private mButton As Button
        Private mViewIndex As Integer
        ''' <summary>
        ''' Only stored and returned by ShowSecretState; nothing in this class reads it otherwise.
        ''' </summary>
        Private mShowSecretState As frm個別受付.FormState
        Private mUsable() As Boolean
        Private mEnabled() As Boolean
        Private mText() As String
        Private mLabelImageUsable As Image
        Private mLabelImageUnusable As Image
        Private mButtonImageUsable As Image
        Private mButtonImageUnusable As Image

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New(ByRef lblLabel As Label, ByRef btnButton As Button)
            ' Both view texts start as the button's caption, so the two views match until one text
            ' is changed. A key counts as usable only when its caption is non-empty.
            mLabel = lblLabel
            mButton = btnButton

            mViewIndex = 0
            mShowSecretState = frm個別受付.FormState.Shown
            mText = New String() {mButton.Text, mButton.Text}
            mUsable = New Boolean() {Not String.IsNullOrEmpty(mButton.Text), Not String.IsNullOrEmpty(mButton.Text)}
            mEnabled = New Boolean() {True, True}
            mLabelImageUsable = Nothing
            mLabelImageUnusable = Nothing
            mButtonImageUsable = Nothing
            mButtonImageUnusable = Nothing

            ' The label is styled as a transparent caption with white text and its image at the
            ' top.
            mLabel.BackColor = Color.Transparent
            mLabel.ForeColor = Color.White
            mLabel.BorderStyle = BorderStyle.None
            mLabel.ImageAlign = ContentAlignment.TopCenter

            ' setView is called after every change that can affect the displayed state.
            setView()
        End Sub

        ''' <summary>
        ''' ボタンオブジェクト(読み込み専用)
        ''' </summary>
        Public ReadOnly Property Button() As Button
            Get
                Return mButton
            End Get
        End Property

        ''' <summary>
        ''' ボタンの表示イメージ
        ''' </summary>
        Public Property ButtonImageUsable() As Image
            Get
                Return mButtonImageUsable
            End Get
            Set(ByVal value As Image)
                mButtonImageUsable = value
                setView()
            End Set
        End Property

        ''' <summary>
        ''' ボタンの非表示イメージ
        ''' </summary>
        Public Property ButtonImageUnusable() As Image
            Get
                Return mButtonImageUnusable
            End Get
            Set(ByVal value As Image)
                mButtonImageUnusable = value
                setView()
            End Set
        End Property

        ''' <summary>
        ''' ファンクションが使用可能か
        ''' </summary>
        Public ReadOnly Property Enabled() As Boolean
            Get
                ' Reports the flag of whichever view is current.
                Return mEnabled(mViewIndex)
            End Get
        End Property

        ''' <summary>
        ''' 通常モードの際のファンクションが使用可能か
        ''' </summary>
        Public Property EnabledNormal() As Boolean
            Get
                Return mEnabled(0)
            End Get
            Set(ByVal value As Boolean)
                ' Without a distinct secret text, the secret flag is kept equal to the normal one,
                ' so switching views cannot change what is enabled.
                mEnabled(0) = value
                If HasSecretView = False Then
                    mEnabled(1) = value
                End If

                setView()
            End Set
        End Property

        ''' <summary>
        ''' シークレットモードの際のファンクションが使用可能か
        ''' </summary>
        Public Property EnabledSecret() As Boolean
            Get
                Return mEnabled(1)
            End Get
            Set(ByVal value As Boolean)
                ' The display is refreshed only if the secret view is the one showing.
                mEnabled(1) = value

                If IsSecretView = True Then
                    setView()
                End If
            End Set
        End Property

        ''' <summary>
        ''' シークレットモードを使用するかどうか
        ''' </summary>
        Public ReadOnly Property HasSecretView() As Boolean
            Get
                ' A secret view exists only when the two texts differ.
                Return mText(0).Equals(mText(1)) = False
            End Get
        End Property

        ''' <summary>
        ''' シークレットモードかどうか
        ''' </summary>
        Public Property IsSecretView() As Boolean
            Get
                ' Index 1 with identical texts still reports False. For example, a key whose texts
                ' are both "検索" never reads as secret, even after IsSecretView is set to True.
                If mViewIndex = 0 OrElse _
                    HasSecretView = False Then    '使用不可でもモード判定できるようok
                    Return False
                End If

                Return True
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    ' The index changes even when no secret text exists; the getter above hides
                    ' that case.
                    mViewIndex = 1
                Else
                    mViewIndex = 0
                End If
                setView()
            End Set
        End Property

        ''' <summary>
        ''' ラベルオブジェクト(読み込み専用)
        ''' </summary>
        Public ReadOnly Property Label() As Label
            Get
                Return mLabel
            End Get
        End Property

        ''' <summary>
        ''' ファンクションが使用できる場合に表示するイメージ
        ''' </summary>
        Public Property LabelImageUsable() As Image
            Get
                Return mLabelImageUsable
            End Get
            Set(ByVal value As Image)
                mLabelImageUsable = value
                setView()
            End Set
        End Property

        ''' <summary>
        ''' ファンクションが使用できない場合に表示するイメージ
        ''' </summary>
        Public Property LabelImageUnusable() As Image
            Get
                Return mLabelImageUnusable
            End Get
            Set(ByVal value As Image)
                mLabelImageUnusable = value
                setView()
            End Set
        End Property

        ''' <summary>
        ''' シークレットに設定
        ''' </summary>
        Public Property ShowSecretState() As frm個別受付.FormState
            Get
                Return mShowSecretState
            End Get
            Set(ByVal value As frm個別受付.FormState)
                mShowSecretState = value
            End Set
        End Property

        ''' <summary>
        ''' ボタンのテキストを通常とシークレットに設定
        ''' </summary>
        Public Property Text() As String
            Get
                ' Returns the text for the current view index.
                Return mText(mViewIndex)
            End Get
            Set(ByVal value As String)
                ' Assigns one value to both views through TextNormal and TextSecret.
                Me.TextNormal = value
                Me.TextSecret = value
            End Set
        End Property
    End Class

End Class
