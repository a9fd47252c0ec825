' Stand-in for the suite's programs that the installer starts (the main program, UpdateBanco.exe):
' it only records that it was started, under which name, in which folder and with which arguments,
' as a line of started.log beside itself.
Module Program
    Sub Main(args As String())
        ' Started by a C:\ path, Mono gives that path as it is: split it at "\" as well as at "/".
        Dim exe = System.Reflection.Assembly.GetEntryAssembly().Location
        Dim pasta = exe.Substring(0, Math.Max(exe.LastIndexOf("/"c), exe.LastIndexOf("\"c)))
        File.AppendAllText(pasta & "/started.log",
                           exe.Substring(pasta.Length + 1) & "|" & Environment.CurrentDirectory & "|" & String.Join(" ", args) & Environment.NewLine)
    End Sub
End Module
