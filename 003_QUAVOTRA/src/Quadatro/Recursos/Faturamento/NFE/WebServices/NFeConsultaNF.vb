' Queries the tax authority web service for the current status of an electronic invoice identified
' by its access key, then builds a distribution XML from the reply. Three ConsultarNF overloads
' funnel into the one that takes the emission XML. The first signs an invoice from its in-memory
' data to get that XML, and the second validates a bare key and passes an empty XML. The full
' overload checks that the keys agree, selects the certificate and builds the query message. It
' then hands the message to ConsultaNotaCollection, which picks a SOAP client by contingency flag,
' state and environment. The reply's status code fills the protocol outputs and situation, and the
' reply pieces are joined behind the emission XML inside an nfeProc root.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml
Imports System.Text
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Web.Services.Protocols
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.EstruturaNFe
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.FuncoesNFe
Imports NORRARA.Formatacao
Imports NORRARA.Gerais
Imports NORRARA.Validacoes
Imports NORRARA.XHtml


Namespace Quadatro.Recursos.Faturamento.NFE.WebServices
    ''' <summary>
    ''' Holds no fields; every call works only on its parameters and locals, creating its own
    ''' certificate object, XML documents and SOAP client.
    ''' </summary>
    <System.Security.SecuritySafeCritical>
    Public NotInheritable Class NFeConsultaNF

#Region "Métodos Públicos"

#Region "Consulta da Situação de uma NF-e"

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Efetua consulta via WebServices a sefaz para verificar a situação de uma nota especificada.
    ''' </summary>
    ''' <param name="sChaveNFe">Chave da NFe que será Consultada a Situação. Se estiver vazio traz a do layout da classe em memória.</param>
    ''' <param name="vDadosNF">Metadados da Nota Fiscal</param>
    ''' <param name="vDadosEmissor">Metadados do Emissor da Nota Fiscal</param>
    ''' <param name="sIDSubjectCertificado">Identificador do Certificado Digital.</param>
    ''' <param name="sErrosRetorno">Erros que podem ser retornados pelo método</param>
    ''' <param name="sXMLDistribuicaoOk">protNFe pronto para ser usado na companhia com nfe para consulta na SEFAZ.</param>
    ''' <param name="sProtocoloAutorizacaoNFe">Número de Protocolo de Autorização.</param>
    ''' <param name="sProtocoloCancelamentoNFe">Número de Protocolo de Cancelamento.</param>
    ''' <param name="vSituacaoNFe">Situação da NF: Autorizada, Cancelada, Denegada ou Ausente (Não eletronica)</param>
    ''' <param name="bContingenciaSVCAN">Informa se a contingência ativa é SVC-AN.</param>
    ''' <param name="bContingenciaSVCRS">Informa se a contingência ativa é SVC-RS.</param>
    '''-----------------------------------------------------------------------------
    Public Function ConsultarNF(ByVal cUF As String, ByRef sChaveNFe As String, ByVal vDadosNF As NFeNotaFiscal, ByRef vDadosEmissor As NFeUtil.ConfigEmissorNFe, ByVal bAmbienteHomologacao As Boolean, Optional ByRef sIDSubjectCertificado As String = "", Optional ByRef sErrosRetorno As String = "", Optional ByRef sXMLDistribuicaoOk As String = "", Optional ByRef sProtocoloAutorizacaoNFe As String = "", Optional ByRef sProtocoloCancelamentoNFe As String = "", Optional ByRef vSituacaoNFe As NFeSituacaoNF = NFeSituacaoNF.NFeSituacaoNenhuma, Optional ByVal bContingenciaSVCAN As Boolean = False, Optional ByVal bContingenciaSVCRS As Boolean = False) As Boolean

        ' Fails when both the argument key and the invoice header key are blank after trimming; a
        ' blank key on only one side is accepted so the other source can supply it.
        If Trim(sChaveNFe) = String.Empty And Trim(NaoNulo(vDadosNF.Cabecalho.Info.ChaveNFe, String.Empty, False)) = String.Empty Then
            sErrosRetorno = Resources.NFE_Erro_Consulta_Sem_Chave
            ConsultarNF = False
            Exit Function
        ElseIf Trim(sChaveNFe) <> String.Empty And Trim(NaoNulo(vDadosNF.Cabecalho.Info.ChaveNFe, String.Empty, False)) <> String.Empty And Trim(sChaveNFe) <> Trim(NaoNulo(vDadosNF.Cabecalho.Info.ChaveNFe, String.Empty, False)) Then
            ' Reached only when both keys are present and differ after trimming.
            sErrosRetorno = Resources.NFE_Erro_Consulta_Autenticacao_Dupla
            ConsultarNF = False
            Exit Function
        End If

        Dim sXMLEmissaoNFe As String
        Dim oRemessaNF As New NFeRemessaNF
        ' sChaveNFe and sErrosRetorno go ByRef into the signing call, so whatever it writes to
        ' them is what the caller and the next overload see.
        sXMLEmissaoNFe = Trim(oRemessaNF.PreparaXMLAssinadoNFe(cUF, vDadosNF, vDadosEmissor, bAmbienteHomologacao, sIDSubjectCertificado, sErrosRetorno, sChaveNFe))
        ' An empty signed XML ends the call with False; sErrosRetorno is left as the signing call
        ' left it.
        If sXMLEmissaoNFe = String.Empty Then
            ConsultarNF = False
            Exit Function
        End If

        ' Delegates to the overload taking the emission XML, so the signed document is checked
        ' against sChaveNFe and later placed at the front of the distribution XML.
        ConsultarNF = ConsultarNF(cUF, sChaveNFe, sXMLEmissaoNFe, bAmbienteHomologacao, sIDSubjectCertificado, sErrosRetorno, sXMLDistribuicaoOk, sProtocoloAutorizacaoNFe, sProtocoloCancelamentoNFe, vSituacaoNFe, bContingenciaSVCAN, bContingenciaSVCRS)

    End Function

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Efetua consulta via WebServices a sefaz para verificar a situação de uma nota especificada.
    ''' </summary>
    ''' <param name="cUF">Unidade da federação conforme código IBGE.</param>
    ''' <param name="sChaveNFe">Chave da NFe que será Consultada a Situação. Se estiver vazio traz a do layout da classe em memória.</param>
    '''-----------------------------------------------------------------------------
    Public Function ConsultarNF(ByVal cUF As String, ByVal sChaveNFe As String, ByVal bAmbienteHomologacao As Boolean, Optional ByRef sIDSubjectCertificado As String = "", Optional ByRef sErrosRetorno As String = "", Optional ByRef sXMLDistribuicaoOk As String = "", Optional ByRef sProtocoloAutorizacaoNFe As String = "", Optional ByRef sProtocoloCancelamentoNFe As String = "", Optional ByRef vSituacaoNFe As NFeSituacaoNF = NFeSituacaoNF.NFeSituacaoNenhuma, Optional ByVal bContingenciaSVCAN As Boolean = False, Optional ByVal bContingenciaSVCRS As Boolean = False) As Boolean

        ' No emission XML exists on this path, so the resulting distribution XML will contain only
        ' the parts taken from the web service reply.
        Dim clsChavesNFe As New QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.ChavesNFe

        If Trim(sChaveNFe) = String.Empty Then
            sErrosRetorno = Resources.NFE_Erro_Consulta_Sem_Chave
            ConsultarNF = False
            Exit Function
        ElseIf Not clsChavesNFe.VerificaChaveNFe(sChaveNFe) Then
            ' The key layout is validated before any certificate lookup or network call is made.
            sErrosRetorno = Resources.NFE_Erro_Layout_ChaveNFe
            ConsultarNF = False
            Exit Function
        End If

        ' String.Empty as the emission XML skips the key cross-check below and leaves nfeProc
        ' without the invoice document itself.
        ConsultarNF = ConsultarNF(cUF, sChaveNFe, String.Empty, bAmbienteHomologacao, sIDSubjectCertificado, sErrosRetorno, sXMLDistribuicaoOk, sProtocoloAutorizacaoNFe, sProtocoloCancelamentoNFe, vSituacaoNFe, bContingenciaSVCAN, bContingenciaSVCRS)

    End Function

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Efetua consulta via WebServices a sefaz para verificar a situação de uma nota especificada.
    ''' </summary>
    ''' <param name="cUF">Unidade da federação conforme código IBGE.</param>
    ''' <param name="sChaveNFe">Chave da NFe que será Consultada a Situação. Se estiver vazio traz a do layout da classe em memória.</param>
    '''-----------------------------------------------------------------------------
    Public Function ConsultarNF(ByVal cUF As String, ByVal sChaveNFe As String, ByVal sXMLEmissaoNFe As String, ByVal bAmbienteHomologacao As Boolean, Optional ByRef sIDSubjectCertificado As String = "", Optional ByRef sErrosRetorno As String = "", Optional ByRef sXMLDistribuicaoOk As String = "", Optional ByRef sProtocoloAutorizacaoNFe As String = "", Optional ByRef sProtocoloCancelamentoNFe As String = "", Optional ByRef vSituacaoNFe As NFeSituacaoNF = NFeSituacaoNF.NFeSituacaoNenhuma, Optional ByVal bContingenciaSVCAN As Boolean = False, Optional ByVal bContingenciaSVCRS As Boolean = False) As Boolean

        ' xmlRaiz is reused: it first holds the root of the parsed emission XML during the key
        ' fallback and later the root of the query document sent to the service.
        Dim xmlNo As XmlNode
        Dim xmlRaiz As XmlNode
        Dim xmlDoc As XmlDocument
        Dim objCertificado As CertificadoDigital
        Dim bNTVersaoCinquenta As Boolean
        ' Holds the numeric cStat of the reply; Val of text without a leading number gives 0,
        ' which no Case matches, so such replies fall into Case Else.
        Dim sProtocoloRetorno As Integer
        Dim sXMLRetorno As String
        Dim sExtensaoRetorno As String
        Dim sMotivoRetorno As String

        ' Everything up to the final assembly runs inside one Try, so any exception, including
        ' malformed emission XML in a later LoadXml, ends with False and a translated message.
        Try

            ' Repeated here because this overload is public and can be called directly without
            ' going through the other two.
            If Trim(sChaveNFe) = String.Empty Then
                sErrosRetorno = Resources.NFE_Erro_Consulta_Sem_Chave
                ConsultarNF = False
                Exit Function
            Else
                'Valida a Chave de Acesso antes de consultar
                If Trim(sXMLEmissaoNFe) <> String.Empty Then
                    'Confere se a chave da NFe corresponde à chave do XML de emissão
                    Dim sChaveXML As String
                    Dim xmlDoc2 As XmlDocument
                    Dim xmlNode2 As XmlNode
                    Dim xmlAttr2 As XmlAttribute

                    'Obtém a chave de acesso do XML enviado
                    sChaveXML = So_Numeros(LerTag("//nProt", sXMLEmissaoNFe, True), False)
                    ' Parsing failures in this fallback are swallowed, so unparsable XML just
                    ' leaves sChaveXML as it was and the next fallback is tried.
                    Try
                        If sChaveXML = String.Empty Then
                            'Tenta pegar da 'infNF' para notas da Bahia.
                            xmlDoc2 = New XmlDocument
                            ' The emission XML is only parsed here when the first lookup produced
                            ' no digits.
                            xmlDoc2.LoadXml(sXMLEmissaoNFe)
                            xmlRaiz = xmlDoc2.DocumentElement

                            xmlNode2 = RetornaNodeXML(xmlRaiz, "infNF")
                            If Not xmlNode2 Is Nothing Then
                                ' The key is taken from the chave attribute of infNF; a missing
                                ' attribute or a Nothing value leaves sChaveXML unchanged.
                                xmlAttr2 = CType(xmlNode2.Attributes.GetNamedItem("chave"), XmlAttribute)
                                If Not xmlAttr2 Is Nothing AndAlso Not xmlAttr2.Value Is Nothing Then
                                    sChaveXML = So_Numeros(xmlAttr2.Value, False)
                                End If
                                xmlAttr2 = Nothing
                            End If
                            xmlNode2 = Nothing
                        End If
                    Catch
                    End Try
                    ' Any value shorter than 44 digits, including empty, triggers this fallback,
                    ' which overwrites it; e.g. a 20-digit partial value is replaced by the digits
                    ' found under cfeInfCanc, possibly empty.
                    If Len(sChaveXML) < 44 Then
                        'Tenta pegar da 'cfeInfCanc' para SAT_CF-e
                        sChaveXML = So_Numeros(LerTag("cfeInfCanc", sXMLEmissaoNFe, True), False)
                    End If

                    'caso o XML enviado via sXMLEmissaoNFe tenha uma chave de NFe e esta esteja diferente da chave passando em sChaveNFe, é emitido alerta. se o XML for passado, o mesmo tem prioridade. 
                    If Trim(sChaveNFe) <> String.Empty And sChaveXML <> String.Empty And Trim(sChaveNFe) <> sChaveXML Then
                        ' Only a non-empty extracted key that differs from sChaveNFe stops the
                        ' query; when no key can be extracted, the call proceeds with sChaveNFe
                        ' alone.
                        sErrosRetorno = Resources.NFE_Erro_Consulta_Autenticacao_Dupla
                        ConsultarNF = False
                        Exit Function
                    End If
                End If
            End If

            ' On success the ByRef subject is overwritten with the full Subject of the chosen
            ' certificate, so the caller learns which certificate was actually used.
            objCertificado = CertificadoDigital.SelecionarCertificado(sIDSubjectCertificado)
            If objCertificado Is Nothing Then
                sErrosRetorno = Resources.GetString("NFE_Erro_Certificado_Nao_Encontrado_CN")
                ConsultarNF = False
                Exit Function
            Else
                sIDSubjectCertificado = objCertificado.oCertificado.Subject
            End If

            ' Ensures CByte(Val(cUF)) further down receives a numeric code; a numeric code above
            ' 255 makes CByte throw, which the outer Catch turns into an error message.
            If Not IsNumeric(cUF) Then
                'Passou a UF no local do código do IBGE
                cUF = CStr(RetornaCodigoIBGEUF(cUF))
            End If

            ' Insere Cabeçalho
            xmlDoc = New XmlDocument

            'Cria o XML de consulta da situação de uma NFe conforme padrão
            'pode ser manual ou via leiauteNFe
            Dim sXMLConsultaNF As String
            sXMLConsultaNF = String.Empty
            ' tpAmb is 2 for homologation and 1 for production; e.g. bAmbienteHomologacao True
            ' produces <tpAmb>2</tpAmb> followed by the key in chNFe.
            sXMLConsultaNF = "<consReciNFe xmlns=""http://www.portalfiscal.inf.br/nfe"" versao=""4.00"">" & _
                             "<tpAmb>" & CStr(If(bAmbienteHomologacao, 2, 1)) & "</tpAmb>" & _
                             "<chNFe>" & sChaveNFe & "</chNFe>" & _
                             "</consReciNFe>"

            ' The parsed document supplies the root element passed to the web service; malformed
            ' content would throw into the outer Catch.
            xmlDoc.LoadXml(sXMLConsultaNF)

            ' A versao value of 900 or more in the emission XML sets the flag that makes
            ' ConsultaNotaCollection refuse the query; Val of non-numeric or empty text gives 0,
            ' leaving the flag False.
            bNTVersaoCinquenta = Val(LerTag("//versao", sXMLEmissaoNFe, True)) >= 900

            ' Used only to classify the key as NFC-e, which steers endpoint choice in the SVC-RS,
            ' RS and SVRS branches.
            Dim oChavesNFe As New QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.ChavesNFe

            xmlRaiz = xmlDoc.DocumentElement

            xmlNo = ConsultaNotaCollection(objCertificado, xmlRaiz, CByte(Val(cUF)), bAmbienteHomologacao, oChavesNFe.ChaveEhDeNFCe(sChaveNFe), bNTVersaoCinquenta, bContingenciaSVCAN, bContingenciaSVCRS, sErrosRetorno)

            oChavesNFe = Nothing
            objCertificado = Nothing

            ' ConsultaNotaCollection writes a reason into sErrosRetorno for its own refusals and
            ' exceptions; a service that just returns no node adds no new message.
            If xmlNo Is Nothing Then
                ConsultarNF = False
                Exit Function
            Else
                ' OuterXml lets LerTag search the reply as text for cStat, xMotivo and nProt.
                sXMLRetorno = xmlNo.OuterXml
            End If

            'Avalia retorno
            sProtocoloRetorno = CInt(Val(LerTag("//cStat", sXMLRetorno, True)))
            ' xMotivo is only used to build the rejection message in Case Else.
            sMotivoRetorno = LerTag("//xMotivo", sXMLRetorno, True)

            ' The status code decides which outputs are filled and the situation; e.g. cStat 150
            ' takes the authorized branch exactly like 100, while any unlisted code returns False.
            Select Case sProtocoloRetorno
                Case 100, 150
                    ' 100 - NotaFiscal Autorizada (150 - fora de prazo)
                    sProtocoloAutorizacaoNFe = Trim(LerTag("//nProt", sXMLRetorno, True))
                    vSituacaoNFe = NFeSituacaoNF.NFeSituacaoAutorizada
                Case 101, 151
                    '101 - Nota Cancelada (151 - fora de prazo)
                    sExtensaoRetorno = If(RetornaNodeXML(xmlNo, "retCancNFe")?.OuterXml, String.Empty)
                    sProtocoloAutorizacaoNFe = Trim(LerTag("//nProt", sExtensaoRetorno, True))
                    ' Without protNFe, the cancellation protocol is read from procCancNFe/infCanc
                    ' and accepted only if that block's own cStat is 101; with protNFe, its nProt
                    ' is taken as the cancellation protocol.
                    If RetornaNodeXML(xmlNo, "protNFe") Is Nothing Then
                        sExtensaoRetorno = If(RetornaNodeXML(xmlNo, "procCancNFe", "infCanc")?.OuterXml, String.Empty)
                        If Trim(LerTag("//cStat", sExtensaoRetorno, True)) = "101" Then
                            'Pegando no nó principal é por que teve o lugar trocado... 
                            sProtocoloCancelamentoNFe = Trim(LerTag("//nProt", sExtensaoRetorno, True))
                        End If
                    Else
                        sExtensaoRetorno = RetornaNodeXML(xmlNo, "protNFe").OuterXml
                        sProtocoloCancelamentoNFe = Trim(LerTag("//nProt", sExtensaoRetorno, True))
                    End If
                    vSituacaoNFe = NFeSituacaoNF.NFeSituacaoCancelada
                ' Denial codes fill only the authorization protocol; the cancellation protocol
                ' output is left untouched.
                Case 110, 301, 302 ' 302 Denegada por irregularidade fiscal do EMITENTE / destinatário,
                    sProtocoloAutorizacaoNFe = Trim(LerTag("//nProt", sXMLRetorno, True))
                    vSituacaoNFe = NFeSituacaoNF.NFeSituacaoDenegada
                Case Else
                    ' The message is prefix, numeric code, " - ", xMotivo, suffix; e.g. code 217
                    ' gives prefix & "217 - " & motive & suffix, and no distribution XML is
                    ' produced.
                    sErrosRetorno = Resources.GetString("NFE_Erro_Rejeicao_Situacao") & CStr(sProtocoloRetorno) & " - " & sMotivoRetorno & Resources.GetString("NFE_Erro_Rejeicao_Complemento")
                    ConsultarNF = False
                    Exit Function
            End Select

            'Ordem Padrão dos itens: 
            'Dados (DadosNFe)
            '   Processamento (ProcessamentoRec? - sem)
            '   Processamento (ProcessamentoRetCancNFe? - /procNFe/retCancNFe)
            '   Processamento (ProcessamentoRetNFe? - /procNFe/protNFe)
            'Processamento (ProcessamentoCancNFe? - /procNFe/procCancNFe)

            sExtensaoRetorno = String.Empty
            ' Assembly order is retCancNFe, then every procCancNFe child, then protNFe, with the
            ' emission XML prepended last; each RetornaNodeXML lookup contributes at most one
            ' node.
            If Not RetornaNodeXML(xmlNo, "retCancNFe") Is Nothing Then sExtensaoRetorno &= RetornaNodeXML(xmlNo, "retCancNFe").OuterXml
            Dim sProcCancNFe As String = String.Empty
            ' Enumerating the node walks its direct children, so several procCancNFe siblings are
            ' concatenated in document order.
            For Each xmlUnicoNo As XmlNode In xmlNo
                If xmlUnicoNo.Name = "procCancNFe" Then
                    sProcCancNFe &= xmlUnicoNo.OuterXml
                End If
            Next

            xmlDoc = Nothing

            ' procCancNFe text goes after retCancNFe and before protNFe.
            sExtensaoRetorno &= sProcCancNFe

            ' xmlNo now points at the protNFe child, so the full reply node is no longer reachable
            ' after this step.
            xmlNo = RetornaNodeXML(xmlNo, "protNFe")
            If Not xmlNo Is Nothing Then
                sExtensaoRetorno &= xmlNo.OuterXml
            End If
            xmlNo = Nothing


            'procNFe do XML enviado
            If Trim(sXMLEmissaoNFe) <> String.Empty Then
                ' The emission XML is parsed again here; either way its content goes before the
                ' reply parts, keeping the invoice or event first inside nfeProc.
                xmlDoc = New XmlDocument
                xmlDoc.LoadXml(sXMLEmissaoNFe)
                If xmlDoc.GetElementsByTagName("procEventoNFe").Count > 0 Then
                    ' XML de Cancelamento.
                    sExtensaoRetorno = xmlDoc.GetElementsByTagName("procEventoNFe").Item(0).OuterXml & sExtensaoRetorno
                Else
                    ' XML de Autorização.
                    sExtensaoRetorno = xmlDoc.DocumentElement.OuterXml & sExtensaoRetorno
                End If
                xmlDoc = Nothing
            End If

            ' Insere Processamento
            sXMLDistribuicaoOk = "<nfeProc versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/nfe"">" & _
                                 sExtensaoRetorno & "</nfeProc>"

            ' Outputs set in the Select Case stay set even if the assembly after it throws and the
            ' method returns False.
            ConsultarNF = True
        Catch ex As Exception
            ' Partial outputs already written, such as protocol numbers, are not cleared when an
            ' exception is caught.
            sErrosRetorno = TraduzErrosRetornoWebServices(ex)
            ConsultarNF = False
        End Try

    End Function

#End Region

#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Sends the query node to the endpoint chosen by contingency mode, state and environment, and
    ''' returns the reply node or Nothing. The version flag refuses first, then SVC-RS and SVC-AN
    ''' are checked, and only without contingency is the state from vUF used. Each branch creates
    ''' the generated client, lets InicializarWebServiceNFe attach the certificate, and calls
    ''' nfeConsultaNF.
    ''' </summary>
    Private Function ConsultaNotaCollection(ByRef objCertificado As CertificadoDigital, ByRef xmlNota As XmlNode, ByVal vUF As Byte, ByVal bAmbienteHomologacao As Boolean, ByVal bNFCe As Boolean, ByVal bNTVersaoCinquenta As Boolean, ByVal bContingenciaSVCAN As Boolean, ByVal bContingenciaSVCRS As Boolean, ByRef sErros As String) As XmlNode
        ' Typed as the common base class so InicializarWebServiceNFe can configure any generated
        ' client; each branch casts it back to its concrete type to call nfeConsultaNF.
        Dim vWebService As SoapHttpClientProtocol = Nothing
        Dim oRetorno As XmlNode
        Dim sUF As String

        Try
            oRetorno = Nothing
            ' Stops before any client is created when the caller flagged the schema version as
            ' unsupported.
            If bNTVersaoCinquenta Then
                sErros = "Consulta não disponível para a versão de schema informada."
                Return Nothing
            End If

            ' SVC-RS is tested before SVC-AN, so when both flags are True the SVC-RS endpoints are
            ' used.
            If bContingenciaSVCRS Then
                'SVC-RS
                If bNFCe Then
                    If bAmbienteHomologacao Then
                        '  12/05/2015 - Homologação - SVC-RS volta a emitir para o próprio estado enquanto durar a  
                        '               contingência presente no sistema da SEFAZ, atingidos pelo Problema Técnico NFC-e
                        '             - Produção - Não há necessidade de homologação
                        vWebService = New QUAVOTRA.ws_nfce.svrs.hom.NFeConsultaProtocolo.NFeConsultaProtocolo4
                        InicializarWebServiceNFe(vWebService, objCertificado)
                        oRetorno = CType(vWebService, QUAVOTRA.ws_nfce.svrs.hom.NFeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                    Else
                        vWebService = New QUAVOTRA.ws_nfce.svrs.NfeConsultaProtocolo.NFeConsultaProtocolo4
                        InicializarWebServiceNFe(vWebService, objCertificado)
                        oRetorno = CType(vWebService, QUAVOTRA.ws_nfce.svrs.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                    End If
                ElseIf bAmbienteHomologacao Then
                    ' Non-NFC-e SVC-RS queries use the same SVRS NF-e client types as the states
                    ' routed to SVRS further down.
                    vWebService = New QUAVOTRA.ws_nfe.svrs.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4
                    InicializarWebServiceNFe(vWebService, objCertificado)
                    oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.svrs.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                Else
                    vWebService = New QUAVOTRA.ws_nfe.svrs.NfeConsultaProtocolo.NFeConsultaProtocolo4
                    InicializarWebServiceNFe(vWebService, objCertificado)
                    oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.svrs.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                End If
            ElseIf bContingenciaSVCAN Then
                'SVC-AN
                If bAmbienteHomologacao Then
                    ' SVC-AN has one client per environment and ignores bNFCe.
                    vWebService = New QUAVOTRA.ws_nfe.svcan.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4
                    InicializarWebServiceNFe(vWebService, objCertificado)
                    oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.svcan.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                Else
                    vWebService = New QUAVOTRA.ws_nfe.svcan.NfeConsultaProtocolo.NFeConsultaProtocolo4
                    InicializarWebServiceNFe(vWebService, objCertificado)
                    oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.svcan.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                End If
            Else
                'SEFAZ DESTINO
                sUF = UCase(Trim(RetornaUFPeloCodigoIBGE(vUF)))
                ' vUF is converted back to an uppercase abbreviation; any abbreviation not listed,
                ' including an empty result for an unknown code, reaches Case Else.
                Select Case sUF
                    ' AM and MT use differently named client types but the same call that takes
                    ' the query node and returns the reply node.
                    Case "AM"
                        If bAmbienteHomologacao Then
                            vWebService = New QUAVOTRA.ws_nfe.am.hom.NfeConsultaProtocolo.NfeConsulta4Soap
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.am.hom.NfeConsultaProtocolo.NfeConsulta4Soap).nfeConsultaNF(xmlNota)
                        Else
                            vWebService = New QUAVOTRA.ws_nfe.am.NfeConsultaProtocolo.NfeConsulta4Soap
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.am.NfeConsultaProtocolo.NfeConsulta4Soap).nfeConsultaNF(xmlNota)
                        End If
                    Case "BA"
                        If bAmbienteHomologacao Then
                            vWebService = New QUAVOTRA.ws_nfe.ba.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.ba.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        Else
                            vWebService = New QUAVOTRA.ws_nfe.ba.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.ba.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        End If
                    Case "CE"
                        If bAmbienteHomologacao Then
                            vWebService = New QUAVOTRA.ws_nfe.ce.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.ce.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        Else
                            vWebService = New QUAVOTRA.ws_nfe.ce.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.ce.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        End If
                    Case "GO"
                        If bAmbienteHomologacao Then
                            vWebService = New QUAVOTRA.ws_nfe.go.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.go.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        Else
                            vWebService = New QUAVOTRA.ws_nfe.go.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.go.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        End If
                    ' MG wraps the query node in an nfeDadosMsg whose Any array carries it and
                    ' gets an array back; only its first node is kept, and a null or empty array
                    ' leaves oRetorno Nothing with no error text.
                    Case "MG"
                        If bAmbienteHomologacao Then
                            Dim ws As New QUAVOTRA.ws_nfe.mg.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            vWebService = ws
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            ' Casting back after initialization keeps ws pointing at the
                            ' configured client, the same object vWebService references.
                            ws = CType(vWebService, QUAVOTRA.ws_nfe.mg.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4)
                            Dim dados As New QUAVOTRA.ws_nfe.mg.hom.NfeConsultaProtocolo.nfeDadosMsg
                            dados.Any = New XmlNode() {xmlNota}
                            Dim xml As XmlNode() = CType(ws.nfeConsultaNF(dados), XmlNode())
                            If xml IsNot Nothing AndAlso xml.Length > 0 Then
                                oRetorno = xml(0)
                            End If
                            xml = Nothing
                            dados = Nothing
                            ws = Nothing
                        Else
                            Dim ws As New QUAVOTRA.ws_nfe.mg.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            vWebService = ws
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            ws = CType(vWebService, QUAVOTRA.ws_nfe.mg.NfeConsultaProtocolo.NFeConsultaProtocolo4)
                            Dim dados As New QUAVOTRA.ws_nfe.mg.NfeConsultaProtocolo.nfeDadosMsg
                            dados.Any = New XmlNode() {xmlNota}
                            Dim xml As XmlNode() = CType(ws.nfeConsultaNF(dados), XmlNode())
                            If xml IsNot Nothing AndAlso xml.Length > 0 Then
                                oRetorno = xml(0)
                            End If
                            xml = Nothing
                            dados = Nothing
                            ws = Nothing
                        End If
                    ' MS wraps the request in nfeResultMsg and receives nfeResultMsg1; the reply
                    ' is the first entry of its Any array, and a missing reply or empty array
                    ' leaves oRetorno Nothing without an error.
                    Case "MS"
                        If bAmbienteHomologacao Then
                            Dim ws As New QUAVOTRA.ws_nfe.ms.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            vWebService = ws
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            ws = CType(vWebService, QUAVOTRA.ws_nfe.ms.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4)
                            Dim dados As New QUAVOTRA.ws_nfe.ms.hom.NfeConsultaProtocolo.nfeResultMsg
                            dados.Any = New XmlNode() {xmlNota}
                            Dim xml As QUAVOTRA.ws_nfe.ms.hom.NfeConsultaProtocolo.nfeResultMsg1 = ws.nfeConsultaNF(dados)
                            If xml IsNot Nothing Then
                                Dim xmlList As XmlNode() = xml.Any
                                If xmlList IsNot Nothing AndAlso xmlList.Length > 0 Then
                                    oRetorno = xmlList(0)
                                End If
                                xmlList = Nothing
                            End If
                            xml = Nothing
                            dados = Nothing
                            ws = Nothing
                        Else
                            Dim ws As New QUAVOTRA.ws_nfe.ms.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            vWebService = ws
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            ws = CType(vWebService, QUAVOTRA.ws_nfe.ms.NfeConsultaProtocolo.NFeConsultaProtocolo4)
                            Dim dados As New QUAVOTRA.ws_nfe.ms.NfeConsultaProtocolo.nfeResultMsg
                            dados.Any = New XmlNode() {xmlNota}
                            Dim xml As QUAVOTRA.ws_nfe.ms.NfeConsultaProtocolo.nfeResultMsg1 = ws.nfeConsultaNF(dados)
                            If xml IsNot Nothing Then
                                Dim xmlList As XmlNode() = xml.Any
                                If xmlList IsNot Nothing AndAlso xmlList.Length > 0 Then
                                    oRetorno = xmlList(0)
                                End If
                                xmlList = Nothing
                            End If
                            xml = Nothing
                            dados = Nothing
                            ws = Nothing
                        End If
                    Case "MT"
                        If bAmbienteHomologacao Then
                            vWebService = New QUAVOTRA.ws_nfe.mt.hom.NfeConsultaProtocolo.NfeConsulta4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.mt.hom.NfeConsultaProtocolo.NfeConsulta4).nfeConsultaNF(xmlNota)
                        Else
                            vWebService = New QUAVOTRA.ws_nfe.mt.NfeConsultaProtocolo.NfeConsulta4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.mt.NfeConsultaProtocolo.NfeConsulta4).nfeConsultaNF(xmlNota)
                        End If
                    Case "PE"
                        If bAmbienteHomologacao Then
                            vWebService = New QUAVOTRA.ws_nfe.pe.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.pe.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        Else
                            vWebService = New QUAVOTRA.ws_nfe.pe.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.pe.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        End If
                    Case "PR"
                        If bAmbienteHomologacao Then
                            vWebService = New QUAVOTRA.ws_nfe.pr.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.pr.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        Else
                            vWebService = New QUAVOTRA.ws_nfe.pr.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.pr.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        End If
                    ' RS keeps separate NFC-e and NF-e clients, chosen by bNFCe before the
                    ' environment.
                    Case "RS"
                        If bNFCe Then
                            If bAmbienteHomologacao Then
                                vWebService = New QUAVOTRA.ws_nfce.rs.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4
                                InicializarWebServiceNFe(vWebService, objCertificado)
                                oRetorno = CType(vWebService, QUAVOTRA.ws_nfce.rs.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                            Else
                                vWebService = New QUAVOTRA.ws_nfce.rs.NfeConsultaProtocolo.NFeConsultaProtocolo4
                                InicializarWebServiceNFe(vWebService, objCertificado)
                                oRetorno = CType(vWebService, QUAVOTRA.ws_nfce.rs.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                            End If
                        ElseIf bAmbienteHomologacao Then
                            vWebService = New QUAVOTRA.ws_nfe.rs.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.rs.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        Else
                            vWebService = New QUAVOTRA.ws_nfe.rs.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.rs.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        End If
                    Case "SP"
                        If bAmbienteHomologacao Then
                            vWebService = New QUAVOTRA.ws_nfe.sp.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.sp.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        Else
                            vWebService = New QUAVOTRA.ws_nfe.sp.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.sp.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        End If
                    ' These states share the SVRS endpoints, with NFC-e keys routed to the NFC-e
                    ' client; the SVC-RS contingency branch uses these same client types.
                    Case "AC", "AL", "AP", "DF", "ES", "PB", "PI", "RJ", "RN", "RO", "RR", "SC", "SE", "TO"
                        'SVRS
                        If bNFCe Then
                            If bAmbienteHomologacao Then
                                vWebService = New QUAVOTRA.ws_nfce.svrs.hom.NFeConsultaProtocolo.NFeConsultaProtocolo4
                                InicializarWebServiceNFe(vWebService, objCertificado)
                                oRetorno = CType(vWebService, QUAVOTRA.ws_nfce.svrs.hom.NFeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                            Else
                                vWebService = New QUAVOTRA.ws_nfce.svrs.NfeConsultaProtocolo.NFeConsultaProtocolo4
                                InicializarWebServiceNFe(vWebService, objCertificado)
                                oRetorno = CType(vWebService, QUAVOTRA.ws_nfce.svrs.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                            End If
                        ElseIf bAmbienteHomologacao Then
                            vWebService = New QUAVOTRA.ws_nfe.svrs.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.svrs.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        Else
                            vWebService = New QUAVOTRA.ws_nfe.svrs.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.svrs.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        End If
                    ' SVAN has no NFC-e variant here, so bNFCe plays no part for MA and PA.
                    Case "MA", "PA"
                        'SVAN
                        If bAmbienteHomologacao Then
                            vWebService = New QUAVOTRA.ws_nfe.svan.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.svan.hom.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        Else
                            vWebService = New QUAVOTRA.ws_nfe.svan.NfeConsultaProtocolo.NFeConsultaProtocolo4
                            InicializarWebServiceNFe(vWebService, objCertificado)
                            oRetorno = CType(vWebService, QUAVOTRA.ws_nfe.svan.NfeConsultaProtocolo.NFeConsultaProtocolo4).nfeConsultaNF(xmlNota)
                        End If
                    Case Else
                        ' The message embeds the numeric code rather than the abbreviation; e.g.
                        ' vUF 99 gives prefix & "99" & suffix.
                        sErros = Resources.GetString("NFE_Erro_Metodo_WebService01") & CStr(vUF) & Resources.GetString("NFE_Erro_Metodo_WebService02")
                        Return Nothing
                End Select
            End If

            ' Reached by every served branch, including when the service returned no usable node,
            ' so the caller may get Nothing with sErros unchanged.
            ConsultaNotaCollection = oRetorno
        Catch ex As Exception
            ' Exceptions from client creation, certificate setup or the SOAP call become text
            ' here, so ConsultarNF only sees Nothing and the message.
            sErros = TraduzErrosRetornoWebServices(ex)
            ConsultaNotaCollection = Nothing
        End Try
    End Function

#End Region

End Class
End Namespace
