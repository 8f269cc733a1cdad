' Part of the SQL Server stand-in: runs the T-SQL that the program sends on a SQLite file, after
' translating the forms SQLite does not know, and turns the results into TDS result sets.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

Public Enum ColKind
    Int
    BigInt
    Bit
    [Decimal]
    Float
    DateTime
    NVarChar
End Enum

Public Class ResultColumn
    Public Name As String
    Public Kind As ColKind
    Public Precision As Integer = 18
    Public Scale As Integer = 0
    Public [Long] As Boolean
End Class

Public Class SqlError
    Inherits Exception
    Public ReadOnly Number As Integer
    Public Sub New(ByVal number As Integer, ByVal message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class

''' <summary>
''' A session's database: one SQLite file per database in the server's folder.
''' </summary>
Public Class Engine
    Public Const DateFormat As String = "yyyy-MM-dd HH:mm:ss.fff"
    Private ReadOnly mFolder As String
    Public ReadOnly Database As String
    Private ReadOnly mConnection As SqliteConnection

    Public Sub New(ByVal folder As String, ByVal database As String, ByVal create As Boolean)
        mFolder = folder
        Me.Database = If(database = "", "master", database)
        Dim file As String = Path.Combine(folder, Me.Database & ".db")
        If Not create AndAlso Me.Database <> "master" AndAlso Not IO.File.Exists(file) Then
            Throw New SqlError(4060, String.Format("Cannot open database ""{0}"" requested by the login. The login failed.", Me.Database))
        End If
        mConnection = New SqliteConnection("Data Source=" & file & ";Pooling=False")
        mConnection.Open()
        ' Ignores case and trailing spaces like SQL Server's default collations, but compares
        ' ordinally: letters sort by code point, so an accented capital such as É comes after Z
        ' instead of beside E.
        mConnection.CreateCollation("SQLSERVER", Function(a As String, b As String) String.Compare(a.TrimEnd(), b.TrimEnd(), StringComparison.OrdinalIgnoreCase))
        mConnection.CreateFunction("sqlsrv_datetime", Function(v As Object) ToDateText(v))
        mConnection.CreateFunction("sqlsrv_now", Function() Date.Now.ToString(DateFormat, CultureInfo.InvariantCulture))
        mConnection.CreateFunction("sqlsrv_dateadd", Function(unit As String, n As Long, v As Object) DateAdd(unit, n, v))
    End Sub

    Public Sub Close()
        mConnection.Dispose()
    End Sub

    ''' <summary>
    ''' The databases of the server: the SQLite files in its folder.
    ''' </summary>
    Public Function Databases() As List(Of String)
        Dim list As List(Of String) = Directory.GetFiles(mFolder, "*.db").Select(Function(f) Path.GetFileNameWithoutExtension(f)).ToList()
        If Not list.Contains("master") Then list.Insert(0, "master")
        Return list
    End Function

    Public Shared Function ToDateText(ByVal v As Object) As Object
        If v Is Nothing OrElse v Is DBNull.Value Then Return DBNull.Value
        If TypeOf v Is DateTime Then Return CDate(v).ToString(DateFormat, CultureInfo.InvariantCulture)
        ' The style argument of CONVERT is dropped, so any of these forms is accepted whatever the
        ' style; SQL Server follows the style and also reads forms absent here, such as ISO 8601
        ' with a T, which raise error 241 in this stub.
        Dim formats As String() = {"yyyy-MM-dd HH:mm:ss.fff", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "yyyy/MM/dd HH:mm:ss", "yyyy/MM/dd", "yyyy.MM.dd HH:mm:ss", "yyyy.MM.dd", "yyyyMMdd"}
        Dim d As DateTime
        If DateTime.TryParseExact(v.ToString().Trim(), formats, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d.ToString(DateFormat, CultureInfo.InvariantCulture)
        Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
    End Function

    Private Shared Function DateAdd(ByVal unit As String, ByVal n As Long, ByVal v As Object) As Object
        Dim t As Object = ToDateText(v)
        If t Is DBNull.Value Then Return t
        Dim d As DateTime = DateTime.ParseExact(CStr(t), DateFormat, CultureInfo.InvariantCulture)
        Select Case unit.ToLowerInvariant()
            Case "year", "yy", "yyyy" : d = d.AddYears(CInt(n))
            Case "month", "mm", "m" : d = d.AddMonths(CInt(n))
            Case "day", "dd", "d" : d = d.AddDays(n)
            Case "hour", "hh" : d = d.AddHours(n)
            Case "minute", "mi", "n" : d = d.AddMinutes(n)
            ' Only these dateparts exist here; SQL Server's quarter, week, second, millisecond and
            ' others raise error 155 in this stub.
            Case Else : Throw New SqlError(155, "'" & unit & "' is not a recognized datepart option.")
        End Select
        Return d.ToString(DateFormat, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Replaces what lies outside string literals, leaving the literals as they are.
    ''' </summary>
    Private Shared Function OutsideLiterals(ByVal sql As String, ByVal f As Func(Of String, String)) As String
        Dim sb As New StringBuilder
        Dim parts As String() = Regex.Split(sql, "('(?:[^']|'')*')")
        For i As Integer = 0 To parts.Length - 1
            sb.Append(If(i Mod 2 = 1, parts(i), f(parts(i))))
        Next
        Return sb.ToString()
    End Function

    Private Shared Function SplitStatements(ByVal sql As String) As List(Of String)
        Dim list As New List(Of String)
        Dim parts As String() = Regex.Split(sql, "('(?:[^']|'')*')")
        Dim cur As New StringBuilder
        For i As Integer = 0 To parts.Length - 1
            If i Mod 2 = 1 Then
                cur.Append(parts(i))
            Else
                Dim pieces As String() = parts(i).Split(";"c)
                For k As Integer = 0 To pieces.Length - 1
                    If k > 0 Then
                        list.Add(cur.ToString())
                        cur.Clear()
                    End If
                    cur.Append(pieces(k))
                Next
            End If
        Next
        list.Add(cur.ToString())
        Return list.Where(Function(s) s.Trim() <> "").ToList()
    End Function

    ''' <summary>
    ''' T-SQL as the program writes it, turned into SQLite's dialect.
    ''' </summary>
    Public Function Translate(ByVal sql As String) As String
        Dim dbs As String = String.Join(" UNION ALL ", Databases().Select(Function(d) "SELECT '" & d.Replace("'", "''") & "' COLLATE SQLSERVER AS name"))
        Dim statements As New List(Of String)
        For Each st As String In SplitStatements(sql)
            Dim limit As String = Nothing
            st = OutsideLiterals(st, Function(s)
                                         s = Regex.Replace(s, "--[^\n]*", "")
                                         s = Regex.Replace(s, "\bN$", "")
                                         s = Regex.Replace(s, "\[((?:[^\]]|\]\])*)\]", Function(q) """" & q.Groups(1).Value.Replace("]]", "]").Replace("""", """""") & """")
                                         s = Regex.Replace(s, "(""dbo""|\bdbo)\s*\.\s*", "", RegexOptions.IgnoreCase)
                                         s = Regex.Replace(s, "\bsys\s*\.\s*""?sysdatabases""?", "(" & dbs & ")", RegexOptions.IgnoreCase)
                                         s = Regex.Replace(s, """?INFORMATION_SCHEMA""?\s*\.\s*""?TABLES""?", "(SELECT '" & Database.Replace("'", "''") & "' AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name COLLATE SQLSERVER AS TABLE_NAME, 'BASE TABLE' AS TABLE_TYPE FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite_%')", RegexOptions.IgnoreCase)
                                         s = Regex.Replace(s, "\bSCOPE_IDENTITY\s*\(\s*\)", "last_insert_rowid()", RegexOptions.IgnoreCase)
                                         s = Regex.Replace(s, "\bGETDATE\s*\(\s*\)", "sqlsrv_now()", RegexOptions.IgnoreCase)
                                         s = Regex.Replace(s, "\bDATEADD\s*\(\s*(\w+)\s*,", "sqlsrv_dateadd('$1',", RegexOptions.IgnoreCase)
                                         s = Regex.Replace(s, "\bCONVERT\s*\(\s*""?DATETIME""?\s*,", "sqlsrv_datetime(", RegexOptions.IgnoreCase)
                                         ' A TOP with a literal count becomes a LIMIT at the end
                                         ' of the whole statement, so a TOP in a subquery limits
                                         ' the outer query; SQL Server applies it to its own
                                         ' SELECT and also takes expressions and PERCENT.
                                         Dim m As Match = Regex.Match(s, "\bTOP\s*\(?\s*(\d+)\s*\)?", RegexOptions.IgnoreCase)
                                         If m.Success Then
                                             limit = m.Groups(1).Value
                                             s = s.Remove(m.Index, m.Length)
                                         End If
                                         Return s
                                     End Function)
            ' CONVERT's style argument: sqlsrv_datetime(x, 102) keeps x only.
            st = Regex.Replace(st, "(sqlsrv_datetime\((?:'(?:[^']|'')*'|[^,()]+))\s*,\s*\d+\s*\)", "$1)")
            If Regex.IsMatch(st, "^\s*CREATE\s+TABLE", RegexOptions.IgnoreCase) Then st = TranslateCreate(st)
            If limit IsNot Nothing Then st &= " LIMIT " & limit
            statements.Add(st)
        Next
        Return String.Join(";" & vbLf, statements)
    End Function

    Private Shared Function TranslateCreate(ByVal st As String) As String
        Dim types As String = "int|bigint|smallint|tinyint|bit|decimal|numeric|money|float|real|datetime|datetime2|date|smalldatetime|nvarchar|varchar|nchar|char|ntext|text|uniqueidentifier"
        st = Regex.Replace(st, """(" & types & ")""", "$1", RegexOptions.IgnoreCase)
        st = Regex.Replace(st, "\(\s*max\s*\)", "", RegexOptions.IgnoreCase)
        Dim identity As Boolean = Regex.IsMatch(st, "\bIDENTITY\s*\(", RegexOptions.IgnoreCase)
        ' SQLite's AUTOINCREMENT starts at 1 and steps by 1 whatever the seed and increment, so
        ' IDENTITY(100,10) gives 1, 2, 3 here where SQL Server gives 100, 110, 120.
        st = Regex.Replace(st, "\b(?:big)?int\s+IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
        st = Regex.Replace(st, "\bWITH\s*\([^)]*\)", "", RegexOptions.IgnoreCase)
        st = Regex.Replace(st, "\b(?:TEXTIMAGE_ON|ON)\s+""PRIMARY""", "", RegexOptions.IgnoreCase)
        st = Regex.Replace(st, ",\s*CONSTRAINT\s+""?\w+""?\s+PRIMARY\s+KEY\s*(?:NONCLUSTERED|CLUSTERED)?\s*\(([^)]*)\)",
                           Function(m) If(identity, "", ", PRIMARY KEY (" & Regex.Replace(m.Groups(1).Value, "\b(ASC|DESC)\b", "", RegexOptions.IgnoreCase) & ")"), RegexOptions.IgnoreCase)
        st = Regex.Replace(st, "\b(nvarchar|varchar|nchar|char|ntext|text)\b(\s*\(\s*\d+\s*\))?", "$0 COLLATE SQLSERVER", RegexOptions.IgnoreCase)
        Return st
    End Function

    ''' <summary>
    ''' Runs a batch; each result set, and finally the rows the batch changed, go to the callbacks.
    ''' </summary>
    Public Sub Execute(ByVal sql As String, ByVal params As Dictionary(Of String, Object), ByVal onResult As Action(Of List(Of ResultColumn), List(Of Object())), ByRef affected As Integer)
        Dim text As String = Translate(sql)
        Try
            Using cmd As SqliteCommand = mConnection.CreateCommand()
                cmd.CommandText = text
                For Each p In params
                    Dim v As Object = p.Value
                    If TypeOf v Is DateTime Then v = ToDateText(v)
                    cmd.Parameters.AddWithValue(p.Key, v)
                Next
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    Do
                        If r.FieldCount > 0 Then
                            Dim rows As New List(Of Object())
                            While r.Read()
                                Dim vals(r.FieldCount - 1) As Object
                                r.GetValues(vals)
                                rows.Add(vals)
                            End While
                            onResult(Columns(r, rows), rows)
                        End If
                    Loop While r.NextResult()
                    affected = r.RecordsAffected
                End Using
            End Using
        Catch ex As SqliteException
            Dim m As Match = Regex.Match(ex.Message, "no such (table|column): ([\w.""]+)")
            If m.Success AndAlso m.Groups(1).Value = "table" Then Throw New SqlError(208, "Invalid object name '" & m.Groups(2).Value & "'.")
            If m.Success Then Throw New SqlError(207, "Invalid column name '" & m.Groups(2).Value.Split("."c).Last() & "'.")
            ' SQLite errors other than a missing table or column come out as number 50000 with
            ' SQLite's text, where SQL Server raises its own numbered error.
            Throw New SqlError(50000, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Column types from the declared types, or from the values where an expression has none.
    ''' </summary>
    Private Function Columns(ByVal r As SqliteDataReader, ByVal rows As List(Of Object())) As List(Of ResultColumn)
        Dim cols As New List(Of ResultColumn)
        Dim schema As Data.DataTable = r.GetSchemaTable()
        For i As Integer = 0 To r.FieldCount - 1
            Dim c As New ResultColumn With {.Name = r.GetName(i)}
            Dim decl As String = ""
            Try
                decl = If(r.GetDataTypeName(i), "").ToLowerInvariant()
                ' GetDataTypeName drops "(p,s)": a table's column gives its whole declared type.
                Dim s As Data.DataRow = schema.Rows(i), t As String = Nothing, coll As String = Nothing, nn, pk, ai As Integer
                If s("BaseTableName") IsNot DBNull.Value AndAlso SQLitePCL.raw.sqlite3_table_column_metadata(mConnection.Handle, Nothing, CStr(s("BaseTableName")), CStr(s("BaseColumnName")), t, coll, nn, pk, ai) = 0 AndAlso t IsNot Nothing Then decl = t.ToLowerInvariant()
            Catch
            End Try
            Dim k As Integer = i
            Dim vals As IEnumerable(Of Object) = rows.Select(Function(x) x(k)).Where(Function(v) v IsNot DBNull.Value)
            Dim m As Match = Regex.Match(decl, "^(\w+)\s*(?:\(\s*(\d+)\s*(?:,\s*(\d+))?\s*\))?")
            Select Case m.Groups(1).Value
                Case "bigint" : c.Kind = ColKind.BigInt
                Case "bit" : c.Kind = ColKind.Bit
                Case "decimal", "numeric", "money"
                    c.Kind = ColKind.Decimal
                    If m.Groups(2).Success Then c.Precision = CInt(m.Groups(2).Value)
                    c.Scale = If(m.Groups(3).Success, CInt(m.Groups(3).Value), If(m.Groups(1).Value = "money", 4, 0))
                Case "float", "real", "double" : c.Kind = ColKind.Float
                Case "datetime", "datetime2", "date", "smalldatetime" : c.Kind = ColKind.DateTime
                Case "int", "integer", "smallint", "tinyint"
                    ' Values outside int's range turn an int column into BigInt here; SQL Server
                    ' would refuse to store them in an int column.
                    c.Kind = If(vals.All(Function(v) TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue), ColKind.Int, ColKind.BigInt)
                Case "nvarchar", "varchar", "nchar", "char", "text", "ntext", "uniqueidentifier" : c.Kind = ColKind.NVarChar
                Case Else
                    If vals.Any() AndAlso vals.All(Function(v) TypeOf v Is Long) Then
                        c.Kind = If(vals.All(Function(v) CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue), ColKind.Int, ColKind.BigInt)
                    ElseIf vals.Any() AndAlso vals.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Double) Then
                        c.Kind = ColKind.Float
                    Else
                        c.Kind = ColKind.NVarChar
                    End If
            End Select
            cols.Add(c)
        Next
        Return cols
    End Function
End Class
