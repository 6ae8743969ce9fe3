''' <summary>
''' Builds nosso número values, 44-character barcodes and digitable lines for bank slips, and plugs
''' them into DataAccessBase through overrides. The base class reaches BuildDigitableLine through
''' SubmitRecord and ProcessRecord, and reaches the mod-10 helpers through ValidateEntry and
''' ProcessEntry. ReadTextState chooses between two barcode builders by the carteira digits in
''' ResolveContext().GetFullName(). Each builder re-reads ResolveContext and writes its results only
''' through ByRef parameters, because the class declares no fields of its own. Two check-digit
''' schemes are used: mod 10 for the nosso número and for each digitable-line field, and mod 11 for
''' the barcode.
''' </summary>
Public NotInheritable Class BankSlipLayout
    Inherits DataAccessBase
#Region " Construtor "

    Public Sub New()
        ' IsSpecialBankCode is evaluated once, here, so the writer choice handed to SwitchWriters
        ' is fixed for the life of this instance even if the session flags change later.
        SwitchWriters(IsSpecialBankCode())
    End Sub

    ''' <summary>
    ''' Shared, so callers can test the flag without building an instance; True only when
    ''' FeatureFlags.vvu() matches one of the four cached strings.
    ''' </summary>
    Public Shared Function IsSpecialBankCode() As Boolean

        Select Case AppSession.Session.FeatureFlags.vvu()
            Case StringResources.GetCachedString(1276485707),
                StringResources.GetCachedString(1275688703),
                StringResources.GetCachedString(1276653436),
                StringResources.GetCachedString(1275688656)
                Return True
            Case Else
                Return False
        End Select

    End Function

#End Region

#Region " Propriedades da Classe "

    Public Overrides Function GetFieldText(ByVal strCodigo As String, ByVal intSequencial As Integer) As String
        ' Joins the first character of strCodigo, a cached separator and the sequence zero-filled
        ' to four places; e.g. intSequencial 7 gives "0007" after the separator.
        Return Left(strCodigo, 1) & StringResources.GetCachedString(1275688485) & NORRARA.Formatacao.ImpZeros(CStr(intSequencial), 4, False, True, False)
    End Function

    Public Overrides Function GetSourceName() As String
        Return StringResources.GetCachedString(1275688499)
    End Function

    Public Overrides Function SourceKind() As DocumentKind
        Return DocumentKind.Itau
    End Function

    Public Overrides Function BuildSearchName(Optional ByVal bImpressao As Boolean = False) As String

        If bImpressao Then
            ' bImpressao defaults to False, so callers that omit it get the second cached name.
            BuildSearchName = StringResources.GetCachedString(1275688455)
        Else
            BuildSearchName = StringResources.GetCachedString(1275688538)
        End If

    End Function

    Public Overrides Function DataSourceType() As String
        Return StringResources.GetCachedString(1276382147)
    End Function

    Public Overrides Function GroupLevel() As String
        Return StringResources.GetCachedString(1276382202)
    End Function

    Public Overrides Function IsSecondaryOption() As Boolean
        Return True
    End Function

    Public Overrides Function UseFastFilter() As Boolean
        Return True
    End Function

#End Region

#Region " Métodos da Classe "

    Public Overrides Sub SaveEntry(ByVal Numero As String, ByVal NumeroDocumento As String, ByVal DAC As String, ByVal Carteira As String, ByVal TamanhoNumeroDocumento As Integer, ByVal SempreImprimeCodigoCarteira As Boolean, ByVal CodigoAgencia As String, ByVal DacAgencia As String, ByVal Conta As String)

        ' A value longer than one character loses its last character after trimming, e.g. "123"
        ' becomes "12", while "5" or an empty value passes through unchanged; Carteira gets the
        ' same treatment before both reach the base SaveEntry.
        DAC = Trim$(DAC)
        If Len(DAC) > 1 Then
            DAC = Left$(DAC, Len(DAC) - 1)
        End If

        Carteira = Trim$(Carteira)
        If Len(Carteira) > 1 Then
            Carteira = Left$(Trim(Carteira), Len(Trim$(Carteira)) - 1)
        End If

        MyBase.SaveEntry(Numero, NumeroDocumento, DAC, Carteira, TamanhoNumeroDocumento, SempreImprimeCodigoCarteira, CodigoAgencia, DacAgencia, Conta)

    End Sub

    Protected Overrides Sub RunQuery(ByVal strLinha As String, ByVal strComplemento As String, ByRef strCodigoBeneficiario As String, ByRef strCodigoBeneficiarioDV As String)
        ' Takes 13 characters from position 38, keeps only digits, and lets Val drop leading zeros
        ' before the last digit is cut off; e.g. "0001234567" becomes 1234567 and then "123456".
        ' The DV output instead keeps the wider 20-character slice as text.
        strCodigoBeneficiario = Val(NORRARA.Formatacao.So_Numeros(Trim(Mid$(strLinha, 38, 13)), False))
        strCodigoBeneficiario = Left(strCodigoBeneficiario, Len(strCodigoBeneficiario) - 1)
        strCodigoBeneficiarioDV = Trim(Mid$(strLinha, 38, 20))
    End Sub

    Protected Overrides Sub ValidateEntry(ByVal strNumeroDocumento As String, ByVal blnNumeroDocumentoAlfa As Boolean, ByRef strSequencialAutenticacao As String)
        ' Same result as ProcessEntry: the mod-10 digit of the document number, computed through
        ' LayoutNossoNumero.
        strSequencialAutenticacao = LayoutNossoNumero(strNumeroDocumento)
    End Sub

    Protected Overrides Sub SubmitRecord(ByVal strCodigoBanco As String, ByVal strNossoNumero As String, ByVal blnComDigito As Boolean, ByVal DiasVencimento As Int16, ByRef strConta As String, ByVal strCarteira As String, ByVal strAgencia As String, ByVal strContaCorrente As String, ByVal curValor As Double)
        ' Val turns the nosso número into a number, so leading zeros are gone before
        ' BuildDigitableLine zero-fills it again to eight places.
        strConta = BuildDigitableLine(Val(strNossoNumero), strAgencia, strContaCorrente, strCarteira, curValor, blnComDigito)
    End Sub

    Protected Overrides Sub ProcessQuery(ByVal strLinha As String, ByVal strComplemento As String, ByRef strCodigoAgencia As String, ByRef strCodigoBeneficiario As String)
        ' Reads eight characters from position 127, keeps digits without leading zeros, and
        ' returns that one value as both agency and beneficiary code.
        strCodigoAgencia = Val(NORRARA.Formatacao.So_Numeros(Mid$(strLinha, 127, 8), False))
        strCodigoBeneficiario = strCodigoAgencia
    End Sub

    Protected Overrides Sub ProcessEntry(ByVal strNumeroDocumento As String, ByVal blnNumeroDocumentoAlfa As Boolean, ByRef strSequencialAutenticacao As String)
        strSequencialAutenticacao = LayoutNossoNumero(strNumeroDocumento)
    End Sub

    Protected Overrides Sub ProcessRecord(ByVal strCodigoBanco As String, ByVal strNossoNumero As String, ByVal blnComDigito As Boolean, ByVal DiasVencimento As Int16, ByRef strConta As String, ByVal strCarteira As String, ByVal strAgencia As String, ByVal strContaCorrente As String, ByVal curValor As Double)
        ' Same computation as SubmitRecord, so both override paths give the same strConta for
        ' equal inputs.
        strConta = BuildDigitableLine(Val(strNossoNumero), strAgencia, strContaCorrente, strCarteira, curValor, blnComDigito)
    End Sub

    ''' <summary>
    ''' Mod-10 digit with alternating weights 2 and 1, where the rightmost digit always gets weight
    ''' 2. That is why an even length starts at 1 and an odd length starts at 2. For digit-only
    ''' input it gives the same digit as CalculaModulo10; e.g. "12" is weighted 1,2 to give 1+4=5,
    ''' so the digit is 10-5=5.
    ''' </summary>
    Private Function CalculaDVBanco(ByVal strNumero As String) As Short

        Dim intTamanho As Short ' Tamanho da string
        Dim intMultiplicador As Short ' Multiplicador da vez
        Dim intResto As Short ' Resto ou módulo da divisão
        Dim intCaracter As Short ' Caracter da vez

        intTamanho = Len(strNumero)

        ' Inicializar o multiplicador
        If (intTamanho Mod 2) = 0 Then
            intMultiplicador = 1
        Else
            intMultiplicador = 2
        End If

        Dim intNumero As String
        Dim intTotal As String = String.Empty
        Dim intTotalString As String
        Dim i As Short
        Dim inttemp As Int32

        For intCaracter = 1 To intTamanho

            intNumero = intMultiplicador * Val(Mid(strNumero, intCaracter, 1))

            ' Repeatedly sums the digits of a product until it is at most 9, e.g. 2*8=16 becomes
            ' 7; products of single digits need only one pass.
            Do While Val(intNumero) > 9
                intTotalString = String.Empty
                For i = 1 To Len(intNumero)
                    intTotalString = Val(intTotalString) + Val(Mid(intNumero, i, 1))
                Next
                intNumero = intTotalString
            Loop

            ' Each reduced value is a single digit, so concatenating them as text and summing the
            ' characters below equals summing the values.
            intTotal &= intNumero

            ' Alterando o multiplicador
            If intMultiplicador = 1 Then
                intMultiplicador = 2
            Else
                intMultiplicador = 1
            End If

        Next

        inttemp = 0

        For intCaracter = 1 To Len(intTotal)
            inttemp = inttemp + Val(Mid(intTotal, intCaracter, 1))
        Next

        intResto = CShort(inttemp Mod 10)

        ' A total that is a multiple of ten gives digit 0 instead of 10, so the result always
        ' stays in 0..9.
        If intResto = 0 Then
            CalculaDVBanco = 0
        Else
            CalculaDVBanco = 10 - intResto
        End If

    End Function

    ' ---------- Função de cálculo do dígito verificador de banco módulo 11
    Private Function CalculaDV_MOD_11(ByVal strString As String) As Short

        ' Expects exactly the 43 barcode characters without the check digit and returns -1 for any
        ' other length; callers concatenate that result as text.
        If Len(strString) <> 43 Then
            CalculaDV_MOD_11 = -1
        Else
            Dim intResto As Short ' Resto da divisão
            Dim inconst As Integer = 1 ' Constante inicial 1
            Dim intSoma As Double = 0 ' Somatório dos produtos

            ' Laço para calcular o somatório
            For i As Short = Len(strString) To 1 Step -1

                ' inconst starts at 1, so the rightmost character gets weight 2; weights then
                ' climb to 9 and wrap back to 2 moving left.
                inconst = inconst + 1        ' Incrementa constante

                ' Se ultrapassar o multiplicador, inicializa ele
                If inconst > 9 Then
                    inconst = 2
                End If

                intSoma = intSoma + (inconst * Val(Mid(strString, i, 1)))  ' Calcula a soma

            Next

            ' 11 minus the remainder lies in 1..11, and 10 and 11 map to 1; e.g. a sum with
            ' remainder 2 gives digit 9, while remainder 0 or 1 gives 1.
            intResto = 11 - (intSoma Mod 11)  ' Calcula o resto

            ' Acerto do módulo
            Select Case intResto
                Case 0, 10, 11
                    CalculaDV_MOD_11 = 1
                Case Else
                    CalculaDV_MOD_11 = intResto
            End Select
        End If

    End Function

    ' ---------- Método de cálculo do dígito do nosso número
    Private Function LayoutNossoNumero(ByVal strNumero As String) As String
        ' Only forwards to the mod-10 routine; the nosso número digit, the Pid digit and the entry
        ' digits all pass through here.
        Return CalculaNumeroDV(strNumero)
    End Function

    ''' <summary>
    ''' Returns only the nosso número, not a digitable line: eight zero-filled digits, a seven-digit
    ''' amount for some carteiras, and optionally a separator plus mod-10 digit. It returns empty
    ''' when agency, account or carteira is empty, and both barcode builders rely on that empty
    ''' result.
    ''' </summary>
    Public Function BuildDigitableLine(ByVal strNumero As String, ByVal strAgencia As String, ByVal strConta As String, ByVal strCarteira As String, ByVal curValor As Double, ByVal blnComDigito As Boolean) As String
        Dim strNossoNumero As String

        If strAgencia = String.Empty OrElse strConta = String.Empty OrElse strCarteira = String.Empty Then
            BuildDigitableLine = String.Empty
        Else
            ' The carteira keeps only its first three digits, and the account drops its last digit
            ' after non-digits are removed, before either value goes into the check-digit input.
            strCarteira = Left(NORRARA.Formatacao.So_Numeros(strCarteira, False), 3)
            strConta = NORRARA.Formatacao.So_Numeros(strConta, False)
            strConta = Left(strConta, Len(strConta) - 1)
            strAgencia = Val(NORRARA.Formatacao.So_Numeros(strAgencia, False))
            If Len(strAgencia) < 5 Then
                strAgencia = NORRARA.Formatacao.ImpZeros(strAgencia, 5, False, True, False)
            End If
            strAgencia = NORRARA.Formatacao.ImpZeros(strAgencia, 4, False, True, False)

            ' For these six carteiras the amount follows the number: e.g. strNumero "42" with
            ' curValor 123.45 gives "00000042" and the digits 12345 filled to "0012345". This list
            ' matches the one in ReadTextState.
            Select Case Val(strCarteira)
                Case 198, 107, 122, 142, 143, 196
                    strNossoNumero = NORRARA.Formatacao.ImpZeros(CStr(Val(strNumero)), 8, False, True, False) & NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(NORRARA.Formatacao.Formata_Numeros(curValor, 2, False, String.Empty), False), 7, False, True, False)
                Case Else
                    strNossoNumero = NORRARA.Formatacao.ImpZeros(CStr(Val(strNumero)), 8, False, True, False)
            End Select

            If blnComDigito Then
                Select Case Val(strCarteira)
                    ' These five carteiras compute the digit over carteira plus nosso número only;
                    ' all others prefix the agency (4), account (5) and carteira (3), so changing
                    ' a list changes the printed digit.
                    Case 126, 131, 146, 150, 168
                        strNossoNumero = strNossoNumero & StringResources.GetCachedString(1276641573) & CalculaNumeroDV(strCarteira & strNossoNumero)
                    Case Else
                        strNossoNumero = strNossoNumero & StringResources.GetCachedString(1276641573) & CalculaNumeroDV(NORRARA.Formatacao.ImpZeros(strAgencia, 4, False, True, False) & NORRARA.Formatacao.ImpZeros(strConta, 5, False, True, False) & NORRARA.Formatacao.ImpZeros(strCarteira, 3, False, True, False) & strNossoNumero)
                End Select
            End If

            BuildDigitableLine = strNossoNumero
        End If
    End Function

    Private Function CalculaNumeroDV(ByVal strNumero As String) As String
        ' CShort then CStr keeps the single digit from CalculaModulo10 as plain text.
        CalculaNumeroDV = CStr(CShort(CalculaModulo10(strNumero)))
    End Function

    ' ***************************** FUNÇÕES DO NOSSO NÚMERO *****************************
    Private Function CalculaModulo10(ByVal strNumero As String) As String
        Dim intCaracter As Integer
        Dim intMultiplicador As Integer
        Dim intParcial As Integer
        Dim intNumero As Integer
        Dim intSoma As Integer = 0

        ' Inicializar o multiplicador
        intMultiplicador = 2

        ' Pegar cada caracter
        For intCaracter = Len(strNumero) To 1 Step -1
            intParcial = intMultiplicador * Val(Mid(strNumero, intCaracter, 1))
            If intParcial > 9 Then intParcial = intParcial - 9
            intSoma = intSoma + intParcial

            If intMultiplicador = 1 Then
                intMultiplicador = 2
            Else
                intMultiplicador = 1
            End If
        Next

        intNumero = intSoma Mod 10
        If intNumero > 0 Then
            intNumero = 10 - intNumero
        End If
        CalculaModulo10 = CStr(intNumero)
    End Function

    Protected Overrides Sub ReadRecordState(ByRef shtCodigoBanco As Short, ByRef strRegistro As String, ByRef strEspacoUsoFebraban As String, ByRef shtVersaoLayoutLote As Short, ByRef strTipoOperacao As String, ByRef curSpace1 As DocumentKind)
        curSpace1 = DocumentKind.Itau
        ' Fixed batch header values. Bank code 341 goes with DocumentKind.Itau, which SourceKind
        ' also returns.
        shtCodigoBanco = 341
        strRegistro = StringResources.GetCachedString(1276963670)
        strEspacoUsoFebraban = StringResources.GetCachedString(1275680797)
        shtVersaoLayoutLote = 0
        strTipoOperacao = StringResources.GetCachedString(1275688949)
    End Sub

    Protected Overrides Sub ReadTextState(ByRef strNumeroDocumento As String, ByRef strLinhaDigitavel As String, ByRef strCodigoBarra As String, ByRef strAgenciaConta As String)
        ' The carteira is taken from the digits of GetFullName, the same value that
        ' BuildDigitableLine receives as its carteira; the six listed carteiras go to the _Novo
        ' layout and every other carteira goes to the older one.
        Select Case Val(NORRARA.Formatacao.So_Numeros(ResolveContext().GetFullName(), False))
            Case 198, 107, 122, 142, 143, 196
                LayoutArquivoRemessaRegistroDetalheSegmentoP_Novo(strNumeroDocumento, strLinhaDigitavel, strCodigoBarra, strAgenciaConta)
                Exit Sub
        End Select
        LayoutArquivoRemessaRegistroDetalheSegmentoP(strNumeroDocumento, strLinhaDigitavel, strCodigoBarra, strAgenciaConta)
    End Sub

    Private Sub LayoutArquivoRemessaRegistroDetalheSegmentoP(ByRef strNumeroDocumento As String, ByRef strLinhaDigitavel As String, ByRef strCodigoBarra As String, ByRef strAgenciaConta As String)

        ' City name, neighborhood and full name are passed as agency, account and carteira. The
        ' first call, without a digit, is the bare nosso número; an empty result skips everything
        ' below, leaving the other three ByRef outputs as they came in.
        strNumeroDocumento = BuildDigitableLine(CStr(ResolveContext().Sequencial), ResolveContext().GetCityName(), ResolveContext().GetNeighborhood(), ResolveContext().GetFullName(), NORRARA.Numeros.ValEx(ResolveContext().GetReference(), NORRARA.Numeros.TiposNumerosValEx.Padrao), False)
        If strNumeroDocumento <> String.Empty Then
            Dim codB, datapid, codC, strConta, strDV As String
            ' A second call with the digit is made only to take its last character as the nosso
            ' número check digit.
            Dim Dvnn As Short = Val(Right(BuildDigitableLine(CStr(ResolveContext().Sequencial), ResolveContext().GetCityName(), ResolveContext().GetNeighborhood(), ResolveContext().GetFullName(), NORRARA.Numeros.ValEx(ResolveContext().GetReference(), NORRARA.Numeros.TiposNumerosValEx.Padrao), True), 1))

            ' O valor deve ter 10 dígitos, se menor, completa à esquerda com zero
            strDV = CStr(NORRARA.Numeros.ValEx(ResolveContext().GetBalance()) * 100)
            strDV = NORRARA.Formatacao.ImpZeros(strDV, 10, False, True, False)

            Dim valorid As String
            Dim vencimentoBanco As String = CustomerRecord.FormatDaysSinceEpoch(ResolveContext().GetBirthDate())

            ' Agency handling here mirrors BuildDigitableLine: digits only, leading zeros removed,
            ' then zero-filled, so codB matches the agency used for the check digit.
            codB = Val(NORRARA.Formatacao.So_Numeros(ResolveContext().GetCityName(), False))
            If Len(codB) < 5 Then
                codB = NORRARA.Formatacao.ImpZeros(codB, 5, False, True, False)
            End If
            codB = NORRARA.Formatacao.ImpZeros(codB, 4, False, True, False)

            codC = ResolveContext().GetNeighborhood()
            ' Only a value shorter than six characters is reduced to digits here; longer values
            ' keep any other characters, which later uses strip again with So_Numeros.
            If Len(codC) < 6 Then
                codC = NORRARA.Formatacao.ImpZeros(Left(NORRARA.Formatacao.So_Numeros(codC, False), 6), 6, False, True, False)
            End If
            codC = NORRARA.Formatacao.ImpZeros(codC, 6, False, True, False)

            ' The raw neighborhood text is kept separately, because it is reformatted for the
            ' agency/account output at the end.
            strConta = ResolveContext().GetNeighborhood()

            Dim strBancoMoeda As String = NORRARA.Formatacao.ImpZeros(CStr(ResolveContext().GetNumber()), 3, False, True, False) & StringResources.GetCachedString(1276963011)

            valorid = vencimentoBanco & strDV
            Dim strCampoLivre As String
            Dim Dvcb As Short
            ' Agency (4 digits) plus account (5 digits); its mod-10 digit is the one placed just
            ' before the free field's cached suffix.
            Dim Pid As String = NORRARA.Formatacao.ImpZeros(Left(NORRARA.Formatacao.So_Numeros(codB, False), 4), 4, False, True, False) _
                                & NORRARA.Formatacao.ImpZeros(Left(NORRARA.Formatacao.So_Numeros(codC, False), 5), 5, False, True, False)

            ' Free field order: carteira (3), nosso número (8), its digit, agency (4), account
            ' (5), the digit of those nine, then a cached suffix.
            strCampoLivre = Left(NORRARA.Formatacao.So_Numeros(ResolveContext().GetFullName(), False), 3) & NORRARA.Formatacao.ImpZeros(Left(strNumeroDocumento, 8), 8, False, True, False) & Dvnn & _
                            NORRARA.Formatacao.ImpZeros(Left(NORRARA.Formatacao.So_Numeros(codB, False), 4), 4, False, True, False) & _
                            NORRARA.Formatacao.ImpZeros(Left(NORRARA.Formatacao.So_Numeros(codC, False), 5), 5, False, True, False) & _
                            LayoutNossoNumero(Pid) & StringResources.GetCachedString(1276378671)
            ' The mod-11 digit is computed without itself, then inserted between the bank/currency
            ' prefix and the due-date and amount part of the barcode.
            Dvcb = CalculaDV_MOD_11(strBancoMoeda & valorid & strCampoLivre)

            strCodigoBarra = strBancoMoeda & Dvcb & valorid & strCampoLivre

            ' The digitable line is built only for a 44-character barcode; it has three fields,
            ' each followed by a CalculaDVBanco digit over that field's digits only, so cached
            ' separators do not affect the digit.
            If Len(strCodigoBarra) = 44 Then
                strLinhaDigitavel = String.Empty

                ' Field one: bank and currency prefix, first carteira digit, separator, the other
                ' two carteira digits, and the first two nosso número digits.
                datapid = NORRARA.Formatacao.ImpZeros(CStr(ResolveContext().GetNumber()), 3, False, True, False) & StringResources.GetCachedString(1276963011) & Left(Left(NORRARA.Formatacao.So_Numeros(ResolveContext().GetFullName(), False), 3), 1) & StringResources.GetCachedString(1276641373) & _
                          Right(Left(NORRARA.Formatacao.So_Numeros(ResolveContext().GetFullName(), False), 3), 2) & _
                          Left(NORRARA.Formatacao.ImpZeros(Left(strNumeroDocumento, 8), 8, False, True, False), 2)
                strLinhaDigitavel = strLinhaDigitavel & datapid & CalculaDVBanco(NORRARA.Formatacao.So_Numeros(datapid, False)) & StringResources.GetCachedString(1276679867)

                ' Field two: nosso número digits three to seven, separator, digit eight, the nosso
                ' número check digit, and the first three agency digits.
                datapid = Left(Right(NORRARA.Formatacao.ImpZeros(Left(strNumeroDocumento, 8), 8, False, True, False), 6), 5) & StringResources.GetCachedString(1276641373) & _
                          Right(Right(NORRARA.Formatacao.ImpZeros(Left(strNumeroDocumento, 8), 8, False, True, False), 6), 1) & Dvnn & _
                          Left(NORRARA.Formatacao.ImpZeros(Left(NORRARA.Formatacao.So_Numeros(codB, False), 4), 4, False, True, False), 3)
                strLinhaDigitavel = strLinhaDigitavel & datapid & CalculaDVBanco(NORRARA.Formatacao.So_Numeros(datapid, False)) & StringResources.GetCachedString(1276679867)

                ' Field three: last agency digit, first four of the six-digit account, separator,
                ' its last two digits, and the cached suffix.
                datapid = Right(NORRARA.Formatacao.ImpZeros(Left(NORRARA.Formatacao.So_Numeros(codB, False), 4), 4, False, True, False), 1) & _
                          Left(NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(ResolveContext().GetNeighborhood(), False), 6, False, True, False), 4) & StringResources.GetCachedString(1276641373) & _
                          Right(NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(ResolveContext().GetNeighborhood(), False), 6, False, True, False), 2) & StringResources.GetCachedString(1276378671)
                strLinhaDigitavel = strLinhaDigitavel & datapid & CalculaDVBanco(NORRARA.Formatacao.So_Numeros(datapid, False)) & StringResources.GetCachedString(1276679867)

                ' The barcode's mod-11 digit and the due-date and amount text close the line, in
                ' the same order they appear in the barcode.
                strLinhaDigitavel = strLinhaDigitavel & Dvcb & StringResources.GetCachedString(1276644595)
                strLinhaDigitavel = strLinhaDigitavel & vencimentoBanco & strDV

            Else
                ' A wrong length shows the length and the barcode to the user and clears both
                ' outputs; the document number and agency/account below are still filled.
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275685691) & Len(strCodigoBarra) & StringResources.GetCachedString(1276644135) & strCodigoBarra, MsgBoxStyle.Exclamation, StringResources.GetCachedString(1275688911))
                strLinhaDigitavel = String.Empty
                strCodigoBarra = String.Empty
            End If

            ' Display form: carteira digits zero-filled to three places, separator, nosso número,
            ' separator, then its check digit.
            strNumeroDocumento = NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(ResolveContext().GetFullName(), False), 3, False, True, False) & StringResources.GetCachedString(1276685616) & strNumeroDocumento & StringResources.GetCachedString(1276641573) & Dvnn

            ' Takes the last six characters of the account, zero-filled, and shows them as five
            ' characters, separator, last character; e.g. "123456" becomes "12345", separator,
            ' "6".
            strConta = NORRARA.Formatacao.ImpZeros(Right(strConta, 6), 6, False, True, False)
            strConta = Left(strConta, 5) & StringResources.GetCachedString(1276641573) & Right(strConta, 1)
            strAgenciaConta = NORRARA.Formatacao.ImpZeros(codB, 4, False, True, False) & StringResources.GetCachedString(1276685616) & strConta

        End If

    End Sub

    Private Sub LayoutArquivoRemessaRegistroDetalheSegmentoP_Novo(ByRef strNumeroDocumento As String, ByRef strLinhaDigitavel As String, ByRef strCodigoBarra As String, ByRef strAgenciaConta As String)

        ' Unlike the older builder, the rest of this method runs even when this call returns
        ' empty.
        strNumeroDocumento = BuildDigitableLine(CStr(ResolveContext().Sequencial), ResolveContext().GetCityName(), ResolveContext().GetNeighborhood(), ResolveContext().GetFullName(), NORRARA.Numeros.ValEx(ResolveContext().GetReference(), NORRARA.Numeros.TiposNumerosValEx.Padrao), False)

        Dim strConta, datapid, codB, strCampoLivre, strDV, valorid, vencimentoBanco, strBancoMoeda As String
        Dim Dvnn As Short = Val(Right(BuildDigitableLine(CStr(ResolveContext().Sequencial), ResolveContext().GetCityName(), ResolveContext().GetNeighborhood(), ResolveContext().GetFullName(), NORRARA.Numeros.ValEx(ResolveContext().GetReference(), NORRARA.Numeros.TiposNumerosValEx.Padrao), True), 1))

        ' O valor deve ter 10 dígitos, se menor, completa à esquerda com zero
        strDV = CStr(NORRARA.Numeros.ValEx(ResolveContext().GetBalance()) * 100)
        strDV = NORRARA.Formatacao.ImpZeros(strDV, 10, False, True, False)

        vencimentoBanco = CustomerRecord.FormatDaysSinceEpoch(ResolveContext().GetBirthDate())

        codB = Val(NORRARA.Formatacao.So_Numeros(ResolveContext().GetCityName(), False))
        If Len(codB) < 5 Then
            codB = NORRARA.Formatacao.ImpZeros(codB, 5, False, True, False)
        End If
        codB = NORRARA.Formatacao.ImpZeros(codB, 4, False, True, False)

        strConta = ResolveContext().GetNeighborhood()

        strBancoMoeda = NORRARA.Formatacao.ImpZeros(CStr(ResolveContext().GetNumber()), 3, False, True, False) & StringResources.GetCachedString(1276963011)

        valorid = vencimentoBanco & strDV

        ' Free field order: carteira (3), nosso número (8), amount (7 digits, the same form
        ' BuildDigitableLine uses for these carteiras) and account (5).
        strCampoLivre = Left(NORRARA.Formatacao.So_Numeros(ResolveContext().GetFullName(), False), 3) & _
                        NORRARA.Formatacao.ImpZeros(Left(strNumeroDocumento, 8), 8, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(NORRARA.Formatacao.Formata_Numeros(NORRARA.Numeros.ValEx(ResolveContext().GetReference(), NORRARA.Numeros.TiposNumerosValEx.Padrao), 2, False, String.Empty), False), 7, False, True, False) & _
                        NORRARA.Formatacao.ImpZeros(Left(NORRARA.Formatacao.So_Numeros(strConta, False), 5), 5, False, True, False)
        ' The mod-10 digit over the first four parts is appended before the cached suffix; the
        ' third field of the digitable line reads it back by position.
        strCampoLivre = strCampoLivre & CalculaDVBanco(strCampoLivre) & StringResources.GetCachedString(1276648305)

        Dim Dvcb As Short = CalculaDV_MOD_11(strBancoMoeda & valorid & strCampoLivre)

        strCodigoBarra = strBancoMoeda & Dvcb & valorid & strCampoLivre

        If Len(strCodigoBarra) = 44 Then
            strLinhaDigitavel = String.Empty

            datapid = NORRARA.Formatacao.ImpZeros(CStr(ResolveContext().GetNumber()), 3, False, True, False) & StringResources.GetCachedString(1276963011) & Left(Left(NORRARA.Formatacao.So_Numeros(ResolveContext().GetFullName(), False), 3), 1) & StringResources.GetCachedString(1276641373) & _
                      Right(Left(NORRARA.Formatacao.So_Numeros(ResolveContext().GetFullName(), False), 3), 2) & _
                      Left(NORRARA.Formatacao.ImpZeros(Left(strNumeroDocumento, 8), 8, False, True, False), 2)
            strLinhaDigitavel = strLinhaDigitavel & datapid & CalculaDVBanco(NORRARA.Formatacao.So_Numeros(datapid, False)) & StringResources.GetCachedString(1276679867)

            ' Field two: nosso número digits three to seven, separator, digit eight, and the first
            ' four of the seven amount digits.
            datapid = Left(Right(NORRARA.Formatacao.ImpZeros(Left(strNumeroDocumento, 8), 8, False, True, False), 6), 5) & StringResources.GetCachedString(1276641373) & _
                      Right(Right(NORRARA.Formatacao.ImpZeros(Left(strNumeroDocumento, 8), 8, False, True, False), 6), 1) & _
                      Left(NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(NORRARA.Formatacao.Formata_Numeros(NORRARA.Numeros.ValEx(ResolveContext().GetReference(), NORRARA.Numeros.TiposNumerosValEx.Padrao), 2, False, String.Empty), False), 7, False, True, False), 4)
            strLinhaDigitavel = strLinhaDigitavel & datapid & CalculaDVBanco(NORRARA.Formatacao.So_Numeros(datapid, False)) & StringResources.GetCachedString(1276679867)

            ' Field three: last three amount digits, first two account digits, separator, last
            ' three account digits, and the free-field digit. The Mid takes the character just
            ' before the suffix; e.g. with a one-character suffix on a 25-character field, it
            ' reads position 24.
            datapid = Right(NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(NORRARA.Formatacao.Formata_Numeros(NORRARA.Numeros.ValEx(ResolveContext().GetReference(), NORRARA.Numeros.TiposNumerosValEx.Padrao), 2, False, String.Empty), False), 7, False, True, False), 3) & _
                      Left(NORRARA.Formatacao.ImpZeros(Left(NORRARA.Formatacao.So_Numeros(strConta, False), 5), 5, False, True, False), 2) & _
                      StringResources.GetCachedString(1276641373) & Right(NORRARA.Formatacao.ImpZeros(Left(NORRARA.Formatacao.So_Numeros(strConta, False), 5), 5, False, True, False), 3) & _
                      Mid(strCampoLivre, Len(strCampoLivre) - Len(StringResources.GetCachedString(1276648305)), 1) & StringResources.GetCachedString(1276648305)
            strLinhaDigitavel = strLinhaDigitavel & datapid & CalculaDVBanco(NORRARA.Formatacao.So_Numeros(datapid, False)) & StringResources.GetCachedString(1276679867)

            strLinhaDigitavel = strLinhaDigitavel & Dvcb & StringResources.GetCachedString(1276644595)
            strLinhaDigitavel = strLinhaDigitavel & vencimentoBanco & strDV

        Else
            ' Same failure handling as the older builder: message, both outputs cleared, and
            ' display values still written below.
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275685691) & Len(strCodigoBarra) & StringResources.GetCachedString(1276644135) & strCodigoBarra, MsgBoxStyle.Exclamation, StringResources.GetCachedString(1275688911))
            strLinhaDigitavel = String.Empty
            strCodigoBarra = String.Empty
        End If

        ' Uses the same display format as the older builder, so both layouts give callers document
        ' numbers and agency/account values in one shape.
        strNumeroDocumento = NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(ResolveContext().GetFullName(), False), 3, False, True, False) & StringResources.GetCachedString(1276685616) & strNumeroDocumento & StringResources.GetCachedString(1276641573) & Dvnn

        strConta = NORRARA.Formatacao.ImpZeros(Right(strConta, 6), 6, False, True, False)
        strConta = Left(strConta, 5) & StringResources.GetCachedString(1276641573) & Right(strConta, 1)
        strAgenciaConta = NORRARA.Formatacao.ImpZeros(codB, 4, False, True, False) & StringResources.GetCachedString(1276685616) & strConta

    End Sub

#End Region

End Class
