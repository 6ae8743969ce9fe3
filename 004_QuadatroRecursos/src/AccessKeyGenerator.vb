' Builds payment-slip data for one document kind: it trims stored numbers, derives check digits,
' formats the sequence number, and assembles the barcode, the digitable line and an account text.
' The fixed-value overrides and ReadRecordState give the base class constant settings for this
' kind, while SaveEntry, RunQuery, ValidateEntry and SubmitRecord adapt input before it reaches
' the base class. ReadTextState pulls sequence, balance, dates, city, person type and document
' number from ResolveContext() and chains the private modulo-10 and modulo-11 routines to build
' every check digit. CalculateDoubleDigit is the shared step that yields a two-digit pair (modulo
' 10, then modulo 11) for the sequence number, the account and the reduced city value.
Option Explicit On

Public NotInheritable Class AccessKeyGenerator

    Inherits DataAccessBase

    ''' <summary>
    ''' Calls the base SwitchWriters with False when the object is created, before any other member
    ''' runs.
    ''' </summary>
    Public Sub New()
        SwitchWriters(False)

    End Sub

    ''' <summary>
    ''' Joins the text, a cached separator string and the number, in that order.
    ''' </summary>
    Public Overrides Function GetFieldText(ByVal text As String, ByVal number As Integer) As String

        Return text & StringResources.GetCachedString(1275685078) & number

    End Function

    Public Overrides Function GetSourceName() As String

        Return StringResources.GetCachedString(1275684903)

    End Function

    Public Overrides Function SourceKind() As DocumentKind
        Return DocumentKind.Santander
    End Function

    Public Overrides Function BuildSearchName(Optional ByVal withDigit As Boolean = False) As String
        Return StringResources.GetCachedString(1276601643)
    End Function

    Public Overrides Function IsSecondaryOption() As Boolean
        Return True
    End Function

    Public Overrides Function UseFastFilter() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The same cached string is also appended at the end of the barcode payload in ReadTextState
    ''' and inside block 3 of the digitable line.
    ''' </summary>
    Public Overrides Function DataSourceType() As String
        Return StringResources.GetCachedString(1276382147)
    End Function

    Public Overrides Function GroupLevel() As String
        Return StringResources.GetCachedString(1276382189)
    End Function

    ''' <summary>
    ''' Trims the wallet code and document number and drops their last two characters before the
    ''' base class stores them; for example "12345" becomes "123".
    ''' </summary>
    Public Overrides Sub SaveEntry(ByVal environment As String, ByVal account As String, ByVal walletCode As String, ByVal documentNumber As String, ByVal sequence As Integer, ByVal printDigit As Boolean, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String)

        walletCode = Trim(walletCode)
        ' Values of two characters or fewer pass through unchanged here, unlike RunQuery, which
        ' also cuts a value of exactly two characters.
        If Len(walletCode) > 2 Then
            walletCode = Left(walletCode, (Len(walletCode) - 2))
        End If

        documentNumber = Trim(documentNumber)

        ' se tiver mais de 2 carateres retira os 2 ultimos
        If Len(documentNumber) > 2 Then
            documentNumber = Left(Trim(documentNumber), (Len(Trim(documentNumber)) - 2))
        End If

        ' All other arguments reach the base class untouched.
        MyBase.SaveEntry(environment, account, walletCode, documentNumber, sequence, printDigit, text1, text2, text3)

    End Sub


    ''' <summary>
    ''' Reads the document number from 13 characters starting at column 38 of the line, and the
    ''' reference from 20 characters at the same column.
    ''' </summary>
    Protected Overrides Sub RunQuery(ByVal line As String, ByVal layout As String, ByRef documentNumber As String, ByRef reference As String)

        ' monta os nro Doc

        documentNumber = Val(NORRARA.Formatacao.So_Numeros(Trim(Mid(line, 38, 13)), False))
        ' Val turns the text into a number, so leading zeros are gone before the cut: "0001234567"
        ' becomes "1234567" and then "12345"; a two-digit result becomes empty.
        If Len(documentNumber) >= 2 Then
            documentNumber = Left(documentNumber, (Len(documentNumber) - 2))
        End If
        ' The reference keeps the raw text, including the two characters removed from the document
        ' number.
        reference = Trim(Mid(line, 38, 20))

    End Sub

    ''' <summary>
    ''' Returns the two check digits of the sequence; the flag is not used.
    ''' </summary>
    Protected Overrides Sub ValidateEntry(ByVal sequence As String, ByVal flag As Boolean, ByRef digits As String)

        ' seq+nro doc para calculo dos DACs do nosso nro
        digits = GetVerifierDigits(sequence)

    End Sub

    ''' <summary>
    ''' Only the amount is used; it goes through Val and then FormatCode without the separator and
    ''' check digits unless withDigits is True. The other parameters are ignored.
    ''' </summary>
    Protected Overrides Sub SubmitRecord(ByVal value As String, ByVal amount As String, ByVal withDigits As Boolean, ByVal wallet As Short, ByRef result As String, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String, ByVal total As Double)

        result = FormatCode(Val(amount), withDigits)

    End Sub


    ''' <summary>
    ''' Modulo-10 check digit for one block of the digitable line. The weights alternate 1 and 2
    ''' from the left, and the starting weight is chosen so the rightmost digit always gets 2.
    ''' Example "12": even length, so weights are 1 and 2, giving products 1 and 4, a sum of 5, and
    ''' a result of 10 - 5 = 5.
    ''' </summary>
    Private Function CalculateBlockDigit(ByVal digits As String) As Short

        Dim STR_Dac As String
        Dim STR_DAC_total As String
        Dim MULT_Ini As Short
        Dim LON_I As Short
        Dim SI_Dacdet As Integer
        Dim SI_dac_f As Short
        Dim lon_am As Short

        Dim STR_digtai As String
        Dim si_ddig As Short

        Dim lon_acu2 As Short

        Dim SI_DAC_1 As Integer

        STR_DAC_total = String.Empty

        lon_am = Len(digits)

        ' Choosing the start from the parity of the length lines the weights up from the right, so
        ' this gives the same result as CalculateModulo10.
        If lon_am Mod 2 = 0 Then
            MULT_Ini = 1
        Else
            MULT_Ini = 2
        End If

        For LON_I = 1 To lon_am

            ' Multiplica o digito em questão pelo multiplicador
            STR_Dac = CStr(MULT_Ini * Val(Mid(digits, LON_I, 1)))

            ' SE FOR > 9 , FAZ POR ELE MESMO AS DEZENAS E UNIDADES SOMADAS
            Do While Val(STR_Dac) > 9
                ' inicia o valor
                STR_digtai = String.Empty
                ' Sums the digits of a product above 9, for example 16 to 7; products are at most
                ' 18, so one pass gives a single digit.
                lon_acu2 = Len(STR_Dac)
                For si_ddig = 1 To lon_acu2
                    ' converte de string para numerico 
                    STR_digtai = CStr(Val(STR_digtai) + Val(Mid(STR_Dac, si_ddig, 1)))
                Next
                STR_Dac = STR_digtai
            Loop
            ' numero resultante da somatoria dos produtos é concatenado ao numero anterior
            ' isso acontece com todos os digitos da esquerda para a direita , alternando multiplicar por 1 ou 2  
            STR_DAC_total = STR_DAC_total + STR_Dac

            ' atualiza o multiplicador invertendo ele para o numero inverso para poder alternar a multiplicação entre 1 ou 2
            If MULT_Ini = 1 Then
                MULT_Ini = 2
            Else
                MULT_Ini = 1
            End If

        Next

        ' Every piece appended to STR_DAC_total is one digit, so summing its characters equals
        ' summing the reduced products.
        SI_Dacdet = 0

        lon_am = Len(STR_DAC_total)

        For LON_I = 1 To lon_am

            ' soma o total das somas
            SI_Dacdet = SI_Dacdet + Val(Mid(STR_DAC_total, LON_I, 1))

        Next


        ' ==========================================================
        ' FAZ O RESTO DA ADIVISÃO DO TOTAL DAS SOMAS DIVIDIDO POR 10
        ' ==========================================================
        SI_dac_f = SI_Dacdet Mod 10

        ' ------------------------------
        ' CALCULA O DAC 1 A PARTIR DO DAC FINAL
        ' ------------------------------
        If SI_dac_f = 0 Then
            ' A remainder of 0 yields 0 instead of 10, keeping the result a single digit.
            SI_DAC_1 = 0
        Else
            SI_DAC_1 = 10 - SI_dac_f
        End If

        Return SI_DAC_1

    End Function


    ''' <summary>
    ''' Modulo-11 check digit for the whole barcode; it is computed over the 43 barcode characters
    ''' other than the check digit.
    ''' </summary>
    Private Function CalculateBarcodeDigit(ByVal digits As String) As Short
        ' ----------------------------------------
        ' MODULO 11
        ' Calculo do módulo 11
        ' ----------------------------------------

        Dim SIInicio As Short
        Dim SMulti As Short
        Dim LNTotal As Double
        Dim si_Mod11 As Short
        Dim lon_am As Short



        ' Any other length yields -1, which ReadTextState then places inside the barcode.
        If Len(digits) <> 43 Then
            ' ----------------------------------------
            ' Se o tamanho do parâmetro passado não
            ' for o correto, SAI DA FUNÇÃO RETORNANDO -1
            ' ----------------------------------------
            CalculateBarcodeDigit = -1
            Exit Function
        End If

        SIInicio = 1
        LNTotal = 0

        ' ----------------------------------------
        ' Começa o processo de cálculo
        ' ----------------------------------------
        'VERIFICA O TAMANHO DA STRING
        lon_am = Len(digits)
        ' SIInicio is incremented before use, so the rightmost digit gets weight 2 and the weights
        ' cycle 2 to 9 leftward.
        For SMulti = lon_am To 1 Step -1
            SIInicio = SIInicio + 1
            If SIInicio > 9 Then SIInicio = 2
            LNTotal = LNTotal + (SIInicio * Val(Mid(digits, SMulti, 1)))
        Next
        ' SMulti is reused to hold 11 minus the remainder, a value from 1 to 11.
        SMulti = 11 - (LNTotal Mod 11)
        ' ----------------------------------------
        ' Garante que o digito de conferência seja
        ' maior que 0 e menor que 10
        ' ----------------------------------------
        si_Mod11 = SMulti

        ' Results of 10 or 11 (remainder 1 or 0) become 1, so the digit always falls in 1 to 9.
        If si_Mod11 = 0 OrElse si_Mod11 = 10 OrElse si_Mod11 = 11 Then
            CalculateBarcodeDigit = 1
        Else
            CalculateBarcodeDigit = SMulti
        End If
    End Function

    ''' <summary>
    ''' Thin wrapper: returns the two-character pair from CalculateDoubleDigit.
    ''' </summary>
    Private Function GetVerifierDigits(ByVal digits As String) As String
        GetVerifierDigits = CalculateDoubleDigit(digits)

    End Function

    '==================================================================================================================================
    Public Function FormatCode(ByVal value As String, ByVal withDigits As Boolean) As String

        ' Formats the value through ImpZeros with width 8; with withDigits, appends a cached
        ' separator and the two check digits computed on that formatted text.
        Dim valueTemp As String


        valueTemp = NORRARA.Formatacao.ImpZeros(Val(value), 8, False, True, False)

        If withDigits = True Then
            valueTemp = valueTemp & StringResources.GetCachedString(1276641573) & CalculateDoubleDigit(valueTemp)
        End If

        FormatCode = valueTemp

    End Function


    '==================================================================================================================================
    Private Function CalculateDoubleDigit(ByVal digits As String) As String

        ' The modulo-10 digit is appended to the input before the modulo-11 digit is computed.
        ' Example "6": 6×2 = 12, reduced to 3, so DAC1 = 7; "67" gives 7×2 + 6×3 = 32, remainder
        ' 10, so DAC2 = 1, result "71".
        Dim DAC1 As Short
        Dim DAC2 As Short

        DAC1 = CShort(CalculateModulo10(digits))
        DAC2 = CalculateModulo11(digits & DAC1)
        ' CalculateModulo11 returns -1 when the remainder is 1 or the input is empty; DAC1 is then
        ' raised by one (9 wraps to 0) and DAC2 is recomputed.
        If DAC2 = -1 Then
            If DAC1 = 9 Then
                DAC1 = 0
            Else
                DAC1 = DAC1 + 1
            End If
            DAC2 = CalculateModulo11(digits & DAC1)
        End If
        ' Concatenation of two Shorts yields text such as "71".
        CalculateDoubleDigit = DAC1 & DAC2

    End Function


    '==================================================================================================================================
    Private Function CalculateModulo10(ByVal digits As String) As String


        ' Weights run 2, 1, 2 and so on from the rightmost digit. Example "123": 3×2 = 6, 2×1 = 2,
        ' 1×2 = 2, sum 10, remainder 0, so the digit is 0.
        Dim LONG_I As Integer
        Dim LONG_Dac1 As Integer
        Dim MULT_1 As Integer
        Dim TEMPYAS As Integer
        Dim DAC1 As Integer


        Const MULT_Ini = 2

        MULT_1 = MULT_Ini

        TEMPYAS = 0

        For LONG_I = Len(digits) To 1 Step -1

            ' Multiplica o digito em questão pelo multiplicador
            LONG_Dac1 = MULT_1 * Val(Mid(digits, LONG_I, 1))
            ' SE FOR > 9 , FAZ POR ELE MESMO AS DEZENAS E UNIDADES SOMADAS
            If LONG_Dac1 > 9 Then LONG_Dac1 = LONG_Dac1 - 9

            ' Subtracting 9 from a product of 10 to 18 gives the same result as adding its two
            ' digits.
            TEMPYAS = TEMPYAS + LONG_Dac1

            ' atualiza o multiplicador invertendo ele para o numero inverso para poder alternar a multiplicação entre 1 ou 2
            If MULT_1 = 1 Then
                MULT_1 = 2
            Else
                MULT_1 = 1
            End If

        Next


        ' A nonzero remainder r becomes 10 - r; the result is returned as text.
        DAC1 = TEMPYAS Mod 10
        If DAC1 > 0 Then DAC1 = 10 - DAC1
        CalculateModulo10 = CStr(DAC1)

    End Function


    '==================================================================================================================================
    Private Function CalculateModulo11(ByVal digits As String) As Short


        ' The input is passed through So_Numeros; a blank result returns -1 and ends the function.
        digits = NORRARA.Formatacao.So_Numeros(digits, False)
        If Trim(digits) = String.Empty Then CalculateModulo11 = -1 : Exit Function


        Dim LON_I As Short

        Dim LON_Dac2 As Integer
        Dim LON_dac As Integer
        Dim SI_Tot As Short
        Dim Obj_Tot As Object

        Dim Mult As Object = New Integer() {2, 3, 4, 5, 6, 7}
        ' The array is sized Len(digits), so indices 0 to Len are created; index 0 is never filled
        ' or summed.
        ReDim Obj_Tot(Len(digits))
        SI_Tot = 0

        For LON_I = Len(digits) To 1 Step -1

            ' Multiplica o digito em questão pelo multiplicador
            Obj_Tot(LON_I) = Val(Mult(SI_Tot)) * Val(Mid(digits, LON_I, 1))

            ' controle de indice da matrz
            SI_Tot = SI_Tot + 1

            ' Caso chegue ao último valor do multiplicador,
            ' reinicializa a contagem dos mesmos
            If SI_Tot > UBound(Mult) Then SI_Tot = 0
        Next


        LON_dac = 0
        ' Adds the weighted products stored by the loop above, which used weights 2 to 7 cycling
        ' leftward from the rightmost digit.
        For LON_I = 1 To UBound(Obj_Tot)
            LON_dac = LON_dac + Val(Obj_Tot(LON_I))
        Next


        ' For sums below 11 the sum already equals its remainder, so both branches give sum mod
        ' 11.
        If LON_dac < 11 Then
            LON_Dac2 = LON_dac
        Else
            LON_Dac2 = LON_dac Mod 11
        End If


        ' A remainder of 0 stays 0, 1 becomes -1, and others become 11 - r. Example "12": 2×2 +
        ' 1×3 = 7, giving 4; "6": 12 mod 11 = 1, giving -1.
        If LON_Dac2 = 1 Then
            LON_Dac2 = -1
        ElseIf LON_Dac2 > 0 Then
            LON_Dac2 = 11 - LON_Dac2
        End If
        CalculateModulo11 = CShort(LON_Dac2)

    End Function


    ''' <summary>
    ''' Returns fixed values only; nothing is read from the context.
    ''' </summary>
    Protected Overrides Sub ReadRecordState(ByRef bankNumber As Short, ByRef bankName As String, ByRef agreementCode As String, ByRef reserved As Short, ByRef companyName As String, ByRef kind As DocumentKind)

        kind = DocumentKind.Santander

        bankNumber = 41

        bankName = StringResources.GetCachedString(1276962959)

        agreementCode = StringResources.GetCachedString(1275680889)

        reserved = 0

        companyName = StringResources.GetCachedString(1275684918)

    End Sub

    ''' <summary>
    ''' Builds the barcode, digitable line and account text from ResolveContext(). Nothing is
    ''' assigned when the formatted sequence is empty.
    ''' </summary>
    Protected Overrides Sub ReadTextState(ByRef ourNumber As String, ByRef digitLine As String, ByRef barcode As String, ByRef accountText As String)

        '-----------------------------------------------
        '=== CALCULO DO NOSSO NUMERO
        '------------------------------------------------------

        '-0- NOSSO NUMERO SEM DV
        ourNumber = FormatCode(ResolveContext().Sequencial, False)

        ' nosso numero
        If ourNumber <> String.Empty Then


            '==================================================================================================================================
            '---- CALCULO DO CODIGO DE BARRAS
            '==================================================================================================================================
            Dim STR_cb1, STR_cb2, STR_cb3, str_codigobarra As String
            Dim SI_DV_CB As Short

            '=== Valor Documento sem Virgula
            Dim STR_VALTRP As String
            ' The balance is scaled by 100, which removes two decimal places, and then formatted
            ' through ImpZeros with width 10.
            STR_VALTRP = (NORRARA.Numeros.ValEx(ResolveContext().GetBalance()) * 100)
            STR_VALTRP = NORRARA.Formatacao.ImpZeros(STR_VALTRP, 10, False, True, False)

            Dim STR_CONTA As String

            Dim SI_VERM As Short
            Dim STR_CD1 As String


            ' Leading part of the barcode payload: FormatDaysSinceEpoch of the birth date followed
            ' by the scaled value; it is reused unchanged as block 5.
            str_codigobarra = CustomerRecord.FormatDaysSinceEpoch(ResolveContext().GetBirthDate()) & STR_VALTRP

            ' The city name is passed through So_Numeros, Val and ImpZeros (width 6), and its last
            ' two characters are then dropped; this value feeds the barcode, blocks 1 and 2, and
            ' the account text.
            STR_CD1 = NORRARA.Formatacao.ImpZeros(Val(NORRARA.Formatacao.So_Numeros(ResolveContext().GetCityName(), False)), 6, False, True, False)
            STR_CD1 = Left(STR_CD1, (Len(STR_CD1)) - 2)

            '=== CD - CONTA    (P/ RETORNO / CONCILIACAO BANCARIA)
            STR_CONTA = ResolveContext().GetDocumentNumber()
            ' Same trailing two-character cut as RunQuery applies to the document number.
            If Len(STR_CONTA) >= 2 Then
                STR_CONTA = Left(STR_CONTA, (Len(STR_CONTA) - 2))
            End If


            '=== codigo barras
            Dim STR_fbl, STR_valtrp2, STR_STG As String

            ' Prefix placed before the barcode check digit; block 4 later reads position 5, where
            ' that digit lands if the prefix has four characters.
            STR_STG = StringResources.GetCachedString(1275684875)
            STR_fbl = str_codigobarra
            ' Payload pieces are cut to 4, 7 and 8 characters with Left or Right and then sent
            ' through ImpZeros.
            STR_valtrp2 = ResolveContext().GetPersonType() _
                & StringResources.GetCachedString(1276651315) _
                & NORRARA.Formatacao.ImpZeros(Left(STR_CD1, 4), 4, False, True, False) _
                & NORRARA.Formatacao.ImpZeros(Right(STR_CONTA, 7), 7, False, True, False) _
                & NORRARA.Formatacao.ImpZeros(Left(ourNumber, 8), 8, False, True, False) _
                & StringResources.GetCachedString(1276382147)


            ' Applies the same DAC1/DAC2 retry as CalculateDoubleDigit, written inline on the
            ' payload.
            SI_DV_CB = CShort(CalculateModulo10(STR_valtrp2))

            '  digito verificardo foi invalido refaz valdag
            SI_VERM = CalculateModulo11(STR_valtrp2 & SI_DV_CB)
            ' A -1 from modulo 11 raises the modulo-10 digit by one, wrapping 10 to 0, and modulo
            ' 11 is taken again.
            If SI_VERM < 0 Then
                SI_DV_CB = SI_DV_CB + 1
                ' soluciona o problema do DV que excedeu nove  
                If SI_DV_CB > 9 Then SI_DV_CB = 0
                SI_VERM = CalculateModulo11(STR_valtrp2 & SI_DV_CB)
            End If
            STR_valtrp2 = STR_valtrp2 & SI_DV_CB & SI_VERM
            ' The barcode check digit goes between the prefix and the rest; if the text is not 43
            ' characters, "-1" is inserted and the length test below fails.
            barcode = STR_STG & CalculateBarcodeDigit(STR_STG & STR_fbl & STR_valtrp2) & STR_fbl & STR_valtrp2


            ' remontagem da linha digitavel
            If Len(barcode) = 44 Then
                ' Reached only for a 44-character barcode; the line is rebuilt from fixed barcode
                ' positions plus slices of STR_CD1 and the sequence number.
                digitLine = String.Empty

                '---- Bloco 1 DIG
                STR_cb1 = Left(barcode, (4)) & Mid(barcode, 20, 1) & StringResources.GetCachedString(1276641373) & Mid(barcode, 21, 1) & Left(STR_CD1, 3)
                ' digito mod10 do campo 1 (DIG)
                digitLine = digitLine & STR_cb1 & CalculateBlockDigit(NORRARA.Formatacao.So_Numeros(STR_cb1, False)) & StringResources.GetCachedString(1276679867)

                '---- Bloco 2 DIG
                STR_cb2 = Right(Left(STR_CD1, 4), 1) & Mid(barcode, 26, 4) & StringResources.GetCachedString(1276641373) & Mid(barcode, 30, 3) & Mid(barcode, 33, 2)
                ' digito mod10 do campo 2 (DIG)
                digitLine = digitLine & STR_cb2 & CalculateBlockDigit(NORRARA.Formatacao.So_Numeros(STR_cb2, False)) & StringResources.GetCachedString(1276679867)

                '---- Bloco 3 DIG
                STR_cb3 = Mid(NORRARA.Formatacao.ImpZeros(Left(ourNumber, 8), 8, False, True, False), 3, 5) _
                    & StringResources.GetCachedString(1276641373) & Right(Mid(barcode, 33, 8), 1) & StringResources.GetCachedString(1276382147) & Mid(barcode, 43, 2)
                ' Each of the first three blocks ends with a CalculateBlockDigit digit, computed
                ' on the So_Numeros of that block, followed by a cached separator.
                digitLine = digitLine & STR_cb3 & CalculateBlockDigit(NORRARA.Formatacao.So_Numeros(STR_cb3, False)) & StringResources.GetCachedString(1276679867)


                '---- Bloco 4 DIG
                digitLine = digitLine & Mid(barcode, 5, 1) & StringResources.GetCachedString(1276644595)

                '---- Bloco 5 DIG
                digitLine = digitLine & str_codigobarra

            Else
                ' A wrong-length barcode raises a warning box showing the length and the text, and
                ' both outputs are cleared; ourNumber and accountText are still built below.
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275685691) & Len(barcode) _
                            & StringResources.GetCachedString(1276644135) & barcode, MsgBoxStyle.Exclamation, StringResources.GetCachedString(1275684886))

                digitLine = String.Empty
                barcode = String.Empty
            End If

            '==================================================================================================================================


            ':: Nosso Numero Com DV
            ourNumber = ourNumber & StringResources.GetCachedString(1276641373) & CalculateDoubleDigit(ourNumber)


            '==================================================================================================================================


            ':: Agencia Dv Conta Corrente + n
            '----------------------
            Dim STR_AGCODV As String
            ' Account part: last 7 characters through ImpZeros, split before the final character,
            ' then followed by the check digits of the whole cut document number.
            STR_AGCODV = NORRARA.Formatacao.ImpZeros(Right(STR_CONTA, 7), 7, False, True, False)
            accountText = CStr(Val(STR_CD1)) & StringResources.GetCachedString(1276641373) & GetVerifierDigits(STR_CD1) & StringResources.GetCachedString(1276651139) _
                                    & Left(STR_AGCODV, (Len(STR_AGCODV) - 1)) _
                                    & StringResources.GetCachedString(1276641373) & Right(STR_AGCODV, 1) & StringResources.GetCachedString(1276641373) _
                                    & GetVerifierDigits(STR_CONTA)
        End If

    End Sub

    ''' <summary>
    ''' Empty overrides: calls to these three hooks do nothing in this class.
    ''' </summary>
    Protected Overrides Sub ProcessEntry(ByVal sequence As String, ByVal flag As Boolean, ByRef digits As String)
    End Sub

    Protected Overrides Sub ProcessRecord(ByVal value As String, ByVal amount As String, ByVal withDigits As Boolean, ByVal wallet As Short, ByRef result As String, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String, ByVal total As Double)
    End Sub

    Protected Overrides Sub ProcessQuery(ByVal line As String, ByVal layout As String, ByRef documentNumber As String, ByRef reference As String)
    End Sub

End Class
