' Reads relationship key codes whose 属性２ is '2' from the database into the array d続柄コード, sorted by
' キー１. 続柄コード情報取得 builds the SQL and hands it to データ抽出, which runs it through the shared gobjDB
' object and returns success.
Imports ADODB
Partial Public Class frm申請書印刷
    Inherits frm受付系画面ベース

    '変数↓-------------------------------------------

    'RecordSet作成関数↓-------------------------------------------
    Private Function データ抽出(ByVal strSql As String, ByRef objRecordSet As ADODB.Recordset, Optional ByVal intCommandTimeout As Integer = 30) As Boolean
        Dim objDB As PremiumKanri.CDB
        データ抽出 = False
        objDB = gobjDB 'ソケット
        データ抽出 = objDB.RsSelect(strSql, objRecordSet, intCommandTimeout) 'レコードセット取得
        ' On failure the DB object's error text is kept in mstrエラー内容 for the caller, and False is
        ' returned.
        If データ抽出 = False Then mstrエラー内容 = objDB.エラー内容 'エラー処理
        objDB = Nothing 'ソケット廃棄
    End Function

    Private Function 続柄コード情報取得() As Boolean
        '変数宣言------------------------------------
        Dim rs As ADODB.Recordset = Nothing
        Dim intArrayIndex As Integer
        '初期値設定----------------------------------
        続柄コード情報取得 = False
        Dim strSql As String = ""
        'データ抽出----------------------------------
        strSql += "SELECT"                  'SELECT文開始
        strSql += " キー１"
        strSql += " FROM"
        strSql += " v項目名_続柄"
        strSql += " WHERE 属性２ = '2'"
        strSql += " ORDER BY キー１"
        続柄コード情報取得 = データ抽出(strSql, rs)
        'データ配列化且つ、キーコード化-------------
        ReDim d続柄コード(-1)
        ' The array was just reset to empty, so a failed query leaves it empty.
        If 続柄コード情報取得 = True Then
            Do Until rs.EOF = True
                ' An empty array has upper bound -1, so the first row lands at index 0, the second
                ' at 1.
                intArrayIndex = UBound(d続柄コード) + 1
                ReDim Preserve d続柄コード(intArrayIndex)
                d続柄コード(intArrayIndex) = gobjDBRelate.GetDBString(rs.Fields("キー１").Value)
                rs.MoveNext()
            Loop
            ' The recordset is closed only on this success path, after every row is read.
            rs.Close()
        End If
    End Function

    '関数↑-------------------------------------------

End Class
