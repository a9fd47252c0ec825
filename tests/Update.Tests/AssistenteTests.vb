''' <summary>
''' O assistente FinalizarInstalacao, aberto com ShowDialog como INSTALAR o abre, com os backups da
''' instalação na pasta principal e o stand-in dos programas da suíte como UpdateBanco.exe e Update.exe.
''' </summary>
Public Class AssistenteTests
    ''' <summary>
    ''' Host name of the machine running the tests; the tests expect it as the server name written
    ''' to Servidor_sql_server.txt and stored in the cloud connection row.
    ''' </summary>
    Private Shared ReadOnly Maquina As String = Net.Dns.GetHostName()

    ''' <summary>
    ''' Gives each test a known start: it empties Principal and Servidor and copies both backups
    ''' from the FTP folder into Principal. It places the suite program there under the two names
    ''' that started.log reports. It also removes the cloud rows, the underscore-prefixed database,
    ''' the Conec_sql row and the desktop shortcuts left by an earlier run for nome, so the
    ''' assertions see only this run's effects.
    ''' </summary>
    Private Sub Preparar(nome As String)
        Limpar(Principal, Servidor)
        For Each bak In {"@banco.bak", "@bd_conexoes.bak"}
            File.Copy(PastaFtp & "/GESOR_Updates/" & bak, Principal & "\" & bak)
        Next
        ' Climbs five folders from the test output to the repository root to reach the built suite
        ' program; the same build is copied under both names, and each copy records its own file
        ' name.
        Dim suite = Path.GetFullPath(AppDomain.CurrentDomain.BaseDirectory & "/../../../../../stubs/SuitePrograma/bin/Release/net48/SuitePrograma.exe")
        File.Copy(suite, Principal & "\UpdateBanco.exe")
        File.Copy(suite, Principal & "\Update.exe")
        ' Without the cloud rows for nome, the terminal test's first run finds no registered
        ' server and the server test's registration is a fresh insert.
        Nuvem.Executar("DELETE FROM Conexoes_clientes_tb_Conect WHERE Nome_banco_de_dados = '" & nome & "'")
        Nuvem.Executar("DELETE FROM Executa_backup WHERE cnpj_cliente = '" & nome & "'")
        ' The wizard's databases carry a leading underscore, as the later queries on "_" & nome
        ' show.
        Executar_no_banco("master", "DROP DATABASE [_" & nome & "]")
        Executar_no_banco("Conec_sql", "DELETE FROM TB_CN WHERE CNPJ = @p0", nome)
        ' Deleting the shortcuts first means the server test's reads of them prove this run wrote
        ' them.
        For Each atalho In {"Allerel Sistemas GESTOR.lnk", "Cupom Fiscal.lnk"}
            File.Delete("C:\Users\" & Environment.UserName & "\Desktop\" & atalho)
        Next
    End Sub

    ''' <summary>Clica num Label como o usuário (Label não tem PerformClick).</summary>
    Private Shared Sub Clicar(controle As Control)
        ' Reflection reaches the protected Control.OnClick, which raises the Click handlers a real
        ' click would; EventArgs.Empty is its single argument.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(controle, {EventArgs.Empty})
    End Sub

    ''' <summary>Abre o assistente e roda os passos no Shown; devolve a tela com as mensagens.</summary>
    Friend Shared Function Assistente(passos As Action(Of Update.FinalizarInstalacao), Optional aoVer As Action(Of Form) = Nothing) As Tela
        ' The form is built and shown modally inside tela.Rodar, which gets 60 as its limit.
        ' passos runs from Shown through BeginInvoke, so the steps start only after the dialog is
        ' on screen and its message loop is running. The form is then closed so ShowDialog, and
        ' with it Rodar, can return.
        Dim tela As New Tela
        If aoVer IsNot Nothing Then tela.AoVer = aoVer
        tela.Rodar(Sub()
                       Dim form As New Update.FinalizarInstalacao
                       ' BeginInvoke queues the steps on the form's message loop, so the Shown
                       ' handler returns before any step opens further dialogs.
                       AddHandler form.Shown, Sub() form.BeginInvoke(Sub()
                                                                         passos(form)
                                                                         ' Close ends ShowDialog; the IsDisposed check skips
                                                                         ' it when the steps already disposed the form.
                                                                         If Not form.IsDisposed Then form.Close()
                                                                     End Sub)
                       form.ShowDialog()
                   End Sub, 60)
        Return tela
    End Function

    <Fact>
    Public Sub Servidor_cria_os_bancos_e_finaliza()
        Const nome = "lojaservidor"
        Preparar(nome)
        ' Adds a backup row for this client in the cloud; the test later checks that the backup
        ' list form opened while finishing.
        Nuvem.Executar("INSERT INTO Executa_backup (cnpj_cliente, data_backup, nome_backup, CHAVE_DE_RESTAURACAO, situacao) VALUES ('" & nome & "', '2026-12-01', '" & nome & "_1230.gz', '" & nome & "', 'OK')")
        ' paginas gets one flag per page check, lista turns True when the backup list appears, and
        ' linhas keeps TB_CN's row count taken just before finishing.
        Dim paginas As New List(Of Boolean), lista = False, linhas = 0
        Dim tela = Assistente(
            Sub(f)
                f.MetroButton2.PerformClick()
                f.txt_nome_fantasia.Text = "Loja Servidor"
                f.tx_cnpj_do_cliente.Text = "11222333000181"
                f.txt_nome_do_banco_de_dados.Text = nome
                f.Button4.PerformClick()
                ' A page counts as shown when its panel has MetroPanel5's width and sits at child
                ' index 0, the front of the z-order.
                paginas.Add(f.MetroPanel2.Width = f.MetroPanel5.Width AndAlso f.Controls.GetChildIndex(f.MetroPanel2) = 0)
                f.Button1.PerformClick()
                ' Button1 goes back a page, so MetroPanel5 must be in front again.
                paginas.Add(f.Controls.GetChildIndex(f.MetroPanel5) = 0)
                f.Button4.PerformClick()
                f.btn_marcar_sqlserver_2019.PerformClick()
                f.Button2.PerformClick()
                paginas.Add(f.MetroPanel3.Width = f.MetroPanel5.Width AndAlso f.Controls.GetChildIndex(f.MetroPanel3) = 0)
                Clicar(f.Label6)
                ' O login que falhou antes do restore deixa o pool em espera por alguns segundos, como um usuário esperaria.
                SqlClient.SqlConnection.ClearAllPools()
                ' The second click on Label6 must report that _lojaservidor already exists, the
                ' message asserted after the wizard closes.
                Clicar(f.Label6)
                Clicar(f.Label7)
                ' Counted just before finishing, so the new client's ID is expected to be this
                ' count plus one.
                linhas = CInt(Consultar("Conec_sql", "SELECT count(*) FROM TB_CN"))
                f.btn_concluir_instalacao.PerformClick()
            End Sub,
            Sub(f)
                ' Closing the list at once lets finishing carry on; the flag records that it
                ' appeared.
                If TypeOf f Is Update.frm_lista_backups Then lista = True : f.Close()
            End Sub)

        Assert.Equal({True, True, True}, paginas)
        Assert.Contains("O Banco de dados { _" & nome & " } já existe!", tela.Mensagens)
        Assert.Equal("local", Consultar("_" & nome, "SELECT Origem FROM Modelo"))
        Assert.Equal("Loja Servidor", Consultar("Conec_sql", "SELECT EMPRESA FROM TB_CN WHERE CNPJ = '" & nome & "'"))
        Assert.Equal(linhas + 1, Consultar("Conec_sql", "SELECT ID FROM TB_CN WHERE CNPJ = '" & nome & "'"))
        ' The file must start with the database name, the host name and MDE=1; TrimStart drops a
        ' UTF-8 byte order mark if the writer added one.
        Assert.StartsWith(nome & vbNewLine & Maquina & vbCrLf & "MDE=1", File.ReadAllText(Servidor & "\Servidor_sql_server.txt").TrimStart(ChrW(&HFEFF)))
        Assert.Contains("""SERVIDOR"":""" & Maquina & """", Nuvem.Executar("SELECT * FROM Conexoes_clientes_tb_Conect WHERE Nome_banco_de_dados = '" & nome & "'"))
        Assert.True(lista)
        Dim area = "C:\Users\" & Environment.UserName & "\Desktop\"
        Assert.Contains("Allerel_SistemasGESTOR.exe", File.ReadAllText(area & "Allerel Sistemas GESTOR.lnk"))
        Assert.Contains("Allerel_SistemasGESTOR_NFCE.exe", File.ReadAllText(area & "Cupom Fiscal.lnk"))
        Assert.Contains("Instalação Finalizada com sucesso!", tela.Mensagens)
        Dim iniciados As String() = {}
        ' Polls for up to 50 × 100 ms = 5 s, since the two started programs append their lines to
        ' started.log on their own.
        For i = 1 To 50
            If File.Exists(Principal & "\started.log") Then iniciados = File.ReadAllLines(Principal & "\started.log")
            If iniciados.Length = 2 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' Sorting the names makes the order in which the two processes wrote irrelevant.
        Assert.Equal({"Update.exe", "UpdateBanco.exe"}, iniciados.Select(Function(l) l.Split("|"c)(0)).OrderBy(Function(l) l))
    End Sub

    <Fact>
    Public Sub Terminal_conecta_ao_servidor_registrado_na_nuvem()
        Const nome = "lojaterminal"
        Preparar(nome)
        ' The database already exists, so connecting depends only on finding the server registered
        ' in the cloud.
        Executar_no_banco("master", "CREATE DATABASE [_" & nome & "]")
        Dim legenda = ""
        ' conectar runs the same terminal steps twice, before and after the server is registered;
        ' legenda holds the label text from the latest run.
        Dim conectar = Sub() Assistente(Sub(f)
                                            f.MetroButton4.PerformClick()
                                            f.txt_nome_do_banco_de_dados.Text = nome
                                            f.Button3.PerformClick()
                                            legenda = f.lbl_legenda_mostrar.Text
                                        End Sub)
        conectar()
        Assert.Equal("Servidor ainda não configurado(!), Configure o Servidor Antes", legenda)
        ' With no server found, no configuration file may be written.
        Assert.False(File.Exists(Servidor & "\Servidor_sql_server.txt"))

        ' Registers this machine as the server for nome, so the second run finds it and writes
        ' MDE=0 for a terminal.
        Nuvem.Executar("INSERT INTO Conexoes_clientes_tb_Conect (Nome_banco_de_dados, ID, EMPRESA, CNPJ, SERVIDOR, XML) VALUES ('" & nome & "', 1, 'Loja Terminal', '" & nome & "', '" & Maquina & "', 'C:&Allerel_Sistemas&')")
        conectar()
        Assert.Equal("Sevidor Localizado! {{ Sucesso! }}...", legenda)
        Assert.StartsWith(nome & vbNewLine & Maquina & vbCrLf & "MDE=0", File.ReadAllText(Servidor & "\Servidor_sql_server.txt").TrimStart(ChrW(&HFEFF)))
    End Sub

    <Fact>
    Public Sub Criar_banco_sem_nome_pede_o_nome_e_nao_restaura()
        ' An empty name: Preparar clears the "_" database, and Label6 must only ask for the CNPJ.
        Preparar("")
        Dim tela = Assistente(Sub(f) Clicar(f.Label6))
        Assert.Equal({"Informe o cnpj da empresa"}, tela.Mensagens)
        ' The query against "_" must fail, showing the click did not restore a database.
        Assert.Throws(Of SqlClient.SqlException)(Function() Consultar("_", "SELECT 1"))
    End Sub
End Class

''' <summary>As regras em que os passos do assistente se apoiam.</summary>
Public Class RegrasDoAssistenteTests
    <Fact>
    Public Sub A_versao_marcada_escolhe_a_pasta_DATA_do_restore()
        Limpar(Principal)
        File.Copy(PastaFtp & "/GESOR_Updates/@banco.bak", Principal & "\@banco.bak")
        ' {0} becomes the instance folder of the marked version: MSSQL16 for the 2022 button,
        ' MSSQL12 for 2014.
        Const dados = "C:\Program Files\Microsoft SQL Server\{0}.SQLEXPRESS\MSSQL\DATA\_versoes.mdf"
        Dim criados As New List(Of Boolean)
        AssistenteTests.Assistente(Sub(f)
                                       f.txt_nome_do_banco_de_dados.Text = "versoes"
                                       For Each marca In {f.btn_marcar_sqlserver_2022, f.btn_marcar_sqlserver_2014}
                                           ' Dropping _versoes before each pass means the .mdf
                                           ' found afterwards was created by that pass.
                                           Executar_no_banco("master", "DROP DATABASE [_versoes]")
                                           marca.PerformClick()
                                           ' Called directly, the restore must place the files in
                                           ' the DATA folder of the version just marked.
                                           f.criar_database_modo_padrao()
                                           criados.Add(File.Exists(String.Format(dados, If(marca Is f.btn_marcar_sqlserver_2022, "MSSQL16", "MSSQL12"))))
                                       Next
                                   End Sub)
        Assert.Equal({True, True}, criados)
    End Sub

    <Fact>
    Public Sub Os_arquivos_de_configuracao_do_servidor_do_terminal_e_da_vpn()
        Limpar(Servidor)
        Dim conteudos As New List(Of String)
        AssistenteTests.Assistente(Sub(f)
                                       ' All three writers rewrite the same file, so its content
                                       ' is read after each call.
                                       f.Definir_config_arq_txt_servidor("loja" & vbNewLine & "PC01", "Servidor_sql_server")
                                       conteudos.Add(File.ReadAllText(Servidor & "\Servidor_sql_server.txt"))
                                       f.Definir_config_arq_txt_terminal("loja" & vbNewLine & "PC01", "Servidor_sql_server")
                                       conteudos.Add(File.ReadAllText(Servidor & "\Servidor_sql_server.txt"))
                                       f.Definir_config_arq_txt_terminal_via_acesso_vpn("loja" & vbNewLine & "PC01", "Servidor_sql_server")
                                       conteudos.Add(File.ReadAllText(Servidor & "\Servidor_sql_server.txt"))
                                   End Sub)
        ' Shared text: MDE=1 for the server, 0 for both terminal writers; the VPN writer adds one
        ' more line.
        Dim comum = "loja" & vbNewLine & "PC01" & vbCrLf & "MDE={0}" & vbCrLf & "PORTA DA BALANCA = COM1" & vbCrLf & "EXECUTA BACKUP = SIM"
        Assert.Equal({String.Format(comum, 1), String.Format(comum, 0), String.Format(comum, 0) & vbCrLf & "ACESSO VIA VPN TUNNEL = SIM"},
                     conteudos.Select(Function(c) c.TrimStart(ChrW(&HFEFF))))
    End Sub

    <Fact>
    Public Sub Os_radios_mostram_o_botao_as_marcas_e_as_configuracoes_do_papel()
        Limpar()
        Dim terminal, servidor As (Conectar As Boolean, Avancar As Boolean, Fantasia As Boolean, Marca As Boolean, Linhas As Integer, Aviso As Boolean)
        AssistenteTests.Assistente(Sub(f)
                                       ' Snapshots six control states after each radio change: the
                                       ' two buttons, the trade-name box, the marked image, the
                                       ' grid's row count and the legend.
                                       Dim ver = Function() (f.Button3.Visible, f.Button4.Visible, f.txt_nome_fantasia.Enabled,
                                                             f.MetroButton2.BackgroundImage Is f.pic_marcado.BackgroundImage, f.DataGridView1.Rows.Count, f.lbl_legenda_mostrar.Visible)
                                       f.rd_terminal.Checked = True
                                       terminal = ver()
                                       f.rd_servidor.Checked = True
                                       servidor = ver()
                                   End Sub)
        ' The terminal shows only Button3 with one grid row; the server shows Button4, enables the
        ' trade name, marks MetroButton2 and lists six rows.
        Assert.Equal((True, False, False, False, 1, False), terminal)
        Assert.Equal((False, True, True, True, 6, False), servidor)
    End Sub
End Class
