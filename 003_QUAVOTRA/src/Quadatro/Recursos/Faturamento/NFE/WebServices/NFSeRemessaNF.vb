Option Explicit On

Imports NORRARA

Imports System.CodeDom
Imports System.CodeDom.Compiler
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Threading
Imports System.Xml
Imports System.Web.Services.Protocols

Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.EstruturaNFe
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.FuncoesNFe
Imports QUAVOTRA.ws_nfse.rs.caxias.nfsehomol
Imports QUAVOTRA.ws_nfse.rs.caxias.nfseantigo


Namespace Quadatro.Recursos.Faturamento.NFE.WebServices

''' <summary>
''' Sends one RPS per call in its own batch, signs it with the selected certificate, then queries
''' that batch. EnviarNF and SolicitarReciboLoteNFe report failures through the ByRef error string
''' and a False result, not exceptions.
''' </summary>
<System.Security.SecuritySafeCritical> _
Public NotInheritable Class NFSeRemessaNF

#Region " Funções Públicas "

#Region " Métodos Auxiliares Privados "

    ''' <summary>
    ''' Tenta assinar XML e retornar a string de XML assinado
    ''' </summary>
    ''' <param name="sTagAssinar">Tag do lote</param>
    ''' <param name="sTagAtributoId">Tag de assinatura</param>
    ''' <param name="sXMLDadosNFe">XML com as informações da NF-e</param>
    ''' <param name="sIDSubjectCertificado">Subject do Certificado Digital</param>
    ''' <param name="sErrosRetorno">Retorna, por referência, os erros associados a tarefa</param>
    ''' <returns>XML assinado ou String.Empty caso não consiga assinar, no caso de não conseguir os erros serão passados na variável referenciada por "sErrosRetorno"</returns>
    Public Function PreparaXMLAssinadoNFe(ByVal sTagAssinar As String, ByVal sTagAtributoId As String, ByVal sXMLDadosNFe As String, Optional ByRef sIDSubjectCertificado As String = "", Optional ByRef sErrosRetorno As String = "") As String
        ' Signs through a temporary file because the signer works on a path. The file is removed
        ' on every path that reaches the signer, so no signed or unsigned XML is left on disk.
        Dim objCertificado As CertificadoDigital
        Dim oAssinador As AssinaturaDigital
        Dim sArquivo01 As String
        Dim sXMLNFeRetorno As String

        objCertificado = CertificadoDigital.SelecionarCertificado(sIDSubjectCertificado)
        If objCertificado Is Nothing Then
            sErrosRetorno = "Certificado digital inválido. Considere obter um certificado digital, emitido por uma entidade certificadora credenciada, para poder utilizar os serviços da NF-e."
            Return String.Empty
        End If
        ' Writes the subject back so the caller and the signer below use the certificate that was
        ' actually selected.
        sIDSubjectCertificado = objCertificado.oCertificado.Subject

        sArquivo01 = Arquivos.RetornaNovoArquivoTemp("XML-NFE", "xml", False)

        oAssinador = New AssinaturaDigital
        ' Removes any old file first, so the signer only sees the XML written on the next line.
        If Arquivos.ArquivoExiste(sArquivo01) Then
            Arquivos.ApagarArquivo(sArquivo01)
        End If

        Arquivos.GravarArquivoTexto(sArquivo01, sXMLDadosNFe)

        If Not oAssinador.NFeAssinarXml(sArquivo01, String.Empty, sIDSubjectCertificado, sErrosRetorno, sTagAssinar, sTagAtributoId) Then
            ' Sets the generic message only when the signer returned no text of its own.
            If Trim(sErrosRetorno) = String.Empty Then
                sErrosRetorno = "Arquivo XML de Remessa não assinado digitalmente. Deve-se corrigir o erro para que as NF-e sejam Transmitidas a Receita Federal (Ligar TAG " & sTagAssinar & " Atributo " & sTagAtributoId & " Caso haja erro na assinatura do XML do Lote)."
            End If

            ' Lets the form process pending messages, so UI event handlers can run here before the
            ' file is deleted.
            NORRARA.Visual.WinForms.Base.DoEvents()

            If Arquivos.ArquivoExiste(sArquivo01) Then
                Arquivos.ApagarArquivo(sArquivo01)
            End If

            Return String.Empty
        Else
            If Arquivos.ArquivoExiste(sArquivo01) Then
                sXMLNFeRetorno = Arquivos.LerArquivoTexto(sArquivo01, True)

                NORRARA.Visual.WinForms.Base.DoEvents()

                Arquivos.ApagarArquivo(sArquivo01)

                ' An empty string means failure to every caller, and the reason is then in
                ' sErrosRetorno.
                PreparaXMLAssinadoNFe = sXMLNFeRetorno

            Else
                sErrosRetorno = "Arquivo XML de Remessa não assinado digitalmente. Deve-se corrigir o erro para que as NF-e sejam Transmitidas a Receita Federal (Ligar TAG " & sTagAssinar & " Atributo " & sTagAtributoId & " Caso haja erro na assinatura do XML do Lote)."
                PreparaXMLAssinadoNFe = String.Empty
            End If

        End If

    End Function

#End Region

    ''' <summary>
    ''' Transmite a Nota Fiscal para a SEFAZ
    ''' </summary>
    ''' <param name="cUF">IBGE com o Código da UF</param>
    ''' <param name="sCidade">Cidade </param>
    ''' <param name="vDadosNF">Informações da Nota Fiscal</param>
    ''' <param name="bAmbienteHomologacao">TRUE para Homologação ou FALSE para Produção</param>
    ''' <param name="sIDSubjectCertificado">Subject do Certificado Digital</param>
    ''' <param name="sErrosRetorno">Retorna, por referência, os erros associados a tarefa</param>
    ''' <param name="sXMLDistribuicaoOk">Distribuição XML Ok</param>
    ''' <param name="sChaveNFe">Chave gerada para a NF</param>
    ''' <returns>TRUE quando a nota foi transmitida e o lote consultado com sucesso ou FALSE caso houver erro.</returns>
    Public Function EnviarNF(ByVal cUF As String, ByVal sCidade As String, ByRef vDadosNF As NFeNotaFiscal, ByVal bAmbienteHomologacao As Boolean, Optional ByRef sIDSubjectCertificado As String = "", Optional ByRef sErrosRetorno As String = "", Optional ByRef sXMLDistribuicaoOk As String = "", Optional ByRef sChaveNFe As String = "") As Boolean
        ' Any exception from XML parsing, signing or the SOAP call is caught at the bottom and
        ' turned into text.
        Try
            Dim vCertificado As CertificadoDigital
            Dim sXmlNFe As String
            Dim sXmlNFePorTempo As String

            vCertificado = CertificadoDigital.SelecionarCertificado(sIDSubjectCertificado)
            If vCertificado Is Nothing Then
                sErrosRetorno = "Certificado digital inválido. Considere obter um certificado digital, emitido por uma entidade certificadora credenciada, para poder utilizar os serviços da NF-e."
                Return False
            End If
            sIDSubjectCertificado = vCertificado.oCertificado.Subject

            If Not IsNumeric(cUF) Then
                cUF = FuncoesNFe.RetornaCodigoIBGEUF(cUF)
            End If
            sCidade = UCase(Trim(sCidade))

            Dim oNFSe As New QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.ChavesNFe

            ' The key is generated with CodigoNF and DV at zero.
            vDadosNF.Cabecalho.CodigoNF = 0
            vDadosNF.Cabecalho.DV = 0
            vDadosNF.Cabecalho.Info.ChaveNFe = oNFSe.GeraChaveNFSe(cUF, vDadosNF.Cabecalho.DataEmissao, vDadosNF.Emitente.DOC1, vDadosNF.Cabecalho.ModeloNF, vDadosNF.Cabecalho.SerieNF, vDadosNF.Cabecalho.NumeroNF, vDadosNF.Cabecalho.TipoEmissao, vDadosNF.Cabecalho.CodigoNF)
            oNFSe = Nothing

            ' The key is copied out before the XML is built, so the caller gets it even if a later
            ' step fails.
            sChaveNFe = vDadosNF.Cabecalho.Info.ChaveNFe

            vDadosNF.Cabecalho.DV = Nothing

            sXmlNFe = EstruturaNFe.GeraXmlNFSe(vDadosNF, sErrosRetorno)
            ' GeraXmlNFSe puts its reasons in sErrosRetorno, so returning here keeps them.
            If Trim(sXmlNFe) = String.Empty Then Return False

            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.LoadXml(sXmlNFe)

            ' Pega somente o node - não traz as TAGs originais.
            sXmlNFe = xmlDoc.DocumentElement.OuterXml

            sXmlNFePorTempo = String.Empty

            ' **********************************
            ' * Cria XML com a ID para Remessa *
            ' **********************************
            Dim sIDRemessa As String
            ' The number only changes once a second, so two sends in the same second get the same
            ' batch number. The clock is read once, so all parts are of the same moment.
            Dim dAgora As Date = Now
            sIDRemessa = NORRARA.Formatacao.ImpZeros(dAgora.Year, 4) & "-" & _
                         NORRARA.Formatacao.ImpZeros(dAgora.Month, 2) & "-" & _
                         NORRARA.Formatacao.ImpZeros(dAgora.Day, 2) & "." & _
                         NORRARA.Formatacao.ImpZeros(dAgora.Hour, 2) & ":" & _
                         NORRARA.Formatacao.ImpZeros(dAgora.Minute, 2) & ":" & _
                         NORRARA.Formatacao.ImpZeros(dAgora.Second, 2)

            ' QuantidadeRps is fixed at 1 and must match the single RPS put into ListaRps. The
            ' CNPJ is inserted as text without XML escaping.
            sXmlNFePorTempo = "<LoteRps versao=""1.00""><CpfCnpj><Cnpj>" & vDadosNF.Emitente.DOC1 & "</Cnpj></CpfCnpj><NumeroLote>" & sIDRemessa & "</NumeroLote><QuantidadeRps>1</QuantidadeRps><ListaRps>" & sXmlNFe & "</ListaRps></LoteRps>"

            ' ************************************************************
            ' * FIM - Cria XML com a ID para Remessa                     *
            ' ************************************************************

            sXmlNFePorTempo = Trim(PreparaXMLAssinadoNFe("LoteRps", "", sXmlNFePorTempo, sIDSubjectCertificado, sErrosRetorno))
            If sXmlNFePorTempo = String.Empty Then Return False

            ' IBGE state codes are two digits, so they fit in a Byte. A non-numeric cUF was
            ' already converted above.
            Dim xNFeCabMsg As Object = RetornaCabecalhoWS_NFE(CByte(Val(cUF)), sCidade, bAmbienteHomologacao, sErrosRetorno)

            If xNFeCabMsg Is Nothing Then Return False

            ' The two generated proxy classes are unrelated types. That is why the client is held
            ' as Object and enviarLoteNotas is called late-bound, and both classes must expose
            ' a method with that name.
            With CType(xNFeCabMsg, SoapHttpClientProtocol)
                ' No array "ClientCertificates" você pode associar mais de um certificado.
                .ClientCertificates.Add(vCertificado.oCertificado)
                .SoapVersion = SoapProtocolVersion.Soap12
                ' Encoding do XML
                .RequestEncoding = Text.Encoding.UTF8
                ' A WebProxy with no address sends requests directly to the service instead of
                ' through the system proxy.
                .Proxy = New WebProxy()
                .Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
            End With

            Dim sRetNFe As String = xNFeCabMsg.enviarLoteNotas(sXmlNFePorTempo)

            xNFeCabMsg = Nothing

            ' Val returns 0 for a missing or non-numeric tag, so anything other than 100 takes the
            ' error branch.
            Dim iCodStatus As Integer = Val(XHtml.LerTag("ListaMensagemRetorno", sRetNFe))
            Dim sNumeroProtocolo As String
            Dim sMotivo As String
            Dim sTextoErro As String

            sMotivo = FuncoesNFe.RetornaTextoTodasTags(sRetNFe, "Mensagem")

            sNumeroProtocolo = String.Empty

            If iCodStatus = 100 Then
                ' This value is sent as NumeroProtocolo in the batch query.
                sNumeroProtocolo = Trim(XHtml.LerTag("CodigoVerificacao", sRetNFe))

                sErrosRetorno = String.Empty
            Else
                sTextoErro = String.Empty
                If sMotivo.ToLower.Contains("schema") AndAlso sMotivo.Contains("errorsType") Then
                    sTextoErro = sTextoErro & "Erro de Schema."
                End If

                sErrosRetorno = "Código [" & iCodStatus & "] Mensagem: [" & sMotivo & "]" & If(sTextoErro = String.Empty, String.Empty, " Erros: (") & sTextoErro

                vCertificado = Nothing
                Return False
            End If

            ' ******************************************************************************************************
            ' * Aguarda alguns segundos pois a Receita Federal demora até 6 segundos para ter as NFe disponíveis
            Thread.Sleep(8000)
            ' * FIM - Aguarda alguns segundos pois a Receita Federal demora até 6 segundos para ter as NFe disponíveis
            ' ******************************************************************************************************
            Return SolicitarReciboLoteNFe(cUF, sCidade, sNumeroProtocolo, sXmlNFe, vDadosNF, vCertificado, sIDSubjectCertificado, bAmbienteHomologacao, sErrosRetorno, sXMLDistribuicaoOk)

        Catch ex As Exception
            ' Converts the exception into a message. The caller only ever sees False and text.
            sErrosRetorno = FuncoesNFe.TraduzErrosRetornoWebServices(ex)
            Return False
        End Try
    End Function

#End Region


#Region " Métodos Privados "

    ''' <summary>
    ''' Consulta o lote de remessa da NF enviado ao web service
    ''' </summary>
    ''' <param name="cUF">Código IBGE da UF</param>
    ''' <param name="sCidade">Cidade do web service</param>
    ''' <param name="sIDReciboLote">Protocolo do lote, retornado pelo web service no método "EnviarNF"</param>
    ''' <param name="sXmlNFe">XML com a NF</param>
    ''' <param name="vDadosNF">Informações da Nota Fiscal</param>
    ''' <param name="vCertificado">Certificado Digital</param>
    ''' <param name="sIDSubjectCertificado">Subject do Certificado Digital</param>
    ''' <param name="bAmbienteHomologacao">TRUE caso estiver em ambiente de homologação ou FALSE caso esteja em ambiente de produção</param>
    ''' <param name="sErrosRetorno">Retorna, por referência, os erros associados a tarefa</param>
    ''' <param name="sXMLDistribuicaoOk">Distribuição XML Ok</param>
    ''' <returns>TRUE caso o envio tenha sido feito com sucesso ou FALSE caso ouver erro e passado para a variável a mensagem de retorno do web service</returns>
    ''' <remarks>
    ''' Esse método deve ser chamado de EnviarNF.
    ''' </remarks>
    Public Function SolicitarReciboLoteNFe(ByVal cUF As String, ByVal sCidade As String, ByVal sIDReciboLote As String, ByVal sXmlNFe As String, ByRef vDadosNF As NFeNotaFiscal, ByRef vCertificado As CertificadoDigital, ByVal sIDSubjectCertificado As String, ByVal bAmbienteHomologacao As Boolean, Optional ByRef sErrosRetorno As String = "", Optional ByRef sXMLDistribuicaoOk As String = "") As Boolean
        ' Queries the batch sent by EnviarNF. On success it fills the protocol, its date and the
        ' authorised status in vDadosNF, and builds the distribution XML.
        Try
            Dim sXml As String = String.Empty

            ' *******************************************
            ' * Cria o XML com o ID do Recibo de Lote
            ' *******************************************
            sXml = "<ConsultarLoteRps xmlns=""http://www.abrasf.org.br/nfse.xsd"" versao=""1.00"">" & _
"<Prestador>" & _
    "<CpfCnpj>" & _
        "<Cnpj>" & vDadosNF.Emitente.DOC1 & "</Cnpj>" & _
    "</CpfCnpj>" & _
"</Prestador>" & _
"<Protocolo>" & _
    "<NumeroProtocolo>" & sIDReciboLote & "</NumeroProtocolo>" & _
"</Protocolo>" & _
"</ConsultarLoteRps>"
            ' *******************************************
            ' * FIM - Cria o XML com o ID do Recibo de Lote
            ' *******************************************

            ' *****************
            ' * Assina XML de Consulta do Retorno
            ' *****************
            sXml = Trim(PreparaXMLAssinadoNFe("ConsultarLoteRps", String.Empty, sXml, sIDSubjectCertificado, sErrosRetorno))
            ' Signing failed, and the reason is already in sErrosRetorno.
            If sXml = String.Empty Then Return False
            ' *****************
            ' * FIM - Assina XML de Consulta do Retorno
            ' *****************

            Dim xNFeRetRecepcao As Object = RetornaCabecalhoWS_RET_RECEPCAO_LOTE(CByte(Val(cUF)), sCidade, bAmbienteHomologacao, sErrosRetorno)

            ' The factory compares the city as given, so a caller other than EnviarNF must pass it
            ' trimmed and upper-case, for example "CAXIAS".
            If xNFeRetRecepcao Is Nothing Then Return False

            With CType(xNFeRetRecepcao, SoapHttpClientProtocol)
                ' No array "ClientCertificates" você pode associar mais de um certificado.
                .ClientCertificates.Add(vCertificado.oCertificado)
                .SoapVersion = SoapProtocolVersion.Soap12
                ' Encoding do XML
                .RequestEncoding = Text.Encoding.UTF8
                .Proxy = New WebProxy()
                .Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
            End With

            ' Retorna o XML :)
            Dim sResult As String = xNFeRetRecepcao.obterReciboLote(sXml)

            ' This is the only query made, with no retry, so a batch still being processed is
            ' reported as an error.
            xNFeRetRecepcao = Nothing

            ' Liberando o objeto
            vCertificado = Nothing

            ' *************************************************
            ' * Verifica os retornos se está tudo OK sem erros
            ' *************************************************
            Dim iCodStatus As Integer
            Dim sMotivo As String

            ' Only the status inside ConsultarLoteRpsResposta is read, using a case-insensitive
            ' match on the tag name.
            iCodStatus = Val(XHtml.LerTag("ListaMensagemRetorno", XHtml.LerTagXml("ConsultarLoteRpsResposta", sResult, StringComparison.CurrentCultureIgnoreCase)))

            sMotivo = FuncoesNFe.RetornaTextoTodasTags(sResult, "Mensagem")
            ' *************************************************
            ' * FIM - Verifica os retornos se está tudo OK sem erros
            ' *************************************************

            If iCodStatus = 100 Then
                ' The protocol date is the local date of this query, not a date taken from the
                ' response.
                vDadosNF.Cabecalho.Info.DataProtocolo = NORRARA.Formatacao.Formata_Data(Today, NORRARA.Formatacao.FormatoDatas.ISO8601)

                ' The protocol is derived from the Mensagem text with hyphens (and the dots that
                ' RetornaTextoTodasTags wraps it in) removed, not from a protocol tag.
                vDadosNF.Cabecalho.Info.Protocolo = NORRARA.Numeros.ValRight(Replace(Replace(sMotivo, "-", String.Empty), ".", String.Empty))

                sErrosRetorno = String.Empty

                ' *********************************************************************************************************************
                ' * Transmissão Nota Ok! Agora, devemos setar a situação da NF e deixar essa informação disponível para o ERP do Cliente
                ' *********************************************************************************************************************
                vDadosNF.Cabecalho.Info.SituacaoNF = NFeSituacaoNF.NFeSituacaoAutorizada
                ' *********************************************************************************************************************
                ' * FIM - Transmissão Nota Ok! Agora, devemos setar a situação da NF e deixar essa informação disponível para o ERP do Cliente
                ' *********************************************************************************************************************

                '' *****************************************************************
                '' * Monta o XML de Retorno para ser salvo no Banco de Dados
                '' *****************************************************************
                Dim xDownLoadNF As New NFSeDownloadNF

                Dim sXMLConsultaNota As String = String.Empty
                Dim sXMLConsultaNotaCanc As String = String.Empty

                ' A failed download is only shown to the user. The method still returns True, and
                ' any part not received stays empty in the distribution XML.
                If Not xDownLoadNF.DownloadNF(cUF, sCidade, vDadosNF.Emitente.DOC1, vDadosNF.Emitente.TipoPF, vDadosNF.Cabecalho.Info.ChaveNFe, _
                                              bAmbienteHomologacao, sIDSubjectCertificado, sErrosRetorno, sXMLConsultaNota, sXMLConsultaNotaCanc) Then
                    NORRARA.Geral.ExibeErros("Erro na hora de fazer o download da NFe no web-services da NF-e, Motivo: " & sErrosRetorno)
                End If

                ' The order is the RPS sent, the batch query response, the note, then the
                ' cancellation data.
                sXMLDistribuicaoOk = "<Produto>" & _
                                        sXmlNFe & _
                                        FuncoesNFe.RetornaOuterXml(sResult) & _
                                        FuncoesNFe.RetornaOuterXml(sXMLConsultaNota) & _
                                        FuncoesNFe.RetornaOuterXml(sXMLConsultaNotaCanc) & _
                                    "</Produto>"
                '' *****************************************************************
                '' * FIM - Monta o XML de Retorno para ser salvo no Banco de Dados
                '' *****************************************************************

                Return True
            Else
                Dim sTextoErroLog As String

                sTextoErroLog = String.Empty

                ' sTextoErroLog receives the reason the log could not be written. It goes into the
                ' message even when empty.
                FuncoesNFe.GravarLogErroNF("Erro na NF número: [" & vDadosNF.Cabecalho.NumeroNF & "] e Série: [" & vDadosNF.Cabecalho.SerieNF & "] Cód Exemplo de Erro: [" & iCodStatus & "] Descrição do retorno do WS: [" & sMotivo & "] Conteúdo do XML: [" & sXmlNFe, iCodStatus, True, sTextoErroLog)

                sErrosRetorno = "Código [" & iCodStatus & "] Mensagem: [" & sMotivo & "]" & " - Motivo que não foi possível gravar no LOG: [" & sTextoErroLog & "]."

                Return False
            End If

        Catch ex As Exception
            sErrosRetorno = FuncoesNFe.TraduzErrosRetornoWebServices(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Método com um objeto do tipo Soap de acordo com a versão
    ''' </summary>
    ''' <param name="iCodigoEstado">Código IBGE da UF</param>
    ''' <param name="sNomeDosServicos">Cidade do web service</param>
    ''' <param name="bEhHomologacao">TRUE para homologação ou FALSE para produção</param>
    ''' <param name="sErrosCopiados">Retorna, por referência, os erros associados a tarefa</param>
    ''' <returns>Um objeto do tipo SoapHttpClientProtocol ou Nothing caso não haja WS.</returns>
    Private Function RetornaCabecalhoWS_NFE(ByVal iCodigoEstado As Byte, ByVal sNomeDosServicos As String, ByVal bEhHomologacao As Boolean, ByRef sErrosCopiados As String) As SoapHttpClientProtocol
        ' Returns a new client on every call, so certificate and proxy settings must be applied
        ' each time.
        Try
            Dim vUFWS As String = UCase(Trim(FuncoesNFe.RetornaUFPeloCodigoIBGE(iCodigoEstado)))

            Select Case vUFWS
                Case "RS"
                    ' Only RS with "CAXIAS" is mapped. The match is exact and case-sensitive.
                    Select Case sNomeDosServicos
                        Case "CAXIAS"
                            ' Test and production use different generated proxy classes, nfsehomol
                            ' and nfseantigo.
                            If bEhHomologacao Then
                                Dim xNFeCab_RS_Caxias_Homolo As New ws_nfse.rs.caxias.nfsehomol.ServicosPortService

                                Return xNFeCab_RS_Caxias_Homolo
                            Else
                                Dim xNFeCab_RS_Caxias As New ws_nfse.rs.caxias.nfseantigo.ServicosService

                                Return xNFeCab_RS_Caxias
                            End If
                        Case Else
                            sErrosCopiados = "Nome dos serviços do WS não disponíveis ou configurados para o " & sNomeDosServicos & " e o Código de UF: " & iCodigoEstado & "."
                            Return Nothing
                    End Select
                Case Else
                    sErrosCopiados = "Não implementado o Web Service para o código UF " & iCodigoEstado & "."
                    Return Nothing
            End Select
        Catch ex As Exception
            sErrosCopiados = FuncoesNFe.TraduzErrosRetornoWebServices(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Método com um objeto do tipo Soap de acordo com a versão
    ''' </summary>
    ''' <param name="iCodigoEstado">Código IBGE da UF</param>
    ''' <param name="sNomeDosServicos">Cidade do web service</param>
    ''' <param name="bEhHomologacao">TRUE para homologação ou FALSE para produção</param>
    ''' <param name="sErrosCopiados">Retorna, por referência, os erros associados a tarefa</param>
    ''' <returns>Um objeto do tipo SoapHttpClientProtocol ou Nothing caso não haja WS.</returns>
    Private Function RetornaCabecalhoWS_RET_RECEPCAO_LOTE(ByVal iCodigoEstado As Byte, ByVal sNomeDosServicos As String, ByVal bEhHomologacao As Boolean, ByRef sErrosCopiados As String) As SoapHttpClientProtocol
        ' Returns the same service classes as RetornaCabecalhoWS_NFE. Sending and querying go to
        ' the same endpoint, so a new city must be added to both factories.
        Try
            Dim vUFWS As String = UCase(Trim(FuncoesNFe.RetornaUFPeloCodigoIBGE(iCodigoEstado)))

            Select Case vUFWS
                Case "RS"
                    Select Case sNomeDosServicos
                        Case "CAXIAS"
                            If bEhHomologacao Then
                                Dim xNFeCab_RS_Caxias_Homolo As New ws_nfse.rs.caxias.nfsehomol.ServicosPortService

                                Return xNFeCab_RS_Caxias_Homolo
                            Else
                                Dim xNFeCab_RS_Caxias As New ws_nfse.rs.caxias.nfseantigo.ServicosService

                                Return xNFeCab_RS_Caxias
                            End If
                        Case Else
                            sErrosCopiados = "Nome dos serviços do WS não disponíveis ou configurados para o " & sNomeDosServicos & " e o Código de UF: " & iCodigoEstado & "."
                            Return Nothing
                    End Select
                Case Else
                    sErrosCopiados = "Não implementado o Web Service para o código UF " & iCodigoEstado & "."
                    Return Nothing
            End Select
        Catch ex As Exception
            sErrosCopiados = FuncoesNFe.TraduzErrosRetornoWebServices(ex)
            Return Nothing
        End Try
    End Function


#End Region


End Class

End Namespace
