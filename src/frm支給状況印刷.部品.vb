' Declares the designer-side part of a print form built on frm受付系画面ベース, which collects a date
' range, type choices and check-box options and offers print, preview and save commands. The
' constructor builds the controls, and Dispose releases the designer container before the base
' form. The form also keeps an ADODB recordset, mode and selection values, and typed data arrays
' that its other members share.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = ClsUpgradeStubs
Imports ADODB
Imports ExcelCreator
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm支給状況印刷
	Inherits frm受付系画面ベース

    ''' <summary>
    ''' The base form is constructed first, and then InitializeComponent creates the controls; every
    ''' WithEvents field below stays Nothing until that call returns.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Windows フォーム デザイナ生成コード "
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Try/Finally makes MyBase.Dispose run even if releasing the container throws.
		Try
			' Components are released only on an explicit Dispose (Disposing is True), and only if
			' the designer ever created a container.
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents txt日付終了 As System.Windows.Forms.TextBox
	Friend WithEvents txt日付開始 As System.Windows.Forms.TextBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmdPrint As System.Windows.Forms.Button
	Friend WithEvents cmdPreview As System.Windows.Forms.Button
	Friend WithEvents cmdSave As System.Windows.Forms.Button
	Friend WithEvents framNaiyou As System.Windows.Forms.Panel
	Friend WithEvents optType1 As System.Windows.Forms.RadioButton
	Friend WithEvents optType2 As System.Windows.Forms.RadioButton
	Friend WithEvents optType3 As System.Windows.Forms.RadioButton
	Friend WithEvents SaveDlg As System.Windows.Forms.SaveFileDialog
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents chk1_1_4 As System.Windows.Forms.CheckBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents optType2_2 As System.Windows.Forms.RadioButton
	Friend WithEvents optType2_1 As System.Windows.Forms.RadioButton
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents lblMSG As System.Windows.Forms.Label
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents chk3_2 As System.Windows.Forms.CheckBox
	Friend WithEvents chk3_1 As System.Windows.Forms.CheckBox
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents optType2_3 As System.Windows.Forms.RadioButton
	Friend WithEvents optType2_4 As System.Windows.Forms.RadioButton
	Friend WithEvents pnl受付状況Premium As System.Windows.Forms.Panel
	Friend WithEvents chk1_3_3 As System.Windows.Forms.CheckBox
	Friend WithEvents chk1_3_2 As System.Windows.Forms.CheckBox
	Friend WithEvents chk1_3_1 As System.Windows.Forms.CheckBox
#End Region

    Protected mstrエラー内容 As String
    'クラス内共通変数
    Protected mobjRecordSet As ADODB.Recordset = Nothing

    '画面制御関連
    Dim dPMode As Integer
    Dim dPrint As Integer
    Dim dPlace As String
    Dim dSikyuu As Integer

    'EXCELテンプレート

    Const cTitle As String = "支給状況印刷"


    '画面表示用
    Private d受付場所コード() As String

    '実行関連
    Private ErrorMSG As String

    ''' <summary>
    ''' These arrays stay Nothing until ReDim sizes them, so UBound on them before that throws.
    ''' </summary>
    Private dFuriData() As FURIKOMI_DATA
    Private dKyuufuData() As KYUUFU_DATA

    Private dPrintData() As PRINT_DATA

End Class
