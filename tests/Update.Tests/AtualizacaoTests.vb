Imports System.IO.Compression

''' <summary>
''' A atualização: frmMain em modo de atualização baixa ARQUIVOS2021.zip da nuvem (stubs/rundata.sh o
''' monta) e INSTALAR.Executa distribui os arquivos e inicia o programa principal ou o UpdateBanco.
''' </summary>

Public Class AtualizacaoTests
    ''' <summary>
    ''' Update mode needs Servidor_sql_server.txt present (see InicioTests); the FTP account is
    ''' reset in the cloud before each test.
    ''' </summary>
    Private Sub Modo_atualizacao()
        Limpar(Servidor, Principal)
        Nuvem.Conta_ftp()
        File.WriteAllText(Servidor & "\Servidor_sql_server.txt", "PC01")
    End Sub

    <Fact>
    Public Sub Atualizacao_baixa_o_pacote_e_distribui_os_arquivos()
        Modo_atualizacao()
        ' Como o usuário: Update.exe instalado na pasta principal e iniciado de lá. A atualização termina
        ' ao iniciar o programa; sob o Mono, o Application.Exit de INSTALAR não encerra o processo.
        For Each arquivo In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory).Where(Function(f) f.EndsWith(".dll") OrElse f.Contains("Update.exe"))
            ' The filter also matches Update.exe.config, so the updater runs from Principal with
            ' its config, as an installed copy would.
            File.Copy(arquivo, Principal & "\" & Path.GetFileName(arquivo))
        Next
        Dim registro = Principal & "\started.log"
        Using atualizador = Process.Start(New ProcessStartInfo("mono", "Update.exe") With {.UseShellExecute = False, .WorkingDirectory = "/Allerel_Sistemas/Allerel_SistemasGESTOR"})
            ' Waits up to 600 × 100 ms = 60 s for the first program to log its start or for the
            ' updater to exit; a still-running updater is killed afterwards.
            For i = 1 To 600
                If File.Exists(registro) OrElse atualizador.HasExited Then Exit For
                Threading.Thread.Sleep(100)
            Next
            If Not atualizador.HasExited Then atualizador.Kill()
        End Using

        ' Every file and subfolder the package must place in Principal, including nested Pub and
        ' Relatorios entries.
        For Each arquivo In {"Biblioteca.dll", "Allerel_SistemasGESTOR.exe", "UpdateBanco.exe", "Modelo.xml", "Update.xml",
                             "Allerel_SistemasGESTOR.exe.config", "Update.exe.config", "Cupom.frx", "Manual.pdf",
                             "Pub\Logo.jpg", "Pub\Foto.jpeg", "Pub\Icone.png", "Relatorios\Vendas.rpt"}
            Assert.True(File.Exists(Principal & "\" & arquivo), arquivo)
        Next
        ' Update.xml must hold the package's content, not an older one.
        Assert.Equal("<versao>2</versao>", File.ReadAllText(Principal & "\Update.xml"))
        ' The updater's own files are kept as .gz copies in Atualizador instead of being placed in
        ' Principal.
        For Each copia In {"Update.exe.gz", "Update.xml.gz", "Update.exe.config.gz"}
            Assert.True(File.Exists(Raiz & "\Atualizador\" & copia), copia)
        Next
        ' Neither MetroFramework.dll nor Update.exe may remain in Principal, Fora.dll.gz must not
        ' land in Raiz, and the downloaded zip must be gone.
        Assert.False(File.Exists(Principal & "\MetroFramework.dll"))
        Assert.False(File.Exists(Principal & "\Update.exe"))
        Assert.False(File.Exists(Raiz & "\Fora.dll.gz"))
        Assert.False(File.Exists(Raiz & "\Atualizador\ARQUIVOS.Zip"))

        ' VerificarSeEServidor picks the expected program: UpdateBanco.exe on a server, the main
        ' program otherwise; each log line starts with the name and "|".
        Dim programa = If(New Update.INSTALAR().VerificarSeEServidor(), "UpdateBanco.exe", "Allerel_SistemasGESTOR.exe")
        Assert.StartsWith(programa & "|", File.ReadAllText(registro))
    End Sub

    <Fact>
    Public Sub Sem_usuario_de_FTP_na_nuvem_nada_e_baixado()
        Modo_atualizacao()
        ' An empty FTP user in the cloud; the finally block restores the account for later tests.
        Nuvem.Conta_ftp(usuario:="")
        Try
            Dim form As Update.frmMain = Nothing
            ' Only cloud log entries written after this length are searched.
            Dim antes = Nuvem.Registro().Length
            ' The screen stops when the progress label shows the authorization text.
            Dim tela As New Tela With {.Terminou = Function() form.lbl_progesso_cmd.Text = "Obtendo autoriação no servidor..."}
            tela.Rodar(Sub()
                           form = New Update.frmMain
                           Application.Run(form)
                       End Sub)
            ' Half a second more, so a download started late would still show in the log.
            Threading.Thread.Sleep(500)
            Assert.DoesNotContain("ARQUIVOS2021.zip", Nuvem.Registro().Substring(antes))
            Assert.False(File.Exists(Raiz & "\Atualizador\ARQUIVOS.Zip"))
        Finally
            Nuvem.Conta_ftp()
        End Try
    End Sub

    <Fact>
    Public Sub Arquivo_que_nao_descompacta_e_avisado_e_os_outros_seguem()
        Modo_atualizacao()
        ' O pacote já baixado, com um .exe.gz corrompido ao lado dos programas que a atualização inicia.
        Dim suite = File.ReadAllBytes(AppDomain.CurrentDomain.BaseDirectory & "/../../../../../stubs/SuitePrograma/bin/Release/net48/SuitePrograma.exe")
        Directory.CreateDirectory(Raiz & "\Atualizador")
        Dim comprimido As New MemoryStream
        Using gz As New GZipStream(comprimido, CompressionMode.Compress)
            gz.Write(suite, 0, suite.Length)
        End Using
        Using zip As New Ionic.Zip.ZipFile
            zip.AddEntry("Allerel_SistemasGESTOR.exe.gz", comprimido.ToArray())
            zip.AddEntry("UpdateBanco.exe.gz", comprimido.ToArray())
            ' Plain text under a .gz name, so decompressing it must fail.
            zip.AddEntry("Quebrado.exe.gz", "isto não é gzip")
            zip.Save(Raiz & "\Atualizador\ARQUIVOS.Zip")
        End Using
        ' Done once either program writes started.log.
        Dim tela As New Tela With {.Terminou = Function() File.Exists(Principal & "\started.log")}
        tela.Rodar(Sub()
                       Dim instalar As New Update.INSTALAR With {.DONWLOAD_AUTOMATICO = True}
                       ' O Application.Exit com que INSTALAR termina encerraria a thread de tela dos testes: aqui o
                       ' fechamento que ele pede é recusado e o teste fecha INSTALAR depois que o programa iniciou.
                       AddHandler instalar.FormClosing, Sub(s, e) e.Cancel = e.CloseReason = CloseReason.ApplicationExitCall
                       instalar.ShowDialog()
                   End Sub, 60)
        ' Only the broken entry produces a message, naming its path under the UPDATE folder; both
        ' valid programs are still installed, and the run ends before the limit.
        Assert.Equal({"Erro ao descompactar os Arquivos C:\Allerel_Sistemas\UPDATE\Quebrado.exe.gz"}, tela.Mensagens)
        Assert.True(File.Exists(Principal & "\UpdateBanco.exe"))
        Assert.True(File.Exists(Principal & "\Allerel_SistemasGESTOR.exe"))
        Assert.False(tela.Esgotou)
    End Sub
End Class

''' <summary>As regras em que INSTALAR.Executa se apoia.</summary>
Public Class RegrasDeInstalacaoTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so the constructor empties this folder before
    ''' every test.
    ''' </summary>
    Private ReadOnly pasta As String = Raiz & "\TESTE"

    Public Sub New()
        Limpar(pasta)
    End Sub

    <Fact>
    Public Sub InstalarSubstituindo_pula_entradas_fora_da_pasta()
        ' Two entries climb out of pasta with "../"; InstalarSubstituindo must still return True
        ' while writing only sub/dentro.gz.
        Dim pacote = Raiz & "\pacote.zip"
        Using zip As New Ionic.Zip.ZipFile
            zip.AddEntry("sub/dentro.gz", "a")
            zip.AddEntry("../fora.gz", "b")
            zip.AddEntry("../TESTE2/vizinho.gz", "c")
            zip.Save(pacote)
        End Using
        Dim instalar As New Update.INSTALAR
        Assert.True(instalar.InstalarSubstituindo(pasta, pacote))
        Assert.True(File.Exists(pasta & "\sub\dentro.gz"))
        Assert.False(File.Exists(Raiz & "\fora.gz"))
        Assert.False(Directory.Exists(Raiz & "\TESTE2"))
    End Sub

    <Fact>
    Public Sub Descompar_arquiso_gz_copia_o_conteudo_e_falha_num_arquivo_corrompido()
        ' The bytes 65, 66, 67 are "ABC" in ASCII, which the decompressed file must hold.
        Using gz As New GZipStream(File.Create(pasta & "\bom.txt.gz"), CompressionMode.Compress)
            gz.Write({65, 66, 67}, 0, 3)
        End Using
        File.WriteAllText(pasta & "\ruim.gz", "isto não é gzip")
        Dim instalar As New Update.INSTALAR
        Assert.True(instalar.Descompar_arquiso_gz(pasta & "\bom.txt.gz", pasta & "\bom.txt"))
        Assert.Equal("ABC", File.ReadAllText(pasta & "\bom.txt"))
        ' NotEqual(True) accepts either False or Nothing for the corrupt file.
        Assert.NotEqual(True, instalar.Descompar_arquiso_gz(pasta & "\ruim.gz", pasta & "\ruim.txt"))
    End Sub

    <Fact>
    Public Sub Apagar_Arquivos_dentro_da_pasta_guarda_os_nomes_protegidos()
        ' Only a.dll may go: the three protected names stay, and b.txt does not match "*.dll".
        ' Ordinal order puts the uppercase names before b.txt.
        For Each nome In {"a.dll", "Update.dll", "GenoNFeXml.dll", "NOVO_ICONE.dll", "b.txt"}
            File.WriteAllText(pasta & "\" & nome, "")
        Next
        Assert.True(New Update.INSTALAR().Apagar_Arquivos_dentro_da_pasta(pasta, "*.dll"))
        Assert.Equal({"GenoNFeXml.dll", "NOVO_ICONE.dll", "Update.dll", "b.txt"},
                     Directory.GetFiles(pasta).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
    End Sub

    <Fact>
    Public Sub DeletarConteudoDoDiretorio_esvazia_e_guarda_a_pasta()
        ' A nested folder and a read-only file must both be removed while pasta itself stays.
        Directory.CreateDirectory(pasta & "\sub\mais")
        File.WriteAllText(pasta & "\sub\mais\x.txt", "")
        File.WriteAllText(pasta & "\somente_leitura.txt", "")
        File.SetAttributes(pasta & "\somente_leitura.txt", FileAttributes.ReadOnly)
        Dim instalar As New Update.INSTALAR
        instalar.DeletarConteudoDoDiretorio(pasta)
        Assert.True(Directory.Exists(pasta))
        Assert.Empty(Directory.GetFileSystemEntries(pasta))
        ' A folder that does not exist must not throw.
        instalar.DeletarConteudoDoDiretorio(Raiz & "\NAO_EXISTE")
    End Sub
End Class
