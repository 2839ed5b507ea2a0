' Stand-in for SQL Server: the TDS 7.4 side (packets, PRELOGIN, LOGIN7, SQL batch, RPC, transactions, result tokens)
' that Mono's System.Data.SqlClient talks to; the statements themselves run in Engine.vb.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

Public Class TdsConnection
    ''' <summary>
    ''' Every string column and the login reply carry this one fixed collation, whereas SQL Server
    ''' reports each database's and column's own collation.
    ''' </summary>
    Private Shared ReadOnly Collation As Byte() = {9, 4, &HD0, 0, &H34}   ' SQL_Latin1_General_CP1_CI_AS
    Private Shared ReadOnly BaseDate As New DateTime(1900, 1, 1)
    Private Shared lastSpid As Integer = 50, lastTran As Long
    Private ReadOnly client As TcpClient, stream As NetworkStream, spid As Integer
    Private ReadOnly o As New MemoryStream
    Private packetSize As Integer = 4096, packetId As Byte, tranId As Long
    Private session As Session

    Public Sub New(c As TcpClient)
        client = c : client.NoDelay = True : stream = c.GetStream()
        spid = Threading.Interlocked.Increment(lastSpid)
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type, status As Byte
                Dim data = ReadMessage(type, status)
                If data Is Nothing Then Exit Do
                Handle(type, status, data)
                Send()
            Loop
        Catch ex As Exception
            If Not TypeOf ex Is IOException AndAlso Not TypeOf ex Is SocketException Then Console.Error.WriteLine(ex)
        Finally
            Try
                If session IsNot Nothing Then session.Close()
            Catch
            End Try
            client.Close()
        End Try
    End Sub

    Private Sub Handle(type As Byte, status As Byte, data As Byte())
        Select Case type
            Case &H12 : PreLogin()
            Case &H10 : Login(data)
            ' An attention is answered at once with an attention DONE; batches here finish before
            ' the next message is read, so nothing is ever cancelled.
            Case 6 : Done(&HFD, &H20, 0, 0)
            Case 1, 3, 14
                Dim skip = If(data.Length >= 4, BitConverter.ToInt32(data, 0), 0)
                If skip < 4 OrElse skip > data.Length Then skip = 0
                Dim r As New BinaryReader(New MemoryStream(data, skip, data.Length - skip))
                Try
                    If (status And 8) <> 0 Then session.Reset() : tranId = 0
                    If type = 1 Then
                        Results(session.ExecuteBatch(Encoding.Unicode.GetString(data, skip, data.Length - skip), New Dictionary(Of String, Object)), False)
                    ElseIf type = 3 Then
                        Rpc(r)
                    Else
                        TransactionRequest(r)
                    End If
                Catch ex As Exception
                    o.SetLength(0)
                    Dim se = TryCast(ex, SqlServerException)
                    ErrorToken(If(se Is Nothing, 50000, se.Number), ex.Message, 16)
                    Done(If(type = 3, &HFE, &HFD), 2, 0, 0)
                End Try
        End Select
    End Sub

    ' ---- messages in

    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim ms As New MemoryStream, h(7) As Byte, first = True
        Do
            If Not Fill(h) Then Return Nothing
            Dim body(((CInt(h(2)) << 8) Or h(3)) - 9) As Byte
            If Not Fill(body) Then Return Nothing
            ms.Write(body, 0, body.Length)
            If first Then type = h(0) : status = h(1) : first = False
        Loop Until (h(1) And 1) <> 0
        Return ms.ToArray()
    End Function

    Private Function Fill(buf As Byte()) As Boolean
        Dim got = 0
        While got < buf.Length
            Dim n = stream.Read(buf, got, buf.Length - got)
            If n = 0 Then Return False
            got += n
        End While
        Return True
    End Function

    Private Sub PreLogin()
        Dim opts As Byte()() = {New Byte() {12, 0, 7, &HD0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim off = opts.Length * 5 + 1
        For i = 0 To opts.Length - 1
            B(CByte(i), CByte(off >> 8), CByte(off And 255), 0, CByte(opts(i).Length))
            off += opts(i).Length
        Next
        B(&HFF)
        For Each x In opts : B(x) : Next
    End Sub

    Private Sub Login(d As Byte())
        ' The login's user name and password are never read, so any credentials are accepted,
        ' unlike SQL Server, which authenticates them.
        Dim size = BitConverter.ToInt32(d, 8)
        Dim name = Encoding.Unicode.GetString(d, BitConverter.ToUInt16(d, 68), BitConverter.ToUInt16(d, 70) * 2)
        ' An empty database name falls back to master, not to the login's default database as SQL
        ' Server does.
        If name = "" Then name = "master"
        Try
            session = New Session(Database.Open(name))
        Catch ex As Exception
            ErrorToken(4060, "Cannot open database """ & name & """ requested by the login. " & ex.Message, 14)
            Done(&HFD, 2, 0, 0)
            Return
        End Try
        EnvText(1, name, "master")
        EnvBin(7, Collation, {})
        Dim s = StartLen(&HAD)
        B(1, &H74, 0, 0, 4) : Text8("Microsoft SQL Server") : B(12, 0, 7, &HD0)
        EndLen(s)
        Dim old = packetSize
        If size >= 512 AndAlso size <= 32767 Then packetSize = size
        EnvText(4, packetSize.ToString(), old.ToString())
        Done(&HFD, 0, 0, 0)
    End Sub

    Private Sub Rpc(r As BinaryReader)
        Dim n As Integer = r.ReadUInt16(), name As String
        ' Of the numbered procedure IDs only 10 is recognised; any other ID gets an empty name,
        ' whereas SQL Server runs its other system procedures by ID too.
        If n = &HFFFF Then name = If(r.ReadUInt16() = 10, "sp_executesql", "") Else name = Encoding.Unicode.GetString(r.ReadBytes(n * 2))
        r.ReadUInt16()
        Dim args As New List(Of KeyValuePair(Of String, Object))
        While r.BaseStream.Position < r.BaseStream.Length
            Dim pn = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
            r.ReadByte()
            args.Add(New KeyValuePair(Of String, Object)(If(pn = "", Nothing, pn), ReadValue(r)))
        End While
        If name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            Dim ps As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For i = 2 To args.Count - 1 : ps(args(i).Key) = args(i).Value : Next
            Results(session.ExecuteBatch(CStr(args(0).Value), ps), True)
        Else
            Results(session.ExecuteProcedure(name, args), True)
        End If
    End Sub

    ' TYPE_INFO followed by the value, as SqlClient sends parameters
    Private Function ReadValue(r As BinaryReader) As Object
        Dim t = r.ReadByte()
        Select Case t
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD   ' nvarchar, nchar, varchar, char, varbinary, binary
                Dim max = r.ReadUInt16(), bin = t = &HA5 OrElse t = &HAD, bytes As Byte() = Nothing
                If Not bin Then r.ReadBytes(5)
                If max = &HFFFF Then
                    If r.ReadUInt64() <> ULong.MaxValue Then
                        Dim ms As New MemoryStream
                        Do
                            Dim c = r.ReadInt32()
                            If c = 0 Then Exit Do
                            ms.Write(r.ReadBytes(c), 0, c)
                        Loop
                        bytes = ms.ToArray()
                    End If
                Else
                    Dim c = r.ReadUInt16()
                    If c <> &HFFFF Then bytes = r.ReadBytes(c)
                End If
                If bytes Is Nothing Then Return DBNull.Value
                If bin Then Return bytes
                Return If(t = &HE7 OrElse t = &HEF, Encoding.Unicode, Encoding.GetEncoding(1252)).GetString(bytes)
            Case &H28, &H2A   ' date, datetime2
                Dim sc = If(t = &H2A, r.ReadByte(), 0), n = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Dim v = r.ReadBytes(n), tl = n - 3, time As Long = 0
                For i = tl - 1 To 0 Step -1 : time = time * 256 + v(i) : Next
                Return New DateTime(0).AddDays(v(tl) + v(tl + 1) * 256 + v(tl + 2) * 65536).AddTicks(time * CLng(10 ^ (7 - sc)))
            Case Else         ' INTN, BITN, FLTN, MONEYN, DATETIMN, DECIMALN/NUMERICN
                r.ReadByte()
                Dim sc As Byte = 0
                If t = &H6A OrElse t = &H6C Then r.ReadByte() : sc = r.ReadByte()
                Dim n = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Dim v = r.ReadBytes(n)
                Select Case t
                    Case &H26 : Return If(n = 1, v(0), If(n = 2, BitConverter.ToInt16(v, 0), If(n = 4, CObj(BitConverter.ToInt32(v, 0)), BitConverter.ToInt64(v, 0))))
                    Case &H68 : Return v(0) <> 0
                    Case &H6D : Return If(n = 4, CObj(BitConverter.ToSingle(v, 0)), BitConverter.ToDouble(v, 0))
                    Case &H6A, &H6C : Return New Decimal(BitConverter.ToInt32(v, 1), If(n > 5, BitConverter.ToInt32(v, 5), 0), If(n > 9, BitConverter.ToInt32(v, 9), 0), v(0) = 0, sc)
                    Case &H6E : Return If(n = 4, BitConverter.ToInt32(v, 0), (CLng(BitConverter.ToInt32(v, 0)) << 32) Or BitConverter.ToUInt32(v, 4)) / 10000D
                    Case &H6F
                        If n = 4 Then Return BaseDate.AddDays(BitConverter.ToUInt16(v, 0)).AddMinutes(BitConverter.ToUInt16(v, 2))
                        Return BaseDate.AddDays(BitConverter.ToInt32(v, 0)).AddTicks(CLng(BitConverter.ToUInt32(v, 4) * 100000.0 / 3))
                End Select
        End Select
        ' Parameter types outside the cases above, such as uniqueidentifier or xml, are rejected
        ' here, though SQL Server accepts them.
        Throw New SqlServerException(8016, "The parameter type 0x" & Hex(t) & " is not supported.")
    End Function

    Private Sub TransactionRequest(r As BinaryReader)
        Dim req = r.ReadUInt16()
        ' Only begin, commit and rollback act; a begin's isolation level and name are not read,
        ' and other request types just get a DONE.
        If req = 5 Then
            session.BeginTransaction() : NewTransaction()
        ElseIf req = 7 OrElse req = 8 Then
            r.ReadBytes(r.ReadByte() * 2)
            If req = 7 Then session.Commit() Else session.Rollback()
            EnvBin(If(req = 7, 9, 10), {}, BitConverter.GetBytes(tranId)) : tranId = 0
            If r.BaseStream.Position < r.BaseStream.Length AndAlso (r.ReadByte() And 1) <> 0 Then session.BeginTransaction() : NewTransaction()
        End If
        Done(&HFD, 0, 0, 0)
    End Sub

    Private Sub NewTransaction()
        tranId = Threading.Interlocked.Increment(lastTran)
        EnvBin(8, BitConverter.GetBytes(tranId), {})
    End Sub

    ' ---- tokens out

    Private Sub Results(list As List(Of StatementResult), proc As Boolean)
        Dim tok As Byte = If(proc, &HFF, &HFD)
        For i = 0 To list.Count - 1
            Dim res = list(i), more = If(proc OrElse i < list.Count - 1, 1, 0)
            If res.Columns IsNot Nothing Then
                Table(res)
                Done(tok, more Or &H10, &HC1, res.Rows.Count)
            ElseIf res.IsDml Then
                Done(tok, more Or &H10, &HC3, Math.Max(res.RowCount, 0))
            Else
                Done(tok, more, 0, 0)
            End If
        Next
        If proc Then
            ' The return status is always 0, not the procedure's RETURN value as in SQL Server.
            B(&H79) : I32(0) : Done(&HFE, 0, 0, 0)
        ElseIf list.Count = 0 Then
            Done(&HFD, 0, 0, 0)
        End If
    End Sub

    ' COLMETADATA and ROW tokens; kind(c): INTN/BITN/FLTN/DATETIMN carry their size, DECIMALN its scale, NVARCHAR its chars (-1 = max)
    Private Sub Table(res As StatementResult)
        Dim n = res.Columns.Count, kind(n - 1) As Byte, size(n - 1) As Integer
        B(&H81) : U16(n)
        For c = 0 To n - 1
            Dim ci = res.Columns(c)
            Select Case If(ci.SqlType, "").ToLowerInvariant()
                Case "int" : kind(c) = &H26 : size(c) = 4
                Case "bigint" : kind(c) = &H26 : size(c) = 8
                Case "smallint" : kind(c) = &H26 : size(c) = 2
                Case "tinyint" : kind(c) = &H26 : size(c) = 1
                Case "bit" : kind(c) = &H68 : size(c) = 1
                Case "float" : kind(c) = &H6D : size(c) = 8
                Case "real" : kind(c) = &H6D : size(c) = 4
                ' All date and time types go out as 8-byte datetime, so datetime2 loses precision,
                ' whereas SQL Server sends date and datetime2 in their own formats.
                Case "datetime", "date", "smalldatetime", "datetime2" : kind(c) = &H6F : size(c) = 8
                Case "decimal", "numeric", "money", "smallmoney"
                    kind(c) = &H6A
                    Dim sc = If(ci.SqlType.EndsWith("money") AndAlso ci.Scale = 0, 4, ci.Scale), digits = 1
                    For Each row In res.Rows
                        If row(c) Is Nothing OrElse row(c) Is DBNull.Value Then Continue For
                        Dim d = CDec(row(c))
                        sc = Math.Max(sc, (Decimal.GetBits(d)(3) >> 16) And 255)
                        digits = Math.Max(digits, Decimal.Truncate(Math.Abs(d)).ToString().Length)
                    Next
                    size(c) = Math.Max(0, Math.Min(sc, 28 - digits))
                ' Every other type, varchar and char included, is sent as nvarchar, unlike SQL
                ' Server, which keeps the column's type.
                Case Else
                    kind(c) = &HE7
                    Dim longest = 0
                    For Each row In res.Rows
                        If row(c) IsNot DBNull.Value AndAlso row(c) IsNot Nothing Then longest = Math.Max(longest, Str(row(c)).Length)
                    Next
                    size(c) = If(ci.MaxLength = -1 OrElse ci.MaxLength > 4000 OrElse longest > 4000, -1, If(ci.MaxLength >= longest AndAlso ci.MaxLength > 0, ci.MaxLength, 4000))
            End Select
            I32(0) : U16(9) : B(kind(c))
            Select Case kind(c)
                ' Precision is always reported as 38 and the scale is widened to fit the data,
                ' instead of the column's declared precision and scale.
                Case &H6A : B(17, 38, CByte(size(c)))
                Case &HE7 : U16(If(size(c) < 0, &HFFFF, size(c) * 2)) : B(Collation)
                Case Else : B(CByte(size(c)))
            End Select
            Text8(ci.Name)
        Next
        For Each row In res.Rows
            B(&HD1)
            For c = 0 To n - 1 : Value(kind(c), size(c), row(c)) : Next
        Next
    End Sub

    Private Sub Value(kind As Byte, size As Integer, v As Object)
        Dim isNull = v Is Nothing OrElse v Is DBNull.Value
        If kind = &HE7 Then
            Dim bs = If(isNull, Nothing, Encoding.Unicode.GetBytes(Str(v)))
            If size >= 0 Then
                If isNull Then U16(&HFFFF) Else U16(bs.Length) : B(bs)
            ElseIf isNull Then
                I64(-1)
            Else
                I64(bs.Length)
                If bs.Length > 0 Then I32(bs.Length) : B(bs)
                I32(0)
            End If
            Return
        End If
        If isNull Then B(0) : Return
        Select Case kind
            Case &H26
                B(CByte(size))
                Select Case size
                    Case 1 : B(CByte(v))
                    Case 2 : B(BitConverter.GetBytes(CShort(v)))
                    Case 4 : I32(CInt(v))
                    Case Else : I64(CLng(v))
                End Select
            Case &H68 : B(1, If(CBool(v), 1, 0))
            Case &H6D : B(CByte(size)) : B(If(size = 4, BitConverter.GetBytes(CSng(v)), BitConverter.GetBytes(CDbl(v))))
            Case &H6F
                Dim d = CDate(v), t = CLng(Math.Round(d.TimeOfDay.Ticks * 3 / 100000.0))
                B(8) : I32((d.Date - BaseDate).Days + CInt(t \ 25920000)) : I32(CInt(t Mod 25920000))
            Case &H6A
                Dim m = Math.Round(CDec(v), size), bits = Decimal.GetBits(m), w(3) As ULong
                For i = 0 To 2 : w(i) = CULng(bits(i) And &HFFFFFFFFL) : Next
                For k = ((bits(3) >> 16) And 255) + 1 To size
                    Dim carry As ULong = 0
                    For i = 0 To 3
                        Dim x = w(i) * 10UL + carry
                        w(i) = x And &HFFFFFFFFUL : carry = x >> 32
                    Next
                Next
                B(17, If(m < 0, 0, 1))
                For i = 0 To 3 : B(BitConverter.GetBytes(CUInt(w(i)))) : Next
        End Select
    End Sub

    Private Shared Function Str(v As Object) As String
        Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub Done(tok As Byte, status As Integer, cmd As Integer, count As Long)
        B(tok) : U16(status) : U16(cmd) : I64(count)
    End Sub

    Private Sub ErrorToken(number As Integer, msg As String, cls As Byte)
        Dim s = StartLen(&HAA)
        ' The server name is a fixed string and the line number is always 1, not the real instance
        ' name and line.
        I32(number) : B(1, cls) : U16(msg.Length) : B(Encoding.Unicode.GetBytes(msg)) : Text8("GARVIMEX") : Text8("") : I32(1)
        EndLen(s)
    End Sub

    Private Sub EnvText(type As Byte, nv As String, ov As String)
        Dim s = StartLen(&HE3) : B(type) : Text8(nv) : Text8(ov) : EndLen(s)
    End Sub

    Private Sub EnvBin(type As Byte, nv As Byte(), ov As Byte())
        Dim s = StartLen(&HE3) : B(type, CByte(nv.Length)) : B(nv) : B(CByte(ov.Length)) : B(ov) : EndLen(s)
    End Sub

    Private Function StartLen(token As Byte) As Long
        B(token) : U16(0) : Return o.Position
    End Function

    Private Sub EndLen(start As Long)
        Dim len = CInt(o.Position - start)
        o.Position = start - 2 : U16(len) : o.Position = o.Length
    End Sub

    Private Sub B(ParamArray bs As Byte())
        o.Write(bs, 0, bs.Length)
    End Sub

    Private Sub U16(v As Integer)
        B(CByte(v And 255), CByte((v >> 8) And 255))
    End Sub

    Private Sub I32(v As Integer)
        B(BitConverter.GetBytes(v))
    End Sub

    Private Sub I64(v As Long)
        B(BitConverter.GetBytes(v))
    End Sub

    Private Sub Text8(s As String)
        s = If(s, "") : B(CByte(s.Length)) : B(Encoding.Unicode.GetBytes(s))
    End Sub

    ' the whole response, cut into packets of the negotiated size
    Private Sub Send()
        Dim data = o.ToArray(), pos = 0, last = False
        o.SetLength(0)
        Do
            Dim n = Math.Min(packetSize - 8, data.Length - pos)
            last = pos + n >= data.Length
            Dim p(n + 7) As Byte
            p(0) = 4 : p(1) = If(last, 1, 0) : p(2) = CByte((n + 8) >> 8) : p(3) = CByte((n + 8) And 255)
            p(4) = CByte(spid >> 8) : p(5) = CByte(spid And 255) : p(6) = packetId : packetId = CByte((packetId + 1) And 255)
            Buffer.BlockCopy(data, pos, p, 8, n)
            stream.Write(p, 0, p.Length)
            pos += n
        Loop Until last
    End Sub
End Class
