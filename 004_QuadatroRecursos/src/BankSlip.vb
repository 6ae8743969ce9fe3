' Builds bank-slip data from values read through ResolveContext: a zero-filled "our number" with
' optional check digit, a 44-character barcode, its digitable line and an agency/account label,
' plus trimming of account and wallet codes before the base save. The length of the document
' number picks the layout. Lengths 1–4 and 5–6 share the fixed-weight modulo 11 digit, and any
' other length uses the rolling one. ReadTextState drives most of the flow and calls FormatNumber,
' the barcode digit, Modulo10 and Digit_Nosso_Numero in that order. It may also change the agency
' in the context before reading the rest.
Imports NORRARA

Public NotInheritable Class BankSlip
    Inherits DataAccessBase

    Public Sub New()
        SwitchWriters(False)
    End Sub

    Public Overrides Function GetFieldText(ByVal Texto As String, ByVal Numero As Integer) As String
        Return Texto & StringResources.GetCachedString(1275685868) & CStr(Numero)
    End Function

    Public Overrides Function GetSourceName() As String
        Return StringResources.GetCachedString(1275685824)
    End Function

    Public Overrides Function SourceKind() As DocumentKind
        Return DocumentKind.Standard
    End Function

    Public Overrides Function BuildSearchName(Optional ByVal Com_Digito As Boolean = False) As String
        Return StringResources.GetCachedString(1276601643)
    End Function

    Public Overrides Function DataSourceType() As String
        ' The function is declared As String, so the integer comes back as "30"; GroupLevel does
        ' the same with "20".
        Return (30)
    End Function

    Public Overrides Function GroupLevel() As String
        Return (20)
    End Function

    Public Overrides Function IsSecondaryOption() As Boolean
        Return False
    End Function

    Public Overrides Function UseFastFilter() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Both the account and the wallet lose their last character after trimming, so "123456"
    ''' becomes "12345". Empty or one-character values pass through unchanged.
    ''' </summary>
    Public Overrides Sub SaveEntry(ByVal NumBco As String, ByVal AgCode As String, ByVal ContCode As String, ByVal Carteira As String, ByVal Nosso_Numero As Integer, ByVal NossoNumero_DV As Boolean, ByVal agRoot As String, ByVal ccRoot As String, ByVal NossoNumRoot As String)

        ContCode = Trim(ContCode)
        If Len(ContCode) > 1 Then
            ContCode = Left(ContCode, Len(ContCode) - 1)
        End If

        Carteira = Trim(Carteira)
        If Len(Carteira) > 1 Then
            Carteira = Left(Trim(Carteira), Len(Trim(Carteira)) - 1)
        End If

        MyBase.SaveEntry(NumBco, AgCode, ContCode, Carteira, Nosso_Numero, NossoNumero_DV, agRoot, ccRoot, NossoNumRoot)

    End Sub

    ''' <summary>
    ''' True only for lengths 1 to 4. This and Digit_CEP decide which of the three layouts
    ''' FormatNumber and ReadTextState use.
    ''' </summary>
    Private Function Digit_CPF_CNPJ(ByVal Codigo As String) As Boolean
        Select Case Len(Codigo)
            Case 1, 2, 3, 4
                Digit_CPF_CNPJ = True
            Case 5, 6
                Digit_CPF_CNPJ = False
            Case Else
                Digit_CPF_CNPJ = False
        End Select
    End Function

    ''' <summary>
    ''' True only for lengths 5 and 6, so it never overlaps Digit_CPF_CNPJ.
    ''' </summary>
    Private Function Digit_CEP(ByVal Codigo As String) As Boolean
        Select Case Len(Codigo)
            Case 1, 2, 3, 4
                Digit_CEP = False
            Case 5, 6
                Digit_CEP = True
            Case Else
                Digit_CEP = False
        End Select
    End Function

    ''' <summary>
    ''' True for length 0 and for 7 or more, the complement of the two checks above.
    ''' </summary>
    Private Function Digit_CGC(ByVal Codigo As String) As Boolean
        Select Case Len(Codigo)
            Case 1, 2, 3, 4
                Digit_CGC = False
            Case 5, 6
                Digit_CGC = False
            Case Else
                Digit_CGC = True
        End Select
    End Function

    ''' <summary>
    ''' The starting weight depends on parity, so the rightmost digit always gets weight 2 and
    ''' weights alternate 2,1 leftward. For "12": 1×1 + 2×2 = 5, giving 10 − 5 = 5. A sum ending in
    ''' 0 gives 0.
    ''' </summary>
    Private Function Modulo10(ByVal Numero As String) As Short
        Dim Tamanho As Short = CShort(Len(Numero))
        Dim I As Short, Peso As Short
        If Tamanho Mod 2 = 0 Then
            Peso = 1
        Else
            Peso = 2
        End If
        Dim Produto As String
        Dim Sequencia As String = String.Empty
        Dim J As Short
        Dim Soma_Digitos As String
        Dim Soma As Integer
        Dim Resultado As Short

        For I = 1 To Tamanho
            Produto = CStr(Peso * Val(Mid(Numero, I, 1)))
            ' Products of 10 and over are reduced to the sum of their digits, so 9×2 = 18 becomes
            ' 9. Each entry in Sequencia is then a single digit, and summing its characters equals
            ' summing the reduced products.
            Do While Val(Produto) > 9
                Soma_Digitos = String.Empty
                For J = 1 To Len(Produto)
                    Soma_Digitos = CStr(Val(Soma_Digitos) + Val(Mid(Produto, J, 1)))
                Next
                Produto = Soma_Digitos
            Loop
            Sequencia &= Produto
            If Peso = 1 Then
                Peso = 2
            Else
                Peso = 1
            End If
        Next

        Soma = 0
        For I = 1 To Len(Sequencia)
            Soma = CInt(Soma + Val(Mid(Sequencia, I, 1)))
        Next

        Peso = CShort(Soma Mod 10)
        If Peso = 0 Then
            Resultado = 0
        Else
            Resultado = CShort(10 - Peso)
        End If
        Return Resultado
    End Function

    ''' <summary>
    ''' Reads exactly the first 11 characters whatever the input length, since Mid past the end
    ''' yields "" and Val gives 0. Weights run 7,8,9 and then cycle 2..9. The remainder itself is
    ''' the digit, not 11 minus it. "1" gives 1×7 = 7, so "7".
    ''' </summary>
    Private Function Modulo11_Fixo(ByVal Numero As String) As String
        Dim Resultado As String
        Dim I As Integer
        Dim Peso As Integer = 7
        Dim Soma As Integer = 0

        For I = 1 To 11
            Soma = CInt(Soma + Peso * Val(Mid(Numero, I, 1)))
            If Peso >= 9 Then
                Peso = 2
            Else
                Peso = Peso + 1
            End If
        Next

        ' Remainders 10 and 0 are replaced by fixed cached strings. Every other remainder is
        ' returned as its own digit.
        I = Soma Mod 11
        If I = 10 Then
            Resultado = StringResources.GetCachedString(1276641465)
        ElseIf I = 0 Then
            Resultado = StringResources.GetCachedString(1276648305)
        Else
            Resultado = CStr(I)
        End If
        Return Resultado
    End Function

    ''' <summary>
    ''' Weights start at 9, then 2 through 9, then repeat from 2, over the whole string from the
    ''' left. For "12": 1×9 + 2×2 = 13, remainder 2, so "2". Only remainder 10 is replaced by a
    ''' cached string.
    ''' </summary>
    Private Function Modulo11(ByVal Numero As String) As String
        Dim Resultado As String
        Dim Peso As Short
        Dim I As Integer
        Dim Soma As Integer = 0

        Peso = 9
        For I = 1 To Len(Numero)
            Soma = CInt(Soma + Peso * Val(Mid(Numero, I, 1)))
            If Peso >= 9 Then
                Peso = 2
            Else
                Peso = CShort(Peso + 1)
            End If
        Next

        I = Soma Mod 11
        If I > 9 Then
            Resultado = StringResources.GetCachedString(1276641465)
        Else
            Resultado = CStr(I)
        End If
        Return Resultado
    End Function

    ''' <summary>
    ''' Expects the 43 barcode characters without the check digit and returns −1 for any other
    ''' length. Weights run 2..9 from the rightmost character.
    ''' </summary>
    Private Function Digito_Codigo_Barras(ByVal Codigo As String) As Short
        Dim Resultado As Short
        If Len(Codigo) <> 43 Then
            Resultado = -1
        Else
            Dim I As Short
            Dim Peso As Integer = 1
            Dim Soma As Double = 0

            For I = Len(Codigo) To 1 Step -1
                Peso = Peso + 1
                If Peso > 9 Then
                    Peso = 2
                End If
                Soma += Peso * Val(Mid(Codigo, I, 1))
            Next

            ' The digit is 11 minus the remainder. Remainder 3 gives 8, while remainders 0 and 1
            ' (11 and 10) both become 1.
            I = CShort(11 - Soma Mod 11)
            Select Case I
                Case 0, 10, 11
                    Resultado = 1
                Case Else
                    Resultado = I
            End Select
        End If
        Return Resultado
    End Function

    ''' <summary>
    ''' Non-digits are stripped first, and if nothing is left the result is -1. Weights run from the
    ''' rightmost digit, 2 to 7 or 2 to 9, and repeat. Slot 0 of the products array is never filled
    ''' or summed. For "123": 3×2 + 2×3 + 1×4 = 16, remainder 5, digit 6. Remainder 10 gives 1 and
    ''' remainders 0 and 1 give 0.
    ''' </summary>
    Private Function Digit_Nosso_Numero_Agencia_CC(ByVal Codigo As String, ByVal Seis_Pesos As Boolean) As Short
        Codigo = Formatacao.So_Numeros(Codigo, False)
        If Trim(Codigo) = String.Empty Then
            Digit_Nosso_Numero_Agencia_CC = -1
            Exit Function
        End If
        ' Both arrays are typed Object, so the indexing at the loops below is late bound.
        Dim mult_Itau As Object
        If Seis_Pesos Then
            mult_Itau = New Integer() {2, 3, 4, 5, 6, 7}
        Else
            mult_Itau = New Integer() {2, 3, 4, 5, 6, 7, 8, 9}
        End If
        Dim Mult_cedente As Object = New Object(Len(Codigo)) {}
        Dim ItauN As Short = 0
        Dim cedente As Short
        Dim N_Resultado As Integer

        For cedente = Len(Codigo) To 1 Step -1
            Mult_cedente(cedente) = Val(mult_Itau(ItauN)) * Val(Mid(Codigo, cedente, 1))
            ItauN = CShort(ItauN + 1)
            ' Wraps the weight index after slot 5 or slot 7, restarting the cycle at weight 2.
            If ItauN > UBound(mult_Itau) Then
                ItauN = 0
            End If
        Next

        N_Resultado = 0

        For cedente = 1 To UBound(Mult_cedente)
            N_Resultado = CInt(N_Resultado + Val(Mult_cedente(cedente)))
        Next

        Select Case N_Resultado Mod 11
            Case Is > 9
                Return 1
            Case Is <= 1
                Return 0
            Case Else
                Return CShort(11 - N_Resultado Mod 11)
        End Select

    End Function

    ''' <summary>
    ''' Returns empty only when both inputs are empty. Document numbers of length 1–6 go to
    ''' Modulo11_Fixo through either branch, and all others go to Modulo11 over Numero.
    ''' </summary>
    Private Function Digit_Nosso_Numero(ByVal Codigo As String, ByVal Numero As String) As String

        If Codigo = String.Empty AndAlso Numero = String.Empty Then
            Return String.Empty
        End If

        If Digit_CPF_CNPJ(Codigo) Then
            Return Modulo11_Fixo(Numero)
        ElseIf Digit_CEP(Codigo) Then
            Return Modulo11_Fixo(Numero)
        Else
            Return Modulo11(Numero)
        End If

    End Function

    ''' <summary>
    ''' Widths per layout: 1–4 characters give 4+7, 5–6 give 6+5, and others give 7+10. The two
    ''' short layouts total 11, the count Modulo11_Fixo reads. Val drops leading zeros and any
    ''' non-numeric tail from Numero before it is filled again.
    ''' </summary>
    Public Function FormatNumber(ByVal NossoNumero As String, ByVal Numero As String, ByVal Caracter_21 As Boolean) As String

        Dim Linha As String

        If Digit_CPF_CNPJ(NossoNumero) Then
            Linha = Formatacao.ImpZeros(NossoNumero, 4, False, True, False) & Formatacao.ImpZeros(CStr(Val(Numero)), 7, False, True, False)

        ElseIf Digit_CEP(NossoNumero) Then
            Linha = Formatacao.ImpZeros(NossoNumero, 6, False, True, False) & Formatacao.ImpZeros(CStr(Val(Numero)), 5, False, True, False)
        Else
            Linha = Formatacao.ImpZeros(NossoNumero, 7, False, True, False) & Formatacao.ImpZeros(CStr(Val(Numero)), 10, False, True, False)
        End If

        If Caracter_21 Then
            ' The check digit is computed over the formatted number before the separator is
            ' appended.
            Linha = Linha & StringResources.GetCachedString(1276641573) & Digit_Nosso_Numero(NossoNumero, Linha)
        End If

        FormatNumber = Linha

    End Function

    Protected Overrides Sub ValidateEntry(ByVal Numero As String, ByVal Caracter_Addion_NossoNumero As Boolean, ByRef Nosso_Numero_Out As String)

        ' A code with no digits yields −1, which reaches the caller as the text "-1".
        Nosso_Numero_Out = CStr(Digit_Nosso_Numero_Agencia_CC(Numero, Caracter_Addion_NossoNumero))

    End Sub

    Protected Overrides Sub SubmitRecord(ByVal Agencia As String, ByVal Nosso_Numero As String, ByVal Com_Digito As Boolean, ByVal Carteira As Short, ByRef Nosso_Numero_Out As String, ByVal Fator_Vencimento As String, ByVal Sequencial As String, ByVal Codigo_de_Barras As String, ByVal Valor_Boleto As Double)

        ' The agency argument is the layout key here, playing the role ReadTextState gives the
        ' document number.
        Nosso_Numero_Out = FormatNumber(Agencia, CStr(Val(Nosso_Numero)), Com_Digito)

    End Sub

    Protected Overrides Sub RunQuery(ByVal Linha As String, ByVal Prefixo As String, ByRef Nosso_Numero_Out As String, ByRef Campo_Out As String)

        ' The field starts at column 38 and is 20 wide. A prefix shifts the start right and
        ' shortens the length equally, so prefix "AB" reads Mid(Linha, 40, 18). Keeping only
        ' digits and passing them through Val drops leading zeros. A prefix longer than 20 makes
        ' the length negative, and Mid throws.
        Nosso_Numero_Out = CStr(Val(Formatacao.So_Numeros(Trim(Mid(Linha, 38 + Len(Prefixo), 20 - Len(Prefixo))), False)))
        ' Campo_Out keeps the whole 20-column field, prefix included, only trimmed.
        Campo_Out = Trim(Mid(Linha, 38, 20))

    End Sub

    Protected Overrides Sub ReadRecordState(ByRef Codigo As Short, ByRef Nome As String, ByRef Sigla As String, ByRef Indice As Short, ByRef Extra As String, ByRef Tipo As DocumentKind)

        ' Fixed values describing this source; nothing is read from the context.
        Tipo = DocumentKind.Standard
        Codigo = 1
        Nome = StringResources.GetCachedString(1276963011)
        Sigla = StringResources.GetCachedString(1275681003)
        Indice = 0
        Extra = StringResources.GetCachedString(1275685850)

    End Sub

    Protected Overrides Sub ReadTextState(ByRef Nosso_Numero As String, ByRef Linha_Digital As String, ByRef Codigo_de_Barras As String, ByRef Agencia_Conta As String)

        ' Built without a check digit here. The digit is appended further down only for short
        ' document numbers.
        Nosso_Numero = FormatNumber(ResolveContext().GetDocumentNumber(), CStr(ResolveContext().Sequencial), False)

        ' If either value is empty, the digitable line, barcode and agency/account outputs are
        ' left as received.
        If Nosso_Numero <> String.Empty AndAlso ResolveContext().GetDocumentNumber() <> String.Empty Then

            ' Changing the agency here happens before any later reads of the context in this
            ' method.
            If Val(Formatacao.ImpZeros(Left(ResolveContext().GetFullName(), 2), 2, False, True, False)) = 17 AndAlso UCase(Trim(ResolveContext().GetAgency())) = StringResources.GetCachedString(1276974730) Then
                ResolveContext().SetAgency(StringResources.GetCachedString(1276967419))
            End If

            Dim Campo_Livre As String, Fator As String
            ' Scales the balance to cents, so 12.34 becomes 1234 before being filled to width 10.
            Dim Valor As String = CStr(Numeros.ValEx(ResolveContext().GetBalance()) * 100)
            Valor = Formatacao.ImpZeros(Valor, 10, False, True, False)
            Fator = CustomerRecord.FormatDaysSinceEpoch(ResolveContext().GetBirthDate())
            Dim Digito As String
            ' Val on a digits-only string always yields at least "0", so the Len − 1 cuts in the
            ' free field never go negative.
            Dim Cidade As String = CStr(Val(Formatacao.So_Numeros(ResolveContext().GetCityName(), False)))
            Dim Bairro As String = CStr(Val(Formatacao.So_Numeros(ResolveContext().GetNeighborhood(), False)))

            If Digit_CPF_CNPJ(ResolveContext().GetDocumentNumber()) Then
                ' City and neighborhood each lose their last digit and are filled to widths 4 and
                ' 8. This branch and the next build identical free fields.
                Campo_Livre = Fator & Valor & Nosso_Numero & Formatacao.ImpZeros(Left(Cidade, Len(Cidade) - 1), 4, False, True, False) & Formatacao.ImpZeros(Left(Bairro, Len(Bairro) - 1), 8, False, True, False) & Formatacao.ImpZeros(Left(ResolveContext().GetFullName(), 2), 2, False, True, False)
                ' The digit is computed over prefix plus free field. A wrong length yields −1,
                ' which is inserted as the two characters "-1".
                Digito = CStr(Digito_Codigo_Barras(StringResources.GetCachedString(1275685676) & Campo_Livre))
                Codigo_de_Barras = StringResources.GetCachedString(1275685676) & Digito & Campo_Livre
            ElseIf Digit_CEP(ResolveContext().GetDocumentNumber()) Then
                Campo_Livre = Fator & Valor & Nosso_Numero & Formatacao.ImpZeros(Left(Cidade, Len(Cidade) - 1), 4, False, True, False) & Formatacao.ImpZeros(Left(Bairro, Len(Bairro) - 1), 8, False, True, False) & Formatacao.ImpZeros(Left(ResolveContext().GetFullName(), 2), 2, False, True, False)
                Digito = CStr(Digito_Codigo_Barras(StringResources.GetCachedString(1275685676) & Campo_Livre))
                Codigo_de_Barras = StringResources.GetCachedString(1275685676) & Digito & Campo_Livre
            Else
                ' Numbers of 7 or more characters take the wider 17-character layout from
                ' FormatNumber and skip city and neighborhood.
                Campo_Livre = Fator & Valor & StringResources.GetCachedString(1276829225) & Nosso_Numero & Formatacao.ImpZeros(Left(ResolveContext().GetFullName(), 2), 2, False, True, False)
                Digito = CStr(Digito_Codigo_Barras(StringResources.GetCachedString(1275685676) & Campo_Livre))
                Codigo_de_Barras = StringResources.GetCachedString(1275685676) & Digito & Campo_Livre
            End If

            ' Any other length shows a message with the actual length and barcode, then clears
            ' both outputs.
            If Len(Codigo_de_Barras) = 44 Then
                ' primeiro campo juntamos: o código do banco, código da moeda, as cinco primeiras posições
                ' do campo livre e DV (modulo10) deste campo
                Campo_Livre = StringResources.GetCachedString(1275685676) & Mid(Codigo_de_Barras, 20, 5)
                ' Field one takes barcode positions 20–24, the first five of the free field,
                ' behind the bank prefix. Its digit is appended after the second half.
                Linha_Digital = CStr(Modulo10(Campo_Livre))
                Linha_Digital = Mid(Campo_Livre, 1, 5) & StringResources.GetCachedString(1276641373) & Mid(Campo_Livre, 6, 5) & Linha_Digital & StringResources.GetCachedString(1276644595)
                ' segundo campo juntamos: as posições 6 a 15 do campo livre
                ' e DV (modulo10) deste campo
                Campo_Livre = CStr(Modulo10(Mid(Codigo_de_Barras, 25, 10)))
                Linha_Digital = Linha_Digital & Mid(Codigo_de_Barras, 25, 5) & StringResources.GetCachedString(1276641373) & Mid(Codigo_de_Barras, 30, 5) & Campo_Livre & StringResources.GetCachedString(1276644595)
                ' terceiro campo juntamos: as posições 16 a 25 do campo livre
                ' e DV (modulo10) deste campo
                Campo_Livre = CStr(Modulo10(Mid(Codigo_de_Barras, 35, 10)))
                Linha_Digital = Linha_Digital & Mid(Codigo_de_Barras, 35, 5) & StringResources.GetCachedString(1276641373) & Mid(Codigo_de_Barras, 40, 5) & Campo_Livre & StringResources.GetCachedString(1276644595)
                ' quarto campo: DV geral do código de barras
                Linha_Digital = Linha_Digital & Mid(Codigo_de_Barras, 5, 1) & StringResources.GetCachedString(1276644595)
                ' quinto campo: fator de vencimento e valor
                Linha_Digital = Linha_Digital & Fator & Valor

            Else
                Geral.MsgBox(StringResources.GetCachedString(1275685691) & CStr(Len(Codigo_de_Barras)) & StringResources.GetCachedString(1276644135) & Codigo_de_Barras & StringResources.GetCachedString(1275685753), _
            MsgBoxStyle.Exclamation, StringResources.GetCachedString(1275685021))
                Linha_Digital = String.Empty
                Codigo_de_Barras = String.Empty

            End If

            ' Only layouts for numbers shorter than 7 characters get a check digit here, and those
            ' always go through Modulo11_Fixo. Empty numbers were already excluded above.
            If Len(ResolveContext().GetDocumentNumber()) < 7 Then
                Nosso_Numero = Nosso_Numero & StringResources.GetCachedString(1276641573) & Digit_Nosso_Numero(ResolveContext().GetDocumentNumber(), Nosso_Numero)
            End If

            ' Splits the last character off the raw city and neighborhood names with a separator,
            ' so "12345" becomes "1234", separator, "5". Left throws if either name is empty.
            Agencia_Conta = Left(ResolveContext().GetCityName(), Len(ResolveContext().GetCityName()) - 1) & StringResources.GetCachedString(1276641573) & Right(ResolveContext().GetCityName(), 1) & StringResources.GetCachedString(1276685616) & Left(ResolveContext().GetNeighborhood(), Len(ResolveContext().GetNeighborhood()) - 1) & StringResources.GetCachedString(1276641573) & Right(ResolveContext().GetNeighborhood(), 1)
        End If

    End Sub

    ''' <summary>
    ''' The ByRef output is left as the caller passed it; the same holds for ProcessRecord and
    ''' ProcessQuery below.
    ''' </summary>
    Protected Overrides Sub ProcessEntry(ByVal Numero As String, ByVal Caracter_Addion_NossoNumero As Boolean, ByRef Nosso_Numero_Out As String)
    End Sub

    Protected Overrides Sub ProcessRecord(ByVal Agencia As String, ByVal Nosso_Numero As String, ByVal Com_Digito As Boolean, ByVal Carteira As Short, ByRef Nosso_Numero_Out As String, ByVal Fator_Vencimento As String, ByVal Sequencial As String, ByVal Codigo_de_Barras As String, ByVal Valor_Boleto As Double)
    End Sub

    Protected Overrides Sub ProcessQuery(ByVal Linha As String, ByVal Prefixo As String, ByRef Nosso_Numero_Out As String, ByRef Campo_Out As String)
    End Sub

End Class
