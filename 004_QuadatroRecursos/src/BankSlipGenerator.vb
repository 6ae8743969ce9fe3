' Adapts a generic data-access base to one bank-slip source. It supplies the source's identifying
' values, removes the trailing check character from branch and account before saving, and builds
' the "nosso número": the portfolio followed by an 11-digit sequence, with an optional check
' digit. ReadTextState drives the main path. It calls BuildBarcodeLine twice, checks the 44-digit
' barcode with Mod11, checks each typed-line field with Mod10, and builds the remittance string
' with the weighted RetornaCampoLivre. All slip data is read from ResolveContext() on each call,
' and no state is kept in fields.
Imports NORRARA

Public NotInheritable Class BankSlipGenerator
    Inherits DataAccessBase

    Public Sub New()
        ' Each instance calls the base SwitchWriters with True before any other member can be
        ' used.
        SwitchWriters(True)
    End Sub

#Region "Geral()"

    ''' <summary>
    ''' Joins the first six characters of strOrigem, a cached text, today's day and month passed
    ''' through ImpZeros with width 2, and dtVenc passed through ImpZeros with width 4.
    ''' </summary>
    Public Overrides Function GetFieldText(ByVal strOrigem As String, ByVal dtVenc As Integer) As String
        Return Left$(strOrigem, 6) & StringResources.GetCachedString(1275684938) & Formatacao.ImpZeros(CStr(Microsoft.VisualBasic.Day(Today)), 2) & Formatacao.ImpZeros(CStr(Month(Today)), 2) & Formatacao.ImpZeros(CStr(dtVenc), 4)
    End Function

    Public Overrides Function GetSourceName() As String
        Return "IXBERA"
    End Function

    Public Overrides Function SourceKind() As DocumentKind
        Return DocumentKind.Bank237
    End Function

    Public Overrides Function IsSecondaryOption() As Boolean
        Return False
    End Function

    Public Overrides Function UseFastFilter() As Boolean
        Return True
    End Function

    Public Overrides Function BuildSearchName(Optional ByVal blnAbreviado As Boolean = False) As String
        Return StringResources.GetCachedString(1275685291)
    End Function

    Public Overrides Function DataSourceType() As String
        Return StringResources.GetCachedString(1276382147)
    End Function

    Public Overrides Function GroupLevel() As String
        Return StringResources.GetCachedString(1276382189)
    End Function

    ''' <summary>
    ''' Branch and account are trimmed and lose their last character, taken as the check digit,
    ''' before the base save. For example, " 12345 " becomes "1234". A value of one character or
    ''' less is kept as it is.
    ''' </summary>
    Public Overrides Sub SaveEntry(ByVal strNome As String, ByVal strCodigo As String, ByVal strAgencia As String, ByVal strConta As String, ByVal intNumero As Integer, ByVal blnAtivo As Boolean, ByVal strInfo1 As String, ByVal strInfo2 As String, ByVal strInfo3 As String)
        strAgencia = Trim$(strAgencia)
        If Len(strAgencia) > 1 Then
            strAgencia = Left$(strAgencia, Len(strAgencia) - 1)
        End If
        strConta = Trim$(strConta)
        If Len(strConta) > 1 Then
            strConta = Left$(Trim$(strConta), Len(Trim$(strConta)) - 1)
        End If
        MyBase.SaveEntry(strNome, strCodigo, strAgencia, strConta, intNumero, blnAtivo, strInfo1, strInfo2, strInfo3)
    End Sub

    ''' <summary>
    ''' Reads the 20-character field starting at column 127 and swaps one cached text for another.
    ''' It keeps only the digits, and Val drops the leading zeros, so "00000000000123456785" gives a
    ''' full number of "123456785".
    ''' </summary>
    Protected Overrides Sub ProcessQuery(ByVal strLinha As String, ByVal strArquivo As String, ByRef strNumero As String, ByRef strNumeroCompleto As String)
        strNumero = CStr(Val(Formatacao.So_Numeros(Replace(Mid(strLinha, 127, 20), StringResources.GetCachedString(1276871524), StringResources.GetCachedString(1276648305)))))
        ' The short number drops the final digit, taken as the check digit, so the example above
        ' gives "12345678".
        strNumero = Left$(strNumero, Len(strNumero) - 1)
        strNumeroCompleto = CStr(Val(Formatacao.So_Numeros(Replace(Mid(strLinha, 127, 20), StringResources.GetCachedString(1276871524), StringResources.GetCachedString(1276648305)))))
    End Sub

    Protected Overrides Sub ProcessEntry(ByVal strLinha As String, ByVal blnFlag As Boolean, ByRef strResultado As String)
        ' Uses the overload that weights the digits 2 to 7 and returns cached text 1276648305 when
        ' the remainder is 1.
        strResultado = RetornaCampoLivre(strLinha)
    End Sub

    Protected Overrides Sub ProcessRecord(ByVal strRegistro As String, ByVal strNumero As String, ByVal blnLinhaDigitavel As Boolean, ByVal nQuantidade As Short, ByRef strResultado As String, ByVal strCarteira As String, ByVal strAgencia As String, ByVal strConta As String, ByVal dblValor As Double)
        ' Val strips the leading zeros from the number before the portfolio is prefixed.
        strResultado = BuildBarcodeLine(CStr(Val(strNumero)), strAgencia, strConta, strCarteira, dblValor, blnLinhaDigitavel)
    End Sub

#End Region

    Private Function Mod10(ByVal sequencia As String) As Short
        'Rotina que calcula o Módulo 10 do código de barra e linha digitável onde o elemento retornado é o DAC - Dígito de Auto Conferência
        Dim tamanho As Short = Len(sequencia)
        Dim digito As Short
        Dim parcial As String
        Dim concatenado As String
        Dim soma As Integer
        Dim resto As Integer
        Dim posDigito As Short
        Dim somaDigitos As String
        Dim peso As Short
        Dim posicao As Short
        Dim posSoma As Short
        If tamanho Mod 2 = 0 Then peso = 1 Else peso = 2 'define o peso inicial como 1 se o tamanho da sequencia de numeros for par, caso contrario 2
        concatenado = String.Empty
        For posicao = 1 To tamanho
            ' Weights alternate 1 and 2 from the left, and the start is chosen so the last digit
            ' always gets 2.
            parcial = CStr(peso * Val(Mid(sequencia, posicao, 1)))
            ' A product above 9 is replaced by the sum of its digits, so 14 becomes 5. With
            ' single-digit inputs, one pass is enough.
            Do While Val(parcial) > 9
                somaDigitos = String.Empty
                For posDigito = 1 To Len(parcial)
                    somaDigitos = CStr(Val(somaDigitos) + Val(Mid(parcial, posDigito, 1)))
                Next posDigito
                parcial = somaDigitos
            Loop
            concatenado = concatenado & parcial
            If peso = 1 Then peso = 2 Else peso = 1
        Next posicao
        soma = 0
        For posSoma = 1 To Len(concatenado)
            soma = soma + Val(Mid(concatenado, posSoma, 1))
        Next posSoma
        resto = soma Mod 10
        ' Gives the complement to the next multiple of ten. For "123" the weights are 2, 1, 2 and
        ' the products are 2, 2, 6, which sum to 10, so the digit is 0.
        If resto = 0 Then digito = 0 Else digito = 10 - resto
        Mod10 = digito
    End Function

    Private Function Mod11(ByVal sequencia As String) As Short
        ' Only a barcode without its check digit, which has 43 digits, is accepted.
        If Len(sequencia) <> 43 Then 'Se o padrão não for o esperado retorna constante de erro
            Mod11 = -1
            Exit Function
        End If
        Dim peso As Integer = 1
        Dim soma As Double = 0
        Dim posicao As Short
        Dim digito As Integer
        ' Weights run from the rightmost digit and cycle 2 to 9. Peso starts at 1 so the first
        ' increment makes it 2.
        For posicao = Len(sequencia) To 1 Step -1
            peso = peso + 1
            If peso > 9 Then peso = 2
            soma = soma + Val(Mid(sequencia, posicao, 1)) * peso 'Multiplica o digito pelo peso correspondente
        Next posicao
        ' Mod binds tighter than the minus, so this is 11 minus the remainder, which falls between
        ' 1 and 11.
        digito = 11 - soma Mod 11
        ' Remainders of 0 and 1 give 11 and 10, and both map to 1, so the barcode check digit is
        ' never 0.
        If digito = 0 OrElse digito = 10 OrElse digito = 11 Then
            Mod11 = 1
        Else
            Mod11 = digito
        End If
    End Function

    Private Function RetornaCampoLivre(ByVal campoLivre As String) As String
        Dim digito As String = RetornaCampoLivre(campoLivre, True, True)
        Return digito
    End Function

    Public Function BuildBarcodeLine(ByVal strNossoNumero As String, ByVal strAgencia As String, ByVal strConta As String,
                            ByVal strCarteira As String, ByVal sngValor As Double, ByVal blnLinhaDigitavel As Boolean) As String
        ' If branch, account or portfolio is empty, an empty string is returned, and ReadTextState
        ' treats that as "nothing to build".
        If strAgencia = String.Empty OrElse strConta = String.Empty OrElse strCarteira = String.Empty Then
            BuildBarcodeLine = String.Empty
            Exit Function
        End If
        ' The portfolio is cut to its first two digits.
        strCarteira = Left$(Formatacao.So_Numeros(strCarteira), 2)
        strConta = Formatacao.So_Numeros(strConta)
        strConta = Left$(strConta, Len(strConta) - 1)
        strAgencia = CStr(Val(Formatacao.So_Numeros(strAgencia)))
        If Len(strAgencia) < 5 Then strAgencia = Formatacao.ImpZeros(strAgencia, 5)
        strAgencia = Formatacao.ImpZeros(strAgencia, 4)
        ' The result is two portfolio digits followed by the sequence from ImpZeros with width 11.
        ' For portfolio "09" and sequence "123", this gives "09" followed by "123" in an
        ' 11-character field.
        Dim numero As String = strCarteira & Formatacao.ImpZeros(CStr(Val(strNossoNumero)), 11)
        If blnLinhaDigitavel = True Then
            ' The check digit is computed over the same digits with weights 2 to 7. Because the
            ' Mod10 flag is False, a remainder of 1 gives cached text 1276871524.
            numero = numero & "-" & RetornaCampoLivre(numero, True, False)
        End If
        BuildBarcodeLine = numero
    End Function

    ''' <summary>
    ''' The parameter named Mod10 hides the Mod10 function inside this body, so it is only a flag
    ''' here.
    ''' </summary>
    Private Function RetornaCampoLivre(ByVal campoLivre As String, ByVal vbMod11 As Boolean, ByVal Mod10 As Boolean) As String
        campoLivre = Formatacao.So_Numeros(campoLivre)
        ' If no digits remain, the text "-1" is returned in place of a check digit.
        If Trim$(campoLivre) = String.Empty Then
            RetornaCampoLivre = CStr(-1)
            Exit Function
        End If
        Dim posicao As Short
        Dim posSoma As Short

        Dim pesos As Object = If(vbMod11, New Integer() {2, 3, 4, 5, 6, 7}, New Integer() {2, 3, 4, 5, 6, 7, 8, 9})

        ' Index 0 is never filled, and the products occupy indexes 1 to the digit count, so the
        ' sum below starts at 1.
        Dim produtos As Object = New Object(Len(campoLivre)) {}
        Dim indicePeso As Short = 0
        ' Weights cycle from the rightmost digit. For "0912" the products are 2×2, 1×3, 9×4 and
        ' 0×5, which sum to 43.
        For posicao = Len(campoLivre) To 1 Step -1
            produtos(posicao) = Val(pesos(indicePeso)) * Val(Mid(campoLivre, posicao, 1))
            indicePeso = indicePeso + 1
            If indicePeso > UBound(pesos) Then indicePeso = 0
        Next posicao
        Dim soma As Integer = 0
        For posSoma = 1 To UBound(produtos)
            soma = CInt(soma + Val(produtos(posSoma)))
        Next posSoma
        Dim resto As Double = soma Mod 11
        If resto = 1 Then
            If Mod10 Then
                RetornaCampoLivre = StringResources.GetCachedString(1276648305)
            Else
                RetornaCampoLivre = StringResources.GetCachedString(1276871524)
            End If
        ElseIf resto = 0 Then
            RetornaCampoLivre = StringResources.GetCachedString(1276648305)
        Else
            ' A remainder of 2 to 10 gives 11 minus the remainder. For the sum of 43 the remainder
            ' is 10, so the result is "1".
            RetornaCampoLivre = CStr(CShort(11 - soma Mod 11))
        End If
    End Function

#Region " GERA INSTANCIAS DE BOLETOS "
    'PARA GERAR REMESSA
    Protected Overrides Sub ReadRecordState(ByRef pnCodDoPortador As Short, ByRef psNomeDoPortador As String, ByRef psAgencia As String, ByRef pnRemessa As Short, ByRef psCodDaEmpresaConvenio As String, ByRef pnCarteira As DocumentKind)
        ' The remittance header values are fixed: portador code 237, remittance counter 0, and the
        ' same DocumentKind as SourceKind. Branch and agreement code come from cached texts.
        pnCarteira = DocumentKind.Bank237
        pnCodDoPortador = 237
        psNomeDoPortador = "IXBERA"
        psAgencia = StringResources.GetCachedString(1275680961)
        pnRemessa = 0
        psCodDaEmpresaConvenio = StringResources.GetCachedString(1275685357)
    End Sub

    'PARA SEQUENCIAR BOLETOS BAIXADOS
    Protected Overrides Sub ReadTextState(ByRef strNossoNumero As String, ByRef strLinhaDig As String, ByRef strCodigoDeBarra As String, ByRef StrRemessa As String)
        ' Context values feed BuildBarcodeLine as follows: GetCityName as branch, GetNeighborhood
        ' as account, GetFullName as portfolio, and Sequencial as the sequence. This first call
        ' has no check digit.
        strNossoNumero = BuildBarcodeLine(CStr(ResolveContext().Sequencial), ResolveContext().GetCityName(), ResolveContext().GetNeighborhood(), ResolveContext().GetFullName(), Numeros.ValEx(ResolveContext().GetReference(), CType(0, Numeros.TiposNumerosValEx)), False)
        ' An empty nosso número means a required context value was empty, so all the outputs are
        ' left untouched.
        If strNossoNumero = String.Empty Then Exit Sub
        ' The call is repeated with the check digit and its last character is kept. Val turns a
        ' non-digit character into 0.
        Dim verificador As Short = Val(Right$(BuildBarcodeLine(CStr(ResolveContext().Sequencial), ResolveContext().GetCityName(), ResolveContext().GetNeighborhood(), ResolveContext().GetFullName(), Numeros.ValEx(ResolveContext().GetReference(), CType(0, Numeros.TiposNumerosValEx)), True), 1))
        ' Scales the balance by 100 so the decimal point disappears. For example, 12.34 becomes
        ' 1234, which is then passed through ImpZeros with width 10.
        Dim valorBoleto As String = CStr(Numeros.ValEx(ResolveContext().GetBalance()) * 100)  'retira os pontos decimais da string
        valorBoleto = Formatacao.ImpZeros(valorBoleto, 10)
        Dim fator As String = CustomerRecord.FormatDaysSinceEpoch(ResolveContext().GetBirthDate())
        Dim trecho As String
        Dim agencia As String
        Dim campoLivre As String
        Dim fatorValor As String
        Dim contaRemessa As String
        Dim prefixo As String
        Dim conta As String
        agencia = CStr(Val(Formatacao.So_Numeros(ResolveContext().GetCityName())))
        If Len(agencia) < 5 Then agencia = Formatacao.ImpZeros(agencia, 5)
        agencia = Formatacao.ImpZeros(agencia, 4)
        ' The last character of the account, taken as its check digit, is dropped. The rest is
        ' reduced to seven digits.
        conta = Left$(ResolveContext().GetNeighborhood(), Len(ResolveContext().GetNeighborhood()) - 1)
        conta = Formatacao.ImpZeros(Left$(Formatacao.So_Numeros(conta), 7), 7)
        contaRemessa = ResolveContext().GetNeighborhood()
        ' The four-character barcode head is the GetNumber value from ImpZeros with width 3,
        ' followed by a fixed "9".
        prefixo = Formatacao.ImpZeros(CStr(ResolveContext().GetNumber()), 3) & "9"
        fatorValor = fator & valorBoleto
        ' The free field is built from four branch characters, thirteen of the nosso número, seven
        ' of the account and one cached text. It comes to 25 characters when each part fills its
        ' width.
        campoLivre = Formatacao.ImpZeros(Left$(Formatacao.So_Numeros(agencia), 4), 4) & Formatacao.ImpZeros(strNossoNumero, 13) & Formatacao.ImpZeros(Left$(Formatacao.So_Numeros(conta), 7), 7) & StringResources.GetCachedString(1276648305)
        ' Mod11 returns -1 unless head, factor, value and free field add up to exactly 43 digits.
        Dim strDAC As Short = Mod11(prefixo & fatorValor & campoLivre)
        ' The check digit is inserted as the fifth character, which makes the 44 characters the
        ' next check expects.
        strCodigoDeBarra = prefixo & CStr(strDAC) & fatorValor & campoLivre
        If Len(strCodigoDeBarra) = 44 Then
            strLinhaDig = String.Empty
            ' The first typed field is the head plus the first five free-field digits. A dot goes
            ' after the fifth character, and Mod10 runs on the digits only, so the dot is ignored.
            trecho = Formatacao.ImpZeros(CStr(ResolveContext().GetNumber()), 3) & "9" & Left$(campoLivre, 5)
            trecho = Left$(trecho, 5) & "." & Right$(trecho, 4)
            strLinhaDig = strLinhaDig & trecho & CStr(Mod10(Formatacao.So_Numeros(trecho))) & " "
            ' The second and third fields are free-field positions 6 to 15 and 16 to 25. Each is
            ' split 5.5 and gets its own Mod10 digit.
            trecho = Mid(campoLivre, 6, 10)
            trecho = Left$(trecho, 5) & "." & Right$(trecho, 5)
            strLinhaDig = strLinhaDig & trecho & CStr(Mod10(Formatacao.So_Numeros(trecho))) & " "
            trecho = Mid(campoLivre, 16, 10)
            trecho = Left$(trecho, 5) & "." & Right$(trecho, 5)
            strLinhaDig = strLinhaDig & trecho & CStr(Mod10(Formatacao.So_Numeros(trecho))) & " "
            strLinhaDig = strLinhaDig & CStr(strDAC) & " "
            strLinhaDig = strLinhaDig & fator & valorBoleto
        Else
            ' A wrong length warns the user and clears both codes, but the nosso número is still
            ' reformatted below.
            Geral.MsgBox("A Linha Digitada deu " & CStr(Len(strCodigoDeBarra)) & " caracteres. Deveria ser 44. " & strCodigoDeBarra, MsgBoxStyle.Exclamation, "Atenção")
            strLinhaDig = String.Empty
            strCodigoDeBarra = String.Empty
        End If
        ' Formats the nosso número as portfolio, hyphen, eleven digits, hyphen, check digit. A
        ' check digit of 0 is shown as cached text 1276871524.
        strNossoNumero = Left$(strNossoNumero, 2) & "-" & Right$(strNossoNumero, Len(strNossoNumero) - 2) & "-" & If(verificador = 0, StringResources.GetCachedString(1276871524), verificador)
        'DEFINE A REMESSA CORRESPONDENTE A CARTEIRA
        contaRemessa = Formatacao.ImpZeros(Right$(ResolveContext().GetNeighborhood(), 8), 8)
        ' Splits off the last character with a hyphen, so "00123456" becomes "0012345-6".
        contaRemessa = Left$(contaRemessa, Len(contaRemessa) - 1) & "-" & Right$(contaRemessa, 1)
        ' The remittance string is branch, branch check digit, then account. The check digit uses
        ' weights 2 to 7 with the Mod10 flag False.
        StrRemessa = Formatacao.ImpZeros(agencia, 4) & "-" & RetornaCampoLivre(agencia, True, False) & "-" & contaRemessa
    End Sub
#End Region

#Region " GERA INSTANCIAS DE ARQUIVO DE REMESSA E RETORNO "

    ''' <summary>
    ''' This override has an empty body, so strResultado keeps whatever the caller passed in.
    ''' </summary>
    Protected Overrides Sub ValidateEntry(ByVal strLinha As String, ByVal blnFlag As Boolean, ByRef strResultado As String)
    End Sub

    Protected Overrides Sub SubmitRecord(ByVal strRegistro As String, ByVal strNumero As String, ByVal blnLinhaDigitavel As Boolean, ByVal nQuantidade As Short, ByRef strResultado As String, ByVal strCarteira As String, ByVal strAgencia As String, ByVal strConta As String, ByVal dblValor As Double)
    End Sub

    ''' <summary>
    ''' As with SubmitRecord, the ByRef numbers are returned unchanged.
    ''' </summary>
    Protected Overrides Sub RunQuery(ByVal strLinha As String, ByVal strArquivo As String, ByRef strNumero As String, ByRef strNumeroCompleto As String)
    End Sub
#End Region

End Class
