' Stand-in for Microsoft Excel through Interop: shows nothing, records each print or preview in Application.Printed.
Imports System.Collections.Generic

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' Workbooks.Open checks that the file exists, and the book's name then passes through Sheets
    ''' and Worksheet to Application.Record.
    ''' </summary>
    Public Enum XlWindowState
        xlMaximized
        xlMinimized
    End Enum

    Public Class Application
        ' One "file<Tab>sheet<Tab>print|preview" line per request; sheet is the sheet number, or * for the book.
        Public Shared ReadOnly Printed As New List(Of String)

        Public ReadOnly Property Workbooks As New Workbooks
        Public Property Visible As Boolean
        Public Property WindowState As XlWindowState

        Public Sub Quit()
        End Sub

        Friend Shared Sub Record(ByVal fileName As String, ByVal sheet As String, ByVal preview As Boolean)
            Dim line As String = fileName & vbTab & sheet & vbTab & If(preview, "preview", "print")
            Printed.Add(line)
            Console.WriteLine("Excel: " & line)
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Public Function Open(ByVal Filename As String) As Workbook
            If Not IO.File.Exists(Filename) Then Throw New IO.FileNotFoundException(Filename)
            Return New Workbook(Filename)
        End Function

        Public Sub Close()
        End Sub
    End Class

    Public Class Workbook
        Friend ReadOnly FullName As String

        Friend Sub New(ByVal fileName As String)
            FullName = fileName
        End Sub

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public Sub PrintOut(Optional ByVal From As Object = Nothing, Optional ByVal [To] As Object = Nothing, Optional ByVal Copies As Object = Nothing,
                            Optional ByVal Preview As Object = Nothing, Optional ByVal ActivePrinter As Object = Nothing, Optional ByVal PrintToFile As Object = Nothing,
                            Optional ByVal Collate As Object = Nothing, Optional ByVal PrToFileName As Object = Nothing)
            ' Every argument except Preview is ignored here, so page ranges and copies never reach
            ' the record, unlike Excel, which applies them.
            Application.Record(FullName, "*", Preview IsNot Nothing AndAlso CBool(Preview))
        End Sub

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly mBook As Workbook

        Friend Sub New(ByVal book As Workbook)
            mBook = book
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                Return New Worksheet(mBook, CStr(Index))
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly mBook As Workbook
        Private ReadOnly mIndex As String

        Friend Sub New(ByVal book As Workbook, ByVal index As String)
            mBook = book
            mIndex = index
        End Sub

        Public Sub PrintPreview()
            Application.Record(mBook.FullName, mIndex, True)
        End Sub

        Public Sub PrintOut()
            Application.Record(mBook.FullName, mIndex, False)
        End Sub
    End Class

End Namespace
