' Stand-in for Microsoft SQL Server (see Main.vb): splits T-SQL batches into statements and turns
' T-SQL into the SQL that MariaDB takes (TOP, ISNULL, GETDATE, LEN, CONVERT, string +, dbo names, T-SQL types).
Imports System.Text

Public Class Tok
    Public K As Char   ' W word, Q quoted name, S string, N number, V @variable, P punctuation
    Public T As String
    Public P, E As Integer
    Sub New(k As Char, t As String, Optional p As Integer = 0, Optional e As Integer = 0)
        Me.K = k : Me.T = t : Me.P = p : Me.E = e
    End Sub
    Function U() As String
        Return T.ToUpperInvariant()
    End Function
    Function IsWord(s As String) As Boolean
        Return K = "W"c AndAlso String.Equals(T, s, StringComparison.OrdinalIgnoreCase)
    End Function
End Class

Public Module TSql
    ReadOnly StmtKw As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {"SELECT", "INSERT", "UPDATE", "DELETE",
        "CREATE", "DROP", "ALTER", "EXEC", "EXECUTE", "DECLARE", "SET", "IF", "WHILE", "RETURN", "PRINT", "USE", "TRUNCATE",
        "DBCC", "GO", "GRANT", "DENY", "REVOKE", "COMMIT", "ROLLBACK", "BEGIN", "END", "ELSE"}
    ReadOnly StrFns As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {"CONCAT", "LEFT", "RIGHT", "SUBSTRING",
        "LTRIM", "RTRIM", "TRIM", "UPPER", "LOWER", "REPLACE", "SPACE", "REPEAT", "CHAR", "DATE_FORMAT", "FORMAT", "STR", "LPAD", "RPAD"}
    ReadOnly NumFns As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {"SUM", "COUNT", "AVG", "ABS", "ROUND",
        "MONTH", "YEAR", "DAY", "CHAR_LENGTH", "LENGTH", "LOCATE", "FLOOR", "CEILING", "EXTRACT", "TIMESTAMPDIFF", "POWER", "SIGN"}
    ReadOnly TypeNames As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {"char", "varchar", "nchar", "nvarchar",
        "text", "ntext", "int", "smallint", "tinyint", "bigint", "bit", "decimal", "numeric", "money", "smallmoney", "float",
        "real", "datetime", "smalldatetime", "datetime2", "date", "time", "uniqueidentifier", "image", "varbinary", "binary", "sysname"}

    Public Function IsKw(s As String) As Boolean
        Return StmtKw.Contains(s) OrElse s.Equals("WITH", StringComparison.OrdinalIgnoreCase)
    End Function

    Public Function Tokenize(s As String) As List(Of Tok)
        Dim r As New List(Of Tok), i = 0, n = s.Length
        While i < n
            Dim c = s(i), j = i + 1, k As Char = "P"c
            If Char.IsWhiteSpace(c) Then
                i += 1 : Continue While
            ElseIf c = "-"c AndAlso j < n AndAlso s(j) = "-"c Then
                While j < n AndAlso s(j) <> vbLf : j += 1 : End While
                i = j : Continue While
            ElseIf c = "/"c AndAlso j < n AndAlso s(j) = "*"c Then
                j = s.IndexOf("*/", j + 1, StringComparison.Ordinal) : i = If(j < 0, n, j + 2) : Continue While
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso j < n AndAlso s(j) = "'"c) Then
                Dim q = If(c = "'"c, i, j), e = q + 1
                Do
                    While e < n AndAlso s(e) <> "'"c : e += 1 : End While
                    If e + 1 < n AndAlso s(e + 1) = "'"c Then e += 2 Else Exit Do
                Loop
                e = Math.Min(e + 1, n)
                r.Add(New Tok("S"c, s.Substring(q, e - q), i, e)) : i = e : Continue While
            ElseIf c = "["c OrElse c = """"c OrElse c = "`"c Then
                Dim q = If(c = "["c, "]"c, c), sb As New StringBuilder
                While j < n
                    If s(j) = q Then
                        If j + 1 < n AndAlso s(j + 1) = q Then
                            sb.Append(q) : j += 2 : Continue While
                        End If
                        Exit While
                    End If
                    sb.Append(s(j)) : j += 1
                End While
                j = Math.Min(j + 1, n)
                r.Add(New Tok("Q"c, sb.ToString, i, j)) : i = j : Continue While
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso j < n AndAlso Char.IsDigit(s(j))) Then
                While j < n AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c) : j += 1 : End While
                k = "N"c
            ElseIf c = "@"c OrElse c = "_"c OrElse c = "#"c OrElse Char.IsLetter(c) Then
                While j < n AndAlso (Char.IsLetterOrDigit(s(j)) OrElse "_@#$".IndexOf(s(j)) >= 0) : j += 1 : End While
                k = If(c = "@"c, "V"c, "W"c)
            ElseIf j < n AndAlso {"<=", ">=", "<>", "!=", "!<", "!>", ":=", "||", "+="}.Contains(s.Substring(i, 2)) Then
                j += 1
            End If
            r.Add(New Tok(k, s.Substring(i, j - i), i, j)) : i = j
        End While
        Return r
    End Function

    Public Function Emit(t As List(Of Tok)) As String
        Dim sb As New StringBuilder
        For i = 0 To t.Count - 1
            Dim x = t(i)
            If i > 0 Then
                Dim p = t(i - 1)
                If Not (x.T = "." OrElse p.T = "." OrElse x.T = ")" OrElse x.T = "," OrElse p.T = "(" OrElse (x.T = "(" AndAlso p.K = "W"c)) Then sb.Append(" "c)
            End If
            If x.K = "Q"c Then sb.Append("`").Append(x.T.Replace("`", "``")).Append("`") Else sb.Append(x.T)
        Next
        Return sb.ToString
    End Function

    ' 'yyyyMMdd HH:mm:ss', which SQL Server reads as a date and MariaDB does not, becomes 'yyyy-MM-dd HH:mm:ss'
    Public Function DateLit(s As String) As String
        Return Text.RegularExpressions.Regex.Replace(s, "^('?)(\d{4})(\d\d)(\d\d) (\d\d?:\d\d(:\d\d(\.\d{1,3})?)?'?)$", "$1$2-$3-$4 $5")
    End Function

    Public Function StrVal(x As Tok) As String
        Return x.T.Substring(1, Math.Max(0, x.T.Length - 2)).Replace("''", "'")
    End Function

    Public Function Close(t As List(Of Tok), o As Integer) As Integer
        Dim d = 0
        For j = o To t.Count - 1
            If t(j).T = "(" Then d += 1
            If t(j).T = ")" Then d -= 1
            If d = 0 Then Return j
        Next
        Return t.Count - 1
    End Function

    Function Open(t As List(Of Tok), c As Integer) As Integer
        Dim d = 0
        For j = c To 0 Step -1
            If t(j).T = ")" Then d += 1
            If t(j).T = "(" Then d -= 1
            If d = 0 Then Return j
        Next
        Return 0
    End Function

    ' Pieces of t(a..b-1) split at commas outside parentheses.
    Public Function Commas(t As List(Of Tok), a As Integer, b As Integer) As List(Of List(Of Tok))
        Dim r As New List(Of List(Of Tok)), s = a, d = 0
        If a >= b Then Return r
        For j = a To b
            If j = b OrElse (d = 0 AndAlso t(j).T = ",") Then
                r.Add(t.GetRange(s, j - s)) : s = j + 1
            ElseIf t(j).T = "(" Then
                d += 1
            ElseIf t(j).T = ")" Then
                d -= 1
            End If
        Next
        Return r
    End Function

    ' One statement per list; IF/WHILE conditions, BEGIN, END and ELSE stand alone; CREATE PROC/VIEW take the rest of the batch.
    Public Function Split(t As List(Of Tok)) As List(Of List(Of Tok))
        Dim r As New List(Of List(Of Tok)), cur As New List(Of Tok), d = 0, cs = 0
        For i = 0 To t.Count - 1
            Dim x = t(i), u = x.U
            If x.T = "(" Then d += 1
            If x.T = ")" Then d -= 1
            If d = 0 AndAlso x.T = ";" Then
                If cur.Count > 0 Then r.Add(cur) : cur = New List(Of Tok)
                Continue For
            End If
            If d = 0 AndAlso x.K = "W"c Then
                If u = "CASE" Then
                    cs += 1
                ElseIf cs > 0 Then
                    If u = "END" Then cs -= 1
                ElseIf StmtKw.Contains(u) AndAlso Starts(u, cur) Then
                    If cur.Count > 0 Then r.Add(cur) : cur = New List(Of Tok)
                    Dim nx = If(i + 1 < t.Count, t(i + 1).U, "")
                    If (u = "CREATE" OrElse u = "ALTER") AndAlso (Array.IndexOf({"PROC", "PROCEDURE", "VIEW", "FUNCTION", "TRIGGER"}, nx) >= 0 OrElse nx = "OR") Then
                        r.Add(t.GetRange(i, t.Count - i)) : Return r
                    End If
                    If u = "END" OrElse u = "ELSE" OrElse (u = "BEGIN" AndAlso nx <> "TRAN" AndAlso nx <> "TRANSACTION") Then
                        r.Add(New List(Of Tok) From {x}) : Continue For
                    End If
                End If
            End If
            cur.Add(x)
        Next
        If cur.Count > 0 Then r.Add(cur)
        Return r
    End Function

    Function Starts(u As String, cur As List(Of Tok)) As Boolean
        If cur.Count = 0 Then Return True
        Dim f = cur(0).U, p = cur(cur.Count - 1), pu = p.U
        If p.K = "W"c AndAlso (pu = "ON" OrElse pu = "FOR") Then Return False
        Select Case u
            Case "SELECT"
                Return Not (pu = "UNION" OrElse pu = "ALL" OrElse pu = "EXCEPT" OrElse pu = "INTERSECT" OrElse
                    (f = "INSERT" AndAlso Not cur.Any(Function(z) z.IsWord("VALUES") OrElse z.IsWord("SELECT"))))
            Case "SET" : Return f <> "UPDATE"
            Case "IF" : Return Not (pu = "TABLE" OrElse pu = "VIEW" OrElse pu = "DATABASE" OrElse pu = "PROCEDURE" OrElse pu = "INDEX")
            Case "DROP", "ALTER" : Return f <> "ALTER"
        End Select
        Return True
    End Function

    ' ---- translation of one statement ----
    Public Function Translate(t0 As List(Of Tok), isStr As Func(Of Tok, Integer)) As String
        Dim t As New List(Of Tok)(t0)
        For i = t.Count - 2 To 0 Step -1   ' a..b -> a.b ; dbo.x -> x ; WITH (NOLOCK) dropped
            If t(i).T = "." AndAlso t(i + 1).T = "." Then t.RemoveAt(i)
        Next
        For i = t.Count - 2 To 0 Step -1
            If (t(i).K = "W"c OrElse t(i).K = "Q"c) AndAlso t(i).T.Equals("dbo", StringComparison.OrdinalIgnoreCase) AndAlso t(i + 1).T = "." Then t.RemoveRange(i, 2)
            If i + 3 < t.Count AndAlso t(i).IsWord("WITH") AndAlso t(i + 1).T = "(" AndAlso t(i + 2).IsWord("NOLOCK") Then t.RemoveRange(i, 4)
        Next
        For i = 0 To t.Count - 1
            If t(i).K = "S"c Then t(i) = New Tok("S"c, DateLit(t(i).T))
            If t(i).K = "W"c AndAlso t(i).T.StartsWith("#") Then t(i) = New Tok("Q"c, t(i).T)   ' #temp table
        Next
        Dim hv = t.FindIndex(Function(z) z.IsWord("HAVING")), fr = t.FindIndex(Function(z) z.IsWord("FROM"))
        If hv > 0 AndAlso fr > 0 AndAlso t(0).IsWord("SELECT") Then   ' HAVING f(col): MariaDB takes the select item's alias there
            For Each it In Commas(t, 1, fr)
                Dim a = it.Count - 2
                If a < 2 OrElse Not it(a).IsWord("AS") Then Continue For
                Dim ex = Emit(it.GetRange(0, a))
                For j = t.Count - a To hv + 1 Step -1
                    If j + a <= t.Count AndAlso String.Equals(Emit(t.GetRange(j, a)), ex, StringComparison.OrdinalIgnoreCase) Then t.RemoveRange(j, a) : t.Insert(j, it(a + 1))
                Next
            Next
        End If
        Dim into = If(t.Count > 0 AndAlso t(0).IsWord("SELECT"), t.FindIndex(Function(z) z.IsWord("INTO")), -1)
        If into > 0 AndAlso into + 1 < t.Count Then   ' SELECT ... INTO x FROM -> CREATE TABLE x AS SELECT ... FROM
            Dim nm = t(into + 1)
            t.RemoveRange(into, 2)
            t.InsertRange(0, {W("CREATE"), W("TABLE"), nm, W("AS")})
        End If
        If t.Count > 2 AndAlso t(0).IsWord("CREATE") AndAlso t(1).IsWord("TABLE") AndAlso t(2).T.StartsWith("#") Then t.Insert(1, W("TEMPORARY"))
        t = RewriteCalls(t, 0, t.Count)
        If t.Count > 2 AndAlso t(0).IsWord("CREATE") AndAlso (t(1).IsWord("TABLE") OrElse t(2).IsWord("TABLE")) AndAlso Not t.Any(Function(z) z.IsWord("SELECT")) Then t = TableDef(t)
        If t.Count > 1 AndAlso t(0).IsWord("CREATE") Then
            For i = t.Count - 1 To 0 Step -1
                If t(i).IsWord("CLUSTERED") OrElse t(i).IsWord("NONCLUSTERED") Then t.RemoveAt(i)
            Next
        End If
        If t.Count > 1 AndAlso t(0).IsWord("DELETE") AndAlso Not t(1).IsWord("FROM") Then t.Insert(1, New Tok("W"c, "FROM"))
        For i = t.Count - 2 To 1 Step -1   ' SELECT [DISTINCT] TOP n ... -> ... LIMIT n
            If t(i).IsWord("TOP") AndAlso (t(i - 1).IsWord("SELECT") OrElse t(i - 1).IsWord("DISTINCT")) Then
                Dim c = If(t(i + 1).T = "(", Close(t, i + 1), i + 1), n = If(c > i + 1, t.GetRange(i + 2, c - i - 2), t.GetRange(i + 1, 1))
                Dim pct = c + 1 < t.Count AndAlso t(c + 1).IsWord("PERCENT")
                t.RemoveRange(i, c - i + If(pct, 2, 1))
                ' TOP n PERCENT is removed with no LIMIT added, so every row comes back, unlike
                ' SQL Server, which returns only that share of the rows.
                If pct Then Continue For
                Dim e = i, d = 0
                While e < t.Count
                    If t(e).T = "(" Then d += 1
                    If t(e).T = ")" Then d -= 1
                    If d < 0 Then Exit While
                    e += 1
                End While
                n.Insert(0, New Tok("W"c, "LIMIT"))
                t.InsertRange(e, n)
            End If
        Next
        Dim again = True
        While again   ' string + string -> CONCAT(a, b)
            again = False
            For p = 1 To t.Count - 2
                If t(p).T <> "+" Then Continue For
                Dim l = PrimStart(t, p - 1), r = PrimEnd(t, p + 1)
                If l < 0 OrElse r < 0 Then Continue For
                Dim sl = StrKind(t, l, p - 1, isStr), sr = StrKind(t, p + 1, r, isStr)
                If Math.Max(sl, sr) < 1 OrElse Math.Min(sl, sr) = 0 Then Continue For
                Dim c As New List(Of Tok) From {New Tok("W"c, "CONCAT"), New Tok("P"c, "(")}
                c.AddRange(t.GetRange(l, p - l)) : c.Add(New Tok("P"c, ",")) : c.AddRange(t.GetRange(p + 1, r - p)) : c.Add(New Tok("P"c, ")"))
                t.RemoveRange(l, r - l + 1) : t.InsertRange(l, c)
                again = True : Exit For
            Next
        End While
        Return Emit(t)
    End Function

    Function PrimStart(t As List(Of Tok), e As Integer) As Integer
        If e < 0 Then Return -1
        If t(e).T = ")" Then
            Dim o = Open(t, e)
            Return If(o > 0 AndAlso t(o - 1).K = "W"c, o - 1, o)
        End If
        If "WQSNV".IndexOf(t(e).K) < 0 Then Return -1
        While e >= 2 AndAlso t(e - 1).T = "." AndAlso (t(e - 2).K = "W"c OrElse t(e - 2).K = "Q"c) : e -= 2 : End While
        Return e
    End Function

    Function PrimEnd(t As List(Of Tok), s As Integer) As Integer
        If s >= t.Count Then Return -1
        If t(s).T = "(" Then Return Close(t, s)
        If t(s).K = "W"c AndAlso s + 1 < t.Count AndAlso t(s + 1).T = "(" Then Return Close(t, s + 1)
        If "WQSNV".IndexOf(t(s).K) < 0 Then Return -1
        While s + 2 < t.Count AndAlso t(s + 1).T = "." AndAlso (t(s + 2).K = "W"c OrElse t(s + 2).K = "Q"c) : s += 2 : End While
        Return s
    End Function

    ' 1 string, 0 other type, -1 unknown
    Function StrKind(t As List(Of Tok), a As Integer, b As Integer, isStr As Func(Of Tok, Integer)) As Integer
        Dim x = t(a)
        If x.K = "S"c Then Return 1
        If x.K = "N"c Then Return 0
        If x.T = "(" Then Return If(a + 1 < b, StrKind(t, a + 1, PrimEnd(t, a + 1), isStr), -1)
        If x.K = "W"c AndAlso a + 1 <= b AndAlso t(a + 1).T = "(" Then
            If StrFns.Contains(x.T) Then Return 1
            If x.IsWord("CAST") Then Return If(t.Skip(a).Take(b - a).Any(Function(z) z.IsWord("CHAR")), 1, 0)
            If x.IsWord("IFNULL") OrElse x.IsWord("COALESCE") OrElse x.IsWord("NULLIF") Then Return If(a + 2 < b, StrKind(t, a + 2, PrimEnd(t, a + 2), isStr), -1)
            Return If(NumFns.Contains(x.T), 0, -1)
        End If
        Return isStr(t(b))
    End Function

    Function L(ParamArray z() As Tok) As List(Of Tok)
        Return New List(Of Tok)(z)
    End Function

    Function W(s As String) As Tok
        Return New Tok("W"c, s)
    End Function

    Function CallF(name As String, args As List(Of List(Of Tok))) As List(Of Tok)
        Dim r As New List(Of Tok) From {W(name), New Tok("P"c, "(")}
        For k = 0 To args.Count - 1
            If k > 0 Then r.Add(New Tok("P"c, ","))
            r.AddRange(args(k))
        Next
        r.Add(New Tok("P"c, ")"))
        Return r
    End Function

    ' Rewrites the function calls of t(a..b-1), arguments first.
    Function RewriteCalls(t As List(Of Tok), a As Integer, b As Integer) As List(Of Tok)
        Dim r As New List(Of Tok), i = a
        While i < b
            Dim x = t(i)
            If x.K = "W"c AndAlso i + 1 < b AndAlso t(i + 1).T = "(" Then
                Dim c = Close(t, i + 1), ar As New List(Of List(Of Tok))
                For Each g In Commas(t, i + 2, c) : ar.Add(RewriteCalls(g, 0, g.Count)) : Next
                r.AddRange(TranslateCall(x, ar))
                i = c + 1
            Else
                r.Add(x) : i += 1
            End If
        End While
        Return r
    End Function

    Function Unit(a As List(Of Tok)) As Tok
        Dim u = a(0).T.ToLowerInvariant()
        For Each p In {"year:yy:yyyy", "quarter:qq:q", "month:mm:m", "week:wk:ww", "hour:hh", "minute:mi:n", "second:ss:s", "day:dd:d:dy:y:dayofyear"}
            If p.Split(":"c).Contains(u) Then Return W(p.Split(":"c)(0).ToUpperInvariant())
        Next
        Return W(u.ToUpperInvariant())
    End Function

    Function TranslateCall(x As Tok, ar As List(Of List(Of Tok))) As List(Of Tok)
        Select Case x.U
            Case "ISNULL" : Return CallF("IFNULL", ar)
            Case "LEN" : Return CallF("CHAR_LENGTH", New List(Of List(Of Tok)) From {CallF("RTRIM", ar)})
            ' SYSDATETIME also comes back with millisecond precision here, unlike SQL Server,
            ' where it returns datetime2 with 100-nanosecond precision.
            Case "GETDATE", "SYSDATETIME", "CURRENT_TIMESTAMP" : Return CallF("NOW", New List(Of List(Of Tok)) From {L(New Tok("N"c, "3"))})
            Case "GETUTCDATE" : Return CallF("UTC_TIMESTAMP", New List(Of List(Of Tok)) From {L(New Tok("N"c, "3"))})
            Case "DATALENGTH" : Return CallF("LENGTH", ar)
            Case "CHARINDEX" : Return CallF("LOCATE", ar)
            Case "REPLICATE" : Return CallF("REPEAT", ar)
            Case "IIF" : Return CallF("IF", ar)
            Case "SCOPE_IDENTITY" : Return CallF("LAST_INSERT_ID", ar)
            ' With an argument, DB_NAME becomes the fixed word dbname here, unlike SQL Server,
            ' which returns the name of the database with that id.
            Case "DB_NAME" : Return If(ar.Count = 0, CallF("DATABASE", ar), L(W("dbname")))
            Case "DATEADD" : Return CallF("DATE_ADD", New List(Of List(Of Tok)) From {CallF("CAST", New List(Of List(Of Tok)) From {ar(2).Concat(Tokenize("AS DATETIME(3)")).ToList}), L(W("INTERVAL")).Concat(ar(1)).Concat({Unit(ar(0))}).ToList})
            ' TIMESTAMPDIFF counts whole units elapsed, while SQL Server's DATEDIFF counts unit
            ' boundaries crossed. For example, with year from 2020-12-31 to 2021-01-01, this gives
            ' 0 where SQL Server gives 1.
            Case "DATEDIFF" : Return CallF("TIMESTAMPDIFF", New List(Of List(Of Tok)) From {L(Unit(ar(0))), ar(1), ar(2)})
            Case "DATEPART" : Return CallF("EXTRACT", New List(Of List(Of Tok)) From {L(Unit(ar(0)), W("FROM")).Concat(ar(1)).ToList})
            Case "CAST"
                Dim a0 = ar(0), k = a0.FindLastIndex(Function(z) z.IsWord("AS"))
                If k > 0 Then ar(0) = a0.Take(k + 1).Concat(CastType(a0.Skip(k + 1).ToList)).ToList
                Return CallF("CAST", ar)
            Case "CONVERT"
                Dim ty = ar(0), u = ty(0).U, isS = u.Contains("CHAR") OrElse u.Contains("TEXT")
                If ar.Count > 2 AndAlso ar(2)(0).K = "N"c Then
                    Dim f = DateFmt(CInt(ar(2)(0).T))
                    If f IsNot Nothing AndAlso isS Then
                        Dim r = CallF("DATE_FORMAT", New List(Of List(Of Tok)) From {ar(1), L(New Tok("S"c, "'" & f & "'"))})
                        If ty.Count > 2 AndAlso ty(2).K = "N"c Then r = CallF("LEFT", New List(Of List(Of Tok)) From {r, L(ty(2))})
                        Return r
                    ElseIf f IsNot Nothing Then
                        Return CallF("STR_TO_DATE", New List(Of List(Of Tok)) From {ar(1), L(New Tok("S"c, "'" & f & "'"))})
                    End If
                End If
                Return CallF("CAST", New List(Of List(Of Tok)) From {ar(1).Concat({W("AS")}).Concat(CastType(ty)).ToList})
        End Select
        Return CallF(x.T, ar)
    End Function

    Function DateFmt(style As Integer) As String
        ' Only the last two digits of the style count in this stub, so style 1 gives a four-digit
        ' year like 101, unlike SQL Server, where 1 gives mm/dd/yy; and style 21 has no
        ' milliseconds, unlike SQL Server.
        Select Case style Mod 100
            Case 12 : Return "%Y%m%d"
            Case 3 : Return "%d/%m/%Y"
            Case 1 : Return "%m/%d/%Y"
            Case 2 : Return "%Y.%m.%d"
            Case 4 : Return "%d.%m.%Y"
            Case 5 : Return "%d-%m-%Y"
            Case 11 : Return "%Y/%m/%d"
            Case 8 : Return "%H:%i:%s"
            Case 20, 21 : Return "%Y-%m-%d %H:%i:%s"
            Case 23 : Return "%Y-%m-%d"
        End Select
        Return Nothing
    End Function

    Function CastType(t As List(Of Tok)) As List(Of Tok)
        If t.Count = 0 Then Return t
        Dim n = If(t.Count > 2 AndAlso t(1).T = "(", t(2), Nothing)
        Select Case t(0).U
            Case "CHAR", "VARCHAR", "NCHAR", "NVARCHAR", "TEXT", "NTEXT", "SYSNAME"
                Return Tokenize(If(n Is Nothing OrElse n.K <> "N"c, "CHAR", "CHAR(" & n.T & ")"))
            ' These casts all become SIGNED, so CAST(5 AS BIT) stays 5 and an out-of-range
            ' SMALLINT or TINYINT passes through. SQL Server gives 1 for the first and raises an
            ' arithmetic overflow for the others.
            Case "SMALLINT", "TINYINT", "BIGINT", "BIT" : Return Tokenize("SIGNED")
            Case "MONEY" : Return Tokenize("DECIMAL(19,4)")
            Case "SMALLMONEY" : Return Tokenize("DECIMAL(10,4)")
            Case "FLOAT", "REAL" : Return Tokenize("DOUBLE")
            Case "DATETIME", "SMALLDATETIME", "DATETIME2" : Return Tokenize("DATETIME(3)")
            Case "DECIMAL", "NUMERIC" : If n Is Nothing Then Return Tokenize("DECIMAL(18,0)")
        End Select
        Return t
    End Function

    ' Column type of CREATE TABLE / ALTER TABLE
    Public Function ColType(t As List(Of Tok)) As List(Of Tok)
        Dim n = If(t.Count > 2 AndAlso t(1).T = "(", t(2), Nothing), mx = n IsNot Nothing AndAlso n.IsWord("MAX")
        Select Case t(0).U
            Case "CHAR", "NCHAR"
                Dim len = If(n Is Nothing, 1, CInt(n.T))
                Return Tokenize(If(len > 255, "VARCHAR(" & len & ")", "CHAR(" & len & ")") & If(t(0).U = "NCHAR", " CHARACTER SET utf8mb4", ""))
            Case "VARCHAR", "NVARCHAR"
                Return Tokenize(If(mx, "LONGTEXT", "VARCHAR(" & If(n Is Nothing, "1", n.T) & ")") & If(t(0).U = "NVARCHAR", " CHARACTER SET utf8mb4", ""))
            Case "TEXT" : Return Tokenize("LONGTEXT")
            Case "NTEXT" : Return Tokenize("LONGTEXT CHARACTER SET utf8mb4")
            Case "SYSNAME" : Return Tokenize("VARCHAR(128) CHARACTER SET utf8mb4")
            Case "DATETIME", "SMALLDATETIME", "DATETIME2" : Return Tokenize("DATETIME(3)")
            Case "MONEY" : Return Tokenize("DECIMAL(19,4)")
            Case "SMALLMONEY" : Return Tokenize("DECIMAL(10,4)")
            Case "FLOAT" : Return Tokenize("DOUBLE")
            Case "REAL" : Return Tokenize("FLOAT")
            Case "BIT" : Return Tokenize("TINYINT(1)")
            Case "TINYINT" : Return Tokenize("TINYINT UNSIGNED")
            Case "UNIQUEIDENTIFIER" : Return Tokenize("CHAR(36)")
            Case "IMAGE" : Return Tokenize("LONGBLOB")
            Case "VARBINARY" : If mx Then Return Tokenize("LONGBLOB")
            Case "DECIMAL", "NUMERIC" : If n Is Nothing Then Return Tokenize("DECIMAL(18,0)")
        End Select
        Return t
    End Function

    Function TableDef(t As List(Of Tok)) As List(Of Tok)
        Dim o = t.FindIndex(Function(z) z.T = "(")
        If o < 0 Then Return t
        Dim c = Close(t, o), r = t.Take(o + 1).ToList, first = True
        For Each el In Commas(t, o + 1, c)
            If el.Count = 0 Then Continue For
            If Not first Then r.Add(New Tok("P"c, ","))
            first = False
            If el(0).K = "W"c AndAlso {"CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX", "KEY"}.Contains(el(0).U) Then
                r.AddRange(Opts(el, 0)) : Continue For
            End If
            r.Add(el(0))
            Dim j = 1
            If j < el.Count AndAlso (el(j).K = "W"c OrElse el(j).K = "Q"c) AndAlso TypeNames.Contains(el(j).T) Then
                Dim e = If(j + 1 < el.Count AndAlso el(j + 1).T = "(", Close(el, j + 1) + 1, j + 1)
                Dim ty = el.GetRange(j, e - j) : ty(0) = W(ty(0).T)
                r.AddRange(ColType(ty)) : j = e
            End If
            r.AddRange(Opts(el, j))
        Next
        r.Add(New Tok("P"c, ")"))
        Return r
    End Function

    ' Column and constraint options: IDENTITY -> AUTO_INCREMENT, drops what MariaDB lacks (COLLATE, ROWGUIDCOL, WITH (...), ON [PRIMARY]).
    Function Opts(el As List(Of Tok), j As Integer) As List(Of Tok)
        Dim r As New List(Of Tok)
        While j < el.Count
            Dim x = el(j)
            If x.IsWord("IDENTITY") Then
                ' The seed and increment in parentheses are skipped, so a declared start or step
                ' has no effect, unlike SQL Server. UNIQUE is also added, although SQL Server does
                ' not make an IDENTITY column unique.
                r.Add(W("AUTO_INCREMENT")) : r.Add(W("UNIQUE"))
                j = If(j + 1 < el.Count AndAlso el(j + 1).T = "(", Close(el, j + 1) + 1, j + 1)
            ElseIf x.IsWord("COLLATE") Then
                j += 2
            ElseIf x.IsWord("ROWGUIDCOL") OrElse x.IsWord("CLUSTERED") OrElse x.IsWord("NONCLUSTERED") Then
                j += 1
            ElseIf x.IsWord("WITH") AndAlso j + 1 < el.Count AndAlso el(j + 1).T = "(" Then
                j = Close(el, j + 1) + 1
            ElseIf x.IsWord("ON") AndAlso j + 1 < el.Count AndAlso el(j + 1).T.Equals("PRIMARY", StringComparison.OrdinalIgnoreCase) Then
                j += 2
            ElseIf x.IsWord("CONSTRAINT") AndAlso j + 2 < el.Count AndAlso el(j + 2).IsWord("DEFAULT") Then
                j += 2
            ElseIf x.IsWord("NOT") AndAlso j + 2 < el.Count AndAlso el(j + 1).IsWord("FOR") Then
                j += 3
            Else
                r.Add(x) : j += 1
            End If
        End While
        Return r
    End Function
End Module
