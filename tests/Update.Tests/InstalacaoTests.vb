''' <summary>
''' A instalação nova: "Configurar" baixa por FTP os backups que a nuvem indica e abre, por INSTALAR,
''' o assistente FinalizarInstalacao.
''' </summary>
Public Class InstalacaoTests
    ''' <summary>Com a conta de FTP e a senha dadas na nuvem, mostra frmMain sem SGV_Servidor, clica "Configurar" e espera o assistente abrir.</summary>
    Private Function Configurar(Optional remoto As Boolean = False, Optional esperarAssistente As Boolean = True, Optional senha As String = "FTP_PASSWORD") As (Tela As Tela, Assistente As Boolean)
        Nuvem.Conta_ftp(senha:=senha)
        Limpar()
        If Directory.Exists("C:\INSTALAR") Then Directory.Delete("C:\INSTALAR", True)
        Dim form As Update.frmMain = Nothing
        Dim clicou = False, assistente = False, cliqueTerminou = False
        ' Fecha só depois que o clique volta: fechar frmMain de dentro das caixas que o clique abre
        ' não encerra o Application.Run no Mono.
        Dim tela As New Tela With {
            .AoVer = Sub(f)
                         ' O assistente conta quando abre na thread da tela, como os outros formulários.
                         If TypeOf f Is Update.FinalizarInstalacao Then assistente = Not f.InvokeRequired
                         If f Is form AndAlso Not clicou Then
                             clicou = True
                             If remoto Then form.MetroButton10.PerformClick()
                             form.btn_inciar_instalar.PerformClick()
                             cliqueTerminou = True
                         End If
                     End Sub,
            .Terminou = Function() cliqueTerminou AndAlso (assistente OrElse Not esperarAssistente)}
        tela.Rodar(Sub()
                       form = New Update.frmMain
                       Application.Run(form)
                   End Sub, 30)
        Return (tela, assistente)
    End Function

    <Fact>
    Public Sub Configurar_baixa_os_backups_e_abre_o_assistente()
        Dim visto = Configurar()
        Assert.True(visto.Assistente, String.Join(" / ", visto.Tela.Mensagens))
        ' Os dois backups baixados um depois do outro abrem INSTALAR uma só vez, sem erro.
        Assert.Empty(visto.Tela.Mensagens)
        Assert.True(File.Exists(Principal & "\@bd_conexoes.bak"))
        Assert.True(File.Exists(Principal & "\@banco.bak"))
        For Each pasta In {Raiz & "\Atualizador", Servidor, "C:\INSTALAR"}
            Assert.True(Directory.Exists(pasta), pasta)
        Next
    End Sub

    <Fact>
    Public Sub Modo_Remoto_baixa_o_banco_modelo_remoto()
        Assert.True(Configurar(remoto:=True).Assistente)
        Assert.Equal(File.ReadAllBytes(PastaFtp & "/GESOR_Updates/@banco_remoto.bak"), File.ReadAllBytes(Principal & "\@banco.bak"))
    End Sub

    <Fact>
    Public Sub Senha_de_FTP_errada_mostra_o_erro_e_nao_abre_o_assistente()
        Try
            Dim visto = Configurar(esperarAssistente:=False, senha:="errada")
            Assert.False(visto.Assistente)
            Assert.StartsWith("Erro ao tentar baixar", visto.Tela.Mensagens.First())
            Assert.False(File.Exists(Principal & "\@bd_conexoes.bak"))
            Assert.False(File.Exists(Principal & "\@banco.bak"))
        Finally
            Nuvem.Conta_ftp()
        End Try
    End Sub
End Class

''' <summary>
''' Fechar o assistente restaura Conec_sql de @bd_conexoes.bak na instância .\SQLEXPRESS e pergunta antes de fechar.
''' </summary>
Public Class FechamentoDoAssistenteTests
    <Fact>
    Public Sub Fechar_restaura_Conec_sql_e_pergunta()
        Limpar(Principal)
        File.Copy(PastaFtp & "/GESOR_Updates/@bd_conexoes.bak", Principal & "\@bd_conexoes.bak")
        Dim form As Update.FinalizarInstalacao = Nothing
        Dim tela As New Tela
        tela.Rodar(Sub()
                       form = New Update.FinalizarInstalacao
                       AddHandler form.Shown, Sub() form.btn_fehcar.PerformClick()
                       form.ShowDialog()
                   End Sub, 30)
        Assert.Equal({"SUCESSO!" & vbCrLf & "Banco de dados Implantado com Sucesso!" & vbCrLf & vbCrLf,
                      "Você deseja continuar mesmo sair do Instalador ?"}, tela.Mensagens)
        Assert.False(form.Visible)
        Assert.Equal("Loja Modelo", Consultar("Conec_sql", "SELECT EMPRESA FROM TB_CN WHERE ID = 1"))
    End Sub

    <Fact>
    Public Sub Sem_o_backup_a_restauracao_mostra_o_erro()
        Limpar(Principal)
        Dim resultado As Object = True
        Dim tela As New Tela
        tela.Rodar(Sub() resultado = New Update.FinalizarInstalacao().criar_database_db_conexoes(), 30)
        Assert.Null(resultado)
        Assert.StartsWith("Erro: Erro ao gravar conexão do banco de dados ", tela.Mensagens.Single())
        Assert.Contains("Cannot open backup device", tela.Mensagens.Single())
    End Sub
End Class
