' Checks whether the state tax authority's NF-e/NFC-e status web service is answering, for one
' state and one environment (production or homologation). StatusServico picks a digital
' certificate and turns the UF into its numeric code. It builds a consStatServ request and hands
' it to NFeAutorizacao. NFeAutorizacao turns the code back into a state abbreviation, picks the
' generated SOAP client for that state and environment, initializes it with the certificate and
' returns the first response node. StatusServico then reads cStat, xMotivo and tMed from that
' response text and reports success or a composed message through the ByRef sErrosRetorno.
' Failures in either method are turned into text in sErrosRetorno instead of being thrown.
Imports System.Security.Cryptography.X509Certificates
Imports System.Web
Imports System.Web.Services.Protocols
Imports System.Xml

Imports NORRARA.XHtml
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.FuncoesNFe
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.CertificadoDigital

Namespace Quadatro.Recursos.Faturamento.NFE.WebServices
    ''' <summary>
    ''' The class has no fields, so calls do not share state; everything flows through parameters
    ''' and the ByRef strings.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class NFeStatusServico

        ''' <summary>
        ''' sIDSubjectCertificado is both input and output: it selects the certificate, and on
        ''' success it is overwritten with the Subject actually used. sErrosRetorno is emptied only
        ''' on cStat 107 and filled on every other False path that reaches a message. cUF may be a
        ''' numeric code or a state abbreviation.
        ''' </summary>
        Public Function StatusServico(ByVal cUF As String, ByVal bAmbienteHomologacao As Boolean, ByVal bNFCe As Boolean, Optional ByRef sIDSubjectCertificado As String = "", Optional ByRef sErrosRetorno As String = "") As Boolean

            Try

                ' Selection uses a local copy, so the caller's argument changes only at the
                ' assignment below, once a certificate exists.
                Dim sID_SubjectCertificadoIN As String = sIDSubjectCertificado, vCertificadoDigital As Util.CertificadoDigital = SelecionarCertificado(sID_SubjectCertificadoIN)

                If vCertificadoDigital Is Nothing Then
                    ' Returns before any network call; sIDSubjectCertificado keeps the value the
                    ' caller passed.
                    sErrosRetorno = Constantes.NFE.CERTIFICADO_DIGITAL_NAO_ENCONTRADO
                    Return False
                Else
                    ' Lets a caller that passed "" learn which certificate was picked and reuse it
                    ' on later calls.
                    sIDSubjectCertificado = vCertificadoDigital.oCertificado.Subject
                End If

                ' A non-numeric value such as an abbreviation is converted here, because the
                ' request XML and NFeAutorizacao both need the numeric code.
                If Not IsNumeric(cUF) Then
                    cUF = RetornaCodigoIBGEUF(cUF)
                End If

                Dim vDoc As New XmlDocument, vNodeRetorno As XmlNode = Nothing
                ' The request is assembled as text: homologation writes tpAmb 2 and production
                ' writes 1. For example, production with cUF "35" gives
                ' <tpAmb>1</tpAmb><cUF>35</cUF>. The environment flag passed below must be the
                ' same one, so the endpoint and tpAmb agree.
                vDoc.LoadXml("<consStatServ versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/nfe""><tpAmb>" & If(bAmbienteHomologacao, 2, 1) & "</tpAmb><cUF>" & cUF & "</cUF><xServ>STATUS</xServ></consStatServ>")
                ' Val turns the code into a number for the Byte parameter. NFeAutorizacao sets
                ' sErrosRetorno itself when the UF is unsupported or a call throws, and returns
                ' Nothing in those cases.
                vNodeRetorno = NFeAutorizacao(vCertificadoDigital, vDoc.DocumentElement, Val(cUF), bAmbienteHomologacao, bNFCe, sErrosRetorno)

                vCertificadoDigital = Nothing

                ' Nothing also comes back when an MG or MS response carries no nodes. No new
                ' message is composed here, so sErrosRetorno holds whatever NFeAutorizacao left in
                ' it.
                If vNodeRetorno Is Nothing Then
                    Return False
                End If

                'Processar Retorno - Envio Sincrono
                Dim sRetorno As String = vNodeRetorno.OuterXml, iCStat As Integer
                Dim sXMotivo As String, sDataRecebimento_NRec As String
                vNodeRetorno = Nothing

                ' The tags are read from the OuterXml text with LerTag, not by navigating nodes. A
                ' missing or non-numeric cStat makes Val return 0, which falls through to the
                ' failure message.
                iCStat = Val(LerTag("<cStat>", sRetorno)) : sXMotivo = LerTag("<xMotivo>", sRetorno) : sDataRecebimento_NRec = LerTag("<tMed>", sRetorno)

                ' 107 is the only cStat this method treats as success.
                If iCStat = 107 Then
                    sErrosRetorno = String.Empty
                    Return True
                End If

                ' Example: cStat 200, xMotivo "Teste" and a blank tMed give "Status do Serviço:
                ' 200 - Teste.". A non-blank tMed adds two line breaks and "Tempo de Operação: "
                ' plus its value before the final period.
                sErrosRetorno = "Status do Serviço: " & iCStat & " - " & sXMotivo & (If(Trim(sDataRecebimento_NRec) = String.Empty, String.Empty, vbNewLine & vbNewLine & "Tempo de Operação: " & sDataRecebimento_NRec)) & "."
                Return False
            Catch ex As Exception
                ' Catches parsing errors from LoadXml as well as anything thrown outside
                ' NFeAutorizacao's own handler, and reports them as text with False.
                sErrosRetorno = TraduzErrosRetornoWebServices(ex)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Takes the consStatServ element and the numeric UF code, and returns the service's
        ''' response node or Nothing. None of the ByRef arguments except sErrosRetorno is
        ''' reassigned. sErrosRetorno is written only in the unsupported-UF branch and in the
        ''' exception handler.
        ''' </summary>
        Private Function NFeAutorizacao(ByRef oCertificadoDigital As Util.CertificadoDigital, ByRef vNodeEnviNFE As XmlNode, ByVal vlUnidadeFederativaCodigoIBGE As Byte, ByVal vbAmbienteHomologacao As Boolean, ByVal vbNFCe As Boolean,
                                        ByRef sErrosRetorno As String) As XmlNode

            Try

                ' oWS is typed as the common base SoapHttpClientProtocol so that
                ' InicializarWebServiceNFe can accept every generated client. The abbreviation is
                ' trimmed and upper-cased so it matches the Case labels exactly.
                Dim oWS As SoapHttpClientProtocol = Nothing, vNodeRetorno As XmlNode = Nothing, sUF As String = UCase(Trim(RetornaUFPeloCodigoIBGE(vlUnidadeFederativaCodigoIBGE)))

                ' Every branch chooses between a production namespace and a "hom" namespace from
                ' vbAmbienteHomologacao, calls InicializarWebServiceNFe on the new client, and
                ' only then sends the request.
                Select Case sUF

#Region "Enviar NF-e - Requisições Assíncronas com Múltiplos Processamentos Simultâneos"
                    ' Common pattern: create the client, initialize it through the base type, then
                    ' cast back to the concrete type to call nfeStatusServicoNF with the request
                    ' node directly.
                    Case "AM"
                        If vbAmbienteHomologacao Then
                            oWS = New QUAVOTRA.ws_nfe.am.hom.NfeStatusServico.NfeStatusServico4Soap
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.am.hom.NfeStatusServico.NfeStatusServico4Soap).nfeStatusServicoNF(vNodeEnviNFE)
                        Else
                            oWS = New QUAVOTRA.ws_nfe.am.NfeStatusServico.NfeStatusServico4Soap
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.am.NfeStatusServico.NfeStatusServico4Soap).nfeStatusServicoNF(vNodeEnviNFE)
                        End If
                    Case "BA"
                        If vbAmbienteHomologacao Then
                            oWS = New QUAVOTRA.ws_nfe.ba.hom.NfeStatusServico.NFeStatusServico4
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.ba.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                        Else
                            oWS = New QUAVOTRA.ws_nfe.ba.NfeStatusServico.NFeStatusServico4
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.ba.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                        End If

#End Region

#Region "Enviar NF-e - Requisições Síncronas com Único Processamento"
                    Case "CE"
                        If vbAmbienteHomologacao Then
                            oWS = New QUAVOTRA.ws_nfe.ce.hom.NfeStatusServico.NFeStatusServico4
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.ce.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                        Else
                            oWS = New QUAVOTRA.ws_nfe.ce.NfeStatusServico.NFeStatusServico4
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.ce.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                        End If
                    Case "GO"
                        If vbAmbienteHomologacao Then
                            oWS = New QUAVOTRA.ws_nfe.go.hom.NfeStatusServico.NFeStatusServico4
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.go.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                        Else
                            oWS = New QUAVOTRA.ws_nfe.go.NfeStatusServico.NFeStatusServico4
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.go.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                        End If
                    ' MG clients take an nfeDadosMsg wrapper whose Any array holds the request and
                    ' return an XmlNode array. Only the first element is used, and a Nothing or
                    ' empty array leaves vNodeRetorno as Nothing.
                    Case "MG"
                        If vbAmbienteHomologacao Then
                            Dim vWS As New QUAVOTRA.ws_nfe.mg.hom.NfeStatusServico.NFeStatusServico4
                            oWS = vWS
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            ' Implicit narrowing from the base type back to the concrete client.
                            ' It is the same object, so the setup done through oWS is visible
                            ' through vWS.
                            vWS = oWS 'Após criar o objeto, verificar no depurador este modo de atribuir as ENTIDADES DE SERVIÇO

                            Dim oCabec As New QUAVOTRA.ws_nfe.mg.hom.NfeStatusServico.nfeDadosMsg() : oCabec.Any = New XmlNode() {vNodeEnviNFE}
                            Dim vNodeRetornoCol As XmlNode() = vWS.nfeStatusServico4(oCabec)
                            If Not vNodeRetornoCol Is Nothing AndAlso vNodeRetornoCol.Length > 0 Then
                                vNodeRetorno = vNodeRetornoCol(0)
                            End If
                            vNodeRetornoCol = Nothing : oCabec = Nothing : vWS = Nothing 'Liberar da memória.

                        Else
                            Dim vWS As New QUAVOTRA.ws_nfe.mg.NfeStatusServico.NFeStatusServico4
                            oWS = vWS
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vWS = oWS 'Após criar o objeto, verificar no depurador este modo de atribuir as ENTIDADES DE SERVIÇO

                            Dim oCabec As New QUAVOTRA.ws_nfe.mg.NfeStatusServico.nfeDadosMsg() : oCabec.Any = New XmlNode() {vNodeEnviNFE}
                            Dim vNodeRetornoCol As XmlNode() = vWS.nfeStatusServico4(oCabec)
                            If Not vNodeRetornoCol Is Nothing AndAlso vNodeRetornoCol.Length > 0 Then
                                vNodeRetorno = vNodeRetornoCol(0)
                            End If
                            vNodeRetornoCol = Nothing : oCabec = Nothing : vWS = Nothing 'Liberar da memória.

                        End If
                    ' MS clients wrap the request in nfeResultMsg and answer with an nfeResultMsg1
                    ' whose Any array carries the response. A Nothing result or an empty array
                    ' leaves vNodeRetorno as Nothing.
                    Case "MS"
                        If vbAmbienteHomologacao Then
                            Dim vWS As New QUAVOTRA.ws_nfe.ms.hom.NfeStatusServico.NFeStatusServico4
                            oWS = vWS
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vWS = oWS 'Após criar o objeto, verificar no depurador este modo de atribuir as ENTIDADES DE SERVIÇO

                            Dim oCabec As New QUAVOTRA.ws_nfe.ms.hom.NfeStatusServico.nfeResultMsg() : oCabec.Any = New XmlNode() {vNodeEnviNFE}
                            Dim vNodeRetornoCol As XmlNode(), vResult As QUAVOTRA.ws_nfe.ms.hom.NfeStatusServico.nfeResultMsg1
                            vResult = vWS.nfeStatusServicoNF(oCabec)
                            If Not vResult Is Nothing Then
                                vNodeRetornoCol = vResult.Any
                                If Not vNodeRetornoCol Is Nothing AndAlso vNodeRetornoCol.Length > 0 Then
                                    vNodeRetorno = vNodeRetornoCol(0)
                                End If
                                vNodeRetornoCol = Nothing
                            End If
                            vResult = Nothing : oCabec = Nothing : vWS = Nothing 'Liberar da memória.

                        Else
                            Dim vWS As New QUAVOTRA.ws_nfe.ms.NfeStatusServico.NFeStatusServico4
                            oWS = vWS
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vWS = oWS 'Após criar o objeto, verificar no depurador este modo de atribuir as ENTIDADES DE SERVIÇO

                            Dim oCabec As New QUAVOTRA.ws_nfe.ms.NfeStatusServico.nfeResultMsg() : oCabec.Any = New XmlNode() {vNodeEnviNFE}
                            Dim vNodeRetornoCol As XmlNode(), vResult As QUAVOTRA.ws_nfe.ms.NfeStatusServico.nfeResultMsg1
                            vResult = vWS.nfeStatusServicoNF(oCabec)
                            If Not vResult Is Nothing Then
                                vNodeRetornoCol = vResult.Any
                                If Not vNodeRetornoCol Is Nothing AndAlso vNodeRetornoCol.Length > 0 Then
                                    vNodeRetorno = vNodeRetornoCol(0)
                                End If
                                vNodeRetornoCol = Nothing
                            End If
                            vResult = Nothing : oCabec = Nothing : vWS = Nothing 'Liberar da memória.

                        End If
                    Case "MT"
                        If vbAmbienteHomologacao Then
                            oWS = New QUAVOTRA.ws_nfe.mt.hom.NfeStatusServico.NfeStatusServico4
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.mt.hom.NfeStatusServico.NfeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                        Else
                            oWS = New QUAVOTRA.ws_nfe.mt.NfeStatusServico.NfeStatusServico4
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.mt.NfeStatusServico.NfeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                        End If

#End Region

#Region "Enviar NF-e - Requisições Síncronas com Múltiplos Processamentos Simultâneos"
                    Case "PE"
                        If vbAmbienteHomologacao Then
                            oWS = New QUAVOTRA.ws_nfe.pe.hom.NfeStatusServico.NFeStatusServico4
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.pe.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                        Else
                            oWS = New QUAVOTRA.ws_nfe.pe.NfeStatusServico.NFeStatusServico4
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.pe.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                        End If
                    Case "PR"
                        If vbAmbienteHomologacao Then
                            oWS = New QUAVOTRA.ws_nfe.pr.hom.NfeStatusServico.NFeStatusServico4
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.pr.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                        Else
                            oWS = New QUAVOTRA.ws_nfe.pr.NfeStatusServico.NFeStatusServico4
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.pr.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                        End If
                    ' RS and the shared group below are the only cases that read vbNFCe. There it
                    ' selects the ws_nfce clients; every other state sends NFC-e checks to the
                    ' same client as NF-e.
                    Case "RS"
                        If vbNFCe Then
                            If vbAmbienteHomologacao Then
                                oWS = New QUAVOTRA.ws_nfce.rs.hom.NfeStatusServico.NFeStatusServico4
                                InicializarWebServiceNFe(oWS, oCertificadoDigital)
                                vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfce.rs.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                            Else
                                oWS = New QUAVOTRA.ws_nfce.rs.NfeStatusServico.NFeStatusServico4
                                InicializarWebServiceNFe(oWS, oCertificadoDigital)
                                vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfce.rs.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                            End If
                        Else

                            If vbAmbienteHomologacao Then
                                oWS = New QUAVOTRA.ws_nfe.rs.hom.NfeStatusServico.NFeStatusServico4
                                InicializarWebServiceNFe(oWS, oCertificadoDigital)
                                vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.rs.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                            Else
                                oWS = New QUAVOTRA.ws_nfe.rs.NfeStatusServico.NFeStatusServico4
                                InicializarWebServiceNFe(oWS, oCertificadoDigital)
                                vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.rs.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                            End If

                        End If
                    Case "SP"
                        If vbAmbienteHomologacao Then
                            oWS = New QUAVOTRA.ws_nfe.sp.hom.NfeStatusServico.NFeStatusServico4
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.sp.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                        Else
                            oWS = New QUAVOTRA.ws_nfe.sp.NfeStatusServico.NFeStatusServico4
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.sp.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                        End If
                    ' These fourteen abbreviations share the svrs clients, split by vbNFCe and
                    ' then by environment.
                    Case "AC", "AL", "AP", "DF", "ES", "PB", "PI", "RJ", "RN", "RO", "RR", "SC", "SE", "TO"
                        If vbNFCe Then
                            If vbAmbienteHomologacao Then
                                oWS = New QUAVOTRA.ws_nfce.svrs.hom.NfeStatusServico.NFeStatusServico4
                                InicializarWebServiceNFe(oWS, oCertificadoDigital)
                                vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfce.svrs.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                            Else
                                oWS = New QUAVOTRA.ws_nfce.svrs.NfeStatusServico.NFeStatusServico4
                                InicializarWebServiceNFe(oWS, oCertificadoDigital)
                                vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfce.svrs.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                            End If
                        Else
                            If vbAmbienteHomologacao Then
                                oWS = New QUAVOTRA.ws_nfe.svrs.hom.NfeStatusServico.NFeStatusServico4
                                InicializarWebServiceNFe(oWS, oCertificadoDigital)
                                vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.svrs.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                            Else
                                oWS = New QUAVOTRA.ws_nfe.svrs.NfeStatusServico.NFeStatusServico4
                                InicializarWebServiceNFe(oWS, oCertificadoDigital)
                                vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.svrs.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                            End If
                        End If
#End Region

#Region "SVAN - Ambiente Virtual Nacional - Emissão de NF-e de Contingência"
                    ' MA and PA use the svan clients and ignore vbNFCe.
                    Case "MA", "PA"
                        If vbAmbienteHomologacao Then
                            oWS = New QUAVOTRA.ws_nfe.svan.hom.NfeStatusServico.NFeStatusServico4
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.svan.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                        Else
                            oWS = New QUAVOTRA.ws_nfe.svan.NfeStatusServico.NFeStatusServico4
                            InicializarWebServiceNFe(oWS, oCertificadoDigital)
                            vNodeRetorno = CType(oWS, QUAVOTRA.ws_nfe.svan.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(vNodeEnviNFE)
                        End If
#End Region
                    ' Reached by any abbreviation not listed above. The message shows the numeric
                    ' code that was received, for example "UF (99) não foi autorizada pela SEFAZ
                    ' para emitir NF-e.".
                    Case Else
                        sErrosRetorno = "UF (" & vlUnidadeFederativaCodigoIBGE & ") não foi autorizada pela SEFAZ para emitir NF-e."
                        Return Nothing
                End Select

                ' Can still be Nothing after the MG or MS branches when the response held no
                ' nodes; in that case sErrosRetorno is left unchanged.
                Return vNodeRetorno

            Catch ex As Exception
                ' Covers failures from client construction, InicializarWebServiceNFe and the SOAP
                ' call itself; the caller sees Nothing plus the translated text.
                sErrosRetorno = TraduzErrosRetornoWebServices(ex)
                Return Nothing
            End Try

        End Function

    End Class
End Namespace
