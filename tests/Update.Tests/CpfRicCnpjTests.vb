''' <summary>
''' Checks cCpfRicCnpj's check-digit validation on one valid CPF, RIC and CNPJ and on each with its
''' check digits altered; every Verifica call sets ResultadoCpfRicCnpj, which is read right after.
''' </summary>
Public Class CpfRicCnpjTests
    <Fact>
    Public Sub Digitos_verificadores_de_CPF_RIC_e_CNPJ()
        Dim v As New Update.cCpfRicCnpj
        v.ValorCpf = "529.982.247-25" : v.VerificaCpf() : Assert.True(v.ResultadoCpfRicCnpj)
        v.ValorCpf = "529.982.247-52" : v.VerificaCpf() : Assert.False(v.ResultadoCpfRicCnpj)
        v.ValorRic = "1234567890-0" : v.VerificaRic() : Assert.True(v.ResultadoCpfRicCnpj)
        v.ValorRic = "1234567890-1" : v.VerificaRic() : Assert.False(v.ResultadoCpfRicCnpj)
        v.ValorCnpj = "11.222.333/0001-81" : v.VerificaCnpj() : Assert.True(v.ResultadoCpfRicCnpj)
        v.ValorCnpj = "11.222.333/0001-18" : v.VerificaCnpj() : Assert.False(v.ResultadoCpfRicCnpj)
    End Sub
End Class
