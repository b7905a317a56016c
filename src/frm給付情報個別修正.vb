''' <summary>
''' 給付情報個別修正画面。バーコードで指定した一世帯の給付情報を計算し直します。
''' </summary>
Public Class frm給付情報個別修正
    Inherits frm給付情報全更新

    Friend txtBarcode As New TextBox With {.Width = 160}
    ''' <summary>
    ''' Four one-element lists (nationality, household, representative number, state) are filled by
    ''' 入力確認 and read by 更新, so 更新 relies on a successful check just before it.
    ''' </summary>
    Private m対象 As ArrayList()

    Public Sub New()
        Me.Text = "給付情報個別修正"
        pnl条件.Controls.AddRange(New Control() {New Label With {.Text = "バーコード", .AutoSize = True}, txtBarcode})
    End Sub

    Protected Overrides Function 入力確認() As Boolean
        Dim rs As ADODB.Recordset = Nothing
        ' Only a record of the current type code whose state flag is under 90 matches the trimmed
        ' barcode.
        If Not gobjDB.RsSelect("SELECT [国籍区分],[世帯コード],[代表者番号],[状態フラグ] FROM " & TableAccept("定額給付情報") &
                               " WHERE [種別コード]=? AND [状態フラグ]<90 AND [バーコード]=?;", rs, 60, gSystemMode, txtBarcode.Text.Trim) Then
            ShowErrorMessageDB("給付情報の検索中にエラーが発生しました。", gobjDB.エラー内容)
            Return False
        End If
        ' An unknown barcode stops the run with a message and leaves m対象 unchanged.
        If rs.EOF Then
            ShowErrorMessageInput("該当する給付情報がありません。" & vbCrLf & "バーコード：" & txtBarcode.Text.Trim)
            Return False
        End If
        ' The current state and representative are kept as found, so only the recalculation itself
        ' changes the record unless the representative option is checked.
        m対象 = {New ArrayList From {GetDBInteger(rs.Fields("国籍区分").Value)}, New ArrayList From {GetDBLong(rs.Fields("世帯コード").Value)},
                 New ArrayList From {GetDBLong(rs.Fields("代表者番号").Value)}, New ArrayList From {GetDBInteger(rs.Fields("状態フラグ").Value)}}
        Return True
    End Function

    Protected Overrides Function 更新() As Boolean
        Return updateProvision(m対象(0), m対象(1), m対象(2), m対象(3), chk代表者再設定.Checked, False)
    End Function
End Class
