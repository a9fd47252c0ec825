Imports System.Data.SqlClient
Imports System.DirectoryServices
Imports System.IO
Imports System.Net
Imports System.Net.Mail
Imports System.ServiceProcess
Imports System.Text
Imports Ionic.Zip
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Smo.Wmi
Imports Newtonsoft.Json


Partial Public Class FinalizarInstalacao
    Inherits Form

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, and turns
    ''' Nothing into an empty string; for example D'Avila becomes D''Avila.
    ''' </summary>
    Private Function Escapar_aspas(valor As String) As String
        Return If(valor, "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Posts a SELECT text to the remote PHP endpoint, parses the JSON array it returns and copies
    ''' six fields of each record into a new DataTable. The table is returned only when the body is
    ''' longer than 2 characters. A non-OK status, a short body or any exception makes the function
    ''' fall through without a Return, so it yields Nothing, which Finalizar_detalhes_instalacao
    ''' reads as "no cloud record".
    ''' </summary>
    Private Function Carregar_dados_conexao_concect() As DataTable
        Dim dt_Conexao As New DataTable
        ' Columns added by name alone are String columns, so every value, ID included, is stored
        ' as text; callers convert ID back to Integer. The names match the JSON keys read in the
        ' loop below.
        dt_Conexao.Columns.Add("Nome_banco_de_dados")
        dt_Conexao.Columns.Add("ID")
        dt_Conexao.Columns.Add("EMPRESA")
        dt_Conexao.Columns.Add("CNPJ")
        dt_Conexao.Columns.Add("SERVIDOR")
        dt_Conexao.Columns.Add("XML")

        Try

            Const url As String = "https://www.erp-nuvem.example/CLOUD_CNPJ_LISTA/00000000000000.php"
            Dim request As HttpWebRequest = WebRequest.Create(url)
            ' The body written below is plain SQL text, not JSON; the endpoint receives the query
            ' string exactly as written.
            request.ContentType = "application/json"
            request.Method = "POST"

            ' Escreve os dados a serem enviados na solicitação
            Using streamWriter = New StreamWriter(request.GetRequestStream())
                ' The database name from the form is passed through Escapar_aspas, so a quote
                ' inside it stays part of the literal.
                streamWriter.Write("SELECT * FROM Conexoes_clientes_tb_Conect WHERE Nome_banco_de_dados='" + Escapar_aspas(txt_nome_do_banco_de_dados.Text) + "'")
            End Using

            ' Recebe a resposta do servidor PHP
            Using response As HttpWebResponse = request.GetResponse()
                If response.StatusCode = HttpStatusCode.OK Then
                    Using streamReader = New StreamReader(response.GetResponseStream())
                        Dim result As String = streamReader.ReadToEnd()
                        ' An empty JSON array "[]" has length 2, so a lookup with no match is
                        ' skipped here and the function returns Nothing.
                        If Not String.IsNullOrEmpty(result) AndAlso result.Length > 2 Then
                            ' With List(Of Object), Newtonsoft turns each element into a JSON
                            ' object, and the loop indexes it by key.
                            Dim registros As List(Of Object) = JsonConvert.DeserializeObject(Of List(Of Object))(result)
                            For Each registro In registros
                                dt_Conexao.Rows.Add(registro("Nome_banco_de_dados"), registro("ID"), registro("EMPRESA"), registro("CNPJ"), registro("SERVIDOR"), registro("XML"))
                            Next
                            ' Reached only after every record has been copied; all other paths end
                            ' without a Return value.
                            Return dt_Conexao
                        End If
                    End Using
                End If

                ' Runs only when the status was not OK or the body was too short.
                request.Abort()
            End Using
        Catch ex As Exception
            ' The caller still gets Nothing after this dialog, so a network failure looks the same
            ' as a missing cloud record.
            Dim m As New ErrorDialog("Erro ao verificar se já existe backup " & ex.Message)
            m.ShowMessageBox()
        End Try
    End Function
    ''' <summary>
    ''' Writes a text file named NOME_ARQ under the fixed server folder, containing DADOS followed
    ''' by three fixed settings lines. An existing file is deleted first, and the loop then creates
    ''' a new one. Returns True once the file is written; after an exception the dialog is shown and
    ''' the function returns its default False.
    ''' </summary>
    Public Function Definir_config_arq_txt111(DADOS As String, NOME_ARQ As String) As Boolean
        Try
            Do
                Dim local_config As String = ""
                'GERANDO ARQUIVO COM CONFIGURACOES BASICAS DO SISTEMA

                If Not String.IsNullOrEmpty("C:\Allerel_Sistemas\SGV_Servidor\" & NOME_ARQ & ".txt") Then
                    ' The tested string is a non-empty concatenation, so local_config always
                    ' receives this path.
                    local_config = "C:\Allerel_Sistemas\SGV_Servidor\" & NOME_ARQ & ".txt"
                End If

                Dim conteudo As String = ""
                Dim config As String = ""
                ' config begins with a newline that the Trim below removes. With DADOS = "base" &
                ' vbNewLine & "host", the file reads base, host, MDE=1, PORTA DA BALANCA = COM1,
                ' EXECUTA BACKUP = SIM on five lines.
                config = config & vbNewLine & "MDE=1"
                config = config & vbNewLine & "PORTA DA BALANCA = COM1"
                config = config & vbNewLine & "EXECUTA BACKUP = SIM"
                Dim TEXTO_LIMPO As String = ""
                ' Trim already strips both ends, so the TrimEnd and TrimStart calls that follow
                ' leave the text unchanged.
                TEXTO_LIMPO = config.Trim()
                TEXTO_LIMPO = TEXTO_LIMPO.TrimEnd()
                TEXTO_LIMPO = TEXTO_LIMPO.TrimStart()
                conteudo = DADOS & vbNewLine & TEXTO_LIMPO

                ' If the file exists, the first pass deletes it and the second pass creates it; if
                ' the folder does not exist, File.Create throws and the Catch handles it.
                If Not File.Exists(local_config) Then

                    Using fs = File.Create(local_config)
                        ' GetBytes returns only the encoded text, without the UTF-8 preamble, even
                        ' though the encoding object is built with it enabled.
                        Dim info = New UTF8Encoding(True).GetBytes(conteudo)
                        fs.Write(info, 0, info.Length)
                        fs.Close()
                        Definir_config_arq_txt111 = True
                        ' Leaves the loop; the Using block still disposes the stream on the way
                        ' out.
                        Exit Do
                    End Using
                Else
                    'SE EXISTE, REGRAVA O ARQUIVO
                    File.Delete("C:\Allerel_Sistemas\SGV_Servidor\" & NOME_ARQ & ".txt")
                End If
            Loop

        Catch ex As Exception
            Dim m As New ErrorDialog("Erro ao criar arquivo de configuraão txt " & ex.Message)
            m.ShowMessageBox()
        End Try
    End Function
    ''' <summary>
    ''' Only when rd_servidor is checked does the method register this machine in TB_CN, write the
    ''' server config file and sync the cloud record. It takes one of three branches: backup with
    ''' cloud data, backup without cloud data, or no backup. Afterwards it creates shortcuts, shows
    ''' success, launches two updaters and disposes the form. A database error hides the label and
    ''' exits early, skipping all of that. No Return or assignment to the function name exists, so
    ''' the result is always Nothing.
    ''' </summary>
    Public Function Finalizar_detalhes_instalacao() As DataTable
        lbl_legenda_mostrar.Visible = True
        ' Each Refresh repaints the label at once, because this method runs on the UI thread and
        ' does not yield before its long steps.
        lbl_legenda_mostrar.Refresh()
        lbl_legenda_mostrar.Text = "Analizando dados na Nuvem...."
        lbl_legenda_mostrar.Refresh()
        If rd_servidor.Checked Then
            lbl_legenda_mostrar.Text = "Analizando dados na Nuvem...."
            lbl_legenda_mostrar.Refresh()
            If Se_ja_existe_backup() Then
                Dim dt_dados_de_conexao As New DataTable
                dt_dados_de_conexao = Carregar_dados_conexao_concect()
                ' Nothing covers an empty lookup, a non-OK status and a failed request alike; in
                ' every such case the row is built from the form fields and this host.
                If dt_dados_de_conexao Is Nothing Then
                    'temos que gerar o ID novo e cadastrar como servidor

                    Dim servidor As String = Dns.GetHostName
                    Dim conn_sql As SqlClient.SqlConnection
                    conn_sql = GetConnection_sa("Conec_sql")
                    Dim result As Integer = 0
                    Try
                        conn_sql.Open()
                        Dim cmd As New SqlClient.SqlCommand
                        cmd.CommandType = CommandType.Text
                        cmd.Connection = conn_sql
                        Dim SQL As String = ""
                        ' The new ID is the row count plus one: an empty table gives ID 1, and a
                        ' table with 3 rows gives ID 4.
                        SQL = "Select count(*) from TB_CN"
                        cmd.CommandText = SQL
                        ' ExecuteScalar returns Object, and the count is converted implicitly to
                        ' Integer.
                        result = cmd.ExecuteScalar()
                        ' The two branches differ only in the ID value; the rest of the row and
                        ' the follow-up calls are identical.
                        If result = 0 Then
                            cmd.Parameters.Clear()
                            cmd.CommandText = "insert into TB_CN (ID,EMPRESA,CNPJ,SERVIDOR,XML) VALUES (@ID,@EMPRESA,@CNPJ,@SERVIDOR,@XML)"
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@ID", SqlDbType.Int, 15, "ID")).Value = 1
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@EMPRESA", SqlDbType.VarChar, 250, "EMPRESA")).Value = txt_nome_fantasia.Text
                            ' The @CNPJ column receives the database-name field, the same value
                            ' the cloud lookup filters on, not tx_cnpj_do_cliente.
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@CNPJ", SqlDbType.VarChar, 250, "CNPJ")).Value = txt_nome_do_banco_de_dados.Text
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@SERVIDOR", SqlDbType.VarChar, 250, "SERVIDOR")).Value = servidor
                            ' The XML folder is built from tx_cnpj_do_cliente with an underscore
                            ' prefix; for example, 123 gives a folder _123 with COPIAS_XML under
                            ' it.
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@XML", SqlDbType.VarChar, 250, "XML")).Value = "C:\Allerel_Sistemas\SGV_Servidor\_" & tx_cnpj_do_cliente.Text & "\COPIAS_XML\"
                            cmd.ExecuteNonQuery()

                            ' The config file gets two lines, the database name and the host name.
                            ' Because it is written only after the insert succeeds, an insert
                            ' failure skips both this call and the cloud sync.
                            Definir_config_arq_txt_servidor(txt_nome_do_banco_de_dados.Text & vbNewLine & servidor, "Servidor_sql_server")
                            ' Salvar_dados_na_nuvem repeats the cloud lookup and then decides
                            ' between a remote INSERT and an UPDATE.
                            Salvar_dados_na_nuvem()

                        Else
                            cmd.Parameters.Clear()
                            cmd.CommandText = "insert into TB_CN (ID,EMPRESA,CNPJ,SERVIDOR,XML) VALUES (@ID,@EMPRESA,@CNPJ,@SERVIDOR,@XML)"
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@ID", SqlDbType.Int, 15, "ID")).Value = result + 1
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@EMPRESA", SqlDbType.VarChar, 250, "EMPRESA")).Value = txt_nome_fantasia.Text
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@CNPJ", SqlDbType.VarChar, 250, "CNPJ")).Value = txt_nome_do_banco_de_dados.Text
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@SERVIDOR", SqlDbType.VarChar, 250, "SERVIDOR")).Value = servidor
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@XML", SqlDbType.VarChar, 250, "XML")).Value = "C:\Allerel_Sistemas\SGV_Servidor\_" & tx_cnpj_do_cliente.Text & "\COPIAS_XML\"
                            cmd.ExecuteNonQuery()

                            Definir_config_arq_txt_servidor(txt_nome_do_banco_de_dados.Text & vbNewLine & servidor, "Servidor_sql_server")
                            Salvar_dados_na_nuvem()
                        End If
                    Catch ex As Exception
                        ' This path exits the function, so shortcuts, the success message and the
                        ' updaters are skipped, but the Finally block still closes the connection.
                        Dim m As New ErrorDialog("Erro" & vbNewLine & "Erro ao gravar conexão do banco de dados " & ex.Message)
                        m.ShowMessageBox()

                        lbl_legenda_mostrar.Visible = False
                        Exit Function
                    Finally
                        ' Runs on success and on the Exit Function above alike.
                        conn_sql.Close()
                    End Try
                Else
                    'já tem backup, então vamos pegar os dados para configurar o sqlserver
                    Dim nome_do_BD As String = ""
                    Dim id_BD As Integer = 0
                    Dim empresa As String = ""
                    Dim cnpj As String = ""
                    Dim servidor As String = ""
                    Dim XML As String = ""
                    ' Only the first returned record is used. Its values are strings, so ID must
                    ' be numeric text, or the conversion on the next line throws and the exception
                    ' propagates to the caller.
                    nome_do_BD = dt_dados_de_conexao.Rows(0)("Nome_banco_de_dados")
                    id_BD = dt_dados_de_conexao.Rows(0)("ID")
                    empresa = dt_dados_de_conexao.Rows(0)("EMPRESA")
                    cnpj = dt_dados_de_conexao.Rows(0)("CNPJ")
                    servidor = dt_dados_de_conexao.Rows(0)("SERVIDOR")
                    XML = dt_dados_de_conexao.Rows(0)("XML")
                    ' Reverses the substitution that Salvar_dados_na_nuvem applies before storing
                    ' the path remotely; for example C:&X&COPIAS_XML& becomes C:\X\COPIAS_XML\.
                    XML = XML.Replace("&", "\")
                    Dim server_atual As String = Dns.GetHostName
                    ' Whatever host the cloud record names, the current machine is recorded as the
                    ' server.
                    If servidor <> server_atual Then
                        servidor = server_atual
                    End If

                    'gravar na tabela de conexões, e inserir este registro 

                    Dim conn_sql As SqlClient.SqlConnection
                    conn_sql = GetConnection_sa("Conec_sql")
                    Dim result As Integer = 0
                    Try
                        conn_sql.Open()
                        Dim cmd As New SqlClient.SqlCommand
                        cmd.CommandType = CommandType.Text
                        cmd.Connection = conn_sql
                        Dim SQL As String = ""

                        SQL = "Select count(*) from TB_CN"
                        cmd.CommandText = SQL
                        result = cmd.ExecuteScalar()
                        If result = 0 Then

                            cmd.Parameters.Clear()
                            cmd.CommandText = "insert into TB_CN (ID,EMPRESA,CNPJ,SERVIDOR,XML) VALUES (@ID,@EMPRESA,@CNPJ,@SERVIDOR,@XML)"
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@ID", SqlDbType.Int, 15, "ID")).Value = 1
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@EMPRESA", SqlDbType.VarChar, 250, "EMPRESA")).Value = empresa
                            ' In this branch, EMPRESA, CNPJ and XML come from the cloud record,
                            ' while the config file below still uses the form's database-name
                            ' field.
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@CNPJ", SqlDbType.VarChar, 250, "CNPJ")).Value = nome_do_BD
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@SERVIDOR", SqlDbType.VarChar, 250, "SERVIDOR")).Value = servidor
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@XML", SqlDbType.VarChar, 250, "XML")).Value = XML
                            cmd.ExecuteNonQuery()

                            Definir_config_arq_txt_servidor(txt_nome_do_banco_de_dados.Text & vbNewLine & servidor, "Servidor_sql_server")
                            Salvar_dados_na_nuvem()

                        Else
                            cmd.Parameters.Clear()
                            cmd.CommandText = "insert into TB_CN (ID,EMPRESA,CNPJ,SERVIDOR,XML) VALUES (@ID,@EMPRESA,@CNPJ,@SERVIDOR,@XML)"
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@ID", SqlDbType.Int, 15, "ID")).Value = result + 1
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@EMPRESA", SqlDbType.VarChar, 250, "EMPRESA")).Value = empresa
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@CNPJ", SqlDbType.VarChar, 250, "CNPJ")).Value = nome_do_BD
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@SERVIDOR", SqlDbType.VarChar, 250, "SERVIDOR")).Value = servidor
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@XML", SqlDbType.VarChar, 250, "XML")).Value = XML
                            cmd.ExecuteNonQuery()

                            Definir_config_arq_txt_servidor(txt_nome_do_banco_de_dados.Text & vbNewLine & servidor, "Servidor_sql_server")
                            ' Because the record already exists, the sync overwrites it with form
                            ' values, host name and ID 1, replacing what was just read.
                            Salvar_dados_na_nuvem()
                        End If


                    Catch ex As Exception
                        lbl_legenda_mostrar.Visible = False
                        Dim m As New ErrorDialog("Erro" & vbNewLine & "Erro ao gravar conexão do banco de dados " & ex.Message)
                        m.ShowMessageBox()
                        Exit Function

                    Finally
                        conn_sql.Close()
                    End Try
                End If

                ' The condition is constant, so the backup list dialog always opens once either
                ' backup branch has finished without a database error.
                If 1 = 1 Then
                    Dim frm As New frm_lista_backups
                    ' Both properties receive the database-name field.
                    frm.cnpj_do_cliente = txt_nome_do_banco_de_dados.Text
                    frm.nome_banco_de_dados = txt_nome_do_banco_de_dados.Text
                    frm.ShowDialog()
                End If

            Else
                'ENTÃO, SE NÃO TEMOS BACKUP, TEMOS QUE CRIAR UMA CONFIGURAÇÃO PADRÃO
                'CONFIGURAMOS TANTO O SERVIDOR QUANTO O BANCO DE DADOS
                'CRIAMOS O ARQUIVO TXT COM A CONFIGURAÇÃO DO SERVIDOR
                'gravar na tabela de conexões, e inserir este registro 

                Dim servidor As String = Dns.GetHostName
                Dim conn_sql As SqlClient.SqlConnection
                ' This no-backup branch builds the same row from form fields as the branch with no
                ' cloud data.
                conn_sql = GetConnection_sa("Conec_sql")
                Dim result As Integer = 0
                Try
                    conn_sql.Open()
                    Dim cmd As New SqlClient.SqlCommand
                    cmd.CommandType = CommandType.Text
                    cmd.Connection = conn_sql
                    Dim SQL As String = ""
                    SQL = "Select count(*) from TB_CN"
                    cmd.CommandText = SQL
                    result = cmd.ExecuteScalar()
                    If result = 0 Then
                        cmd.Parameters.Clear()
                        cmd.CommandText = "insert into TB_CN (ID,EMPRESA,CNPJ,SERVIDOR,XML) VALUES (@ID,@EMPRESA,@CNPJ,@SERVIDOR,@XML)"
                        cmd.Parameters.Add(New SqlClient.SqlParameter("@ID", SqlDbType.Int, 15, "ID")).Value = 1
                        cmd.Parameters.Add(New SqlClient.SqlParameter("@EMPRESA", SqlDbType.VarChar, 250, "EMPRESA")).Value = txt_nome_fantasia.Text
                        cmd.Parameters.Add(New SqlClient.SqlParameter("@CNPJ", SqlDbType.VarChar, 250, "CNPJ")).Value = txt_nome_do_banco_de_dados.Text
                        cmd.Parameters.Add(New SqlClient.SqlParameter("@SERVIDOR", SqlDbType.VarChar, 250, "SERVIDOR")).Value = servidor
                        cmd.Parameters.Add(New SqlClient.SqlParameter("@XML", SqlDbType.VarChar, 250, "XML")).Value = "C:\Allerel_Sistemas\SGV_Servidor\_" & tx_cnpj_do_cliente.Text & "\COPIAS_XML\"
                        cmd.ExecuteNonQuery()

                        Definir_config_arq_txt_servidor(txt_nome_do_banco_de_dados.Text & vbNewLine & servidor, "Servidor_sql_server")
                        Salvar_dados_na_nuvem()

                    Else
                        cmd.Parameters.Clear()
                        cmd.CommandText = "insert into TB_CN (ID,EMPRESA,CNPJ,SERVIDOR,XML) VALUES (@ID,@EMPRESA,@CNPJ,@SERVIDOR,@XML)"
                        cmd.Parameters.Add(New SqlClient.SqlParameter("@ID", SqlDbType.Int, 15, "ID")).Value = result + 1
                        cmd.Parameters.Add(New SqlClient.SqlParameter("@EMPRESA", SqlDbType.VarChar, 250, "EMPRESA")).Value = txt_nome_fantasia.Text
                        cmd.Parameters.Add(New SqlClient.SqlParameter("@CNPJ", SqlDbType.VarChar, 250, "CNPJ")).Value = txt_nome_do_banco_de_dados.Text
                        cmd.Parameters.Add(New SqlClient.SqlParameter("@SERVIDOR", SqlDbType.VarChar, 250, "SERVIDOR")).Value = servidor
                        cmd.Parameters.Add(New SqlClient.SqlParameter("@XML", SqlDbType.VarChar, 250, "XML")).Value = "C:\Allerel_Sistemas\SGV_Servidor\_" & tx_cnpj_do_cliente.Text & "\COPIAS_XML\"
                        cmd.ExecuteNonQuery()

                        Definir_config_arq_txt_servidor(txt_nome_do_banco_de_dados.Text & vbNewLine & servidor, "Servidor_sql_server")
                        Salvar_dados_na_nuvem()
                    End If


                Catch ex As Exception
                    lbl_legenda_mostrar.Visible = False
                    Dim m As New ErrorDialog("Erro" & vbNewLine & "Erro ao gravar conexão do banco de dados " & ex.Message)
                    m.ShowMessageBox()
                    Exit Function

                Finally
                    conn_sql.Close()
                End Try
            End If
        End If

        ' Reached when rd_servidor is unchecked, or when a branch finished without a database
        ' error.
        criar_atalho_erp()
        criar_atalho_NFCe()
        Dim msgl As New AlertDialog("Instalação Finalizada com sucesso!")
        msgl.ShowMessageBox_sucesso()
        Dim prog_atualizador As String = "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\UpdateBanco.exe"
        ' These calls sit outside any Try, so if either executable is missing, Process.Start
        ' throws and the Dispose below is never reached.
        Process.Start(prog_atualizador)

        Process.Start("C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Update.exe")
        ' Closes this form after the updaters have been started.
        Me.Dispose()

    End Function
    ''' <summary>
    ''' Repeats the cloud lookup. A match leads to a remote UPDATE keyed by database name, and an
    ''' empty result leads to an INSERT. With a non-OK status, nothing is sent. In both writes the
    ''' values come from the form and the host name, and ID is fixed at 1. The reply to each write
    ''' is compared but never acted on, and the function returns Nothing.
    ''' </summary>
    Private Function Salvar_dados_na_nuvem()
        Try
            Dim registro_existe As Boolean = False
            Const url As String = "https://www.erp-nuvem.example/CLOUD_CNPJ_LISTA/00000000000000.php"
            Dim request As HttpWebRequest = WebRequest.Create(url)
            request.ContentType = "application/json"
            request.Method = "POST"

            ' Escreve os dados a serem enviados na solicitação
            Using streamWriter = New StreamWriter(request.GetRequestStream())
                streamWriter.Write("SELECT * FROM Conexoes_clientes_tb_Conect WHERE Nome_banco_de_dados='" + Escapar_aspas(txt_nome_do_banco_de_dados.Text) + "'")
            End Using

            ' Recebe a resposta do servidor PHP
            Using response As HttpWebResponse = request.GetResponse()
                If response.StatusCode = HttpStatusCode.OK Then
                    Using streamReader = New StreamReader(response.GetResponseStream())
                        Dim result As String = streamReader.ReadToEnd()
                        If Not String.IsNullOrEmpty(result) AndAlso result.Length > 2 Then
                            Dim registros As List(Of Object) = JsonConvert.DeserializeObject(Of List(Of Object))(result)
                            ' The loop only records that at least one record came back; a single
                            ' record is enough to choose UPDATE.
                            For Each registro In registros
                                'verificamos c existe registro
                                'se existir, fazemos update
                                'senao, fazemos insert
                                registro_existe = True
                            Next
                            If registro_existe = False Then
                                Dim server_atual As String = Dns.GetHostName
                                Dim nome_do_BD As String = ""
                                Dim id_BD As Integer = 0
                                Dim empresa As String = ""
                                Dim cnpj As String = ""
                                Dim servidor As String = ""
                                Dim XML As String = ""


                                nome_do_BD = txt_nome_do_banco_de_dados.Text
                                ' The string "1" is converted to Integer 1 and then written as the
                                ' quoted literal '1'.
                                id_BD = "1"
                                empresa = txt_nome_fantasia.Text
                                cnpj = txt_nome_do_banco_de_dados.Text
                                servidor = server_atual
                                XML = "C:\Allerel_Sistemas\SGV_Servidor\_" & tx_cnpj_do_cliente.Text & "\COPIAS_XML\"
                                ' Backslashes are stored remotely as "&", for example C:\X\
                                ' becomes C:&X&, and Finalizar_detalhes_instalacao turns them back
                                ' when it reads the record.
                                XML = XML.Replace("\", "&")

                                Dim comando As String = ""
                                ' Every string value is passed through Escapar_aspas; id_BD is an
                                ' Integer, so it is concatenated without escaping.
                                comando = "INSERT INTO Conexoes_clientes_tb_Conect (Nome_banco_de_dados,ID,EMPRESA,CNPJ,SERVIDOR,XML) VALUES ('" & Escapar_aspas(nome_do_BD) & "','" & id_BD & "','" & Escapar_aspas(empresa) & "','" & Escapar_aspas(cnpj) & "','" & Escapar_aspas(servidor) & "','" & Escapar_aspas(XML) & "')"
                                ' WEBQUEST_API_I_U_D catches its own errors and returns a text, so
                                ' a failed write is not reported, and both outcomes of this
                                ' comparison do nothing.
                                If WEBQUEST_API_I_U_D(url, "POST", comando) = "Sucesso" Then
                                End If

                            ElseIf registro_existe = True Then
                                Dim server_atual As String = Dns.GetHostName
                                Dim nome_do_BD As String = ""
                                Dim id_BD As Integer = 0
                                Dim empresa As String = ""
                                Dim cnpj As String = ""
                                Dim servidor As String = ""
                                Dim XML As String = ""


                                nome_do_BD = txt_nome_do_banco_de_dados.Text
                                id_BD = "1"
                                empresa = txt_nome_fantasia.Text
                                cnpj = txt_nome_do_banco_de_dados.Text
                                servidor = server_atual
                                XML = "C:\Allerel_Sistemas\SGV_Servidor\_" & tx_cnpj_do_cliente.Text & "\COPIAS_XML\"
                                XML = XML.Replace("\", "&")

                                Dim comando As String = ""

                                ' The WHERE clause uses the same database-name value as the
                                ' lookup, so it targets the record or records that were just
                                ' found.
                                comando = "UPDATE Conexoes_clientes_tb_Conect SET  ID='" & id_BD & "',EMPRESA='" & Escapar_aspas(empresa) & "',CNPJ='" & Escapar_aspas(cnpj) & "',SERVIDOR='" & Escapar_aspas(servidor) & "',XML='" & Escapar_aspas(XML) & "' WHERE Nome_banco_de_dados='" & Escapar_aspas(nome_do_BD) & "'"
                                If WEBQUEST_API_I_U_D(url, "POST", comando) = "Sucesso" Then
                                End If
                            End If

                        Else

                            ' Here the body was empty or "[]", meaning no record exists, so an
                            ' INSERT is built from the same values.
                            Dim server_atual As String = Dns.GetHostName
                            Dim nome_do_BD As String = ""
                            Dim id_BD As Integer = 0
                            Dim empresa As String = ""
                            Dim cnpj As String = ""
                            Dim servidor As String = ""
                            Dim XML As String = ""


                            nome_do_BD = txt_nome_do_banco_de_dados.Text
                            id_BD = "1"
                            empresa = txt_nome_fantasia.Text
                            cnpj = txt_nome_do_banco_de_dados.Text
                            servidor = server_atual
                            XML = "C:\Allerel_Sistemas\SGV_Servidor\_" & tx_cnpj_do_cliente.Text & "\COPIAS_XML\"
                            XML = XML.Replace("\", "&")

                            Dim comando As String = ""
                            comando = "INSERT INTO Conexoes_clientes_tb_Conect (Nome_banco_de_dados,ID,EMPRESA,CNPJ,SERVIDOR,XML) VALUES ('" & Escapar_aspas(nome_do_BD) & "','" & id_BD & "','" & Escapar_aspas(empresa) & "','" & Escapar_aspas(cnpj) & "','" & Escapar_aspas(servidor) & "','" & Escapar_aspas(XML) & "')"
                            If WEBQUEST_API_I_U_D(url, "POST", comando) = "Sucesso" Then
                            End If

                        End If
                    End Using
                End If

            End Using
        Catch ex As Exception
            ' The exception message is appended with no separator.
            Dim m As New ErrorDialog("Erro ao salvar dados na nuvem" & ex.Message)
            m.ShowMessageBox()
        End Try

    End Function
    ''' <summary>
    ''' Sends data as the UTF-8 body of a request to url and returns the response body as text. Any
    ''' exception is turned into a returned string that starts with "Servidir : ", followed by the
    ''' url, "///" and the message of the current Err, so callers must tell failure from success by
    ''' the text alone.
    ''' </summary>
    Public Function WEBQUEST_API_I_U_D(url As String, method As String, data As String) As String

        Try
            'criando um objeto request passando a url

            Dim request As WebRequest = WebRequest.Create(url)

            'definindo a propriedades do request para o envio dos dados via post

            request.Method = method
            ' ContentLength below uses this byte count, not the character count; "ção" is 3
            ' characters but 5 bytes.
            Dim bytedata As Byte() = Encoding.UTF8.GetBytes(data)
            request.ContentType = "application/json"
            ' This overrides the method argument, so every request goes out as POST whatever the
            ' caller passed.
            request.Method = "POST"
            request.ContentLength = bytedata.Length
            Dim stream = request.GetRequestStream()
            stream.Write(bytedata, 0, bytedata.Length)
            stream.Close()
            ' A non-success HTTP status makes GetResponse throw a WebException, which ends in the
            ' Catch below.
            Dim response As WebResponse = request.GetResponse()
            stream = response.GetResponseStream()
            Dim reader As New StreamReader(stream)
            Dim DADOS_WEB As String

            DADOS_WEB = reader.ReadToEnd()

            reader.Close()
            stream.Close()
            response.Close()


            Return DADOS_WEB

        Catch ex As Exception
            ' Assigning to the function name sets the value returned once the Catch ends.
            WEBQUEST_API_I_U_D = "Servidir : " & url & "///" & ErrorToString()
        End Try

    End Function
    ''' <summary>
    ''' Lists all WMI-managed services to the console, then picks MSSQL$SQLEXPRESS and stops it only
    ''' if it is Running, polling until its state reads Stopped. The wait blocks the UI thread for
    ''' the whole stop. The function has no Return, so it yields False.
    ''' </summary>
    Public Function Parar_sqlserver_instancia() As Boolean

        Dim wmsqlserver As New ManagedComputer()
        Dim sqlserv As Service

        For Each sqlserv In wmsqlserver.Services
            Console.WriteLine($"{sqlserv.Name}")
        Next
        sqlserv = wmsqlserver.Services("MSSQL$SQLEXPRESS")

        If sqlserv.ServiceState = ServiceState.Running Then
            sqlserv.Stop()
            ' Refresh reloads the state from WMI; without it the cached state would never change
            ' and the loop would not end.
            While sqlserv.ServiceState.ToString <> "Stopped"
                Console.WriteLine(String.Format("{0}", sqlserv.ServiceState))
                sqlserv.Refresh()
            End While
        End If

    End Function
    ''' <summary>
    ''' Starts MSSQL$SQLEXPRESS without checking its current state and polls until it reports
    ''' Running; Alterar_senha_tentativaa_1 calls it right after Parar_sqlserver_instancia. Returns
    ''' False, since there is no Return.
    ''' </summary>
    Public Function Reiniciar_sql_server_instancia() As Boolean
        Dim wmsqlserver As New ManagedComputer()
        'reiniciar o serviço do SQL Server
        Dim sqlserv As Service
        For Each sqlserv In wmsqlserver.Services
            Console.WriteLine($"{sqlserv.Name}")
        Next
        sqlserv = wmsqlserver.Services("MSSQL$SQLEXPRESS")
        sqlserv.Start()
        While sqlserv.ServiceState.ToString <> "Running"
            Console.WriteLine(String.Format("{0}", sqlserv.ServiceState))
            sqlserv.Refresh()
        End While
        ' The label changes only after the service reports Running.
        lbl_legenda.Text = "Processo Finalizado..."
        lbl_legenda.Refresh()

    End Function
    ''' <summary>
    ''' Sets the sa password and enables the sa login through the master connection. It then writes
    ''' LoginMode 2 to the registry and stops and restarts SQL Express. The registry value is read
    ''' only when the instance starts, so the restart must follow the write. Returns True only when
    ''' every step completes; any exception is shown in a MsgBox and the function returns False.
    ''' </summary>
    Public Function Alterar_senha_tentativaa_1() As Boolean
        Try


            lbl_legenda.Text = "Redefinindo Logon Sa..."
            lbl_legenda.Refresh()
            Dim cn As SqlClient.SqlConnection = GetConnection_master()
            cn.Open()
            Dim cmd_2 As New SqlCommand
            ' One batch runs two statements: sp_password with a null old password for sa, then
            ' ALTER LOGIN to enable sa.
            cmd_2.CommandText = "sp_password @old = null, @new = '<SA_PASSWORD>', @loginame = 'sa' ALTER LOGIN [sa] ENABLE"
            cmd_2.CommandType = CommandType.Text
            cmd_2.Connection = cn
            cmd_2.ExecuteNonQuery()
            ' The connection is closed before the service stop below, which would end it anyway.
            cn.Close()
            ' Habilitar_logon_com_senha either returns True or throws, so this block runs whenever
            ' the registry write succeeds.
            If Habilitar_logon_com_senha() = True Then
                lbl_legenda.Text = "Elevando privilégios..."
                lbl_legenda.Refresh()
                ElevarPrevilegios()
                lbl_legenda.Text = "Parando Instância sqlserver..."
                lbl_legenda.Refresh()
                Parar_sqlserver_instancia()
                lbl_legenda.Text = "Iniciando Instância sqlserver..."
                lbl_legenda.Refresh()
                Reiniciar_sql_server_instancia()
                Return True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Function

    ''' <summary>
    ''' Modo misto (LoginMode 2) na instância registrada como SQLEXPRESS, para que o sa entre com senha.
    ''' </summary>
    Public Function Habilitar_logon_com_senha() As Boolean
        ' The instance id is read from the value SQLEXPRESS under Instance Names\SQL. If that key
        ' is missing, OpenSubKey returns Nothing and the GetValue call throws a
        ' NullReferenceException, which propagates to the caller.
        Dim instancia = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\Instance Names\SQL").GetValue("SQLEXPRESS")
        Using chave = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\" & instancia & "\MSSQLServer")
            ' CreateSubKey opens the key or creates it, and writing under HKEY_LOCAL_MACHINE needs
            ' administrator rights. The new mode applies only after the service restarts.
            chave.SetValue("LoginMode", 2, Microsoft.Win32.RegistryValueKind.DWord)
        End Using
        Return True
    End Function

    ''' <summary>
    ''' O mesmo para a instância do SQL Server 2014 (MSSQL12.SQLEXPRESS).
    ''' </summary>
    Public Function Habilitar_logon_com_senha_versao_antiga() As Boolean
        ' Uses a fixed path with no lookup, so CreateSubKey writes this key even on a machine
        ' where that instance is not installed.
        Using chave = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQLServer")
            chave.SetValue("LoginMode", 2, Microsoft.Win32.RegistryValueKind.DWord)
        End Using
        Return True
    End Function

End Class
