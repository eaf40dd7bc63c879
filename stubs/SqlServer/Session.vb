' Stand-in for Microsoft SQL Server (see Main.vb): one client session: login, batches, RPC (sp_executesql),
' the statements the stand-in answers itself (USE, EXEC, procedures, variables, IF/WHILE, databases, attach/detach)
' and the rest handed to MariaDB.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports MySqlConnector

Public Class Session
    Public Spid As Integer, LoginName As String = "sa", Host As String = "", App As String = "", Db As String = "master"
    Public Conn As MySqlConnection, W As New TdsWriter, LastErr As String
    Dim S As Stream, Src As String, Ret As Boolean, RowCnt As Long, LastTable As String = "", LoginDb As String = "master"
    Shared ReadOnly Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

    Public Shared Function NewPrm() As Dictionary(Of String, Object)
        Return New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    End Function

    Public Sub Serve(c As Net.Sockets.TcpClient)
        c.NoDelay = True : S = c.GetStream()
        Try
            Dim typ, st As Integer, d = ReadMsg(typ, st)
            If d IsNot Nothing AndAlso typ = &H12 Then
                W.Raw(New Byte() {0, 0, &H1A, 0, 6, 1, 0, &H20, 0, 1, 2, 0, &H21, 0, 1, 3, 0, &H22, 0, 0, 4, 0, &H22, 0, 1, &HFF, 11, 0, 8, &H34, 0, 0, 2, 0, 0})
                W.Send(S) : d = ReadMsg(typ, st)
            End If
            If d Is Nothing OrElse typ <> &H10 OrElse Not Login(d) Then Return
            Do
                d = ReadMsg(typ, st)
                If d Is Nothing Then Exit Do
                ' On a reset request this stub only switches back to the login database. SQL
                ' Server resets the whole session, including its temporary tables and SET options.
                If (st And 8) <> 0 AndAlso Db <> LoginDb Then Conn.ChangeDatabase(LoginDb) : Db = LoginDb   ' pooled connection reused
                Select Case typ
                    Case 1
                        Dim h = BitConverter.ToInt32(d, 0)
                        Batch(Encoding.Unicode.GetString(d, h, d.Length - h), NewPrm())
                    Case 3 : Rpc(d)
                    Case 6 : W.Done(&H20, 0, 0) : W.Finish()
                    Case Else : W.Finish()
                End Select
                W.Send(S)
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.Error.WriteLine("session " & Spid & ": " & ex.ToString)
        Finally
            SyncLock Sessions
                Sessions.Remove(Spid)
            End SyncLock
            If Conn IsNot Nothing Then Conn.Dispose()
            c.Close()
        End Try
    End Sub

    Function ReadMsg(ByRef typ As Integer, ByRef st As Integer) As Byte()
        Dim ms As New MemoryStream, h(7) As Byte
        Do
            If Not ReadFull(h) Then Return Nothing
            typ = h(0) : st = h(1)
            Dim b((CInt(h(2)) << 8 Or h(3)) - 9) As Byte
            If Not ReadFull(b) Then Return Nothing
            ms.Write(b, 0, b.Length)
            If (h(1) And 1) <> 0 Then Return ms.ToArray
        Loop
    End Function

    Function ReadFull(b() As Byte) As Boolean
        Dim o = 0
        While o < b.Length
            Dim n = S.Read(b, o, b.Length - o)
            If n <= 0 Then Return False
            o += n
        End While
        Return True
    End Function

    Function Login(d() As Byte) As Boolean
        Dim gs = Function(o As Integer) Encoding.Unicode.GetString(d, BitConverter.ToUInt16(d, o), BitConverter.ToUInt16(d, o + 2) * 2)
        ' No password is read or checked here, so any login name succeeds once MariaDB answers.
        ' SQL Server authenticates the login.
        Host = gs(36) : LoginName = gs(40) : App = gs(48)
        Dim want = gs(68)
        If want = "" Then want = "master"
        Dim real As String = Nothing
        Try
            Connect("") : real = ResolveDb(want)
        Catch ex As MySqlException
            W.Msg(&HAA, 18456, 14, "Login failed for user '" & LoginName & "'. The stand-in cannot reach MariaDB: " & ex.Message)
            W.Done(2, 0, 0) : W.Finish() : W.Send(S)
            Return False
        End Try
        If real Is Nothing Then
            W.Msg(&HAA, 4060, 11, "Cannot open database """ & want & """ requested by the login. The login failed.")
            W.Msg(&HAA, 18456, 14, "Login failed for user '" & LoginName & "'.")
            W.Done(2, 0, 0) : W.Finish() : W.Send(S)
            Return False
        End If
        Conn.ChangeDatabase(real) : Db = real : LoginDb = real
        W.Env(1, real, "master")
        W.Tok(&HE3, Sub(w)
                        w.U8(7) : w.U8(5) : w.Raw(TdsWriter.Coll) : w.U8(0)
                    End Sub)
        W.Tok(&HAD, Sub(w)
                        w.U8(1) : w.Raw(New Byte() {&H74, 0, 0, 4}) : w.BStr("Microsoft SQL Server") : w.Raw(New Byte() {11, 0, 8, &H34})
                    End Sub)
        W.Env(4, "8000", "4096")
        W.Finish() : W.Send(S)
        SyncLock Sessions
            Sessions(Spid) = Me
        End SyncLock
        Return True
    End Function

    Public Sub Connect(dbName As String)
        Conn = New MySqlConnection(CnStr & If(dbName = "", "", ";Database=" & dbName))
        Conn.Open()
        ExecSql("SET SESSION sql_mode='" & SqlMode & "'")
    End Sub

    Function ResolveDb(name As String) As String
        Using c As New MySqlCommand("SELECT SCHEMA_NAME FROM information_schema.SCHEMATA WHERE SCHEMA_NAME = @n", Conn)
            c.Parameters.AddWithValue("@n", name)
            Return TryCast(c.ExecuteScalar(), String)
        End Using
    End Function

    ' Column names of the current database: True for char/varchar/text, False for the other types
    Function ColKinds() As Dictionary(Of String, Boolean)
        SyncLock StrColCache
            Dim h As Dictionary(Of String, Boolean) = Nothing
            If StrColCache.TryGetValue(Db, h) Then Return h
            h = New Dictionary(Of String, Boolean)(StringComparer.OrdinalIgnoreCase)
            Using c As New MySqlCommand("SELECT COLUMN_NAME, MAX(DATA_TYPE IN ('char','varchar','text','tinytext','mediumtext','longtext')) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() GROUP BY COLUMN_NAME", Conn), r = c.ExecuteReader()
                While r.Read() : h(r.GetString(0)) = Convert.ToInt32(r.GetValue(1)) = 1 : End While
            End Using
            StrColCache(Db) = h
            Return h
        End SyncLock
    End Function

    Function ExecSql(sql As String, ParamArray p() As Object) As Integer
        Using c As New MySqlCommand(sql, Conn) With {.CommandTimeout = 0}
            For k = 0 To p.Length - 1 : c.Parameters.AddWithValue("@p" & k, If(p(k), DBNull.Value)) : Next
            Return c.ExecuteNonQuery()
        End Using
    End Function

    Function Cmd(sql As String, prm As Dictionary(Of String, Object)) As MySqlCommand
        Dim c As New MySqlCommand(sql, Conn) With {.CommandTimeout = 0}
        For Each kv In prm
            If kv.Key.StartsWith("@") AndAlso sql.IndexOf(kv.Key, StringComparison.OrdinalIgnoreCase) >= 0 Then c.Parameters.AddWithValue(kv.Key, If(TypeOf kv.Value Is String, TSql.DateLit(CStr(kv.Value)), If(kv.Value, DBNull.Value)))
        Next
        Return c
    End Function

    ' ---- requests ----
    Public Sub Batch(sql As String, prm As Dictionary(Of String, Object))
        Guard(Sub() Body(sql, prm, True))
    End Sub

    Sub Guard(a As Action)
        LastErr = Nothing
        Try
            a()
        Catch ex As Exception
            Dim e = ToErr(ex)
            LastErr = e.Num & ": " & e.Message
            W.Msg(&HAA, e.Num, e.Cls, e.Message) : W.Done(2, 0, 0)
        End Try
        Ret = False
        W.Finish()
    End Sub

    Sub Rpc(d() As Byte)
        Dim r As New BinaryReader(New MemoryStream(d)), pname As String = Nothing, pid = 0
        r.BaseStream.Position = r.ReadUInt32()
        Dim nl = r.ReadUInt16()
        If nl = &HFFFF Then pid = r.ReadUInt16() Else pname = Encoding.Unicode.GetString(r.ReadBytes(nl * 2))
        r.ReadUInt16()
        Dim names As New List(Of String), vals As New List(Of Object)
        Guard(Sub()
                  While r.BaseStream.Position < d.Length AndAlso d(CInt(r.BaseStream.Position)) <> &H80 AndAlso d(CInt(r.BaseStream.Position)) < &HFE
                      names.Add(Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))) : r.ReadByte()
                      vals.Add(TdsWriter.ReadVal(r))
                  End While
                  Dim prm = NewPrm(), pos As New List(Of Object)
                  For k = 0 To names.Count - 1
                      If names(k) = "" Then pos.Add(vals(k)) Else prm(names(k)) = vals(k)
                  Next
                  If pid = 10 OrElse String.Equals(pname, "sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                      Body(CStr(pos(0)), prm, True)
                  Else
                      CallProc(If(pname, "#" & pid), pos, prm)
                  End If
              End Sub)
    End Sub

    ' ---- statements ----
    Sub Body(sql As String, prm As Dictionary(Of String, Object), top As Boolean)
        Dim oldSrc = Src
        Src = sql
        Dim st = TSql.Split(TSql.Tokenize(sql)), i = 0
        If top AndAlso st.Count > 0 AndAlso (st(0)(0).K = "W"c OrElse st(0)(0).K = "Q"c) AndAlso Not TSql.IsKw(st(0)(0).T) Then st(0).Insert(0, New Tok("W"c, "EXEC"))
        While i < st.Count AndAlso Not Ret : Stmt(st, i, prm) : End While
        Src = oldSrc
    End Sub

    Sub Stmt(st As List(Of List(Of Tok)), ByRef i As Integer, prm As Dictionary(Of String, Object))
        Dim t = st(i), k = t(0).U
        If k = "BEGIN" AndAlso t.Count = 1 Then
            i += 1
            While i < st.Count AndAlso Not (st(i).Count = 1 AndAlso st(i)(0).IsWord("END")) AndAlso Not Ret : Stmt(st, i, prm) : End While
            If Ret Then i = st.Count Else i += 1
        ElseIf k = "IF" Then
            Dim ok = Cond(t, prm)
            i += 1
            If ok Then Stmt(st, i, prm) Else Skip(st, i)
            If i < st.Count AndAlso st(i)(0).IsWord("ELSE") Then
                i += 1
                If ok Then Skip(st, i) Else Stmt(st, i, prm)
            End If
        ElseIf k = "WHILE" Then
            Dim b = i + 1
            Do While Cond(t, prm) AndAlso Not Ret
                i = b : Stmt(st, i, prm)
            Loop
            i = b : Skip(st, i)
        ElseIf k = "ELSE" OrElse k = "END" Then
            i += 1
        Else
            Simple(t, prm) : i += 1
        End If
    End Sub

    Sub Skip(st As List(Of List(Of Tok)), ByRef i As Integer)
        If i >= st.Count Then Return
        Dim k = st(i)(0).U
        If k = "BEGIN" AndAlso st(i).Count = 1 Then
            i += 1
            While i < st.Count AndAlso Not (st(i).Count = 1 AndAlso st(i)(0).IsWord("END")) : Skip(st, i) : End While
            i += 1
        ElseIf k = "IF" Then
            i += 1 : Skip(st, i)
            If i < st.Count AndAlso st(i)(0).IsWord("ELSE") Then i += 1 : Skip(st, i)
        ElseIf k = "WHILE" Then
            i += 1 : Skip(st, i)
        Else
            i += 1
        End If
    End Sub

    Function Cond(t As List(Of Tok), prm As Dictionary(Of String, Object)) As Boolean
        Dim e = TSql.Tokenize("CASE WHEN 1 THEN 1 ELSE 0 END")
        e.RemoveAt(2) : e.InsertRange(2, t.Skip(1))
        Return Convert.ToInt32(Scalar(e, prm)) = 1
    End Function

    Sub Simple(t As List(Of Tok), prm As Dictionary(Of String, Object))
        Dim k = t(0).U, k2 = If(t.Count > 1, t(1).U, "")
        Select Case k
            Case "USE" : UseDb(t(1).T)
            Case "EXEC", "EXECUTE" : ExecStmt(t, prm)
            ' These statements are accepted and do nothing in this stub. SQL Server sends PRINT
            ' text to the client as a message and changes permissions for GRANT, DENY and REVOKE.
            Case "GO", "PRINT", "GRANT", "DENY", "REVOKE"
            Case "RETURN" : Ret = True
            Case "DECLARE" : DeclareVars(t, prm)
            Case "SET"
                If t(1).K = "V"c Then
                    Dim e = t.FindIndex(Function(x) x.T = "=" OrElse x.T = "+=")
                    Dim ex = t.Skip(e + 1).ToList
                    If t(e).T = "+=" Then ex.InsertRange(0, {t(1), New Tok("P"c, "+")})
                    Assign(prm, t(1).T, Scalar(ex, prm))
                End If
            ' There is no nesting count. In MariaDB a second START TRANSACTION commits the open
            ' one, and one COMMIT ends everything. In SQL Server an inner COMMIT only lowers
            ' @@TRANCOUNT.
            Case "BEGIN" : ExecSql("START TRANSACTION")
            Case "COMMIT", "ROLLBACK" : ExecSql(k)
            Case "DBCC"
                If k2 = "CHECKIDENT" AndAlso t.Count > 7 AndAlso t(5).IsWord("RESEED") Then
                    ExecSql("ALTER TABLE `" & If(t(3).K = "S"c, TSql.StrVal(t(3)), t(3).T) & "` AUTO_INCREMENT = " & (CLng(t(7).T) + 1))
                End If
            Case "CREATE", "ALTER", "DROP"
                Dim w = If(k2 = "OR", If(t.Count > 3, t(3).U, ""), k2)
                If w = "PROC" OrElse w = "PROCEDURE" Then
                    If k = "DROP" Then DropProc(t) Else DefineProc(t, k)
                ElseIf w = "DATABASE" Then
                    ' Only the database name is used. File clauses and other options after it are
                    ' ignored, and every new database gets latin1_general_ci, whereas SQL Server
                    ' honours those clauses and its own default collation.
                    If k = "CREATE" Then CreateDb(t(2).T) Else If k = "DROP" Then DropDb(t(2).T)
                Else
                    ' An existing temporary table of the same name is dropped first. SQL Server
                    ' raises error 2714 when the session already has that # table.
                    If k = "CREATE" AndAlso t(2).T.StartsWith("#") Then ExecSql("DROP TEMPORARY TABLE IF EXISTS `" & t(2).T & "`")
                    Run(t, prm)
                    SyncLock StrColCache
                        StrColCache.Clear()
                    End SyncLock
                End If
            Case "SELECT"
                Dim ii = t.FindIndex(Function(x) x.IsWord("INTO"))
                If ii > 0 AndAlso ii + 1 < t.Count AndAlso t(ii + 1).T.StartsWith("#") Then ExecSql("DROP TEMPORARY TABLE IF EXISTS `" & t(ii + 1).T & "`")
                If k2.StartsWith("@") AndAlso t.Count > 2 AndAlso t(2).T = "=" Then SelAssign(t, prm) Else Run(t, prm)
            Case Else : Run(t, prm)
        End Select
    End Sub

    Function ReplaceSysVars(t As List(Of Tok)) As List(Of Tok)
        Dim r As New List(Of Tok)
        For Each x In t
            If x.K = "V"c AndAlso x.T.StartsWith("@@") Then
                Select Case x.U
                    Case "@@ROWCOUNT" : x = New Tok("N"c, RowCnt.ToString)
                    Case "@@IDENTITY" : x = New Tok("W"c, "LAST_INSERT_ID()")
                    ' @@ERROR and @@TRANCOUNT always read 0 in this stub. SQL Server gives the
                    ' last statement's error number and the count of open transactions.
                    Case "@@ERROR", "@@TRANCOUNT" : x = New Tok("N"c, "0")
                    Case "@@SPID" : x = New Tok("N"c, Spid.ToString)
                End Select
            End If
            r.Add(x)
        Next
        Return r
    End Function

    Function ToMariaSql(t As List(Of Tok), prm As Dictionary(Of String, Object)) As String
        Dim ck = ColKinds()
        Return TSql.Translate(ReplaceSysVars(t), Function(x)
                                          If x.K = "V"c AndAlso prm.ContainsKey("#" & x.T) Then Return If(Regex.IsMatch(CStr(prm("#" & x.T)), "char|text|sysname", RegexOptions.IgnoreCase), 1, 0)
                                          If x.K = "V"c Then Return If(Not prm.ContainsKey(x.T) OrElse IsDBNull(prm(x.T)), -1, If(TypeOf prm(x.T) Is String, 1, 0))
                                          Return If(ck.ContainsKey(x.T), If(ck(x.T), 1, 0), -1)
                                      End Function)
    End Function

    Sub Run(t As List(Of Tok), prm As Dictionary(Of String, Object))
        If t(0).IsWord("INSERT") Then t = NoIdentity(t)
        Dim sql = ToMariaSql(t, prm), k = t(0).U
        Dim ti = t.FindIndex(Function(x) x.IsWord("INTO") OrElse x.IsWord("UPDATE") OrElse x.IsWord("INSERT"))
        LastTable = If(ti >= 0 AndAlso ti + 1 < t.Count, If(t(ti + 1).IsWord("INTO"), If(ti + 2 < t.Count, t(ti + 2).T, ""), t(ti + 1).T), "")
        If sql.IndexOf("sysprocesses", StringComparison.OrdinalIgnoreCase) >= 0 Then RefreshProcs()
        Using c = Cmd(sql, prm), r = c.ExecuteReader()
            If r.FieldCount > 0 Then
                Dim cols = r.GetColumnSchema().Select(Function(x) TdsWriter.MapCol(CType(x, MySqlDbColumn))).ToList, rows As New List(Of Object())
                While r.Read()
                    Dim v(r.FieldCount - 1) As Object
                    r.GetValues(v) : rows.Add(v)
                End While
                For j = 0 To cols.Count - 1   ' a bigint expression that is no COUNT stays bigint
                    Dim jj = j
                    If cols(j).Wide AndAlso rows.Any(Function(x) Not IsDBNull(x(jj)) AndAlso Math.Abs(Convert.ToInt64(x(jj))) > Integer.MaxValue) Then cols(j).Size = 8
                Next
                Dim rw As New TdsWriter
                rw.ColMeta(cols)
                For Each v In rows : rw.Row(cols, v) : Next
                W.Flush() : W.Raw(rw.B.ToArray)
                RowCnt = rows.Count : W.Done(&H10, &HC1, RowCnt)
            Else
                Dim ci = Array.IndexOf({"INSERT", "DELETE", "UPDATE"}, k)
                RowCnt = Math.Max(r.RecordsAffected, 0)
                If ci >= 0 Then W.Done(&H10, &HC3 + ci, RowCnt) Else W.Done(0, 0, 0)
            End If
        End Using
    End Sub

    ' INSERT [INTO] T VALUES/SELECT without a column list leaves out T's IDENTITY column, as on SQL Server.
    Function NoIdentity(t As List(Of Tok)) As List(Of Tok)
        Dim n = If(t.Count > 1 AndAlso t(1).IsWord("INTO"), 2, 1)
        While n + 2 < t.Count AndAlso t(n + 1).T = "." : n += If(t(n + 2).T = ".", 3, 2) : End While
        If n + 1 >= t.Count OrElse Not (t(n + 1).IsWord("VALUES") OrElse t(n + 1).IsWord("SELECT")) Then Return t
        Using c As New MySqlCommand("SELECT IF(MAX(EXTRA LIKE '%auto_increment%'), GROUP_CONCAT(IF(EXTRA LIKE '%auto_increment%', NULL, CONCAT('`', COLUMN_NAME, '`')) ORDER BY ORDINAL_POSITION), NULL) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @n", Conn)
            c.Parameters.AddWithValue("@n", t(n).T)
            Dim cols = TryCast(c.ExecuteScalar(), String)
            If cols IsNot Nothing Then t = t.ToList : t.InsertRange(n + 1, TSql.Tokenize("(" & cols & ")"))
        End Using
        Return t
    End Function

    Function Scalar(e As List(Of Tok), prm As Dictionary(Of String, Object)) As Object
        e = e.ToList : e.Insert(0, New Tok("W"c, "SELECT"))
        Using c = Cmd(ToMariaSql(e, prm), prm), r = c.ExecuteReader()
            Return If(r.Read(), r.GetValue(0), DBNull.Value)
        End Using
    End Function

    ' SELECT @a = x, @b = y FROM ... : the variables get the last row's values
    Sub SelAssign(t As List(Of Tok), prm As Dictionary(Of String, Object))
        Dim vars As New List(Of String), o As New List(Of Tok) From {t(0)}, i = 1, d = 0, start = True
        While i < t.Count AndAlso Not (d = 0 AndAlso t(i).IsWord("FROM"))
            If start AndAlso t(i).K = "V"c AndAlso i + 1 < t.Count AndAlso t(i + 1).T = "=" Then
                vars.Add(t(i).T) : i += 2 : start = False : Continue While
            End If
            If t(i).T = "(" Then d += 1
            If t(i).T = ")" Then d -= 1
            start = d = 0 AndAlso t(i).T = ","
            o.Add(t(i)) : i += 1
        End While
        o.AddRange(t.Skip(i))
        RowCnt = 0
        Using c = Cmd(ToMariaSql(o, prm), prm), r = c.ExecuteReader()
            While r.Read()
                For k = 0 To vars.Count - 1 : Assign(prm, vars(k), r.GetValue(k)) : Next
                RowCnt += 1
            End While
        End Using
    End Sub

    Sub DeclareVars(t As List(Of Tok), prm As Dictionary(Of String, Object))
        For Each it In TSql.Commas(t, 1, t.Count)
            Dim j = If(it.Count > 1 AndAlso it(1).IsWord("AS"), 2, 1), e = it.FindIndex(Function(x) x.T = "=")
            prm("#" & it(0).T) = TSql.Emit(it.GetRange(j, If(e < 0, it.Count, e) - j))
            prm(it(0).T) = DBNull.Value
            If e > 0 Then Assign(prm, it(0).T, Scalar(it.Skip(e + 1).ToList, prm))
        Next
    End Sub

    Sub Assign(prm As Dictionary(Of String, Object), name As String, v As Object)
        prm(name) = If(prm.ContainsKey("#" & name), Conv(v, CStr(prm("#" & name))), v)
    End Sub

    ' Value converted to a declared T-SQL type (parameters and variables)
    Shared Function Conv(v As Object, typ As String) As Object
        If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
        Dim m = Regex.Match(typ, "^\s*(\w+)\s*(?:\(\s*(\w+)\s*(?:,\s*(\d+))?\s*\))?"), b = m.Groups(1).Value.ToLowerInvariant, n = m.Groups(2).Value
        Dim s = If(TypeOf v Is String, CStr(v), If(TypeOf v Is DateTime, CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff"), Convert.ToString(v, Inv)))
        Try
            Select Case b
                Case "char", "nchar", "varchar", "nvarchar", "text", "ntext", "sysname"
                    Dim len = If(n = "", If(b.EndsWith("char"), 1, Integer.MaxValue), If(n.ToLower = "max", Integer.MaxValue, CInt(n)))
                    If s.Length > len Then s = s.Substring(0, len)
                    Return If(b = "char" OrElse b = "nchar", s.PadRight(len), s)
                ' All integer types come back as Long, with fractions truncated and no range
                ' check, so 300 goes into a tinyint and the string '1.5' becomes 1. SQL Server
                ' raises an overflow for the first and a conversion error for the second.
                Case "int", "smallint", "tinyint", "bigint" : Return CLng(Decimal.Truncate(Decimal.Parse(s.Trim, Globalization.NumberStyles.Float, Inv)))
                Case "bit" : Return If(TypeOf v Is Boolean, v, s.Trim.ToLower = "true" OrElse (s.Trim.ToLower <> "false" AndAlso Decimal.Parse(s.Trim, Inv) <> 0))
                Case "decimal", "numeric", "money", "smallmoney"
                    Dim x = Decimal.Parse(s.Trim, Globalization.NumberStyles.Float, Inv)
                    ' Only the scale is applied; the declared precision is not checked. SQL Server
                    ' raises an arithmetic overflow when the value needs more digits than the
                    ' precision allows.
                    Dim sc = If(m.Groups(3).Success, CInt(m.Groups(3).Value), If(b.EndsWith("money"), 4, 0))
                    Return Decimal.Round(x, sc, MidpointRounding.AwayFromZero) + New Decimal(0, 0, 0, False, CByte(sc))
                Case "float", "real" : Return Double.Parse(s.Trim, Globalization.NumberStyles.Float, Inv)
                Case "datetime", "smalldatetime", "date", "datetime2"
                    If TypeOf v Is DateTime Then Return v
                    Dim d As DateTime
                    If DateTime.TryParseExact(s.Trim, {"yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm:ss.fff", "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.fff", "yyyy-MM-ddTHH:mm:ss"}, Inv, Globalization.DateTimeStyles.None, d) OrElse DateTime.TryParse(s, Inv, Globalization.DateTimeStyles.None, d) Then Return d
                    Throw New SqlErr(241, 16, "Conversion failed when converting date and/or time from character string.")
            End Select
        Catch ex As FormatException
            Throw New SqlErr(If(b.EndsWith("int"), 245, 8114), 16, If(b.EndsWith("int"), "Conversion failed when converting the varchar value '" & s & "' to data type " & b & ".", "Error converting data type varchar to " & b & "."))
        End Try
        Return v
    End Function

    ' ---- EXEC and procedures ----
    Function ArgVal(a As List(Of Tok), prm As Dictionary(Of String, Object)) As Object
        Dim x = a(0)
        If x.T = "-" AndAlso a.Count > 1 Then Return -CDec(ArgVal(a.Skip(1).ToList, prm))
        Select Case x.K
            Case "S"c : Return TSql.StrVal(x)
            Case "N"c : Return If(x.T.Contains("."), CObj(Decimal.Parse(x.T, Inv)), CObj(CInt(x.T)))
            Case "V"c
                If Not prm.ContainsKey(x.T) Then Throw New SqlErr(137, 15, "Must declare the scalar variable """ & x.T & """.")
                Return prm(x.T)
        End Select
        If x.IsWord("NULL") Then Return DBNull.Value
        If x.IsWord("DEFAULT") Then Return Nothing
        Return x.T
    End Function

    Sub ExecStmt(t As List(Of Tok), prm As Dictionary(Of String, Object))
        Dim i = 1
        ' In EXEC @r = proc the variable is skipped and never assigned. SQL Server sets it to the
        ' procedure's return status.
        If t(i).K = "V"c AndAlso t(i + 1).T = "=" Then i += 2
        Dim name = t(i).T
        i += 1
        While i + 1 < t.Count AndAlso t(i).T = "."
            i += 1
            If t(i).T = "." Then i += 1
            name = t(i).T : i += 1
        End While
        Dim pos As New List(Of Object), named = NewPrm()
        For Each a In TSql.Commas(t, i, t.Count)
            ' OUTPUT and OUT are dropped, and CallProc copies nothing back after the body runs. In
            ' this stub the caller's variables keep their old values, unlike SQL Server, which
            ' returns output parameters.
            If a.Count > 0 AndAlso a(a.Count - 1).IsWord("OUTPUT") OrElse a.Count > 0 AndAlso a(a.Count - 1).IsWord("OUT") Then a.RemoveAt(a.Count - 1)
            If a.Count > 2 AndAlso a(0).K = "V"c AndAlso a(1).T = "=" Then named(a(0).T) = ArgVal(a.Skip(2).ToList, prm) Else If a.Count > 0 Then pos.Add(ArgVal(a, prm))
        Next
        CallProc(name, pos, named)
    End Sub

    Sub CallProc(name As String, pos As List(Of Object), named As Dictionary(Of String, Object))
        Select Case name.ToLowerInvariant
            Case "sp_attach_db" : Attach(CStr(pos(0)), pos.Skip(1).Select(Function(x) CStr(x)).ToList) : Return
            Case "sp_detach_db" : Detach(CStr(pos(0))) : Return
            ' sp_password returns without changing anything in this stub.
            Case "sp_password" : Return
            Case "sp_executesql"
                Dim p2 = NewPrm()
                For Each kv In named : p2(kv.Key) = kv.Value : Next
                Body(CStr(pos(0)), p2, True) : Return
        End Select
        Dim hdr As String = Nothing, text As String = Nothing
        Try
            Using c As New MySqlCommand("SELECT header, body FROM tds_procedures WHERE name = @n", Conn)
                c.Parameters.AddWithValue("@n", name)
                Using r = c.ExecuteReader()
                    If r.Read() Then hdr = r.GetString(0) : text = r.GetString(1)
                End Using
            End Using
        Catch ex As MySqlException
        End Try
        If text Is Nothing Then Throw New SqlErr(2812, 16, "Could not find stored procedure '" & name & "'.")
        Dim h = TSql.Tokenize(hdr)
        If h.Count > 1 AndAlso h(0).T = "(" AndAlso TSql.Close(h, 0) = h.Count - 1 Then h = h.GetRange(1, h.Count - 2)
        Dim items = TSql.Commas(h, 0, h.Count).Where(Function(x) x.Count > 0 AndAlso x(0).K = "V"c).ToList, np = NewPrm()
        If pos.Count > items.Count Then Throw New SqlErr(8144, 16, "Procedure or function " & name & " has too many arguments specified.")
        For k = 0 To items.Count - 1
            Dim it = items(k), pn = it(0).T, j = If(it.Count > 1 AndAlso it(1).IsWord("AS"), 2, 1), e = it.FindIndex(Function(x) x.T = "=")
            Dim te = If(e < 0, it.Count, e)
            While te > j AndAlso (it(te - 1).IsWord("OUTPUT") OrElse it(te - 1).IsWord("OUT") OrElse it(te - 1).IsWord("READONLY")) : te -= 1 : End While
            Dim typ = TSql.Emit(it.GetRange(j, te - j)), v As Object = Nothing
            If named.ContainsKey(pn) Then
                v = named(pn)
            ElseIf k < pos.Count Then
                v = pos(k)
            End If
            If v Is Nothing Then
                If e < 0 Then Throw New SqlErr(201, 16, "Procedure or function '" & name & "' expects parameter '" & pn & "', which was not supplied.")
                v = ArgVal(it.Skip(e + 1).ToList, np)
            End If
            np("#" & pn) = typ : np(pn) = Conv(v, typ)
        Next
        Body(text, np, False)
        Ret = False
    End Sub

    Sub DefineProc(t As List(Of Tok), k As String)
        Dim i = If(t(1).IsWord("OR"), 4, 2), name = t(i).T
        i += 1
        While i + 1 < t.Count AndAlso t(i).T = "." : name = t(i + 1).T : i += 2 : End While
        Dim a = i, d = 0
        While a < t.Count AndAlso Not (d = 0 AndAlso t(a).IsWord("AS"))
            If t(a).T = "(" Then d += 1
            If t(a).T = ")" Then d -= 1
            a += 1
        End While
        If a + 1 >= t.Count Then Throw New SqlErr(102, 15, "Incorrect syntax near '" & name & "'.")
        Dim hdr = If(a > i, Src.Substring(t(i).P, t(a - 1).E - t(i).P), "")
        ExecSql("CREATE TABLE IF NOT EXISTS tds_procedures (name varchar(128) CHARACTER SET utf8mb4 PRIMARY KEY, header text CHARACTER SET utf8mb4, body longtext CHARACTER SET utf8mb4)")
        Using c As New MySqlCommand("SELECT COUNT(*) FROM tds_procedures WHERE name = @n", Conn)
            c.Parameters.AddWithValue("@n", name)
            Dim exists = Convert.ToInt32(c.ExecuteScalar()) > 0
            If k = "CREATE" AndAlso Not t(1).IsWord("OR") AndAlso exists Then Throw New SqlErr(2714, 16, "There is already an object named '" & name & "' in the database.")
            If k = "ALTER" AndAlso Not exists Then Throw New SqlErr(208, 16, "Invalid object name '" & name & "'.")
        End Using
        ExecSql("REPLACE INTO tds_procedures VALUES (@p0, @p1, @p2)", name, hdr, Src.Substring(t(a + 1).P))
        W.Done(0, 0, 0)
    End Sub

    Sub DropProc(t As List(Of Tok))
        Dim i = 2
        If t.Count > 4 AndAlso t(2).IsWord("IF") Then i = 4
        For Each it In TSql.Commas(t, i, t.Count)
            Dim name = it(it.Count - 1).T, n = 0
            Try
                n = ExecSql("DELETE FROM tds_procedures WHERE name = @p0", name)
            Catch ex As MySqlException
            End Try
            If n = 0 AndAlso i = 2 Then Throw New SqlErr(3701, 11, "Cannot drop the procedure '" & name & "', because it does not exist or you do not have permission.")
        Next
        W.Done(0, 0, 0)
    End Sub

    ' ---- databases ----
    Sub UseDb(name As String)
        Dim real = ResolveDb(name)
        If real Is Nothing Then Throw New SqlErr(911, 16, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
        Conn.ChangeDatabase(real)
        Dim old = Db
        Db = real
        W.Env(1, real, old)
        W.Done(0, 0, 0)
    End Sub

    Public Sub CreateDb(name As String)
        If ResolveDb(name) IsNot Nothing Then Throw New SqlErr(1801, 16, "Database '" & name & "' already exists. Choose a different database name.")
        ExecSql("CREATE DATABASE `" & name.Replace("`", "``") & "` CHARACTER SET latin1 COLLATE latin1_general_ci")
        W.Done(0, 0, 0)
    End Sub

    ' A client that has just closed its connection keeps its session here until that session's thread reads the
    ' end of the stream, so a session on the database is given up to two seconds to end before it counts.
    Function InUse(real As String, withMe As Boolean) As Boolean
        For k = 1 To 20
            SyncLock Sessions
                If Not Sessions.Values.Any(Function(x) (withMe OrElse x IsNot Me) AndAlso String.Equals(x.Db, real, StringComparison.OrdinalIgnoreCase)) Then Return False
            End SyncLock
            Threading.Thread.Sleep(100)
        Next
        Return True
    End Function

    Sub DropDb(name As String)
        SyncLock StrColCache
            StrColCache.Remove(name)
        End SyncLock
        Dim real = ResolveDb(name)
        If real Is Nothing Then Throw New SqlErr(3701, 11, "Cannot drop the database '" & name & "', because it does not exist or you do not have permission.")
        If InUse(real, True) OrElse Db.Equals(real, StringComparison.OrdinalIgnoreCase) Then Throw New SqlErr(3702, 16, "Cannot drop database """ & real & """ because it is currently in use.")
        Dim f = Files(real)
        ExecSql("DROP DATABASE `" & real & "`")
        ExecSql("DELETE FROM master.tds_files WHERE name = @p0", real)
        If f(0) IsNot Nothing Then File.Delete(f(0)) : File.Delete(f(1))
        W.Done(0, 0, 0)
    End Sub

    ' Data and log file of a database: those it was attached from, else <data folder>/<db>_Data.MDF and _Log.LDF
    Function Files(real As String) As String()
        Using c As New MySqlCommand("SELECT datafile, logfile FROM master.tds_files WHERE name = @n", Conn)
            c.Parameters.AddWithValue("@n", real)
            Using r = c.ExecuteReader()
                If r.Read() Then Return {r.GetString(0), r.GetString(1)}
            End Using
        End Using
        Return {Nothing, Nothing}
    End Function

    Sub Detach(name As String)
        SyncLock StrColCache
            StrColCache.Remove(name)
        End SyncLock
        Dim real = ResolveDb(name)
        If real Is Nothing Then Throw New SqlErr(15010, 16, "The database '" & name & "' does not exist. Supply a valid database name. To see available databases, use sys.databases.")
        If InUse(real, False) OrElse Db.Equals(real, StringComparison.OrdinalIgnoreCase) Then Throw New SqlErr(3703, 16, "Cannot detach the database '" & real & "' because it is currently in use.")
        Dim f = Files(real)
        If f(0) Is Nothing Then f = {Path.Combine(DataDir, real & "_Data.MDF"), Path.Combine(DataDir, real & "_Log.LDF")}
        Directory.CreateDirectory(Path.GetDirectoryName(f(0)))
        Try
            ' The .MDF written here is a mariadb-dump SQL script, not a SQL Server data file.
            ' Attach reads such a script back, so a data file written by SQL Server itself cannot
            ' be attached.
            Tool("mariadb-dump", "--skip-comments --skip-lock-tables --result-file=""" & f(0) & """ """ & real & """", Nothing)
        Catch
            File.Delete(f(0)) : Throw
        End Try
        File.WriteAllText(f(1), "-- log file of " & real & " (SQL Server stand-in: the data file holds the whole database)" & vbLf)
        ExecSql("DROP DATABASE `" & real & "`")
        ExecSql("DELETE FROM master.tds_files WHERE name = @p0", real)
        W.Done(0, 0, 0)
    End Sub

    Sub Attach(name As String, fl As List(Of String))
        SyncLock StrColCache
            StrColCache.Remove(name)
        End SyncLock
        If ResolveDb(name) IsNot Nothing Then Throw New SqlErr(1801, 16, "Database '" & name & "' already exists. Choose a different database name.")
        Dim f = LocalFile(fl(0)), lf = If(fl.Count > 1, LocalFile(fl(1)), Path.ChangeExtension(f, ".LDF"))
        If Not File.Exists(f) Then Throw New SqlErr(5120, 16, "Unable to open the physical file """ & fl(0) & """. Operating system error 2: ""2(The system cannot find the file specified.)"".")
        ExecSql("CREATE DATABASE `" & name.Replace("`", "``") & "` CHARACTER SET latin1 COLLATE latin1_general_ci")
        Try
            Tool("mariadb", """" & name & """", f)
        Catch
            ExecSql("DROP DATABASE `" & name & "`")
            Throw
        End Try
        ExecSql("REPLACE INTO master.tds_files VALUES (@p0, @p1, @p2)", name, f, lf)
        W.Done(0, 0, 0)
    End Sub

    ' A Windows path as the program writes it, on this machine: backslashes, and the file name's case as found on disk.
    Shared Function LocalFile(p As String) As String
        p = p.Replace("\"c, "/"c)
        If Regex.IsMatch(p, "^[A-Za-z]:/") Then p = p.Substring(2)
        Dim dir = Path.GetDirectoryName(p)
        If Not File.Exists(p) AndAlso Directory.Exists(dir) Then
            Dim hit = Directory.GetFiles(dir).FirstOrDefault(Function(x) String.Equals(Path.GetFileName(x), Path.GetFileName(p), StringComparison.OrdinalIgnoreCase))
            If hit IsNot Nothing Then p = hit
        End If
        Return Path.GetFullPath(p)
    End Function

    Shared Sub Tool(exe As String, args As String, input As String)
        Dim pi As New ProcessStartInfo(exe, "--socket=""" & Sock & """ " & args) With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardInput = input IsNot Nothing}
        Using p = Process.Start(pi)
            If input IsNot Nothing Then
                Using fs = File.OpenRead(input) : fs.CopyTo(p.StandardInput.BaseStream) : End Using
                p.StandardInput.Close()
            End If
            Dim err = p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New SqlErr(5120, 16, exe & ": " & err.Trim)
        End Using
    End Sub

    Sub RefreshProcs()
        SyncLock Sessions   ' a temporary table: this connection sees this stand-in's sessions only
            ExecSql("DROP TEMPORARY TABLE IF EXISTS master.sysprocesses")
            ' Every row shows dbid 0 and status sleeping, and cmd is only SELECT or AWAITING
            ' COMMAND. SQL Server fills these from each process's real state.
            ExecSql("CREATE TEMPORARY TABLE master.sysprocesses (spid int, dbid smallint, dbname varchar(128), loginame char(128), hostname char(128), program_name char(128), cmd char(16), status char(30))")
            For Each x In Sessions.Values
                ExecSql("INSERT INTO master.sysprocesses VALUES (@p0, 0, @p1, @p2, @p3, @p4, @p5, 'sleeping')", x.Spid, x.Db, x.LoginName, x.Host, x.App, If(x Is Me, "SELECT", "AWAITING COMMAND"))
            Next
        End SyncLock
    End Sub

    ' ---- errors as SQL Server numbers them ----
    Function ToErr(ex As Exception) As SqlErr
        If TypeOf ex Is SqlErr Then Return CType(ex, SqlErr)
        Dim mariaEx = TryCast(ex, MySqlException)
        ' Errors with no mapping keep the MariaDB text under number 50000. In SQL Server that
        ' number belongs to errors raised by user code, not to engine errors.
        If mariaEx Is Nothing Then Return New SqlErr(50000, 16, ex.Message)
        Dim m = mariaEx.Message, q = Regex.Matches(m, "'([^']*)'").Cast(Of Match).Select(Function(x) x.Groups(1).Value).ToList
        Dim q1 = If(q.Count > 0, q(0), ""), a1 = q1.Substring(q1.LastIndexOf("."c) + 1), tb = LastTable
        Select Case mariaEx.Number
            Case 1146 : Return New SqlErr(208, 16, "Invalid object name '" & a1 & "'.")
            Case 1054 : Return New SqlErr(207, 16, "Invalid column name '" & a1 & "'.")
            Case 1062
                Dim key = If(q.Count > 1, q(1), "")
                If key.EndsWith("PRIMARY") Then Return New SqlErr(2627, 14, "Violation of PRIMARY KEY constraint 'PK_" & tb & "'. Cannot insert duplicate key in object 'dbo." & tb & "'. The duplicate key value is (" & q1.TrimEnd & ").")
                Return New SqlErr(2601, 14, "Cannot insert duplicate key row in object 'dbo." & tb & "' with unique index '" & key & "'. The duplicate key value is (" & q1.TrimEnd & ").")
            Case 1048 : Return New SqlErr(515, 16, "Cannot insert the value NULL into column '" & q1 & "', table '" & Db & ".dbo." & tb & "'; column does not allow nulls. INSERT fails.")
            Case 1136 : Return New SqlErr(213, 16, "Column name or number of supplied values does not match table definition.")
            Case 1406 : Return New SqlErr(8152, 16, "String or binary data would be truncated.")
            Case 1366, 1265 : Return New SqlErr(8114, 16, "Error converting data type varchar to numeric.")
            Case 1292 : Return New SqlErr(241, 16, "Conversion failed when converting date and/or time from character string.")
            Case 1264, 1690 : Return New SqlErr(8115, 16, "Arithmetic overflow error converting expression to data type numeric.")
            Case 1365 : Return New SqlErr(8134, 16, "Divide by zero error encountered.")
            Case 1050 : Return New SqlErr(2714, 16, "There is already an object named '" & a1 & "' in the database.")
            Case 1051 : Return New SqlErr(3701, 11, "Cannot drop the table '" & a1 & "', because it does not exist or you do not have permission.")
            Case 1049 : Return New SqlErr(911, 16, "Database '" & q1 & "' does not exist. Make sure that the name is entered correctly.")
            Case 1451, 1452 : Return New SqlErr(547, 16, "The statement conflicted with a FOREIGN KEY constraint. The conflict occurred in database '" & Db & "'.")
            Case 1305
                Dim f = Regex.Match(m, "FUNCTION \S+\.(\S+) does not exist").Groups(1).Value
                Return New SqlErr(195, 15, "'" & f & "' is not a recognized built-in function name.")
            Case 1064
                Dim nr = Regex.Match(m, "near '(\S*?)'? at line|near '(\S*)").Groups(1).Value
                Return New SqlErr(102, 15, "Incorrect syntax near '" & If(nr = "", "end of statement", nr) & "'.")
        End Select
        Return New SqlErr(50000, 16, m)
    End Function
End Class
