' Stand-in for the ADODB library (ActiveX Data Objects): SQL Server is MariaDB (sql_mode MSSQL), an Access file is SQLite.
Imports System.Data.Common
Imports System.Text
Imports System.Text.RegularExpressions

Namespace ADODB

    Public Enum DataTypeEnum
        adInteger = 3
        adDate = 7
        adBigInt = 20
        adVarWChar = 202
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

    Public Class Field
        Private ReadOnly mRs As Recordset
        Private ReadOnly mIndex As Integer

        Friend Sub New(rs As Recordset, index As Integer)
            mRs = rs
            mIndex = index
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mRs.Names(mIndex)
            End Get
        End Property

        Public ReadOnly Property Value As Object
            Get
                If mRs.EOF Then Throw New InvalidOperationException("BOF または EOF のどちらかが True です。")
                Return mRs.Rows(mRs.Position)(mIndex)
            End Get
        End Property
    End Class

    Public Class Fields
        Private ReadOnly mRs As Recordset

        Friend Sub New(rs As Recordset)
            mRs = rs
        End Sub

        Default Public ReadOnly Property Item(index As Object) As Field
            Get
                Dim i As Integer
                If TypeOf index Is String Then
                    Dim key As String = Fold(CStr(index))
                    i = mRs.Names.FindIndex(Function(n) String.Equals(Fold(n), key, StringComparison.OrdinalIgnoreCase))
                Else
                    i = Convert.ToInt32(index)
                End If
                If i < 0 OrElse i >= mRs.Names.Count Then Throw New IndexOutOfRangeException("要求された名前または序数に対応する項目がコレクションで見つかりません。" & CStr(index))
                Return New Field(mRs, i)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mRs.Names.Count
            End Get
        End Property
    End Class

    Public Class Recordset
        Friend Names As New List(Of String)
        Friend Rows As New List(Of Object())
        Friend Position As Integer

        Public ReadOnly Property EOF As Boolean
            Get
                Return Position >= Rows.Count
            End Get
        End Property

        Public Sub MoveNext()
            ' At EOF this does nothing, whereas ADO raises an error when MoveNext is called with
            ' EOF already True.
            If Not EOF Then Position += 1
        End Sub

        Public Sub MoveFirst()
            Position = 0
        End Sub

        ''' <summary>
        ''' Close only empties the rows: afterwards EOF is True and Fields still resolve, whereas
        ''' ADO raises an error when fields of a closed Recordset are read.
        ''' </summary>
        Public Sub Close()
            Rows.Clear()
            Position = 0
        End Sub

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property
    End Class

    Public Class Parameter
        Public Name As String
        Public Type As DataTypeEnum
        Public Direction As ParameterDirectionEnum
        Public Size As Integer
        Public Value As Object
    End Class

    Public Class Parameters
        Inherits List(Of Parameter)

        Public Sub Append(p As Parameter)
            Add(p)
        End Sub
    End Class

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String
        Public Property CommandTimeout As Integer = 30
        Public ReadOnly Property Parameters As New Parameters

        Public Function CreateParameter(Optional Name As String = "", Optional Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput, Optional Size As Integer = 0, Optional Value As Object = Nothing) As Parameter
            Return New Parameter With {.Name = Name, .Type = Type, .Direction = Direction, .Size = Size, .Value = Value}
        End Function

        Public Function Execute(Optional ByRef RecordsAffected As Object = Nothing) As Recordset
            Return ActiveConnection.Run(CommandText, Parameters, CommandTimeout, RecordsAffected)
        End Function
    End Class

    Public Class Connection
        Public Property ConnectionString As String
        Public Property CommandTimeout As Integer = 30
        Private mCon As DbConnection
        Private mTran As DbTransaction
        Private mColumns As Dictionary(Of String, String)

        Public Sub Open(Optional ConnectionString As String = Nothing)
            If ConnectionString IsNot Nothing Then Me.ConnectionString = ConnectionString
            Dim kv As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each part As String In Me.ConnectionString.Split(";"c)
                Dim i As Integer = part.IndexOf("="c)
                If i > 0 Then kv(part.Substring(0, i).Trim()) = part.Substring(i + 1).Trim()
            Next
            Dim v As String = Nothing, source As String = If(kv.TryGetValue("Data Source", v), v, If(kv.TryGetValue("Server", v), v, "127.0.0.1"))
            If kv.TryGetValue("Provider", v) AndAlso (v.IndexOf("Jet", StringComparison.OrdinalIgnoreCase) >= 0 OrElse v.IndexOf("ACE", StringComparison.OrdinalIgnoreCase) >= 0) Then
                Dim t As Type = Type.GetType("Mono.Data.Sqlite.SqliteConnection, Mono.Data.Sqlite, Version=4.0.0.0, Culture=neutral, PublicKeyToken=0738eb9f132ed756", True)
                mCon = CType(Activator.CreateInstance(t, "Data Source=" & source), DbConnection)
                mCon.Open()
                Return
            End If
            Dim b As New MySqlConnector.MySqlConnectionStringBuilder With {.Server = source.Split(","c)(0).Split("\"c)(0), .AllowUserVariables = True, .CharacterSet = "utf8mb4"}
            If source.Contains(",") Then b.Port = CUInt(source.Split(","c)(1))
            If kv.TryGetValue("Initial Catalog", v) OrElse kv.TryGetValue("Database", v) Then b.Database = v
            If kv.TryGetValue("User ID", v) OrElse kv.TryGetValue("UID", v) Then b.UserID = v
            If kv.TryGetValue("Password", v) OrElse kv.TryGetValue("PWD", v) Then b.Password = v
            mCon = New MySqlConnector.MySqlConnection(b.ConnectionString)
            mCon.Open()
            mColumns = Nothing
            Run("SET SESSION sql_mode='MSSQL,NO_BACKSLASH_ESCAPES', collation_connection='utf8mb4_uca1400_as_ci'", Nothing, CommandTimeout, Nothing)
            Dim cols As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim rs As Recordset = Run("SELECT DISTINCT COLUMN_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA NOT IN ('mysql','sys','information_schema','performance_schema')", Nothing, CommandTimeout, Nothing)
            For Each row As Object() In rs.Rows
                cols(Fold(CStr(row(0)))) = CStr(row(0))
            Next
            For Each row As Object() In rs.Rows
                cols(CStr(row(0))) = CStr(row(0))
            Next
            mColumns = cols
        End Sub

        Public Sub Close()
            If mCon Is Nothing Then Return
            mCon.Dispose()
            mCon = Nothing
            mTran = Nothing
        End Sub

        Public Function Execute(CommandText As String, Optional ByRef RecordsAffected As Object = Nothing) As Recordset
            Return Run(CommandText, Nothing, CommandTimeout, RecordsAffected)
        End Function

        Public Function BeginTrans() As Integer
            mTran = mCon.BeginTransaction()
            Return 1
        End Function

        Public Sub CommitTrans()
            mTran.Commit()
            mTran = Nothing
        End Sub

        Public Sub RollbackTrans()
            mTran.Rollback()
            mTran = Nothing
        End Sub

        Friend Function Run(sql As String, params As Parameters, timeout As Integer, ByRef affected As Object) As Recordset
            Dim rs As New Recordset
            Using cmd As DbCommand = mCon.CreateCommand()
                ' On MariaDB the SQL is sent rewritten by Sql.Rewrite; on SQLite mColumns stays
                ' Nothing and the text goes as written. ADO passes command text to the provider
                ' unchanged.
                cmd.CommandText = If(mColumns Is Nothing, sql, Rewrite(sql, mColumns))
                cmd.CommandTimeout = timeout
                cmd.Transaction = mTran
                If params IsNot Nothing Then
                    For Each p As Parameter In params
                        Dim dp As DbParameter = cmd.CreateParameter()
                        ' Parameters bind by position, with no name, Size or Direction applied,
                        ' and values are converted by Type alone.
                        dp.Value = If(p.Value Is Nothing OrElse IsDBNull(p.Value), DBNull.Value, Coerce(p))
                        cmd.Parameters.Add(dp)
                    Next
                End If
                Using r As DbDataReader = cmd.ExecuteReader()
                    ' Only the first result that has columns is read and any later ones are
                    ' dropped, where ADO exposes the rest through NextRecordset.
                    Do While r.FieldCount = 0 AndAlso r.NextResult()
                    Loop
                    For i As Integer = 0 To r.FieldCount - 1
                        rs.Names.Add(r.GetName(i))
                    Next
                    Do While r.FieldCount > 0 AndAlso r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        r.GetValues(row)
                        rs.Rows.Add(row)
                    Loop
                    r.Close()
                    ' A statement with no rows still returns an open, empty Recordset (EOF True),
                    ' where ADO returns a closed one.
                    affected = r.RecordsAffected
                End Using
            End Using
            Return rs
        End Function

        Private Shared Function Coerce(p As Parameter) As Object
            Select Case p.Type
                Case DataTypeEnum.adInteger : Return CInt(p.Value)
                Case DataTypeEnum.adBigInt : Return CLng(p.Value)
                Case DataTypeEnum.adDate : Return CDate(p.Value)
                Case Else : Return CStr(p.Value)
            End Select
        End Function
    End Class

    ' T-SQL as the program sends it, rewritten for MariaDB in sql_mode MSSQL.
    Friend Module Sql
        Private Const Opt As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

        Friend Function Fold(name As String) As String
            Return name.Normalize(NormalizationForm.FormKC)
        End Function

        Private Function Re(text As String, pattern As String, replacement As String) As String
            Return Regex.Replace(text, pattern, replacement, Opt)
        End Function

        Friend Function Rewrite(sql As String, columns As Dictionary(Of String, String)) As String
            ' String literals are set aside as \u0001n\u0002 so that nothing below touches them.
            Dim lits As New List(Of String)
            Dim s As String = Regex.Replace(sql, "N?'(?:[^']|'')*'", Function(m)
                                                                       lits.Add(m.Value)
                                                                       Return ChrW(1) & (lits.Count - 1) & ChrW(2)
                                                                   End Function)
            s = Regex.Replace(s, "\[([^\]]+)\]|[^\W\d]\w*", Function(m)
                                                                Dim name As String = If(m.Groups(1).Success, m.Groups(1).Value, m.Value), real As String = Nothing
                                                                ' A name that differs from a stored column only by
                                                                ' character width (NFKC) is sent in the stored
                                                                ' spelling; names already matching apart from case,
                                                                ' or with no folded match, are left as written.
                                                                If columns.TryGetValue(name, real) AndAlso String.Equals(real, name, StringComparison.OrdinalIgnoreCase) OrElse Not columns.TryGetValue(Fold(name), real) Then Return m.Value
                                                                Return If(m.Groups(1).Success, "[" & real & "]", real)
                                                            End Function)
            s = Re(s, "(\w+|\[[^\]]+\])\.dbo\.", "$1.")
            s = Re(s, "\bdbo\.", "")
            s = Re(s, "\bISNULL\s*\(", "IFNULL(")
            s = Re(s, "\bLEN\s*\(", "CHAR_LENGTH(")
            s = Re(s, "\bGETDATE\s*\(\s*\)", "NOW(3)")
            s = Re(s, "(\bAS\s+)(?:tiny|small|big)int(\s*\))", "$1SIGNED$2")
            s = Re(s, "\bsys\.objects\b", "(SELECT TABLE_NAME AS name, CASE TABLE_TYPE WHEN 'BASE TABLE' THEN 'U' ELSE 'V' END AS type FROM information_schema.TABLES WHERE TABLE_SCHEMA=DATABASE()) AS objects")
            s = Converts(s)
            s = Concats(s)
            Dim parts As New List(Of String)
            For Each st As String In s.Split(";"c)
                parts.Add(Statement(st))
            Next
            s = String.Join(";", parts)
            Return Regex.Replace(s, ChrW(1) & "(\d+)" & ChrW(2), Function(m) lits(CInt(m.Groups(1).Value)))
        End Function

        Private Function Statement(s As String) As String
            Dim m As Match = Regex.Match(s, "^\s*SELECT\s+TOP\s+(\d+)\s", Opt)
            If m.Success Then Return "SELECT " & s.Substring(m.Length) & " LIMIT " & m.Groups(1).Value
            s = Re(s, "^(\s*DELETE\s+)(?!FROM\b)", "$1FROM ")
            s = Values(s)
            m = Regex.Match(s, "^\s*UPDATE\s+(\w+)\s+SET\s", Opt)
            If m.Success Then
                Dim f As Integer = TopLevel(s, "FROM", m.Length), w As Integer = TopLevel(s, "WHERE", Math.Max(f, 0))
                If f > 0 Then
                    Dim sets As New List(Of String)
                    For Each a As String In SplitTop(s.Substring(m.Length, f - m.Length))
                        sets.Add(If(a.Split("="c)(0).Contains("."), a, m.Groups(1).Value & "." & a.TrimStart()))
                    Next
                    Return "UPDATE " & s.Substring(f + 4, If(w > 0, w, s.Length) - f - 4) & " SET " & String.Join(",", sets) & " " & If(w > 0, s.Substring(w), "")
                End If
            End If
            m = Regex.Match(s, "^\s*MERGE\s+INTO\s+(\S+)\s+AS\s+\w+\s+USING\s*\(\s*SELECT\s(.*)\)\s*AS\s+(\w+)\s*\((.*?)\)\s*ON\s.*?WHEN\s+MATCHED\s+THEN\s+UPDATE\s+SET\s(.*?)WHEN\s+NOT\s+MATCHED\s+THEN\s+INSERT\s*\((.*?)\)\s*VALUES\s*\((.*)\)\s*$", Opt)
            If m.Success Then
                Dim names As String() = SplitTop(m.Groups(4).Value).ToArray(), vals As List(Of String) = SplitTop(m.Groups(2).Value), ins As New List(Of String)
                For Each e As String In SplitTop(m.Groups(7).Value)
                    Dim k As Integer = Array.FindIndex(names, Function(n) m.Groups(3).Value & "." & n.Trim() = e.Trim())
                    ins.Add(If(k >= 0, vals(k), e))
                Next
                Return "INSERT INTO " & m.Groups(1).Value & " (" & m.Groups(6).Value & ") VALUES (" & String.Join(",", ins) & ") ON DUPLICATE KEY UPDATE " &
                    Regex.Replace(m.Groups(5).Value, "\b" & m.Groups(3).Value & "\.(\[[^\]]+\]|\w+)", "VALUES($1)")
            End If
            If Regex.IsMatch(s, "^\s*ALTER\s+TABLE\s.*\sALTER\s+COLUMN\s", Opt) Then Return "DO 0"
            If Regex.IsMatch(s, "^\s*(ALTER|CREATE)\s+TABLE\s", Opt) Then
                s = Re(s, "\[(bigint|int|smallint|tinyint|bit|n?varchar|n?char|datetime|date|decimal|numeric|float|money)\]", "$1")
                s = Re(s, "\bn(varchar|char)\b", "$1")
                s = Re(s, "\)?\s*WITH\s*\([^)]*\)", ")")
                s = Re(s, "\s+ON\s+\[PRIMARY\]", "")
                s = Re(s, "\s+(NON)?CLUSTERED\b", "")
                s = Re(s, "([^,\s])\s+CONSTRAINT\s", "$1, CONSTRAINT ")
                m = Regex.Match(s, "(\[[^\]]+\]|\w+)\s+\w+\s+IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)", Opt)
                If m.Success Then
                    s = Re(s, "\bIDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)", "AUTO_INCREMENT").TrimEnd()
                    s = s.Substring(0, s.Length - 1) & ", KEY (" & m.Groups(1).Value & "))"
                End If
            End If
            Return s
        End Function

        ' (VALUES (a,b),…) AS x(c1,c2) → (SELECT a AS c1, b AS c2 UNION ALL …) AS x
        Private Function Values(s As String) As String
            Dim m As Match = Regex.Match(s, "\(\s*VALUES\s*\(", Opt)
            If Not m.Success Then Return s
            Dim close As Integer = Matching(s, m.Index)
            Dim a As Match = Regex.Match(s.Substring(close + 1), "^\s*AS\s+(\w+)\s*\(([^)]*)\)", Opt)
            If Not a.Success Then Return s
            Dim cols As List(Of String) = SplitTop(a.Groups(2).Value), rows As New List(Of String)
            For Each t As String In SplitTop(s.Substring(m.Index + m.Length - 1, close - m.Index - m.Length + 1))
                Dim v As List(Of String) = SplitTop(t.Trim().Substring(1, t.Trim().Length - 2))
                rows.Add("SELECT " & String.Join(", ", v.Select(Function(x, i) x & " AS " & cols(i).Trim())))
            Next
            Return s.Substring(0, m.Index) & "(" & String.Join(" UNION ALL ", rows) & ") AS " & a.Groups(1).Value & Values(s.Substring(close + 1 + a.Length))
        End Function

        ' CONVERT(type, x[, style]) → DATE_FORMAT / CAST
        Private Function Converts(s As String) As String
            Dim m As Match = Regex.Match(s, "\bCONVERT\s*\(", Opt)
            If Not m.Success Then Return s
            Dim close As Integer = Matching(s, m.Index + m.Length - 1)
            Dim a As List(Of String) = SplitTop(Converts(s.Substring(m.Index + m.Length, close - m.Index - m.Length)))
            Dim type As String = a(0).Trim().ToLower(), r As String
            If type.Contains("char") AndAlso a.Count > 2 Then
                r = "DATE_FORMAT(" & a(1) & If(a(2).Trim() = "112", ",'%Y%m%d')", ",'%Y/%m/%d')")
            Else
                r = "CAST(" & a(1) & " AS " & If(type.Contains("char"), "char", If(type.Contains("date"), "datetime", "SIGNED")) & ")"
            End If
            Return s.Substring(0, m.Index) & r & Converts(s.Substring(close + 1))
        End Function

        ' string + string → CONCAT(a, b), where one side is a literal or a string function
        Private Function Concats(s As String) As String
            Dim start As Integer = 0
            Do
                Dim p As Integer = s.IndexOf("+"c, start)
                If p < 0 Then Return s
                start = p + 1
                Dim l As Integer = p - 1
                While l >= 0 AndAlso Char.IsWhiteSpace(s(l)) : l -= 1 : End While
                If l < 0 Then Continue Do
                If s(l) = ")"c Then
                    l = Opening(s, l)
                    While l > 0 AndAlso Char.IsLetter(s(l - 1)) OrElse l > 0 AndAlso s(l - 1) = "_"c : l -= 1 : End While
                ElseIf s(l) = ChrW(2) Then
                    l = s.LastIndexOf(ChrW(1), l)
                Else
                    Continue Do
                End If
                Dim r As Integer = p + 1
                While r < s.Length AndAlso Char.IsWhiteSpace(s(r)) : r += 1 : End While
                Dim rm As Match = Regex.Match(s.Substring(r), "^(\w*\(|" & ChrW(1) & "\d+" & ChrW(2) & ")")
                If Not rm.Success Then Continue Do
                Dim re As Integer = If(rm.Value.EndsWith("("), Matching(s, r + rm.Length - 1), r + rm.Length - 1)
                Dim left As String = s.Substring(l, p - l).Trim(), right As String = s.Substring(r, re - r + 1)
                If Not (Regex.IsMatch(left, "^(" & ChrW(1) & "|(SUBSTRING|LEFT|RIGHT|CONCAT|LTRIM|RTRIM|REPLACE)\s*\()", Opt) OrElse right.StartsWith(ChrW(1))) Then Continue Do
                s = s.Substring(0, l) & "CONCAT(" & left & "," & right & ")" & s.Substring(re + 1)
                start = l
            Loop
        End Function

        Private Function Matching(s As String, open As Integer) As Integer
            Dim depth As Integer = 0
            For i As Integer = open To s.Length - 1
                If s(i) = "("c Then depth += 1
                If s(i) = ")"c Then depth -= 1
                If depth = 0 Then Return i
            Next
            Return s.Length - 1
        End Function

        Private Function Opening(s As String, close As Integer) As Integer
            Dim depth As Integer = 0
            For i As Integer = close To 0 Step -1
                If s(i) = ")"c Then depth += 1
                If s(i) = "("c Then depth -= 1
                If depth = 0 Then Return i
            Next
            Return 0
        End Function

        Private Function SplitTop(s As String) As List(Of String)
            Dim parts As New List(Of String), depth As Integer = 0, last As Integer = 0
            For i As Integer = 0 To s.Length - 1
                If s(i) = "("c Then depth += 1
                If s(i) = ")"c Then depth -= 1
                If s(i) = ","c AndAlso depth = 0 Then
                    parts.Add(s.Substring(last, i - last))
                    last = i + 1
                End If
            Next
            parts.Add(s.Substring(last))
            Return parts
        End Function

        ' Position of a keyword outside parentheses, or -1.
        Private Function TopLevel(s As String, word As String, from As Integer) As Integer
            Dim depth As Integer = 0
            For i As Integer = from To s.Length - word.Length
                If s(i) = "("c Then depth += 1
                If s(i) = ")"c Then depth -= 1
                If depth = 0 AndAlso String.Compare(s, i, word, 0, word.Length, StringComparison.OrdinalIgnoreCase) = 0 AndAlso
                    (i = 0 OrElse Not Char.IsLetterOrDigit(s(i - 1))) AndAlso (i + word.Length = s.Length OrElse Not Char.IsLetterOrDigit(s(i + word.Length))) Then Return i
            Next
            Return -1
        End Function
    End Module

End Namespace
