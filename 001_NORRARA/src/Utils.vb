' Groups small utilities: a stopwatch-style timer and a set of shared validators for Brazilian
' document numbers (CNPJ, CPF, state registrations), EAN-13 barcodes, e-mail lists, phone and
' mobile numbers, URLs and byte arrays. The validators share no state, and each call stands alone.
' Most of them first pass the input through Formatacao.So_Numeros. The document-number checks then
' either delegate to Digitos.Modulo11 with a per-document weight array or recompute the check
' digits inline. Blank input is accepted by several validators, so callers that need a mandatory
' value must check presence separately.
Imports System.Security

''' <summary>
''' Measures wall-clock time from construction, using DateTime.Now ticks, so a change to the system
''' clock during measurement shifts the result.
''' </summary>
<SecuritySafeCritical()>
Public NotInheritable Class Timer
    Private _CreationTime As TimeSpan
    ''' <summary>
    ''' Stores the start instant as a TimeSpan of ticks, so that ElapsedTime can subtract tick
    ''' counts directly.
    ''' </summary>
    Public Sub New()
        _CreationTime = TimeSpan.FromTicks(DateTime.Now.Ticks)
    End Sub

    Public Function ElapsedTime() As TimeSpan
        Return TimeSpan.FromTicks(DateTime.Now.Ticks - _CreationTime.Ticks)
    End Function

    ''' <summary>
    ''' Builds a DateTime from the elapsed ticks and formats only its time of day. For example, 1 h
    ''' 5 min 7 s gives "01:05:07", or "01:05" when ComSegundos is False. Whole days are not shown,
    ''' so 25 hours prints as "01:00".
    ''' </summary>
    Public Function ElapsedTimeText(Optional ComSegundos As Boolean = True) As String
        Dim dt As DateTime = New DateTime(ElapsedTime.Ticks)
        Return dt.ToString("HH:mm" + If(ComSegundos, ":ss", String.Empty))
    End Function

    ''' <summary>
    ''' Returns the seconds component (0–59) of the elapsed span, not its total seconds;
    ''' ElapsedMinutes likewise returns the minutes component.
    ''' </summary>
    Public Function ElapsedSeconds() As Long
        Return ElapsedTime.Seconds
    End Function

    Public Function ElapsedMinutes() As Long
        Return ElapsedTime.Minutes
    End Function
End Class

''' <summary>
''' Stateless shared validation helpers; each method depends only on its arguments and on the shown
''' helper classes.
''' </summary>
<SecuritySafeCritical()>
Public NotInheritable Class Validacoes

    ''' <summary>
    ''' Turns a value into a string with a fallback. Nothing yields ValorSeNulo. When
    ''' AvaliaDataMinima is set, the value must also parse as a date that is not earlier than the
    ''' fixed tick threshold, or the fallback is returned. Any exception inside the Try is
    ''' swallowed, and execution falls through to CStr(Valor).
    ''' </summary>
    Public Shared Function NaoNulo(Valor As Object, Optional ValorSeNulo As String = "", Optional AvaliaDataMinima As Boolean = False) As String
        Try
            If Valor Is Nothing Then Return ValorSeNulo
            If AvaliaDataMinima Then
                ' This initial value is overwritten by TryParse; only the comparison on the next
                ' checks use the threshold.
                Dim _Data As DateTime = New DateTime(552877920000000000)

                If Not DateTime.TryParse(Valor.ToString, _Data) Then Return ValorSeNulo
                If _Data < New DateTime(552877920000000000) Then Return ValorSeNulo
            End If
        Catch
        End Try
        Return CStr(Valor)
    End Function

    Public Shared Function Verifica_CNPJ(CNPJ As String) As Boolean
        CNPJ = Formatacao.So_Numeros(CNPJ, False)
        ' Passes the digit string to Digitos.Modulo11 with thirteen weights; the result is
        ' whatever that helper decides for them.
        Return Digitos.Modulo11(CNPJ, {6, 5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2}, 2, 12)
    End Function

    Public Shared Function Verifica_CPF(CPF As String) As Boolean
        CPF = Formatacao.So_Numeros(CPF, False)
        ' Same pattern as the CNPJ check, but with ten weights.
        Return Digitos.Modulo11(CPF, {11, 10, 9, 8, 7, 6, 5, 4, 3, 2}, 2, 9)
    End Function

    ''' <summary>
    ''' An empty or blank barcode is treated as valid. Exactly 13 characters are validated by
    ''' comparing the tail with the digit computed from the first 12. Any other length fails.
    ''' </summary>
    Public Shared Function Verifica_EAN13(CodigoBarrasEAN13 As String) As Boolean
        If CodigoBarrasEAN13 Is Nothing OrElse CodigoBarrasEAN13.Trim.Length = 0 Then
            Return True
        ElseIf (CodigoBarrasEAN13.Length = 13) Then
            Return CodigoBarrasEAN13.EndsWith(Digitos.CalculaDigitoBarrasEAN13(CodigoBarrasEAN13.Substring(0, 12)))
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Validates a state registration for the given state. Blank input or "ISENTO"
    ''' (case-insensitive) passes. Four or fewer remaining digits fail, and an unknown state fails.
    ''' Any exception, such as a Substring past the end of a short input or a Nothing UF, is caught
    ''' and reported as False.
    ''' </summary>
    Public Shared Function Verifica_InscEst(Inscricao As String, UF As String) As Boolean
        Dim sDigitos As String

        Try
            If Inscricao Is Nothing OrElse Inscricao.Trim.Length = 0 OrElse Inscricao.Equals("ISENTO", StringComparison.CurrentCultureIgnoreCase) Then Return True
            Inscricao = Formatacao.So_Numeros(Inscricao, False)
            If Inscricao Is Nothing OrElse Inscricao.Trim.Length <= 4 Then Return False
            ' UF is trimmed and upper-cased, so " sp" selects the SP branch.
            Select Case UF.Trim.ToUpper
                Case "AC"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2}, 2, 11)
                Case "AL"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {9, 8, 7, 6, 5, 4, 3, 2}, 1, 8)
                Case "AP"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    If (Inscricao.Length = 9) Then
                        Dim sRetorno As String, dInscrAtu As Integer, iPesoAtu() As Integer, dIteracao As Integer, iP As Integer, iD As Integer, i As Integer
                        Dim InscricaoOriginal As String = Inscricao
                        iPesoAtu = {9, 8, 7, 6, 5, 4, 3, 2}
                        Inscricao = Inscricao.Substring(0, 8)
                        If (Inscricao.Substring(0, 2) <> "03") Then Return False
                        dInscrAtu = Convert.ToInt32(Inscricao)
                        iP = 0
                        iD = 0
                        ' The two ranges overlap. Values in both take this first branch because
                        ' ElseIf stops at the first match. Outside both ranges, p and d stay 0.
                        If (dInscrAtu >= 300001 AndAlso dInscrAtu <= 3017000) Then
                            iP = 5
                            iD = 0
                        ElseIf (dInscrAtu >= 317001 AndAlso dInscrAtu <= 3019022) Then
                            iP = 9
                            iD = 1
                        Else
                            iP = 0
                            iD = 0
                        End If
                        dIteracao = 0
                        For i = 0 To (Inscricao.Length - 1)
                            dIteracao = dIteracao + (Convert.ToInt32(Inscricao.Substring(i, 1)) * iPesoAtu(i))
                        Next
                        dIteracao = dIteracao + iP
                        dIteracao = 11 - (dIteracao Mod 11)
                        If (dIteracao = 10) Then
                            dIteracao = 0
                        ElseIf (dIteracao = 11) Then
                            ' A result of 11 becomes the range-dependent digit d rather than
                            ' always 0.
                            dIteracao = iD
                        End If
                        sRetorno = Inscricao & dIteracao
                        Return InscricaoOriginal.Equals(sRetorno)
                    Else
                        Return False
                    End If
                Case "AM"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {9, 8, 7, 6, 5, 4, 3, 2}, 1, 8)
                ' Checks an 8-digit number whose two check digits are stored in reverse order of
                ' computation. A first digit of 6, 7 or 9 selects the modulo-11 rule; any other
                ' selects modulo 10.
                Case "BA"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Dim x As String = Inscricao.Substring(0, 6), iSoma As Integer, iPeso As Integer, i As Integer
                    If (Convert.ToInt32(x.Substring(0, 1)) = 6 OrElse Convert.ToInt32(x.Substring(0, 1)) = 7 OrElse Convert.ToInt32(x.Substring(0, 1)) = 9) Then
                        Dim iPesoAtu() As Integer = {8, 7, 6, 5, 4, 3, 2}
                        Do
                            iSoma = 0
                            iPeso = 0
                            ' The first pass covers six digits, so weights start at index 1
                            ' (7..2). The second pass covers seven digits, including the digit
                            ' just appended, and uses 8..2.
                            If (x.Length = 6) Then iPeso = 1
                            For i = 0 To (x.Length - 1)
                                iSoma = iSoma + (Convert.ToInt32(x.Substring(i, 1)) * iPesoAtu(iPeso))
                                iPeso = iPeso + 1
                            Next
                            iSoma = 11 - (iSoma Mod 11)
                            If (iSoma = 10 OrElse iSoma = 11) Then iSoma = 0

                            x = x & iSoma.ToString
                        Loop While (x.Length <> 8)
                        ' Swaps the two computed digits. For example, "123456" in the modulo-10
                        ' branch gives 3, then 6, making "12345636". The swap yields "12345663",
                        ' the form the input must have.
                        x = x.Substring(0, 6) & x.Substring(7, 1) & x.Substring(6, 1)
                        Return Inscricao.Equals(x)
                    Else
                        Dim iPesoAtu() As Integer = {8, 7, 6, 5, 4, 3, 2}
                        Do
                            iSoma = 0
                            iPeso = 0
                            If (x.Length = 6) Then iPeso = 1
                            For i = 0 To (x.Length - 1)
                                iSoma = iSoma + (Convert.ToInt32(x.Substring(i, 1)) * iPesoAtu(iPeso))
                                iPeso = iPeso + 1
                            Next
                            iSoma = 10 - (iSoma Mod 10)
                            If (iSoma = 10) Then iSoma = 0
                            x = x & iSoma.ToString
                        Loop While (x.Length <> 8)
                        x = x.Substring(0, 6) & x.Substring(7, 1) & x.Substring(6, 1)
                        Return Inscricao.Equals(x)
                    End If
                Case "CE"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {9, 8, 7, 6, 5, 4, 3, 2}, 1, 8)
                Case "DF"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2}, 2, 11)
                Case "ES"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {9, 8, 7, 6, 5, 4, 3, 2}, 1, 8)
                ' Weights the first eight digits with 9..2. A remainder-based result of 10 or 11
                ' becomes 0, except that 10 becomes 1 when the eight-digit value lies in
                ' 10103105–10119997. The input must then equal those eight digits plus the check
                ' digit, so it must be exactly nine characters long.
                Case "GO"
                    If (Inscricao.Equals("P00000000000") OrElse Inscricao.Equals("P00000000001")) Then
                        Return True
                    Else
                        Dim i As Integer
                        Dim iPesoAtu() As Integer = {9, 8, 7, 6, 5, 4, 3, 2}
                        Dim iSoma As Integer
                        '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                        sDigitos = Inscricao.Substring(0, 8)
                        iSoma = 0
                        For i = 0 To (sDigitos.Length - 1)
                            iSoma = iSoma + (Convert.ToInt32(sDigitos.Substring(i, 1)) * iPesoAtu(i))
                        Next
                        iSoma = 11 - (iSoma Mod 11)
                        If (iSoma = 10 OrElse iSoma = 11) Then
                            If (iSoma = 10 AndAlso (Convert.ToInt32(sDigitos) >= 10103105 AndAlso Convert.ToInt32(sDigitos) <= 10119997)) Then
                                iSoma = 1
                            Else
                                iSoma = 0
                            End If
                        End If
                        sDigitos = sDigitos & iSoma.ToString
                        Return Inscricao.Equals(sDigitos)
                    End If
                Case "MA"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {9, 8, 7, 6, 5, 4, 3, 2}, 1, 8)
                Case "MT"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {3, 2, 9, 8, 7, 6, 5, 4, 3, 2}, 1, 10)
                Case "MS"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {9, 8, 7, 6, 5, 4, 3, 2}, 1, 8)
                ' Computes two check digits over a 13-digit input. The first uses the alternating
                ' weights and sums the digits of each product, so 2×7 = 14 adds 1+4 = 5. The
                ' second uses weights 3,2,11..2 over the first eleven digits plus the new check
                ' digit.
                Case "MG"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Dim iPesoAtu() As Integer = {1, 2, 1, 1, 2, 1, 2, 1, 2, 1, 2}
                    Dim iPesoAtu2() As Integer = {3, 2, 11, 10, 9, 8, 7, 6, 5, 4, 3, 2}
                    Dim iSoma As Integer, i As Integer, sProduto As String
                    sDigitos = Inscricao.Substring(0, 11)
                    iSoma = 0
                    For i = 0 To (sDigitos.Length - 1)
                        sProduto = (Convert.ToInt32(sDigitos.Substring(i, 1)) * iPesoAtu(i)).ToString
                        Select Case sProduto.Length
                            Case 1
                                iSoma = iSoma + Convert.ToInt32(sProduto)
                            Case 2
                                iSoma = iSoma + (Convert.ToInt32(sProduto.Substring(0, 1)) + Convert.ToInt32(sProduto.Substring(1, 1)))
                        End Select
                    Next
                    ' Distance to the next multiple of ten above the sum. A sum of 27 gives 30 −
                    ' 27 = 3, and a sum of 30 gives 40 − 30 = 10, which the next line turns into
                    ' 0. The division here is floating-point because of the / operator.
                    iSoma = Convert.ToInt32(Math.Floor(Convert.ToDouble(iSoma / 10) + 1) * 10) - iSoma
                    If (iSoma = 10) Then iSoma = 0
                    sDigitos = sDigitos & iSoma.ToString
                    iSoma = 0
                    For i = 0 To (sDigitos.Length - 1)
                        iSoma = iSoma + (Convert.ToInt32(sDigitos.Substring(i, 1)) * iPesoAtu2(i))
                    Next
                    iSoma = 11 - (iSoma Mod 11)
                    If (iSoma = 10 OrElse iSoma = 11) Then iSoma = 0
                    sDigitos = sDigitos & iSoma.ToString
                    Return Inscricao.Equals(sDigitos)
                Case "PA"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {9, 8, 7, 6, 5, 4, 3, 2}, 1, 8)
                Case "PB"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {9, 8, 7, 6, 5, 4, 3, 2}, 1, 8)
                Case "PE"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {4, 3, 2, 7, 6, 5, 4, 3, 2}, 2, 8)
                Case "PI"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {5, 4, 3, 2, 1, 9, 8, 7, 6, 5, 4, 3, 2}, 1, 13)
                Case "PR"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {9, 8, 7, 6, 5, 4, 3, 2}, 1, 8)
                Case "RJ"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {2, 7, 6, 5, 4, 3, 2}, 1, 7)
                Case "RN"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {9, 8, 7, 6, 5, 4, 3, 2}, 1, 8)
                Case "RO"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {2, 9, 8, 7, 6, 5, 4, 3, 2}, 1, 9)
                Case "RR"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    If (Inscricao.Length = 9) Then
                        Return Digitos.Modulo11(Inscricao, {0, 0, 0, 6, 5, 4, 3, 2}, 1, 8)
                    Else
                        Return Digitos.Modulo11(Inscricao, {6, 5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2}, 1, 13)
                    End If
                ' Weights the first eight digits with 1..8 and uses the plain remainder mod 11,
                ' not 11 minus it. A remainder of 10 becomes 0, and remainders range 0–10, so 11
                ' never occurs. The input must be those eight digits plus the check digit.
                Case "RS"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Dim iPesoAtu As Integer() = {1, 2, 3, 4, 5, 6, 7, 8}
                    sDigitos = Inscricao.Substring(0, 8)
                    Dim iSoma As Integer = 0, i As Integer
                    For i = 0 To (sDigitos.Length - 1)
                        iSoma = iSoma + (Convert.ToInt32(sDigitos.Substring(i, 1)) * iPesoAtu(i))
                    Next
                    iSoma = iSoma Mod 11
                    If (iSoma = 10 OrElse iSoma = 11) Then iSoma = 0
                    sDigitos = sDigitos & iSoma.ToString
                    Return Inscricao.Equals(sDigitos)
                Case "SC"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {9, 8, 7, 6, 5, 4, 3, 2}, 1, 8)
                Case "SP"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    If (Inscricao.Substring(0, 1) = "") Then
                        Dim iPesoAtu() As Integer = {1, 3, 4, 5, 6, 7, 8, 10}
                        Dim iSoma As Integer, i As Integer
                        sDigitos = Inscricao.Substring(1, 8)
                        iSoma = 0
                        For i = 0 To (sDigitos.Length - 1)
                            iSoma = iSoma + (Convert.ToInt32(sDigitos.Substring(i, 1)) * iPesoAtu(i))
                        Next
                        iSoma = iSoma Mod 11
                        If (iSoma = 10 OrElse iSoma = 11) Then
                            If (iSoma = 10) Then
                                iSoma = 0
                            Else
                                iSoma = 1
                            End If
                        End If
                        sDigitos = sDigitos & iSoma.ToString
                        sDigitos = Inscricao.Substring(0, 1) & sDigitos & Inscricao.Substring(10, 3)
                        Return Inscricao.Equals(sDigitos)
                    Else
                        Dim iSoma As Integer = 0, i As Integer
                        Dim iPesoAtu() As Integer = {1, 3, 4, 5, 6, 7, 8, 10}
                        sDigitos = Inscricao.Substring(0, 8)
                        For i = 0 To (sDigitos.Length - 1)
                            iSoma = iSoma + (Convert.ToInt32(sDigitos.Substring(i, 1)) * iPesoAtu(i))
                        Next
                        iSoma = iSoma Mod 11
                        If (iSoma = 10 OrElse iSoma = 11) Then
                            If (iSoma = 10) Then
                                iSoma = 0
                            Else
                                iSoma = 1
                            End If
                        End If
                        sDigitos = sDigitos & iSoma.ToString
                        iPesoAtu = {3, 2, 10, 9, 8, 7, 6, 5, 4, 3, 2}
                        iSoma = 0
                        ' The second check digit is weighted over the first eight digits, the
                        ' computed first check digit and the tenth and eleventh digits of the input.
                        sDigitos = sDigitos & Inscricao.Substring(9, 2)
                        For i = 0 To (sDigitos.Length - 1)
                            iSoma = iSoma + (Convert.ToInt32(sDigitos.Substring(i, 1)) * iPesoAtu(i))
                        Next
                        iSoma = iSoma Mod 11
                        If (iSoma = 10 OrElse iSoma = 11) Then
                            If (iSoma = 10) Then
                                iSoma = 0
                            Else
                                iSoma = 1
                            End If
                        End If
                        sDigitos = sDigitos & iSoma.ToString
                        Return Inscricao.Equals(sDigitos)
                    End If
                Case "SE"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {9, 8, 7, 6, 5, 4, 3, 2}, 1, 8)
                Case "TO"
                    '--http://www.laci.ebape.fgv.br/sites/laci.ebape.fgv.br/files/file/Inscricao%20Estadual_0.pdf
                    Return Digitos.Modulo11(Inscricao, {9, 8, 0, 0, 7, 6, 5, 4, 3, 2}, 1, 10)
                Case Else
                    Return False
            End Select
        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Accepts a list of addresses separated by commas or semicolons. Nothing or blank input
    ''' passes, and empty entries are skipped. The first entry that fails the pattern sets
    ''' errosRetorno and stops the check; on success errosRetorno is left unchanged.
    ''' </summary>
    Public Shared Function Verifica_Email(listaEmails As String, Optional ByRef errosRetorno As String = "") As Boolean
        If listaEmails Is Nothing Then Return True
        listaEmails = listaEmails.Trim.ToLower
        If (listaEmails.Length = 0) Then Return True

        'Substituindo ";" por ","
        listaEmails = listaEmails.Replace(CChar(";"), CChar(","))

        'Testando Emails EM Lote. Relacao de Emails separados por virgula (",")'
        Dim emails() As String = listaEmails.Split(CChar(","))
        For Each email As String In emails
            If (email.Trim.Length > 0) Then
                ' The local part allows letters, digits, underscore, hyphen and dot. After "@"
                ' comes either a bracketed three-octet numeric prefix or dot-terminated labels,
                ' ending in 2–4 letters or 1–3 digits. So "x@y" fails because there is no dot
                ' before the final part.
                Dim strRegex As String = "^([a-zA-Z0-9_\-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})$"
                If (Not System.Text.RegularExpressions.Regex.IsMatch(email.Trim, strRegex)) Then
                    errosRetorno = String.Concat(" O Email [", email.Trim, "] não é valido")
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' After Formatacao.So_Numeros, an empty result passes and 1–9 digits fail with a message; ten
    ''' or more digits pass. The check looks only at the count of digits.
    ''' </summary>
    Public Shared Function Verifica_Fone(Fone As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        Fone = Formatacao.So_Numeros(Fone, False)
        If (Fone.Length > 0 AndAlso Fone.Length < 10) Then
            ErrosRetorno = "O Telefone não está no formato padrão"
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Treats Nothing as a zero-length array, so Nothing equals an empty array and two Nothings are
    ''' equal. Otherwise it compares lengths, then bytes in order, returning at the first
    ''' difference.
    ''' </summary>
    Public Shared Function ComparaArrayBytes(ByRef Array1 As Byte(), ByRef Array2 As Byte()) As Boolean
        Dim tamArray1 As Integer = If(Array1 Is Nothing, 0, Array1.Length)
        Dim tamArray2 As Integer = If(Array2 Is Nothing, 0, Array2.Length)
        If tamArray1 <> tamArray2 Then Return False
        For i As Integer = 0 To (tamArray1 - 1)
            If Array1(i) <> Array2(i) Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Verifica se URL Informado é valido. 
    ''' </summary>
    ''' <param name="enderecoRede">Endereço que será validado</param>
    ''' <param name="ForcarAbsoluto">Se TRUE, Somente url iniciando com "HTTP://" ou "HTTPS://" será retorno TRUE</param>
    Public Shared Function Verifica_URL(enderecoRede As String, Optional ForcarAbsoluto As Boolean = False) As Boolean
        ' The result is True if either the well-formedness check or Uri.TryCreate accepts the
        ' string with the same UriKind. With ForcarAbsoluto, only absolute URIs pass; the scheme
        ' itself is not inspected here.
        If (Uri.IsWellFormedUriString(enderecoRede, If(ForcarAbsoluto, System.UriKind.Absolute, System.UriKind.RelativeOrAbsolute))) Then
            Return True
        Else
            Dim uriResult As Uri = Nothing
            Return Uri.TryCreate(enderecoRede, If(ForcarAbsoluto, System.UriKind.Absolute, System.UriKind.RelativeOrAbsolute), uriResult)
        End If
    End Function

    ''' <summary>
    ''' Zero, including negative zero, becomes an empty string. Any other value is implicitly
    ''' converted to a string using the current culture, so 1.5 may print as "1.5" or "1,5".
    ''' </summary>
    Public Shared Function OcultaZero(Valor As Double) As String
        If Valor = 0 Then
            Return String.Empty
        Else
            Return Valor
        End If
    End Function

    ''' <summary>
    ''' Returns the first value strictly greater than ValorParaZero. For example, (0, 0, −1, 5, 7)
    ''' gives 5. When none qualifies or no values are passed, the function returns Integer's
    ''' default, 0.
    ''' </summary>
    Public Shared Function PrimeiroValor(ValorParaZero As Integer, ParamArray valores As Integer()) As Integer
        For Each val As Integer In valores
            If val > ValorParaZero Then
                Return val
            End If
        Next
    End Function

    ''' <summary>
    ''' Valida se o número Informado é um Valido
    ''' </summary>
    ''' <param name="Numero">Número a ser Validado</param>
    ''' <param name="TemDDD">( TRUE|FALSE) Informa se o Número informado tem DDD</param>
    ''' <returns>(TRUE|FALSE)</returns>
    Public Shared Function ValidaCelular(Numero As String, Optional TemDDD As Boolean = False) As Boolean
        Dim Prefixo As Integer
        Numero = Formatacao.So_Numeros(Numero, False)
        ' Leading zeros are stripped first, so a trunk prefix does not count toward the length.
        ' For example, "(011) 98765-4321" becomes "11987654321".
        While (Numero.Length > 0) AndAlso (Numero.StartsWith("0"))
            Numero = Right(Numero, Numero.Length - 1)
        End While
        If (Numero.Length <= 0) Then
            Return False
        End If
        ' More than nine digits forces the area-code path whatever the caller passed. The number
        ' then needs at least 11 digits, and the first two are dropped before the prefix check.
        If Numero.Length > 9 Then TemDDD = True
        If TemDDD AndAlso Numero.Length < (9 + 2) Then
            Return False
        ElseIf (Not TemDDD) AndAlso Numero.Length < 9 Then
            Return False
        Else
            If (TemDDD) Then Numero = Right(Numero, Numero.Length - 2)
            ' The leading digit of the subscriber number must be 6–9. Continuing the example,
            ' "987654321" starts with 9 and passes, while an eight-digit number fails the length
            ' test above.
            Prefixo = Val(Left(Numero, 1))
            Return ((Prefixo >= 6) AndAlso (Prefixo <= 9))
        End If
    End Function

End Class
