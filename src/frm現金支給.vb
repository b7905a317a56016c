''' <summary>審査OKの世帯の給付方法を現金として登録する画面。</summary>
Public Class frm現金支給
    Inherits frm口座情報入力

    Protected Overrides ReadOnly Property SupplyWay As RadioButton
        Get
            ' The overridden SupplyWay hands the account entry base the cash radio button.
            Return rdoSupplyWayCash
        End Get
    End Property

    Protected Overrides Sub InitializeControls()
        MyBase.InitializeControls()
        Me.Text = GetModeTitleText(gSystemMode) & "　現金支給"
        ' vbLf splits the button caption over two lines.
        btnAccept.Text = "現金" & vbLf & "支給"
    End Sub
End Class
