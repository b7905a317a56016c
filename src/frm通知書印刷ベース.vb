''' <summary>一つの状態の世帯の代表者宛てに、画面の名前の帳票を作業ファイルの通知書表から印刷する画面。</summary>
Public Class frm通知書印刷ベース
    Inherits frm一覧印刷ベース

    Public Sub New(strTitle As String, int状態 As Integer, str送付日列 As String)
        MyBase.New(strTitle, "受付日", int状態)
        m送付日列 = str送付日列
    End Sub

    Private ReadOnly m送付日列 As String

    Protected Overrides ReadOnly Property 送付日列 As String
        Get
            Return m送付日列
        End Get
    End Property

    Protected Overrides ReadOnly Property 抽出列 As String
        Get
            ' The AS names 郵便番号, 住所1, 住所2 and 送付氏名1 are what the extracted rows are called, and
            ' the prefixes a and d must be aliases in the query that takes this list.
            Return "a.バーコード, a.世帯コード, d.現住所郵便番号 AS 郵便番号, d.現住所１ AS 住所1, d.現住所２ AS 住所2, d.漢字氏名 AS 送付氏名1, a.給付額計"
        End Get
    End Property

    Protected Overrides ReadOnly Property 作業表 As String = "通知書"

    Protected Overrides ReadOnly Property 帳票名 As String
        Get
            ' The report opened is whatever Me.Text holds when this is read, so the window title
            ' and the report name must stay identical.
            Return Me.Text
        End Get
    End Property
End Class
