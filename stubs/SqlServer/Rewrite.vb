' SQL Server stand-in for this project: splits T-SQL batches into statements and rewrites the few
' constructs of the program's SQL that MariaDB (sql_mode MSSQL) does not take, before handing them on.
Imports System.Text
Imports System.Text.RegularExpressions

Friend Class Statement
    ''' <summary>Statements to run on MariaDB, in order; the last one gives the result.</summary>
    Public Sql As New List(Of String)
    ''' <summary>First keyword of the original statement, upper case (SELECT, INSERT, SET, ...).</summary>
    Public Verb As String = ""
    ''' <summary>Target database of a USE statement.</summary>
    Public UseDb As String
    ''' <summary>SET FMTONLY / SET NO_BROWSETABLE: option name and value, handled here.</summary>
    Public SetOption As String, SetOn As Boolean
End Class

Friend Module Rewriter
    Private Const Opt As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
    ' Masked pieces: string literals become STR placeholders, quoted names NAME ones.
    Private Const STR = "\uE000\d+\uE001"
    Private Const NAME = "(?:[\w$#]+|\uE002\d+\uE003)"
    Private Const BAL = "\((?>[^()]+|\((?<d>)|\)(?<-d>))*(?(d)(?!))\)"
    Private ReadOnly OPERAND As String = "(?:" & STR & "|@[\w$#@]+|" & NAME & "(?:\s*\.\s*" & NAME & ")*(?:\s*" & BAL & ")?|" & BAL & ")"
    Private ReadOnly Chain As New Regex("(?<![\w$#@.\uE001\uE003])(?<o>" & OPERAND & ")(?:\s*\+\s*(?<o>" & OPERAND & "))+", Opt)

    ''' <summary>Hides string literals and quoted names behind placeholders and drops comments.</summary>
    Private Function Mask(sql As String, saved As List(Of String)) As String
        Dim sb As New StringBuilder, i = 0
        While i < sql.Length
            Dim c = sql(i), j = -1, isStr = False, isComment = False
            Dim nx = If(i + 1 < sql.Length, sql(i + 1), ChrW(0))
            If c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso nx = "'"c AndAlso (i = 0 OrElse Not Char.IsLetterOrDigit(sql(i - 1)))) Then
                isStr = True : j = Close(sql, sql.IndexOf("'"c, i) + 1, "'"c)
            ElseIf c = "["c Then
                j = Close(sql, i + 1, "]"c)
            ElseIf c = """"c Then
                j = Close(sql, i + 1, """"c)
            ElseIf c = "-"c AndAlso nx = "-"c Then
                j = sql.IndexOf(ChrW(10), i) : isComment = True : If j < 0 Then j = sql.Length
            ElseIf c = "/"c AndAlso nx = "*"c Then
                j = sql.IndexOf("*/", i + 2) : isComment = True : j = If(j < 0, sql.Length, j + 2)
            End If
            If j < 0 Then sb.Append(c) : i += 1 : Continue While
            Dim piece = sql.Substring(i, j - i)
            If isComment Then ' T-SQL comments need no space after --, so they are simply left out
                sb.Append(" "c)
            ElseIf piece.Equals("[dbo]", StringComparison.OrdinalIgnoreCase) Then
                sb.Append("dbo")
            Else
                saved.Add(piece)
                sb.Append(If(isStr, ChrW(&HE000), ChrW(&HE002))).Append(saved.Count - 1).Append(If(isStr, ChrW(&HE001), ChrW(&HE003)))
            End If
            i = j
        End While
        Return sb.ToString()
    End Function

    ''' <summary>Index just past the closing quote q (a doubled q is an escaped one).</summary>
    Private Function Close(s As String, i As Integer, q As Char) As Integer
        While i < s.Length
            If s(i) = q Then
                If i + 1 < s.Length AndAlso s(i + 1) = q Then i += 2 : Continue While
                Return i + 1
            End If
            i += 1
        End While
        Return s.Length
    End Function

    Private Function Unmask(s As String, saved As List(Of String)) As String
        Return Regex.Replace(s, "[\uE000\uE002](\d+)[\uE001\uE003]", Function(m) saved(Integer.Parse(m.Groups(1).Value)))
    End Function

    ''' <summary>Splits a batch on semicolons (and around the SET FMTONLY / NO_BROWSETABLE options that
    ''' SqlClient wraps around a command) and rewrites each statement.</summary>
    Public Function Parse(batch As String) As List(Of Statement)
        Dim saved As New List(Of String)
        Dim masked = Mask(batch, saved)
        masked = Regex.Replace(masked, "\bSET\s+(FMTONLY|NO_BROWSETABLE)\s+(ON|OFF)\b", ";$0;", Opt)
        Dim list As New List(Of Statement)
        For Each part In masked.Split(";"c)
            Dim s = part.Trim()
            If s = "" Then Continue For
            Dim st As New Statement With {.Verb = Regex.Match(s, "^\(*\s*(\w+)").Groups(1).Value.ToUpperInvariant()}
            Dim m = Regex.Match(s, "^SET\s+(FMTONLY|NO_BROWSETABLE)\s+(ON|OFF)$", Opt)
            If m.Success Then
                st.SetOption = m.Groups(1).Value.ToUpperInvariant() : st.SetOn = m.Groups(2).Value.ToUpperInvariant() = "ON"
                list.Add(st) : Continue For
            End If
            For Each q In RewriteOne(s)
                st.Sql.Add(Unmask(q, saved))
            Next
            m = Regex.Match(s, "^USE\s+(" & NAME & ")$", Opt)
            If m.Success Then st.UseDb = Unmask(m.Groups(1).Value, saved).Trim("["c, "]"c, """"c)
            list.Add(st)
        Next
        Return list
    End Function

    Private Function RewriteOne(s As String) As List(Of String)
        ' MariaDB takes an explicit value for an AUTO_INCREMENT column without this option
        If Regex.IsMatch(s, "^SET\s+IDENTITY_INSERT\b", Opt) Then Return New List(Of String)
        ' dbo schema prefixes: siwake.dbo.t -> siwake.t, dbo.t -> t
        s = Regex.Replace(s, "(?<![\w$#])dbo\s*\.\s*(?=[\w\uE002])", "", Opt)
        s = Regex.Replace(s, "\bTOP\s+100\s+PERCENT\b\s*", "", Opt)
        s = Regex.Replace(s, "\bLEN\s*\(", "CHAR_LENGTH(", Opt)
        s = Regex.Replace(s, "^DELETE\s+(?!FROM\b)", "DELETE FROM ", Opt)
        s = Concat(s)

        Dim m = Regex.Match(s, "^SELECT\s+\*\s+INTO\s+(?<t>" & NAME & "(?:\s*\.\s*" & NAME & ")*)\s+FROM\s+(?<s>" & NAME & "(?:\s*\.\s*" & NAME & ")*)(?<rest>.*)$", Opt)
        If m.Success Then ' SQL Server creates the target with the source's columns, keys and identity
            Return New List(Of String) From {
                "CREATE TABLE " & m.Groups("t").Value & " LIKE " & m.Groups("s").Value,
                "INSERT INTO " & m.Groups("t").Value & " SELECT * FROM " & m.Groups("s").Value & m.Groups("rest").Value}
        End If
        If Regex.IsMatch(s, "^CREATE\s+DATABASE\s+" & NAME & "$", Opt) Then
            s &= " CHARACTER SET utf8mb4 COLLATE utf8mb4_uca1400_as_ci"
        ElseIf Regex.IsMatch(s, "^(CREATE|ALTER)\s+TABLE\b", Opt) Then
            s = TableDdl(s)
        End If
        Return New List(Of String) From {s}
    End Function

    ''' <summary>Column types in CREATE/ALTER TABLE.</summary>
    Private Function TableDdl(s As String) As String
        ' NCHAR/NVARCHAR would be utf8mb3 in MariaDB; a bare DECIMAL is decimal(18,0) in SQL Server.
        s = Regex.Replace(s, "\bN(CHAR|VARCHAR)\b", "$1", Opt)
        s = Regex.Replace(s, "\b(DECIMAL|NUMERIC)\b(?!\s*\()", "$1(18,0)", Opt)
        ' col type [...] IDENTITY [(seed, step)] -> integer AUTO_INCREMENT column that stays a key
        Dim seed As String = Nothing, needKey As String = Nothing
        s = Regex.Replace(s, "(?<=[(,]\s*)(?<col>" & NAME & ")\s+(?<type>\w+)(?<size>\s*\([\d\s,]*\))?(?<mid>[^,()]*?)\bIDENTITY\b(?:\s*\(\s*(?<seed>-?\d+)\s*,\s*-?\d+\s*\))?",
            Function(m)
                Dim type = m.Groups("type").Value
                If Not Regex.IsMatch(type, "^(TINY|SMALL|BIG)?INT(EGER)?$", RegexOptions.IgnoreCase) Then type = "BIGINT"
                If m.Groups("seed").Success AndAlso m.Groups("seed").Value <> "1" Then seed = m.Groups("seed").Value
                If Not Regex.IsMatch(m.Groups("mid").Value, "PRIMARY\s+KEY|UNIQUE", RegexOptions.IgnoreCase) Then needKey = m.Groups("col").Value
                Return m.Groups("col").Value & " " & type & m.Groups("mid").Value & " AUTO_INCREMENT"
            End Function, Opt)
        If needKey IsNot Nothing Then
            Dim p = s.LastIndexOf(")"c)
            If p > 0 Then s = s.Insert(p, ", KEY (" & needKey & ")")
        End If
        If seed IsNot Nothing Then s &= " AUTO_INCREMENT=" & seed
        Return s
    End Function

    ''' <summary>a + 'x' + b (a chain of + with a string literal in it) -> CONCAT(a, 'x', b).</summary>
    Private Function Concat(s As String) As String
        Return Chain.Replace(s, Function(m)
                                    Dim ops As New List(Of String), anyStr = False
                                    For Each c As Capture In m.Groups("o").Captures
                                        Dim op = c.Value
                                        If Regex.IsMatch(op, "^" & STR & "$") Then anyStr = True
                                        Dim a = op.IndexOf("("c)
                                        If a >= 0 Then op = op.Substring(0, a + 1) & Concat(op.Substring(a + 1, op.Length - a - 2)) & ")"
                                        ops.Add(op)
                                    Next
                                    If anyStr Then Return "CONCAT(" & String.Join(", ", ops) & ")"
                                    Dim caps = m.Groups("o").Captures, out = m.Value
                                    For i = caps.Count - 1 To 0 Step -1
                                        out = out.Remove(caps(i).Index - m.Index, caps(i).Length).Insert(caps(i).Index - m.Index, ops(i))
                                    Next
                                    Return out
                                End Function)
    End Function
End Module
