' Asks a Sefaz status web service whether it is answering for a given state code and environment,
' and turns the reply into a success flag and a failure text. QueryServiceStatus picks a
' certificate and builds the request XML. It then hands the root node to nfeStatusConsulta, which
' maps the numeric state code to a sigla and picks one generated SOAP client by state, environment
' and, in some branches, document kind. That client is configured with the certificate before it
' is called, and the first reply node goes back to QueryServiceStatus, which reads three tags from
' its outer XML. Exceptions raised in either body are caught and reported through the ByRef
' strFalha text, with a False or Nothing result.
Imports System.Xml
Imports NORRARA

''' <summary>
''' The class holds no fields, so each call builds and configures its own SOAP client and nothing is
''' shared between calls.
''' </summary>
<System.Security.SecuritySafeCritical>
Public NotInheritable Class NfeStatusClient
    '''<summary>
    ''' Serviço Consultar Status do serviço do Sefaz
    '''</summary>
    Public Function QueryServiceStatus(ByVal codigoUF As String, ByVal homologacao As Boolean, ByVal nfce As Boolean, ByRef certificadoSubject As String, ByRef strFalha As String) As Boolean
        ' Returns True only when the reply's status tag parses to 107; every other outcome returns
        ' False. certificadoSubject is in and out: on entry it selects the certificate, and once a
        ' certificate is found it is overwritten with that certificate's full Subject, which the
        ' caller can pass again next time.
        Try
            Dim vwUF As String = certificadoSubject
            ' PickCertificate receives the incoming subject text, an empty string and True. A
            ' Nothing result stops here before any network work, and certificadoSubject keeps the
            ' caller's value.
            Dim rowCertificado As CertificateSelector = CertificateSelector.PickCertificate(vwUF, String.Empty, True)
            If rowCertificado Is Nothing Then
                strFalha = StringResources.GetCachedString(1276388171)
                Return False
            End If
            certificadoSubject = rowCertificado.Certificate().Subject

            ' Text codes are converted with ParseUfCode, and numeric codes pass unchanged. The
            ' resulting value is both embedded in the request and later turned into a Byte, so
            ' both uses see the same code.
            If Not IsNumeric(codigoUF) Then codigoUF = NfceUtilities.ParseUfCode(codigoUF)

            Dim xmlVRS As String
            Dim xmlCorpo As String

            Dim xmlDoc As New XmlDocument
            ' The environment digit is 2 when homologacao is True and 1 otherwise, and it sits
            ' between fixed cached fragments with the state code after it. For example,
            ' homologacao False and codigoUF "35" give fragment1 & "1" & fragment2 & "35" &
            ' fragment3. LoadXml throws on malformed text, and the Catch below turns that into
            ' strFalha.
            xmlVRS = StringResources.GetCachedString(1276440224) & If(homologacao, 2, 1) & StringResources.GetCachedString(1276440271) & codigoUF & StringResources.GetCachedString(1276440099)
            xmlDoc.LoadXml(xmlVRS)
            ' Only the root element is sent to the service, not the XmlDocument itself.
            Dim nodeCabecalho As XmlNode = xmlDoc.DocumentElement

            ' Val then CByte turns "35" into 35, and text without leading digits into 0. A value
            ' above 255 makes CByte throw OverflowException, which is caught below. strFalha is
            ' passed ByRef so the callee's message reaches this method's caller.
            Dim retorno As XmlNode = nfeStatusConsulta(rowCertificado, nodeCabecalho, CByte(Val(codigoUF)), homologacao, nfce, strFalha)
            rowCertificado = Nothing
            ' Nothing means the callee hit an unknown state, caught an exception or got no node
            ' back; strFalha then holds whatever the callee wrote.
            If retorno Is Nothing Then Return False

            ' The tags are read by name from the reply's serialized text rather than by walking
            ' the node.
            xmlCorpo = retorno.OuterXml
            retorno = Nothing

            ' A missing or empty status tag makes Val return 0, so cStat becomes 0 and the failure
            ' path below is taken.
            Dim cStat As Integer = CInt(Val(XHtml.LerTag(StringResources.GetCachedString(1276390605), xmlCorpo, True, String.Empty, False)))
            Dim xMotivo As String = XHtml.LerTag(StringResources.GetCachedString(1276390617), xmlCorpo, True, String.Empty, False)
            Dim vrsDados As String = XHtml.LerTag(StringResources.GetCachedString(1276405351), xmlCorpo, True, String.Empty, False)

            ' Only this one status counts as success. strFalha is cleared so that a stale message
            ' from an earlier call does not survive a success.
            If cStat = 107 Then
                strFalha = ""
                Return True
            End If

            ' The failure text joins cStat and xMotivo between cached fragments. The third tag's
            ' value and its prefix are added only when that value is non-blank after Trim. For
            ' example, cStat 0 with all tags empty yields prefix & "0" & separator & "" & suffix.
            strFalha = StringResources.GetCachedString(1276427390) & cStat & StringResources.GetCachedString(1276645201) & xMotivo & If(Trim(vrsDados) = "", "", StringResources.GetCachedString(1276644990) & vrsDados) & StringResources.GetCachedString(1276641373)
            Return False
        Catch ex As Exception
            ' Certificate, XML, conversion and parsing errors all end here, and the result is
            ' always False.
            strFalha = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Realiza a solicitação do Serviço de acordo com o UF informado
    ''' </summary>
    ''' <param name="rowCertificado">Certificado usado na requisição</param>
    ''' <param name="cabec">Conteúdo xml da requisição</param>
    ''' <param name="codigoUF">Código da UF</param>
    ''' <param name="homologacao">Informa se é um ambiente homologação (True) ou produção (False)</param>
    ''' <param name="nfce">Informa se é NFC-e (True) ou NF-e (False)</param>
    ''' <param name="strFalha">Retorno com a falha ocorrida</param>
    Private Function nfeStatusConsulta(ByRef rowCertificado As CertificateSelector, ByRef cabec As XmlNode, ByVal codigoUF As Byte, ByVal homologacao As Boolean, ByVal nfce As Boolean, ByRef strFalha As String) As XmlNode
        ' Returns the first reply node from the service chosen for the state, or Nothing with
        ' strFalha set for an unknown state or an exception. rowCertificado and cabec are ByRef
        ' but are never reassigned here.
        Try
            Dim retorno As XmlNode = Nothing
            ' Typed as the common SoapHttpClientProtocol base so that ConfigureSoapClient accepts
            ' every generated client. Each branch casts back to its concrete type to reach the
            ' service method.
            Dim metodo As Web.Services.Protocols.SoapHttpClientProtocol
            ' Trimmed and upper-cased so that the string Case labels match regardless of spacing
            ' or letter case in the sigla returned.
            Dim vwAssemblyEspecial As String = UCase(Trim(NfceUtilities.FormatUfSigla(codigoUF)))

            Select Case vwAssemblyEspecial
                Case StringResources.GetCachedString(1276965281) 'AM
                    ' Each simple branch follows the same three steps: construct the client, run
                    ' ConfigureSoapClient with the certificate, then call nfeStatusServicoNF with
                    ' cabec. Configuration has to come first because the call itself sends the
                    ' request.
                    If homologacao Then
                        metodo = New QUAVOTRA.ws_nfe.am.hom.NfeStatusServico.NfeStatusServico4Soap
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.am.hom.NfeStatusServico.NfeStatusServico4Soap).nfeStatusServicoNF(cabec)
                    Else
                        metodo = New QUAVOTRA.ws_nfe.am.NfeStatusServico.NfeStatusServico4Soap
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.am.NfeStatusServico.NfeStatusServico4Soap).nfeStatusServicoNF(cabec)
                    End If
                Case StringResources.GetCachedString(1276968469) 'BA
                    If homologacao Then
                        metodo = New QUAVOTRA.ws_nfe.ba.hom.NfeStatusServico.NFeStatusServico4
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.ba.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                    Else
                        metodo = New QUAVOTRA.ws_nfe.ba.NfeStatusServico.NFeStatusServico4
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.ba.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                    End If
                Case StringResources.GetCachedString(1276417237) 'CE
                    If homologacao Then
                        metodo = New QUAVOTRA.ws_nfe.ce.hom.NfeStatusServico.NFeStatusServico4
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.ce.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                    Else
                        metodo = New QUAVOTRA.ws_nfe.ce.NfeStatusServico.NFeStatusServico4
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.ce.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                    End If
                Case StringResources.GetCachedString(1276417067) 'GO
                    If homologacao Then
                        metodo = New QUAVOTRA.ws_nfe.go.hom.NfeStatusServico.NFeStatusServico4
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.go.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                    Else
                        metodo = New QUAVOTRA.ws_nfe.go.NfeStatusServico.NFeStatusServico4
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.go.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                    End If
                Case StringResources.GetCachedString(1276971586) 'MG

                    ' The MG clients have a different shape: cabec is wrapped in an nfeDadosMsg
                    ' whose Any array holds that single node, the method is nfeStatusServico4, and
                    ' it returns an XmlNode array.
                    If homologacao Then
                        Dim metodoHom As New QUAVOTRA.ws_nfe.mg.hom.NfeStatusServico.NFeStatusServico4
                        metodo = metodoHom
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        metodoHom = CType(metodo, QUAVOTRA.ws_nfe.mg.hom.NfeStatusServico.NFeStatusServico4)

                        Dim dadoshom As New QUAVOTRA.ws_nfe.mg.hom.NfeStatusServico.nfeDadosMsg
                        dadoshom.Any = New XmlNode() {cabec}
                        Dim resulthom() As System.Xml.XmlNode = metodoHom.nfeStatusServico4(dadoshom)
                        ' Only the first node is kept. A Nothing or empty array leaves retorno as
                        ' Nothing, which the caller treats as failure.
                        If Not (resulthom Is Nothing) AndAlso resulthom.Length > 0 Then
                            retorno = resulthom(0)
                        End If
                        resulthom = Nothing
                        dadoshom = Nothing
                        metodoHom = Nothing
                    Else
                        ' Same wrapping and unwrapping as the branch above, using the production
                        ' client types.
                        Dim metodoProd As New QUAVOTRA.ws_nfe.mg.NfeStatusServico.NFeStatusServico4
                        metodo = metodoProd
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        metodoProd = CType(metodo, QUAVOTRA.ws_nfe.mg.NfeStatusServico.NFeStatusServico4)

                        Dim dadosProd As New QUAVOTRA.ws_nfe.mg.NfeStatusServico.nfeDadosMsg
                        dadosProd.Any = New XmlNode() {cabec}
                        Dim resultProd() As System.Xml.XmlNode = metodoProd.nfeStatusServico4(dadosProd)
                        If Not (resultProd Is Nothing) AndAlso resultProd.Length > 0 Then
                            retorno = resultProd(0)
                        End If
                        resultProd = Nothing
                        dadosProd = Nothing
                        metodoProd = Nothing
                    End If
                Case StringResources.GetCachedString(1276971046) 'MS
                    ' The MS clients take cabec inside an object of type nfeResultMsg and answer
                    ' with an nfeResultMsg1. Its Any array is unwrapped behind two null checks,
                    ' and the first node wins.
                    If homologacao Then
                        Dim metodoHom As New QUAVOTRA.ws_nfe.ms.hom.NfeStatusServico.NFeStatusServico4
                        metodo = metodoHom
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        metodoHom = CType(metodo, QUAVOTRA.ws_nfe.ms.hom.NfeStatusServico.NFeStatusServico4)

                        Dim dadoshom As New QUAVOTRA.ws_nfe.ms.hom.NfeStatusServico.nfeResultMsg
                        dadoshom.Any = New XmlNode() {cabec}
                        Dim resulthom As QUAVOTRA.ws_nfe.ms.hom.NfeStatusServico.nfeResultMsg1 = metodoHom.nfeStatusServicoNF(dadoshom)
                        If Not (resulthom Is Nothing) Then
                            Dim resultLinkHom() As System.Xml.XmlNode = resulthom.Any
                            If (Not (resultLinkHom) Is Nothing) AndAlso (resultLinkHom.Length > 0) Then
                                retorno = resultLinkHom(0)
                            End If
                            resultLinkHom = Nothing
                        End If
                        resulthom = Nothing
                        dadoshom = Nothing
                        metodoHom = Nothing
                    Else
                        ' Same two-level unwrapping as the branch above, using the production
                        ' client types.
                        Dim metodoProd As New QUAVOTRA.ws_nfe.ms.NfeStatusServico.NFeStatusServico4
                        metodo = metodoProd
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        metodoProd = CType(metodo, QUAVOTRA.ws_nfe.ms.NfeStatusServico.NFeStatusServico4)

                        Dim dadosProd As New QUAVOTRA.ws_nfe.ms.NfeStatusServico.nfeResultMsg
                        dadosProd.Any = New XmlNode() {cabec}
                        Dim resultProd As QUAVOTRA.ws_nfe.ms.NfeStatusServico.nfeResultMsg1 = metodoProd.nfeStatusServicoNF(dadosProd)
                        If Not (resultProd Is Nothing) Then
                            Dim resultLinkProd() As System.Xml.XmlNode = resultProd.Any
                            If (Not (resultLinkProd) Is Nothing) AndAlso (resultLinkProd.Length > 0) Then
                                retorno = resultLinkProd(0)
                            End If
                            resultLinkProd = Nothing
                        End If
                        resultProd = Nothing
                        dadosProd = Nothing
                        metodoProd = Nothing
                    End If
                Case StringResources.GetCachedString(1276971026) 'MT
                    If homologacao Then
                        metodo = New QUAVOTRA.ws_nfe.mt.hom.NfeStatusServico.NfeStatusServico4
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.mt.hom.NfeStatusServico.NfeStatusServico4).nfeStatusServicoNF(cabec)
                    Else
                        metodo = New QUAVOTRA.ws_nfe.mt.NfeStatusServico.NfeStatusServico4
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.mt.NfeStatusServico.NfeStatusServico4).nfeStatusServicoNF(cabec)
                    End If
                Case StringResources.GetCachedString(1276974264) 'PE
                    If homologacao Then
                        metodo = New QUAVOTRA.ws_nfe.pe.hom.NfeStatusServico.NFeStatusServico4
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.pe.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                    Else
                        metodo = New QUAVOTRA.ws_nfe.pe.NfeStatusServico.NFeStatusServico4
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.pe.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                    End If
                Case StringResources.GetCachedString(1276974383) 'PR
                    If homologacao Then
                        metodo = New QUAVOTRA.ws_nfe.pr.hom.NfeStatusServico.NFeStatusServico4
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.pr.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                    Else
                        metodo = New QUAVOTRA.ws_nfe.pr.NfeStatusServico.NFeStatusServico4
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.pr.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                    End If
                Case StringResources.GetCachedString(1276964519) 'RS
                    ' This branch is one of two where the nfce flag matters: it picks the ws_nfce
                    ' clients over the ws_nfe ones. The single-state branches before this one
                    ' ignore the flag.
                    If nfce Then
                        If homologacao Then
                            metodo = New QUAVOTRA.ws_nfce.rs.hom.NfeStatusServico.NFeStatusServico4
                            NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                            retorno = CType(metodo, QUAVOTRA.ws_nfce.rs.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                        Else
                            metodo = New QUAVOTRA.ws_nfce.rs.NfeStatusServico.NFeStatusServico4
                            NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                            retorno = CType(metodo, QUAVOTRA.ws_nfce.rs.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                        End If
                    Else
                        'NFE
                        If homologacao Then
                            metodo = New QUAVOTRA.ws_nfe.rs.hom.NfeStatusServico.NFeStatusServico4
                            NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                            retorno = CType(metodo, QUAVOTRA.ws_nfe.rs.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                        Else
                            metodo = New QUAVOTRA.ws_nfe.rs.NfeStatusServico.NFeStatusServico4
                            NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                            retorno = CType(metodo, QUAVOTRA.ws_nfe.rs.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                        End If
                    End If
                Case StringResources.GetCachedString(1276375821) 'SP
                    If homologacao Then
                        metodo = New QUAVOTRA.ws_nfe.sp.hom.NfeStatusServico.NFeStatusServico4
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.sp.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                    Else
                        metodo = New QUAVOTRA.ws_nfe.sp.NfeStatusServico.NFeStatusServico4
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.sp.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                    End If
                Case StringResources.GetCachedString(1276417228), StringResources.GetCachedString(1276964984), StringResources.GetCachedString(1277028822),
                     StringResources.GetCachedString(1276417058), StringResources.GetCachedString(1276970516), StringResources.GetCachedString(1276417072),
                     StringResources.GetCachedString(1276417081), StringResources.GetCachedString(1276375834), StringResources.GetCachedString(1276417030),
                     StringResources.GetCachedString(1276973821), StringResources.GetCachedString(1276417039), StringResources.GetCachedString(1276974050),
                     StringResources.GetCachedString(1276973883), StringResources.GetCachedString(1276976973)
                    ' These fourteen labels share one set of clients under the svrs namespaces.
                    ' Here too nfce picks between the ws_nfce and ws_nfe variants, and homologacao
                    ' picks the hom endpoint inside each.
                    If nfce Then
                        If homologacao Then
                            metodo = New QUAVOTRA.ws_nfce.svrs.hom.NfeStatusServico.NFeStatusServico4
                            NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                            retorno = CType(metodo, QUAVOTRA.ws_nfce.svrs.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                        Else
                            metodo = New QUAVOTRA.ws_nfce.svrs.NfeStatusServico.NFeStatusServico4
                            NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                            retorno = CType(metodo, QUAVOTRA.ws_nfce.svrs.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                        End If
                    Else
                        If homologacao Then
                            metodo = New QUAVOTRA.ws_nfe.svrs.hom.NfeStatusServico.NFeStatusServico4
                            NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                            retorno = CType(metodo, QUAVOTRA.ws_nfe.svrs.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                        Else
                            metodo = New QUAVOTRA.ws_nfe.svrs.NfeStatusServico.NFeStatusServico4
                            NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                            retorno = CType(metodo, QUAVOTRA.ws_nfe.svrs.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                        End If

                    End If
                Case StringResources.GetCachedString(1276971719), StringResources.GetCachedString(1276974928)
                    ' Two labels share the svan clients. There is no nfce variant here, so the
                    ' flag has no effect on this path.
                    If homologacao Then
                        metodo = New QUAVOTRA.ws_nfe.svan.hom.NfeStatusServico.NFeStatusServico4
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.svan.hom.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                    Else
                        metodo = New QUAVOTRA.ws_nfe.svan.NfeStatusServico.NFeStatusServico4
                        NfceUtilities.ConfigureSoapClient(metodo, rowCertificado)
                        retorno = CType(metodo, QUAVOTRA.ws_nfe.svan.NfeStatusServico.NFeStatusServico4).nfeStatusServicoNF(cabec)
                    End If
                ' Reached for any sigla that matches no label above, and no request is sent.
                Case Else
                    ' The message embeds the numeric Byte code rather than the sigla that failed
                    ' to match.
                    strFalha = StringResources.GetCachedString(1276427336) & codigoUF & StringResources.GetCachedString(1276440080)
                    Return Nothing
            End Select
            ' Nothing here when a branch's service returned no usable node.
            Return retorno
        Catch ex As Exception
            ' SOAP faults, network errors and cast failures all end here, so the caller receives
            ' Nothing together with the message.
            strFalha = NfceUtilities.GetErrorMessage(ex)
            Return Nothing
        End Try
    End Function
End Class
