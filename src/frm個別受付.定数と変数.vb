' Declares the shared state of frm個別受付: grid columns and progress labels, constants for naming an
' Excel copy of the screen, the search-history holder, and the household key and per-person fields
' that other parts of the class fill and read. Nothing here initializes this state, so every
' reference field starts as Nothing and every value field at its type default until other code
' assigns it.
Imports System.ComponentModel

Imports GrapeCity.Win.BaseGrid
Imports Microsoft.Office.Interop

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm個別受付
    Inherits frm受付系画面ベース

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class attach to the events of these
    ''' controls.
    ''' </summary>
    Friend WithEvents lblProgressTicketReturn As System.Windows.Forms.Label
    Friend WithEvents lblProgressTicketNotPost As System.Windows.Forms.Label
    Friend WithEvents col状況 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col漢字氏名 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col続柄 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col性別 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col年齢 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col生年月日 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col給付額 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col個人番号 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col消除事由 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colカナ氏名 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col住民区分 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col加算対象 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlProgressShow As System.Windows.Forms.Panel


#Region " 定数定義 "

    'Excelシート書式関連
    Private Const cExcelFormCopy_SourceFileName As String = "画面情報.xls"               'コピー元ファイル名
    Private Const cExcelFormCopy_CreateFolder As String = "画面情報"                     '生成フォルダ名
    ''' <summary>
    ''' Holds two bracketed placeholders and is usable as a file name only once both are replaced,
    ''' for example the time part with a value formatted by cExcelNameNowDateFormat.
    ''' </summary>
    Private Const cExcelFormCopy_CreateFileName As String = "画面情報[世帯コード]_[現在時刻].xls" '生成ファイル名
    Private Const cExcelFormCopy_InformationSheet As String = "Info"                '情報を記載するシート

    ''' <summary>
    ''' Gives a 14-character timestamp, year through second, with no separators, so names made at
    ''' least a second apart differ and sort in time order as plain text.
    ''' </summary>
    Private Const cExcelNameNowDateFormat As String = "yyyyMMddHHmmss"                   '現在時刻の書式指定子


#End Region

#Region " 入力支援機能 "
    ''' <summary>
    ''' Untyped list with no capacity set here; it stays Nothing until created elsewhere, and any
    ''' limit on its length has to be enforced by the code that adds entries.
    ''' </summary>
    Private mSearchHistory As ArrayList

    ''' <summary>検索履歴リスト長さ</summary>
    ''' <remarks>設定上は無制限だが、環境要件でその長さを制限する</remarks>
    Private Const cSearchHistoryMax As Integer = 2147483646

    Private dialogSearchLog As frm検索履歴表示

#End Region

#Region " メンバ変数宣言 "

#Region " 個人情報 "

    '検索キー
    Protected m国籍区分I As Integer                                                  '国籍区分I
    ''' <summary>
    ''' These key fields are value types, so before assignment the Long fields hold 0 and each Date
    ''' holds Date.MinValue, which code must read as unset rather than as a real date.
    ''' </summary>
    Protected m世帯コードL As Long                                                   '世帯コードL
    Protected m支給番号L As Long                                                     '支給番号L
    Protected m代表者個人番号L As Long                                               '代表者個人番号L
    Protected m審査日時D As Date                                                    '審査日時D
    Protected m勧奨通知送付日D As Date                                               '勧奨通知送付日D
    Protected m不備通知送付日D As Date                                               '不備通知送付日D
    Protected m申請書転送日D As Date                                                 '申請書転送日D
    Protected m勧奨通知転送日D As Date                                               '勧奨通知転送日D
    Protected m組戻し通知発送日D As Date                                               '組戻し通知発送日D

    ''' <summary>
    ''' Char fields default to Chr(0), not a space, until assigned.
    ''' </summary>
    Protected m給付方法C As Char                                                  '給付方法C
    Protected m金融機関区分C As Char                                             '金融機関区分C
    Protected mメモS As String                                                   'メモS
    ''' <summary>
    ''' These arrays are declared without bounds, so each is Nothing until ReDim or assignment, and
    ''' indexing one before that throws NullReferenceException.
    ''' </summary>
    Protected m個人国籍区分I() As Integer                                            '個人国籍区分I(10)
    Protected m申請書ファイル名S() As String                                          '申請書ファイル名S(10)
    Protected m申請書画像パスS() As String                                                '申請書画像パスS(10)
    Protected m返金対象B() As Boolean                                                '返金対象B(10)

    '追加項目用
    '更新用変数必要なし

    '////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '　2014年3月17日相対に移動
    '////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '更新用変数必要なし


#End Region

    ' 複数枚レイアウトは10件50明細。帳票上、一緒に記表示されたりする
    ' ５０明細の帳票だとどうなるかは不明｡
    '（給付辞退レイアウト外（事後やるとするならよっぽどレアなケース）とすればMAX10件と考える）

#End Region

#Region " 機能キー処理用クラス "

#End Region

#Region " 画面定数定義 "

    '進捗状況色リスト
    Private COLOR_PROGRESS() As Color

    '進捗状況フォントリスト
    Private FONT_PROGRESS() As Font

    '確定方向色リスト

    '確定方向フォントリスト

#End Region

#Region " 画面制御用 "

    ''' <summary>
    ''' Holds a reference to one RadioButton and is Nothing until assigned, so readers must check it
    ''' before use.
    ''' </summary>
    Private mLastSupplyWay As RadioButton

#End Region

    ''' <summary>
    ''' Another untyped list, Nothing until created.
    ''' </summary>
    Private mMasterAddItem As ArrayList

#Region " 検索ログ関連 "
#End Region

#Region " Excelフォームコピー関連 "

    ''' <summary>現在開いているフォームをExcelにコピーするためのメニュー[右クリックメニュー用]</summary>
    Private mStripItemCopy As ToolStripMenuItem

#End Region

#Region " 代理人現在事情確認用ツールチップコントロール "
#End Region


End Class
