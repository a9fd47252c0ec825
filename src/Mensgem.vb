' Shows a dialog whose buttons store the user's answer in RESPOSTA and then close it: the OK
' button stores False and the Sim button stores True. Set the error flag before the form loads,
' because Load reads it only once to turn Panel1 red.
Imports MetroFramework
Public Class Mensgem
    Private tipo_erro As Boolean
    Private tipo_sucesso As Boolean

    Public Property tipo_erro1 As Boolean
        Get
            Return tipo_erro
        End Get
        Set(value As Boolean)
            tipo_erro = value
        End Set
    End Property
    Public Property tipo_sucesso1 As Boolean
        Get
            Return tipo_sucesso
        End Get
        Set(value As Boolean)
            tipo_sucesso = value
        End Set
    End Property

    Private Sub Mensgem_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Setting tipo_erro1 after the form has loaded leaves the panel colour unchanged.
        If tipo_erro = True Then
            Panel1.BackColor = Color.Red
        End If

    End Sub

    Private Sub ButaoOK_Click(sender As Object, e As EventArgs) Handles Button1.Click
        RESPOSTA = False
        Close()
    End Sub

    Private Sub ButaoSim_Click(sender As Object, e As EventArgs) Handles ButaoSim.Click
        RESPOSTA = True
        Close()
    End Sub

    Private Sub Texto_Click(sender As Object, e As EventArgs) Handles Texto.Click

    End Sub
End Class
