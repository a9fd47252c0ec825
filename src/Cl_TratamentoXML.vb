''' <summary>
''' Tratamento dos XML de configuração. INSTALAR cria uma instância e ainda não chama nenhum membro.
''' </summary>
Public Class Cl_TratamentoXML
End Class
