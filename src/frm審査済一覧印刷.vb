''' <summary>審査済一覧の印刷画面: 審査日が期間内の審査OKの世帯の一覧。</summary>
Public Class frm審査済一覧印刷
    Inherits frm一覧印刷ベース

    Public Sub New()
        ' Only the 審査P state is passed, and 審査日 is the date column the period filter uses.
        MyBase.New("審査済一覧", "審査日", ProgressCode.審査P)
    End Sub

    Protected Overrides ReadOnly Property 抽出列 As String
        Get
            Return "a.世帯コード, d.漢字氏名 AS 氏名, a.審査日, a.審査結果, a.給付額計, a.受付場所コード"
        End Get
    End Property

    Protected Overrides Function 抽出条件(値 As List(Of Object)) As String
        ' Appends a fixed 審査結果 code to the base condition without adding parameters, so 値 is
        ' passed through unchanged.
        Return MyBase.抽出条件(値) & " AND a.審査結果 = '0'"
    End Function
End Class
