''' <summary>
''' Roda os formulários de um teste como o programa os roda: numa thread STA com o seu laço de
''' mensagens. A cada volta, responde as caixas que o código abre (Mensgem, MsgBox e MessageBox),
''' clica Sim nas perguntas e ok nas outras Mensgem, guarda o texto de cada uma em Mensagens e fecha tudo quando Terminou diz que sim.
''' </summary>
Public Class Tela
    Public ReadOnly Mensagens As New List(Of String)
    ''' <summary>True quando os formulários só fecharam porque o tempo do teste acabou.</summary>
    Public Esgotou As Boolean
    ''' <summary>Chamado a cada volta; True fecha os formulários abertos.</summary>
    Public Property Terminou As Func(Of Boolean) = Function() False
    ''' <summary>Chamado com cada formulário aberto que não é uma caixa de mensagem.</summary>
    Public Property AoVer As Action(Of Form) = Sub(f)
                                               End Sub

    ' Uma só thread de tela para todos os testes, como no programa: sob o Mono, os eventos
    ' assíncronos (WebClient, BackgroundWorker) não chegam a uma segunda thread de tela.
    Private Shared ReadOnly trabalhos As New Concurrent.BlockingCollection(Of Action)
    Private Shared ancora As Control
    Private Shared threadDaTela As Threading.Thread
    Private encerrada, viuFormulario As Boolean

    Private Shared Function IniciarThread() As Threading.Thread
        Dim pronta As New Threading.ManualResetEvent(False)
        Dim thread As New Threading.Thread(
            Sub()
                ancora = New Control
                ancora.CreateControl()
                pronta.Set()
                For Each trabalho In trabalhos.GetConsumingEnumerable()
                    trabalho()
                Next
            End Sub) With {.IsBackground = True}
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        pronta.WaitOne()
        Return thread
    End Function

    Public Sub Rodar(abrir As Action, Optional segundos As Integer = 60)
        Dim falha As Exception = Nothing
        Dim feito As New Threading.ManualResetEvent(False)
        SyncLock trabalhos
            If threadDaTela Is Nothing Then threadDaTela = IniciarThread()
        End SyncLock
        ' Espera fecharem os formulários que o teste anterior deixou noutras threads.
        For i = 1 To 100
            If Application.OpenForms.Count = 0 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        trabalhos.Add(Sub()
                          Try
                              abrir()
                          Catch ex As Exception
                              falha = ex
                          Finally
                              feito.Set()
                          End Try
                      End Sub)
        ' As voltas vêm de fora: sob o Mono, um Application.Exit dentro de um ShowDialog para os
        ' temporizadores da thread e deixa o laço de Application.Run rodando sem formulários.
        Dim inicio = Date.Now
        While Not feito.WaitOne(150)
            If (Date.Now - inicio).TotalSeconds > segundos + 30 Then Throw New TimeoutException("Os formulários não fecharam.")
            Dim esgotado = (Date.Now - inicio).TotalSeconds > segundos
            ancora.BeginInvoke(Sub() Responder(esgotado))
        End While
        encerrada = True
        If falha IsNot Nothing Then Throw New Exception("Falha na tela", falha)
    End Sub

    Private Sub Responder(esgotado As Boolean)
        If encerrada Then Return
        Esgotou = Esgotou OrElse esgotado
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf f Is Update.Mensgem Then
                Dim m = DirectCast(f, Update.Mensgem)
                Mensagens.Add(m.Texto.Text)
                If m.ButaoSim.Visible Then m.ButaoSim.PerformClick() Else m.Button1.PerformClick()
            ElseIf f.GetType().Name = "MessageBoxForm" Then
                Mensagens.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                f.DialogResult = DialogResult.Yes
            Else
                AoVer.Invoke(f)
            End If
        Next
        If esgotado OrElse Terminou.Invoke() Then
            ' Um por volta, o último aberto primeiro: os modais abertos uns dentro dos outros na mesma
            ' thread só se fecham depois que o de dentro voltou. Um formulário de outra thread fecha pela dele.
            For Each f In Application.OpenForms.Cast(Of Form).Reverse().Take(1).ToList()
                If f.InvokeRequired Then f.BeginInvoke(New Action(AddressOf f.Close)) Else f.Close()
            Next
        End If
        ' Fechar o formulário principal de dentro de um laço aninhado não encerra o Application.Run no Mono.
        If Application.OpenForms.Count > 0 Then
            viuFormulario = True
        ElseIf viuFormulario Then
            Application.ExitThread()
        End If
    End Sub
End Class
