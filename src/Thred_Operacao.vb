Imports System.Threading
Module Thred_Operacao


    Friend ParaThred As Boolean = False
    Friend ContinuarThred As Boolean

    ''' <summary>
    ''' Runs on the thread from TelaEspera. While ParaThred stays True, it shows the AguardeTherd
    ''' wait form modally whenever none is open and pauses a second after each one closes. Setting
    ''' ParaThred to False from elsewhere ends the wait.
    ''' </summary>
    Public Function Para_e_Continuar_thred(legend As String)
        Try
            While (ParaThred)
                If ParaThred = False Then Exit While
                If Application.OpenForms.OfType(Of AguardeTherd).Count <= 0 Then
                    Dim t_espera As New AguardeTherd
                    t_espera.ShowDialog()
                    t_espera.Dispose()

                    System.Threading.Thread.Sleep(1000)
                End If
            End While
            My.Forms.AguardeTherd.Dispose()
            My.Forms.AguardeTherd.Close()
        Catch ex As Exception
            ParaThred = False
        End Try
    End Function

    Public Sub TelaEspera()
        Dim thTrabalho As New Thread(AddressOf Para_e_Continuar_thred)
        thTrabalho.IsBackground = True
        ' Set before Start so the loop is entered at once. A background thread does not keep the
        ' process alive at exit.
        ParaThred = True
        thTrabalho.Start()
    End Sub

End Module
