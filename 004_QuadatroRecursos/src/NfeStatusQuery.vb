' Queries an NF-e's protocol status by access key from a SOAP web service chosen by state code,
' environment and event flags, and turns the reply into output parameters. ValidateAndQuery starts
' from a document object, checks that its key agrees with the one passed, and builds a signed
' package through NfeAuthorizationClient. QueryByAccessKey starts from a bare key and passes an
' empty package. Both end in QueryWebService, which cross-checks key and package, picks the
' certificate, builds the request, calls ConsultarWebService and maps the returned status code to
' a ProtocolFlag and protocol numbers. Results go back through ByRef parameters; the two
' web-service methods turn exceptions into a False or Nothing return with the message in Erro.
Imports System.Xml
Imports NORRARA

''' <summary> Classe responsável pela consulta da NF-e </summary>
<System.Security.SecuritySafeCritical()>
Public NotInheritable Class NfeStatusQuery

    ''' <summary> Rotina utilizada para efetuar a consulta da NF-e a partir do objeto da nota </summary>
    ''' <param name="UF"> UF da NF-e (sigla ou código) </param>
    ''' <param name="ChaveNFe"> Chave da NF-e a ser consultada </param>
    ''' <param name="LMTnf"> Objeto <see cref="FiscalTextWriter.Document">FiscalTextWriter.Document</see> </param>
    ''' <param name="Configuracao"> Dados de configuração do webservice </param>
    ''' <param name="EhHomologacao"> Define se trata-se de ambiente de homologação </param>
    ''' <param name="Certificado"> Identificação do certificado digital; retorna o Subject do certificado utilizado </param>
    ''' <param name="Erro"> Contém a descrição de erro ocorrido na operação </param>
    ''' <param name="NFeResposta"> Retorna o XML da resposta da consulta </param>
    ''' <param name="protocolo"> Retorna o número do protocolo da autorização </param>
    ''' <param name="Status"> Retorna o número do protocolo do cancelamento </param>
    ''' <param name="XmlReposta"> Enumeração que identifica o XML da resposta a ser retornado </param>
    ''' <returns> Retorna <strong>TRUE</strong> se a operação é concluída ou <strong>FALSE</strong> em caso de falha </returns>
    Public Function ValidateAndQuery(ByVal UF As String, ByRef ChaveNFe As String, ByVal LMTnf As FiscalTextWriter.Document, ByRef Configuracao As NfeGateway.GatewaySettings, ByVal EhHomologacao As Boolean,
                                     ByRef Certificado As String, ByRef Erro As String, ByRef NFeResposta As String, ByRef protocolo As String,
                                     ByRef Status As String, ByRef XmlReposta As FiscalTextWriter.ProtocolFlag, ByVal EhEventoCancelamento As Boolean, ByVal EhEventoNormal As Boolean) As Boolean

        ' Holds the trimmed signed package; an empty value means the build failed and the query is
        ' never sent.
        Dim PacoteAssinado As String

        ' A key must come from at least one source: the ChaveNFe argument or the document's
        ' infProt.chNFe. When both are blank, the method returns False before anything is built.
        ' Because the operator is And rather than AndAlso, the document side is evaluated even
        ' when ChaveNFe is filled.
        If Trim(ChaveNFe) = String.Empty And Trim(Validacoes.NaoNulo(LMTnf.Header.infProt.chNFe, String.Empty, False)) = String.Empty Then
            Erro = StringResources.GetCachedString(1276427749)
            Return False
        End If

        ' When both keys are filled they must match after trimming; a blank on either side skips
        ' this check. For example, a passed key ending in 1 and a document key ending in 2 give
        ' the mismatch message and False.
        If Trim(ChaveNFe) <> String.Empty And Trim(Validacoes.NaoNulo(LMTnf.Header.infProt.chNFe, String.Empty, False)) <> String.Empty And Trim(ChaveNFe) <> Trim(Validacoes.NaoNulo(LMTnf.Header.infProt.chNFe, String.Empty, False)) Then
            Erro = StringResources.GetCachedString(1276433753)
            Return False
        End If

        ' The authorization client is used here only to produce a signed package from the
        ' document. No request is sent through it.
        Dim objAutorizacao As New NfeAuthorizationClient()
        ' Certificado and Erro are passed by reference into the build. Whatever it leaves in Erro
        ' is what the caller sees when the package comes back empty.
        PacoteAssinado = Trim(objAutorizacao.BuildSignedNfeXml(UF, LMTnf, Configuracao, EhHomologacao, Certificado, Erro, ChaveNFe))
        ' Returns False without writing Erro here, so the error text is whatever the build call
        ' left behind.
        If PacoteAssinado = String.Empty Then Return False

        ' The signed package is passed on so QueryWebService can compare its embedded key with
        ' ChaveNFe and prepend it to the final response XML.
        Return QueryWebService(UF, ChaveNFe, PacoteAssinado, EhHomologacao, Certificado, Erro, NFeResposta, protocolo, Status, XmlReposta, EhEventoCancelamento, EhEventoNormal)

    End Function

    ''' <summary> Rotina utilizada para efetuar a consulta da NF-e a partir da chave de acesso </summary>
    ''' <param name="UF"> UF da NF-e (sigla ou código) </param>
    ''' <param name="ChaveNFe"> Chave de acesso da NF-e </param>
    ''' <param name="EhHomologacao"> Define se trata-se de ambiente de homologação </param>
    ''' <param name="Certificado"> Identificação do certificado digital; retorna o Subject do certificado utilizado </param>
    ''' <param name="Erro"> Contém a descrição de erro ocorrido na operação </param>
    ''' <param name="NFeResposta"> Retorna o XML da resposta da consulta </param>
    ''' <param name="protocolo"> Retorna o número do protocolo da autorização </param>
    ''' <param name="Status"> Retorna o número do protocolo do cancelamento </param>
    ''' <param name="XmlReposta"> Enumeração que identifica o XML da resposta a ser retornado </param>
    ''' <returns> Retorna <strong>TRUE</strong> se a operação é concluída ou <strong>FALSE</strong> em caso de falha </returns>
    Public Function QueryByAccessKey(ByVal UF As String, ByVal ChaveNFe As String, ByVal EhHomologacao As Boolean, ByRef Certificado As String, ByRef Erro As String,
                                     ByRef NFeResposta As String, ByRef protocolo As String, ByRef Status As String, ByRef XmlReposta As FiscalTextWriter.ProtocolFlag,
                                     ByVal EhEventoCancelamento As Boolean, ByVal EhEventoNormal As Boolean) As Boolean

        ' QueryWebService repeats this blank check, but rejecting early here skips the format
        ' validation and any certificate lookup.
        If Trim(ChaveNFe) = String.Empty Then
            Erro = StringResources.GetCachedString(1276427749)
            Return False
        End If

        ' The key is validated with BoletoBarcode.IsValidLine before any network work; a key that
        ' fails gets its own error message.
        If Not New BoletoBarcode().IsValidLine(ChaveNFe) Then
            Erro = StringResources.GetCachedString(1276433044)
            Return False
        End If

        ' An empty package here makes QueryWebService skip the key cross-check, read the
        ' special-code tag from an empty string, and build the response without a package prefix.
        Return QueryWebService(UF, ChaveNFe, String.Empty, EhHomologacao, Certificado, Erro, NFeResposta, protocolo, Status, XmlReposta, EhEventoCancelamento, EhEventoNormal)

    End Function

    ''' <summary> Rotina utilizada para efetuar a consulta da NF-e no webservice </summary>
    ''' <param name="UF"> UF da NF-e (sigla ou código) </param>
    ''' <param name="ChaveNFe"> Chave de acesso da NF-e </param>
    ''' <param name="PacoteSoap"> Pacote da NF-e enviado, quando houver </param>
    ''' <param name="EhHomologacao"> Define se trata-se de ambiente de homologação </param>
    ''' <param name="Certificado"> Identificação do certificado digital; retorna o Subject do certificado utilizado </param>
    ''' <param name="Erro"> Contém a descrição de erro ocorrido na operação </param>
    ''' <param name="NFeResposta"> Retorna o XML da resposta da consulta </param>
    ''' <param name="protocolo"> Retorna o número do protocolo da autorização </param>
    ''' <param name="Status"> Retorna o número do protocolo do cancelamento </param>
    ''' <param name="XmlReposta"> Enumeração que identifica o XML da resposta a ser retornado </param>
    ''' <returns> Retorna <strong>TRUE</strong> se a operação é concluída ou <strong>FALSE</strong> em caso de falha </returns>
    Public Function QueryWebService(ByVal UF As String, ByVal ChaveNFe As String, ByVal PacoteSoap As String, ByVal EhHomologacao As Boolean,
                                    ByRef Certificado As String, ByRef Erro As String, ByRef NFeResposta As String, ByRef protocolo As String,
                                    ByRef Status As String, ByRef XmlReposta As FiscalTextWriter.ProtocolFlag, ByVal EhEventoCancelamento As Boolean, ByVal EhEventoNormal As Boolean) As Boolean

        ' Cross-checks the key against the package when one is given, picks the certificate,
        ' builds the request and interprets the returned status code. Only 100, 101, 110, 150, 151,
        ' 301 and 302 return True; any other code returns False with the code and reason in Erro. Parse
        ' errors, missing nodes and a CByte overflow on the UF code all end in the outer Catch.
        Dim strXmlConsulta As String
        ' Reused twice: first for the request built from cached fragments, then for reloading
        ' PacoteSoap when the response is assembled.
        Dim XMLConsulta As XmlDocument
        Dim ConsultaXML As XmlNode
        ' Status code read from the reply; a missing tag gives Val("") = 0, which falls into the
        ' Case Else failure path.
        Dim objCode As Integer
        Dim ChavePacote As String
        Dim strXmlProtocolo As String
        Dim AtributoId As XmlAttribute
        Dim xm As CertificateSelector
        Dim strXmlRet As String
        Dim NoInfNFe As XmlNode
        Dim pacote As String
        Dim NFeFrom As BoletoBarcode
        Dim ConsultaElement As XmlNode
        Dim EhCodigoUFEspecial As Boolean
        Dim Motivo As String
        Dim NCMsg As XmlNode

        Try

            ' This public entry can be called directly, so the blank-key rule is enforced again
            ' here rather than relying on the two callers.
            If Trim(ChaveNFe) = String.Empty Then
                Erro = StringResources.GetCachedString(1276427749)
                Return False
            End If

            ' The key cross-check runs only when a package was supplied; callers that query by
            ' bare key skip straight to certificate selection.
            If Trim(PacoteSoap) <> String.Empty Then

                ' First attempt at the package key: digits only, taken from a tag read anywhere in
                ' the package text. A missing tag leaves ChavePacote empty, which triggers the DOM
                ' lookup below.
                ChavePacote = Formatacao.So_Numeros(XHtml.LerTag(StringResources.GetCachedString(1276400595), PacoteSoap, True, String.Empty, False), False)

                ' Any failure while parsing the package or reading the attribute is swallowed, so
                ' ChavePacote keeps its value and the length check below decides whether to try
                ' another tag.
                Try
                    ' Parses the package as XML only when the text-based read found nothing.
                    If ChavePacote = String.Empty Then
                        Dim DocumentoPacote As New XmlDocument
                        DocumentoPacote.LoadXml(PacoteSoap)
                        NCMsg = DocumentoPacote.DocumentElement
                        ' Searches the document element's descendants for the node named by the
                        ' cached string; if none is found, ChavePacote stays empty.
                        NoInfNFe = NfceUtilities.SelectDescendantNode(NCMsg, StringResources.GetCachedString(1276400376), String.Empty, False, False)
                        If NoInfNFe IsNot Nothing Then
                            ' The attribute value is reduced to its digits. For example, a value
                            ' with letters before 44 digits yields exactly those 44 digits.
                            AtributoId = DirectCast(NoInfNFe.Attributes.GetNamedItem(StringResources.GetCachedString(1276685344)), XmlAttribute)
                            If AtributoId IsNot Nothing AndAlso AtributoId.Value IsNot Nothing Then
                                ChavePacote = Formatacao.So_Numeros(AtributoId.Value, False)
                            End If
                            AtributoId = Nothing
                        End If
                        NoInfNFe = Nothing
                    End If
                Catch ex As Exception
                End Try

                ' Forty-four digits is the length required to skip the fallback. A result with 0
                ' to 43 digits is replaced by the digits of a different tag read from the package,
                ' which may itself come back empty.
                If Len(ChavePacote) < 44 Then
                    ChavePacote = Formatacao.So_Numeros(XHtml.LerTag(StringResources.GetCachedString(1276383713), PacoteSoap, True, String.Empty, False), False)
                End If

                ' Only a non-empty package key is compared, so a package with no readable key
                ' passes. A filled key that differs from the passed one stops the query with its
                ' own message.
                If Trim(ChaveNFe) <> String.Empty And ChavePacote <> String.Empty And Trim(ChaveNFe) <> ChavePacote Then
                    Erro = StringResources.GetCachedString(1276433091)
                    Return False
                End If

            End If

            ' Chooses the certificate from the caller's identification; Nothing means none could
            ' be selected and the query ends before any request is built.
            xm = CertificateSelector.PickCertificate(Certificado, String.Empty, True)
            If xm Is Nothing Then
                Erro = StringResources.GetCachedString(1276388171)
                Return False
            End If

            ' Overwrites the caller's identification with the Subject of the certificate actually
            ' used, so the ByRef parameter carries that back.
            Certificado = xm.Certificate().Subject

            ' A state given as letters is converted to its numeric code; a numeric string is kept.
            ' CByte later requires the value to fit 0 to 255.
            If Not IsNumeric(UF) Then UF = CStr(NfceUtilities.ParseUfCode(UF))

            XMLConsulta = New XmlDocument
            pacote = String.Empty
            ' The request XML is assembled by concatenating cached fragments around an environment
            ' digit, 2 for homologation and 1 otherwise, and the key. For example, a homologation
            ' query puts 2 between the first two fragments.
            pacote = StringResources.GetCachedString(1276432898) & CStr(If(EhHomologacao, 2, 1)) & StringResources.GetCachedString(1276433320) & ChaveNFe & StringResources.GetCachedString(1276433306)
            ' LoadXml throws if the concatenation is not well formed, and the outer Catch returns
            ' False with that message.
            XMLConsulta.LoadXml(pacote)

            ' Reads a numeric tag from the package; a value of 900 or more (e.g. 912) sets the
            ' flag, while 35 or a missing tag (Val gives 0) does not. With an empty package the
            ' flag is always False.
            EhCodigoUFEspecial = Val(XHtml.LerTag(StringResources.GetCachedString(1276981206), PacoteSoap, True, String.Empty, False)) >= 900
            NFeFrom = New BoletoBarcode()

            NCMsg = XMLConsulta.DocumentElement
            ' The result of BoletoBarcode.IsPaymentSlip on the key is passed as the EhNFCe routing
            ' flag, and the event flags pass through unchanged to decide which service family is
            ' used.
            ConsultaXML = ConsultarWebService(xm, NCMsg, CByte(Val(UF)), EhHomologacao, NFeFrom.IsPaymentSlip(ChaveNFe), EhCodigoUFEspecial, EhEventoCancelamento, EhEventoNormal, Erro)
            NFeFrom = Nothing
            xm = Nothing

            ' Nothing ends the query; Erro holds what ConsultarWebService set, which is left
            ' unchanged when a service simply returned no node.
            If ConsultaXML Is Nothing Then Return False

            strXmlConsulta = ConsultaXML.OuterXml
            ' CInt(Val()) turns the tag text into the status code; non-numeric or absent text
            ' becomes 0.
            objCode = CInt(Val(XHtml.LerTag(StringResources.GetCachedString(1276390605), strXmlConsulta, True, String.Empty, False)))
            ' The reason text is read here but used only in the Case Else error message.
            Motivo = XHtml.LerTag(StringResources.GetCachedString(1276390617), strXmlConsulta, True, String.Empty, False)

            'Aqui tratamos o retorno em si
            Select Case objCode
                ' 100 and 150 are treated as authorized; the protocol number comes from the first
                ' matching tag anywhere in the reply.
                Case 100, 150
                    protocolo = Trim(XHtml.LerTag(StringResources.GetCachedString(1276400595), strXmlConsulta, True, String.Empty, False))
                    XmlReposta = FiscalTextWriter.ProtocolFlag.Autorizada
                ' 101 and 151 are treated as cancelled. protocolo is read from a specific
                ' descendant node. If that node is missing, .OuterXml throws and the outer Catch
                ' returns False.
                Case 101, 151
                    strXmlProtocolo = NfceUtilities.SelectDescendantNode(ConsultaXML, StringResources.GetCachedString(1276403618), String.Empty, False, False).OuterXml
                    protocolo = Trim(XHtml.LerTag(StringResources.GetCachedString(1276400595), strXmlProtocolo, True, String.Empty, False))

                    ' Status comes from one of two places. If the node named by the first cached
                    ' string exists, its tag is used. Otherwise it comes from another node
                    ' selected with a filter, but only when one of that node's tags equals a
                    ' cached value, so Status can be left untouched.
                    If NfceUtilities.SelectDescendantNode(ConsultaXML, StringResources.GetCachedString(1276433398), String.Empty, False, False) Is Nothing Then
                        ' If no node matches this name and filter, .OuterXml throws and the whole
                        ' query returns False through the outer Catch.
                        strXmlProtocolo = NfceUtilities.SelectDescendantNode(ConsultaXML, StringResources.GetCachedString(1276383900), StringResources.GetCachedString(1276391320), False, False).OuterXml
                        If Trim(XHtml.LerTag(StringResources.GetCachedString(1276402739), strXmlProtocolo, True, String.Empty, False)) = StringResources.GetCachedString(1276122564) Then
                            Status = Trim(XHtml.LerTag(StringResources.GetCachedString(1276400595), strXmlProtocolo, True, String.Empty, False))
                        End If
                    Else
                        strXmlProtocolo = NfceUtilities.SelectDescendantNode(ConsultaXML, StringResources.GetCachedString(1276433398), String.Empty, False, False).OuterXml
                        Status = Trim(XHtml.LerTag(StringResources.GetCachedString(1276400595), strXmlProtocolo, True, String.Empty, False))
                    End If

                    XmlReposta = FiscalTextWriter.ProtocolFlag.Cancelada
                ' 110, 301 and 302 are grouped as denied; like the authorized case, the protocol
                ' number is read from the whole reply text.
                Case 110, 301, 302
                    protocolo = Trim(XHtml.LerTag(StringResources.GetCachedString(1276400595), strXmlConsulta, True, String.Empty, False))
                    XmlReposta = FiscalTextWriter.ProtocolFlag.Denegada
                Case Else
                    ' The message embeds the numeric code and the reason between cached fragments.
                    ' For example, code 217 with reason text R yields fragment + "217" + fragment
                    ' + R + fragment.
                    Erro = StringResources.GetCachedString(1276427390) & CStr(objCode) & StringResources.GetCachedString(1276645201) & Motivo & StringResources.GetCachedString(1276641373)
                    Return False
            End Select

            ' Assembly of NFeResposta starts from the same descendant node read in the
            ' cancellation branch. It is needed for every accepted code, so its absence throws
            ' here even for codes 100 or 110.
            strXmlConsulta = NfceUtilities.SelectDescendantNode(ConsultaXML, StringResources.GetCachedString(1276403618), String.Empty, False, False).OuterXml
            strXmlRet = String.Empty
            ' Iterating an XmlNode walks its direct children only. Each child whose name equals
            ' the cached string is appended in document order, and deeper matches are ignored.
            For Each ConsultaElement In ConsultaXML
                If ConsultaElement.Name = StringResources.GetCachedString(1276383900) Then strXmlRet &= ConsultaElement.OuterXml
            Next
            XMLConsulta = Nothing
            strXmlConsulta &= strXmlRet

            ' ConsultaXML is reused to hold an optional descendant; when present its XML is
            ' appended last, and when absent nothing is added.
            ConsultaXML = NfceUtilities.SelectDescendantNode(ConsultaXML, StringResources.GetCachedString(1276433398), String.Empty, False, False)
            If ConsultaXML IsNot Nothing Then strXmlConsulta &= ConsultaXML.OuterXml
            ConsultaXML = Nothing

            ' With a package, its XML is prepended so the response reads package first, then
            ' protocol data. The first element with the cached tag name is preferred, and the
            ' whole document element is used when no such element exists.
            If Trim(PacoteSoap) <> String.Empty Then
                XMLConsulta = New XmlDocument
                ' Parsing the package again can throw even after a successful web-service reply,
                ' and the outer Catch then returns False with nothing written to NFeResposta.
                XMLConsulta.LoadXml(PacoteSoap)
                If XMLConsulta.GetElementsByTagName(StringResources.GetCachedString(1276989813)).Count > 0 Then
                    strXmlConsulta = XMLConsulta.GetElementsByTagName(StringResources.GetCachedString(1276989813)).Item(0).OuterXml & strXmlConsulta
                Else
                    strXmlConsulta = XMLConsulta.DocumentElement.OuterXml & strXmlConsulta
                End If
                XMLConsulta = Nothing
            End If

            ' The assembled fragments are wrapped between two cached strings to form the final XML
            ' returned to the caller.
            NFeResposta = StringResources.GetCachedString(1276433351) & strXmlConsulta & StringResources.GetCachedString(1276433255)

            Return True

        Catch ex As Exception
            ' Any exception in the query, including null nodes, bad XML and a UF value over 255,
            ' is reduced to its message, and protocolo, Status and NFeResposta may be partly
            ' written by then.
            Erro = NfceUtilities.GetErrorMessage(ex)
            Return False

        End Try

    End Function

    ''' <summary> Rotina utilizada para efetuar a chamada ao webservice de consulta da NF-e </summary>
    ''' <param name="ctx"> Contexto do certificado digital </param>
    ''' <param name="NFeCanonical"> Mensagem da consulta </param>
    ''' <param name="nfUF"> Código da UF </param>
    ''' <param name="EhHomologacao"> Define se trata-se de ambiente de homologação </param>
    ''' <returns> Retorna o nó de resposta do webservice ou <strong>Nothing</strong> em caso de falha </returns>
    Private Function ConsultarWebService(ByRef ctx As CertificateSelector, ByRef NFeCanonical As XmlNode, ByVal nfUF As Byte,
                                         ByVal EhHomologacao As Boolean, ByVal EhNFCe As Boolean, ByVal EhCodigoUFEspecial As Boolean,
                                         ByVal EhEventoCancelamento As Boolean, ByVal EhEventoNormal As Boolean, ByRef Erro As String) As XmlNode

        ' Initialized to Nothing below, so a branch whose service returns no usable node yields
        ' Nothing with Erro untouched.
        Dim xmlRetorno As XmlNode
        ' Typed as the base SOAP client so each branch can configure it through one helper. Each
        ' branch then DirectCasts it to the concrete generated type to call nfeConsultaNF.
        Dim ocm As System.Web.Services.Protocols.SoapHttpClientProtocol

        Try

            xmlRetorno = Nothing

            ' The special-code flag takes precedence over every other flag: no client is created
            ' and the cached message is returned in Erro.
            If EhCodigoUFEspecial Then

                Erro = StringResources.GetCachedString(1276433268)
                Return Nothing

            ElseIf EhEventoNormal Then

                If EhNFCe Then

                    If EhHomologacao Then
                        ocm = New QUAVOTRA.ws_nfce.svrs.hom.NFeConsultaProtocolo.NFeConsultaProtocolo4()
                        ' Every branch passes its new client and the certificate context to
                        ' ConfigureSoapClient before invoking nfeConsultaNF.
                        Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                        xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfce.svrs.hom.NFeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                    Else
                        ocm = New QUAVOTRA.ws_nfce.svrs.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                        Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                        xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfce.svrs.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                    End If

                ElseIf EhHomologacao Then
                    ocm = New QUAVOTRA.ws_nfe.svrs.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                    Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                    xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.svrs.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                Else
                    ocm = New QUAVOTRA.ws_nfe.svrs.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                    Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                    xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.svrs.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                End If

            ElseIf EhEventoCancelamento Then

                If EhHomologacao Then
                    ocm = New QUAVOTRA.ws_nfe.svcan.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                    Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                    xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.svcan.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                Else
                    ocm = New QUAVOTRA.ws_nfe.svcan.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                    Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                    xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.svcan.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                End If

            Else

                ' With neither event flag set, routing follows the state. The byte code is
                ' converted to its letter abbreviation, then trimmed and upper-cased so it
                ' compares against the cached abbreviations.
                Select Case UCase(Trim(NfceUtilities.FormatUfSigla(CInt(nfUF))))
                    Case StringResources.GetCachedString(1276965281)
                        If EhHomologacao Then
                            ocm = New QUAVOTRA.ws_nfe.am.hom.NfeConsultaProtocolo.NfeConsulta4Soap()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.am.hom.NfeConsultaProtocolo.NfeConsulta4Soap).nfeConsultaNF(NFeCanonical)
                        Else
                            ocm = New QUAVOTRA.ws_nfe.am.NfeConsultaProtocolo.NfeConsulta4Soap()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.am.NfeConsultaProtocolo.NfeConsulta4Soap).nfeConsultaNF(NFeCanonical)
                        End If

                    Case StringResources.GetCachedString(1276968469)
                        If EhHomologacao Then
                            ocm = New QUAVOTRA.ws_nfe.ba.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.ba.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        Else
                            ocm = New QUAVOTRA.ws_nfe.ba.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.ba.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        End If

                    Case StringResources.GetCachedString(1276417237)
                        If EhHomologacao Then
                            ocm = New QUAVOTRA.ws_nfe.ce.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.ce.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        Else
                            ocm = New QUAVOTRA.ws_nfe.ce.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.ce.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        End If

                    Case StringResources.GetCachedString(1276417067)
                        If EhHomologacao Then
                            ocm = New QUAVOTRA.ws_nfe.go.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.go.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        Else
                            ocm = New QUAVOTRA.ws_nfe.go.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.go.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        End If

                    ' This state's generated client takes a wrapper whose Any array carries the
                    ' request node and returns an array of nodes. Only element 0 is used, and a
                    ' Nothing or empty array leaves the result Nothing.
                    Case StringResources.GetCachedString(1276971586)
                        Dim sOutput() As XmlNode
                        ' Declared with the homologation namespace type, which is why the
                        ' production branch declares its own wrapper of the production type
                        ' instead of reusing this variable.
                        Dim dadosMsg As QUAVOTRA.ws_nfe.mg.hom.NfeConsultaProtocolo.nfeDadosMsg
                        If EhHomologacao Then
                            Dim Servico = New QUAVOTRA.ws_nfe.mg.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(Servico, ctx)
                            dadosMsg = New QUAVOTRA.ws_nfe.mg.hom.NfeConsultaProtocolo.nfeDadosMsg()
                            dadosMsg.Any = New XmlNode() {NFeCanonical}
                            sOutput = Servico.nfeConsultaNF(dadosMsg)
                            If sOutput IsNot Nothing AndAlso sOutput.Length > 0 Then xmlRetorno = sOutput(0)
                            sOutput = Nothing
                            dadosMsg = Nothing
                            Servico = Nothing
                        Else
                            Dim Servico = New QUAVOTRA.ws_nfe.mg.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(Servico, ctx)
                            Dim dadosMsgProd As New QUAVOTRA.ws_nfe.mg.NfeConsultaProtocolo.nfeDadosMsg()
                            dadosMsgProd.Any = New XmlNode() {NFeCanonical}
                            sOutput = Servico.nfeConsultaNF(dadosMsgProd)
                            If sOutput IsNot Nothing AndAlso sOutput.Length > 0 Then xmlRetorno = sOutput(0)
                            sOutput = Nothing
                            dadosMsgProd = Nothing
                            Servico = Nothing
                        End If

                    ' This state's client takes an nfeResultMsg wrapper and returns an
                    ' nfeResultMsg1 whose Any array holds the reply. The first node is taken, and
                    ' a missing header or empty array leaves Nothing.
                    Case StringResources.GetCachedString(1276971046)
                        Dim ResultMensagem As QUAVOTRA.ws_nfe.ms.hom.NfeConsultaProtocolo.nfeResultMsg
                        Dim RetornoCabecalho As QUAVOTRA.ws_nfe.ms.hom.NfeConsultaProtocolo.nfeResultMsg1
                        If EhHomologacao Then
                            Dim Mensagem = New QUAVOTRA.ws_nfe.ms.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(Mensagem, ctx)
                            ResultMensagem = New QUAVOTRA.ws_nfe.ms.hom.NfeConsultaProtocolo.nfeResultMsg()
                            ResultMensagem.Any = New XmlNode() {NFeCanonical}
                            RetornoCabecalho = Mensagem.nfeConsultaNF(ResultMensagem)
                            If RetornoCabecalho IsNot Nothing Then
                                Dim Resultado() As XmlNode = RetornoCabecalho.Any
                                If Resultado IsNot Nothing AndAlso Resultado.Length > 0 Then xmlRetorno = Resultado(0)
                                Resultado = Nothing
                            End If
                            RetornoCabecalho = Nothing
                            ResultMensagem = Nothing
                            Mensagem = Nothing
                        Else
                            ' Production types live in a different namespace from the homologation
                            ' ones, so the wrapper and result are declared again with the
                            ' production types.
                            Dim Mensagem = New QUAVOTRA.ws_nfe.ms.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(Mensagem, ctx)
                            Dim ResultMensagemProd As New QUAVOTRA.ws_nfe.ms.NfeConsultaProtocolo.nfeResultMsg()
                            ResultMensagemProd.Any = New XmlNode() {NFeCanonical}
                            Dim RetornoCabecalhoProd As QUAVOTRA.ws_nfe.ms.NfeConsultaProtocolo.nfeResultMsg1 = Mensagem.nfeConsultaNF(ResultMensagemProd)
                            If RetornoCabecalhoProd IsNot Nothing Then
                                Dim Resultado() As XmlNode = RetornoCabecalhoProd.Any
                                If Resultado IsNot Nothing AndAlso Resultado.Length > 0 Then xmlRetorno = Resultado(0)
                                Resultado = Nothing
                            End If
                            RetornoCabecalhoProd = Nothing
                            ResultMensagemProd = Nothing
                            Mensagem = Nothing
                        End If

                    ' This state uses the NfeConsulta4 client class name instead of
                    ' NFeConsultaProtocolo4, though it is called the same way.
                    Case StringResources.GetCachedString(1276971026)
                        If EhHomologacao Then
                            ocm = New QUAVOTRA.ws_nfe.mt.hom.NfeConsultaProtocolo.NfeConsulta4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.mt.hom.NfeConsultaProtocolo.NfeConsulta4).nfeConsultaNF(NFeCanonical)
                        Else
                            ocm = New QUAVOTRA.ws_nfe.mt.NfeConsultaProtocolo.NfeConsulta4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.mt.NfeConsultaProtocolo.NfeConsulta4).nfeConsultaNF(NFeCanonical)
                        End If

                    Case StringResources.GetCachedString(1276974264)
                        If EhHomologacao Then
                            ocm = New QUAVOTRA.ws_nfe.pe.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.pe.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        Else
                            ocm = New QUAVOTRA.ws_nfe.pe.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.pe.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        End If

                    Case StringResources.GetCachedString(1276974383)
                        If EhHomologacao Then
                            ocm = New QUAVOTRA.ws_nfe.pr.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.pr.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        Else
                            ocm = New QUAVOTRA.ws_nfe.pr.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.pr.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        End If

                    ' This state is the only per-state branch that distinguishes NFC-e from NF-e,
                    ' with separate clients for each in both environments.
                    Case StringResources.GetCachedString(1276964519)
                        If EhNFCe Then
                            If EhHomologacao Then
                                ocm = New QUAVOTRA.ws_nfce.rs.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                                Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                                xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfce.rs.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                            Else
                                ocm = New QUAVOTRA.ws_nfce.rs.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                                Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                                xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfce.rs.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                            End If
                        ElseIf EhHomologacao Then
                            ocm = New QUAVOTRA.ws_nfe.rs.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.rs.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        Else
                            ocm = New QUAVOTRA.ws_nfe.rs.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.rs.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        End If

                    Case StringResources.GetCachedString(1276375821)
                        If EhHomologacao Then
                            ocm = New QUAVOTRA.ws_nfe.sp.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.sp.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        Else
                            ocm = New QUAVOTRA.ws_nfe.sp.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.sp.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        End If

                    ' Fourteen cached abbreviations share the svrs clients, split by EhNFCe and
                    ' environment exactly as in the EhEventoNormal branch.
                    Case StringResources.GetCachedString(1276417228), StringResources.GetCachedString(1276964984), StringResources.GetCachedString(1277028822),
                         StringResources.GetCachedString(1276417058), StringResources.GetCachedString(1276970516), StringResources.GetCachedString(1276417072),
                         StringResources.GetCachedString(1276417081), StringResources.GetCachedString(1276375834), StringResources.GetCachedString(1276417030),
                         StringResources.GetCachedString(1276973821), StringResources.GetCachedString(1276417039), StringResources.GetCachedString(1276974050),
                         StringResources.GetCachedString(1276973883), StringResources.GetCachedString(1276976973)
                        If EhNFCe Then
                            If EhHomologacao Then
                                ocm = New QUAVOTRA.ws_nfce.svrs.hom.NFeConsultaProtocolo.NFeConsultaProtocolo4()
                                Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                                xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfce.svrs.hom.NFeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                            Else
                                ocm = New QUAVOTRA.ws_nfce.svrs.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                                Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                                xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfce.svrs.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                            End If
                        ElseIf EhHomologacao Then
                            ocm = New QUAVOTRA.ws_nfe.svrs.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.svrs.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        Else
                            ocm = New QUAVOTRA.ws_nfe.svrs.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.svrs.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        End If

                    ' Two abbreviations are served by the svan clients, which have no NFC-e
                    ' variant here, so EhNFCe is ignored for them.
                    Case StringResources.GetCachedString(1276971719), StringResources.GetCachedString(1276974928)
                        If EhHomologacao Then
                            ocm = New QUAVOTRA.ws_nfe.svan.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.svan.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        Else
                            ocm = New QUAVOTRA.ws_nfe.svan.NfeConsultaProtocolo.NFeConsultaProtocolo4()
                            Call NfceUtilities.ConfigureSoapClient(ocm, ctx)
                            xmlRetorno = DirectCast(ocm, QUAVOTRA.ws_nfe.svan.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(NFeCanonical)
                        End If

                    ' An abbreviation matching no case ends with an error that embeds the numeric
                    ' code, for example 99 placed between two cached fragments.
                    Case Else
                        Erro = StringResources.GetCachedString(1276427336) & CStr(nfUF) & StringResources.GetCachedString(1276429487)
                        Return Nothing

                End Select

            End If

            ' May be Nothing without an Erro message when a wrapped service returned an empty or
            ' missing result.
            Return xmlRetorno

        Catch ex As Exception
            ' Network, SOAP or configuration failures are caught here and become Nothing plus the
            ' message, so QueryWebService only sees a Nothing return.
            Erro = NfceUtilities.GetErrorMessage(ex)
            Return Nothing

        End Try

    End Function

End Class
