''' <summary>
''' Start of the program and its global objects.
''' </summary>
Public Module mdlメイン
  ''' <summary>種別コード: 0 = 臨時給付, 1 = 子育て.</summary>
  Public gSystemMode As Integer
  Public gobjDB As CDB
  Public gobjDBRelate As Cデータベース関連定義
  Public gobjHistory As C受付履歴管理
  Public gobjIni情報 As CIni情報
  Public gobjユーザー As Cユーザー
  Public g受付場所コード As String
  Public g受付場所名 As String

  Public Structure s給付金区分
    Dim 区分ID As Integer
    Dim 区分名称 As String
    Dim 区分金額 As Integer
  End Structure

  Public Sub Main()
    Application.EnableVisualStyles()
    Application.SetCompatibleTextRenderingDefault(False)
    If Not 初期化() Then Return
    ' A number as the last argument is a person number: the menu opens 受付 for that person, then ends.
    Dim args() As String = Environment.GetCommandLineArgs()
    Dim lngPersonNumber As Long
    If Not (args.Length > 1 AndAlso Long.TryParse(args(args.Length - 1), lngPersonNumber)) Then lngPersonNumber = Long.MinValue
    Application.Run(New frmメインメニュー(lngPersonNumber))
  End Sub

  ''' <summary>
  ''' Reads the settings (PREMIUMKANRI_INI, else the first command-line argument, else PremiumKanri.ini
  ''' beside the exe), connects and prepares the globals. False when the database can't be reached.
  ''' </summary>
  Public Function 初期化() As Boolean
    Dim args() As String = Environment.GetCommandLineArgs()
    gobjIni情報 = New CIni情報(If(Environment.GetEnvironmentVariable("PREMIUMKANRI_INI"), If(args.Length > 1 AndAlso args(1).EndsWith(".ini", StringComparison.OrdinalIgnoreCase), args(1), IO.Path.Combine(My.Application.Info.DirectoryPath, "PremiumKanri.ini"))))
    With gobjIni情報
      gobjユーザー = New Cユーザー
      gobjユーザー.ユーザーID = .値("ユーザーID")
      gobjユーザー.パスワード = .値("パスワード")
      gobjユーザー.Is情報参照制限あり = .値("情報参照制限あり") = "1"
      gobjユーザー.IsＤＢ更新可 = .値("ＤＢ更新可") = "1"
      gSystemMode = CInt(Val(.値("SystemMode")))
      g受付場所コード = .値("受付場所コード")
      g受付場所名 = .値("受付場所名")
    End With

    gobjDB = New CDB
    If Not gobjDB.Connect(gobjIni情報) Then
      メッセージ表示_エラー(gobjDB.エラー内容, "データベース接続")
      Return False
    End If

    gobjDBRelate = New Cデータベース関連定義
    gobjDBRelate.SetSqlPay()
    gobjDBRelate.GetGovernmentName()
    gobjDBRelate.MaintenanceDatabase()
    gobjHistory = New C受付履歴管理
    gobjHistory.InitializeHistoryTableInfo()
    Return True
  End Function

  Public Sub メッセージ表示_エラー(strMessage As String, strTitle As String)
    MessageBox.Show(strMessage, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
  End Sub

  ''' <summary>
  ''' Copies the Excel template Excel\&lt;name&gt;.xls beside the exe to a new temporary file and
  ''' returns its path; "" when the template is missing.
  ''' </summary>
  Public Function CreateTempXls(strTemplateName As String) As String
    Dim strTemplate As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(mdlメイン).Assembly.Location), "Excel", strTemplateName & ".xls")
    If Not IO.File.Exists(strTemplate) Then Return String.Empty
    Dim strTemp As String = IO.Path.Combine(IO.Path.GetTempPath(), strTemplateName & Now.ToString("yyyyMMddHHmmssfff") & ".xls")
    IO.File.Copy(strTemplate, strTemp, True)
    Return strTemp
  End Function

End Module
