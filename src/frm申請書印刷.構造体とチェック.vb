' Defines the data shapes and the checkbox rules for a form that prints application forms. Two
' enums number the CSV columns for household rows and for person rows. Structures hold defect,
' municipality, benefit and per-household print records. Csv_putPersonData uses those column codes
' to write one person's fields from a PRINT_DATA record into a CSV line. The CheckedChanged
' handlers keep the print modes mutually exclusive and turn the output options on and off. Several
' of these handlers take special paths when dJititaiData.市区町村名 matches a fixed value, so that
' structure must be filled before those paths can apply.
Imports System.Text
Imports ADODB
Imports System.Data.SqlClient
Imports GrapeCity.Win.BaseGrid
Imports GrapeCity.Win.WorkBook
Imports GrapeCity.Win.WorkBook.Support
Imports GrapeCity.Win.WorkBook.Commands
Imports PremiumKanri.Util
Imports PremiumKanri.Base
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class frm申請書印刷 '受付系画面ベース
    Inherits frm受付系画面ベース

    'CSV出力列定義 (Ver2016(1行目の列名,2行目のデータ型,3行目以降データの列順序と一致させること)
    Public Enum CsvColumn
        システム区分 = 1 'システム区分（福祉必須項目）
        代表国籍 = 2 '代表国籍
        市内外 = 3 '市内外
        連番 = 4 '連番（福祉必須項目）
        バーコード = 5 '申請書（ジード）のバーコード番号
        枚数 = 6 '枚数
        郵便番号 = 7 '郵便番号
        住所 = 8 '住所
        基準日郵便番号 = 9 '基準日時点の郵便番号
        基準日住所 = 10 '基準日時点の住所
        送付氏名 = 11 '送付氏名
        住所コード = 12 '住所コード
        対象者情報 = 13 '対象者情報（給付対象者数、加算対象者数）
        給付額計 = 14 '給付額計（合計額（端数調整後）、加算額計、基準額計）
        世帯番号 = 15 '世帯番号
        外国人含む = 16 '外国人を含む
        未申告含む = 17 '未申告者を含む
        代表番号 = 18 '代表者番号
        発送日 = 19 '発送日
        ファイル住民区分 = 20 '住民区分
        給付額計値 = 21 '給付額計値
        本世帯コード = 22 '本世帯コード
        宛名申請者 = 23 '宛名申請者
        前年度振込実績 = 24 '前年度振込実績
        金融機関区分 = 25 '金融機関区分
        金融機関コード = 26 '金融機関コード
        金融機関名 = 27 '金融機関名
        支店コード = 28 '支店コード
        支店名 = 29 '支店名
        口座種別 = 30 '口座種別（普通or当座）
        口座名義 = 31 '口座名義
        口座番号 = 32 '口座番号
        前年度申請書管理番号 = 33 '前年度申請書管理番号
        ファイル区分 = 34 'ファイル区分
        世帯代表者区分 = 35 '世帯代表者区分
        文書番号 = 36 '文書番号
        ''' <summary>
        ''' Empty = 99 lies outside the 1–36 data column codes. A column-order list can use it to
        ''' emit a blank field without clashing with a real column.
        ''' </summary>
        [Empty] = 99
    End Enum

    'CSV出力列定義[個人] (Ver2016(1行目の列名,2行目のデータ型,3行目以降データの列順序と一致させること)
    Public Enum CsvPerson
        氏名 = 1 '氏名
        カナ = 2 'カナ氏名
        性別 = 3 '性別
        続柄 = 4 '続柄
        生年月日 = 5 '生年月日（和暦表示形式）
        国籍 = 6 '国籍（0:日本国籍 1:外国人）
        加算 = 7 '加算
        加算No = 8 '加算対象者No.（福祉必須項目）
        給付額 = 9 '給付額
        年齢 = 10 '年齢
        扶養関係 = 11 '扶養関係（福祉必須項目）
        個人番号 = 12 '住民登録上の個人番号　※（注）1
        老齢年金受給 = 13 '老齢年金受給状況（福祉必須項目）
        住民区分 = 14 '住民区分（福祉必須項目）
        対象通番 = 15 '対象通番
        給付対象 = 16 '給付対象（福祉必須項目）
        高齢者向け給付金受給 = 17 'Ｈ28年度特別給付金（高齢者向け給付金）受給（0：なし　1：あり）
        遺族障害基礎年金 = 18 'Ｈ28年度特別給付金受給（0：なし　1：あり）
        併給分受給対象 = 19 'Ｈ28年度併給分受給対象（0：両給付とも該当　1：高齢者向け給付金のみ該当　2：遺族障害基礎年金のみ該当　3：対象外）
        ''' <summary>
        ''' As with the household columns, 99 marks a blank field, and Csv_putPersonData writes only
        ''' a separator for it.
        ''' </summary>
        [Empty] = 99
    End Enum

    '不備データ
    Private Structure FUBI_DATA
        ''' <summary>
        ''' Groups a state flag, a numeric defect reason and its text; 状態フラグ and 不備理由 also appear
        ''' with the same types on KYUUFU_DATA.
        ''' </summary>
        Dim 状態フラグ As Integer
        Dim 不備理由 As Integer
        Dim 不備理由内容 As String
    End Structure

    '自治体マスタ
    Private Structure JITITAI_DATA
        ''' <summary>
        ''' Every municipality setting is kept as a string. 市区町村名 is compared against fixed values
        ''' in the handlers below. Until the field is filled it is Nothing, which compares equal to
        ''' "" in Visual Basic, so none of those special paths are taken.
        ''' </summary>
        Dim 市区町村名 As String
        Dim 市区町村長氏名 As String
        Dim 市区町村長役職 As String
        Dim 申請期限日 As String
        Dim 問合せ先 As String
        Dim 問合せ先電話 As String
        Dim 市区町村コード As String
    End Structure

    '各個人データ
    Private Structure KOJIN_DATA
        Dim 未申告 As Boolean
    End Structure

    '給付金管理データ
    Private Structure KYUUFU_DATA
        ''' <summary>
        ''' Codes and numbers are numeric here, while PRINT_DATA keeps several of the same items,
        ''' such as 代表者番号, as strings for printing and CSV output.
        ''' </summary>
        Dim 種別コード As Integer
        Dim 国籍区分 As Integer
        Dim 世帯コード As Long
        Dim 代表者番号 As Long
        Dim バーコード As String
        Dim 申請者番号 As Long
        Dim 支給番号 As Long
        Dim 状態フラグ As Integer
        Dim 不備理由 As Integer
        Dim 送付番号 As Integer
        Dim 再送付番号 As Integer
    End Structure


    '印刷データ
    Private Structure PRINT_DATA
        Implements IComparable


        ''' <summary>
        ''' One household's record. The scalar fields hold household-level values, and the arrays
        ''' from 対象者 onward are parallel, one slot per person, read with the same index (ix2 in
        ''' Csv_putPersonData). Every array that routine reads must be sized to cover that index.
        ''' </summary>
        Dim バーコード As String
        Dim 照会番号 As String
        Dim カスタマーバーコード As String
        Dim 郵便番号 As String
        Dim 住所コード As String
        Dim 住所1 As String
        Dim 住所2 As String
        Dim 住所3 As String
        Dim 住所4 As String
        Dim CSV住所１ As String
        Dim CSV住所２ As String
        Dim 送付氏名1 As String
        Dim 送付氏名2 As String
        Dim 送付氏名3 As String
        Dim CSV送付氏名 As String
        Dim 給付額計 As String
        Dim 基準額計 As String
        Dim 加算額計 As String
        Dim 給付対象数 As String
        Dim 加算対象数 As String
        Dim 発送日 As String
        Dim 対象者() As KOJIN_DATA
        Dim 氏名() As String
        Dim カナ氏名() As String
        Dim 続柄() As String
        Dim 生年月日() As String
        Dim 生年月日値() As String
        Dim 性別() As String
        Dim 給付額() As String
        Dim 給付額値() As String
        Dim 年齢() As String
        Dim 給付対象() As String                 '給付対象フラグ（０：給付対象者　１：給付対象者　２：対象未満）
        Dim 個人国籍区分() As String
        Dim 加算フラグ() As String
        Dim 加算対象番号() As String
        Dim 個人番号() As String
        Dim 扶養主フラグ() As String             '扶養関係　被扶養者⇒１　未申告者⇒２　扶養主：空白　その他⇒エラー
        Dim 被扶養者フラグ() As String           '扶養関係　被扶養者⇒１　未申告者⇒２　扶養主：空白　その他⇒エラー
        Dim 課税状況() As String
        Dim 不備理由内容 As String
        Dim 世帯コード As Long
        Dim 本世帯コード As String
        Dim 送付番号 As Integer
        Dim 再送付番号 As Integer
        Dim 市内外 As Integer
        Dim 代表者番号 As String
        Dim 文字数超過 As Integer
        Dim cb住所1 As String
        Dim cb住所2 As String
        Dim 現住所郵便番号 As String          '現住所郵便番号
        Dim 現住所１ As String                '現住所１
        Dim 現住所２ As String                '現住所
        Dim 基準日住所コード As String        '基準日住所コード
        Dim 基準日郵便番号 As String          '基準日郵便番号
        Dim 基準日住所１ As String            '基準日住所１
        Dim 基準日住所２ As String            '基準日住所２
        Dim 外国人含む As String              '外国人含む
        Dim 未申告含む As String              '未申告含む
        ''' <summary>
        ''' ソート is the only key CompareTo uses, so it must be set on every record before the array
        ''' is sorted. A Nothing value on the record being compared from raises a
        ''' NullReferenceException.
        ''' </summary>
        Dim ソート As String
        Dim 重複対象 As String
        Dim 国籍区分 As Integer                '世帯に国籍情報がない場合⇒9　全員日本国籍⇒1　一人でも外国人⇒0
        Dim 審査日時 As Date
        Dim 銀行名 As String
        Dim 支店名 As String
        Dim 口座種目 As String
        Dim 口座種別コード As String
        Dim 口座番号 As String
        Dim 口座名義人 As String
        Dim 金融機関区分 As String
        Dim 金融機関コード As String
        Dim 支店コード As String
        Dim 前年度管理番号 As String
        Dim 個人在留資格() As String
        Dim 個人住民区分() As String
        Dim 住民区分 As Integer
        Dim 基準住所１ As String
        Dim 基準住所２ As String
        Dim H27支給状況() As String          'H27支給状況（空白：支給なし　1：支給あり）
        Dim 高齢者向け給付金受給() As Integer   'H28年度特別給付金（高齢者向け給付金）受給（0：なし　1：あり） 2:生保含む給付対象せず③の場合
        Dim 遺族障害年金受給数 As Integer    'H28年度遺族障害年金受給数
        Dim 遺族障害年金受給() As Integer    'H28年度特別給付金（遺族障害年金受給）受給（0：なし　1：あり） 2:生保含む給付対象せず③の場合
        Dim 送付先住所使用 As Boolean        '送付先住所使用

        '----------------------------------------------------------------------
        ' ソート用
        '----------------------------------------------------------------------
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            ' Orders records with String.CompareTo on ソート, which is culture-sensitive rather than
            ' ordinal. Passing an object that is not a PRINT_DATA fails the CType conversion.
            Return ソート.CompareTo(CType(obj, PRINT_DATA).ソート)
        End Function

    End Structure


    ''' <summary>
    ''' Pairs a Long sequence number with a household code.
    ''' </summary>
    Private Structure SeqInfo
        Dim SNumber As Long
        Dim 世帯コード As Long
    End Structure

    '申請書印刷　データ
    Private dPrintData() As PRINT_DATA
    Private dJititaiData As JITITAI_DATA

    Public WithEvents cmdカレンダー終了 As System.Windows.Forms.Button
    Public WithEvents cmdカレンダー開始 As System.Windows.Forms.Button
    Friend WithEvents chk2_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPreview As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmd戻る As System.Windows.Forms.Button
    Friend WithEvents chkFubi As System.Windows.Forms.CheckBox
    Friend WithEvents chkCSV As System.Windows.Forms.CheckBox
    Public WithEvents cmdカレンダー発送日 As System.Windows.Forms.Button
    Friend WithEvents chkKumi As System.Windows.Forms.CheckBox
    Friend WithEvents chkSin As System.Windows.Forms.CheckBox
    Friend WithEvents chkPDF As System.Windows.Forms.CheckBox
    Friend WithEvents chkADD As System.Windows.Forms.CheckBox
    Friend WithEvents chkNotSin As System.Windows.Forms.CheckBox
    Friend WithEvents cmbFubiRiyu As System.Windows.Forms.ComboBox

    'CSV個人データ出力
    Private Sub Csv_putPersonData(strBuild As StringBuilder, dPutNoT() As Integer, strSplit As String, _
                                  dCodeS() As String, dCodeJ() As String, _
                                  bln氏名分割 As Boolean, dNameMax As Integer, bln外国人カナ As Boolean, bln日付値 As Boolean, _
                                  dPrintData As PRINT_DATA, ix2 As Integer, dTStart As Integer)
        ' Appends one person's fields to the current CSV line. For each column code in dPutNoT, in
        ' order, it writes strSplit and then the value, so every field carries its own leading
        ' separator. ix2 selects the person in the record's parallel arrays. The dPrintData
        ' parameter shadows the form's array field of the same name. A code with no matching Case
        ' writes nothing, not even a separator, which would shift every later column.
        Dim vlData As String
        For ii = 0 To dPutNoT.GetUpperBound(0)
            vlData = ""
            Select Case dPutNoT(ii)
                Case 1 '氏名
                    ' Case 1 equals CsvPerson.氏名. With bln氏名分割 set, the name takes two fields: the
                    ' first dNameMax characters, then the rest. For example, dNameMax 5 and a
                    ' 7-character name give 5 and 2 characters, while a 4-character name gives the
                    ' whole name and an empty second field. Without the split, the name is cut at
                    ' dNameMax and the remainder is dropped.
                    If bln氏名分割 Then
                        strBuild.Append(strSplit)
                        If Len(dPrintData.氏名(ix2)) > dNameMax Then
                            vlData = dPrintData.氏名(ix2).Substring(0, dNameMax)
                            strBuild.Append(vlData)
                            strBuild.Append(strSplit)
                            vlData = dPrintData.氏名(ix2).Substring(dNameMax)
                        Else
                            vlData = dPrintData.氏名(ix2)
                            strBuild.Append(vlData)
                            strBuild.Append(strSplit)
                            vlData = ""
                        End If
                        strBuild.Append(vlData)
                    Else
                        strBuild.Append(strSplit)
                        If Len(dPrintData.氏名(ix2)) > dNameMax Then
                            vlData = dPrintData.氏名(ix2).Substring(0, dNameMax)
                        Else
                            vlData = dPrintData.氏名(ix2)
                        End If
                        strBuild.Append(vlData)
                    End If
                Case CsvPerson.カナ
                    strBuild.Append(strSplit)
                    ' Kana is cut at dNameMax like the name. It is then blanked for a person whose
                    ' 個人住民区分 is "1", unless bln外国人カナ is set.
                    If Len(dPrintData.カナ氏名(ix2)) > dNameMax Then
                        vlData = dPrintData.カナ氏名(ix2).Substring(0, dNameMax)
                    Else
                        vlData = dPrintData.カナ氏名(ix2)
                    End If
                    If Not bln外国人カナ AndAlso dPrintData.個人住民区分(ix2) = "1" Then vlData = ""
                    strBuild.Append(vlData)
                Case CsvPerson.性別
                    strBuild.Append(strSplit)
                    ' A blank gender stays blank, "男" maps to dCodeS(0), and any other text maps
                    ' to dCodeS(1). IIf evaluates both branches, so dCodeS needs at least two
                    ' elements whenever a gender is present.
                    If dPrintData.性別(ix2).Trim = "" Then
                        vlData = ""
                    Else
                        vlData = IIf(dPrintData.性別(ix2) = "男", dCodeS(0), dCodeS(1))
                    End If
                    strBuild.Append(vlData)
                Case CsvPerson.続柄
                    strBuild.Append(strSplit)
                    vlData = dPrintData.続柄(ix2)
                    strBuild.Append(vlData)

                Case CsvPerson.生年月日
                    strBuild.Append(strSplit)
                    vlData = dPrintData.生年月日(ix2)
                    ' bln日付値 switches the output from the display form in 生年月日 to the value form
                    ' in 生年月日値.
                    If bln日付値 Then vlData = dPrintData.生年月日値(ix2)
                    strBuild.Append(vlData)
                Case CsvPerson.国籍
                    strBuild.Append(strSplit)
                    ' Writes the raw 個人住民区分 value, the same source the 住民区分 column translates
                    ' through dCodeJ.
                    vlData = dPrintData.個人住民区分(ix2)
                    strBuild.Append(vlData)
                Case CsvPerson.加算
                    strBuild.Append(strSplit)
                    ' A slot with an addition number writes "1", and a named person without one
                    ' writes "0". An unused slot, where the name is blank, writes an empty field.
                    If dPrintData.加算対象番号(ix2).Trim = "" Then
                        If dPrintData.氏名(ix2).Trim = "" Then
                            vlData = ""
                        Else
                            vlData = "0"
                        End If
                    Else
                        vlData = "1"
                    End If
                    strBuild.Append(vlData)
                Case CsvPerson.加算No
                    strBuild.Append(strSplit)
                    vlData = dPrintData.加算対象番号(ix2)
                    strBuild.Append(vlData)
                Case CsvPerson.給付額
                    strBuild.Append(strSplit)
                    vlData = dPrintData.給付額値(ix2)
                    strBuild.Append(vlData)
                Case CsvPerson.年齢
                    strBuild.Append(strSplit)
                    vlData = dPrintData.年齢(ix2)
                    strBuild.Append(vlData)
                Case CsvPerson.扶養関係
                    strBuild.Append(strSplit)
                    vlData = ""
                    ' "1" is written only for a named person whose 被扶養者フラグ is blank. Unused slots
                    ' and persons with a non-blank flag get an empty field.
                    If dPrintData.氏名(ix2).Trim <> "" AndAlso _
                        dPrintData.被扶養者フラグ(ix2).Trim = "" Then
                        vlData = "1"
                    End If
                    strBuild.Append(vlData)
                Case CsvPerson.個人番号
                    strBuild.Append(strSplit)
                    vlData = ""
                    ' Val reads only the leading numeric part of the text, and the result is
                    ' zero-padded to ten digits, so "123" becomes "0000000123".
                    If dPrintData.個人番号(ix2).Trim <> "" Then
                        vlData = Val(dPrintData.個人番号(ix2)).ToString("0000000000")
                    End If
                    strBuild.Append(vlData)
                Case CsvPerson.老齢年金受給
                    ' This column is always written empty.
                    strBuild.Append(strSplit)
                    vlData = ""
                    strBuild.Append(vlData)
                Case CsvPerson.住民区分
                    strBuild.Append(strSplit)
                    vlData = ""
                    ' "0" maps to dCodeJ(0) and any other non-blank value maps to dCodeJ(2).
                    ' dCodeJ(1) is not read here, but the array needs at least three elements.
                    If dPrintData.個人住民区分(ix2).Trim <> "" Then
                        vlData = IIf(dPrintData.個人住民区分(ix2) = "0", _
                                           dCodeJ(0), dCodeJ(2))
                    End If
                    strBuild.Append(vlData)
                Case CsvPerson.対象通番
                    strBuild.Append(strSplit)
                    vlData = ""
                    If dPrintData.個人番号(ix2).Trim <> "" Then
                        ' Numbers persons from dTStart, the index treated as the household's first
                        ' person: with dTStart 3 and ix2 4 it writes "02". Only persons with a
                        ' personal number get a serial.
                        vlData = (ix2 + 1 - dTStart).ToString("00")
                    End If
                    strBuild.Append(vlData)
                Case CsvPerson.給付対象
                    strBuild.Append(strSplit)
                    vlData = ""
                    ' Any non-blank 給付額値 marks the person with "1".
                    If dPrintData.給付額値(ix2).Trim <> "" Then
                        vlData = "1"
                    End If
                    strBuild.Append(vlData)

                Case CsvPerson.高齢者向け給付金受給
                    strBuild.Append(strSplit)
                    vlData = ""
                    ' Any positive value, including 2, writes "1"; the survivor/disability column
                    ' below follows the same rule.
                    If dPrintData.高齢者向け給付金受給(ix2) > 0 Then
                        vlData = "1"
                    End If
                    strBuild.Append(vlData)

                Case CsvPerson.遺族障害基礎年金
                    strBuild.Append(strSplit)
                    vlData = ""
                    If dPrintData.遺族障害年金受給(ix2) > 0 Then
                        vlData = "1"
                    End If
                    strBuild.Append(vlData)
                Case CsvPerson.併給分受給対象
                    strBuild.Append(strSplit)
                    vlData = ""
                    ' Checks run in priority order. An elderly-benefit value gives "1" even when
                    ' the pension also applies, the pension alone gives "2", and a person with
                    ' only a personal number gives "3"; anything else is empty.
                    If dPrintData.高齢者向け給付金受給(ix2) > 0 Then
                        vlData = "1"
                    ElseIf dPrintData.遺族障害年金受給(ix2) > 0 Then
                        vlData = "2"
                    ElseIf dPrintData.個人番号(ix2).Trim <> "" Then
                        vlData = "3"
                    End If
                    strBuild.Append(vlData)
                Case CsvPerson.[Empty]
                    ' Placeholder column: a separator with no value, keeping the following columns
                    ' in position.
                    strBuild.Append(strSplit)
                    vlData = ""
                    strBuild.Append(vlData)
            End Select
        Next

    End Sub

    'チェックボックスの排他設定
    Private Sub chkFubi_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFubi.CheckedChanged
        ' chkFubi, chkKumi and chkSin exclude each other: checking one clears the other two. The
        ' cleared boxes' handlers act only when checked, so the chain stops after one round. For
        ' one specific municipality name, defect mode also ticks chkNotSin.
        If chkFubi.Checked Then
            chkKumi.Checked = False
            chkSin.Checked = False
            If dJititaiData.市区町村名 = "ixvezo" Then
                chkNotSin.Checked = True
            End If
        End If
    End Sub
    Private Sub chkKumi_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkKumi.CheckedChanged
        If chkKumi.Checked Then
            chkFubi.Checked = False
            chkSin.Checked = False
        End If
    End Sub
    Private Sub chkSin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSin.CheckedChanged
        If chkSin.Checked Then
            chkFubi.Checked = False
            chkKumi.Checked = False
        End If
    End Sub
    'モードの色設定
    Protected Overrides Sub SetModeImage()
        ' ColorMode indexes the shared image and colour tables, so the buttons and chkNotSin
        ' switch together when the mode changes.
        Dim IX = Me.ColorMode
        cmdカレンダー発送日.BackgroundImage = IMAGE_COMMON_BUTTON_BACK(IX)
        cmdカレンダー開始.BackgroundImage = IMAGE_COMMON_BUTTON_BACK(IX)
        cmdカレンダー終了.BackgroundImage = IMAGE_COMMON_BUTTON_BACK(IX)
        cmdPreview.BackgroundImage = IMAGE_OPERATE_BUTTON_BACK(IX)
        cmdPrint.BackgroundImage = IMAGE_OPERATE_BUTTON_BACK(IX)
        cmd戻る.BackgroundImage = IMAGE_OPERATE_BUTTON_BACK(IX)
        chkNotSin.ForeColor = COLOR_STRONG_TEXT(IX)
    End Sub
    Private Sub chkPDF_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPDF.CheckedChanged
        ' PDF output disables and clears the three mode boxes and the print button, and relabels
        ' the preview button as output. Unchecking re-enables them but leaves them unchecked.
        If chkPDF.Checked Then
            chkFubi.Enabled = False
            chkFubi.Checked = False
            chkKumi.Enabled = False
            chkKumi.Checked = False
            chkSin.Enabled = False
            chkSin.Checked = False
            cmdPrint.Enabled = False

            cmdPreview.Text = "出力"
        Else
            chkFubi.Enabled = True
            chkKumi.Enabled = True
            chkSin.Enabled = True
            cmdPrint.Enabled = True
            cmdPreview.Text = "ﾌﾟﾚﾋﾞｭｰ"
        End If
    End Sub

    Private Sub chk2_1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk2_1.CheckedChanged
        ' Only for one municipality name do chk2_1 and chk2_2 exclude each other; otherwise both
        ' may be ticked. Setting the other box to Unchecked fires its handler, which does nothing
        ' because that box is not checked.
        If dJititaiData.市区町村名 = "braralia" Then
            If chk2_1.Checked Then
                chk2_2.CheckState = CheckState.Unchecked
            End If
        End If
    End Sub

    Private Sub chk2_2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk2_2.CheckedChanged
        If dJititaiData.市区町村名 = "braralia" Then
            If chk2_2.Checked Then
                chk2_1.CheckState = CheckState.Unchecked
            End If
        End If
    End Sub


    Private Sub chk1_4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk1_4.CheckedChanged
        ' For one municipality, the output options stay enabled while either chk1_4 or chk1_1 is
        ' ticked. They are disabled and cleared only when both are off, and chk1_1_CheckedChanged
        ' applies the same rule from the other side.
        If dJititaiData.市区町村名 = "syritec" Then
            If chk1_4.Checked Then
                chkADD.Enabled = chk1_4.Checked
                chkPDF.Enabled = chk1_4.Checked
                chkCSV.Enabled = chk1_4.Checked
            End If
            If chk1_4.Checked = False And chk1_1.Checked = False Then
                chkADD.Enabled = False
                chkPDF.Enabled = False
                chkCSV.Enabled = False
                chkADD.Checked = False
                chkPDF.Checked = False
                chkCSV.Checked = False
            End If
        Else
            ' For every other municipality the options follow chk1_4 alone, and
            ' chk1_1_CheckedChanged has no branch for them.
            chkADD.Enabled = chk1_4.Checked
            chkPDF.Enabled = chk1_4.Checked
            chkCSV.Enabled = chk1_4.Checked
            If chk1_4.Checked = False Then
                chkADD.Checked = chk1_4.Checked
                chkPDF.Checked = chk1_4.Checked
                chkCSV.Checked = chk1_4.Checked
            End If
        End If
    End Sub
    Private Sub chk1_1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk1_1.CheckedChanged
        If dJititaiData.市区町村名 = "syritec" Then
            If chk1_1.Checked Then
                chkADD.Enabled = chk1_1.Checked
                chkPDF.Enabled = chk1_1.Checked
                chkCSV.Enabled = chk1_1.Checked
            End If
            If chk1_1.Checked = False And chk1_4.Checked = False Then
                chkADD.Enabled = False
                chkPDF.Enabled = False
                chkCSV.Enabled = False
                chkADD.Checked = False
                chkPDF.Checked = False
                chkCSV.Checked = False
            End If
        End If
    End Sub

    Private Sub chk1_1_CheckedChanged2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk1_4.CheckedChanged, chk1_1.CheckedChanged
        ' Ticking either chk1_1 or chk1_4 checks chkSin, which through chkSin_CheckedChanged also
        ' clears chkFubi and chkKumi, and this handler clears chkNotSin. Unticking changes nothing
        ' here.
        If CType(sender, System.Windows.Forms.CheckBox).Checked Then
            chkSin.Checked = True
            chkNotSin.Checked = False
        End If
    End Sub

    Private ReadOnly Property useIrregularDefault As Boolean
        Get
            ' True only when the form's owner is a frm審査NG or a frm審査NG一括更新; a form with no owner
            ' gives False.
            If Me.Owner Is Nothing Then Return False
            If TypeOf (Me.Owner) Is frm審査NG = False AndAlso _
               TypeOf (Me.Owner) Is frm審査NG一括更新 = False Then Return False

            Return True
        End Get
    End Property

    Private Sub chk1_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk1_2.CheckedChanged

        ' Ticking switches to defect mode through chkFubi, which clears chkKumi and chkSin, ticks
        ' chkNotSin and enables the reason combo. Unticking resets the combo to its first entry,
        ' which requires at least one item, and disables it.
        If CType(sender, System.Windows.Forms.CheckBox).Checked Then
            chkFubi.Checked = True
            chkNotSin.Checked = True
            cmbFubiRiyu.Enabled = True
        Else
            cmbFubiRiyu.SelectedIndex = 0
            cmbFubiRiyu.Enabled = False
        End If

    End Sub
End Class
