''' <summary>
''' Fala com o stand-in da nuvem (stubs/Cloud) como o programa: SQL no corpo de um POST.
''' </summary>
Public Module Nuvem
    Public Function Executar(sql As String) As String
        Using cliente As New Net.WebClient
            Return cliente.UploadString("https://updates.example/CLOUD_CNPJ_LISTA/00000000000000.php", sql)
        End Using
    End Function

    ''' <summary>Põe na Seguranca_ftp a conta de FTP que o programa lê; por padrão a do stand-in de FTP.</summary>
    Public Sub Conta_ftp(Optional usuario As String = "FTP_USERNAME", Optional senha As String = "FTP_PASSWORD")
        Executar("UPDATE Seguranca_ftp SET Username = '" & usuario & "', Password = '" & senha & "'")
    End Sub

    ''' <summary>O que o stand-in registrou dos pedidos, uma linha por pedido.</summary>
    Public Function Registro() As String
        Dim estado = If(Environment.GetEnvironmentVariable("STANDINS_DIR"), "/var/lib/update-standins")
        Using leitor As New StreamReader(New FileStream(estado & "/cloud.log", FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return leitor.ReadToEnd()
        End Using
    End Function
End Module
