''' <summary>
''' 振込NGを一括で登録する画面。
''' </summary>
Public Class frm振込NG一括
    Inherits frm振込OK一括

    Protected Overrides ReadOnly Property stateStr As String
        Get
            ' Read by the base title code, giving 振込NG一括.
            Return "振込NG"
        End Get
    End Property

    Protected Overrides ReadOnly Property 振込結果 As TransferResultCode
        Get
            ' Overrides only the result code; the inherited update writes this in place of OK.
            Return TransferResultCode.振込NG
        End Get
    End Property
End Class
