Imports System.IO
Imports Ionic.Zip
Imports System.Security.Principal
Imports System.Net.NetworkInformation
Imports System.Net
Imports Newtonsoft.Json
Imports Microsoft.SqlServer.Management.Smo.Wmi

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds an authorized-application entry for xAppPath to the current Windows Firewall profile
    ''' through late-bound COM objects, which requires Option Strict Off. Scope 0 is the
    ''' all-networks scope and IpVersion 2 means any IP version in that API. Any failure, including
    ''' a COM error from the firewall service, is caught and reported only as False.
    ''' </summary>
    Public Function CriarRegraFirewal(xAppPath As String, xRuleName As String) As Boolean
        Try
            Dim fwMgr = CreateObject("HNetCfg.FwMgr").LocalPolicy.CurrentProfile
            Dim fwApp = CreateObject("HNetCfg.FwAuthorizedApplication")
            fwApp.ProcessImageFileName = xAppPath
            fwApp.Name = xRuleName
            fwApp.Scope = 0
            fwApp.IpVersion = 2
            fwApp.Enabled = True
            fwMgr.AuthorizedApplications.Add(fwApp)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The "/" operator gives a Double that VB rounds when assigning it to Left and Top; a
    ''' 1920-pixel working area and an 800-pixel form give Left = 560. The working area excludes the
    ''' taskbar, and only the primary screen is considered.
    ''' </summary>
    Private Sub CentralizarForm()
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
    End Sub
    ''' <summary>
    ''' Picks the mode from files in the server folder. With both Servidor_sql_server.txt and
    ''' md_config.txt, it prepares a new installation and waits for the start button. With only
    ''' Servidor_sql_server.txt, it enters update mode and arms Timer2 so the update starts by
    ''' itself. Otherwise it prepares a new installation with the timer stopped. Nova_Instalacao is
    ''' set True in the installation modes and left unchanged in update mode, so Iniciar_atualizacao
    ''' takes the update branch only while it is still False.
    ''' </summary>
    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CentralizarForm()
        If Directory.Exists("C:\Allerel_Sistemas\SGV_Servidor") Then
            If File.Exists("C:\Allerel_Sistemas\SGV_Servidor\Servidor_sql_server.txt") Then
                If File.Exists("C:\Allerel_Sistemas\SGV_Servidor\md_config.txt") Then
                    Timer2.Stop()
                    Nova_Instalacao = True
                    lbl_progesso_cmd.Text = "=) Iniciar Instalação"
                    lbl_progesso_cmd.Refresh()
                    Label5.Text = "=) Instalação do Sistema"
                    Label5.Refresh()
                    MetroButton10.Visible = True
                    Label18.Visible = True

                    btn_inciar_instalar.Visible = True
                    ' This overwrites the heading set a few lines above, so "Configuração" is the
                    ' text the user sees.
                    Label5.Text = "Configuração"
                    Exit Sub
                Else
                    Label5.Text = "Atualização"
                    btn_inciar_instalar.Visible = False
                    Label9.Visible = True
                    lbl_progesso_cmd.Text = "Iniciar Atualização"
                    lbl_progesso_cmd.Refresh()
                    ' 1000 ms passes the 800 ms threshold in Timer2_Tick, so the update begins
                    ' about one second after loading.
                    Timer2.Interval = 1000
                    Timer2.Start()
                    Exit Sub
                End If
            End If
            Nova_Instalacao = True
            Timer2.Stop()
            lbl_progesso_cmd.Text = "=) Iniciar Instalação"
            lbl_progesso_cmd.Refresh()
            Label5.Text = "=) Instalação do Sistema"
            Label5.Refresh()
            MetroButton10.Visible = True
            Label18.Visible = True
            Exit Sub
        End If
        Timer2.Stop()
        Nova_Instalacao = True
        lbl_progesso_cmd.Text = "=) Iniciar Instalação"
        lbl_progesso_cmd.Refresh()
        Label5.Text = "=) Instalação do Sistema"
        Label5.Refresh()
        MetroButton10.Visible = True
        Label18.Visible = True
    End Sub

    Public Sub Atualizar_Sistema_click(sender As Object, e As EventArgs) Handles Atualizar_Sistema.Click

    End Sub

    Public Sub sai_app_click(sender As Object, e As EventArgs) Handles sai_app.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' PerformClick runs MetroButton6_Click synchronously, so the cancel question is asked first,
    ''' but the application exits whatever the answer.
    ''' </summary>
    Private Sub btnEncerrar_Click(sender As Object, e As EventArgs)
        MetroButton6.PerformClick()
        Application.Exit()
    End Sub

    Private Sub MetroButton6_Click(sender As Object, e As EventArgs) Handles MetroButton6.Click

        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so Using disposes
        ' it.
        Using FRM = New Mensgem()
            FRM.Text = "PERGUNTA"
            FRM.Texto.Text = "Você deseja mesamo cancelar o Download em Andamento ?"
            FRM.ButaoSim.Visible = True
            FRM.ShowDialog()
        End Using
        ' RESPOSTA is read after the dialog closes, and the download is cancelled only when it is
        ' True.
        If RESPOSTA Then
            CancelarDwonload()
        End If
    End Sub

    Private Sub MetroButton7_Click(sender As Object, e As EventArgs)
        Close()
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub MetroButton14_Click(sender As Object, e As EventArgs) Handles MetroButton14.Click
        Try

            ' The third argument lets the copy overwrite an existing file in the send folder.
            ' PictureBox3 marks success and is hidden again on failure.
            File.Copy("C:\Allerel_Sistemas\SGV_Servidor\uninfe-upd.XML", "C:\Allerel_Sistemas\SGV\XML\Envio\uninfe-upd.XML", True)
            PictureBox3.Visible = True

        Catch ex As Exception
            PictureBox3.Visible = False
            Using FRM = New Mensgem()
                FRM.Text = "ERRO"
                FRM.Texto.Text = ex.Message
                FRM.ButaoSim.Visible = False
                FRM.ShowDialog()
            End Using
        End Try


    End Sub

    ''' <summary>
    ''' One-shot timer: it stops itself, hides the form, shows the tray balloon with a 500 ms
    ''' timeout and starts TimerVerificar.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Me.Hide()
        NotifyIcon1.ShowBalloonTip(500)
        TimerVerificar.Start()
    End Sub

    Private Sub lbl_instalando_Click(sender As Object, e As EventArgs) Handles lbl_instalando.Click

    End Sub

    ''' <summary>
    ''' Runs after FrmMain_Load. The four deletions remove archives left by earlier runs. Windows
    ''' file names are case-insensitive, so the two ZIP spellings name the same file, as do the two
    ''' RAR spellings. Each deletion has its own Try, so one failure does not skip the rest. When
    ''' Servidor_sql_server.txt exists, this replaces the label text FrmMain_Load set, even in
    ''' configuration mode, without changing Nova_Instalacao.
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' File.Delete does not throw for a file that does not exist; the Try covers a locked
            ' file or a missing folder.
            File.Delete("C:\Allerel_Sistemas\Atualizador\ARQUIVOS.Zip")
        Catch ex As Exception

        End Try
        Try
            File.Delete("C:\Allerel_Sistemas\Atualizador\ARQUIVOS.ZIP")
        Catch ex As Exception

        End Try
        Try
            File.Delete("C:\Allerel_Sistemas\Atualizador\ARQUIVOS.RAR")
        Catch ex As Exception

        End Try
        Try
            File.Delete("C:\Allerel_Sistemas\Atualizador\ARQUIVOS.Rar")
        Catch ex As Exception

        End Try
        If Directory.Exists("C:\Allerel_Sistemas\SGV_Servidor") Then
            If File.Exists("C:\Allerel_Sistemas\SGV_Servidor\Servidor_sql_server.txt") Then
                Label9.Visible = True
                lbl_progesso_cmd.Text = "Iniciar Atualização"
                lbl_progesso_cmd.Refresh()
                Exit Sub
            End If
            Nova_Instalacao = True
            Label11.Visible = True
            Nova_Instalacao = True
            lbl_progesso_cmd.Text = "Iniciar Instalação"
            lbl_progesso_cmd.Refresh()
            Exit Sub
        End If
        Nova_Instalacao = True
        Label11.Visible = True
        lbl_progesso_cmd.Text = "Iniciar Instalação"
        lbl_progesso_cmd.Refresh()
    End Sub

    Private Sub MetroTextBox1_Click(sender As Object, e As EventArgs)
        ' Uses the VB default form instance of INSTALAR rather than a newly created one.
        INSTALAR.ShowDialog()
    End Sub

    Private Sub MetroButton16_Click(sender As Object, e As EventArgs)
        Dispose()
    End Sub

    Private Sub MetroButton8_Click_1(sender As Object, e As EventArgs) Handles MetroButton8.Click
        Application.Exit()
    End Sub

    Private Sub MetroButton10_Click_1(sender As Object, e As EventArgs)
        'Instalação
    End Sub

    ''' <summary>
    ''' A HEAD request returns only headers, so the size is read without downloading the body;
    ''' ContentLength is -1 when the header is absent. Network errors are not caught here and reach
    ''' the caller.
    ''' </summary>
    Private Function GetFileSize(url As String) As Long
        Dim fileSize As Long = 0
        Dim request As HttpWebRequest = DirectCast(HttpWebRequest.Create(url), HttpWebRequest)
        request.Method = "HEAD"
        Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            fileSize = response.ContentLength
        End Using
        Return fileSize
    End Function


    ''' <summary>
    ''' The thresholds are powers of 1024. 5,242,880 bytes is 5,242,880 / 1,048,576 = 5.00 MB, while
    ''' 1023 stays "1023 bytes", as does a negative size such as -1.
    ''' </summary>
    Private Function FormatFileSize(bytes As Long) As String
        If bytes >= 1073741824 Then
            Return String.Format("{0:0.00} GB", CDbl(bytes) / 1073741824)
        ElseIf bytes >= 1048576 Then
            Return String.Format("{0:0.00} MB", CDbl(bytes) / 1048576)
        ElseIf bytes >= 1024 Then
            Return String.Format("{0:0.00} KB", CDbl(bytes) / 1024)
        Else
            Return String.Format("{0} bytes", bytes)
        End If
    End Function
    ''' <summary>
    ''' Returns the line at zero-based index Linha of HostServer.txt, or "Servidor=1" when the file
    ''' does not exist. Lines are split on Environment.NewLine, so a file of "A", CR LF, "B" gives
    ''' "B" for index 1, while a file using only LF counts as one line. An index past the end or a
    ''' read error is caught, and the function then ends without a Return and gives Nothing.
    ''' </summary>
    Function Ler_arquivo_txt(Linha As Integer) As String
        If File.Exists("C:\Allerel_Sistemas\SGV_Servidor\HostServer.txt") Then
            Try
                Dim linhas() As String
                Dim objReader As StreamReader = New StreamReader("C:\Allerel_Sistemas\SGV_Servidor\HostServer.txt") ' Caminho do arquivo texto
                'Lendo todas as Linhas do arquivo
                linhas = objReader.ReadToEnd.Split({Environment.NewLine}, StringSplitOptions.None)
                objReader.Close()
                'Váriavel de Linha
                Return linhas(Linha)
            Catch ex As Exception

            End Try
        Else
            Return "Servidor=1"
        End If
    End Function

    ''' <summary>
    ''' Download completion handler. For a new installation, it chains the next step: it resets the
    ''' counters and progress, restarts the elapsed-time base and downloads the database backup into
    ''' C:\INSTALAR. Otherwise it opens INSTALAR for an update. The event's error and cancel state
    ''' are not inspected.
    ''' </summary>
    Public Sub DownloadTerminou_atualizacao(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs)
        If Nova_Instalacao Then
            Confirmar_ou_criarPasta("C:\INSTALAR")
            lbl_progesso_cmd.Text = "Baixando Data base..."
            lbl_progesso_cmd.Refresh()
            LimparDados()
            pgbarDownload.Value = 0
            pgbarDownload.Refresh()
            ' Resetting tempoInicio makes the elapsed and remaining times shown by the
            ' AtualizaDownload handlers start again for this download.
            tempoInicio = DateTime.Now.Ticks
            Baixar_arquivo_instalacao("http://www.software-vendor.example/GESOR_Updates/@banco.bak", "C:\INSTALAR\@banco.bak")
        Else
            Dim form = New INSTALAR
            form.DONWLOAD_AUTOMATICO = True
            form.InstalarServidor = False
            form.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Opens INSTALAR in server mode as a new installation with the automatic-download flag,
    ''' blocking until it closes.
    ''' </summary>
    Public Sub DownloadTerminou_instacao(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs)
        Dim form = New INSTALAR
        form.DONWLOAD_AUTOMATICO = True
        form.InstalarServidor = True
        form.NOVA_INSTALACAO = True
        form.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens INSTALAR in server mode without setting the automatic-download or new-installation
    ''' flags.
    ''' </summary>
    Private Sub MetroButton20_Click(sender As Object, e As EventArgs)
        Dim form = New INSTALAR
        form.InstalarServidor = True
        form.InstalarServidor = True
        form.ShowDialog()

    End Sub

    Private Sub Button2_Click_2(sender As Object, e As EventArgs) Handles Button2.Click
        Dim form = New INSTALAR
        form.InstalarServidor = True
        form.ShowDialog()
    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        ' Cancels any running download before disposing this form.
        CancelarDwonload()
        Dispose()
    End Sub
    ''' <summary>
    ''' File.Exists is False for a folder path, so CreateDirectory runs unless a file of that name
    ''' exists. CreateDirectory does nothing for an existing folder and creates any missing parent
    ''' folders. The function declares no return type and returns Nothing.
    ''' </summary>
    Public Function Confirmar_ou_criarPasta(Caminho As String)
        If Not File.Exists(Caminho) Then
            Directory.CreateDirectory(Caminho)
        End If
    End Function

    ''' <summary>
    ''' Removes the update archive and empties the UPDATE and Atualizador folders while keeping the
    ''' folders themselves. Each step has its own Try, so a failure in one does not stop the next.
    ''' </summary>
    Public Sub Deletar_arquivo_pasta()
        Try
            File.Delete("C:\Allerel_Sistemas\Atualizador\ARQUIVOS.zip")
        Catch ex As Exception

        End Try

        Try
            Dim diretorioASerLimpo As String = "C:\Allerel_Sistemas\UPDATE"
            ' Chame o método para deletar os arquivos e subdiretórios do diretório especificado
            DeletarConteudoDoDiretorio(diretorioASerLimpo)

        Catch ex As Exception

        End Try
        Try
            Dim diretorioASerLimpo As String = "C:\Allerel_Sistemas\Atualizador"
            ' Chame o método para deletar os arquivos e subdiretórios do diretório especificado
            DeletarConteudoDoDiretorio(diretorioASerLimpo)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Deletes all files and then all subfolders of diretorio, keeping diretorio itself. Each item
    ''' gets one retry: after an IOException with its attributes reset to Normal, or after an
    ''' UnauthorizedAccessException with its access list replaced. An exception in a retry falls to
    ''' the outer catch, which ends the method silently and leaves the remaining items in place.
    ''' </summary>
    Public Sub DeletarConteudoDoDiretorio(ByVal diretorio As String)
        Try
            ' Verifique se o diretório existe
            If Directory.Exists(diretorio) Then
                ' Obtenha a lista de arquivos e subdiretórios
                Dim arquivos As String() = Directory.GetFiles(diretorio)
                Dim subdiretorios As String() = Directory.GetDirectories(diretorio)

                ' Exclua cada arquivo
                For Each arquivo As String In arquivos
                    Try
                        File.Delete(arquivo)
                    Catch ex As IOException
                        File.SetAttributes(arquivo, FileAttributes.Normal)
                        File.Delete(arquivo)
                    Catch ex As UnauthorizedAccessException
                        Dim fileSecurity As New System.Security.AccessControl.FileSecurity()
                        ' SetAccessRuleProtection(True, False) drops inherited rules, so
                        ' afterwards the only rule on the file grants full control to the current
                        ' user.
                        fileSecurity.SetAccessRuleProtection(True, False)
                        fileSecurity.AddAccessRule(New System.Security.AccessControl.FileSystemAccessRule(Environment.UserDomainName & "\" & Environment.UserName, System.Security.AccessControl.FileSystemRights.FullControl, System.Security.AccessControl.AccessControlType.Allow))
                        File.SetAccessControl(arquivo, fileSecurity)
                        File.Delete(arquivo)
                    End Try
                Next

                ' Exclua cada subdiretório e seu conteúdo
                For Each subdiretorio As String In subdiretorios
                    Try
                        Directory.Delete(subdiretorio, True)
                    Catch ex As IOException
                        Dim dirInfo As New DirectoryInfo(subdiretorio)
                        ' Only the subfolder's own attributes are reset; the files inside it keep
                        ' theirs.
                        dirInfo.Attributes = FileAttributes.Normal
                        dirInfo.Delete(True)
                    Catch ex As UnauthorizedAccessException
                        Dim dirSecurity As New System.Security.AccessControl.DirectorySecurity()
                        dirSecurity.SetAccessRuleProtection(True, False)
                        dirSecurity.AddAccessRule(New System.Security.AccessControl.FileSystemAccessRule(Environment.UserDomainName & "\" & Environment.UserName, System.Security.AccessControl.FileSystemRights.FullControl, System.Security.AccessControl.AccessControlType.Allow))
                        Directory.SetAccessControl(subdiretorio, dirSecurity)
                        Directory.Delete(subdiretorio, True)
                    End Try
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Entry point for both the timer and the start button. It first clears the update folders. In
    ''' installation mode, it creates folders, resets counters and may download the remote model
    ''' database. It then downloads the connections backup if missing, and finally either starts
    ''' BackgroundWorker1 or downloads the main database backup. All these downloads run
    ''' synchronously on the UI thread. In update mode, it hands off to Baixar_nova_atualizacao.
    ''' </summary>
    Public Sub Iniciar_atualizacao()
        Try
            Deletar_arquivo_pasta()
        Catch ex As Exception

        End Try

        If Nova_Instalacao Then
            lbl_progesso_cmd.Text = "Baixando arquivos..."

            lbl_progesso_cmd.Refresh()
            ' The label is overwritten right away, so the earlier text shows only briefly through
            ' the first Refresh.
            lbl_progesso_cmd.Text = "Confirmando patas ...."
            lbl_progesso_cmd.Refresh()

            Confirmar_ou_criarPasta("C:\Allerel_Sistemas\Atualizador\")
            Confirmar_ou_criarPasta("C:\Allerel_Sistemas\SGV_Servidor")

            Confirmar_ou_criarPasta("C:\INSTALAR")
            lbl_progesso_cmd.Text = "Baixando Data base..."
            lbl_progesso_cmd.Refresh()
            LimparDados()
            pgbarDownload.Value = 0
            pgbarDownload.Refresh()
            tempoInicio = DateTime.Now.Ticks
            ' Parsed as (BackgroundImage Is Nothing) = False, so it is True when MetroButton10 is
            ' toggled on.
            If MetroButton10.BackgroundImage Is Nothing = False Then
                Baixar_banco_modelo_remoto()
            End If
            If File.Exists("C:\Allerel_Sistemas\Allerel_SistemasGESTOR\@bd_conexoes.bak") = False Then
                lbl_progesso_cmd.Text = "Baixando db_conexoes...Aguarde!"
                lbl_progesso_cmd.Refresh()
                ' A successful download here already starts BackgroundWorker1. Its Invoke waits
                ' for the UI thread, so the INSTALAR dialog appears only after this method
                ' returns.
                Download_backup_do_Cliente("@bd_conexoes.bak")
            End If

            If File.Exists("C:\Allerel_Sistemas\Allerel_SistemasGESTOR\@banco.bak") Then
                Try
                    ' RunWorkerAsync throws InvalidOperationException when an earlier download in
                    ' this method already started the worker; the empty catch absorbs it.
                    BackgroundWorker1.RunWorkerAsync()
                Catch ex As Exception

                End Try

            Else
                lbl_progesso_cmd.Text = "Baixando Data base..."
                lbl_progesso_cmd.Refresh()
                Download_backup_do_Cliente("@banco.bak")
            End If

        Else
            lbl_progesso_cmd.Text = "Baixando arquivos..."
            lbl_progesso_cmd.Refresh()
            Baixar_nova_atualizacao()

        End If

    End Sub
    Private Function Baixar_banco_modelo_remoto() As Boolean
        Dim nome_server = ""
        Dim Username = ""
        Dim Password = ""
        Dim FtpPort = ""
        Dim Url_cloud As String = "https://www.software-vendor.example/CLOUD_CNPJ_LISTA/00000000000000.php"
        Dim requestC As HttpWebRequest = DirectCast(WebRequest.Create(Url_cloud), HttpWebRequest)
        Dim postdatac = "SELECT * FROM Seguranca_ftp WHERE Username <> ''"
        requestC.ContentType = "application/json"
        requestC.Method = "POST"
        Using streamWriter = New StreamWriter(requestC.GetRequestStream())
            streamWriter.Write(postdatac)
        End Using
        Using responseC = DirectCast(requestC.GetResponse(), HttpWebResponse)
            If responseC.StatusCode = HttpStatusCode.OK Then
                Using streamReader = New StreamReader(responseC.GetResponseStream())
                    Dim result = streamReader.ReadToEnd()
                    If Not String.IsNullOrEmpty(result) Then
                        If result.Length > 2 Then
                            Dim parsedDataC = JsonConvert.DeserializeObject(Of List(Of Object))(result)
                            For Each item In parsedDataC
                                nome_server = CStr(item("ServerName"))
                                Username = CStr(item("Username"))
                                Password = CStr(item("Password"))
                                FtpPort = CStr(item("FtpPort"))
                            Next
                        End If
                    End If
                End Using
            End If
        End Using
        Try
            lbl_progesso_cmd.Text = "Baixando database Remoto...Aguarde!"
            lbl_progesso_cmd.Refresh()
            Dim dir = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR"
            ' File.Exists is False for a folder, so this call runs unless a file of that name
            ' exists; creating an existing folder does nothing.
            If File.Exists(dir) = False Then
                Directory.CreateDirectory(dir)
            End If
            ' The URL carries no port, so the FTP default port applies; FtpPort is read but not
            ' used.
            Dim StrUrl = "ftp://" & nome_server & "/GESOR_Updates/@banco_remoto.bak"
            Dim downloader As New WebClient()
            Dim credentials As New NetworkCredential(Username.ToString(), Password.ToString())
            Try
                ' An invalid address, such as one with an empty server name, makes the BaseAddress
                ' setter throw. The empty catch hides that error, and the download below then
                ' fails and is reported.
                downloader.BaseAddress = StrUrl
                downloader.Credentials = credentials
            Catch ex As Exception

            End Try

            ' Baixar o arquivo
            Try
                ' DownloadFile blocks until the whole file is written, replacing any existing
                ' @banco.bak.
                downloader.DownloadFile(downloader.BaseAddress, dir & "/@banco.bak")
                ' The IsBusy test keeps RunWorkerAsync from throwing while the worker is still
                ' showing the INSTALAR dialog.
                If Not BackgroundWorker1.IsBusy Then BackgroundWorker1.RunWorkerAsync()
                Return True
            Catch ex As Exception
                MsgBox("Erro ao tentar baixar o xml " & ex.Message)
                Return False
            End Try

        Catch ex As Exception
            MsgBox("Não foi possível baixar o arquivo" & ex.Message)
        End Try
    End Function
    Function Download_backup_do_Cliente(nome_do_backup As String) As Boolean
        Dim nome_server = ""
        Dim Username = ""
        Dim Password = ""
        Dim FtpPort = ""
        Dim Url_cloud As String = "https://www.software-vendor.example/CLOUD_CNPJ_LISTA/00000000000000.php"
        Dim requestC As HttpWebRequest = DirectCast(WebRequest.Create(Url_cloud), HttpWebRequest)
        Dim postdatac = "SELECT * FROM Seguranca_ftp WHERE Username <> ''"
        requestC.ContentType = "application/json"
        requestC.Method = "POST"
        Using streamWriter = New StreamWriter(requestC.GetRequestStream())
            streamWriter.Write(postdatac)
        End Using
        Using responseC = DirectCast(requestC.GetResponse(), HttpWebResponse)
            If responseC.StatusCode = HttpStatusCode.OK Then
                Using streamReader = New StreamReader(responseC.GetResponseStream())
                    Dim result = streamReader.ReadToEnd()
                    If Not String.IsNullOrEmpty(result) Then
                        If result.Length > 2 Then
                            Dim parsedDataC = JsonConvert.DeserializeObject(Of List(Of Object))(result)
                            ' Every row overwrites the four variables, so the last row returned
                            ' supplies the credentials.
                            For Each item In parsedDataC
                                nome_server = CStr(item("ServerName"))
                                Username = CStr(item("Username"))
                                Password = CStr(item("Password"))
                                FtpPort = CStr(item("FtpPort"))
                            Next
                        End If
                    End If
                End Using
            End If
        End Using

        Try
            Dim dir = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR"
            If File.Exists(dir) = False Then
                Directory.CreateDirectory(dir)
            End If
            Dim StrUrl = "ftp://" & nome_server & "/GESOR_Updates/" & nome_do_backup
            Dim downloader As New WebClient()
            Dim credentials As New NetworkCredential(Username.ToString(), Password.ToString())
            Try
                downloader.BaseAddress = StrUrl
                downloader.Credentials = credentials
            Catch ex As Exception

            End Try

            ' Baixar o arquivo
            Try
                downloader.DownloadFile(downloader.BaseAddress, dir & "/" & nome_do_backup)
                ' The worker starts after each successful download, unless it is still busy from
                ' an earlier one.
                If Not BackgroundWorker1.IsBusy Then BackgroundWorker1.RunWorkerAsync()
                Return True
            Catch ex As Exception
                MsgBox("Erro ao tentar baixar o xml " & ex.Message)
                Return False
            End Try

        Catch ex As Exception
            MsgBox("Não foi possível baixar o arquivo" & ex.Message)
        End Try
    End Function

End Class
