' Builds the numbered codes for one source kind on top of DataAccessBase: a seven-digit sequence
' with an optional Modulo11 check digit, and a 44-character code with a typed line derived from
' it. ReadTextState reads its inputs from ResolveContext, calls BuildFormattedCode for the number,
' places the DigitoCodigoBarras digit after the bank prefix, then splits the tail into three
' groups that each get a Modulo10 digit. SaveEntry trims the last character off account and branch
' values before the base class stores them. SourceKind and ReadRecordState both report 33 and must
' agree.
Imports NORRARA

Public NotInheritable Class AccessKeyBuilder
    Inherits DataAccessBase

    Public Sub New()
        SwitchWriters(True)
    End Sub

    Public Overrides Function GetFieldText(prefixo As String, sequencia As Integer) As String
        ' Joins the first six characters of prefixo, a cached separator, today's day and month
        ' (ImpZeros width 2 each) and sequencia (ImpZeros width 4); for prefixo "ABCDEFGH", 5
        ' March and sequence 12 the parts are "ABCDEF", separator, "05", "03", "0012".
        Return Left(prefixo, 6) + StringResources.GetCachedString(1276967754) + Formatacao.ImpZeros(CStr(Microsoft.VisualBasic.Day(Today)), 2) + Formatacao.ImpZeros(CStr(Month(Today)), 2) + Formatacao.ImpZeros(CStr(sequencia), 4)
    End Function
    Public Overrides Function GetSourceName() As String
        Return StringResources.GetCachedString(1275691953)
    End Function
    Public Overrides Function SourceKind() As DocumentKind
        Return 33
    End Function
    Public Overrides Function IsSecondaryOption() As Boolean
        Return False
    End Function
    Public Overrides Function UseFastFilter() As Boolean
        Return True
    End Function
    Public Overrides Function BuildSearchName(Optional espaços As Boolean = False) As String
        Return StringResources.GetCachedString(1275701011)
    End Function
    Public Overrides Function DataSourceType() As String
        Return StringResources.GetCachedString(1276649934)
    End Function
    Public Overrides Function GroupLevel() As String
        Return StringResources.GetCachedString(1276648305)
    End Function
    Public Overrides Sub SaveEntry(chave As String, descricao As String, conta As String, agencia As String, sequencia As Integer, ativo As Boolean, campo1 As String, campo2 As String, campo3 As String)
        ' Both values are trimmed, then lose their last character only when longer than one
        ' character, so " 12345 " is stored as "1234" while "7" or "" pass through unchanged.
        conta = Trim(conta)
        If Len(conta) > 1 Then
            conta = Left(conta, Len(conta) - 1)
        End If
        agencia = Trim(agencia)
        If Len(agencia) > 1 Then
            agencia = Left(Trim(agencia), Len(Trim(agencia)) - 1)
        End If
        MyBase.SaveEntry(chave, descricao, conta, agencia, sequencia, ativo, campo1, campo2, campo3)
    End Sub
    Protected Overrides Sub ProcessQuery(lin As String, ByVal sequencial As String, ByRef NovoCNSA As String, ByRef Nosso_Numero As String)
        ' Takes characters 63 to 70 of the line, keeps only digits, converts them with ValBigInt
        ' and then drops the final character of that result.
        NovoCNSA = Numeros.ValBigInt(Formatacao.So_Numeros(Mid(lin, 63, 8)))
        NovoCNSA = Left(NovoCNSA, Len(NovoCNSA) - 1)
        Nosso_Numero = Val(Formatacao.So_Numeros(Mid(lin, 127, 8)))
    End Sub
    Protected Overrides Sub ProcessEntry(lin As String, flag As Boolean, ByRef NovoCART As String)
        ' The whole line goes to Modulo11, which strips non-digits before weighting.
        NovoCART = DigitoNossoNumero(lin)
    End Sub
    Protected Overrides Sub ProcessRecord(linha As String, sequencial As String, comDigito As Boolean, tipo As Short, ByRef nossoNumero As String, carteira As String, agencia As String, conta As String, valor As Double)
        ' Val then CStr removes leading zeros, so "0042" reaches BuildFormattedCode as "42".
        nossoNumero = BuildFormattedCode(CStr(Val(sequencial)), agencia, conta, carteira, valor, comDigito)
    End Sub
    ''' <summary>
    ''' Weights alternate 1 and 2 and the starting weight depends on odd or even length, so the
    ''' rightmost digit always gets weight 2; for "12" the products are 1 and 4, total 5, result 10
    ''' - 5 = 5, and a total ending in 0 gives 0.
    ''' </summary>
    Private Function Modulo10(ByVal numero As String) As Short
        Dim tamanho As Short = Len(numero)
        Dim i, peso As Short
        If tamanho Mod 2 = 0 Then
            peso = 1
        Else
            peso = 2
        End If
        Dim produto As String
        Dim produtos As String = ""
        Dim j As Short
        Dim soma As String
        Dim total As Integer
        For i = 1 To tamanho
            produto = CStr(peso * Val(Mid(numero, i, 1)))
            ' Repeated digit summing turns a two-digit product into one digit, e.g. 18 becomes 9,
            ' so every entry in produtos is a single digit.
            Do While Val(produto) > 9
                soma = ""
                For j = 1 To Len(produto)
                    soma = CStr(Val(soma) + Val(Mid(produto, j, 1)))
                Next
                produto = soma
            Loop
            produtos += produto
            If peso = 1 Then
                peso = 2
            Else
                peso = 1
            End If
        Next
        total = 0
        For i = 1 To Len(produtos)
            total = CInt(total + Val(Mid(produtos, i, 1)))
        Next
        peso = total Mod 10
        If peso = 0 Then
            Modulo10 = 0
        Else
            Modulo10 = 10 - peso
        End If
    End Function
    ''' <summary>
    ''' Needs exactly 43 characters and returns -1 otherwise; weights run 2 to 9 from the rightmost
    ''' character and wrap back to 2.
    ''' </summary>
    Private Function DigitoCodigoBarras(ByVal codigo As String) As Short
        If Len(codigo) <> 43 Then
            DigitoCodigoBarras = -1
        Else
            Dim i As Short
            Dim peso As Integer = 1
            Dim soma As Double = 0
            For i = Len(codigo) To 1 Step -1
                ' peso starts at 1 and is raised before use, so the first weight applied is 2.
                peso = peso + 1
                If peso > 9 Then
                    peso = 2
                End If
                soma += peso * Val(Mid(codigo, i, 1))
            Next
            ' Mod binds tighter than minus, so this is 11 minus the remainder; a sum of 105 leaves
            ' 6 and gives 5, while a sum of 100 leaves 1, gives 10 and is replaced by 1.
            i = CShort(11 - soma Mod 11)
            If i = 0 OrElse i = 10 OrElse i = 11 Then
                DigitoCodigoBarras = 1
            Else
                DigitoCodigoBarras = i
            End If
        End If
    End Function
    Private Function DigitoNossoNumero(ByVal numero As String) As String
        Dim digito As String = Modulo11(numero)
        Return digito
    End Function
    Public Function BuildFormattedCode(ByVal sequencial As String, ByVal agencia As String, ByVal conta As String, ByVal carteira As String, ByVal valor As Double, ByVal comDigito As Boolean) As String
        ' An empty branch, account or portfolio yields an empty string, which ReadTextState treats
        ' as nothing to build.
        If agencia = "" OrElse conta = "" OrElse carteira = "" Then
            BuildFormattedCode = ""
        Else
            carteira = Left(Formatacao.So_Numeros(carteira), 2)
            conta = Formatacao.So_Numeros(conta)
            conta = Left(conta, Len(conta) - 1)
            agencia = CStr(Val(Formatacao.So_Numeros(agencia)))
            If Len(agencia) < 4 Then
                agencia = Formatacao.ImpZeros(agencia, 4)
            End If
            agencia = Formatacao.ImpZeros(agencia, 4)
            ' Val and CInt turn the sequence into an integer before ImpZeros widens it to 7, so
            ' "42" becomes "0000042".
            Dim numero As String = Formatacao.ImpZeros(CStr(CInt(Val(sequencial))), 7)
            If comDigito Then
                ' The check digit is computed on the seven-digit padded number, not on the raw
                ' sequence.
                numero = numero + StringResources.GetCachedString(1276641573) + Modulo11(numero)
            End If
            BuildFormattedCode = numero
        End If
    End Function
    Private Function Modulo11(ByVal numero As String) As String
        ' Non-digits are removed first; if none remain the result is the text "-1".
        numero = Formatacao.So_Numeros(numero)
        Dim i, posicao As Short
        If Trim(numero) = "" Then
            Modulo11 = CStr(-1)
        Else
            Dim resto As Double
            Dim produtos As Object
            Dim soma As Integer
            Dim pesos As Object = New Integer() {2, 3, 4, 5, 6, 7, 8, 9}
            ' The array has Len(numero) + 1 slots and index 0 is never filled, matching the
            ' 1-based Mid positions and the sum loop.
            produtos = New Object(Len(numero)) {}
            posicao = 0
            For i = Len(numero) To 1 Step -1
                produtos(i) = Val(pesos(posicao)) * Val(Mid(numero, i, 1))
                posicao = posicao + 1
                ' UBound of the weight table is 7, so after weight 9 the next digit to the left
                ' gets weight 2 again.
                If posicao > UBound(pesos, 1) Then
                    posicao = 0
                End If
            Next
            soma = 0
            For i = 1 To UBound(produtos, 1)
                soma = CInt(soma + Val(produtos(i)))
            Next
            ' For "0000042" the products from the right are 2×2 and 4×3, sum 16, remainder 5,
            ' digit 11 - 5 = 6; remainders 10, 1 and 0 map to cached strings instead of a number.
            resto = soma Mod 11
            If resto = 10 Then
                Modulo11 = StringResources.GetCachedString(1276651315)
            ElseIf resto = 1 OrElse resto = 0 Then
                Modulo11 = StringResources.GetCachedString(1276648305)
            Else
                Modulo11 = CStr(11 - resto)
            End If
        End If
    End Function
    Protected Overrides Sub ReadRecordState(ByRef codigo As Short, ByRef nome As String, ByRef nomeAbreviado As String, ByRef versao As Short, ByRef especie As String, ByRef tipo As DocumentKind)
        ' Must stay equal to the value returned by SourceKind.
        tipo = 33
        codigo = 33
        nome = StringResources.GetCachedString(1276963670)
        nomeAbreviado = StringResources.GetCachedString(1275680828)
        versao = 1
        especie = StringResources.GetCachedString(1275701057)
    End Sub
    Protected Overrides Sub ReadTextState(ByRef NossoNumero As String, ByRef LinhaDigitavel As String, ByRef CodigoBarra As String, ByRef AgenciaCodigo As String)
        ' Sequence, city name, neighborhood, full name and reference from the context act as
        ' sequence, branch, account, portfolio and value; keeping only digits gives the number
        ' with its check digit last, and an empty result leaves every output untouched.
        NossoNumero = Formatacao.So_Numeros(BuildFormattedCode(CStr(ResolveContext().Sequencial), ResolveContext().GetCityName(), ResolveContext().GetNeighborhood(), ResolveContext().GetFullName(), Numeros.ValEx(ResolveContext().GetReference(), 0), True))
        If NossoNumero <> "" Then
            Dim digitoNN As Short = Val(Right(BuildFormattedCode(CStr(ResolveContext().Sequencial), ResolveContext().GetCityName(), ResolveContext().GetNeighborhood(), ResolveContext().GetFullName(), Numeros.ValEx(ResolveContext().GetReference(), 0), True), 1))
            Dim linha, agencia, campoLivre As String
            ' The balance is converted to cents with Math.Round, which rounds halves to even, so
            ' 123.45 becomes "0000012345" after ImpZeros width 10.
            Dim valor As String = CStr(Math.Round(Numeros.ValEx(ResolveContext().GetBalance()) * 100))
            valor = Formatacao.ImpZeros(valor, 10)
            Dim banco As String
            Dim fator As String = CustomerRecord.FormatDaysSinceEpoch(ResolveContext().GetBirthDate())
            agencia = CStr(Val(Formatacao.So_Numeros(ResolveContext().GetCityName())))
            If Len(agencia) < 5 Then
                agencia = Formatacao.ImpZeros(agencia, 5)
            End If
            agencia = Formatacao.ImpZeros(agencia, 4)
            Dim contaSemDV As String = Formatacao.ImpZeros(Left(Formatacao.So_Numeros(Left(ResolveContext().GetNeighborhood(), Len(ResolveContext().GetNeighborhood()) - 1)), 9), 9)
            ' The bank prefix is the context number padded to 3 plus a cached string; the check
            ' digit is later inserted right after it.
            banco = Formatacao.ImpZeros(CStr(ResolveContext().GetNumber()), 3) + StringResources.GetCachedString(1276963011)
            Dim valorFator As String = fator + valor
            Dim DAC As Short
            ' The first variant is chosen when the portfolio value is 5 or the context is active;
            ' the same string is written back as the full name at the end when the portfolio is 5.
            Dim especie As String = If(Val(ResolveContext().GetFullName()) = 5 OrElse ResolveContext().IsActive(), StringResources.GetCachedString(1276382099), StringResources.GetCachedString(1276408633))
            campoLivre = StringResources.GetCachedString(1276963011) + Formatacao.ImpZeros(ResolveContext().GetDocumentNumber(), 7) + Formatacao.ImpZeros(NossoNumero, 13) + StringResources.GetCachedString(1276648305) + especie
            ' DigitoCodigoBarras returns -1 unless the joined parts are exactly 43 characters, so
            ' the width of each part matters.
            DAC = DigitoCodigoBarras(banco + valorFator + campoLivre)
            CodigoBarra = banco + CStr(DAC) + valorFator + campoLivre
            ' A code of any other length shows its length and content in a message, and both the
            ' code and the typed line are cleared.
            If Len(CodigoBarra) = 44 Then
                LinhaDigitavel = ""
                ' The first group takes the bank number, its cached suffix and the first five
                ' characters of the free field, split after five characters, followed by its
                ' Modulo10 digit over the digits only.
                linha = Formatacao.ImpZeros(CStr(ResolveContext().GetNumber()), 3) + StringResources.GetCachedString(1276963011) + Left(campoLivre, 5)
                linha = Left(linha, 5) + StringResources.GetCachedString(1276641373) + Right(linha, 4)
                LinhaDigitavel = LinhaDigitavel + linha + CStr(Modulo10(Formatacao.So_Numeros(linha))) + StringResources.GetCachedString(1276679867)
                ' The second group is characters 6 to 15 and the third the last ten of the free
                ' field; with a 25-character free field the three groups cover it exactly.
                linha = Mid(campoLivre, 6, 10)
                linha = Left(linha, 5) + StringResources.GetCachedString(1276641373) + Right(linha, 5)
                LinhaDigitavel = LinhaDigitavel + linha + CStr(Modulo10(Formatacao.So_Numeros(linha))) + StringResources.GetCachedString(1276679867)
                linha = Right(campoLivre, 10)
                linha = Left(linha, 5) + StringResources.GetCachedString(1276641373) + Right(linha, 5)
                LinhaDigitavel = LinhaDigitavel + linha + CStr(Modulo10(Formatacao.So_Numeros(linha))) + StringResources.GetCachedString(1276679867)
                ' The typed line ends with the overall check digit and then the factor and value
                ' with no separator between them.
                LinhaDigitavel = LinhaDigitavel + CStr(DAC) + StringResources.GetCachedString(1276679867)
                LinhaDigitavel = LinhaDigitavel + fator + valor
            Else
                Geral.MsgBox(StringResources.GetCachedString(1275685691) + CStr(Len(CodigoBarra)) + StringResources.GetCachedString(1276644135) + CodigoBarra, MsgBoxStyle.Exclamation, StringResources.GetCachedString(1275701073))
                LinhaDigitavel = ""
                CodigoBarra = ""
            End If
            ' For "00000426" this gives "0000042", the cached separator and "6".
            NossoNumero = Left(NossoNumero, Len(NossoNumero) - 1) + StringResources.GetCachedString(1276641573) + Right(NossoNumero, 1)
            Dim conta As String = Formatacao.ImpZeros(Left(ResolveContext().GetNeighborhood(), 9), 9)
            AgenciaCodigo = Formatacao.ImpZeros(agencia, 4) + StringResources.GetCachedString(1276651139) + conta
            ' This changes the shared context, so later callers reading the full name see the
            ' replaced value instead of 5.
            If Val(ResolveContext().GetFullName()) = 5 Then
                ResolveContext().SetFullName(StringResources.GetCachedString(1276382099))
            End If
        End If
    End Sub
    Protected Overrides Sub ValidateEntry(lin As String, flag As Boolean, ByRef resultado As String)
    End Sub
    Protected Overrides Sub SubmitRecord(linha As String, sequencial As String, comDigito As Boolean, tipo As Short, ByRef nossoNumero As String, carteira As String, agencia As String, conta As String, valor As Double)
    End Sub
    Protected Overrides Sub RunQuery(lin As String, ByVal sequencial As String, ByRef NovoCNSA As String, ByRef Nosso_Numero As String)
    End Sub
End Class
