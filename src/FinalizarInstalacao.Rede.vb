Imports System.Data.SqlClient
Imports System.IO
Imports MetroFramework
Imports System.Security.AccessControl
Imports System.Text
Imports System.Management
Imports System.Net
Imports System.DirectoryServices
Imports NetFwTypeLib
Imports Newtonsoft.Json


Partial Public Class FinalizarInstalacao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Click handler that saves the server and selected database to user settings and then checks
    ''' that a connection can be opened. A visible Label1 is taken to mean SQL Server is missing, so
    ''' nothing is saved or tested in that case.
    ''' </summary>
    Private Sub Label9_Click(sender As Object, e As EventArgs) Handles Label9.Click

        If Label1.Visible Then
            MsgBox("--SQL SERVER não instalado." + vbNewLine + "Por favor, instale antes o SQL SERVER 2014" + vbNewLine + vbNewLine + vbNewLine)
        Else

            ' The grid must have at least one row. The database name is read from the third column
            ' (index 2) of the current row.
            If MetroGrid1.Rows.Count > 0 Then


                ' Settings are saved before the connection test, so the new server and database
                ' stay stored even when the test below fails.
                My.Settings.Servidor_sql_server = ip_ou_nome_servidor.Text
                My.Settings.Data_base = MetroGrid1.CurrentRow.Cells(2).Value
                My.Settings.Save()    'Grava o conteudo armazenado nas variaveis acima no arq config_bd
                My.Settings.Reload()  ' Carrega o arq de configurações para as variaveis

                ' When the cell is Nothing, the settings stay saved but no test runs and no
                ' message is shown.
                If MetroGrid1.CurrentRow.Cells(2).Value <> Nothing Then

                    Try

                        ' The connection is only a reachability probe: it is opened and closed at
                        ' once. MetroButton3 is revealed only when Open succeeds.
                        Dim Cn As SqlConnection = GetConnection_sa("Conec_sql") 'conexao com o banco de sistema
                        Cn.Open()
                        Cn.Close()

                        MsgBox("A Conexão foi Feita Com Sucesso ao Banco de Dados!")

                        MetroButton3.Visible = True

                    Catch ex As Exception
                        ' Any failure, such as an unreachable server or a rejected login, is shown
                        ' as the raw exception message and leaves MetroButton3 hidden.
                        MsgBox(ex.Message)
                    End Try
                End If

            Else
                MsgBox("Você ainda não definiu as configurações para Conexão")
            End If

        End If
    End Sub

    ''' <summary>
    ''' File.Exists returns False for a directory, so CreateDirectory is called for an existing
    ''' folder too. CreateDirectory does nothing when the folder already exists, so repeated calls
    ''' are harmless. The function has no declared return type, so callers get Nothing.
    ''' </summary>
    Function Confirmar_ou_criarPasta(Caminho As String)

        If Not File.Exists(Caminho) Then
            Directory.CreateDirectory(Caminho)
        End If

    End Function

    ''' <summary>
    ''' Writes DADOS as UTF-8 to NOME_ARQ plus ".txt" in the fixed server folder, replacing any file
    ''' already there. Returns True once the file is written. On an exception it shows the error and
    ''' falls through to the default False. For example, NOME_ARQ "config" produces config.txt in
    ''' that folder.
    ''' </summary>
    Function SALVAR(DADOS As String, NOME_ARQ As String) As Boolean

        Try
            Confirmar_ou_criarPasta("C:\Allerel_Sistemas\SGV_Servidor")
            ' The loop runs at most twice when the delete succeeds: the first pass removes an
            ' existing file, and the next pass creates the new one and returns. A failed delete
            ' throws and exits through the Catch.
            Do
                Dim Caminho As String = ""
                ' The tested string is a non-empty literal concatenation, so this condition always
                ' holds and Caminho always receives the full path.
                If Not String.IsNullOrEmpty("C:\Allerel_Sistemas\SGV_Servidor\" & NOME_ARQ & ".txt") Then
                    Caminho = "C:\Allerel_Sistemas\SGV_Servidor\" & NOME_ARQ & ".txt"
                End If

                If Not File.Exists(Caminho) Then
                    Using fs As FileStream = File.Create(Caminho)
                        ' Encoding.GetBytes never emits the preamble, so no byte-order mark is
                        ' written even though the encoding is built with True.
                        Dim TEXTO As [Byte]() = New UTF8Encoding(True).GetBytes(DADOS)
                        fs.Write(TEXTO, 0, TEXTO.Length)
                        ' The explicit Close is redundant with Using, but it is harmless. Return
                        ' inside Using still disposes the stream.
                        fs.Close()
                        Return True
                    End Using
                Else
                    ' Deleting first makes File.Create on the next pass start from an empty file
                    ' instead of overwriting bytes in place.
                    File.Delete("C:\Allerel_Sistemas\SGV_Servidor\" & NOME_ARQ & ".txt")
                End If

            Loop
        Catch ex As Exception
            MsgBox("Não foi possível criar o Arquivo. Erro: " & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Resets the connections through Zerar. Only when Zerar returns True are the grid rows cleared
    ''' and MetroButton9 shown; on False the UI is left as it was.
    ''' </summary>
    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click



        If Zerar() = True Then
            MsgBox("Conexões Zerada com Sucesso!")
            MetroGrid1.Rows.Clear()
            MetroGrid1.Refresh()
            MetroButton9.Visible = True
        End If
    End Sub



    Private Sub PictureBox4_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub FinalizarInstalacao_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Requires both the server field and the CNPJ field to be non-empty before enabling Label9,
    ''' Label2 and Label5. These labels are painted white to look active. A blank field shows a
    ''' prompt and returns, leaving the labels unchanged.
    ''' </summary>
    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click

        If ip_ou_nome_servidor.Text = "" Then
            MsgBox("Informe o ip do SERVIDOR ou o nome do TERMINAL")

            Exit Sub

        End If
        If tx_cnpj_do_cliente.Text = "" Then
            MsgBox("Informe o cnpj da empresa")

            Exit Sub

        End If

        Label9.Enabled = True
        Label9.ForeColor = Color.White
        Label2.Enabled = True
        Label2.ForeColor = Color.White
        Label5.Enabled = True
        Label5.ForeColor = Color.White

    End Sub

    Private Sub Label10_Click(sender As Object, e As EventArgs)

        Me.Close()

    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub MetroLabel12_Click(sender As Object, e As EventArgs)
    End Sub

    Function Configurar_senha_padrao()
        Try
            Dim cn As SqlConnection = GetConnection_master()
            cn.Open()

            Dim comando As New SqlCommand
            comando.CommandText = "sp_password @old = null, @new = '<SA_PASSWORD>', @loginame = 'sa'"
            comando.CommandType = CommandType.Text
            comando.Connection = cn

            ' The reader returned by ExecuteReader is discarded. The call is used only to run the
            ' procedure, and closing the connection ends it.
            comando.ExecuteReader()

            cn.Close()
            Return True

        Catch ex As Exception

            Return False
        End Try

    End Function

    Private Sub MetroButton6_Click_1(sender As Object, e As EventArgs)
        ' Dns.GetHostName gives the local machine name, so this fills the server field for the
        ' case where this machine is the server.
        Dim computerName As String = Dns.GetHostName()
        ip_ou_nome_servidor.Text = computerName
    End Sub

    Private Sub MetroButton10_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' The background image doubles as the "selected" marker. Selecting 2014 unmarks the 2019 and
    ''' 2022 buttons and then checks for that instance's folder. Clicking an already marked button
    ''' only unmarks it and runs no check.
    ''' </summary>
    Private Sub btn_marcar_sqlserver_2014_Click(sender As Object, e As EventArgs) Handles btn_marcar_sqlserver_2014.Click
        If btn_marcar_sqlserver_2014.BackgroundImage Is Nothing Then
            btn_marcar_sqlserver_2014.BackgroundImage = My.Resources.Marcador_16bit
            btn_marcar_sqlserver_2014.BackColor = MetroColors.Purple
            btn_marcar_sqlserver_2019.BackColor = MetroColors.Silver
            btn_marcar_sqlserver_2019.BackgroundImage = Nothing

            btn_marcar_sqlserver_2022.BackColor = MetroColors.Silver
            btn_marcar_sqlserver_2022.BackgroundImage = Nothing

            Verificar_instancia_instalada_2014()
        Else
            btn_marcar_sqlserver_2014.BackColor = MetroColors.Silver
            btn_marcar_sqlserver_2014.BackgroundImage = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the 2014 handler: it marks 2019, unmarks 2014 and 2022, and checks the 2019 instance
    ''' folder.
    ''' </summary>
    Private Sub btn_marcar_sqlserver_2019_Click(sender As Object, e As EventArgs) Handles btn_marcar_sqlserver_2019.Click
        If btn_marcar_sqlserver_2019.BackgroundImage Is Nothing Then
            btn_marcar_sqlserver_2019.BackgroundImage = My.Resources.Marcador_16bit
            btn_marcar_sqlserver_2019.BackColor = MetroColors.Purple
            btn_marcar_sqlserver_2014.BackColor = MetroColors.Silver
            btn_marcar_sqlserver_2014.BackgroundImage = Nothing

            btn_marcar_sqlserver_2022.BackColor = MetroColors.Silver
            btn_marcar_sqlserver_2022.BackgroundImage = Nothing

            Verificar_instancia_instalada_2019()
        Else
            btn_marcar_sqlserver_2019.BackColor = MetroColors.Silver
            btn_marcar_sqlserver_2019.BackgroundImage = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Detects the instance by the presence of its DATA folder under Program Files. MetroLabel1
    ''' becomes visible when the folder is absent, and that label is the only output. The function
    ''' has no declared return type and returns Nothing.
    ''' </summary>
    Function Verificar_instancia_instalada_2019()

        Dim NOME_DA_PASTA_INSTANCIA As String = "MSSQL15.SQLEXPRESS"
        Dim CAMINHO As String = "C:\Program Files\Microsoft SQL Server\" & NOME_DA_PASTA_INSTANCIA & "\MSSQL\DATA"
        Dim existeDiretorio As Boolean = Directory.Exists(CAMINHO)

        If existeDiretorio = True Then

            MetroLabel1.Visible = False
        Else
            MetroLabel1.Visible = True
        End If

    End Function

    ''' <summary>
    ''' Same check as the 2019 variant, pointed at the instance folder named in
    ''' NOME_DA_PASTA_INSTANCIA.
    ''' </summary>
    Function Verificar_instancia_instalada_2022()

        Dim NOME_DA_PASTA_INSTANCIA As String = "MSSQL16.SQLEXPRESS"
        Dim CAMINHO As String = "C:\Program Files\Microsoft SQL Server\" & NOME_DA_PASTA_INSTANCIA & "\MSSQL\DATA"
        Dim existeDiretorio As Boolean = Directory.Exists(CAMINHO)

        If existeDiretorio = True Then
            MetroLabel1.Visible = False
        Else
            MetroLabel1.Visible = True
        End If

    End Function

    ''' <summary>
    ''' Unlike the other versions, this one also looks under Program Files (x86). A hit in either
    ''' location hides MetroLabel1, and the label is shown only when both folders are missing.
    ''' </summary>
    Function Verificar_instancia_instalada_2014()

        Dim NOME_DA_PASTA_INSTANCIA As String = "MSSQL12.SQLEXPRESS"
        Dim CAMINHO As String = "C:\Program Files\Microsoft SQL Server\" & NOME_DA_PASTA_INSTANCIA & "\MSSQL\DATA"
        Dim CAMINHO2 As String = "C:\Program Files (x86)\Microsoft SQL Server\" & NOME_DA_PASTA_INSTANCIA & "\MSSQL\DATA"
        Dim existeDiretorio As Boolean = Directory.Exists(CAMINHO)
        Dim existeDiretorio2 As Boolean = Directory.Exists(CAMINHO2)

        If existeDiretorio = True Then
            MetroLabel1.Visible = False
        ElseIf existeDiretorio2 = True Then
            MetroLabel1.Visible = False

        Else
            MetroLabel1.Visible = True
        End If

    End Function

    ''' <summary>
    ''' Builds a firewall rule through the Windows Firewall COM objects, scoped to one application
    ''' path, with the direction and action supplied by the caller. Returns True after the rule is
    ''' added. On an exception it shows an ErrorDialog and falls through to the default False.
    ''' Nothing here checks for an existing rule with the same name; Veriicar_se_regra_ja_existe
    ''' does that lookup.
    ''' </summary>
    Public Function Criar_regra_firewal_para_erp(nome_da_regra As String, description As String, applicationPath As String, direction As NET_FW_RULE_DIRECTION_, action As NET_FW_ACTION_) As Boolean

        Try
            Dim firewallPolicy As INetFwPolicy2 = CType(Activator.CreateInstance(Type.GetTypeFromProgID("HNetCfg.FwPolicy2")), INetFwPolicy2)
            Dim rule As INetFwRule = CType(Activator.CreateInstance(Type.GetTypeFromProgID("HNetCfg.FWRule")), INetFwRule)

            ' Configuração da regra
            rule.Name = nome_da_regra
            rule.Description = description
            rule.ApplicationName = applicationPath
            rule.Protocol = 256 ' 256 representa "Todos os protocolos"
            rule.Direction = direction
            rule.Action = action
            rule.Enabled = True

            ' Adicionar a regra ao firewall
            firewallPolicy.Rules.Add(rule)

            ' Rules.Add applies the rule to the live firewall policy at once; no separate commit
            ' step follows.
            Return True
        Catch ex As Exception
            Dim bll As ErrorDialog = New ErrorDialog("Erro ao criar a regra de firewall" & vbNewLine & "Erro: " & ex.Message)
            bll.ShowMessageBox()
        End Try

    End Function

    ''' <summary>
    ''' Walks every firewall rule and compares names with the VB string equality operator. Returns
    ''' True on the first match and False when none match. An exception is swallowed, and the
    ''' function then also returns the default False.
    ''' </summary>
    Public Function Veriicar_se_regra_ja_existe(nome_da_regra As String) As Boolean
        Try
            ' Acesse o serviço de Firewall do Windows
            Dim firewallPolicy As INetFwPolicy2 = CType(Activator.CreateInstance(Type.GetTypeFromProgID("HNetCfg.FwPolicy2")), INetFwPolicy2)

            ' Acesse a coleção de regras
            For Each rule As INetFwRule In firewallPolicy.Rules()
                If rule.Name = nome_da_regra Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Creates an inbound TCP allow rule for one local port on all interface types. The port is
    ''' passed to LocalPorts as text, so 1433 becomes "1433". Returns True on success; on an
    ''' exception it shows an ErrorDialog and falls through to False.
    ''' </summary>
    Public Function Criar_regra_para_porta_sql_server(ByVal nome_da_regra As String, ByVal descricao_da_regra As String, ByVal numero_da_porta As Integer) As Boolean
        Try
            Dim firewallPolicy As INetFwPolicy2 = CType(Activator.CreateInstance(Type.GetTypeFromProgID("HNetCfg.FwPolicy2")), INetFwPolicy2)
            Dim rule As INetFwRule = CType(Activator.CreateInstance(Type.GetTypeFromProgID("HNetCfg.FWRule")), INetFwRule)

            ' Configuração da regra
            rule.Name = nome_da_regra
            rule.Description = descricao_da_regra
            rule.Protocol = 6 ' 6 representa TCP
            rule.LocalPorts = numero_da_porta.ToString()
            rule.Direction = NET_FW_RULE_DIRECTION_.NET_FW_RULE_DIR_IN
            rule.Action = NET_FW_ACTION_.NET_FW_ACTION_ALLOW
            rule.Enabled = True
            rule.InterfaceTypes = "All"

            ' Adicionar a regra ao firewall
            firewallPolicy.Rules.Add(rule)
            Return True

        Catch ex As Exception
            Dim bll As ErrorDialog = New ErrorDialog("Erro ao criar a regra de firewall" & vbNewLine & "Erro: " & ex.Message)
            bll.ShowMessageBox()
        End Try
    End Function

    ''' <summary>
    ''' Ensures the root folder and its server subfolder exist. For each one it grants the world SID
    ''' full control, inherited by subfolders and files, and then publishes the folder as a disk
    ''' share through WMI Win32_Share.Create. Each share is named after the last segment of its
    ''' path. The function returns True only when the second share is created with return code 0. A
    ''' failure on the first share shows a dialog and processing continues.
    ''' </summary>
    Public Function Compartilhar_pasta_rais_do_erp(caminho_da_pasta As String) As Boolean
        Dim nomeCompartilhamento As String = "Allerel_Sistemas"

        If String.IsNullOrEmpty(nomeCompartilhamento) Then
            Dim bll1 As ErrorDialog = New ErrorDialog("Falta o nome das Pata")
            bll1.ShowMessageBox2()
            Return False
        End If

        ' Permissões   
        If Not Directory.Exists("C:\Allerel_Sistemas") Then
            Directory.CreateDirectory("C:\Allerel_Sistemas")
        End If

        If Not Directory.Exists("C:\Allerel_Sistemas\SGV_Servidor") Then
            Directory.CreateDirectory("C:\Allerel_Sistemas\SGV_Servidor")
        End If

        'Permissão todos os usuarios.

        Try
            Dim caminho = "C:\Allerel_Sistemas"
            If Directory.Exists("C:\Allerel_Sistemas") Then

                Dim directoryInfo As New DirectoryInfo(caminho)
                Dim directorySecurity As DirectorySecurity = directoryInfo.GetAccessControl()

                ' WorldSid is a well-known SID that does not depend on a domain, which is why the
                ' domain argument is Nothing.
                Dim TipoUser As New System.Security.Principal.SecurityIdentifier(System.Security.Principal.WellKnownSidType.WorldSid, Nothing)
                ' ContainerInherit Or ObjectInherit with PropagationFlags.None makes the grant
                ' apply to the folder, its subfolders and its files.
                Dim permRule As FileSystemAccessRule = New FileSystemAccessRule(TipoUser, FileSystemRights.FullControl, InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.None, AccessControlType.Allow)

                ' AddAccessRule merges the rule into the ACL read from disk, and SetAccessControl
                ' writes it back. Without the write, the change would stay in memory only.
                directorySecurity.AddAccessRule(permRule)
                directoryInfo.SetAccessControl(directorySecurity)


                ' Compartilha Todos os usuários
                Dim shareName As String = Path.GetFileName(caminho) ' Use o nome da pasta como nome de compartilhamento
                ' The scope names the local CIMV2 namespace, so the share is created on this
                ' machine.
                Dim managementScope As New ManagementScope("\root\CIMV2")
                Dim shareClass As New ManagementClass(managementScope, New ManagementPath("Win32_Share"), Nothing)
                Dim inParams As ManagementBaseObject = shareClass.GetMethodParameters("Create")

                inParams("Description") = "Pasta compartilhada via Instalador Allerel Sistemas"
                inParams("Name") = shareName
                inParams("Path") = caminho
                inParams("Type") = 0 ' Disco rígido
                inParams("MaximumAllowed") = Nothing
                inParams("Password") = Nothing
                inParams("Access") = Nothing

                ' InvokeMethod runs Create with the filled parameter object. The result code comes
                ' back in the ReturnValue property of outParams.
                Dim outParams As ManagementBaseObject = shareClass.InvokeMethod("Create", inParams, Nothing)

                ' A ReturnValue of 0 means the share was created. Any other code only shows a
                ' dialog, and execution continues to the subfolder.
                If CInt(outParams("ReturnValue")) = 0 Then
                Else
                    Dim ball As ErrorDialog = New ErrorDialog("FALHA NA OPERAÇÃO" & vbNewLine & vbNewLine & "Não foi possível co" & vbNewLine & vbNewLine)
                    ball.ShowMessageBox2()

                End If

            Else
                Dim ball As ErrorDialog = New ErrorDialog("FALHA NA OPERAÇÃO" & vbNewLine & vbNewLine & "Pasta não enconrada" & vbNewLine & vbNewLine)
                ball.ShowMessageBox2()
            End If

            '--------------------------------------------------------------------------------------------------------------------------------

            ' Permissões   
            If Not Directory.Exists("C:\Allerel_Sistemas\SGV_Servidor") Then
                Directory.CreateDirectory("C:\Allerel_Sistemas\SGV_Servidor")
            End If

            'Permissão todos os usuarios.


            caminho = "C:\Allerel_Sistemas\SGV_Servidor"
            If Directory.Exists("C:\Allerel_Sistemas\SGV_Servidor") Then

                Dim directoryInfo As New DirectoryInfo(caminho)
                Dim directorySecurity As DirectorySecurity = directoryInfo.GetAccessControl()

                Dim TipoUser As New System.Security.Principal.SecurityIdentifier(System.Security.Principal.WellKnownSidType.WorldSid, Nothing)
                Dim permRule As FileSystemAccessRule = New FileSystemAccessRule(TipoUser, FileSystemRights.FullControl, InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.None, AccessControlType.Allow)

                directorySecurity.AddAccessRule(permRule)
                directoryInfo.SetAccessControl(directorySecurity)

                ' Compartilha Todos os usuários
                Dim shareName As String = Path.GetFileName(caminho) ' Use o nome da pasta como nome de compartilhamento
                Dim managementScope As New ManagementScope("\root\CIMV2")
                Dim shareClass As New ManagementClass(managementScope, New ManagementPath("Win32_Share"), Nothing)
                Dim inParams As ManagementBaseObject = shareClass.GetMethodParameters("Create")

                inParams("Description") = "Pasta compartilhada via Instalador Allerel Sistemas"
                inParams("Name") = shareName
                inParams("Path") = caminho
                inParams("Type") = 0 ' Disco rígido
                inParams("MaximumAllowed") = Nothing
                inParams("Password") = Nothing
                inParams("Access") = Nothing

                Dim outParams As ManagementBaseObject = shareClass.InvokeMethod("Create", inParams, Nothing)

                ' Only this second share's result decides the return value. The root share's
                ' outcome never changes it.
                If CInt(outParams("ReturnValue")) = 0 Then
                    Return True
                Else
                    Dim ball As ErrorDialog = New ErrorDialog("FALHA NA OPERAÇÃO" & vbNewLine & vbNewLine & "Não foi possível co" & vbNewLine & vbNewLine)
                    ball.ShowMessageBox2()

                End If


            Else
                Dim ball As ErrorDialog = New ErrorDialog("FALHA NA OPERAÇÃO" & vbNewLine & vbNewLine & "Pasta não enconrada" & vbNewLine & vbNewLine)
                ball.ShowMessageBox2()
            End If

        Catch ex As Exception
            MessageBox.Show($"Ocorreu um erro ao tentar compartilhar a pasta: {ex.Message}", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Dim ball As ErrorDialog = New ErrorDialog("FALHA NA OPERAÇÃO" & vbNewLine & "Erro encontrat" & vbNewLine & vbNewLine & ex.Message)
            ball.ShowMessageBox2()

        End Try

    End Function

    ''' <summary>
    ''' Asks WMI for shares whose Path equals the given folder, then returns True only when one of
    ''' them is named after the folder's last segment, which matches how
    ''' Compartilhar_pasta_rais_do_erp names shares.
    ''' </summary>
    Public Function Verificar_se_pasta_esta_compartilhada(camimnho_da_pasta As String) As Boolean
        Dim nome_da_pasta As String = New DirectoryInfo(camimnho_da_pasta).Name
        ' WQL string literals need backslashes doubled and single quotes escaped. For example,
        ' C:\A\B becomes 'C:\\A\\B' in the query.
        Dim query As String = $"SELECT * FROM Win32_Share WHERE Path = '{camimnho_da_pasta.Replace("\", "\\").Replace("'", "\'")}'"
        Dim searcher As New ManagementObjectSearcher(query)
        Dim resultados As ManagementObjectCollection = searcher.Get()

        For Each objeto As ManagementObject In resultados
            Dim nome_compartilhamento As String = objeto("Name").ToString()
            If nome_compartilhamento = nome_da_pasta Then

                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Searches the directory under domainEntry for a computer object whose name equals this
    ''' machine's name. FindOne returns the first match or Nothing, and Nothing is passed straight
    ''' through to the caller.
    ''' </summary>
    Function GetComputerEntry(ByVal domainEntry As DirectoryEntry) As DirectoryEntry
        Dim computerName As String = Environment.MachineName

        Dim searcher As New DirectorySearcher(domainEntry)
        searcher.Filter = $"(&(objectCategory=computer)(name={computerName}))"
        Dim result As SearchResult = searcher.FindOne()

        If result IsNot Nothing Then
            Return result.GetDirectoryEntry()
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Reads defaultNamingContext from RootDSE to bind to the domain root, then looks up this
    ''' computer's directory object and renames its CN to a fixed name. Returns True when the object
    ''' was found and renamed. Otherwise it falls through to the default False. The method has no
    ''' exception handling, so a failed bind or rename reaches the caller.
    ''' </summary>
    Public Function Alterar_nome_para_servidor() As Boolean
        Dim novo_nome_para_servidor As String = "SERVIDOR"
        ' Conectar ao serviço de diretório LDAP
        Dim rootDSE As New DirectoryEntry("LDAP://RootDSE")
        Dim domainName As String = rootDSE.Properties("defaultNamingContext").Value.ToString()
        Dim domainEntry As New DirectoryEntry("LDAP://" & domainName)

        ' Obter o objeto de computador no AD
        Dim computerEntry As DirectoryEntry = GetComputerEntry(domainEntry)

        If computerEntry IsNot Nothing Then
            ' Alterar o nome do computador
            computerEntry.Rename("CN=" & novo_nome_para_servidor)
            computerEntry.CommitChanges()
            Return True
        End If

    End Function

    Private Sub MetroTile2_Click_1(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Runs the terminal-side connection flow in order: load the stored server record, ping the
    ''' server, open a test connection to the database, then write the local config text. Each label
    ''' change is followed by Refresh so the status repaints while the UI thread stays busy. Returns
    ''' True only when every step succeeds. Failures show a dialog and fall through, returning
    ''' Nothing.
    ''' </summary>
    Private Function Conectar_ao_servidor()
        lbl_legenda_mostrar.Visible = True
        Refresh()
        lbl_legenda_mostrar.Text = "Localiando Servidor...."
        Refresh()
        Dim dt_dados_de_conexao As New DataTable
        dt_dados_de_conexao = Carregar_dados_conexao_concect()

        ' A Nothing table and an empty table are handled the same way: both report that the server
        ' is not configured.
        If dt_dados_de_conexao Is Nothing OrElse dt_dados_de_conexao.Rows.Count = 0 Then

            ' Executa quando dados_conexao é vazio
            lbl_legenda_mostrar.Text = "Servidor ainda não configurado(!), Configure o Servidor Antes"
            Refresh()
            Dim bll As New ErrorDialog("Servidor não Configurado!")
            bll.ShowMessageBox()
            Return False

        ElseIf dt_dados_de_conexao.Rows.Count > 0 Then

            Dim Varial_nome_fantasia As String = ""
            Dim Varial_nome_servidor As String = ""
            Dim Nome_banco_de_dados As String = ""


            ' Only the first row is read. A missing column throws, and so does a DBNull value,
            ' because CType cannot convert DBNull to String or Integer. No Try surrounds these
            ' reads, so the exception reaches the caller.
            Nome_banco_de_dados = CType(dt_dados_de_conexao.Rows(0)("Nome_banco_de_dados"), String)
            Dim id As Integer = CType(dt_dados_de_conexao.Rows(0)("ID"), Integer)
            Varial_nome_fantasia = CType(dt_dados_de_conexao.Rows(0)("EMPRESA"), String)
            Dim CNPJ_nova_sql As String = CType(dt_dados_de_conexao.Rows(0)("CNPJ"), String)
            Varial_nome_servidor = CType(dt_dados_de_conexao.Rows(0)("SERVIDOR"), String)
            ' The stored path uses "&" in place of backslashes, so it is converted back here. For
            ' example, C:&Dados&nfe.xml becomes C:\Dados\nfe.xml.
            Dim Caminho_xml_se_houver_para_importacao As String = CType(dt_dados_de_conexao.Rows(0)("XML"), String).Replace("&", "\")


            txt_nome_fantasia.Text = Varial_nome_fantasia
            ' The ping runs first so an unreachable host is reported before any SQL connection
            ' timeout is spent.
            If Pingar_servidor(Varial_nome_servidor) = True Then
                lbl_legenda_mostrar.Text = "Sevidor Localizado! {{ Testando conexão com sqlserver }}..."
                Refresh()
                ' The database name is prefixed with an underscore before testing. For example, a
                ' stored LOJA is tested as _LOJA.
                If Testar_conexa_com_instancia(Varial_nome_servidor, "_" & Nome_banco_de_dados) Then
                    lbl_legenda_mostrar.Text = "Sevidor Localizado! {{ Sucesso! }}..."
                    Refresh()

                    ' The config text has two lines: the database name taken from the text box,
                    ' then the server name. It is stored under the name Servidor_sql_server.
                    Definir_config_arq_txt_terminal(txt_nome_do_banco_de_dados.Text + vbNewLine + Varial_nome_servidor, "Servidor_sql_server")
                    Return True
                Else

                    lbl_legenda_mostrar.Text = "Falha na comunicação entre Terminal e Servidor. Verifique [Sqlserver Browser, Firewal, compar. Rede]"
                    Refresh()
                    Dim bll As ErrorDialog = New ErrorDialog("FALHA NA COMUNICAÇÃO. " & vbNewLine & vbNewLine & "Verifique [Sqlserver Browser, Firewal, Coompartilhamento de Rede]" & vbNewLine & vbNewLine)
                    bll.ShowMessageBox()


                End If

            Else

                lbl_legenda_mostrar.Text = "Falha na comunicação entre Terminal e Servidor. Verifique [Sqlserver Browser, Firewal, compar. Rede]"
                Refresh()
                Dim bll As ErrorDialog = New ErrorDialog("FALHA NA COMUNICAÇÃO. " & vbNewLine & vbNewLine & "Verifique [Sqlserver Browser, Firewal, Coompartilhamento de Rede]" & vbNewLine & vbNewLine)
                bll.ShowMessageBox()
                lbl_legenda_mostrar.Text = "Falha na comunicação entre Terminal e Servidor. Verifique [Sqlserver Browser, Firewal, compar. Rede]"
                Refresh()
            End If

        End If
    End Function
    ''' <summary>
    ''' Opens and closes a connection built for the given server and database. Returns True when
    ''' Open succeeds. Otherwise it shows the error, closes the connection and falls through to the
    ''' default False.
    ''' </summary>
    Private Function Testar_conexa_com_instancia(nome_do_servidor As String, nome_do_db As String) As Boolean

        Dim cn As SqlConnection = GetConnection_sqlserver(nome_do_servidor, nome_do_db)

        Try
            cn.Open()
            cn.Close()
            Return True

        Catch ex As Exception
            Dim bll As ErrorDialog = New ErrorDialog("Erro ao conectar com a Instância" & vbNewLine & "Erro: " & ex.Message)
            bll.ShowMessageBox()
            cn.Close()

        End Try

    End Function

    ''' <summary>
    ''' Sets the sa password and enables the sa login in a single batch over the master connection.
    ''' Then, only when Habilitar_logon_com_senha_versao_antiga returns True, it elevates
    ''' privileges, stops the instance and starts it again, in that order, and returns True. Any
    ''' other outcome returns the default False. Exceptions are shown in a critical message box.
    ''' </summary>
    Public Function Alterar_senha_tentativaa_versao_antiga() As Boolean

        Try
            lbl_legenda.Text = "Redefinindo Logon Sa..."
            lbl_legenda.Refresh()

            Dim cn As SqlConnection = GetConnection_master()
            cn.Open()

            Dim comando As New SqlCommand
            ' The batch holds two statements, sp_password followed by ALTER LOGIN ENABLE, and
            ' ExecuteNonQuery runs both on the same connection.
            comando.CommandText = "sp_password @old = null, @new = '<SA_PASSWORD>', @loginame = 'sa' ALTER LOGIN [sa] ENABLE"
            comando.CommandType = CommandType.Text
            comando.Connection = cn
            comando.ExecuteNonQuery()


            cn.Close()
            ' The connection is closed before the stop and start below, so this method holds no
            ' open session on the instance while it restarts.
            If Habilitar_logon_com_senha_versao_antiga() Then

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
            MsgBox(ex.Message, vbCritical + vbOKOnly)
        End Try
    End Function

    Private Sub MetroTile4_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub MetroTile6_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub MetroTile8_Click(sender As Object, e As EventArgs)


    End Sub
    Private Sub MetroTile7_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub MetroTile10_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub MetroTile1_Click_1(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' POSTs a SQL text as the request body to a remote endpoint and reads the reply as a JSON
    ''' array. Any non-empty array means a backup record exists. A reply that is not OK, or that is
    ''' empty, falls through to the default False. Exceptions show an ErrorDialog and also return
    ''' False.
    ''' </summary>
    Private Function Se_ja_existe_backup() As Boolean
        Try
            ' Definir a URL e o objeto de dados a serem enviados
            Dim request As HttpWebRequest = DirectCast(WebRequest.Create("https://www.arildosistemas.com.br/CLOUD_CNPJ_LISTA/" & "00000000000000" & ".php"), HttpWebRequest)
            request.ContentType = "application/json"
            request.Method = "POST"


            ' Escrever a consulta na requisição.
            Using streamWriter As New StreamWriter(request.GetRequestStream())
                ' Both the cnpj_cliente filter and the CHAVE_DE_RESTAURACAO filter use the same
                ' text box value, after Escapar_aspas processes it.
                streamWriter.Write("SELECT * FROM Executa_backup" & " WHERE cnpj_cliente='" & Escapar_aspas(txt_nome_do_banco_de_dados.Text) & "' and CHAVE_DE_RESTAURACAO = '" & Escapar_aspas(txt_nome_do_banco_de_dados.Text) & "'")

            End Using

            ' Obter a resposta do arquivo PHP.
            Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                If response.StatusCode = HttpStatusCode.OK Then
                    ' Ler o conteúdo da resposta (se houver).
                    Using reader As New StreamReader(response.GetResponseStream())
                        Dim responseText As String = reader.ReadToEnd()

                        ' The length check skips deserialization for replies of two characters or
                        ' fewer. An empty array "[]" therefore returns the default False without
                        ' being parsed.
                        If String.IsNullOrEmpty(responseText) = False AndAlso responseText.Length > 2 Then
                            Dim jsonData As List(Of Object) = JsonConvert.DeserializeObject(Of List(Of Object))(responseText)

                            ' The loop returns on its first element, so it works purely as a
                            ' non-empty check. An array with zero items reaches Return False.
                            For Each item As Object In jsonData
                                Return True
                            Next
                            Return False
                        End If


                    End Using
                End If
            End Using
        Catch ex As Exception
            Dim Ball2 As New ErrorDialog("Erro ao verificar se já existe backup " & ex.Message)
            Ball2.ShowMessageBox()

        End Try
    End Function

End Class
