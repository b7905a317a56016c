''' <summary>審査結果（保留）を登録する画面。</summary>
Public Class frm審査保留
    Inherits frm審査OK

    Protected Overrides ReadOnly Property 審査結果 As InspectResultCode
        Get
            ' Only the stored result differs; the title comes from the class name, giving 審査保留.
            Return InspectResultCode.保留
        End Get
    End Property
End Class
