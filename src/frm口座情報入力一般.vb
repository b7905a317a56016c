''' <summary>審査OKの世帯の口座情報（銀行振込）を登録する画面。</summary>
Public Class frm口座情報入力一般
    Inherits frm個別受付

    Protected Overrides Sub InitializeControls()
        ' Same flow as frm口座情報入力, but the bank radio button is passed so the supply way is fixed.
        InitializeControlsBankEntry("口座情報入力（銀行振込）", rdoSupplyWayBank)
    End Sub

    Protected Overrides Sub DoSearch_SetControl()
        MyBase.DoSearch_SetControl()
        ' The base search settings come first, then the adjustments for the fixed bank way.
        DoSearch_SetControlBankEntry(rdoSupplyWayBank)
    End Sub

    Protected Overrides Sub ActionAccept(ByVal sender As Object, ByVal e As System.EventArgs)
        ActionAcceptBankEntry()
    End Sub
End Class
