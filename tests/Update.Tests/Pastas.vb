<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' As pastas do sistema em C:\, que a biblioteca de caminhos (stubs/winpath) leva para a raiz.
''' </summary>
Public Module Pastas
    Public Const Raiz As String = "C:\Allerel_Sistemas"
    Public Const Principal As String = Raiz & "\Allerel_SistemasGESTOR"
    Public Const Servidor As String = Raiz & "\SGV_Servidor"

    ''' <summary>Apaga C:\Allerel_Sistemas e cria as pastas pedidas, vazias.</summary>
    Public Sub Limpar(ParamArray criar As String())
        ' Sob o Mono um caminho C:\ é relativo: a pasta corrente não pode ter "Update" no nome.
        Environment.CurrentDirectory = "/"
        If Directory.Exists(Raiz) Then Directory.Delete(Raiz, True)
        For Each pasta In criar
            Directory.CreateDirectory(pasta)
        Next
    End Sub
End Module

''' <summary>Os stand-ins: a pasta do FTP e a instância .\SQLEXPRESS.</summary>
Public Module Servicos
    Public ReadOnly PastaFtp As String = If(Environment.GetEnvironmentVariable("FTP_DIR"), "/var/lib/update-standins/ftp")

    ''' <summary>O primeiro valor de uma consulta ao banco, pela conta do Windows como o programa; valores vão como @p0, @p1...</summary>
    Public Function Consultar(banco As String, sql As String, ParamArray valores As Object()) As Object
        Using conexao As New SqlClient.SqlConnection("Data Source=.\SqlExpress;Initial Catalog=" & banco & ";Integrated Security=True;Pooling=False"),
              comando As New SqlClient.SqlCommand(sql, conexao)
            For i = 0 To valores.Length - 1
                comando.Parameters.AddWithValue("@p" & i, valores(i))
            Next
            conexao.Open()
            Return comando.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Roda um comando no banco; um erro (DROP de um banco que não existe) é ignorado.</summary>
    Public Sub Executar_no_banco(banco As String, sql As String, ParamArray valores As Object())
        Try
            Consultar(banco, sql, valores)
        Catch ex As SqlClient.SqlException
        End Try
    End Sub
End Module
