' Stand-in for Microsoft Access printing a report of a database file: draws nothing, records each report in Application.Printed.
Imports System.Collections.Generic

Namespace Microsoft.Office.Interop.Access

    ''' <summary>
    ''' OpenCurrentDatabase must come first, because Record opens the file it stored; DoCmd hands
    ''' each OpenReport to Record.
    ''' </summary>
    Public Enum AcView
        acViewNormal = 0
        acViewPreview = 2
    End Enum

    Public Class Application
        ' One "report<Tab>print|preview<Tab>rows" line per report; rows are those of the file's tables other than 設定.
        Public Shared ReadOnly Printed As New List(Of String)
        Private mFile As String

        Public ReadOnly Property DoCmd As DoCmd
            Get
                Return New DoCmd(Me)
            End Get
        End Property

        Public Sub OpenCurrentDatabase(ByVal filepath As String)
            If Not IO.File.Exists(filepath) Then Throw New IO.FileNotFoundException(filepath)
            mFile = filepath
        End Sub

        Public Sub Quit()
            mFile = Nothing
        End Sub

        Friend Sub Record(ByVal report As String, ByVal view As AcView)
            Dim con As New ADODB.Connection, rows As Long
            con.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mFile)
            Dim rs As ADODB.Recordset = con.Execute("SELECT name FROM sqlite_master WHERE type = 'table' AND name <> '設定'")
            Dim tables As New List(Of String)
            Do Until rs.EOF
                tables.Add(CStr(rs.Fields(0).Value))
                rs.MoveNext()
            Loop
            For Each t As String In tables
                rows += CLng(con.Execute("SELECT COUNT(*) FROM [" & t & "]").Fields(0).Value)
            Next
            con.Close()
            Dim line As String = report & vbTab & If(view = AcView.acViewPreview, "preview", "print") & vbTab & rows
            Printed.Add(line)
            Console.WriteLine("Access: " & line)
        End Sub
    End Class

    Public Class DoCmd
        Private ReadOnly mApp As Application

        Friend Sub New(ByVal app As Application)
            mApp = app
        End Sub

        Public Sub OpenReport(ByVal ReportName As String, Optional ByVal View As AcView = AcView.acViewNormal)
            ' Any report name is accepted here, unlike Access, which raises an error for a report
            ' the database lacks.
            mApp.Record(ReportName, View)
        End Sub
    End Class

End Namespace
