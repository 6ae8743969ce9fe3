''' <summary>
'''     SAT - Demonstrativo Fiscal Eletrônico
''' </summary>
<System.Security.SecuritySafeCritical>
Public NotInheritable Class BoletoBarcode
#Region " Demonstrativo Fiscal "

    ''' <summary>
    '''     Código de Barras das despesas 01 (Bombeiros e coleta de lixo)
    ''' </summary>
    ''' <param name="Codigo_Setor">Número sequencial (Identifica o tipo de despesa)</param>
    ''' <param name="Vencimento">Data de vencimento</param>
    ''' <param name="Valor">Valor
    ''' <para>Ex.: R$ 150,00 (enviar somente números)</para>
    '''</param>
    ''' <param name="Numero_Documento">Número do controle utilizado pelo banco</param>
    ''' <param name="Banco">Código de compensação do banco na câmara de compensação
    ''' <para>Exemplo: Cef = 104</para>
    '''</param>
    ''' <param name="InscricaoImovel">Número da inscrição do imóvel</param>
    ''' <param name="TipoBarras">01 - Taxa de Lixo
    '''<para>02 - Taxa de Contribuição</para>
    '''<para>03 - Desapropriação</para>
    '''<para>04 - Foro</para>
    '''<para>05 - Documento de Informação</para>
    '''<para>06 - Diversos</para>
    '''<para>07 - Guia de Apuração e informação </para>
    '''</param>
    ''' <param name="ChaveSeguranca">DV CohaveSeguranca (retorno da função ComputeBarcodeNumber)
    '''<para>Campo 2 do Código de Barras</para></param>
    '''<returns>Retorno com Caracteres apropriados (somente número)
    '''</returns>
    ''' <remarks>Guias específicas para o DF</remarks>
    Public Function BuildBarcode(codigo_Setor As String, vencimento As Date, numero_Documento As String, banco As String, inscricaoImovel As String, Valor As Integer, typoBarras As FiscalTextWriter.Situation, ByRef chaveSeguranca As Integer) As String
        If Not IsNumeric(codigo_Setor) Then
            codigo_Setor = CStr(NfceUtilities.ParseUfCode(codigo_Setor))
        End If

        ' The key must exist before val01 is built, because val01 embeds it. The ByRef parameter
        ' hands it back to the caller.
        chaveSeguranca = ComputeBarcodeNumber(Valor, numero_Documento)
        ' Year and month as YYMM, e.g. March 2025 gives "2503".
        Dim fatorVencimento As String = NORRARA.Formatacao.ImpZeros(Right(vencimento.Year, 2), CShort(2)) _
            & NORRARA.Formatacao.ImpZeros(vencimento.Month, CShort(2))

        ' Layout: sector 1-2, YYMM 3-6, document 7-20, bank 21-22, registration 23-25, amount
        ' 26-34, typoBarras from 35, then the key. GetOurNumber, GetWalletCode, ExtractAmount and
        ' ParseSlipCode read their fields at these positions. CStr(typoBarras) is not padded, so
        ' the body is 43 characters only while that value is one character long.
        Dim val01 As String = NORRARA.Formatacao.ImpZeros(codigo_Setor, CShort(2)) _
            & fatorVencimento _
            & NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(numero_Documento), CShort(14)) _
            & NORRARA.Formatacao.ImpZeros(banco, CShort(2)) _
            & NORRARA.Formatacao.ImpZeros(inscricaoImovel, CShort(3)) _
            & NORRARA.Formatacao.ImpZeros(Valor, CShort(9)) _
            & CStr(typoBarras) _
            & NORRARA.Formatacao.ImpZeros(chaveSeguranca, CShort(8))

        Dim val02 As Integer = ComputeCheckDigit(val01)

        ' The check digit goes last, giving the 44 characters that IsValidLine tests.
        Return val01 & val02
    End Function

    ''' <summary>
    '''     Validação do Código de Barras - Tipos : 01, 02, 03
    ''' </summary>
    ''' <param name="codigoDeBarras">Código de Barras</param>
    ''' <returns>True se é valido, caso contrário, houve algum problema durante a validação</returns>
    Public Function IsValidLine(codigoDeBarras As String) As Boolean
        Dim strTam As Integer = Len(codigoDeBarras)
        Dim b_Retorno As Boolean

        Select Case strTam
            ' 39-character codes, the length BuildPaymentLine produces, are checked against the
            ' digit computed over their first 38 characters.
            Case 39 ' converter código para 43 dígitos
                b_Retorno = CInt(Val(Right(codigoDeBarras, 1))) = ComputeCheckDigit(Left(codigoDeBarras, 38))

            Case 44 ' validar 44 dígitos incluindo o verificador
                ' Val of a non-digit last character gives 0, so such a code matches only when the
                ' computed digit is 0.
                b_Retorno = CInt(Val(Right(codigoDeBarras, 1))) = ComputeCheckDigit(Left(codigoDeBarras, 43))

            Case Else ' código de barras inválido ou nulo
                b_Retorno = False

        End Select

        Return b_Retorno
    End Function

    ''' <summary>
    '''     Pegar o código do tributo
    ''' </summary>
    ''' <param name="codigoDeBarras">Código de barras</param>
    ''' <returns>Código do tributo</returns>
    Public Function GetWalletCode(codigoDeBarras As String) As String

        If String.IsNullOrWhiteSpace(codigoDeBarras) Then Return String.Empty

        ' Reads characters 23-25, the registration field of the BuildBarcode layout. A numeric
        ' value loses its leading zeros, e.g. "007" becomes "7". Anything else is returned
        ' upper-cased as read.
        Dim lexDRF As String = UCase(Trim$(Mid$(codigoDeBarras.Trim, 23, 3)))

        If IsNumeric(lexDRF) Then
            lexDRF = CStr(Val(lexDRF))
        End If

        Return lexDRF
    End Function

    ''' <summary>
    '''     Pegar o número da inscrição
    ''' <para>Tipos de Guias: 01, 02, 03</para>
    ''' </summary>
    ''' <param name="codigoDeBarras">Código de barras</param>
    ''' <returns>Número da inscrição</returns>
    Public Function GetOurNumber(codigoDeBarras As String) As String

        If String.IsNullOrWhiteSpace(codigoDeBarras) Then Return String.Empty

        codigoDeBarras = codigoDeBarras.Trim

        ' At 44 characters the document number sits at 7-20, as in BuildBarcode. At 39 characters
        ' it sits at 3-16, as in BuildPaymentLine.
        If codigoDeBarras.Length = 44 Then
            Return Trim$(Mid$(codigoDeBarras.Trim, 7, 14))

        ElseIf codigoDeBarras.Length = 39 Then
            Return Trim$(Mid$(codigoDeBarras.Trim, 3, 14))

        Else
            Return String.Empty

        End If
    End Function

    ''' <summary>
    '''     Pegar o tipo do boleto
    ''' </summary>
    ''' <param name="codigoDeBarras">Código de Barras</param>
    ''' <returns>55 - Boleto de cobrança
    '''<para>57 - Guia de recolhimento</para>
    '''<para>58 - Carnê</para>
    '''<para>59 - Guia de recolhimento Web</para>
    '''<para>65 - Boleto de cobrança/Guia de recolhimento do sistema de auto-atendimento</para>
    '''<para>98 - Código de Barras do DF</para>
    ''' <para>0 - Não identificado</para>
    ''' </returns>
    Public Function GetBarcodeType(codigoDeBarras As String) As BarcodeKind

        If String.IsNullOrWhiteSpace(codigoDeBarras) _
            Then Return 0

        Dim valor As Integer

        codigoDeBarras = codigoDeBarras.Trim

        ' Characters 21-22, the bank field of the BuildBarcode layout, carry the type. 55, 57, 58,
        ' 59 and 65 are recognised here, as in ParseSlip.
        If codigoDeBarras.Length = 44 Then
            valor = CInt(Val(Mid$(codigoDeBarras.Trim, 21, 2)))

            Select Case valor
                Case 57
                    Return CInt(57)
                Case 55
                    Return CInt(55)
                Case 58
                    Return CInt(58)
                Case 59
                    Return CInt(59)
                Case 65
                    Return CInt(65)
            End Select
        ElseIf codigoDeBarras.Length = 39 Then
            ' In a 39-character code, characters 17-18 (the bank field of BuildPaymentLine) must
            ' read 98.
            Dim tipo As Integer = CInt(Val(Mid$(codigoDeBarras.Trim, 17, 2)))

            If tipo = 98 Then
                Return CInt(98)
            End If
        End If

        Return CInt(0)

    End Function

    ''' <summary>
    '''     Pegar o valor
    ''' </summary>
    ''' <param name="codigoDeBarras">Código de Barras</param>
    ''' <returns>Valor do Código de Barras
    ''' <para>Campo: Total do Documento</para>
    ''' </returns>
    Public Function ExtractAmount(codigoDeBarras As String) As Integer

        If String.IsNullOrWhiteSpace(codigoDeBarras) Then Return 0

        ' There is no length check. On a short code Mid$ returns fewer or no characters, and Val
        ' of an empty string gives 0. The amount carries no decimal separator, e.g. R$ 150,00 is
        ' 15000.
        Return CInt(Val(Mid$(codigoDeBarras.Trim, 26, 9)))
    End Function

    ''' <summary>
    '''     Retorna o código do tributo
    ''' </summary>
    ''' <param name="codigoDeBarras">Código de barras com 43 ou 44 dígitos</param>
    ''' <returns>Sigla
    '''<para>Tipo 01: Taxa de Lixo = MO, BV, CD, CG, CP, CP, DO, LE, NI</para>
    '''<para>Tipo 02: Taxa de Contribuição = DF</para>
    '''<para>Tipo 03: Desapropiação = IP</para>
    ''' </returns>
    Public Function GetBankPrefix(codigoDeBarras As String) As String

        If String.IsNullOrWhiteSpace(codigoDeBarras) Then Return String.Empty

        Return UCase(Trim$(Left$(codigoDeBarras.Trim, 2)))
    End Function

    ''' <summary>
    '''     Chave de Segurança: Código para verificação de autenticidade dos dados presentes no código de barras
    ''' </summary>
    ''' <param name="Valor">Int9 (9)
    ''' <para>Campo 1: Total do Documento</para>
    ''' <para>Campos 5 e 6: Taxa devida</para>
    '''</param>
    ''' <param name="numero_Documento">String Char(14 ou 16)
    ''' <para>Campo 1: Número documento 14 Posições</para>
    ''' <para>Campos 2 e 3: Número de documento 16 Posições</para>
    ''' </param>
    ''' <returns>Chave de segurança do código de Barras Int32 (8)</returns>
    Public Function ComputeBarcodeNumber(Valor As Integer, numero_Documento As String) As Integer
        ' Only the first 14 characters of this string are read below. Characters 12-14 fall inside
        ' the document number, which starts at character 10.
        Dim val01 As String = NORRARA.Formatacao.ImpZeros(Valor, CShort(9)) _
            & NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(numero_Documento), CShort(14)) _
            & NORRARA.Formatacao.ImpZeros(Valor, CShort(9))

        ' The key joins characters 5-8 of the nine-digit amount, the NORRARA EAN-13 digit of the
        ' amount padded to 12, and characters 12-14 of val01, which are digits 3-5 of the document
        ' number. E.g. Valor 15000 and document 12345678901234 give "0150" & d & "345". Val then
        ' drops the leading zero, giving 150d345, so the key can have fewer than 8 digits. Left$
        ' caps it at 8 characters.
        Return CInt(Val(Left$(Mid$(val01, CInt(5), CInt(4)) _
            & CStr(NORRARA.Digitos.CalculaDigitoBarrasEAN13(NORRARA.Formatacao.ImpZeros(Valor, CShort(12)))) _
            & Mid$(val01, CInt(12), CInt(3)), CInt(8))))
    End Function

#End Region

#Region " IPTU Brasília "
    ''' <summary>
    '''     Código de Barras de Demais Guias de Tributos
    ''' </summary>
    ''' <param name="codigo_Setor">Número sequencial (Identifica o tipo de despesa)</param>
    ''' <param name="vencimento">Data de vencimento</param>
    ''' <param name="numero_Documento">Número do controle utilizado pelo banco
    ''' <para>Tipo IPTU: Número da linha digitável</para> 
    ''' </param>
    ''' <param name="banco">Código de compensação do banco na câmara de compensação
    ''' <para>Exemplo: Caixa Econômica Federal = 104</para>
    ''' </param>
    ''' <param name="inscricaoImovel">Número da inscrição do imóvel</param>
    ''' <param name="valor">Valor
    ''' <para>Ex.: R$ 150,00 (enviar somente números)</para>
    ''' </param>
    ''' <param name="tipoBarras">Guia de Tributos
    ''' <para>01 - Taxa de Lixo</para>
    ''' <para>02 - Taxa de Contribuição</para>
    ''' <para>03 - Desapropriação</para>
    ''' <para>04 - Foro</para>
    ''' <para>05 - Documento de Informação</para>
    ''' <para>06 - Diversos</para>
    ''' <para>07 - Guia de Apuração e informação</para>
    ''' </param>
    ''' <param name="chaveSeguranca">Somente Guia de Tributos
    ''' <para>DV CohaveSeguranca (retorno da função ChaveSegurança)</para>
    ''' <para>Campo 2 do Código de Barras</para>
    ''' </param>
    ''' <returns>Retorno com Caracteres apropriados (somente número)
    ''' </returns>
    Public Function BuildPaymentLine(codigo_Setor As String, vencimento As Date, numero_Documento As String, banco As String, _
            inscricaoImovel As String, valor As Integer, tipoBarras As FiscalTextWriter.Situation, ByRef chaveSeguranca As Integer) _
            As String

        If Not IsNumeric(codigo_Setor) Then
            codigo_Setor = CStr(NfceUtilities.ParseUfCode(codigo_Setor))
        End If

        chaveSeguranca = ComputeBarcodeNumberAlt(valor, numero_Documento)

        ' Layout: sector 1-2, document 3-16, bank 17-18, registration 19-21, amount 22-30, key
        ' 31-38, check digit 39. There is no date or type field.
        Dim val01 As String = NORRARA.Formatacao.ImpZeros(codigo_Setor, CShort(2)) _
            & NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(numero_Documento), CShort(14)) _
            & NORRARA.Formatacao.ImpZeros(banco, CShort(2)) _
            & NORRARA.Formatacao.ImpEsp(inscricaoImovel, CShort(3)).Replace(" "c, "0"c) _
            & NORRARA.Formatacao.ImpZeros(valor, CShort(9)) _
            & NORRARA.Formatacao.ImpZeros(chaveSeguranca, CShort(8))

        Return val01 & ComputeCheckDigit(val01)
    End Function

    ''' <summary>
    '''     Pegar o código DRF
    ''' </summary>
    ''' <param name="codigoDeBarras">Código de barras</param>
    ''' <returns>Código DRF</returns>
    Public Function GetAgencyCode(codigoDeBarras As String) As String

        If codigoDeBarras Is Nothing OrElse codigoDeBarras.Trim.Length = 0 Then Return String.Empty

        ' Reads characters 19-21. A numeric value loses its leading zeros.
        Dim lexDRF As String = UCase(Trim$(Mid$(codigoDeBarras.Trim, 19, 3)))

        If IsNumeric(lexDRF) Then
            lexDRF = CStr(Val(lexDRF))
        End If

        Return lexDRF
    End Function

    ''' <summary>
    '''     Pegar o código do tributo
    ''' <para>Tipos de Guias: 01, 02, 03</para>
    ''' </summary>
    ''' <param name="codigoDeBarras">Código de barras</param>
    ''' <returns>Código do tributo</returns>
    Public Function GetInstitutionPrefix(codigoDeBarras As String) As String

        If codigoDeBarras Is Nothing OrElse codigoDeBarras.Trim.Length = 0 Then Return String.Empty

        Return UCase(Trim$(Left$(codigoDeBarras.Trim, 2)))

    End Function

    ''' <summary>
    '''     Chave de Segurança: Código para verificação de autenticidade dos dados presentes no código de barras
    ''' </summary>
    ''' <param name="valor">Int9 (9)
    ''' <para>Campo 1: Total do Documento</para>
    ''' <para>Campos 5 e 6: Taxa devida</para>
    ''' </param>
    ''' <param name="numeroDocumento">String Char(14 ou 16)
    ''' <para>Campo 1: Número documento 14 Posições</para>
    ''' <para>Campos 2 e 3: Número de documento 16 Posições</para>
    ''' </param>
    ''' <returns>Chave de segurança do código de Barras Int32 (8)</returns>
    Public Function ComputeBarcodeNumberAlt(valor As Integer, numeroDocumento As String) As Integer

        ' Same steps as ComputeBarcodeNumber, so both return the same key for the same inputs.
        Dim val01 As String = NORRARA.Formatacao.ImpZeros(valor, CShort(9)) _
            & NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(numeroDocumento), CShort(14)) _
            & NORRARA.Formatacao.ImpZeros(valor, CShort(9))

        Return CInt(Val(Left$(Mid$(val01, CInt(5), CInt(4)) _
            & CStr(NORRARA.Digitos.CalculaDigitoBarrasEAN13(NORRARA.Formatacao.ImpZeros(valor, CShort(12)))) _
            & Mid$(val01, CInt(12), CInt(3)), CInt(8))))
    End Function

#End Region

    ''' <summary>
    '''     Verifica e calcula o digito verificador  
    '''     do código de Barras com 11 dígitos
    '''     Utilizando o Módulo 11
    ''' </summary>
    ''' <param name="strBody">Corpo da linha do código de barras sem o dígito verificador(4 dígito)
    ''' <nota>Trabalhar sobre Código de Barras com somente 43 caracteres</nota>
    ''' </param>
    ''' <returns>Dig: Código de Barras Int32 (1)</returns>
    ''' <remarks>Redundante com NORRARA.Digitos</remarks>
    Private Function ComputeCheckDigit(strBody As String) As Integer
        Dim dblSoma As Integer
        Dim blnFator As Byte = 2
        Dim lngPosicao As Integer
        Dim lngDigito As Integer

        ' Weights run 2 to 9 from the rightmost character and then restart at 2. A non-numeric
        ' character adds nothing but still uses up a weight.
        For lngPosicao = Len(strBody) To 1 Step -1

            If blnFator > 9 Then blnFator = 2
            If IsNumeric(Mid$(strBody, lngPosicao, CInt(1))) Then _
                dblSoma = dblSoma + (CInt(Mid$(strBody, lngPosicao, CInt(1))) * blnFator)
            blnFator += 1

        Next lngPosicao

        '11 - (Resto da divisão da soma por 11)
        If dblSoma Mod 11 = 0 Or _
                        dblSoma Mod 11 = 1 Then

            ' Remainders 0 and 1 both give digit 0, so the result is always 0-9.
            lngDigito = 0
        Else
            ' E.g. body "12": 2*2 + 1*3 = 7, remainder 7, digit 11 - 7 = 4.
            lngDigito = 11 - dblSoma Mod 11
        End If

        Return lngDigito
    End Function

    ''' <summary>
    '''     Verifica se o código é de boleto de cobrança/guia de recolhimento do sistema de auto-atendimento
    ''' </summary>
    ''' <param name="codigoDeBarras">Código de Barras</param>
    ''' <returns>True se o tipo é 65</returns>
    Public Function IsPaymentSlip(codigoDeBarras As String) As Boolean
        ' The code and amount outputs are discarded, and only the type is compared.
        Return ParseSlip(codigoDeBarras, String.Empty, 0) = CType(65, BarcodeKind)
    End Function

    ''' <summary>
    '''     Pegar o tipo do boleto, o código e o valor
    ''' </summary>
    ''' <param name="codigoDeBarras">Código de Barras</param>
    ''' <param name="codigo">Código lido do código de barras</param>
    ''' <param name="valor">Valor lido do código de barras</param>
    ''' <returns>Tipo do boleto (0 - Não identificado)</returns>
    Public Function ParseSlip(codigoDeBarras As String, ByRef codigo As String, ByRef valor As Integer) As BarcodeKind
        Dim tipo As Integer = ParseSlipCode(codigoDeBarras, codigo, valor)

        If tipo <= 0 Then Return CType(0, BarcodeKind)

        Select Case tipo
            Case 55
                Return CType(55, BarcodeKind)
            Case 57
                Return CType(57, BarcodeKind)
            Case 58
                Return CType(58, BarcodeKind)
            Case 59
                Return CType(59, BarcodeKind)
            Case 65
                Return CType(65, BarcodeKind)
            Case 98
                Return CType(98, BarcodeKind)
        End Select

        ' Any type not listed above, including a positive one, maps to 0 (not identified).
        Return CType(0, BarcodeKind)
    End Function

    ''' <summary>
    '''     Pegar o código numérico do tipo do boleto, o código e o valor
    ''' </summary>
    ''' <param name="codigoDeBarras">Código de Barras com 39 ou 44 dígitos</param>
    ''' <param name="codigo">Código lido do código de barras</param>
    ''' <param name="valor">Valor lido do código de barras</param>
    ''' <returns>Código numérico do tipo (0 - Não identificado)</returns>
    Public Function ParseSlipCode(codigoDeBarras As String, ByRef codigo As String, ByRef valor As Integer) As Integer
        ' The outputs are reset first, so every early return leaves them empty and 0.
        codigo = String.Empty
        valor = 0

        ' Length is tested without trimming, unlike GetBarcodeType, so surrounding spaces make the
        ' result 0.
        If String.IsNullOrWhiteSpace(codigoDeBarras) OrElse (codigoDeBarras.Length <> 44 AndAlso codigoDeBarras.Length <> 39) Then
            Return 0
        ElseIf codigoDeBarras.Length = 39 Then
            ' A 39-character code is type 98 without its content being read, and codigo and valor
            ' stay empty and 0.
            Return 98
        End If

        ' Substring is zero-based, so index 20 covers characters 21-22, the same field
        ' GetBarcodeType reads.
        Dim tipo As Integer = CInt(Val(codigoDeBarras.Substring(20, 2)))

        ' Type 59 reads a nine-character code at 23-31 and a six-digit amount at 32-37. Other
        ' types read a three-character code at 23-25 and a nine-digit amount at 26-34.
        If tipo = 59 Then
            codigo = Trim(codigoDeBarras.Substring(22, 9))
            valor = CInt(Val(codigoDeBarras.Substring(31, 6)))
        Else
            codigo = Trim(codigoDeBarras.Substring(22, 3))
            valor = CInt(Val(codigoDeBarras.Substring(25, 9)))
        End If

        Return tipo
    End Function

End Class
