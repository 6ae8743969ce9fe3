' Registers a CT-e disagreement event with the state web service and returns the processed event
' XML. RegistrarDesacordoCT cleans and checks the motive, selects a certificate, builds an
' eventoCTe document by string concatenation, signs it through a temp file, and sends the signed
' root to xCTe_wsiEnviaPedidoDesacordo. The state can arrive as an abbreviation or a numeric code.
' It is normalized to the numeric IBGE code for the XML and the message header, then converted
' back to an abbreviation in the private method to choose the client class. Messages reach the
' caller only through the ByRef sErrosRetorno, and the Boolean result is True only when cStat is
' 135.
Imports System.Xml
Imports System.Web.Services.Protocols
Imports NORRARA
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util

Namespace Quadatro.Recursos.Faturamento.NFE.WebServices

    ''' <summary>
    ''' Representa um Pedido de Desacordo de uma nota Emitida.
    ''' </summary>
    <System.Security.SecuritySafeCritical>
    Public NotInheritable Class CTeDesacordo

#Region "Public"

        ''' <summary>
        ''' Returns True only when the service answers with cStat 135; sXMLDistribuicaoOk then holds
        ''' the signed event plus the response, and sErrosRetorno is emptied. sIDSubjectCertificado
        ''' is both input, naming the certificate to select, and output, holding the subject
        ''' actually chosen. When reading the signed file yields an empty string, the method returns
        ''' False with whatever message the reader left in sErrosRetorno.
        ''' </summary>
        Public Function RegistrarDesacordoCT(ByVal cUF As String, ByVal sCNPJEmitente As String, ByVal sChaveCTe As String, ByVal sMotivo As String,
                                            ByVal bAmbienteHomologacao As Boolean, Optional ByRef sIDSubjectCertificado As String = "",
                                            Optional ByRef sErrosRetorno As String = "", Optional ByRef sXMLDistribuicaoOk As String = "") As Boolean
            Try
                Dim sXMLEnvio As String
                Dim sXMLRetorno As String
                Dim sCertificadoSubject As String
                Dim cstat As String
                Dim icstat As Int32
                Dim xmotivo As String
                Dim nSeqEvento As Int16

                ' The motive is cleaned before the length check, so removed accents and symbols do
                ' not count toward the minimum. The cleaned text is concatenated unescaped into
                ' xMotivo, so any character that survives Tira_Simbolos lands in the XML as is.
                sMotivo = Trim(Formatacao.Tira_Simbolos(Formatacao.Tira_Acentos(sMotivo), False, False, True))

                ' Rejects cleaned motives shorter than 15 characters before any certificate is
                ' touched: a motive of exactly 15 passes, while one of 14 returns False here.
                If Len(sMotivo) < 15 Then
                    sErrosRetorno = "O motivo deve ter mais de 15 caracteres."
                    Return False
                End If

                ' seleciona o certificado digital e sua tag subject(ID)
                sCertificadoSubject = sIDSubjectCertificado

                Dim oCertificado As CertificadoDigital
                Dim sErrosCert As String = String.Empty
                Dim xRetEnvio As System.Xml.XmlNode

                ' SelecionarCertificado receives the caller's subject; its own error text in
                ' sErrosCert is discarded and replaced by a fixed message.
                oCertificado = CertificadoDigital.SelecionarCertificado(sCertificadoSubject, sErrosCert)
                If oCertificado Is Nothing Then
                    sErrosRetorno = "Não foi possível selecionar um Certificado Digital. Favor verificar!"
                    Return False
                End If

                ' carrega dados do certificado
                sIDSubjectCertificado = oCertificado.oCertificado.Subject
                ' converte o código do estado
                If Not IsNumeric(cUF) Then
                    ' A state given as an abbreviation is turned into its IBGE numeric code; the
                    ' same string goes into cOrgao and, through CByte(Val(cUF)), into the
                    ' web-service header.
                    cUF = FuncoesNFe.RetornaCodigoIBGEUF(cUF)
                End If

                ' formata dados do emitente
                sCNPJEmitente = Formatacao.ImpZeros(Formatacao.So_Numeros(sCNPJEmitente), 14)

                ' carrega xml com o evento
                Dim xml As New XmlDocument

                sXMLEnvio = String.Empty
                Dim dhevento As String
                Dim sversao As String
                Dim cdoevento As String
                Dim id As String

                ' dhEvento is stamped five minutes before the local clock and formatted by
                ' Formata_DataHoraUTC.
                dhevento = Formatacao.Formata_DataHoraUTC(DateAdd(DateInterval.Minute, -5, Now))
                ' Event type and sequence are fixed, so every call sends sequence 1 and repeated
                ' calls for the same key produce the same Id.
                cdoevento = "190006"

                sversao = "2.00"
                nSeqEvento = 1

                ' Id is "ID" followed by the event code, the key as given, and nSeqEvento passed
                ' through ImpZeros with width 2.
                id = "ID" & cdoevento & sChaveCTe & Formatacao.ImpZeros(nSeqEvento, 2)
                ' tpAmb is 2 in homologation and 1 otherwise. sversao does not appear in this
                ' document; it travels only in the SOAP header and in the procEventoCTe wrapper.
                sXMLEnvio = "<eventoCTe>" & _
                            "<infEvento Id=""" & id & """>" & _
                            "<cOrgao>" & cUF & "</cOrgao>" & _
                            "<tpAmb>" & If(bAmbienteHomologacao, 2, 1) & "</tpAmb>" & _
                            "<CNPJ>" & sCNPJEmitente & "</CNPJ>" & _
                            "<chCTe>" & sChaveCTe & "</chCTe>" & _
                            "<dhEvento>" & dhevento & "</dhEvento>" & _
                            "<tpEvento>" & cdoevento & "</tpEvento>" & _
                            "<nSeqEvento>" & nSeqEvento & "</nSeqEvento>" & _
                            "<infEventoSubstituido>" & _
                            "<xMotivo>" & sMotivo & "</xMotivo>" & _
                            "</infEventoSubstituido>" & _
                            "</infEvento>" & _
                            "</eventoCTe>"

                ' assina o xml
                Dim sArquivoTemp As String
                ' Signing works on a file: the XML is written to a fresh temp path, signed by
                ' AssinaturaDigital, then read back. The file is deleted on each normal exit from
                ' this block.
                sArquivoTemp = Arquivos.RetornaNovoArquivoTemp("asn.xml")
                Dim ass As New AssinaturaDigital

                ' A leftover file at the same path is removed first so no earlier content remains
                ' there before writing.
                If Arquivos.ArquivoExiste(sArquivoTemp) Then Arquivos.ApagarArquivo(sArquivoTemp)
                Arquivos.GravarArquivoTexto(sArquivoTemp, sXMLEnvio)

                ' The signature is applied to the infEvento element. An empty signer error is
                ' replaced with a fixed hint so the caller always gets a message.
                If Not ass.NFeAssinarXml(sArquivoTemp, String.Empty, sIDSubjectCertificado, sErrosRetorno, "eventoCTe", "infEvento") Then
                    If Trim(sErrosRetorno) = String.Empty Then sErrosRetorno = "Não foi possível assinar o documento XML. Verificar se o arquivo ""cfgSVC.ini"" existe e contém as configurações para o método RecepcaoEvento."
                    NORRARA.Visual.WinForms.Base.DoEvents()
                    If Arquivos.ArquivoExiste(sArquivoTemp) Then Arquivos.ApagarArquivo(sArquivoTemp)
                    Return False
                End If
                ' If the file is gone after a reported success, the call returns the same fixed
                ' hint as for a failed signature. Otherwise the signed text replaces sXMLEnvio,
                ' read errors go into sErrosRetorno, and an empty result ends the call with False.
                If Arquivos.ArquivoExiste(sArquivoTemp) Then
                    ' carrega o xml na string
                    sXMLEnvio = Arquivos.LerArquivoTexto(sArquivoTemp, , , sErrosRetorno, False)
                    NORRARA.Visual.WinForms.Base.DoEvents()
                    Arquivos.ApagarArquivo(sArquivoTemp)
                    If sXMLEnvio = "" Then Return False
                Else
                    sErrosRetorno = "Não foi possível assinar o documento XML. Verificar se o arquivo ""cfgSVC.ini"" existe e contém as configurações para o método RecepcaoEvento."
                    Return False
                End If

                ' Parsing happens only after signing, so the signed text is what the service
                ' receives as DocumentElement and what later goes into the distribution wrapper.
                xml.LoadXml(sXMLEnvio)

                sXMLRetorno = String.Empty
                ' The private method returns Nothing on failure and leaves its message in
                ' sErrosRetorno, which is passed ByRef. The certificate reference is dropped right
                ' after the call.
                xRetEnvio = xCTe_wsiEnviaPedidoDesacordo(oCertificado, xml.DocumentElement, CByte(Val(cUF)), bAmbienteHomologacao, sErrosRetorno, sversao)
                oCertificado = Nothing
                If xRetEnvio Is Nothing Then
                    Return False
                End If
                sXMLRetorno = xRetEnvio.OuterXml

                ' verifica o retorno
                cstat = XHtml.LerTag("cStat", sXMLRetorno, True)
                ' A missing or non-numeric cStat gives Val 0 and falls into the failure branch,
                ' producing a message such as "Falha: [0 - ...] !".
                icstat = Val(cstat)
                xmotivo = XHtml.LerTag("xMotivo", sXMLRetorno, True)
                If icstat = 135 Then
                    ' The distribution XML places the signed event and the raw response side by
                    ' side inside procEventoCTe, carrying sversao ("2.00") and the ksNFe
                    ' namespace.
                    sXMLDistribuicaoOk = "<procEventoCTe versao=""" & sversao & """ xmlns=""" & FuncoesNFe.ksNFe & """>" & _
                                            xml.DocumentElement.OuterXml & sXMLRetorno & _
                                            "</procEventoCTe>"
                    sErrosRetorno = String.Empty
                    xRetEnvio = Nothing
                    Return True
                Else
                    sErrosRetorno = "Falha: [" & icstat & " - " & xmotivo & "] !"
                    xRetEnvio = Nothing
                    Return False
                End If

            Catch Ex As Exception
                ' erro
                sErrosRetorno = FuncoesNFe.TraduzErrosRetornoWebServices(Ex)
                ' Any exception is turned into a message by TraduzErrosRetornoWebServices,
                ' including XML parse errors from LoadXml.
                Return False
            End Try
        End Function

#End Region

#Region "Private"

        ''' <summary>
        ''' Chooses a generated SOAP client by state and environment, attaches the certificate,
        ''' fills the cteCabecMsg header with the numeric UF and the version string, and posts the
        ''' signed event. Returns the service's response node, or Nothing with ErrosWebService set
        ''' when the state has no branch or an exception occurs. swVersaoPedidoCancelamento carries
        ''' the caller's version, "2.00" in this file.
        ''' </summary>
        Private Function xCTe_wsiEnviaPedidoDesacordo(ByRef oCertificado As CertificadoDigital, ByRef XMLDados As System.Xml.XmlNode,
                                                          ByVal UF As Byte, ByVal bAmbienteHomologacao As Boolean, ByRef ErrosWebService As String,
                                                          ByVal swVersaoPedidoCancelamento As String) As XmlNode
            Dim oCTeWS As SoapHttpClientProtocol
            Dim xret As XmlNode

            Try
                xret = Nothing

                ' seleciona a notacao do webservice utilizado
                Dim swUF As String = UCase(Trim(FuncoesNFe.RetornaUFPeloCodigoIBGE(UF)))

                ' seleciona o webservice
                Dim swCodigoWebService As String = swUF

                ' The numeric code is converted back to an abbreviation, trimmed and upper-cased
                ' before matching, so spacing or case in the returned value does not affect the
                ' branch.
                Select Case swCodigoWebService
                    ' This group uses the svrs client in production, and in homologation it uses
                    ' the same rs.hom client as the RS branch.
                    Case "AC", "AL", "AM", "BA", "CE", "DF", "ES", "GO", "MA", "PA", "PB", "PI", "RJ", "RN", "RO", "SC", "SE", "TO"
                        If bAmbienteHomologacao = True Then
                            oCTeWS = New QUAVOTRA.ws_cte.rs.hom.CteRecepcaoEvento.CteRecepcaoEvento()
                            ' In every branch the client is initialized with the certificate
                            ' before the header is built and cteRecepcaoEvento is called; cUF
                            ' carries the numeric code, not the abbreviation.
                            FuncoesNFe.InicializarWebServiceNFe(oCTeWS, oCertificado)
                            With DirectCast(oCTeWS, QUAVOTRA.ws_cte.rs.hom.CteRecepcaoEvento.CteRecepcaoEvento)
                                .cteCabecMsgValue = New QUAVOTRA.ws_cte.rs.hom.CteRecepcaoEvento.cteCabecMsg()
                                .cteCabecMsgValue.cUF = UF
                                .cteCabecMsgValue.versaoDados = swVersaoPedidoCancelamento
                                xret = .cteRecepcaoEvento(XMLDados)
                            End With
                        Else
                            oCTeWS = New QUAVOTRA.ws_cte.svrs.CteRecepcaoEvento.CteRecepcaoEvento()
                            FuncoesNFe.InicializarWebServiceNFe(oCTeWS, oCertificado)
                            With DirectCast(oCTeWS, QUAVOTRA.ws_cte.svrs.CteRecepcaoEvento.CteRecepcaoEvento)
                                .cteCabecMsgValue = New QUAVOTRA.ws_cte.svrs.CteRecepcaoEvento.cteCabecMsg()
                                .cteCabecMsgValue.cUF = UF
                                .cteCabecMsgValue.versaoDados = swVersaoPedidoCancelamento
                                xret = .cteRecepcaoEvento(XMLDados)
                            End With
                        End If
                    ' MT, PR, RS and SP each have their own client types for both environments;
                    ' the branches differ only in the namespace of the client and header types.
                    Case "MT"
                        If bAmbienteHomologacao = True Then
                            oCTeWS = New QUAVOTRA.ws_cte.mt.hom.CteRecepcaoEvento.CteRecepcaoEvento()
                            FuncoesNFe.InicializarWebServiceNFe(oCTeWS, oCertificado)
                            With DirectCast(oCTeWS, QUAVOTRA.ws_cte.mt.hom.CteRecepcaoEvento.CteRecepcaoEvento)
                                .cteCabecMsgValue = New QUAVOTRA.ws_cte.mt.hom.CteRecepcaoEvento.cteCabecMsg()
                                .cteCabecMsgValue.cUF = UF
                                .cteCabecMsgValue.versaoDados = swVersaoPedidoCancelamento
                                xret = .cteRecepcaoEvento(XMLDados)
                            End With
                        Else
                            oCTeWS = New QUAVOTRA.ws_cte.mt.CteRecepcaoEvento.CteRecepcaoEvento()
                            FuncoesNFe.InicializarWebServiceNFe(oCTeWS, oCertificado)
                            With DirectCast(oCTeWS, QUAVOTRA.ws_cte.mt.CteRecepcaoEvento.CteRecepcaoEvento)
                                .cteCabecMsgValue = New QUAVOTRA.ws_cte.mt.CteRecepcaoEvento.cteCabecMsg()
                                .cteCabecMsgValue.cUF = UF
                                .cteCabecMsgValue.versaoDados = swVersaoPedidoCancelamento
                                xret = .cteRecepcaoEvento(XMLDados)
                            End With
                        End If
                    Case "PR"
                        If bAmbienteHomologacao = True Then
                            oCTeWS = New QUAVOTRA.ws_cte.pr.hom.CteRecepcaoEvento.CteRecepcaoEvento()
                            FuncoesNFe.InicializarWebServiceNFe(oCTeWS, oCertificado)
                            With DirectCast(oCTeWS, QUAVOTRA.ws_cte.pr.hom.CteRecepcaoEvento.CteRecepcaoEvento)
                                .cteCabecMsgValue = New QUAVOTRA.ws_cte.pr.hom.CteRecepcaoEvento.cteCabecMsg()
                                .cteCabecMsgValue.cUF = UF
                                .cteCabecMsgValue.versaoDados = swVersaoPedidoCancelamento
                                xret = .cteRecepcaoEvento(XMLDados)
                            End With
                        Else
                            oCTeWS = New QUAVOTRA.ws_cte.pr.CteRecepcaoEvento.CteRecepcaoEvento()
                            FuncoesNFe.InicializarWebServiceNFe(oCTeWS, oCertificado)
                            With DirectCast(oCTeWS, QUAVOTRA.ws_cte.pr.CteRecepcaoEvento.CteRecepcaoEvento)
                                .cteCabecMsgValue = New QUAVOTRA.ws_cte.pr.CteRecepcaoEvento.cteCabecMsg()
                                .cteCabecMsgValue.cUF = UF
                                .cteCabecMsgValue.versaoDados = swVersaoPedidoCancelamento
                                xret = .cteRecepcaoEvento(XMLDados)
                            End With
                        End If
                    Case "RS"
                        If bAmbienteHomologacao = True Then
                            oCTeWS = New QUAVOTRA.ws_cte.rs.hom.CteRecepcaoEvento.CteRecepcaoEvento()
                            FuncoesNFe.InicializarWebServiceNFe(oCTeWS, oCertificado)
                            With DirectCast(oCTeWS, QUAVOTRA.ws_cte.rs.hom.CteRecepcaoEvento.CteRecepcaoEvento)
                                .cteCabecMsgValue = New QUAVOTRA.ws_cte.rs.hom.CteRecepcaoEvento.cteCabecMsg()
                                .cteCabecMsgValue.cUF = UF
                                .cteCabecMsgValue.versaoDados = swVersaoPedidoCancelamento
                                xret = .cteRecepcaoEvento(XMLDados)
                            End With
                        Else
                            oCTeWS = New QUAVOTRA.ws_cte.rs.CteRecepcaoEvento.CteRecepcaoEvento()
                            FuncoesNFe.InicializarWebServiceNFe(oCTeWS, oCertificado)
                            With DirectCast(oCTeWS, QUAVOTRA.ws_cte.rs.CteRecepcaoEvento.CteRecepcaoEvento)
                                .cteCabecMsgValue = New QUAVOTRA.ws_cte.rs.CteRecepcaoEvento.cteCabecMsg()
                                .cteCabecMsgValue.cUF = UF
                                .cteCabecMsgValue.versaoDados = swVersaoPedidoCancelamento
                                xret = .cteRecepcaoEvento(XMLDados)
                            End With
                        End If
                    Case "SP"
                        If bAmbienteHomologacao = True Then
                            oCTeWS = New QUAVOTRA.ws_cte.sp.hom.CteRecepcaoEvento.CteRecepcaoEvento()
                            FuncoesNFe.InicializarWebServiceNFe(oCTeWS, oCertificado)
                            With DirectCast(oCTeWS, QUAVOTRA.ws_cte.sp.hom.CteRecepcaoEvento.CteRecepcaoEvento)
                                .cteCabecMsgValue = New QUAVOTRA.ws_cte.sp.hom.CteRecepcaoEvento.cteCabecMsg()
                                .cteCabecMsgValue.cUF = UF
                                .cteCabecMsgValue.versaoDados = swVersaoPedidoCancelamento
                                xret = .cteRecepcaoEvento(XMLDados)
                            End With
                        Else
                            oCTeWS = New QUAVOTRA.ws_cte.sp.CteRecepcaoEvento.CteRecepcaoEvento()
                            FuncoesNFe.InicializarWebServiceNFe(oCTeWS, oCertificado)
                            With DirectCast(oCTeWS, QUAVOTRA.ws_cte.sp.CteRecepcaoEvento.CteRecepcaoEvento)
                                .cteCabecMsgValue = New QUAVOTRA.ws_cte.sp.CteRecepcaoEvento.cteCabecMsg()
                                .cteCabecMsgValue.cUF = UF
                                .cteCabecMsgValue.versaoDados = swVersaoPedidoCancelamento
                                xret = .cteRecepcaoEvento(XMLDados)
                            End With
                        End If
                    Case Else
                        ' requer alteração
                        ErrosWebService = "Falta implementação do webservice NFe.CancelarNota: " & UF & "."
                        ' The message shows the numeric UF that matched no branch, and the caller
                        ' then returns False.
                        Return Nothing
                End Select

                ' xret is whatever cteRecepcaoEvento returned; Nothing here also makes the caller
                ' return False, with ErrosWebService not set by this method.
                Return xret
            Catch ex As Exception
                ' Exceptions from client construction, certificate setup or the SOAP call are
                ' translated here, so the caller sees Nothing plus a message rather than an
                ' exception.
                ErrosWebService = FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                Return Nothing
            End Try
        End Function

#End Region


    End Class

End Namespace
