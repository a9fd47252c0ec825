''' <summary>
''' O início: frmMain escolhe o modo pela pasta SGV_Servidor e apaga o pacote de atualização que sobrou.
''' </summary>

Public Class InicioTests
    ''' <summary>Mostra frmMain como o programa e devolve Label5, Timer2 ligado e "Configurar" visível.</summary>
    Private Function Abrir() As (Modo As String, Timer2 As Boolean, Configurar As Boolean)
        ' The values are captured in Shown, and Timer2 is stopped there so update mode does not go
        ' on downloading; Terminou returns True, so the screen ends right away.
        Dim visto As (String, Boolean, Boolean)
        Dim tela As New Tela With {.Terminou = Function() True}
        tela.Rodar(Sub()
                       Dim form As New Update.frmMain
                       AddHandler form.Shown, Sub()
                                                  visto = (form.Label5.Text, form.Timer2.Enabled, form.btn_inciar_instalar.Visible)
                                                  form.Timer2.Stop()
                                              End Sub
                       Application.Run(form)
                   End Sub)
        Return visto
    End Function

    <Fact>
    Public Sub Modo_escolhido_pela_pasta_SGV_Servidor()
        ' With no folders at all, frmMain opens in install mode with Timer2 off.
        Limpar()
        Dim visto = Abrir()
        Assert.Equal("=) Instalação do Sistema", visto.Modo)
        Assert.False(visto.Timer2)

        Limpar(Servidor, Raiz & "\Atualizador")
        File.WriteAllText(Servidor & "\Servidor_sql_server.txt", "PC01")
        ' The configuration file together with md_config.txt selects configuration mode.
        File.WriteAllText(Servidor & "\md_config.txt", "")
        visto = Abrir()
        Assert.Equal("Configuração", visto.Modo)
        Assert.True(visto.Configurar)
        Assert.False(visto.Timer2)

        File.Delete(Servidor & "\md_config.txt")
        ' A leftover package without md_config.txt: update mode, Timer2 on, and the zip deleted at
        ' start.
        File.WriteAllText(Raiz & "\Atualizador\ARQUIVOS.Zip", "sobra")
        visto = Abrir()
        Assert.Equal("Atualização", visto.Modo)
        Assert.False(visto.Configurar)
        Assert.True(visto.Timer2)
        Assert.False(File.Exists(Raiz & "\Atualizador\ARQUIVOS.Zip"))
    End Sub
End Class
