''' <summary>
''' Specializes the frm個別受付 per-item acceptance form for setting individual non-payment. The
''' date-entry fields are hidden, bank info is read-only, and the accept button is relabelled. On
''' accept, the progress code goes to UpdateDB, keeping only ResultRescission and clearing any other
''' value to None.
''' </summary>
Public Class frm個人不支給
  Inherits frm個別受付

#Region "オーバーライドメソッド"

  Protected Overrides Sub ActionAccept(ByVal sender As Object, ByVal e As System.EventArgs)

    '****************************************
    '受付処理
    '****************************************
    Dim Progress As ProgressCode = GetValueProgress(m進捗状況I) '進捗状況
    ' An unmappable progress stops the update, so nothing is written.
    If Progress = ProgressCode.None Then Exit Sub

    If Progress <> ProgressCode.ResultRescission Then Progress = ProgressCode.None

    Dim udInfo As New frm個別受付.UpdateAcceptData
    Me.UpdateDB(Progress, udInfo)

  End Sub

  Protected Overrides Sub DoSearch_SetControl()
    ' Accept is enabled only for progress 0 through 6, and never in search-only mode.
    Dim isValidProgress As Boolean = m進捗状況I >= 0 And m進捗状況I <= 6
    Me.btnAccept.Enabled = isValidProgress And (Not (Me.IsSearchOnly))

    '機能
    objFunction(7).EnabledNormal = False
    objFunction(7).EnabledSecret = False

  End Sub

  Protected Overrides Sub InitializeControls()

    Me.txtAcceptDate.Visible = False
    Me.btnAcceptDate.Visible = False
    Me.lblAcceptDate.Visible = True

    ''#### 振込設定情報 - フィールド初期化関数 ####
    Me.InitializeControlsBankInfoReadOnly()

    'タイトル
    Me.Text = Me.Text + "　個人不支給設定"
    Me.btnAccept.Text = "個人" & vbLf & "不支給"

    'フォント調整
    With Me.btnAccept.Font
      ' The font is two units smaller so the two-line caption fits.
      Me.btnAccept.Font = New System.Drawing.Font(.FontFamily, .Size - 2, .Style, .Unit, .GdiCharSet)
    End With

  End Sub

#End Region

#Region "メソッド（例外）"

  ''' <summary>
  ''' Only rescission editing is enabled, not decline or not-reached.
  ''' </summary>
  Protected Overrides ReadOnly Property IsDeclineEdit() As Boolean
    Get
      Return False
    End Get
  End Property

  Protected Overrides ReadOnly Property IsNotReachEdit() As Boolean
    Get
      Return False
    End Get
  End Property

  Protected Overrides ReadOnly Property IsRescissionEdit() As Boolean
    Get
      Return True
    End Get
  End Property

#End Region

End Class
