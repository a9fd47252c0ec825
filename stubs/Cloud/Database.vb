' Stand-in for the vendor's cloud: runs posted SQL text on a SQLite file and answers the rows as a JSON array
' of objects keyed by column name ("[]" when none), or the text Sucesso when the statement returns no columns (a write).
Imports Mono.Data.Sqlite

Class Database
    Private ReadOnly connectionString As String
    Private ReadOnly gate As New Object

    Sub New(file As String, seedFile As String)
        Dim full = Path.GetFullPath(file)
        Dim fresh = Not IO.File.Exists(full)
        Directory.CreateDirectory(Path.GetDirectoryName(full))
        connectionString = "Data Source=" & full
        If fresh Then Run(IO.File.ReadAllText(seedFile))
    End Sub

    Function Run(sql As String) As String
        If sql = "" Then Throw New ArgumentException("empty SQL")
        SyncLock gate
            Using conn As New SqliteConnection(connectionString)
                conn.Open()
                Using cmd As New SqliteCommand(sql, conn), r = cmd.ExecuteReader()
                    If r.FieldCount = 0 Then Return "Sucesso"
                    Dim sb As New StringBuilder("[")
                    Do While r.Read()
                        If sb.Length > 1 Then sb.Append(","c)
                        sb.Append("{"c)
                        For i = 0 To r.FieldCount - 1
                            If i > 0 Then sb.Append(","c)
                            sb.Append(Quote(r.GetName(i))).Append(":"c).Append(Value(r.GetValue(i)))
                        Next
                        sb.Append("}"c)
                    Loop
                    Return sb.Append("]"c).ToString()
                End Using
            End Using
        End SyncLock
    End Function

    Private Shared Function Value(v As Object) As String
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return "null"
        If TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal Then
            Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
        End If
        If TypeOf v Is Byte() Then Return Quote(Convert.ToBase64String(DirectCast(v, Byte())))
        If TypeOf v Is DateTime Then Return Quote(DirectCast(v, DateTime).ToString("yyyy-MM-dd HH:mm:ss"))
        Return Quote(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))
    End Function

    Private Shared Function Quote(s As String) As String
        Dim sb As New StringBuilder("""")
        For Each c In s
            Select Case c
                Case """"c : sb.Append("\""")
                Case "\"c : sb.Append("\\")
                Case ControlChars.Lf : sb.Append("\n")
                Case ControlChars.Cr : sb.Append("\r")
                Case ControlChars.Tab : sb.Append("\t")
                Case Else
                    If AscW(c) < 32 Then sb.Append("\u" & AscW(c).ToString("x4")) Else sb.Append(c)
            End Select
        Next
        Return sb.Append(""""c).ToString()
    End Function
End Class
