Imports System.IO
Imports System.Management
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Text
Imports Newtonsoft.Json

Partial Public Class FinalizarInstalacao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the server-role configuration file: the caller's DADOS lines come first, followed by
    ''' fixed settings with MDE=1. Returns True once the file is written and False after a failure,
    ''' which is shown in an ErrorDialog instead of being thrown. An existing file with the same
    ''' name is deleted and the routine restarts at the label, so the new file replaces the old one
    ''' instead of being appended to.
    ''' </summary>
    Public Function Definir_config_arq_txt_servidor(DADOS As String, NOME_ARQ As String) As Boolean
        Try
' Jump target for the retry after an existing file is deleted; the path and content are rebuilt
' from scratch on the second pass.
Seja_CODIGO_UNICOS:
            'Criando a variavel do programa
            Dim strPathArquivoTxt As String = ""

            ' The tested string always contains the folder prefix, so it is never empty and the
            ' path is always assigned. NOME_ARQ only supplies the file name: "Servidor_sql_server"
            ' gives Servidor_sql_server.txt in that folder.
            If String.IsNullOrEmpty("C:\Allerel_Sistemas\SGV_Servidor\" & NOME_ARQ & ".txt") = False Then
                strPathArquivoTxt = "C:\Allerel_Sistemas\SGV_Servidor\" & NOME_ARQ & ".txt"
            End If

            Dim dados_do_TXT As String = ""
            'Variavel que ira aramzenar o conteudo que sera escrito no arquivo TXT
            Dim strConteudoTxt As String = ""

            strConteudoTxt = ""
            ' Each setting is prefixed with CRLF, so the string starts with a line break that the
            ' Trim below removes. The result is three lines: MDE=1, PORTA DA BALANCA = COM1 and
            ' EXECUTA BACKUP = SIM.
            strConteudoTxt += vbCrLf + "MDE=1"
            strConteudoTxt += vbCrLf + "PORTA DA BALANCA = COM1"
            strConteudoTxt += vbCrLf + "EXECUTA BACKUP = SIM"
            'Tratamento para evitar que tenha espaços no comeco ou final da string. 
            strConteudoTxt = strConteudoTxt.Trim()
            strConteudoTxt = strConteudoTxt.TrimEnd()
            strConteudoTxt = strConteudoTxt.TrimStart()

            ' DADOS goes before the settings, separated by one CRLF. For DADOS "LOJA" & vbCrLf &
            ' "SRV01" the file holds LOJA, SRV01, MDE=1, PORTA DA BALANCA = COM1 and EXECUTA
            ' BACKUP = SIM, one per line, with no trailing line break.
            dados_do_TXT = DADOS & vbCrLf & strConteudoTxt
            If System.IO.File.Exists(strPathArquivoTxt) = False Then
                Using fs As FileStream = System.IO.File.Create(strPathArquivoTxt)
                    ' GetBytes does not emit the encoding preamble, so the bytes written are UTF-8
                    ' without a byte-order mark even though the encoder was built with the BOM
                    ' flag.
                    Dim Txt As Byte() = New UTF8Encoding(True).GetBytes(dados_do_TXT)
                    fs.Write(Txt, 0, Txt.Length)
                    fs.Close()
                    Return True
                End Using
            Else
                ' Deletes the old file and loops back so File.Exists is tested again. If Delete
                ' throws, for example because the file is locked, the Catch shows the error and
                ' the function returns False.
                System.IO.File.Delete("C:\Allerel_Sistemas\SGV_Servidor\" & NOME_ARQ & ".txt")
                GoTo Seja_CODIGO_UNICOS
            End If


        Catch ex As Exception
            ' Any failure in deleting or writing ends here. This path has no explicit Return, so
            ' the function yields the default False.
            Dim exc As New ErrorDialog("OPERAÇÃO INVÁLIDA. " & vbCrLf & vbCrLf & "Erro, não foi criar o arquivo de configuração" & vbCrLf & vbCrLf & ex.Message)
            exc.ShowMessageBox()
        End Try
Sair:
    End Function

    ''' <summary>
    ''' Same routine as the server version, but it writes MDE=0, which marks the file as a terminal
    ''' configuration. It uses the same folder and file-name scheme, so a terminal call with the
    ''' same NOME_ARQ replaces a server file.
    ''' </summary>
    Public Function Definir_config_arq_txt_terminal(DADOS As String, NOME_ARQ As String) As Boolean
        Try
Seja_CODIGO_UNICOS:
            'Criando a variavel do programa
            Dim strPathArquivoTxt As String = ""

            If String.IsNullOrEmpty("C:\Allerel_Sistemas\SGV_Servidor\" & NOME_ARQ & ".txt") = False Then
                strPathArquivoTxt = "C:\Allerel_Sistemas\SGV_Servidor\" & NOME_ARQ & ".txt"
            End If

            Dim dados_do_TXT As String = ""
            'Variavel que ira aramzenar o conteudo que sera escrito no arquivo TXT
            Dim strConteudoTxt As String = ""

            strConteudoTxt = ""
            ' This is the only difference from the server content: MDE=0 instead of MDE=1, still
            ' three lines after the Trim.
            strConteudoTxt += vbCrLf + "MDE=0"
            strConteudoTxt += vbCrLf + "PORTA DA BALANCA = COM1"
            strConteudoTxt += vbCrLf + "EXECUTA BACKUP = SIM"
            'Tratamento para evitar que tenha espaços no comeco ou final da string. 
            strConteudoTxt = strConteudoTxt.Trim()
            strConteudoTxt = strConteudoTxt.TrimEnd()
            strConteudoTxt = strConteudoTxt.TrimStart()

            dados_do_TXT = DADOS & vbCrLf & strConteudoTxt
            If System.IO.File.Exists(strPathArquivoTxt) = False Then
                Using fs As FileStream = System.IO.File.Create(strPathArquivoTxt)
                    Dim Txt As Byte() = New UTF8Encoding(True).GetBytes(dados_do_TXT)
                    fs.Write(Txt, 0, Txt.Length)
                    fs.Close()
                    Return True
                End Using
            Else
                ' As in the server version, deleting and jumping back makes sure the file is new;
                ' a failed delete goes to the Catch.
                System.IO.File.Delete("C:\Allerel_Sistemas\SGV_Servidor\" & NOME_ARQ & ".txt")
                GoTo Seja_CODIGO_UNICOS
            End If


        Catch ex As Exception
            Dim exc As New ErrorDialog("OPERAÇÃO INVÁLIDA. " & vbCrLf & vbCrLf & "Erro, não foi criar o arquivo de configuração" & vbCrLf & vbCrLf & ex.Message)
            exc.ShowMessageBox()
        End Try
Sair:
    End Function

    ''' <summary>
    ''' Terminal configuration for access through the VPN tunnel: the same three settings as the
    ''' plain terminal file plus a fourth line, ACESSO VIA VPN TUNNEL = SIM.
    ''' Conectar_ao_servidor_vpn calls it with the database-name box text and the server name as
    ''' DADOS, and "Servidor_sql_server" as the file name.
    ''' </summary>
    Public Function Definir_config_arq_txt_terminal_via_acesso_vpn(DADOS As String, NOME_ARQ As String) As Boolean
        Try
Seja_CODIGO_UNICOS:
            'Criando a variavel do programa
            Dim strPathArquivoTxt As String = ""

            If String.IsNullOrEmpty("C:\Allerel_Sistemas\SGV_Servidor\" & NOME_ARQ & ".txt") = False Then
                strPathArquivoTxt = "C:\Allerel_Sistemas\SGV_Servidor\" & NOME_ARQ & ".txt"
            End If

            Dim dados_do_TXT As String = ""
            'Variavel que ira aramzenar o conteudo que sera escrito no arquivo TXT
            Dim strConteudoTxt As String = ""

            strConteudoTxt = ""
            strConteudoTxt += vbCrLf + "MDE=0"
            strConteudoTxt += vbCrLf + "PORTA DA BALANCA = COM1"
            strConteudoTxt += vbCrLf + "EXECUTA BACKUP = SIM"
            ' The extra VPN flag is the last line of the file, after EXECUTA BACKUP = SIM.
            strConteudoTxt += vbCrLf + "ACESSO VIA VPN TUNNEL = SIM"
            'Tratamento para evitar que tenha espaços no comeco ou final da string. 
            strConteudoTxt = strConteudoTxt.Trim()
            strConteudoTxt = strConteudoTxt.TrimEnd()
            strConteudoTxt = strConteudoTxt.TrimStart()

            dados_do_TXT = DADOS & vbCrLf & strConteudoTxt
            If System.IO.File.Exists(strPathArquivoTxt) = False Then
                Using fs As FileStream = System.IO.File.Create(strPathArquivoTxt)
                    Dim Txt As Byte() = New UTF8Encoding(True).GetBytes(dados_do_TXT)
                    fs.Write(Txt, 0, Txt.Length)
                    fs.Close()
                    Return True
                End Using
            Else
                System.IO.File.Delete("C:\Allerel_Sistemas\SGV_Servidor\" & NOME_ARQ & ".txt")
                GoTo Seja_CODIGO_UNICOS
            End If


        Catch ex As Exception
            Dim exc As New ErrorDialog("OPERAÇÃO INVÁLIDA. " & vbCrLf & vbCrLf & "Erro, não foi criar o arquivo de configuração" & vbCrLf & vbCrLf & ex.Message)
            exc.ShowMessageBox()
        End Try
Sair:
    End Function

    Public Function Desativar_botoes()


    End Function

    ''' <summary>
    ''' CheckedChanged also fires when the button is unchecked, so the Checked test keeps the
    ''' terminal setup from running when the user switches to the server role.
    ''' </summary>
    Private Sub rd_terminal_CheckedChanged(sender As Object, e As EventArgs) Handles rd_terminal.CheckedChanged
        If rd_terminal.Checked = True Then
            Label20.Text = "CONFIGURAÇÃO DO TERMINAL"
            ' A terminal gets its trade name from the stored server data (Conectar_ao_servidor_vpn
            ' fills txt_nome_fantasia). That is why the box is locked here and the hint is hidden
            ' again after being shown.
            txt_nome_fantasia.Enabled = False
            Label21.Text = "Não Precisa Informar"
            Label21.Visible = True
            Marcar_terminal()
            Label21.Visible = False

            ' With the terminal selected, Iniciar_validar lists only the firewall row, because it
            ' returns after that row when rd_servidor is unchecked.
            Iniciar_validar()
            ' Button3 runs Conectar_ao_servidor for terminals. Button4, which opens the server
            ' pages, is hidden so only one role's flow is offered.
            Button3.Visible = True
            Button4.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Server role: shows Button4 (next page) instead of the terminal connect button, and enables
    ''' the trade-name box with its hint label visible.
    ''' </summary>
    Private Sub rd_servidor_CheckedChanged(sender As Object, e As EventArgs) Handles rd_servidor.CheckedChanged
        If rd_servidor.Checked = True Then
            Button3.Visible = False
            Button4.Visible = True

            Label20.Text = "CONFIGURAÇÃO DO SERVIDOR"
            Label21.Text = "Digite o nome fantasia"
            Label21.Visible = True
            txt_nome_fantasia.Enabled = True
            Marcar_servidor()

            ' Label21 stays visible as the prompt until the user types in the box or hovers over
            ' the label.
            Label21.Visible = True

            ' Rebuilds the grid with all server rows, so the checks run again each time the role
            ' switches to server.
            Iniciar_validar()
        End If
    End Sub

    ''' <summary>
    ''' Tira o aviso "Selecione Servidor ou Terminal" e lista em DataGridView1 as configurações que o
    ''' papel escolhido precisa, com o estado que as verificações do formulário dão a cada uma.
    ''' </summary>
    Private Sub Iniciar_validar()
        lbl_legenda_mostrar.Visible = False
        DataGridView1.Rows.Clear()
        ' The text in the first cell is the key that DataGridView1_CellContentClick matches in its
        ' Select Case, so any name change must be made in both places. The third cell is the text
        ' of the action column.
        DataGridView1.Rows.Add("Regra de firewall do ERP", If(Veriicar_se_regra_ja_existe("Allerel_SistemasGESTOR"), "Configurada", "Não configurada"), "Configurar")
        ' Terminals need only the ERP firewall rule; every row below is for the server only.
        If rd_servidor.Checked = False Then Return

        ' Looks for the DATA folder of a SQLEXPRESS named instance under each of the three version
        ' folders. Any stops at the first match: if only MSSQL15.SQLEXPRESS\MSSQL\DATA exists, the
        ' row says "Instalada". Other instance names or install paths report "Não instalada".
        Dim instancia_instalada = {"MSSQL12", "MSSQL15", "MSSQL16"}.Any(Function(v) Directory.Exists("C:\Program Files\Microsoft SQL Server\" & v & ".SQLEXPRESS\MSSQL\DATA"))
        DataGridView1.Rows.Add("Instância SQL Server", If(instancia_instalada, "Instalada", "Não instalada"), "Configurar")
        DataGridView1.Rows.Add("Regra de firewall do SQL Server", If(Veriicar_se_regra_ja_existe("SQL Server 1433"), "Configurada", "Não configurada"), "Configurar")
        Dim compartilhada As String
        ' The share check has its own Try so an exception becomes the row's state text instead of
        ' stopping the rest of the grid from being filled.
        Try
            compartilhada = If(Verificar_se_pasta_esta_compartilhada("C:\Allerel_Sistemas"), "Compartilhada", "Não compartilhada")
        Catch ex As Exception
            compartilhada = "Não verificada: " & ex.Message
        End Try
        DataGridView1.Rows.Add("Compartilhamento da pasta Allerel_Sistemas", compartilhada, "Configurar")
        ' No check runs for the sa logon, so this row always starts as not configured until its
        ' action is clicked.
        DataGridView1.Rows.Add("Logon sa com senha", "Não configurado", "Configurar")
        ' The state comes from a live connection test, so the row shows "Criado" only when
        ' Testar_conexa_conecct succeeds while the grid is built.
        DataGridView1.Rows.Add("Banco de Conexões", If(Testar_conexa_conecct(), "Criado", "Não criado"), "Configurar")
    End Sub

    ''' <summary>
    ''' pic_marcado and pic_desmarcado hold the checked and unchecked images. MetroButton2 is the
    ''' server image and MetroButton4 the terminal one.
    ''' </summary>
    Private Sub Marcar_servidor()
        Label3.ForeColor = Color.White
        MetroButton2.BackgroundImage = pic_marcado.BackgroundImage
        MetroButton4.BackgroundImage = pic_desmarcado.BackgroundImage
    End Sub

    Private Sub Marcar_terminal()
        MetroButton4.BackgroundImage = pic_marcado.BackgroundImage
        MetroButton2.BackgroundImage = pic_desmarcado.BackgroundImage
    End Sub

    ' As imagens MetroButton2 e MetroButton4 ficam sobre rd_servidor e rd_terminal: o clique escolhe o papel.
    Private Sub MetroButton2_Click_1(sender As Object, e As EventArgs) Handles MetroButton2.Click
        ' Setting Checked raises rd_servidor_CheckedChanged, which does the role setup. Clicking
        ' again while the option is already checked changes nothing and raises no event.
        rd_servidor.Checked = True
    End Sub

    Private Sub MetroButton4_Click_1(sender As Object, e As EventArgs) Handles MetroButton4.Click
        rd_terminal.Checked = True
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Conectar_ao_servidor()
    End Sub

    ' As páginas MetroPanel2 (versão do SQL Server) e MetroPanel3 (bancos de dados) ganham o lugar da primeira.
    Private Sub Mostrar_pagina(pagina As Control)
        ' The page takes MetroPanel5's position and size and is raised above it. Pages are only
        ' stacked, never hidden, so the order of the BringToFront calls decides which one shows.
        pagina.Bounds = MetroPanel5.Bounds
        pagina.BringToFront()
    End Sub

    ''' <summary>
    ''' Button4 and Button5 both open the SQL Server version page.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click, Button5.Click
        Mostrar_pagina(MetroPanel2)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Going back to the first page only needs MetroPanel5 raised again, because the other
        ' pages already share its bounds.
        MetroPanel5.BringToFront()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Mostrar_pagina(MetroPanel3)
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Reuses the close handler, so this button also saves the connection database and asks for
        ' confirmation.
        btn_fehcar.PerformClick()
    End Sub

    Private Sub btn_concluir_instalacao_Click(sender As Object, e As EventArgs) Handles btn_concluir_instalacao.Click
        Finalizar_detalhes_instalacao()
    End Sub

    Private Sub lbl_legenda_mostrar_Click(sender As Object, e As EventArgs) Handles lbl_legenda_mostrar.Click
        lbl_legenda_mostrar.Visible = False
    End Sub

    Private Sub MetroRadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles MetroRadioButton3.CheckedChanged
        ' Acts only when the option becomes checked; the database-name box gives the database to
        ' restore.
        If MetroRadioButton3.Checked Then Restaurar_com_witmov(txt_nome_do_banco_de_dados.Text)
    End Sub

    Private Sub MetroRadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles MetroRadioButton4.CheckedChanged
        If MetroRadioButton4.Checked Then
            ' A version marker button counts as selected when it holds a background image, so the
            ' two flags tell whether 2014 or 2019 is marked. After choosing 2022 both flags are
            ' False, because that click clears the images of the other markers.
            Restaurar_banco_de_dados_modo_replacy(txt_nome_do_banco_de_dados.Text, "", btn_marcar_sqlserver_2014.BackgroundImage IsNot Nothing,
                                                  btn_marcar_sqlserver_2019.BackgroundImage IsNot Nothing)
        End If
    End Sub

    ' "Configurar" (coluna AÇÃO) executa o ajuste da configuração da linha e mostra o novo ESTADO.
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' RowIndex is -1 for the header row. Clicks outside the action column (Column8) are
        ' ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex <> Column8.Index Then Return
        Dim feito As Boolean
        Select Case CStr(DataGridView1.Rows(e.RowIndex).Cells(0).Value)
            Case "Regra de firewall do ERP"
                feito = Criar_regra_firewal_para_erp("Allerel_SistemasGESTOR", "Acesso ao ERP", "C:\Allerel_Sistemas\Allerel_SistemasGESTOR\Allerel_SistemasGESTOR.exe",
                                                     NetFwTypeLib.NET_FW_RULE_DIRECTION_.NET_FW_RULE_DIR_IN, NetFwTypeLib.NET_FW_ACTION_.NET_FW_ACTION_ALLOW)
            Case "Regra de firewall do SQL Server"
                feito = Criar_regra_para_porta_sql_server("SQL Server 1433", "Acesso ao SQL Server", 1433)
            Case "Compartilhamento da pasta Allerel_Sistemas"
                feito = Compartilhar_pasta_rais_do_erp("C:\Allerel_Sistemas")
            Case "Logon sa com senha"
                ' MetroCheckBox2 picks which routine changes the sa password. When checked, it
                ' selects the routine named for older versions.
                feito = If(MetroCheckBox2.Checked, Alterar_senha_tentativaa_versao_antiga(), Alterar_senha_tentativaa_1())
            Case "Banco de Conexões"
                ' After the connection database is created, the state comes from a fresh
                ' connection test rather than from the creation call.
                criar_banco_de_Conexoes_clique()
                feito = Testar_conexa_conecct()
            Case Else
                ' Rows with no action of their own, such as the SQL instance row, rebuild the
                ' whole grid instead. Rows.Clear makes e.RowIndex stale, which is why this case
                ' returns before the state cell is written.
                Iniciar_validar()
                Return
        End Select
        ' The new text replaces the row's original wording. For example, "Compartilhada" becomes
        ' "Configurado" after a successful share action.
        DataGridView1.Rows(e.RowIndex).Cells(1).Value = If(feito, "Configurado", "Não configurado")
    End Sub


    ''' <summary>
    ''' Returns True only when an ICMP echo to the named host succeeds within the timeout. A blank
    ''' name shows a dialog and returns False. A non-success status such as TimedOut also returns
    ''' False, with no message. Exceptions such as an unresolvable name show two dialogs, the error
    ''' and a list of likely causes, then return False.
    ''' </summary>
    Public Function Pingar_servidor(ByVal nome_do_servidor As String) As Boolean
        Try

            Dim Who As String
            Who = nome_do_servidor.Trim
            If String.IsNullOrEmpty(Who) Then
                Dim exc2 As New ErrorDialog("OPERAÇÃO INVÁLIDA. " & vbCrLf & vbCrLf &
                                       "Informe o nome do computado Servidor")

                exc2.ShowMessageBox()
                ' Jumps past the ping to the end label, leaving the default False as the result.
                GoTo Sair
            End If

            Try

                Dim pingSender As New Ping
                Dim options As New PingOptions
                ' DontFragment makes the echo fail, rather than be split, if the 32-byte packet
                ' cannot pass in one piece.
                options.DontFragment = True
                ' Cria um buffer of 32 bytes de dados para serem enviado
                Dim data As String = "abcdefghijklmnopqrstuvwabcdefghi"
                Dim buffer As Byte() = Encoding.ASCII.GetBytes(data)
                ' The timeout is in milliseconds: a server that answers after more than 120 ms
                ' counts as unreachable.
                Dim timeout As Integer = 120
                Dim reply As PingReply = pingSender.Send(Who, timeout, buffer, options)
                If reply.Status = IPStatus.Success Then
                    Return True
                End If

            Catch ex As Exception
                Dim exc As New ErrorDialog("Erro ao tentar Localizar Servidor" & vbCrLf & "Erro: " & ex.Message)
                exc.ShowMessageBox()
                Dim exc2 As New ErrorDialog("Possíveis motivos" & vbCrLf & vbCrLf &
                                       "1 - Verificar se pasta Allerel_Sistemas está compartilhada no Servidor" & vbCrLf &
                                       "2 - Verificar o compartilhamento de Rede" & vbCrLf &
                                       "2 - Verificar se o Servidor e Terminal estão na mesa faixa de IP" & vbCrLf & vbCrLf &
                                       "Erro: " & ex.Message)
                exc2.ShowMessageBox()
            End Try
        Catch ex As Exception
        End Try
Sair:
    End Function

    ''' <summary>
    ''' Plain reachability test. Any exception, such as a name that cannot be resolved, yields False
    ''' with no message, unlike Pingar_servidor.
    ''' </summary>
    Private Function Se_computador_online(computerName As String) As Boolean
        Try
            Dim pingSender As New Ping
            ' Uses Ping's default timeout and buffer, not the 120 ms and 32 bytes of
            ' Pingar_servidor.
            Dim reply As PingReply = pingSender.Send(computerName)
            Return reply.Status = IPStatus.Success
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub Copiar_arquivo_de_configuracao()

    End Sub

    Private Sub txt_nome_do_servidor_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub btn_fehcar_Click(sender As Object, e As EventArgs) Handles btn_fehcar.Click
        ' Salvando configurações na db local
        criar_database_db_conexoes()
        If MessageBox.Show("Você deseja continuar mesmo sair do Instalador ?",
           "Pergunta", MessageBoxButtons.YesNo, MessageBoxIcon.Question) =
           DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The background image doubles as the selection state that MetroRadioButton4 reads on the
    ''' other markers. Marking 2022 clears the images and colours of the 2014 and 2019 markers, so
    ''' those two show as unmarked afterwards. A second click only unmarks 2022.
    ''' </summary>
    Private Sub btn_marcar_sqlserver_2022_Click(sender As Object, e As EventArgs) Handles btn_marcar_sqlserver_2022.Click
        If btn_marcar_sqlserver_2022.BackgroundImage Is Nothing Then
            btn_marcar_sqlserver_2022.BackgroundImage = My.Resources.Marcador_16bit
            btn_marcar_sqlserver_2022.BackColor = MetroFramework.MetroColors.Purple
            btn_marcar_sqlserver_2014.BackColor = MetroFramework.MetroColors.Silver
            btn_marcar_sqlserver_2014.BackgroundImage = Nothing
            btn_marcar_sqlserver_2019.BackColor = MetroFramework.MetroColors.Silver
            btn_marcar_sqlserver_2019.BackgroundImage = Nothing
            Verificar_instancia_instalada_2022()
        Else
            btn_marcar_sqlserver_2022.BackColor = MetroFramework.MetroColors.Silver
            btn_marcar_sqlserver_2022.BackgroundImage = Nothing
        End If
    End Sub

    Private Sub ckb_sql_server_2022_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub MetroButton6_Click_2(sender As Object, e As EventArgs)

    End Sub

    Private Sub finalizar_e_criar_bd()

        ' In VB, comparing a String to Nothing with = treats Nothing as an empty string, so an
        ' empty box triggers the message. The box holds the company's CNPJ, which is why the
        ' message asks for it.
        If txt_nome_do_banco_de_dados.Text = Nothing Then
            Dim exc As New ErrorDialog("Informe o cnpj da empresa")
            exc.ShowMessageBox()
        Else
            ' Label6 is disabled while the database is created synchronously and is enabled again
            ' afterwards.
            Label6.Enabled = False
            criar_database_modo_padrao()
            Label6.Enabled = True
        End If
    End Sub

    Private Sub txt_nome_do_servidor_MouseLeave(sender As Object, e As EventArgs)

    End Sub

    Private Sub lbl_legenda_ajuda_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Label21_Click(sender As Object, e As EventArgs) Handles Label21.Click

    End Sub

    ''' <summary>
    ''' Label21, Label22 and Label23 are hint overlays for the trade-name, CNPJ and database-name
    ''' boxes. Hovering over a hint hides it, typing in its box hides it, and moving the mouse off
    ''' an empty box shows it again.
    ''' </summary>
    Private Sub Label21_MouseHover(sender As Object, e As EventArgs) Handles Label21.MouseHover
        Label21.Visible = False
    End Sub

    Private Sub Label22_Click(sender As Object, e As EventArgs) Handles Label22.Click


    End Sub

    Private Sub Label22_MouseHover(sender As Object, e As EventArgs) Handles Label22.MouseHover
        Label22.Visible = False
    End Sub

    Private Sub Label23_Click(sender As Object, e As EventArgs) Handles Label23.Click

    End Sub

    Private Sub Label23_MouseHover(sender As Object, e As EventArgs) Handles Label23.MouseHover
        Label23.Visible = False
    End Sub


    Private Sub txt_nome_fantasia_TextChanged(sender As Object, e As EventArgs) Handles txt_nome_fantasia.TextChanged

    End Sub

    Private Sub txt_nome_fantasia_MouseLeave(sender As Object, e As EventArgs) Handles txt_nome_fantasia.MouseLeave
        ' The hint comes back only if the box is still empty when the mouse leaves.
        If txt_nome_fantasia.Text = "" Then
            Label21.Visible = True
        Else
            Label21.Visible = False
        End If
    End Sub

    Private Sub tx_cnpj_do_cliente_TextChanged(sender As Object, e As EventArgs) Handles tx_cnpj_do_cliente.TextChanged

    End Sub

    Private Sub tx_cnpj_do_cliente_MouseLeave(sender As Object, e As EventArgs) Handles tx_cnpj_do_cliente.MouseLeave
        If tx_cnpj_do_cliente.Text = "" Then
            Label22.Visible = True
        Else
            Label22.Visible = False
        End If
    End Sub

    Private Sub txt_nome_do_banco_de_dados_TextChanged(sender As Object, e As EventArgs) Handles txt_nome_do_banco_de_dados.TextChanged

    End Sub

    Private Sub txt_nome_do_banco_de_dados_MouseLeave(sender As Object, e As EventArgs) Handles txt_nome_do_banco_de_dados.MouseLeave
        ' Same rule for the database-name box. Its text is also the CNPJ used in the VPN queries
        ' below.
        If txt_nome_do_banco_de_dados.Text = "" Then
            Label23.Visible = True
        Else
            Label23.Visible = False
        End If
    End Sub

    Private Sub Label23_MouseLeave(sender As Object, e As EventArgs) Handles Label23.MouseLeave

    End Sub

    Private Sub txt_nome_fantasia_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_nome_fantasia.KeyPress
        Label21.Visible = False
    End Sub

    Private Sub tx_cnpj_do_cliente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tx_cnpj_do_cliente.KeyPress
        Label22.Visible = False
    End Sub

    Private Sub txt_nome_do_banco_de_dados_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_nome_do_banco_de_dados.KeyPress
        Label23.Visible = False
    End Sub

    Private Sub btn_conectar_servidor_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Asks the cloud service which VPN networks are authorized for the CNPJ typed in the
    ''' database-name box. When the reply has data, it returns a table with one row per JSON element
    ''' (id and network name). An empty reply, "[]", a non-OK status or an error leave the result as
    ''' Nothing; errors are also shown in the legend label and a dialog.
    ''' </summary>
    Private Function Verificar_Acesso_autorizado_a_vpn() As DataTable
        Dim tabela_vpn As New DataTable

        ' The columns have no declared type, so ids are stored as strings; the caller converts the
        ' first one to Integer.
        tabela_vpn.Columns.Add("id")
        tabela_vpn.Columns.Add("Nome_Rede_vpc")

        Try
            ' The service takes a SQL statement as the POST body and answers with a JSON array of
            ' the matching rows.
            Dim httpRequest As HttpWebRequest = WebRequest.Create("https://www.cadastro-nuvem.example/CLOUD_CNPJ_LISTA/00000000000000.php")
            httpRequest.ContentType = "application/json"
            httpRequest.Method = "POST"

            Using streamWriter As StreamWriter = New StreamWriter(httpRequest.GetRequestStream())
                ' Single quotes in the box text are doubled so the value stays inside the quoted
                ' literal.
                streamWriter.Write("SELECT * FROM Acesso_autorizado_a_vpn WHERE cnpj_cliente='" & txt_nome_do_banco_de_dados.Text.Replace("'", "''") & "'")
            End Using

            Using httpResponse As HttpWebResponse = httpRequest.GetResponse()
                If httpResponse.StatusCode = HttpStatusCode.OK Then
                    Using reader As StreamReader = New StreamReader(httpResponse.GetResponseStream())
                        Dim data As String = reader.ReadToEnd()

                        ' Tratamento de erro para evitar a exceção de "Uma Sequência deve conter 3 itens"
                        If String.IsNullOrEmpty(data) = False Then
                            ' A length greater than 2 skips the empty array "[]", which is exactly
                            ' 2 characters.
                            If data.Length > 2 Then
                                ' With Object as the element type, Json.NET yields JObject items,
                                ' and user("id") reads their fields through late binding.
                                Dim users As List(Of Object) = JsonConvert.DeserializeObject(Of List(Of Object))(data)
                                For Each user As Object In users
                                    ' Rows are added by position, so the JSON field Nome_Rede_vpn
                                    ' goes into the Nome_Rede_vpc column.
                                    tabela_vpn.Rows.Add(user("id"), user("Nome_Rede_vpn"))
                                Next

                                Return tabela_vpn
                            End If

                        End If

                    End Using
                End If

            End Using
        Catch ex As Exception
            lbl_legenda_mostrar.Text = "Erro ao Validar acesso vnn (!)...."
            ' The web calls run on the UI thread, so Refresh repaints at once; without it the
            ' label update would wait until the handler ends.
            Me.Refresh()
            lbl_legenda_mostrar.Visible = True
            Me.Refresh()
            Dim exc_err_vpn As New ErrorDialog("Erro ao validar acesso vpn (!) " & ex.Message)
            exc_err_vpn.ShowMessageBox()
        End Try
Sair:
    End Function

    ''' <summary>
    ''' Reports whether this machine's MAC address has an 'autorizado' entry in the cloud table. The
    ''' MAC comes from the first IP-enabled adapter, in WMI order, whose address is longer than 5
    ''' characters. Returns True as soon as the reply array has one element. Returns False when no
    ''' MAC is found, when the reply is empty, or on an error, which is also shown.
    ''' </summary>
    Private Function Verificar_se_computador_autorizado_a_usar_vpn() As Boolean
        Try
            Dim macddress = ""

            Dim adaptadores = New ManagementClass("Win32_NetworkAdapterConfiguration")
            Dim returnObject As ManagementBaseObject

            ' WMI returns adapters in its own order, so on a machine with several active adapters
            ' the chosen MAC depends on that order. The same loop appears in the request and
            ' pending-check functions, so all three send the same address.
            For Each returnObject In adaptadores.GetInstances

                If returnObject("IPenabled") = True Then


                    macddress = returnObject("MacAddress")

                    ' In VB a Nothing string equals "", so adapters without a MAC are skipped
                    ' here. If the loop ends on such an adapter, the later = "" test also catches
                    ' it.
                    If macddress <> Nothing Then
                        If macddress.Length > 5 Then
                            Exit For
                        End If
                    End If
                End If

            Next

            Dim Nome_pc = System.Net.Dns.GetHostName

            If macddress = "" Then
                Dim exc As New ErrorDialog("Codigo de autenticação não obtido (!)")
                exc.ShowMessageBox()
                Return False
            End If

            Dim httpRequest As HttpWebRequest = WebRequest.Create("https://www.cadastro-nuvem.example/CLOUD_CNPJ_LISTA/00000000000000.php")
            httpRequest.ContentType = "application/json"
            httpRequest.Method = "POST"

            Using streamWriter As StreamWriter = New StreamWriter(httpRequest.GetRequestStream())
                ' Only rows whose Situacao is exactly 'autorizado' count; a request still marked
                ' 'Pendente' does not.
                streamWriter.Write("SELECT * FROM Acesso_computadores_autorizado_a_vpn WHERE mac_adress_pc='" & macddress & "' and Situacao='autorizado'")
            End Using

            Using httpResponse As HttpWebResponse = httpRequest.GetResponse()
                If httpResponse.StatusCode = HttpStatusCode.OK Then
                    Using reader As StreamReader = New StreamReader(httpResponse.GetResponseStream())
                        Dim data As String = reader.ReadToEnd()
                        If String.IsNullOrEmpty(data) = False Then
                            If data.Length > 2 Then
                                Dim users As List(Of Object) = JsonConvert.DeserializeObject(Of List(Of Object))(data)
                                ' Any element in the array means a match, so the loop body returns
                                ' on the first one without reading its fields.
                                For Each user As Object In users
                                    Return True
                                Next

                            End If
                        End If

                    End Using
                End If

            End Using
        Catch ex As Exception
            lbl_legenda_mostrar.Text = "Erro ao Validar acesso vnn (!)...."
            Me.Refresh()
            lbl_legenda_mostrar.Visible = True
            Me.Refresh()
            Dim exc_err_vpn As New ErrorDialog("Erro ao validar acesso vpn (!) " & ex.Message)
            exc_err_vpn.ShowMessageBox()
        End Try
Sair:
    End Function

    ''' <summary>
    ''' Registers this machine for VPN access under the given network id by inserting a 'Pendente'
    ''' row with its MAC address and host name. Returns True only when WEBQUEST_API_I_U_D answers
    ''' "Sucesso". A missing MAC, an existing pending request, any other answer or an exception
    ''' leave the result False.
    ''' </summary>
    Private Function Solicitar_atorizacao_usar_vpn(ByVal index_rede_vpn As Integer) As Boolean
        Try
            Dim macddress = ""

            Dim adaptadores = New ManagementClass("Win32_NetworkAdapterConfiguration")
            Dim returnObject As ManagementBaseObject

            For Each returnObject In adaptadores.GetInstances

                If returnObject("IPenabled") = True Then


                    macddress = returnObject("MacAddress")

                    If macddress <> Nothing Then
                        If macddress.Length > 5 Then
                            Exit For
                        End If
                    End If
                End If

            Next
            Dim Nome_pc As String = ""
            Nome_pc = System.Net.Dns.GetHostName

            If macddress = "" Then
                Dim exc As New ErrorDialog("Codigo de autenticação não obtido (!)")
                exc.ShowMessageBox()
                Return False
            End If
            ' Stops duplicate pending requests for the same MAC. If this check itself fails, it
            ' returns False and the insert goes ahead.
            If Verificar_solicitacao_de_registro_ja_existente_Pendente() = True Then
                Dim exc As New ErrorDialog("Já existe um pedido para aturização deste computador para usar vpn túnnel, por favor, aguarde a liberação")
                exc.ShowMessageBox()
                GoTo Sair
            End If

            Dim URL = "https://www.cadastro-nuvem.example/CLOUD_CNPJ_LISTA/00000000000000.php"
            ' The values sent are the network id, the MAC, the host name and the fixed status
            ' 'Pendente', each as a quoted literal. index_rede_vpn is the id of the first
            ' authorized network found by Verificar_Acesso_autorizado_a_vpn.
            Dim COMANDO = "INSERT INTO Acesso_computadores_autorizado_a_vpn (index_rede_vpn,mac_adress_pc,Nome_computador,Situacao) values ('" & index_rede_vpn & "','" & macddress & "','" & Nome_pc & "','Pendente')"
            If WEBQUEST_API_I_U_D(URL, "POST", COMANDO) = "Sucesso" Then
                Return True
            End If
        Catch ex As Exception
            Dim exc_err_vpn As New ErrorDialog("Erro ao solicitar acesso vpn (!) " & ex.Message)
            exc_err_vpn.ShowMessageBox()
        End Try
Sair:
    End Function

    ''' <summary>
    ''' Same lookup as the authorization check, but for Situacao='Pendente'. True means a request
    ''' for this MAC is already waiting.
    ''' </summary>
    Private Function Verificar_solicitacao_de_registro_ja_existente_Pendente() As Boolean
        Try
            Dim macddress = ""

            Dim adaptadores = New ManagementClass("Win32_NetworkAdapterConfiguration")
            Dim returnObject As ManagementBaseObject

            For Each returnObject In adaptadores.GetInstances

                If returnObject("IPenabled") = True Then


                    macddress = returnObject("MacAddress")

                    If macddress <> Nothing Then
                        If macddress.Length > 5 Then
                            Exit For
                        End If
                    End If
                End If

            Next

            Dim Nome_pc = System.Net.Dns.GetHostName

            If macddress = "" Then
                Dim exc As New ErrorDialog("Codigo de autenticação não obtido (!)")
                exc.ShowMessageBox()
                Return False
            End If

            Dim httpRequest As HttpWebRequest = WebRequest.Create("https://www.cadastro-nuvem.example/CLOUD_CNPJ_LISTA/00000000000000.php")
            httpRequest.ContentType = "application/json"
            httpRequest.Method = "POST"

            Using streamWriter As StreamWriter = New StreamWriter(httpRequest.GetRequestStream())
                streamWriter.Write("SELECT * FROM Acesso_computadores_autorizado_a_vpn WHERE mac_adress_pc='" & macddress & "' and Situacao='Pendente'")
            End Using

            Using httpResponse As HttpWebResponse = httpRequest.GetResponse()
                If httpResponse.StatusCode = HttpStatusCode.OK Then
                    Using reader As StreamReader = New StreamReader(httpResponse.GetResponseStream())
                        Dim data As String = reader.ReadToEnd()
                        If String.IsNullOrEmpty(data) = False Then
                            If data.Length > 2 Then

                                Dim users As List(Of Object) = JsonConvert.DeserializeObject(Of List(Of Object))(data)
                                For Each user As Object In users
                                    Return True
                                Next

                            End If
                        End If

                    End Using
                End If

            End Using
        Catch ex As Exception
            lbl_legenda_mostrar.Text = "Erro ao Validar acesso vnn (!)...."
            Me.Refresh()
            lbl_legenda_mostrar.Visible = True
            Me.Refresh()
            Dim exc_err_vpn As New ErrorDialog("Erro ao validar acesso vpn (!) " & ex.Message)
            exc_err_vpn.ShowMessageBox()
        End Try
Sair:
    End Function

    ''' <summary>
    ''' VPN connection flow for a terminal. First the CNPJ's network must be authorized. Then this
    ''' computer must be authorized; if it is not, the user may file a request and the flow stops.
    ''' After that, stored server data must exist, the server must answer a ping, and the database
    ''' must accept a connection. The VPN terminal file is written only at the end. Returns True on
    ''' success, False when no server data exists, and no value in the other cases.
    ''' </summary>
    Private Function Conectar_ao_servidor_vpn()
        lbl_legenda_mostrar.Visible = True
        Me.Refresh()
        lbl_legenda_mostrar.Text = "Verificando autorização para VPN TUNNEL...."
        Me.Refresh()

        Dim tabela_acesso_vpn = Verificar_Acesso_autorizado_a_vpn()

        Dim index_rede_vpn As Integer = 0

        ' Both tests are needed: the lookup returns Nothing on most failures, and it can return an
        ' empty table when the reply array has no elements.
        If tabela_acesso_vpn Is Nothing OrElse tabela_acesso_vpn.Rows.Count = 0 Then
            lbl_legenda_mostrar.Text = "VPN TUNNEL não autorizada pelo nosso Data Center (!)...."
            lbl_legenda_mostrar.Visible = True
            Dim exc As New ErrorDialog("Vpn não autorizada pelo nosso Data Center (!)")
            exc.ShowMessageBox()
            GoTo Sair
        Else
            ' Only the first authorized network is used; its id is converted from the string
            ' column to Integer.
            index_rede_vpn = tabela_acesso_vpn.Rows(0)("id")
        End If

        Dim autorizado = Verificar_se_computador_autorizado_a_usar_vpn()

        If autorizado = False Then
            lbl_legenda_mostrar.Text = "Computador não autorizado a usar à VPN TUNNEL (!)...."
            Me.Refresh()
            lbl_legenda_mostrar.Visible = True
            Me.Refresh()
            Dim exc As New ErrorDialog("Este computador não está autorizado à usar VPN TUNNEL (!)")
            exc.ShowMessageBox()

            If MessageBox.Show("Você deseja solicitar o Registro deste computador para acesso via  VPN TUNNEL ?",
       "Pergunta", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                If Solicitar_atorizacao_usar_vpn(index_rede_vpn) = True Then
                    lbl_legenda_mostrar.Text = "Registro solicitado(!)! {{ Sucesso! }}..."
                    Me.Refresh()
                    Dim exc_ok As New AlertDialog("Registro para autorização enviado com sucesso!, aguarde agora a Autorização(!)")
                    exc_ok.ShowMessageBox_alerta()
                End If
            End If
            ' The flow ends here whether or not a request was sent, so the computer must be
            ' authorized before a later attempt can go on.
            GoTo Sair
        End If

        Dim tabela_servidor_cloud = New DataTable
        ' Server data comes from the local connection database, and only its first row is read.
        tabela_servidor_cloud = Carregar_dados_conexao_concect()
        If tabela_servidor_cloud Is Nothing OrElse tabela_servidor_cloud.Rows.Count = 0 Then
            lbl_legenda_mostrar.Text = "Servidor ainda não configurado(!), Configure o Servidor Antes"
            Me.Refresh()
            Dim exc As New ErrorDialog("Servidor não Configurado!")
            exc.ShowMessageBox()
            Return False
        ElseIf tabela_servidor_cloud.Rows.Count > 0 Then
            Dim NOME_FANTASIAS As String = ""
            Dim cnpj_sql As String = ""
            Dim xmls As String = ""
            Dim Nome_banco_de_dados As String = ""
            Nome_banco_de_dados = tabela_servidor_cloud.Rows(0)("Nome_banco_de_dados")
            Dim ID As Integer = tabela_servidor_cloud.Rows(0)("ID")
            NOME_FANTASIAS = tabela_servidor_cloud.Rows(0)("EMPRESA")
            cnpj_sql = tabela_servidor_cloud.Rows(0)("CNPJ")
            Dim server_sql As String = tabela_servidor_cloud.Rows(0)("SERVIDOR")
            Dim xml_sql As String = tabela_servidor_cloud.Rows(0)("XML")
            xmls = xml_sql.Replace("&", "\")

            txt_nome_fantasia.Text = NOME_FANTASIAS
            If Pingar_servidor(server_sql) = True Then
                lbl_legenda_mostrar.Text = "Sevidor Localizado! {{ Testando conexão com sqlserver }}..."
                Me.Refresh()

                ' The database name is prefixed with an underscore for the test: a stored name
                ' "LOJA" is tested as "_LOJA" on server_sql.
                If Testar_conexa_com_instancia(server_sql, "_" & Nome_banco_de_dados) = True Then
                    lbl_legenda_mostrar.Text = "Sevidor Localizado! {{ Sucesso! }}..."
                    Me.Refresh()
                    Dim Conexao_servidor As String = ""
                    ' The terminal file gets the database-name box text and the server name as its
                    ' first two lines, before the fixed settings.
                    Conexao_servidor = txt_nome_do_banco_de_dados.Text & vbCrLf & server_sql
                    ' The file name "Servidor_sql_server" replaces any earlier file with that
                    ' name, including one written for the server role.
                    Definir_config_arq_txt_terminal_via_acesso_vpn(Conexao_servidor, "Servidor_sql_server")
                    Return True
                Else
                    lbl_legenda_mostrar.Text = "Falha na comunicação entre Terminal e Servidor. Verifique [Sqlserver Browser, Firewal, compar. Rede]"
                    Me.Refresh()
                    Dim exc2 As New ErrorDialog("FALHA NA COMUNICAÇÃO. " & vbCrLf & vbCrLf & "Verifique [Sqlserver Browser, Firewal, Coompartilhamento de Rede]" & vbCrLf & vbCrLf)
                    exc2.ShowMessageBox()

                End If
            Else
                ' A failed ping gets the same message as a failed connection test, because both
                ' point to network or service settings.
                lbl_legenda_mostrar.Text = "Falha na comunicação entre Terminal e Servidor. Verifique [Sqlserver Browser, Firewal, compar. Rede]"
                Me.Refresh()
                Dim exc2 As New ErrorDialog("FALHA NA COMUNICAÇÃO. " & vbCrLf & vbCrLf & "Verifique [Sqlserver Browser, Firewal, Coompartilhamento de Rede]" & vbCrLf & vbCrLf)
                exc2.ShowMessageBox()
                lbl_legenda_mostrar.Text = "Falha na comunicação entre Terminal e Servidor. Verifique [Sqlserver Browser, Firewal, compar. Rede]"
                Me.Refresh()

            End If
        End If
Sair:
    End Function

End Class
