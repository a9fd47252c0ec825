' Stand-in for the vendor's cloud: minimal HTTP/1.1 (one request per connection, Connection: close).
' POST runs the body as SQL; GET and HEAD serve files from the files folder by URL path.
Module Http
    Sub Handle(s As Stream)
        Dim first = ReadLine(s)
        If String.IsNullOrEmpty(first) Then Return
        Dim parts = first.Split(" "c)
        Dim method = parts(0).ToUpperInvariant()
        Dim target = If(parts.Length > 1, parts(1), "/")
        Dim headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Do
            Dim line = ReadLine(s)
            If String.IsNullOrEmpty(line) Then Exit Do
            Dim i = line.IndexOf(":"c)
            If i > 0 Then headers(line.Substring(0, i).Trim()) = line.Substring(i + 1).Trim()
        Loop
        If headers.ContainsKey("Expect") AndAlso headers("Expect").ToLowerInvariant().Contains("100-continue") Then
            Dim cont = Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
            s.Write(cont, 0, cont.Length)
        End If
        Dim body = ReadBody(s, headers)
        Dim status As Integer
        Select Case method
            Case "POST"
                Dim sql = Encoding.UTF8.GetString(body).Trim()
                Try
                    Dim answer = Db.Run(sql)
                    status = 200
                    Send(s, status, If(answer.StartsWith("["), "application/json; charset=utf-8", "text/plain; charset=utf-8"), Encoding.UTF8.GetBytes(answer))
                Catch ex As Exception
                    status = 500
                    Send(s, status, "text/plain; charset=utf-8", Encoding.UTF8.GetBytes(ex.Message))
                End Try
                Console.WriteLine("POST " & target & " " & sql.Replace(vbCr, " ").Replace(vbLf, " ") & " -> " & status)
            Case "GET", "HEAD"
                Dim rel = Uri.UnescapeDataString(target.Split("?"c)(0)).TrimStart("/"c)
                Dim full = Path.GetFullPath(Path.Combine(FilesRoot, rel))
                If full.StartsWith(FilesRoot & Path.DirectorySeparatorChar) AndAlso File.Exists(full) Then
                    status = 200
                    Using f = File.OpenRead(full)
                        WriteHead(s, status, "application/octet-stream", f.Length)
                        If method = "GET" Then f.CopyTo(s)
                    End Using
                Else
                    status = 404
                    Send(s, status, "text/plain", Encoding.ASCII.GetBytes("Not Found"), method = "HEAD")
                End If
                Console.WriteLine(method & " " & target & " -> " & status)
            Case Else
                ' This 405 answer carries no Allow header, whereas HTTP requires a server to list
                ' the methods it supports with a 405; here those are POST, GET and HEAD.
                Send(s, 405, "text/plain", Encoding.ASCII.GetBytes("Method Not Allowed"))
                Console.WriteLine(method & " " & target & " -> 405")
        End Select
        s.Flush()
    End Sub

    Private Function ReadLine(s As Stream) As String
        Dim bytes As New List(Of Byte)
        Do
            Dim b = s.ReadByte()
            If b < 0 Then Exit Do
            If b = 10 Then Exit Do
            If b <> 13 Then bytes.Add(CByte(b))
            If bytes.Count > 65536 Then Throw New IOException("header line too long")
        Loop
        Return Encoding.ASCII.GetString(bytes.ToArray())
    End Function

    Private Function ReadBody(s As Stream, headers As Dictionary(Of String, String)) As Byte()
        Dim ms As New MemoryStream()
        If headers.ContainsKey("Transfer-Encoding") AndAlso headers("Transfer-Encoding").ToLowerInvariant().Contains("chunked") Then
            Do
                Dim size = Convert.ToInt32(ReadLine(s).Split(";"c)(0).Trim(), 16)
                If size = 0 Then Exit Do
                ReadExactly(s, ms, size)
                ReadLine(s)
            Loop
            Do While ReadLine(s) <> "" : Loop
        ElseIf headers.ContainsKey("Content-Length") Then
            ReadExactly(s, ms, Long.Parse(headers("Content-Length")))
        End If
        Return ms.ToArray()
    End Function

    Private Sub ReadExactly(s As Stream, into As Stream, count As Long)
        Dim buf(8191) As Byte
        Do While count > 0
            Dim n = s.Read(buf, 0, CInt(Math.Min(buf.Length, count)))
            If n <= 0 Then Throw New IOException("connection closed in the body")
            into.Write(buf, 0, n)
            count -= n
        Loop
    End Sub

    Private Sub WriteHead(s As Stream, status As Integer, contentType As String, length As Long)
        Dim reason = If(status = 200, "OK", If(status = 404, "Not Found", If(status = 405, "Method Not Allowed", "Internal Server Error")))
        Dim head = "HTTP/1.1 " & status & " " & reason & vbCrLf &
                   "Content-Type: " & contentType & vbCrLf &
                   "Content-Length: " & length & vbCrLf &
                   "Connection: close" & vbCrLf & vbCrLf
        Dim bytes = Encoding.ASCII.GetBytes(head)
        s.Write(bytes, 0, bytes.Length)
    End Sub

    Private Sub Send(s As Stream, status As Integer, contentType As String, body As Byte(), Optional headOnly As Boolean = False)
        WriteHead(s, status, contentType, body.Length)
        If Not headOnly Then s.Write(body, 0, body.Length)
    End Sub
End Module
