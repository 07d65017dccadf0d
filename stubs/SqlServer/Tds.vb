' Stand-in for Microsoft SQL Server (see Program.vb): one client connection speaking TDS 7.4
' (pre-login without encryption, login, SQL batches, RPC sp_executesql, result sets, errors).
Imports System.IO
Imports System.Net.Sockets
Imports System.Numerics
Imports System.Text

''' <summary>
''' Serves one client connection. Run reads each message, joining its packets, and passes it by
''' packet type to pre-login, login, SQL batch or RPC handling. Send splits each reply into packets
''' of the negotiated size. Login creates the Engine that later batches and RPC calls run their
''' statements on. TdsWriter builds the reply tokens, and TdsReader parses the RPC parameters.
''' </summary>
Friend Class Session
    Private ReadOnly Client As TcpClient
    Private ReadOnly Net As NetworkStream
    Private PacketSize As Integer = 4096
    Private Engine As Engine

    Sub New(c As TcpClient)
        Client = c
        Net = c.GetStream()
    End Sub

    Sub Run()
        Try
            Do
                Dim type As Byte
                Dim msg = ReadMessage(type)
                If msg Is Nothing Then Exit Do
                Select Case type
                    Case &H12 : Send(PreLoginReply())
                    Case &H10 : Login(msg)
                    Case 1 : Batch(msg)
                    Case 3 : Rpc(msg)
                    Case 6
                        ' Attention: the request has already been answered in full.
                        Dim w As New TdsWriter
                        w.Done(&HFD, &H20, 0, 0)
                        Send(w.ToArray())
                    Case Else
                        Dim w As New TdsWriter
                        w.Done(&HFD, 0, 0, 0)
                        Send(w.ToArray())
                End Select
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.Error.WriteLine(ex.ToString())
        Finally
            If Engine IsNot Nothing Then Engine.Close()
            Client.Close()
        End Try
    End Sub

    Private Function ReadFull(buf As Byte(), n As Integer) As Boolean
        Dim got = 0
        While got < n
            Dim k = Net.Read(buf, got, n - got)
            If k <= 0 Then Return False
            got += k
        End While
        Return True
    End Function

    Private Function ReadMessage(ByRef type As Byte) As Byte()
        Dim body As New MemoryStream
        Dim header(7) As Byte
        Do
            If Not ReadFull(header, 8) Then Return Nothing
            type = header(0)
            Dim len = CInt(header(2)) * 256 + header(3) - 8
            Dim buf(len - 1) As Byte
            If len > 0 AndAlso Not ReadFull(buf, len) Then Return Nothing
            body.Write(buf, 0, len)
            If (header(1) And 1) <> 0 Then Return body.ToArray()
        Loop
    End Function

    ' Sends a reply (packet type 4) cut into packets of the negotiated size.
    Private Sub Send(data As Byte())
        Dim max = PacketSize - 8, pos = 0, id = 1
        Do
            Dim n = Math.Min(max, data.Length - pos)
            Dim last = pos + n >= data.Length
            Dim pkt(n + 7) As Byte
            pkt(0) = 4
            pkt(1) = If(last, CByte(1), CByte(0))
            pkt(2) = CByte((n + 8) >> 8)
            pkt(3) = CByte((n + 8) And 255)
            ' Header bytes 4 and 5 (the SPID) stay zero in every reply here, whereas SQL Server
            ' puts the session's process id there.
            pkt(6) = CByte(id And 255)
            Array.Copy(data, pos, pkt, 8, n)
            Net.Write(pkt, 0, pkt.Length)
            pos += n
            id += 1
            If last Then Exit Do
        Loop
    End Sub

    Private Shared Function PreLoginReply() As Byte()
        ' Options VERSION, ENCRYPTION (2 = not supported), INSTOPT, MARS; then the terminator.
        Dim w As New TdsWriter
        Dim opts = {New Byte() {0, 6}, New Byte() {1, 1}, New Byte() {2, 1}, New Byte() {4, 1}}
        Dim offset = opts.Length * 5 + 1
        For Each o In opts
            w.U8(o(0))
            w.U8(CByte(offset >> 8)) : w.U8(CByte(offset And 255))
            w.U8(0) : w.U8(o(1))
            offset += o(1)
        Next
        w.U8(&HFF)
        w.Raw(New Byte() {11, 0, &HC, &H38, 0, 0})
        w.U8(2)
        w.U8(0)
        w.U8(0)
        Return w.ToArray()
    End Function

    ''' <summary>
    ''' The user name and password in the login record are never read, so any credentials are
    ''' accepted; SQL Server rejects a failed login with error 18456.
    ''' </summary>
    Private Sub Login(msg As Byte())
        Dim size = BitConverter.ToInt32(msg, 8)
        Dim dbOff = BitConverter.ToUInt16(msg, 68), dbLen = BitConverter.ToUInt16(msg, 70)
        Dim db = Encoding.Unicode.GetString(msg, dbOff, dbLen * 2)
        If db = "" Then db = "master"
        Dim attach = Program.HostPath(Encoding.Unicode.GetString(msg, BitConverter.ToUInt16(msg, 82), BitConverter.ToUInt16(msg, 84) * 2))
        Dim w As New TdsWriter
        Try
            Engine = New Engine(Program.OpenDb(db, attach:=attach), db)
        Catch ex As Exception
            ' A failed attach gives SQL Server's own error; any other failure its 4060.
            Dim e = TryCast(ex, SqlError)
            If e IsNot Nothing AndAlso e.Number > 0 Then w.ErrorToken(e.Number, e.Message) Else w.ErrorToken(4060, "Cannot open database """ & db & """ requested by the login. " & ex.Message)
            w.Done(&HFD, 2, 0, 0)
            Send(w.ToArray())
            Return
        End Try
        If size >= 512 AndAlso size <= 32767 Then PacketSize = size
        w.EnvChange(1, db, "master")
        w.U8(&HE3) : w.U16(8) : w.U8(7) : w.U8(5) : w.Raw(TdsWriter.Collation) : w.U8(0)
        w.EnvChange(4, CStr(PacketSize), "4096")
        Dim prog = "Microsoft SQL Server"
        w.U8(&HAD) : w.U16(CUShort(1 + 4 + 1 + prog.Length * 2 + 4))
        w.U8(1)
        w.Raw(New Byte() {&H74, 0, 0, 4})
        w.BVarChar(prog)
        w.Raw(New Byte() {11, 0, &HC, &H38})
        w.Done(&HFD, 0, 0, 0)
        Send(w.ToArray())
    End Sub

    Private Sub Batch(msg As Byte())
        Dim skip = BitConverter.ToInt32(msg, 0)
        Dim sql = Encoding.Unicode.GetString(msg, skip, msg.Length - skip)
        Send(Reply(Engine.Run(sql, Nothing), False))
    End Sub

    Private Sub Rpc(msg As Byte())
        Dim r As New TdsReader(msg)
        r.Pos = BitConverter.ToInt32(msg, 0)
        Dim nameLen = r.U16()
        Dim proc = If(nameLen = &HFFFF, "#" & r.U16(), r.Str(nameLen))
        r.U16()
        Dim values As New List(Of Object)
        Dim named As New Dictionary(Of String, Object)
        While r.Pos < msg.Length AndAlso msg(r.Pos) <> &H80 AndAlso msg(r.Pos) <> &HFF
            Dim name = r.Str(r.U8())
            r.U8()
            Dim v = r.Value()
            values.Add(v)
            If values.Count > 2 Then named(name.TrimStart("@"c).ToLowerInvariant()) = v
        End While
        If proc = "#10" OrElse proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            Send(Reply(Engine.Run(CStr(values(0)), named), True))
        Else
            ' A procedure other than sp_executesql is neither run nor reported as missing here:
            ' the client gets an empty successful reply, where SQL Server would run it or raise
            ' error 2812.
            Send(Reply(New List(Of Outcome), True))
        End If
    End Sub

    ' Turns the outcomes of the statements into result sets and DONE tokens (DONEINPROC for RPC).
    Private Shared Function Reply(outs As List(Of Outcome), rpc As Boolean) As Byte()
        Dim w As New TdsWriter
        Dim doneTok As Byte = If(rpc, CByte(&HFF), CByte(&HFD))
        Dim failed = False
        For i = 0 To outs.Count - 1
            Dim o = outs(i)
            Dim more = rpc OrElse i < outs.Count - 1
            If o.ErrorText IsNot Nothing Then
                w.ErrorToken(50000, o.ErrorText)
                failed = True
                w.Done(doneTok, If(more, 3, 2), 0, 0)
                Continue For
            End If
            If o.Result IsNot Nothing Then w.ResultSet(o.Result)
            Dim status = If(more, 1, 0) Or If(o.Count >= 0, &H10, 0)
            w.Done(doneTok, status, o.CurCmd, Math.Max(o.Count, 0))
        Next
        If rpc Then
            ' Only a return status of 0 follows; output parameters of sp_executesql never come
            ' back as RETURNVALUE tokens, as they would from SQL Server.
            w.U8(&H79) : w.I32(0)
            w.Done(&HFE, If(failed, 2, 0), &HE0, 0)
        ElseIf outs.Count = 0 Then
            w.Done(&HFD, 0, 0, 0)
        End If
        Return w.ToArray()
    End Function
End Class

Friend Class TdsWriter
    Public Shared ReadOnly Collation As Byte() = {9, 4, &HD0, 0, &H34}
    Private ReadOnly M As New MemoryStream

    Function ToArray() As Byte()
        Return M.ToArray()
    End Function
    Sub Raw(b As Byte())
        M.Write(b, 0, b.Length)
    End Sub
    Sub U8(b As Integer)
        M.WriteByte(CByte(b And 255))
    End Sub
    Sub U16(v As Integer)
        Raw(BitConverter.GetBytes(CUShort(v And &HFFFF)))
    End Sub
    Sub I32(v As Integer)
        Raw(BitConverter.GetBytes(v))
    End Sub
    Sub I64(v As Long)
        Raw(BitConverter.GetBytes(v))
    End Sub
    Sub BVarChar(s As String)
        U8(s.Length)
        Raw(Encoding.Unicode.GetBytes(s))
    End Sub
    Sub UsVarChar(s As String)
        U16(s.Length)
        Raw(Encoding.Unicode.GetBytes(s))
    End Sub

    Sub Done(token As Byte, status As Integer, curCmd As Integer, count As Long)
        U8(token) : U16(status) : U16(curCmd) : I64(count)
    End Sub

    Sub EnvChange(type As Integer, newValue As String, oldValue As String)
        U8(&HE3)
        U16(3 + 2 * (newValue.Length + oldValue.Length))
        U8(type)
        BVarChar(newValue)
        BVarChar(oldValue)
    End Sub

    Sub ErrorToken(number As Integer, message As String)
        If message.Length > 4000 Then message = message.Substring(0, 4000)
        Dim server = "SqlServer"
        U8(&HAA)
        U16(4 + 1 + 1 + 2 + message.Length * 2 + 1 + server.Length * 2 + 1 + 4)
        I32(number) : U8(1) : U8(16)
        UsVarChar(message)
        BVarChar(server)
        BVarChar("")
        I32(1)
    End Sub

    Sub ResultSet(rs As ResultSet)
        U8(&H81)
        U16(rs.Columns.Count)
        For Each c In rs.Columns
            I32(0)
            U16(1)
            Select Case c.Kind
                Case Kind.Int1 : U8(&H26) : U8(1)
                Case Kind.Int2 : U8(&H26) : U8(2)
                Case Kind.Int4 : U8(&H26) : U8(4)
                Case Kind.Int8 : U8(&H26) : U8(8)
                Case Kind.Bit : U8(&H68) : U8(1)
                Case Kind.Float : U8(&H6D) : U8(8)
                Case Kind.Money : U8(&H6E) : U8(8)
                ' Decimal columns are always described with precision 38, whatever precision the
                ' column was declared with, unlike SQL Server.
                Case Kind.Dec : U8(&H6A) : U8(17) : U8(38) : U8(c.Scale)
                Case Kind.Date : U8(&H6F) : U8(8)
                Case Kind.Text : U8(&HE7) : U16(If(c.Max, &HFFFF, 8000)) : Raw(Collation)
                Case Kind.Bin : U8(&HA5) : U16(&HFFFF)
            End Select
            BVarChar(c.Name)
        Next
        For Each row In rs.Rows
            U8(&HD1)
            For i = 0 To rs.Columns.Count - 1
                WriteValue(rs.Columns(i), row(i))
            Next
        Next
    End Sub

    Private Sub WriteValue(c As Col, v As Object)
        If v Is Nothing Then
            Select Case c.Kind
                Case Kind.Text : If c.Max Then I64(-1) Else U16(&HFFFF)
                Case Kind.Bin : I64(-1)
                Case Else : U8(0)
            End Select
            Return
        End If
        Select Case c.Kind
            Case Kind.Int1 : U8(1) : U8(CInt(v))
            Case Kind.Int2 : U8(2) : Raw(BitConverter.GetBytes(CShort(v)))
            Case Kind.Int4 : U8(4) : I32(CInt(v))
            Case Kind.Int8 : U8(8) : I64(CLng(v))
            Case Kind.Bit : U8(1) : U8(If(CBool(v), 1, 0))
            Case Kind.Float : U8(8) : Raw(BitConverter.GetBytes(CDbl(v)))
            Case Kind.Money
                Dim m = CLng(Decimal.Round(CDec(v), 4) * 10000D)
                U8(8) : I32(CInt(m >> 32)) : Raw(BitConverter.GetBytes(CUInt(m And &HFFFFFFFFL)))
            Case Kind.Dec
                Dim d = Decimal.Round(CDec(v), c.Scale)
                Dim unscaled = New BigInteger(Math.Abs(d) * CDec(Math.Pow(10, c.Scale)))
                Dim mag = unscaled.ToByteArray()
                U8(17) : U8(If(d < 0, 0, 1))
                Dim buf(15) As Byte
                Array.Copy(mag, buf, Math.Min(mag.Length, 16))
                Raw(buf)
            Case Kind.Date
                Dim dt = CDate(v)
                Dim days = (dt.Date - New DateTime(1900, 1, 1)).Days
                Dim ticks = CInt(Math.Round(dt.TimeOfDay.Ticks / 10000.0 * 0.3))
                If ticks >= 25920000 Then days += 1 : ticks = 0
                U8(8) : I32(days) : I32(ticks)
            Case Kind.Text
                Dim b = Encoding.Unicode.GetBytes(CStr(v))
                If c.Max Then Plp(b) Else U16(b.Length) : Raw(b)
            Case Kind.Bin
                Plp(CType(v, Byte()))
        End Select
    End Sub

    Private Sub Plp(b As Byte())
        I64(b.Length)
        If b.Length > 0 Then I32(b.Length) : Raw(b)
        I32(0)
    End Sub
End Class

' Reads RPC parameters: the name, then TYPE_INFO and the value.
Friend Class TdsReader
    Private ReadOnly B As Byte()
    Public Pos As Integer

    Sub New(b As Byte())
        Me.B = b
    End Sub

    Function U8() As Integer
        Pos += 1
        Return B(Pos - 1)
    End Function
    Function U16() As Integer
        Pos += 2
        Return BitConverter.ToUInt16(B, Pos - 2)
    End Function
    Function I32() As Integer
        Pos += 4
        Return BitConverter.ToInt32(B, Pos - 4)
    End Function
    Function Bytes(n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Array.Copy(B, Pos, r, 0, n)
        Pos += n
        Return r
    End Function
    Function Str(chars As Integer) As String
        Return Encoding.Unicode.GetString(Bytes(chars * 2))
    End Function
    Private Function UInt(n As Integer) As BigInteger
        Dim r(n) As Byte
        Array.Copy(B, Pos, r, 0, n)
        Pos += n
        Return New BigInteger(r)
    End Function

    Private Function Plp() As Byte()
        Dim total = BitConverter.ToInt64(B, Pos)
        Pos += 8
        If total = -1 Then Return Nothing
        Dim m As New MemoryStream
        Do
            Dim n = I32()
            If n = 0 Then Exit Do
            m.Write(Bytes(n), 0, n)
        Loop
        Return m.ToArray()
    End Function

    Private Shared Function Days(d As Integer) As DateTime
        Return New DateTime(1, 1, 1).AddDays(d)
    End Function

    Private Function Time(n As Integer, scale As Integer) As TimeSpan
        Return New TimeSpan(CLng(UInt(n)) * CLng(Math.Pow(10, 7 - scale)))
    End Function

    Function Value() As Object
        Dim t = U8()
        Select Case t
            Case &H1F : Return Nothing
            Case &H30, &H32 : Return CLng(U8())
            Case &H34 : Pos += 2 : Return CLng(BitConverter.ToInt16(B, Pos - 2))
            Case &H38 : Return CLng(I32())
            Case &H7F : Pos += 8 : Return BitConverter.ToInt64(B, Pos - 8)
            Case &H3B : Pos += 4 : Return CDbl(BitConverter.ToSingle(B, Pos - 4))
            Case &H3E : Pos += 8 : Return BitConverter.ToDouble(B, Pos - 8)
            Case &H3C : Return Fixed(&H6E, 8)
            Case &H7A : Return Fixed(&H6E, 4)
            Case &H3D : Return Fixed(&H6F, 8)
            Case &H3A : Return Fixed(&H6F, 4)
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                U8()
                Dim n = U8()
                If n = 0 Then Return Nothing
                Return Fixed(t, n)
            Case &H6A, &H6C, &H37, &H3F
                U8() : U8()
                Dim scale = U8()
                Dim n = U8()
                If n = 0 Then Return Nothing
                Dim positive = U8() = 1
                Dim d = CDec(UInt(n - 1)) / CDec(Math.Pow(10, scale))
                Return If(positive, d, -d)
            Case &H28
                If U8() = 0 Then Return Nothing
                Return Days(CInt(UInt(3)))
            Case &H29, &H2A, &H2B
                Dim scale = U8()
                Dim n = U8()
                If n = 0 Then Return Nothing
                Dim tl = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                Dim tm = Time(tl, scale)
                If t = &H29 Then Return New DateTime(1900, 1, 1).Add(tm)
                Dim dt = Days(CInt(UInt(3))).Add(tm)
                If t = &H2B Then Pos += 2 : dt = dt.AddMinutes(BitConverter.ToInt16(B, Pos - 2))
                Return dt
            Case &HA5, &HA7, &HAD, &HAF, &HE7, &HEF
                Dim maxLen = U16()
                If t = &HA7 OrElse t = &HAF OrElse t = &HE7 OrElse t = &HEF Then Pos += 5
                Dim data As Byte()
                If maxLen = &HFFFF Then
                    data = Plp()
                Else
                    Dim n = U16()
                    data = If(n = &HFFFF, Nothing, Bytes(n))
                End If
                Return Decode(t, data)
            Case &H22, &H23, &H63
                I32()
                If t <> &H22 Then Pos += 5
                Dim n = I32()
                Return Decode(t, If(n = -1, Nothing, Bytes(n)))
            Case Else
                ' The reader throws on types it does not list, such as xml, sql_variant or
                ' table-valued parameters. Run's handler then logs the exception and closes the
                ' connection, while SQL Server accepts these types.
                Throw New NotSupportedException("TDS type 0x" & t.ToString("X2") & " is not supported by the stand-in.")
        End Select
    End Function

    Private Shared Function Decode(t As Integer, data As Byte()) As Object
        If data Is Nothing Then Return Nothing
        Select Case t
            Case &HE7, &HEF, &H63 : Return Encoding.Unicode.GetString(data)
            Case &HA7, &HAF, &H23 : Return Encoding.Latin1.GetString(data)
            Case Else : Return data
        End Select
    End Function

    ' Values of the fixed-size nullable types: int, bit, float, money, datetime, uniqueidentifier.
    Private Function Fixed(t As Integer, n As Integer) As Object
        Select Case t
            Case &H26
                Pos += n
                Select Case n
                    Case 1 : Return CLng(B(Pos - 1))
                    Case 2 : Return CLng(BitConverter.ToInt16(B, Pos - 2))
                    Case 4 : Return CLng(BitConverter.ToInt32(B, Pos - 4))
                    Case Else : Return BitConverter.ToInt64(B, Pos - 8)
                End Select
            Case &H68 : Return CLng(U8())
            Case &H6D
                Pos += n
                Return If(n = 4, CDbl(BitConverter.ToSingle(B, Pos - 4)), BitConverter.ToDouble(B, Pos - 8))
            Case &H6E
                If n = 4 Then Return CDec(I32()) / 10000D
                Dim hi = CLng(I32()), lo = CLng(CUInt(UInt(4)))
                Return CDec((hi << 32) Or lo) / 10000D
            Case &H6F
                If n = 4 Then
                    Dim d = U16(), mins = U16()
                    Return New DateTime(1900, 1, 1).AddDays(d).AddMinutes(mins)
                End If
                Dim dd = I32(), ticks = CLng(CUInt(UInt(4)))
                Return New DateTime(1900, 1, 1).AddDays(dd).AddTicks(CLng(Math.Round(ticks * 10000000.0 / 300)))
            Case Else
                Return New Guid(Bytes(16)).ToString()
        End Select
    End Function
End Class
