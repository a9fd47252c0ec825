''' <summary>
''' Three helpers that each show the Mensgem dialog modally with a fixed caption (information,
''' success or question), the given text, and the Sim button shown or hidden by the flag. Each
''' dialog lives in a Using block, so every call blocks until the user closes it and the dialog is
''' then disposed. None of them returns the user's choice.
''' </summary>
Module Padroes_mensagens

    Public Function _Erro(texto As String, Botao_Sim_Visivel As Boolean)
        Using ms As New Mensgem
            ms.Text = "INFORMAÇÃO!"
            ms.Texto.Text = texto
            If Botao_Sim_Visivel = True Then
                ms.ButaoSim.Visible = True
            Else
                ms.ButaoSim.Visible = False
            End If

            ms.ShowDialog()
        End Using
    End Function
    Public Function _Sucesso(texto As String, Botao_Sim_Visivel As Boolean)
        Using ms As New Mensgem
            ms.Text = "SUCESSO!"
            ms.Texto.Text = texto
            If Botao_Sim_Visivel = True Then
                ms.ButaoSim.Visible = True
            Else
                ms.ButaoSim.Visible = False
            End If

            ms.ShowDialog()
        End Using
    End Function

    Public Function _Pegunta(texto As String, Botao_Sim_Visivel As Boolean)
        Using ms As New Mensgem
            ms.Text = "PERUNTA!"
            ms.Texto.Text = texto
            If Botao_Sim_Visivel = True Then
                ms.ButaoSim.Visible = True
            Else
                ms.ButaoSim.Visible = False
            End If

            ms.ShowDialog()
        End Using
    End Function

End Module
