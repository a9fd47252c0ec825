Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.Compression
Imports System.ComponentModel
Imports System.Net
Imports Newtonsoft.Json

''' <summary>
''' Form that lists a client's cloud backups, lets the user pick one and a SQL Server Express
''' version, downloads the chosen .gz into the instance's DATA folder, decompresses it to
''' Restori.bak and restores it. The restore runs on a background thread. That thread reports
''' progress only through plain fields, and Timer1_Tick copies them into the labels on the UI
''' thread.
''' </summary>
Public Class frm_lista_backups

    ''' <summary>
    ''' Filled by ObterInformacoesArquivosLogicos from rows 0 and 1 of RESTORE FILELISTONLY. They
    ''' feed the MOVE clauses of the third restore attempt and are shown by Timer1_Tick.
    ''' </summary>
    Private lbl_logicalnamemdf_ As String
    Private lbl_logicalnamelog_ As String
    ''' <summary>
    ''' Physical file names from the same FILELISTONLY rows (0 and 1). They are only displayed,
    ''' through Timer1_Tick.
    ''' </summary>
    Private Label10_ As String
    Private Label9_ As String
    ''' <summary>
    ''' Set from the text of the checked radio button. The restore methods recognise only "2022",
    ''' "2019" and "2014". While no button has been checked the field is Nothing, which VB treats as
    ''' equal to "", so Button1_Click still blocks the restore.
    ''' </summary>
    Private Versao_banco_de_dados As String
    Private nome_do_banco_de_dados_cliente As String
    ''' <summary>
    ''' Set to True after a successful restore on the worker thread, before the form closes, so the
    ''' caller can read it through Operacao_concluida1.
    ''' </summary>
    Dim Operacao_concluida As Boolean
    Public Property Operacao_concluida1 As Boolean
        Get
            Return Operacao_concluida
        End Get
        Set(ByVal Value As Boolean)
            Operacao_concluida = Value
        End Set
    End Property

    Private Sub btn_fehcar_Click(sender As Object, e As EventArgs) Handles btn_fehcar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Set by the caller before the form is shown. carregar_dados strips underscores from it in
    ''' place, so the FTP folder and the restored database both use the stripped name. For example,
    ''' "loja_01" becomes "loja01", and RestaurarDatabase then restores into "_loja01".
    ''' </summary>
    Public Property nome_banco_de_dados As String
    ''' <summary>
    ''' Second accessor over the same auto-property. Reads and writes through it and through
    ''' nome_banco_de_dados are interchangeable.
    ''' </summary>
    Public Property nome_banco_de_dados1 As String
        Get
            Return nome_banco_de_dados
        End Get
        Set(ByVal Value As String)
            nome_banco_de_dados = Value
        End Set
    End Property
    ''' <summary>
    ''' Client identifier used to filter the backup list. Underscores are removed in carregar_dados,
    ''' and dots, slashes and dashes are removed in Localizar_backup_disponiveis.
    ''' </summary>
    Public Property cnpj_do_cliente As String
    Public Property cnpj_do_cliente1 As String
        Get
            Return cnpj_do_cliente
        End Get
        Set(ByVal Value As String)
            cnpj_do_cliente = Value
        End Set
    End Property

    ''' <summary>
    ''' Only styles the grid here. The network calls wait for the Shown event, so the form paints
    ''' before it blocks on them.
    ''' </summary>
    Private Sub frm_lista_backups_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MetroGrid1 = Modelo_datagrid_2023(MetroGrid1, 40)
    End Sub
    ''' <summary>
    ''' Loads the FTP settings first, then the backup list, and fills grid columns 0 to 6 in the
    ''' order of the table columns; column 6 holds a time taken from the file name. Each call
    ''' appends rows, so calling it twice would duplicate them.
    ''' </summary>
    Private Sub carregar_dados()
        'Carrega dados do ftp que contém as senhas e usernmames.
        Obter_acesso_a_conta_ftp()

        Dim dt As New DataTable
        'Formater o nome do banco de dados
        nome_banco_de_dados = nome_banco_de_dados.Replace("_", "")

        ' The database name is sent as the restoration key, so only backups whose
        ' CHAVE_DE_RESTAURACAO equals the stripped database name and whose CNPJ matches are
        ' listed.
        dt = Localizar_backup_disponiveis(cnpj_do_cliente.Replace("_", ""), nome_banco_de_dados.Replace("_", ""))

        ' Localizar_backup_disponiveis gives Nothing on an error, an empty body or an empty JSON
        ' array. In those cases the grid simply stays empty.
        If Not dt Is Nothing Then
            For i = 0 To dt.Rows.Count - 1 Step 1
                Dim n = MetroGrid1.Rows.Add()
                MetroGrid1.Rows(n).Cells(0).Value = dt.Rows(i).Item("ID")
                MetroGrid1.Rows(n).Cells(1).Value = dt.Rows(i).Item("cnpj_cliente")
                ' CDate parses the server value with the current culture before it is reformatted
                ' as day/month/year.
                MetroGrid1.Rows(n).Cells(2).Value = Format(CDate(dt.Rows(i).Item("data_backup")), "dd/MM/yyyy")
                MetroGrid1.Rows(n).Cells(3).Value = dt.Rows(i).Item("CHAVE_DE_RESTAURACAO")
                MetroGrid1.Rows(n).Cells(4).Value = dt.Rows(i).Item("Situacao")
                MetroGrid1.Rows(n).Cells(5).Value = dt.Rows(i).Item("nome_backup")

                Dim nome_arquivo As String = dt.Rows(i).Item("nome_backup")
                ' Takes the last seven characters of the file name, for example "1435.gz" from
                ' "loja01_1435.gz". Removing ".gz" leaves "1435", Mid(1,2) gives "14" and Mid(3,4)
                ' gives "35", so the cell shows "14:35". A name shorter than seven characters
                ' makes Substring throw.
                Dim resultado As String = nome_arquivo.Substring(nome_arquivo.Length - 7)
                If resultado <> "" Then

                    resultado = resultado.Replace(".gz", "")
                    Dim horas = Mid(resultado, 1, 2)
                    Dim minutos As String = ""
                    minutos = Mid(resultado, 3, 4)
                    Dim texto_horario As String = ""
                    texto_horario = horas + ":" + minutos
                    MetroGrid1.Rows(n).Cells(6).Value = texto_horario
                End If
            Next
            ' Rows arrive ordered by ID ascending, so selecting the last row makes the newest
            ' backup the CurrentRow that Iniciar_restaura_do_sistema restores unless the user
            ' picks another.
            If MetroGrid1.Rows.Count > 0 Then
                MetroGrid1.CurrentCell = MetroGrid1.Rows(MetroGrid1.Rows.Count - 1).Cells(1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies one fixed look to any grid: read-only, single full-row selection, no row headers,
    ''' blue header, Tahoma fonts. The same height is used for the header and every row, and 0 falls
    ''' back to 40. It returns the same grid instance, so assigning the result back keeps the
    ''' designer's reference.
    ''' </summary>
    Public Function Modelo_datagrid_2023(ByVal dtg_grid As DataGridView, ByVal altura_da_rows As Integer, Optional modo_virtual As Boolean = False) As DataGridView

        modo_virtual = False

        If altura_da_rows = 0 Then
            altura_da_rows = 40
        End If

        Dim cabecalho As New DataGridViewCellStyle
        Dim linhas As New DataGridViewCellStyle

        '------------------------------
        dtg_grid.AllowUserToAddRows = False  'Impede a adição de linhas pelo usuário
        dtg_grid.AllowUserToDeleteRows = False 'Impede usuário de excluir linhas
        dtg_grid.AllowUserToResizeColumns = False 'Impede o redimensionamento de colunas
        dtg_grid.AllowUserToResizeRows = False 'Impede redimensionamento de linhas
        dtg_grid.BackgroundColor = Color.White
        dtg_grid.BorderStyle = BorderStyle.None
        dtg_grid.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical

        '-----------------------ESTILO DO CABEÇALHO------------------

        dtg_grid.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        cabecalho.Alignment = DataGridViewContentAlignment.MiddleLeft
        cabecalho.BackColor = Color.FromArgb(19, 102, 165)
        cabecalho.Font = New Font("Tahoma", 11)
        cabecalho.ForeColor = Color.White
        cabecalho.SelectionBackColor = Color.FromArgb(19, 102, 165)
        cabecalho.SelectionForeColor = Color.White
        cabecalho.WrapMode = DataGridViewTriState.True
        dtg_grid.ColumnHeadersDefaultCellStyle = cabecalho
        dtg_grid.ColumnHeadersHeight = altura_da_rows 'Aqui representa a altura das colunas
        dtg_grid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing


        '-----------------------ESTILO AS CÉLULAS------------------
        linhas.Alignment = DataGridViewContentAlignment.MiddleLeft
        linhas.BackColor = Color.White
        linhas.Font = New Font("Tahoma", 12)
        linhas.ForeColor = Color.Black
        linhas.SelectionBackColor = Color.FromArgb(19, 102, 165)
        linhas.SelectionForeColor = Color.White
        linhas.WrapMode = DataGridViewTriState.False
        dtg_grid.DefaultCellStyle = linhas
        dtg_grid.EditMode = DataGridViewEditMode.EditProgrammatically 'Não permite que o usuario altere valores no grid
        dtg_grid.EnableHeadersVisualStyles = False
        dtg_grid.GridColor = Color.White
        dtg_grid.MultiSelect = False
        ' Overwrites the control's Name for every grid passed in. Code that looks controls up by
        ' name sees "dtg_grid" afterwards.
        dtg_grid.Name = "dtg_grid"
        dtg_grid.ReadOnly = True
        dtg_grid.RowHeadersVisible = False
        dtg_grid.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dtg_grid.RowTemplate.Height = altura_da_rows   'Aqui representa a altura de cada uma das linhas

        dtg_grid.ScrollBars = ScrollBars.Both
        dtg_grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dtg_grid.Refresh()

        Return dtg_grid
    End Function
    ''' <summary>
    ''' Posts a SQL query as the request body to the listing endpoint and reads back a JSON array of
    ''' objects, one per backup. The result is a six-column table, returned only when the body is
    ''' longer than two characters. An empty array "[]" and any exception both end with Nothing; an
    ''' exception is also reported in an ErrorDialog.
    ''' </summary>
    Public Function Localizar_backup_disponiveis(ByVal cnpj_do_cliente As String, ByVal CHAVE_DE_RESTAURACAO As String) As DataTable
        Try
            ' Removes CNPJ punctuation so a formatted value like "12.345.678/0001-90" is compared
            ' as "12345678000190".
            cnpj_do_cliente = cnpj_do_cliente.Replace("-", "").Replace("/", "").Replace(".", "")
            Dim resultado As New DataTable
            resultado.Columns.Add("ID")
            resultado.Columns.Add("cnpj_cliente")
            resultado.Columns.Add("data_backup")
            resultado.Columns.Add("nome_backup")
            resultado.Columns.Add("CHAVE_DE_RESTAURACAO")
            resultado.Columns.Add("Situacao")
            ' Crie uma solicitação HTTP para o arquivo PHP
            Dim request As HttpWebRequest = WebRequest.Create("https://www.backupcloud.example/CLOUD_CNPJ_LISTA/lista.php")
            request.ContentType = "application/json"
            request.Method = "POST"

            Using streamWriter = New StreamWriter(request.GetRequestStream())
                ' Single quotes in both values are doubled so they stay inside the SQL string
                ' literals of the posted query.
                streamWriter.Write("SELECT * FROM Executa_backup WHERE cnpj_cliente='" & cnpj_do_cliente.Replace("'", "''") & "' and CHAVE_DE_RESTAURACAO = '" & Replace(CHAVE_DE_RESTAURACAO, "'", "''") & "' order by ID ASC")
            End Using

            Using httpResponse As HttpWebResponse = request.GetResponse()
                If httpResponse.StatusCode = HttpStatusCode.OK Then
                    Using streamReader = New StreamReader(httpResponse.GetResponseStream())
                        Dim response As String = streamReader.ReadToEnd()
                        If Not String.IsNullOrEmpty(response) Then
                            ' A resposta está no formato JSON, desserialize-a para manipulá-la
                            If response.Length > 2 Then
                                Dim data As List(Of Object) = JsonConvert.DeserializeObject(Of List(Of Object))(response)
                                For Each item In data
                                    ' The argument order must match the order of the columns added
                                    ' above, because Rows.Add fills the columns by position.
                                    resultado.Rows.Add(item("ID"), item("cnpj_cliente"), item("data_backup"), item("nome_backup"), item("CHAVE_DE_RESTAURACAO"), item("situacao"))
                                Next
                                Return resultado
                            End If
                        End If
                    End Using
                End If
            End Using
        Catch ex As Exception
            Dim m As New ErrorDialog("Erro ao listar os backups" & ex.Message)
            m.ShowMessageBox()
        End Try
    End Function
    ''' <summary>
    ''' Runs the same endpoint with a query on the FTP security table and copies ServerName,
    ''' Username, Password and FtpPort into the shared members of Modulo_Seguranca_ftp. When several
    ''' rows come back, each overwrites the previous one, so the last row wins. Errors only show a
    ''' message box, and listing continues afterwards.
    ''' </summary>
    Function Obter_acesso_a_conta_ftp()
        'Busca os dados de acesso ao ftp
        Try
            ' Crie uma solicitação HTTP para o arquivo PHP
            Dim request As HttpWebRequest = WebRequest.Create("https://www.backupcloud.example/CLOUD_CNPJ_LISTA/lista.php")
            request.ContentType = "application/json"
            request.Method = "POST"

            Using streamWriter = New StreamWriter(request.GetRequestStream())
                streamWriter.Write("SELECT * FROM Seguranca_ftp WHERE Username <> ''")
            End Using

            Using httpResponse As HttpWebResponse = request.GetResponse()
                If httpResponse.StatusCode = HttpStatusCode.OK Then
                    Using streamReader = New StreamReader(httpResponse.GetResponseStream())
                        Dim response As String = streamReader.ReadToEnd()
                        If Not String.IsNullOrEmpty(response) Then
                            ' A resposta está no formato JSON, desserialize-a para manipulá-la
                            If response.Length > 2 Then
                                Dim data As List(Of Object) = JsonConvert.DeserializeObject(Of List(Of Object))(response)
                                For Each item In data
                                    'Popula a classe Modulo_Seguranca_ftp
                                    Modulo_Seguranca_ftp.ServerName = item("ServerName")
                                    Modulo_Seguranca_ftp.Username = item("Username")
                                    Modulo_Seguranca_ftp.Password = item("Password")
                                    Modulo_Seguranca_ftp.FtpPort = item("FtpPort")
                                Next
                            End If
                        End If
                    End Using
                End If
                request.Abort()
            End Using
        Catch ex As Exception
            MsgBox("Erro ao ler dados do ftp" & ex.Message, MsgBoxStyle.MsgBoxRtlReading)
        End Try
    End Function

    ''' <summary>
    ''' Requires a version to be chosen, then asks for confirmation. It starts Timer1 before
    ''' Baixar_e_restaurar so progress shows as soon as the worker thread starts. The worker runs
    ''' asynchronously, so lbl_legenda_mostrar is still visible when the check below runs and
    ''' Button3 stays visible.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'Confirma restauração manual
        If Versao_banco_de_dados = "" Then
            Dim m As New ErrorDialog("Selecione a Versão do Banco de Dados")
            m.ShowMessageBox()
            Return
        End If
        If MessageBox.Show("Você deseja mesmo restaurar agora  ?" _
                          , "Pergunta", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            Button1.Enabled = False
            Timer1.Start()
            lbl_legenda_mostrar.Visible = True
            Button3.Visible = True
            Baixar_e_restaurar()

            If lbl_legenda_mostrar.Visible = True Then
                Button3.Visible = True
            Else
                Button3.Visible = False
            End If

        End If

    End Sub
    ''' <summary>
    ''' Enumerates only the top level of Pasta with the given pattern and deletes the files whose
    ''' full path contains ".bak", ".gz" or ".xml". The test is a substring match on the full path,
    ''' so the folder name also counts. It returns False at the first exception, leaving the
    ''' remaining files in place.
    ''' </summary>
    Function Apagar_Arquivos_dentro_da_pasta(ByVal Pasta As String, ByVal Extensao As String) As Boolean
        Try

            'Lendo a Pasta do cliente , onde o SGV está instalado
            Dim minhaPasta = New IO.DirectoryInfo(Pasta)
            'Lendo extensão dos arquivos
            Dim TodosArquivos As IEnumerable(Of IO.FileInfo) = minhaPasta.EnumerateFiles(Extensao)

            'Metodo para ler pasta
            For Each Arquivo_da_pasta As FileInfo In TodosArquivos

                If Arquivo_da_pasta.FullName.Contains(".bak") Then
                    File.Delete(Arquivo_da_pasta.FullName)
                End If
                If Arquivo_da_pasta.FullName.Contains(".gz") Then
                    File.Delete(Arquivo_da_pasta.FullName)
                End If
                If Arquivo_da_pasta.FullName.Contains(".xml") Then
                    File.Delete(Arquivo_da_pasta.FullName)
                End If

            Next
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Runs on the UI thread. It cleans the DATA folder and the program's work folders, then hands
    ''' the download and restore to a background thread. Cleanup errors are swallowed, so a missing
    ''' DATA folder skips the cleanup without any message.
    ''' </summary>
    Private Sub Baixar_e_restaurar()
        'Baixar arquivo de backup do servidor e restaurar no servidor
        'Fazendo limpeza no diretório de backup local
        Try
            Legenda_operacao = "Iniciando restauração ..."
            'Metodo verifica a existencia do do diretório C:/Program Files (x86)/Microsoft SQL Server/MSSQL12.SQLEXPRESS/MSSQL/DATA
            Dim Caminho_para_pasta_data As String = ""
            ' The checks run in order and a later match overwrites an earlier one: MSSQL12 under
            ' Program Files beats the x86 path, and MSSQL15 beats both. The same order is repeated
            ' in Restaurando_banco_de_dados and Download_backup_do_Cliente, so all three must stay
            ' aligned.
            If Directory.Exists("C:\Program Files (x86)\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA") Then Caminho_para_pasta_data = "C:\Program Files (x86)\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA"
            If Directory.Exists("C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA") Then Caminho_para_pasta_data = "C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA"

            If Directory.Exists("C:\Program Files\Microsoft SQL Server\MSSQL15.SQLEXPRESS\MSSQL\DATA") Then Caminho_para_pasta_data = "C:\Program Files\Microsoft SQL Server\MSSQL15.SQLEXPRESS\MSSQL\DATA"

            'Se a opçao de ckb_formar_2014_x86 for marcada o sistema irá ignorar o processo automatico de identificação do diretório
            If ckb_Formar_para_2014_x86.Checked Then Caminho_para_pasta_data = "C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA"
            ' Runs last, so choosing "2022" wins even over the forced MSSQL12 checkbox.
            If Versao_banco_de_dados = "2022" Then Caminho_para_pasta_data = "C:\Program Files\Microsoft SQL Server\MSSQL16.SQLEXPRESS\MSSQL\DATA"
            Dim Caminho_com_restori As String = ""
            Caminho_com_restori = Caminho_para_pasta_data & "\Restori.bak"

            'Deletando restouri.bak se ele já existir
            File.Delete(Caminho_com_restori)

            'removendo arquivos .gz da pasta data
            Dim arquivosGz() As String = Directory.GetFiles(Caminho_para_pasta_data & "\", "*.gz")

            ' Clears earlier downloads so that the only .gz left in the DATA folder is the one
            ' about to be downloaded.
            For Each arquivo As String In arquivosGz
                If arquivo.Contains(".gz") Then
                    File.Delete(arquivo)
                End If
            Next

        Catch ex As Exception

        End Try

        Try
            'Deletando arquivos no diretórios SGV_servidor  tmp
            Apagar_Arquivos_dentro_da_pasta("C:\Allerel_Sistemas\SGV_Servidor\", "*.*")
            Apagar_Arquivos_dentro_da_pasta("C:\Allerel_Sistemas\tmp\", "*.*")
        Catch ex As Exception

        End Try


        ' IsBackground lets the application exit without waiting for the restore. The field is
        ' read by Timer1_Tick, and it is assigned before this click handler returns, so the first
        ' tick already finds it set.
        Tr_restaurar_dados = New Threading.Thread(AddressOf Iniciar_restaura_do_sistema)
        Tr_restaurar_dados.IsBackground = True
        Tr_restaurar_dados.Start()

    End Sub

    ''' <summary>
    ''' Worker-thread body. It reads the file name from the "Arquivo_backup" column and the ID from
    ''' cell 0 of the current row, downloads the file, then restores it. Each step is published
    ''' through Legenda_operacao. On success it sets the completion flag and closes the form; each
    ''' failure shows an ErrorDialog.
    ''' </summary>
    Private Sub Iniciar_restaura_do_sistema()

        Legenda_operacao = "Baixando banco de dados..."
        If Baixar_arquivo_de_backup(Me.MetroGrid1.CurrentRow.Cells("Arquivo_backup").Value, MetroGrid1.CurrentRow.Cells(0).Value) = True Then
            Legenda_operacao = "Iniciando restauração..."
            If Restaurando_banco_de_dados(Me.MetroGrid1.CurrentRow.Cells("Arquivo_backup").Value) = True Then
                Legenda_operacao = "Restaurado com Sucesso!..."
                Operacao_concluida = True
                Me.Close()
                Return
            Else
                Dim m As New ErrorDialog("Erro ao baixar o banco de dados")
                m.ShowMessageBox()
                Return
            End If
        Else
            Dim m As New ErrorDialog("Erro ao baixar o banco de dados")
            m.ShowMessageBox()
        End If
    End Sub
    Dim Tr_restaurar_dados As Threading.Thread
    ''' <summary>
    ''' Restores with a single RESTORE ... WITH REPLACE on .\SQLEXPRESS using Windows
    ''' authentication. Failures of the RESTORE statement are caught and only written to the
    ''' console; a connection failure reaches the dialog instead.
    ''' </summary>
    Private Function Restaurar_bd_direto_usando_swo(ByVal nome_do_banco_de_dados As String _
                                                    , ByVal local_arquivo_backup As String) As Boolean
        Try
            Dim instanceName As String = ".\SQLEXPRESS" ' Nome da instância SQL Server Express
            Dim databaseName As String = nome_do_banco_de_dados ' Nome do banco de dados a ser restaurado
            Dim backupFilePath As String = local_arquivo_backup ' Caminho do arquivo de backup
            Dim connectionString As String = $"Data Source={instanceName};Integrated Security=True;" ' String de conexão com o SQL Server Express

            'Criar Conexão com o sql server
            Using connection As New SqlClient.SqlConnection(connectionString)
                connection.Open()

                Dim command As New SqlClient.SqlCommand()
                command.Connection = connection
                command.CommandType = CommandType.Text
                ' "]" is doubled inside the bracketed name and "'" inside the path literal, so
                ' both values stay inside their delimiters.
                command.CommandText = $"RESTORE DATABASE [{Replace(databaseName, "]", "]]")}] FROM DISK = '{Replace(backupFilePath, "'", "''")}' WITH REPLACE, STATS = 10;"

                Try
                    command.ExecuteNonQuery()
                    Console.WriteLine($"Banco de dados '{databaseName}' restaurado com sucesso.")
                Catch ex As Exception
                    Console.WriteLine($"Erro ao restaurar o banco de dados: {ex.Message}")
                End Try
            End Using
            Return True
        Catch ex As Exception
            Dim m As New ErrorDialog("Erro ao tentar restaurar o banco de dados" & ex.Message)
            m.ShowMessageBox()
        End Try
    End Function

    ''' <summary>
    ''' Chooses the DATA folder with the same precedence as Baixar_e_restaurar and decompresses the
    ''' downloaded file there into Restori.bak. It then runs the restore chain that starts at
    ''' RestaurarDatabase. It returns True only when that chain succeeds; otherwise it falls through
    ''' to False.
    ''' </summary>
    Public Function Restaurando_banco_de_dados(ByVal Nome_do_backup As String) As Boolean

        Dim Caminho_para_pasta_data As String = ""
        If Directory.Exists("C:\Program Files (x86)\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA") Then Caminho_para_pasta_data = "C:\Program Files (x86)\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA"
        If Directory.Exists("C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA") Then Caminho_para_pasta_data = "C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA"

        If Directory.Exists("C:\Program Files\Microsoft SQL Server\MSSQL15.SQLEXPRESS\MSSQL\DATA") Then Caminho_para_pasta_data = "C:\Program Files\Microsoft SQL Server\MSSQL15.SQLEXPRESS\MSSQL\DATA"

        If ckb_Formar_para_2014_x86.Checked Then Caminho_para_pasta_data = "C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA"
        If Versao_banco_de_dados = "2022" Then Caminho_para_pasta_data = "C:\Program Files\Microsoft SQL Server\MSSQL16.SQLEXPRESS\MSSQL\DATA"
        Dim Caminho_com_restori As String = Caminho_para_pasta_data & "\Restori.bak"
        Try
            ' OrElse short-circuits, so when CheckBox2 is checked no decompression happens and an
            ' existing Restori.bak is restored as it is.
            If CheckBox2.Checked = True OrElse Descompactar_arquivos(Caminho_para_pasta_data & "\" & Nome_do_backup, Caminho_com_restori) = True Then
                If RestaurarDatabase(nome_banco_de_dados) Then
                    Operacao_concluida1 = True
                    Return True
                End If
            End If

        Catch ex As Exception
            Legenda_operacao = "Não foi possível Restaurar(!) ..."
            Dim m As New ErrorDialog("Erro ao tentar restaurar o banco de dados" & ex.Message)
            m.ShowMessageBox()
        End Try
    End Function
    ''' <summary>
    ''' Streams the gzip source through GZipStream in chunks into a file that FileMode.Create
    ''' creates or truncates. The loop ends when Read returns 0. Because leaveOpen is True, the
    ''' input stream is closed separately.
    ''' </summary>
    Function Descompactar_arquivos(ByVal arquivoOrigem As String, ByVal arquivoDestino As String)
        Try
            Dim inputFileStream As FileStream = New FileStream(arquivoOrigem, FileMode.Open, FileAccess.Read)
            Dim outputFileStream As FileStream = New FileStream(arquivoDestino, FileMode.Create, FileAccess.Write)
            'O FileMode tem o poder de definir a estratégia de abertura do arquivo
            Dim descompactador As GZipStream = New GZipStream(inputFileStream, CompressionMode.Decompress, True)
            Dim buffer As Byte() = New Byte(4096) {}
            Dim lidos As Integer

            'Quando o método Read de GZipStream não retorna mais dados , entaõ o descompactador chega no final do arquivo compactado, representando o fim da descompactação
            Do
                lidos = descompactador.Read(buffer, 0, 4096)

                If lidos = 0 Then
                    Exit Do
                End If

                outputFileStream.Write(buffer, 0, lidos)
            Loop

            inputFileStream.Close()
            descompactador.Close()
            outputFileStream.Close()

            Return True
        Catch ex As Exception
            Dim m As New ErrorDialog("Erro ao tentar descompactar o arquivo" & ex.Message)
            m.ShowMessageBox()
        End Try
    End Function
    ''' <summary>
    ''' First of three restore attempts, each falling back to the next. The target database is "_"
    ''' plus the name; the "2022" choice with "loja01", for example, places "_loja01.mdf" and
    ''' "_loja01_log.ldf" in the MSSQL16 DATA folder. This attempt assumes the backup's logical
    ''' names equal that target name and the name plus "_log".
    ''' </summary>
    Private Function RestaurarDatabase(ByVal txtNomeDoBancoDeDados As String) As Boolean
        Legenda_operacao = "Restaurando dados {REPLACE ,STATS = 5}..."
        Dim nome_do_banco_de_dados As String = "_" & txtNomeDoBancoDeDados
        Dim conexao As SqlConnection = GetConnection_master()

        Dim str_Sql_script As String = ""

        Try
            Dim Versao_bd As String = ""
            Dim Caminho_pasta_exec_bd_masster As String = ""
            Dim logicalname As String = nome_do_banco_de_dados
            Dim logicalname_log As String = ""

            ' A version outside the three cases leaves the folder and the backup path empty, so
            ' the statement fails and the next attempt runs.
            Select Case Versao_banco_de_dados
                Case "2022"
                    Versao_bd = "MSSQL16.SQLEXPRESS"
                    Caminho_pasta_exec_bd_masster = "C:\Program Files\Microsoft SQL Server\MSSQL16.SQLEXPRESS\MSSQL\DATA\Restori.bak"
                    logicalname = $"{nome_do_banco_de_dados}"
                    logicalname_log = $"{nome_do_banco_de_dados}_log"
                Case "2019"
                    Versao_bd = "MSSQL15.SQLEXPRESS"
                    Caminho_pasta_exec_bd_masster = "C:\Program Files\Microsoft SQL Server\MSSQL15.SQLEXPRESS\MSSQL\DATA\Restori.bak"
                    logicalname = $"{nome_do_banco_de_dados}"
                    logicalname_log = $"{nome_do_banco_de_dados}_log"
                Case "2014"
                    Versao_bd = "MSSQL12.SQLEXPRESS"
                    Caminho_pasta_exec_bd_masster = "C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA\Restori.bak"
                    logicalname = $"{nome_do_banco_de_dados}"
                    logicalname_log = $"{nome_do_banco_de_dados}_log"
            End Select

            Dim mdfFilePath As String = $"C:\Program Files\Microsoft SQL Server\{Versao_bd}\MSSQL\DATA\{nome_do_banco_de_dados}.mdf"
            Dim ldfFilePath As String = $"C:\Program Files\Microsoft SQL Server\{Versao_bd}\MSSQL\DATA\{nome_do_banco_de_dados}_log.ldf"
            ' Definir o caminho e o nome do arquivo de restauração
            str_Sql_script = $"USE [master]
                      RESTORE DATABASE [{nome_do_banco_de_dados.Replace("]", "]]")}] FROM DISK = N'{Caminho_pasta_exec_bd_masster}' WITH FILE = 1,
                      MOVE N'{logicalname.Replace("'", "''")}' TO N'{mdfFilePath.Replace("'", "''")}',
                      MOVE N'{logicalname_log.Replace("'", "''")}' TO N'{ldfFilePath.Replace("'", "''")}',
                      NOUNLOAD,
                      REPLACE,
                      STATS = 5"

            ' The connection is opened inside the Using block. The Finally below closes it whether
            ' the command succeeds or falls through to the next attempt.
            Using cmd As New SqlCommand(str_Sql_script, conexao)
                conexao.Open()
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            Legenda_operacao = "Não foi possível Restaurar(!) ..."
            ' The result of the second attempt becomes this method's result. An exception it
            ' raises still passes through this method's Finally before leaving.
            Return Tentativa_outro_modo(nome_do_banco_de_dados)
        Finally
            ' Fecha a conexão com o banco de dados
            If (conexao.State = ConnectionState.Open) Then
                conexao.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Second attempt. It adds KEEP_REPLICATION and moves the files to names without .mdf or .ldf
    ''' extensions. The connection is opened before the Try, so a failure to open propagates out
    ''' through RestaurarDatabase to the handler in Restaurando_banco_de_dados, which shows the
    ''' dialog.
    ''' </summary>
    Private Function Tentativa_outro_modo(ByVal nome_do_banco_de_dados As String) As Boolean

        Legenda_operacao = "Restaurando dados {KEEP_REPLICATION,  NOUNLOAD,  REPLACE,  STATS = 5}..."

        Dim conexao As SqlConnection = GetConnection_master()
        conexao.Open()

        Try
            Dim Versao_bd As String = ""
            Dim Caminho_pasta_exec_bd_masster As String = ""
            Dim logicalname As String = nome_do_banco_de_dados
            Dim logicalname_log As String = ""

            Select Case Versao_banco_de_dados
                Case "2022"
                    Versao_bd = "MSSQL16.SQLEXPRESS"
                    ' The N'...' delimiters are part of this value because it is concatenated
                    ' straight after "DISK = " below.
                    Caminho_pasta_exec_bd_masster = "N'C:\Program Files\Microsoft SQL Server\MSSQL16.SQLEXPRESS\MSSQL\DATA\Restori.bak'"
                    logicalname = $"{nome_do_banco_de_dados}"
                    logicalname_log = $"{nome_do_banco_de_dados}_log"
                Case "2019"
                    Versao_bd = "MSSQL15.SQLEXPRESS"
                    Caminho_pasta_exec_bd_masster = "N'C:\Program Files\Microsoft SQL Server\MSSQL15.SQLEXPRESS\MSSQL\DATA\Restori.bak'"
                    logicalname = $"{nome_do_banco_de_dados}"
                    logicalname_log = $"{nome_do_banco_de_dados}_log"
                Case "2014"
                    Versao_bd = "MSSQL12.SQLEXPRESS"
                    Caminho_pasta_exec_bd_masster = "N'C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA\Restori.bak'"
                    logicalname = $"{nome_do_banco_de_dados}"
                    logicalname_log = $"{nome_do_banco_de_dados}_log"
            End Select

            Dim str_Sql_script = "USE [master];RESTORE DATABASE [" &
                    logicalname.Replace("]", "]]") & "] FROM  DISK = " &
                    Caminho_pasta_exec_bd_masster & " WITH  FILE = 1,  MOVE N'@banco' TO N'C:\Program Files\Microsoft SQL Server\" &
                    Versao_bd & "\MSSQL\DATA\" & logicalname.Replace("'", "''") &
                    "',  MOVE N'@banco_log' TO N'C:\Program Files\Microsoft SQL Server\" &
                    Versao_bd & "\MSSQL\DATA\" & logicalname_log.Replace("'", "''") &
                    "',  KEEP_REPLICATION,  NOUNLOAD,  REPLACE,  STATS = 5;"
            Using cmd As New SqlCommand(str_Sql_script, conexao)
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            Return Restauar_baseando_se_em_dados_logicos(nome_do_banco_de_dados)
        Finally
            ' Fecha a conexão com o banco de dados
            conexao.Close()

        End Try
    End Function
    ''' <summary>
    ''' Last attempt. It first reads the backup's real logical file names with RESTORE FILELISTONLY
    ''' and uses them in the MOVE clauses, adding .mdf and .ldf to the targets. On failure it shows
    ''' an ErrorDialog and falls through to False.
    ''' </summary>
    Private Function Restauar_baseando_se_em_dados_logicos(ByVal nome_do_banco_de_dados As String) As Boolean
        Dim Caminho_para_restori As String = ""
        Legenda_operacao = "Restaurando dados {KEEP_REPLICATION; DADOS LÓGICOS ; WITH  FILE = 1 NOUNLOAD STATS = 5}..."
        Dim conexao As SqlConnection = GetConnection_master()
        conexao.Open()

        Try
            Dim Versao_bd As String = ""
            Dim Caminho_pasta_exec_bd_masster As String = ""
            Dim logicalname As String = nome_do_banco_de_dados
            Dim logicalname_log As String = ""

            Select Case Versao_banco_de_dados
                Case "2022"
                    Versao_bd = "MSSQL16.SQLEXPRESS"
                    Caminho_pasta_exec_bd_masster = "N'C:\Program Files\Microsoft SQL Server\MSSQL16.SQLEXPRESS\MSSQL\DATA\Restori.bak'"
                    logicalname = $"{nome_do_banco_de_dados}"
                    logicalname_log = $"{nome_do_banco_de_dados}_log"
                    Caminho_para_restori = "C:\Program Files\Microsoft SQL Server\MSSQL16.SQLEXPRESS\MSSQL\DATA\Restori.bak"
                Case "2019"
                    Versao_bd = "MSSQL15.SQLEXPRESS"
                    Caminho_pasta_exec_bd_masster = "N'C:\Program Files\Microsoft SQL Server\MSSQL15.SQLEXPRESS\MSSQL\DATA\Restori.bak'"
                    logicalname = $"{nome_do_banco_de_dados}"
                    logicalname_log = $"{nome_do_banco_de_dados}_log"
                    Caminho_para_restori = "C:\Program Files\Microsoft SQL Server\MSSQL15.SQLEXPRESS\MSSQL\DATA\Restori.bak"
                Case "2014"
                    Versao_bd = "MSSQL12.SQLEXPRESS"
                    Caminho_pasta_exec_bd_masster = "N'C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA\Restori.bak'"
                    logicalname = $"{nome_do_banco_de_dados}"
                    logicalname_log = $"{nome_do_banco_de_dados}_log"
                    Caminho_para_restori = "C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA\Restori.bak"
            End Select
            '--------------------------------------------

            Legenda_operacao = "Lendo dados lógicos do Backup...."
            ' Must run before the script is built, because it fills lbl_logicalnamemdf_ and
            ' lbl_logicalnamelog_, which supply the logical names. Its errors are swallowed, so a
            ' failed read leaves whatever values those fields already held.
            ObterInformacoesArquivosLogicos(Caminho_para_restori)

            Legenda_operacao = "Restaurando dados {KEEP_REPLICATION; DADOS LÓGICOS ; WITH  FILE = 1 NOUNLOAD STATS = 5}..."
            Dim str_Sql_script = "USE [master]" & vbCrLf &
            "RESTORE DATABASE [" & logicalname.Replace("]", "]]") & "] FROM  DISK = " & Caminho_pasta_exec_bd_masster & " WITH  FILE = 1," &
           "  MOVE N'" & Replace(lbl_logicalnamemdf_, "'", "''") & "' TO N'C:\Program Files\Microsoft SQL Server\" &
                        Versao_bd & "\MSSQL\DATA\" & logicalname.Replace("'", "''") & ".mdf',  MOVE N'" & Replace(lbl_logicalnamelog_, "'", "''") &
                        "' TO N'C:\Program Files\Microsoft SQL Server\" & Versao_bd & "\MSSQL\DATA\" &
                        logicalname_log.Replace("'", "''") & ".ldf',  KEEP_REPLICATION,  NOUNLOAD,  REPLACE,  STATS = 5" & vbCrLf

            Using cmd As New SqlCommand(str_Sql_script, conexao)
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            Dim m As New ErrorDialog("Erro: Erro ao gravar conexão do banco de dados " & ex.Message)
            m.ShowMessageBox()
        Finally
            ' Fecha a conexão com o banco de dados
            conexao.Close()
        End Try
    End Function
    ''' <summary>
    ''' Progress text written by the restore methods on the worker thread and copied into
    ''' lbl_legenda_mostrar on every Timer1 tick.
    ''' </summary>
    Dim Legenda_operacao As String
    ''' <summary>
    ''' Returns a new, unopened connection to master on the local SqlExpress instance using Windows
    ''' authentication. Each caller opens and closes it.
    ''' </summary>
    Function GetConnection_master() As SqlConnection
        Try
            Dim ConnString As String = "Data Source=.\SqlExpress;" & _
            ";Initial Catalog=master;Integrated Security=True;Pooling=True" 'Pooling deixa a conexão com o banco aberta e segura

            GetConnection_master = New SqlConnection(ConnString)
        Catch ex As Exception
            Dim m As New ErrorDialog("Erro ao tentar conectar ao banco de dado master" & ex.Message)
            m.ShowMessageBox()
        End Try
    End Function
    ''' <summary>
    ''' Restores a fixed database name from a fixed file in the program folder on the master
    ''' connection. Any error is ignored.
    ''' </summary>
    Function Restaurar_banco_dedados_fullbackup(ByVal banco_de_dados As String)
        Dim SqlRestore As String = "RESTORE DATABASE AdventureWorks2012  " & vbCrLf &
            "   FROM DISK = 'C:\Allerel_Sistemas\SGV_Servidor\Restori.bak'"

        'Carrega a váiavel coneexao

        Dim conexao As SqlConnection = GetConnection_master()

        Try
            Dim cmd As New SqlCommand(SqlRestore, conexao)
            conexao.Open()
            cmd.ExecuteNonQuery()
            conexao.Close()

        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Returns True only when the FTP download succeeds. Every other path, including an exception,
    ''' ends in False.
    ''' </summary>
    Function Baixar_arquivo_de_backup(ByVal Nome_do_backup As String _
                                      , ByVal id_backup As Integer) As Boolean

        Try

            If Download_backup_do_Cliente(Nome_do_backup, cnpj_do_cliente, False) Then
                Return True
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Downloads the chosen file over FTP from the folder named after nome_banco_de_dados and saves
    ''' it under the same name in the DATA folder. The DATA folder is chosen with the same
    ''' precedence as the other methods, and Restaurando_banco_de_dados later looks for the file
    ''' there. A download error shows a dialog and returns False.
    ''' </summary>
    Function Download_backup_do_Cliente(ByVal nome_do_backup As String _
                                         , ByVal cnpj_cliente As String _
                                         , ByVal versao_bd_2022 As Boolean) As Boolean
        'Verificar em qual pasta deve salvar o arquicvo.
        Dim Caminho_para_pasta_data As String = ""
        If Directory.Exists("C:\Program Files (x86)\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA") Then Caminho_para_pasta_data = "C:\Program Files (x86)\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA"
        If Directory.Exists("C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA") Then Caminho_para_pasta_data = "C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA"

        If Directory.Exists("C:\Program Files\Microsoft SQL Server\MSSQL15.SQLEXPRESS\MSSQL\DATA") Then Caminho_para_pasta_data = "C:\Program Files\Microsoft SQL Server\MSSQL15.SQLEXPRESS\MSSQL\DATA"

        If ckb_Formar_para_2014_x86.Checked Then Caminho_para_pasta_data = "C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA"
        If Versao_banco_de_dados = "2022" Then Caminho_para_pasta_data = "C:\Program Files\Microsoft SQL Server\MSSQL16.SQLEXPRESS\MSSQL\DATA"

        Try
            Dim folderpath As String = Caminho_para_pasta_data

            ' File.Exists is False for a directory, so CreateDirectory runs every time; it does
            ' nothing when the folder already exists.
            If (Not File.Exists(folderpath)) Then
                Directory.CreateDirectory(folderpath)
            End If

            Dim server As String = "ftp://ftp.backupcloud.example/Diretorio_de_backup/" & nome_banco_de_dados & "/" & nome_do_backup.ToString
            Dim ftpUsername As String = "FTP_USERNAME"
            Dim ftppass As String = "FTP_PASSWORD"


            Dim cli As New Net.WebClient

            Dim useraccount As New Net.NetworkCredential(ftpUsername, ftppass)

            Try
                cli.BaseAddress = server
                cli.Credentials = useraccount
            Catch ex As Exception
            End Try

            Try
                ' DownloadFile overwrites a file of the same name, and it blocks the worker thread
                ' until the transfer ends.
                cli.DownloadFile(cli.BaseAddress, Caminho_para_pasta_data & "/" & nome_do_backup.ToString)
                Return True
            Catch ex As Exception
                Dim m As New ErrorDialog("Erro ao tentar baixar o arquivo" & ex.Message)
                m.ShowMessageBox()
                Return False
            End Try
        Catch ex As Exception
            Dim m As New ErrorDialog("Erro ao tentar baixar o arqquivo" & ex.Message)
            m.ShowMessageBox()
        End Try
    End Function


    ''' <summary>
    ''' Fetching the list here, rather than in Load, lets the styled, empty grid appear before the
    ''' blocking web requests run.
    ''' </summary>
    Private Sub frm_lista_backups_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        carregar_dados()
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs)

    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As ProgressChangedEventArgs)

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The radio button's caption text becomes the version string, so the captions must match the
    ''' "2022", "2019" and "2014" cases used by the restore methods.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            Versao_banco_de_dados = RadioButton1.Text
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            Versao_banco_de_dados = RadioButton2.Text
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked = True Then
            Versao_banco_de_dados = RadioButton3.Text
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and is the only place the worker's fields reach the controls. Button1
    ''' comes back on once the restore thread has ended.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        lbl_legenda_mostrar.Text = Legenda_operacao
        Button1.Enabled = Not Tr_restaurar_dados.IsAlive
        lbl_logicalnamemdf.Text = lbl_logicalnamemdf_
        lbl_logicalnamelog.Text = lbl_logicalnamelog_
        Label10.Text = Label10_
        Label9.Text = Label9_
    End Sub

    ''' <summary>
    ''' Only hides the caption and this button. The timer keeps running and the restore is not
    ''' interrupted.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Button3.Visible = False
        lbl_legenda_mostrar.Visible = False
    End Sub

    Private Sub MetroGrid1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles MetroGrid1.CellContentClick

    End Sub
    ''' <summary>
    ''' Runs RESTORE FILELISTONLY with the backup path as a parameter and treats row 0 as the data
    ''' file and row 1 as the log file. If fewer than two rows come back, the exception is swallowed
    ''' after row 0's logical name is stored, so the log name keeps its previous value.
    ''' </summary>
    Public Function ObterInformacoesArquivosLogicos(caminhoBackup As String) As DataTable
        Try
            Dim tabela As New DataTable
            Dim connectionString As String = "Data Source=.\SqlExpress;" & _
            ";Initial Catalog=master;Integrated Security=True;Pooling=True" 'Pooling deixa a conexão com o banco aberta e segura

            Using connection As New SqlConnection(connectionString)
                connection.Open()

                Dim commandText As String = "USE master; RESTORE FILELISTONLY FROM DISK = @CaminhoBackup"
                Using command As New SqlCommand(commandText, connection)
                    command.Parameters.AddWithValue("@CaminhoBackup", caminhoBackup)

                    Using reader As SqlDataReader = command.ExecuteReader()
                        tabela.Load(reader)
                    End Using
                End Using
            End Using

            ' Verificar se o resultado possui linhas, então armazene em uma variável
            If tabela IsNot Nothing Then
                lbl_logicalnamemdf_ = tabela.Rows(0)("LogicalName")
                lbl_logicalnamelog_ = tabela.Rows(1)("LogicalName")
                Label10_ = tabela.Rows(0)("PhysicalName")
                Label9_ = tabela.Rows(1)("PhysicalName")
            End If
        Catch ex As Exception

        End Try
    End Function
End Class
