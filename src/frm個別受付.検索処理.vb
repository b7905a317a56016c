' Holds one benefit application and its household members in protected fields, finds persons for
' it, and shows the loaded data on the form. The two search entry points both hand off to
' doSearch_ActionKeywordSearch. It first counts matching rows, then reads at most 100 of them into
' SearchListData and returns SearchDataExtract's text, or Nothing on any error or refusal.
' doSearch_ShowData writes the application fields to the header controls, then builds the family
' grid, the progress view and the date history, and finally shows member 0. The per-member arrays
' are parallel and indexed 0 to m世帯人数I - 1, so each must hold at least that many elements.
Imports Microsoft.Office.Interop

Partial Public Class frm個別受付
	Inherits PremiumKanri.frm受付系画面ベース

	Private Const cExcelNameFamilyCodeLength As Integer = 11	'Excel出力時の世帯番号の桁数

#Region "フォームに対応する物件"
	''' <summary>
	''' Used by DoSearch_SetControl as the default accept date when no receipt date has been
	''' recorded.
	''' </summary>
	Protected mServerNow As Date					'サーバー時間
#End Region

#Region "給付申請情報"
	Protected mバーコードS As String				'申請書バーコード
	Protected m世帯人数I As Integer					'世帯人数
	Protected m受付場所S As String					'受付場所
	Protected m受付端末S As String					'受付端末
	Protected m進捗状況I As ProgressCode			'最新進捗状況
	''' <summary>
	''' Throughout this class Date.MinValue means "not recorded"; the display code skips such dates
	''' instead of showing them.
	''' </summary>
	Protected m発送日D As Date						'支給通知書発送日
	Protected m返戻日D As Date						'返戻データ取込日
	Protected m返戻理由S As String					'返戻理由
	Protected m再発送日D As Date					'再発送依頼日
	Protected m受付日D As Date						'申請書受付日
	Protected m口座情報登録日D As Date				'口座情報登録日
	Protected m審査日D As Date						'審査結果入力日
	Protected m審査結果I As InspectResultCode		'審査結果
	Protected m不備理由S As String					'不備理由
	Protected m不備理由表記S As String				'不備理由(表記)
	Protected m審査中設定日D As Date				'審査中設定日
	Protected m支給通知書発送日D As Date			'支給通知書発送日
	Protected m振込み予定日D As Date				'振込み予定日
	Protected m振込み日D As Date					'振込み日
	Protected m振込み結果I As TransferResultCode	'振込み結果
	Protected m振込み障害理由S As String			'障害理由
	Protected m辞退日D As Date						'辞退日
	Protected m返金日D As Date						'返金日
	Protected m返金理由S As String					'返金理由
	Protected m申請勧奨不達B As Boolean				'申請勧奨不達
	Protected m返金依頼書発送日D As Date				'返金依頼書発送日
	Protected m返金受領書発送日D As Date				'返金受領書発送日
	''' <summary>
	''' Shown as a count with "回" when positive; zero or negative leaves the label blank.
	''' </summary>
	Protected m再送付番号I As Integer 				'再送付番号
	Protected m返金対象登録日D As Date				'返金対象登録日
	Protected m返金口座登録日D As Date				'返金口座登録日
	Protected m返金データ作成日D As Date			'返金データ作成日
	Protected m応援券発送日D As Date				'応援券発送日
	Protected m組戻し理由S As String				'組戻し理由
	Protected m前年度バーコードS As String			'前年度バーコード
	''' <summary>
	''' Kept as a String and compared with String.Empty; in VB a Nothing value also counts as empty,
	''' so both show the "none" placeholder.
	''' </summary>
	Protected m送付番号L As String 				'去年度送付／保留
#End Region

#Region "個人情報"
	''' <summary>
	''' Every per-member array shares one index: element i of each array describes the same
	''' household member and the same family grid row.
	''' </summary>
	Protected m個人番号L() As Long							'個人番号
	Protected m漢字氏名S() As String						'漢字氏名
	Protected mカナ氏名S() As String						'カナ氏名
	Protected m性別S() As String							'性別
	Protected m生年月日D() As Date							'生年月日
	Protected m年齢I() As Integer							'年齢
	Protected m続柄名S() As String							'続柄名
	Protected m住民区分S() As String						'住民区分
	Protected m消除事由S() As String						'消除事由
	Protected m給付額I() As Integer						'給付額
	Protected mDVB() As Boolean 							'ＤＶフラグ
	Protected m代理人氏名S() As String						'代理人
	''' <summary>
	''' Each element is an ArrayList of ComboItemAttribute that becomes that member's combo box
	''' choices in grid column 11.
	''' </summary>
	Protected m加算対象項目() As ArrayList					'加算対象項目

	'子供連番毎の前年支払一覧対象の有無
	Protected mS前年支払一覧B() As Boolean
#End Region

#Region "フラグ設定"
	''' <summary>
	''' Together with m給付額I and mE個人不支給B, this decides whether a member's grid row is drawn black or
	''' red.
	''' </summary>
	Protected mE給付辞退B() As Boolean						'給付辞退するか否か
	Protected mE個人不支給B() As Boolean					'子ども連番別不支給
#End Region

	''' <summary>
	''' Element 7 is enabled by DoSearch_SetControl under a stricter rule than the accept button.
	''' </summary>
	Protected objFunction() As FunctionObject

#Region "画面状態"

#End Region

#Region "定数"
	'受付情報割り当てビュー－配色用定数
	Private COLOR_CLASSIFICATION() As Color

#End Region

	''' <summary>
	''' Attached to every family grid row as it is built.
	''' </summary>
	Private mContextMenu As System.Windows.Forms.ContextMenuStrip  'コンテキストメニュー

#Region "コントロール"
	''' <summary>
	''' Rows 0 to 17 hold the history dates in a fixed order, so the grid needs at least 18 rows.
	''' </summary>
	Friend WithEvents dgvProgressDate As System.Windows.Forms.DataGridView
#End Region

#Region "検索処理"
	''' <summary>
	''' [個人情報検索]
	''' </summary>
	''' <param name="strPersonKana">カナ氏名</param>
	''' <param name="strPersonName">漢字氏名</param>
	''' <param name="strPersonBD">生年月日</param>
	''' <param name="lngPersonNumber">個人番号</param>
	''' <returns>検索メッセージ</returns>
	''' <remarks></remarks>
	Private Function doSearch_ActionKeywordSearch(ByRef strPersonKana As String, ByRef strPersonName As String, ByRef strPersonBD As String, ByRef lngPersonNumber As Long) As String
		Dim fncName As String = "doSearch_ActionKeywordSearch"

		Dim strQueryTran As String						'検索用クエリー文
		Dim strQueryWhere As String						'検索クエリー条件部文

		Dim strQuery As String							'実行クエリー文
		Dim rsTran As ADODB.Recordset					'検索用データ取得用Recordset
		Dim rsList As ADODB.Recordset					'一覧表示用データ取得用Recordset
		Dim intCnt As Integer							'レコード件数
		Dim bolOK As Boolean							'処理結果

		Dim strKanaName As String						'カナ検索用文字列
		Dim strKanjiName As String						'漢字検索用文字列

		Dim aryActionKeyword() As SearchListData		'検索結果一覧

		'初期化
		strQueryTran = "SELECT Count(*)AS[件数]"
		' The count query and the list query share this FROM/WHERE fragment, so both see the same
		' rows. The LEFT JOIN keeps persons whose gender code has no display name. Rows are
		' limited to the current system mode and to a state flag below 90.
		strQueryWhere = " FROM (" &
		  TableAccept("定額給付情報") & " d" &
		  " INNER JOIN " & TableRecipient("個人情報") & " p ON d.[世帯コード]=p.[世帯コード])" &
		  " LEFT JOIN " & TableAccept("v項目名_性別") & " v1 ON p.[性別]=v1.[キー１]" &
		  " WHERE d.[種別コード]=" & mdlメイン.gSystemMode.ToString &
		  " AND d.[状態フラグ]<" & (90).ToString

		strQueryWhere &= " AND " & GetSqlWhereFamilyPerson(Long.MinValue, "p.")

		' Long.MinValue means no personal number was given; doSearch_SearchPersonName passes it to
		' skip this filter.
		If lngPersonNumber <> Long.MinValue Then
			strQueryWhere &=
			  " AND p.[個人番号]=" & lngPersonNumber.ToString
		End If

		If Not String.IsNullOrEmpty(strPersonKana) Then
			' The returned value is appended right after LIKE, so it has to be a complete quoted
			' SQL literal.
			strKanaName = GetSQLOutWild(strPersonKana, 0)
			' When alias search is on, either the registered name or the alias column may match;
			' the parentheses keep the OR inside the AND chain.
			If IsUseSearchTrivialName Then
				'Ticket#6440
				strQueryWhere &=
				  " AND(p.[カナ氏名] LIKE " & strKanaName &
				  " OR p.[通称名カナ] LIKE " & strKanaName & ")"
			Else
				strQueryWhere &=
				  " AND p.[カナ氏名] LIKE " & strKanaName
			End If
		End If
		If Not String.IsNullOrEmpty(strPersonName) Then
			strKanjiName = GetSQLOutWild(strPersonName, 0)
			If IsUseSearchTrivialName Then
				'Ticket#6440
				'通称名検索対応
				strQueryWhere &=
				  " AND(p.[漢字氏名] LIKE " & strKanjiName &
				  " OR p.[通称名漢字] LIKE " & strKanjiName & ")"
			Else
				strQueryWhere &=
				  " AND p.[漢字氏名] LIKE " & strKanjiName
			End If
		End If
		If Not String.IsNullOrEmpty(strPersonBD) Then
			'生年月日
			Select Case strPersonBD.Length
				' The length of the birth-date text picks the precision. "1985" becomes LIKE
				' '1985____' (any four more characters), "198503" becomes '198503__', and eight
				' characters need an exact match. Any other length adds no birth-date condition.
				' Single quotes are doubled so the literal stays closed.
				Case 4
					'年
					strQueryWhere &=
					  " AND p.[生年月日] LIKE '" & strPersonBD.Replace("'", "''") & "____'"
				Case 6
					'年月
					strQueryWhere &=
					  " AND p.[生年月日] LIKE '" & strPersonBD.Replace("'", "''") & "__'"
				Case 8
					'年月日
					strQueryWhere &=
					  " AND p.[生年月日]='" & strPersonBD.Replace("'", "''") & "'"
			End Select
		End If

		strQueryTran &= strQueryWhere & ";"

		rsTran = Nothing
		' Any database failure here returns Nothing, which callers treat as "no result".
		If gobjDB.RsSelect(strQueryTran, rsTran, 60) = False Then
			'DB検索エラー
			ShowErrorMessageDB("検索準備中にエラーが発生しました。", gobjDB.エラー内容)
			rsTran = Nothing
			Return Nothing
		End If
		bolOK = True
		intCnt = 0
		Try
			If rsTran.EOF = False Then
				intCnt = GetDBInteger(rsTran.Fields("件数").Value)
			End If
			' Zero matches stops with a message. More than 100 is refused, so exactly 100 still
			' goes ahead and at most 100 rows are ever loaded.
			If intCnt < 1 Then
				ShowErrorMessageCommon("該当する情報がありません。", Me.Text)
				bolOK = False
				Exit Try
			End If
			If intCnt > 100 Then
				ShowErrorMessageCommon("該当する情報が " & (100).ToString & "件以上存在します。" & vbCrLf & "検索条件を確認してください。", Me.Text)
				bolOK = False
			End If
		Catch exp As Exception
			'DB検索準備エラー
			ShowErrorMessageDB("検索準備中にエラーが発生しました。", exp.Message)
			bolOK = False
		Finally
			' The Finally closes the count recordset on every path, including Exit Try and
			' exceptions.
			rsTran.Close()
			rsTran = Nothing
		End Try
		If bolOK = False Then
			Return Nothing
		End If

		'初期化
		strQuery =
		  "SELECT d.[バーコード]AS[給付情報バーコード]," &
		  "p.*," &
		  "v1.[翻訳１]AS[性別S]," &
		  GetSqlFieldCharToDate("p.[生年月日]") & "AS[生年月日D]," &
		  "d.[支給番号]"
		' Reusing the same WHERE fragment makes the listed rows the set that was just counted.
		strQuery &= strQueryWhere
		'ソート
		If Not String.IsNullOrEmpty(strPersonKana) Then
			strQuery &= " ORDER BY p.[カナ氏名]ASC,p.[漢字氏名]ASC,p.[生年月日]ASC"
		ElseIf Not String.IsNullOrEmpty(strPersonName) Then
			strQuery &= " ORDER BY p.[漢字氏名]ASC,p.[カナ氏名]ASC,p.[生年月日]ASC"
		Else
			strQuery &= " ORDER BY p.[生年月日]ASC,p.[カナ氏名]ASC,p.[漢字氏名]ASC"
		End If
		strQuery &= ";"

		rsList = Nothing
		If gobjDB.RsSelect(strQuery, rsList, 60) = False Then
			'DB検索エラー
			ShowErrorMessageDB("検索中にエラーが発生しました。", gobjDB.エラー内容)
			rsList = Nothing
			Return Nothing
		End If

		aryActionKeyword = Nothing
		Try
			' The list runs as a separate query from the count, so it is checked again for
			' emptiness.
			If rsList.EOF Then
				ShowErrorMessageCommon("該当する情報がありません。", Me.Text)
				bolOK = False
				Exit Try
			End If

			'検索結果の格納
			ReDim aryActionKeyword(intCnt - 1)
			Dim bolOK2 As Boolean
			For i As Integer = 0 To (intCnt - 1)
				aryActionKeyword(i) = New SearchListData

				'ＤＶならば手動処理へ
				bolOK2 = True
				' For a DV-flagged person, name, kana and birth date are filled only when
				' IsShowPersonDataDV allows it. Barcode, gender and payment number are always
				' filled.
				If GetDBString(rsList.Fields("ＤＶフラグ").Value) = "1" Then
					bolOK2 = IsShowPersonDataDV
				End If

				'バーコード
				aryActionKeyword(i).バーコードS = GetDBString(rsList.Fields("給付情報バーコード").Value)

				If bolOK2 Then
					aryActionKeyword(i).漢字氏名S = GetDBString(rsList.Fields("漢字氏名").Value)
					aryActionKeyword(i).カナ氏名S = GetDBString(rsList.Fields("カナ氏名").Value)
					aryActionKeyword(i).生年月日D = GetDBDate(rsList.Fields("生年月日D").Value)
					aryActionKeyword(i).生年月日表記S = GetSearchFormatBD(aryActionKeyword(i).生年月日D)
				End If
				aryActionKeyword(i).性別S = GetDBString(rsList.Fields("性別").Value)
				aryActionKeyword(i).性別表記S = GetDBString(rsList.Fields("性別S").Value)
				' Zero-pads the payment number to the barcode's length. For example, a
				' 12-character barcode and number 345 give "000000000345"; a longer number is not
				' cut.
				aryActionKeyword(i).支給番号S =
				  GetDBLong(rsList.Fields("支給番号").Value).ToString.PadLeft(aryActionKeyword(i).バーコードS.Length, "0"c)
				rsList.MoveNext()
			Next

		Catch exp As Exception
			'DB検索エラー
			ShowErrorMessageDB("検索中にエラーが発生しました。", exp.Message)
			bolOK = False
		Finally
			rsList.Close()
			rsList = Nothing
		End Try
		If bolOK = False Then
			Return Nothing
		End If

		'検索データを表示用に整形
		strQuery = SearchDataExtract(aryActionKeyword)

		Return strQuery
	End Function

	''' <summary>
	''' Searches by personal number alone; the name and date arguments are Nothing, so those
	''' conditions are skipped.
	''' </summary>
	Private Function doSearch_SearchParameter(ByRef lngPersonNumber As Long) As String
		Dim strKanaName As String = Nothing
		Dim strKanjiName As String = Nothing
		Dim strPersonBD As String = Nothing
		Return doSearch_ActionKeywordSearch(strKanaName, strKanjiName, strPersonBD, lngPersonNumber)
	End Function

	''' <summary>
	''' Searches by name and/or birth date; Long.MinValue turns off the personal-number filter.
	''' </summary>
	Private Function doSearch_SearchPersonName(ByRef strPersonKana As String, ByRef strPersonName As String, ByRef strPersonBD As String) As String
		Return doSearch_ActionKeywordSearch(strPersonKana, strPersonName, strPersonBD, Long.MinValue)
	End Function
#End Region

#Region "フォーム表示物件設定"

	''' <summary>
	''' 基本機能設定（画面の内容を表示に合わせるための諸手続きを指定）
	''' </summary>
	''' <remarks></remarks>
	Protected Overridable Sub DoSearch_SetControl()
		'*************************************************************
		'申請書データ参照/入力制御
		If m受付日D = Date.MinValue Then
			' With no receipt date yet, the server's date in Japanese-era format is shown as the
			' default.
			txtAcceptDate.Text = C日付.和暦変換(mServerNow, "gy年M月d日")
		End If
		btnAcceptDate.Enabled = True
		txtAcceptDate.Enabled = True
		' Accepting is allowed for progress 1 to 6, for the declined state, or for a transfer
		' whose result is NG. For example, 振込P with 振込NG gives True, while 振込P with any other
		' result gives False.
		Dim bolAccept As Boolean =
		  (m進捗状況I >= 1 And m進捗状況I <= 6) OrElse m進捗状況I = ProgressCode.辞退P OrElse (m進捗状況I = ProgressCode.振込P And m振込み結果I = TransferResultCode.振込NG)
		btnAccept.Enabled = bolAccept And
		  (Not IsSearchOnly)	'★検索のみはだめ
		' Function 7 also needs progress below 4, so states 4 to 6 enable the accept button but
		' not this function.
		objFunction(7).EnabledNormal = bolAccept And
			(m進捗状況I < 4) And
			(Not IsSearchOnly)	'★検索のみはだめ
	End Sub

	''' <summary>
	''' 基本表示処理（申請書の正しい表示のために必要な手続きを指定）
	''' </summary>
	''' <remarks></remarks>
	Private Sub doSearch_ShowData()
		Dim i As Integer

		' Set before any control is written; this method does not set it back.
		mFormState = FormState.Setting

		txtBarcode.Text = mバーコードS

		If m受付日D <> Date.MinValue Then
			txtAcceptDate.Text = C日付.和暦変換(m受付日D, "gy年M月d日")
		End If
		If Not String.IsNullOrEmpty(m受付場所S) Then
			lblAcceptPlace.Text = m受付場所S
		End If
		If Not String.IsNullOrEmpty(m受付端末S) Then
			lblAcceptTerminal.Text = m受付端末S
		End If
		' Copies whatever the text box holds at this point: the recorded date, or the default that
		' DoSearch_SetControl may have set.
		lblAcceptDate.Text = txtAcceptDate.Text
		'**
		'**	****代理人有無*****
		'**
		Dim flgDeputy As Boolean = False
		' One non-empty deputy name among the members is enough to show the deputy label.
		For i = 0 To m代理人氏名S.Length - 1
			If Not String.IsNullOrEmpty(m代理人氏名S(i)) Then
				flgDeputy = True
				Exit For
			End If
		Next
		lblDeputy.Visible = flgDeputy
		showBackInfoData()

		'理由
		If cmbReason.Items.Count > 0 Then
			'デフォルトは最初の項目
			cmbReason.SelectedIndex = 0
			Dim strReason As String = Nothing
			If cmbReason.Tag IsNot Nothing Then
				' The combo's Tag picks which stored reason to preselect: 2 return, 5 defect, 8
				' transfer failure, 10 refund. Any other tag keeps item 0. The search starts at 1
				' because item 0 is already the default.
				Select Case CType(cmbReason.Tag, Integer)
					Case 2
						strReason = m返戻理由S
					Case 5
						strReason = m不備理由S
					Case 8
						strReason = m振込み障害理由S
					Case 10
						strReason = m返金理由S
					Case Else
				End Select
			End If
			If Not String.IsNullOrEmpty(strReason) Then
				For i = 1 To cmbReason.Items.Count - 1
					If CType(cmbReason.Items(i), ComboItemString).Code.Equals(strReason) Then
						cmbReason.SelectedIndex = i
						Exit For
					End If
				Next
			End If
		End If

		cmbReason.Enabled = True

		'組戻し理由
		If cmbAgain.Items.Count > 0 Then
			'デフォルトは空白項目
			cmbAgain.SelectedIndex = -1
			' A Nothing or unmatched reason leaves SelectedIndex at -1, so nothing is selected.
			For i = 0 To cmbAgain.Items.Count - 1
				If CType(cmbAgain.Items(i), ComboItemString).Code.Equals(m組戻し理由S) Then
					cmbAgain.SelectedIndex = i
					Exit For
				End If
			Next
		End If

		cmbAgain.Enabled = True

		'申請勧奨不達有無
		If IsNotReachEdit Then
			chkNotReach.Visible = True
			chkNotReach.Checked = m申請勧奨不達B
		Else
			lblNotReach.Visible = m申請勧奨不達B
		End If

		chkNotReach.Enabled = True

		'****再発送依頼済回数****
		If m再送付番号I > 0 Then
			lblReprintCount.Text = m再送付番号I.ToString & "回"
		Else
			lblReprintCount.Text = String.Empty
		End If

		'***過誤調整状態
		If m審査結果I = InspectResultCode.審査NG Then
			lblProgressInfo.Text = m不備理由表記S
		End If

		'******前年度分給付額
		showPaySum()

		'****前年度バーコード****
		lblLastBarcord.Text = m前年度バーコードS
		'****去年度送付先****
		If m送付番号L <> String.Empty Then
			lblSendNo.ForeColor = lblLastBarcord.ForeColor
			lblSendNo.Text = m送付番号L.ToString
		Else
			lblSendNo.ForeColor = lblHasLastPayment.ForeColor
			lblSendNo.Text = TEXT_APPLY_ATTRIBUTE_SEND_NO_NONE
		End If

		'****家族情報リスト****
		doSearch_ShowDataListFamilyInfo()

		'処理状況の表示
		doSearch_ShowDataProgressView()

		'経緯の表示
		doSearch_ShowDataProgressDateView()

		' Runs after the grids are built so member 0's details are shown.
		showPersonData(0)	'Ticket#5463
	End Sub
	''' <summary>
	''' Rebuilds the family grid with one row per member. Column positions are fixed: 0 marks, 1
	''' kanji, 2 relation, 3 gender, 4 age, 5 birth date, 6 amount, 7 personal number, 8 removal
	''' reason, 9 kana, 10 resident class, 11 combo.
	''' </summary>
	Private Sub doSearch_ShowDataListFamilyInfo()

		'一度クリア
		dgvFamilyInfo.Rows.Clear()
		' Clearing first and then setting RowCount ensures no rows from a previous application
		' remain.
		dgvFamilyInfo.RowCount = m世帯人数I

		Dim bolOK As Boolean
		For i As Integer = 0 To m世帯人数I - 1
			bolOK = True
			' A DV member's kanji, kana and birth date are hidden unless IsShowPersonDataDV is
			' True; the other columns are still filled.
			If mDVB(i) Then
				'ＤＶならば手動処理へ
				bolOK = IsShowPersonDataDV
			End If
			'連番
			Dim rowidx As Integer = i
			dgvFamilyInfo.Rows(rowidx).Tag = True

			Dim strVal As String = String.Empty
			' Column 0 joins both marks, so a member with both flags gets "★" followed by the DV
			' text.
			If mS前年支払一覧B(i) Then
				strVal = "★"
			End If
			If mDVB(i) Then
				strVal &= TEXT_PERSON_ATTRIBUTE_DV
			End If
			dgvFamilyInfo(0, rowidx) = CreateCellTextBox(strVal)
			If bolOK Then
				dgvFamilyInfo(1, rowidx) = CreateCellTextBox(m漢字氏名S(i))
				dgvFamilyInfo(9, rowidx) = CreateCellTextBox(mカナ氏名S(i))								'カナ氏名
				dgvFamilyInfo(5, rowidx) = CreateCellTextBox(GetSearchFormatBD(m生年月日D(i)))	'生年月日
			End If
			' A negative age leaves the age cell empty.
			If m年齢I(i) >= 0 Then
				dgvFamilyInfo(4, rowidx) = CreateCellTextBox(m年齢I(i).ToString)					'年齢
			End If
			dgvFamilyInfo(2, rowidx) = CreateCellTextBox(m続柄名S(i))					'続柄名
			dgvFamilyInfo(3, rowidx) = CreateCellTextBox(m性別S(i))						'性別
			dgvFamilyInfo(8, rowidx) = CreateCellTextBox(m消除事由S(i))					'消除事由
			Dim Y As Integer = 0
			'****世帯区分****
			If String.IsNullOrEmpty(m住民区分S(i)) Then
				'文字列がないかブランクなら無(0)に
				Y = 0
			Else
				'文字列の数値への変換にトライ
				If Not Integer.TryParse(m住民区分S(i), Y) Then
					'文字列から数値に変換できなかった場合は「住民(1)」にしておく
					Y = 1
				Else
					'変換できたが、そのコードに[個人属性]が割り当てられていない場合も『住民』にしておく
					If String.IsNullOrEmpty([Enum].GetName(GetType(PersonClassificationKind), Y)) Then
						'変換できたが、そのコードに[個人属性]が割り当てられていない場合
						Y = 1
					End If
				End If
			End If
			' Y comes from the resident class text. Empty gives 0, non-numeric gives 1, and a
			' number with no PersonClassificationKind name also gives 1; for example, "7" with no
			' member 7 becomes 1. Class 0 uses color 0 and every other class uses color 1.
			Select Case Y
				Case 0
					dgvFamilyInfo(10, rowidx) = CreateCellTextBox([Enum].GetName(GetType(PersonClassificationKind), Y), COLOR_CLASSIFICATION(0))
				Case Else
					dgvFamilyInfo(10, rowidx) = CreateCellTextBox([Enum].GetName(GetType(PersonClassificationKind), Y), COLOR_CLASSIFICATION(1))
			End Select
			dgvFamilyInfo(6, rowidx) = CreateCellTextBox(GetAmountMoneyText(m給付額I(i), mE給付辞退B(i), mE個人不支給B(i)))	'給付額
			' Zero-pads to 10 digits, for example 12345 becomes "0000012345".
			dgvFamilyInfo(7, rowidx) = CreateCellTextBox(m個人番号L(i).ToString.PadLeft(10, "0"c))							'個人番号
			'加算対象項目の選択肢
			Dim aryComboItem(m加算対象項目(i).Count - 1) As ComboItemString		'加算対象項目の選択肢
			Dim cia As ComboItemAttribute
			' An empty ArrayList makes a zero-length array (upper bound -1), so the combo has no
			' choices.
			For j As Integer = 0 To m加算対象項目(i).Count - 1
				cia = CType(m加算対象項目(i).Item(j), ComboItemAttribute)
				aryComboItem(j) = New ComboItemString(cia.Display, cia.Code)
			Next
			dgvFamilyInfo(11, rowidx) = CreateCellComboBox(aryComboItem, lblDV.ForeColor)					'加算対象項目
			For j As Integer = 0 To dgvFamilyInfo.ColumnCount - 1
				' Only combo box cells stay editable; every other cell in the row is read-only.
				dgvFamilyInfo(j, rowidx).ReadOnly = (Not TypeOf dgvFamilyInfo(j, rowidx) Is DataGridViewComboBoxCell)
			Next

			' A row is black only when the amount is positive and the member has neither declined
			' nor been marked unpaid; a zero amount also turns it red.
			If m給付額I(i) > 0 AndAlso mE給付辞退B(i) = False AndAlso mE個人不支給B(i) = False Then
				dgvFamilyInfo.Rows(i).DefaultCellStyle.ForeColor = Color.Black
				dgvFamilyInfo.Rows(i).DefaultCellStyle.SelectionForeColor = Color.Black
			Else
				dgvFamilyInfo.Rows(i).DefaultCellStyle.ForeColor = Color.Red
				dgvFamilyInfo.Rows(i).DefaultCellStyle.SelectionForeColor = Color.Red
			End If
			'グリッドの各行にコンテキストメニューをセットする。
			dgvFamilyInfo.Rows(i).ContextMenuStrip = mContextMenu
		Next i

		'先頭行をアクティブ状態にする。
		If m世帯人数I > 0 Then
			' Guarded by the member count, since row 0 does not exist for an empty household.
			dgvFamilyInfo.Rows(0).Selected = True
			dgvFamilyInfo.FirstDisplayedScrollingRowIndex = 0
			dgvFamilyInfo.FirstDisplayedScrollingColumnIndex = 0
		End If

		dgvFamilyInfo.Refresh()

	End Sub

	Private Sub doSearch_ShowDataProgressDateView()

		' Scrolls the history grid back to its first row.
		dgvProgressDate.FirstDisplayedCell = dgvProgressDate.Rows(0).Cells(0)
		' Each row index stands for one fixed date field; a Date.MinValue date leaves its cell
		' unwritten.
		If m発送日D <> Date.MinValue Then dgvProgressDate.Rows(0).Cells(0).Value = m発送日D
		If m返戻日D <> Date.MinValue Then dgvProgressDate.Rows(1).Cells(0).Value = m返戻日D
		If m再発送日D <> Date.MinValue Then dgvProgressDate.Rows(2).Cells(0).Value = m再発送日D
		If m受付日D <> Date.MinValue Then dgvProgressDate.Rows(3).Cells(0).Value = m受付日D
		If m審査日D <> Date.MinValue Then dgvProgressDate.Rows(4).Cells(0).Value = m審査日D
		If m審査中設定日D <> Date.MinValue Then dgvProgressDate.Rows(5).Cells(0).Value = m審査中設定日D
		If m口座情報登録日D <> Date.MinValue Then dgvProgressDate.Rows(6).Cells(0).Value = m口座情報登録日D
		If m支給通知書発送日D <> Date.MinValue Then dgvProgressDate.Rows(7).Cells(0).Value = m支給通知書発送日D
		If m振込み予定日D <> Date.MinValue Then dgvProgressDate.Rows(8).Cells(0).Value = m振込み予定日D
		If m振込み日D <> Date.MinValue Then dgvProgressDate.Rows(9).Cells(0).Value = m振込み日D
		If m辞退日D <> Date.MinValue Then dgvProgressDate.Rows(10).Cells(0).Value = m辞退日D
		If m返金対象登録日D <> Date.MinValue Then dgvProgressDate.Rows(11).Cells(0).Value = m返金対象登録日D
		If m返金依頼書発送日D <> Date.MinValue Then dgvProgressDate.Rows(12).Cells(0).Value = m返金依頼書発送日D
		If m返金口座登録日D <> Date.MinValue Then dgvProgressDate.Rows(13).Cells(0).Value = m返金口座登録日D
		If m返金データ作成日D <> Date.MinValue Then dgvProgressDate.Rows(14).Cells(0).Value = m返金データ作成日D
		If m返金日D <> Date.MinValue Then dgvProgressDate.Rows(15).Cells(0).Value = m返金日D
		If m返金受領書発送日D <> Date.MinValue Then dgvProgressDate.Rows(16).Cells(0).Value = m返金受領書発送日D
		If m応援券発送日D <> Date.MinValue Then dgvProgressDate.Rows(17).Cells(0).Value = m応援券発送日D
		' Clears the current cell so no history cell appears selected.
		dgvProgressDate.CurrentCell = Nothing
	End Sub

#End Region

End Class
