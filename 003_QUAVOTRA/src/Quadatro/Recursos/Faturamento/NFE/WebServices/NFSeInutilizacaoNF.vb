Imports System.Xml
Imports System.Net
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util
Imports System.Security.Cryptography.X509Certificates
Imports System.Web.Services.Protocols
Imports NORRARA.Formatacao
Imports NORRARA.Arquivos

Namespace Quadatro.Recursos.Faturamento.NFE.WebServices

    ''' <summary>
    ''' Classe contendo as instruções para transmissão do XML do Web Service de Inutilização de NF da prefeitura 
    ''' das cidades que emitem NFe através do Sistema GovBR.
    ''' </summary>
    <System.Security.SecuritySafeCritical()>
    Public NotInheritable Class NFSeInutilizacaoNF

#Region " Transmitir XML de Inutilização de Nota - Método Público "
        ''' <summary>
        ''' Transmite o XML de Inutilização de Notas para o Sefaz
        ''' </summary>
        ''' <param name="cUF">UF do Certificado Digital</param>
        ''' <param name="sCidade">Cidade do Certificado Digital</param>
        ''' <param name="sSerieNF">Série da Nota Fiscal</param>
        ''' <param name="iNumeroNF">Numero da Nota Fiscal</param>
        ''' <param name="bAmbienteHomologacao">*Obsoleto - Manter True</param>
        ''' <param name="sXMLDistribuicaoOk">XML de retorno da transmissão, se transmitido corretamente</param>
        Public Function InutilizarNF(ByVal cUF As String,
                                     ByVal sCidade As String,
                                     ByVal sCNPJEmitente As String,
                                     ByVal sSerieNF As String,
                                     ByVal iNumeroNF As Integer,
                                     ByVal iNumeroNFFim As Integer,
                                     ByVal bAmbienteHomologacao As Boolean,
                                     Optional ByRef sIDSubjectCertificado As String = "",
                                     Optional ByRef sErrosRetorno As String = "",
                                     Optional ByRef sXMLDistribuicaoOk As String = "") As Boolean

            Try
                'Seleciona o Certificado
                Dim oCertificado As CertificadoDigital = CertificadoDigital.SelecionarCertificado(sIDSubjectCertificado)
                If oCertificado Is Nothing Then
                    sErrosRetorno = "Erro ao abrir o Certificado Digital - Verifique as 'Configurações Gerais do Sistema'."
                    Return False
                End If

                ' The subject goes back through the ByRef parameter so the caller sees which
                ' certificate was chosen, and the signing step is given this same subject.
                sIDSubjectCertificado = oCertificado.oCertificado.Subject

                ' A UF given as a letter code is turned into its IBGE number, because the web
                ' service lookup below takes the UF as a number through CByte(Val(cUF)).
                If Not IsNumeric(cUF) Then
                    cUF = FuncoesNFe.RetornaCodigoIBGEUF(cUF)
                End If

                'Formata Parâmetros
                sCidade = UCase(Trim(sCidade))
                sSerieNF = Trim(sSerieNF)
                ' The CNPJ goes through So_Numeros and ImpZeros to a fixed width of 14 characters
                ' before it goes into the request.
                sCNPJEmitente = ImpZeros(So_Numeros(sCNPJEmitente), 14)

                'Define objeto XML que irá conter o Pedido
                Dim oXMLDocument As New XmlDocument
                Dim sXMLPedido As String = String.Empty

                'Nota Inicial
                Dim iNumeroNFFormatado As String = ImpZeros(So_Numeros(iNumeroNF), 9)
                'Nota Final
                Dim iNumeroNFFimFormatado As String = ImpZeros(So_Numeros(iNumeroNFFim), 9)

                'Data de Geração do XML
                Dim sDataGeracao As String = Formata_Data(Now.Date, FormatoDatas.dd_mm_aa).Replace("/"c, "-"c)
                'Hora de Geração do XML
                Dim sHoraGeracao As String = Formata_Hora(TimeOfDay, False)

                Dim sNumeroNF As Integer = iNumeroNF
                Dim sXMLNotas As String = String.Empty
                ' Both ends of the range are included, so 10 to 12 gives three
                ' numeroNota/serieNota pairs. If the end is below the start, the loop does not run
                ' and the list of voided notes is empty.
                For i As Integer = iNumeroNF To iNumeroNFFim
                    sXMLNotas &= "<numeroNota>" & i & "</numeroNota><serieNota>" & sSerieNF & "</serieNota>"
                Next
                'Cria o XML da Inutilização de NF (solicitação)
                sXMLPedido = "<inutilizarNota><cnpjPrestador>" & sCNPJEmitente & "</cnpjPrestador><dataEmissao>" & sDataGeracao & "</dataEmissao><horaEmissao>" & sHoraGeracao & "</horaEmissao><itemListaServico></itemListaServico><listaNotaInutilizada>" & sXMLNotas & "</listaNotaInutilizada></inutilizarNota >"

                'Cria o arquivo temporário que será assinado
                Dim sArquivoTemporarioParaAssinatura As String = RetornaNovoArquivoTemp(FuncoesNFe.TipoArquivoNFe.Inutilizacao, NORRARA.Arquivos.TipoExtensao.XML)

                'Cria uma instancia da classe que fará a assinatura de documentos digitais do XML
                Dim oAssinaturaDigital As New AssinaturaDigital

                'Deleta o arquivo caso já exista
                If ArquivoExiste(sArquivoTemporarioParaAssinatura) Then
                    ' The old file is deleted first so that the file to be signed holds only this
                    ' request.
                    ApagarArquivo(sArquivoTemporarioParaAssinatura)
                End If

                'Grava o No Temporário para envio e assinatura
                GravarArquivoTexto(sArquivoTemporarioParaAssinatura, sXMLPedido)

                ' Signing works on the file in place. When it fails without a message, a generic
                ' one is set so the caller always gets a reason.
                If Not oAssinaturaDigital.NFeAssinarXml(sArquivoTemporarioParaAssinatura, , sIDSubjectCertificado, sErrosRetorno, FuncoesNFe.NumeroNFe, String.Empty) Then
                    If Trim(sErrosRetorno) = String.Empty Then
                        sErrosRetorno = "Ocorreram erros indefinidos durante o processo de assinatura das mensagens da nota, sem controle definido."
                    End If
                    NORRARA.Visual.WinForms.Base.DoEvents()
                    If ArquivoExiste(sArquivoTemporarioParaAssinatura) Then
                        ApagarArquivo(sArquivoTemporarioParaAssinatura)
                    End If
                    Return False
                Else
                    'Carrega o XML de Retorno Assinado
                    If ArquivoExiste(sArquivoTemporarioParaAssinatura) Then

                        'Carrega o arquivo 
                        sXMLPedido = LerArquivoTexto(sArquivoTemporarioParaAssinatura, True)
                        ' The signed XML read from the file replaces the unsigned request from
                        ' here on.
                        NORRARA.Visual.WinForms.Base.DoEvents()

                        'Apaga o arquivo temporário
                        ApagarArquivo(sArquivoTemporarioParaAssinatura)
                    Else
                        ' A missing file after signing is reported as success is still treated as
                        ' a failure.
                        sErrosRetorno = "Ocorreram erros indefinidos durante o processo de assinatura das mensagens da nota, sem controle definido."
                        Return False
                    End If
                End If

                'Carrega o XML assinado
                oXMLDocument.LoadXml(sXMLPedido)

                'Define objeto Web Service que será utilizado para transmitir o XML
                Dim oWebService As Object = SelecionarWebServiceInutilizacao(CByte(Val(cUF)), sCidade, bAmbienteHomologacao, sErrosRetorno)

                ' When no service is found, sErrosRetorno has already been filled by
                ' SelecionarWebServiceInutilizacao.
                If oWebService Is Nothing Then
                    Return False
                Else
                    ' The cast is needed to set the certificate, SOAP 1.2 and UTF-8 encoding. The
                    ' call below on oWebService is late bound by name.
                    Dim oSoapHttpClientProtocol As SoapHttpClientProtocol = CType(oWebService, SoapHttpClientProtocol)
                    With oSoapHttpClientProtocol
                        ' The certificate is attached for TLS client authentication.
                        .ClientCertificates.Add(oCertificado.oCertificado)
                        .SoapVersion = SoapProtocolVersion.Soap12
                        .RequestEncoding = System.Text.Encoding.UTF8
                        .Proxy = New WebProxy
                        .Proxy.Credentials = CredentialCache.DefaultCredentials
                    End With
                End If

                'Envia o XML e captura o retorno do Webservice
                Dim sRetornoNotaFAT As String = Trim(oWebService.inutilizacao(oXMLDocument.DocumentElement.OuterXml))
                oWebService = Nothing

                'Libera a variável que contém o objeto do certificado digital
                oCertificado = Nothing

                'Carrega o XML de retorno
                If sRetornoNotaFAT <> String.Empty Then

                    Dim oXMLDocumentRetornoNFSe As New XmlDocument
                    ' A response that is not well-formed XML throws here, and the Catch below
                    ' turns that into False with a message.
                    oXMLDocumentRetornoNFSe.LoadXml(sRetornoNotaFAT)

                    ' The status is the answer's situacao; an answer without one keeps 99.
                    Dim sStatusNFSe As String = "99"

                    Dim oNoRoot As XmlNode
                    For Each oNoRoot In oXMLDocumentRetornoNFSe.DocumentElement.ChildNodes
                        If LCase(oNoRoot.Name) = "situacao" Then
                            sStatusNFSe = Trim(oNoRoot.InnerText)
                        End If
                    Next

                    ' Only 100 is a voiding the city accepted; a rejection or an error fails with its message.
                    If sStatusNFSe <> "100" Then
                        sErrosRetorno = "Inutilização não realizada [" & sStatusNFSe & "] - " & FuncoesNFe.RetornaTextoTodasTags(sRetornoNotaFAT, "mensagem")
                        Return False
                    End If

                    'Compila o XML de Distribuição do Processamento
                    sXMLDistribuicaoOk = "<distribuicaoInutilizacao>" & oXMLDocument.DocumentElement.OuterXml & FuncoesNFe.RetornaOuterXml(sRetornoNotaFAT) & "</distribuicaoInutilizacao>"
                    ' On success the error text is cleared, so a message left by an earlier step
                    ' is not returned together with True.
                    sErrosRetorno = String.Empty
                    Return True
                Else
                    sErrosRetorno = "Não foi possível obter o retorno a transmissão do documento."
                    Return False
                End If

            Catch ex As Exception
                ' Any exception is reported through sErrosRetorno instead of being thrown to the
                ' caller.
                sErrosRetorno = FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                Return False
            End Try
        End Function
#End Region

#Region " Definição do Web Service a ser executado - Métodos Privados "
        ''' <summary>
        ''' Picks the SOAP client for the UF and city. When there is no match, it returns Nothing
        ''' and fills sErrosRetorno.
        ''' </summary>
        Private Function SelecionarWebServiceInutilizacao(ByVal cUF As Byte,
                                                        ByVal sCidade As String,
                                                        ByVal bAmbienteHomologacao As Boolean,
                                                        ByRef sErrosRetorno As String) As SoapHttpClientProtocol
            Try
                Select Case UCase(Trim(FuncoesNFe.RetornaUFPeloCodigoIBGE(cUF)))
                    Case "RS"
                        ' Cities are matched exactly. The caller trims and upper-cases the name,
                        ' so the case labels must be upper case.
                        Select Case sCidade
                            Case "CAXIAS DO SUL"
                                ' The homologation flag chooses the test service. Otherwise the
                                ' production service is used.
                                If bAmbienteHomologacao Then
                                    Return New QUAVOTRA.ws_nfse.rs.caxias.nfsehomol.ServicosPortService
                                Else
                                    Return New QUAVOTRA.ws_nfse.rs.caxias.nfseantigo.ServicosService
                                End If
                            Case Else
                                sErrosRetorno = "Cidade '" & sCidade & "', da UF '" & cUF & "' não possui a definição de NFSe."
                                Return Nothing
                        End Select
                    Case Else
                        sErrosRetorno = "Código de UF '" & cUF & "' inválido."
                        Return Nothing
                End Select
            Catch ex As Exception
                sErrosRetorno = FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                Return Nothing
            End Try
        End Function
#End Region

    End Class

End Namespace
