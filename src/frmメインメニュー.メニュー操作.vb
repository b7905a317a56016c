' Partial class of the main menu form that decides which menu buttons can be used and opens a new
' child form for each button. 受付関連機能設定 reads switch rows from 項目名 and the v項目名_詳細設定 view, inserts
' any missing row with 属性１ '0', and enables or disables the reception and screening buttons from
' each row's 属性１. setButtonUsable hides the host-import buttons under 基盤連携 and disables update and
' print buttons for users with restricted access. Both methods set Enabled on cmd受付一括, cmd審査OK一括
' and cmd審査NG一括, so whichever runs later decides those buttons. autoShowWindow uses mPersonNumber,
' with Long.MinValue meaning no person, to open the individual reception form and then close the
' menu, while every click handler builds a fresh form instance and passes it to ShowForm.
Imports ADODB

Partial Public Class frmメインメニュー
    Inherits frmベース

    ''' <summary>
    ''' Each check follows the same pattern: select the switch row, treat a failed query or an empty
    ''' result as a missing row, insert the row inside a transaction, then set the buttons. The 101
    ''' step runs only when pチェック is True, and the 091, 092 and 093 steps always run. The 101 and
    ''' 091 steps both set cmd個別受付 and cmd受付一括, so the 091 result wins. For example, with 101's 属性１
    ''' = '1' and 091's 属性１ = '0', the buttons end up disabled.
    ''' </summary>
    Private Sub 受付関連機能設定(Optional ByVal pチェック As Boolean = False)

        ' One recordset variable is reused by every query below; each データ抽出 call replaces what it
        ' holds.
        Dim objAdmin As New C管理ベース
        Dim objRecord As Recordset = Nothing
        Dim blnRet As Boolean = False
        Dim strSQL As String = ""

        blnRet = False

        ' When pチェック is False, the '00'/'41' and '101' steps are skipped entirely, so neither row
        ' is created and the 101 setting has no effect on the buttons.
        If pチェック = True Then

            ' 更新データチェック
            strSQL = ""
            strSQL = strSQL & "SELECT"
            strSQL = strSQL & " 項目種別コード,キー１,翻訳１,属性１"
            strSQL = strSQL & " FROM"
            strSQL = strSQL & " 項目名"
            strSQL = strSQL & " WHERE "
            strSQL = strSQL & " 項目種別コード = '00'"
            strSQL = strSQL & " AND "
            strSQL = strSQL & " キー１ = '41'"

            blnRet = objAdmin.データ抽出(strSQL, objRecord, 30)

            ' blnRet ends True only when the query succeeded and returned at least one row. A
            ' query error is handled exactly like a missing row, so a failing query also leads to
            ' an insert.
            If blnRet = True Then
                If objRecord.EOF = True Then
                    ' 41レコードなし
                    blnRet = False
                End If
            Else
                ' 更新データチェックエラー
                blnRet = False
            End If

            ' Creates the row under 項目種別コード '00' with キー１ '41'. The code '41' is the same value
            ' used as 項目種別コード for the 101, 091, 092 and 093 rows inserted below.
            If blnRet = False Then
                '初期データ作成
                ' 41レコードがない場合

                ' SQL文設定
                ' トランザクションID の発行
                blnRet = gobjDB.DbBeginTrans()
                ' When the begin fails, a message is shown and blnRet stays False, so the commit
                ' below is skipped and the rollback branch runs.
                If blnRet = False Then
                    ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", _
                                       gobjDB.エラー内容, _
                                       "受付関連機能設定", _
                                       MessageBoxIcon.Error)
                End If
                strSQL = ""
                strSQL = strSQL & "INSERT INTO 項目名 (項目種別コード,キー１,キー２,翻訳１)"
                strSQL = strSQL & " VALUES ( '00','41','0','詳細設定')"
                'SQL文の実行
                objAdmin.SQL実行(strSQL, 30)
                ' トランザクションのコミット処理
                If blnRet = True Then
                    ' トランザクションのコミット処理
                    blnRet = gobjDB.DbCommitTrans()
                    ' エラー
                    If blnRet = False Then
                        ShowErrorMessageDB("登録中にエラーが発生しました。", _
                                           gobjDB.エラー内容, _
                                           "受付関連機能設定録", _
                                           MessageBoxIcon.Error)
                    End If
                End If

                ' Reached when either the begin or the commit failed. The rollback result
                ' overwrites blnRet, and the next query's result then replaces it.
                If blnRet = False Then
                    ' トランザクションのロールバック処理
                    blnRet = gobjDB.DbRollbackTrans()
                End If
            End If

            ' The 101 row is read through the v項目名_詳細設定 view rather than from 項目名 directly. Its
            ' 属性１ decides whether the reception buttons are enabled.
            strSQL = ""
            strSQL = strSQL & "SELECT"
            strSQL = strSQL & " キー１,翻訳１,属性１"
            strSQL = strSQL & " FROM"
            strSQL = strSQL & " v項目名_詳細設定"
            strSQL = strSQL & " WHERE "
            strSQL = strSQL & " キー１ = '101'"

            ' 更新データチェック
            blnRet = objAdmin.データ抽出(strSQL, objRecord, 30)

            If blnRet = True Then
                If objRecord.EOF = True Then
                    ' 101レコードなし
                    blnRet = False
                End If
            Else
                ' 更新データチェックエラー
                blnRet = False
            End If

            ' A newly created 101 row gets 属性１ '0', and the buttons are disabled immediately to
            ' match that value without reading it back.
            If blnRet = False Then
                ' 101レコードがない場合

                ' SQL文設定
                ' トランザクションID の発行
                blnRet = gobjDB.DbBeginTrans()
                If blnRet = False Then
                    ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", _
                                       gobjDB.エラー内容, _
                                       "受付関連機能設定", _
                                       MessageBoxIcon.Error)
                End If
                strSQL = ""
                strSQL = strSQL & "INSERT INTO 項目名 (項目種別コード,キー１,キー２,翻訳１,属性１)"
                strSQL = strSQL & " VALUES ( '41','101','0','支給区分選択','0')"
                'SQL文の実行
                objAdmin.SQL実行(strSQL, 30)
                ' トランザクションのコミット処理
                If blnRet = True Then
                    ' トランザクションのコミット処理
                    blnRet = gobjDB.DbCommitTrans()
                    ' エラー
                    If blnRet = False Then
                        ShowErrorMessageDB("登録中にエラーが発生しました。", _
                                           gobjDB.エラー内容, _
                                           "受付関連機能設定録", _
                                           MessageBoxIcon.Error)
                    End If
                End If

                If blnRet = False Then
                    ' トランザクションのロールバック処理
                    blnRet = gobjDB.DbRollbackTrans()
                End If

                cmd個別受付.Enabled = False
                cmd受付一括.Enabled = False

            Else
                ' Only '0' and '1' are acted on. Any other 属性１, including whatever NullToSpace
                ' returns for a null field, matches no case and leaves both buttons in their
                ' current state.
                Select Case CDB.NullToSpace(objRecord.Fields("属性１").Value).ToString
                    Case "0"
                        cmd個別受付.Enabled = False
                        cmd受付一括.Enabled = False

                    Case "1"
                        cmd個別受付.Enabled = True
                        cmd受付一括.Enabled = True

                End Select
            End If
        End If

        ' This 091 step runs whatever pチェック is. It sets the same two reception buttons as the 101
        ' step, so its outcome replaces the 101 outcome.
        strSQL = ""
        strSQL = strSQL & "SELECT"
        strSQL = strSQL & " キー１,翻訳１,属性１"
        strSQL = strSQL & " FROM"
        strSQL = strSQL & " v項目名_詳細設定"
        strSQL = strSQL & " WHERE "
        strSQL = strSQL & " キー１ = '091'"

        ' 更新データチェック
        blnRet = objAdmin.データ抽出(strSQL, objRecord, 30)

        If blnRet = True Then
            If objRecord.EOF = True Then
                ' 091レコードなし
                blnRet = False
            End If
        Else
            ' 更新データチェックエラー
            blnRet = False
        End If

        ' Missing 091 row: it is inserted with 属性１ '0' using the same begin, commit and rollback
        ' sequence, and then cmd個別受付 and cmd受付一括 are disabled.
        If blnRet = False Then
            ' 091レコードがない場合

            ' SQL文設定
            ' トランザクションID の発行
            blnRet = gobjDB.DbBeginTrans()
            If blnRet = False Then
                ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", _
                                   gobjDB.エラー内容, _
                                   "受付関連機能設定", _
                                   MessageBoxIcon.Error)
            End If
            strSQL = ""
            strSQL = strSQL & "INSERT INTO 項目名 (項目種別コード,キー１,キー２,翻訳１,属性１)"
            strSQL = strSQL & " VALUES ( '41','091','0','機能使用_受付','0')"
            'SQL文の実行
            objAdmin.SQL実行(strSQL, 30)
            ' トランザクションのコミット処理
            If blnRet = True Then
                ' トランザクションのコミット処理
                blnRet = gobjDB.DbCommitTrans()
                ' エラー
                If blnRet = False Then
                    ShowErrorMessageDB("登録中にエラーが発生しました。", _
                                       gobjDB.エラー内容, _
                                       "受付関連機能設定録", _
                                       MessageBoxIcon.Error)
                End If
            End If

            If blnRet = False Then
                ' トランザクションのロールバック処理
                blnRet = gobjDB.DbRollbackTrans()
            End If

            cmd個別受付.Enabled = False
            cmd受付一括.Enabled = False

        Else
            ' '1' enables both individual and bulk reception and '0' disables both. Any other
            ' value leaves them as the 101 step or earlier code set them.
            Select Case CDB.NullToSpace(objRecord.Fields("属性１").Value).ToString
                Case "0"
                    cmd個別受付.Enabled = False
                    cmd受付一括.Enabled = False

                Case "1"
                    cmd個別受付.Enabled = True
                    cmd受付一括.Enabled = True

            End Select
        End If

        ' The 092 row controls only the screening-OK buttons cmd審査OK and cmd審査OK一括.
        strSQL = ""
        strSQL = strSQL & "SELECT"
        strSQL = strSQL & " キー１,翻訳１,属性１"
        strSQL = strSQL & " FROM"
        strSQL = strSQL & " v項目名_詳細設定"
        strSQL = strSQL & " WHERE "
        strSQL = strSQL & " キー１ = '092'"

        ' 更新データチェック
        blnRet = objAdmin.データ抽出(strSQL, objRecord, 30)

        If blnRet = True Then
            If objRecord.EOF = True Then
                ' 092レコードなし
                blnRet = False
            End If
        Else
            ' 更新データチェックエラー
            blnRet = False
        End If

        ' Same insert sequence as for 091. The new row has 属性１ '0', so screening-OK starts out
        ' disabled.
        If blnRet = False Then
            ' 092レコードがない場合

            ' SQL文設定
            ' トランザクションID の発行
            blnRet = gobjDB.DbBeginTrans()
            If blnRet = False Then
                ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", _
                                   gobjDB.エラー内容, _
                                   "受付関連機能設定録", _
                                   MessageBoxIcon.Error)
            End If
            strSQL = ""
            strSQL = strSQL & "INSERT INTO 項目名 (項目種別コード,キー１,キー２,翻訳１,属性１)"
            strSQL = strSQL & " VALUES ( '41','092','0','機能使用_審査OK','0')"
            'SQL文の実行
            objAdmin.SQL実行(strSQL, 30)
            ' トランザクションのコミット処理
            If blnRet = True Then
                ' トランザクションのコミット処理
                blnRet = gobjDB.DbCommitTrans()
                ' エラー
                If blnRet = False Then
                    ShowErrorMessageDB("登録中にエラーが発生しました。", _
                                       gobjDB.エラー内容, _
                                       "受付関連機能設定", _
                                       MessageBoxIcon.Error)
                End If
            End If

            If blnRet = False Then
                ' トランザクションのロールバック処理
                blnRet = gobjDB.DbRollbackTrans()
            End If

            cmd審査OK.Enabled = False
            cmd審査OK一括.Enabled = False

        Else
            ' Same mapping as above: '1' enables, '0' disables, and anything else leaves the two
            ' screening-OK buttons unchanged.
            Select Case CDB.NullToSpace(objRecord.Fields("属性１").Value).ToString
                Case "0"
                    cmd審査OK.Enabled = False
                    cmd審査OK一括.Enabled = False

                Case "1"
                    cmd審査OK.Enabled = True
                    cmd審査OK一括.Enabled = True

            End Select
        End If

        ' The 093 row controls only cmd審査NG and cmd審査NG一括.
        strSQL = ""
        strSQL = strSQL & "SELECT"
        strSQL = strSQL & " キー１,翻訳１,属性１"
        strSQL = strSQL & " FROM"
        strSQL = strSQL & " v項目名_詳細設定"
        strSQL = strSQL & " WHERE "
        strSQL = strSQL & " キー１ = '093'"

        ' 更新データチェック
        blnRet = objAdmin.データ抽出(strSQL, objRecord, 30)

        If blnRet = True Then
            If objRecord.EOF = True Then
                ' 093レコードなし
                blnRet = False
            End If
        Else
            ' 更新データチェックエラー
            blnRet = False
        End If

        ' Same insert sequence again. A newly created 093 row starts with 属性１ '0', and the
        ' screening-NG buttons are disabled to match.
        If blnRet = False Then
            ' 093レコードがない場合

            ' SQL文設定
            ' トランザクションID の発行
            blnRet = gobjDB.DbBeginTrans()
            If blnRet = False Then
                ShowErrorMessageDB("トランザクションの開始でエラーが発生しました。", _
                                   gobjDB.エラー内容, _
                                   "受付関連機能設定録", _
                                   MessageBoxIcon.Error)
            End If
            strSQL = ""
            strSQL = strSQL & "INSERT INTO 項目名 (項目種別コード,キー１,キー２,翻訳１,属性１)"
            strSQL = strSQL & " VALUES ( '41','093','0','機能使用_審査NG','0')"
            'SQL文の実行
            objAdmin.SQL実行(strSQL, 30)
            ' トランザクションのコミット処理
            If blnRet = True Then
                ' トランザクションのコミット処理
                blnRet = gobjDB.DbCommitTrans()
                ' エラー
                If blnRet = False Then
                    ShowErrorMessageDB("登録中にエラーが発生しました。", _
                                       gobjDB.エラー内容, _
                                       "受付関連機能設定", _
                                       MessageBoxIcon.Error)
                End If
            End If

            If blnRet = False Then
                ' トランザクションのロールバック処理
                blnRet = gobjDB.DbRollbackTrans()
            End If

            cmd審査NG.Enabled = False
            cmd審査NG一括.Enabled = False

        Else
            ' '1' enables both screening-NG buttons and '0' disables them; other values change
            ' nothing.
            Select Case CDB.NullToSpace(objRecord.Fields("属性１").Value).ToString
                Case "0"
                    cmd審査NG.Enabled = False
                    cmd審査NG一括.Enabled = False

                Case "1"
                    cmd審査NG.Enabled = True
                    cmd審査NG一括.Enabled = True

            End Select
        End If

        ' Closes the recordset left by the last query, the 093 lookup.
        objRecord.Close()

    End Sub

    ''' <summary>
    ''' Opens the individual reception form for a preset person and then closes the menu. When
    ''' mPersonNumber equals Long.MinValue, no person is preset and nothing happens.
    ''' </summary>
    Private Sub autoShowWindow()

        Dim blnAuto As Boolean = Not mPersonNumber = Long.MinValue
        If blnAuto Then
            ' PerformClick on a WinForms Button raises Click only when the button can be selected.
            ' If cmd個別受付 is disabled or hidden, for example by 受付関連機能設定, no form opens.
            cmd個別受付.PerformClick()
        End If
        ' The reset comes after the click, so frm個別受付 is built with the preset number. It comes
        ' before 終了, so the value is not reused; later clicks on cmd個別受付 pass Long.MinValue unless
        ' something sets it again.
        mPersonNumber = Long.MinValue

        If blnAuto Then
            ' Closing the menu depends on blnAuto captured beforehand, not on whether the
            ' reception form actually opened.
            cmd終了.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Visibility and enabling are handled independently: 基盤連携 hides the three import buttons,
    ''' while the reference restriction disables them along with many others. Single-record buttons
    ''' such as cmd個別受付, cmd審査OK and cmd審査NG are not touched here.
    ''' </summary>
    Private Sub setButtonUsable()
        '基盤連携タイプの自治体の場合はホストデータボタンを非表示に
        If gobjIni情報.基盤連携 = True Then

            cmdホストデータ取り込み.Visible = False
            cmd異動データ取り込み.Visible = False
            cmd名簿データ個別更新.Visible = False
        End If

        ' 情報参照制限あり時に”更新系機能”を不可に
        If gobjユーザー.Is情報参照制限あり Then
            ' This method only ever disables buttons and never re-enables one. cmd受付一括, cmd審査OK一括
            ' and cmd審査NG一括 can be enabled again if 受付関連機能設定 runs after this method and finds 属性１
            ' '1'.
            cmd再発行.Enabled = False
            cmd個人不支給.Enabled = False
            cmd履歴参照.Enabled = False

            '受付入力
            cmd返戻一括.Enabled = False
            cmd申請勧奨不達一括.Enabled = False
            cmd受付一括.Enabled = False

            '審査実行
            cmd審査OK一括.Enabled = False
            cmd審査NG一括.Enabled = False

            '口座情報登録
            cmd口座情報一括.Enabled = False

            '支給実行
            cmd振込OK一括.Enabled = False
            cmd振込NG一括.Enabled = False
            cmd未発送一括.Enabled = False
            cmd不支給一括.Enabled = False
            ' cmd再発行一括 shares its click handler with cmd再発行, and both are disabled here.
            cmd再発行一括.Enabled = False
            cmd画像受付.Enabled = False

            cmd受付日等修正一括.Enabled = False

            cmd住基口座データ取り込み.Enabled = False

            '給付情報
            cmd給付情報作成.Enabled = False
            cmd給付情報個別更新.Enabled = False
            cmd給付情報一括更新.Enabled = False
            cmd給付情報全更新.Enabled = False

            'インポート実行
            cmdホストデータ取り込み.Enabled = False
            cmd異動データ取り込み.Enabled = False
            cmd名簿データ個別更新.Enabled = False

            '帳票印刷
            cmd受付状況一覧.Enabled = False
            cmd受付状況詳細.Enabled = False
            cmd申請書印刷.Enabled = False
            cmd交付決定書印刷.Enabled = False
            cmd支給状況印刷.Enabled = False
            cmd宛名ラベル印刷.Enabled = False
            cmd給付対象者印刷.Enabled = False
            cmd振込データ出力.Enabled = False
            cmd審査済一覧.Enabled = False
            cmd勧奨通知印刷.Enabled = False
            cmd返金依頼印刷.Enabled = False
            cmd返金受領印刷.Enabled = False
            cmd引抜き対象者印刷.Enabled = False
            cmd変更印刷.Enabled = False

            'マスタ
            cmd銀行マスタ.Enabled = False
            cmd項目名登録.Enabled = False
            cmd詳細設定.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Also triggered from code by autoShowWindow after a preset person's form has been opened.
    ''' </summary>
    Private Sub cmd終了_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd終了.Click
        Me.Close()
    End Sub

    Private Sub cmd項目名登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd項目名登録.Click

        ' Every handler creates a new form instance on each click. Handlers that set FormNameText
        ' copy the clicking button's Text into it before ShowForm is called.
        Dim currentForm As New frm項目名登録
        ShowForm(currentForm)
    End Sub

    Private Sub cmd住基口座データ取り込み_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd住基口座データ取り込み.Click
        ' Opens the account import form fixed to 国籍区分enum.日本人; no button in this menu passes any
        ' other value.
        Dim currentForm As New frm口座情報取り込み(C選挙人台帳管理.国籍区分enum.日本人)
        ShowForm(currentForm)
    End Sub

    Private Sub cmd個別受付_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd個別受付.Click
        ' When called through autoShowWindow, this receives the preset person number; after
        ' autoShowWindow has run, it receives Long.MinValue.
        Dim currentForm As New frm個別受付(mPersonNumber)
        currentForm.FormNameText = cmd個別受付.Text
        ShowForm(currentForm)

    End Sub

    ''' <summary>
    ''' Wired to cmd受付状況一覧 through Handles, and opens frm受付状況印刷.
    ''' </summary>
    Private Sub cmd受付状況印刷_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd受付状況一覧.Click

        Dim currentForm As New frm受付状況印刷
        ShowForm(currentForm)
    End Sub

    Private Sub cmd申請書印刷_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd申請書印刷.Click

        Dim currentForm As New frm申請書印刷
        ShowForm(currentForm)
    End Sub

    Private Sub cmd交付決定書印刷_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd交付決定書印刷.Click

        Dim currentForm As New frm交付決定書印刷
        ShowForm(currentForm)

    End Sub

    Private Sub cmd支給状況印刷_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd支給状況印刷.Click

        Dim currentForm As New frm支給状況印刷
        ShowForm(currentForm)
    End Sub

    Private Sub cmd宛名ラベル印刷_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd宛名ラベル印刷.Click

        Dim currentForm As New frm宛名ラベル印刷
        ShowForm(currentForm)

    End Sub
    Private Sub cmd審査OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd審査OK.Click

        Dim currentForm As New frm審査OK
        currentForm.FormNameText = cmd審査OK.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd審査NG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd審査NG.Click

        Dim currentForm As New frm審査NG
        currentForm.FormNameText = cmd審査NG.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd審査保留_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd審査保留.Click

        Dim currentForm As New frm審査保留
        currentForm.FormNameText = cmd審査保留.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd審査中_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd審査中.Click

        Dim currentForm As New frm審査中
        currentForm.FormNameText = cmd審査中.Text
        ShowForm(currentForm)
    End Sub

    ''' <summary>
    ''' One handler serves both cmd状況監視 and cmd状況監視一括, so both open the same frm状況監視 with no
    ''' difference in mode.
    ''' </summary>
    Private Sub cmd状況監視_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd状況監視.Click, cmd状況監視一括.Click
        Dim currentForm As New frm状況監視
        ShowForm(currentForm)

    End Sub
    Private Sub cmd返戻_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd返戻.Click

        Dim currentForm As New frm返戻
        currentForm.FormNameText = cmd返戻.Text
        ShowForm(currentForm)

    End Sub
    Private Sub cmd口座情報入力_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd口座情報入力.Click

        Dim currentForm As New frm口座情報入力
        currentForm.FormNameText = cmd口座情報入力.Text
        ShowForm(currentForm)

    End Sub

    Private Sub cmd口座情報入力銀行_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd口座情報入力銀行.Click

        Dim currentForm As New frm口座情報入力一般
        currentForm.FormNameText = cmd口座情報入力銀行.Text
        ShowForm(currentForm)

    End Sub

    Private Sub cmd口座情報入力ゆうちょ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd口座情報入力ゆうちょ.Click
        Dim currentForm As New frm口座情報入力ゆうちょ
        currentForm.FormNameText = cmd口座情報入力ゆうちょ.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd現金支給_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd現金支給.Click

        Dim currentForm As New frm現金支給
        currentForm.FormNameText = cmd現金支給.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd振込データ出力_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd振込データ出力.Click

        Dim currentForm As New frm振込データ出力
        ShowForm(currentForm)
    End Sub

    ''' <summary>
    ''' Both cmd再発行 and cmd再発行一括 open frm申請書印刷, the same form that cmd申請書印刷 opens, and no argument
    ''' tells it which button was used.
    ''' </summary>
    Private Sub cmd再発行_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd再発行.Click, cmd再発行一括.Click
        Dim currentForm As New frm申請書印刷
        ShowForm(currentForm)
    End Sub

    Private Sub cmd個人不支給_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd個人不支給.Click

        Dim currentForm As New frm個人不支給
        currentForm.FormNameText = cmd個人不支給.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd給付情報作成_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd給付情報作成.Click

        Dim currentForm As New frm給付情報作成
        ShowForm(currentForm)
    End Sub

    Private Sub cmd給付情報個別更新_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd給付情報個別更新.Click

        Dim currentForm As New frm給付情報個別修正
        ShowForm(currentForm)
    End Sub

    Private Sub cmd給付情報一括更新_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd給付情報一括更新.Click

        Dim currentForm As New frm給付情報一括更新
        currentForm.FormNameText = cmd給付情報一括更新.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd給付情報全更新_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd給付情報全更新.Click

        Dim currentForm As New frm給付情報全更新
        ShowForm(currentForm)
    End Sub

    Private Sub cmdホストデータ取り込み_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdホストデータ取り込み.Click

        ' The same import form handles 住基データ here and 住基異動データ in the next handler; only the
        ' 取り込みデータ種別enum argument differs.
        Dim currentForm As New frmホストデータ取り込み(Cホストデータ管理.取り込みデータ種別enum.住基データ)
        ShowForm(currentForm)

    End Sub

    Private Sub cmd異動データ取り込み_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd異動データ取り込み.Click

        Dim currentForm As New frmホストデータ取り込み(Cホストデータ管理.取り込みデータ種別enum.住基異動データ)
        ShowForm(currentForm)

    End Sub

    Private Sub cmd名簿データ個別更新_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd名簿データ個別更新.Click
        Dim currentForm As New frm名簿データ個別更新
        ShowForm(currentForm)
    End Sub

    Private Sub cmd受付状況詳細_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd受付状況詳細.Click

        Dim currentForm As New frm受付状況詳細印刷
        ShowForm(currentForm)
    End Sub

    Private Sub cmd振込OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd振込OK.Click

        Dim currentForm As New frm振込OK
        ShowForm(currentForm)
    End Sub

    Private Sub cmd振込NG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd振込NG.Click

        Dim currentForm As New frm振込NG
        currentForm.FormNameText = cmd振込NG.Text
        ShowForm(currentForm)
    End Sub

    ''' <summary>
    ''' Handles cmd詳細設定, which setButtonUsable disables under the reference restriction.
    ''' </summary>
    Private Sub cmb詳細設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd詳細設定.Click

        Dim currentForm As New frm詳細設定
        ShowForm(currentForm)
    End Sub

    Private Sub cmd審査済一覧_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd審査済一覧.Click

        Dim currentForm As New frm審査済一覧印刷
        ShowForm(currentForm)
    End Sub

    Private Sub cmd返戻一括_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd返戻一括.Click

        Dim currentForm As New frm返戻一括更新
        currentForm.FormNameText = cmd返戻一括.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd申請勧奨不達一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd申請勧奨不達一括.Click

        ' Reuses frm返戻一括更新 in 申請勧奨不達 mode, whereas cmd返戻一括 above builds the same form with its
        ' parameterless constructor.
        Dim currentForm As New frm返戻一括更新(frm返戻一括更新.返戻一括画面モード.申請勧奨不達)
        currentForm.FormNameText = cmd申請勧奨不達一括.Text
        ShowForm(currentForm)

    End Sub

    Private Sub cmd受付一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd受付一括.Click

        Dim currentForm As New frm受付一括更新
        currentForm.FormNameText = cmd受付一括.Text

        '★追加 画像
        currentForm.IMGList = New String() {}
        ' The image list and both folder paths are set to empty values before the form is shown,
        ' so the bulk reception form opened from the menu starts with no images.
        currentForm.ACCFolder = ""
        currentForm.ORGFolder = ""

        ShowForm(currentForm)
    End Sub

    Private Sub cmd審査OK一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd審査OK一括.Click

        Dim currentForm As New frm審査OK一括更新
        currentForm.FormNameText = cmd審査OK一括.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd審査NG一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd審査NG一括.Click

        Dim currentForm As New frm審査NG一括更新
        currentForm.FormNameText = cmd審査NG一括.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd口座情報一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd口座情報一括.Click

        Dim currentForm As New frm口座情報一括
        currentForm.FormNameText = cmd口座情報一括.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd振込OK一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd振込OK一括.Click

        Dim currentForm As New frm振込OK一括
        currentForm.FormNameText = cmd振込OK一括.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd振込NG一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd振込NG一括.Click

        Dim currentForm As New frm振込NG一括
        currentForm.FormNameText = cmd振込NG一括.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd未発送一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd未発送一括.Click

        Dim currentForm As New frm未発送一括更新
        currentForm.FormNameText = cmd未発送一括.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd不支給一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd不支給一括.Click

        Dim currentForm As New frm不支給一括更新
        currentForm.FormNameText = cmd不支給一括.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd受付日等修正一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd受付日等修正一括.Click

        Dim currentForm As New frm受付日等一括修正
        currentForm.FormNameText = cmd受付日等修正一括.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd返金対象_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd返金対象.Click
        Dim currentForm As New frm返金対象登録
        currentForm.FormNameText = cmd返金対象.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd返金口座登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd返金口座登録.Click
        Dim currentForm As New frm返金口座登録
        currentForm.FormNameText = cmd返金口座登録.Text
        ShowForm(currentForm)
    End Sub

    Private Sub cmd返金済_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd返金済.Click
        Dim currentForm As New frm返金完了
        currentForm.FormNameText = cmd返金済.Text
        ShowForm(currentForm)
    End Sub
    Private Sub cmd勧奨通知印刷_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd勧奨通知印刷.Click
        Dim currentForm As New frm申請勧奨通知書
        ShowForm(currentForm)
    End Sub

    Private Sub cmd返金依頼印刷_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd返金依頼印刷.Click
        Dim currentForm As New frm返金依頼書
        ShowForm(currentForm)
    End Sub

    Private Sub cmd返金受領印刷_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd返金受領印刷.Click
        Dim currentForm As New frm返金受領書
        ShowForm(currentForm)
    End Sub

    Private Sub cmd銀行マスタ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd銀行マスタ.Click

        Dim currentForm As New frm銀行マスタ
        ShowForm(currentForm)
    End Sub

    Private Sub cmd画像受付_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd画像受付.Click

        Dim currentForm As New frm画像受付
        ShowForm(currentForm)

    End Sub

    Private Sub cmd履歴参照_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd履歴参照.Click

        Dim currentForm As New frm履歴情報
        ShowForm(currentForm)
    End Sub

    Private Sub cmd日別進捗一覧_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd日別進捗一覧.Click

        Dim currentForm As New frm日別進捗一覧
        ShowForm(currentForm)

    End Sub

    ''' <summary>
    ''' The 引換券 handlers from here to the end set no FormNameText and only create the form and pass
    ''' it to ShowForm.
    ''' </summary>
    Private Sub cmd引換券発送_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd引換券発送.Click

        Dim currentForm As New frm引換券発送
        ShowForm(currentForm)

    End Sub

    Private Sub cmdメモ登録一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdメモ登録一括.Click

        Dim currentForm As New frmメモ登録一括
        ShowForm(currentForm)

    End Sub

    Private Sub cmd引換券発送済一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd引換券発送済一括.Click

        Dim currentForm As New frm引換券発送済一括更新
        ShowForm(currentForm)

    End Sub

    Private Sub cmd引換券返戻_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd引換券返戻.Click

        Dim currentForm As New frm引換券返戻
        ShowForm(currentForm)

    End Sub

    Private Sub cmd引換券未発送_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd引換券未発送.Click

        Dim currentForm As New frm引換券未発送
        ShowForm(currentForm)

    End Sub

    Private Sub cmd引換券返戻一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd引換券返戻一括.Click

        Dim currentForm As New frm引換券返戻一括
        ShowForm(currentForm)

    End Sub

    Private Sub cmd引換券未発送一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd引換券未発送一括.Click

        Dim currentForm As New frm引換券未発送一括
        ShowForm(currentForm)

    End Sub

End Class
