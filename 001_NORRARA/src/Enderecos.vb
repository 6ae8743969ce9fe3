''' <summary>
''' Builds, formats and looks up Brazilian postal addresses. DadosEndereco holds one address as
''' string fields plus an IBGE integer code. The shared methods either fill it (LimpaEndereco and
''' the viacep.com.br lookups) or turn it into text (MontaEndereco feeds MontaEnderecoMemo, which in
''' turn feeds the map link). Each web lookup downloads a response, pulls tags out with XHtml.LerTag
''' and copies them into fields. Failure is reported through the ByRef ErrosRetorno string together
''' with a False or zero result. Apart from the constants, the class keeps no state between calls.
''' </summary>
<Security.SecuritySafeCritical> Public NotInheritable Class Enderecos
    Public Const PaisPadrao As String = "BR"
    Public Const PaisPadrao3Digitos As String = "BRA"
    ''' <summary>
    ''' GerarLinkExibirMapa builds a link only for GoogleMaps; any other value makes it return an
    ''' empty string.
    ''' </summary>
    Public Enum Mapas
        GoogleMaps = 0
    End Enum
    Public Structure DadosEndereco
        Public CEP, Numero, Complemento, Rua, Bairro, Cidade, UF, Pais, Obs As String
        Public CodigoIBGE As Integer

        ''' <summary>
        ''' Blanks every field, including Pais, and zeroes CodigoIBGE. LimpaEndereco differs: it
        ''' sets Pais to "BR" and leaves CEP as Nothing.
        ''' </summary>
        Public Sub Limpar()
            Rua = String.Empty
            Cidade = String.Empty
            CEP = String.Empty
            UF = String.Empty
            Pais = String.Empty
            Bairro = String.Empty
            Obs = String.Empty
            Numero = String.Empty
            Complemento = String.Empty
            CodigoIBGE = 0
        End Sub
        ''' <summary>
        ''' Fields are compared one by one with current-culture, case-insensitive equality, and
        ''' Nothing counts as an empty string. All nine strings must match before the IBGE codes are
        ''' compared. For example, Rua "Rua A" against "RUA A" matches, and Nothing against ""
        ''' matches. ComOutro is passed ByRef but is only read.
        ''' </summary>
        Public Function Comparar(ByRef ComOutro As Enderecos.DadosEndereco) As Boolean
            If (If(Rua, String.Empty)).Equals(If(ComOutro.Rua, String.Empty), StringComparison.CurrentCultureIgnoreCase) Then
                If (If(Cidade, String.Empty)).Equals(If(ComOutro.Cidade, String.Empty), StringComparison.CurrentCultureIgnoreCase) Then
                    If (If(CEP, String.Empty)).Equals(If(ComOutro.CEP, String.Empty), StringComparison.CurrentCultureIgnoreCase) Then
                        If (If(UF, String.Empty)).Equals(If(ComOutro.UF, String.Empty), StringComparison.CurrentCultureIgnoreCase) Then
                            If (If(Pais, String.Empty)).Equals(If(ComOutro.Pais, String.Empty), StringComparison.CurrentCultureIgnoreCase) Then
                                If (If(Bairro, String.Empty)).Equals(If(ComOutro.Bairro, String.Empty), StringComparison.CurrentCultureIgnoreCase) Then
                                    If (If(Obs, String.Empty)).Equals(If(ComOutro.Obs, String.Empty), StringComparison.CurrentCultureIgnoreCase) Then
                                        If (If(Numero, String.Empty)).Equals(If(ComOutro.Numero, String.Empty), StringComparison.CurrentCultureIgnoreCase) Then
                                            If (If(Complemento, String.Empty)).Equals(If(ComOutro.Complemento, String.Empty), StringComparison.CurrentCultureIgnoreCase) Then
                                                Return CodigoIBGE = ComOutro.CodigoIBGE
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            Return False
        End Function
    End Structure
    ''' <summary>
    ''' Maps a state abbreviation to its IBGE state code after trimming and uppercasing, so " sp "
    ''' gives 35. Nothing, an empty string or an unknown abbreviation gives 0.
    ''' </summary>
    Public Shared Function RetornaCodigoIBGEUF(ByVal UF As String) As Integer
        If UF Is Nothing OrElse UF.Length = 0 Then Return 0
        UF = UF.Trim.ToUpper
        Select Case UF
            Case "RO" : Return 11
            Case "AC" : Return 12
            Case "AM" : Return 13
            Case "RR" : Return 14
            Case "PA" : Return 15
            Case "AP" : Return 16
            Case "TO" : Return 17
            Case "MA" : Return 21
            Case "PI" : Return 22
            Case "CE" : Return 23
            Case "RN" : Return 24
            Case "PB" : Return 25
            Case "PE" : Return 26
            Case "AL" : Return 27
            Case "SE" : Return 28
            Case "BA" : Return 29
            Case "MG" : Return 31
            Case "ES" : Return 32
            Case "RJ" : Return 33
            Case "SP" : Return 35
            Case "PR" : Return 41
            Case "SC" : Return 42
            Case "RS" : Return 43
            Case "MS" : Return 50
            Case "MT" : Return 51
            Case "GO" : Return 52
            Case "DF" : Return 53
            Case Else : Return 0
        End Select
    End Function
    ''' <summary>
    ''' Returns a blank address with Pais set to "BR". CEP is not assigned, so it stays Nothing, and
    ''' callers that read CEP must allow for that.
    ''' </summary>
    Public Shared Function LimpaEndereco() As DadosEndereco
        Return New DadosEndereco With {
            .Rua = String.Empty,
            .Bairro = String.Empty,
            .Cidade = String.Empty,
            .UF = String.Empty,
            .Pais = "BR",
            .Obs = String.Empty,
            .Numero = String.Empty,
            .Complemento = String.Empty,
            .CodigoIBGE = 0
        }
    End Function
    ''' <summary>
    ''' Parts are trimmed, and a number or complement that is exactly "S/N" after trimming
    ''' (case-sensitive) is dropped. The separator goes only between non-empty parts. For example,
    ''' ("", "10", "ap 2") gives "10, ap 2", and ("Rua X", "S/N", "") gives "Rua X".
    ''' </summary>
    Public Shared Function MontaEndereco(ByVal Rua As String, ByVal Numero As String, ByVal Complemento As String, Optional ByVal Separador As String = ", ") As String
        Rua = If(Rua Is Nothing, String.Empty, Rua.Trim())
        Numero = If(Numero Is Nothing, String.Empty, Numero.Trim())
        Complemento = If(Complemento Is Nothing, String.Empty, Complemento.Trim())
        If Numero = "S/N" Then Numero = String.Empty
        If Complemento = "S/N" Then Complemento = String.Empty
        Return (Rua &
                    If(Numero <> String.Empty, If(Rua = String.Empty, String.Empty, Separador) & Numero, String.Empty) &
                    If(Complemento <> String.Empty, If((Rua = String.Empty) And (Numero = String.Empty), String.Empty, Separador) & Complemento, String.Empty)).Trim()
    End Function
    ''' <summary>
    ''' Obs and CodigoIBGE are not passed on, so they never appear in the text.
    ''' </summary>
    Public Shared Function MontaEnderecoMemo(ByVal Endereco As Enderecos.DadosEndereco, Optional ByVal Separador As String = ", ", Optional ByVal TodasMaiusculas As Boolean = True, Optional ByVal SeparadorLinhas As String = vbCrLf) As String
        Return MontaEnderecoMemo(Endereco.Rua, Endereco.Numero, Endereco.Complemento, Endereco.Bairro, Endereco.Cidade, Endereco.UF, Endereco.CEP, Endereco.Pais, Separador, TodasMaiusculas, SeparadorLinhas)
    End Function
    ''' <summary>
    ''' The text is first joined with " - " between sections, and then every " - " is replaced by
    ''' SeparadorLinhas. That replacement also affects any " - " that already sits inside a field
    ''' value. Empty sections add neither text nor a joiner.
    ''' </summary>
    Public Shared Function MontaEnderecoMemo(ByVal Rua As String, ByVal Numero As String, ByVal Complemento As String, ByVal Bairro As String, ByVal Cidade As String, ByVal UF As String, ByVal CEP As String, ByVal Pais As String, Optional ByVal Separador As String = ", ", Optional ByVal TodasMaiusculas As Boolean = True, Optional ByVal SeparadorLinhas As String = vbCrLf) As String
        Dim iEndereco As String

        Rua = If(Rua Is Nothing, String.Empty, Rua.Trim())
        Numero = If(Numero Is Nothing, String.Empty, Numero.Trim())
        Complemento = If(Complemento Is Nothing, String.Empty, Complemento.Trim())
        Bairro = If(Bairro Is Nothing, String.Empty, Bairro.Trim())
        Cidade = If(Cidade Is Nothing, String.Empty, Cidade.Trim())
        UF = If(UF Is Nothing, String.Empty, UF.Trim())
        CEP = If(CEP Is Nothing, String.Empty, CEP.Trim())
        Pais = If(Pais Is Nothing, String.Empty, Pais.Trim())

        ' Street, number and complement form the first section, following the same S/N and
        ' separator rules as MontaEndereco.
        iEndereco = Enderecos.MontaEndereco(Rua, Numero, Complemento, Separador)

        Select Case Bairro
            Case String.Empty
            ' A neighbourhood gets the "Bairro: " label unless its text already contains "bairro"
            ' in any case.
            Case Else : If Not Bairro.ToLower.Contains("bairro") Then Bairro = If(Bairro = String.Empty, String.Empty, "Bairro: ") & Bairro
                iEndereco &= If(iEndereco = String.Empty, String.Empty, " - ") & Bairro
        End Select

        ' bFoiAlguma tells UF whether a city was written, so that the two are joined with "/ "
        ' instead of " - ". For example, Cidade "Campinas" and UF "SP" give "Campinas/ SP".
        Dim bFoiAlguma As Boolean = False
        Select Case Cidade
            Case String.Empty
            Case Else : If Not Cidade.ToLower.Contains("cidade") Then Cidade = If(Cidade = String.Empty, String.Empty, Cidade)
                iEndereco &= If(iEndereco = String.Empty, String.Empty, " - ") & Cidade
                bFoiAlguma = True
        End Select
        Select Case UF
            Case String.Empty
            Case Else : iEndereco &= If(iEndereco = String.Empty, String.Empty, If(bFoiAlguma, "/ ", " - ")) & UF
                bFoiAlguma = True
        End Select
        Select Case CEP
            Case String.Empty
            ' The CEP is joined with " - " in both branches and goes through
            ' Formatacao.Formata_CEP behind a "CEP: " label.
            Case Else : iEndereco &= If(iEndereco = String.Empty, String.Empty, If(bFoiAlguma, " - ", " - ")) & "CEP: " & Formatacao.Formata_CEP(CEP, False)
        End Select
        Select Case Pais
            Case String.Empty
            Case Else : iEndereco &= If(iEndereco = String.Empty, String.Empty, " - ") & Pais
        End Select
        iEndereco = iEndereco.Trim()
        ' With the default vbCrLf, "Rua X, 10 - Bairro: Centro - Campinas/ SP" becomes three
        ' lines. Passing " - " keeps the text on one line, which is what GerarLinkExibirMapa
        ' relies on.
        If SeparadorLinhas <> " - " Then iEndereco = Replace(iEndereco, " - ", SeparadorLinhas)

        If Not TodasMaiusculas Then Return iEndereco
        ' Uppercase is the default, so callers must pass TodasMaiusculas False to keep the
        ' original casing.
        Return iEndereco.ToUpper()
    End Function
    ''' <summary>
    ''' Builds a one-line text from three segments: street with neighbourhood, then city, CEP, UF
    ''' and country, then phones. Each segment ends in " - ", and those trailing joiners are
    ''' stripped at the end. For example, Rua "Rua X", Numero "10", Cidade "Campinas", UF "SP" and
    ''' no phones give "Rua X, 10 - Cidade: Campinas - CEP... - SP - Brasil" when a CEP is present,
    ''' and "Rua X, 10 - Cidade: Campinas - SP - Brasil" without one.
    ''' </summary>
    Public Shared Function MontaEnderecoTelas(ByRef Endereco As Enderecos.DadosEndereco, Optional ByVal Fone1 As String = "", Optional ByVal Fone2 As String = "", Optional ByVal AdicionarRotuloEndereco As Boolean = False) As String
        Dim iEndereco, iParte As String

        iEndereco = If(AdicionarRotuloEndereco, "Endereço: ", String.Empty)
        iEndereco &= If(Endereco.Rua Is Nothing, String.Empty, Endereco.Rua.Trim) & If(Endereco.Numero Is Nothing OrElse Endereco.Numero.Trim = String.Empty, String.Empty, ", " & Endereco.Numero) & If(Endereco.Complemento Is Nothing OrElse Endereco.Complemento.Trim = String.Empty, String.Empty, ", " & Endereco.Complemento)
        ' The emptiness test includes the optional "Endereço: " label, so with the label on, the
        ' neighbourhood is added even when there is no street.
        If iEndereco.Trim.Length > 0 AndAlso Not Endereco.Bairro Is Nothing AndAlso Endereco.Bairro.Trim.Length > 0 Then iEndereco &= " - " & Endereco.Bairro
        If iEndereco.Trim.Length > 0 Then iEndereco &= " - "

        iParte = iEndereco : iEndereco = String.Empty
        iEndereco &= If(Endereco.Cidade Is Nothing OrElse Endereco.Cidade.Trim = String.Empty, String.Empty, "Cidade: " & Endereco.Cidade)
        iEndereco &= If(Endereco.CEP Is Nothing OrElse Endereco.CEP.Trim = String.Empty, String.Empty, If(iEndereco = String.Empty, String.Empty, " - ") & "CEP: " & Formatacao.Formata_CEP(Endereco.CEP, False))
        ' The country appears only after a UF. An empty Pais shows as "Brasil".
        iEndereco &= If(Endereco.UF Is Nothing OrElse Endereco.UF.Trim = String.Empty, String.Empty, If(iEndereco = String.Empty, String.Empty, " - ") & Endereco.UF & " - " & If(Endereco.Pais Is Nothing OrElse Endereco.Pais.Trim = String.Empty, "Brasil", Endereco.Pais))
        If iEndereco.Trim.Length > 0 Then iEndereco &= " - "

        iParte = iParte + iEndereco : iEndereco = String.Empty
        iEndereco &= If(Fone1 Is Nothing OrElse Fone1.Trim = String.Empty, String.Empty, "Tel.: " & Fone1)
        ' The " - " before the second phone depends only on whether Fone1 is present.
        iEndereco &= If(Fone2 Is Nothing OrElse Fone2.Trim = String.Empty, String.Empty, If(Fone1 Is Nothing OrElse Fone1.Trim = String.Empty, String.Empty, " - ") & "Outro 1: " & Fone2)
        iParte &= iEndereco

        If iParte.Trim.Length > 0 Then
            ' Removes every trailing " - ". Segments that are empty still leave a joiner behind,
            ' and this loop takes those off too.
            While iParte.EndsWith(" - ") : iParte = iParte.Substring(0, iParte.Length - 3) : End While
        End If

        Return iParte
    End Function
#Region "Web / Correios"


    ''' <summary>
    ''' Endereco is reset before the request, so on failure the caller is left with a blank address
    ''' whose Pais is "BR". The CEP is reduced to digits and passed through Formatacao.ImpZeros with
    ''' length 8. This method never fills Endereco.CEP, which stays Nothing.
    ''' </summary>
    Public Shared Function BuscarEnderecoWeb(ByRef Endereco As Enderecos.DadosEndereco, ByVal CEP As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        Dim iRetHTML As String, iNome As String

        Endereco = LimpaEndereco()
        CEP = Formatacao.ImpZeros(Formatacao.So_Numeros(CEP, False), 8, False, True, False)

        iRetHTML = Rede.HttpTCP.DownloadString("http://viacep.com.br/ws/" & CEP, ErrosRetorno, 120000, False, String.Empty, Nothing)
        With Endereco
            ' The IBGE code is read from the whole response before it is narrowed to the xmlcep
            ' block.
            .CodigoIBGE = Numeros.ValInt(XHtml.LerTag("ibge", iRetHTML, True, String.Empty, False))
        End With
        iRetHTML = XHtml.LerTag("xmlcep", iRetHTML, True, String.Empty, False)

        If iRetHTML = String.Empty Then
            ErrosRetorno = "Falha na conexão."
            Return False
        End If

        ' A response without a street (logradouro) is also reported as "Falha na conexão.", even
        ' though the download succeeded.
        If XHtml.LerTag("logradouro", iRetHTML, True, String.Empty, False) = String.Empty Then
            ErrosRetorno = "Falha na conexão."
            Return False
        End If

        iNome = XHtml.LerTag("logradouro", iRetHTML, True, String.Empty, False)
        With Endereco
            .Rua = XHtml.LerTag("logradouro", iRetHTML, True, String.Empty, False)
            If iNome <> String.Empty AndAlso Not Endereco.Rua.ToLower.Contains(iNome.ToLower) Then Endereco.Rua = iNome & " " & Endereco.Rua
            .Bairro = XHtml.LerTag("bairro", iRetHTML, True, String.Empty, False)
            .Cidade = XHtml.LerTag("cidade", iRetHTML, True, String.Empty, False)
            .UF = XHtml.LerTag("uf", iRetHTML, True, String.Empty, False)
            .Pais = "BR"
            .Obs = String.Empty
        End With

        Return True
    End Function
    ''' <summary>
    ''' Escapes Rua, Cidade and UF into the URL path, turning Nothing into an empty segment. Results
    ''' are read from blocks named xmlcep, xmlcep1 and so on up to xmlcep100, all inside the outer
    ''' xmlcep tag.
    ''' </summary>
    Public Shared Function BuscarEnderecosPorRuaWeb(ByRef Endereco As Enderecos.DadosEndereco(), ByVal Rua As String, ByVal Cidade As String, ByVal UF As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        Dim iRetHTML, iPedacinhoHTML, iNome As String

        iRetHTML = Rede.HttpTCP.DownloadString("https://viacep.com.br/ws/" & Uri.EscapeDataString(If(Rua, String.Empty)) & "/" & Uri.EscapeDataString(If(Cidade, String.Empty)) & "/" & Uri.EscapeDataString(If(UF, String.Empty)), ErrosRetorno, 120000, False, String.Empty, Nothing)
        iRetHTML = XHtml.LerTag("xmlcep", iRetHTML, True, String.Empty, False)

        ' The array always has 101 slots, even when the method returns False. Slots that are not
        ' filled keep default values (Nothing strings and 0), so callers must find the end
        ' themselves, for example by an empty Cidade.
        ReDim Endereco(100)
        If iRetHTML = String.Empty Then Return False

        ' The loop stops at the first block that is missing, or that has no uf or cidade. The
        ' method still returns True when no entries were filled, as long as the outer block
        ' existed.
        For i As Integer = 0 To 100
            iPedacinhoHTML = XHtml.LerTag("xmlcep" & If(i = 0, String.Empty, CStr(i)), iRetHTML, True, String.Empty, False)
            If iPedacinhoHTML = String.Empty Then Exit For
            If XHtml.LerTag("uf", iPedacinhoHTML, True, String.Empty, False) = String.Empty Then Exit For
            If XHtml.LerTag("cidade", iPedacinhoHTML, True, String.Empty, False) = String.Empty Then Exit For

            With Endereco(i)
                iNome = XHtml.LerTag("logradouro", iPedacinhoHTML, True, String.Empty, False)
                .Rua = XHtml.LerTag("logradouro", iPedacinhoHTML, True, String.Empty, False)
                If iNome <> String.Empty AndAlso Not .Rua.ToLower.Contains(iNome.ToLower) Then .Rua = iNome & " " & .Rua
                .Bairro = XHtml.LerTag("bairro", iPedacinhoHTML, True, String.Empty, False)
                .Cidade = XHtml.LerTag("cidade", iPedacinhoHTML, True, String.Empty, False)
                ' The CEP is stored as digits only. CodigoIBGE is left at 0 because this search
                ' does not read it.
                .CEP = Formatacao.So_Numeros(XHtml.LerTag("cep", iPedacinhoHTML, True, String.Empty, False), False)
                .UF = XHtml.LerTag("uf", iPedacinhoHTML, True, String.Empty, False)
                .Pais = "BR"
                .Obs = String.Empty
                .CodigoIBGE = 0
            End With
        Next

        Return True
    End Function
    ''' <summary>
    ''' UF and city are trimmed and lowercased, and the request is skipped, returning 0, when either
    ''' is empty. The result is the first "ibge" tag found in the response, converted with
    ''' Numeros.ValInt.
    ''' </summary>
    Public Shared Function BuscarCodigoIBGEWeb(ByVal UF As String, ByVal Cidade As String, Optional ByRef ErrosRetorno As String = "") As Integer
        Cidade = If(Cidade Is Nothing, String.Empty, Cidade.Trim.ToLower)
        UF = If(UF Is Nothing, String.Empty, UF.Trim.ToLower)
        If Cidade = String.Empty OrElse UF = String.Empty Then Return 0

        Dim iRetHTML As String = Rede.HttpTCP.DownloadString("http://viacep.com.br/ws/" & Uri.EscapeDataString(UF) & "/" & Uri.EscapeDataString(Cidade), ErrosRetorno, 120000, False, String.Empty, Nothing)
        iRetHTML = XHtml.LerTag("ibge", iRetHTML, True, String.Empty, False)

        Return Numeros.ValInt(iRetHTML)
    End Function
    ''' <summary>
    ''' Makes two requests: one for the address by CEP, then one for the code by that address's UF
    ''' and city. It returns 0 when the CEP has no digits or the first lookup fails.
    ''' </summary>
    Public Shared Function BuscarCodigoIBGEWeb(ByVal CEP As String, Optional ByRef ErrosRetorno As String = "") As Integer
        Dim iEndereco As Enderecos.DadosEndereco

        CEP = Formatacao.So_Numeros(CEP, False)
        If CEP = String.Empty Then Return 0

        iEndereco = LimpaEndereco()
        If Enderecos.BuscarEnderecoWeb(iEndereco, CEP, ErrosRetorno) Then
            Return BuscarCodigoIBGEWeb(iEndereco.UF, iEndereco.Cidade, ErrosRetorno)
        End If

        Return 0
    End Function
    Public Shared Function GerarLinkExibirMapa(ByVal Rua As String, ByVal Numero As String, ByVal Complemento As String, ByVal Bairro As String, ByVal Cidade As String, ByVal UF As String, ByVal Pais As String, ByVal CEP As String, Optional ByVal Site As Enderecos.Mapas = Enderecos.Mapas.GoogleMaps) As String
        Select Case Site
            Case Mapas.GoogleMaps : Return "https://www.google.com/maps/place/" & Enderecos.MontaEnderecoMemo(Rua, Numero, Complemento, Bairro, Cidade, UF, String.Empty, Pais, ", ", True, " - ").Trim.Replace(" - ", " ")
            Case Else : Return String.Empty
        End Select
    End Function
    Public Shared Sub ExibirMapa(ByVal sRua As String, ByVal sNumero As String, ByVal sComplemento As String, ByVal sBairro As String, ByVal sCidade As String, ByVal sUF As String, ByVal sPais As String, ByVal sCEP As String)
        ' Hands the Google Maps link to Geral.ExecutarCMD. sCEP is passed along but does not reach
        ' the link.
        Geral.ExecutarCMD(Enderecos.GerarLinkExibirMapa(sRua, sNumero, sComplemento, sBairro, sCidade, sUF, sPais, sCEP, Mapas.GoogleMaps), String.Empty, False, True)
    End Sub

    ''' <summary>
    ''' Trims and uppercases the code and returns the first two characters, so "bra" gives "BR" and
    ''' "usa" gives "US". An empty or Nothing input gives PaisPadrao.
    ''' </summary>
    Public Shared Function ProcessaSiglaPais(ByVal CodigoSigla As String) As String
        CodigoSigla = If(CodigoSigla Is Nothing, String.Empty, CodigoSigla.Trim.ToUpper)
        If CodigoSigla = String.Empty Then Return Enderecos.PaisPadrao
        Return Left(CodigoSigla, 2)
    End Function


#End Region

End Class
