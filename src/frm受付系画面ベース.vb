''' <summary>
''' 受付系画面の基底フォーム。モード別の配色と画像、DBアクセスの補助、氏名表示用フォントを提供します。
''' </summary>
Public Class frm受付系画面ベース
    Inherits frmベース

    ''' <summary>
    ''' ModeDocumentText selects on these values; 臨時給付 and any value not matched there fall through
    ''' to the 臨給 document name.
    ''' </summary>
    Public Enum ActionModeIndex
        臨時給付 = 0
        子育給付 = 1
        臨給年金 = 2
    End Enum

    ''' <summary>
    ''' ColorMode returns only these two values, with 子育給付 used only in KodateMode, so the image and
    ''' colour properties below have exactly two variants.
    ''' </summary>
    Public Enum ColorModeIndex
        臨時給付 = 0
        子育給付 = 1
    End Enum

    ''' <summary>
    ''' Shared across every form deriving from this class, so the name is read from the database at
    ''' most once while it stays non-Nothing; Nothing means not loaded yet.
    ''' </summary>
    Private Shared mGovernmentName As String = Nothing
    ''' <summary>
    ''' Kept per form instance and left Nothing until the first SetFontForPersonName* call fills it.
    ''' </summary>
    Private mPersonNameFontFamily As FontFamily = Nothing

    ''' <summary>
    ''' These expose the shared server-time and server-date SQL fragments to derived forms, which
    ''' concatenate them into UPDATE statements, as the bulk update screens do.
    ''' </summary>
    Protected Friend Shared SQL_SERVER_NOW As String = Cデータベース関連定義.SQL_SERVER_NOW
    Protected Friend Shared SQL_SERVER_DATE As String = Cデータベース関連定義.SQL_SERVER_DATE

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' The icon and SetModeImage run before MyBase.OnLoad, so the mode icon and the overridden
        ' images are in place before the Load event handlers run.
        If gSystemMode = SystemMode.KodateMode Then Me.Icon = My.Resources.画面アイコンH29子育て Else Me.Icon = My.Resources.画面アイコンH29
        SetModeImage()
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>モード別の画像と配色を設定します。</summary>
    Protected Overridable Sub SetModeImage()
    End Sub

#Region "モード"
    Protected ReadOnly Property ColorMode() As ColorModeIndex
        Get
            ' Only KodateMode picks the 子育給付 scheme; every other system mode shares the 臨時給付 look.
            If gSystemMode = SystemMode.KodateMode Then Return ColorModeIndex.子育給付
            Return ColorModeIndex.臨時給付
        End Get
    End Property

    Protected ReadOnly Property IMAGE_COMMON_BUTTON_BACK(ByVal index As ColorModeIndex) As Image
        Get
            ' The non-selected button background for the given colour mode.
            If index = ColorModeIndex.子育給付 Then Return My.Resources.子育て画面ボタン120_30非選択
            Return My.Resources.ボタン120_30非選択
        End Get
    End Property

    Protected ReadOnly Property IMAGE_OPERATE_BUTTON_BACK(ByVal index As ColorModeIndex) As Image
        Get
            If index = ColorModeIndex.子育給付 Then Return My.Resources.子育て画面戻るボタン背景
            Return My.Resources.戻るボタン背景
        End Get
    End Property

    Protected ReadOnly Property COLOR_STRONG_TEXT(ByVal index As ColorModeIndex) As Color
        Get
            ' The emphasis text colour is dark orange for the 子育給付 scheme and red otherwise.
            If index = ColorModeIndex.子育給付 Then Return Color.DarkOrange
            Return Color.Red
        End Get
    End Property

    ''' <summary>帳票に印字する現在のモードの名称</summary>
    Protected ReadOnly Property ModeDocumentText() As String
        Get
            ' Only 子育給付 and 臨給年金 have their own name; every other ActionMode value reaches the
            ' default on the last line.
            Select Case ActionMode
                Case ActionModeIndex.子育給付
                    Return My.Resources.帳票印字名1子育
                Case ActionModeIndex.臨給年金
                    Return My.Resources.帳票印字名2年金
            End Select
            Return My.Resources.帳票印字名0臨給
        End Get
    End Property

    ''' <summary>自治体名（項目名の自治体 1）</summary>
    Protected ReadOnly Property GOVERNMENT_NAME() As String
        Get
            ' Lazy shared cache: the first access queries the database, and later forms reuse the
            ' value. If GetGovernmentName returns Nothing, every access queries again.
            If mGovernmentName Is Nothing Then mGovernmentName = gobjDBRelate.GetGovernmentName()
            Return mGovernmentName
        End Get
    End Property
#End Region

#Region "DBアクセス補助"
    Protected Function GetDBString(ByVal Value As Object) As String
        ' Each helper in this region forwards its arguments unchanged to gobjDBRelate, so
        ' conversion rules for DBNull and bad values are defined there, not here.
        Return gobjDBRelate.GetDBString(Value)
    End Function

    Protected Function GetDBString(ByVal Value As Object, ByVal strNullValue As String) As String
        Return gobjDBRelate.GetDBString(Value, strNullValue)
    End Function

    Protected Function GetDBInteger(ByVal Value As Object) As Integer
        Return gobjDBRelate.GetDBInteger(Value)
    End Function

    Protected Function GetDBLong(ByVal Value As Object) As Long
        Return gobjDBRelate.GetDBLong(Value)
    End Function

    Protected Function GetDBDate(ByVal Value As Object) As Date
        Return gobjDBRelate.GetDBDate(Value)
    End Function

    Protected Function GetDBChar(ByVal Value As Object) As Char
        Return gobjDBRelate.GetDBChar(Value)
    End Function

    Protected Function GetDBProgressCode(ByVal Value As Object) As ProgressCode
        Return gobjDBRelate.GetDBProgressCode(Value)
    End Function

    Protected Function TableAccept(ByVal strTableName As String) As String
        Return gobjDBRelate.TableAccept(strTableName)
    End Function

    Protected Function TableRecipient(ByVal strTableName As String) As String
        Return gobjDBRelate.TableRecipient(strTableName)
    End Function

    Protected Function TableMemo(ByVal strTableName As String) As String
        Return gobjDBRelate.TableMemo(strTableName)
    End Function

    Protected Function GetSqlFieldCharToDate(ByVal strFieldName As String) As String
        Return gobjDBRelate.GetSqlFieldCharToDate(strFieldName)
    End Function

    Protected Function GetSqlFieldCalcAge(ByVal strFieldName As String) As String
        Return gobjDBRelate.GetSqlFieldCalcAge(strFieldName)
    End Function

    Protected Function GetSqlFieldGetChangesText(ByVal strFieldName As String) As String
        Return gobjDBRelate.GetSqlFieldGetChangesText(strFieldName)
    End Function

    Protected Function GetSqlDateValueString(ByVal Value As Date) As String
        Return gobjDBRelate.GetSqlDateValueString(Value)
    End Function

    Protected Function GetSqlWhereFamilyPerson(ByVal lngFamilyCode As Long, ByVal strTableName As String) As String
        ' GOVERNMENT_NAME is passed in, so the first call on any form may trigger the database
        ' lookup for the government name.
        Return gobjDBRelate.GetSqlWhereFamilyPerson(GOVERNMENT_NAME, lngFamilyCode, strTableName)
    End Function

    Protected Function GetSqlOrderFamilyPerson() As String
        Return gobjDBRelate.GetSqlOrderFamilyPerson(GOVERNMENT_NAME)
    End Function

    Protected Function GetSqlOrderFamilyPerson(ByVal strTableName As String) As String
        Return gobjDBRelate.GetSqlOrderFamilyPerson(GOVERNMENT_NAME, strTableName)
    End Function

    Protected ReadOnly Property SQL_PAY_FIXED() As String
        Get
            Return gobjDBRelate.SQL_PAY_FIXED
        End Get
    End Property

    Protected ReadOnly Property SQL_PAY_CHILD() As String
        Get
            Return gobjDBRelate.SQL_PAY_CHILD
        End Get
    End Property
#End Region

#Region "給付額"
    ''' <summary>世帯の給付額計。辞退者と個人不支給の者を除きます。</summary>
    Protected Function GetValuePaySum(ByVal int世帯人数 As Integer, ByVal int給付額() As Integer, ByVal bol辞退() As Boolean, ByVal bol個人不支給() As Boolean) As Integer
        ' Reads only indexes 0 to int世帯人数-1, so all three arrays need at least that many elements.
        ' Example: amounts {30000,30000,15000}, 辞退 {F,T,F}, 個人不支給 {F,F,T} gives 30000. A count of
        ' 0 returns 0.
        Dim intSum As Integer = 0
        For i As Integer = 0 To int世帯人数 - 1
            If Not bol辞退(i) AndAlso Not bol個人不支給(i) Then intSum += int給付額(i)
        Next
        Return intSum
    End Function

    ''' <summary>世帯の給付対象人数。給付額のある者のうち個人不支給の者を除きます。</summary>
    Protected Function GetValueTargetCount(ByVal int世帯人数 As Integer, ByVal int給付額() As Integer, ByVal bol個人不支給() As Boolean) As Integer
        ' Unlike GetValuePaySum, 辞退 is not checked here, so with the arrays from the example above
        ' the count is 2 (indexes 0 and 1), while the sum is only 30000.
        Dim intCount As Integer = 0
        For i As Integer = 0 To int世帯人数 - 1
            If int給付額(i) > 0 AndAlso Not bol個人不支給(i) Then intCount += 1
        Next
        Return intCount
    End Function
#End Region

#Region "氏名表示用フォント"
    ''' <summary>氏名の表示に使うフォントファミリーを決めます。外字を持つ明朝体があればそれを使います。</summary>
    Protected Sub SetFontFamilyForPersonName()
        ' The outer loop gives priority by the order of this list, not by installation order. The
        ' first exact, case-sensitive family-name match is stored and the search stops.
        For Each strName As String In New String() {"IPAmj明朝", "IPAexMincho", "IPAMincho"}
            For Each family As FontFamily In FontFamily.Families
                If family.Name = strName Then
                    mPersonNameFontFamily = family
                    Return
                End If
            Next
        Next
        ' If none of the listed fonts is installed, the form's own font family is used, so the
        ' field is never left Nothing after this call.
        mPersonNameFontFamily = Me.Font.FontFamily
    End Sub

    Protected Sub SetFontForPersonNameText(ByVal ctl As Control)
        If mPersonNameFontFamily Is Nothing Then SetFontFamilyForPersonName()
        ' A new Font keeps the control's current size and style and changes only the family.
        ctl.Font = New Font(mPersonNameFontFamily, ctl.Font.Size, ctl.Font.Style)
    End Sub

    Protected Sub SetFontForPersonNameList(ByVal col As DataGridViewColumn)
        If mPersonNameFontFamily Is Nothing Then SetFontFamilyForPersonName()
        Dim baseFont As Font = If(col.DataGridView IsNot Nothing, col.DataGridView.DefaultCellStyle.Font, Me.Font)
        If baseFont Is Nothing Then baseFont = Me.Font
        col.DefaultCellStyle.Font = New Font(mPersonNameFontFamily, baseFont.Size, baseFont.Style)
    End Sub
#End Region

#Region "日付選択"
    ''' <summary>
    ''' 日付選択処理呼び出し.
    ''' </summary>
    ''' <param name="wTextDate">選択した日付を表示させるTextBox.</param>
    Protected Sub ChooseDate(ByVal wTextDate As System.Windows.Forms.TextBox)
        'カレンダーの初期日付は、編集中の日付があればそれ、なければ本日日付
        Dim temp As String = wTextDate.Text.Trim()
        ' If the text does not parse as a date, 選択日付 is not assigned, and the calendar opens on
        ' its own initial date.
        Dim swnengetuhi As DateTime = System.DateTime.Now
        Dim frm As New frmカレンダー()
        If C日付.TryParse(temp, swnengetuhi) = True Then
            frm.選択日付 = swnengetuhi
        End If
        If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' The text is overwritten only on OK. On cancel the box keeps what the user typed,
            ' including unparsable text.
            wTextDate.Text = C日付.和暦変換(frm.選択日付, "gy年M月d日")
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frm.Dispose()
        frm = Nothing
    End Sub
#End Region

End Class
