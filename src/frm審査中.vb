''' <summary>審査結果（審査中）を登録する画面。</summary>
Public Class frm審査中
    Inherits frm審査OK

    Protected Overrides ReadOnly Property 審査結果 As InspectResultCode
        Get
            ' Only the stored result differs; the title comes from the class name, giving 審査中.
            Return InspectResultCode.審査中
        End Get
    End Property
End Class
