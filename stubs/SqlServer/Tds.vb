' SQL Server stand-in for this project: TDS framing, token writing and value decoding ([MS-TDS] 7.4).
' The SQL itself is handed on to MariaDB by Session.vb.
Imports System.IO
Imports System.Numerics
Imports System.Text

''' <summary>
''' Frames TDS messages in packets, decodes the RPC parameter types listed in TypedValue and builds
''' response tokens, covering only part of what SQL Server accepts and sends.
''' </summary>
Friend Class TdsMessage
    Public Type As Byte
    Public Status As Byte
    Public Data As Byte()
End Class

''' <summary>Reads and writes whole TDS messages (one or more packets) on a stream.</summary>
Friend Class TdsStream
    Private ReadOnly s As Stream
    Public PacketSize As Integer = 4096

    Public Sub New(stream As Stream)
        s = stream
    End Sub

    Private Function ReadExact(n As Integer) As Byte()
        Dim b(n - 1) As Byte, off = 0
        While off < n
            Dim k = s.Read(b, off, n - off)
            If k <= 0 Then Return Nothing
            off += k
        End While
        Return b
    End Function

    ''' <summary>Returns Nothing when the client has gone.</summary>
    Public Function Read() As TdsMessage
        Dim ms As New MemoryStream, msg As TdsMessage = Nothing
        Do
            Dim h = ReadExact(8)
            If h Is Nothing Then Return Nothing
            Dim len = (CInt(h(2)) << 8) Or h(3)
            Dim body = If(len > 8, ReadExact(len - 8), Array.Empty(Of Byte)())
            If body Is Nothing Then Return Nothing
            If msg Is Nothing Then msg = New TdsMessage With {.Type = h(0), .Status = h(1)}
            ms.Write(body, 0, body.Length)
            If (h(1) And 1) <> 0 Then Exit Do
        Loop
        msg.Data = ms.ToArray()
        Return msg
    End Function

    Public Sub Send(type As Byte, payload As Byte())
        Dim max = PacketSize - 8, off = 0, id = 1
        Do
            Dim n = Math.Min(max, payload.Length - off)
            Dim last = off + n >= payload.Length
            Dim pkt(n + 7) As Byte
            pkt(0) = type : pkt(1) = CByte(If(last, 1, 0))
            ' Bytes 4 and 5, where SQL Server puts the session's SPID, stay zero here.
            pkt(2) = CByte((n + 8) >> 8) : pkt(3) = CByte((n + 8) And 255) : pkt(6) = CByte(id And 255)
            Buffer.BlockCopy(payload, off, pkt, 8, n)
            s.Write(pkt, 0, pkt.Length)
            off += n : id += 1
        Loop Until off >= payload.Length
        s.Flush()
    End Sub
End Class

''' <summary>Little-endian cursor over a request payload.</summary>
Friend Class TdsReader
    Public ReadOnly D As Byte()
    Public Pos As Integer
    Public Sub New(data As Byte(), Optional start As Integer = 0)
        D = data : Pos = start
    End Sub
    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Pos >= D.Length
        End Get
    End Property
    Public Function U8() As Byte
        Pos += 1 : Return D(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2 : Return BitConverter.ToUInt16(D, Pos - 2)
    End Function
    Public Function U32() As UInteger
        Pos += 4 : Return BitConverter.ToUInt32(D, Pos - 4)
    End Function
    Public Function Bytes(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Buffer.BlockCopy(D, Pos, b, 0, n) : Pos += n
        Return b
    End Function
    Public Function Ucs2(chars As Integer) As String
        Pos += chars * 2 : Return Encoding.Unicode.GetString(D, Pos - chars * 2, chars * 2)
    End Function
    ''' <summary>An unsigned little-endian integer of n bytes.</summary>
    Public Function UInt(n As Integer) As ULong
        Dim v As ULong = 0
        For i = n - 1 To 0 Step -1
            v = (v << 8) Or D(Pos + i)
        Next
        Pos += n : Return v
    End Function

    ''' <summary>Reads a parameter's TYPE_INFO and value, as SqlClient sends them in an RPC.</summary>
    Public Function TypedValue() As Object
        Dim t = U8()
        Select Case t
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24 ' INTN BITN FLTN MONEYN DATETIMN GUIDN
                U8()
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Select Case t
                    Case &H26
                        Pos += n
                        Select Case n
                            Case 1 : Return D(Pos - 1)
                            Case 2 : Return BitConverter.ToInt16(D, Pos - 2)
                            Case 4 : Return BitConverter.ToInt32(D, Pos - 4)
                            Case Else : Return BitConverter.ToInt64(D, Pos - 8)
                        End Select
                    Case &H68 : Return U8() <> 0
                    Case &H6D
                        If n = 4 Then Pos += 4 : Return BitConverter.ToSingle(D, Pos - 4)
                        Pos += 8 : Return BitConverter.ToDouble(D, Pos - 8)
                    Case &H6E
                        If n = 4 Then Pos += 4 : Return BitConverter.ToInt32(D, Pos - 4) / 10000D
                        Dim hi = CLng(BitConverter.ToInt32(D, Pos)), lo = CLng(BitConverter.ToUInt32(D, Pos + 4))
                        Pos += 8 : Return ((hi << 32) Or lo) / 10000D
                    Case &H6F
                        If n = 4 Then
                            Dim dd = U16(), mm = U16()
                            Return New DateTime(1900, 1, 1).AddDays(dd).AddMinutes(mm)
                        End If
                        Dim days = BitConverter.ToInt32(D, Pos), ticks = BitConverter.ToUInt32(D, Pos + 4)
                        Pos += 8
                        Return New DateTime(1900, 1, 1).AddDays(days).AddTicks(CLng(Math.Round(ticks * 10000000.0 / 300)))
                    Case Else : Return New Guid(Bytes(16))
                End Select
            Case &H6A, &H6C ' DECIMALN NUMERICN
                U8() : U8()
                Dim scale = U8(), n = U8()
                If n = 0 Then Return DBNull.Value
                Dim neg = U8() = 0
                Dim m(15) As Byte
                Buffer.BlockCopy(D, Pos, m, 0, n - 1) : Pos += n - 1
                If BitConverter.ToInt32(m, 12) = 0 AndAlso scale <= 28 Then
                    Return New Decimal(BitConverter.ToInt32(m, 0), BitConverter.ToInt32(m, 4), BitConverter.ToInt32(m, 8), neg, scale)
                End If
                Dim digits = New BigInteger(m, isUnsigned:=True).ToString().PadLeft(scale + 1, "0"c)
                Return If(neg, "-", "") & digits.Insert(digits.Length - scale, ".")
            Case &H28 ' DATEN
                If U8() = 0 Then Return DBNull.Value
                Return New DateTime(1, 1, 1).AddDays(UInt(3))
            Case &H29, &H2A ' TIMEN DATETIME2N
                Dim scale = U8(), n = U8()
                If n = 0 Then Return DBNull.Value
                Dim tlen = If(t = &H29, n, n - 3)
                Dim ticks = CLng(UInt(tlen)) * CLng(Math.Pow(10, 7 - scale))
                If t = &H29 Then Return New TimeSpan(ticks)
                Return New DateTime(1, 1, 1).AddDays(UInt(3)).AddTicks(ticks)
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD ' N/VARCHAR N/CHAR VARBINARY BINARY
                Dim max = U16()
                Dim coll = If(t = &HA5 OrElse t = &HAD, Nothing, Bytes(5))
                Dim raw As Byte()
                If max = &HFFFF Then
                    raw = Plp()
                Else
                    Dim n = U16()
                    raw = If(n = &HFFFF, Nothing, Bytes(n))
                End If
                If raw Is Nothing Then Return DBNull.Value
                If coll Is Nothing Then Return raw
                If t = &HE7 OrElse t = &HEF Then Return Encoding.Unicode.GetString(raw)
                Return CodePageOf(coll).GetString(raw)
            Case Else
                ' Types not listed, such as xml, sql_variant, datetimeoffset or table-valued
                ' parameters, end the request with error 50000, whereas SQL Server accepts them.
                Throw New NotSupportedException("parameter type 0x" & t.ToString("X2") & " is not supported")
        End Select
    End Function

    ''' <summary>Partially length-prefixed value (the MAX types); Nothing for NULL.</summary>
    Private Function Plp() As Byte()
        Dim total = UInt(8)
        If total = ULong.MaxValue Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n = CInt(U32())
            If n = 0 Then Exit Do
            ms.Write(D, Pos, n) : Pos += n
        Loop
        Return ms.ToArray()
    End Function

    ''' <summary>Code page of a collation: Japanese LCID gives 932, anything else 1252.</summary>
    Public Shared Function CodePageOf(coll As Byte()) As Encoding
        Dim lcid = coll(0) Or (CInt(coll(1)) << 8)
        ' Only the LCID is read: Japanese gives 932 and every other collation 1252. SQL Server
        ' picks the code page from the full collation, so a Cyrillic collation, code page 1251
        ' there, is read as 1252 here.
        Return Encoding.GetEncoding(If(lcid = &H411, 932, 1252))
    End Function
End Class

''' <summary>Builds a token stream for one response.</summary>
Friend Class TokenWriter
    Public ReadOnly Ms As New MemoryStream
    Public ReadOnly W As BinaryWriter
    Private lastDone As Long = -1
    Public Const DoneMore = 1, DoneError = 2, DoneCount = &H10, DoneAttn = &H20

    ''' <summary>Japanese_CI_AS: LCID 0x411, ignore case, kana and width; sort id 0 (code page 932).</summary>
    Public Shared ReadOnly Collation As Byte() = {&H11, &H4, &HD0, 0, 0}

    Public Sub New()
        W = New BinaryWriter(Ms, Encoding.Unicode)
    End Sub
    Public Sub U8(v As Integer)
        W.Write(CByte(v And 255))
    End Sub
    Public Sub U16(v As Integer)
        W.Write(CUShort(v And &HFFFF))
    End Sub
    Public Sub BVarChar(s As String)
        U8(s.Length) : W.Write(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub USVarChar(s As String)
        U16(s.Length) : W.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    ''' <summary>Writes a token whose body starts with a USHORT length.</summary>
    Public Sub Token(tok As Integer, body As Action(Of TokenWriter))
        Dim b As New TokenWriter
        body(b)
        U8(tok) : U16(CInt(b.Ms.Length)) : W.Write(b.Ms.ToArray())
    End Sub

    Public Sub EnvChange(type As Integer, newValue As String, oldValue As String)
        Token(&HE3, Sub(b)
                        b.U8(type) : b.BVarChar(newValue) : b.BVarChar(oldValue)
                    End Sub)
    End Sub

    Public Sub ErrorToken(number As Integer, message As String, Optional cls As Integer = 16)
        Token(&HAA, Sub(b)
                        b.W.Write(number) : b.U8(1) : b.U8(cls)
                        b.USVarChar(If(message.Length > 4000, message.Substring(0, 4000), message))
                        b.BVarChar("127.0.0.1") : b.BVarChar("") : b.W.Write(1)
                    End Sub)
    End Sub

    Public Sub Done(tok As Integer, status As Integer, curCmd As Integer, count As Long)
        U8(tok) : lastDone = Ms.Position
        U16(status Or DoneMore) : U16(curCmd) : W.Write(count)
    End Sub

    ''' <summary>Drops everything written after pos (a statement that failed half way).</summary>
    Public Sub Rewind(pos As Long)
        W.Flush() : Ms.SetLength(pos) : Ms.Position = pos
        If lastDone >= pos Then lastDone = -1
    End Sub

    ''' <summary>Ends the stream with a DONE token whose DONE_MORE bit is clear.</summary>
    Public Function Finish() As Byte()
        If lastDone < 0 OrElse lastDone + 12 <> Ms.Length Then Done(&HFD, 0, 0, 0)
        W.Flush()
        Dim b = Ms.ToArray()
        b(CInt(lastDone)) = CByte(b(CInt(lastDone)) And Not DoneMore)
        Return b
    End Function
End Class
