''' <summary>審査結果（審査NG）を登録する画面。</summary>
Public Class frm審査NG
    Inherits frm審査OK

    Protected Overrides ReadOnly Property 審査結果 As InspectResultCode
        Get
            Return InspectResultCode.審査NG
        End Get
    End Property

    Protected Overrides Sub InitializeControls()
        MyBase.InitializeControls()
        ' Called after the base sets the title and button, and adds the reason picker for 審査P with
        ' its label and item-name key.
        InitializeControlsReason(ProgressCode.審査P, "不備理由", "v項目名_不備理由")
    End Sub
End Class
