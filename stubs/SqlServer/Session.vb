' SQL Server stand-in for this project: one client connection. It answers PRELOGIN and LOGIN7, then
' hands every SQL batch and sp_executesql RPC on to MariaDB (MySqlConnector, sql_mode MSSQL) and
' sends the results back as TDS tokens.
Imports System.Data.Common
Imports System.Net.Sockets
Imports System.Numerics
Imports System.Text
Imports System.Text.RegularExpressions
Imports MySqlConnector

''' <summary>
''' Unlike SQL Server, which runs T-SQL itself, this stub only speaks TDS. After login it passes
''' each batch and each sp_executesql call through Rewriter to a MariaDB connection, then turns the
''' results, counts and errors into TDS tokens.
''' </summary>
Friend Class Session
    Public Shared Backend As String = "localhost"
    Public Shared ReadOnly Log As Boolean = Environment.GetEnvironmentVariable("SQLSTANDIN_LOG") = "1"
    Private ReadOnly client As TcpClient
    Private ReadOnly tds As TdsStream
    Private db As MySqlConnection
    Private loginDb As String = "", curDb As String = ""
    Private fmtOnly, browse As Boolean

    Private Class Col
        Public Name, Table, BaseName As String
        Public Kind As Char, Size, Prec, Scale As Integer
        Public Key, Ident, Nullable, Fixed As Boolean
    End Class

    Public Sub New(c As TcpClient)
        client = c : tds = New TdsStream(c.GetStream())
    End Sub

    Public Sub Run()
        Try
            Dim m = tds.Read()
            ' The PRELOGIN reply says encryption is not supported, so unlike SQL Server this stub
            ' never negotiates TLS.
            If m IsNot Nothing AndAlso m.Type = &H12 Then tds.Send(4, PreloginReply()) : m = tds.Read()
            If m Is Nothing OrElse m.Type <> &H10 OrElse Not Login(m.Data) Then Return
            Do
                m = tds.Read()
                If m Is Nothing Then Exit Do
                Dim w As New TokenWriter
                Try
                    If (m.Status And &H18) <> 0 Then Reset() ' connection taken again from the client's pool
                    Select Case m.Type
                        Case 1 ' SQL batch: ALL_HEADERS, then the text
                            Dim start = CInt(BitConverter.ToUInt32(m.Data, 0))
                            Execute(w, Encoding.Unicode.GetString(m.Data, start, m.Data.Length - start), Nothing, False)
                        Case 3 : Rpc(w, m.Data)
                        Case 6 : w.Done(&HFD, TokenWriter.DoneAttn, 0, 0) ' attention: nothing is running any more
                        ' Bulk load and transaction manager requests, which SQL Server accepts,
                        ' end here in error 50000.
                        Case Else : Throw New NotSupportedException("TDS request type " & m.Type & " is not supported")
                    End Select
                Catch ex As Exception ' e.g. a parameter type not served: answer with that error alone
                    w = New TokenWriter
                    w.ErrorToken(50000, ex.Message) : w.Done(&HFD, TokenWriter.DoneError, 0, 0)
                End Try
                tds.Send(4, w.Finish())
            Loop
        Catch ex As Exception ' client gone or a malformed request: end this connection only
            If Log Then Console.Error.WriteLine("-- connection closed: " & ex.Message)
        Finally
            db?.Dispose()
            client.Close()
        End Try
    End Sub

    ''' <summary>VERSION 15.0.2000, ENCRYPTION = ENCRYPT_NOT_SUP, INSTOPT, THREADID, MARS off.</summary>
    Private Shared Function PreloginReply() As Byte()
        Dim opts = {(0, New Byte() {15, 0, 7, &HD0, 0, 0}), (1, New Byte() {2}), (2, New Byte() {0}), (3, Array.Empty(Of Byte)()), (4, New Byte() {0})}
        Dim head As New List(Of Byte), body As New List(Of Byte), off = opts.Length * 5 + 1
        For Each o In opts
            head.AddRange({CByte(o.Item1), CByte(off >> 8), CByte(off And 255), 0, CByte(o.Item2.Length)})
            body.AddRange(o.Item2) : off += o.Item2.Length
        Next
        head.Add(&HFF) : head.AddRange(body)
        Return head.ToArray()
    End Function

    Private Function Login(d As Byte()) As Boolean
        Dim field = Function(off As Integer) Encoding.Unicode.GetString(d, BitConverter.ToUInt16(d, off), BitConverter.ToUInt16(d, off + 2) * 2)
        Dim user = field(40), database = field(68)
        Dim pw = New Byte(BitConverter.ToUInt16(d, 46) * 2 - 1) {}, ib = BitConverter.ToUInt16(d, 44)
        For i = 0 To pw.Length - 1 ' undo the client's nibble swap and XOR 0xA5
            Dim b = d(ib + i) Xor &HA5
            pw(i) = CByte(((b << 4) Or (b >> 4)) And 255)
        Next
        Dim csb As New MySqlConnectionStringBuilder With {
            .Server = Backend, .UserID = user, .Password = Encoding.Unicode.GetString(pw), .CharacterSet = "utf8mb4",
            .AllowUserVariables = True, .ConvertZeroDateTime = True, .GuidFormat = MySqlGuidFormat.None,
            .TreatTinyAsBoolean = False, .DefaultCommandTimeout = 0}
        If Backend.StartsWith("/") Then csb.ConnectionProtocol = MySqlConnectionProtocol.UnixSocket
        If database <> "" Then csb.Database = database
        Dim w As New TokenWriter
        Try
            db = New MySqlConnection(csb.ConnectionString)
            db.Open()
            Using c As New MySqlCommand("SET sql_mode='MSSQL'", db)
                c.ExecuteNonQuery()
            End Using
        Catch ex As MySqlException
            If ex.ErrorCode = MySqlErrorCode.UnknownDatabase Then w.ErrorToken(4060, "Cannot open database """ & database & """ requested by the login. The login failed.", 11)
            w.ErrorToken(18456, "Login failed for user '" & user & "'. " & ex.Message, 14)
            w.Done(&HFD, TokenWriter.DoneError, 0, 0)
            tds.Send(4, w.Finish())
            Return False
        End Try
        loginDb = database : curDb = database
        If database <> "" Then w.EnvChange(1, database, "master")
        w.Token(&HE3, Sub(b)
                          ' The collation is always Japanese_CI_AS and the language always
                          ' us_english, whatever MariaDB uses, whereas SQL Server reports the
                          ' database's own collation.
                          b.U8(7) : b.U8(5) : b.W.Write(TokenWriter.Collation) : b.U8(0)
                      End Sub)
        w.EnvChange(2, "us_english", "")
        ' The version is fixed at 15.0.2000, not that of the MariaDB server behind it.
        w.Token(&HAD, Sub(b) ' LOGINACK: TDS 7.4, version 15.0.2000
                          b.U8(1) : b.W.Write(New Byte() {&H74, 0, 0, 4}) : b.BVarChar("SQL Server") : b.W.Write(New Byte() {15, 0, 7, &HD0})
                      End Sub)
        Dim size = Math.Min(32767, Math.Max(512, BitConverter.ToInt32(d, 8)))
        w.EnvChange(4, size.ToString(), "4096")
        w.Done(&HFD, 0, 0, 0)
        tds.Send(4, w.Finish())
        tds.PacketSize = size
        Return True
    End Function

    Private Sub Reset()
        fmtOnly = False : browse = False
        ' Only the two SET options and the database are reset. MariaDB user variables, temporary
        ' tables and an open transaction survive, unlike SQL Server's connection reset.
        If loginDb <> "" Then db.ChangeDatabase(loginDb) : curDb = loginDb
    End Sub

    ''' <summary>RPC requests; only sp_executesql (ProcID 10 or by name) is served.</summary>
    Private Sub Rpc(w As TokenWriter, d As Byte())
        Dim r As New TdsReader(d, CInt(BitConverter.ToUInt32(d, 0)))
        While Not r.AtEnd
            Dim nameLen = r.U16()
            ' A ProcID other than 10 becomes #, so sp_prepare, sp_execute and the other system
            ' procedures that SQL Server serves end in error 2812.
            Dim proc = If(nameLen = &HFFFF, If(r.U16() = 10, "sp_executesql", "#"), r.Ucs2(nameLen))
            r.U16() ' option flags
            Dim names As New List(Of String), values As New List(Of Object)
            While Not r.AtEnd AndAlso r.D(r.Pos) < &HFE
                names.Add(r.Ucs2(r.U8())) : r.U8() : values.Add(r.TypedValue())
            End While
            If Not r.AtEnd Then r.Pos += 1 ' batch separator
            Dim ok = False
            If Regex.IsMatch(proc, "(^|\.)sp_executesql$", RegexOptions.IgnoreCase) AndAlso values.Count > 0 Then
                Dim decl = If(values.Count > 1, TryCast(values(1), String), Nothing)
                Dim declNames = If(decl Is Nothing, New List(Of String), Regex.Matches(decl, "@[\w$#@]+").Select(Function(m) m.Value).ToList())
                Dim ps As New List(Of KeyValuePair(Of String, Object))
                For i = 2 To values.Count - 1
                    Dim n = If(names(i) <> "", names(i), If(i - 2 < declNames.Count, declNames(i - 2), "@p" & (i - 1)))
                    ps.Add(New KeyValuePair(Of String, Object)(n, values(i)))
                Next
                Dim saved = (fmtOnly, browse) ' SET options inside sp_executesql end with it
                ok = Execute(w, CStr(values(0)), ps, True)
                fmtOnly = saved.fmtOnly : browse = saved.browse
            Else
                w.ErrorToken(2812, "Could not find stored procedure '" & proc & "'.")
            End If
            w.U8(&H79) : w.W.Write(If(ok, 0, -6)) ' RETURNSTATUS
            w.Done(&HFE, If(ok, 0, TokenWriter.DoneError), 0, 0)
        End While
    End Sub

    ''' <summary>Runs each statement of a batch in order; the first error ends it. False on error.</summary>
    Private Function Execute(w As TokenWriter, sql As String, ps As List(Of KeyValuePair(Of String, Object)), inProc As Boolean) As Boolean
        If Log Then Console.Error.WriteLine("<< " & sql & If(ps Is Nothing, "", " [" & String.Join(", ", ps.Select(Function(p) p.Key & "=" & Convert.ToString(p.Value))) & "]"))
        Dim doneTok = If(inProc, &HFF, &HFD), ok = True
        For Each st In Rewriter.Parse(sql)
            If st.SetOption IsNot Nothing Then ' still honoured after an error, so the options get reset
                If st.SetOption = "FMTONLY" Then fmtOnly = st.SetOn Else browse = st.SetOn
                Continue For
            End If
            ' The first failing statement skips the rest of the batch, whereas SQL Server goes on
            ' after many statement-level errors.
            If Not ok Then Continue For
            ' SQL Server runs nothing under FMTONLY. Here other statements are skipped, but a
            ' single-statement SELECT does run on MariaDB, and SendResult drops its rows.
            If fmtOnly AndAlso Not (st.Verb = "SELECT" AndAlso st.Sql.Count = 1) Then Continue For ' metadata only
            Dim mark = w.Ms.Position, count = 0, hadResult = False
            Try
                For Each q In st.Sql
                    If Log Then Console.Error.WriteLine(">> " & q)
                    Using cmd As New MySqlCommand(q, db)
                        If ps IsNot Nothing Then
                            For Each p In ps
                                cmd.Parameters.AddWithValue(p.Key, p.Value)
                            Next
                        End If
                        Using rd = cmd.ExecuteReader()
                            Do
                                If rd.FieldCount > 0 Then SendResult(w, rd, doneTok) : hadResult = True
                            Loop While rd.NextResult()
                            count = rd.RecordsAffected
                        End Using
                    End Using
                Next
                If Not hadResult Then
                    Dim code = Array.IndexOf({"SELECT", "INSERT", "DELETE", "UPDATE"}, st.Verb) ' SELECT here is SELECT INTO
                    w.Done(doneTok, If(code >= 0, TokenWriter.DoneCount, 0), If(code >= 0, &HC3 + Math.Max(code - 1, 0), 0), Math.Max(count, 0))
                End If
                If st.UseDb IsNot Nothing Then w.EnvChange(1, st.UseDb, curDb) : curDb = st.UseDb
            Catch ex As Exception
                w.Rewind(mark)
                If Log Then Console.Error.WriteLine("!! " & ex.Message)
                Dim num = If(TypeOf ex Is MySqlException, DirectCast(ex, MySqlException).Number, 0)
                ' Error numbers are MariaDB's own, not SQL Server's, so a client testing for 2627
                ' (duplicate key) will not see it.
                w.ErrorToken(If(num > 0, num, 50000), ex.Message)
                w.Done(doneTok, TokenWriter.DoneError, 0, 0)
                ok = False
            End Try
        Next
        Return ok
    End Function

    Private Sub SendResult(w As TokenWriter, rd As MySqlDataReader, doneTok As Integer)
        Dim cols = rd.GetColumnSchema().Select(AddressOf Describe).ToList()
        w.U8(&H81) : w.U16(cols.Count) ' COLMETADATA
        For Each c In cols
            w.W.Write(0) ' user type
            w.U16(If(c.Nullable, 1, 0) Or If(c.Ident, &H10, 0) Or If(String.IsNullOrEmpty(c.Table), 0, 8))
            ' All date and time columns go out as DATETIME, clamped below 1753 and rounded to
            ' 1/300 s, and TIME goes out as NVARCHAR text, where SQL Server would send date, time
            ' and datetime2 types.
            Select Case If(c.Fixed, "F"c, c.Kind)
                Case "F"c ' NOT NULL int/bit/float/datetime: fixed-length INT1/2/4/8, BIT, FLT4/8, DATETIME
                    w.U8(If(c.Kind = "b"c, &H32, If(c.Kind = "t"c, &H3D, If(c.Kind = "f"c, If(c.Size = 4, &H3B, &H3E),
                         If(c.Size = 1, &H30, If(c.Size = 2, &H34, If(c.Size = 4, &H38, &H7F)))))))
                Case "i"c : w.U8(&H26) : w.U8(c.Size)
                Case "b"c : w.U8(&H68) : w.U8(1)
                Case "f"c : w.U8(&H6D) : w.U8(c.Size)
                Case "d"c : w.U8(&H6A) : w.U8(DecLen(c.Prec)) : w.U8(c.Prec) : w.U8(c.Scale)
                Case "t"c : w.U8(&H6F) : w.U8(8)
                Case "s"c : w.U8(&HE7) : w.U16(If(c.Size < 0, &HFFFF, c.Size * 2)) : w.W.Write(TokenWriter.Collation)
                Case Else : w.U8(&HA5) : w.U16(If(c.Size < 0, &HFFFF, c.Size))
            End Select
            w.BVarChar(If(c.Name.Length > 128, c.Name.Substring(0, 128), c.Name))
        Next
        If browse Then BrowseInfo(w, cols)
        Dim n = 0L
        If Not fmtOnly Then
            While rd.Read()
                w.U8(&HD1)
                For i = 0 To cols.Count - 1
                    WriteValue(w, cols(i), rd.GetValue(i))
                Next
                n += 1
            End While
        End If
        w.Done(doneTok, TokenWriter.DoneCount, &HC1, n)
    End Sub

    ''' <summary>TABNAME and COLINFO: base table, base column, key and expression flags per column.</summary>
    Private Shared Sub BrowseInfo(w As TokenWriter, cols As List(Of Col))
        Dim tables = cols.Where(Function(c) Not String.IsNullOrEmpty(c.Table)).Select(Function(c) c.Table).Distinct().ToList()
        w.Token(&HA4, Sub(b)
                          For Each t In tables
                              b.U8(1) : b.USVarChar(t)
                          Next
                      End Sub)
        w.Token(&HA5, Sub(b)
                          For i = 0 To cols.Count - 1
                              Dim c = cols(i), tn = tables.IndexOf(c.Table) + 1
                              Dim diff = tn > 0 AndAlso Not String.IsNullOrEmpty(c.BaseName) AndAlso c.BaseName <> c.Name
                              b.U8(i + 1) : b.U8(tn) : b.U8(If(tn = 0, 4, 0) Or If(c.Key, 8, 0) Or If(diff, &H20, 0))
                              If diff Then b.BVarChar(c.BaseName)
                          Next
                      End Sub)
    End Sub

    Private Shared Function DecLen(prec As Integer) As Integer
        Return If(prec <= 9, 5, If(prec <= 19, 9, If(prec <= 28, 13, 17)))
    End Function

    Private Shared Function Describe(c As DbColumn) As Col
        Dim k As New Col With {.Name = c.ColumnName, .Table = c.BaseTableName, .BaseName = c.BaseColumnName, .Kind = "i"c,
            .Key = c.IsKey.GetValueOrDefault(), .Ident = c.IsAutoIncrement.GetValueOrDefault(), .Nullable = c.AllowDBNull.GetValueOrDefault(True)}
        Dim t = c.DataType, size = c.ColumnSize.GetValueOrDefault()
        Dim mc = TryCast(c, MySqlDbColumn)
        If mc IsNot Nothing AndAlso mc.ProviderType = MySqlDbType.Bit AndAlso size = 1 Then t = GetType(Boolean)
        Select Case True
            Case t Is GetType(Byte) : k.Size = 1
            Case t Is GetType(SByte), t Is GetType(Short) : k.Size = 2
            Case t Is GetType(UShort), t Is GetType(Integer) : k.Size = 4
            Case t Is GetType(UInteger), t Is GetType(Long) : k.Size = 8
            Case t Is GetType(Boolean) : k.Kind = "b"c
            Case t Is GetType(Single) : k.Kind = "f"c : k.Size = 4
            Case t Is GetType(Double) : k.Kind = "f"c : k.Size = 8
            Case t Is GetType(Decimal), t Is GetType(ULong)
                k.Kind = "d"c
                k.Prec = If(t Is GetType(ULong), 20, Math.Min(38, Math.Max(1, c.NumericPrecision.GetValueOrDefault(18))))
                k.Scale = Math.Min(k.Prec, c.NumericScale.GetValueOrDefault())
            Case t Is GetType(DateTime) : k.Kind = "t"c
            Case t Is GetType(Byte()) : k.Kind = "x"c : k.Size = If(size <= 0 OrElse size > 8000, -1, size)
            Case Else : k.Kind = "s"c : k.Size = If(size > 4000, -1, Math.Max(1, size))
        End Select
        k.Fixed = Not k.Nullable AndAlso "ibft".Contains(k.Kind)
        Return k
    End Function

    Private Shared Sub WriteValue(w As TokenWriter, c As Col, v As Object)
        If c.Fixed AndAlso (v Is Nothing OrElse TypeOf v Is DBNull) Then v = If(c.Kind = "t"c, CObj(DateTime.MinValue), 0)
        If v Is Nothing OrElse TypeOf v Is DBNull Then
            If c.Kind = "s"c OrElse c.Kind = "x"c Then
                If c.Size < 0 Then w.W.Write(ULong.MaxValue) Else w.U16(&HFFFF)
            Else
                w.U8(0)
            End If
            Return
        End If
        Select Case c.Kind
            Case "i"c : If Not c.Fixed Then w.U8(c.Size)
                w.W.Write(BitConverter.GetBytes(Convert.ToInt64(v)), 0, c.Size)
            Case "b"c : If Not c.Fixed Then w.U8(1)
                w.U8(If(Convert.ToBoolean(v), 1, 0))
            Case "f"c
                If Not c.Fixed Then w.U8(c.Size)
                If c.Size = 4 Then w.W.Write(Convert.ToSingle(v)) Else w.W.Write(Convert.ToDouble(v))
            Case "d"c
                Dim dv = Convert.ToDecimal(v), bits = Decimal.GetBits(dv), sc = (bits(3) >> 16) And 255
                Dim mag = New BigInteger(CUInt(bits(0))) + (New BigInteger(CUInt(bits(1))) << 32) + (New BigInteger(CUInt(bits(2))) << 64)
                mag = If(c.Scale >= sc, mag * BigInteger.Pow(10, c.Scale - sc), mag / BigInteger.Pow(10, sc - c.Scale))
                Dim len = DecLen(c.Prec), mb = mag.ToByteArray(isUnsigned:=True), buf = New Byte(len - 2) {}
                Buffer.BlockCopy(mb, 0, buf, 0, Math.Min(mb.Length, buf.Length))
                w.U8(len) : w.U8(If(dv < 0, 0, 1)) : w.W.Write(buf)
            Case "t"c ' days since 1900-01-01 and 1/300 s since midnight; a zero date reads as 1900-01-01
                Dim dt = DirectCast(v, DateTime)
                If dt = DateTime.MinValue Then dt = New DateTime(1900, 1, 1) Else If dt.Year < 1753 Then dt = New DateTime(1753, 1, 1)
                Dim days = CInt((dt.Date - New DateTime(1900, 1, 1)).TotalDays)
                Dim ticks = CLng(Math.Round(dt.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond))
                If ticks >= 25920000 Then days += 1 : ticks = 0
                If Not c.Fixed Then w.U8(8)
                w.W.Write(days) : w.W.Write(CUInt(ticks))
            Case Else
                Dim b = If(c.Kind = "x"c, DirectCast(v, Byte()), Encoding.Unicode.GetBytes(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))
                If c.Size >= 0 Then
                    w.U16(b.Length)
                Else ' PLP: total length, one chunk, terminator
                    w.W.Write(CULng(b.Length))
                    If b.Length > 0 Then w.W.Write(b.Length)
                End If
                w.W.Write(b)
                If c.Size < 0 Then w.W.Write(0)
        End Select
    End Sub
End Class
