' Part of the SQL Server stand-in: reads and writes TDS messages (packets, tokens and types) as
' System.Data.SqlClient speaks them.

''' <summary>
''' A TDS message: packets of one type until the one marked end of message.
''' </summary>
Public Class TdsStream
    Public Const PacketSize As Integer = 4096
    Private ReadOnly mStream As Stream

    Public Sub New(ByVal s As Stream)
        mStream = s
    End Sub

    ''' <summary>
    ''' Reads a whole message; Nothing when the client has gone.
    ''' </summary>
    Public Function ReadMessage(ByRef type As Byte) As Byte()
        Dim body As New MemoryStream
        Do
            Dim header As Byte() = ReadExact(8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            Dim length As Integer = header(2) * 256 + header(3)
            Dim data As Byte() = ReadExact(length - 8)
            If data Is Nothing Then Return Nothing
            body.Write(data, 0, data.Length)
            If (header(1) And 1) = 1 Then Return body.ToArray()
        Loop
    End Function

    Private Function ReadExact(ByVal n As Integer) As Byte()
        Dim buf(n - 1) As Byte
        Dim got As Integer = 0
        While got < n
            Dim r As Integer = mStream.Read(buf, got, n - got)
            If r <= 0 Then Return Nothing
            got += r
        End While
        Return buf
    End Function

    Public Sub WriteMessage(ByVal type As Byte, ByVal data As Byte())
        Dim pos As Integer = 0
        Dim id As Byte = 1
        Do
            Dim n As Integer = Math.Min(PacketSize - 8, data.Length - pos)
            Dim last As Boolean = pos + n >= data.Length
            ' The SPID and window bytes of the header are always zero here, where SQL Server puts
            ' the session's process id in the SPID bytes.
            Dim header As Byte() = {type, CByte(If(last, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And 255), 0, 0, id, 0}
            mStream.Write(header, 0, 8)
            mStream.Write(data, pos, n)
            pos += n
            id = CByte((id + 1) And 255)
            If last Then Exit Do
        Loop
        mStream.Flush()
    End Sub
End Class

''' <summary>
''' Reads the little-endian values of a message body.
''' </summary>
Public Class TdsReader
    Public Data As Byte()
    Public Pos As Integer

    Public Sub New(ByVal data As Byte(), Optional ByVal pos As Integer = 0)
        Me.Data = data
        Me.Pos = pos
    End Sub
    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Pos >= Data.Length
        End Get
    End Property
    Public Function U8() As Byte
        Pos += 1
        Return Data(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2
        Return BitConverter.ToUInt16(Data, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4
        Return BitConverter.ToInt32(Data, Pos - 4)
    End Function
    Public Function Bytes(ByVal n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Array.Copy(Data, Pos, b, 0, n)
        Pos += n
        Return b
    End Function
    Public Function Ucs2(ByVal chars As Integer) As String
        Dim s As String = Encoding.Unicode.GetString(Data, Pos, chars * 2)
        Pos += chars * 2
        Return s
    End Function

    ''' <summary>
    ''' Reads an RPC parameter: its TYPE_INFO, then its value.
    ''' </summary>
    Public Function ParamValue() As Object
        Dim t As Byte = U8()
        Select Case t
            Case &H26, &H68, &H6D, &H6F ' INTN, BITN, FLTN, DATETIMN
                U8()
                Dim n As Integer = U8()
                If n = 0 Then Return DBNull.Value
                Dim b As Byte() = Bytes(n)
                Select Case t
                    Case &H68 : Return b(0) <> 0
                    Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
                    Case &H6F
                        If n = 4 Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                        Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) * 10 / 3.0))
                    Case Else
                        If n = 1 Then Return CLng(b(0))
                        If n = 2 Then Return CLng(BitConverter.ToInt16(b, 0))
                        If n = 4 Then Return CLng(BitConverter.ToInt32(b, 0))
                        Return BitConverter.ToInt64(b, 0)
                End Select
            Case &H6A, &H6C ' DECIMALN, NUMERICN
                U8()
                U8()
                Dim scale As Integer = U8()
                Dim n As Integer = U8()
                If n = 0 Then Return DBNull.Value
                Dim sign As Byte = U8()
                Dim m As New Numerics.BigInteger(Bytes(n - 1).Concat({CByte(0)}).ToArray())
                ' Decimal and numeric parameters come back as Double, so digits past its precision
                ' are rounded, unlike SQL Server, which keeps the exact decimal.
                Dim v As Double = CDbl(m) / Math.Pow(10, scale)
                Return If(sign = 0, -v, v)
            Case &HE7, &HA7 ' NVARCHAR, VARCHAR
                Dim max As Integer = U16()
                Bytes(5)
                Dim raw As Byte()
                If max = &HFFFF Then
                    Dim total As Long = BitConverter.ToInt64(Bytes(8), 0)
                    If total = -1 Then Return DBNull.Value
                    Dim ms As New MemoryStream
                    Do
                        Dim chunk As Integer = I32()
                        If chunk = 0 Then Exit Do
                        ms.Write(Bytes(chunk), 0, chunk)
                    Loop
                    raw = ms.ToArray()
                Else
                    Dim n As Integer = U16()
                    If n = &HFFFF Then Return DBNull.Value
                    raw = Bytes(n)
                End If
                ' VARCHAR text is decoded as Latin1 whatever collation the five skipped bytes
                ' named, where SQL Server decodes it by that collation.
                Return If(t = &HE7, Encoding.Unicode.GetString(raw), Encoding.Latin1.GetString(raw))
        End Select
        ' Any other parameter type throws here, where SQL Server accepts every TDS type.
        Throw New NotSupportedException("Tipo de parâmetro TDS " & t.ToString("X2") & " não suportado.")
    End Function
End Class

''' <summary>
''' Builds the tokens of a tabular response.
''' </summary>
Public Class TdsWriter
    Public ReadOnly Buffer As New MemoryStream
    Private ReadOnly w As BinaryWriter
    ''' <summary>
    ''' The client's TDS version, as its login gave it; before 7.2 row counts, user types and line
    ''' numbers are shorter.
    ''' </summary>
    Public ReadOnly Version As UInteger

    Public Sub New(ByVal version As UInteger)
        w = New BinaryWriter(Buffer)
        Me.Version = version
    End Sub
    Public ReadOnly Property Tds72 As Boolean
        Get
            Return Version >= &H72000000UI
        End Get
    End Property
    Public Function ToArray() As Byte()
        Return Buffer.ToArray()
    End Function
    Public Sub U8(ByVal v As Integer)
        w.Write(CByte(v))
    End Sub
    Public Sub U16(ByVal v As Integer)
        w.Write(CUShort(v))
    End Sub
    Public Sub I32(ByVal v As Integer)
        w.Write(v)
    End Sub
    Public Sub Raw(ByVal b As Byte())
        w.Write(b)
    End Sub
    Public Sub BVarChar(ByVal s As String)
        U8(s.Length)
        Raw(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarChar(ByVal s As String)
        U16(s.Length)
        Raw(Encoding.Unicode.GetBytes(s))
    End Sub

    ''' <summary>
    ''' A token with a 2-byte length before its content.
    ''' </summary>
    Private Sub WithLength(ByVal token As Integer, ByVal content As Action(Of TdsWriter))
        Dim inner As New TdsWriter(Version)
        content(inner)
        Dim b As Byte() = inner.ToArray()
        U8(token)
        U16(b.Length)
        Raw(b)
    End Sub

    Public Sub EnvChange(ByVal type As Integer, ByVal newValue As String, ByVal oldValue As String)
        WithLength(&HE3, Sub(t)
                             t.U8(type)
                             t.BVarChar(newValue)
                             t.BVarChar(oldValue)
                         End Sub)
    End Sub

    ''' <summary>
    ''' The server's default collation (Latin1_General, case-insensitive), which the client uses
    ''' for its text parameters.
    ''' </summary>
    Public Sub EnvChangeCollation()
        WithLength(&HE3, Sub(t)
                             t.U8(7)
                             t.U8(5)
                             t.Raw({9, 4, &HD0, 0, &H34})
                             t.U8(0)
                         End Sub)
    End Sub

    Public Sub LoginAck()
        WithLength(&HAD, Sub(t)
                             t.U8(1)
                             t.Raw(BitConverter.GetBytes(Version).Reverse().ToArray())
                             t.BVarChar("Microsoft SQL Server")
                             t.Raw({15, 0, 0, 0})
                         End Sub)
    End Sub

    Public Sub [Error](ByVal number As Integer, ByVal severity As Integer, ByVal message As String)
        ' The server name is fixed, the procedure name is empty and the line number is always 1,
        ' where SQL Server reports the server, procedure and line that raised the error.
        WithLength(&HAA, Sub(t)
                             t.I32(number)
                             t.U8(1)
                             t.U8(severity)
                             t.UsVarChar(message)
                             t.BVarChar("SqlServer")
                             t.BVarChar("")
                             If Tds72 Then t.I32(1) Else t.U16(1)
                         End Sub)
    End Sub

    Public Const DoneMore As Integer = 1, DoneError As Integer = 2, DoneCount As Integer = &H10

    Public Sub Done(ByVal token As Integer, ByVal status As Integer, ByVal curCmd As Integer, ByVal rows As Long)
        U8(token)
        U16(status)
        U16(curCmd)
        If Tds72 Then w.Write(rows) Else w.Write(CInt(rows))
    End Sub

    Public Sub ReturnStatus(ByVal v As Integer)
        U8(&H79)
        I32(v)
    End Sub
End Class
