' Stand-in for the SQL Server Express instance .\SQLEXPRESS: start-up (DATA folders, instance registry
' value, catalog of databases kept in a state folder), the SQL Server Browser answer on UDP 1434, the TCP
' listener, and the --make-bak helper that writes a backup file (a SQLite file with its file list).
Imports Mono.Data.Sqlite

Public Class DbInfo
    Public Name, Mdf, Ldf As String ' Mdf/Ldf as Windows paths, as CREATE or RESTORE named them
End Class

Public Module Inst
    Public G As New Object ' one lock: statements run one at a time
    Public StateDir As String, Port As Integer = 14330, Host As String = Dns.GetHostName().ToUpperInvariant()
    Public SaPass As String = "<sa-password>", SaEnabled As Boolean = True
    Public Dbs As New Dictionary(Of String, DbInfo)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Versions As String() = {"MSSQL12.SQLEXPRESS", "MSSQL15.SQLEXPRESS", "MSSQL16.SQLEXPRESS"}

    Function DataDir(ver As String) As String
        Return "C:\Program Files\Microsoft SQL Server\" & ver & "\MSSQL\DATA"
    End Function

    ' C:\A\B -> /A/B, as the path stand-in maps them (this process may run without it).
    Function Map(p As String) As String
        If p.Length >= 2 AndAlso p(1) = ":"c AndAlso Char.IsLetter(p(0)) Then p = p.Substring(2)
        Return p.Replace("\"c, "/"c)
    End Function

    Function Find(name As String) As DbInfo
        Dim d As DbInfo = Nothing
        If name IsNot Nothing Then Dbs.TryGetValue(name, d)
        Return d
    End Function

    Function OpenLite(path As String) As SqliteConnection
        Dim c As New SqliteConnection("Data Source=" & path & ";Version=3")
        c.Open()
        Return c
    End Function

    Sub Save()
        If StateDir Is Nothing Then Return
        Dim l As New List(Of String) From {"sa" & vbTab & SaPass & vbTab & SaEnabled.ToString()}
        For Each d In Dbs.Values
            l.Add("db" & vbTab & d.Name & vbTab & d.Mdf & vbTab & d.Ldf)
        Next
        File.WriteAllLines(Path.Combine(StateDir, "catalog.txt"), l)
    End Sub

    Sub Init(dir As String)
        StateDir = dir
        Directory.CreateDirectory(dir)
        For Each v In Versions
            Directory.CreateDirectory(Map(DataDir(v)))
        Next
        Using k = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\Instance Names\SQL")
            k.SetValue("SQLEXPRESS", "MSSQL15.SQLEXPRESS")
            k.Flush() ' Mono writes its registry store later otherwise
        End Using
        Dim f = Path.Combine(dir, "catalog.txt")
        If File.Exists(f) Then
            For Each ln In File.ReadAllLines(f)
                Dim p = ln.Split(ControlChars.Tab)
                If p(0) = "sa" Then
                    SaPass = p(1) : SaEnabled = Boolean.Parse(p(2))
                ElseIf p(0) = "db" AndAlso File.Exists(Map(p(2))) Then ' a database whose file is gone is dropped
                    Dbs(p(1)) = New DbInfo With {.Name = p(1), .Mdf = p(2), .Ldf = p(3)}
                End If
            Next
        End If
        If Find("master") Is Nothing Then
            Dim m As New DbInfo With {.Name = "master", .Mdf = DataDir(Versions(1)) & "\master.mdf", .Ldf = DataDir(Versions(1)) & "\mastlog.ldf"}
            OpenLite(Map(m.Mdf)).Close()
            File.WriteAllBytes(Map(m.Ldf), {})
            Dbs(m.Name) = m
        End If
        Save()
    End Sub
End Module

Public Module Program
    Sub Main(args As String())
        If args.Length > 0 AndAlso args(0) = "--make-bak" Then
            Environment.Exit(MakeBak(args))
        End If
        If args.Length = 0 Then
            Console.Error.WriteLine("usage: SqlExpress.exe <state-folder> [tcp-port]" & vbLf &
                                    "       SqlExpress.exe --make-bak <out.bak> <dbname> <logical_data> <logical_log> [sql-file]")
            Environment.Exit(2)
        End If
        If args.Length > 1 Then Port = Integer.Parse(args(1))
        Init(args(0))
        Dim u As New UdpClient(New IPEndPoint(IPAddress.Loopback, 1434)), l As New TcpListener(IPAddress.Loopback, Port)
        l.Start()
        Dim b As New Thread(Sub() Browser(u)) With {.IsBackground = True}
        b.Start()
        Console.WriteLine("SQLEXPRESS stand-in: tcp 127.0.0.1:" & Port & ", udp 1434, state " & StateDir)
        Do
            Dim c = l.AcceptTcpClient()
            Dim s As New Session(c)
            Dim t As New Thread(AddressOf s.Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    ' SSRP: 0x02/0x03 ask for every instance, 0x04 for one by name; the answer is 0x05, length, text.
    Sub Browser(u As UdpClient)
        Do
            Dim ep As New IPEndPoint(IPAddress.Any, 0)
            Dim q = u.Receive(ep)
            If q.Length = 0 Then Continue Do
            Dim ok = q(0) = 2 OrElse q(0) = 3
            If q(0) = 4 Then ok = Encoding.ASCII.GetString(q, 1, q.Length - 1).TrimEnd(ChrW(0)).Equals("SQLEXPRESS", StringComparison.OrdinalIgnoreCase)
            If Not ok Then Continue Do
            Dim a = Encoding.ASCII.GetBytes("ServerName;" & Host & ";InstanceName;SQLEXPRESS;IsClustered;No;Version;15.0.2000.5;tcp;" & Port & ";;")
            Dim r = New Byte() {5, CByte(a.Length And 255), CByte(a.Length >> 8)}.Concat(a).ToArray()
            u.Send(r, r.Length, ep)
        Loop
    End Sub

    ' A backup: the database's tables plus __backup_db(Name) and __backup_files(LogicalName, PhysicalName, Type).
    Function MakeBak(a As String()) As Integer
        If a.Length < 5 Then Console.Error.WriteLine("--make-bak <out.bak> <dbname> <logical_data> <logical_log> [sql-file]") : Return 2
        Dim outp = a(1), db = a(2)
        If File.Exists(outp) Then File.Delete(outp)
        Dbs(db) = New DbInfo With {.Name = db, .Mdf = outp, .Ldf = outp & ".ldf"}
        Dim s As New Session(Nothing) With {.Cur = db}
        If a.Length > 5 Then s.Batch(File.ReadAllText(a(5)), Nothing, False)
        Dim dd = DataDir(Versions(1)) & "\"
        Using c = OpenLite(outp), cmd = c.CreateCommand()
            cmd.CommandText = "CREATE TABLE __backup_db(Name TEXT); CREATE TABLE __backup_files(LogicalName TEXT, PhysicalName TEXT, Type TEXT);" &
                "INSERT INTO __backup_db VALUES (@n); INSERT INTO __backup_files VALUES (@d, @dp, 'D'), (@l, @lp, 'L')"
            cmd.Parameters.AddWithValue("@n", db)
            cmd.Parameters.AddWithValue("@d", a(3)) : cmd.Parameters.AddWithValue("@dp", dd & a(3) & ".mdf")
            cmd.Parameters.AddWithValue("@l", a(4)) : cmd.Parameters.AddWithValue("@lp", dd & a(4) & ".ldf")
            cmd.ExecuteNonQuery()
        End Using
        Return If(s.AnyFailed, 1, 0)
    End Function
End Module
