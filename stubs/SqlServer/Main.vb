' Stand-in for Microsoft SQL Server, which cannot be had here. It listens on 127.0.0.1, speaks TDS to
' System.Data.SqlClient and hands each statement, turned from T-SQL into MariaDB SQL, to the local MariaDB
' (root over /run/mysqld/mysqld.sock); one MariaDB database per catalog.
'   mono SqlServer.exe <port> [<data folder>]                 serve
'   mono SqlServer.exe --run <catalog> <file.sql> [<data folder>]   run a script's GO batches in <catalog> (created if missing)
' The data folder (default ./data) receives <db>_Data.MDF / _Log.LDF when sp_detach_db detaches a database.
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Threading

Module Main
    ' TDS_MARIADB_SOCKET names another MariaDB socket (e.g. a private server for a parallel test run).
    Public ReadOnly Sock As String = If(Environment.GetEnvironmentVariable("TDS_MARIADB_SOCKET"), "/run/mysqld/mysqld.sock")
    Public ReadOnly CnStr As String = "Server=" & Sock & ";Protocol=Unix;User ID=root;Pooling=false;AllowUserVariables=true;UseAffectedRows=false;GuidFormat=None;CharacterSet=utf8mb4;DefaultCommandTimeout=0"
    Public Const SqlMode = "MSSQL,PAD_CHAR_TO_FULL_LENGTH,NO_BACKSLASH_ESCAPES,STRICT_ALL_TABLES,ERROR_FOR_DIVISION_BY_ZERO,NO_ENGINE_SUBSTITUTION"
    Public DataDir As String
    Public Sessions As New Dictionary(Of Integer, Session)
    Public StrColCache As New Dictionary(Of String, Dictionary(Of String, Boolean))(StringComparer.OrdinalIgnoreCase)

    Function Main(a() As String) As Integer
        Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        Dim run = a.Length >= 3 AndAlso a(0) = "--run"
        If a.Length = 0 Then Console.Error.WriteLine("usage: SqlServer.exe <port> [<data folder>] | --run <catalog> <file.sql> [<data folder>]") : Return 2
        DataDir = Path.GetFullPath(If(a.Length > If(run, 3, 1), a(If(run, 3, 1)), "data"))
        Dim s As New Session
        s.Connect("")
        s.ExecSql("CREATE DATABASE IF NOT EXISTS master CHARACTER SET latin1 COLLATE latin1_general_ci")
        s.ExecSql("CREATE TABLE IF NOT EXISTS master.tds_files (name varchar(128) PRIMARY KEY, datafile varchar(1000), logfile varchar(1000))")
        If run Then Return RunScript(s, a(1), a(2))
        s.Conn.Dispose()
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, CInt(a(0)))
        l.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1," & a(0) & " (MariaDB back end, data folder " & DataDir & ")")
        Dim spid = 51
        Do
            Serve(New Session With {.Spid = spid}, l.AcceptTcpClient())
            spid += 1
        Loop
    End Function

    Sub Serve(s As Session, c As Sockets.TcpClient)
        Dim t As New Thread(Sub()
                                Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
                                s.Serve(c)
                            End Sub) With {.IsBackground = True}
        t.Start()
    End Sub

    Function RunScript(s As Session, catalog As String, file As String) As Integer
        If s.ResolveDb(catalog) Is Nothing Then s.CreateDb(catalog)
        s.Batch("USE [" & catalog.Replace("]", "]]") & "]", Session.NewPrm())
        For Each b In Regex.Split(IO.File.ReadAllText(file), "^[ \t]*GO[ \t]*\r?$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            If b.Trim = "" Then Continue For
            s.W.B.SetLength(0)
            s.Batch(b, Session.NewPrm())
            If s.LastErr IsNot Nothing Then
                Console.Error.WriteLine(file & ": error " & s.LastErr & vbLf & "in batch:" & vbLf & b.Trim)
                Return 1
            End If
        Next
        Return 0
    End Function
End Module
