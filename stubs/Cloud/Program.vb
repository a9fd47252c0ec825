' Stand-in for the vendor's cloud: listens on 127.0.0.1:443 (TLS) and 127.0.0.1:80 (plain HTTP) for any host name.
' Usage: mono Cloud.exe <database file> <files folder> <certificate .pfx> [pfx password]
Imports System.Net.Security
Imports System.Security.Authentication
Imports System.Security.Cryptography.X509Certificates

Module Program
    Friend Db As Database
    Friend FilesRoot As String
    Private Cert As X509Certificate2

    Function Main(args As String()) As Integer
        If args.Length < 3 Then
            Console.Error.WriteLine("usage: mono Cloud.exe <database file> <files folder> <certificate .pfx> [pfx password]")
            Return 2
        End If
        Db = New Database(args(0), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.sql"))
        FilesRoot = Path.GetFullPath(args(1)).TrimEnd(Path.DirectorySeparatorChar)
        Directory.CreateDirectory(FilesRoot)
        Cert = New X509Certificate2(args(2), If(args.Length > 3, args(3), ""))
        Dim tls As New Thread(Sub() Listen(443, True)) With {.IsBackground = True}
        tls.Start()
        Listen(80, False)
        Return 0
    End Function

    Private Sub Listen(port As Integer, secure As Boolean)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & port)
        Do
            Dim client = listener.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(Sub() Serve(client, secure))
        Loop
    End Sub

    Private Sub Serve(client As TcpClient, secure As Boolean)
        Try
            Using client
                client.ReceiveTimeout = 30000
                Dim s As Stream = client.GetStream()
                If secure Then
                    Dim ssl As New SslStream(s, False)
                    ssl.AuthenticateAsServer(Cert, False, SslProtocols.Tls12 Or SslProtocols.Tls11 Or SslProtocols.Tls, False)
                    s = ssl
                End If
                Using s
                    Http.Handle(s)
                End Using
            End Using
        Catch ex As Exception
            Console.WriteLine("connection dropped: " & ex.Message)
        End Try
    End Sub
End Module
