' Builds the "nosso número", barcode, digitable line and assignor code for one bank's payment
' slips by overriding hooks of DataAccessBase. SaveEntry trims agency and account before the base
' stores them, and RunQuery pulls the number back out of a fixed-width return record.
' FormatNossoNumero pads a sequence number by wallet and can append a mod-11 digit. ReadTextState
' reads everything from ResolveContext on each call, assembles a 44-character barcode checked by
' ComputeBarcodeDigit, and splits it into digitable-line fields checked by ComputeMod10Digit. The
' class keeps no fields of its own, and its three Process* overrides do nothing.
Imports NORRARA

Public NotInheritable Class BankSlip2
    Inherits DataAccessBase
#Region "Construtor"

    Public Sub New()
        ' Runs on construction, before any other member of this class.
        Me.SwitchWriters(False)
    End Sub

    Public Overrides Function GetFieldText(ByVal text As String, ByVal number As Integer) As String
        ' Joins the text, a cached separator and the number, so a number of 3 ends the result with
        ' "3".
        Return text & StringResources.GetCachedString(1275685168) & number
    End Function

    Public Overrides Function GetSourceName() As String
        Return StringResources.GetCachedString(1275685180)
    End Function

    Public Overrides Function SourceKind() As DocumentKind
        Return DocumentKind.Unibanco
    End Function

    ''' <summary>
    ''' The formatted flag is ignored, so both forms return the same cached string.
    ''' </summary>
    Public Overrides Function BuildSearchName(Optional ByVal formatted As Boolean = False) As String
        Return StringResources.GetCachedString(1275685150)
    End Function

    Public Overrides Function DataSourceType() As String
        Return StringResources.GetCachedString(1275685198)
    End Function

    Public Overrides Function GroupLevel() As String
        Return StringResources.GetCachedString(1275685204)
    End Function

    Public Overrides Function IsSecondaryOption() As Boolean
        Return True
    End Function

    Public Overrides Function UseFastFilter() As Boolean
        Return False
    End Function

    Public Overrides Sub SaveEntry(ByVal record As String, ByVal header As String, ByVal agency As String, ByVal account As String, ByVal sequence As Integer, ByVal enabled As Boolean, ByVal wallet As String, ByVal text As String, ByVal extra As String)
        ' Each value is trimmed and then loses its last character, e.g. agency "12345" becomes
        ' "1234".
        agency = Trim(agency)
        ' A one-character value is kept whole, because removing its last character would leave it
        ' empty.
        If Len(agency) > 1 Then
            agency = Left(agency, Len(agency) - 1)
        End If
        account = Trim(account)
        If Len(account) > 1 Then
            account = Left(Trim(account), Len(Trim(account)) - 1)
        End If
        MyBase.SaveEntry(record, header, agency, account, sequence, enabled, wallet, text, extra)
    End Sub

#End Region

#Region "Registro Detalhe"

    Protected Overrides Sub RunQuery(ByVal record As String, ByVal prefix As String, ByRef ourNumber As String, ByRef documentNumber As String)
        ' The field starts at column 38 and is 20 characters wide, so skipping Len(prefix)
        ' characters at both ends drops the prefix from its start. Only digits are kept, and the
        ' big-integer parse removes leading zeros before the value goes back to text.
        ourNumber = CStr(Numeros.ValBigInt(Formatacao.So_Numeros(Trim(Mid(record, 38 + Len(prefix), 20 - Len(prefix))), False)))
        ' A longer value keeps only its rightmost 15 digits, e.g. 17 digits become their last 15.
        If Len(ourNumber) >= 15 Then ourNumber = Right(ourNumber, 15)
        ' These are the same prefixes FormatNossoNumero adds for wallets 24, 14 and 12, where the
        ' prefix, the padded number and the check digit fill 11 digits; a shorter number has no
        ' prefix. The two-character prefixes are tested before the one-character ones, so the
        ' longer match wins.
        If Len(ourNumber) = 11 AndAlso (Left(ourNumber, 2) = StringResources.GetCachedString(1276966311) OrElse Left(ourNumber, 2) = StringResources.GetCachedString(1276963289)) Then
            ourNumber = Right(ourNumber, Len(ourNumber) - 2)
        ElseIf Len(ourNumber) = 11 AndAlso (Left(ourNumber, 1) = StringResources.GetCachedString(1276963011) Or Left(ourNumber, 1) = StringResources.GetCachedString(1276962959)) Then
            ourNumber = Right(ourNumber, Len(ourNumber) - 1)
        End If
        ' Drops the last digit and lets Val remove any zeros the prefix strip exposed, e.g.
        ' "000123454" becomes "00012345" and then "12345".
        ourNumber = CStr(Val(Left(ourNumber, Len(ourNumber) - 1)))
        ' The document number is the whole 20-character field, prefix included, with surrounding
        ' spaces trimmed.
        documentNumber = Trim(Mid(record, 38, 20))
    End Sub

    Protected Overrides Sub ValidateEntry(ByVal value As String, ByVal shortWeights As Boolean, ByRef digit As String)
        ' The digit comes back as text, so input with no digits yields "-1".
        digit = CType(ComputeMod11Digit(value, shortWeights), Integer)
    End Sub

    Protected Overrides Sub SubmitRecord(ByVal record As String, ByVal number As String, ByVal withDigit As Boolean, ByVal kind As Short, ByRef result As String, ByVal wallet As String, ByVal text1 As String, ByVal text2 As String, ByVal amount As Double)
        ' Val turns the number into a Double before it is passed on as text, so leading zeros and
        ' anything after the first non-numeric character are lost. The other parameters are not
        ' used.
        result = FormatNossoNumero(Val(number), wallet, withDigit)
    End Sub

    Private Function ComputeMod11Digit(ByVal value As String, ByVal shortWeights As Boolean) As Short
        ' Non-digits are removed first, so the weights fall only on digits, and a value left empty
        ' returns -1.
        value = Formatacao.So_Numeros(value, False)
        '/**********************************************************************
        '* Calculo do módulo 11 - 2000
        '* No 2000 está previsto a seguinte regra para a montagem dos calculos
        '* 1 - Contando-se da direita para a esquerda, multiplica-se conforme a 
        '*     regra: 2,3,4,5,6,7...2,3,4,5...2,3,4,5..
        '* 2 - Soma-se todos as multiplicações efetuadas 
        '* 3 - Divide-se a somatória por 11 e tomando o resto 
        '* 4 - Pega-se o resto da divisão e subtrai de 11 (DV=11-Resto)
        '* 5 - Caso a diferença do resto por 11 seja 10 atribui-se o digito
        '*     verificador 0 (zero)
        '**********************************************************************/
        If Trim(value) = String.Empty Then Return -1
        Dim digit As Short
        Dim weightIndex As Short
        Dim total As Integer
        Dim weights As Object
        Dim products As Object
        Dim valueLength As Short
        Dim position As Short
        Dim upper As Short
        If shortWeights Then
            ' Weights run 2 to 7 when shortWeights is set and 2 to 9 otherwise, restarting at 2
            ' once the list runs out.
            weights = New Integer() {2, 3, 4, 5, 6, 7}
        Else
            weights = New Integer() {2, 3, 4, 5, 6, 7, 8, 9}
        End If
        ' The array is sized Len(value)+1 so that positions 1 to Len match Mid positions; index 0
        ' stays empty and adds nothing to the sum.
        ReDim products(Len(value))
        weightIndex = 0
        valueLength = Len(value)
        ' Walks from the rightmost digit, so the rightmost digit always gets weight 2.
        For position = valueLength To 1 Step -1
            products(position) = Val(weights(weightIndex)) * Val(Mid(value, position, 1))
            weightIndex = weightIndex + 1
            If weightIndex > UBound(weights) Then weightIndex = 0
        Next
        total = 0
        upper = UBound(products)
        For position = 1 To upper
            total = total + Val(products(position))
        Next
        ' Example for "123": 3×2 + 2×3 + 1×4 = 16, and 16 mod 11 = 5, so the digit is 11 − 5 = 6.
        ' A remainder of 0 gives 0 here, and a remainder of 1 gives 10, which the next line also
        ' turns into 0.
        If total Mod 11 = 0 Then
            digit = 0
        Else
            digit = 11 - (total Mod 11)
        End If
        If digit = 10 Then digit = 0

        Return digit
    End Function

    Public Function FormatNossoNumero(ByVal number As String, ByVal wallet As String, ByVal withDigit As Boolean) As String
        Dim result As String
        ' A wallet that reads as a positive number is matched on the numeric value of its first
        ' two characters. For example "024" reads "02" and takes case 2, while "1" gives 1 and
        ' falls to Case Else. Any other wallet is matched as upper-cased text against cached
        ' codes.
        If Val(wallet) > 0 Then
            Select Case Val(Left(wallet, 2))
                Case 2  'Títulos em Cobrança Normal - Registrada 
                    ' Case 2 and the matching text code below pad to 15 digits plus a prefix.
                    ' These are the only branches whose result can reach the length of 15 that
                    ' ReadTextState tests.
                    number = StringResources.GetCachedString(1275688610) & Formatacao.ImpZeros(number, 15, False, True)
                Case 11 '/* Titulo em cobrança – Sem Registro 
                    number = Formatacao.ImpZeros(number, 10, False, True)
                Case 12 '/* Título em cobrança – Cob.Caucionada 
                    number = StringResources.GetCachedString(1276963011) & Formatacao.ImpZeros(number, 9, False, True)
                Case 14 '/* Título em cobrança – Cravo, Caixa e Invest.
                    number = StringResources.GetCachedString(1276963289) & Formatacao.ImpZeros(number, 8, False, True)
                Case 24 '* Titulo em cobrança – Base de Refinanciamento Rodoviário
                    number = StringResources.GetCachedString(1276966311) & Formatacao.ImpZeros(number, 8, False, True)
                Case 41 ' - /* Titulo em cobrança – Contratação Risco
                    number = Formatacao.ImpZeros(number, 10, False, True)
                Case Else '15 - /* Título em cobrança – Credor Juros
                    number = Formatacao.ImpZeros(number, 10, False, True)
            End Select
        Else
            Select Case UCase(Left(wallet, 2))
                Case StringResources.GetCachedString(1276967754)  '-- Carteira de Cobrança Simples
                    number = Formatacao.ImpZeros(number, 10, False, True)
                Case StringResources.GetCachedString(1276837128)  '-- Carteira de Garantia
                    number = StringResources.GetCachedString(1276963289) & Formatacao.ImpZeros(number, 15, False, True)
                Case StringResources.GetCachedString(1276967710)  '-- Carteira de Garantia
                    number = StringResources.GetCachedString(1276963011) & Formatacao.ImpZeros(number, 9, False, True)
                Case StringResources.GetCachedString(1276973540) '-- Carteira Rodoviaria
                    number = StringResources.GetCachedString(1276966311) & Formatacao.ImpZeros(number, 8, False, True)
                Case StringResources.GetCachedString(1276967033) '-- Carteira Vinculada
                    number = Formatacao.ImpZeros(number, 10, False, True)
                Case Else
                    '-- Outros Tipos de Carteira
                    '+ Titulos ainda não registrados no cadastro
                    '+ Codigos Invalidos
                    number = Formatacao.ImpZeros(number, 10, False, True)
            End Select
        End If
        ' The check digit covers the whole string, prefix included, with weights 2 to 9, and is
        ' padded to width 1. When withDigit is False nothing is appended.
        result = number & If(withDigit = True, Formatacao.ImpZeros(CType(ComputeMod11Digit(number, False), Integer), 1, False, True), String.Empty)
        Return result
    End Function

    Protected Overrides Sub ReadRecordState(ByRef code As Short, ByRef name As String, ByRef title As String, ByRef flag As Short, ByRef extra As String, ByRef kind As DocumentKind)

        ' All six outputs are fixed values, whatever the caller passed in.
        kind = DocumentKind.Unibanco
        code = 104
        name = StringResources.GetCachedString(1276648305)
        title = StringResources.GetCachedString(1275680801)
        flag = 0
        extra = StringResources.GetCachedString(1275688619)
    End Sub

    Private Function IsGuaranteeWallet(ByVal wallet As String) As Boolean
        ' Val reads the whole string, so "2" and "02" match case 2 but "024" gives 24 and falls to
        ' the text comparison. FormatNossoNumero reads only the first two characters, and for the
        ' same "024" it takes case 2.
        Select Case Val(wallet)
            Case 2
                Return True
            Case Else
                ' This compares the upper-cased first two characters, as FormatNossoNumero does.
                Return UCase(Left(wallet, 2)) = StringResources.GetCachedString(1276837128)
        End Select
    End Function

    Protected Overrides Sub ReadTextState(ByRef ourNumber As String, ByRef digitableLine As String, ByRef barcode As String, ByRef assignorCode As String)
        '/******************************************************/
        '/* Montagem dos detalhamentos específicos do Banco    */
        '/******************************************************/
        ourNumber = FormatNossoNumero(ResolveContext().Sequencial, ResolveContext().GetFullName(), False)
        ' When the number or the document number is empty, the method returns having set only
        ' ourNumber, and the other outputs keep the values the caller passed in.
        If ourNumber <> String.Empty AndAlso ResolveContext().GetDocumentNumber() <> String.Empty Then
            Dim amount As String
            Dim dueFactor As String
            Dim walletCode As String
            Dim work As String
            '/******************************************************/
            '/* Monta o nosso número                               */
            '/******************************************************/
            amount = Numeros.ValEx(ResolveContext().GetBalance()) * 100
            amount = Formatacao.ImpZeros(amount, 10, False, True)
            ' The due factor is derived from the context's birth date through FormatDaysSinceEpoch
            ' and is used both in the barcode and at the end of the digitable line.
            dueFactor = CustomerRecord.FormatDaysSinceEpoch(ResolveContext().GetBirthDate())
            ' Only numbers formatted with 15 padded digits reach this length, so shorter wallets
            ' take the final Else.
            If Len(ourNumber) >= 15 Then
                If IsGuaranteeWallet(ResolveContext().GetFullName()) Then
                    '/******************************************************/
                    '/* Caso seja Carteira de Garantia                     */
                    '/******************************************************/
                    walletCode = String.Empty
                    '/******************************************************/
                    work = Formatacao.ImpZeros(ResolveContext().GetDocumentNumber(), 6, False, True) & _
                           CType(ComputeMod11Digit(Formatacao.ImpZeros(ResolveContext().GetDocumentNumber(), 6, False, True), False), Integer) & _
                           Mid(ourNumber, 3, 3) & Left(ourNumber, 1) & Mid(ourNumber, 6, 3) & _
                           Mid(ourNumber, 2, 1) & Right(ourNumber, 9)
                    work = work & CType(ComputeMod11Digit(work, False), Integer)
                Else
                    '/************************************/
                    walletCode = StringResources.GetCachedString(1275688625)
                    '/************************************/
                    work = Formatacao.ImpZeros(Left(Left(ResolveContext().GetDocumentNumber(), Len(ResolveContext().GetDocumentNumber()) - 1), 5), 5, False, True) & Formatacao.ImpZeros(ResolveContext().GetCityName(), 4, False, True) & StringResources.GetCachedString(1275688639) & Right(ourNumber, 13)
                End If
            Else
                '/******************************************************/
                walletCode = StringResources.GetCachedString(1275688625)
                '/******************************************************/
                work = ourNumber & Formatacao.ImpZeros(ResolveContext().GetCityName(), 4, False, True) & walletCode & Formatacao.ImpZeros(Left(ResolveContext().GetDocumentNumber(), Len(ResolveContext().GetDocumentNumber()) - 1), 8, False, True)

            End If
            '/******************************************************/
            work = dueFactor & amount & work
            '/******************************************************/
            Dim barcodeDigit As String = CType(ComputeBarcodeDigit(StringResources.GetCachedString(1275688581) & work), Integer)
            ' The check digit sits right after the prefix, which is the character the digitable
            ' line later reads as Mid(barcode, 5, 1).
            barcode = StringResources.GetCachedString(1275688581) & barcodeDigit & work
            '/******************************************************************/
            If Len(barcode) = 44 Then
                work = StringResources.GetCachedString(1275688581) & Mid(barcode, 20, 5)
                digitableLine = CType(ComputeMod10Digit(work), Integer)
                digitableLine = Mid(work, 1, 5) & StringResources.GetCachedString(1276641373) & Mid(work, 6, 5) & digitableLine & StringResources.GetCachedString(1276644595)
                '
                work = CType(ComputeMod10Digit(Mid(barcode, 25, 10)), Integer)
                digitableLine = digitableLine & Mid(barcode, 25, 5) & StringResources.GetCachedString(1276641373) & Mid(barcode, 30, 5) & work & StringResources.GetCachedString(1276644595)
                '
                work = CType(ComputeMod10Digit(Mid(barcode, 35, 10)), Integer)
                digitableLine = digitableLine & Mid(barcode, 35, 5) & StringResources.GetCachedString(1276641373) & Mid(barcode, 40, 5) & work & StringResources.GetCachedString(1276644595)
                '
                digitableLine = digitableLine & Mid(barcode, 5, 1) & StringResources.GetCachedString(1276644595)
                digitableLine = digitableLine & dueFactor & amount
            Else
                ' On a wrong length, a message box shows the length and the barcode and both
                ' outputs are cleared. The assignor code below is still built.
                Geral.MsgBox(StringResources.GetCachedString(1275685691) & Len(barcode) & StringResources.GetCachedString(1276644135) & barcode & StringResources.GetCachedString(1275685753), MsgBoxStyle.Exclamation, StringResources.GetCachedString(1275685021))
                digitableLine = String.Empty
                barcode = String.Empty
            End If
            '/*
            '//  Formatacao do código do cedente
            '*/
            If Len(ourNumber) >= 15 Then
                If IsGuaranteeWallet(ResolveContext().GetFullName()) Then
                    ' Here the number is rebuilt with its check digit. Its first two characters
                    ' are kept, and its last 15 are formatted with a cached mask.
                    work = FormatNossoNumero(ResolveContext().Sequencial, ResolveContext().GetFullName(), True)
                    '/*************************************************************************************/
                    ourNumber = Left(work, 2) & Formatacao.Format(Right(work, 15), StringResources.GetCachedString(1275688592))
                    '/*************************************************************************************/
                    work = Left(ResolveContext().GetCityName(), Len(ResolveContext().GetCityName()) - 1) & StringResources.GetCachedString(1276685616) & ResolveContext().GetDocumentNumber()
                    assignorCode = work
                Else
                    ' Puts a cached string in front of the masked number with its digit. The
                    ' assignor code then joins the city value without its last character, the
                    ' wallet code and the neighborhood without its last character, and ends with
                    ' the neighborhood's last character after a separator.
                    ourNumber = StringResources.GetCachedString(1276685616) & Formatacao.Format(FormatNossoNumero(ResolveContext().Sequencial, ResolveContext().GetFullName(), True), StringResources.GetCachedString(1275688592))
                    work = Left(ResolveContext().GetCityName(), Len(ResolveContext().GetCityName()) - 1) & StringResources.GetCachedString(1276641373) & walletCode & StringResources.GetCachedString(1276641373) & Left(ResolveContext().GetNeighborhood(), Len(ResolveContext().GetNeighborhood()) - 1)
                    assignorCode = work & StringResources.GetCachedString(1276641573) & Right(ResolveContext().GetNeighborhood(), 1)
                End If
            Else
                ' Short numbers use a different cached mask.
                ourNumber = Formatacao.Format(FormatNossoNumero(ResolveContext().Sequencial, ResolveContext().GetFullName(), True), StringResources.GetCachedString(1275688680))

                work = Left(ResolveContext().GetCityName(), Len(ResolveContext().GetCityName()) - 1) & StringResources.GetCachedString(1276641373) & _
                   walletCode & StringResources.GetCachedString(1276641373) & Formatacao.Format(Left(ResolveContext().GetNeighborhood(), Len(ResolveContext().GetNeighborhood()) - 1), StringResources.GetCachedString(1276829189))

                ' Unlike the branches above, the last character here is a fresh mod-11 digit over
                ' only the digits of the assembled text.
                assignorCode = work & StringResources.GetCachedString(1276641573) & CType(ComputeMod11Digit(Formatacao.So_Numeros(work, False), False), Integer)
            End If
        End If
    End Sub

    Private Function ComputeBarcodeDigit(ByVal value As String) As Short
        '/* Digito Verificador do Codigo de Barra
        '/** se a string tiver 43 digitos, o 44 será incluido no útimo momento
        If Len(value) <> 43 Then Return -1
        Dim digit As Short
        Dim weight As Integer
        Dim remainderDigit As Short
        Dim total As Double
        Dim position As Short
        ' The weight is raised before each use, so the rightmost character gets 2, and the weights
        ' cycle 2 to 9 from there.
        weight = 1
        total = 0
        For position = Len(value) To 1 Step -1
            weight = weight + 1
            If weight > 9 Then weight = 2
            total = total + (weight * Val(Mid(value, position, 1)))
        Next
        ' The remainder runs from 0 to 10, so this gives 11 down to 1. Example: a total of 95
        ' leaves 7 and gives 4, while a total of 100 leaves 1 and gives 10.
        remainderDigit = 11 - (total Mod 11)
        ' The results 0, 10 and 11 are replaced by 1, so the digit is always between 1 and 9.
        If remainderDigit = 0 OrElse remainderDigit = 10 OrElse remainderDigit = 11 Then
            digit = 1
        Else
            digit = remainderDigit
        End If
        Return digit
    End Function

    Private Function ComputeMod10Digit(ByVal value As String) As Short
        Dim valueLength As Short
        Dim weight As Short
        Dim position As Short
        Dim products As String
        Dim product As String
        Dim digitSum As String
        Dim digitPosition As Short
        Dim total As Integer
        Dim productsLength As Short
        Dim digit As Short
        Dim productLength As Short
        valueLength = Len(value)
        ' The starting weight depends on odd or even length, so that the rightmost digit always
        ' gets weight 2. Example: "45" has even length and gets weights 1 and 2.
        If valueLength Mod 2 = 0 Then
            weight = 1
        Else
            weight = 2
        End If
        products = String.Empty
        For position = 1 To valueLength
            product = weight * Val(Mid(value, position, 1))
            ' A product above 9 is replaced by the sum of its digits, e.g. 5×2 = 10 becomes 1.
            ' Single digits never exceed 9, so one pass is enough.
            Do While Val(product) > 9
                digitSum = String.Empty
                productLength = Len(product)
                For digitPosition = 1 To productLength
                    digitSum = Val(digitSum) + Val(Mid(product, digitPosition, 1))
                Next
                product = digitSum
            Loop
            ' The reduced products are joined as text and then summed one character at a time,
            ' which equals adding them directly since each is a single digit.
            products = products & product
            If weight = 1 Then
                weight = 2
            Else
                weight = 1
            End If
        Next
        total = 0
        productsLength = Len(products)
        For position = 1 To productsLength
            total = total + Val(Mid(products, position, 1))
        Next
        ' Example "45": 4 + 1 = 5, and 5 mod 10 = 5, so the digit is 10 − 5 = 5. A total that is a
        ' multiple of 10 gives 0.
        weight = total Mod 10
        If weight = 0 Then
            digit = 0
        Else
            digit = 10 - weight
        End If
        Return digit
    End Function

    ''' <summary>
    ''' Has no body, so result comes back exactly as the caller passed it.
    ''' </summary>
    Protected Overrides Sub ProcessEntry(ByVal value As String, ByVal shortWeights As Boolean, ByRef result As String)
    End Sub

    ''' <summary>
    ''' Has no body, so result comes back exactly as the caller passed it.
    ''' </summary>
    Protected Overrides Sub ProcessRecord(ByVal record As String, ByVal number As String, ByVal withDigit As Boolean, ByVal kind As Short, ByRef result As String, ByVal wallet As String, ByVal text1 As String, ByVal text2 As String, ByVal amount As Double)
    End Sub

    ''' <summary>
    ''' Has no body, so amount and dueFactor come back exactly as the caller passed them.
    ''' </summary>
    Protected Overrides Sub ProcessQuery(ByVal record As String, ByVal prefix As String, ByRef amount As String, ByRef dueFactor As String)
    End Sub
#End Region

End Class
