' Stand-in for the SQL Server Express instance .\SQLEXPRESS: one TDS 7.4 connection (prelogin without
' encryption, LOGIN7 with SQL or integrated login, the NTLM round of SSPI, SQL batches, sp_executesql
' calls) and the token writer.

Public Class Buf
    Inherits MemoryStream
    Sub U1(v As Long)
        WriteByte(CByte(v And 255))
    End Sub
    Sub U2(v As Long)
        U1(v) : U1(v >> 8)
    End Sub
    Sub U4(v As Long)
        For i = 0 To 3 : U1(v >> (8 * i)) : Next
    End Sub
    Sub U8(v As Long)
        For i = 0 To 7 : U1(v >> (8 * i)) : Next
    End Sub
    Sub Bytes(b As Byte())
        Write(b, 0, b.Length)
    End Sub
    Sub Str(s As String)
        Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Sub BV(s As String) ' B_VARCHAR
        U1(s.Length) : Str(s)
    End Sub
    Sub UV(s As String) ' US_VARCHAR
        U2(s.Length) : Str(s)
    End Sub
    Sub Tok(t As Integer, body As Buf)
        U1(t) : U2(body.Length) : body.WriteTo(Me)
    End Sub
End Class

Partial Public Class Session
    Public Shared All As New List(Of Session)
    Shared NextSpid As Integer = 51
    Public Shared ReadOnly Collation As Byte() = {9, 4, &HD0, 0, &H34} ' Latin1 general, case-insensitive
    Dim C As TcpClient, S As Stream, Spid As Integer, PktSize As Integer = 4096
    Public Cur As String = "master", LoginDb As String = "master", User As String = ""
    Public Failed As Boolean, AnyFailed As Boolean
    Dim O As New Buf

    Sub New(c As TcpClient)
        Me.C = c
        If c IsNot Nothing Then
            S = c.GetStream()
            SyncLock All : Spid = NextSpid : NextSpid += 1 : All.Add(Me) : End SyncLock
        End If
    End Sub

    Sub Run()
        Try
            Do
                Dim t, st As Integer
                Dim m = ReadMsg(t, st)
                If m Is Nothing Then Exit Do
                Failed = False : AnyFailed = False
                Select Case t
                    Case &H12 : Prelogin()
                    Case &H10 : If Not Login(m) Then Exit Do
                    Case 1, 3
                        ' On a reset-connection request, this stub only returns to the login
                        ' database, while a real server also resets session state such as SET
                        ' options and temporary objects.
                        If (st And 8) <> 0 Then Cur = LoginDb ' pooled connection reset
                        SyncLock G
                            If t = 1 Then
                                Dim h = BitConverter.ToInt32(m, 0)
                                Batch(Encoding.Unicode.GetString(m, h, m.Length - h), Nothing, False)
                            Else
                                Rpc(m)
                            End If
                        End SyncLock
                    Case 6 : Done(&HFD, &H20, 0) ' attention
                    ' Any other message type, including transaction-manager requests that a real
                    ' SQL Server accepts, is answered with a severity-16 error and a DONE with the
                    ' error bit.
                    Case Else : Msg(0, 16, "Unsupported request type " & t)
                        Done(&HFD, 2, 0)
                End Select
                Flush()
            Loop
        Catch ex As Exception
            Console.Error.WriteLine("session " & Spid & ": " & ex.Message)
        Finally
            SyncLock All : All.Remove(Me) : End SyncLock
            C.Close()
        End Try
    End Sub

    Function ReadN(n As Integer) As Byte()
        Dim b(n - 1) As Byte, p = 0
        While p < n
            Dim k = S.Read(b, p, n - p)
            If k <= 0 Then Return Nothing
            p += k
        End While
        Return b
    End Function

    ' One message: packets until the end-of-message bit; returns the payload.
    Function ReadMsg(ByRef type As Integer, ByRef status As Integer) As Byte()
        Dim ms As New MemoryStream, first = True
        Do
            Dim h = ReadN(8)
            If h Is Nothing Then Return Nothing
            If first Then type = h(0) : status = h(1) : first = False
            Dim body = ReadN(h(2) * 256 + h(3) - 8)
            If body Is Nothing Then Return Nothing
            ms.Write(body, 0, body.Length)
            If (h(1) And 1) <> 0 Then Return ms.ToArray()
        Loop
    End Function

    Sub Flush(Optional type As Integer = 4)
        If S Is Nothing Then O.SetLength(0) : Return
        Dim data = O.ToArray(), p = 0, id = 1
        O.SetLength(0)
        Do
            Dim n = Math.Min(PktSize - 8, data.Length - p), last = p + n >= data.Length
            Dim h As Byte() = {CByte(type), CByte(If(last, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And 255), CByte(Spid >> 8), CByte(Spid And 255), CByte(id And 255), 0}
            S.Write(h, 0, 8) : S.Write(data, p, n)
            p += n : id += 1
            If last Then Exit Do
        Loop
        S.Flush()
    End Sub

    Sub Prelogin()
        ' options: VERSION 6 bytes, ENCRYPTION (2 = not supported), INSTOPT, THREADID (empty), MARS (off)
        Dim lens = {6, 1, 1, 0, 1}, off = 5 * 5 + 1
        For i = 0 To 4
            O.U1(i) : O.U1(off >> 8) : O.U1(off) : O.U1(0) : O.U1(lens(i))
            off += lens(i)
        Next
        O.U1(&HFF)
        O.Bytes(New Byte() {15, 0, 7, &HD0, 0, 0, 2, 0, 0})
    End Sub

    Shared Function LStr(m As Byte(), at As Integer) As String
        Return Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, at), BitConverter.ToUInt16(m, at + 2) * 2)
    End Function

    Function Login(m As Byte()) As Boolean
        PktSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(m, 8)))
        Dim db = LStr(m, 68), tok As Byte() = Nothing
        If db = "" Then db = "master"
        If (m(25) And &H80) <> 0 Then ' integrated: run the NTLM round, take the user from its answer
            Dim so = BitConverter.ToUInt16(m, 78), sl As Long = BitConverter.ToUInt16(m, 80)
            If sl = &HFFFF Then sl = BitConverter.ToUInt32(m, 90)
            tok = Ntlm.Challenge(m.Skip(so).Take(CInt(sl)).ToArray())
            User = Host & "\" & Environment.UserName
            If tok IsNot Nothing Then
                O.U1(&HED) : O.U2(tok.Length) : O.Bytes(tok)
                Flush()
                Dim t, st As Integer
                Dim a = ReadMsg(t, st)
                If a Is Nothing OrElse t <> &H11 Then Return False
                ' The user name is read from the AUTHENTICATE message without checking its
                ' response. A real server validates the credentials through Windows before it
                ' accepts the login.
                User = If(Ntlm.UserOf(a), User)
            End If
        Else
            User = LStr(m, 40)
            Dim pw = m.Skip(BitConverter.ToUInt16(m, 44)).Take(BitConverter.ToUInt16(m, 46) * 2).
                Select(Function(x) CByte((((x Xor &HA5) << 4) Or ((x Xor &HA5) >> 4)) And 255)).ToArray()
            SyncLock G
                ' The only SQL login accepted is sa with the configured password. A real server
                ' accepts any login that is defined on it.
                If Not User.Equals("sa", StringComparison.OrdinalIgnoreCase) OrElse Encoding.Unicode.GetString(pw) <> SaPass Then
                    Return Refuse(18456, 14, "Login failed for user '" & User & "'.")
                ElseIf Not SaEnabled Then
                    Return Refuse(18470, 14, "Login failed for user '" & User & "'. Reason: The account is disabled.")
                End If
            End SyncLock
        End If
        Dim d As DbInfo
        SyncLock G : d = Find(db) : End SyncLock
        If d Is Nothing Then
            Msg(4060, 11, "Cannot open database """ & db & """ requested by the login. The login failed.")
            Return Refuse(18456, 14, "Login failed for user '" & User & "'.")
        End If
        Cur = d.Name : LoginDb = d.Name
        Console.WriteLine("login " & User & If(tok IsNot Nothing, " (NTLM)", "") & " -> " & Cur)
        Env(1, Cur, "master")
        Msg(5701, 0, "Changed database context to '" & Cur & "'.")
        Dim b As New Buf
        b.U1(7) : b.U1(5) : b.Bytes(Collation) : b.U1(0)
        O.Tok(&HE3, b)
        ' The language is always us_english, whatever language the client asked for in LOGIN7,
        ' while a real server applies the requested language.
        Env(2, "us_english", "")
        Msg(5703, 0, "Changed language setting to us_english.")
        Env(4, PktSize.ToString(), "4096")
        b = New Buf
        ' The LOGINACK reports a fixed program name and version instead of the real server's
        ' values.
        b.U1(1) : b.Bytes(New Byte() {&H74, 0, 0, 4}) : b.BV("SQLEXPRESS stand-in") : b.Bytes(New Byte() {15, 0, 7, &HD0})
        O.Tok(&HAD, b)
        Done(&HFD, 0, 0)
        Return True
    End Function

    Function Refuse(num As Integer, cls As Integer, text As String) As Boolean
        Msg(num, cls, text)
        Done(&HFD, 2, 0)
        Flush()
        Return False
    End Function

    Sub Env(type As Integer, nv As String, ov As String)
        Dim b As New Buf
        b.U1(type) : b.BV(nv) : b.BV(ov)
        O.Tok(&HE3, b)
    End Sub

    ' ERROR (class > 10) or INFO token.
    Sub Msg(num As Integer, cls As Integer, text As String, Optional state As Integer = 1)
        Dim b As New Buf
        ' Each message reports an empty procedure name and line number 1, while a real server
        ' reports the actual procedure and the line within the batch.
        b.U4(num) : b.U1(state) : b.U1(cls) : b.UV(text) : b.BV(Host & "\SQLEXPRESS") : b.BV("") : b.U4(1)
        O.Tok(If(cls > 10, &HAA, &HAB), b)
        If cls > 10 Then
            Failed = True : AnyFailed = True
            If C Is Nothing Then Console.Error.WriteLine("Msg " & num & ": " & text)
        End If
    End Sub

    Dim CurCmd As Integer ' 0xC1 after a SELECT: the client then ignores the row count as "records affected"
    Sub Done(tok As Integer, status As Integer, count As Long)
        O.U1(tok) : O.U2(status) : O.U2(CurCmd) : O.U8(count)
        CurCmd = 0
    End Sub

    ' Result set: kinds per column: i int, l bigint, f float, s nvarchar, b varbinary.
    Sub Rows(names As IList(Of String), kinds As String, rs As List(Of Object()))
        CurCmd = &HC1
        O.U1(&H81) : O.U2(names.Count)
        Dim plp(names.Count - 1) As Boolean
        For i = 0 To names.Count - 1
            ' Every column is sent with user type 0 and only the nullable flag. A real server
            ' sends each column's actual flags.
            O.U4(0) : O.U2(1)
            Select Case kinds(i)
                Case "i"c : O.U1(&H26) : O.U1(4)
                Case "l"c : O.U1(&H26) : O.U1(8)
                Case "f"c : O.U1(&H6D) : O.U1(8)
                Case Else
                    Dim k = i
                    plp(i) = rs.Any(Function(r) r(k) IsNot Nothing AndAlso Cell(r(k), kinds(k)).Length > 8000)
                    O.U1(If(kinds(i) = "b"c, &HA5, &HE7)) : O.U2(If(plp(i), &HFFFF, 8000))
                    If kinds(i) = "s"c Then O.Bytes(Collation)
            End Select
            O.BV(names(i))
        Next
        For Each r In rs
            O.U1(&HD1)
            For i = 0 To names.Count - 1
                Dim v = r(i)
                Select Case kinds(i)
                    Case "i"c, "l"c, "f"c
                        If v Is Nothing Then
                            O.U1(0)
                        ElseIf kinds(i) = "f"c Then
                            O.U1(8) : O.Bytes(BitConverter.GetBytes(Convert.ToDouble(v)))
                        Else
                            O.U1(If(kinds(i) = "i"c, 4, 8)) : If kinds(i) = "i"c Then O.U4(Convert.ToInt64(v)) Else O.U8(Convert.ToInt64(v))
                        End If
                    Case Else
                        Dim bs = If(v Is Nothing, Nothing, Cell(v, kinds(i)))
                        If plp(i) Then
                            If bs Is Nothing Then
                                O.U8(-1)
                            Else
                                O.U8(bs.Length) : If bs.Length > 0 Then O.U4(bs.Length) : O.Bytes(bs)
                                O.U4(0)
                            End If
                        ElseIf bs Is Nothing Then
                            O.U2(&HFFFF)
                        Else
                            O.U2(bs.Length) : O.Bytes(bs)
                        End If
                End Select
            Next
        Next
    End Sub

    Shared Function Cell(v As Object, kind As Char) As Byte()
        If kind = "b"c AndAlso TypeOf v Is Byte() Then Return DirectCast(v, Byte())
        ' A DateTime value is sent as nvarchar text, not as a date/time column type as a real
        ' server would send it.
        If TypeOf v Is DateTime Then Return Encoding.Unicode.GetBytes(CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff"))
        Return Encoding.Unicode.GetBytes(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))
    End Function

    ' RPC: sp_executesql (proc id 10) with @stmt, @params and the values.
    Sub Rpc(m As Byte())
        Dim p = BitConverter.ToInt32(m, 0), name As String
        Dim nl = BitConverter.ToUInt16(m, p) : p += 2
        If nl = &HFFFF Then
            Dim id = BitConverter.ToUInt16(m, p) : p += 2
            name = If(id = 10, "sp_executesql", "proc id " & id)
        Else
            name = Encoding.Unicode.GetString(m, p, nl * 2) : p += nl * 2
        End If
        p += 2
        Dim names As New List(Of String), vals As New List(Of Object)
        Try
            While p < m.Length AndAlso m(p) <> &H80 AndAlso m(p) <> &HFF
                Dim l = m(p)
                names.Add(Encoding.Unicode.GetString(m, p + 1, l * 2)) : p += 1 + l * 2 + 1
                vals.Add(Value(m, p))
            End While
        Catch ex As Exception
            Msg(8016, 16, "The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. " & ex.Message)
        End Try
        Dim saved = Cur
        If Failed Then
        ElseIf name.ToLowerInvariant() <> "sp_executesql" OrElse vals.Count = 0 Then
            ' Only sp_executesql runs, whether it is named or called by proc id 10. Any other
            ' procedure gets error 2812, while a real server runs any existing procedure.
            Msg(2812, 16, "Could not find stored procedure '" & name & "'.")
        Else
            Dim prm As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For i = 2 To names.Count - 1 : prm(names(i)) = vals(i) : Next
            Batch(CStr(vals(0)), prm, True)
        End If
        If Not Cur.Equals(saved) Then Env(1, saved, Cur) : Cur = saved ' USE inside the call ends with it
        O.U1(&H79) : O.U4(If(AnyFailed, 1, 0))
        Done(&HFE, If(AnyFailed, 2, 0), 0)
    End Sub

    ' One parameter value: TYPE_INFO then the value.
    Shared Function Value(m As Byte(), ByRef p As Integer) As Object
        Dim t = m(p) : p += 1
        Select Case t
            Case &H26, &H68, &H6D ' INTN, BITN, FLTN
                p += 1
                Dim l = m(p) : p += 1
                Dim r As Object = Nothing
                If l = 0 Then Return Nothing
                If t = &H68 Then
                    r = m(p) <> 0
                ElseIf t = &H6D Then
                    r = If(l = 4, CDbl(BitConverter.ToSingle(m, p)), BitConverter.ToDouble(m, p))
                Else
                    r = If(l = 1, CLng(m(p)), If(l = 2, CLng(BitConverter.ToInt16(m, p)), If(l = 4, CLng(BitConverter.ToInt32(m, p)), BitConverter.ToInt64(m, p))))
                End If
                p += l
                Return r
            Case &H30, &H34, &H38, &H7F ' tinyint, smallint, int, bigint
                Dim l = If(t = &H30, 1, If(t = &H34, 2, If(t = &H38, 4, 8)))
                Dim r = If(l = 1, CLng(m(p)), If(l = 2, CLng(BitConverter.ToInt16(m, p)), If(l = 4, CLng(BitConverter.ToInt32(m, p)), BitConverter.ToInt64(m, p))))
                p += l
                Return r
            Case &HA7, &HAF, &HE7, &HEF, &HA5, &HAD ' (n)(var)char, (var)binary
                Dim max = BitConverter.ToUInt16(m, p) : p += 2
                If t <> &HA5 AndAlso t <> &HAD Then p += 5
                Dim b As Byte()
                If max = &HFFFF Then ' PLP
                    Dim total = BitConverter.ToInt64(m, p) : p += 8
                    If total = -1 Then Return Nothing
                    Dim ms As New MemoryStream
                    Do
                        Dim n = BitConverter.ToInt32(m, p) : p += 4
                        If n = 0 Then Exit Do
                        ms.Write(m, p, n) : p += n
                    Loop
                    b = ms.ToArray()
                Else
                    Dim n = BitConverter.ToUInt16(m, p) : p += 2
                    If n = &HFFFF Then Return Nothing
                    b = m.Skip(p).Take(n).ToArray() : p += n
                End If
                Return Text(t, b)
            Case &H23, &H63 ' text, ntext
                p += 4 + 5
                Dim n = BitConverter.ToInt32(m, p) : p += 4
                If n = -1 Then Return Nothing
                Dim b = m.Skip(p).Take(n).ToArray() : p += n
                Return Text(t, b)
        End Select
        ' Other parameter types, such as decimal, date/time or uniqueidentifier, throw here. Rpc
        ' then turns this into error 8016, while a real server accepts those types.
        Throw New NotSupportedException("parameter type 0x" & t.ToString("X2"))
    End Function

    Shared Function Text(t As Byte, b As Byte()) As Object
        If t = &HA5 OrElse t = &HAD Then Return b
        If t = &HE7 OrElse t = &HEF OrElse t = &H63 Then Return Encoding.Unicode.GetString(b)
        Return Encoding.GetEncoding(1252).GetString(b)
    End Function
End Class

' The server side of NTLM inside SPNEGO: answers the client's NEGOTIATE with a CHALLENGE (the token
' is not checked) and reads the user name from the client's AUTHENTICATE.
Public Module Ntlm
    ReadOnly Sig As Byte() = Encoding.ASCII.GetBytes("NTLMSSP" & ChrW(0))

    Function At(b As Byte()) As Integer
        For i = 0 To b.Length - 12
            If b.Skip(i).Take(8).SequenceEqual(Sig) Then Return i
        Next
        Return -1
    End Function

    Function Der(tag As Integer, c As Byte()) As Byte()
        Dim h As New List(Of Byte) From {CByte(tag)}
        If c.Length < 128 Then
            h.Add(CByte(c.Length))
        ElseIf c.Length < 256 Then
            h.Add(&H81) : h.Add(CByte(c.Length))
        Else
            h.Add(&H82) : h.Add(CByte(c.Length >> 8)) : h.Add(CByte(c.Length And 255))
        End If
        Return h.Concat(c).ToArray()
    End Function

    Function Av(id As Integer, v As Byte()) As Byte()
        Return New Byte() {CByte(id), 0, CByte(v.Length And 255), CByte(v.Length >> 8)}.Concat(v).ToArray()
    End Function

    Function Challenge(tok As Byte()) As Byte()
        Dim i = At(tok)
        If i < 0 OrElse tok(i + 8) <> 1 Then Return Nothing
        Dim cf = BitConverter.ToUInt32(tok, i + 12)
        Dim flags = (cf And &HE2088235UI) Or &H820000UI ' client's choices we support, plus target info / server
        Dim dom = Encoding.Unicode.GetBytes(Host), lo = Encoding.Unicode.GetBytes(Host.ToLowerInvariant())
        Dim info = Av(2, dom).Concat(Av(1, dom)).Concat(Av(4, lo)).Concat(Av(3, lo)).
            Concat(Av(7, BitConverter.GetBytes(DateTime.UtcNow.ToFileTimeUtc()))).Concat(Av(0, {})).ToArray()
        Dim ch(7) As Byte
        Dim rnd As New Random() : rnd.NextBytes(ch)
        Dim b As New Buf
        b.Bytes(Sig) : b.U4(2)
        b.U2(dom.Length) : b.U2(dom.Length) : b.U4(56)
        b.U4(flags) : b.Bytes(ch) : b.U8(0)
        b.U2(info.Length) : b.U2(info.Length) : b.U4(56 + dom.Length)
        b.Bytes(New Byte() {10, 0, &H61, &H4A, 0, 0, 0, 15})
        b.Bytes(dom) : b.Bytes(info)
        Dim msg = b.ToArray()
        If tok(0) <> &H60 Then Return msg ' bare NTLM
        Dim oid As Byte() = {6, 10, &H2B, 6, 1, 4, 1, &H82, &H37, 2, 2, 10}
        Return Der(&HA1, Der(&H30, Der(&HA0, {10, 1, 1}).Concat(Der(&HA1, oid)).Concat(Der(&HA2, Der(4, msg))).ToArray()))
    End Function

    Function UserOf(tok As Byte()) As String
        Dim i = At(tok)
        If i < 0 OrElse tok(i + 8) <> 3 Then Return Nothing
        Dim f = Function(o As Integer) Encoding.Unicode.GetString(tok, i + BitConverter.ToInt32(tok, i + o + 4), BitConverter.ToUInt16(tok, i + o))
        Return f(28) & "\" & f(36)
    End Function
End Module
