' Looks up one benefit record by barcode, then the bank account and, when memos are enabled, the
' memo for that record's household, copying each column into the form's member fields. A single
' success flag gates every step, so a failed or empty step skips all later lookups. The household
' code read in the first step keys the later two queries. The shown code closes every recordset it
' opened before returning the flag.
Partial Public Class frm個別受付
	Inherits frm受付系画面ベース

#Region "フィールド"
	'画面項目に対応
	'給付情報
#End Region
#Region "プロパティ"
#End Region
#Region "メソッド"
#End Region
#Region "イベント処理"
#End Region
#Region "DB処理(検索)"
	'検索(給付情報取得)
	Private Function doSearch_GetDataFamily(ByRef strBarcode As String) As Boolean
		' Set to False by any failed query, any read error or a missing benefit row; once False,
		' every later lookup is skipped and the flag is the return value.
		Dim bln As Boolean '成功フラグ
		Dim strSQL As String
		' Starting at Nothing lets the closing block at the end tell which recordsets were
		' actually opened.
		Dim rs_給付情報 As ADODB.Recordset = Nothing
		Dim rs_銀行情報 As ADODB.Recordset = Nothing
		Dim rs_メモ情報 As ADODB.Recordset = Nothing

		'給付情報
		'SQL文
		strSQL = "SELECT TOP 1 d.*," & SQL_SERVER_DATE & "AS[サーバー日時]," _
		& "v1.[翻訳１]AS[受付場所S],v2.[翻訳１]AS[不備理由表記]"
		' The first LEFT JOIN is wrapped in parentheses so the second LEFT JOIN applies to its
		' result.
		strSQL &= " FROM (" & TableAccept("定額給付情報") & " d" _
		& " LEFT JOIN " & TableAccept("v項目名_受付場所") & " v1" & " ON d.[受付場所コード]=v1.[キー１])"
		strSQL &= "LEFT JOIN " & TableAccept("v項目名_不備理由") & " v2" & " ON d.[不備理由]=v2.[キー１]"
		strSQL &= " WHERE d.[種別コード]=" & gSystemMode.ToString
		strSQL &= " AND d.[状態フラグ]<" & "90"
		' Doubling each single quote keeps the barcode inside the SQL string literal, so a barcode
		' such as A'1 is sent as 'A''1'.
		strSQL &= " AND d.[バーコード]='" & strBarcode.Replace("'", "''") & "'"
		strSQL &= ";"

		'SQL実行
		bln = gobjDB.RsSelect(strSQL, rs_給付情報, 60) '1分待機
		' Clearing the recordset on failure keeps the closing block from calling Close on it.
		If bln = False Then
			ShowErrorMessageDB("給付情報の検索中にエラーが発生しました。", gobjDB.エラー内容)
			rs_給付情報 = Nothing
		End If

		'データ取得
		If bln = True Then
			Try
				' EOF being False means TOP 1 returned a row; with no row the method reports "not
				' found" and jumps past the bank and memo lookups.
				bln = (rs_給付情報.EOF = False)
				If bln = False Then
					'該当なし
					ShowErrorMessageCommon("該当する給付情報がありません。", Me.Text)
					'読み込まないときはEXIT
					GoTo EXIT_doSearch_Data_LN
				End If

				'データを取得
				mバーコードS = GetDBString(rs_給付情報.Fields("バーコード").Value)
				m国籍区分I = GetDBInteger(rs_給付情報.Fields("国籍区分").Value)
				m世帯コードL = GetDBLong(rs_給付情報.Fields("世帯コード").Value)
				m支給番号L = GetDBLong(rs_給付情報.Fields("支給番号").Value)
				m代表者個人番号L = GetDBLong(rs_給付情報.Fields("代表者番号").Value)
				m受付場所S = GetDBString(rs_給付情報.Fields("受付場所S").Value) 'エイリアスを指定
				m受付端末S = GetDBString(rs_給付情報.Fields("受付端末").Value)
				m進捗状況I = GetDBProgressCode(rs_給付情報.Fields("状態フラグ").Value)
				m発送日D = GetDBDate(rs_給付情報.Fields("発送日").Value)
				m返戻日D = GetDBDate(rs_給付情報.Fields("返戻日").Value)
				m返戻理由S = GetDBString(rs_給付情報.Fields("返戻理由").Value)
				m再発送日D = GetDBDate(rs_給付情報.Fields("再発送日").Value)
				m受付日D = GetDBDate(rs_給付情報.Fields("受付日").Value)
				m口座情報登録日D = GetDBDate(rs_給付情報.Fields("口座情報登録日").Value)
				m審査日D = GetDBDate(rs_給付情報.Fields("審査日").Value)
				m審査日時D = GetDBDate(rs_給付情報.Fields("審査日時").Value)
				m審査結果I = gobjDBRelate.GetDBInspectResultCode(rs_給付情報.Fields("審査結果").Value)
				m不備理由S = GetDBString(rs_給付情報.Fields("不備理由").Value)
				m不備理由表記S = GetDBString(rs_給付情報.Fields("不備理由表記").Value)
				m審査中設定日D = GetDBDate(rs_給付情報.Fields("審査中設定日").Value)
				m支給通知書発送日D = GetDBDate(rs_給付情報.Fields("支給通知書発送日").Value)
				m振込み予定日D = GetDBDate(rs_給付情報.Fields("振込み予定日").Value)
				m振込み日D = GetDBDate(rs_給付情報.Fields("振込み日").Value)
				m振込み結果I = gobjDBRelate.GetDBTransferResultCode(rs_給付情報.Fields("振込み結果").Value)
				m振込み障害理由S = GetDBString(rs_給付情報.Fields("振込み障害理由").Value)
				m辞退日D = GetDBDate(rs_給付情報.Fields("辞退日").Value)
				m返金日D = GetDBDate(rs_給付情報.Fields("返金日").Value)
				m返金理由S = GetDBString(rs_給付情報.Fields("返金理由").Value)
				m給付方法C = GetDBChar(rs_給付情報.Fields("給付方法").Value)
				' True only when the stored character equals the value that gobjDBRelate gives for
				' the not-reached state; any other value, including an empty one, gives False.
				m申請勧奨不達B = (GetDBChar(rs_給付情報.Fields("申請勧奨不達").Value) = gobjDBRelate.GetNotReachDBValue(True))
				m勧奨通知送付日D = GetDBDate(rs_給付情報.Fields("勧奨通知送付日").Value)
				m不備通知送付日D = GetDBDate(rs_給付情報.Fields("不備通知送付日").Value)
				m申請書転送日D = GetDBDate(rs_給付情報.Fields("申請書転送日").Value)
				m勧奨通知転送日D = GetDBDate(rs_給付情報.Fields("勧奨通知転送日").Value)
				m返金依頼書発送日D = GetDBDate(rs_給付情報.Fields("返金依頼書発送日").Value)
				m返金受領書発送日D = GetDBDate(rs_給付情報.Fields("返金受領書発送日").Value)
				m組戻し通知発送日D = GetDBDate(rs_給付情報.Fields("組戻し通知発送日").Value)
				' Negative values are clamped, so a stored -1 becomes 0 while 3 stays 3.
				m再送付番号I = Math.Max(GetDBInteger(rs_給付情報.Fields("再送付番号").Value), 0)
				m返金対象登録日D = GetDBDate(rs_給付情報.Fields("返金対象登録日").Value)
				m返金口座登録日D = GetDBDate(rs_給付情報.Fields("返金口座登録日").Value)
				m返金データ作成日D = GetDBDate(rs_給付情報.Fields("返金データ作成日").Value)
				m応援券発送日D = GetDBDate(rs_給付情報.Fields("応援券発送日").Value)
				m組戻し理由S = GetDBString(rs_給付情報.Fields("組戻し理由").Value)
				m前年度バーコードS = GetDBString(rs_給付情報.Fields("前年度バーコード").Value)
				m給付額計I = GetDBInteger(rs_給付情報.Fields("給付額計").Value)
				m送付番号L = GetDBString(rs_給付情報.Fields("送付番号").Value) '追加 2011.03.07

				'現在時間を取得
				mServerNow = GetDBDate(rs_給付情報.Fields("サーバー日時").Value)

			Catch ex As Exception
				ShowErrorMessageDB("給付情報の検索中にエラーが発生しました。", ex.Message)
				bln = False
			End Try
		End If
' Reached with bln False after the GoTo, so both later lookups are skipped but the recordsets are
' still closed.
EXIT_doSearch_Data_LN:

		'銀行情報検索
		If (bln) Then
			strSQL = "SELECT i.*,b.[銀行名],b.[支店名]"
			strSQL &= " FROM " & TableAccept(bankInfoTableName) & " i"
			' Bank and branch names are joined only for rows whose payment type is '1'; other rows
			' keep their account data with null names. The CASTs let the master's codes match the
			' numeric columns.
			strSQL &= " LEFT JOIN " & TableAccept("銀行マスタ") & " b" _
			& " ON i.[支給方法区分]='1'" _
			& " AND i.[金融機関コード]=CAST(b.[銀行コード] AS smallint)" _
			& " AND i.[支店コード]=CAST(b.[支店コード] AS int)"
			strSQL &= " WHERE [種別コード]=" & gSystemMode.ToString
			strSQL &= " AND [世帯コード]=" & m世帯コードL.ToString
			' A null delete flag counts as not deleted.
			strSQL &= " AND ([削除フラグ]='0' OR [削除フラグ]IS NULL)"
			strSQL &= ";"

			'SQL実行
			bln = gobjDB.RsSelect(strSQL, rs_銀行情報, 60) '1分待機
			If bln = False Then
				ShowErrorMessageDB(bankInfoTableName & "の検索中にエラーが発生しました。", gobjDB.エラー内容)
				rs_銀行情報 = Nothing
			End If
		End If

		'銀行情報取得
		If (bln) Then
			Try
				' With no bank row, mHasBankInfoData and the bank fields keep their earlier values
				' and the search still succeeds.
				If (rs_銀行情報.EOF) = False Then
					'銀行情報取得
					mHasBankInfoData = True

					m支給方法区分C = GetDBChar(rs_銀行情報.Fields("支給方法区分").Value)
					m金融機関区分C = GetDBChar(rs_銀行情報.Fields("金融機関区分").Value)
					m金融機関コードI = GetDBInteger(rs_銀行情報.Fields("金融機関コード").Value)
					m支店コードI = GetDBInteger(rs_銀行情報.Fields("支店コード").Value)
					m金融機関名S = GetDBString(rs_銀行情報.Fields("銀行名").Value)
					m支店名S = GetDBString(rs_銀行情報.Fields("支店名").Value)
					m口座種別C = GetDBChar(rs_銀行情報.Fields("口座種類コード").Value)
					m口座番号I = GetDBInteger(rs_銀行情報.Fields("口座番号").Value)
					m口座名義人カナS = GetDBString(rs_銀行情報.Fields("口座名義人カナ").Value)

				End If

			Catch ex As Exception
				ShowErrorMessageDB(bankInfoTableName & "の検索中にエラーが発生しました。", ex.Message)
				bln = False
			End Try
		End If
		'続いてメモ(ない人もいる)


		If (bln) And mUseableMemo Then
			'SQL文
			strSQL = "SELECT * FROM " & TableMemo("メモ情報")
			' No TOP or ORDER BY, so when several memos exist the row read below is simply the
			' first one returned.
			strSQL &= " WHERE [種別コード]=" & gSystemMode.ToString
			strSQL &= " AND [世帯コード]=" & m世帯コードL.ToString

			'SQL実行
			bln = gobjDB.RsSelect(strSQL, rs_メモ情報, 60) '1分待機
			If bln = False Then
				ShowErrorMessageDB("メモ情報の検索中にエラーが発生しました。", gobjDB.エラー内容)
				rs_メモ情報 = Nothing
			End If
		End If

		'データ取得
		If (bln) And mUseableMemo Then
			Try
				' A household without a memo leaves mメモS unchanged and does not fail the search.
				If (rs_メモ情報.EOF) = False Then
					mメモS = GetDBString(rs_メモ情報.Fields("メモ").Value)
				End If

			Catch ex As Exception
				ShowErrorMessageDB("メモ情報の検索中にエラーが発生しました。", ex.Message)
				bln = False
			End Try
		End If

		'クローズ
		If (rs_給付情報 Is Nothing) = False Then
			rs_給付情報.Close()
			rs_給付情報 = Nothing
		End If
		If (rs_銀行情報 Is Nothing) = False Then
			rs_銀行情報.Close()
			rs_銀行情報 = Nothing
		End If
		If (rs_メモ情報 Is Nothing) = False Then
			rs_メモ情報.Close()
			rs_メモ情報 = Nothing
		End If

		' True only when the benefit row was found and every lookup that ran succeeded.
		Return bln
	End Function
#End Region
#Region "DB処理(更新)"
#End Region
#Region "Other Function"

#End Region
End Class
