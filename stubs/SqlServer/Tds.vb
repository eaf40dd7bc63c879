' Stand-in for Microsoft SQL Server (see Main.vb): TDS 7.4 tokens and packets as Mono's System.Data.SqlClient reads them.
Imports System.IO
Imports System.Text
Imports MySqlConnector

Public Class Col
    Public Name As String, T, Size, Prec, Scale As Integer, Plp, Wide As Boolean, Pad As Integer
End Class

Public Class SqlErr
    Inherits Exception
    Public Num, Cls As Integer
    Sub New(n As Integer, c As Integer, m As String)
        MyBase.New(m) : Num = n : Cls = c
    End Sub
End Class

Public Class TdsWriter
    Public B As New MemoryStream
    Dim hasPend As Boolean, pSt, pCmd As Integer, pCnt As Long
    Public Shared ReadOnly Coll As Byte() = {9, 4, &HD0, 0, &H34}
    Public Shared ReadOnly Cp As Encoding = Encoding.GetEncoding(1252)
    Shared ReadOnly Day0 As New DateTime(1900, 1, 1)

    Sub U8(v As Integer)
        B.WriteByte(CByte(v And 255))
    End Sub
    Sub U16(v As Integer)
        U8(v) : U8(v >> 8)
    End Sub
    Sub U32(v As Long)
        U16(CInt(v And &HFFFFL)) : U16(CInt((v >> 16) And &HFFFFL))
    End Sub
    Sub U64(v As Long)
        U32(v And &HFFFFFFFFL) : U32((v >> 32) And &HFFFFFFFFL)
    End Sub
    Sub Raw(b() As Byte)
        Me.B.Write(b, 0, b.Length)
    End Sub
    Sub BStr(s As String)
        U8(s.Length) : Raw(Encoding.Unicode.GetBytes(s))
    End Sub
    Sub UStr(s As String)
        U16(s.Length) : Raw(Encoding.Unicode.GetBytes(s))
    End Sub

    Sub Tok(t As Integer, body As Action(Of TdsWriter))
        Flush()
        Dim w As New TdsWriter
        body(w)
        U8(t) : U16(CInt(w.B.Length)) : Raw(w.B.ToArray)
    End Sub

    Sub Env(type As Integer, nw As String, old As String)
        Tok(&HE3, Sub(w)
                      w.U8(type) : w.BStr(nw) : w.BStr(old)
                  End Sub)
    End Sub

    ' ERROR (&HAA) or INFO (&HAB)
    Sub Msg(tk As Integer, num As Integer, cls As Integer, text As String)
        Tok(tk, Sub(w)
                    ' Every message carries state 1, a fixed server name, no procedure name and
                    ' line number 1, unlike SQL Server, which reports the actual state, server,
                    ' procedure and line.
                    w.U32(num) : w.U8(1) : w.U8(cls) : w.UStr(text) : w.BStr("SQLSTANDIN") : w.BStr("") : w.U32(1)
                End Sub)
    End Sub

    ' DONE tokens are held back one step so that all but the last carry DONE_MORE.
    Sub Done(st As Integer, cmd As Integer, cnt As Long)
        Flush() : hasPend = True : pSt = st : pCmd = cmd : pCnt = cnt
    End Sub
    Sub Flush(Optional last As Boolean = False)
        If Not hasPend Then Return
        hasPend = False
        U8(&HFD) : U16(If(last, pSt, pSt Or 1)) : U16(pCmd) : U64(pCnt)
    End Sub
    Sub Finish()
        If Not hasPend Then Done(0, 0, 0)
        Flush(True)
    End Sub

    Sub Send(s As Stream)
        Dim d = B.ToArray, o = 0, id = 1, p As New MemoryStream
        Do
            Dim n = Math.Min(d.Length - o, 8000 - 8)
            ' The header's SPID bytes are always zero and packets are cut at a fixed 8000 bytes in
            ' this stub, unlike SQL Server, which puts the session id in every packet.
            p.Write(New Byte() {4, CByte(If(o + n >= d.Length, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And 255), 0, 0, CByte(id And 255), 0}, 0, 8)
            p.Write(d, o, n)
            o += n : id += 1
        Loop While o < d.Length
        s.Write(p.GetBuffer(), 0, CInt(p.Length))
        s.Flush() : B.SetLength(0)
    End Sub

    Sub ColMeta(cols As List(Of Col))
        Flush()
        U8(&H81) : U16(cols.Count)
        For Each c In cols
            U32(0) : U16(9) : U8(c.T)
            Select Case c.T
                Case &H6A : U8(c.Size) : U8(c.Prec) : U8(c.Scale)
                Case &HE7, &HEF : U16(If(c.Plp, &HFFFF, c.Size * 2)) : Raw(Coll)
                Case &HA5 : U16(&HFFFF)
                Case Else : U8(c.Size)
            End Select
            BStr(c.Name)
        Next
    End Sub

    Sub Row(cols As List(Of Col), r As Object())
        U8(&HD1)
        For i = 0 To cols.Count - 1
            Dim c = cols(i), v = r(i)
            If IsDBNull(v) Then
                If c.Plp Then
                    U64(-1)
                ElseIf c.T = &HE7 OrElse c.T = &HEF Then
                    U16(&HFFFF)
                Else
                    U8(0)
                End If
                Continue For
            End If
            Select Case c.T
                Case &H26
                    U8(c.Size)
                    Dim x = Convert.ToInt64(v)
                    For k = 0 To c.Size - 1 : U8(CInt((x >> (8 * k)) And 255)) : Next
                Case &H68 : U8(1) : U8(If(Convert.ToInt64(v) <> 0, 1, 0))
                Case &H6D : U8(c.Size) : Raw(If(c.Size = 4, BitConverter.GetBytes(CSng(v)), BitConverter.GetBytes(CDbl(v))))
                Case &H6F
                    Dim d = CDate(v), days = (d.Date - Day0).Days, ticks = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
                    If ticks >= 25920000 Then days += 1 : ticks = 0
                    U8(8) : U32(days) : U32(ticks)
                Case &H6A
                    Dim x = CDec(v), m = Math.Abs(x)
                    For k = 1 To c.Scale : m *= 10D : Next
                    Dim bits = Decimal.GetBits(Decimal.Round(m, 0, MidpointRounding.AwayFromZero))
                    U8(c.Size) : U8(If(x < 0, 0, 1))
                    For k = 0 To (c.Size - 1) \ 4 - 1 : U32(If(k < 3, bits(k), 0) And &HFFFFFFFFL) : Next
                Case &HA5
                    Dim b = CType(v, Byte())
                    U64(b.Length) : If b.Length > 0 Then U32(b.Length) : Raw(b)
                    U32(0)
                Case Else
                    Dim s = If(TypeOf v Is String, CStr(v), Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))
                    If c.Pad > 0 Then s = s.PadRight(c.Pad)
                    Dim b = Encoding.Unicode.GetBytes(s)
                    If c.Plp Then
                        U64(b.Length) : If b.Length > 0 Then U32(b.Length) : Raw(b)
                        U32(0)
                    Else
                        U16(b.Length) : Raw(b)
                    End If
            End Select
        Next
    End Sub

    ' SQL Server type of a MariaDB result column: COUNT(*) and other bigint expressions become int, decimals keep precision (up to 38).
    Public Shared Function MapCol(m As MySqlDbColumn) As Col
        Dim c As New Col With {.Name = m.ColumnName, .T = &H26, .Size = 4}
        If m.BaseColumnName = "" AndAlso Not Text.RegularExpressions.Regex.IsMatch(c.Name, "^[A-Za-z_#@][\w#@$]*$") Then c.Name = ""   ' no alias: SQL Server sends no name
        Dim n = If(m.ColumnSize, 0)
        Select Case m.ProviderType
            Case MySqlDbType.Bool, MySqlDbType.Bit : c.T = &H68 : c.Size = 1
            Case MySqlDbType.UByte : c.Size = 1
            Case MySqlDbType.Byte, MySqlDbType.Int16 : c.Size = 2
            Case MySqlDbType.UInt16, MySqlDbType.Int24, MySqlDbType.UInt24, MySqlDbType.Int32, MySqlDbType.Year, MySqlDbType.Null
            Case MySqlDbType.Int64 : If m.BaseTableName <> "" Then c.Size = 8 Else c.Wide = True
            Case MySqlDbType.UInt32, MySqlDbType.UInt64 : c.Size = 8
            Case MySqlDbType.Decimal, MySqlDbType.NewDecimal
                c.T = &H6A : c.Prec = Math.Min(38, Math.Max(1, If(m.NumericPrecision, 18))) : c.Scale = Math.Min(If(m.NumericScale, 0), c.Prec)
                c.Size = If(c.Prec <= 9, 5, If(c.Prec <= 19, 9, If(c.Prec <= 28, 13, 17)))
            Case MySqlDbType.Float : c.T = &H6D
            Case MySqlDbType.Double : c.T = &H6D : c.Size = 8
            Case MySqlDbType.DateTime, MySqlDbType.Date, MySqlDbType.Timestamp, MySqlDbType.Newdate : c.T = &H6F : c.Size = 8
            Case MySqlDbType.Blob, MySqlDbType.TinyBlob, MySqlDbType.MediumBlob, MySqlDbType.LongBlob, MySqlDbType.Binary, MySqlDbType.VarBinary
                c.T = &HA5 : c.Plp = True
            Case MySqlDbType.String
                c.T = &HEF : c.Size = Math.Max(1, n) : c.Pad = c.Size
            Case Else
                c.T = &HE7 : c.Size = Math.Max(1, n)
        End Select
        If (c.T = &HE7 OrElse c.T = &HEF) AndAlso c.Size > 4000 Then c.T = &HE7 : c.Plp = True : c.Pad = 0
        Return c
    End Function

    ' One RPC parameter value (TYPE_INFO then the value).
    Public Shared Function ReadVal(r As BinaryReader) As Object
        Dim t = r.ReadByte()
        Select Case t
            Case &H26, &H68, &H6D, &H6F, &H6E, &H24
                r.ReadByte()
                Dim n = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Dim b = r.ReadBytes(n)
                Select Case t
                    Case &H26 : Return If(n = 1, CInt(b(0)), If(n = 2, CInt(BitConverter.ToInt16(b, 0)), If(n = 4, BitConverter.ToInt32(b, 0), CObj(BitConverter.ToInt64(b, 0)))))
                    Case &H68 : Return b(0) <> 0
                    Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
                    Case &H6F
                        If n = 4 Then Return Day0.AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                        Return Day0.AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) / 0.3))
                    Case &H6E : Return If(n = 4, BitConverter.ToInt32(b, 0) / 10000D, ((CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)) / 10000D)
                    Case Else : Return New Guid(b).ToString
                End Select
            Case &H6A, &H6C
                r.ReadByte() : r.ReadByte()
                Dim sc = r.ReadByte(), n = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Dim neg = r.ReadByte() = 0, m = r.ReadBytes(n - 1), p(3) As Integer
                For k = 0 To Math.Min(3, (n - 1) \ 4) - 1 : p(k) = BitConverter.ToInt32(m, 4 * k) : Next
                Return New Decimal(p(0), p(1), p(2), neg, sc)
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                Dim max = r.ReadUInt16(), bin = t = &HA5 OrElse t = &HAD
                If Not bin Then r.ReadBytes(5)
                Dim b As Byte()
                If max = &HFFFF Then
                    If r.ReadUInt64() = &HFFFFFFFFFFFFFFFFUL Then Return DBNull.Value
                    Dim ms As New MemoryStream
                    Do
                        Dim k = r.ReadUInt32()
                        If k = 0 Then Exit Do
                        ms.Write(r.ReadBytes(CInt(k)), 0, CInt(k))
                    Loop
                    b = ms.ToArray
                Else
                    Dim n = r.ReadUInt16()
                    If n = &HFFFF Then Return DBNull.Value
                    b = r.ReadBytes(n)
                End If
                If bin Then Return b
                Return If(t = &HE7 OrElse t = &HEF, Encoding.Unicode.GetString(b), Cp.GetString(b))
            Case &H63, &H23
                r.ReadInt32() : r.ReadBytes(5)
                Dim n = r.ReadInt32()
                If n < 0 Then Return DBNull.Value
                Dim b = r.ReadBytes(n)
                Return If(t = &H63, Encoding.Unicode.GetString(b), Cp.GetString(b))
            Case &H30 : Return CInt(r.ReadByte())
            Case &H34 : Return CInt(r.ReadInt16())
            Case &H38 : Return r.ReadInt32()
            Case &H7F : Return r.ReadInt64()
            Case &H32 : Return r.ReadByte() <> 0
            Case &H3E : Return r.ReadDouble()
        End Select
        Throw New SqlErr(8016, 16, "The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. Parameter type 0x" & Hex(t) & " is not supported by the stand-in.")
    End Function
End Class
