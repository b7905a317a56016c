' Holds the designer-side declarations of the application-form printing screen: the WinForms
' controls it exposes, the fields carrying printing state between steps, and the construction and
' disposal hooks. With Option Strict Off, every method in this partial class may use late binding
' and implicit narrowing conversions. The constructor builds the controls, and Dispose releases
' the designer's component container before handing off to the base screen.
Option Strict Off
Option Explicit On
Imports ADODB
Imports GrapeCity.Win.WorkBook
Imports GrapeCity.Win.BaseGrid
Imports GrapeCity.Win.Editors
Imports System.Drawing.Printing
''' <summary>
''' 申請書印刷 & 外国人住民申請書　一括印刷　統合
''' </summary>
''' <remarks></remarks>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm申請書印刷
    Inherits frm受付系画面ベース

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Each control is declared WithEvents so methods anywhere in this partial class can attach
    ''' handlers with Handles clauses, and assigning a new instance moves those handlers to it
    ''' automatically.
    ''' </summary>
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt日付終了 As System.Windows.Forms.TextBox
    Friend WithEvents txt日付開始 As System.Windows.Forms.TextBox
    Friend WithEvents chk1_3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents pnlRePrint As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl支給番号 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chk1_5 As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents fram発送日 As System.Windows.Forms.GroupBox
    Friend WithEvents txt発送日 As System.Windows.Forms.TextBox
    Friend WithEvents lbl発送日 As System.Windows.Forms.Label
    Friend WithEvents job_bar As System.Windows.Forms.ProgressBar
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chk3_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk60 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCName As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPNo2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPNo1 As System.Windows.Forms.TextBox
    Friend WithEvents fraSelNo As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkSupplessHist As System.Windows.Forms.CheckBox
    Friend WithEvents lbl番号入力 As System.Windows.Forms.Label
    Friend WithEvents txt番号 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' These public fields start as empty strings rather than Nothing, so they can be read before
    ''' anything assigns them.
    ''' </summary>
    Public pバーコード As String = ""                           '外国人住民用データ

    Public p国籍区分 As String = ""                             '外国人住民用データ
    Public p支給番号 As String = ""                             '外国人住民用データ
    ''' <summary>
    ''' Starts True, so any path that never assigns it runs with this option on.
    ''' </summary>
    Private d基盤連携 As Boolean = True

    Protected mstrエラー内容 As String
    ''' <summary>
    ''' Both recordsets stay Nothing until assigned, so code using them has to handle the unassigned
    ''' case.
    ''' </summary>
    Protected mobjRecordSet As ADODB.Recordset = Nothing

    Protected mobjRecordSet2 As ADODB.Recordset = Nothing

    Private dServerNow As Date

    Dim wMDB As String = ""

    Private dPMode As String                                                '起票モード(TABLE参照[M_SYS])
    Private ErrorMSG As String                                              'Excelエラーメッセージ
    Private d続柄コード() As String                                    'コード1 

    Private d発送日 As Date                                                 '個別発送:発送日入力
    Private d開始日 As Date                                                 '一括発送:開始日入力
    Private d終了日 As Date                                                 '一括発送:終了日入力
    Private d個人世帯数 As Integer
    Private d複数世帯数 As Integer
    Private Max送付No As Integer

    Private bln住所市名付加 As Boolean
    Private d年金基準日 As Date
    Private LblPut As Boolean                                               'ラベル印刷の時：印刷開始位置

    Private MultiRepo As Boolean                                                'ラベル印刷の時：複数帳票の印刷か？
    Private RepoName As String                                                '            帳票の名前

    Private PMaxCnt As Integer
    Private DaihyoCnt As Integer

    Private d外生年月日西暦 As Boolean = False
    ''' <summary>
    ''' In Visual Basic the number is the upper bound, so this array has three elements, indices 0
    ''' through 2.
    ''' </summary>
    Private d前年度口座不使用(2) As String

    Private RePrint As Boolean      '再発行発送用

    ''' <summary>
    ''' These arrays are declared without a size, so they remain Nothing until a ReDim or an
    ''' assignment gives them elements.
    ''' </summary>
    Private dシーケンス情報() As SeqInfo

    Private mIsUpdated As Boolean

    Private dKyuufuData() As KYUUFU_DATA
    Private dFubiData() As FUBI_DATA

    Private 給付金区分Info() As mdlメイン.s給付金区分
    ''' <summary>
    ''' Created by the field initializer, so the list already exists before the constructor body
    ''' runs.
    ''' </summary>
    Private listFubi As New List(Of KeyValuePair(Of String, String))

    ''' <summary>
    ''' Field initializers run before this body, so InitializeComponent sees the defaults above
    ''' already in place.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True); on the
            ' finalizer path those managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
