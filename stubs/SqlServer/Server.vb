' Stand-in for Microsoft SQL Server: a TDS 7.4 endpoint on 127.0.0.1 that System.Data.SqlClient talks to
' (PRELOGIN without encryption, LOGIN7, SQL batches, RPC sp_executesql, transaction requests, MARS/SMP framing).
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Namespace SqlServerStandIn
    Public Class Server
        Private _listener As TcpListener
        Private ReadOnly _clients As New List(Of TcpClient)
        Friend DataDir, User, Password As String
        Public ReadOnly Property Port As Integer

        Public Shared Function Start(port As Integer, dataDir As String, user As String, password As String) As Server
            Dim s As New Server With {.DataDir = IO.Path.GetFullPath(dataDir), .User = user, .Password = password}
            Engine.Seed(s.DataDir)
            ' Listens on the loopback address only, whereas SQL Server listens on whichever
            ' addresses its TCP configuration enables, normally all of them.
            s._listener = New TcpListener(IPAddress.Loopback, port)
            s._listener.Start()
            s._Port = CType(s._listener.LocalEndpoint, IPEndPoint).Port
            Dim t As New Thread(AddressOf s.AcceptLoop) With {.IsBackground = True}
            t.Start()
            Return s
        End Function

        Private Sub AcceptLoop()
            Try
                Do
                    Dim c = _listener.AcceptTcpClient()
                    SyncLock _clients : _clients.Add(c) : End SyncLock
                    Dim t As New Thread(Sub()
                                            Try
                                                Dim cn As New Conn(Me, c) : cn.Run()
                                            Catch
                                            Finally
                                                SyncLock _clients : _clients.Remove(c) : End SyncLock
                                                c.Close()
                                            End Try
                                        End Sub) With {.IsBackground = True}
                    t.Start()
                Loop
            Catch
            End Try
        End Sub

        Public Sub [Stop]()
            Try : _listener.Stop() : Catch : End Try
            SyncLock _clients
                For Each c In _clients : c.Close() : Next
                _clients.Clear()
            End SyncLock
        End Sub
    End Class

    ' Little-endian reader over one TDS message.
    Friend Class R
        Public B As Byte(), P As Integer
        Sub New(b As Byte())
            Me.B = b
        End Sub
        Function U8() As Integer
            P += 1
            Return B(P - 1)
        End Function
        Function U16() As Integer
            P += 2
            Return BitConverter.ToUInt16(B, P - 2)
        End Function
        Function I32() As Integer
            P += 4
            Return BitConverter.ToInt32(B, P - 4)
        End Function
        Function U64() As ULong
            P += 8
            Return BitConverter.ToUInt64(B, P - 8)
        End Function
        Function Bytes(n As Integer) As Byte()
            Dim a(n - 1) As Byte : Array.Copy(B, P, a, 0, n) : P += n : Return a
        End Function
        Function Str(chars As Integer) As String
            Return Encoding.Unicode.GetString(Bytes(chars * 2))
        End Function
        ReadOnly Property Eof As Boolean
            Get
                Return P >= B.Length
            End Get
        End Property
    End Class

    ' Token stream writer.
    Friend Class W
        Public ReadOnly M As New IO.MemoryStream
        Public ReadOnly B As New IO.BinaryWriter(M)
        Public LastDone As Long = -1
        Sub U8(v As Integer)
            B.Write(CByte(v And 255))
        End Sub
        Sub U16(v As Integer)
            B.Write(CUShort(v And &HFFFF))
        End Sub
        Sub BVar(s As String)
            U8(s.Length)
            B.Write(Encoding.Unicode.GetBytes(s))
        End Sub
        Sub UsVar(s As String)
            U16(s.Length)
            B.Write(Encoding.Unicode.GetBytes(s))
        End Sub
        ' A token with a USHORT length in front of its body.
        Sub Tok(token As Integer, body As Action(Of W))
            Dim x As New W : body(x)
            U8(token) : U16(CInt(x.M.Length)) : B.Write(x.M.ToArray())
        End Sub
        Sub EnvStr(type As Integer, nv As String, ov As String)
            Tok(&HE3, Sub(x)
                          x.U8(type) : x.BVar(nv) : x.BVar(ov)
                      End Sub)
        End Sub
        Sub EnvBin(type As Integer, nv As Byte(), ov As Byte())
            Tok(&HE3, Sub(x)
                          x.U8(type) : x.U8(nv.Length) : x.B.Write(nv) : x.U8(ov.Length) : x.B.Write(ov)
                      End Sub)
        End Sub
        Sub Err(number As Integer, msg As String, Optional cls As Integer = 16)
            Tok(&HAA, Sub(x)
                          x.B.Write(number) : x.U8(1) : x.U8(cls) : x.UsVar(msg) : x.BVar("SQLSTANDIN") : x.BVar("") : x.B.Write(1)
                      End Sub)
        End Sub
        Sub Done(status As Integer, cmd As Integer, count As Long, Optional token As Integer = &HFD)
            U8(token) : LastDone = M.Position : U16(status) : U16(cmd) : B.Write(count)
        End Sub
        ' Clears DONE_MORE on the last DONE written.
        Sub Final()
            If LastDone < 0 Then Done(0, 0, 0) : Return
            Dim buf = M.GetBuffer()
            buf(CInt(LastDone)) = CByte(buf(CInt(LastDone)) And &HFE)
        End Sub
    End Class

    Friend Class Conn
        Private ReadOnly Srv As Server, St As NetworkStream
        Private PacketSize As Integer = 4096, LoggedIn As Boolean, Mars As Boolean
        Private Eng As Engine, LoginDb As String
        Private ReadOnly Bufs As New Dictionary(Of Integer, IO.MemoryStream), MsgType As New Dictionary(Of Integer, Integer), MsgReset As New Dictionary(Of Integer, Boolean)
        Private ReadOnly Recv As New Dictionary(Of Integer, UInteger), Seq As New Dictionary(Of Integer, UInteger)

        Sub New(s As Server, c As TcpClient)
            Srv = s : St = c.GetStream() : c.NoDelay = True
        End Sub

        Private Function ReadN(n As Integer) As Byte()
            Dim b(n - 1) As Byte, got = 0
            While got < n
                Dim k = St.Read(b, got, n - got)
                If k <= 0 Then Throw New IO.EndOfStreamException()
                got += k
            End While
            Return b
        End Function

        Sub Run()
            Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
            Try
                Do
                    Dim h = ReadN(1)
                    If h(0) = &H53 AndAlso LoggedIn Then  ' SMP (MARS) header
                        Dim hd = ReadN(15), flags = hd(0), sid = BitConverter.ToUInt16(hd, 1), len = BitConverter.ToInt32(hd, 3)
                        Select Case flags
                            Case 1 : Recv(sid) = 1 : Seq(sid) = 0
                            Case 4 : Recv.Remove(sid) : Seq.Remove(sid)
                            Case 8
                                Recv(sid) += 1UI
                                Dim p = ReadN(len - 16), pos = 0
                                Dim complete = False
                                While pos < p.Length
                                    Dim pl = p(pos + 2) * 256 + p(pos + 3)
                                    Dim one(pl - 1) As Byte : Array.Copy(p, pos, one, 0, pl) : pos += pl
                                    complete = Packet(sid, one)
                                End While
                                If Not complete Then SendSmp(sid, 2, Nothing)
                        End Select
                    Else
                        Dim hd = ReadN(7), pl = hd(1) * 256 + hd(2)
                        Dim one(pl - 1) As Byte : one(0) = h(0) : Array.Copy(hd, 0, one, 1, 7)
                        Array.Copy(ReadN(pl - 8), 0, one, 8, pl - 8)
                        Packet(-1, one)
                    End If
                Loop
            Catch ex As IO.EndOfStreamException
            Catch ex As IO.IOException
            Catch ex As ObjectDisposedException
            Finally
                If Eng IsNot Nothing Then Eng.Dispose()
            End Try
        End Sub

        ' Collects packets into a message; returns True when the message was complete and handled.
        Private Function Packet(sid As Integer, p As Byte()) As Boolean
            If Not Bufs.ContainsKey(sid) Then
                Bufs(sid) = New IO.MemoryStream : MsgType(sid) = p(0) : MsgReset(sid) = (p(1) And 8) <> 0
            End If
            Bufs(sid).Write(p, 8, p.Length - 8)
            If (p(1) And 1) = 0 Then Return False
            Dim msg = Bufs(sid).ToArray() : Bufs.Remove(sid)
            Dim w As New W
            Try
                Handle(MsgType(sid), msg, MsgReset(sid), w)
            Catch ex As Exception
                w.Err(50000, "Stand-in internal error: " & ex.Message) : w.Done(2, 0, 0)
            End Try
            If w.M.Length > 0 Then Send(sid, w.M.ToArray())
            Return True
        End Function

        Private Sub Handle(type As Integer, msg As Byte(), reset As Boolean, w As W)
            Select Case type
                Case &H12 : PreLogin(msg, w)
                Case &H10 : Login(msg, w)
                ' An ATTENTION message gets an immediate DONE with the attention-acknowledge bit
                ' 0x20. Every earlier request on this connection has already been handled in full
                ' before the next read, so nothing is cancelled, unlike SQL Server, which stops
                ' the running batch.
                Case 6 : w.Done(&H20, 0, 0)
                Case 1, 3, 14
                    If Not LoggedIn Then Throw New InvalidOperationException("not logged in")
                    If reset Then Eng.Reset(LoginDb)
                    Dim r As New R(msg)
                    r.P = r.I32()   ' skip ALL_HEADERS
                    If type = 1 Then
                        Eng.Batch(r.Str((msg.Length - r.P) \ 2), Nothing, w, False)
                    ElseIf type = 3 Then
                        Rpc(r, w)
                    Else
                        Eng.TranRequest(r, w)
                    End If
                Case Else
                    w.Err(50000, "Unsupported TDS message type " & type) : w.Done(2, 0, 0)
            End Select
        End Sub

        ''' <summary>
        ''' Answers ENCRYPTION with 2 (not supported), so the client sends LOGIN7 in the clear and
        ''' no TLS handshake follows. SQL Server supports encryption and encrypts at least the login
        ''' packet when the client can.
        ''' </summary>
        Private Sub PreLogin(msg As Byte(), w As W)
            Dim i = 0
            While msg(i) <> &HFF
                If msg(i) = 4 Then Mars = msg(msg(i + 1) * 256 + msg(i + 2)) = 1
                i += 5
            End While
            ' options: VERSION, ENCRYPTION (2 = not supported), INSTOPT, MARS
            Dim opts = {New Byte() {0, 11, 0, 0, 0, 0, 0}, New Byte() {1, 2}, New Byte() {2, 0}, New Byte() {4, CByte(If(Mars, 1, 0))}}
            Dim off = opts.Length * 5 + 1
            For Each o In opts
                w.U8(o(0)) : w.U8(off >> 8) : w.U8(off) : w.U8(0) : w.U8(o.Length - 1) : off += o.Length - 1
            Next
            w.U8(&HFF)
            For Each o In opts : w.B.Write(o, 1, o.Length - 1) : Next
        End Sub

        Private Sub Login(msg As Byte(), w As W)
            Dim f = Function(off As Integer) As String
                        Dim o = BitConverter.ToUInt16(msg, off), l = BitConverter.ToUInt16(msg, off + 2)
                        Return Encoding.Unicode.GetString(msg, o, l * 2)
                    End Function
            PacketSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(msg, 8)))
            Dim user = f(40), db = f(68)
            Dim po = BitConverter.ToUInt16(msg, 44), pl = BitConverter.ToUInt16(msg, 46)
            Dim pb(pl * 2 - 1) As Byte
            For i = 0 To pb.Length - 1
                Dim b = msg(po + i) Xor &HA5 : pb(i) = CByte(((b << 4) Or (b >> 4)) And 255)
            Next
            Dim pwd = Encoding.Unicode.GetString(pb)
            If db = "" Then db = "master"
            ' Only the one configured login name and password are accepted. Integrated (SSPI)
            ' authentication is not handled, and of the LOGIN7 fields only packet size, user,
            ' password and database are read.
            If user <> Srv.User OrElse pwd <> Srv.Password Then
                w.Err(18456, "Login failed for user '" & user & "'.", 14) : w.Done(2, 0, 0) : Return
            End If
            Dim e As New Engine(Srv.DataDir)
            If Not e.Use(db) Then
                e.Dispose()
                w.Err(4060, "Cannot open database """ & db & """ requested by the login. The login failed.", 11)
                w.Err(18456, "Login failed for user '" & user & "'.", 14) : w.Done(2, 0, 0) : Return
            End If
            Eng = e : LoginDb = e.DbName : LoggedIn = True
            w.EnvStr(1, e.DbName, "master")
            w.EnvBin(7, Engine.Collation, New Byte() {})
            w.EnvStr(4, PacketSize.ToString(), "4096")
            w.Tok(&HAD, Sub(x)
                            x.U8(1) : x.B.Write(New Byte() {&H74, 0, 0, 4}) : x.BVar("Microsoft SQL Server") : x.B.Write(New Byte() {11, 0, 0, 0})
                        End Sub)
            w.Done(0, 0, 0)
        End Sub

        Private Sub Rpc(r As R, w As W)
            Dim nl = r.U16(), proc As String
            ' A numeric procedure id is recognised only when it is 10, the id of sp_executesql.
            ' Every other id becomes "?" and is refused below.
            If nl = &HFFFF Then proc = If(r.U16() = 10, "sp_executesql", "?") Else proc = r.Str(nl)
            r.U16()
            Dim prm As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase), pos As New List(Of Object)
            While Not r.Eof
                Dim name = r.Str(r.U8()) : r.U8()
                Dim v = ReadValue(r)
                If name <> "" AndAlso pos.Count >= 2 Then prm(name.TrimStart("@"c)) = v Else pos.Add(v)
            End While
            ' Only sp_executesql is executed. Any other procedure, including user stored
            ' procedures and sp_prepare or sp_execute, fails with error 2812, while SQL Server
            ' would run it.
            If Not proc.ToLowerInvariant().EndsWith("sp_executesql") OrElse pos.Count = 0 Then
                w.Err(2812, "Could not find stored procedure '" & proc & "'.") : w.Done(2, 0, 0, &HFE) : Return
            End If
            Eng.Batch(CStr(pos(0)), prm, w, True)
        End Sub

        Private Shared Function Plp(r As R) As Byte()
            If r.U64() = ULong.MaxValue Then Return Nothing
            Dim m As New IO.MemoryStream
            Do
                Dim n = r.I32()
                If n = 0 Then Exit Do
                m.Write(r.Bytes(n), 0, n)
            Loop
            Return m.ToArray()
        End Function

        Friend Shared Function TdsDate(b As Byte(), o As Integer) As DateTime
            Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(b, o)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, o + 4) * 10 / 3.0))
        End Function

        ' Reads TYPE_INFO and the value of one RPC parameter.
        Private Shared Function ReadValue(r As R) As Object
            Dim t = r.U8()
            Select Case t
                Case &H30, &H32 : Return r.U8()
                Case &H34 : Return CInt(BitConverter.ToInt16(r.Bytes(2), 0))
                Case &H38 : Return r.I32()
                Case &H7F : Return BitConverter.ToInt64(r.Bytes(8), 0)
                Case &H3E : Return BitConverter.ToDouble(r.Bytes(8), 0)
                Case &H3B : Return CDbl(BitConverter.ToSingle(r.Bytes(4), 0))
                Case &H3D : Return TdsDate(r.Bytes(8), 0)
                Case &H26, &H6D, &H68, &H6F, &H6E, &H24
                    r.U8()
                    Dim n = r.U8()
                    If n = 0 Then Return DBNull.Value
                    Dim b = r.Bytes(n)
                    Select Case t
                        Case &H26 : Return If(n = 1, CLng(b(0)), If(n = 2, BitConverter.ToInt16(b, 0), If(n = 4, BitConverter.ToInt32(b, 0), BitConverter.ToInt64(b, 0))))
                        Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
                        Case &H68 : Return CInt(b(0))
                        Case &H6F
                            If n = 8 Then Return TdsDate(b, 0)
                            Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                        Case &H6E : Return If(n = 4, BitConverter.ToInt32(b, 0), (CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)) / 10000.0
                        Case Else : Return New Guid(b).ToString()
                    End Select
                Case &H6A, &H6C
                    r.U8() : r.U8()
                    Dim sc = r.U8(), n = r.U8()
                    If n = 0 Then Return DBNull.Value
                    Dim b = r.Bytes(n), m(15) As Byte
                    Array.Copy(b, 1, m, 0, Math.Min(12, n - 1))
                    ' Decimal and numeric parameters come back as Double, so digits beyond Double
                    ' precision are lost, unlike SQL Server, which keeps the exact decimal value.
                    ' Money values are divided into a Double in the same way above.
                    Return CDbl(New Decimal(BitConverter.ToInt32(m, 0), BitConverter.ToInt32(m, 4), BitConverter.ToInt32(m, 8), b(0) = 0, CByte(sc)))
                Case &HE7, &HA7, &HEF, &HAF, &HA5, &HAD
                    Dim ml = r.U16(), chr = t <> &HA5 AndAlso t <> &HAD
                    If chr Then r.Bytes(5)
                    Dim data As Byte()
                    If ml = &HFFFF Then
                        data = Plp(r)
                    Else
                        Dim n = r.U16() : data = If(n = &HFFFF, Nothing, r.Bytes(n))
                    End If
                    If data Is Nothing Then Return DBNull.Value
                    If Not chr Then Return data
                    Return If(t = &HE7 OrElse t = &HEF, Encoding.Unicode.GetString(data), Engine.Ansi.GetString(data))
                Case &H23, &H63, &H22
                    r.I32()
                    If t <> &H22 Then r.Bytes(5)
                    Dim n = r.I32()
                    If n < 0 Then Return DBNull.Value
                    Dim data = r.Bytes(n)
                    Return If(t = &H22, CObj(data), If(t = &H63, Encoding.Unicode.GetString(data), Engine.Ansi.GetString(data)))
            End Select
            ' Any parameter type not listed here throws, and Packet turns the exception into error
            ' 50000. SQL Server also accepts date, time, datetime2, datetimeoffset, XML and
            ' table-valued parameters.
            Throw New NotSupportedException("parameter type 0x" & t.ToString("X2"))
        End Function

        ' Sends a reply message split into TDS packets (wrapped in SMP DATA when sid >= 0).
        Private Sub Send(sid As Integer, payload As Byte())
            Dim max = PacketSize - 8, pos = 0, id = 1
            Do
                Dim n = Math.Min(max, payload.Length - pos), last = pos + n >= payload.Length
                Dim p(n + 7) As Byte
                p(0) = 4 : p(1) = CByte(If(last, 1, 0)) : p(2) = CByte((n + 8) >> 8) : p(3) = CByte((n + 8) And 255) : p(6) = CByte(id)
                Array.Copy(payload, pos, p, 8, n)
                If sid >= 0 Then SendSmp(sid, 8, p) Else St.Write(p, 0, p.Length)
                pos += n : id = (id + 1) And 255
                If last Then Exit Do
            Loop
            St.Flush()
        End Sub

        Private Sub SendSmp(sid As Integer, flags As Integer, data As Byte())
            If Not Recv.ContainsKey(sid) Then Return
            Dim n = If(data Is Nothing, 0, data.Length), h(15) As Byte
            h(0) = &H53 : h(1) = CByte(flags)
            BitConverter.GetBytes(CUShort(sid)).CopyTo(h, 2)
            BitConverter.GetBytes(16 + n).CopyTo(h, 4)
            BitConverter.GetBytes(Seq(sid)).CopyTo(h, 8)
            BitConverter.GetBytes(Recv(sid) + 4UI).CopyTo(h, 12)
            If flags = 8 Then Seq(sid) += 1UI
            St.Write(h, 0, 16)
            If n > 0 Then St.Write(data, 0, n)
            St.Flush()
        End Sub
    End Class

    Module Program
        Sub Main(args As String())
            Dim port = 1433, data = "data", user = "sa", pwd = ""
            For i = 0 To args.Length - 2
                Select Case args(i).ToLowerInvariant()
                    Case "--port" : port = CInt(args(i + 1))
                    Case "--data" : data = args(i + 1)
                    Case "--user" : user = args(i + 1)
                    Case "--password" : pwd = args(i + 1)
                End Select
            Next
            Dim s = Server.Start(port, data, user, pwd)
            Console.WriteLine("SQL Server stand-in listening on 127.0.0.1," & s.Port & " (data folder " & s.DataDir & ")")
            Thread.Sleep(Timeout.Infinite)
        End Sub
    End Module
End Namespace
