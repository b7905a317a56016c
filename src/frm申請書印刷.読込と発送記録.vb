' Loads municipality and configuration settings into form state when the print form opens, and
' later records sends and resends of the printed applications in the benefit table. The Load
' handler reads several item-name configuration rows (municipality data, font, label printer, row
' limits, prior-year account settings, reason list, management number) and sets control visibility
' and defaults from them and from whether a barcode was passed in. SetSeqNo and SetSentDate each
' run their updates in one transaction, roll back on any failure and set mIsUpdated only after a
' commit. SetSentDate also queues a history entry for each updated row and bulk-inserts the
' history before committing. The CSV checkbox switches the form between printing and CSV output.
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Imports System.Windows.Forms

Imports PremiumKanri.CDB

Partial Public Class frm申請書印刷
    Inherits frm受付系画面ベース

    '---------------------------------------------------------------------------
    'メンバー変数

    '---------------------------------------------------------------------------
    'フォームロード時実行処理
    'created 2015/05/08
    '---------------------------------------------------------------------------
    Private Sub frm申請書印刷_Load(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles MyBase.Load


        'QRコード付きで払い出しされた場合に表示
        If pバーコード <> "" Then
            ' With a barcode present the form handles one issued document, so the reprint panel is
            ' placed at fixed coordinates and CSV output and number selection are unchecked and
            ' hidden.
            pnlRePrint.Top = 53
            pnlRePrint.Left = 5
            pnlRePrint.Visible = True

            chkCSV.Checked = False
            chkCSV.Visible = False

            fraSelNo.Visible = False

        Else
            pnlRePrint.Visible = False

            chkCSV.Visible = True

            fraSelNo.Visible = True

        End If
        ' mIsUpdated is cleared on load and becomes True only after SetSeqNo or SetSentDate
        ' commits.
        mIsUpdated = False
        lbl支給番号.Text = p支給番号
        Dim bRet As Boolean
        Dim SQL As String
        Dim itaichozName As String = String.Empty
        ' The text from ModeDocumentText prefixes both captions, so they follow whatever that
        ' method returns for the current mode.
        itaichozName = ModeDocumentText()
        chk2_1.Text = itaichozName + "（世帯）"
        chk2_2.Text = itaichozName + "（外国人登録者）"
        Call SetgDateDatum()
        '年金基準日
        d年金基準日 = "1949/3/1"


        '住所市名を付加するか設定する
        bln住所市名付加 = True


        '自治体情報取得
        SQL = ""
        ' GetDate() is returned on every row, so the server time arrives with the municipality
        ' settings and needs no separate query.
        SQL = SQL & "SELECT"
        SQL = SQL & " GetDate()AS[サーバー日時],キー１"
        SQL = SQL & ",翻訳１"
        SQL = SQL & " FROM"
        SQL = SQL & " v項目名_自治体"
        SQL = SQL & " ORDER BY キー１"

        'レコードセット作成
        bRet = データ抽出(SQL, mobjRecordSet, 30)

        If bRet = True Then
            With mobjRecordSet
                Do Until .EOF
                    ' Only keys 1 to 6 and 84 are stored and any other key is ignored; dServerNow
                    ' is overwritten on each row, so it keeps the last row's value.
                    Select Case gobjDBRelate.GetDBInteger(.Fields("キー１").Value)
                        Case 1
                            dJititaiData.市区町村名 = gobjDBRelate.GetDBString(.Fields("翻訳１").Value)

                        Case 2
                            dJititaiData.市区町村長氏名 = gobjDBRelate.GetDBString(.Fields("翻訳１").Value)

                        Case 3
                            dJititaiData.市区町村長役職 = gobjDBRelate.GetDBString(.Fields("翻訳１").Value)

                        Case 4
                            dJititaiData.申請期限日 = gobjDBRelate.GetDBString(.Fields("翻訳１").Value)

                        Case 5
                            dJititaiData.問合せ先 = gobjDBRelate.GetDBString(.Fields("翻訳１").Value)

                        Case 6
                            dJititaiData.問合せ先電話 = gobjDBRelate.GetDBString(.Fields("翻訳１").Value)

                        Case 84
                            dJititaiData.市区町村コード = gobjDBRelate.GetDBString(.Fields("翻訳１").Value)
                    End Select
                    'サーバー時刻をセット
                    dServerNow = gobjDBRelate.GetDBDate(.Fields("サーバー日時").Value)
                    .MoveNext()
                Loop
                'レコードセットを閉じる
                mobjRecordSet = Nothing
            End With
        Else
            ' On failure, preview and print stay disabled and the rest of the load is skipped, so
            ' none of the later settings below are read.
            ErrorMSG = "自治体情報が取得できませんでした"
            cmdPreview.Enabled = False
            cmdPrint.Enabled = False
            Exit Sub

        End If

        ' A missing code is turned into an empty string so the check below can compare it; an
        ' empty code only shows a warning and loading continues.
        If IsNothing(dJititaiData.市区町村コード) Then
            dJititaiData.市区町村コード = ""
        End If
        If dJititaiData.市区町村コード = "" Then
            Call ShowErrorMessageCommon("自治体コード(市区町村コード)が登録されていません" & ControlChars.NewLine & "住民区分による抽出は出来ません", _
                                             cTitle)
        End If
        ' Defaults depend on the municipality name; names not listed keep the designer defaults.
        Select Case dJititaiData.市区町村名
            Case "甲野市"
                d基盤連携 = False
                chkCName.Checked = False
            Case "乙原市"
                Label6.Visible = True
                chk2_1.Visible = True
                chk2_2.Visible = True
                chk2_2.Checked = False
                If Not String.IsNullOrEmpty(pバーコード) Then
                    chkSin.Checked = True
                End If
            Case "丙田市"
                chkCName.Checked = True
                chkSin.Checked = True
            Case "丁沢市", "戊山市"
                chkCName.Checked = False
            Case Else
        End Select

        ' This runs after the municipality switch, so it overrides any chkSin value set there.
        If useIrregularDefault Then
            chkFubi.Checked = True
            chkNotSin.Checked = True
            chkSin.Checked = False
        End If

        'フォントの取得
        SQL = "SELECT [属性１],[翻訳２] "
        SQL = SQL & " FROM [項目名] "
        SQL = SQL & " WHERE [項目種別コード] = '62' AND [キー1] = '1'"

        bRet = データ抽出(SQL, mobjRecordSet, 30)

        ' The font name is reset first, so it stays empty when the query fails or finds no row;
        ' with several rows the last one wins.
        mFontName = String.Empty
        If bRet = True Then
            With mobjRecordSet
                Do Until .EOF
                    mFontName = gobjDBRelate.GetDBString(.Fields("翻訳２").Value)

                    .MoveNext()
                Loop
            End With
        End If

        'ラベルプリンタの取得
        SQL = "SELECT [属性１],[翻訳２] "
        SQL = SQL & " FROM [項目名] "
        SQL = SQL & " WHERE [項目種別コード] = '61' AND [キー1] = '1'"

        bRet = データ抽出(SQL, mobjRecordSet, 30)

        ' LabelPrinterName and LblPut are not reset beforehand, so if nothing is found they keep
        ' their earlier values; LblPut is True only when 属性１ is 1.
        If bRet = True Then
            With mobjRecordSet
                Do Until .EOF
                    LabelPrinterName = gobjDBRelate.GetDBString(.Fields("翻訳２").Value)
                    LblPut = IIf(gobjDBRelate.GetDBInteger(.Fields("属性１").Value) = 1, True, False)
                    .MoveNext()
                Loop
            End With
        End If

        'MultiConfig値の取得
        SQL = "SELECT [属性１],[属性２],[翻訳２],[属性３] "
        SQL = SQL & " FROM [項目名] "
        ' System mode 0 reads the row with key 1 and any other mode reads key 2.
        If gSystemMode = 0 Then
            SQL = SQL & " WHERE [項目種別コード] = '65' AND [キー1] = '1'"
        Else
            SQL = SQL & " WHERE [項目種別コード] = '65' AND [キー1] = '2'"
        End If

        bRet = データ抽出(SQL, mobjRecordSet, 30)

        ' These defaults (15 rows, 1 representative row) hold when the query fails or returns
        ' nothing; otherwise the last row read replaces them.
        RepoName = ""
        MultiRepo = False
        PMaxCnt = 15 'デフォルト行数
        DaihyoCnt = 1 'デフォルト代表行数
        d外生年月日西暦 = False
        If bRet = True Then
            With mobjRecordSet
                Do Until .EOF
                    PMaxCnt = gobjDBRelate.GetDBInteger(.Fields("翻訳２").Value)
                    DaihyoCnt = gobjDBRelate.GetDBInteger(.Fields("属性１").Value)
                    MultiRepo = IIf(gobjDBRelate.GetDBInteger(.Fields("属性２").Value) = 1, True, False)
                    d外生年月日西暦 = (gobjDBRelate.GetDBInteger(.Fields("属性３").Value) = 1)

                    .MoveNext()
                Loop
            End With
        End If

        '前年度口座を使用しない自治体名称の取得
        SQL = "SELECT [属性１],[属性２],[属性３] "
        SQL = SQL & " FROM [項目名] "
        SQL = SQL & " WHERE [項目種別コード] = '67' AND [キー1] = '1'"

        bRet = データ抽出(SQL, mobjRecordSet, 30)

        ' All three slots are cleared so a missing configuration row leaves no earlier values
        ' behind.
        d前年度口座不使用(0) = ""
        d前年度口座不使用(1) = ""
        d前年度口座不使用(2) = ""
        If bRet = True Then
            With mobjRecordSet
                Do Until .EOF
                    d前年度口座不使用(0) = gobjDBRelate.GetDBString(.Fields("属性１").Value)
                    d前年度口座不使用(1) = gobjDBRelate.GetDBString(.Fields("属性２").Value)
                    d前年度口座不使用(2) = gobjDBRelate.GetDBString(.Fields("属性３").Value)

                    .MoveNext()
                Loop
            End With
        End If

        ' The reason list is built only without a barcode, and its first entry, key "0", stands
        ' for all reasons.
        If String.IsNullOrEmpty(pバーコード) Then

            '不備理由一覧
            SQL = "SELECT * FROM [v項目名_不備理由]"
            bRet = データ抽出(SQL, mobjRecordSet, 30)
            If bRet = True Then
                listFubi.Clear()
                listFubi.Add(New KeyValuePair(Of String, String)("0", "全て"))
                Do Until mobjRecordSet.EOF
                    listFubi.Add(New KeyValuePair(Of String, String)(gobjDBRelate.GetDBString(mobjRecordSet.Fields("キー１").Value), _
                                                                     gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)))
                    mobjRecordSet.MoveNext()
                Loop
                ' The combo shows each pair's Value and returns its Key as SelectedValue.
                cmbFubiRiyu.DataSource = listFubi
                cmbFubiRiyu.DisplayMember = "Value"
                cmbFubiRiyu.ValueMember = "Key"
                cmbFubiRiyu.Visible = True
            End If
        End If

        ' The fixed number for one municipality is only a fallback and is replaced whenever
        ' Load管理番号 returns a non-empty value.
        If dJititaiData.市区町村名 = "乙原市" Then
            txt番号.Text = "乙市税第０号"
        End If
        Dim 管理番号 As String = Load管理番号()
        If Not String.IsNullOrEmpty(管理番号) Then
            txt番号.Text = 管理番号
        End If

        'レコードセット破棄
        mobjRecordSet = Nothing
        ' Dates are shown in Japanese era format, and the range end is one day after the start, so
        ' loading on the 5th of a month gives the 5th to the 6th.
        txt発送日.Text = C日付.和暦変換(Now, "gy年M月d日")
        txt日付開始.Text = C日付.和暦変換(Now, "gy年M月d日")
        txt日付終了.Text = C日付.和暦変換(Now.AddDays(1), "gy年M月d日")
    End Sub
    ''' <summary>
    ''' Reads the management number for the current system mode (key１) with key２ set to 1, returning
    ''' the last row's value, or "" when the query fails or finds no row.
    ''' </summary>
    Private Function Load管理番号() As String
        Dim SQL As String
        SQL = "SELECT [翻訳１] FROM [項目名] "
        SQL = SQL & "WHERE [項目種別コード] = '49' AND [キー１] = '" & gSystemMode & "' AND [キー２] = '1'"

        If データ抽出(SQL, mobjRecordSet, 30) Then
            Dim retval As String = ""
            With mobjRecordSet
                Do Until .EOF
                    retval = NullToSpace(.Fields("翻訳１").Value)
                    .MoveNext()
                Loop
            End With
            Return retval
        End If
        Return ""
    End Function





    ''' <summary>
    ''' Marks every entry in dシーケンス情報 as sent with d発送日 in one transaction, matching rows only by
    ''' household code and system mode.
    ''' </summary>
    Private Sub SetSeqNo()
        Dim ret As Boolean = False
        Dim i As Integer, SQL As String = ""

        ' The history batch is cleared here, yet this method queues no history entries.
        gobjHistory.BatchTargetClear()

        ret = gobjDB.DbBeginTrans()
        If Not ret Then
            Call ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", _
                                         gobjDB.エラー内容, _
                                         "再発送日登録", _
                                         MessageBoxIcon.Error)
            Exit Sub
        End If

        '進捗状況
        job_bar.Maximum = dシーケンス情報.GetUpperBound(0) + 1
        job_bar.Value = 0
        job_msg.Text = "申請書出力情報保存中..."
        System.Windows.Forms.Application.DoEvents()

        For i = 0 To dシーケンス情報.GetUpperBound(0)

            SQL = ""
            SQL = SQL & "UPDATE " & 受付ＤＢ物理名 & "定額給付情報"
            SQL = SQL & " SET "
            SQL = SQL & " 状態フラグ = 1,"
            SQL = SQL & " 発送日 = " & To日付型(d発送日)
            ' The send number is written only when Max送付No is above -1, using the SNumber already
            ' stored in the entry.
            If Max送付No > -1 Then
                SQL = SQL & ", 送付番号 = " & dシーケンス情報(i).SNumber
            End If
            SQL = SQL & " WHERE"
            SQL = SQL & " 世帯コード = " & dシーケンス情報(i).世帯コード
            SQL = SQL & " AND 種別コード = " & gSystemMode
            ret = gobjDB.DbExecute(SQL, 60)
            If Not ret Then
                Call ShowErrorMessageDB("登録中にエラーが発生しました。", _
                                             gobjDB.エラー内容, _
                                             "再発送日登録", _
                                             MessageBoxIcon.Error)
                ' Leaving the loop with ret False skips the commit, so the rollback below undoes
                ' the earlier updates.
                Exit For
            End If

            ' This guard keeps Value from going past Maximum, which would raise an error.
            If job_bar.Value < job_bar.Maximum Then
                job_bar.Value += 1
                job_msg.Text = "申請書出力情報保存中...(" & job_bar.Value & "/" & job_bar.Maximum & ")"
                System.Windows.Forms.Application.DoEvents()
            End If

        Next

        'コミット
        If ret Then
            ret = gobjDB.DbCommitTrans()
            If Not ret Then
                Call ShowErrorMessageDB("登録中にエラーが発生しました。", _
                                             gobjDB.エラー内容, _
                                             "シーケンス番号登録", _
                                             MessageBoxIcon.Error)
            End If
        End If


        'ロールバック
        If Not ret Then
            ' Every update is undone on failure, and mIsUpdated is set only after a successful
            ' commit.
            ret = gobjDB.DbRollbackTrans()
        Else
            mIsUpdated = True
        End If
    End Sub
    ''' <summary>
    ''' Writes a send or resend record for each dPrintData row, queues a history entry for each one
    ''' and commits everything as one unit.
    ''' </summary>
    Private Sub SetSentDate()
        Dim ret As Boolean = False
        Dim i As Integer, SQL As String = ""

        gobjHistory.BatchTargetClear()

        ret = gobjDB.DbBeginTrans()
        If Not ret Then
            Call ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", _
                                         gobjDB.エラー内容, _
                                         "再発送日登録", _
                                         MessageBoxIcon.Error)
            Exit Sub
        End If

        For i = 0 To UBound(dPrintData)

            SQL = ""
            SQL = SQL & "UPDATE " & 受付ＤＢ物理名 & "定額給付情報"
            SQL = SQL & " SET "
            ' A send number of 0 means a first send: status 1, the send date and a new number of
            ' Max送付No + (i + 1); with Max送付No 120, rows 0 and 1 get 121 and 122, numbered by array
            ' position across all rows.
            If dPrintData(i).送付番号 = 0 Then
                SQL = SQL & " 状態フラグ = 1,"
                SQL = SQL & " 発送日 = " & To日付型(d発送日)
                If Max送付No > -1 Then
                    SQL = SQL & ", 送付番号 = " & Max送付No + (i + 1)
                End If
            ElseIf dPrintData(i).送付番号 > 0 Then
                If dJititaiData.市区町村名 = "戊山市" And chkFubi.Checked = True Then
                    SQL = SQL & " 不備通知送付日 = " & To日付型(d発送日)
                ElseIf dJititaiData.市区町村名 = "戊山市" And chkKumi.Checked = True Then
                    SQL = SQL & " 組戻し通知発送日 = " & To日付型(d発送日)
                Else
                    SQL = SQL & " 状態フラグ = 3,"
                    SQL = SQL & " 再発送日 = " & To日付型(d発送日)
                    SQL = SQL & ", 再送付番号 = " & dPrintData(i).再送付番号 + 1
                    If chkFubi.Checked = True Then
                        SQL = SQL & ", 不備通知送付日 = " & To日付型(d発送日)
                    End If
                    If chkKumi.Checked = True Then
                        SQL = SQL & ", 組戻し通知発送日 = " & To日付型(d発送日)
                    End If
                End If
            End If
            SQL = SQL & " WHERE"
            SQL = SQL & " 世帯コード = " & dPrintData(i).世帯コード
            SQL = SQL & " AND 種別コード = " & gSystemMode
            ' Unlike SetSeqNo, the match also uses 国籍区分, so each nationality category of a
            ' household is a separate row.
            SQL = SQL & " AND 国籍区分 = " & dPrintData(i).国籍区分

            ret = gobjDB.DbExecute(SQL, 60)
            If Not ret Then
                Call ShowErrorMessageDB("登録中にエラーが発生しました。", _
                                             gobjDB.エラー内容, _
                                             "再発送日登録", _
                                             MessageBoxIcon.Error)
                Exit For
            End If

            '履歴登録
            If ret = True Then
                ' The history filter repeats the update's WHERE condition so the same rows are
                ' recorded as an UPDATE.
                SQL = "世帯コード = " & dPrintData(i).世帯コード
                SQL = SQL & " AND 種別コード = " & gSystemMode
                SQL = SQL & " AND 国籍区分 = " & dPrintData(i).国籍区分

                ret = gobjHistory.BatchTargetSaveProvision(SQL, HistoryAction.UPDATE)
                If Not ret Then
                    Call ShowErrorMessageDB("登録中にエラーが発生しました。", _
                                                gobjHistory.ErrorMessage, _
                                                "再発送日登録", _
                                                MessageBoxIcon.Error)
                    Exit For
                End If
            End If
        Next

        If ret = True Then
            'DB一括登録
            ret = gobjHistory.BatchInsertHistory()
            If Not ret Then
                Call ShowErrorMessageDB("登録中にエラーが発生しました。", _
                                             gobjHistory.ErrorMessage, _
                                             "再発送日登録", _
                                             MessageBoxIcon.Error)
            End If
        End If

        'コミット
        If ret Then
            ret = gobjDB.DbCommitTrans()
            If Not ret Then
                Call ShowErrorMessageDB("登録中にエラーが発生しました。", _
                                             gobjDB.エラー内容, _
                                             "再発送日登録", _
                                             MessageBoxIcon.Error)
            End If
        End If


        'ロールバック
        If Not ret Then
            ret = gobjDB.DbRollbackTrans()
        Else
            mIsUpdated = True
        End If


    End Sub

    ''' <summary>
    ''' CSV output unchecks and disables the print options and preview and relabels the button;
    ''' unchecking re-enables them but leaves them unchecked.
    ''' </summary>
    Private Sub chkCSV_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCSV.CheckedChanged
        If chkCSV.Checked = True Then
            chkFubi.Enabled = False
            chkFubi.Checked = False
            chkKumi.Enabled = False
            chkKumi.Checked = False
            chkSin.Enabled = False
            chkSin.Checked = False
            chkPDF.Enabled = False
            chkPDF.Checked = False
            cmdPreview.Enabled = False
            cmdPrint.Text = "出力"
        Else
            chkFubi.Enabled = True
            chkKumi.Enabled = True
            chkSin.Enabled = True
            chkPDF.Enabled = True
            cmdPreview.Enabled = True
            cmdPrint.Text = "印刷"
        End If

    End Sub

End Class
