Imports System.Text
Imports System.Web.Services.Protocols
Imports System.Xml

Imports NORRARA
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.EstruturaNFe
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util

Namespace Quadatro.Recursos.Faturamento.NFE.WebServices

''' <summary>
''' Checks a municipal service invoice by key, signing the request with the selected certificate. It
''' returns protocols, situation and the distribution XML, with errors in Portuguese.
''' </summary>
<System.Security.SecuritySafeCritical>
Public NotInheritable Class NFSeConsultaNF

#Region " Rotinas / Funções Públicas "

    ''' <summary>
    ''' The key may come from the argument or from vDadosNF, and if both are given they must match.
    ''' An empty sChaveNFe is filled from vDadosNF. The built XML is signed and passed to the
    ''' overload that takes XML, so the key cross-check runs there too.
    ''' </summary>
    Public Function ConsultarNF(ByVal cUF As String, ByVal sCidade As String, ByRef sChaveNFe As String, _
                                ByVal vDadosNF As NFeNotaFiscal, ByVal bAmbienteHomologacao As Boolean, _
                                Optional ByRef sIDSubjectCertificado As String = "", Optional ByRef sErrosRetorno As String = "", _
                                Optional ByRef sXMLDistribuicaoOk As String = "", Optional ByRef sProtocoloAutorizacaoNFe As String = "", _
                                Optional ByRef sProtocoloCancelamentoNFe As String = "", _
                                Optional ByRef vSituacaoNFe As NFeSituacaoNF = NFeSituacaoNF.NFeSituacaoNenhuma) As Boolean

        ' Se a chave da nota fiscal não foi informada, obtem do objeto com os dados da NF
        If (Trim(sChaveNFe) = String.Empty And Trim(Validacoes.NaoNulo(vDadosNF.Cabecalho.Info.ChaveNFe, String.Empty, False)) = String.Empty) Then
            sErrosRetorno = "Chave da NFe não informada!"
            Return False
        ElseIf Trim(sChaveNFe) <> String.Empty And Trim(Validacoes.NaoNulo(vDadosNF.Cabecalho.Info.ChaveNFe, String.Empty, False)) <> String.Empty And _
                Trim(sChaveNFe) <> Trim(Validacoes.NaoNulo(vDadosNF.Cabecalho.Info.ChaveNFe, String.Empty, False)) Then
            sErrosRetorno = "A chave da NFe definida na nota fiscal é diferente da chave informada para a NFe!"
            Return False
        Else ' Formata o XML de consulta da NFe no padrão da SEFAZ
            Dim sXMLEnvioConsultaNFe As String = GeraXmlNFSe(vDadosNF, sErrosRetorno)
            sXMLEnvioConsultaNFe = Trim(New NFSeRemessaNF().PreparaXMLAssinadoNFe("infNFe", String.Empty, _
                                                                                 sXMLEnvioConsultaNFe, sIDSubjectCertificado, sErrosRetorno))
            If sXMLEnvioConsultaNFe = String.Empty Then Return False
            If sChaveNFe = String.Empty Then
                sChaveNFe = Trim(Validacoes.NaoNulo(vDadosNF.Cabecalho.Info.ChaveNFe, String.Empty, False))
            End If

            If sXMLEnvioConsultaNFe = String.Empty Then Return False

            ' Consulta a NFe na SEFAZ
            ConsultarNF = ConsultarNF(cUF, sCidade, sChaveNFe, sXMLEnvioConsultaNFe, bAmbienteHomologacao, _
                                      sIDSubjectCertificado, sErrosRetorno, sXMLDistribuicaoOk, _
                                      sProtocoloAutorizacaoNFe, sProtocoloCancelamentoNFe, vSituacaoNFe)
        End If
    End Function

    ''' <summary>
    ''' The key is validated by VerificaChaveNFe and sent with no emission XML, so no XML comparison
    ''' happens.
    ''' </summary>
    Public Function ConsultarNF(ByVal cUF As String, ByVal sCidade As String, ByVal sChaveNFe As String, _
                                ByVal bAmbienteHomologacao As Boolean, Optional ByRef sIDSubjectCertificado As String = "", _
                                Optional ByRef sErrosRetorno As String = "", Optional ByRef sXMLDistribuicaoOk As String = "", _
                                Optional ByRef sProtocoloAutorizacaoNFe As String = "", Optional ByRef sProtocoloCancelamentoNFe As String = "", _
                                Optional ByRef vSituacaoNFe As NFeSituacaoNF = NFeSituacaoNF.NFeSituacaoNenhuma) As Boolean
        If Trim(sChaveNFe) = String.Empty Then
            sErrosRetorno = "Chave da NFe não informada!"
            Return False
        Else
            If Not New ChavesNFe().VerificaChaveNFe(sChaveNFe) Then
                sErrosRetorno = "Chave da NFe informada no campo ID incorreta!"
                Return False
            Else
                Return ConsultarNF(cUF, sCidade, sChaveNFe, String.Empty, bAmbienteHomologacao, sIDSubjectCertificado, sErrosRetorno, _
                                   sXMLDistribuicaoOk, sProtocoloAutorizacaoNFe, sProtocoloCancelamentoNFe, vSituacaoNFe)
            End If
        End If
    End Function

    ''' <summary>
    ''' Every exception is turned into a translated message in sErrosRetorno with a False result.
    ''' Outputs already assigned before the exception keep their values.
    ''' </summary>
    Public Function ConsultarNF(ByVal cUF As String, ByVal sCidade As String, ByVal sChaveNFe As String, _
                                ByVal sXMLEmissaoNFe As String, ByVal bAmbienteHomologacao As Boolean, _
                                Optional ByRef sIDSubjectCertificado As String = "", Optional ByRef sErrosRetorno As String = "", _
                                Optional ByRef sXMLDistribuicaoOk As String = "", Optional ByRef sProtocoloAutorizacaoNFe As String = "", _
                                Optional ByRef sProtocoloCancelamentoNFe As String = "", _
                                Optional ByRef vSituacaoNFe As NFeSituacaoNF = NFeSituacaoNF.NFeSituacaoNenhuma) As Boolean
        Try
            If Trim(sChaveNFe) = String.Empty Then
                sErrosRetorno = "Chave da NFe não informada!"
                Return False
            End If

            ' The key is only compared against the XML when emission XML is supplied.
            If Trim(sXMLEmissaoNFe) <> String.Empty Then
                ' Recupera a chave da NFe no XML de envio da NFE, caso ela não foi informada
                Dim sChaveNFeNoXMLEnvio As String = XHtml.LerTag("<chNFe>", sXMLEmissaoNFe, True, String.Empty, False)
                ' Parse errors are ignored. An XML without chNFe or infNFe/ide/cNF just skips the
                ' comparison below.
                Try
                    If sChaveNFeNoXMLEnvio = String.Empty Then
                        Dim xmlDocEnvio As New XmlDocument
                        Dim xmlNodeEnvio As XmlNode

                        xmlDocEnvio.LoadXml(sXMLEmissaoNFe)

                        ' Recupera o node de infNFe dos dados de envio da NFe
                        xmlNodeEnvio = FuncoesNFe.RetornaNodeXML(xmlDocEnvio.DocumentElement, "infNFe", String.Empty, True, False)
                        If Not xmlNodeEnvio Is Nothing Then
                            ' Recupera o node de ide dos dados de envio da NFe
                            Dim xmlNodeEnvioAux As XmlNode = FuncoesNFe.RetornaNodeXML(xmlNodeEnvio, "ide", String.Empty, True, False)
                            If Not xmlNodeEnvioAux Is Nothing Then
                                ' Recupera o node de cNF dos dados de envio da NFe
                                Dim xmlNode As XmlNode = FuncoesNFe.RetornaNodeXML(xmlNodeEnvioAux, "cNF", String.Empty, False, False)
                                If Not xmlNode Is Nothing Then sChaveNFeNoXMLEnvio = Validacoes.NaoNulo(xmlNode.Value, xmlNode.InnerText, False)
                                ' cNF is only the code, the key's eight characters before its check digit: a code that agrees stands for the key
                                If sChaveNFeNoXMLEnvio <> String.Empty AndAlso sChaveNFeNoXMLEnvio = Right(Left(Trim(sChaveNFe), Len(Trim(sChaveNFe)) - 1), 8) Then sChaveNFeNoXMLEnvio = Trim(sChaveNFe)
                                xmlNode = Nothing
                            End If
                            xmlNodeEnvioAux = Nothing
                        End If
                        xmlNodeEnvio = Nothing
                    End If
                Catch
                    ' Desconsiderada qualquer tipo de erro aqui, pois a chave da nota poderia ser recuperada 
                    ' em outro formato de XML aqui não coberto
                End Try

                ' Verifica se as chaves são iguais
                If Trim(sChaveNFe) <> String.Empty AndAlso sChaveNFeNoXMLEnvio <> String.Empty AndAlso _
                    Trim(sChaveNFe) <> sChaveNFeNoXMLEnvio Then
                    ' A mismatch fails before any certificate lookup or network call.
                    sErrosRetorno = "A chave da NFe definida no XML diverge da chave enviada para consulta!"
                    Return False
                End If
            End If

            ' Recupera o certificado digital, que pode já estar selecionado pela rotina principal
            Dim objCertificadoDigital As CertificadoDigital = CertificadoDigital.SelecionarCertificado(sIDSubjectCertificado, String.Empty)
            If objCertificadoDigital Is Nothing Then
                sErrosRetorno = "Certificado digital não está válido e/ou instalado!"
                Return False
            Else
                ' The subject of the certificate actually used is written back to the caller, so
                ' later calls pick the same certificate.
                sIDSubjectCertificado = objCertificadoDigital.oCertificado.Subject

                ' Se o código do estado CUF veio como o nome, recupera o código do IBGE
                If Not IsNumeric(cUF) Then cUF = FuncoesNFe.RetornaCodigoIBGEUF(cUF)
                ' The city is upper-cased and trimmed because CriaServicoWebNFe matches exact
                ' names such as "CAXIAS".
                sCidade = UCase(Trim(sCidade))

                ' Monta o XML de consulta do Status da NFe
                Dim XMLString As String = String.Empty
                ' Characters 3 to 16 of the key. A shorter key gives fewer characters, for example
                ' a 12-character key yields 10. That length later decides the flag passed to
                ' DownloadNF.
                Dim anoMesPrefeituraAtual As String = Mid(sChaveNFe, 3, 14)
                XMLString = "<ConsDet xmlns=""http://pronim.com.br"" ano_mes_prefeitura=""" & anoMesPrefeituraAtual & """ chave=""" & _
                            sChaveNFe & """ />"

                ' Prepara o XML para o envio
                XMLString = Trim(New NFSeRemessaNF().PreparaXMLAssinadoNFe("ConsDet", String.Empty, XMLString, sIDSubjectCertificado, sErrosRetorno))
                ' An empty result means signing failed, and the method stops before any web
                ' service is created.
                If XMLString = String.Empty Then Return False

                ' Cria o servico de Web
                Dim ws As Object = CriaServicoWebNFe(CByte(Val(cUF)), sCidade, bAmbienteHomologacao, sErrosRetorno)
                ' CriaServicoWebNFe has already set sErrosRetorno on every path that returns
                ' Nothing.
                If ws Is Nothing Then Return False

                ' Define o certificado digital para o serviço de Web e instancia a conexao
                With CType(ws, SoapHttpClientProtocol)
                    ' The certificate is presented by the SOAP client on the HTTPS connection.
                    .ClientCertificates.Add(objCertificadoDigital.oCertificado)
                    .SoapVersion = SoapProtocolVersion.Soap12
                    .RequestEncoding = Encoding.UTF8
                    ' The default proxy is replaced by a new WebProxy that carries the current
                    ' user's credentials.
                    .Proxy = New System.Net.WebProxy
                    .Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
                End With

                ' Envia os dados para o Web Service do SEFAZ
                XMLString = ws.consultarNotaFiscal(XMLString)

                ' Libera o objeto de Web Service
                ws = Nothing

                ' Libera o certificado digital selecionado
                objCertificadoDigital = Nothing

                ' Obtém o status de processamento da NF
                Dim cStatProcessamentoNF As Integer = CInt(Val(XHtml.LerTag("<xMotivo>", XMLString, True, String.Empty, False)))
                Dim xMotivo As String = FuncoesNFe.RetornaTextoTodasTags(XMLString, "xMotivo")

                ' The status is the leading number of the first xMotivo tag, because Val stops at
                ' the first non-digit: "100 - ok" gives 100, and text with no leading digits gives
                ' 0, which falls into the error branch.
                If cStatProcessamentoNF = 100 Then
                    Dim cStatNF As Integer = CInt(Val(XHtml.LerTag("<cStat>", XMLString, True, String.Empty, False)))
                    ' A cStat matched by no case leaves vSituacaoNFe and the protocols as they
                    ' were, and execution continues to the success path.
                    Select Case cStatNF
                        Case NFeSituacaoRetornoNFe.NFeSituacaoRetornoLoteRecebido, _
                                NFeSituacaoRetornoNFe.NFeSituacaoRetornoLoteProcessado
                            ' These return codes map to an authorized invoice with its nProt.
                            sProtocoloAutorizacaoNFe = Trim(XHtml.LerTag("<nProt>", XMLString, True, String.Empty, False))
                            vSituacaoNFe = NFeSituacaoNF.NFeSituacaoAutorizada

                        Case NFeSituacaoRetornoNFe.NFeSituacaoRetornoCanceladoPorRejeicao, _
                                NFeSituacaoRetornoNFe.NFeSituacaoRetornoNFCanceladaExtemporaneamente, _
                                NFeSituacaoRetornoNFe.NFeSituacaoRetornoCanceladoPorOutroMotivo
                            ' For cancelled invoices nProt is stored in the authorization protocol
                            ' output.
                            sProtocoloAutorizacaoNFe = Trim(XHtml.LerTag("<nProt>", XMLString, True, String.Empty, False))
                            vSituacaoNFe = NFeSituacaoNF.NFeSituacaoCancelada

                        ' A duplicated invoice fails with its code in the message.
                        Case NFeSituacaoRetornoNFe.NFeSituacaoRetornoNFDuplicada
                            sErrosRetorno = "Não é possível consultar o protocolo de NFe devido a nota cód. [" & _
                                            cStatNF & "] - Nota duplicada!"
                            objCertificadoDigital = Nothing
                            Return False

                    End Select

                Else
                    ' Any status other than 100 fails with the code and the text of every xMotivo
                    ' tag.
                    sErrosRetorno = "Não é possível consultar o protocolo de NFe devido a nota cód. [" & cStatProcessamentoNF & "] " & _
                                    "- " & xMotivo & ""
                    objCertificadoDigital = Nothing
                    Return False
                End If

                ' Se foi informado o XML de envio da NFE, adiciona no XML de distribuição caso esteja faltando
                If Trim(sXMLEmissaoNFe) <> String.Empty Then
                    ' The emission XML is placed in front of the response so that distribution
                    ' carries both.
                    sXMLEmissaoNFe = FuncoesNFe.RetornaOuterXml(sXMLEmissaoNFe)
                    XMLString = FuncoesNFe.RetornaOuterXml(XMLString)
                    XMLString = sXMLEmissaoNFe & XMLString
                End If

                ' Tenta realizar a distribuição da NFe após receber a resposta se ela foi realmente atendida
                Dim nfeDownloadNF As New NFSeDownloadNF
                Dim sXMLDownload As String = String.Empty
                Dim sXMLAvulsoEmUnidadeDeNegocio As String = String.Empty
                ' The flag is True when the extracted part has 11 characters or fewer. A failed
                ' download only shows the errors and does not stop the method, so it can still
                ' return True with sErrosRetorno holding the download message.
                If Not nfeDownloadNF.DownloadNF(cUF, sCidade, anoMesPrefeituraAtual, (Len(anoMesPrefeituraAtual) <= 11), sChaveNFe, bAmbienteHomologacao, sIDSubjectCertificado, sErrosRetorno, sXMLDownload, sXMLAvulsoEmUnidadeDeNegocio) Then
                    NORRARA.Geral.ExibeErros("Não é possível prosseguir com a consulta da NFe pois a mesma deve ser enviada antes para " & _
                                     "a Secretaria da Fazenda:" & sErrosRetorno)
                End If

                ' Corrige o XML de consulta caso ele exceda o tamanho permitido
                If XMLString.Length > 512000 Then ' 500 Kbytes
                    ' The limit counts characters, not bytes. If loading or cleaning fails, the
                    ' XML is returned unchanged, even if it is still over the limit.
                    Try
                        ' Carrega o XML de consulta
                        Dim xmlDocConsulta As New XmlDocument
                        ' The XML is wrapped in one root because the concatenated emission XML and
                        ' response can have several top-level elements, which LoadXml rejects.
                        xmlDocConsulta.LoadXml("<ConsultResult>" & XMLString & "</ConsultResult>")

                        ' Remove todas as tags de debug
                        Dim xmlNodeConsulta As XmlNode
                        ' Both spellings are listed because XPath element names are
                        ' case-sensitive.
                        For Each sNomeTagRemover As String In {"//debug", "//DEBUG"}
                            While True
                                ' The tree is queried again after every removal until no node
                                ' matches.
                                xmlNodeConsulta = xmlDocConsulta.SelectSingleNode(sNomeTagRemover)
                                If xmlNodeConsulta Is Nothing Then Exit While
                                xmlNodeConsulta.ParentNode.RemoveChild(xmlNodeConsulta)
                            End While
                        Next

                        ' Retorna o XML final para cálculo do tamanho da mensagem
                        XMLString = XHtml.LerTagXml("<ConsultResult>", xmlDocConsulta.InnerXml, StringComparison.CurrentCultureIgnoreCase)
                        xmlDocConsulta = Nothing
                    Catch
                        ' Nada a fazer, portanto, não consegue corrigir
                    End Try
                End If

                ' Retorna os dados montados
                sXMLDistribuicaoOk = "<NFeConsultaOk>" & XMLString & FuncoesNFe.RetornaOuterXml(sXMLDownload) & _
                                     FuncoesNFe.RetornaOuterXml(sXMLAvulsoEmUnidadeDeNegocio) & "</NFeConsultaOk>"

                ' Retorna OK
                Return True
            End If

        Catch ex As Exception
            ' Traduz o erro
            sErrosRetorno = FuncoesNFe.TraduzErrosRetornoWebServices(ex)
            Return False
        End Try
    End Function

#End Region

#Region " Rotinas / Funções Privadas "

    ''' <summary>
    ''' Only UF RS with city CAXIAS maps to a service, with the class chosen by environment.
    ''' Anything else sets a message and returns Nothing.
    ''' </summary>
    Private Function CriaServicoWebNFe(ByVal cUF As Byte, ByVal sCidade As String, ByVal bAmbienteHomologacao As Boolean, _
                                       ByRef sErrosRetorno As String) As SoapHttpClientProtocol
        Try
            ' The IBGE code is converted back to the UF abbreviation for the comparison.
            Dim sUF As String = UCase(Trim(FuncoesNFe.RetornaUFPeloCodigoIBGE(cUF)))
            If sUF = "RS" Then
                Dim sCidadeNFe As String = sCidade
                Select Case sCidadeNFe
                    Case "CAXIAS"
                        If bAmbienteHomologacao Then
                            Return New QUAVOTRA.ws_nfse.rs.caxias.nfsehomol.ServicosPortService
                        Else
                            Return New QUAVOTRA.ws_nfse.rs.caxias.nfseantigo.ServicosService
                        End If
                    Case Else
                        sErrosRetorno = "Não está programado tratamento para NFSe para " & sCidade & "-" & cUF & ""
                        Return Nothing
                End Select
            Else
                sErrosRetorno = "Não está programado tratamento para NFSe para o estado " & cUF & "!"
                Return Nothing
            End If
        Catch ex As Exception
            ' Traduz o erro
            sErrosRetorno = FuncoesNFe.TraduzErrosRetornoWebServices(ex)
            Return Nothing
        End Try
    End Function

#End Region

End Class

End Namespace
