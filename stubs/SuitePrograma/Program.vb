' Stand-in for the suite's programs that the installer starts (the main program, UpdateBanco.exe):
' it only records that it was started, under which name, in which folder and with which arguments,
' as a line of started.log beside itself.
Module Program
    Sub Main(args As String())
        ' Started by a C:\ path, Mono gives that path as it is: split it at "\" as well as at "/".
        Dim exe = System.Reflection.Assembly.GetEntryAssembly().Location
        Dim pasta = exe.Substring(0, Math.Max(exe.LastIndexOf("/"c), exe.LastIndexOf("\"c)))
        Dim linha = Text.Encoding.UTF8.GetBytes(exe.Substring(pasta.Length + 1) & "|" & Environment.CurrentDirectory & "|" & String.Join(" ", args) & Environment.NewLine)
        ' Programs started at the same moment take turns: each holds the file's lock while it writes at its end.
        Using registro As New FileStream(pasta & "/started.log", FileMode.OpenOrCreate, FileAccess.Write, FileShare.ReadWrite)
            Do
                Try
                    registro.Lock(0, 1)
                    Exit Do
                Catch ex As IOException
                    Threading.Thread.Sleep(10)
                End Try
            Loop
            registro.Seek(0, SeekOrigin.End)
            registro.Write(linha, 0, linha.Length)
        End Using
    End Sub
End Module
