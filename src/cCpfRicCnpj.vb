''' <summary>
''' Validates the check digits of a CPF, RIC or CNPJ held as text. The caller sets the matching
''' Valor property, calls the matching Verifica method, then reads ResultadoCpfRicCnpj. All three
''' methods write the same flag, so it reflects only the latest check. Each method strips
''' separators, takes weighted sums mod 11 of the leading digits and compares the derived digits
''' with the trailing ones.
''' </summary>
Public Class cCpfRicCnpj
    Private mCpf As String = "99999999999"
    Private mCnpj As String = "99999999999999"
    Private mRic As String = "99999999999"

    Private mCpfRicCnpj_Ok As Boolean

    Public Property ValorCpf() As String
        Get
            Return mCpf
        End Get
        Set(ByVal Value As String)
            mCpf = Value
        End Set
    End Property

    Public Property ValorCnpj() As String
        Get
            Return mCnpj
        End Get
        Set(ByVal Value As String)
            mCnpj = Value
        End Set
    End Property

    Public Property ValorRic() As String
        Get
            Return mRic
        End Get
        Set(ByVal Value As String)
            mRic = Value
        End Set
    End Property
    Public ReadOnly Property [ResultadoCpfRicCnpj]() As Object
        Get
            Return mCpfRicCnpj_Ok
        End Get
    End Property
    Public Sub VerificaCpf()
        Dim vCpf, Nr1Cpf, Nr2Cpf As String
        Dim I, aux As Object
        Dim Dv1Cpf, Dv2Cpf As Byte
        Dim Soma1 As Integer

        ' Only hyphens and dots are removed. Any other character keeps its position, and Val turns
        ' a non-digit into 0.
        vCpf = Replace(Replace(mCpf, "-", ""), ".", "")
        Nr1Cpf = Mid(vCpf, 1, 9)
        aux = 0
        Soma1 = 0
        For I = 10 To 2 Step -1
            aux = aux + 1
            Soma1 = Soma1 + (Val(Mid(Nr1Cpf, aux, 1)) * I)
        Next I

        ' A remainder of 0 or 1 gives digit 0; otherwise the digit is 11 minus the remainder. For
        ' 111.444.777-35 the sum is 162 and the remainder is 8, so the first check digit is 3.
        Dv1Cpf = IIf((Soma1 Mod 11) <= 1, 0, (11 - (Soma1 Mod 11)))
        ' The second pass weights digits two to nine plus the first check digit by 10 down to 2.
        ' In the example the sum is 193 and the remainder is 6, which gives 5.
        Nr2Cpf = Mid(vCpf, 2, 8) + Trim(Str(Dv1Cpf))

        aux = 0
        Soma1 = 0

        For I = 10 To 2 Step -1
            aux = aux + 1
            Soma1 = Soma1 + (Val(Mid(Nr2Cpf, aux, 1)) * I)
        Next I

        Dv2Cpf = IIf((Soma1 Mod 11) <= 1, 0, (11 - (Soma1 Mod 11)))

        If Trim(Str(Dv1Cpf)) + Trim(Str(Dv2Cpf)) = Right(vCpf, 2) Then
            mCpfRicCnpj_Ok = True
        Else
            mCpfRicCnpj_Ok = False
        End If
    End Sub

    Public Sub VerificaRic()
        Dim vRic, Nr1Ric As String
        Dim I, aux As Object
        Dim Dv1Ric As Byte
        Dim Soma1 As Integer

        vRic = Replace(Replace(mRic, "-", ""), ".", "")
        Nr1Ric = Mid(vRic, 1, 10)
        aux = 0
        Soma1 = 0

        ' Ten digits are weighted 8, 9 and then 2 through 9. The remainder itself is the check
        ' digit, except that 10 becomes 0.
        For I = 8 To 9
            aux = aux + 1
            Soma1 = Soma1 + (Val(Mid(Nr1Ric, aux, 1)) * I)
        Next I

        For I = 2 To 9
            aux = aux + 1
            Soma1 = Soma1 + (Val(Mid(Nr1Ric, aux, 1)) * I)
        Next I

        Dv1Ric = IIf((Soma1 Mod 11) = 10, 0, (Soma1 Mod 11))

        If Trim(Str(Dv1Ric)) = Right(vRic, 1) Then
            mCpfRicCnpj_Ok = True
        Else
            mCpfRicCnpj_Ok = False
        End If
    End Sub

    Public Sub VerificaCnpj()
        Dim vCnpj, Nr1Cnpj, Nr2Cnpj As String
        Dim I, aux As Object
        Dim Dv1Cnpj, Dv2Cnpj As Byte
        Dim Soma1 As Integer

        vCnpj = Replace(Replace(Replace(mCnpj, "-", ""), ".", ""), "/", "")
        Nr1Cnpj = Mid(vCnpj, 1, 12)
        aux = 0
        Soma1 = 0

        For I = 5 To 2 Step -1
            aux = aux + 1
            Soma1 = Soma1 + (Val(Mid(Nr1Cnpj, aux, 1)) * I)
        Next I

        For I = 9 To 2 Step -1
            aux = aux + 1
            Soma1 = Soma1 + (Val(Mid(Nr1Cnpj, aux, 1)) * I)
        Next I
        Dv1Cnpj = IIf((Soma1 Mod 11) <= 1, 0, (11 - (Soma1 Mod 11)))
        ' The second pass weights thirteen digits by 6 to 2 and then 9 to 2. For
        ' 11.222.333/0001-81 the two sums are 102 and 120, which give check digits 8 and 1.
        Nr2Cnpj = Mid(vCnpj, 1, 12) + Trim(Str(Dv1Cnpj))
        aux = 0
        Soma1 = 0
        For I = 6 To 2 Step -1
            aux = aux + 1
            Soma1 = Soma1 + (Val(Mid(Nr2Cnpj, aux, 1)) * I)
        Next I

        For I = 9 To 2 Step -1
            aux = aux + 1
            Soma1 = Soma1 + (Val(Mid(Nr2Cnpj, aux, 1)) * I)
        Next I
        Dv2Cnpj = IIf((Soma1 Mod 11) <= 1, 0, (11 - (Soma1 Mod 11)))

        If Trim(Str(Dv1Cnpj)) + Trim(Str(Dv2Cnpj)) = Right(vCnpj, 2) Then
            mCpfRicCnpj_Ok = True
        Else
            mCpfRicCnpj_Ok = False
        End If
    End Sub
End Class
