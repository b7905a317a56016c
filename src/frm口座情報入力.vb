''' <summary>審査OKの世帯の給付方法と口座情報を登録する画面。frm現金支給はこれを継ぎ、給付方法を現金に決める。</summary>
Public Class frm口座情報入力
    Inherits frm個別受付

    ''' <summary>この画面で登録する給付方法（Nothing は三つから選ぶ）</summary>
    Protected Overridable ReadOnly Property SupplyWay As RadioButton
        Get
            ' Nothing leaves the supply way open for the user to choose. An override returns a
            ' radio button that fixes the way, and both helpers below receive that same value.
            Return Nothing
        End Get
    End Property

    Protected Overrides Sub InitializeControls()
        InitializeControlsBankEntry("口座情報入力", SupplyWay)
    End Sub

    Protected Overrides Sub DoSearch_SetControl()
        ' The base settings are applied first, so the bank-entry adjustments made afterwards
        ' override them.
        MyBase.DoSearch_SetControl()
        DoSearch_SetControlBankEntry(SupplyWay)
    End Sub

    Protected Overrides Sub ActionAccept(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Replaces the base accept flow entirely with the bank-entry registration.
        ActionAcceptBankEntry()
    End Sub
End Class
