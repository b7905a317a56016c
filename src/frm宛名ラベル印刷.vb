''' <summary>宛名ラベルの印刷画面: 選んだ状態の世帯の代表者宛てのラベル。</summary>
Public Class frm宛名ラベル印刷
    Inherits frm一覧印刷ベース

    Public Sub New()
        ' Passes the title, the date label and the five progress states the list can select from.
        MyBase.New("宛名ラベル印刷", "発送日", ProgressCode.申請書発送済, ProgressCode.受付P, ProgressCode.審査P, ProgressCode.口座登録P, ProgressCode.引換券発送)
    End Sub

    Protected Overrides ReadOnly Property 抽出列 As String
        Get
            ' The aliases 氏名, 郵便番号, 住所1 and 住所2 rename columns for the label output; the other
            ' columns keep their names.
            Return "a.バーコード, d.漢字氏名 AS 氏名, d.カナ氏名, d.生年月日, d.現住所郵便番号 AS 郵便番号, d.現住所１ AS 住所1, d.現住所２ AS 住所2"
        End Get
    End Property

    ''' <summary>
    ''' The work table name and the report name handed to the base print flow.
    ''' </summary>
    Protected Overrides ReadOnly Property 作業表 As String = "ラベル"
    Protected Overrides ReadOnly Property 帳票名 As String = "atena_sheet_s"
End Class
