' Displays the household's reception data on this form: payment method and account details, the
' benefit total, and one person's details at a time. Scalar fields hold the household's payment
' and account values, and the array fields hold one entry per household member, read by position 0
' to m世帯人数I - 1. showPersonData clears the person panels, fills them for one index, calls
' showDeclineControl with the same index, and then records that index as the active person.
' showBackInfoData and showPaySum work on household-level values. For codes and numbers,
' Integer.MinValue is the marker for "no value"; for the total, any negative value is.
Option Strict On
Option Explicit On

Imports System.Data.OleDb
Imports PremiumKanri.dlg印刷設定
Imports PremiumKanri.frm受付系画面ベース


Partial Public Class frm個別受付
    Inherits frm受付系画面ベース

#Region "受付情報処理レイヤー用 変数"

    ''' <summary>
    ''' Household benefit total; showPaySum displays it only when it is zero or more, unless the
    ''' progress status causes a recalculation.
    ''' </summary>
    Protected m給付額計I As Integer
    ''' <summary>
    ''' '1' selects bank transfer, '2' post office and '3' cash in showBackInfoData; any other value
    ''' leaves all three radio buttons unchecked.
    ''' </summary>
    Protected m支給方法区分C As Char

    '振込先金融機関
    Protected m金融機関コードI As Integer
    Protected m金融機関名S As String
    ''' <summary>
    ''' Doubles as the first savings-book number (txtBookNo0) when the payment method is '2'.
    ''' </summary>
    Protected m支店コードI As Integer
    Protected m支店名S As String
    ''' <summary>
    ''' '0', '1' and '4' check rdoBankItem0, rdoBankItem1 and rdoBankItem4 respectively.
    ''' </summary>
    Protected m口座種別C As Char
    Protected m口座番号I As Integer
    Protected m口座名義人カナS As String

    '個人情報
    Protected m続柄コードS() As String
    ''' <summary>
    ''' Each per-person array is read by showPersonData at the index of the person being shown.
    ''' </summary>
    Protected m現住所住所コードS() As String
    Protected m現住所郵便番号S() As String
    Protected m現住所0S() As String
    Protected m現住所1S() As String
    Protected m電話番号S() As String
    Protected m住民日S() As String
    Protected m消除日S() As String
    Protected m消除事由コードS() As String
    Protected m異動先住所0S() As String
    Protected m異動先住所1S() As String
    Protected m送付先宛名S() As String
    Protected m送付先カナS() As String
    Protected m給付辞退B() As Boolean
    Protected m個人不支給B() As Boolean
    Protected m公務員B() As Boolean
    Protected m代理人申請臨給B() As Boolean
    Protected m代理人申請子育B() As Boolean
    Protected m前年障害支払確認B() As Boolean
    Protected m未申告() As Boolean

    ''' <summary>
    ''' The mE arrays give the checked state of editable check boxes, while the matching m arrays
    ''' decide whether a box or only a label appears.
    ''' </summary>
    Protected mE代理人申請臨給B() As Boolean
    Protected mE代理人申請子育B() As Boolean
    Protected mE返金対象B() As Boolean

#End Region

#Region "個別受付データ用部品"
    '個人不支給区分
#End Region

#Region "定数"
    ''' <summary>
    ''' Entry 0 is used for the BasicResidentRegister classification and entry 1 for every other
    ''' value, paired with COLOR_CLASSIFICATION.
    ''' </summary>
    Private FONT_CLASSIFICATION As System.Drawing.Font()
#End Region

#Region "変数"

    'ツールチップ
    Private mPersonToolTip As ToolTip
#End Region

#Region "コントロール"
#End Region

    ''' <summary>
    ''' Account fields are filled only for the selected payment method, so cash fills none. Numbers
    ''' are zero-padded to the box's MaxLength; for example, branch code 5 with MaxLength 3 becomes
    ''' "005". In read-only mode the text is then mirrored into labels.
    ''' </summary>
    Private Sub showBackInfoData()

        'backgroundpanelが大きい場合の不具合を回避
        ClearControlOnContainer(Me.pnlBankInfo)
        ClearControlOnContainer(Me.pnlBank)
        ClearControlOnContainer(Me.pnlPostOffice)

        Me.rdoSupplyWayBank.Checked = Me.m支給方法区分C = CType("1", Char)
        Me.rdoSupplyWayPostOffice.Checked = Me.m支給方法区分C = CType("2", Char)
        Me.rdoSupplyWayCash.Checked = Me.m支給方法区分C = CType("3", Char)


        If rdoSupplyWayBank.Checked Then
            Me.rdoBankItem0.Checked = Me.m口座種別C = CType("0", Char)
            Me.rdoBankItem1.Checked = Me.m口座種別C = CType("1", Char)
            Me.rdoBankItem4.Checked = Me.m口座種別C = CType("4", Char)
            If Me.m金融機関コードI <> Integer.MinValue Then
                Me.txtBankNameNo.Text = Me.m金融機関コードI.ToString().PadLeft(Me.txtBankNameNo.MaxLength, "0"c)
                Me.lblBankName.Text = Me.m金融機関名S
            End If
            If Me.m支店コードI <> Integer.MinValue Then
                Me.txtBranchNameNo.Text = Me.m支店コードI.ToString().PadLeft(Me.txtBranchNameNo.MaxLength, "0"c)
                Me.lblBranchName.Text = Me.m支店名S
            End If
            If Me.m口座番号I <> Integer.MinValue Then
                Me.txtAccountNo.Text = Me.m口座番号I.ToString().PadLeft(Me.txtAccountNo.MaxLength, "0"c)
            End If
            Me.txtAccountName.Text = Me.m口座名義人カナS
        Else
            If rdoSupplyWayPostOffice.Checked Then
                If Me.m支店コードI <> Integer.MinValue Then
                    Me.txtBookNo0.Text = Me.m支店コードI.ToString().PadLeft(Me.txtBookNo0.MaxLength, "0"c)
                End If
                If Me.m口座番号I <> Integer.MinValue Then
                    Me.txtBookNo1.Text = Me.m口座番号I.ToString().PadLeft(Me.txtBookNo1.MaxLength, "0"c)
                End If
                Me.txtBookAccountName.Text = Me.m口座名義人カナS
            End If
        End If
        ' Runs after the radio buttons and text boxes hold the loaded values and before the
        ' read-only mirroring below.
        setBankInfoControls()

        '承認系ならコントロールにデータを設定
        If Me.mIsBankInfoControlReadOnly = True Then
            ' Only the checked account kind keeps the normal label colour; the others are greyed
            ' so the stored kind stands out.
            If rdoBankItem0.Checked = True Then
                lblBankItem0.ForeColor = Me.lblBankNameNo.ForeColor
            Else
                lblBankItem0.ForeColor = System.Drawing.Color.Gray
            End If

            If rdoBankItem1.Checked = True Then
                lblBankItem1.ForeColor = Me.lblBankNameNo.ForeColor
            Else
                lblBankItem1.ForeColor = System.Drawing.Color.Gray
            End If

            If rdoBankItem4.Checked = True Then
                lblBankItem4.ForeColor = Me.lblBankNameNo.ForeColor
            Else
                lblBankItem4.ForeColor = System.Drawing.Color.Gray
            End If

            ' Copies the text boxes, so the labels show the same zero-padded values filled in
            ' above.
            lblBankNameNo.Text = txtBankNameNo.Text
            lblBranchNameNo.Text = txtBranchNameNo.Text
            lblAccountNo.Text = txtAccountNo.Text
            lblAccountName.Text = txtAccountName.Text

            lblBookNo0.Text = txtBookNo0.Text
            lblBookNo1.Text = txtBookNo1.Text
            lblBookAccountName.Text = txtBookAccountName.Text

            ' Leaves only the stored payment method enabled; an unrecognised method code disables
            ' all three.
            rdoSupplyWayBank.Enabled = rdoSupplyWayBank.Checked
            rdoSupplyWayPostOffice.Enabled = rdoSupplyWayPostOffice.Checked
            rdoSupplyWayCash.Enabled = rdoSupplyWayCash.Checked
        End If
        btnDeleteBankInfo.Enabled = Me.IsDeleteBankInfoButtonEnabled
        btnDeleteBankInfo.Visible = Me.IsDeleteBankInfoButtonVisible
    End Sub

    Private Sub showDeclineControl()
        Dim index As Integer = Integer.MinValue
        showDeclineControl(index)    ' 全員分が対象（先頭個人が対象）
    End Sub

    ''' <summary>
    ''' Person mode applies only when the form state is at least Selected and the index is within
    ''' the household. Any other index, including the Integer.MinValue sent by the parameterless
    ''' overload, shows the household view. In that view the box for the active edit mode is shown
    ''' unchecked and disabled, and both labels are hidden.
    ''' </summary>
    Private Sub showDeclineControl(ByRef idxPerson As Integer)

        Dim isVisibleAll As Boolean = True

        '全員(index < 0)以外の個人を指定（全員表示時には処理対象外、delegateから呼び出したときも）
        If mFormState >= FormState.Selected AndAlso idxPerson >= 0 AndAlso idxPerson < Me.m世帯人数I Then
            isVisibleAll = False
        End If

        If isVisibleAll Then
            If Me.IsDeclineEdit Then
                Me.chkDecline.Visible = True
                Me.chkDecline.Enabled = False
                Me.chkRescission.Visible = False
            ElseIf Me.IsRescissionEdit Then
                Me.chkRescission.Visible = True
                Me.chkRescission.Enabled = False
                Me.chkDecline.Visible = False
            Else
                Me.chkDecline.Visible = False
                Me.chkRescission.Visible = False
            End If
            Me.chkDecline.Checked = False
            Me.chkRescission.Checked = False
            Me.lblDecline.Visible = False
            Me.lblRescission.Visible = False
        Else
            If Me.IsDeclineEdit Then
                ' A person already marked as not paid gets only the rescission label in decline
                ' editing, so decline cannot be set on top of it.
                If Me.m個人不支給B(idxPerson) Then
                    Me.chkDecline.Checked = False
                    Me.chkRescission.Checked = True
                    Me.chkDecline.Visible = False
                    Me.lblDecline.Visible = False
                    Me.chkRescission.Visible = False
                    Me.lblRescission.Visible = True
                Else
                    ' A person with no positive amount gets no decline box, and it stays unchecked
                    ' even if mE給付辞退B is set; for example, an amount of 0 hides it.
                    Dim lHasPaySum As Boolean = Me.m給付額I(idxPerson) > 0
                    Me.chkDecline.Checked = lHasPaySum AndAlso Me.mE給付辞退B(idxPerson)
                    Me.chkRescission.Checked = False
                    Me.chkDecline.Visible = lHasPaySum
                    Me.chkDecline.Enabled = lHasPaySum
                    Me.lblDecline.Visible = False
                    Me.chkRescission.Visible = False
                    Me.lblRescission.Visible = False
                End If
            ElseIf Me.IsRescissionEdit Then
                ' In rescission editing a declined person shows only the decline label; otherwise
                ' the rescission box is editable and starts from mE個人不支給B.
                If Me.m給付辞退B(idxPerson) Then
                    Me.chkDecline.Visible = False
                    Me.lblDecline.Visible = True
                    Me.chkRescission.Visible = False
                    Me.lblRescission.Visible = False
                Else
                    Me.chkRescission.Checked = Me.mE個人不支給B(idxPerson)
                    Me.chkDecline.Visible = False
                    Me.lblDecline.Visible = False
                    Me.chkRescission.Visible = True
                    Me.chkRescission.Enabled = True
                    Me.lblRescission.Visible = False
                End If
            Else
                ' With no edit mode active, only the stored flags are shown, as labels.
                Me.chkDecline.Visible = False
                Me.chkRescission.Visible = False
                Me.lblDecline.Visible = Me.m給付辞退B(idxPerson)
                Me.lblRescission.Visible = Me.m個人不支給B(idxPerson)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts from the stored total, or "no value" when it is negative. When the progress status
    ''' unlocks the total and per-person amounts exist, the total is recomputed instead from the
    ''' amounts and the current decline and not-paid edit flags. A result of 12000 shows as
    ''' "12,000円" and 0 as "0円"; a negative result leaves the label empty.
    ''' </summary>
    Private Sub showPaySum()
        Dim lPaySum As Integer = Integer.MinValue

        If Me.m給付額計I >= 0 Then lPaySum = Me.m給付額計I

        '入力中・確認中・差戻は全世帯人数の給付額から計算
        If mdlメイン.gobjDBRelate.IsUnlockPaySum(m進捗状況I) AndAlso Me.m世帯人数I > 0 AndAlso Not Me.m給付額I Is Nothing Then
            '再計算し、DBには保存しない　DBを更新するのはUpdateV()で行う
            lPaySum = GetValuePaySum(Me.m世帯人数I, Me.m給付額I, Me.mE給付辞退B, Me.mE個人不支給B)
        End If

        Dim lTextPayment As String = String.Empty
        If lPaySum >= 0 Then lTextPayment = lPaySum.ToString("#,#0円")
        lblPaySum.Text = lTextPayment
        lblPaySum.Refresh()   ' frmBase_LoadContent()内で呼ばれるため必須
    End Sub

    ''' <summary>
    ''' The previous tooltip is disposed so a sender-kana tip from an earlier person never stays
    ''' attached to lblSendName. An index out of range leaves the panels cleared, shows an error and
    ''' keeps the previous active person.
    ''' </summary>
    Private Sub showPersonData(ByRef Index As Integer)

        Dim lShowAddressAttribute As Boolean

        Dim lPresentationClass As Integer

        '最初にクリアしないと前の内容が残っているとこがある
        ClearControlOnContainer(Me.pnlPersonInfo)
        ClearControlOnContainer(Me.pnlRegistrantInfo)
        Me.cmbAddItem.Visible = False

        'ToolTip非表示
        If mPersonToolTip IsNot Nothing Then
            mPersonToolTip.Active = False
            mPersonToolTip.Dispose()
            mPersonToolTip = Nothing
        End If

        If Index < 0 Or Index >= Me.m世帯人数I Then
            ShowErrorMessageCommon("表示する個人情報がありません。", String.Empty)
            Exit Sub
        End If

        '個人の非表示
        lShowAddressAttribute = True
        ' For a DV-flagged person, name, birth date and both addresses appear only when
        ' IsShowPersonDataDV allows it; sex, age, number, relation and registration fields are
        ' still shown.
        If Me.mDVB(Index) Then
            lShowAddressAttribute = Me.IsShowPersonDataDV
        End If

        If lShowAddressAttribute Then
            Me.txtPersonNameKana.Text = Me.mカナ氏名S(Index)
            Me.txtPersonName.Text = Me.m漢字氏名S(Index)
        End If

        If lShowAddressAttribute AndAlso Me.m生年月日D(Index) <> Date.MinValue Then Me.txtPersonBD.Text = C日付.和暦変換(Me.m生年月日D(Index), "gy年M月d日")
        Me.lblPersonalSex.Text = Me.m性別S(Index)
        If Me.m年齢I(Index) >= 0 Then Me.lblPersonAge.Text = Me.m年齢I(Index).ToString()
        ' Always padded to ten digits; for example, 12345 becomes "0000012345".
        Me.txtPersonNo.Text = Me.m個人番号L(Index).ToString.PadLeft(10, "0"c)
        If Me.mDVB(Index) Then Me.lblDV.Text = TEXT_PERSON_ATTRIBUTE_DV
        If Me.m公務員B(Index) Then Me.lblPublicServant.Text = TEXT_PERSON_ATTRIBUTE_PUBLIC
        If Me.m前年障害支払確認B(Index) Then
            If IsAttributeLastPaymentString Then
                Me.lblHasLastPayment.Text = TEXT_PERSON_ATTRIBUTE_LAST_PAYMENT2
            Else
                Me.lblHasLastPayment.Text = TEXT_PERSON_ATTRIBUTE_LAST_PAYMENT
            End If
        End If

        ' Runs after the last-payment text, so 未申告 replaces it when both flags are set.
        If Me.m未申告(Index) Then Me.lblHasLastPayment.Text = "未申告"

        ' Passing the person's index selects the person mode of showDeclineControl when the form
        ' state allows.
        showDeclineControl(Index)    ' 個人表示の場合はdelegate

        If Me.IsRepaymentEdit Then
            Me.chkRepayment.Checked = Me.mE返金対象B(Index)
            Me.chkRepayment.Visible = True
            Me.chkRepayment.Enabled = True
        Else
            Me.lblRepayment.Visible = Me.mE返金対象B(Index)
        End If

        '代理人申請
        Dim hasDeputyApply As Boolean
        Dim checkValueIsDeputy As Boolean
        ' Child mode reads the 子育 deputy arrays; every other mode reads the 臨給 ones.
        Select Case gSystemMode
            Case SystemMode.Child
                hasDeputyApply = Me.m代理人申請子育B(Index)
                checkValueIsDeputy = Me.mE代理人申請子育B(Index)
            Case Else
                hasDeputyApply = Me.m代理人申請臨給B(Index)
                checkValueIsDeputy = Me.mE代理人申請臨給B(Index)
        End Select
        ' The first member always gets the deputy check box; other members get it only when the
        ' stored deputy flag is set.
        If Index = 0 OrElse hasDeputyApply Then
            Me.chkDeputyApply.Checked = checkValueIsDeputy
            Me.chkDeputyApply.Visible = True
            Me.chkDeputyApply.Enabled = True
        Else
            Me.chkDeputyApply.Visible = False
            Me.chkDeputyApply.Enabled = False
        End If

        '続柄
        Me.lblRelationCode.Text = Me.m続柄コードS(Index)
        Me.lblRelation.Text = Me.m続柄名S(Index)

        '現住所   個人の非表示
        If lShowAddressAttribute Then
            Me.lblZip.Text = Me.m現住所郵便番号S(Index)
            Me.lblAddressCode.Text = Me.m現住所住所コードS(Index)
            Me.lblAddress0.Text = Me.m現住所0S(Index)
            Me.lblAddress1.Text = Me.m現住所1S(Index)
            Me.lblTelNo.Text = Me.m電話番号S(Index)
        End If

        '加算対象項目
        If Me.IsShowAddItem Then
            ' With no items nothing is shown, because the combo was hidden above. One item goes
            ' into the label, and two or more are bound to the combo with the first one selected.
            Dim lCntAddItem As Integer = Me.m加算対象項目(Index).Count
            If lCntAddItem = 1 Then
                Me.lblAddItem.Text = CType(Me.m加算対象項目(Index).Item(0), ComboItemAttribute).Display
                Me.lblAddItem.Refresh()
            ElseIf lCntAddItem > 1 Then
                '2つ以上のときはコンボボックス
                Me.cmbAddItem.DataSource = Me.m加算対象項目(Index)
                Me.cmbAddItem.DisplayMember = "Display"
                Me.cmbAddItem.ValueMember = "Code"
                Me.cmbAddItem.SelectedIndex = 0
                Me.cmbAddItem.Visible = True
            End If
        End If


        '住民登録
        If Not String.IsNullOrEmpty(Me.m住民日S(Index)) Then Me.lblRegistrantDate.Text = C日付.和暦変換(Me.m住民日S(Index), "gy年M月d日")

        ' An empty value gives 0. Text that is not a number, or a number not defined in
        ' PersonClassificationKind, falls back to 1; for example, "7" with no matching member
        ' gives 1. The resulting value picks the colour and font, and its enum name becomes the
        ' label text.
        lPresentationClass = 0
        If String.IsNullOrEmpty(Me.m住民区分S(Index)) Then
            lPresentationClass = 0
        ElseIf Integer.TryParse(Me.m住民区分S(Index), lPresentationClass) = False Then
            lPresentationClass = 1
        ElseIf String.IsNullOrEmpty([Enum].GetName(GetType(PersonClassificationKind), lPresentationClass)) Then
            lPresentationClass = 1
        End If

        Select Case CType(lPresentationClass, PersonClassificationKind)
            Case PersonClassificationKind.BasicResidentRegister
                Me.lblClassification.ForeColor = COLOR_CLASSIFICATION(0)
                Me.lblClassification.Font = FONT_CLASSIFICATION(0)
            Case Else
                Me.lblClassification.ForeColor = COLOR_CLASSIFICATION(1)
                Me.lblClassification.Font = FONT_CLASSIFICATION(1)
        End Select
        Me.lblClassification.Text = [Enum].GetName(GetType(PersonClassificationKind), lPresentationClass)


        If Not String.IsNullOrEmpty(Me.m消除日S(Index)) Then Me.lblDeleteDate.Text = C日付.和暦変換(Me.m消除日S(Index), "gy年M月d日")
        Me.lblDeleteCode.Text = Me.m消除事由コードS(Index)
        Me.lblDelete.Text = Me.m消除事由S(Index)

        '異動先住所 個人の非表示
        If lShowAddressAttribute Then
            Me.lblMoveAddress0.Text = Me.m異動先住所0S(Index)
            Me.lblMoveAddress1.Text = Me.m異動先住所1S(Index)
            Me.lblSendName.Text = Me.m送付先宛名S(Index)
            ' Only when tooltips are enabled and a kana name exists. If an addressee name is
            ' present, the kana becomes its tooltip; if the name is empty, the kana is shown in
            ' the label instead.
            If IsShowToolTipData AndAlso Not String.IsNullOrEmpty(Me.m送付先カナS(Index)) Then
                If Not String.IsNullOrEmpty(Me.m送付先宛名S(Index)) Then
                    mPersonToolTip = New ToolTip()
                    mPersonToolTip.SetToolTip(Me.lblSendName, Me.m送付先カナS(Index))
                Else
                    Me.lblSendName.Text = Me.m送付先カナS(Index)
                End If
            End If
        End If

        ' Set only after a successful fill, so the error path above never changes the active
        ' person.
        Me.mIndexActivePerson = Index

    End Sub

End Class
