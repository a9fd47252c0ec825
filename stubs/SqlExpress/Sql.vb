' Stand-in for the SQL Server Express instance .\SQLEXPRESS: the T-SQL side. A batch is cut into
' tokens and statements; USE, SET, CREATE/DROP/ALTER DATABASE, RESTORE, sp_password and ALTER LOGIN are
' carried out here on the catalog and the files; table statements go to SQLite on the current database.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Class T ' token: w word, v @variable, s string, q [quoted] name, n number, p punctuation
    Public K As Char, Raw, V As String, Sp As Boolean
    Function U() As String
        Return If(K = "w"c, V.ToUpperInvariant(), "")
    End Function
End Class

Public Class SqlErr
    Inherits Exception
    Public Num, Cls As Integer
    Sub New(n As Integer, c As Integer, m As String)
        MyBase.New(m) : Num = n : Cls = c
    End Sub
End Class

Partial Public Class Session
    Shared ReadOnly Starts As New HashSet(Of String) From {"USE", "SET", "CREATE", "DROP", "ALTER", "RESTORE", "BACKUP", "INSERT",
        "SELECT", "UPDATE", "DELETE", "EXEC", "EXECUTE", "DECLARE", "PRINT", "TRUNCATE", "GRANT"}
    Shared ReadOnly IC As StringComparison = StringComparison.OrdinalIgnoreCase
    Dim Count As Long

    Shared Function Quoted(s As String, k As Integer, close As Char, ByRef v As String) As Integer
        Dim sb As New StringBuilder
        Do
            If k >= s.Length Then Throw New SqlErr(105, 15, "Unclosed quotation mark after the character string '" & sb.ToString() & "'.")
            If s(k) = close Then
                If k + 1 < s.Length AndAlso s(k + 1) = close Then sb.Append(close) : k += 2 : Continue Do
                v = sb.ToString()
                Return k + 1
            End If
            sb.Append(s(k)) : k += 1
        Loop
    End Function

    Shared Function Lex(s As String) As List(Of T)
        Dim r As New List(Of T), i = 0, sp = False
        While i < s.Length
            Dim c = s(i), j = i + 1, nc = If(j < s.Length, s(j), ChrW(0))
            If Char.IsWhiteSpace(c) Then
                i = j : sp = True
            ElseIf c = "-"c AndAlso nc = "-"c Then
                i = s.IndexOf(ChrW(10), j) : If i < 0 Then i = s.Length
                sp = True
            ElseIf c = "/"c AndAlso nc = "*"c Then
                i = s.IndexOf("*/", j + 1) : i = If(i < 0, s.Length, i + 2) : sp = True
            Else
                Dim t As New T With {.Sp = sp}
                If c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso nc = "'"c) Then
                    j = Quoted(s, If(c = "'"c, j, j + 1), "'"c, t.V) : t.K = "s"c
                ElseIf c = "["c OrElse c = """"c Then
                    j = Quoted(s, j, If(c = "["c, "]"c, """"c), t.V) : t.K = "q"c
                ElseIf Char.IsLetter(c) OrElse "_@#".Contains(c) Then
                    While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse "_@#$".Contains(s(j))) : j += 1 : End While
                    t.K = If(c = "@"c, "v"c, "w"c) : t.V = s.Substring(i, j - i)
                ElseIf Char.IsDigit(c) Then
                    ' Numbers are only digits and dots, unlike T-SQL, which also reads 0x binary
                    ' literals and exponents. So 0x1F lexes here as the number 0 followed by the
                    ' word x1F.
                    While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c) : j += 1 : End While
                    t.K = "n"c : t.V = s.Substring(i, j - i)
                Else
                    If j < s.Length AndAlso {"<>", "<=", ">=", "!=", "||"}.Contains(s.Substring(i, 2)) Then j += 1
                    t.K = "p"c : t.V = s.Substring(i, j - i)
                End If
                t.Raw = s.Substring(i, j - i) : r.Add(t) : i = j : sp = False
            End If
        End While
        Return r
    End Function

    ' Statements end at ";" or where a statement word starts one (T-SQL needs no separator).
    Shared Function Split(ts As List(Of T)) As List(Of List(Of T))
        Dim r As New List(Of List(Of T)), cur As New List(Of T), depth = 0
        For Each t In ts
            If t.K = "p"c AndAlso t.V = ";" AndAlso depth = 0 Then
                If cur.Count > 0 Then r.Add(cur) : cur = New List(Of T)
                Continue For
            End If
            If t.K = "p"c AndAlso t.V = "(" Then depth += 1
            If t.K = "p"c AndAlso t.V = ")" Then depth -= 1
            ' Statement ends are guessed from leading words through NewStmt, unlike SQL Server,
            ' which parses the whole batch. Any statement word not excused there starts a new
            ' statement.
            If depth = 0 AndAlso cur.Count > 0 AndAlso NewStmt(cur, t) Then r.Add(cur) : cur = New List(Of T)
            cur.Add(t)
        Next
        If cur.Count > 0 Then r.Add(cur)
        Return r
    End Function

    Shared Function NewStmt(cur As List(Of T), t As T) As Boolean
        Dim u = t.U(), f = cur(0).U(), prev = cur(cur.Count - 1).U()
        If u.StartsWith("SP_") Then Return prev <> "EXEC" AndAlso prev <> "EXECUTE"
        If Not Starts.Contains(u) Then Return False
        If (u = "DELETE" OrElse u = "UPDATE") AndAlso (prev = "ON" OrElse prev = "FOR" OrElse prev = "AFTER") Then Return False
        If u = "SET" AndAlso (prev = "DELETE" OrElse prev = "UPDATE") Then Return False
        If u = "SET" AndAlso (f = "UPDATE" OrElse f = "ALTER") AndAlso Not cur.Any(Function(x) x.U() = "SET") Then Return False
        If u = "SELECT" AndAlso (f = "INSERT" OrElse f = "CREATE") Then Return False
        Return True
    End Function

    Shared Function Groups(st As List(Of T), from As Integer) As List(Of List(Of T)) ' comma-separated parts
        Dim r As New List(Of List(Of T)) From {New List(Of T)}, depth = 0
        For Each t In st.Skip(from)
            If t.K = "p"c AndAlso t.V = "(" Then depth += 1
            If t.K = "p"c AndAlso t.V = ")" Then depth -= 1
            If t.K = "p"c AndAlso t.V = "," AndAlso depth = 0 Then r.Add(New List(Of T)) Else r(r.Count - 1).Add(t)
        Next
        Return r.Where(Function(g) g.Count > 0).ToList()
    End Function

    Shared Function Val(t As T, prm As Dictionary(Of String, Object)) As String
        If t.K = "v"c Then
            Dim o As Object = Nothing
            If prm IsNot Nothing Then prm.TryGetValue(t.V, o)
            Return If(o Is Nothing, Nothing, Convert.ToString(o, Globalization.CultureInfo.InvariantCulture))
        End If
        Return If(t.U() = "NULL", Nothing, t.V)
    End Function

    Shared Function WinDir(p As String) As String
        Return p.Substring(0, Math.Max(0, p.LastIndexOfAny({"\"c, "/"c})))
    End Function

    Public Sub Batch(sql As String, prm As Dictionary(Of String, Object), rpc As Boolean)
        Dim sts As List(Of List(Of T))
        Dim dn = If(rpc, &HFF, &HFD)
        Try
            sts = Split(Lex(sql))
            ' A DECLAREd local fails here with error 137, because only names in prm count. SQL
            ' Server accepts @names declared earlier in the batch.
            For Each st In sts ' every @name must be a parameter (a procedure's "@arg =" names excepted)
                Dim proc = st(0).U().StartsWith("SP_") OrElse st(0).U().StartsWith("EXEC")
                For k = 0 To st.Count - 1
                    Dim v = st(k)
                    If v.K = "v"c AndAlso Not v.V.StartsWith("@@") AndAlso (prm Is Nothing OrElse Not prm.ContainsKey(v.V)) AndAlso
                        Not (proc AndAlso k + 1 < st.Count AndAlso st(k + 1).V = "=") Then Throw New SqlErr(137, 15, "Must declare the scalar variable """ & v.V & """.")
                Next
            Next
        Catch e As SqlErr
            Msg(e.Num, e.Cls, e.Message) : Done(dn, 2, 0)
            Return
        End Try
        If sts.Count = 0 Then Done(dn, If(rpc, 1, 0), 0)
        For i = 0 To sts.Count - 1
            Failed = False : Count = -1
            Try
                Exec(sts(i), prm)
            Catch e As SqlErr
                Msg(e.Num, e.Cls, e.Message)
            Catch e As ArgumentOutOfRangeException
                Msg(102, 15, "Incorrect syntax near '" & sts(i).Last().Raw & "'.")
            Catch e As Exception
                Msg(50000, 16, e.Message)
            End Try
            Done(dn, If(i < sts.Count - 1 OrElse rpc, 1, 0) Or If(Failed, 2, 0) Or If(Count >= 0, &H10, 0), Math.Max(Count, 0))
        Next
    End Sub

    Sub Exec(st As List(Of T), prm As Dictionary(Of String, Object))
        Dim w0 = st(0).U()
        If w0 = "EXEC" OrElse w0 = "EXECUTE" Then st = st.Skip(1).ToList() : w0 = st(0).U()
        Dim w1 = If(st.Count > 1, st(1).U(), "")
        Select Case w0
            Case "USE" : UseDb(Val(st(1), prm))
            ' Options are ignored here, unlike SQL Server, which applies them to the session.
            Case "SET" ' session options: accepted
            Case "RESTORE" : Restore(st, prm)
            Case "SP_PASSWORD" : SpPassword(st, prm)
            Case "CREATE", "DROP", "ALTER", "INSERT", "SELECT", "UPDATE", "DELETE"
                If w1 = "DATABASE" AndAlso w0 = "CREATE" Then
                    CreateDb(st, prm)
                ElseIf w1 = "DATABASE" AndAlso w0 = "DROP" Then
                    DropDb(Val(st(2), prm))
                ElseIf w1 = "DATABASE" AndAlso w0 = "ALTER" Then
                    AlterDb(st, prm)
                ElseIf w1 = "LOGIN" AndAlso w0 = "ALTER" Then
                    AlterLogin(st, prm)
                Else
                    Lite(st, prm)
                End If
            Case Else
                ' Every procedure except sp_password, and words such as DECLARE, PRINT, GRANT or
                ' BACKUP, end up here as error 2812, unlike SQL Server, which runs them.
                If st(0).K = "w"c Then Msg(2812, 16, "Could not find stored procedure '" & st(0).V & "'.") Else Msg(102, 15, "Incorrect syntax near '" & st(0).Raw & "'.")
        End Select
    End Sub

    Sub UseDb(n As String)
        Dim d = Find(n)
        If d Is Nothing Then Msg(911, 16, "Database '" & n & "' does not exist. Make sure that the name is entered correctly.") : Return
        Env(1, d.Name, Cur) : Cur = d.Name
        Msg(5701, 0, "Changed database context to '" & Cur & "'.")
    End Sub

    Sub CreateDb(st As List(Of T), prm As Dictionary(Of String, Object))
        Dim n = Val(st(2), prm)
        If Find(n) IsNot Nothing Then Msg(1801, 16, "Database '" & n & "' already exists. Choose a different database name.") : Return
        Dim fs = (From k In Enumerable.Range(0, Math.Max(0, st.Count - 2)) Where st(k).U() = "FILENAME" AndAlso st(k + 1).V = "=" Select Val(st(k + 2), prm)).ToList()
        Dim mdf = If(fs.Count > 0, fs(0), DataDir(Versions(1)) & "\" & n & ".mdf")
        Dim ldf = If(fs.Count > 1, fs(1), WinDir(mdf) & "\" & n & "_log.ldf")
        For Each f In {mdf, ldf}
            If Not Directory.Exists(Path.GetDirectoryName(Map(f))) Then
                Msg(5123, 16, "CREATE FILE encountered operating system error 3(The system cannot find the path specified.) while attempting to open or create the physical file '" & f & "'.")
            ElseIf File.Exists(Map(f)) Then
                Msg(5170, 16, "Cannot create file '" & f & "' because it already exists. Change the file path or the file name, and retry the operation.")
            End If
        Next
        If Failed Then Msg(1802, 16, "CREATE DATABASE failed. Some file names listed could not be created. Check related errors.") : Return
        OpenLite(Map(mdf)).Close()
        File.WriteAllBytes(Map(ldf), {})
        Dbs(n) = New DbInfo With {.Name = n, .Mdf = mdf, .Ldf = ldf}
        Save()
    End Sub

    Sub DropDb(n As String)
        Dim d = Find(n)
        If d Is Nothing OrElse d.Name.Equals("master", IC) Then Msg(3701, 11, "Cannot drop the database '" & n & "', because it does not exist or you do not have permission.") : Return
        SyncLock All
            If All.Any(Function(x) d.Name.Equals(x.Cur, IC)) Then Msg(3702, 16, "Cannot drop database """ & d.Name & """ because it is currently in use.") : Return
        End SyncLock
        For Each f In {d.Mdf, d.Ldf}
            If File.Exists(Map(f)) Then File.Delete(Map(f))
        Next
        Dbs.Remove(d.Name)
        Save()
    End Sub

    Sub AlterDb(st As List(Of T), prm As Dictionary(Of String, Object))
        Dim n = Val(st(2), prm), d = Find(n), w = st(3).U()
        If d Is Nothing Then
            Msg(5011, 14, "User does not have permission to alter database '" & n & "', the database does not exist, or the database is not in a state that allows access checks.")
            Msg(5069, 16, "ALTER DATABASE statement failed.")
        ElseIf w = "MODIFY" AndAlso st(4).U() = "NAME" Then
            Dim nn = Val(st(6), prm), o = Find(nn)
            If o IsNot Nothing AndAlso o IsNot d Then Msg(1801, 16, "Database '" & nn & "' already exists. Choose a different database name.") : Return
            SyncLock All
                For Each x In All
                    If d.Name.Equals(x.Cur, IC) Then x.Cur = nn
                    If d.Name.Equals(x.LoginDb, IC) Then x.LoginDb = nn
                Next
            End SyncLock
            Dbs.Remove(d.Name) : d.Name = nn : Dbs(nn) = d
            Save()
            Msg(5021, 0, "The database name '" & nn & "' has been set.")
        ElseIf w <> "SET" Then ' SET SINGLE_USER [WITH ROLLBACK IMMEDIATE], MULTI_USER and other options are accepted
            Msg(102, 15, "Incorrect syntax near '" & st(3).Raw & "'.")
        End If
    End Sub

    Sub AlterLogin(st As List(Of T), prm As Dictionary(Of String, Object))
        Dim n = Val(st(2), prm), w = st(3).U()
        Dim old = st.FindIndex(Function(x) x.U() = "OLD_PASSWORD")
        ' Only the sa login exists in this stub, so any other name gives 15151, whereas SQL Server
        ' alters any existing login.
        If Not "sa".Equals(n, IC) OrElse (old > 0 AndAlso Val(st(old + 2), prm) <> SaPass) Then
            Msg(15151, 16, "Cannot alter the login '" & n & "', because it does not exist or you do not have permission.")
        ElseIf w = "ENABLE" OrElse w = "DISABLE" Then
            SaEnabled = w = "ENABLE"
        ElseIf w = "WITH" AndAlso st(4).U() = "PASSWORD" Then
            SaPass = Val(st(6), prm)
        Else
            Msg(102, 15, "Incorrect syntax near '" & st(3).Raw & "'.")
        End If
        Save()
    End Sub

    ' sp_password [@old =] old, [@new =] new [, [@loginame =] login]
    Sub SpPassword(st As List(Of T), prm As Dictionary(Of String, Object))
        Dim names = {"@old", "@new", "@loginame"}, a As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim gs = Groups(st, 1)
        For i = 0 To gs.Count - 1
            Dim g = gs(i)
            If g.Count >= 3 AndAlso g(1).V = "=" Then a(g(0).V) = Val(g(2), prm) Else a(names(Math.Min(i, 2))) = Val(g(0), prm)
        Next
        Dim login = If(a.ContainsKey("@loginame"), a("@loginame"), User), old As String = Nothing
        If Not "sa".Equals(login, IC) Then Msg(15007, 16, "'" & login & "' is not a valid login or you do not have permission.") : Return
        If a.TryGetValue("@old", old) AndAlso old IsNot Nothing AndAlso old <> SaPass Then
            Msg(15211, 16, "Old (current) password incorrect for user. The password was not changed.") : Return
        End If
        SaPass = If(a.ContainsKey("@new"), a("@new"), Nothing)
        If SaPass Is Nothing Then SaPass = ""
        Save()
    End Sub

    ' RESTORE DATABASE x FROM DISK = '...' [WITH FILE = 1, MOVE 'l' TO 'p', REPLACE, ...] | RESTORE FILELISTONLY FROM DISK = '...'
    Sub Restore(st As List(Of T), prm As Dictionary(Of String, Object))
        Dim kind = st(1).U(), verb = If(kind = "FILELISTONLY", "RESTORE FILELIST", "RESTORE " & kind)
        If kind <> "DATABASE" AndAlso kind <> "FILELISTONLY" Then Throw New SqlErr(102, 15, "Incorrect syntax near '" & st(1).Raw & "'.")
        Dim k = st.FindIndex(Function(x) x.U() = "DISK")
        Dim bak = Val(st(k + 2), prm), files As New List(Of Object()), bakDb As String = Nothing
        If Not File.Exists(Map(bak)) Then
            Msg(3201, 16, "Cannot open backup device '" & bak & "'. Operating system error 2(The system cannot find the file specified.).")
            Msg(3013, 16, verb & " is terminating abnormally.") : Return
        End If
        Try
            Using c = OpenLite(Map(bak)), cmd = c.CreateCommand()
                cmd.CommandText = "SELECT Name FROM __backup_db" : bakDb = CStr(cmd.ExecuteScalar())
                cmd.CommandText = "SELECT LogicalName, PhysicalName, Type FROM __backup_files"
                Using r = cmd.ExecuteReader()
                    While r.Read() : files.Add({r.GetString(0), r.GetString(1), r.GetString(2)}) : End While
                End Using
            End Using
        Catch ex As Exception
            Msg(3241, 16, "The media family on device '" & bak & "' is incorrectly formed. SQL Server cannot process this media family.")
            Msg(3013, 16, verb & " is terminating abnormally.") : Return
        End Try
        If kind = "FILELISTONLY" Then Rows({"LogicalName", "PhysicalName", "Type"}, "sss", files) : Count = files.Count : Return

        Dim n = Val(st(2), prm), moves As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase), replace = False
        Dim w = st.FindIndex(Function(x) x.U() = "WITH")
        For Each g In If(w > 0, Groups(st, w + 1), New List(Of List(Of T)))
            Select Case g(0).U()
                Case "MOVE" : moves(Val(g(1), prm)) = Val(g(3), prm)
                Case "REPLACE" : replace = True
                ' These backup files hold only set 1, so any other FILE number fails with 4038,
                ' where SQL Server would look for that set on the media.
                Case "FILE" : If Val(g(2), prm) <> "1" Then Msg(4038, 16, "Cannot find file ID " & Val(g(2), prm) & " on device '" & bak & "'.")
            End Select
        Next
        For Each l In moves.Keys
            If Not files.Any(Function(f) l.Equals(CStr(f(0)), IC)) Then
                Msg(3234, 16, "Logical file '" & l & "' is not part of database '" & n & "'. Use RESTORE FILELISTONLY to obtain the list of logical file names.")
            End If
        Next
        Dim old = Find(n)
        If Not Failed AndAlso old IsNot Nothing AndAlso Not replace AndAlso Not old.Name.Equals(bakDb, IC) Then
            Msg(3154, 16, "The backup set holds a backup of a database other than the existing '" & n & "' database.")
        End If
        If Failed Then Msg(3013, 16, verb & " is terminating abnormally.") : Return
        Dim dest = files.Select(Function(f) If(moves.ContainsKey(CStr(f(0))), moves(CStr(f(0))), CStr(f(1)))).ToList()
        For i = 0 To files.Count - 1
            Dim p = dest(i), mp = Map(p)
            Dim owner = Dbs.Values.FirstOrDefault(Function(d) d IsNot old AndAlso (Map(d.Mdf) = mp OrElse Map(d.Ldf) = mp))
            Dim mine = old IsNot Nothing AndAlso (Map(old.Mdf) = mp OrElse Map(old.Ldf) = mp)
            If Not Directory.Exists(Path.GetDirectoryName(mp)) Then
                Msg(5133, 16, "Directory lookup for the file """ & p & """ failed with the operating system error 3(The system cannot find the path specified.).")
            ElseIf owner IsNot Nothing Then
                Msg(1834, 16, "The file '" & p & "' cannot be overwritten.  It is being used by database '" & owner.Name & "'.")
            ElseIf File.Exists(mp) AndAlso Not replace AndAlso Not mine Then
                Msg(3142, 16, "File """ & CStr(files(i)(0)) & """ cannot be restored over the existing """ & p & """. Reissue the RESTORE statement using WITH REPLACE to overwrite pre-existing files, or WITH MOVE to identify an alternate location.")
            Else
                Continue For
            End If
            Msg(3156, 16, "File '" & CStr(files(i)(0)) & "' cannot be restored to '" & p & "'. Use WITH MOVE to identify a valid location for the file.")
        Next
        If Failed Then
            Msg(3119, 16, "Problems were identified while planning for the RESTORE statement. Previous messages provide details.")
            Msg(3013, 16, verb & " is terminating abnormally.") : Return
        End If
        Dim di = Math.Max(0, files.FindIndex(Function(f) CStr(f(2)) = "D")), li = files.FindIndex(Function(f) CStr(f(2)) = "L")
        Dim mdf = dest(di), ldf = If(li >= 0, dest(li), WinDir(mdf) & "\" & n & "_log.ldf"), tmp = Map(mdf) & ".restoring"
        File.Copy(Map(bak), tmp, True)
        Using c = OpenLite(tmp), cmd = c.CreateCommand()
            cmd.CommandText = "DROP TABLE __backup_db; DROP TABLE __backup_files; VACUUM" : cmd.ExecuteNonQuery()
        End Using
        If old IsNot Nothing Then
            For Each f In {old.Mdf, old.Ldf}
                If File.Exists(Map(f)) Then File.Delete(Map(f))
            Next
            Dbs.Remove(old.Name)
        End If
        If File.Exists(Map(mdf)) Then File.Delete(Map(mdf))
        File.Move(tmp, Map(mdf))
        File.WriteAllBytes(Map(ldf), {})
        Dbs(n) = New DbInfo With {.Name = n, .Mdf = mdf, .Ldf = ldf}
        Save()
        ' The page count comes from the SQLite file size, not from pages copied. A 20000-byte file
        ' gives 20000 \ 8192 + 1 = 3 pages, and the fixed 0.010 seconds then reports 3 * 8 / 1024
        ' / 0.01 = 2.344 MB/sec, unlike SQL Server, which reports measured time.
        Dim pages = New FileInfo(Map(mdf)).Length \ 8192 + 1
        Msg(4035, 0, "Processed " & pages & " pages for database '" & n & "', file '" & CStr(files(di)(0)) & "' on file 1.")
        Msg(3014, 0, "RESTORE DATABASE successfully processed " & pages & " pages in 0.010 seconds (" & (pages * 8 / 1024 / 0.01).ToString("0.000", Globalization.CultureInfo.InvariantCulture) & " MB/sec).")
    End Sub

    ' Table statements on the current database's SQLite file; parameters are bound by name.
    Sub Lite(st As List(Of T), prm As Dictionary(Of String, Object))
        Dim d = Find(Cur)
        Try
            Using c = OpenLite(Map(d.Mdf)), cmd = c.CreateCommand()
                cmd.CommandText = Translate(st)
                For Each v In st.Where(Function(x) x.K = "v"c AndAlso Not x.V.StartsWith("@@")).Select(Function(x) x.V).Distinct(StringComparer.OrdinalIgnoreCase)
                    cmd.Parameters.AddWithValue(v, If(prm(v), DBNull.Value))
                Next
                Using r = cmd.ExecuteReader()
                    If r.FieldCount = 0 Then ' row counts only for INSERT, UPDATE, DELETE
                        If st(0).U() <> "CREATE" AndAlso st(0).U() <> "DROP" AndAlso st(0).U() <> "ALTER" Then Count = r.RecordsAffected
                        Return
                    End If
                    Dim rs As New List(Of Object()), names As New List(Of String), kinds = ""
                    While r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        For i = 0 To r.FieldCount - 1 : row(i) = If(r.IsDBNull(i), Nothing, r.GetValue(i)) : Next
                        rs.Add(row)
                    End While
                    For i = 0 To r.FieldCount - 1
                        names.Add(r.GetName(i)) : kinds &= Kind(r.GetDataTypeName(i), rs, i)
                    Next
                    Rows(names, kinds, rs) : Count = rs.Count
                End Using
            End Using
        Catch ex As SqliteException
            ' Only three SQLite messages map to SQL Server numbers. Every other SQLite error, such
            ' as a constraint failure, comes out as 102 with SQLite's own text, unlike SQL
            ' Server's specific errors.
            Dim m = Regex.Match(ex.Message, "no such table: (\S+)|table (\S+) already exists|no such column: (\S+)")
            If m.Groups(1).Success Then
                Msg(208, 16, "Invalid object name '" & m.Groups(1).Value & "'.")
            ElseIf m.Groups(2).Success Then
                Msg(2714, 16, "There is already an object named '" & m.Groups(2).Value.Trim(""""c, "["c, "]"c) & "' in the database.")
            ElseIf m.Groups(3).Success Then
                Msg(207, 16, "Invalid column name '" & m.Groups(3).Value & "'.")
            Else
                Msg(102, 15, ex.Message.Replace(vbLf, " "))
            End If
        End Try
    End Sub

    Shared Function Kind(decl As String, rs As List(Of Object()), i As Integer) As Char
        ' Result column types come from the values read, and the declared SQLite type is used only
        ' when a column has no non-null value, unlike SQL Server, which sends the declared type. A
        ' column holding 3 and 5000000000 gives l; holding 3 and 4 gives i.
        Dim vs = rs.Select(Function(r) r(i)).Where(Function(v) v IsNot Nothing).ToList()
        decl = If(decl, "").ToUpperInvariant()
        Dim big = decl.Contains("BIG")
        If vs.Count = 0 Then Return If(decl.Contains("INT"), If(big, "l"c, "i"c), If(decl.Contains("FLOAT") OrElse decl.Contains("REAL") OrElse decl.Contains("DOUBLE"), "f"c, "s"c))
        If vs.All(Function(v) TypeOf v Is Byte()) Then Return "b"c
        If vs.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte OrElse TypeOf v Is Boolean) Then
            Return If(Not big AndAlso vs.All(Function(v) Convert.ToInt64(v) >= Integer.MinValue AndAlso Convert.ToInt64(v) <= Integer.MaxValue), "i"c, "l"c)
        End If
        If vs.All(Function(v) TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal OrElse TypeOf v Is Long OrElse TypeOf v Is Integer) Then Return "f"c
        Return "s"c
    End Function

    ' What SQLite lacks: N'' literals, dbo. prefixes, [type] names, ON [PRIMARY], INSERT without INTO.
    Shared Function Translate(st As List(Of T)) As String
        ' Statements reach SQLite with only these rewrites, so T-SQL syntax beyond them, such as
        ' TOP or IDENTITY, passes through unchanged and SQLite decides whether it runs.
        Dim sb As New StringBuilder, depth = 0, sp = False
        Dim ct = st(0).U() = "CREATE" AndAlso st.Count > 1 AndAlso st(1).U() = "TABLE"
        Dim i = 0
        While i < st.Count
            Dim t = st(i), nx = If(i + 1 < st.Count, st(i + 1), Nothing)
            If t.K = "p"c AndAlso t.V = "(" Then depth += 1
            If t.K = "p"c AndAlso t.V = ")" Then depth -= 1
            If ((t.K = "w"c OrElse t.K = "q"c) AndAlso t.V.Equals("dbo", IC) AndAlso nx IsNot Nothing AndAlso nx.V = ".") OrElse
                (ct AndAlso depth = 0 AndAlso (t.U() = "ON" OrElse t.U() = "TEXTIMAGE_ON") AndAlso nx IsNot Nothing) Then
                sp = sp OrElse t.Sp : i += 2 : Continue While
            End If
            Dim x = t.Raw
            If t.K = "s"c Then x = "'" & t.V.Replace("'", "''") & "'"
            If ct AndAlso t.K = "q"c AndAlso depth = 1 AndAlso i >= 2 AndAlso (st(i - 1).K = "w"c OrElse st(i - 1).K = "q"c) AndAlso
                (st(i - 2).V = "(" OrElse st(i - 2).V = ",") Then x = t.V
            If sb.Length > 0 AndAlso (t.Sp OrElse sp) Then sb.Append(" "c)
            sb.Append(x) : sp = False
            If i = 0 AndAlso t.U() = "INSERT" AndAlso nx IsNot Nothing AndAlso nx.U() <> "INTO" Then sb.Append(" INTO")
            i += 1
        End While
        Return sb.ToString()
    End Function
End Class
