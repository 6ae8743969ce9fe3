' Builds, checks and takes apart fixed-width numeric document keys. GeraChaveNFe builds
' 44-character keys and GeraChaveNFSe builds 39-character keys. Each one joins zero-padded fields,
' fills an 8-digit code from CalculaNumeroRND_NFe or CalculaNumeroRND_NFSe, and appends a mod-11
' digit from CalculaDigitoVerificador. VerificaChaveNFe recomputes that digit to check a key. The
' Extrair and ChaveTipo functions read the model, series, number and state code back out by fixed
' character positions. The class holds no state, so its methods can be called in any order.
Imports NORRARA

Namespace Quadatro.Recursos.Faturamento.NFE.Util
<System.Security.SecuritySafeCritical()>
Public NotInheritable Class ChavesNFe
    ''' <summary>
    ''' CodigoNumero_cNF is always overwritten, so the caller receives the 8-digit code used in the
    ''' key and any value passed in is ignored.
    ''' </summary>
    Public Function GeraChaveNFe(ByVal cUF As String, ByVal DataEmissao As Date, ByVal EmitenteDoc1 As String, _
                                 ByVal ModeloNF As String, ByVal SerieNF As String, ByVal NumeroNF As Integer, _
                                 ByVal TipoEmissao As EstruturaNFe.NFeTiposEmissao, Optional ByRef CodigoNumero_cNF As Integer = 0) As String
        ' A non-numeric state code is converted by RetornaCodigoIBGEUF first, so the key always
        ' starts with the code it returns.
        If Not IsNumeric(cUF) Then cUF = FuncoesNFe.RetornaCodigoIBGEUF(cUF)
        CodigoNumero_cNF = CalculaNumeroRND_NFe(NumeroNF, EmitenteDoc1)
        Dim iAno_cAA As String
        Dim iMes_cMM As String
        Dim sCodigoAcessoSefaz As String
        Dim sChaveSefaz As String
        ' Only the last two digits of the year are kept, and the month is padded to two
        ' characters, so year and month take four characters together.
        iAno_cAA = Formatacao.ImpZeros(Right(CStr(DataEmissao.Year), 2), 2)
        iMes_cMM = Formatacao.ImpZeros(CStr(DataEmissao.Month), 2)
        sCodigoAcessoSefaz = iAno_cAA + iMes_cMM
        ' The 2+4+14+2+3+9+1+8 fields make 43 characters only when each ImpZeros call yields its
        ' width and the emission type is a single digit; the verifier depends on that length.
        sChaveSefaz = Formatacao.ImpZeros(cUF, 2) & sCodigoAcessoSefaz & Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(EmitenteDoc1), 14) & _
                      Formatacao.ImpZeros(ModeloNF, 2) & Formatacao.ImpZeros(SerieNF, 3) & Formatacao.ImpZeros(CStr(NumeroNF), 9) & _
                      CStr(CInt(TipoEmissao)) & Formatacao.ImpZeros(CStr(CodigoNumero_cNF), 8)
        Return sChaveSefaz & CStr(CalculaDigitoVerificador(sChaveSefaz))
    End Function
    Public Function VerificaChaveNFe(ByVal ChaveNFe As String) As Boolean
        ' 39-character keys (GeraChaveNFSe) have their last digit checked against the first 38,
        ' 44-character keys against the first 43.
        If Len(ChaveNFe) = 39 Then
            VerificaChaveNFe = (CInt(Val(Right(ChaveNFe, 1))) = CalculaDigitoVerificador(Left(ChaveNFe, 38)))
        Else
            If Len(ChaveNFe) = 44 Then
                VerificaChaveNFe = (CInt(Val(Right(ChaveNFe, 1))) = CalculaDigitoVerificador(Left(ChaveNFe, 43)))
            Else
                VerificaChaveNFe = False
            End If
        End If
    End Function
    Public Function ExtrairSerieDaChaveNFe(ByVal ChaveNFe As String) As String
        If String.IsNullOrWhiteSpace(ChaveNFe) Then Return String.Empty
        ' Characters 23–25 of a 44-character key hold the series; a numeric series loses its
        ' leading zeros through Val, so "001" becomes "1".
        ExtrairSerieDaChaveNFe = UCase(Trim(Mid(ChaveNFe.Trim, 23, 3)))
        If IsNumeric(ExtrairSerieDaChaveNFe) Then ExtrairSerieDaChaveNFe = CStr(Val(ExtrairSerieDaChaveNFe))
    End Function
    Public Function ExtrairModeloDaChaveDFe(ByVal ChaveNFe As String) As TiposDFe
        If String.IsNullOrWhiteSpace(ChaveNFe) Then Return TiposDFe.modOutro
        ChaveNFe = ChaveNFe.Trim
        If ChaveNFe.Length = 44 Then
            ' Characters 21–22 hold the model code; any code not listed falls through to modOutro.
            Select Case CInt(Val(Mid(ChaveNFe.Trim, 21, 2)))
                Case 57 : Return TiposDFe.modCTe
                Case 55 : Return TiposDFe.modNFe
                Case 58 : Return TiposDFe.modMDFe
                Case 59 : Return TiposDFe.modCFe
                Case 65 : Return TiposDFe.modNFCe
            End Select
        ElseIf ChaveNFe.Length = 39 Then
            ' In a 39-character key the model sits at characters 17–18, after the 2-character
            ' state and the 14-character document.
            Dim modNF As Integer = CInt(Val(Mid(ChaveNFe.Trim, 39 - 22, 2)))
            If modNF = 98 Then Return TiposDFe.modNFSe
        End If
        Return TiposDFe.modOutro
    End Function
    Public Function ExtrairNumeroDaChaveNFe(ByVal ChaveNFe As String) As Integer
        If String.IsNullOrWhiteSpace(ChaveNFe) Then Return 0
        ' Characters 26–34 hold the 9-digit number, which always fits in an Integer.
        ExtrairNumeroDaChaveNFe = CInt(Val(Mid(ChaveNFe.Trim, 26, 9)))
    End Function
    Public Function ExtrairUFDaChaveNFe(ByVal ChaveNFe As String) As String
        If String.IsNullOrWhiteSpace(ChaveNFe) Then Return String.Empty
        ExtrairUFDaChaveNFe = UCase(Trim(Left(ChaveNFe.Trim, 2)))
    End Function
    Public Function CalculaNumeroRND_NFe(ByVal NumeroNF As Integer, ByVal EmitenteDoc1 As String) As Integer
        Dim ChaveInicialCodigo As String = Formatacao.ImpZeros(CStr(NumeroNF), 9) & Formatacao.ImpZeros(Formatacao.So_Numeros(EmitenteDoc1), 14) & Formatacao.ImpZeros(CStr(NumeroNF), 9)
        ' The code joins characters 5–8 of the padded number, the EAN-13 check digit of the number
        ' padded to 12, and characters 3–5 of the 14-digit emitter document, then cuts the result
        ' to 8 characters, so the value stays below the Integer limit.
        CalculaNumeroRND_NFe = CInt(Val(Left(Mid(ChaveInicialCodigo, 5, 4) & CStr(Digitos.CalculaDigitoBarrasEAN13(Formatacao.ImpZeros(CStr(NumeroNF), 12))) & Mid(ChaveInicialCodigo, 12, 3), 8)))
    End Function
    Public Function GeraChaveNFSe(ByVal cUF As String, ByVal DataEmissao As Date, _
                                  ByVal EmitenteDoc1 As String, ByVal ModeloNF As String, ByVal SerieNF As String, ByVal NumeroNF As Integer, _
                                  ByVal TipoEmissao As EstruturaNFe.NFeTiposEmissao, Optional ByRef CodigoNumero_cNF As Integer = 0) As String
        If Not IsNumeric(cUF) Then cUF = FuncoesNFe.RetornaCodigoIBGEUF(cUF)
        CodigoNumero_cNF = CalculaNumeroRND_NFSe(NumeroNF, EmitenteDoc1)
        Dim sChaveSefaz As String
        ' The series is padded by ImpEsp and any spaces are turned into zeros, so a series with
        ' letters is kept. There is no date or emission type, which gives 38 characters before the
        ' digit.
        sChaveSefaz = Formatacao.ImpZeros(cUF, 2) & Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(EmitenteDoc1), 14) & Formatacao.ImpZeros(ModeloNF, 2) & _
                      Formatacao.ImpEsp(SerieNF, 3).Replace(" "c, "0"c) & Formatacao.ImpZeros(CStr(NumeroNF), 9) & Formatacao.ImpZeros(CStr(CodigoNumero_cNF), 8)
        Return sChaveSefaz & CStr(CalculaDigitoVerificador(sChaveSefaz))
    End Function
    Public Function ExtrairSerieDaChaveNFSe(ByVal ChaveNFe As String) As String
        If ChaveNFe Is Nothing OrElse ChaveNFe.Trim.Length = 0 Then Return String.Empty
        ' In a 39-character key the series sits at characters 19–21, and a numeric series is
        ' normalised the same way as in ExtrairSerieDaChaveNFe.
        ExtrairSerieDaChaveNFSe = UCase(Trim(Mid(ChaveNFe.Trim, 19, 3)))
        If IsNumeric(ExtrairSerieDaChaveNFSe) Then ExtrairSerieDaChaveNFSe = CStr(Val(ExtrairSerieDaChaveNFSe))
    End Function
    Public Function ExtrairUFDaChaveNFSe(ByVal ChaveNFe As String) As String
        If ChaveNFe Is Nothing OrElse ChaveNFe.Trim.Length = 0 Then Return String.Empty
        ExtrairUFDaChaveNFSe = UCase(Trim(Left(ChaveNFe.Trim, 2)))
    End Function
    Public Function CalculaNumeroRND_NFSe(ByVal NumeroNF As Integer, ByVal EmitenteDoc1 As String) As Integer
        Dim ChaveInicialCodigo As String = Formatacao.ImpZeros(CStr(NumeroNF), 9) & Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(EmitenteDoc1), 14) & Formatacao.ImpZeros(CStr(NumeroNF), 9)
        CalculaNumeroRND_NFSe = CInt(Val(Left(Mid(ChaveInicialCodigo, 5, 4) & CStr(Digitos.CalculaDigitoBarrasEAN13(Formatacao.ImpZeros(CStr(NumeroNF), 12))) & Mid(ChaveInicialCodigo, 12, 3), 8)))
    End Function
    Private Function CalculaDigitoVerificador(ByVal ChaveSefaz As String) As Integer
        Dim iDigito As Integer
        Dim iPosicao As Integer
        Dim iSoma As Integer
        Dim ITempFator As Byte = 2
        ' Weights run 2 to 9 starting from the rightmost character and then wrap. A non-digit adds
        ' nothing to the sum but still uses up its weight.
        For iPosicao = Len(ChaveSefaz) To 1 Step -1
            If ITempFator > 9 Then ITempFator = 2
            If IsNumeric(Mid(ChaveSefaz, iPosicao, 1)) Then iSoma = iSoma + CInt(Mid(ChaveSefaz, iPosicao, 1)) * ITempFator
            ITempFator = CByte(ITempFator + 1)
        Next iPosicao
        ' Remainders 0 and 1 give digit 0. For example, "123" gives 3×2 + 2×3 + 1×4 = 16, and 16
        ' mod 11 = 5, so the digit is 6.
        If iSoma Mod 11 = 0 Or iSoma Mod 11 = 1 Then iDigito = 0 Else iDigito = 11 - iSoma Mod 11
        Return iDigito
    End Function
    Public Function ChaveEhDeNFCe(ByVal ChaveNFe As String) As Boolean
        ' These are throwaway locals, needed only because ChaveTipoDFe returns series and number
        ' by reference.
        Dim F1 As String = String.Empty, F2 As Integer = 0
        Return ChaveTipoDFe(ChaveNFe, F1, F2) = TiposDFe.modNFCe
    End Function
    Public Function ChaveTipoDFe(ByVal ChaveDFe As String, Optional ByRef Serie As String = "", Optional ByRef Numero As Integer = 0) As TiposDFe
        Dim i As Integer = ChaveTipoDFeId(ChaveDFe, Serie, Numero)
        If i <= 0 Then Return TiposDFe.modOutro
        Select Case i
            Case 55 : Return TiposDFe.modNFe
            ' Model 56 is listed on its own but maps to modOutro, the same result as any unknown
            ' model.
            Case 56 : Return TiposDFe.modOutro
            Case 57 : Return TiposDFe.modCTe
            Case 58 : Return TiposDFe.modMDFe
            Case 59 : Return TiposDFe.modCFe
            Case 65 : Return TiposDFe.modNFCe
            Case 98 : Return TiposDFe.modNFSe
            Case Else : Return TiposDFe.modOutro
        End Select
    End Function
    Public Function ChaveTipoDFeId(ByVal ChaveDFe As String, Optional ByRef Serie As String = "", Optional ByRef Numero As Integer = 0) As Integer
        ' The outputs are cleared first, so every early return leaves an empty series and a zero
        ' number.
        Serie = String.Empty : Numero = 0
        If String.IsNullOrWhiteSpace(ChaveDFe) Then Return 0
        ' Length is tested on the untrimmed string here, unlike ExtrairModeloDaChaveDFe, which
        ' trims first.
        If ChaveDFe.Length <> 44 AndAlso ChaveDFe.Length <> 39 Then Return 0
        If ChaveDFe.Length = 39 Then Return 98 'NFS-e Não tem código de modelo.
        ' Substring is zero-based, so index 20 reads characters 21–22, the model.
        Dim i As Integer = CInt(Val(ChaveDFe.Substring(20, 2)))
        If i = 59 Then
            ' For model 59 the series is read from characters 23–31 and the number from characters
            ' 32–37.
            Serie = Trim(ChaveDFe.Substring(44 - 22, 9))
            Numero = CInt(Val(ChaveDFe.Substring(44 - 13, 6)))
        Else
            ' The series here is trimmed but keeps its leading zeros, unlike
            ' ExtrairSerieDaChaveNFe.
            Serie = Trim(ChaveDFe.Substring(22, 3))
            Numero = CInt(Val(ChaveDFe.Substring(22 + 3, 9)))
        End If
        Return i
    End Function
End Class
End Namespace
