''' <summary>
''' Shared flags and caption texts that record which download or adjustment is under way and what to
''' show about it.
''' </summary>
Module Global_status


    Public Property Baixando_pacote_de_atualizacoes As Boolean
    Public Property Baixando_script_criar_banco As Boolean
    Public Property Baixando_script_Configurar_banco As Boolean
    Public Property Legenda_andamento As String
    Public Property legenda_ajustar_parametros As String


    Public Property legenda_tipo_ajuste As String
End Module
