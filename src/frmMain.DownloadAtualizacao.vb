Imports System.Threading
Imports System.IO
Imports System.Net.Mail
Imports System.Net
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.IO.Compression
Imports Ionic.Zip
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Extracts every entry of the zip archive at Origem into the folder Destino, replacing
    ''' existing files, and advances pgbarDownload by one step per entry. It returns True only after
    ''' the last entry is written. On any exception, such as a damaged archive or a file held open
    ''' elsewhere, it shows two messages, deletes the downloaded archive, asks the application to
    ''' exit, starts the updater executable and returns False.
    ''' </summary>
    Public Function InstalarSubstituindo(Destino As String, Origem As String) As Boolean
        Try
            ' The extraction runs on the UI thread, so Refresh forces the label to repaint now
            ' instead of after the method returns.
            lbl_progesso_cmd.Text = "Instalando o UniNFe....Aguarde!"
            lbl_progesso_cmd.Refresh()


            ' Using releases the archive's file handle at the end of the block, which the catch
            ' block needs before it can delete the same file.
            Using ZipFile As ZipFile = ZipFile.Read(Origem)
                ' Maximum equals the entry count, so the bar is full exactly when the loop ends;
                ' an archive of 250 entries moves the bar in 250 single steps.
                pgbarDownload.Maximum=ZipFile.Count
                pgbarDownload.Value=0
                For Each Arquivo As ZipEntry In ZipFile
                    ' OverwriteSilently replaces files already present in Destino without raising
                    ' an error; each entry keeps its folder path relative to Destino.
                    Arquivo.Extract(Destino, ExtractExistingFileAction.OverwriteSilently)
                    pgbarDownload.Value=pgbarDownload.Value + 1
                    pgbarDownload.Refresh
                Next
            End Using
            Return True
        Catch ex As Exception
            MsgBox ("Hum, parece que o Arquivo que contem as Atualizaçõess" & vbCrLf &
                    "    está Corrompido." & vbCrLf &
                    "    Erro : " & ex.Message)
            MsgBox ("Por favor Baixe Novamente o Arquivo")
            ' Removing the archive keeps the next run from reusing the same damaged file;
            ' frmMain_Shown also clears it at startup.
            IO.File.Delete("C:\Allerel_Sistemas\Atualizador\ARQUIVOS.Zip")
            ' Application.Exit only asks the message loop to close the forms after the current
            ' handler finishes, so the next line still runs and the updater process is launched.
            Application.Exit
            Process.Start("C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Update.exe")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Decompresses the single GZip file arquivoOrigem into arquivoDestino in chunks of up to 4096
    ''' bytes. The function declares no return type. It returns True after the streams are closed;
    ''' on any exception it shows a critical message and ends without a Return, so the caller
    ''' receives Nothing.
    ''' </summary>
    Function Descompactar_arquivos(ByVal arquivoOrigem As String, ByVal arquivoDestino As String)
        Try
            lbl_progesso_cmd.Text = "Descompactando..."
            lbl_progesso_cmd.Refresh()
            ' FileMode.Create truncates an existing destination file, so a rerun replaces its
            ' content rather than appending to it.
            Dim arquivoComprimidoStream As New FileStream(arquivoOrigem, FileMode.Open, FileAccess.Read)
            Dim arquivoDescomprimidoStream As New FileStream(arquivoDestino, FileMode.Create, FileAccess.Write)

            ' The True argument keeps the underlying file stream open when gzipStream closes,
            ' which is why the compressed file stream is closed explicitly below.
            Dim gzipStream As New GZipStream(arquivoComprimidoStream, CompressionMode.Decompress, True)

            ' A VB array declared with upper bound 4096 has 4097 elements; Read is asked for at
            ' most 4096 bytes, so the last element is never filled.
            Dim buffer(4096) As Byte
            Dim bytesRead As Integer
            Do
                ' Read can return fewer bytes than requested before the end, so only bytesRead
                ' bytes are written each pass; a result of 0 marks the end of the decompressed
                ' data.
                bytesRead = gzipStream.Read(buffer, 0, 4096)
                If bytesRead = 0 Then Exit Do
                arquivoDescomprimidoStream.Write(buffer, 0, bytesRead)
            Loop

            arquivoComprimidoStream.Close()
            gzipStream.Close()
            arquivoDescomprimidoStream.Close()

            Return True
        Catch ex As Exception
            MsgBox("Não foi possível descompactar o arquivo" & vbCrLf & "Talvez o mesmo esteja corrompido" & vbCrLf & "Erro: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Function
    ''' <summary>
    ''' Timer callback that turns the shared byte counters into elapsed time, average speed and
    ''' remaining time. velocidadeDownload is the number of bytes received since the previous tick.
    ''' Ticks where it is at least 1 are added into contadorByte and counted in contadorLoop, so
    ''' stalled ticks do not lower the average. BytesAnteriores is updated last, so the next tick
    ''' measures only its own interval.
    ''' </summary>
    Public Sub AtualizaDownload_atualizacao(sender As Object, e As TimerElapsedEventArgs)
        Try
            velocidadeDownload = BytesAtuais - BytesAnteriores
            ' tempoInicio holds the DateTime.Now.Ticks value captured when a download starts, so
            ' this is the wall time since that moment.
            tempoDecorrido = TimeSpan.FromTicks(DateTime.Now.Ticks - tempoInicio)
            ' Math.Floor of TotalHours is used instead of Hours, so a run longer than a day shows
            ' 25 rather than wrapping to 01.
            lbl_tempo_decorrido.Text = String.Format("{0:00}:{1:00}:{2:00}", Math.Floor(tempoDecorrido.TotalHours), tempoDecorrido.Minutes, tempoDecorrido.Seconds)
            ' The two speed labels are written only when no bytes arrived. When bytes do arrive,
            ' this method updates the average label but leaves these two unchanged.
            If velocidadeDownload < 1 Then
                Me.lblVelocidade.Text = "Velocidade : < 1 KB/s"
                Me.lblVelocidadeKBits.Text = "Velocidade : < 1 Kb/s"
            End If
            If velocidadeDownload >= 1 Then
                contadorLoop += 1
                contadorByte += velocidadeDownload
                ' The average is in KB per tick interval. Ticks of 2048 and 4096 bytes give (6144
                ' / 2) / 1024 = 3.00, shown with two decimals.
                velocidadeMedia = (contadorByte / contadorLoop) / 1024
                Me.lblMedia.Text = "Média : " & FormatNumber((contadorByte / contadorLoop) / 1024, 2) & " KB/s"
            End If
            ' velocidadeMaxima keeps the largest per-tick byte count seen and is not reset in this
            ' method.
            If velocidadeDownload > velocidadeMaxima Then
                velocidadeMaxima = velocidadeDownload
            End If
            If velocidadeDownload >= 1 Then
                ' Seconds spent per byte so far, multiplied by the bytes still missing. With 30 s
                ' elapsed and 3,000,000 of 9,000,000 bytes received, this gives 0.00001 ×
                ' 6,000,000 = 60 s, shown as 00:01:00.
                tempoRestanteMedia = tempoDecorrido.TotalSeconds / BytesAtuais
                tempoRestante = TimeSpan.FromSeconds(tempoRestanteMedia * (tamanhoDownload - BytesAtuais))
                Me.MetroLabel9.Text = String.Format("{0:00}:{1:00}:{2:00}", Math.Floor(tempoRestante.TotalHours), tempoRestante.Minutes, tempoRestante.Seconds)
            End If
            BytesAnteriores = BytesAtuais
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Performs the same calculations as AtualizaDownload_atualizacao on the same shared fields,
    ''' including the BytesAnteriores baseline, so a change made to one normally belongs in the
    ''' other too.
    ''' </summary>
    Public Sub AtualizaDownload_instalacao(sender As Object, e As TimerElapsedEventArgs)
        Try
            velocidadeDownload = BytesAtuais - BytesAnteriores
            tempoDecorrido = TimeSpan.FromTicks(DateTime.Now.Ticks - tempoInicio)
            lbl_tempo_decorrido.Text = String.Format("{0:00}:{1:00}:{2:00}", Math.Floor(tempoDecorrido.TotalHours), tempoDecorrido.Minutes, tempoDecorrido.Seconds)
            If velocidadeDownload < 1 Then
                Me.lblVelocidade.Text = "Velocidade : < 1 KB/s"
                Me.lblVelocidadeKBits.Text = "Velocidade : < 1 Kb/s"
            End If
            If velocidadeDownload >= 1 Then
                contadorLoop += 1
                contadorByte += velocidadeDownload
                velocidadeMedia = (contadorByte / contadorLoop) / 1024
                Me.lblMedia.Text = "Média : " & FormatNumber((contadorByte / contadorLoop) / 1024, 2) & " KB/s"
            End If
            If velocidadeDownload > velocidadeMaxima Then
                velocidadeMaxima = velocidadeDownload
            End If
            If velocidadeDownload >= 1 Then
                tempoRestanteMedia = tempoDecorrido.TotalSeconds / BytesAtuais
                tempoRestante = TimeSpan.FromSeconds(tempoRestanteMedia * (tamanhoDownload - BytesAtuais))
                Me.MetroLabel9.Text = String.Format("{0:00}:{1:00}:{2:00}", Math.Floor(tempoRestante.TotalHours), tempoRestante.Minutes, tempoRestante.Seconds)
            End If
            BytesAnteriores = BytesAtuais
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Timer2 acts as a delayed start, and the update begins only when its interval exceeds 800 ms.
    ''' FrmMain_Load arms it with 1000 ms and the auto-adjust completion with 50000 ms, so in either
    ''' case the first tick stops the timer and calls Iniciar_atualizacao.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        If Timer2.Interval > 800 Then
            ' Stopping first keeps later ticks from starting a second update while
            ' Iniciar_atualizacao is still running.
            Timer2.Stop()
            Iniciar_atualizacao()
        End If
    End Sub
    ''' <summary>
    ''' Runs on a worker thread and uses Invoke to show the INSTALAR dialog on the UI thread. Invoke
    ''' blocks until the dialog closes, so BackgroundWorker1.IsBusy stays True while the dialog is
    ''' open. The download methods check IsBusy before starting the worker again.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim frmInstalar As New INSTALAR
        frmInstalar.DONWLOAD_AUTOMATICO = True
        frmInstalar.InstalarServidor = False
        ' NOVA_INSTALACAO is True on this path, unlike the dialogs opened after an update archive
        ' finishes downloading.
        frmInstalar.NOVA_INSTALACAO = True
        Invoke(Sub() frmInstalar.ShowDialog())
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
    End Sub

    Private Sub BackgroundWorker_executar_auto_ajuste_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
    End Sub

    ''' <summary>
    ''' Shows the update prompt and arms Timer2 for 50 seconds. If neither btn_inciar_instalar nor
    ''' Button5 stops the timer first, Timer2_Tick starts the update on its own.
    ''' </summary>
    Private Sub BackgroundWorker_executar_auto_ajuste_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Label9.Visible = True
        lbl_progesso_cmd.Text = "Iniciar Atualização"
        lbl_progesso_cmd.Refresh()
        Timer2.Interval = 50000
        Timer2.Start()
    End Sub

    Private Sub Timer3_Tick(sender As Object, e As EventArgs)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Stopping Timer2 keeps the pending automatic update from starting while the modal
    ''' FinalizarInstalacao dialog is open.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Timer2.Stop()
        Dim formNovo As New FinalizarInstalacao
        formNovo.Desativar_botoes()
        formNovo.ShowDialog()
    End Sub

    Private Sub btn_fehcar_Click(sender As Object, e As EventArgs)

        Dim resposta As DialogResult
        resposta = MessageBox.Show("Você deseja continuar mesmo sair do Instalador ?", "Pergunta", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' Only a Yes answer closes the form; No leaves everything as it was.
        If resposta = DialogResult.Yes Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' The button's BackgroundImage doubles as an on/off flag: borrowing Button6's image turns it
    ''' on, and clearing it turns it off. Iniciar_atualizacao tests this image to decide whether to
    ''' download the remote model database.
    ''' </summary>
    Private Sub MetroButton10_Click(sender As Object, e As EventArgs) Handles MetroButton10.Click
        If MetroButton10.BackgroundImage Is Nothing Then
            MetroButton10.BackgroundImage = Me.Button6.BackgroundImage
            MetroButton10.BackColor = MetroFramework.MetroColors.Purple
        Else
            MetroButton10.BackColor = MetroFramework.MetroColors.Silver
            MetroButton10.BackgroundImage = Nothing
        End If
    End Sub

    Private Sub btn_inciar_instalar_Click(sender As Object, e As EventArgs) Handles btn_inciar_instalar.Click
        ' The timer is stopped first so a pending automatic start cannot run the update a second
        ' time.
        Timer2.Stop()
        Iniciar_atualizacao()
    End Sub

    Private Sub TimerVerificar_Tick(sender As Object, e As EventArgs) Handles TimerVerificar.Tick

    End Sub
    ''' <summary>
    ''' Prepares and starts an update download. It terminates the program's processes so their files
    ''' can be replaced, removes any previous archive, then asks the cloud endpoint for the FTP
    ''' account rows. If a login and password come back, it starts the asynchronous archive download
    ''' and returns, and the work continues in WebClient_DownloadFileCompleted. The function has no
    ''' Return, so callers get Nothing.
    ''' </summary>
    Private Function Baixar_nova_atualizacao()

        MatarProcessos("Allerel_SistemasGESTOR_DAV")
        MatarProcessos("Allerel_SistemasGESTOR_NFCE")
        MatarProcessos("Allerel_SistemasGESTOR")
        MatarProcessos("Allerel_Sistemas_Cloud_Driver")
        MatarProcessos("Monitor_MDe")

        MatarProcessos("TFORCA_DE_VENDAS")
        MatarProcessos("TFESTOQUE")
        MatarProcessos("TFINANCEIRO")
        MatarProcessos("TPESSOAS")
        MatarProcessos("TPRINT")
        MatarProcessos("TNFCE")

        ' The earlier archive is removed so a failed new download leaves no older archive behind.
        If IO.File.Exists("C:\Allerel_Sistemas\Atualizador\ARQUIVOS.Zip") Then
            IO.File.Delete("C:\Allerel_Sistemas\Atualizador\ARQUIVOS.Zip")
        End If

        Confirmar_ou_criarPasta("C:\Allerel_Sistemas\Atualizador")
        lbl_progesso_cmd.Text = "Obtendo autoriação no servidor..."
        lbl_progesso_cmd.Refresh()


        Dim Servidor, Login, Senha, PortaFTP As String
        Servidor = ""
        Login = ""
        Senha = ""
        PortaFTP = ""

        Try
            ' The endpoint receives a query text as the POST body and replies with a JSON array of
            ' rows.
            Dim request = CType(WebRequest.Create("https://updates.example/CLOUD_CNPJ_LISTA/00000000000000.php"), HttpWebRequest)
            request.ContentType = "application/json"
            request.Method = "POST"

            Using streamWriter = New StreamWriter(request.GetRequestStream())
                streamWriter.Write("SELECT * FROM Seguranca_ftp WHERE Username <> ''")
            End Using

            Using response = CType(request.GetResponse(), HttpWebResponse)
                If response.StatusCode = HttpStatusCode.OK Then
                    Using streamReader = New StreamReader(response.GetResponseStream())
                        Dim responseJson As String = streamReader.ReadToEnd()
                        If Not String.IsNullOrEmpty(responseJson) Then
                            ' An empty JSON array is the two characters "[]", so this test skips
                            ' parsing when no account rows exist.
                            If responseJson.Length > 2 Then

                                ' Deserialize a string JSON em uma lista de objetos
                                Dim objetos = JsonConvert.DeserializeObject(Of List(Of Object))(responseJson)

                                ' Iterar sobre os objetos e acessar as propriedades
                                For Each objeto In objetos
                                    ' Newtonsoft turns each element into a JObject, which these
                                    ' late-bound lookups index by column name. Every row
                                    ' overwrites the four variables, so the last row returned is
                                    ' the one used.
                                    Servidor = objeto("ServerName")
                                    Login = objeto("Username")
                                    Senha = objeto("Password")
                                    PortaFTP = objeto("FtpPort")
                                Next

                            End If
                        End If
                    End Using
                End If
            End Using

        Catch ex As Exception
            ' Application.Exit does not stop this method. Execution continues with an empty Login
            ' and Senha, so the check below skips the download.
            MsgBox("erro ao conectar o fpt. tente mais tarde" & vbCrLf & ex.Message)
            Application.Exit()
        End Try


        ' Only the login and password are passed on; the server name and port read above are not
        ' used by the download.
        If Login <> "" And Senha <> "" Then

            lbl_progesso_cmd.Text = "Obtendo informações do arquivo..."
            lbl_progesso_cmd.Refresh()


            'Faz o Processo do Download do Arquivo
            pgbarDownload.Minimum = 0
            ' A range of 0 to 100 matches the ProgressPercentage values that WebClient reports.
            pgbarDownload.Maximum = 100
            lbl_progesso_cmd.Text = "Baixando arquivo.."
            lbl_progesso_cmd.Refresh()
            ' The return value is ignored; completion is handled by the event handlers this call
            ' registers.
            Download_novo_arquivo_de_atualizacao(Login, Senha)
        End If


    End Function

    ''' <summary>
    ''' Reads the archive size with a HEAD request, shows it, and starts an asynchronous WebClient
    ''' download into the updater folder, so True means the download has started, not finished.
    ''' Usuario and Senha are not used here. Progress and completion arrive through the two handlers
    ''' attached before the download starts, and the client is kept in the webClient field.
    ''' </summary>
    Public Function Download_novo_arquivo_de_atualizacao(ByVal Usuario As String, ByVal Senha As String) As Boolean
        Try

            Dim Arquivo, Destino As String

            Arquivo = "https://downloads.example/Updates/ARQUIVOS2021.zip"
            Destino = "C:\Allerel_Sistemas\Atualizador\ARQUIVOS.Zip"

            ' Obtém o tamanho do arquivo
            fileSize = GetFileSize(Arquivo)
            ' GetFileSize returns -1 when the server omits Content-Length, and FormatFileSize then
            ' shows "-1 bytes".
            lbl_tamanho.Text = FormatFileSize(fileSize)
            ' Cria o objeto WebClient para baixar o arquivo
            webClient = New Net.WebClient()

            ' Registra o tempo de início do download
            downloadStartTime = DateTime.Now

            ' Registra o número de bytes recebidos
            bytesReceived = 0

            ' Define o evento de mudança de progresso do download
            AddHandler webClient.DownloadProgressChanged, AddressOf WebClient_DownloadProgressChanged

            ' Define o evento de finalização do download
            AddHandler webClient.DownloadFileCompleted, AddressOf WebClient_DownloadFileCompleted

            ' Inicia a tarefa de download assíncrona
            webClient.DownloadFileAsync(New Uri(Arquivo), Destino)
            Return True


        Catch ex As Exception
            MsgBox("Não foi possível baixar o arquivo: " & ex.Message)
            Application.Exit()
        End Try
    End Function

    ' Evento de mudança de progresso do download
    Private Sub WebClient_DownloadProgressChanged(sender As Object, e As System.Net.DownloadProgressChangedEventArgs)
        ' Both speeds are the bits received since downloadStartTime divided by the elapsed
        ' seconds, in megabits per second. Because bytesReceived was just set from
        ' e.BytesReceived, the two values are equal. For example, 12,500,000 bytes after 20 s is
        ' 12,500,000 × 8 / 1,000,000 = 100 megabits, and 100 / 20 = 5.00 Mbps.
        Try
            ' Atualiza o progresso do download
            pgbarDownload.Value = e.ProgressPercentage

            ' Registra o número de bytes recebidos
            bytesReceived = e.BytesReceived

            ' Calcula a velocidade de download atual
            Dim elapsedTime As TimeSpan = DateTime.Now - downloadStartTime
            ' Double division does not throw when the elapsed time is zero on a very early event;
            ' it yields Infinity or NaN, which is then formatted as text.
            Dim currentDownloadSpeed As Double = (e.BytesReceived * 8 / 1000000.0) / elapsedTime.TotalSeconds
            Dim averageDownloadSpeed As Double = (bytesReceived * 8 / 1000000.0) / elapsedTime.TotalSeconds

            ' Atualiza os rótulos com a velocidade de download atual e média
            lbl_velocidade_down.Text = String.Format("{0:0.00} Mbps", currentDownloadSpeed)
            lblvelocidadmedia.Text = String.Format("{0:0.00} Mbps", averageDownloadSpeed)

        Catch ex As Exception
            MsgBox("Não foi possível baixar o arquivo: " & ex.Message)
            Application.Exit()
        End Try
    End Sub

    ' Evento de finalização do download
    Private Sub WebClient_DownloadFileCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs)
        Try
            ' Rethrowing sends a download error to the catch block below. When the download was
            ' cancelled, the error is ignored and the method does nothing.
            If e.Error IsNot Nothing AndAlso Not e.Cancelled Then Throw e.Error
            ' Verifica se o download foi concluído com sucesso
            If Not e.Cancelled Then

                ' Download concluído com sucesso, faça algo aqui
                Dim frmInstalar As New INSTALAR
                frmInstalar.DONWLOAD_AUTOMATICO = True
                frmInstalar.InstalarServidor = False
                ' NOVA_INSTALACAO is False because this completes an update archive, not a fresh
                ' installation; ShowDialog blocks this handler until the dialog closes.
                frmInstalar.NOVA_INSTALACAO = False
                frmInstalar.ShowDialog()

            End If

        Catch ex As Exception
            MsgBox("Não foi possível baixar o arquivo: " & ex.Message)
            Application.Exit()
        End Try
    End Sub
    ''' <summary>
    ''' Progress handler that computes the percentage from the size shown in lbl_tamanho_update
    ''' rather than from the event's total. The label must hold a number followed by " Mb", or
    ''' Decimal.Parse throws. With "50 Mb", 50,000,000 bytes are expected, and 12,500,000 received
    ''' gives 1,250,000,000 / 50,000,000 = 25 percent.
    ''' </summary>
    Private Sub WebConnection_DownloadProgressChanged(sender As Object, e As System.Net.DownloadProgressChangedEventArgs)

        ' Obter o tamanho do arquivo em Megabytes
        Dim tamanhoArquivoMB As Decimal = Decimal.Parse(Me.lbl_tamanho_update.Text.Replace(" Mb", "").Trim())
        ' Converter para Bytes
        Dim tamanhoArquivoBytes As Decimal = tamanhoArquivoMB * 1000000
        ' Obter os bytes recebidos
        Dim bytesRecebidos As Long = e.BytesReceived
        ' Calcular a porcentagem de progresso
        Dim progresso As Integer = Convert.ToInt32((bytesRecebidos * 100) / tamanhoArquivoBytes)
        ' Verificar se o progresso é maior que 100 e, se for, definir como 100
        If progresso > 100 Then
            ' The label size is in decimal megabytes and may be rounded below the real size, so
            ' the percentage can pass 100, and ProgressBar.Value throws when set above Maximum.
            progresso = 100
        End If
        ' Atualizar a ProgressBar
        Me.pgbarDownload.Value = progresso

        ' webConnectionStartTime must be set when this download starts; both speeds come out equal
        ' for the same reason as in WebClient_DownloadProgressChanged.
        Dim elapsedTime As TimeSpan = DateTime.Now - webConnectionStartTime
        Dim currentDownloadSpeed As Double = (e.BytesReceived * 8 / 1000000.0) / elapsedTime.TotalSeconds
        Dim averageDownloadSpeed As Double = (bytesRecebidos * 8 / 1000000.0) / elapsedTime.TotalSeconds

        ' Atualiza os rótulos com a velocidade de download atual e média
        Me.lbl_velocidade_down.Text = String.Format("{0:0.00} Mbps", currentDownloadSpeed)
        Me.lblvelocidadmedia.Text = String.Format("{0:0.00} Mbps", averageDownloadSpeed)


        ' Uses 1,000,000 bytes per MB, the same unit used above to convert the label size.
        Me.lbl_ja_baixados.Text = String.Format("{0:0.00} MB de {1:0.00} MB", bytesRecebidos / 1000000, tamanhoArquivoMB)
        Me.lbl_ja_baixados.Refresh()
        Me.lbl_progesso_cmd.Refresh()


    End Sub

    ' Evento WebClient_DownloadFileCompleted
    Private Sub WebConnection_DownloadFileCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs)

        ' With no error, the INSTALAR dialog opens for an update and blocks until it closes; any
        ' error shows a message and closes the form.
        If e.Error Is Nothing Then


            Dim frmInstalar As New INSTALAR
            frmInstalar.DONWLOAD_AUTOMATICO = True
            frmInstalar.InstalarServidor = False
            frmInstalar.NOVA_INSTALACAO = False
            frmInstalar.ShowDialog()


        Else
            MsgBox("Erro ao tentar baixar o arquivo: " & e.Error.Message)
            Me.Close()
        End If
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The Finally block makes the base Dispose run even if disposing the components
            ' throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
