''' <summary>
''' Janela de espera que Thred_Operacao abre enquanto ParaThred estiver ligado; ela se fecha
''' sozinha quando a operação libera a thread.
''' </summary>
Public Class AguardeTherd
    Inherits System.Windows.Forms.Form

    Private WithEvents Verificar As New Timer With {.Interval = 500}

    Public Sub New()
        Text = "AGUARDE!"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ControlBox = False
        Size = New Size(420, 140)
        Controls.Add(New Label With {.Text = "Aguarde, operação em andamento...", .Dock = DockStyle.Fill,
                     .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Segoe UI", 14.0!)})
        Verificar.Start()
    End Sub

    Private Sub Verificar_Tick(sender As Object, e As EventArgs) Handles Verificar.Tick
        If Not ParaThred Then Close()
    End Sub
End Class
