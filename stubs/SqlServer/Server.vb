' Stand-in for Microsoft SQL Server: listens on 127.0.0.1:1433, logs clients in (PRELOGIN, LOGIN7) and
' hands each request (SQL batch, RPC, transaction request, attention) to a Session that runs it on PostgreSQL.

Public Module Server

    Public PgConnString As String
    Public PgDumpPath As String = "pg_dump"
    Public PgHost As String
    Public PgPort As String
    Public LoginUser As String
    Public LoginPassword As String
    Private spidCounter As Integer = 50

    Public Sub Main(ByVal args() As String)
        Dim port As Integer = CInt(If(Environment.GetEnvironmentVariable("TDS_PORT"), "1433"))
        PgPort = If(Environment.GetEnvironmentVariable("TDS_PG_PORT"), "54330")
        PgHost = If(Environment.GetEnvironmentVariable("TDS_PG_HOST"), "127.0.0.1")
        PgDumpPath = If(Environment.GetEnvironmentVariable("TDS_PG_DUMP"), "pg_dump")
        LoginUser = Environment.GetEnvironmentVariable("SQL_LOGIN")
        LoginPassword = Environment.GetEnvironmentVariable("SQL_PASSWORD")
        Dim baseConn As String = "Host=" & PgHost & ";Port=" & PgPort & ";Username=postgres;Pooling=true;Maximum Pool Size=200;Command Timeout=0;Include Error Detail=true;Timezone=" & LocalZone()
        Catalog.Setup(baseConn)
        PgConnString = baseConn & ";Database=tds"
        ' Binds to the loopback address only, so clients on other machines cannot connect, unlike
        ' a SQL Server instance listening on TCP.
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & port & " (PostgreSQL " & PgHost & ":" & PgPort & ")")
        While True
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim spid As Integer = Interlocked.Increment(spidCounter)
            Dim th As New Thread(Sub() Call New TdsConn(client, spid).Run())
            th.IsBackground = True
            th.Start()
        End While
    End Sub

    Private Function LocalZone() As String
        Try
            Dim id As String = TimeZoneInfo.Local.Id
            If id.Contains("/") OrElse id = "UTC" Then Return id
        Catch
        End Try
        Return "UTC"
    End Function

End Module

Public Class TdsConn
    Private client As TcpClient
    Private ns As NetworkStream
    Private spid As Integer
    Private packetSize As Integer = 4096
    Private sess As Session
    Private packetId As Integer

    Public Sub New(ByVal c As TcpClient, ByVal id As Integer)
        client = c
        spid = id
        client.NoDelay = True
        ns = client.GetStream()
    End Sub

    Public Sub Run()
        Try
            While True
                Dim type As Integer, status As Integer
                Dim data() As Byte = ReadMessage(type, status)
                If data Is Nothing Then Exit While
                If Not Handle(type, status, data) Then Exit While
            End While
        Catch ex As IOException
        Catch ex As Exception
            Console.Error.WriteLine("connection " & spid & ": " & ex.ToString())
        Finally
            If sess IsNot Nothing Then sess.Close()
            client.Close()
        End Try
    End Sub

    Private Function ReadFull(ByVal buf() As Byte, ByVal n As Integer) As Boolean
        Dim got As Integer = 0
        While got < n
            Dim r As Integer = ns.Read(buf, got, n - got)
            If r <= 0 Then Return False
            got += r
        End While
        Return True
    End Function

    ' one request: packets up to the one with the EOM bit
    Private Function ReadMessage(ByRef type As Integer, ByRef status As Integer) As Byte()
        Dim ms As New MemoryStream
        Dim hdr(7) As Byte
        Dim first As Boolean = True
        Do
            If Not ReadFull(hdr, 8) Then Return Nothing
            If first Then
                type = hdr(0) : status = hdr(1) : first = False
            End If
            Dim len As Integer = (CInt(hdr(2)) << 8) Or hdr(3)
            Dim body(len - 9) As Byte
            If len > 8 AndAlso Not ReadFull(body, len - 8) Then Return Nothing
            ms.Write(body, 0, len - 8)
            If (hdr(1) And 1) <> 0 Then Exit Do
        Loop
        Return ms.ToArray()
    End Function

    Private Sub Send(ByVal w As TdsWriter, Optional ByVal type As Integer = 4)
        Dim data() As Byte = w.Buf.ToArray()
        Dim max As Integer = packetSize - 8
        Dim off As Integer = 0
        Do
            Dim n As Integer = Math.Min(max, data.Length - off)
            Dim last As Boolean = off + n >= data.Length
            Dim pk(n + 7) As Byte
            pk(0) = CByte(type) : pk(1) = CByte(If(last, 1, 0))
            pk(2) = CByte((n + 8) >> 8) : pk(3) = CByte((n + 8) And &HFF)
            pk(4) = CByte(spid >> 8) : pk(5) = CByte(spid And &HFF)
            packetId = (packetId + 1) And &HFF
            pk(6) = CByte(packetId) : pk(7) = 0
            Array.Copy(data, off, pk, 8, n)
            ns.Write(pk, 0, pk.Length)
            off += n
            If last Then Exit Do
        Loop
    End Sub

    Private Function Handle(ByVal type As Integer, ByVal status As Integer, ByVal data() As Byte) As Boolean
        Select Case type
            Case &H12
                PreLogin()
                Return True
            Case &H10
                Return Login(data)
        End Select
        If sess Is Nothing Then Return False
        Dim w As New TdsWriter
        sess.W = w
        If (status And &H18) <> 0 Then
            sess.Reset()
            w.EnvChange(18, "", "")
        End If
        Select Case type
            Case 1
                Dim start As Integer = SkipHeaders(data)
                Dim text As String = Encoding.Unicode.GetString(data, start, data.Length - start)
                sess.RunBatch(text)
                w.FinishBatch()
            Case 3
                RunRpc(data, w)
            Case 14
                RunTransMgr(data, w)
            Case 6
                ' Attention is answered with DONE carrying the attention-acknowledge bit. Each
                ' request is handled to the end before the next message is read, so no batch that
                ' is still running gets cancelled, as real SQL Server would cancel it.
                w.Done(&HFD, &H20, 0, 0)
            Case Else
                w.Message(True, 8009, 1, 16, "Unsupported TDS message type " & type & ".", "", 0)
                w.Done(&HFD, 2, 0, 0)
        End Select
        Send(w)
        Return True
    End Function

    Private Shared Function SkipHeaders(ByVal data() As Byte) As Integer
        If data.Length < 4 Then Return 0
        Dim total As Integer = BitConverter.ToInt32(data, 0)
        If total < 4 OrElse total > data.Length Then Return 0
        Return total
    End Function

    Private Sub PreLogin()
        Dim w As New TdsWriter
        ' VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS
        Dim opts()() As Byte = {New Byte() {11, 0, &HC, &H38, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim off As Integer = opts.Length * 5 + 1
        For k As Integer = 0 To opts.Length - 1
            w.U8(k) : w.U8(off >> 8) : w.U8(off And &HFF) : w.U8(opts(k).Length >> 8) : w.U8(opts(k).Length And &HFF)
            off += opts(k).Length
        Next
        w.U8(&HFF)
        For Each o In opts
            w.Bytes(o)
        Next
        Send(w)
    End Sub

    Private Shared Function LoginStr(ByVal d() As Byte, ByVal at As Integer) As String
        Dim off As Integer = BitConverter.ToUInt16(d, at)
        Dim len As Integer = BitConverter.ToUInt16(d, at + 2)
        If len = 0 OrElse off + len * 2 > d.Length Then Return ""
        Return Encoding.Unicode.GetString(d, off, len * 2)
    End Function

    Private Function Login(ByVal d() As Byte) As Boolean
        Dim reqSize As Integer = BitConverter.ToInt32(d, 8)
        Dim flags3 As Integer = d(27)
        Dim host As String = LoginStr(d, 36)
        Dim user As String = LoginStr(d, 40)
        Dim pwOff As Integer = BitConverter.ToUInt16(d, 44), pwLen As Integer = BitConverter.ToUInt16(d, 46)
        Dim pw(pwLen * 2 - 1) As Byte
        For k As Integer = 0 To pwLen * 2 - 1
            Dim x As Integer = d(pwOff + k) Xor &HA5
            pw(k) = CByte(((x << 4) Or (x >> 4)) And &HFF)
        Next
        Dim password As String = Encoding.Unicode.GetString(pw)
        Dim app As String = LoginStr(d, 48)
        Dim db As String = LoginStr(d, 68)
        Dim w As New TdsWriter
        ' When SQL_LOGIN is unset, any user name and password is accepted, whereas real SQL Server
        ' authenticates every login.
        If LoginUser IsNot Nothing AndAlso (Not String.Equals(user, LoginUser, StringComparison.OrdinalIgnoreCase) OrElse password <> If(LoginPassword, "")) Then
            w.Message(True, 18456, 1, 14, "Login failed for user '" & user & "'.", "", 1)
            w.Done(&HFD, 2, 0, 0)
            Send(w)
            Return False
        End If
        If reqSize >= 512 AndAlso reqSize <= 32767 Then packetSize = reqSize
        Try
            sess = New Session(spid, user, host, app)
            sess.W = w
            If db = "" Then db = "master"
            If Not sess.UseDb(db, True) Then
                w.Message(True, 4060, 1, 11, "Cannot open database """ & db & """ requested by the login. The login failed.", "", 1)
                w.Message(True, 18456, 1, 14, "Login failed for user '" & user & "'.", "", 1)
                w.Done(&HFD, 2, 0, 0)
                Send(w)
                Return False
            End If
        Catch ex As Exception
            Console.Error.WriteLine("login: " & ex.Message)
            w = New TdsWriter
            w.Message(True, 18456, 1, 14, "Login failed for user '" & user & "'. " & ex.Message, "", 1)
            w.Done(&HFD, 2, 0, 0)
            Send(w)
            Return False
        End Try
        w.EnvChange(2, "us_english", "")
        w.Message(False, 5703, 1, 0, "Changed language setting to us_english.", "", 1)
        w.EnvChangeBytes(7, TdsWriter.Collation, New Byte() {})
        w.LoginAck()
        ' Sends a FEATUREEXTACK holding only its terminator, so every feature the client requested
        ' is refused. Real SQL Server acknowledges the features it supports.
        If (flags3 And &H10) <> 0 Then
            w.U8(&HAE) : w.U8(&HFF)
        End If
        w.EnvChange(4, packetSize.ToString(), packetSize.ToString())
        w.Done(&HFD, 0, 0, 0)
        Send(w)
        Return True
    End Function

    Private Sub RunRpc(ByVal data() As Byte, ByVal w As TdsWriter)
        Dim r As New TdsReader(data, SkipHeaders(data))
        Dim nameLen As Integer = r.U16()
        Dim procName As String
        If nameLen = &HFFFF Then
            Dim id As Integer = r.U16()
            ' Only procedure id 10 (sp_executesql) gets a name. Real SQL Server also maps the
            ' other well-known ids, such as sp_prepare and sp_execute, which here become "#" and
            ' the number.
            procName = If(id = 10, "sp_executesql", "#" & id)
        Else
            procName = r.UStr(nameLen)
        End If
        r.U16()
        Dim args As New List(Of RpcArg)
        Try
            While Not r.AtEnd
                Dim b As Integer = r.U8()
                If b = &H80 OrElse b = &HFF Then Exit While
                r.Pos -= 1
                Dim a As New RpcArg
                a.Name = r.UStr(r.U8())
                Dim st As Integer = r.U8()
                a.IsByRef = (st And 1) <> 0
                a.IsDefault = (st And 2) <> 0
                a.Value = r.ReadTypedValue(a.Type)
                args.Add(a)
            End While
        Catch ex As TsqlError
            w.Message(True, ex.Number, 1, 16, ex.Message, "", 0)
            w.Done(&HFE, 2, 0, 0)
            Return
        End Try
        sess.RunRpc(procName, args)
    End Sub

    Private Sub RunTransMgr(ByVal data() As Byte, ByVal w As TdsWriter)
        Dim r As New TdsReader(data, SkipHeaders(data))
        Dim req As Integer = r.U16()
        Try
            Select Case req
                Case 5 : sess.BeginTran()
                Case 7 : sess.CommitTran(True)
                Case 8 : sess.RollbackTran()
                ' The save-transaction request is acknowledged but ignored, so no savepoint is
                ' made, unlike real SQL Server.
                Case 9
                Case Else
                    Throw New TsqlError(8009, "Unsupported transaction manager request " & req & ".")
            End Select
            w.Done(&HFD, 0, 0, 0)
        Catch ex As TsqlError
            w.Message(True, ex.Number, 1, ex.Severity, ex.Message, "", 1)
            w.Done(&HFD, 2, 0, 0)
        Catch ex As PostgresException
            w.Message(True, 3930, 1, 16, ex.MessageText, "", 1)
            w.Done(&HFD, 2, 0, 0)
        End Try
    End Sub

End Class

Public Class RpcArg
    Public Name As String
    Public Value As Object
    Public Type As SqlType
    Public IsByRef As Boolean
    Public IsDefault As Boolean
    Public VarName As String        ' EXEC ... @v OUTPUT: the caller's variable
    Public OutValue As Object
    Public OutType As SqlType
End Class
