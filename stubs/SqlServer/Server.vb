' Stand-in for Microsoft SQL Server, which cannot be had here: a console program that speaks TDS
' to System.Data.SqlClient on a local port and keeps each database in a SQLite file of its folder.
'   SqlServer --folder DIR --port N --user U --password P [--database DB --script FILE]
' The script (T-SQL, batches split by GO lines) runs through the server, in the database named,
' before it starts listening.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Server
    Private mFolder As String
    Private mUser As String
    Private mPassword As String

    Function Main(ByVal args As String()) As Integer
        Dim opt As New Dictionary(Of String, String)
        For i As Integer = 0 To args.Length - 2 Step 2
            opt(args(i).TrimStart("-"c).ToLowerInvariant()) = args(i + 1)
        Next
        mFolder = opt("folder")
        mUser = opt("user")
        mPassword = opt("password")
        Directory.CreateDirectory(mFolder)
        If opt.ContainsKey("script") Then
            Dim db As New Engine(mFolder, opt("database"), True)
            Try
                For Each batch As String In Text.RegularExpressions.Regex.Split(File.ReadAllText(opt("script")), "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline Or Text.RegularExpressions.RegexOptions.IgnoreCase)
                    If batch.Trim() = "" Then Continue For
                    db.Execute(batch, New Dictionary(Of String, Object), Sub(c, r)
                                                                          End Sub, 0)
                Next
            Catch ex As Exception
                Console.Error.WriteLine("Script: " & ex.Message)
                Return 1
            Finally
                db.Close()
            End Try
        End If
        If Not opt.ContainsKey("port") Then Return 0
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(opt("port")))
        listener.Start()
        Console.WriteLine("SqlServer stand-in listening on 127.0.0.1:" & opt("port") & ", folder " & mFolder)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() Session(client))
            t.IsBackground = True
            t.Start()
        Loop
    End Function

    Private Sub Session(ByVal client As TcpClient)
        Dim db As Engine = Nothing
        Dim version As UInteger = &H74000004UI
        Try
            Using client
                Dim tds As New TdsStream(client.GetStream())
                Do
                    Dim type As Byte
                    Dim msg As Byte() = tds.ReadMessage(type)
                    If msg Is Nothing Then Exit Do
                    If Environment.GetEnvironmentVariable("TDS_DEBUG") = "1" Then Console.WriteLine(type & ": " & BitConverter.ToString(msg, 0, Math.Min(msg.Length, 120)))
                    Select Case type
                        Case &H12 : tds.WriteMessage(4, PreLogin(version))
                        Case &H10
                            version = BitConverter.ToUInt32(msg, 4)
                            Dim w As New TdsWriter(version)
                            db = Login(msg, w)
                            tds.WriteMessage(4, w.ToArray())
                            If db Is Nothing Then Exit Do
                        Case &H1 : tds.WriteMessage(4, Batch(db, msg, New TdsWriter(version)))
                        Case &H3 : tds.WriteMessage(4, Rpc(db, msg, New TdsWriter(version)))
                        ' Attention cancels nothing here: the loop has already answered each
                        ' request in full before it reads the next message, so only the
                        ' acknowledging DONE goes back, while SQL Server stops the request still
                        ' running.
                        Case &H6
                            Dim w As New TdsWriter(version)
                            w.Done(&HFD, &H20, 0, 0)
                            tds.WriteMessage(4, w.ToArray())
                    End Select
                Loop
            End Using
        Catch ex As IOException
        Finally
            If db IsNot Nothing Then db.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Answers the prelogin: version, and encryption not supported.
    ''' </summary>
    Private Function PreLogin(ByVal version As UInteger) As Byte()
        Dim opts As Byte()() = {New Byte() {15, 0, 0, 0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim w As New TdsWriter(version)
        Dim offset As Integer = opts.Length * 5 + 1
        For i As Integer = 0 To opts.Length - 1
            w.U8(i)
            w.U8(offset >> 8) : w.U8(offset And 255)
            w.U8(0) : w.U8(opts(i).Length)
            offset += opts(i).Length
        Next
        w.U8(&HFF)
        For Each o As Byte() In opts
            w.Raw(o)
        Next
        Return w.ToArray()
    End Function

    Private Function LoginString(ByVal r As TdsReader, ByVal at As Integer) As String
        r.Pos = at
        Dim offset As Integer = r.U16()
        Dim length As Integer = r.U16()
        r.Pos = offset
        Return r.Ucs2(length)
    End Function

    ''' <summary>
    ''' Checks the user and password; refuses as SQL Server does (18456) or opens the database.
    ''' </summary>
    Private Function Login(ByVal msg As Byte(), ByVal w As TdsWriter) As Engine
        Dim r As New TdsReader(msg)
        Dim user As String = LoginString(r, 40)
        r.Pos = 44
        Dim pOffset As Integer = r.U16()
        Dim pLength As Integer = r.U16()
        Dim pwd As Byte() = New TdsReader(msg, pOffset).Bytes(pLength * 2)
        For i As Integer = 0 To pwd.Length - 1
            Dim b As Integer = pwd(i) Xor &HA5
            pwd(i) = CByte(((b << 4) And &HF0) Or (b >> 4))
        Next
        Dim password As String = Encoding.Unicode.GetString(pwd)
        Dim database As String = LoginString(r, 68)
        ' Only the single user and password given on the command line can log in, where SQL Server
        ' checks each of its own logins; a refusal still carries SQL Server's error number 18456
        ' and severity 14.
        If user <> mUser OrElse password <> mPassword Then
            w.Error(18456, 14, "Login failed for user '" & user & "'.")
            w.Done(&HFD, TdsWriter.DoneError, 0, 0)
            Return Nothing
        End If
        Try
            Dim db As New Engine(mFolder, database, False)
            w.EnvChange(1, db.Database, "master")
            w.EnvChangeCollation()
            w.EnvChange(4, CStr(TdsStream.PacketSize), CStr(TdsStream.PacketSize))
            w.LoginAck()
            w.Done(&HFD, 0, 0, 0)
            Return db
        Catch ex As SqlError
            w.Error(ex.Number, 11, ex.Message)
            w.Done(&HFD, TdsWriter.DoneError, 0, 0)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' From TDS 7.2 on, a request begins with its ALL_HEADERS.
    ''' </summary>
    Private Function SkipHeaders(ByVal msg As Byte(), ByVal w As TdsWriter) As TdsReader
        Dim r As New TdsReader(msg)
        If w.Tds72 Then r.Pos = r.I32()
        Return r
    End Function

    Private Function Batch(ByVal db As Engine, ByVal msg As Byte(), ByVal w As TdsWriter) As Byte()
        Dim r As TdsReader = SkipHeaders(msg, w)
        Dim sql As String = r.Ucs2((msg.Length - r.Pos) \ 2)
        Run(db, sql, New Dictionary(Of String, Object), w, &HFD)
        Return w.ToArray()
    End Function

    ''' <summary>
    ''' sp_executesql (its statement, then its typed parameters) and sp_Databases.
    ''' </summary>
    Private Function Rpc(ByVal db As Engine, ByVal msg As Byte(), ByVal w As TdsWriter) As Byte()
        Dim r As TdsReader = SkipHeaders(msg, w)
        Dim nameLength As Integer = r.U16()
        ' Of the procedure ids only 10 gets a name, sp_executesql; any other id becomes "?" and
        ' ends in error 2812, while SQL Server runs each of its system procedures by id.
        Dim proc As String = If(nameLength = &HFFFF, If(r.U16() = 10, "sp_executesql", "?"), r.Ucs2(nameLength))
        r.U16()
        Dim values As New List(Of KeyValuePair(Of String, Object))
        While Not r.AtEnd
            Dim name As String = r.Ucs2(r.U8())
            r.U8()
            values.Add(New KeyValuePair(Of String, Object)(name, r.ParamValue()))
        End While
        Select Case proc.ToLowerInvariant()
            Case "sp_executesql"
                Dim params As New Dictionary(Of String, Object)
                For Each p In values.Skip(2)
                    params(p.Key) = p.Value
                Next
                Run(db, CStr(values(0).Value), params, w, &HFF)
            Case "sp_databases"
                Dim cols As New List(Of ResultColumn) From {New ResultColumn With {.Name = "DATABASE_NAME", .Kind = ColKind.NVarChar}, New ResultColumn With {.Name = "DATABASE_SIZE", .Kind = ColKind.Int}, New ResultColumn With {.Name = "REMARKS", .Kind = ColKind.NVarChar}}
                Dim rows As List(Of Object()) = db.Databases().Select(Function(d) New Object() {d, CLng(New FileInfo(Path.Combine(mFolder, d & ".db")).Length \ 1024), DBNull.Value}).ToList()
                ResultSet(w, cols, rows, &HFF)
            Case Else
                w.Error(2812, 16, "Could not find stored procedure '" & proc & "'.")
                w.Done(&HFF, TdsWriter.DoneError, 0, 0)
        End Select
        w.ReturnStatus(0)
        w.Done(&HFE, 0, 0, 0)
        Return w.ToArray()
    End Function

    Private Sub Run(ByVal db As Engine, ByVal sql As String, ByVal params As Dictionary(Of String, Object), ByVal w As TdsWriter, ByVal doneToken As Integer)
        Console.WriteLine("[" & db.Database & "] " & sql.Replace(vbCr, " ").Replace(vbLf, " "))
        Try
            Dim affected As Integer = -1
            db.Execute(sql, params, Sub(cols, rows) ResultSet(w, cols, rows, doneToken), affected)
            If doneToken = &HFD Then w.Done(&HFD, If(affected >= 0, TdsWriter.DoneCount, 0), 0, Math.Max(affected, 0))
            If doneToken = &HFF AndAlso affected >= 0 Then w.Done(&HFF, TdsWriter.DoneCount, 0, affected)
        Catch ex As SqlError
            w.Error(ex.Number, 16, ex.Message)
            w.Done(doneToken, TdsWriter.DoneError, 0, 0)
        End Try
    End Sub

    ''' <summary>
    ''' COLMETADATA, a ROW per row, and a DONE with the row count.
    ''' </summary>
    Private Sub ResultSet(ByVal w As TdsWriter, ByVal cols As List(Of ResultColumn), ByVal rows As List(Of Object()), ByVal doneToken As Integer)
        w.U8(&H81)
        w.U16(cols.Count)
        For i As Integer = 0 To cols.Count - 1
            Dim c As ResultColumn = cols(i)
            ' Every column goes out with user type 0 and flags 1, which marks it nullable whatever
            ' the data holds; SQL Server sends each column's own nullability.
            If w.Tds72 Then w.I32(0) Else w.U16(0)
            w.U16(1)
            If c.Kind = ColKind.NVarChar AndAlso Not w.Tds72 Then
                ' Before 7.2 there is no nvarchar(max): long texts go as ntext.
                Dim k As Integer = i
                c.Long = rows.Any(Function(row) Convert.ToString(row(k)).Length > 4000)
            End If
            Select Case c.Kind
                Case ColKind.Int : w.U8(&H26) : w.U8(4)
                Case ColKind.BigInt : w.U8(&H26) : w.U8(8)
                Case ColKind.Bit : w.U8(&H68) : w.U8(1)
                Case ColKind.Float : w.U8(&H6D) : w.U8(8)
                Case ColKind.DateTime : w.U8(&H6F) : w.U8(8)
                Case ColKind.Decimal : w.U8(&H6A) : w.U8(17) : w.U8(c.Precision) : w.U8(c.Scale)
                Case Else
                    If w.Tds72 Then
                        w.U8(&HE7) : w.U16(&HFFFF) : w.Raw({9, 4, &HD0, 0, &H34})
                    ElseIf c.Long Then
                        w.U8(&H63) : w.I32(Integer.MaxValue) : w.Raw({9, 4, &HD0, 0, &H34}) : w.U16(0)
                    Else
                        w.U8(&HE7) : w.U16(8000) : w.Raw({9, 4, &HD0, 0, &H34})
                    End If
            End Select
            w.BVarChar(c.Name)
        Next
        For Each row As Object() In rows
            w.U8(&HD1)
            For i As Integer = 0 To cols.Count - 1
                WriteValue(w, cols(i), row(i))
            Next
        Next
        w.Done(doneToken, TdsWriter.DoneMore Or TdsWriter.DoneCount, &HC1, rows.Count)
    End Sub

    Private Sub WriteValue(ByVal w As TdsWriter, ByVal c As ResultColumn, ByVal v As Object)
        Dim isNull As Boolean = v Is Nothing OrElse v Is DBNull.Value
        Select Case c.Kind
            Case ColKind.Int, ColKind.BigInt, ColKind.Bit, ColKind.Float, ColKind.DateTime, ColKind.Decimal
                If isNull Then
                    w.U8(0)
                    Return
                End If
        End Select
        Select Case c.Kind
            Case ColKind.Int : w.U8(4) : w.I32(CInt(Convert.ToInt64(v)))
            Case ColKind.BigInt : w.U8(8) : w.Raw(BitConverter.GetBytes(Convert.ToInt64(v)))
            Case ColKind.Bit : w.U8(1) : w.U8(If(Convert.ToInt64(v) <> 0, 1, 0))
            Case ColKind.Float : w.U8(8) : w.Raw(BitConverter.GetBytes(Convert.ToDouble(v)))
            Case ColKind.DateTime
                Dim d As DateTime = DateTime.ParseExact(CStr(Engine.ToDateText(v)), Engine.DateFormat, Globalization.CultureInfo.InvariantCulture)
                Dim days As Integer = CInt((d.Date - New DateTime(1900, 1, 1)).TotalDays)
                w.U8(8) : w.I32(days) : w.Raw(BitConverter.GetBytes(CUInt(Math.Round((d - d.Date).TotalMilliseconds * 0.3))))
            Case ColKind.Decimal
                ' The value passes through Double, so a decimal with more significant digits than
                ' a Double holds is sent rounded, unlike SQL Server, which sends the exact
                ' decimal.
                Dim m As Numerics.BigInteger = New Numerics.BigInteger(Math.Round(CDec(Convert.ToDouble(v)) * CDec(Math.Pow(10, c.Scale))))
                Dim b As Byte() = Numerics.BigInteger.Abs(m).ToByteArray()
                Dim mag(15) As Byte
                Array.Copy(b, mag, Math.Min(b.Length, 16))
                w.U8(17) : w.U8(If(m.Sign < 0, 0, 1)) : w.Raw(mag)
            Case Else
                If isNull Then
                    If w.Tds72 Then
                        w.Raw(BitConverter.GetBytes(-1L))
                    ElseIf c.Long Then
                        w.U8(0)
                    Else
                        w.U16(&HFFFF)
                    End If
                    Return
                End If
                ' Byte arrays go out as Base64 text in the nvarchar column, where SQL Server would
                ' send varbinary bytes.
                Dim s As Byte() = Encoding.Unicode.GetBytes(If(TypeOf v Is Byte(), Convert.ToBase64String(CType(v, Byte())), Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))
                If Not w.Tds72 Then
                    If c.Long Then
                        w.U8(16) : w.Raw(New Byte(15) {}) : w.Raw(New Byte(7) {}) : w.I32(s.Length)
                    Else
                        w.U16(s.Length)
                    End If
                    w.Raw(s)
                    Return
                End If
                w.Raw(BitConverter.GetBytes(CLng(s.Length)))
                If s.Length > 0 Then
                    w.I32(s.Length)
                    w.Raw(s)
                End If
                w.I32(0)
        End Select
    End Sub
End Module
