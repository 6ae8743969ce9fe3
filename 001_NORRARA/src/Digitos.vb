''' <summary>
''' Holds shared, stateless check-digit routines for numeric identifiers. These are a weighted
''' modulo-11 validator for registration numbers, calculators for modulo-11, modulo-10, EAN-13 and
''' DUN-14 digits and a cyclic-weight modulo-11 variant, plus a DUN-14 builder. Several calculators
''' first strip non-digits with Formatacao.So_Numeros and read each digit through Numeros.ValInt.
''' The builder validates its prefix, keeps the first twelve EAN-13 digits and appends the digit
''' from CalculaDigitoBarrasDun14. Unusable input gives -1, an empty string or False, except
''' CalculaDigitoBarras128, which returns 0 for empty input.
''' </summary>
<System.Security.SecuritySafeCritical>
Public NotInheritable Class Digitos

    ''' <summary>
    ''' Validates one or two trailing check digits; peso supplies the weights by position. Any
    ''' exception, such as a non-digit char in Convert.ToInt32 or peso too short, is caught and
    ''' gives False, and an nverificador other than 1 or 2 also gives False.
    ''' </summary>
    Public Shared Function Modulo11(Inscricao As String, peso() As Integer, nverificador As Integer, TamanhoSemDigitoVerificador As Integer) As Boolean

        'Funcao do Modulo 11 para validar inscricoes.
        '-------------------------------------------------------------------------------
        Try

            ' Short input is first brought to the full length with check digits through
            ' Formatacao.ImpZeros so the prefix slices below line up.
            If Inscricao.Length < TamanhoSemDigitoVerificador + nverificador Then Inscricao = Formatacao.ImpZeros(Inscricao, CShort(TamanhoSemDigitoVerificador + nverificador), True, True, False)

            Dim Modulo As String = String.Empty
            Dim result As Integer = 0

            'Escolher o digito verificador.
            '-------------------------------------------------------------------------------
            Select Case nverificador
                Case 1
                    Modulo = Texto.LeftStr(Inscricao, TamanhoSemDigitoVerificador)
                    For p1 As Integer = 0 To Modulo.Length - 1
                        result += (Convert.ToInt32(Modulo.Substring(p1, 1)) * peso(p1))
                    Next
                    ' Example: body "12" with peso {3,2} gives 1*3+2*2=7, 11-7=4, so only "124"
                    ' validates.
                    result = (11 - (result Mod 11))
                    If result = 10 OrElse result = 11 Then result = 0
                    Modulo += result.ToString
                    If Modulo = Inscricao Then
                        Return True
                    End If
                    Return False
                Case 2
                    Modulo = Texto.LeftStr(Inscricao, TamanhoSemDigitoVerificador)
                    Do
                        result = 0
                        Dim p2 As Integer = 0
                        ' The first pass weights the N body digits with peso(1..N). The second
                        ' pass includes the first check digit and starts at peso(0), so peso needs
                        ' at least N+1 entries.
                        If Modulo.Length = TamanhoSemDigitoVerificador Then p2 = 1
                        For p1 As Integer = 0 To Modulo.Length - 1
                            result += (Convert.ToInt32(Modulo.Substring(p1, 1)) * peso(p2))
                            p2 += 1
                        Next
                        result = (11 - (result Mod 11))
                        If result = 10 OrElse result = 11 Then result = 0
                        Modulo += result.ToString
                    Loop Until Modulo.Length = (TamanhoSemDigitoVerificador + 2)
                    If Modulo = Inscricao Then
                        Return True
                    End If
                    Return False
            End Select
        Catch
            Return False
        End Try
        Return False

    End Function

    Public Shared Function CalculaDigitoModulo11(ByVal Numero As String, Optional ByVal UsarBase7 As Boolean = False) As Integer

        Dim i As Integer
        Dim p As Integer
        Dim arp() As Byte
        Dim renum() As Integer
        Dim somatoria As Integer

        'Capturar apenas dígitos.'
        Numero = Formatacao.So_Numeros(Numero, False)

        'Verificar se value está vazio.'
        If Numero.Trim.Length = 0 Then
            ' -1 marks "nothing to calculate" and can't be a real digit.
            Return -1
        Else

            'Criar array de PESOS (que servirão como multiplicadores de cada dígito do value).'
            ReDim arp(-1)
            'Base 9: 2 3 4 5 6 7 8 9
            'Base 7: 2 3 4 5 6 7
            If UsarBase7 Then
                ReDim Preserve arp(0 To 5)
                arp(0) = 2
                arp(1) = 3
                arp(2) = 4
                arp(3) = 5
                arp(4) = 6
                arp(5) = 7
            Else
                ReDim Preserve arp(0 To 7)
                arp(0) = 2
                arp(1) = 3
                arp(2) = 4
                arp(3) = 5
                arp(4) = 6
                arp(5) = 7
                arp(6) = 8
                arp(7) = 9
            End If

            'Redimensionar array de números (que servirá para armazenar os números resultantes da multiplicação de cada dígito do value pelos pesos)'
            ReDim renum(0 To Numero.Length - 1)

            'Tratamento de cada dígito do value.'
            p = 0
            ' Weights are applied from the rightmost digit, cycling 2..9 (or 2..7) and wrapping
            ' back to 2 for long numbers.
            For i = Numero.Length - 1 To 0 Step -1
                renum(i) = arp(p) * Numeros.ValInt(Numero.Substring(i, 1))
                p += 1
                If p >= arp.Count Then p = 0
            Next

            'Somatória dos números.'
            somatoria = 0
            For i = 0 To renum.Length - 1
                somatoria += renum(i)
            Next

            Dim Resto As Double = somatoria Mod 11

            'Calcular o DV.'
            Select Case Resto
                ' Remainders 0 and 1 both map to 0 so the result stays one digit. Example "123"
                ' with base 9: 3*2+2*3+1*4=16, 16 Mod 11=5, DV=6.
                Case 0, 1
                    Return 0
                Case Else
                    Return 11 - (somatoria Mod 11)
            End Select

        End If

    End Function

    Public Shared Function CalculaDigitoModulo10(Numero As String) As Integer

        'valor a calcular.'
        Numero = Formatacao.So_Numeros(Numero, False)

        'nenhum número para calcula: retornar -1.'
        If Numero.Trim.Length = 0 Then
            Return -1
        End If

        'criar array de pesos (que servirão como multiplicadores de cada dígito do numero).'
        Dim renum() As Integer
        Dim arp() As Integer = {2, 1} '2 1 2 1 2 1 2 1...'
        ReDim renum(0 To Numero.Length - 1)

        'multiplicar cada dígito do numero pelo peso correspondente (para depois somar os dígitos dos números resultantes, sequencialmente).'
        Dim vai As Integer = 0
        ' Weights alternate 2,1 starting at the rightmost digit.
        For i = Numero.Length - 1 To 0 Step -1
            renum(i) = arp(vai) * Numeros.ValInt(Numero.Substring(i, 1))
            vai += 1
            If vai >= arp.Count Then vai = 0
        Next

        'somar dígitos dos números (conforme sua posição) resultantes da multiplicação pelo peso.'
        Dim somaGeral As Integer = 0
        ' Products are summed digit by digit, so 7*2=14 counts as 1+4=5.
        For Each n As Integer In renum
            Dim s As String = n.ToString
            For j As Integer = 0 To s.Length - 1
                somaGeral += Numeros.ValInt(s.Substring(j, 1))
            Next
        Next

        'calcular o DV.'
        Select Case somaGeral Mod 10
            ' Example "79": 9*2=18 gives 9, plus 7*1=7, so the sum is 16 and DV=10-6=4. A sum that
            ' is a multiple of 10 gives 0.
            Case 0 : Return 0
            Case Else : Return 10 - (somaGeral Mod 10)
        End Select

    End Function

    Public Shared Function CalculaDigitoBarrasEAN13(Numero12Digitos As String) As Integer

        Dim dv As Integer
        Dim x As Double
        Dim i As Integer

        ' Only the first twelve chars are used, and the input is not stripped of non-digits here.
        If Numero12Digitos Is Nothing OrElse Numero12Digitos.Length < 12 Then Return -1
        If Numero12Digitos.Length > 12 Then Numero12Digitos = Numero12Digitos.Substring(0, 12)

        x = 0.0R
        For i = 1 To Numero12Digitos.Length
            ' i / 2 is a floating division, so odd positions (1st, 3rd...) get weight 1 and even
            ' positions get weight 3.
            Dim peso As Integer = If(i / 2 <> CInt(i / 2), 1, 3)
            x = x + (Numeros.ValInt(Numero12Digitos.Substring(i - 1, 1)) * peso)
        Next
        ' The result is the distance to the next multiple of ten above x. Example: x=89 gives
        ' 90-89=1, while x=90 gives 100-90=10, which is folded to 0 below.
        dv = (((x \ 10) + 1) * 10) - x

        If dv = 0 OrElse dv > 9 Then dv = 0

        Return dv

    End Function

    Public Shared Function CalculaDigitoBarras128(NumeroBarras As String) As Integer

        Dim i As Integer
        Dim p As Integer = 2
        Dim soma As Integer = 0
        Dim resto As Integer
        Dim dv As Integer

        NumeroBarras = Formatacao.So_Numeros(NumeroBarras, False)

        ' Empty input returns 0 here, unlike the other calculators.
        If NumeroBarras.Length = 0 Then Return 0

        For i = NumeroBarras.Length - 1 To 0 Step -1
            Dim x As Integer = Numeros.ValInt(NumeroBarras.Substring(i, 1)) * p
            ' Weights run 2..9 from the rightmost digit and wrap to 2 after 9.
            p += 1 : If p > 9 Then p = 2
            soma += x
        Next

        resto = soma Mod 11

        dv = 11 - resto

        Select Case dv
            ' Example "123": 3*2+2*3+1*4=16, 11-(16 Mod 11)=6. A remainder of 0 or 1 gives 11 or
            ' 10, both mapped to 0.
            Case 10, 11 : Return 0
            Case Else : Return dv
        End Select

    End Function

    Public Shared Function CalculaDigitoBarrasDun14(Numero13Digitos As String) As Integer

        Dim dv As Integer
        Dim x As Double
        Dim i As Integer

        ' Exactly 13 characters are required; the prefix takes weight 3 as the first position.
        If Numero13Digitos Is Nothing OrElse Numero13Digitos.Length <> 13 Then Return -1

        x = 0.0R
        For i = 1 To Numero13Digitos.Length
            ' Weights are the reverse of EAN-13: odd positions 3, even positions 1. The result
            ' then goes through the same next-multiple-of-ten rule.
            Dim peso As Integer = If(i / 2 <> CInt(i / 2), 3, 1)
            x = x + (Numeros.ValInt(Numero13Digitos.Substring(i - 1, 1)) * peso)
        Next
        dv = (((x \ 10) + 1) * 10) - x

        If dv = 0 OrElse dv > 9 Then dv = 0

        Return dv

    End Function

    ''' <summary>
    ''' ErrosRetorno can carry an adjustment message even when a code is returned, so callers should
    ''' check both the result and the message.
    ''' </summary>
    Public Shared Function CriarCodigoDUN14(CodigoEAN13 As String, Optional ByVal PrefixoUnidadeLogistica As Integer = 1, Optional ByVal QuantidadeVariavel As Boolean = False, Optional UnidadeContendoOutrasUnidadesDespacho As Boolean = False, Optional ByRef ErrosRetorno As String = "") As String

        Dim resultado As String

        If CodigoEAN13.Length = 0 OrElse CodigoEAN13.Length <> 13 Then
            ErrosRetorno = "CODIGO NAO CORRESPONDE A UM CODIGO VALIDO DE CODIGO EAN13."
            Return String.Empty
        End If

        ' Drops the EAN-13 check digit, because DUN-14 recomputes its own over prefix plus twelve
        ' digits.
        CodigoEAN13 = CodigoEAN13.Substring(0, 12)
        ' Only the first matching branch runs, so the variable-quantity rules take precedence over
        ' the transport-unit rules.
        If QuantidadeVariavel AndAlso PrefixoUnidadeLogistica <> 9 Then
            PrefixoUnidadeLogistica = 9
            ErrosRetorno = "O PREFIXO AJUSTADO PARA QUANTIDADE VARIÁVEL É 9."
        ElseIf Not QuantidadeVariavel AndAlso PrefixoUnidadeLogistica = 9 Then
            ErrosRetorno = "O PREFIXO 9 SÓ DEVE SER USADO PARA QUANTIDADE VARIÁVEL."
            Return String.Empty
        ElseIf UnidadeContendoOutrasUnidadesDespacho AndAlso PrefixoUnidadeLogistica <> 7 AndAlso PrefixoUnidadeLogistica <> 8 Then
            PrefixoUnidadeLogistica = 7
            ErrosRetorno = "O PREFIXO AJUSTADO PARA UNIDADE DE TRANSPORTE É 7 OU 8."
        ElseIf Not UnidadeContendoOutrasUnidadesDespacho AndAlso (PrefixoUnidadeLogistica = 7 OrElse PrefixoUnidadeLogistica = 8) Then
            ErrosRetorno = "O PREFIXOS 7 OU 8 SÓ DEVEM SER USADOS PARA UNIDADE DE TRANSPORTE."
            Return String.Empty
        ElseIf PrefixoUnidadeLogistica = 1 OrElse PrefixoUnidadeLogistica = 3 OrElse PrefixoUnidadeLogistica = 4 OrElse PrefixoUnidadeLogistica = 5 OrElse PrefixoUnidadeLogistica = 6 Then
        Else
            ' Any prefix not covered above, including 2, 0 or values above 9, is replaced with 1
            ' and reported.
            PrefixoUnidadeLogistica = 1
            ErrosRetorno = "PREFIXO INVÁLIDO. USE UM NUMERO DE 1 A 8."
        End If

        Select Case PrefixoUnidadeLogistica
            Case 1, 2, 3, 4, 5, 6, 7, 8
                ' Gives 1 prefix digit, 12 body digits and 1 check digit, 14 chars in all. Example
                ' prefix 1 with body "789123456789" checks "1789123456789".
                resultado = PrefixoUnidadeLogistica & CodigoEAN13 & CalculaDigitoBarrasDun14(PrefixoUnidadeLogistica & CodigoEAN13)
            Case Else
                ErrosRetorno = "O PREFIXO PRECISA SER UM NÚMERO DE 1 A 8."
                Return String.Empty
        End Select

        Return resultado

    End Function


End Class
