' Sets up a print screen for benefit payment status. It declares row structures for transfer data,
' benefit results, per-branch summary counts and amounts, and per-household detail lines. On load
' it labels the mode-dependent checkboxes, disables the sub-options, fills the reception-place
' combo and sets both date boxes to today. The arrays d受付場所名 and d受付場所コード are filled in step with
' the combo items, so a combo index also indexes both arrays. The checkbox chk1_1 controls whether
' its six sub-options are enabled, and optType2_3 also keeps chk1_1_1 cleared.
Partial Public Class frm支給状況印刷
	Inherits frm受付系画面ベース

	Public WithEvents cmdカレンダー終了 As System.Windows.Forms.Button
	Public WithEvents cmdカレンダー開始 As System.Windows.Forms.Button
	Public WithEvents cmd戻る As System.Windows.Forms.Button

	'********************************************************************************************************************

	Private Structure FURIKOMI_DATA
		Public 支給方法区分 As Integer
		Public 金融機関コード As String
		Public 支店コード As String
		Public 銀行名 As String
		Public 支店名 As String
	End Structure

	Private Structure KYUUFU_DATA
		Public 支給方法区分 As Integer
		Public 状態フラグ As Integer
		Public 振込み結果 As Integer
		Public 金融機関コード As String
		Public 支店コード As String
		Public 振込件数 As Long
		Public 振込金額 As Long
	End Structure

	''' <summary>
	''' Each category is held as a count and amount pair: account registration, data creation,
	''' transfer OK and transfer NG.
	''' </summary>
	Private Structure PRINT_DATA
		Public 支給方法区分 As Integer
		Public 金融機関コード As String
		Public 支店コード As String
		Public 金融機関名 As String
		Public 支店名 As String
		Public 口座登録件数 As Long
		Public 口座登録金額 As Long
		Public データ作成件数 As Long
		Public データ作成金額 As Long
		Public 振込ＯＫ件数 As Long
		Public 振込ＯＫ金額 As Long
		Public 振込ＮＧ件数 As Long
		Public 振込ＮＧ金額 As Long
	End Structure

	''' <summary>
	''' One detail line per payment number, holding name, kana, address, bank and account fields,
	''' the summed benefit amount and two dates.
	''' </summary>
	Private Structure PRINT_DATA_MEISAI
		Public 支給番号 As Long
		Public 代表者番号 As Long
		Public 世帯コード As String
		Public 金融機関名 As String
		Public 支店名 As String
		Public 氏名 As String
		Public カナ氏名 As String
		Public カナ氏名2 As String
		Public 給付額計 As Long
		Public 支給方法 As String
		Public 口座種目 As String
		Public 口座番号 As String
		Public 口座情報登録日 As Date
		Public 振込み日 As Date
		Public 住所 As String
	End Structure
	'--------------------------------------------------------------------------------------------------------------------
	Private Sub frm支給状況印刷_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim strCaption As String = String.Empty
		' The caption prefix comes from the current mode, so both household and foreign-registrant
		' labels change with it.
		strCaption = ModeDocumentText
		chk2_1.Text = strCaption & "（世帯）"
		chk2_2.Text = strCaption & "（外国人登録者）"
		With Me
			' The sub-options start disabled; chk1_1_CheckedChanged enables them only while chk1_1
			' is checked.
			.chk1_1_1.Enabled = False
			.chk1_1_2.Enabled = False
			.chk1_1_3.Enabled = False
			.chk1_1_4.Enabled = False
			.chk3_1.Enabled = False
			.chk3_2.Enabled = False
		End With
		受付場所情報取得()
		' Index 0 is the "全庁分" entry, which 受付場所情報取得 adds before running the query, so this
		' selection exists even when extraction returns False.
		cmb受付場所.SelectedIndex = 0
		' Both ends of the range default to today, written in Japanese era form by the "gy年M月d日"
		' pattern.
		txt日付開始.Text = C日付.和暦変換(Now, "gy年M月d日")
		txt日付終了.Text = C日付.和暦変換(Now, "gy年M月d日")
	End Sub
	'--------------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' 受付場所情報取得
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Private Function 受付場所情報取得() As Boolean
		Dim RtnData As Boolean
		Dim W_Count As Integer
		Dim Data As ADODB.Recordset = Nothing
		RtnData = False
		Dim strSQL As String = ""
		strSQL = strSQL & "SELECT"
		strSQL = strSQL & " キー１"
		strSQL = strSQL & ",翻訳１"
		strSQL = strSQL & " FROM"
		strSQL = strSQL & " v項目名_受付場所"
		strSQL = strSQL & " ORDER BY キー１"
		' RtnData records whether extraction succeeded; on False no rows are added, and the combo
		' and arrays hold only the all-office entry.
		RtnData = データ抽出(strSQL, Data, 60)
		'配列に必要数の要素を追加する
		ReDim d受付場所名(0)
		ReDim d受付場所コード(0)
		cmb受付場所.Items.Add("全庁分")
		d受付場所コード(0) = "00"
		d受付場所名(0) = "全庁分"
		If RtnData = True Then
			With Data
				Do Until .EOF
					' Each row grows both arrays by one; the first row lands at index 1 and the
					' second at 2, matching the combo item position.
					W_Count = UBound(d受付場所名) + 1
					ReDim Preserve d受付場所名(W_Count)
					ReDim Preserve d受付場所コード(W_Count)
					cmb受付場所.Items.Add(CDB.NullToSpace(.Fields("翻訳１").Value).ToString)
					d受付場所コード(W_Count) = CDB.NullToSpace(.Fields("キー１").Value).ToString
					d受付場所名(W_Count) = CDB.NullToSpace(.Fields("翻訳１").Value).ToString
					.MoveNext()
				Loop
				' The recordset is closed only on the success path, after the last row has been
				' read.
				.Close()
			End With
		End If
		受付場所情報取得 = RtnData
	End Function
	'--------------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' チェックボックスの変化イベント
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub chk1_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk1_1.CheckedChanged
		'チェックボックスの値と連動する
		With Me
			.chk1_1_1.Enabled = chk1_1.Checked
			.chk1_1_2.Enabled = chk1_1.Checked
			.chk1_1_3.Enabled = chk1_1.Checked
			.chk1_1_4.Enabled = chk1_1.Checked
			' chk3_1 and chk3_2 follow the same checkbox as the four chk1_1_x options.
			.chk3_1.Enabled = chk1_1.Checked
			.chk3_2.Enabled = chk1_1.Checked
		End With
	End Sub
	'--------------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' 政令処理及び基金処理の画像をセットする
	''' </summary>
	''' <remarks></remarks>
	Protected Overrides Sub SetModeImage()
		'モードに応じた画像をセット
		Dim strMode As ColorModeIndex = Me.ColorMode

		' Each button image is picked by the form's ColorMode index, so the buttons are restyled
		' together when the mode changes.
		cmdカレンダー開始.BackgroundImage = IMAGE_COMMON_BUTTON_BACK(strMode)
		cmdカレンダー終了.BackgroundImage = IMAGE_COMMON_BUTTON_BACK(strMode)
		cmdPrint.BackgroundImage = IMAGE_OPERATE_BUTTON_BACK(strMode)
		cmdPreview.BackgroundImage = IMAGE_OPERATE_BUTTON_BACK(strMode)
		cmdSave.BackgroundImage = IMAGE_OPERATE_BUTTON_BACK(strMode)
		cmd戻る.BackgroundImage = IMAGE_OPERATE_BUTTON_BACK(strMode)
	End Sub
	'--------------------------------------------------------------------------------------------------------------------
	''' <summary>
	''' ラジオボタンの変化イベント
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub optType2_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optType2_3.CheckedChanged
		' While optType2_3 is selected, chk1_1_1 is cleared and locked. Otherwise its availability
		' goes back to following chk1_1.
		If optType2_3.Checked Then
			chk1_1_1.Checked = False
			chk1_1_1.Enabled = False
		Else
			chk1_1_1.Enabled = chk1_1.Checked
		End If
	End Sub
	'--------------------------------------------------------------------------------------------------------------------
End Class
