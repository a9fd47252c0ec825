''' <summary>
''' frm_lista_backups aberto como Finalizar_detalhes_instalacao o abre (o nome do banco como CNPJ e como nome),
''' com os backups do cliente 55666777000188 que stubs/rundata.sh põe no FTP (Diretorio_de_backup) e na nuvem (Executa_backup).
''' </summary>
Public Class ListaBackupsTests
    ''' <summary>
    ''' The client whose backups are prepared on the FTP server and in the cloud.
    ''' </summary>
    Private Const Cliente As String = "55666777000188"
    ''' <summary>
    ''' DATA folder of the MSSQL15 instance, where the 2019 restores land.
    ''' </summary>
    Private Const Dados As String = "C:\Program Files\Microsoft SQL Server\MSSQL15.SQLEXPRESS\MSSQL\DATA"

    ''' <summary>Mostra o formulário; aoVer roda a cada volta depois que a lista carregou, até terminou.</summary>
    Private Function Abrir(aoVer As Action(Of Update.frm_lista_backups), terminou As Func(Of Update.frm_lista_backups, Boolean), Optional cnpj As String = Cliente) As Tela
        Limpar()
        Dim form As Update.frm_lista_backups = Nothing
        ' aoVer runs only once the grid has rows, meaning the list has loaded; Terminou checks for
        ' Nothing because the form is created inside Rodar.
        Dim tela As New Tela With {
            .AoVer = Sub(f) If f Is form AndAlso form.MetroGrid1.Rows.Count > 0 Then aoVer(form),
            .Terminou = Function() form IsNot Nothing AndAlso terminou(form)}
        tela.Rodar(Sub()
                       form = New Update.frm_lista_backups
                       ' The same value serves as CNPJ and database name.
                       form.cnpj_do_cliente = cnpj
                       form.nome_banco_de_dados = cnpj
                       form.ShowDialog()
                   End Sub, 60)
        Return tela
    End Function

    Private Shared Function Celulas(linha As DataGridViewRow) As String
        ' Joins the cells with "|" in column order; CStr turns an empty cell into "".
        Return String.Join("|", linha.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))
    End Function

    <Fact>
    Public Sub Lista_mostra_os_backups_do_cliente_e_o_ultimo_fica_atual()
        ' atual starts at -1, so a value that was never set fails the check.
        Dim linhas As String() = Nothing, atual = -1
        Abrir(Sub(f)
                  linhas = f.MetroGrid1.Rows.Cast(Of DataGridViewRow).Select(AddressOf Celulas).ToArray()
                  atual = f.MetroGrid1.CurrentRow.Index
              End Sub, Function(f) linhas IsNot Nothing)
        ' The IDs come from the cloud because they are generated there; the regex picks the
        ' numbers out of the returned text.
        Dim ids = Text.RegularExpressions.Regex.Matches(Nuvem.Executar("SELECT ID FROM Executa_backup WHERE cnpj_cliente = '" & Cliente & "' ORDER BY ID"), "\d+")
        ' Each row holds ID, CNPJ, date, CNPJ, status, file name and the time taken from the
        ' name's last characters.
        Assert.Equal({ids(0).Value & "|55666777000188|15/03/2024|55666777000188|CONCLUIDO|copia_55666777000188_20240315_1230.gz|12:30",
                      ids(1).Value & "|55666777000188|20/03/2024|55666777000188|CONCLUIDO|LojaAntiga_20240320_0915.gz|09:15"}, linhas)
        ' The last of the two rows (index 1) is the current one.
        Assert.Equal(1, atual)
    End Sub

    ''' <summary>Marca a versão (2019 ou 2014 forçado para x86), escolhe a linha e clica "Restaurar dados agora";
    ''' espera o formulário se fechar sozinho ao terminar e lê os rótulos da última volta do Timer1.</summary>
    Private Function Restaurar(linha As Integer, Optional x86 As Boolean = False) As (Tela As Tela, Rotulos As String)
        ' liberadoDurante becomes False only if Button1 is disabled right after the click.
        Dim form As Update.frm_lista_backups = Nothing, liberadoDurante = True
        Dim tela = Abrir(Sub(f)
                             ' aoVer runs on every loop; this guard starts the restore only once.
                             If form IsNot Nothing Then Return
                             form = f
                             If x86 Then f.RadioButton1.Checked = True Else f.RadioButton2.Checked = True
                             f.ckb_Formar_para_2014_x86.Checked = x86
                             ' Making a cell of the row current selects the backup to restore.
                             f.MetroGrid1.CurrentCell = f.MetroGrid1.Rows(linha).Cells(1)
                             f.Button1.PerformClick()
                             liberadoDurante = f.Button1.Enabled
                         End Sub,
                         Function(f) False)
        Assert.True(form.Operacao_concluida1 AndAlso Not tela.Esgotou, String.Join(" / ", tela.Mensagens))
        Assert.Equal({"Você deseja mesmo restaurar agora  ?"}, tela.Mensagens)
        ' Enquanto a restauração roda, o botão não começa outra.
        Assert.False(liberadoDurante)
        ' One more tick of Timer1, run directly through reflection after the form closed, leaves
        ' the labels with their final values.
        GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.Timer1, {EventArgs.Empty})
        Assert.Equal("Restaurado com Sucesso!...", form.lbl_legenda_mostrar.Text)
        Return (tela, String.Join("|", {form.Label7, form.lbl_logicalnamemdf, form.lbl_logicalnamelog, form.Label10, form.Label9}.Select(Function(l) l.Text)))
    End Function

    <Fact>
    Public Sub Restaura_com_2019_na_primeira_tentativa_e_pelos_nomes_logicos_do_backup()
        ' The database and the downloaded gz are removed, so the download and the restore both
        ' happen again.
        Executar_no_banco("master", "DROP DATABASE [_" & Cliente & "]")
        File.Delete(Dados & "\copia_55666777000188_20240315_1230.gz")
        ' Nomes lógicos _<nome> e _<nome>_log: a primeira tentativa, sem ler o FILELISTONLY.
        Assert.Equal("INFORMAÇÕES BACKUP FILE||||", Restaurar(0).Rotulos)
        Assert.Equal("primeira", Consultar("_" & Cliente, "SELECT Copia FROM Origem"))
        Assert.True(File.Exists(Dados & "\_" & Cliente & ".mdf"))
        ' The downloaded gz must match the FTP file byte for byte.
        Assert.Equal(File.ReadAllBytes(PastaFtp & "/Diretorio_de_backup/" & Cliente & "/copia_55666777000188_20240315_1230.gz"),
                     File.ReadAllBytes(Dados & "\copia_55666777000188_20240315_1230.gz"))
        ' Outros nomes: os que RESTORE FILELISTONLY lê aparecem nos rótulos.
        Assert.Equal("INFORMAÇÕES BACKUP FILE|LojaAntiga_Dados|LojaAntiga_Log|" & Dados & "\LojaAntiga_Dados.mdf|" & Dados & "\LojaAntiga_Log.ldf", Restaurar(1).Rotulos)
        Assert.Equal("antiga", Consultar("_" & Cliente, "SELECT Copia FROM Origem"))
    End Sub

    <Fact>
    Public Sub Forcar_2014_x86_baixa_e_descompacta_na_pasta_DATA_do_2014()
        Const dados2014 = "C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\DATA"
        Executar_no_banco("master", "DROP DATABASE [_" & Cliente & "]")
        ' Removing the 2014 copy shows the x86 path downloads into that DATA folder.
        File.Delete(dados2014 & "\copia_55666777000188_20240315_1230.gz")
        Restaurar(0, x86:=True)
        Assert.Equal("primeira", Consultar("_" & Cliente, "SELECT Copia FROM Origem"))
        Assert.True(File.Exists(dados2014 & "\_" & Cliente & ".mdf"))
    End Sub

    <Fact>
    Public Sub Sem_versao_escolhida_pede_a_versao_e_nao_comeca()
        Limpar()
        ' Restori.bak gets known content; it must stay unchanged, proving no download or restore
        ' began.
        File.WriteAllText(Dados & "\Restori.bak", "anterior")
        Dim estado As String = Nothing
        Dim tela = Abrir(Sub(f)
                             If estado IsNot Nothing Then Return
                             f.Button1.PerformClick()
                             ' Captures Button1, Timer1 and the legend right after the refused
                             ' click.
                             estado = $"{f.Button1.Enabled} {f.Timer1.Enabled} {f.lbl_legenda_mostrar.Visible}"
                         End Sub, Function(f) estado IsNot Nothing)
        Dim restori = File.ReadAllText(Dados & "\Restori.bak")
        File.Delete(Dados & "\Restori.bak")
        Assert.Equal({"Selecione a Versão do Banco de Dados"}, tela.Mensagens)
        Assert.Equal("True False False", estado)
        Assert.Equal("anterior", restori)
    End Sub

    <Fact>
    Public Sub Horario_sai_dos_sete_ultimos_caracteres_do_nome()
        ' "0001.gz" is exactly seven characters, giving 00:01; "Loja_2024_12_31_2359.gz" ends in
        ' "2359.gz", giving 23:59.
        Const outro = "55666777000269"
        Nuvem.Executar("DELETE FROM Executa_backup WHERE cnpj_cliente = '" & outro & "'; INSERT INTO Executa_backup (cnpj_cliente, data_backup, nome_backup, CHAVE_DE_RESTAURACAO, situacao) VALUES " &
                       "('" & outro & "', '2024-01-02', '0001.gz', '" & outro & "', 'OK'), ('" & outro & "', '2024-12-31', 'Loja_2024_12_31_2359.gz', '" & outro & "', 'OK')")
        Try
            Dim horarios As String() = Nothing
            Abrir(Sub(f) horarios = f.MetroGrid1.Rows.Cast(Of DataGridViewRow).Select(Function(l) CStr(l.Cells("Horario").Value)).ToArray(),
                  Function(f) horarios IsNot Nothing, outro)
            Assert.Equal({"00:01", "23:59"}, horarios)
        Finally
            ' The extra client's rows are deleted even when an assertion fails.
            Nuvem.Executar("DELETE FROM Executa_backup WHERE cnpj_cliente = '" & outro & "'")
        End Try
    End Sub

    ''' <summary>Roda passos com um formulário que não é mostrado, na thread de tela (os erros abrem caixas).</summary>
    Private Function ComFormulario(passos As Func(Of Update.frm_lista_backups, Object())) As (Tela As Tela, Resultados As Object())
        ' The form is never shown, and Using disposes it once the steps return.
        Limpar(Servidor & "\_" & Cliente)
        Dim resultados As Object() = Nothing
        Dim tela As New Tela
        tela.Rodar(Sub()
                       Using form As New Update.frm_lista_backups With {.nome_banco_de_dados = Cliente}
                           resultados = passos(form)
                       End Using
                   End Sub, 60)
        Return (tela, resultados)
    End Function

    <Fact>
    Public Sub Tentativas_nomes_arroba_banco_na_segunda_e_erro_so_depois_da_terceira()
        Executar_no_banco("master", "DROP DATABASE [_" & Cliente & "]")
        Dim visto = ComFormulario(Function(f)
                                      f.CheckBox2.Checked = True ' usa o Restori.bak da pasta DATA
                                      f.RadioButton2.Checked = True
                                      File.Copy(PastaFtp & "/GESOR_Updates/@banco.bak", Dados & "\Restori.bak", True)
                                      ' The model backup carries the @banco logical names, so the
                                      ' first attempt fails and the second, by those names,
                                      ' succeeds.
                                      Dim segunda = f.Restaurando_banco_de_dados("")
                                      Dim local = Consultar("_" & Cliente, "SELECT Origem FROM Modelo")
                                      File.WriteAllText(Dados & "\Restori.bak", "não é um backup")
                                      ' A file that is not a backup fails every attempt, so a
                                      ' single error appears after the third.
                                      Dim terceira = f.Restaurando_banco_de_dados("")
                                      File.Delete(Dados & "\Restori.bak")
                                      Return {segunda, local, terceira}
                                  End Function)
        ' Tentativa_outro_modo move @banco e @banco_log para os nomes sem extensão.
        Assert.Equal({True, "local", False}, visto.Resultados)
        ' The second attempt leaves the data file without an extension.
        Assert.True(File.Exists(Dados & "\_" & Cliente))
        Assert.StartsWith("Erro: Erro ao gravar conexão do banco de dados ", visto.Tela.Mensagens.Single())
        Assert.Contains("media family", visto.Tela.Mensagens.Single())
    End Sub

    <Fact>
    Public Sub Descompactar_arquivos_descomprime_o_gz_e_mostra_o_erro_de_outro_arquivo()
        ' 10000 bytes cycling through 0 to 250, so a partial or misordered copy would differ.
        Dim dados = Enumerable.Range(0, 10000).Select(Function(i) CByte(i Mod 251)).ToArray()
        Dim visto = ComFormulario(Function(f)
                                      Using gz As New IO.Compression.GZipStream(File.Create(Servidor & "\copia.gz"), IO.Compression.CompressionMode.Compress)
                                          gz.Write(dados, 0, dados.Length)
                                      End Using
                                      File.WriteAllText(Servidor & "\texto.gz", "não é gzip")
                                      Return {f.Descompactar_arquivos(Servidor & "\copia.gz", Servidor & "\Restori.bak"),
                                              f.Descompactar_arquivos(Servidor & "\texto.gz", Servidor & "\outro.bak")}
                                  End Function)
        ' Success returns True; the failure returns Nothing after showing its message.
        Assert.Equal({True, Nothing}, visto.Resultados)
        Assert.Equal(dados, File.ReadAllBytes(Servidor & "\Restori.bak"))
        Assert.StartsWith("Erro ao tentar descompactar o arquivo", visto.Tela.Mensagens.Single())
    End Sub

    <Fact>
    Public Sub Apagar_Arquivos_dentro_da_pasta_apaga_bak_gz_e_xml_do_nome_e_falha_sem_a_pasta()
        Dim visto = ComFormulario(Function(f)
                                      ' The .bak, .gz and .xml files go, while copia.bak.txt, the
                                      ' other .txt files and the file inside the subfolder stay.
                                      For Each nome In {"Restori.bak", "copia.gz", "nota.xml", "copia.bak.txt", "Servidor_sql_server.txt", "leia.txt", "_" & Cliente & "\dentro.bak"}
                                          File.WriteAllText(Servidor & "\" & nome, nome)
                                      Next
                                      ' The missing folder returns False without showing a
                                      ' message, as the empty Mensagens confirms.
                                      Return {f.Apagar_Arquivos_dentro_da_pasta(Servidor & "\", "*.*"), f.Apagar_Arquivos_dentro_da_pasta(Raiz & "\nao_existe\", "*.*")}
                                  End Function)
        Assert.Equal({True, False}, visto.Resultados)
        ' Ordinal order puts "Servidor_sql_server.txt" before "leia.txt".
        Assert.Equal({"Servidor_sql_server.txt", "leia.txt"}, Directory.GetFiles(Servidor).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n, StringComparer.Ordinal))
        Assert.True(File.Exists(Servidor & "\_" & Cliente & "\dentro.bak"))
        Assert.Empty(visto.Tela.Mensagens)
    End Sub
End Class
