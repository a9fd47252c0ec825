' Stand-in for the suite's programs that the installer starts (the main program, UpdateBanco.exe):
' it only records that it was started, under which name, in which folder and with which arguments,
' as a line of started.log beside itself.
Module Program
    Sub Main(args As String())
        Dim exe = System.Reflection.Assembly.GetEntryAssembly().Location
        File.AppendAllText(Path.Combine(Path.GetDirectoryName(exe), "started.log"),
                           Path.GetFileName(exe) & "|" & Environment.CurrentDirectory & "|" & String.Join(" ", args) & Environment.NewLine)
    End Sub
End Module
