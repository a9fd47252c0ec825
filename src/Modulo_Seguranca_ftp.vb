''' <summary>
''' Conta FTP lida da tabela Seguranca_ftp da nuvem (frm_lista_backups.Obter_acesso_a_conta_ftp).
''' </summary>
Module Modulo_Seguranca_ftp
    Public Property ServerName As String
    Public Property Username As String
    Public Property Password As String
    Public Property FtpPort As String
End Module
