''' <summary>ホストデータ（住基データ、住基異動データ）の取り込み画面。</summary>
Public Class frmホストデータ取り込み
    Inherits frmベース

    Private m取り込みデータ種別 As Cホストデータ管理.取り込みデータ種別enum

    Public Sub New(ByVal 取り込みデータ種別 As Cホストデータ管理.取り込みデータ種別enum)
        m取り込みデータ種別 = 取り込みデータ種別
    End Sub
End Class
