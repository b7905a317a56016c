' Sets up the screen that records sending the exchange voucher, on top of the shared per-case
' intake form. After each search, it shows the notice send date and enables the accept button and
' function button 7 from the mode, progress and review result. The secret side of button 7,
' labelled for reissue, is enabled only for cases already at the sent stage. Accepting opens the
' grant-decision printing dialog and writes the sent progress only if that dialog reports an
' update.
Option Explicit On
Option Strict On

Public Class frm引換券発送
    Inherits frm個別受付

    ''' <summary>初期化</summary>
    ''' <remarks></remarks>
    Protected Overrides Sub InitializeControls()
        FormNameText = Me.Text
        Me.Text = GetModeTitleText(gSystemMode) & "　" & Me.Text

        '進捗反映は「引換券発送」に
        btnAccept.Text = "引換券" & vbLf & "発送"

        '進捗反映ボタンのフォントサイズの変更（変更前のフォントクラス・スタイルでサイズのみ変える）
        With btnAccept.Font
            btnAccept.Font = New Font(.FontFamily, 14, .Style, GraphicsUnit.Point)
        End With

        '基本情報：「発送日」
        lblH_AcceptDate.Text = "発送日"

        '銀行情報は非表示（検索時に再度確認する）
        pnlBankInfo.Visible = False

        '取消時ボタン
        objFunction(7).TextSecret = "引換券" & vbCrLf & "再発行"

    End Sub

    ''' <summary>検索後処理：ボタン等の制御</summary>
    ''' <remarks></remarks>
    Protected Overrides Sub DoSearch_SetControl()
        MyBase.DoSearch_SetControl()

        '基本情報：発送日
        txtAcceptDate.Text = If(m支給通知書発送日D = Nothing, "", C日付.和暦変換(m支給通知書発送日D, "gy年M月d日"))

        Dim InputMode As Boolean

        '登録するかしないかはシステムモード、進捗状況、結果コードによって決まる
        Select Case gSystemMode
            Case SYSTEM_MODE.INPUT
                ' Cases already at the sent stage also qualify, so the voucher can be handled
                ' again.
                InputMode = ((m進捗状況I = ProgressCode.審査P) And (m審査結果I = InspectResultCode.審査OK)) Or _
                            (m進捗状況I = ProgressCode.引換券発送)


            Case SYSTEM_MODE.INSPECTION
                InputMode = True

        End Select

        '更新ボタン有効（入力時）
        btnAccept.Enabled = InputMode And (Not IsSearchOnly)
        '再発行有効（入力時）※取消
        objFunction(7).EnabledNormal = InputMode And (Not IsSearchOnly)
        '取消の秘密ボタン
        objFunction(7).EnabledSecret = (m進捗状況I = ProgressCode.引換券発送) And (Not IsSearchOnly)

    End Sub

    ''' <summary>反映ボタン：クリック時</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Protected Overrides Sub ActionAccept(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '入力されていない場合は本日の日付を設定
        If String.IsNullOrEmpty(txtAcceptDate.Text.Trim) Then
            ' A blank date is filled with today's date in the same era format used after a search.
            txtAcceptDate.Text = C日付.和暦変換(Today, "gy年M月d日")
        End If

        '交付決定書印刷画面
        Dim f As New frm交付決定書印刷
        f.pバーコード = mバーコードS
        f.p支給番号 = CStr(m支給番号L)
        f.p国籍区分 = m国籍区分I.ToString
        ' The supply method code goes through its string form to an Integer, and it is set only
        ' when the supply method is needed.
        If mSupplyWayNecessary Then f.p支給区分 = CInt(m支給方法区分C.ToString)
        f.ShowDialog(Me)

        If f.IsUpdated Then
            Dim data As New UpdateAcceptData
            ' The database is written only when the printing dialog reports an update, with an
            ' empty UpdateAcceptData.
            UpdateDB(ProgressCode.引換券発送, data)
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        f.Dispose()
    End Sub

End Class
