' Stand-in for Microsoft SQL Server (not the real server).
' One client connection: PRELOGIN, LOGIN7 (SQL login, or Windows login by NTLM), then requests:
' SQL batches, RPC (sp_executesql by id 10 or by name, other procedures by name), transaction
' manager requests (begin/commit/rollback) and attention.
Imports System.Net.Sockets
Imports System.Text

Public Class Session
    Implements IEngineOutput

    Private ReadOnly _client As TcpClient
    Private ReadOnly _catalog As Catalog
    Private ReadOnly _chan As TdsChannel
    Private ReadOnly _engine As Engine
    Private _w As TdsWriter
    Private _inProc As Boolean
    Private _txDescriptor As Long
    Private Shared _nextDescriptor As Long
    Private ReadOnly _serverName As String
    Private _appName As String = ""

    Public Sub New(client As TcpClient, catalog As Catalog)
        _client = client
        _catalog = catalog
        _chan = New TdsChannel(client.GetStream())
        _engine = New Engine(catalog) With {.Output = Me}
        _serverName = catalog.ServerName
    End Sub

    Public Sub Run()
        Try
            If Not Handshake() Then Return
            Do
                Dim msg = _chan.ReadMessage()
                If msg Is Nothing Then Exit Do
                If (msg.Status And StatusIgnore) <> 0 Then Continue Do
                _w = New TdsWriter
                Try
                    If (msg.Status And (StatusResetConnection Or StatusResetConnectionSkipTran)) <> 0 Then
                        _engine.Reset((msg.Status And StatusResetConnectionSkipTran) <> 0)
                    End If
                    Select Case msg.Type
                        Case PktSqlBatch : SqlBatch(msg.Data)
                        Case PktRpc : Rpc(msg.Data)
                        Case PktTransMgr : TransactionRequest(msg.Data)
                        ' Requests are handled one at a time here, so an attention message is read
                        ' only after the previous reply has been sent; it gets its own DONE with
                        ' the attention bit and interrupts nothing. SQL Server, by contrast,
                        ' cancels the batch that is still running.
                        Case PktAttention : _w.Done(TokDone, DoneAttn, CmdNone, 0)
                        Case Else
                            Program.Log("unexpected packet type " & msg.Type & " from " & _appName)
                            Exit Do
                    End Select
                Catch ex As Exception
                    WriteError(AsTSql(ex))
                    _w.Done(TokDone, DoneError, CmdNone, 0)
                End Try
                _chan.WriteMessage(PktReply, _w.ToArray())
            Loop
        Catch ex As IO.IOException
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        Catch ex As Exception
            Program.Log("session error: " & ex.ToString())
        Finally
            _engine.Dispose()
            _client.Close()
        End Try
    End Sub

    ' ===================== login =====================

    Private Function Handshake() As Boolean
        Dim msg = _chan.ReadMessage()
        If msg Is Nothing Then Return False
        If msg.Type = PktPreLogin Then
            _chan.WriteMessage(PktReply, PreLoginReply())
            msg = _chan.ReadMessage()
            If msg Is Nothing Then Return False
        End If
        If msg.Type <> PktLogin7 Then Return False
        Return Login7(msg.Data)
    End Function

    Private Shared Function PreLoginReply() As Byte()
        ' options: VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS; then 0xFF
        Dim data As New List(Of Byte())
        data.Add(New Byte() {11, 0, &HC, &H38, 0, 0})
        data.Add(New Byte() {2})
        data.Add(New Byte() {0})
        data.Add(New Byte() {})
        data.Add(New Byte() {0})
        Dim headerLen = data.Count * 5 + 1
        Dim w As New IO.MemoryStream
        Dim offset = headerLen
        For i = 0 To data.Count - 1
            w.WriteByte(CByte(i))
            w.WriteByte(CByte(offset >> 8)) : w.WriteByte(CByte(offset And &HFF))
            w.WriteByte(CByte(data(i).Length >> 8)) : w.WriteByte(CByte(data(i).Length And &HFF))
            offset += data(i).Length
        Next
        w.WriteByte(&HFF)
        For Each d In data : w.Write(d, 0, d.Length) : Next
        Return w.ToArray()
    End Function

    Private Function Login7(data As Byte()) As Boolean
        Dim r As New TdsReader(data)
        Dim field = Function(offsetPos As Integer) As String
                        Dim off = BitConverter.ToUInt16(data, offsetPos)
                        Dim len = BitConverter.ToUInt16(data, offsetPos + 2)
                        If len = 0 OrElse off + len * 2 > data.Length Then Return ""
                        Return Encoding.Unicode.GetString(data, off, len * 2)
                    End Function
        Dim packetSize = BitConverter.ToInt32(data, 8)
        Dim flags2 = data(25)
        Dim integrated = (flags2 And &H80) <> 0
        Dim user = field(40)
        Dim password = DecodePassword(data, BitConverter.ToUInt16(data, 44), BitConverter.ToUInt16(data, 46))
        _appName = field(48)
        Dim database = field(68)
        Dim sspiOff = BitConverter.ToUInt16(data, 78)
        Dim sspiLen As Integer = BitConverter.ToUInt16(data, 80)
        If sspiLen = &HFFFF AndAlso data.Length >= 94 Then sspiLen = BitConverter.ToInt32(data, 90)
        If packetSize >= 512 AndAlso packetSize <= 32767 Then _chan.PacketSize = packetSize

        Dim login As LoginInfo
        If integrated Then
            Dim sspi = If(sspiLen > 0, r.Data.Skip(sspiOff).Take(sspiLen).ToArray(), Array.Empty(Of Byte)())
            Dim who = NtlmLogin(sspi)
            If who Is Nothing Then Return False
            login = _catalog.WindowsLogin(who.Item1, who.Item2)
            user = If(String.IsNullOrEmpty(who.Item1), who.Item2, who.Item1 & "\" & who.Item2)
        Else
            login = _catalog.SqlLogin(user, password)
        End If
        If login Is Nothing Then
            Program.Log("login failed for '" & user & "'")
            LoginFailed(user, Nothing)
            Return False
        End If
        If String.IsNullOrEmpty(database) Then database = login.DefaultDatabase
        _engine.Login = login
        Try
            _engine.OpenDatabase(database)
            _engine.LoginDatabase = _engine.Database
        Catch ex As Exception
            Program.Log("login of '" & user & "' could not open database '" & database & "': " & ex.Message)
            LoginFailed(user, "Cannot open database """ & database & """ requested by the login. The login failed.")
            Return False
        End Try

        Dim w As New TdsWriter
        w.EnvChange(1, _engine.Database, "master")
        w.Message(False, 5701, 2, 0, "Changed database context to '" & _engine.Database & "'.", _serverName)
        w.EnvChangeBinary(7, Collation, Array.Empty(Of Byte)())
        w.EnvChange(2, "us_english", "")
        w.Message(False, 5703, 1, 0, "Changed language setting to us_english.", _serverName)
        w.LoginAck("Microsoft SQL Server")
        w.EnvChange(4, CStr(_chan.PacketSize), CStr(_chan.PacketSize))
        w.Done(TokDone, DoneFinal, CmdNone, 0)
        _chan.WriteMessage(PktReply, w.ToArray())
        Program.Log("login '" & login.Name & "' database '" & _engine.Database & "' (" & _appName & ")")
        Return True
    End Function

    Private Sub LoginFailed(user As String, firstMessage As String)
        Dim w As New TdsWriter
        If firstMessage IsNot Nothing Then w.Message(True, 4060, 1, 11, firstMessage, _serverName)
        w.Message(True, 18456, 1, 14, "Login failed for user '" & user & "'.", _serverName)
        w.Done(TokDone, DoneError, CmdNone, 0)
        _chan.WriteMessage(PktReply, w.ToArray())
    End Sub

    Private Shared Function DecodePassword(data As Byte(), off As Integer, len As Integer) As String
        If len = 0 OrElse off + len * 2 > data.Length Then Return ""
        Dim b(len * 2 - 1) As Byte
        For i = 0 To b.Length - 1
            Dim x = data(off + i) Xor &HA5
            b(i) = CByte(((x And &HF) << 4) Or (x >> 4))
        Next
        Return Encoding.Unicode.GetString(b)
    End Function

    ''' <summary>
    ''' Windows (integrated) login by NTLM, bare or inside SPNEGO (what Mono's client sends when GSSAPI
    ''' has an NTLM mechanism, e.g. Debian's gss-ntlmssp with NTLM_USER_FILE): answers the client's
    ''' NEGOTIATE with a CHALLENGE and reads the domain and user names from its AUTHENTICATE. The
    ''' stand-in does not check the response (it knows no Windows passwords): who may log in is
    ''' decided by its own logins catalog. Returns (domain, user), or Nothing when the exchange fails.
    ''' </summary>
    Private Function NtlmLogin(negotiate As Byte()) As Tuple(Of String, String)
        Dim at = FindNtlm(negotiate)
        If at < 0 Then
            Program.Log("integrated security: the client sent no NTLM negotiate message (" & negotiate.Length & " bytes)")
            LoginFailed("", Nothing)
            Return Nothing
        End If
        Dim requested = If(negotiate.Length >= at + 16, BitConverter.ToUInt32(negotiate, at + 12), 0UI)
        Dim body = NtlmChallenge(requested)
        If at > 0 Then
            ' SPNEGO NegTokenResp: accept-incomplete, supported mech NTLM, response token = CHALLENGE
            Dim inner As New List(Of Byte)
            inner.AddRange(New Byte() {&HA0, 3, &HA, 1, 1})
            inner.AddRange(New Byte() {&HA1, 12, 6, 10, &H2B, 6, 1, 4, 1, &H82, &H37, 2, 2, 10})
            inner.AddRange(Der(&HA2, Der(4, body)))
            body = Der(&HA1, Der(&H30, inner.ToArray()))
        End If
        Dim w As New TdsWriter
        w.U8(&HED) : w.U16(body.Length) : w.Bytes(body)
        _chan.WriteMessage(PktReply, w.ToArray())

        Dim msg = _chan.ReadMessage()
        If msg Is Nothing OrElse msg.Type <> PktSspi Then Return Nothing
        Dim start = FindNtlm(msg.Data)
        If start < 0 OrElse msg.Data.Length - start < 64 OrElse BitConverter.ToInt32(msg.Data, start + 8) <> 3 Then
            LoginFailed("", Nothing)
            Return Nothing
        End If
        Dim a = msg.Data.Skip(start).ToArray()
        Dim unicode = (BitConverter.ToUInt32(a, 60) And 1UI) <> 0
        Dim str = Function(pos As Integer) As String
                      Dim len = BitConverter.ToUInt16(a, pos)
                      Dim off = BitConverter.ToInt32(a, pos + 4)
                      If len = 0 OrElse off + len > a.Length Then Return ""
                      Return If(unicode, Encoding.Unicode.GetString(a, off, len), Encoding.ASCII.GetString(a, off, len))
                  End Function
        Dim domain = str(28)
        Dim user = str(36)
        Program.Log("integrated security: NTLM user '" & domain & "\" & user & "'")
        If user = "" Then
            LoginFailed("NT AUTHORITY\ANONYMOUS LOGON", Nothing)
            Return Nothing
        End If
        Return Tuple.Create(domain, user)
    End Function

    ''' <summary>Where an NTLM message ("NTLMSSP" and a zero) starts in a security blob, or -1.</summary>
    Private Shared Function FindNtlm(b As Byte()) As Integer
        For i = 0 To b.Length - 8
            If b(i) = &H4E AndAlso Encoding.ASCII.GetString(b, i, 8) = "NTLMSSP" & ChrW(0) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>A DER element: tag, length, content.</summary>
    Private Shared Function Der(tag As Byte, content As Byte()) As Byte()
        Dim r As New List(Of Byte) From {tag}
        If content.Length < 128 Then
            r.Add(CByte(content.Length))
        ElseIf content.Length < 256 Then
            r.Add(&H81) : r.Add(CByte(content.Length))
        Else
            r.Add(&H82) : r.Add(CByte(content.Length >> 8)) : r.Add(CByte(content.Length And &HFF))
        End If
        r.AddRange(content)
        Return r.ToArray()
    End Function

    Private Function NtlmChallenge(requested As UInteger) As Byte()
        Dim target = Encoding.Unicode.GetBytes(_serverName)
        Dim info As New IO.MemoryStream
        Dim iw As New IO.BinaryWriter(info)
        iw.Write(CUShort(2)) : iw.Write(CUShort(target.Length)) : iw.Write(target)   ' NetBIOS domain
        iw.Write(CUShort(1)) : iw.Write(CUShort(target.Length)) : iw.Write(target)   ' NetBIOS computer
        iw.Write(CUShort(7)) : iw.Write(CUShort(8)) : iw.Write(DateTime.UtcNow.ToFileTimeUtc())   ' timestamp
        iw.Write(0)
        Dim infoBytes = info.ToArray()
        Dim challenge As New IO.MemoryStream
        Dim bw As New IO.BinaryWriter(challenge)
        bw.Write(Encoding.ASCII.GetBytes("NTLMSSP" & ChrW(0)))
        bw.Write(2)
        bw.Write(CUShort(target.Length)) : bw.Write(CUShort(target.Length)) : bw.Write(56)
        ' the flags the client asked for, with unicode, request target, NTLM, target type domain and target info
        bw.Write((requested And Not 2UI) Or &H810205UI)
        Dim serverChallenge(7) As Byte
        Random.Shared.NextBytes(serverChallenge)
        bw.Write(serverChallenge)
        bw.Write(0L)
        bw.Write(CUShort(infoBytes.Length)) : bw.Write(CUShort(infoBytes.Length)) : bw.Write(56 + target.Length)
        bw.Write(New Byte() {6, 1, &HB1, &H1D, 0, 0, 0, &HF})   ' version
        bw.Write(target)
        bw.Write(infoBytes)
        Return challenge.ToArray()
    End Function

    ' ===================== requests =====================

    Private Sub SqlBatch(data As Byte())
        Dim r As New TdsReader(data)
        r.SkipAllHeaders()
        Dim sql = Encoding.Unicode.GetString(data, r.Pos, data.Length - r.Pos)
        _inProc = False
        Try
            _engine.ExecuteBatch(sql, Nothing)
        Catch ex As Exception
            WriteError(AsTSql(ex))
            _w.Done(TokDone, DoneError, CmdNone, 0)
        End Try
        If _w.EndsWithDone Then _w.FinishLastDone() Else _w.Done(TokDone, DoneFinal, CmdNone, 0)
    End Sub

    ''' <summary>Any fault while running a request goes to the client as an error; the session goes on.</summary>
    Private Shared Function AsTSql(ex As Exception) As TSqlException
        If TypeOf ex Is TSqlException Then Return DirectCast(ex, TSqlException)
        Program.Log("internal error: " & ex.ToString())
        Return New TSqlException(50000, "SQL Server stand-in internal error: " & ex.Message)
    End Function

    Private Sub WriteError(ex As TSqlException)
        _w.Message(True, ex.Number, ex.State, ex.Severity, ex.Message, _serverName)
        If ex.Number <> 2627 AndAlso ex.Number <> 515 Then Program.Log("error " & ex.Number & ": " & ex.Message)
    End Sub

    Private Sub Rpc(data As Byte())
        Dim r As New TdsReader(data)
        r.SkipAllHeaders()
        Do
            Dim nameLen = r.U16()
            Dim procName As String
            If nameLen = &HFFFF Then
                Dim id = r.U16()
                ' Only procedure id 10 is mapped here. Any other id, such as the ids SQL Server
                ' defines for sp_prepare, sp_execute, sp_prepexec or the cursor procedures,
                ' becomes a name like "#12" that no procedure will match.
                procName = If(id = 10, "sp_executesql", "#" & id)
            Else
                procName = r.UcsString(nameLen)
            End If
            ' The RPC option flags are read and then dropped. SQL Server honours them, for example
            ' the flag that asks it to leave out the column metadata.
            r.U16()  ' option flags
            Dim params As New List(Of RpcParam)
            Dim ok = True
            Try
                While Not r.AtEnd AndAlso r.Data(r.Pos) <> &H80 AndAlso r.Data(r.Pos) <> &HFF AndAlso r.Data(r.Pos) <> &HFE
                    params.Add(ReadParam(r))
                End While
            Catch ex As NotSupportedException
                WriteError(New TSqlException(8016, ex.Message))
                ok = False
            Catch ex As Exception
                WriteError(AsTSql(ex))
                ok = False
            End Try
            Dim last = r.AtEnd OrElse Not ok
            If ok Then ok = RunProcedure(procName, params)
            _w.ReturnStatus(If(ok, 0, -6))
            _w.Done(TokDoneProc, If(ok, 0, DoneError) Or If(last, DoneFinal, DoneMore), CmdNone, 0)
            If last Then Exit Do
            r.U8()  ' batch separator
            If r.AtEnd Then Exit Do
        Loop
    End Sub

    Private Function RunProcedure(procName As String, params As List(Of RpcParam)) As Boolean
        _inProc = True
        Try
            If procName.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                If params.Count = 0 Then Throw New TSqlException(201, "Procedure or function 'sp_executesql' expects parameter '@statement', which was not supplied.")
                Dim sql = CStr(params(0).Value)
                ' The second parameter, the @params declaration string, is skipped without being
                ' parsed. SQL Server checks the passed parameters against that declaration.
                _engine.ExecuteBatch(sql, params.Skip(2))
            Else
                Dim named As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                Dim positional As New List(Of Object)
                For Each p In params
                    If String.IsNullOrEmpty(p.Name) Then positional.Add(p.Value) Else named(p.Name) = p.Value
                Next
                Dim name = procName
                ' Any schema or database qualifier is cut off, so "db.dbo.proc" runs the procedure
                ' "proc" in the current database. SQL Server would resolve it in the named schema
                ' and database.
                If name.Contains(".") Then name = name.Substring(name.LastIndexOf("."c) + 1)
                _engine.ExecuteProcedure(name.Trim("["c, "]"c), positional, named)
            End If
            Return True
        Catch ex As Exception
            WriteError(AsTSql(ex))
            Return False
        Finally
            _inProc = False
        End Try
    End Function

    Private Sub TransactionRequest(data As Byte())
        Dim r As New TdsReader(data)
        r.SkipAllHeaders()
        Dim type = r.U16()
        Try
            Select Case type
                Case 5   ' TM_BEGIN_XACT
                    _engine.BeginTransaction()
                    _txDescriptor = Threading.Interlocked.Increment(_nextDescriptor)
                    _w.EnvChangeBinary(8, BitConverter.GetBytes(_txDescriptor), Array.Empty(Of Byte)())
                Case 7, 8   ' TM_COMMIT_XACT, TM_ROLLBACK_XACT
                    Dim name = If(r.AtEnd, "", r.BVarChar())
                    Dim beginNew = Not r.AtEnd AndAlso (r.U8() And 1) <> 0
                    If type = 7 Then _engine.CommitTransaction() Else _engine.RollbackTransaction()
                    _w.EnvChangeBinary(If(type = 7, 9, 10), Array.Empty(Of Byte)(), BitConverter.GetBytes(_txDescriptor))
                    If beginNew Then
                        _engine.BeginTransaction()
                        _txDescriptor = Threading.Interlocked.Increment(_nextDescriptor)
                        _w.EnvChangeBinary(8, BitConverter.GetBytes(_txDescriptor), Array.Empty(Of Byte)())
                    End If
                Case 9   ' TM_SAVE_XACT: savepoints are not kept
                Case Else
                    Throw New TSqlException(8509, "Distributed transactions are not supported by the stand-in.")
            End Select
            _w.Done(TokDone, DoneFinal, CmdNone, 0)
        Catch ex As Exception
            WriteError(AsTSql(ex))
            _w.Done(TokDone, DoneError, CmdNone, 0)
        End Try
    End Sub

    ' ===================== IEngineOutput =====================

    Public Sub ResultSet(cols As List(Of ResultColumn), rows As List(Of Object())) Implements IEngineOutput.ResultSet
        ' written whole or not at all: a value that fails to encode leaves no half token in the reply
        Dim w As New TdsWriter
        w.ColMetadata(cols)
        For Each row In rows
            w.Row(cols, row)
        Next
        _w.Bytes(w.ToArray())
    End Sub

    Public Sub Done(curCmd As Integer, count As Long, hasCount As Boolean) Implements IEngineOutput.Done
        _w.Done(If(_inProc, TokDoneInProc, TokDone), DoneMore Or If(hasCount, DoneCount, 0), curCmd, If(hasCount, count, 0))
    End Sub

    Public Sub Info(number As Integer, message As String) Implements IEngineOutput.Info
        _w.Message(False, number, 1, 0, message, _serverName)
    End Sub

    Public Sub DatabaseChanged(newDb As String, oldDb As String) Implements IEngineOutput.DatabaseChanged
        _w.EnvChange(1, newDb, oldDb)
        _w.Message(False, 5701, 1, 0, "Changed database context to '" & newDb & "'.", _serverName)
    End Sub
End Class
