' Stand-in for Microsoft SQL Server (not the real server).
' The TDS wire format (MS-TDS, version 7.4) as far as the stand-in needs it: packets, the tokens it
' sends (LOGINACK, ENVCHANGE, INFO/ERROR, COLMETADATA, ROW, DONE*, RETURNSTATUS) and the typed values
' a client sends as RPC parameters.
Imports System.IO
Imports System.Numerics
Imports System.Text

''' <summary>
''' TdsChannel joins a client's packets into one message, TdsReader reads it, and for RPC calls
''' TdsValues decodes it parameter by parameter. Replies are built as tokens in a TdsWriter and
''' split back into packets by TdsChannel.WriteMessage.
''' </summary>
Public Module TdsConst
    ' packet types
    Public Const PktSqlBatch As Byte = 1
    Public Const PktRpc As Byte = 3
    Public Const PktReply As Byte = 4
    Public Const PktAttention As Byte = 6
    Public Const PktTransMgr As Byte = 14
    Public Const PktLogin7 As Byte = 16
    Public Const PktSspi As Byte = 17
    Public Const PktPreLogin As Byte = 18
    ' packet status bits
    Public Const StatusEom As Byte = 1
    Public Const StatusIgnore As Byte = 2
    Public Const StatusResetConnection As Byte = 8
    Public Const StatusResetConnectionSkipTran As Byte = 16
    ' DONE status bits
    Public Const DoneFinal As UShort = 0
    Public Const DoneMore As UShort = 1
    Public Const DoneError As UShort = 2
    Public Const DoneCount As UShort = 16
    Public Const DoneAttn As UShort = 32
    ' DONE CurCmd values
    Public Const CmdNone As UShort = 0
    Public Const CmdSelect As UShort = &HC1
    Public Const CmdInsert As UShort = &HC3
    Public Const CmdDelete As UShort = &HC4
    Public Const CmdUpdate As UShort = &HC5
    ' tokens
    Public Const TokDone As Byte = &HFD
    Public Const TokDoneProc As Byte = &HFE
    Public Const TokDoneInProc As Byte = &HFF
    ' data types
    Public Const TNull As Byte = &H1F
    Public Const TImage As Byte = &H22
    Public Const TText As Byte = &H23
    Public Const TGuid As Byte = &H24
    Public Const TVarBinary As Byte = &H25
    Public Const TIntN As Byte = &H26
    Public Const TVarChar As Byte = &H27
    Public Const TDateN As Byte = &H28
    Public Const TTimeN As Byte = &H29
    Public Const TDateTime2N As Byte = &H2A
    Public Const TDateTimeOffsetN As Byte = &H2B
    Public Const TBinary As Byte = &H2D
    Public Const TChar As Byte = &H2F
    Public Const TInt1 As Byte = &H30
    Public Const TBit As Byte = &H32
    Public Const TInt2 As Byte = &H34
    Public Const TDecimal As Byte = &H37
    Public Const TInt4 As Byte = &H38
    Public Const TDateTim4 As Byte = &H3A
    Public Const TFlt4 As Byte = &H3B
    Public Const TMoney As Byte = &H3C
    Public Const TDateTime As Byte = &H3D
    Public Const TFlt8 As Byte = &H3E
    Public Const TNumeric As Byte = &H3F
    Public Const TNText As Byte = &H63
    Public Const TBitN As Byte = &H68
    Public Const TDecimalN As Byte = &H6A
    Public Const TNumericN As Byte = &H6C
    Public Const TFltN As Byte = &H6D
    Public Const TMoneyN As Byte = &H6E
    Public Const TDateTimN As Byte = &H6F
    Public Const TMoney4 As Byte = &H7A
    Public Const TInt8 As Byte = &H7F
    Public Const TBigVarBin As Byte = &HA5
    Public Const TBigVarChar As Byte = &HA7
    Public Const TBigBinary As Byte = &HAD
    Public Const TBigChar As Byte = &HAF
    Public Const TNVarChar As Byte = &HE7
    Public Const TNChar As Byte = &HEF
    Public Const TXml As Byte = &HF1

    ''' <summary>SQL_Latin1_General_CP1_CI_AS: LCID 0x0409, case/kana/width insensitive, sort id 52.</summary>
    Public ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public ReadOnly Latin1252 As Encoding = GetCodePage1252()

    Private Function GetCodePage1252() As Encoding
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        Return Encoding.GetEncoding(1252)
    End Function
End Module

''' <summary>One TDS message (all packets up to end-of-message).</summary>
Public Class TdsMessage
    Public Type As Byte
    Public Status As Byte
    Public Data As Byte()
End Class

''' <summary>Reads messages from and writes messages to one client socket.</summary>
Public Class TdsChannel
    Private ReadOnly _stream As Stream
    Public PacketSize As Integer = 4096

    Public Sub New(stream As Stream)
        _stream = stream
    End Sub

    Private Function ReadExact(buf As Byte(), count As Integer) As Boolean
        Dim got = 0
        While got < count
            Dim n = _stream.Read(buf, got, count - got)
            If n <= 0 Then Return False
            got += n
        End While
        Return True
    End Function

    ''' <summary>The next message, or Nothing when the client closed the connection.</summary>
    Public Function ReadMessage() As TdsMessage
        Dim msg As New TdsMessage
        Dim body As New MemoryStream
        Dim header(7) As Byte
        Dim first = True
        Do
            If Not ReadExact(header, 8) Then Return Nothing
            Dim length = (CInt(header(2)) << 8) Or header(3)
            If length < 8 Then Return Nothing
            Dim payload(length - 9) As Byte
            If Not ReadExact(payload, length - 8) Then Return Nothing
            If first Then msg.Type = header(0) : msg.Status = header(1) : first = False
            body.Write(payload, 0, payload.Length)
            If (header(1) And StatusEom) <> 0 Then Exit Do
        Loop
        msg.Data = body.ToArray()
        Return msg
    End Function

    Public Sub WriteMessage(type As Byte, data As Byte())
        Dim size = Math.Max(512, Math.Min(PacketSize, 32767))
        Dim chunk = size - 8
        Dim offset = 0
        Dim packetId As Byte = 1
        Do
            Dim n = Math.Min(chunk, data.Length - offset)
            Dim last = offset + n >= data.Length
            Dim packet(n + 7) As Byte
            packet(0) = type
            packet(1) = If(last, StatusEom, CByte(0))
            packet(2) = CByte((n + 8) >> 8)
            packet(3) = CByte((n + 8) And &HFF)
            ' The SPID bytes are always zero here; SQL Server puts the session's process id in
            ' every packet it sends.
            packet(4) = 0 : packet(5) = 0
            packet(6) = packetId
            packet(7) = 0
            Buffer.BlockCopy(data, offset, packet, 8, n)
            _stream.Write(packet, 0, packet.Length)
            packetId = CByte((packetId + 1) And &HFF)
            offset += n
            If last Then Exit Do
        Loop
        _stream.Flush()
    End Sub
End Class

''' <summary>Little-endian reader over a message body.</summary>
Public Class TdsReader
    Public ReadOnly Data As Byte()
    Public Pos As Integer

    Public Sub New(data As Byte(), Optional pos As Integer = 0)
        Me.Data = data : Me.Pos = pos
    End Sub

    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Pos >= Data.Length
        End Get
    End Property

    Public Function U8() As Byte
        Dim b = Data(Pos) : Pos += 1 : Return b
    End Function
    Public Function U16() As UShort
        Dim v = BitConverter.ToUInt16(Data, Pos) : Pos += 2 : Return v
    End Function
    Public Function I32() As Integer
        Dim v = BitConverter.ToInt32(Data, Pos) : Pos += 4 : Return v
    End Function
    Public Function U32() As UInteger
        Dim v = BitConverter.ToUInt32(Data, Pos) : Pos += 4 : Return v
    End Function
    Public Function I64() As Long
        Dim v = BitConverter.ToInt64(Data, Pos) : Pos += 8 : Return v
    End Function
    Public Function U64() As ULong
        Dim v = BitConverter.ToUInt64(Data, Pos) : Pos += 8 : Return v
    End Function
    Public Function Bytes(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Buffer.BlockCopy(Data, Pos, b, 0, n) : Pos += n : Return b
    End Function
    Public Function UcsString(chars As Integer) As String
        Dim s = Encoding.Unicode.GetString(Data, Pos, chars * 2) : Pos += chars * 2 : Return s
    End Function
    Public Function BVarChar() As String
        Return UcsString(U8())
    End Function
    Public Function UsVarChar() As String
        Return UcsString(U16())
    End Function

    ''' <summary>Skips ALL_HEADERS (a transaction descriptor the stand-in does not need).</summary>
    Public Sub SkipAllHeaders()
        If Data.Length - Pos < 4 Then Return
        Dim total = BitConverter.ToInt32(Data, Pos)
        If total >= 4 AndAlso total <= Data.Length - Pos Then Pos += total
    End Sub

    ''' <summary>Reads a partially length-prefixed value (MAX types).</summary>
    Public Function Plp() As Byte()
        Dim total = U64()
        If total = ULong.MaxValue Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n = CInt(U32())
            If n = 0 Then Exit Do
            ms.Write(Data, Pos, n) : Pos += n
        Loop
        Return ms.ToArray()
    End Function
End Class

''' <summary>One RPC parameter as sent by the client.</summary>
Public Class RpcParam
    Public Name As String
    Public Value As Object          ' Long, Double, String, Byte(), DateTime, Decimal, Boolean or Nothing
    Public Type As ColumnType       ' the SQL type the client declared
    Public IsOutput As Boolean
End Class

''' <summary>Decodes TYPE_INFO + value of RPC parameters.</summary>
Public Module TdsValues
    Public Function ReadParam(r As TdsReader) As RpcParam
        Dim p As New RpcParam
        p.Name = r.BVarChar()
        Dim status = r.U8()
        ' Only the by-reference bit is read; the default-value bit (0x02), which lets SQL Server
        ' use the procedure's default, is ignored.
        p.IsOutput = (status And 1) <> 0
        Dim t = r.U8()
        Select Case t
            Case TNull : p.Type = New ColumnType(SqlKind.Int) : p.Value = Nothing
            Case TInt1 : p.Type = New ColumnType(SqlKind.TinyInt) : p.Value = CLng(r.U8())
            Case TBit : p.Type = New ColumnType(SqlKind.Bit) : p.Value = r.U8() <> 0
            Case TInt2 : p.Type = New ColumnType(SqlKind.SmallInt) : p.Value = CLng(BitConverter.ToInt16(r.Bytes(2), 0))
            Case TInt4 : p.Type = New ColumnType(SqlKind.Int) : p.Value = CLng(r.I32())
            Case TInt8 : p.Type = New ColumnType(SqlKind.BigInt) : p.Value = r.I64()
            Case TFlt4 : p.Type = New ColumnType(SqlKind.Real) : p.Value = CDbl(BitConverter.ToSingle(r.Bytes(4), 0))
            Case TFlt8 : p.Type = New ColumnType(SqlKind.Float) : p.Value = BitConverter.ToDouble(r.Bytes(8), 0)
            Case TMoney : p.Type = New ColumnType(SqlKind.Money, 0, 19, 4) : p.Value = DecodeMoney(r.Bytes(8))
            Case TMoney4 : p.Type = New ColumnType(SqlKind.SmallMoney, 0, 10, 4) : p.Value = DecodeMoney(r.Bytes(4))
            Case TDateTime : p.Type = New ColumnType(SqlKind.DateTime) : p.Value = DecodeDateTime(r.Bytes(8))
            Case TDateTim4 : p.Type = New ColumnType(SqlKind.SmallDateTime) : p.Value = DecodeDateTime(r.Bytes(4))
            Case TIntN, TBitN, TFltN, TMoneyN, TDateTimN, TGuid
                Dim maxLen = r.U8()
                Dim len = r.U8()
                Dim b = If(len = 0, Nothing, r.Bytes(len))
                Select Case t
                    Case TIntN
                        p.Type = New ColumnType(If(maxLen = 8, SqlKind.BigInt, If(maxLen = 2, SqlKind.SmallInt, If(maxLen = 1, SqlKind.TinyInt, SqlKind.Int))))
                        If b IsNot Nothing Then
                            Select Case len
                                Case 1 : p.Value = CLng(b(0))
                                Case 2 : p.Value = CLng(BitConverter.ToInt16(b, 0))
                                Case 4 : p.Value = CLng(BitConverter.ToInt32(b, 0))
                                Case Else : p.Value = BitConverter.ToInt64(b, 0)
                            End Select
                        End If
                    Case TBitN
                        p.Type = New ColumnType(SqlKind.Bit)
                        If b IsNot Nothing Then p.Value = b(0) <> 0
                    Case TFltN
                        p.Type = New ColumnType(If(maxLen = 4, SqlKind.Real, SqlKind.Float))
                        If b IsNot Nothing Then p.Value = If(len = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
                    Case TMoneyN
                        p.Type = New ColumnType(If(maxLen = 4, SqlKind.SmallMoney, SqlKind.Money), 0, 19, 4)
                        If b IsNot Nothing Then p.Value = DecodeMoney(b)
                    Case TDateTimN
                        p.Type = New ColumnType(If(maxLen = 4, SqlKind.SmallDateTime, SqlKind.DateTime))
                        If b IsNot Nothing Then p.Value = DecodeDateTime(b)
                    Case TGuid
                        p.Type = New ColumnType(SqlKind.NVarChar, 36)
                        ' A uniqueidentifier parameter becomes 36-character nvarchar text here,
                        ' while SQL Server keeps it as uniqueidentifier.
                        If b IsNot Nothing Then p.Value = New Guid(b).ToString()
                End Select
            Case TDecimalN, TNumericN, TDecimal, TNumeric
                r.U8()
                Dim prec = r.U8(), scale = r.U8()
                p.Type = New ColumnType(SqlKind.Decimal, 0, prec, scale)
                Dim len = r.U8()
                If len > 0 Then p.Value = DecodeDecimal(r.Bytes(len), scale)
            Case TDateN
                ' Date, time, datetime2 and datetimeoffset parameters all get the datetime type
                ' here, whereas SQL Server keeps each type and its precision.
                p.Type = New ColumnType(SqlKind.DateTime)
                Dim len = r.U8()
                If len > 0 Then p.Value = DecodeDate(r.Bytes(3))
            Case TTimeN, TDateTime2N, TDateTimeOffsetN
                Dim scale = r.U8()
                p.Type = New ColumnType(SqlKind.DateTime)
                Dim len = r.U8()
                If len > 0 Then
                    Dim b = r.Bytes(len)
                    Dim timeLen = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                    Dim units As Long = 0
                    For i = timeLen - 1 To 0 Step -1
                        units = (units << 8) Or b(i)
                    Next
                    Dim time = TimeSpan.FromTicks(units * CLng(Math.Pow(10, 7 - scale)))
                    If t = TTimeN Then
                        p.Value = New DateTime(1900, 1, 1).Add(time)
                    Else
                        ' For datetimeoffset the bytes hold UTC time followed by a two-byte
                        ' offset. The offset is never read, so the value here is the UTC time with
                        ' no offset kept.
                        p.Value = DecodeDate(New Byte() {b(timeLen), b(timeLen + 1), b(timeLen + 2)}).Add(time)
                    End If
                End If
            Case TBigVarChar, TBigChar, TNVarChar, TNChar, TBigVarBin, TBigBinary, TVarChar, TChar, TVarBinary, TBinary
                Dim isShort = (t = TVarChar OrElse t = TChar OrElse t = TVarBinary OrElse t = TBinary)
                Dim maxLen As Integer = If(isShort, r.U8(), r.U16())
                Dim isUnicode = (t = TNVarChar OrElse t = TNChar)
                Dim isBinary = (t = TBigVarBin OrElse t = TBigBinary OrElse t = TVarBinary OrElse t = TBinary)
                ' The five collation bytes are skipped, here and for text below. Non-Unicode text
                ' is then decoded as code page 1252 whatever collation the client sent; SQL Server
                ' uses that collation's code page.
                If Not isBinary Then r.Bytes(5)
                Dim raw As Byte()
                If maxLen = &HFFFF Then
                    raw = r.Plp()
                ElseIf isShort Then
                    Dim len = r.U8()
                    raw = If(len = &HFF, Nothing, r.Bytes(len))
                Else
                    Dim len = r.U16()
                    raw = If(len = &HFFFF, Nothing, r.Bytes(len))
                End If
                Dim lenChars = If(maxLen = &HFFFF, -1, If(isUnicode, maxLen \ 2, maxLen))
                If isBinary Then
                    p.Type = New ColumnType(If(t = TBigBinary OrElse t = TBinary, SqlKind.Binary, SqlKind.VarBinary), lenChars)
                    p.Value = raw
                Else
                    Dim kind = If(isUnicode, If(t = TNChar, SqlKind.NChar, SqlKind.NVarChar), If(t = TBigChar OrElse t = TChar, SqlKind.Char, SqlKind.VarChar))
                    p.Type = New ColumnType(kind, lenChars)
                    If raw IsNot Nothing Then p.Value = If(isUnicode, Encoding.Unicode.GetString(raw), Latin1252.GetString(raw))
                End If
            Case TText, TNText, TImage
                r.I32()
                If t <> TImage Then r.Bytes(5)
                p.Type = New ColumnType(If(t = TText, SqlKind.Text, If(t = TNText, SqlKind.NText, SqlKind.Image)), -1)
                Dim len = r.I32()
                If len >= 0 Then
                    Dim raw = r.Bytes(len)
                    p.Value = If(t = TImage, CObj(raw), If(t = TNText, Encoding.Unicode.GetString(raw), Latin1252.GetString(raw)))
                End If
            Case TXml
                If r.U8() <> 0 Then
                    r.BVarChar() : r.BVarChar() : r.UsVarChar()
                End If
                ' Xml parameters are typed ntext here, and any schema collection named above is
                ' dropped; SQL Server keeps the xml type.
                p.Type = New ColumnType(SqlKind.NText, -1)
                Dim raw = r.Plp()
                If raw IsNot Nothing Then p.Value = Encoding.Unicode.GetString(raw)
            Case Else
                ' Table-valued, sql_variant and user-defined type parameters, which SQL Server
                ' accepts, throw NotSupportedException here.
                Throw New NotSupportedException("parameter type 0x" & t.ToString("X2") & " is not supported by the stand-in")
        End Select
        Return p
    End Function

    Public Function DecodeMoney(b As Byte()) As Decimal
        Dim v As Long
        If b.Length = 4 Then
            v = BitConverter.ToInt32(b, 0)
        Else
            v = (CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)
        End If
        Return CDec(v) / 10000D
    End Function

    Public Function DecodeDateTime(b As Byte()) As DateTime
        Dim baseDate As New DateTime(1900, 1, 1)
        If b.Length = 4 Then
            Return baseDate.AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
        End If
        Dim days = BitConverter.ToInt32(b, 0)
        Dim ticks = BitConverter.ToUInt32(b, 4)
        Return baseDate.AddDays(days).AddMilliseconds(Math.Round(ticks * 10.0 / 3.0))
    End Function

    Public Function DecodeDate(b As Byte()) As DateTime
        Dim days = b(0) Or (CInt(b(1)) << 8) Or (CInt(b(2)) << 16)
        Return New DateTime(1, 1, 1).AddDays(days)
    End Function

    Public Function DecodeDecimal(b As Byte(), scale As Integer) As Decimal
        Dim mag(b.Length - 1) As Byte   ' unsigned little-endian magnitude with a zero sign byte
        Buffer.BlockCopy(b, 1, mag, 0, b.Length - 1)
        Dim value As New BigInteger(mag)
        Dim d = CDec(value)
        d /= CDec(BigInteger.Pow(10, scale))
        Return If(b(0) = 0, -d, d)
    End Function
End Module

''' <summary>Builds the token stream of one reply message.</summary>
Public Class TdsWriter
    Private ReadOnly _ms As New MemoryStream
    Private _lastDoneStatusPos As Integer = -1

    Public ReadOnly Property Length As Long
        Get
            Return _ms.Length
        End Get
    End Property

    Public Function ToArray() As Byte()
        Return _ms.ToArray()
    End Function

    Public Sub U8(v As Integer)
        _ms.WriteByte(CByte(v And &HFF))
    End Sub
    Public Sub U16(v As Integer)
        U8(v) : U8(v >> 8)
    End Sub
    Public Sub I32(v As Integer)
        _ms.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub
    Public Sub U32(v As UInteger)
        _ms.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub
    Public Sub I64(v As Long)
        _ms.Write(BitConverter.GetBytes(v), 0, 8)
    End Sub
    Public Sub Bytes(b As Byte())
        _ms.Write(b, 0, b.Length)
    End Sub
    Public Sub BVarChar(s As String)
        s = If(s, "")
        If s.Length > 255 Then s = s.Substring(0, 255)
        U8(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarChar(s As String)
        s = If(s, "")
        If s.Length > 32767 Then s = s.Substring(0, 32767)
        U16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    ''' <summary>Writes a token whose body starts with a 2-byte length.</summary>
    Private Sub LengthToken(token As Byte, body As TdsWriter)
        U8(token)
        Dim b = body.ToArray()
        U16(b.Length)
        Bytes(b)
    End Sub

    Public Sub EnvChange(type As Integer, newValue As String, oldValue As String)
        Dim body As New TdsWriter
        body.U8(type) : body.BVarChar(newValue) : body.BVarChar(oldValue)
        LengthToken(&HE3, body)
    End Sub

    Public Sub EnvChangeBinary(type As Integer, newValue As Byte(), oldValue As Byte())
        Dim body As New TdsWriter
        body.U8(type)
        body.U8(newValue.Length) : body.Bytes(newValue)
        body.U8(oldValue.Length) : body.Bytes(oldValue)
        LengthToken(&HE3, body)
    End Sub

    Public Sub Message(isError As Boolean, number As Integer, state As Integer, severity As Integer, text As String, server As String, Optional proc As String = "", Optional line As Integer = 1)
        Dim body As New TdsWriter
        body.I32(number) : body.U8(state) : body.U8(severity)
        body.UsVarChar(text) : body.BVarChar(server) : body.BVarChar(proc) : body.I32(line)
        LengthToken(If(isError, &HAA, &HAB), body)
    End Sub

    Public Sub LoginAck(progName As String)
        Dim body As New TdsWriter
        body.U8(1)
        ' This always reports TDS 7.4, whatever version the client asked for in LOGIN7; SQL Server
        ' answers with the version both sides support.
        body.U8(&H74) : body.U8(0) : body.U8(0) : body.U8(4)   ' TDS 7.4
        body.BVarChar(progName)
        body.U8(11) : body.U8(0) : body.U8(&HC) : body.U8(&H38)  ' server version 11.0.3128
        LengthToken(&HAD, body)
    End Sub

    Public Sub Done(token As Byte, status As Integer, curCmd As Integer, count As Long)
        U8(token)
        _lastDoneStatusPos = CInt(_ms.Length)
        U16(status) : U16(curCmd) : I64(count)
    End Sub

    ''' <summary>True when the last token written is a DONE (its status, command and count are 12 bytes).</summary>
    Public ReadOnly Property EndsWithDone As Boolean
        Get
            Return _lastDoneStatusPos >= 0 AndAlso _lastDoneStatusPos + 12 = _ms.Length
        End Get
    End Property

    ''' <summary>Clears the "more" bit of the last DONE written, making it the final one.</summary>
    Public Sub FinishLastDone()
        If _lastDoneStatusPos < 0 Then Return
        Dim save = _ms.Position
        _ms.Position = _lastDoneStatusPos
        Dim lo = _ms.ReadByte()
        _ms.Position = _lastDoneStatusPos
        _ms.WriteByte(CByte(lo And Not DoneMore))
        _ms.Position = save
    End Sub

    Public Sub ReturnStatus(value As Integer)
        U8(&H79) : I32(value)
    End Sub

    ' ---- result sets ----

    Public Sub ColMetadata(cols As IList(Of ResultColumn))
        U8(&H81)
        U16(cols.Count)
        For Each c In cols
            I32(0)  ' user type
            Dim flags = &H8  ' updateable: unknown
            If c.Nullable Then flags = flags Or 1
            If c.Type.IsText Then flags = flags Or 0   ' case-insensitive collation
            If c.Identity Then flags = flags Or &H10
            U16(flags)
            TypeInfo(c.Type, c.TableName)
            BVarChar(c.Name)
        Next
    End Sub

    Private Sub TypeInfo(t As ColumnType, tableName As String)
        Select Case t.Kind
            Case SqlKind.Int : U8(TIntN) : U8(4)
            Case SqlKind.BigInt : U8(TIntN) : U8(8)
            Case SqlKind.SmallInt : U8(TIntN) : U8(2)
            Case SqlKind.TinyInt : U8(TIntN) : U8(1)
            Case SqlKind.Bit : U8(TBitN) : U8(1)
            Case SqlKind.Float : U8(TFltN) : U8(8)
            Case SqlKind.Real : U8(TFltN) : U8(4)
            Case SqlKind.Money : U8(TMoneyN) : U8(8)
            Case SqlKind.SmallMoney : U8(TMoneyN) : U8(4)
            Case SqlKind.Decimal : U8(TDecimalN) : U8(DecimalSize(t.Precision)) : U8(t.Precision) : U8(t.Scale)
            Case SqlKind.DateTime : U8(TDateTimN) : U8(8)
            Case SqlKind.SmallDateTime : U8(TDateTimN) : U8(4)
            Case SqlKind.NVarChar, SqlKind.NChar
                U8(If(t.Kind = SqlKind.NChar, TNChar, TNVarChar))
                U16(If(t.Length < 0, &HFFFF, t.Length * 2)) : Bytes(Collation)
            Case SqlKind.VarChar, SqlKind.Char
                U8(If(t.Kind = SqlKind.Char, TBigChar, TBigVarChar))
                U16(If(t.Length < 0, &HFFFF, t.Length)) : Bytes(Collation)
            Case SqlKind.VarBinary, SqlKind.Binary
                U8(If(t.Kind = SqlKind.Binary, TBigBinary, TBigVarBin))
                U16(If(t.Length < 0, &HFFFF, t.Length))
            Case SqlKind.NText, SqlKind.Text, SqlKind.Image
                U8(If(t.Kind = SqlKind.NText, TNText, If(t.Kind = SqlKind.Text, TText, TImage)))
                I32(Integer.MaxValue)
                If t.Kind <> SqlKind.Image Then Bytes(Collation)
                ' A column with no table name gets the placeholder "table"; SQL Server sends the
                ' real table name.
                U8(1) : UsVarChar(If(String.IsNullOrEmpty(tableName), "table", tableName))
        End Select
    End Sub

    Private Shared Function DecimalSize(precision As Integer) As Integer
        If precision <= 9 Then Return 5
        If precision <= 19 Then Return 9
        If precision <= 28 Then Return 13
        Return 17
    End Function

    Public Sub Row(cols As IList(Of ResultColumn), values As Object())
        U8(&HD1)
        For i = 0 To cols.Count - 1
            If Not cols(i).Nullable AndAlso values(i) IsNot Nothing AndAlso IsFixed(cols(i).Type.Kind) Then
                ' a NOT NULL column of a fixed-length type: the client reads it without a length
                Dim b As New TdsWriter
                b.Value(cols(i).Type, values(i))
                Dim bytes = b.ToArray()
                _ms.Write(bytes, 1, bytes.Length - 1)
            Else
                Value(cols(i).Type, values(i))
            End If
        Next
    End Sub

    Public Shared Function IsFixed(kind As SqlKind) As Boolean
        Select Case kind
            Case SqlKind.Int, SqlKind.BigInt, SqlKind.SmallInt, SqlKind.TinyInt, SqlKind.Bit, SqlKind.Float, SqlKind.Real,
                 SqlKind.Money, SqlKind.SmallMoney, SqlKind.DateTime, SqlKind.SmallDateTime
                Return True
        End Select
        Return False
    End Function

    ''' <summary>Writes one value (already converted by ColumnType.ToClr; Nothing = NULL).</summary>
    Friend Sub Value(t As ColumnType, v As Object)
        Select Case t.Kind
            Case SqlKind.Int, SqlKind.BigInt, SqlKind.SmallInt, SqlKind.TinyInt
                If v Is Nothing Then U8(0) : Return
                Select Case t.Kind
                    Case SqlKind.Int : U8(4) : I32(CInt(v))
                    Case SqlKind.BigInt : U8(8) : I64(CLng(v))
                    Case SqlKind.SmallInt : U8(2) : U16(CShort(v))
                    Case Else : U8(1) : U8(CByte(v))
                End Select
            Case SqlKind.Bit
                If v Is Nothing Then U8(0) Else U8(1) : U8(If(CBool(v), 1, 0))
            Case SqlKind.Float
                If v Is Nothing Then U8(0) Else U8(8) : Bytes(BitConverter.GetBytes(CDbl(v)))
            Case SqlKind.Real
                If v Is Nothing Then U8(0) Else U8(4) : Bytes(BitConverter.GetBytes(CSng(v)))
            Case SqlKind.Money, SqlKind.SmallMoney
                If v Is Nothing Then U8(0) : Return
                Dim scaled = CLng(Math.Round(CDec(v) * 10000D))
                If t.Kind = SqlKind.SmallMoney Then
                    U8(4) : I32(CInt(scaled))
                Else
                    U8(8) : I32(CInt(scaled >> 32)) : U32(CUInt(scaled And &HFFFFFFFFL))
                End If
            Case SqlKind.Decimal
                If v Is Nothing Then U8(0) : Return
                Dim d = CDec(v)
                Dim mag = BigInteger.Abs(New BigInteger(Math.Round(Math.Abs(d) * CDec(BigInteger.Pow(10, Math.Min(t.Scale, 28))))))
                Dim size = DecimalSize(t.Precision)
                U8(size)
                U8(If(d < 0, 0, 1))
                Dim b = mag.ToByteArray()
                Dim outBytes(size - 2) As Byte
                Buffer.BlockCopy(b, 0, outBytes, 0, Math.Min(b.Length, outBytes.Length))
                Bytes(outBytes)
            Case SqlKind.DateTime, SqlKind.SmallDateTime
                If v Is Nothing Then U8(0) : Return
                Dim d = DateText.ToDateTimePrecision(CDate(v))
                Dim baseDate As New DateTime(1900, 1, 1)
                If t.Kind = SqlKind.SmallDateTime Then
                    Dim minutes = CInt(Math.Round(d.TimeOfDay.TotalMinutes))
                    U8(4) : U16(CInt((d.Date - baseDate).TotalDays)) : U16(minutes)
                Else
                    Dim days = CInt(Math.Floor((d.Date - baseDate).TotalDays))
                    Dim ticks = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
                    If ticks >= 25920000 Then days += 1 : ticks = 0
                    U8(8) : I32(days) : U32(CUInt(ticks))
                End If
            Case SqlKind.NVarChar, SqlKind.NChar, SqlKind.VarChar, SqlKind.Char, SqlKind.VarBinary, SqlKind.Binary
                Dim raw As Byte() = Nothing
                If v IsNot Nothing Then
                    If t.Kind = SqlKind.VarBinary OrElse t.Kind = SqlKind.Binary Then
                        raw = CType(v, Byte())
                    ElseIf t.Kind = SqlKind.NVarChar OrElse t.Kind = SqlKind.NChar Then
                        raw = Encoding.Unicode.GetBytes(CStr(v))
                    Else
                        raw = Latin1252.GetBytes(CStr(v))
                    End If
                End If
                If t.Length < 0 Then
                    If raw Is Nothing Then I64(-1) : Return
                    I64(raw.Length)
                    If raw.Length > 0 Then U32(CUInt(raw.Length)) : Bytes(raw)
                    U32(0)
                Else
                    If raw Is Nothing Then U16(&HFFFF) Else U16(raw.Length) : Bytes(raw)
                End If
            Case SqlKind.NText, SqlKind.Text, SqlKind.Image
                If v Is Nothing Then U8(0) : Return
                Dim raw As Byte() = If(t.Kind = SqlKind.Image, CType(v, Byte()), If(t.Kind = SqlKind.NText, Encoding.Unicode.GetBytes(CStr(v)), Latin1252.GetBytes(CStr(v))))
                U8(16) : Bytes(New Byte(15) {}) : Bytes(New Byte(7) {})
                I32(raw.Length) : Bytes(raw)
        End Select
    End Sub
End Class

''' <summary>A column of a result set.</summary>
Public Class ResultColumn
    Public Name As String
    Public Type As ColumnType
    Public Nullable As Boolean = True
    Public Identity As Boolean
    Public TableName As String
End Class
