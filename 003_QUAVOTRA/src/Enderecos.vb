' Holds address data and builds address text, Brazilian state codes, flag and map links, and
' lookups against remote postal pages whose HTML is read tag by tag. There is no shared mutable
' state: every method works only on its arguments, and several build on one another.
' MontaEnderecoMemo starts from MontaEndereco's street line, and GerarLinkExibirMapa starts from
' MontaEnderecoMemo's text. The CEP overload of BuscarCodigoIBGEWeb calls BuscarEnderecoWeb first
' and then passes the UF and city it found to the other overload, so one call makes two downloads.
<System.Security.SecuritySafeCritical>
Partial Public NotInheritable Class Enderecos

    Partial Public Structure DadosEndereco

        ''' <summary>
        ''' Any text field may be Nothing. ComparaEndereco treats Nothing as equal to empty text,
        ''' and LimpaEndereco fills every text field except CEP.
        ''' </summary>
        Public Rua As String
        Public Cidade As String
        Public CEP As String
        Public UF As String
        Public Pais As String
        Public Bairro As String
        Public Obs As String
        Public Numero As String
        Public Complemento As String
        ''' <summary>
        ''' Zero means no code: LimpaEndereco, BuscarEnderecosPorRuaWeb and RetornaCodigoIBGEUF all
        ''' produce 0 when no code is known.
        ''' </summary>
        Public CodigoIBGE As Integer

        ''' <summary>
        ''' Compares the nine text fields in order, each with Nothing mapped to empty text, ignoring
        ''' case under the current culture; the integer code is checked only after all nine match.
        ''' Text is not trimmed, so "Rua A" equals "RUA A" but not "Rua A ". CompararCom is passed
        ''' ByRef but only read.
        ''' </summary>
        Public Function ComparaEndereco(ByRef CompararCom As DadosEndereco) As Boolean
            If (If(Rua Is Nothing, String.Empty, Rua)).Equals(If(CompararCom.Rua Is Nothing, String.Empty, CompararCom.Rua), StringComparison.CurrentCultureIgnoreCase) Then
                If (If(Cidade Is Nothing, String.Empty, Cidade)).Equals(If(CompararCom.Cidade Is Nothing, String.Empty, CompararCom.Cidade), StringComparison.CurrentCultureIgnoreCase) Then
                    If (If(CEP Is Nothing, String.Empty, CEP)).Equals(If(CompararCom.CEP Is Nothing, String.Empty, CompararCom.CEP), StringComparison.CurrentCultureIgnoreCase) Then
                        If (If(UF Is Nothing, String.Empty, UF)).Equals(If(CompararCom.UF Is Nothing, String.Empty, CompararCom.UF), StringComparison.CurrentCultureIgnoreCase) Then
                            If (If(Pais Is Nothing, String.Empty, Pais)).Equals(If(CompararCom.Pais Is Nothing, String.Empty, CompararCom.Pais), StringComparison.CurrentCultureIgnoreCase) Then
                                If (If(Bairro Is Nothing, String.Empty, Bairro)).Equals(If(CompararCom.Bairro Is Nothing, String.Empty, CompararCom.Bairro), StringComparison.CurrentCultureIgnoreCase) Then
                                    If (If(Obs Is Nothing, String.Empty, Obs)).Equals(If(CompararCom.Obs Is Nothing, String.Empty, CompararCom.Obs), StringComparison.CurrentCultureIgnoreCase) Then
                                        If (If(Numero Is Nothing, String.Empty, Numero)).Equals(If(CompararCom.Numero Is Nothing, String.Empty, CompararCom.Numero), StringComparison.CurrentCultureIgnoreCase) Then
                                            If (If(Complemento Is Nothing, String.Empty, Complemento)).Equals(If(CompararCom.Complemento Is Nothing, String.Empty, CompararCom.Complemento), StringComparison.CurrentCultureIgnoreCase) Then
                                                Return CodigoIBGE = CompararCom.CodigoIBGE
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Reached on the first text field that differs; the later fields are not checked.
            Return False
        End Function

    End Structure

    ''' <summary>
    ''' GerarLinkExibirMapa returns empty text for any value other than the one listed here.
    ''' </summary>
    Public Enum LinksMaps As Integer
        GoogleMaps = 0
    End Enum

    ''' <summary>
    ''' Same two-letter default that LimpaEndereco, MontaEnderecoTelas, ProcessaSiglaPais and the
    ''' web lookups write as a literal.
    ''' </summary>
    Public Const PaisPadrao As String = "BR"
    Public Const PaisPadrao3Digitos As String = "BRA"

    ''' <summary>
    ''' Returns 0 for Nothing, empty or unrecognised input. A blank such as " " passes the first
    ''' check, trims to empty and then falls through the Select to 0.
    ''' </summary>
    Public Shared Function RetornaCodigoIBGEUF(ByVal UF As String) As Integer
        If UF Is Nothing OrElse UF.Length = 0 Then Return 0

        ' Trimming and uppercasing make the match case-insensitive: " sp " becomes "SP" and
        ' returns 35.
        UF = UF.Trim.ToUpper
        Select Case UF
            Case "AC" : Return 12
            Case "AM" : Return 13
            Case "AP" : Return 16
            Case "AL" : Return 27
            Case "BA" : Return 29
            Case "CE" : Return 23
            Case "DF" : Return 53
            Case "ES" : Return 32
            Case "GO" : Return 52
            Case "MA" : Return 21
            Case "MT" : Return 51
            Case "MS" : Return 50
            Case "MG" : Return 31
            Case "PA" : Return 15
            Case "PB" : Return 25
            Case "PE" : Return 26
            Case "PI" : Return 22
            Case "PR" : Return 41
            Case "RJ" : Return 33
            Case "RN" : Return 24
            Case "RO" : Return 11
            Case "RR" : Return 14
            Case "RS" : Return 43
            Case "SC" : Return 42
            Case "SE" : Return 28
            Case "SP" : Return 35
            Case "TO" : Return 17
        End Select

        Return 0
    End Function

    ''' <summary>
    ''' The abbreviation is placed into the path as given, without trimming or escaping. The scheme
    ''' is https either way; Https only adds the "ssl." host prefix.
    ''' </summary>
    Public Shared Function RetornaBandeiraPais(ByVal SiglaCodigoPais As String, Optional ByVal Https As Boolean = False) As String
        Return "https://" & If(Https, "ssl.", String.Empty) & "files.example/Bandeiras/" & SiglaCodigoPais & ".png?dl=1"
    End Function

    ''' <summary>
    ''' CEP is not set and stays Nothing, while Pais starts as "BR".
    ''' </summary>
    Public Shared Function LimpaEndereco() As DadosEndereco
        Return New DadosEndereco() With {.Rua = String.Empty, .Bairro = String.Empty, .Cidade = String.Empty, .UF = String.Empty, .Pais = "BR", .Obs = String.Empty, .Numero = String.Empty, .Complemento = String.Empty, .CodigoIBGE = 0}
    End Function

    ''' <summary>
    ''' Trims each part and joins the non-empty ones with Separador, so no separator is doubled or
    ''' left at either end. For example, ("Rua A", "10", "") gives "Rua A, 10", ("", "10", "ap 2")
    ''' gives "10, ap 2", and ("Rua A", "", "ap 2") gives "Rua A, ap 2".
    ''' </summary>
    Public Shared Function MontaEndereco(ByVal Rua As String, ByVal Numero As String, ByVal Complemento As String, Optional ByVal Separador As String = ", ") As String
        Rua = If(Rua Is Nothing, String.Empty, Rua.Trim)
        Numero = If(Numero Is Nothing, String.Empty, Numero.Trim)
        Complemento = If(Complemento Is Nothing, String.Empty, Complemento.Trim)

        ' The "nd" placeholder is matched exactly after trimming, so "ND" or "n/d" still appear in
        ' the output.
        If Numero = "nd" Then Numero = String.Empty
        If Complemento = "nd" Then Complemento = String.Empty

        Return (Rua & If(Numero <> String.Empty, If(Rua = String.Empty, String.Empty, Separador) & Numero, String.Empty) & If(Complemento <> String.Empty, If(Rua = String.Empty And Numero = String.Empty, String.Empty, Separador) & Complemento, String.Empty)).Trim
    End Function

    ''' <summary>
    ''' Joins the parts with ". " as an internal marker, then swaps every ". " for SeparadorLinhas.
    ''' Any ". " typed inside a field is therefore also split. With the defaults, Rua
    ''' A/10/Centro/Recife/PE/BR gives "RUA A, 10", "BAIRRO CENTRO", "RECIFE ESTADO: PE" and "BR" on
    ''' separate lines.
    ''' </summary>
    Public Shared Function MontaEnderecoMemo(ByVal Rua As String, ByVal Numero As String, ByVal Complemento As String, ByVal Bairro As String, ByVal Cidade As String, ByVal UF As String, ByVal CEP As String, ByVal Pais As String, Optional ByVal Separador As String = ", ", Optional ByVal TodasMaiusculas As Boolean = True, Optional ByVal SeparadorLinhas As String = vbCrLf) As String
        Rua = If(Rua Is Nothing, String.Empty, Rua.Trim)
        Numero = If(Numero Is Nothing, String.Empty, Numero.Trim)
        Complemento = If(Complemento Is Nothing, String.Empty, Complemento.Trim)
        Bairro = If(Bairro Is Nothing, String.Empty, Bairro.Trim)
        Cidade = If(Cidade Is Nothing, String.Empty, Cidade.Trim)
        UF = If(UF Is Nothing, String.Empty, UF.Trim)
        CEP = If(CEP Is Nothing, String.Empty, CEP.Trim)
        Pais = If(Pais Is Nothing, String.Empty, Pais.Trim)

        Dim Saida As String = MontaEndereco(Rua, Numero, Complemento, Separador)
        ' A neighbourhood whose lowercase text contains "inst" is written without the "Bairro "
        ' prefix.
        Select Case Bairro
            Case String.Empty
            Case Else
                If Not Bairro.ToLower.Contains("inst") Then
                    Bairro = If(Bairro = String.Empty, String.Empty, "Bairro ") & Bairro
                End If
                Saida &= If(Saida = String.Empty, String.Empty, ". ") & Bairro
        End Select

        ' Records whether a city or UF has been written. That choice decides whether the UF and
        ' CEP are joined with " Estado: " or " - " instead of the ". " that would later become a
        ' line break.
        Dim CidadeAdicionada As Boolean = False
        Select Case Cidade
            Case String.Empty
            Case Else
                If Not Cidade.ToLower.Contains("cidade") Then
                    Cidade = If(Cidade = String.Empty, String.Empty, Cidade)
                End If
                Saida &= If(Saida = String.Empty, String.Empty, ". ") & Cidade
                CidadeAdicionada = True
        End Select

        Select Case UF
            Case String.Empty
            Case Else
                ' After a city this gives "Recife Estado: PE". Without a city but with earlier
                ' text it gives ". PE", which starts a new line. The flag is then set, so a CEP
                ' that follows is joined with " - ".
                Saida &= If(Saida = String.Empty, String.Empty, If(CidadeAdicionada, " Estado: ", ". ")) & UF
                CidadeAdicionada = True
        End Select

        Select Case CEP
            Case String.Empty
            Case Else
                ' Only the CEP text is reformatted by Formata_CEP. It is joined with " - " after a
                ' city or UF, and otherwise after ". ".
                Saida &= If(Saida = String.Empty, String.Empty, If(CidadeAdicionada, " - ", ". ")) & "CEP " & NORRARA.Formatacao.Formata_CEP(CEP, False)
        End Select

        Select Case Pais
            Case String.Empty
            Case Else
                Saida &= If(Saida = String.Empty, String.Empty, ". ") & Pais
        End Select
        Saida = Saida.Trim
        ' When the caller asks for ". " itself there is nothing to replace. GerarLinkExibirMapa
        ' relies on this to keep the markers.
        If SeparadorLinhas <> ". " Then
            Saida = Replace(Saida, ". ", SeparadorLinhas, 1, -1, CompareMethod.Binary)
        End If

        Return If(TodasMaiusculas, Saida.ToUpper, Saida)
    End Function

    ''' <summary>
    ''' Builds up to three segments: street with optional label, then city/CEP/UF/country, then
    ''' phones. The first two end in ". " when non-empty, and trailing ". " is stripped at the end.
    ''' Unlike MontaEndereco, Numero and Complemento are appended untrimmed and "nd" is not
    ''' filtered.
    ''' </summary>
    Public Shared Function MontaEnderecoTelas(ByRef Endereco As DadosEndereco, Optional ByVal Fone1 As String = "", Optional ByVal Fone2 As String = "", Optional ByVal AdicionarRotuloEndereco As Boolean = False) As String
        Dim Saida As String = If(AdicionarRotuloEndereco, "Endereço: ", String.Empty)

        Saida &= If(Endereco.Rua Is Nothing, String.Empty, Endereco.Rua.Trim) &
                 If(Endereco.Numero Is Nothing OrElse Endereco.Numero.Trim = String.Empty, String.Empty, ", " & Endereco.Numero) &
                 If(Endereco.Complemento Is Nothing OrElse Endereco.Complemento.Trim = String.Empty, String.Empty, ", " & Endereco.Complemento)

        ' Saida already holds the optional "Endereço: " label. With AdicionarRotuloEndereco set,
        ' this check passes and Bairro is added even when there is no street.
        If Saida.Trim.Length > 0 AndAlso Endereco.Bairro IsNot Nothing AndAlso Endereco.Bairro.Trim.Length > 0 Then
            Saida &= ", Bairro: " & Endereco.Bairro
        End If

        If Saida.Trim.Length > 0 Then
            Saida &= ". "
        End If

        Dim Linha2 As String = Saida
        Saida = String.Empty

        Saida &= If(Endereco.Cidade Is Nothing OrElse Endereco.Cidade.Trim = String.Empty, String.Empty, "Cidade:  " & Endereco.Cidade)
        Saida &= If(Endereco.CEP Is Nothing OrElse Endereco.CEP.Trim = String.Empty, String.Empty, If(Saida = String.Empty, String.Empty, ", ") & "CEP " & NORRARA.Formatacao.Formata_CEP(Endereco.CEP, False))
        ' The country is written only together with a UF, and defaults to "BR" when Pais is blank.
        Saida &= If(Endereco.UF Is Nothing OrElse Endereco.UF.Trim = String.Empty, String.Empty, If(Saida = String.Empty, String.Empty, ", ") & Endereco.UF & ", " & If(Endereco.Pais Is Nothing OrElse Endereco.Pais.Trim = String.Empty, "BR", Endereco.Pais))
        If Saida.Trim.Length > 0 Then
            Saida &= ". "
        End If
        Linha2 &= Saida

        Saida = String.Empty
        Saida &= If(Fone1 Is Nothing OrElse Fone1.Trim = String.Empty, String.Empty, "Fone 1: " & Fone1)
        ' The " - " joint appears only when Fone1 is also present.
        Saida &= If(Fone2 Is Nothing OrElse Fone2.Trim = String.Empty, String.Empty, If(Fone1 Is Nothing OrElse Fone1.Trim = String.Empty, String.Empty, " - ") & "Fone 2: " & Fone2)
        Linha2 &= Saida

        If Linha2.Trim.Length > 0 Then
            ' Removes every trailing ". ", so with no phones "…, PE, BR. " ends as "…, PE, BR". A
            ' lone label "Endereço: . " ends as "Endereço: ".
            While Linha2.EndsWith(". ")
                Linha2 = Linha2.Substring(0, Linha2.Length - 2)
            End While
        End If

        Return Linha2
    End Function

    ''' <summary>
    ''' Resets Endereco first, so on failure the caller gets LimpaEndereco's defaults, apart from
    ''' any CodigoIBGE already read from the page. Endereco.CEP is never filled from the input.
    ''' ErrosRetorno is passed to the download and may later be overwritten with "CEP inválido".
    ''' </summary>
    Public Shared Function BuscarEnderecoWeb(ByRef Endereco As DadosEndereco, ByVal CEP As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        Endereco = LimpaEndereco()

        ' Keeps only the digits and passes them with length 8 to ImpZeros before building the
        ' query.
        CEP = NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(CEP, False), 8, False, True, False)
        Dim XML As String = NORRARA.Rede.HttpTCP.DownloadString("http://m.correios.com.br/movel/buscaCepConfirma.do?cepEntrada=" & CEP, ErrosRetorno, 120000, False, String.Empty, Nothing)

        '<input name="codCidade" type="hidden" value="3104">
        Endereco.CodigoIBGE = NORRARA.Numeros.ValInt(NORRARA.XHtml.LerTag("input name=""codCidade"" type=""hidden"" value=""", XML, True, String.Empty, False))

        ' CodigoIBGE was read from the whole page just above. From here XML holds only the result
        ' block, so the later tag reads search inside it.
        XML = NORRARA.XHtml.LerTag("resultado-DNEC", XML, True, String.Empty, False)

        If XML = "" Then
            ErrosRetorno = "CEP inválido"
            Return False
        End If

        ' A result block without a title is treated as an invalid CEP, just like an empty block.
        If NORRARA.XHtml.LerTag("title", XML, True, String.Empty, False) = "" Then
            ErrosRetorno = "CEP inválido"
            Return False
        End If

        ' The subtitle is put before the title unless the title already contains it, ignoring
        ' case. Subtitle "Rua" with title "das Flores" gives "Rua - das Flores", while title "Rua
        ' das Flores" stays unchanged.
        Dim Rua As String = NORRARA.XHtml.LerTag("subtitle", XML, True, String.Empty, False)

        Endereco.Rua = NORRARA.XHtml.LerTag("title", XML, True, String.Empty, False)
        If Rua <> "" Then
            If Not Endereco.Rua.ToLower.Contains(Rua.ToLower) Then
                Endereco.Rua = Rua & " - " & Endereco.Rua
            End If
        End If

        Endereco.Bairro = NORRARA.XHtml.LerTag("td_bairro", XML, True, String.Empty, False)
        Endereco.Cidade = NORRARA.XHtml.LerTag("td_localidade", XML, True, String.Empty, False)
        Endereco.UF = NORRARA.XHtml.LerTag("td_uf", XML, True, String.Empty, False)
        Endereco.Pais = "BR"
        Endereco.Obs = String.Empty

        Return True
    End Function

    ''' <summary>
    ''' The array is resized to 101 slots (0 to 100) before the empty-result check, so the caller
    ''' gets it even when False is returned. Slots not filled keep default values: Nothing text and
    ''' 0. True is returned even if the first row stops the loop and nothing is filled.
    ''' </summary>
    Public Shared Function BuscarEnderecosPorRuaWeb(ByRef Endereco() As DadosEndereco, ByVal Rua As String, ByVal Cidade As String, ByVal UF As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        ' Each query value is escaped, and Nothing is sent as empty text.
        Dim XML As String = NORRARA.Rede.HttpTCP.DownloadString("http://www.buscacep.correios.com.br/servicos/dnec/consultaLogradouroAction.do?Logradouro=" & Uri.EscapeDataString(If(Rua, String.Empty)) & "&Localidade=" & Uri.EscapeDataString(If(Cidade, String.Empty)) & "&TipodeLogradouro=&UF=" & Uri.EscapeDataString(If(UF, String.Empty)), ErrosRetorno, 120000, False, String.Empty, Nothing)

        XML = NORRARA.XHtml.LerTag("tabelaenderecos", XML, True, String.Empty, False)

        ReDim Endereco(100)

        If XML = "" Then Return False

        Dim Totais As String

        ' Row tags are numbered after the first: I = 0 reads "resultado-DNEC" and I = 2 reads
        ' "resultado-DNEC2". Reading stops at the first row that is missing or has no UF or
        ' locality.
        For I As Integer = 0 To 100
            Totais = NORRARA.XHtml.LerTag("resultado-DNEC" & If(I = 0, String.Empty, CStr(I)), XML, True, String.Empty, False)
            If Totais = "" Then Exit For

            If NORRARA.XHtml.LerTag("td_uf", Totais, True, String.Empty, False) = "" Then Exit For
            If NORRARA.XHtml.LerTag("td_localidade", Totais, True, String.Empty, False) = "" Then Exit For

            With Endereco(I)
                ' The ByVal Rua parameter is reused to hold each row's subtitle, after it has
                ' already been put into the query.
                Rua = NORRARA.XHtml.LerTag("subtitle", Totais, True, String.Empty, False)
                .Rua = NORRARA.XHtml.LerTag("title", Totais, True, String.Empty, False)
                If Rua <> "" Then
                    If Not .Rua.ToLower.Contains(Rua.ToLower) Then
                        .Rua = Rua & " - " & .Rua
                    End If
                End If
                .Bairro = NORRARA.XHtml.LerTag("td_bairro", Totais, True, String.Empty, False)
                .Cidade = NORRARA.XHtml.LerTag("td_localidade", Totais, True, String.Empty, False)
                ' Only the digits of the row's CEP are kept.
                .CEP = NORRARA.Formatacao.So_Numeros(NORRARA.XHtml.LerTag("td_cep", Totais, True, String.Empty, False), False)
                .UF = NORRARA.XHtml.LerTag("td_uf", Totais, True, String.Empty, False)
                .Pais = "BR"
                .Obs = String.Empty
                .CodigoIBGE = 0
            End With
        Next

        Return True
    End Function


    ''' <summary>
    ''' Makes no request when UF or city is blank after trimming, and returns 0. Both values are
    ''' lowercased before escaping. The result is whatever ValInt makes of the hidden input value
    ''' read from the page.
    ''' </summary>
    Public Shared Function BuscarCodigoIBGEWeb(ByVal UF As String, ByVal Cidade As String, Optional ByRef ErrosRetorno As String = "") As Integer
        Cidade = If(Cidade Is Nothing, String.Empty, Cidade.Trim.ToLower)
        UF = If(UF Is Nothing, String.Empty, UF.Trim.ToLower)
        If Cidade = String.Empty OrElse UF = String.Empty Then Return 0
        Dim XML As String = NORRARA.Rede.HttpTCP.DownloadString("http://m.correios.com.br/movel/buscaLocalidadeFim.do?mobileBuscaLocalidadeUFFim=" & Uri.EscapeDataString(UF) & "&mobileBuscaLocalidadeLocalidadeFim=" & Uri.EscapeDataString(Cidade), ErrosRetorno, 120000, False, String.Empty, Nothing)

        '<input name="codCidade" type="hidden" value="3104">
        XML = NORRARA.XHtml.LerTag("input name=""codCidade"" type=""hidden"" value=""", XML, True, String.Empty, False)
        Return NORRARA.Numeros.ValInt(XML)
    End Function

    ''' <summary>
    ''' Keeps only the digits, and returns 0 without any request when none are left. On a successful
    ''' lookup it makes a second request with the UF and city found. ErrosRetorno is shared by both
    ''' calls, so it can hold the message from either.
    ''' </summary>
    Public Shared Function BuscarCodigoIBGEWeb(ByVal CEP As String, Optional ByRef ErrosRetorno As String = "") As Integer
        CEP = NORRARA.Formatacao.So_Numeros(CEP, False)

        If CEP = String.Empty Then Return 0

        Dim Endereco As DadosEndereco = LimpaEndereco()

        If BuscarEnderecoWeb(Endereco, CEP, ErrosRetorno) Then
            Return Enderecos.BuscarCodigoIBGEWeb(Endereco.UF, Endereco.Cidade, ErrosRetorno)
        End If
        Return 0
    End Function


    ''' <summary>
    ''' The CEP argument is not used: MontaEnderecoMemo receives empty text in its place. Asking for
    ''' ". " as the line separator keeps the markers, which are then turned into " - " in the
    ''' uppercase text.
    ''' </summary>
    Public Shared Function GerarLinkExibirMapa(ByVal Rua As String, ByVal Numero As String, ByVal Complemento As String, ByVal Bairro As String, ByVal Cidade As String, ByVal UF As String, ByVal Pais As String, ByVal CEP As String, Optional ByVal Site As LinksMaps = LinksMaps.GoogleMaps) As String
        Select Case Site
            Case LinksMaps.GoogleMaps
                Return "http://www.google.com/maps/place/" & MontaEnderecoMemo(Rua, Numero, Complemento, Bairro, Cidade, UF, String.Empty, Pais, ", ", True, ". ").Trim.Replace(". ", " - ")
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Processa uma sigla de país, retornando os 2 primeiros caracteres em maiúsculas ou "BR" quando vazia
    ''' </summary>
    ''' <param name="CodigoSigla">Código do país passado pela pessoa como sigla</param>
    Public Shared Function ProcessaSiglaPais(ByVal CodigoSigla As String) As String
        ' " bra " becomes "BRA" and then "BR". Blank input gives "BR". A one-letter code such as
        ' "a" gives "A", because Left returns the whole string when it is shorter than 2.
        If CodigoSigla Is Nothing Then
            CodigoSigla = String.Empty
        Else
            CodigoSigla = CodigoSigla.Trim.ToUpper
        End If
        If CodigoSigla = String.Empty Then Return "BR"
        Return Left(CodigoSigla, 2)
    End Function

End Class
