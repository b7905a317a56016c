''' <summary>振込結果（振込NG）を登録する画面。</summary>
Public Class frm振込NG
    Inherits frm振込OK

    Protected Overrides ReadOnly Property 振込結果 As TransferResultCode
        Get
            Return TransferResultCode.振込NG
        End Get
    End Property

    Protected Overrides Sub InitializeControls()
        MyBase.InitializeControls()
        ' Adds the reason picker for 振込P after the base sets up the controls.
        InitializeControlsReason(ProgressCode.振込P, "障害理由", "v項目名_振込み障害理由")
    End Sub
End Class
