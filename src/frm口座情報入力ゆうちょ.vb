''' <summary>審査OKの世帯の口座情報（ゆうちょ振込）を登録する画面。</summary>
Public Class frm口座情報入力ゆうちょ
    Inherits frm個別受付

    Protected Overrides Sub InitializeControls()
        ' Same flow as frm口座情報入力, but the post-office radio button is passed so the supply way is
        ' fixed.
        InitializeControlsBankEntry("口座情報入力（ゆうちょ振込）", rdoSupplyWayPostOffice)
    End Sub

    Protected Overrides Sub DoSearch_SetControl()
        MyBase.DoSearch_SetControl()
        ' The base search settings come first, then the adjustments for the fixed post-office way.
        DoSearch_SetControlBankEntry(rdoSupplyWayPostOffice)
    End Sub

    Protected Overrides Sub ActionAccept(ByVal sender As Object, ByVal e As System.EventArgs)
        ActionAcceptBankEntry()
    End Sub
End Class
