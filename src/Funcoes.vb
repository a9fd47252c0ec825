Imports System.Data.SqlClient
Imports System.IO
Imports Ionic.Zip
Imports System.Windows
Imports System.Windows.Forms
''' <summary>
''' Holds a single folder path, so LocalArquivo(0) is its only element.
''' </summary>
Module Funcoes


    Public LocalArquivo() As String = {"C:\Allerel_Sistemas\Update\"}
    Public Property INSTALACAO As Boolean
    Public INSTALACAO_UNINFE_MONITOR As Boolean
    Public INSTALACAO_UNINFE_IMPRESSORA As Boolean
    Public INSTALACAO_ACCESS_RUMTIME As Boolean
    Public Property BAIXANDO_ARROBA_BANCO As Boolean
    Public Property Nova_Atualizacao_detectada As Boolean
    Public Property ERP As Boolean
    Public Property PDV As Boolean
    Public Property PREVENDA As Boolean
    Public Property MDE As Boolean
    Public Property BD As Boolean
    Public Property NOVA_ATUALIZACAO_ERP As Boolean
    Public Property NOVA_ATUALIZACAO_BANCO_DADS As Boolean
    Public BAIXOU_DADOS As Boolean
    Public Property Verifica_Atualizado As Boolean
    Public Property _Banco_destatualizado As Boolean
    Public Property _AtualizarBanco As Boolean
    Public Property _Verificou_Atualizacao_bancode_de_dados As Boolean
    Public Property _Verificou_Atualizador As Boolean
    Public Property _Instalar_atualizador As Boolean
    Public Property Modulo_Selecionado As String
    Public Property RESPOSTA As Boolean

    ''' <summary>
    ''' FTP connection settings, all held as strings, the port included.
    ''' </summary>
    Public ServerName_ftp As String
    Public Username_ftp As String
    Public Password_ftp As String
    Public FtpPort_ftp As String
    Public Property Retorno_Versao As String


    ''' <summary>
    ''' Both download functions set these, so they always hold the target of the download started
    ''' most recently, whichever client it went to.
    ''' </summary>
    Public Property uriOrigem As Uri
    Public Property arquivoDestino As String
    ''' <summary>
    ''' Two separate clients let an update download and an installer download run at once, since a
    ''' WebClient allows only one pending asynchronous operation per instance.
    ''' </summary>
    Public Property downloading As New Net.WebClient
    Public Property downloading_2 As New Net.WebClient

#Region "VELOCIDADE DO DOWNLOAD"
    ''' <summary>
    ''' Handle of a system timer. CancelarDwonload kills it only when it is greater than zero, then
    ''' clears it.
    ''' </summary>
    Public Property timerID As IntPtr = 0
    Public Property velocidadeDownload As Integer = 0 'VELOCIDADE DE DOWNLOAD EM KB
    Public Property velocidadeMaxima As Integer = 1  'VELOCIDADE MAXIMA DO DOWNLOAD
    Public Property velocidadeMedia As Integer = 2 'VELOCIDADE MEDIA DO DOWNLOAD

#End Region

#Region "PROPRIEDADES GERAIS"
    Public Property contadorLoop As Integer = 0
    Public Property contadorByte As Integer = 0
    Public Property BytesAtuais As Long
    Public Property BytesAnteriores As Long
    Public Property tamanhoDownload As Long = 0
#End Region

#Region "PROPRIEDADES DE TEMPO"
    Public Property tempoInicio As Long 'TIMESTAMP, OU SEJA, TEMPO EM SEGUNDOS DESDE 01/01/1970
    Public Property tempoDecorrido As TimeSpan 'TEMPO JÁ DECORRIDO NO DOWNLOAD
    Public Property tempoRestante As TimeSpan 'TEMPO RESTANTE ADIVINHADO, BASEADO NA VELOCIDADE DO MOMENTO
    Public Property _NaoTem_VErsao_do_Sistema As Double
    Public Property tempoRestanteMedia As Integer
#End Region

    Public Property _NaoTem_VErsao_do_do_banco As Double
    ''' <summary>
    ''' Zeroes the byte and speed counters before a new download. velocidadeMaxima and
    ''' velocidadeMedia become 0, not their declared starting values 1 and 2, and tamanhoDownload
    ''' and the time properties are left unchanged.
    ''' </summary>
    Public Function LimparDados()
        BytesAtuais = 0
        BytesAnteriores = 0
        velocidadeDownload = 0
        velocidadeMaxima = 0
        velocidadeMedia = 0
        contadorLoop = 0
        contadorByte = 0
    End Function

    ''' <summary>
    ''' Kills every running process whose name matches, given without the .exe extension, and
    ''' silently skips any that cannot be killed. Returns True once all matches were tried, and
    ''' False only if listing the processes fails.
    ''' </summary>
    Public Function MatarProcessos(processo As String) As Boolean
        Try
            For Each p As Process In Process.GetProcessesByName(processo)
                Try
                    p.Kill()
                Catch ex As Exception
                End Try
            Next
            Return True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Reads the whole file and stores the first piece of the text, split at the line break, in
    ''' Retorno_Versao instead of returning it, so the caller must read that shared property right
    ''' after the call. A missing file throws to the caller.
    ''' </summary>
    Public Function Pegar_Vesao_Modulos(Caminho As String)
        Retorno_Versao = Nothing
        Dim sr As New System.IO.StreamReader(Caminho)
        Retorno_Versao = sr.ReadToEnd.Split(Environment.NewLine)(0)
        sr.Close()
    End Function

    ''' <summary>
    ''' Starts downloading UrlOrigem to DestingoDonwload on the shared downloading client and
    ''' returns True as soon as the transfer begins, not when it ends. Progress and completion
    ''' arrive through that client's events. A bad URL or a busy client shows a message box and
    ''' returns False.
    ''' </summary>
    Public Function Baixar_arquivo_atualizado(UrlOrigem As String, DestingoDonwload As String) As Boolean
        Try

            uriOrigem = New Uri(UrlOrigem)
            arquivoDestino = DestingoDonwload
            downloading.DownloadFileAsync(uriOrigem, arquivoDestino)
            Return True
        Catch ex As Exception
            MsgBox("Erro ao Baixar Arquivos. Erro: " & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Works like Baixar_arquivo_atualizado but on downloading_2, so both can run together.
    ''' uriOrigem and arquivoDestino keep whichever call came last.
    ''' </summary>
    Public Function Baixar_arquivo_instalacao(UrlOrigem As String, DestingoDonwload As String) As Boolean
        Try

            uriOrigem = New Uri(UrlOrigem)
            arquivoDestino = DestingoDonwload
            downloading_2.DownloadFileAsync(uriOrigem, arquivoDestino)
            Return True
        Catch ex As Exception
            MsgBox("Erro ao Baixar Arquivos. Erro: " & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Returns True when the first lines of the two files differ. Destino is read first and copied
    ''' to a local before OrigemCopia overwrites Retorno_Versao. Without those locals, both sides
    ''' would hold the same value. For example, "2.1.0" in Destino and "2.1.3" in OrigemCopia give
    ''' True.
    ''' </summary>
    Public Function Comparar_arquivos(OrigemCopia As String, Destino As String) As Boolean
        Try
            Pegar_Vesao_Modulos(Destino)
            Dim Versao_Destino As String = Retorno_Versao
            Pegar_Vesao_Modulos(OrigemCopia)
            Dim versaoOrigem As String = Retorno_Versao
            If Versao_Destino <> versaoOrigem Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Using ms As New Mensgem
                ms.Text = "Ao Localizar Arquivo"
                ms.Texto.Text = ex.Message
                ms.ButaoSim.Visible = False
                ms.ShowDialog()
            End Using
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Stops the speed timer first, then cancels only the download on downloading, so one on
    ''' downloading_2 keeps running.
    ''' </summary>
    Public Function CancelarDwonload()
        Try
            If timerID.ToInt32 > 0 Then
                Microsoft.Win32.SystemEvents.KillTimer(timerID)
                timerID = Nothing
            End If
            downloading.CancelAsync()
        Catch ex As Exception
            Using ms As New Mensgem
                ms.Text = "ERRO AO cancelar"
                ms.Texto.Text = ex.Message
                ms.ButaoSim.Visible = False
                ms.ShowDialog()
            End Using
        End Try
    End Function
    Public Function Instalar_com_WinRAR(Destino As String, Origem As String) As Boolean
        ' The label is set and repainted before the work starts, because the UI thread stays busy
        ' until this function returns.
        frmMain.lbl_instalando.Text = "Instalando Atualização....."
        frmMain.lbl_instalando.Refresh()
        Try
            Dim sKey As Microsoft.Win32.RegistryKey
            ' Takes the path of WinRAR from the shell open command registered under
            ' HKEY_CLASSES_ROOT. If no key is found, sKey is Nothing and the error goes to the
            ' Catch block.
            sKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("WinRAR\Shell\Open\Command")
            Dim sProgram As String = sKey.GetValue("").ToString
            ' Drops the leading quote and the last six characters. For a command "C:\Program
            ' Files\WinRAR\WinRAR.exe" "%1" this leaves C:\Program Files\WinRAR\WinRAR.exe.
            sProgram = sProgram.Substring(1, sProgram.Length - 7)
            sKey.Close()
            ' The X command extracts the Origem archive into Destino, keeping the folder paths
            ' stored inside the archive.
            Dim sCmdLine As String = " X  " & Origem & "  " & Destino
            Dim start As New ProcessStartInfo With {
                                     .UseShellExecute = False,
                                     .FileName = sProgram,
                                     .Arguments = sCmdLine,
                                     .WindowStyle = ProcessWindowStyle.Hidden,
                                     .WorkingDirectory = Destino & "\"
                                     }
            Dim process1 As New Process
            process1.StartInfo = start
            process1.Start()
            ' True only means WinRAR started; extraction is not awaited, so the files may not be
            ' in place yet.
            Return True
        Catch ex As Exception
            Using ms As New Mensgem
                ms.Text = "ERRO AO DESCOMPACTAR"
                ms.Texto.Text = ex.Message
                ms.ButaoSim.Visible = False
                ms.ShowDialog()
            End Using
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lets the user pick an existing archive and returns its path, or an empty string when the
    ''' dialog is cancelled.
    ''' </summary>
    Private Function GetFile() As String

        ' function for user to specify RAR archive name
        ' checks existence on OK button

        Dim RARFile As New OpenFileDialog
        With RARFile
            .Title = "Unpack RAR Archive"
            .CheckFileExists = True
            .DefaultExt = "RAR"
            .Filter = "RAR files (*.rar)|*.rar|All files (*.*)|*.*"
            .RestoreDirectory = True
        End With
        If RARFile.ShowDialog = DialogResult.OK Then Return RARFile.FileName
        Return ""
    End Function


    ''' <summary>
    ''' Extracts the archive the same way as Instalar_com_WinRAR, but takes the working folder
    ''' separately and updates no label. Returns True once WinRAR starts; any failure shows a
    ''' restart message and returns False.
    ''' </summary>
    Public Function Descompatar(ArquivoOrigem As String, ArquivoDestino As String, pastaTrabalho As String) As Boolean

        ' function to unpack RAR file or files
        Try
            Dim sKey As Microsoft.Win32.RegistryKey
            sKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("WinRAR\Shell\Open\Command")
            Dim sProgram As String = sKey.GetValue("").ToString
            sProgram = sProgram.Substring(1, sProgram.Length - 7)
            sKey.Close()
            Dim sCmdLine As String = " X  " & ArquivoOrigem & "  " & ArquivoDestino & "\"
            Dim start As New ProcessStartInfo
            With start
                .UseShellExecute = False
                .FileName = sProgram
                .Arguments = sCmdLine
                .WindowStyle = ProcessWindowStyle.Hidden
                .WorkingDirectory = pastaTrabalho & "\"
            End With
            Dim process1 As New Process
            process1.StartInfo = start
            process1.Start()
            Return True
        Catch ex As Exception
            MsgBox("Não foi possivel Atualziar o Sistema. Reinicie o Computador e Reabra o Sistema para que Atualização possa Continuar!. Erro: " & ex.Message)


        End Try

    End Function

End Module
