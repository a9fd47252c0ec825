''' <summary>
''' Mensagem de sucesso ou de alerta dos formulários. Montar uma não mostra nada: só
''' ShowMessageBox_sucesso e ShowMessageBox_alerta abrem a janela Mensgem.
''' </summary>
Public Class AlertDialog
    Private ReadOnly texto As String

    Public Sub New(texto As String)
        Me.texto = texto
    End Sub

    Public Sub ShowMessageBox_sucesso()
        _Sucesso(texto, False)
    End Sub

    Public Sub ShowMessageBox_alerta()
        Using ms As New Mensgem
            ms.Text = "ALERTA!"
            ms.Texto.Text = texto
            ms.ButaoSim.Visible = False
            ms.ShowDialog()
        End Using
    End Sub
End Class
