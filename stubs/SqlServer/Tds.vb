' Stand-in for SQL Server for this project: the TDS side (written from the MS-TDS specification).
' Answers PRELOGIN (encryption not supported: clients must use Encrypt=False), LOGIN7 (any user and
' password), SQL batches, RPC sp_executesql with typed parameters, transaction-manager requests
' (begin, commit, rollback) and attention; sends results as COLMETADATA/ROW/DONE tokens and
' failures as ERROR tokens. Strings of char/varchar columns travel in code page 1252.
Imports System.Globalization
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Speaks the server side of TDS over one TcpClient per Session. Run reads each whole message,
''' joining packets until the end-of-message bit is set, dispatches on the message type, and sends
''' everything written for it as one reply, split into packets of the negotiated size. TdsReader
''' walks the incoming bytes and turns RPC parameters into values SQLite can bind (Long, Double,
''' String, Byte(), DBNull). TdsWriter buffers tokens; its Result method picks column types through
''' SqlType, converts every cell first, and only then writes the COLMETADATA and ROW tokens. An
''' exception during a message throws away the partial reply and sends one ERROR token and a DONE
''' with the error bit instead. Statements and transactions go to RunBatch, BeginTx and EndTx, which
''' work on the session's SessionState.
''' </summary>
Friend Class SqlType
    Public Name As String      ' SQL Server type name, lower case
    Public Length As Integer = 1 ' characters (strings) or bytes (binary); -1 = max
    Public Precision As Integer = 18
    Public Scale As Integer

    ' The type kept in a SQLite column declaration (see SqlText.SsDecl); Nothing if none.
    Shared Function FromDecl(decl As String) As SqlType
        If String.IsNullOrEmpty(decl) Then Return Nothing
        Dim d = decl.ToUpperInvariant()
        If d = "INTEGER" Then Return New SqlType With {.Name = "int"}
        If Not d.StartsWith("SS_") Then Return Nothing
        Dim name = d.Substring(3)
        Dim args As String() = {}
        Dim p = name.IndexOf("("c)
        If p >= 0 Then
            args = name.Substring(p + 1).TrimEnd(")"c, " "c).Split(","c)
            name = name.Substring(0, p).Trim()
        End If
        Dim t As New SqlType With {.Name = name.Replace("_TEXT", "").ToLowerInvariant()}
        ' Date and smalldatetime columns are sent as 8-byte datetime, while SQL Server sends date
        ' as its own date type and smalldatetime as 4 bytes.
        If t.Name = "smalldatetime" OrElse t.Name = "date" Then t.Name = "datetime"
        If t.Name = "decimal" Then
            t.Precision = CInt(args(0)) : t.Scale = CInt(args(1))
        ElseIf args.Length > 0 Then
            t.Length = CInt(args(0))
        End If
        Return t
    End Function

    ' The type of an expression column (no declared type), from its values.
    Shared Function Infer(rows As List(Of Object()), i As Integer) As SqlType
        Dim values = rows.Select(Function(r) r(i)).Where(Function(v) v IsNot Nothing AndAlso Not TypeOf v Is DBNull).ToList()
        If values.Count = 0 Then Return New SqlType With {.Name = "int"}
        If values.All(Function(v) TypeOf v Is Long) Then
            Return New SqlType With {.Name = If(values.All(Function(v) CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue), "int", "bigint")}
        End If
        If values.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Double) Then Return New SqlType With {.Name = "float"}
        If values.All(Function(v) TypeOf v Is Byte()) Then Return New SqlType With {.Name = "varbinary"}
        Return New SqlType With {.Name = "nvarchar"}
    End Function
End Class

Friend Class ResultColumn
    Public Name As String
    Public Type As SqlType
End Class

Friend Class TdsWriter
    Public Const Done As Byte = &HFD, DoneProc As Byte = &HFE, DoneInProc As Byte = &HFF
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34} ' SQL_Latin1_General_CP1_CI_AS
    Public Shared ReadOnly Ansi As Encoding = GetAnsi()
    Private ReadOnly Buf As New MemoryStream()
    Public LastError As String

    Private Shared Function GetAnsi() As Encoding
        Try
            Return Encoding.GetEncoding(1252)
        Catch
            Return Encoding.GetEncoding(28591)
        End Try
    End Function

    Sub B(v As Integer)
        Buf.WriteByte(CByte(v And &HFF))
    End Sub
    Sub U16(v As Integer)
        B(v) : B(v >> 8)
    End Sub
    Sub I32(v As Integer)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Sub I64(v As Long)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Sub Bytes(b As Byte())
        Buf.Write(b, 0, b.Length)
    End Sub
    Sub BVarchar(s As String) ' length in characters (one byte), UCS-2
        B(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Sub Append(other As TdsWriter)
        Bytes(other.ToArray())
    End Sub
    Function ToArray() As Byte()
        Return Buf.ToArray()
    End Function

    Sub EnvChange(type As Integer, newValue As Byte(), oldValue As Byte())
        B(&HE3) : U16(3 + newValue.Length + oldValue.Length)
        B(type) : B(newValue.Length) : Bytes(newValue) : B(oldValue.Length) : Bytes(oldValue)
    End Sub
    Sub EnvChange(type As Integer, newValue As String, oldValue As String)
        B(&HE3) : U16(3 + 2 * (newValue.Length + oldValue.Length))
        B(type) : BVarchar(newValue) : BVarchar(oldValue)
    End Sub

    Sub DoneToken(token As Byte, status As Integer, curCmd As Integer, count As Long)
        B(token) : U16(status) : U16(curCmd) : I64(count)
    End Sub

    Sub ErrorToken(number As Integer, message As String, Optional line As Integer = 1)
        LastError = message
        ' The server name is fixed, the error state is always 1 and the class always 16, and the
        ' procedure name is always empty, whatever the error; SQL Server sends each error's own
        ' state and severity.
        Dim server = "SqlServerStandIn"
        B(&HAA) : U16(4 + 1 + 1 + 2 + 2 * message.Length + 1 + 2 * server.Length + 1 + 4)
        I32(number) : B(1) : B(16)
        U16(message.Length) : Bytes(Encoding.Unicode.GetBytes(message))
        BVarchar(server) : BVarchar("") : I32(line)
    End Sub

    ' COLMETADATA and ROW tokens of a result set; every value is converted before anything is
    ' written, so a conversion error leaves nothing half written.
    Sub Result(cols As List(Of ResultColumn), rows As List(Of Object()))
        Dim n = cols.Count
        For i = 0 To n - 1
            If cols(i).Type Is Nothing Then cols(i).Type = SqlType.Infer(rows, i)
        Next
        Dim cells(rows.Count - 1, n - 1) As Object
        Dim maxLen(n - 1) As Integer, prec(n - 1) As Integer
        For i = 0 To n - 1
            prec(i) = cols(i).Type.Precision
            For r = 0 To rows.Count - 1
                Dim v = Convert(rows(r)(i), cols(i).Type)
                cells(r, i) = v
                If TypeOf v Is Byte() Then maxLen(i) = Math.Max(maxLen(i), DirectCast(v, Byte()).Length)
                If TypeOf v Is Decimal Then prec(i) = Math.Max(prec(i), Digits(DirectCast(v, Decimal)))
            Next
        Next
        ' COLMETADATA
        Dim plp(n - 1) As Boolean
        B(&H81) : U16(n)
        For i = 0 To n - 1
            Dim t = cols(i).Type
            ' Every column is announced as nullable, while SQL Server reports each column's real
            ' nullability.
            I32(0) : U16(&H9) ' user type; flags: nullable, updateable unknown
            Select Case t.Name
                Case "int", "smallint", "tinyint", "bigint"
                    B(&H26) : B(IntSize(t.Name))
                Case "bit" : B(&H68) : B(1)
                ' Decimal columns are always announced with the largest value size, 17 bytes, and
                ' a precision widened to fit the values sent; SQL Server sizes decimal values by
                ' the column's precision (5, 9, 13 or 17 bytes).
                Case "decimal" : B(&H6A) : B(17) : B(Math.Min(38, prec(i))) : B(t.Scale)
                Case "float" : B(&H6D) : B(8)
                Case "real" : B(&H6D) : B(4)
                Case "datetime" : B(&H6F) : B(8)
                Case "uniqueidentifier" : B(&H24) : B(16)
                Case Else ' strings and binary
                    Dim wide = t.Name.StartsWith("n")
                    Dim isBinary = t.Name.Contains("binary")
                    Dim declared = If(t.Length < 0, -1, t.Length * If(wide, 2, 1))
                    plp(i) = declared < 0 OrElse maxLen(i) > 8000 OrElse declared > 8000
                    If plp(i) Then
                        B(If(isBinary, &HA5, If(wide, &HE7, &HA7))) : U16(&HFFFF)
                    Else
                        Dim code = If(isBinary, If(t.Name = "binary", &HAD, &HA5), If(t.Name.EndsWith("varchar"), If(wide, &HE7, &HA7), If(wide, &HEF, &HAF)))
                        B(code) : U16(Math.Max(Math.Max(declared, maxLen(i)), If(wide, 2, 1)))
                    End If
                    If Not isBinary Then Bytes(Collation)
            End Select
            BVarchar(cols(i).Name)
        Next
        ' ROWs
        For r = 0 To rows.Count - 1
            B(&HD1)
            For i = 0 To n - 1
                WriteValue(cols(i).Type, cells(r, i), plp(i))
            Next
        Next
    End Sub

    Private Shared Function IntSize(name As String) As Integer
        Select Case name
            Case "tinyint" : Return 1
            Case "smallint" : Return 2
            Case "bigint" : Return 8
        End Select
        Return 4
    End Function

    Private Shared Function Digits(d As Decimal) As Integer
        Dim bits = Decimal.GetBits(d)
        Dim mantissa = New Decimal(bits(0), bits(1), bits(2), False, 0)
        Return Math.Max(1, mantissa.ToString(CultureInfo.InvariantCulture).Length)
    End Function

    Private Shared Function Fail(v As Object, t As SqlType) As Exception
        Return New SqlError(245, "Conversion failed when converting the value '" & v.ToString() & "' to data type " & t.Name & ".")
    End Function

    ' A SQLite value (Long, Double, String, Byte(), DBNull) as the .NET value of the column's type
    ' (strings and binary as the bytes to send).
    Private Shared Function Convert(v As Object, t As SqlType) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
        Dim s = TryCast(v, String)
        Try
            Select Case t.Name
                Case "int", "smallint", "tinyint", "bigint", "bit"
                    Dim d As Decimal = If(s IsNot Nothing, Decimal.Parse(s.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture), System.Convert.ToDecimal(v))
                    If t.Name = "bit" Then Return If(d <> 0, 1L, 0L)
                    Dim l = CLng(Decimal.Truncate(d))
                    Dim size = IntSize(t.Name)
                    If (size = 1 AndAlso (l < 0 OrElse l > 255)) OrElse (size = 2 AndAlso (l < Short.MinValue OrElse l > Short.MaxValue)) OrElse
                       (size = 4 AndAlso (l < Integer.MinValue OrElse l > Integer.MaxValue)) Then
                        Throw New SqlError(8115, "Arithmetic overflow error converting expression to data type " & t.Name & ".")
                    End If
                    Return l
                Case "decimal"
                    Dim d As Decimal = If(s IsNot Nothing, Decimal.Parse(s.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture), System.Convert.ToDecimal(v))
                    Return Decimal.Round(d, t.Scale, MidpointRounding.AwayFromZero) + New Decimal(0, 0, 0, False, CByte(t.Scale))
                Case "float", "real"
                    Return If(s IsNot Nothing, Double.Parse(s, CultureInfo.InvariantCulture), System.Convert.ToDouble(v))
                Case "datetime"
                    If s Is Nothing Then Throw Fail(v, t)
                    Return DateTime.Parse(s, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces)
                Case "uniqueidentifier"
                    If TypeOf v Is Byte() Then Return New Guid(DirectCast(v, Byte()))
                    Return New Guid(s)
                Case "binary", "varbinary"
                    Return If(TypeOf v Is Byte(), v, Encoding.UTF8.GetBytes(v.ToString()))
                Case Else
                    If TypeOf v Is Double Then s = DirectCast(v, Double).ToString("R", CultureInfo.InvariantCulture)
                    If s Is Nothing Then s = System.Convert.ToString(v, CultureInfo.InvariantCulture)
                    Return If(t.Name.StartsWith("n"), Encoding.Unicode, Ansi).GetBytes(s)
            End Select
        Catch ex As SqlError
            Throw
        Catch ex As Exception
            Throw Fail(v, t)
        End Try
    End Function

    Private Sub WriteValue(t As SqlType, v As Object, plp As Boolean)
        Select Case t.Name
            Case "int", "smallint", "tinyint", "bigint", "bit"
                If v Is Nothing Then B(0) : Return
                Dim size = If(t.Name = "bit", 1, IntSize(t.Name))
                B(size) : Buf.Write(BitConverter.GetBytes(CLng(v)), 0, size)
            Case "decimal"
                If v Is Nothing Then B(0) : Return
                Dim bits = Decimal.GetBits(DirectCast(v, Decimal))
                B(17) : B(If(bits(3) < 0, 0, 1)) : I32(bits(0)) : I32(bits(1)) : I32(bits(2)) : I32(0)
            Case "float", "real"
                If v Is Nothing Then B(0) : Return
                If t.Name = "real" Then B(4) : Bytes(BitConverter.GetBytes(CSng(v))) Else B(8) : Bytes(BitConverter.GetBytes(CDbl(v)))
            Case "datetime"
                If v Is Nothing Then B(0) : Return
                Dim d = DirectCast(v, DateTime)
                Dim days = (d.Date - New DateTime(1900, 1, 1)).Days
                Dim ticks = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
                If ticks >= 25920000 Then days += 1 : ticks = 0
                B(8) : I32(days) : I32(CInt(ticks))
            Case "uniqueidentifier"
                If v Is Nothing Then B(0) : Return
                B(16) : Bytes(DirectCast(v, Guid).ToByteArray())
            Case Else
                Dim data = DirectCast(v, Byte())
                If plp Then
                    If data Is Nothing Then I64(-1) : Return
                    I64(data.Length)
                    If data.Length > 0 Then I32(data.Length) : Bytes(data)
                    I32(0)
                Else
                    If data Is Nothing Then U16(&HFFFF) : Return
                    U16(data.Length) : Bytes(data)
                End If
        End Select
    End Sub
End Class

Friend Class TdsReader
    Private ReadOnly D As Byte()
    Public Pos As Integer
    Sub New(data As Byte())
        D = data
    End Sub
    ReadOnly Property Remaining As Integer
        Get
            Return D.Length - Pos
        End Get
    End Property
    Function B() As Integer
        Pos += 1 : Return D(Pos - 1)
    End Function
    Function Peek() As Integer
        Return D(Pos)
    End Function
    Function U16() As Integer
        Pos += 2 : Return BitConverter.ToUInt16(D, Pos - 2)
    End Function
    Function I32() As Integer
        Pos += 4 : Return BitConverter.ToInt32(D, Pos - 4)
    End Function
    Function Bytes(n As Integer) As Byte()
        If n < 0 OrElse n > Remaining Then Throw New InvalidDataException("TDS message too short")
        Dim r(n - 1) As Byte
        Array.Copy(D, Pos, r, 0, n)
        Pos += n
        Return r
    End Function
    Function Ucs2(chars As Integer) As String
        Return Encoding.Unicode.GetString(Bytes(2 * chars))
    End Function
    Function BVarchar() As String
        Return Ucs2(B())
    End Function
    Sub SkipAllHeaders()
        If Remaining >= 4 Then
            Dim total = BitConverter.ToInt32(D, Pos)
            If total >= 4 AndAlso total <= Remaining Then Pos += total
        End If
    End Sub

    ' One RPC parameter value (TYPE_INFO and data), as the value to bind in SQLite.
    Function ParamValue() As Object
        Dim t = B()
        Select Case t
            Case &H1F : Return DBNull.Value
            Case &H30, &H32 : Return CLng(B())
            Case &H34 : Return CLng(BitConverter.ToInt16(Bytes(2), 0))
            Case &H38 : Return CLng(I32())
            Case &H7F : Return BitConverter.ToInt64(Bytes(8), 0)
            Case &H3B : Return CDbl(BitConverter.ToSingle(Bytes(4), 0))
            Case &H3E : Return BitConverter.ToDouble(Bytes(8), 0)
            Case &H3D, &H3A, &H3C, &H7A
                Return FixedValue(If(t = &H3D OrElse t = &H3C, &H6F, &H6E), Bytes(If(t = &H3D OrElse t = &H3C, 8, 4)), t)
            Case &H24, &H26, &H68, &H6D, &H6E, &H6F
                B()
                Dim n = B()
                If n = 0 Then Return DBNull.Value
                Return FixedValue(t, Bytes(n), 0)
            Case &H6A, &H6C
                B() : B()
                Dim scale = B()
                Dim n = B()
                If n = 0 Then Return DBNull.Value
                Dim data = Bytes(n)
                Dim m(15) As Byte
                Array.Copy(data, 1, m, 0, n - 1)
                If BitConverter.ToInt32(m, 12) <> 0 Then Throw New SqlError(8115, "Arithmetic overflow error converting numeric to data type decimal.")
                Dim d = New Decimal(BitConverter.ToInt32(m, 0), BitConverter.ToInt32(m, 4), BitConverter.ToInt32(m, 8), data(0) = 0, CByte(scale))
                Return d.ToString(CultureInfo.InvariantCulture)
            Case &H28, &H29, &H2A, &H2B ' date, time, datetime2, datetimeoffset
                Dim scale = If(t = &H28, 0, B())
                Dim n = B()
                If n = 0 Then Return DBNull.Value
                Dim data = Bytes(n)
                Dim timeLen = If(t = &H28, 0, If(t = &H2B, n - 5, n - 3))
                Dim units As Long = 0
                For i = timeLen - 1 To 0 Step -1
                    units = units * 256 + data(i)
                Next
                Dim time = TimeSpan.FromTicks(units * CLng(Math.Pow(10, 7 - scale)))
                If t = &H29 Then Return time.ToString()
                Dim days = data(timeLen) + data(timeLen + 1) * 256 + data(timeLen + 2) * 65536
                Return DateText(New DateTime(1, 1, 1).AddDays(days).Add(time))
            Case &HA5, &HA7, &HAD, &HAF, &HE7, &HEF
                Dim maxLen = U16()
                If t <> &HA5 AndAlso t <> &HAD Then Bytes(5)
                Dim data As Byte()
                If maxLen = &HFFFF Then
                    data = Plp()
                Else
                    Dim n = U16()
                    data = If(n = &HFFFF, Nothing, Bytes(n))
                End If
                If data Is Nothing Then Return DBNull.Value
                If t = &HA5 OrElse t = &HAD Then Return data
                Return If(t = &HE7 OrElse t = &HEF, Encoding.Unicode, TdsWriter.Ansi).GetString(data)
            Case &H23, &H63, &H22 ' text, ntext, image
                I32()
                If t <> &H22 Then Bytes(5)
                Dim n = I32()
                If n < 0 Then Return DBNull.Value
                Dim data = Bytes(n)
                If t = &H22 Then Return data
                Return If(t = &H63, Encoding.Unicode, TdsWriter.Ansi).GetString(data)
        End Select
        Throw New SqlError(8009, "The stand-in does not take parameters of TDS type 0x" & t.ToString("X2") & ".")
    End Function

    Private Function Plp() As Byte()
        Dim total = BitConverter.ToUInt64(Bytes(8), 0)
        If total = ULong.MaxValue Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n = I32()
            If n = 0 Then Exit Do
            ms.Write(Bytes(n), 0, n)
        Loop
        Return ms.ToArray()
    End Function

    Private Shared Function FixedValue(t As Integer, b As Byte(), original As Integer) As Object
        Select Case t
            Case &H24 : Return New Guid(b).ToString()
            Case &H26
                Select Case b.Length
                    Case 1 : Return CLng(b(0))
                    Case 2 : Return CLng(BitConverter.ToInt16(b, 0))
                    Case 4 : Return CLng(BitConverter.ToInt32(b, 0))
                End Select
                Return BitConverter.ToInt64(b, 0)
            Case &H68 : Return If(b(0) <> 0, 1L, 0L)
            Case &H6D : Return If(b.Length = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
            Case &H6E ' money: 8 bytes high half first, or 4 bytes
                Dim units = If(b.Length = 4, CLng(BitConverter.ToInt32(b, 0)), (CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4))
                Return (units / 10000D).ToString(CultureInfo.InvariantCulture)
            Case Else ' &H6F datetime (8 bytes) or smalldatetime (4 bytes)
                If b.Length = 4 Then Return DateText(New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2)))
                Dim ms = Math.Round(BitConverter.ToUInt32(b, 4) * 10.0 / 3.0)
                Return DateText(New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(ms))
        End Select
    End Function
End Class

' One client connection.
Friend Class Session
    Private Shared LastSpid As Integer = 50
    Private ReadOnly Client As TcpClient
    Private ReadOnly Net As NetworkStream
    Private ReadOnly State As New SessionState
    Private PacketSize As Integer = 4096
    Private PacketId As Integer

    Sub New(client As TcpClient)
        Me.Client = client
        Net = client.GetStream()
        State.Spid = Threading.Interlocked.Increment(LastSpid)
    End Sub

    Sub Run()
        Try
            Do
                Dim type = 0, status = 0
                Dim msg = ReadMessage(type, status)
                If msg Is Nothing Then Exit Do
                Dim w As New TdsWriter
                Try
                    ' On a reset-connection request only an open transaction is rolled back; SQL
                    ' Server also resets session options, temporary objects and the rest of the
                    ' session state.
                    If (status And &H8) <> 0 AndAlso State.Tx <> 0 Then EndTx(State, False, Nothing) ' pooled connection reset
                    Select Case type
                        Case 18 : Prelogin(w)
                        Case 16 : Login(New TdsReader(msg), w)
                        Case 1 : Batch(New TdsReader(msg), w)
                        Case 3 : Rpc(New TdsReader(msg), w)
                        Case 14 : TransactionRequest(New TdsReader(msg), w)
                        ' Attention is answered with a DONE that carries the attention flag but
                        ' cancels nothing, because each message is handled to the end before the
                        ' next one is read.
                        Case 6 : w.DoneToken(TdsWriter.Done, &H20, 0, 0)
                        Case Else : Throw New SqlError(4002, "The stand-in does not take TDS messages of type " & type & ".")
                    End Select
                Catch ex As Exception
                    w = New TdsWriter
                    w.ErrorToken(If(TypeOf ex Is SqlError, DirectCast(ex, SqlError).Number, 50000), ex.Message)
                    w.DoneToken(TdsWriter.Done, 2, 0, 0)
                End Try
                Send(4, w.ToArray())
                If type = 16 AndAlso LoginPacketSize > 0 Then PacketSize = LoginPacketSize
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.Error.WriteLine("session " & State.Spid & ": " & ex.ToString())
        Finally
            If State.Tx <> 0 Then
                Try
                    EndTx(State, False, Nothing)
                Catch ex As Exception
                    Console.Error.WriteLine("session " & State.Spid & " rollback: " & ex.Message)
                End Try
            End If
            Client.Close()
        End Try
    End Sub

    Private Function ReadExact(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Dim got = 0
        While got < n
            Dim k = Net.Read(b, got, n - got)
            If k <= 0 Then Return Nothing
            got += k
        End While
        Return b
    End Function

    Private Function ReadMessage(ByRef type As Integer, ByRef status As Integer) As Byte()
        Dim ms As New MemoryStream
        Dim first = True
        Do
            Dim h = ReadExact(8)
            If h Is Nothing Then Return Nothing
            If first Then type = h(0) : status = h(1) : first = False
            Dim body = ReadExact(h(2) * 256 + h(3) - 8)
            If body Is Nothing Then Return Nothing
            ms.Write(body, 0, body.Length)
            If (h(1) And 1) <> 0 Then Return ms.ToArray()
        Loop
    End Function

    Private Sub Send(type As Integer, data As Byte())
        Dim chunk = PacketSize - 8
        Dim offset = 0
        Do
            Dim n = Math.Min(chunk, data.Length - offset)
            Dim last = offset + n >= data.Length
            PacketId = (PacketId + 1) And &HFF
            Dim h As Byte() = {CByte(type), CByte(If(last, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And &HFF),
                               CByte(State.Spid >> 8), CByte(State.Spid And &HFF), CByte(PacketId), 0}
            Net.Write(h, 0, 8)
            Net.Write(data, offset, n)
            offset += n
        Loop Until offset >= data.Length
        Net.Flush()
    End Sub

    ''' <summary>
    ''' The client's PRELOGIN options are never read, and the reply always gives version 15.0.2000,
    ''' encryption not supported and MARS off; SQL Server answers according to the client's request
    ''' and its own build.
    ''' </summary>
    Private Sub Prelogin(w As TdsWriter)
        ' options: VERSION, ENCRYPTION (2 = not supported), INSTOPT, THREADID, MARS; then their data
        Dim options = {New Integer() {0, 6}, New Integer() {1, 1}, New Integer() {2, 1}, New Integer() {3, 0}, New Integer() {4, 1}}
        Dim offset = options.Length * 5 + 1
        For Each o In options
            w.B(o(0)) : w.B(offset >> 8) : w.B(offset) : w.B(0) : w.B(o(1))
            offset += o(1)
        Next
        w.B(&HFF)
        w.Bytes(New Byte() {15, 0, &H7, &HD0, 0, 0}) ' 15.0.2000
        w.B(2) : w.B(0) : w.B(0)
    End Sub

    Private LoginPacketSize As Integer

    Private Sub Login(r As TdsReader, w As TdsWriter)
        ' Only the TDS version, packet size and database are taken from LOGIN7; language and the
        ' other fields are ignored, and the reply always sets us_english.
        r.Pos = 4
        Dim version = r.Bytes(4)
        Dim size = r.I32()
        r.Pos = 68
        Dim dbOffset = r.U16(), dbChars = r.U16()
        r.Pos = dbOffset
        Dim database = r.Ucs2(dbChars)
        If database = "" Then database = "master"
        LoginPacketSize = Math.Max(512, Math.Min(32767, If(size = 0, 4096, size)))
        w.EnvChange(1, database, "master")
        w.EnvChange(7, TdsWriter.Collation, New Byte() {})
        w.EnvChange(2, "us_english", "")
        Dim prog = "Microsoft SQL Server"
        w.B(&HAD) : w.U16(1 + 4 + 1 + 2 * prog.Length + 4)
        w.B(1) : w.B(version(3)) : w.B(version(2)) : w.B(version(1)) : w.B(version(0))
        w.BVarchar(prog) : w.B(15) : w.B(0) : w.B(&H7) : w.B(&HD0)
        w.EnvChange(4, LoginPacketSize.ToString(), "4096")
        w.DoneToken(TdsWriter.Done, 0, 0, 0)
    End Sub

    Private Sub Batch(r As TdsReader, w As TdsWriter)
        r.SkipAllHeaders()
        RunBatch(State, r.Ucs2(r.Remaining \ 2), Nothing, w, False)
    End Sub

    Private Sub Rpc(r As TdsReader, w As TdsWriter)
        r.SkipAllHeaders()
        Dim nameLen = r.U16()
        ' Of the well-known procedure IDs only 10 (sp_executesql) is recognised; any other becomes
        ' "#proc" and fails with 2812, whereas SQL Server runs sp_prepare, sp_execute and the
        ' other procedures that have IDs.
        Dim proc = If(nameLen = &HFFFF, If(r.U16() = 10, "sp_executesql", "#proc"), r.Ucs2(nameLen))
        r.U16() ' option flags
        Dim values As New List(Of KeyValuePair(Of String, Object))
        While r.Remaining > 0 AndAlso r.Peek() <> &H80 AndAlso r.Peek() <> &HFF ' (a second RPC of the batch is not run)
            Dim name = r.BVarchar()
            r.B() ' status flags
            values.Add(New KeyValuePair(Of String, Object)(name, r.ParamValue()))
        End While
        If Not proc.EndsWith("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            Throw New SqlError(2812, "Could not find stored procedure '" & proc & "'.")
        End If
        If values.Count = 0 OrElse Not TypeOf values(0).Value Is String Then Throw New SqlError(214, "Procedure expects parameter '@statement' of type 'ntext/nchar/nvarchar'.")
        Dim params As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        ' The second parameter, the declaration list, is skipped without any check, so parameter
        ' names and types are not validated against it as SQL Server does.
        For Each p In values.Skip(2)
            params(p.Key) = p.Value
        Next
        Dim ok = RunBatch(State, CStr(values(0).Value), params, w, True)
        w.B(&H79) : w.I32(If(ok, 0, -6)) ' RETURNSTATUS
        w.DoneToken(TdsWriter.DoneProc, If(ok, 0, 2), &HE0, 0)
    End Sub

    Private Sub TransactionRequest(r As TdsReader, w As TdsWriter)
        r.SkipAllHeaders()
        Dim request = r.U16()
        Select Case request
            Case 5 ' begin
                BeginTx(State, w)
            Case 7, 8 ' commit, rollback; optionally begin the next one
                Dim nameLen = If(r.Remaining > 0, r.B(), 0)
                r.Bytes(Math.Min(nameLen, r.Remaining))
                Dim beginNext = r.Remaining > 0 AndAlso r.B() = 1
                EndTx(State, request = 7, w)
                If beginNext Then BeginTx(State, w)
            Case Else
                Throw New SqlError(4002, "The stand-in does not take transaction-manager requests of type " & request & " (savepoints, distributed transactions).")
        End Select
        w.DoneToken(TdsWriter.Done, 0, 0, 0)
    End Sub
End Class
