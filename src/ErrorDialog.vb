''' <summary>
''' Mensagem de erro dos formulários. Montar uma não mostra nada: só ShowMessageBox e
''' ShowMessageBox2 abrem a janela Mensgem com o texto guardado.
''' </summary>
Public Class ErrorDialog
    Private ReadOnly texto As String

    Public Sub New(texto As String)
        Me.texto = texto
    End Sub

    ''' <summary>Erro com o cabeçalho vermelho.</summary>
    Public Sub ShowMessageBox()
        Using ms As New Mensgem
            ms.Text = "ERRO!"
            ms.tipo_erro1 = True
            ms.Texto.Text = texto
            ms.ButaoSim.Visible = False
            ms.ShowDialog()
        End Using
    End Sub

    ''' <summary>Falha de operação, mostrada como informação.</summary>
    Public Sub ShowMessageBox2()
        _Erro(texto, False)
    End Sub
End Class
