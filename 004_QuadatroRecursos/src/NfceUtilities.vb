' Shared helpers for a fiscal document workflow. They map state abbreviations to numeric codes and
' to URL text, build and hash the QR code content, clean and format text and numbers, read values
' out of XML nodes, write log entries and turn exceptions into messages. Nearly every literal
' comes from StringResources.GetCachedString, so the results depend on those cached values as much
' as on the code. GetNodeTextByPath, ReadNodeValues and the Select* entry points all step through
' SelectDescendantNode, which checks the starting node's own name before looking further.
' TryBuildQrCode uses GetUfName for its URL prefix and FormatNumberText for the total, and
' ReadNodeValues passes its output through CleanText. No fields exist, so each method works only
' on its arguments.
Imports System.Xml

''' <summary>
''' Rotinas de apoio.
''' </summary>
''' <remarks></remarks>
<System.Security.SecuritySafeCritical()>
Public NotInheritable Class NfceUtilities


    ''' <summary>
    ''' Retorna o código numérico da UF a partir da sigla.
    ''' </summary>
    ''' <param name="pUF"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ParseUfCode(ByVal pUF As String) As Integer

        ' Zero is the result for any abbreviation not listed below, so callers can treat zero as
        ' unknown.
        ParseUfCode = 0

        Dim mUF As String
        ' Trim and UCase turn Nothing into an empty string, so a null, space-padded or lower-case
        ' input still reaches the match without raising.
        mUF = UCase(Trim(pUF))

        ' Each cached key here pairs with the same key and number in FormatUfSigla, so the two
        ' methods invert each other over the 27 listed entries; an entry added to one needs adding
        ' to the other.
        Select Case mUF
            Case StringResources.GetCachedString(1276417228) : ParseUfCode = 12
            Case StringResources.GetCachedString(1276964984) : ParseUfCode = 27
            Case StringResources.GetCachedString(1276965281) : ParseUfCode = 13
            Case StringResources.GetCachedString(1277028822) : ParseUfCode = 16
            Case StringResources.GetCachedString(1276968469) : ParseUfCode = 29
            Case StringResources.GetCachedString(1276417237) : ParseUfCode = 23
            Case StringResources.GetCachedString(1276417058) : ParseUfCode = 53
            Case StringResources.GetCachedString(1276970516) : ParseUfCode = 32
            Case StringResources.GetCachedString(1276417067) : ParseUfCode = 52
            Case StringResources.GetCachedString(1276971719) : ParseUfCode = 21
            Case StringResources.GetCachedString(1276971586) : ParseUfCode = 31
            Case StringResources.GetCachedString(1276971046) : ParseUfCode = 50
            Case StringResources.GetCachedString(1276971026) : ParseUfCode = 51
            Case StringResources.GetCachedString(1276974928) : ParseUfCode = 15
            Case StringResources.GetCachedString(1276417072) : ParseUfCode = 25
            Case StringResources.GetCachedString(1276974264) : ParseUfCode = 26
            Case StringResources.GetCachedString(1276417081) : ParseUfCode = 22
            Case StringResources.GetCachedString(1276974383) : ParseUfCode = 41
            Case StringResources.GetCachedString(1276375834) : ParseUfCode = 33
            Case StringResources.GetCachedString(1276417030) : ParseUfCode = 24
            Case StringResources.GetCachedString(1276973821) : ParseUfCode = 11
            Case StringResources.GetCachedString(1276417039) : ParseUfCode = 14
            Case StringResources.GetCachedString(1276964519) : ParseUfCode = 43
            Case StringResources.GetCachedString(1276974050) : ParseUfCode = 42
            Case StringResources.GetCachedString(1276973883) : ParseUfCode = 28
            Case StringResources.GetCachedString(1276375821) : ParseUfCode = 35
            Case StringResources.GetCachedString(1276976973) : ParseUfCode = 17

        End Select

    End Function


    ''' <summary>
    ''' Retorna a sigla da UF a partir do código numérico.
    ''' </summary>
    ''' <param name="pIndice"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function FormatUfSigla(ByVal pIndice As Integer) As String

        ' An unlisted code, including the zero ParseUfCode returns for an unknown abbreviation,
        ' yields an empty string.
        FormatUfSigla = String.Empty

        Select Case pIndice
            Case 12 : FormatUfSigla = StringResources.GetCachedString(1276417228)
            Case 27 : FormatUfSigla = StringResources.GetCachedString(1276964984)
            Case 13 : FormatUfSigla = StringResources.GetCachedString(1276965281)
            Case 16 : FormatUfSigla = StringResources.GetCachedString(1277028822)
            Case 29 : FormatUfSigla = StringResources.GetCachedString(1276968469)
            Case 23 : FormatUfSigla = StringResources.GetCachedString(1276417237)
            Case 53 : FormatUfSigla = StringResources.GetCachedString(1276417058)
            Case 32 : FormatUfSigla = StringResources.GetCachedString(1276970516)
            Case 52 : FormatUfSigla = StringResources.GetCachedString(1276417067)
            Case 21 : FormatUfSigla = StringResources.GetCachedString(1276971719)
            Case 31 : FormatUfSigla = StringResources.GetCachedString(1276971586)
            Case 50 : FormatUfSigla = StringResources.GetCachedString(1276971046)
            Case 51 : FormatUfSigla = StringResources.GetCachedString(1276971026)
            Case 15 : FormatUfSigla = StringResources.GetCachedString(1276974928)
            Case 25 : FormatUfSigla = StringResources.GetCachedString(1276417072)
            Case 26 : FormatUfSigla = StringResources.GetCachedString(1276974264)
            Case 22 : FormatUfSigla = StringResources.GetCachedString(1276417081)
            Case 41 : FormatUfSigla = StringResources.GetCachedString(1276974383)
            Case 33 : FormatUfSigla = StringResources.GetCachedString(1276375834)
            Case 24 : FormatUfSigla = StringResources.GetCachedString(1276417030)

            Case 11 : FormatUfSigla = StringResources.GetCachedString(1276973821)
            Case 14 : FormatUfSigla = StringResources.GetCachedString(1276417039)
            Case 43 : FormatUfSigla = StringResources.GetCachedString(1276964519)
            Case 42 : FormatUfSigla = StringResources.GetCachedString(1276974050)
            Case 28 : FormatUfSigla = StringResources.GetCachedString(1276973883)
            Case 35 : FormatUfSigla = StringResources.GetCachedString(1276375821)
            Case 17 : FormatUfSigla = StringResources.GetCachedString(1276976973)

        End Select

    End Function


    ''' <summary>
    ''' Retorna o texto associado à UF.
    ''' </summary>
    ''' <param name="pUF"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetUfName(ByVal pUF As String, ByVal pResumido As Boolean) As String

        GetUfName = String.Empty

        ' pResumido selects between two independent tables. TryBuildQrCode passes the homologation
        ' flag here and uses the result as the start of the QR code URL. Some abbreviations return
        ' the same cached text in both tables.
        If pResumido Then
            ' Unlike ParseUfCode, the input is not trimmed and ToUpper is called on it directly,
            ' so padded input falls to Case Else and Nothing raises a NullReferenceException.
            Select Case pUF.ToUpper()
                Case StringResources.GetCachedString(1276417228) : GetUfName = StringResources.GetCachedString(1276417044)
                Case StringResources.GetCachedString(1276964984) : GetUfName = StringResources.GetCachedString(1276417096)
                Case StringResources.GetCachedString(1277028822) : GetUfName = StringResources.GetCachedString(1276417415)
                Case StringResources.GetCachedString(1276965281) : GetUfName = StringResources.GetCachedString(1276417530)
                Case StringResources.GetCachedString(1276968469) : GetUfName = StringResources.GetCachedString(1276417333)
                Case StringResources.GetCachedString(1276417237) : GetUfName = StringResources.GetCachedString(1276417364)
                Case StringResources.GetCachedString(1276417058) : GetUfName = StringResources.GetCachedString(1276416655)
                Case StringResources.GetCachedString(1276970516) : GetUfName = StringResources.GetCachedString(1276416705)
                Case StringResources.GetCachedString(1276417067) : GetUfName = StringResources.GetCachedString(1276416519)
                Case StringResources.GetCachedString(1276971719) : GetUfName = StringResources.GetCachedString(1276416580)
                Case StringResources.GetCachedString(1276971026) : GetUfName = StringResources.GetCachedString(1276416906)
                Case StringResources.GetCachedString(1276971046) : GetUfName = StringResources.GetCachedString(1276416961)
                Case StringResources.GetCachedString(1276974928) : GetUfName = StringResources.GetCachedString(1276416812)
                Case StringResources.GetCachedString(1276417072) : GetUfName = StringResources.GetCachedString(1276416837)
                Case StringResources.GetCachedString(1276974383) : GetUfName = StringResources.GetCachedString(1276416176)
                Case StringResources.GetCachedString(1276974264) : GetUfName = StringResources.GetCachedString(1276416227)
                Case StringResources.GetCachedString(1276417081) : GetUfName = StringResources.GetCachedString(1276416035)
                Case StringResources.GetCachedString(1276375834) : GetUfName = StringResources.GetCachedString(1276416104)
                Case StringResources.GetCachedString(1276417030) : GetUfName = StringResources.GetCachedString(1276416416)
                Case StringResources.GetCachedString(1276964519) : GetUfName = StringResources.GetCachedString(1276416411)
                Case StringResources.GetCachedString(1276973821) : GetUfName = StringResources.GetCachedString(1276416460)
                Case StringResources.GetCachedString(1276417039) : GetUfName = StringResources.GetCachedString(1276416268)
                Case StringResources.GetCachedString(1276375821) : GetUfName = StringResources.GetCachedString(1276416321)
                Case StringResources.GetCachedString(1276973883) : GetUfName = StringResources.GetCachedString(1276419773)
                Case StringResources.GetCachedString(1276976973) : GetUfName = StringResources.GetCachedString(1276419833)
                ' Any abbreviation not listed in this table, including an empty one, gets this
                ' cached default rather than an empty string.
                Case Else : GetUfName = StringResources.GetCachedString(1276419586)

            End Select
        Else
            Select Case pUF.ToUpper()
                Case StringResources.GetCachedString(1276417228) : GetUfName = StringResources.GetCachedString(1276419686)
                Case StringResources.GetCachedString(1276964984) : GetUfName = StringResources.GetCachedString(1276417096)
                Case StringResources.GetCachedString(1277028822) : GetUfName = StringResources.GetCachedString(1276419670)
                Case StringResources.GetCachedString(1276965281) : GetUfName = StringResources.GetCachedString(1276419975)
                Case StringResources.GetCachedString(1276968469) : GetUfName = StringResources.GetCachedString(1276420039)
                Case StringResources.GetCachedString(1276417058) : GetUfName = StringResources.GetCachedString(1276416655)
                Case StringResources.GetCachedString(1276417067) : GetUfName = StringResources.GetCachedString(1276419937)
                Case StringResources.GetCachedString(1276971719) : GetUfName = StringResources.GetCachedString(1276419234)
                Case StringResources.GetCachedString(1276971026) : GetUfName = StringResources.GetCachedString(1276419229)
                Case StringResources.GetCachedString(1276971046) : GetUfName = StringResources.GetCachedString(1276416961)
                Case StringResources.GetCachedString(1276974928) : GetUfName = StringResources.GetCachedString(1276419280)
                Case StringResources.GetCachedString(1276417072) : GetUfName = StringResources.GetCachedString(1276419101)
                Case StringResources.GetCachedString(1276974383) : GetUfName = StringResources.GetCachedString(1276416176)
                Case StringResources.GetCachedString(1276974264) : GetUfName = StringResources.GetCachedString(1276419141)
                Case StringResources.GetCachedString(1276417081) : GetUfName = StringResources.GetCachedString(1276419458)
                Case StringResources.GetCachedString(1276375834) : GetUfName = StringResources.GetCachedString(1276416104)
                Case StringResources.GetCachedString(1276417030) : GetUfName = StringResources.GetCachedString(1276419583)
                Case StringResources.GetCachedString(1276964519) : GetUfName = StringResources.GetCachedString(1276416411)
                Case StringResources.GetCachedString(1276973821) : GetUfName = StringResources.GetCachedString(1276416460)
                Case StringResources.GetCachedString(1276417039) : GetUfName = StringResources.GetCachedString(1276419378)
                Case StringResources.GetCachedString(1276375821) : GetUfName = StringResources.GetCachedString(1276419428)
                Case StringResources.GetCachedString(1276973883) : GetUfName = StringResources.GetCachedString(1276419412)
                Case StringResources.GetCachedString(1276976973) : GetUfName = StringResources.GetCachedString(1276418701)
                ' The second table keeps the same fallback rule, with its own default text.
                Case Else : GetUfName = StringResources.GetCachedString(1276418762)

            End Select
        End If

    End Function


    ''' <summary>
    ''' Configura o cliente SOAP com o certificado e o proxy padrão.
    ''' </summary>
    Public Shared Sub ConfigureSoapClient(ByRef SoapClient As Web.Services.Protocols.SoapHttpClientProtocol, ByRef Certificado As CertificateSelector)

        'Login
        SoapClient.ClientCertificates.Add(Certificado.Certificate())
        SoapClient.SoapVersion = Web.Services.Protocols.SoapProtocolVersion.Soap12
        SoapClient.RequestEncoding = System.Text.Encoding.UTF8

        ' A new WebProxy replaces any proxy set earlier on the client and is given the process's
        ' default network credentials. The certificate added above goes into the existing
        ' collection, so configuring the same client twice adds it twice.
        SoapClient.Proxy = New System.Net.WebProxy
        SoapClient.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials

    End Sub


    ''' <summary>
    ''' Limpa símbolos e acentos do texto...
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function CleanText(ByVal pTexto As String,
                                     ByVal pLinhaFinal As Boolean,
                                     ByVal pOpcao1 As Boolean,
                                     ByVal pOpcao2 As Boolean,
                                     ByVal pOpcao3 As Boolean) As String

        'Limpa Simbolos.
        CleanText = NORRARA.Formatacao.Tira_Simbolos(pTexto, False, pOpcao1, True, String.Empty, pOpcao2, pOpcao3, True, False)
        ' Trimming comes last, so it also removes any leading or trailing spaces left by the
        ' symbol and accent passes.
        CleanText = NORRARA.Formatacao.Tira_Acentos(CleanText)
        CleanText = Trim(CleanText)


        ' With pLinhaFinal set, characters are dropped from the right one at a time until the last
        ' character, lower-cased, appears in the cached character set. For example, text ending in
        ' two characters outside that set loses both. ReadNodeValues calls this method with every
        ' flag off.
        If pLinhaFinal Then
            Do
                If StringResources.GetCachedString(1276418606).Contains(Microsoft.VisualBasic.Right(CleanText, 1).ToLower) Then
                    Exit Do
                Else
                    CleanText = Microsoft.VisualBasic.Left(CleanText, Len(CleanText) - 1)
                End If
            Loop
        End If


    End Function


    ''' <summary>
    ''' Substitui as marcações do texto...
    ''' </summary>
    ''' <param name="pTexto"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReplaceMarkers(ByVal pTexto As String) As String

        ' The replace starts at the first character, replaces every occurrence (count -1) and uses
        ' text comparison, so the marker matches regardless of letter case.
        pTexto = Microsoft.VisualBasic.Replace(pTexto, StringResources.GetCachedString(1276418581), StringResources.GetCachedString(1276372749),, -1, CompareMethod.Text)

        Return pTexto

    End Function

    ''' <summary>
    ''' Monta o detalhamento dos valores.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function BuildAmountDetails(ByVal pValorBase As Double,
                                              ByVal pValor2 As Double,
                                              ByVal pValor3 As Double,
                                              ByVal pValor4 As Double,
                                              ByVal pValor5 As Double,
                                              ByVal pValor6 As Double,
                                              ByVal pValor7 As Double,
                                              ByVal pValor8 As Double,
                                              ByVal pAdicionarSufixo As Boolean) As String

        ' The result stays empty whenever pValorBase is zero or negative, and the other amounts
        ' are then ignored.
        BuildAmountDetails = String.Empty

        'Se possui valor para Exibição...
        If pValorBase > 0 Then

            'Concatena o Detalhamento Final...
            BuildAmountDetails = StringResources.GetCachedString(1276377706) & NORRARA.Formatacao.Formata_Numeros(CStr(pValor5), 2, False, String.Empty) & StringResources.GetCachedString(1277002101)
            ' The pValor5 segment is always added, even when it is zero. pValor6, pValor7 and
            ' pValor8 each get their own cached label and the shared closing text, and each
            ' appears only when greater than zero. For example, with pValor6 = 0 and pValor7 =
            ' 3.5, only the pValor7 segment follows the pValor5 one. Every amount goes through
            ' Formata_Numeros with 2 as the places argument.
            BuildAmountDetails = BuildAmountDetails & If(pValor6 <= 0, String.Empty, StringResources.GetCachedString(1276377719) & NORRARA.Formatacao.Formata_Numeros(CStr(pValor6), 2, False, String.Empty) & StringResources.GetCachedString(1277002101))
            BuildAmountDetails = BuildAmountDetails & If(pValor7 <= 0, String.Empty, StringResources.GetCachedString(1276377664) & NORRARA.Formatacao.Formata_Numeros(CStr(pValor7), 2, False, String.Empty) & StringResources.GetCachedString(1277002101))
            BuildAmountDetails = BuildAmountDetails & If(pValor8 <= 0, String.Empty, StringResources.GetCachedString(1276377677) & NORRARA.Formatacao.Formata_Numeros(CStr(pValor8), 2, False, String.Empty) & StringResources.GetCachedString(1277002101))

            ' The cached suffix is appended only when requested and only when the base amount was
            ' positive. BuildValueTag uses the same suffix.
            If pAdicionarSufixo Then BuildAmountDetails = BuildAmountDetails & StringResources.GetCachedString(1276644135)

        End If

    End Function


    ''' <summary>
    ''' Monta a marcação de um valor.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function BuildValueTag(ByVal pComplemento As String, ByVal pValor As Double, ByVal pDescricao As String, ByVal pAdicionarSufixo As Boolean) As String

        ' Zero or negative pValor yields an empty string, so callers can concatenate results
        ' without checking first.
        BuildValueTag = String.Empty

        'Se possui valor para Exibição...
        If pValor > 0 Then

            ' The amount goes through Formata_Numeros with 2 places and is followed by a cached
            ' separator and the description.
            BuildValueTag = StringResources.GetCachedString(1276377694) & NORRARA.Formatacao.Formata_Numeros(CStr(pValor), 2, False, String.Empty) & StringResources.GetCachedString(1276641359) & pDescricao
            ' The complement and its cached lead-in are included only when the complement is not
            ' blank after trimming. The cached closing text is added in both cases, so
            ' pComplemento "  " gives amount, separator, description and closing text only.
            BuildValueTag = BuildValueTag & If(Trim(pComplemento) = String.Empty, String.Empty, StringResources.GetCachedString(1276378042) & pComplemento) & StringResources.GetCachedString(1276644587)
            If pAdicionarSufixo Then
                BuildValueTag = BuildValueTag & StringResources.GetCachedString(1276644135)
            End If

        End If

    End Function


    ''' <summary>
    ''' Lê a Tag do XML e calcula o Hash do conteúdo.
    ''' </summary>
    Public Shared Function TryReadTagAndHash(ByVal pXml As String, ByRef pTag As String, ByRef pHashHexa As String, ByRef pRetorno As String) As Boolean

        ' Any exception from reading or hashing is swallowed and reported only as False. If
        ' hashing is the step that fails, pTag may already hold the tag.
        Try
            Dim mTag As String = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276397692), pXml, True, String.Empty, False)
            If mTag = String.Empty Then
                ' The second cached tag name is tried only when the first read returns empty text.
                mTag = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276397627), pXml, True, String.Empty, False)
            End If
            pTag = mTag

            ' The hash covers the whole XML text passed in, not just the tag that was read. It is
            ' then converted to a hexadecimal string for pHashHexa.
            Dim mHash As String = NORRARA.Seguranca.Hash.HashSHA1_NoManaged_ASCII_NoBase64(pXml)
            pHashHexa = NORRARA.Conversoes.StringToHexa(mHash, False)

            TryReadTagAndHash = True
        Catch ex As Exception
            TryReadTagAndHash = False
        End Try

    End Function


    ''' <summary>
    ''' Monta o conteúdo do QR Code e gera a imagem em Base64.
    ''' </summary>
    Public Shared Function TryBuildQrCode(ByRef pDocumento As FiscalTextWriter.Document,
                                          ByVal pCscId As String,
                                          ByVal pCscToken As String,
                                          ByVal pDigestValue As String,
                                          ByVal pDigestHexa As String,
                                          ByRef pImagemBase64 As String,
                                          ByRef pConteudo As String,
                                          ByRef pErro As String,
                                          ByVal pSomenteConteudo As Boolean,
                                          ByRef pUrl As String) As Boolean

        ' The URL prefix comes from GetUfName on the sender's state, using the short or long table
        ' depending on whether the model is homologation, plus a cached suffix. pUrl is set before
        ' anything can fail.
        pUrl = GetUfName(pDocumento.Sender.Address.Uf, pDocumento.Header.ModelKind = FiscalTextWriter.DocumentModelKind.Homologation) & StringResources.GetCachedString(1276418660)

        Dim mSeparador As String = StringResources.GetCachedString(1276851965)
        ' ImpZeros pads the access key to a width of 44 before it enters both the hash and the
        ' content.
        Dim mChave As String = NORRARA.Formatacao.ImpZeros(pDocumento.Header.AccessKey, 44, False, True, False)
        Dim mVersao As String = StringResources.GetCachedString(1276649934)
        ' The model field is the numeric value of the ModelKind enum, not its name.
        Dim mModelo As String = CStr(CInt(pDocumento.Header.ModelKind))
        ' FormatNumberText formats the total with two places and also applies its cached character
        ' replacement.
        Dim mTotal As String = FormatNumberText(CStr(pDocumento.Totals.Total), 2, False)

        Dim mDigest As String = pDigestValue
        ' A non-empty pDigestValue takes precedence and is converted to hexadecimal here.
        ' pDigestHexa is used only when pDigestValue is empty and is taken as already hexadecimal.
        If mDigest = String.Empty Then
            mDigest = pDigestHexa
        Else
            mDigest = NORRARA.Conversoes.StringToHexa(mDigest, False)
        End If

        ' The CSC id goes through ValInt and back to text, so the hash and content carry its
        ' numeric form rather than the raw input.
        Dim mCscId As String = CStr(NORRARA.Numeros.ValInt(pCscId))

        Dim mHash As String
        ' Offline contingency adds the two-digit issue day, the total and the digest to the hashed
        ' fields. In both cases the CSC id is followed directly by the token with no separator.
        If pDocumento.Header.Situation = FiscalTextWriter.Situation.OfflineContingency Then
            mHash = NORRARA.Seguranca.Hash.HashSHA1_NoManaged_ASCII_NoBase64(mChave & mSeparador & mVersao & mSeparador & mModelo & mSeparador & NORRARA.Formatacao.ImpZeros(CStr(pDocumento.Header.IssueDate.Day), 2, False, True, False) & mSeparador & mTotal & mSeparador & mDigest & mSeparador & mCscId & pCscToken)
        Else
            mHash = NORRARA.Seguranca.Hash.HashSHA1_NoManaged_ASCII_NoBase64(mChave & mSeparador & mVersao & mSeparador & mModelo & mSeparador & mCscId & pCscToken)
        End If
        ' The hash is converted to hexadecimal before being appended, the same way the digest and
        ' TryReadTagAndHash produce their hex text.
        mHash = NORRARA.Conversoes.StringToHexa(mHash, False)

        Dim mConteudo As String
        ' The content repeats the hashed fields in the same order, but the token is left out: the
        ' CSC id is followed by a separator and then the hex hash.
        If pDocumento.Header.Situation = FiscalTextWriter.Situation.OfflineContingency Then
            mConteudo = pUrl & mChave & mSeparador & mVersao & mSeparador & mModelo & mSeparador & NORRARA.Formatacao.ImpZeros(CStr(pDocumento.Header.IssueDate.Day), 2, False, True, False) & mSeparador & mTotal & mSeparador & mDigest & mSeparador & mCscId & mSeparador & mHash
        Else
            mConteudo = pUrl & mChave & mSeparador & mVersao & mSeparador & mModelo & mSeparador & mCscId & mSeparador & mHash
        End If
        pConteudo = mConteudo

        ' When only the content is wanted, the method returns here. pImagemBase64 and pErro are
        ' left untouched and no temporary file is written.
        If pSomenteConteudo Then Return True

        Try
            ' The image file sits in a temporary folder under a name built from the series and
            ' number, so two documents with the same series and number share one path.
            Dim mArquivo As String = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1276418674) & pDocumento.Header.Series & StringResources.GetCachedString(1276641573) & CStr(pDocumento.Header.Number) & StringResources.GetCachedString(1276418684)

            ' The file is read and converted only when GerarQrCode reports success. Otherwise
            ' execution reaches the Return True below with pImagemBase64 unchanged.
            If NORRARA.Barcode.GerarQrCode(mConteudo, mArquivo, String.Empty) Then
                Dim mErroConversao As Exception = Nothing
                pImagemBase64 = NORRARA.Conversoes.ConverteParaBase64(NORRARA.Arquivos.LerArquivoBinario(mArquivo, True, String.Empty, False), mErroConversao)
                ' A conversion error comes back through mErroConversao rather than as an
                ' exception, so it is checked here and its message copied to pErro.
                If mErroConversao IsNot Nothing Then
                    pErro = mErroConversao.Message
                    Return False
                End If
            End If

            Return True
        Catch ex As Exception
            ' Exceptions from building the path, generating the image or reading the file land
            ' here, with their message in pErro.
            pErro = ex.Message
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Verifica se o documento se enquadra na verificação.
    ''' </summary>
    Public Shared Function NeedsContingencyCheck(ByRef pDocumento As FiscalTextWriter.Document, ByVal pCodigo As String) As Boolean

        ' Simples Nacional senders are excluded before any other condition is evaluated.
        If pDocumento.Sender.IsSimplesNacional Then Return False

        ' Every condition must hold for True. Operation is not Devolucao, the header is neither
        ' complementary nor an adjustment, and issuance is Normal. The receiver's state differs
        ' from a cached excluded value and from the sender's state. The receiver's
        ' StateRegistration is blank, and the trimmed pCodigo differs from a cached code.
        Return pDocumento.Header.Operation <> FiscalTextWriter.OperationKind.Devolucao AndAlso
               Not pDocumento.Header.IsComplementary AndAlso
               pDocumento.Header.Issuance = FiscalTextWriter.IssuanceMode.Normal AndAlso
               Not pDocumento.Header.IsAdjustment AndAlso
               pDocumento.Receiver.Address.Uf <> StringResources.GetCachedString(1277113877) AndAlso
               pDocumento.Sender.Address.Uf <> pDocumento.Receiver.Address.Uf AndAlso
               Trim(pDocumento.Receiver.StateRegistration) = String.Empty AndAlso
               Trim(pCodigo) <> StringResources.GetCachedString(1276380290)

    End Function


    ''' <summary>
    ''' Verifica se os dados informados se enquadram na verificação.
    ''' </summary>
    Public Shared Function IsContingencyCandidate(ByVal pUfEmitente As String,
                                                  ByVal pSimplesNacional As Boolean,
                                                  ByVal pAjuste As Boolean,
                                                  ByVal pEmissaoNormal As Boolean,
                                                  ByVal pInscricaoDestinatario As String,
                                                  ByVal pUfDestinatario As String,
                                                  ByVal pDevolucao As Boolean,
                                                  ByVal pComplementar As Boolean) As Boolean

        ' The rules match NeedsContingencyCheck, taken here from loose values and without the code
        ' exclusion. A rule changed in one method needs the same change in the other.
        If pSimplesNacional Then Return False

        ' The state comparisons are plain case-sensitive string equality, so the abbreviations
        ' passed in need to be normalized the same way.
        Return Not pDevolucao AndAlso
               Not pComplementar AndAlso
               pEmissaoNormal AndAlso
               Not pAjuste AndAlso
               pUfDestinatario <> StringResources.GetCachedString(1277113877) AndAlso
               pUfEmitente <> pUfDestinatario AndAlso
               Trim(pInscricaoDestinatario) = String.Empty

    End Function


    ''' <summary>
    ''' Grava a mensagem em arquivo de log ou no log de eventos do Windows.
    ''' </summary>
    Public Shared Function WriteLogEntry(ByVal pMensagem As String, ByVal pEventoId As Integer, ByVal pGravarArquivo As Boolean, ByRef pDestino As String) As Boolean

        ' The file route is taken only when it is requested and DirExiste reports the folder under
        ' My Documents as existing. Otherwise the message goes to the Windows event log.
        If pGravarArquivo Then
            If NORRARA.Arquivos.DirExiste(NORRARA.Arquivos.RetornaPastaMeusDocumentos() & StringResources.GetCachedString(1276642538), True, String.Empty) Then
                ' pDestino receives a cached label telling the caller which destination was used.
                pDestino = StringResources.GetCachedString(1276418635)
                Dim mEncoding As System.Text.Encoding = System.Text.Encoding.UTF8
                ' The file write's result is returned as is; a failed file write does not fall
                ' back to the event log.
                Return NORRARA.Logs.GravaLogErrosArquivo(NORRARA.Arquivos.RetornaPastaMeusDocumentos() & StringResources.GetCachedString(1276419004), pMensagem, mEncoding, False, String.Empty)
            End If
        End If

        pDestino = StringResources.GetCachedString(1276418975)
        ' The event source names come from the application's company name and title. The entry is
        ' written as an Error with the caller's event id.
        Return NORRARA.Logs.GravaLogEventosWindows(AppHost.AppInfo.Info.CompanyName, AppHost.AppInfo.Info.Title, pMensagem, String.Empty, EventLogEntryType.Error, pEventoId, String.Empty, False, True)

    End Function


    ''' <summary>
    ''' Returns a cached note for six listed state abbreviations once the current local date reaches
    ''' a fixed cutoff, and an empty string for other states or earlier dates.
    ''' </summary>
    Friend Shared Function GetLegacyDateNote(ByVal pTexto As String, ByVal pUF As String) As String

        ' The abbreviation is uppercased but not trimmed, and Nothing raises here.
        Dim mUF As String = pUF.ToUpper()

        If mUF = StringResources.GetCachedString(1276974383) OrElse
           mUF = StringResources.GetCachedString(1276965281) OrElse
           mUF = StringResources.GetCachedString(1276971046) OrElse
           mUF = StringResources.GetCachedString(1276974264) OrElse
           mUF = StringResources.GetCachedString(1276974050) OrElse
           mUF = StringResources.GetCachedString(1276976973) Then

            If Now.Date >= #6/3/2019# Then
                Return StringResources.GetCachedString(1276419071)
            End If
            Return String.Empty
        End If

        Return String.Empty

    End Function


    ''' <summary>
    ''' Percorre o caminho de nós e retorna o texto do último.
    ''' </summary>
    Public Shared Function GetNodeTextByPath(ByRef pNode As XmlNode, ByVal pNome As String, ByRef pCaminho() As String) As String

        ' The path is copied into a new list with pNome added last, so the caller's array is never
        ' changed and a Nothing path means just pNome.
        Dim mCaminho As New List(Of String)
        If pCaminho IsNot Nothing Then
            For Each mItem As String In pCaminho
                mCaminho.Add(mItem)
            Next
        End If
        mCaminho.Add(pNome)

        Dim mNode As XmlNode = pNode
        For Each mItem As String In mCaminho
            ' Each step searches from the node the previous step found, without XPath and with no
            ' content filter. SelectDescendantNode returns the current node when its own name
            ' matches, so a repeated name does not go a level deeper: path {"a"} with pNome "a"
            ' ends on the same "a" node.
            mNode = SelectDescendantNode(mNode, mItem, String.Empty, False, False)
            ' A missing step ends the walk with an empty string, which looks the same as a node
            ' whose text is empty.
            If mNode Is Nothing Then Return String.Empty
        Next

        If mNode IsNot Nothing Then
            Return mNode.InnerText
        End If
        Return String.Empty

    End Function


    ''' <summary>
    ''' Procura um nó filho pelo nome.
    ''' </summary>
    Public Shared Function FindChildByName(ByRef pNode As XmlNode, ByVal pNome As String) As XmlNode

        ' Only direct children are searched. Names are compared after trimming and lower-casing,
        ' and the first match wins.
        If pNode IsNot Nothing AndAlso pNode.ChildNodes IsNot Nothing Then
            pNome = LCase(Trim(pNome))
            For Each mFilho As XmlNode In pNode.ChildNodes
                If LCase(Trim(mFilho.Name)) = pNome Then
                    Return mFilho
                End If
            Next
        End If

        Return Nothing

    End Function


    ''' <summary>
    ''' Converte o texto para data aceitando diversos formatos.
    ''' </summary>
    Public Shared Function ParseFlexibleDate(ByVal pData As String) As Date

        ' Blank input returns the fallback minimum date literal, the same value returned for every
        ' unparseable case below.
        If String.IsNullOrWhiteSpace(pData) Then Return #1/1/1753#

        ' A 29-character string is first tried whole with Date.TryParse under the current culture.
        ' If that fails, it continues through the split route below.
        If pData.Length = 29 Then
            Dim mData As Date = #1/1/1753#
            If Date.TryParse(pData, mData) Then
                Return mData
            End If
        End If

        ' One cached separator is replaced with the separator used for splitting.
        pData = Replace(pData, StringResources.GetCachedString(1276685616), StringResources.GetCachedString(1276641573))

        ' An 8-character string without separators is cut 4-2-2, so "12345678" becomes "1234",
        ' "56" and "78" joined by the separator.
        If InStr(1, pData, StringResources.GetCachedString(1276641573)) <= 0 AndAlso Len(pData) = 8 Then
            pData = Left(pData, 4) & StringResources.GetCachedString(1276641573) & Mid(pData, 5, 2) & StringResources.GetCachedString(1276641573) & Right(pData, 2)
        End If

        Dim mPartes() As String = Split(pData, StringResources.GetCachedString(1276641573))

        If mPartes Is Nothing OrElse mPartes.Count() <= 0 Then
            Return #1/1/1753#
        End If

        ' Fewer than three parts are padded with empty entries so that indexes 0 to 2 exist; the
        ' rebuilt text then normally fails IsDate.
        If UBound(mPartes) < 2 Then
            ReDim Preserve mPartes(2)
        End If

        ' The parts are rejoined in reverse order with a second cached separator, so "1234", "56",
        ' "78" becomes "78", "56", "1234". IsDate and CDate both use the current culture, and any
        ' parts beyond the third are ignored.
        If IsDate(mPartes(2) & StringResources.GetCachedString(1276685616) & mPartes(1) & StringResources.GetCachedString(1276685616) & mPartes(0)) Then
            Return CDate(mPartes(2) & StringResources.GetCachedString(1276685616) & mPartes(1) & StringResources.GetCachedString(1276685616) & mPartes(0))
        End If

        Return #1/1/1753#

    End Function


    ''' <summary>
    ''' Parses the text into a new XmlDocument and searches from its root element. Malformed XML
    ''' raises an XmlException from LoadXml.
    ''' </summary>
    Public Shared Function SelectXmlNodeFromText(ByVal pXml As String, ByVal pNome As String, ByVal pConteudo As String, ByVal pUsarXPath As Boolean, ByVal pPrimeiro As Boolean) As XmlNode

        Dim mDoc As New XmlDocument
        mDoc.LoadXml(pXml)
        Dim mNode As XmlNode = mDoc.DocumentElement
        Return SelectDescendantNode(mNode, pNome, pConteudo, pUsarXPath, pPrimeiro)

    End Function


    ''' <summary>
    ''' Runs the same search as SelectXmlNodeFromText, starting from the root element of a document
    ''' that is already loaded.
    ''' </summary>
    Public Shared Function SelectNodeFromDocument(ByRef pDoc As XmlDocument, ByVal pNome As String, ByVal pConteudo As String, ByVal pUsarXPath As Boolean, ByVal pPrimeiro As Boolean) As XmlNode

        Dim mNode As XmlNode = pDoc.DocumentElement
        Return SelectDescendantNode(mNode, pNome, pConteudo, pUsarXPath, pPrimeiro)

    End Function


    ''' <summary>
    ''' Procura o nó pelo nome, por XPath ou entre os filhos.
    ''' </summary>
    Public Shared Function SelectDescendantNode(ByRef pNode As XmlNode, ByVal pNome As String, ByVal pConteudo As String, ByVal pUsarXPath As Boolean, ByVal pPrimeiro As Boolean) As XmlNode

        ' Stays Nothing when pNode is Nothing or nothing matches.
        Dim mNode As XmlNode = Nothing

        If pNode IsNot Nothing AndAlso pNode.ChildNodes IsNot Nothing Then
            ' The starting node itself is returned when its name matches, compared
            ' case-insensitively with the invariant culture, before any child is examined.
            If pNome.Equals(pNode.Name, StringComparison.InvariantCultureIgnoreCase) Then
                mNode = pNode
            Else
                If pUsarXPath Then
                    Try
                        ' In XPath mode the cached prefix is placed before pNome and evaluated
                        ' relative to pNode. pPrimeiro picks the first result, otherwise the last.
                        ' pConteudo is not applied in this branch.
                        Dim mNodes As XmlNodeList = pNode.SelectNodes(StringResources.GetCachedString(1276418910) & pNome)
                        If mNodes IsNot Nothing AndAlso mNodes.Count > 0 Then
                            If pPrimeiro Then
                                Return mNodes(0)
                            End If
                            Return mNodes(mNodes.Count - 1)
                        End If
                    Catch ex As Exception
                    End Try
                End If

                ' An invalid expression or an empty XPath result falls through to this scan of
                ' direct children only. It returns the first child whose name matches and, when
                ' pConteudo is not blank, whose InnerXml contains pConteudo.
                For Each mFilho As XmlNode In pNode.ChildNodes
                    If pNome.Equals(mFilho.Name, StringComparison.InvariantCultureIgnoreCase) Then
                        If Trim(pConteudo) = String.Empty Then
                            Return mFilho
                        End If
                        If InStr(1, mFilho.InnerXml, pConteudo) > 0 Then
                            Return mFilho
                        End If
                    End If
                Next
                mNode = Nothing
            End If
        End If

        Return mNode

    End Function


    ''' <summary>
    ''' Re-serializes XML through XmlDocument and returns the root element's OuterXml, which drops
    ''' the XML declaration and any nodes outside the root. Blank input returns an empty string, and
    ''' malformed input raises from LoadXml.
    ''' </summary>
    Public Shared Function FormatXmlString(ByVal pXml As String) As String

        If Trim(pXml) = String.Empty Then
            Return String.Empty
        End If

        Dim mDoc As New XmlDocument
        mDoc.LoadXml(pXml)
        pXml = mDoc.DocumentElement.OuterXml
        Return pXml

    End Function


    ''' <summary>
    ''' Returns, as a Short, the greater of pMinimo and the length of the text ParteDecimal gives
    ''' for pValor. For example, a decimal part of length 1 with pMinimo 2 returns 2.
    ''' </summary>
    Public Shared Function GetDecimalWidth(ByVal pValor As Double, ByVal pMinimo As Integer) As Short

        Return CShort(Math.Max(Len(NORRARA.Numeros.ParteDecimal(pValor)), pMinimo))

    End Function


    ''' <summary>
    ''' Looks up an attribute by trimmed, lower-cased name and returns the first match's text. It
    ''' returns an empty string when the node, its attribute collection or the attribute is missing.
    ''' </summary>
    Public Shared Function GetAttributeValue(ByRef pNode As XmlNode, ByVal pNome As String) As String

        Dim mValor As String = String.Empty

        If pNode IsNot Nothing AndAlso pNode.Attributes IsNot Nothing Then
            pNome = LCase(Trim(pNome))
            For i As Integer = 0 To pNode.Attributes.Count - 1
                If pNode.Attributes(i) IsNot Nothing AndAlso LCase(Trim(pNode.Attributes(i).Name)) = pNome Then
                    mValor = pNode.Attributes(i).InnerText
                    Exit For
                End If
            Next
        End If

        Return mValor

    End Function


    ''' <summary>
    ''' Collects the text of every element named pTag anywhere in the document, wraps each non-blank
    ''' piece in cached start and end text, and joins the pieces with a cached separator.
    ''' </summary>
    Public Shared Function GetAllElementTexts(ByVal pXml As String, ByVal pTag As String) As String

        Dim mDoc As New XmlDocument
        mDoc.LoadXml(pXml)

        ' GetElementsByTagName matches the exact qualified name, case-sensitively, at any depth
        ' and in document order.
        Dim mNodes As XmlNodeList = mDoc.GetElementsByTagName(pTag)
        If mNodes Is Nothing Then
            Return String.Empty
        End If

        Dim mResultado As String = String.Empty
        For Each mNode As XmlNode In mNodes
            Dim mTexto As String = String.Empty
            ' Element nodes have no Value, so an element contributes only its first child's Value.
            ' An element with several children contributes just that first one.
            If mNode.Value IsNot Nothing Then
                mTexto = mNode.Value
            ElseIf mNode.HasChildNodes Then
                mTexto = mNode.FirstChild.Value
            End If

            If Trim(mTexto) <> String.Empty Then
                ' The start check and the text added before the piece use different cached
                ' strings. The end check and the text added after it use the same one, so an
                ' ending already present is not doubled.
                If Not mTexto.StartsWith(StringResources.GetCachedString(1276641573)) Then
                    mTexto = StringResources.GetCachedString(1276848468) & mTexto
                End If
                If Not mTexto.EndsWith(StringResources.GetCachedString(1276641373)) Then
                    mTexto &= StringResources.GetCachedString(1276641373)
                End If
                ' The separator goes before every piece except the first, so the result has no
                ' leading separator.
                If mResultado <> String.Empty Then
                    mTexto = StringResources.GetCachedString(1276644595) & mTexto
                End If
                mResultado &= mTexto
            End If
        Next
        mNodes = Nothing

        Return mResultado

    End Function


    ''' <summary>
    ''' Walks a path from pNode down to pNome and reads the text, or the named attribute, of the
    ''' node found. It can continue through following siblings with the same name. The joined result
    ''' is trimmed and, unless pManterTexto is set, passed through CleanText.
    ''' </summary>
    Public Shared Function ReadNodeValues(ByRef pNode As XmlNode, ByVal pNome As String, ByRef pCaminho() As String, ByVal pAtributo As String, ByVal pManterTexto As Boolean, ByVal pTodos As Boolean) As String

        Dim mCaminho() As String = pCaminho
        ' ReDim Preserve allocates a new array, so appending pNome leaves the caller's pCaminho
        ' unchanged. pCaminho must not be Nothing, because UBound would raise.
        ReDim Preserve mCaminho(UBound(mCaminho) + 1)
        mCaminho(UBound(mCaminho)) = pNome

        ' A cached marker as the first path entry switches every step to XPath search. Marker
        ' entries anywhere in the path are skipped rather than searched.
        Dim mUsarXPath As Boolean = mCaminho(0).Equals(StringResources.GetCachedString(1276682617))
        Dim mNode As XmlNode = pNode

        For i As Integer = 0 To UBound(mCaminho)
            If Not mCaminho(i).Equals(StringResources.GetCachedString(1276682617)) Then
                ' pTodos is passed as the pPrimeiro argument, so in XPath mode asking for all
                ' values starts from the first match and otherwise from the last.
                mNode = SelectDescendantNode(mNode, mCaminho(i), String.Empty, mUsarXPath, pTodos)
                If mNode Is Nothing Then
                    Return String.Empty
                End If
            End If
        Next

        Dim mResultado As String = String.Empty
        Do While mNode IsNot Nothing
            ' Each value is prefixed with the cached separator, the first one included. The final
            ' Trim removes only leading and trailing spaces.
            If pAtributo <> String.Empty Then
                ' A node that lacks the attribute adds nothing but does not stop the sibling walk.
                If mNode.Attributes.GetNamedItem(pAtributo) IsNot Nothing Then
                    mResultado = mResultado & StringResources.GetCachedString(1276644595) & mNode.Attributes.GetNamedItem(pAtributo).InnerText
                End If
            Else
                mResultado = mResultado & StringResources.GetCachedString(1276644595) & mNode.InnerText
            End If

            ' The walk continues only when all values are requested and the next sibling has
            ' exactly the same name. A sibling with a different name ends the list.
            If Not pTodos OrElse mNode.NextSibling Is Nothing OrElse mNode.NextSibling.Name <> mNode.Name Then
                Exit Do
            End If
            mNode = mNode.NextSibling
        Loop

        mResultado = Trim(mResultado)
        If Not pManterTexto Then
            mResultado = CleanText(mResultado, False, False, False, False)
        End If

        Return mResultado

    End Function


    ''' <summary>
    ''' Searches depth-first under pNode for the first descendant with a matching trimmed,
    ''' lower-cased name. It returns that node's text or the named attribute's text.
    ''' </summary>
    Public Shared Function GetChildValue(ByRef pNode As XmlNode, ByVal pNome As String, ByVal pAtributo As String) As String

        Dim mValor As String = String.Empty
        pNome = LCase(Trim(pNome))

        ' Iterating an XmlNode enumerates its direct children, and each child is checked before
        ' its own subtree, so the search runs pre-order in document order.
        For Each mNode As XmlNode In pNode
            If LCase(Trim(mNode.Name)) = pNome Then
                If pAtributo <> String.Empty Then
                    If mNode.Attributes.GetNamedItem(pAtributo) IsNot Nothing Then
                        ' When the attribute is requested but the matching node lacks it, the
                        ' search continues inside that node and then through later siblings.
                        Return mNode.Attributes.GetNamedItem(pAtributo).InnerText
                    End If
                Else
                    ' A name match with no attribute requested returns immediately, even when its
                    ' text is empty, and that ends the search.
                    Return mNode.InnerText
                End If
            End If

            mValor = GetChildValue(mNode, pNome, pAtributo)
            ' An empty result from a subtree looks the same as no match, so the loop moves on to
            ' the next child.
            If mValor <> String.Empty Then
                Return mValor
            End If
        Next

        Return String.Empty

    End Function


    ''' <summary>
    ''' Converts the Double to text with CStr and formats it through FormatNumberText.
    ''' </summary>
    Public Shared Function FormatDecimalString(ByVal pValor As Double, ByVal pCasas As Integer, ByVal pVazioSeZero As Boolean) As String

        Return FormatNumberText(CStr(pValor), pCasas, pVazioSeZero)

    End Function


    ''' <summary>
    ''' Normalizes the text to a number and back, optionally returns empty for zero or negative
    ''' values, and applies fixed decimal places when pCasas is positive. Finally it replaces one
    ''' cached character with another.
    ''' </summary>
    Public Shared Function FormatNumberText(ByVal pTexto As String, ByVal pCasas As Integer, ByVal pVazioSeZero As Boolean) As String

        ' ValEx runs on the same text twice: once here to normalize it, and again below to test
        ' its value.
        pTexto = CStr(NORRARA.Numeros.ValEx(pTexto, NORRARA.Numeros.TiposNumerosValEx.Padrao))

        ' With pVazioSeZero set, negative values return empty as well as zero. With pCasas zero or
        ' less, the normalized text skips the places formatting.
        If NORRARA.Numeros.ValEx(pTexto, NORRARA.Numeros.TiposNumerosValEx.Padrao) <= 0 And pVazioSeZero Then
            Return String.Empty
        End If

        If pCasas > 0 Then
            pTexto = NORRARA.Formatacao.Formata_Numeros(pTexto, CShort(pCasas), False, String.Empty)
        End If

        ' The character replacement runs on every result, whether or not places formatting was
        ' applied.
        Return Replace(pTexto, StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276641373))

    End Function


    ''' <summary>
    ''' Turns an exception into user-facing text. WebException statuses fall into connectivity
    ''' failures, cancellations or secure channel failures, and everything else.
    ''' </summary>
    Public Shared Function GetErrorMessage(ByRef pErro As Exception) As String

        If TypeOf pErro Is System.Net.WebException Then
            Select Case CType(pErro, System.Net.WebException).Status
                Case System.Net.WebExceptionStatus.NameResolutionFailure,
                     System.Net.WebExceptionStatus.ConnectFailure,
                     System.Net.WebExceptionStatus.ReceiveFailure,
                     System.Net.WebExceptionStatus.SendFailure,
                     System.Net.WebExceptionStatus.ProtocolError,
                     System.Net.WebExceptionStatus.ConnectionClosed,
                     System.Net.WebExceptionStatus.ServerProtocolViolation,
                     System.Net.WebExceptionStatus.KeepAliveFailure,
                     System.Net.WebExceptionStatus.ProxyNameResolutionFailure
                    ' Connectivity and protocol failures keep the original message, wrapped in a
                    ' cached prefix and the same closing text BuildValueTag uses.
                    Return StringResources.GetCachedString(1276418221) & pErro.Message & StringResources.GetCachedString(1276644587)
                Case System.Net.WebExceptionStatus.RequestCanceled,
                     System.Net.WebExceptionStatus.SecureChannelFailure
                    ' Cancelled requests and secure channel failures get a fixed cached message
                    ' with no detail from the exception.
                    Return StringResources.GetCachedString(1276388171)
                Case Else
                    ' Any other WebException status, like a non-web exception below, returns the
                    ' exception's own message.
                    Return pErro.Message
            End Select
        End If

        Return pErro.Message

    End Function

End Class
