' Stand-in for ExcelCreator's XlsCreator: fills .xls templates (cells marked "**name") through NPOI's HSSF.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Namespace ExcelCreator

    ''' <summary>
    ''' Imitates the template writer with NPOI's HSSF. OpenBook loads the .xls and resets the marker
    ''' and style caches, so it must come before any other call, and CloseBook writes the book back
    ''' over the same path. Cell finds a "**" marker through GetVarNamePos and offsets from it,
    ''' while Pos names places directly; both return XlsRange objects, which read and write
    ''' whichever sheet SheetNo selects at the moment they are used. Writes create missing rows and
    ''' cells through GetRow and GetCell. XlsAttr changes go through Restyle, and Copy and Paste
    ''' pass a range through the shared Clip field.
    ''' </summary>
    Public Enum xlLineStyle
        lsNone = 0
        lsThin = 16777216
    End Enum

    Public Class XlsCreator
        Implements IDisposable

        Private mBook As HSSFWorkbook
        Private mPath As String
        Private mSheetNo As Integer
        Private mMarks As Dictionary(Of ISheet, Dictionary(Of String, Size))
        Private mStyles As Dictionary(Of String, ICellStyle)
        Friend Clip As XlsRange

        Public Sub OpenBook(ByVal fileName As String, ByVal password As String)
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                mBook = New HSSFWorkbook(fs)
            End Using
            mPath = fileName
            mSheetNo = 0
            mMarks = New Dictionary(Of ISheet, Dictionary(Of String, Size))
            mStyles = New Dictionary(Of String, ICellStyle)
        End Sub

        ' Saving blanks the markers left unfilled, so copied template rows print empty.
        Public Sub CloseBook(ByVal save As Boolean)
            If save Then
                For i As Integer = 0 To mBook.NumberOfSheets - 1
                    For Each r As IRow In mBook.GetSheetAt(i)
                        For Each c As ICell In r
                            If c.CellType = CellType.String AndAlso c.StringCellValue.StartsWith("**") Then c.SetCellType(CellType.Blank)
                        Next
                    Next
                Next
                Using fs As New FileStream(mPath, FileMode.Create, FileAccess.Write)
                    mBook.Write(fs)
                End Using
            End If
            mBook = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mBook = Nothing
        End Sub

        Public Property SheetNo As Integer
            Get
                Return mSheetNo
            End Get
            Set(ByVal value As Integer)
                mSheetNo = value
            End Set
        End Property

        Public Function SheetNo2(ByVal sheetName As String) As Integer
            Return mBook.GetSheetIndex(sheetName)
        End Function

        Public WriteOnly Property ActiveSheet As Integer
            Set(ByVal value As Integer)
                mBook.SetActiveSheet(value)
            End Set
        End Property

        Public WriteOnly Property SheetName As String
            Set(ByVal value As String)
                mBook.SetSheetName(mSheetNo, value)
            End Set
        End Property

        Public ReadOnly Property SheetCount As Integer
            Get
                Return mBook.NumberOfSheets
            End Get
        End Property

        Public Sub DelSheet(ByVal sheetNo As Integer, ByVal count As Integer)
            For i As Integer = sheetNo + count - 1 To sheetNo Step -1
                mBook.RemoveSheetAt(i)
            Next
        End Sub

        Public Sub CopySheet(ByVal srcSheetNo As Integer, ByVal dstSheetNo As Integer, ByVal sheetName As String)
            mBook.CloneSheet(srcSheetNo)
            mBook.SetSheetName(mBook.NumberOfSheets - 1, sheetName)
            mBook.SetSheetOrder(sheetName, dstSheetNo)
        End Sub

        ' Width is the column and Height the row of the marker, (-1, -1) when the sheet has none.
        ' A sheet's markers are read once, so writing over one or copying it keeps the place.
        Public Function GetVarNamePos(ByVal varName As String, Optional ByVal sheetNo As Integer = -1) As Size
            Dim sh As ISheet = mBook.GetSheetAt(If(sheetNo < 0, mSheetNo, sheetNo))
            Dim marks As Dictionary(Of String, Size) = Nothing
            If Not mMarks.TryGetValue(sh, marks) Then
                marks = New Dictionary(Of String, Size)
                For Each r As IRow In sh
                    For Each c As ICell In r
                        If c.CellType = CellType.String AndAlso c.StringCellValue.StartsWith("**") AndAlso Not marks.ContainsKey(c.StringCellValue) Then
                            marks.Add(c.StringCellValue, New Size(c.ColumnIndex, r.RowNum))
                        End If
                    Next
                Next
                mMarks.Add(sh, marks)
            End If
            Dim pos As Size
            Return If(marks.TryGetValue(varName, pos), pos, New Size(-1, -1))
        End Function

        Public Function VarCheck(ByVal varName As String) As Boolean
            Return GetVarNamePos(varName).Width >= 0
        End Function

        Public Function Cell(ByVal varName As String, Optional ByVal offsetX As Integer = 0, Optional ByVal offsetY As Integer = 0) As XlsRange
            Dim pos As Size = GetVarNamePos(varName)
            If pos.Width < 0 Then Return Me.Pos(-1, -1)
            Return Me.Pos(pos.Width + offsetX, pos.Height + offsetY)
        End Function

        Public Function Pos(ByVal col As Integer, ByVal row As Integer) As XlsRange
            Return New XlsRange(Me, col, row, col, row)
        End Function

        Public Function Pos(ByVal col1 As Integer, ByVal row1 As Integer, ByVal col2 As Integer, ByVal row2 As Integer) As XlsRange
            Return New XlsRange(Me, col1, row1, col2, row2)
        End Function

        Public Sub RowCopy(ByVal srcRow As Integer, ByVal dstRow As Integer)
            Dim src As IRow = Sheet.GetRow(srcRow)
            If src Is Nothing Then Return
            Dim dst As IRow = GetRow(dstRow)
            dst.Height = src.Height
            For Each c As ICell In src
                CopyCell(c, GetCell(c.ColumnIndex, dstRow))
            Next
        End Sub

        Private ReadOnly Property Sheet As ISheet
            Get
                Return mBook.GetSheetAt(mSheetNo)
            End Get
        End Property

        Friend Function GetRow(ByVal row As Integer) As IRow
            Return If(Sheet.GetRow(row), Sheet.CreateRow(row))
        End Function

        Friend Function GetCell(ByVal col As Integer, ByVal row As Integer) As ICell
            Dim r As IRow = GetRow(row)
            Return If(r.GetCell(col), r.CreateCell(col))
        End Function

        Friend Shared Sub CopyCell(ByVal src As ICell, ByVal dst As ICell)
            dst.CellStyle = src.CellStyle
            Select Case src.CellType
                Case CellType.String
                    dst.SetCellValue(src.StringCellValue)
                Case CellType.Numeric
                    dst.SetCellValue(src.NumericCellValue)
                Case Else
                    dst.SetCellType(CellType.Blank)
            End Select
        End Sub

        ' Styles are shared: one changed copy per original style and change.
        Friend Sub Restyle(ByVal c As ICell, ByVal key As String, ByVal change As Action(Of ICellStyle))
            key = c.CellStyle.Index & key
            Dim style As ICellStyle = Nothing
            If Not mStyles.TryGetValue(key, style) Then
                style = mBook.CreateCellStyle()
                style.CloneStyleFrom(c.CellStyle)
                change(style)
                mStyles.Add(key, style)
            End If
            c.CellStyle = style
        End Sub

        Friend Function DataFormat(ByVal format As String) As Short
            Return mBook.CreateDataFormat().GetFormat(format)
        End Function
    End Class

    ' A cell or block of the current sheet; a place off the sheet (a missing marker) takes no writes.
    Public Class XlsRange
        Private ReadOnly mXls As XlsCreator
        Private ReadOnly mCol1, mRow1, mCol2, mRow2 As Integer

        Friend Sub New(ByVal xls As XlsCreator, ByVal col1 As Integer, ByVal row1 As Integer, ByVal col2 As Integer, ByVal row2 As Integer)
            mXls = xls
            mCol1 = col1
            mRow1 = row1
            mCol2 = col2
            mRow2 = row2
        End Sub

        Private ReadOnly Property Target As ICell
            Get
                If mCol1 < 0 OrElse mRow1 < 0 Then Return Nothing
                Return mXls.GetCell(mCol1, mRow1)
            End Get
        End Property

        Private Sub Put(ByVal value As Object)
            Dim c As ICell = Target
            If c Is Nothing Then Return
            If TypeOf value Is String Then c.SetCellValue(CStr(value)) Else c.SetCellValue(CDbl(value))
        End Sub

        Public Property Str As String
            Get
                Dim c As ICell = Target
                Return If(c Is Nothing, "", c.ToString())
            End Get
            Set(ByVal value As String)
                Put(If(value, ""))
            End Set
        End Property

        Public WriteOnly Property Value As Object
            Set(ByVal value As Object)
                Put(value)
            End Set
        End Property

        Public WriteOnly Property [Long] As Integer
            Set(ByVal value As Integer)
                Put(value)
            End Set
        End Property

        ' 0 hides the row.
        Public WriteOnly Property RowHeight As Single
            Set(ByVal value As Single)
                If mRow1 < 0 Then Return
                Dim r As IRow = mXls.GetRow(mRow1)
                r.ZeroHeight = (value = 0)
                If value > 0 Then r.HeightInPoints = value
            End Set
        End Property

        Public ReadOnly Property Attr As XlsAttr
            Get
                Return New XlsAttr(mXls, Target)
            End Get
        End Property

        Public Sub Copy()
            mXls.Clip = Me
        End Sub

        Public Sub Paste()
            Dim src As XlsRange = mXls.Clip
            For dy As Integer = 0 To src.mRow2 - src.mRow1
                For dx As Integer = 0 To src.mCol2 - src.mCol1
                    XlsCreator.CopyCell(mXls.GetCell(src.mCol1 + dx, src.mRow1 + dy), mXls.GetCell(mCol1 + dx, mRow1 + dy))
                Next
            Next
        End Sub
    End Class

    Public Class XlsAttr
        Private ReadOnly mXls As XlsCreator
        Private ReadOnly mCell As ICell

        Friend Sub New(ByVal xls As XlsCreator, ByVal c As ICell)
            mXls = xls
            mCell = c
        End Sub

        Private Sub Change(ByVal key As String, ByVal change As Action(Of ICellStyle))
            If mCell IsNot Nothing Then mXls.Restyle(mCell, key, change)
        End Sub

        Public WriteOnly Property Format As String
            Set(ByVal value As String)
                Dim fmt As Short = mXls.DataFormat(value)
                Change("F" & fmt, Sub(s) s.DataFormat = fmt)
            End Set
        End Property

        Public WriteOnly Property LineTop As xlLineStyle
            Set(ByVal value As xlLineStyle)
                Change("T" & value, Sub(s) s.BorderTop = LineOf(value))
            End Set
        End Property

        Public WriteOnly Property LineBottom As xlLineStyle
            Set(ByVal value As xlLineStyle)
                Change("B" & value, Sub(s) s.BorderBottom = LineOf(value))
            End Set
        End Property

        Private Shared Function LineOf(ByVal value As xlLineStyle) As BorderStyle
            Return If(value = xlLineStyle.lsNone, BorderStyle.None, BorderStyle.Thin)
        End Function
    End Class

End Namespace
