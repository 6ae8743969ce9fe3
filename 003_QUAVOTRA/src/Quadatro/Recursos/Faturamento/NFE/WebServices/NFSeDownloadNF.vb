Namespace Quadatro.Recursos.Faturamento.NFE.WebServices
    ''' <summary>
    ''' Classe que disponibiliza os métodos referentes a Download da NFe
    ''' </summary>
    <System.Security.SecuritySafeCritical> _
    Public NotInheritable Class NFSeDownloadNF
        ''' <summary>
        ''' Realiza o download do XML de NFSe
        ''' </summary>
        ''' <param name="cUF"> Código da UF do Emitente do Documento Fiscal. </param>
        ''' <param name="sCidade">Cidade do Emitente do documento</param>
        ''' <param name="sCNPJEmitente">CNPJ/CPF do Emitente da NFSe</param>
        ''' <param name="bTipoPF">Indica se o Emitente é uma Pessoa Física</param>
        ''' <param name="sChaveNFe">Chave de acesso da Nota fiscal que se deseja realizar o download do Xml</param>
        ''' <param name="bAmbienteHomologacao">Ambiente de Homologação está ativo?</param>
        ''' <param name="sIDSubjectCertificado">Nome do Subject que estará armazenado o Nome do Certificado Digital utilizado para fazer a comunicação via WebServices. Se o valor informado não existir, o certificado mais atual será selecionado.</param>
        ''' <param name="sErrosRetorno">Variável passada por referência, caso ocorra alguma mensagem de erro na funcionalidade está sendo armazenada nessa variável.</param>
        ''' <param name="sXMLDistribuicaoOk">Se o download da NFe for feito com sucesso, o XML de Distribuição da NFe é armazenado dentro desta váriavel por meio de referência.</param>
        ''' <param name="sXmlDanfe">Se o download da NFe for feito com sucesso, o XML do Pedido de Consulta da NFe é armazenado dentro desta váriavel por meio de referência.</param>
        ''' <returns>Retorna True se a execução da funcionalidade tiver sido executada com sucesso.</returns>
        Public Function DownloadNF(ByVal cUF As String, ByVal sCidade As String, ByVal sCNPJEmitente As String, ByVal bTipoPF As Boolean, _
                                   ByVal sChaveNFe As String, ByVal bAmbienteHomologacao As Boolean, Optional ByRef sIDSubjectCertificado As String = "", _
                                   Optional ByRef sErrosRetorno As String = "", Optional ByRef sXMLDistribuicaoOk As String = "", Optional ByRef sXmlDanfe As String = "") As Boolean

            'Se o código da UF não for numérico, provavelmente foi enviado o Estado, logo, deve-se converter para código.
            If Not IsNumeric(cUF) Then
                ' Val(cUF) later passes this value to InstanciarObjetoWebService as a Byte, so it
                ' must be numeric by then. A state abbreviation such as "RS" becomes its IBGE code
                ' (43). A value that is still not numeric gives 0, and no UF matches 0.
                cUF = NFE.Util.FuncoesNFe.RetornaCodigoIBGEUF(cUF)
            End If
            ' The city is trimmed and upper-cased here because InstanciarObjetoWebService compares
            ' it with the literal "CAXIAS". A name such as " Caxias " would otherwise fall into
            ' the "município não programado" branch.
            sCidade = UCase(Trim(sCidade))
            ' Dots, slashes and dashes are stripped, so "12.345.678/0001-90" becomes
            ' "12345678000190" before its length is adjusted.
            sCNPJEmitente = NORRARA.Formatacao.So_Numeros(sCNPJEmitente, False)
            ' The document goes to the length that matches the person type: 11 characters for a
            ' CPF (pessoa física), 14 for a CNPJ.
            If bTipoPF = True Then 'Se for pessoa física
                sCNPJEmitente = NORRARA.Formatacao.ImpZeros(sCNPJEmitente, 11, False, True, False)
            Else
                sCNPJEmitente = NORRARA.Formatacao.ImpZeros(sCNPJEmitente, 14, False, True, False)
            End If
            ' The key is trimmed before the checks, so surrounding spaces neither count toward the
            ' 39 characters nor reach the request XML.
            sChaveNFe = UCase(Trim(sChaveNFe))
            ' An empty key gets its own message and is rejected before the length rule is applied.
            If Trim(sChaveNFe) = String.Empty Then
                sErrosRetorno = "A Chave da Nota fiscal foi ignorada e deve ser informada!"
                Return False
            Else
                ' Only a key of exactly 39 characters is accepted. Nothing is sent to the web
                ' service otherwise.
                If Len(sChaveNFe) <> 39 Then
                    sErrosRetorno = "A Chave da Nota fiscal deve conter 39 caracteres!"
                    Return False
                End If
            End If
            'Seleciona o certificado a ser utilizado no envio do arquivo
            Dim oCertificado As Util.CertificadoDigital = Util.CertificadoDigital.SelecionarCertificado(sIDSubjectCertificado, String.Empty)
            ' Without a certificate nothing can be signed, so the method stops before any
            ' temporary file or web service call.
            If oCertificado Is Nothing Then
                sErrosRetorno = "O Certificado Digital não foi encontrado! Verifique se o mesmo foi devidamente instalado."
                Return False
            Else
                ' The subject of the certificate actually chosen is written back to the caller. It
                ' may differ from the one requested when that one was not found.
                sIDSubjectCertificado = oCertificado.oCertificado.Subject
            End If
            'Chamar o método Download da NFe
            If MontaParametroConsultaLotes(cUF, sCidade, sCNPJEmitente, bTipoPF, sChaveNFe, bAmbienteHomologacao, oCertificado, sErrosRetorno, sXMLDistribuicaoOk) = True Then
                'O Retorno do WebService de Download da NFe deve ser tratado para continuar um processo.
                If MontaParametroDownload(cUF, sCidade, sCNPJEmitente, bTipoPF, sChaveNFe, bAmbienteHomologacao, oCertificado, sErrosRetorno, sXmlDanfe) = True Then
                    Dim sXMLPedidoDanfe As String = String.Empty
                    ' This step is optional. sXmlDanfe is replaced by the combined nfeProc only
                    ' when this call succeeds. Otherwise sXmlDanfe keeps the distribution XML from
                    ' MontaParametroDownload, and the method still returns True. sErrosRetorno may
                    ' then hold this call's error text, so callers must judge success by the
                    ' return value.
                    If MontaParametroPedidoDanfe(cUF, sCidade, sCNPJEmitente, bTipoPF, sChaveNFe, bAmbienteHomologacao, oCertificado, sErrosRetorno, sXMLPedidoDanfe) = True Then
                        ' The result wraps the distribution response and the second PDF response
                        ' in an nfeProc root with the portal namespace and versao 2.00.
                        sXmlDanfe = "<nfeProc xmlns=""http://www.portalfiscal.inf.br/nfe"" versao=""2.00"">" & NFE.Util.FuncoesNFe.RetornaOuterXml(sXmlDanfe) & NFE.Util.FuncoesNFe.RetornaOuterXml(sXMLPedidoDanfe) & "</nfeProc>"
                    End If
                    ' This clears only the local reference. The certificate object itself is not
                    ' disposed here.
                    oCertificado = Nothing
                    Return True
                Else
                    oCertificado = Nothing
                    Return False
                End If
            Else
                oCertificado = Nothing
                Return False
            End If
        End Function
        ''' <summary>
        ''' Monta o Parâmetro XML para execução do Download do XML da NFe
        ''' </summary>
        ''' <param name="cUF">Código IBGE da UF do Emitente</param>
        ''' <param name="sCidade">Cidade do Emitente</param>
        ''' <param name="sCNPJEmitente">CNPJ/CPF do Emitente da Nota Fiscal.</param>
        ''' <param name="bTipoPF">Tipo de Pessoa do Emitente = Física?</param>
        ''' <param name="sChaveNota">Chave de acesso da Nota fiscal que se deseja realizar o download do XML.</param>
        ''' <param name="bAmbienteHomologacao">Ambiente de Homologação está ativo?</param>
        ''' <param name="oCertificado">Certificado Digital da Empresa, objeto já por referência.</param>
        ''' <param name="sErrosRetorno">Variável passada por referência, caso ocorra alguma mensagem de erro na funcionalidade está sendo armazenada nessa variável.</param>
        ''' <param name="sXMLPedidoLote">Se a montagem da funcionalidade tiver sido executada com sucesso, o XML utilizado para realizar o Download do lote é armazenado dentro desta váriavel.</param>
        ''' <returns>Retorna True se a execução da funcionalidade tiver sido executada com sucesso.</returns>
        Private Function MontaParametroConsultaLotes(ByVal cUF As String, ByVal sCidade As String, ByVal sCNPJEmitente As String, ByVal bTipoPF As Boolean, _
                            ByVal sChaveNota As String, ByVal bAmbienteHomologacao As Boolean, ByRef oCertificado As Util.CertificadoDigital, ByRef sErrosRetorno As String, _
                            ByRef sXMLPedidoLote As String) As Boolean
            Dim arquivo As String = String.Empty
            Try
                Dim xmlDoc As New Xml.XmlDocument
                Dim sXMLPedidoDownload As String = String.Empty
                'document montado com o XML do pedido
                sXMLPedidoDownload = "<consulta_nota_detalhe_pdf xmlns=""https://www.caxias.rs.gov.br/ws/ServicosNotaFiscalEletronica_xsd.xsd""><NotaFiscal>" & sCNPJEmitente & "</NotaFiscal><ChaveAcesso>" & sChaveNota & "</ChaveAcesso></consulta_nota_detalhe_pdf>"
                ' NFeAssinarXml signs a file by path, so the request is round-tripped through a
                ' temporary file.
                arquivo = NORRARA.Arquivos.RetornaNovoArquivoTemp("RS_PEDIDO_LOTE", ".xml", False, String.Empty)
                Dim oAssDig As New Util.AssinaturaDigital
                'se o arquivo já existir deletar antes de gerar o novo.
                If NORRARA.Arquivos.ArquivoExiste(arquivo, False) = True Then NORRARA.Arquivos.ApagarArquivo(arquivo, False, False, String.Empty)
                ' The element name given to NFeAssinarXml must match the root element written here
                ' (consulta_nota_detalhe_pdf). Otherwise the signer is pointed at an element the
                ' request does not contain.
                NORRARA.Arquivos.GravarArquivoTexto(arquivo, sXMLPedidoDownload, False, False, Nothing, String.Empty)
                ''Executa a Assinatura Digital
                If oAssDig.NFeAssinarXml(arquivo, String.Empty, oCertificado.oCertificado.Subject, sErrosRetorno, "consulta_nota_detalhe_pdf", String.Empty, String.Empty) = False Then
                    'Se não for retornado o erro por parâmetro, apresenta o erro default
                    If Trim(sErrosRetorno) = String.Empty Then sErrosRetorno = "Houve erro na assinatura do XML! Verifique se a Biblioteca DSAssinadoraNFEe está instalada."
                    NORRARA.Visual.WinForms.Base.DoEvents()
                    ' The temporary file is removed on signing failure as well, so failed attempts
                    ' leave nothing behind.
                    If NORRARA.Arquivos.ArquivoExiste(arquivo, False) = True Then NORRARA.Arquivos.ApagarArquivo(arquivo, False, False, String.Empty)
                    Return False
                End If
                ' The signed request is whatever the signer left in the file. If the file is gone,
                ' this is treated as a signing failure.
                If NORRARA.Arquivos.ArquivoExiste(arquivo, False) = True Then
                    sXMLPedidoDownload = NORRARA.Arquivos.LerArquivoTexto(arquivo, True, Nothing, String.Empty, False)
                    NORRARA.Visual.WinForms.Base.DoEvents()
                    ' The file is deleted as soon as its content has been read back. From here on
                    ' the request exists only in memory.
                    NORRARA.Arquivos.ApagarArquivo(arquivo, False, False, String.Empty)
                Else
                    sErrosRetorno = "Houve erro na assinatura do XML! Verifique se a Biblioteca DSAssinadoraNFEe está instalada."
                    Return False
                End If
                ' Only DocumentElement.OuterXml is sent later, so this declaration does not reach
                ' the web service. It only precedes the content given to LoadXml.
                sXMLPedidoDownload = "<?xml version=""1.0"" encoding=""utf-8""?>" & sXMLPedidoDownload
                xmlDoc.LoadXml(sXMLPedidoDownload)
                'Invoca o Web Service
                ''montagem do metodo do web service com os parametros
                Dim objWSNFSe As Object
                ' Each call creates a new client instance, so the certificate and protocol
                ' settings below are set again every time. A cUF above 255 does not fit the Byte
                ' parameter and ends in the Catch below.
                objWSNFSe = InstanciarObjetoWebService(Val(cUF), sCidade, bAmbienteHomologacao, sErrosRetorno)
                ' When no client is returned, InstanciarObjetoWebService has already filled
                ' sErrosRetorno.
                If objWSNFSe Is Nothing Then
                    Return False
                End If
                ' objWSNFSe is declared As Object, so obterNotasEmPDF is resolved at run
                ' time. Every client class InstanciarObjetoWebService can return must expose that
                ' method taking a string.
                Dim objClientProtocol As System.Web.Services.Protocols.SoapHttpClientProtocol = CType(objWSNFSe, System.Web.Services.Protocols.SoapHttpClientProtocol)
                ' The company certificate is attached to the HTTPS connection as a client
                ' certificate, separately from the signature inside the XML.
                objClientProtocol.ClientCertificates.Add(oCertificado.oCertificado) 'Carrega o Certificado Digital da Empresa.
                ' The request is sent as SOAP 1.2 with a UTF-8 body.
                objClientProtocol.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
                objClientProtocol.RequestEncoding = System.Text.Encoding.UTF8
                ' A WebProxy built without an address sends the request directly instead of
                ' through the system proxy. The default credentials are those of the current
                ' Windows user.
                objClientProtocol.Proxy = New System.Net.WebProxy
                objClientProtocol.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
                ' Only the signed root element is passed, as a string.
                Dim sXMLRetorno As String = objWSNFSe.obterNotasEmPDF(xmlDoc.DocumentElement.OuterXml)
                objWSNFSe = Nothing
                'tratamento do retorno
                Dim iCodigoRetorno As Integer
                ' The return code is read from cdretorno. A missing or non-numeric tag gives 0.
                iCodigoRetorno = Val(NORRARA.XHtml.LerTag("//cdretorno[.]", sXMLRetorno, True, String.Empty, False))
                Dim sMensagemErro As String = NFE.Util.FuncoesNFe.RetornaTextoTodasTags(sXMLRetorno, "cderro")
                ' Only 100 counts as success. 200 copies the cderro texts. Any other code,
                ' including 0, skips both cases and returns False without a message being set
                ' here.
                Select Case iCodigoRetorno
                    Case 100
                        'Retorno de pedido autorizado
                        sXMLPedidoLote = "<consulta_nota_detalhe_pdf>" & xmlDoc.DocumentElement.OuterXml & NFE.Util.FuncoesNFe.RetornaOuterXml(sXMLRetorno) & "</consulta_nota_detalhe_pdf>"
                        ' The message is cleared on success, so text left by the signing step does
                        ' not reach the caller.
                        sErrosRetorno = String.Empty
                        Return True
                    Case 200
                        'Retorno de pedido NÂO autorizado ou outras tratativas
                        sErrosRetorno = sMensagemErro
                End Select
            Catch ex As Exception
                ' Exceptions from writing, signing, loading or the web service call all end here
                ' and become a message, never an exception to the caller.
                sErrosRetorno = NFE.Util.FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                If arquivo <> String.Empty AndAlso NORRARA.Arquivos.ArquivoExiste(arquivo, False) = True Then NORRARA.Arquivos.ApagarArquivo(arquivo, False, False, String.Empty)
                Return False
            End Try
            Return False
        End Function
        ''' <summary>
        ''' Monta o Parâmetro XML para execução do Download do XML da NFe
        ''' </summary>
        ''' <param name="cUF">Código IBGE da UF do Emitente</param>
        ''' <param name="sCidade">Cidade do Emitente</param>
        ''' <param name="sCNPJEmitente">CNPJ/CPF do Emitente da Nota Fiscal.</param>
        ''' <param name="bTipoPF">Tipo de Pessoa do Emitente = Física?</param>
        ''' <param name="sChaveNota">Chave de acesso da Nota fiscal que se deseja realizar o download do XML.</param>
        ''' <param name="bAmbienteHomologacao">Ambiente de Homologação está ativo?</param>
        ''' <param name="oCertificado">Certificado Digital da Empresa, objeto já por referência.</param>
        ''' <param name="sErrosRetorno">Variável passada por referência, caso ocorra alguma mensagem de erro na funcionalidade está sendo armazenada nessa variável.</param>
        ''' <param name="sXmlDistribuicao">Se o processo de download do Lote foi feito com sucesso, o XML de Distribuição da NFe é armazenado dentro desta váriavel por meio de referência.</param>
        ''' <returns>Retorna True se a execução da funcionalidade tiver sido executada com sucesso.</returns>
        Private Function MontaParametroDownload(ByVal cUF As String, ByVal sCidade As String, ByVal sCNPJEmitente As String, ByVal bTipoPF As Boolean, _
                                                ByVal sChaveNota As String, ByVal bAmbienteHomologacao As Boolean, ByRef oCertificado As Util.CertificadoDigital, ByRef sErrosRetorno As String, _
                                                ByRef sXmlDistribuicao As String) As Boolean
            Try
                Dim xmlDoc As New Xml.XmlDocument
                Dim sXMLPedidoDownload As String = String.Empty
                'document montado com o XML do pedido
                sXMLPedidoDownload = "<consulta_nota_detalhe_xml xmlns=""https://www.caxias.rs.gov.br/ws/ServicosNotaFiscalEletronica_xsd.xsd""><NotaFiscal>" & sCNPJEmitente & "</NotaFiscal><ChaveAcesso>" & sChaveNota & "</ChaveAcesso></consulta_nota_detalhe_xml>"
                Dim arquivo As String = NORRARA.Arquivos.RetornaNovoArquivoTemp("RS_PEDIDO_LOTE", ".xml", False, String.Empty)
                Dim oAssDig As New Util.AssinaturaDigital
                'se o arquivo já existir deletar antes de gerar o novo.
                If NORRARA.Arquivos.ArquivoExiste(arquivo, False) = True Then NORRARA.Arquivos.ApagarArquivo(arquivo, False, False, String.Empty)
                NORRARA.Arquivos.GravarArquivoTexto(arquivo, sXMLPedidoDownload, False, False, Nothing, String.Empty)
                ''Executa a Assinatura Digital
                If oAssDig.NFeAssinarXml(arquivo, String.Empty, oCertificado.oCertificado.Subject, sErrosRetorno, "consulta_nota_detalhe_xml", String.Empty, String.Empty) = False Then
                    'Se não for retornado o erro por parâmetro, apresenta o erro default
                    If Trim(sErrosRetorno) = String.Empty Then sErrosRetorno = "Houve erro na assinatura do XML! Verifique se a Biblioteca DSAssinadoraNFEe está instalada."
                    NORRARA.Visual.WinForms.Base.DoEvents()
                    If NORRARA.Arquivos.ArquivoExiste(arquivo, False) = True Then NORRARA.Arquivos.ApagarArquivo(arquivo, False, False, String.Empty)
                    Return False
                End If
                If NORRARA.Arquivos.ArquivoExiste(arquivo, False) = True Then
                    sXMLPedidoDownload = NORRARA.Arquivos.LerArquivoTexto(arquivo, True, Nothing, String.Empty, False)
                    NORRARA.Visual.WinForms.Base.DoEvents()
                    NORRARA.Arquivos.ApagarArquivo(arquivo, False, False, String.Empty)
                Else
                    sErrosRetorno = "Houve erro na assinatura do XML! Verifique se a Biblioteca DSAssinadoraNFEe está instalada."
                    Return False
                End If
                sXMLPedidoDownload = "<?xml version=""1.0"" encoding=""utf-8""?>" & sXMLPedidoDownload
                xmlDoc.LoadXml(sXMLPedidoDownload)
                'Invoca o Web Service
                ''montagem do metodo do web service com os parametros
                Dim objWSNFSe As Object
                ' As in the other requests, a new client is created and configured for this call
                ' alone.
                objWSNFSe = InstanciarObjetoWebService(Val(cUF), sCidade, bAmbienteHomologacao, sErrosRetorno)
                If objWSNFSe Is Nothing Then
                    Return False
                End If
                Dim objClientProtocol As System.Web.Services.Protocols.SoapHttpClientProtocol = CType(objWSNFSe, System.Web.Services.Protocols.SoapHttpClientProtocol)
                objClientProtocol.ClientCertificates.Add(oCertificado.oCertificado) 'Carrega o Certificado Digital da Empresa.
                objClientProtocol.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
                objClientProtocol.RequestEncoding = System.Text.Encoding.UTF8
                objClientProtocol.Proxy = New System.Net.WebProxy
                objClientProtocol.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
                ' This is the XML variant of the query. The returned client must expose
                ' obterNotaFiscalXml taking a string.
                Dim sXMLRetorno As String = objWSNFSe.obterNotaFiscalXml(xmlDoc.DocumentElement.OuterXml)
                objWSNFSe = Nothing
                'tratamento do retorno
                Dim iCodigoRetorno As Integer
                iCodigoRetorno = Val(NORRARA.XHtml.LerTag("//cdretorno[.]", sXMLRetorno, True, String.Empty, False))
                Dim sMensagemErro As String = NFE.Util.FuncoesNFe.RetornaTextoTodasTags(sXMLRetorno, "cderro")
                ' Only 100 fills sXmlDistribuicao. On any other code the caller's variable keeps
                ' whatever it held before.
                Select Case iCodigoRetorno
                    Case 100
                        'Retorno de pedido autorizado
                        sXmlDistribuicao = "<nfeProc xmlns=""http://www.portalfiscal.inf.br/nfe"" versao=""2.00"">" & xmlDoc.DocumentElement.OuterXml & NFE.Util.FuncoesNFe.RetornaOuterXml(sXMLRetorno) & "</nfeProc>"
                        sErrosRetorno = String.Empty
                        Return True
                    Case 200
                        'Retorno de pedido NÂO autorizado ou outras tratativas
                        sErrosRetorno = sMensagemErro
                End Select
            Catch ex As Exception
                sErrosRetorno = NFE.Util.FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                Return False
            End Try
            Return False
        End Function
        ''' <summary>
        ''' Monta o Parâmetro XML para execução do Pedido de Consulta da NFe
        ''' </summary>
        ''' <param name="cUF">Código IBGE da UF do Emitente</param>
        ''' <param name="sCidade">Cidade do Emitente</param>
        ''' <param name="sCNPJEmitente">CNPJ/CPF do Emitente da Nota Fiscal.</param>
        ''' <param name="bTipoPF">Tipo de Pessoa do Emitente = Física?</param>
        ''' <param name="sChaveNota">Chave de acesso da Nota fiscal que se deseja realizar o download do XML.</param>
        ''' <param name="bAmbienteHomologacao">Ambiente de Homologação está ativo?</param>
        ''' <param name="oCertificado">Certificado Digital da Empresa, objeto já por referência.</param>
        ''' <param name="sErrosRetorno">Variável passada por referência, caso ocorra alguma mensagem de erro na funcionalidade está sendo armazenada nessa variável.</param>
        ''' <param name="sXMLProcessamentoOK">Se o pedido for feito com sucesso, o XML de retorno é disponibilizado por essa variavel passada por referencia.</param>
        ''' <returns>Retorna True se a execução da funcionalidade tiver sido executada com sucesso.</returns>
        Private Function MontaParametroPedidoDanfe(ByVal cUF As String, ByVal sCidade As String, ByVal sCNPJEmitente As String, ByVal bTipoPF As Boolean, _
                                                  ByVal sChaveNota As String, ByVal bAmbienteHomologacao As Boolean, ByRef oCertificado As Util.CertificadoDigital, ByRef sErrosRetorno As String, _
                                                  ByRef sXMLProcessamentoOK As String) As Boolean
            Try
                Dim xmlDoc As New Xml.XmlDocument
                Dim sXMLPedidoDanfe As String = String.Empty
                'document montado com o XML do pedido
                sXMLPedidoDanfe = "<consulta_nota_detalhe_pdf xmlns=""https://www.caxias.rs.gov.br/ws/ServicosNotaFiscalEletronica_xsd.xsd""><NotaFiscal>" & sCNPJEmitente & "</NotaFiscal><ChaveAcesso>" & sChaveNota & "</ChaveAcesso></consulta_nota_detalhe_pdf>"
                Dim arquivo As String = NORRARA.Arquivos.RetornaNovoArquivoTemp("RS_PEDIDO_LOTE", ".xml", False, String.Empty)
                Dim oAssDig As New Util.AssinaturaDigital
                'se o arquivo já existir deletar antes de gerar o novo.
                If NORRARA.Arquivos.ArquivoExiste(arquivo, False) = True Then NORRARA.Arquivos.ApagarArquivo(arquivo, False, False, String.Empty)
                NORRARA.Arquivos.GravarArquivoTexto(arquivo, sXMLPedidoDanfe, False, False, Nothing, String.Empty)
                ''Executa a Assinatura Digital
                If oAssDig.NFeAssinarXml(arquivo, String.Empty, oCertificado.oCertificado.Subject, sErrosRetorno, "consulta_nota_detalhe_pdf", String.Empty, String.Empty) = False Then
                    'Se não for retornado o erro por parâmetro, apresenta o erro default
                    If Trim(sErrosRetorno) = String.Empty Then sErrosRetorno = "Houve erro na assinatura do XML! Verifique se a Biblioteca DSAssinadoraNFEe está instalada."
                    NORRARA.Visual.WinForms.Base.DoEvents()
                    If NORRARA.Arquivos.ArquivoExiste(arquivo, False) = True Then NORRARA.Arquivos.ApagarArquivo(arquivo, False, False, String.Empty)
                    Return False
                End If
                If NORRARA.Arquivos.ArquivoExiste(arquivo, False) = True Then
                    sXMLPedidoDanfe = NORRARA.Arquivos.LerArquivoTexto(arquivo, True, Nothing, String.Empty, False)
                    NORRARA.Visual.WinForms.Base.DoEvents()
                    NORRARA.Arquivos.ApagarArquivo(arquivo, False, False, String.Empty)
                Else
                    sErrosRetorno = "Houve erro na assinatura do XML! Verifique se a Biblioteca DSAssinadoraNFEe está instalada."
                    Return False
                End If
                sXMLPedidoDanfe = "<?xml version=""1.0"" encoding=""utf-8""?>" & sXMLPedidoDanfe
                xmlDoc.LoadXml(sXMLPedidoDanfe)
                'Invoca o Web Service
                ''montagem do metodo do web service com os parametros
                Dim objWSNFSe As Object
                objWSNFSe = InstanciarObjetoWebService(Val(cUF), sCidade, bAmbienteHomologacao, sErrosRetorno)
                If objWSNFSe Is Nothing Then
                    Return False
                End If
                Dim objClientProtocol As System.Web.Services.Protocols.SoapHttpClientProtocol = CType(objWSNFSe, System.Web.Services.Protocols.SoapHttpClientProtocol)
                objClientProtocol.ClientCertificates.Add(oCertificado.oCertificado) 'Carrega o Certificado Digital da Empresa.
                objClientProtocol.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
                objClientProtocol.RequestEncoding = System.Text.Encoding.UTF8
                objClientProtocol.Proxy = New System.Net.WebProxy
                objClientProtocol.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
                Dim sXMLRetorno As String = objWSNFSe.obterNotasEmPDF(xmlDoc.DocumentElement.OuterXml)
                objWSNFSe = Nothing
                'tratamento do retorno
                Dim iCodigoRetorno As Integer
                iCodigoRetorno = Val(NORRARA.XHtml.LerTag("//cdretorno[.]", sXMLRetorno, True, String.Empty, False))
                Dim sMensagemErro As String = NFE.Util.FuncoesNFe.RetornaTextoTodasTags(sXMLRetorno, "cderro")
                Select Case iCodigoRetorno
                    Case 100
                        'Retorno de pedido autorizado
                        sXMLProcessamentoOK = "<consulta_nota_detalhe_pdf>" & xmlDoc.DocumentElement.OuterXml & NFE.Util.FuncoesNFe.RetornaOuterXml(sXMLRetorno) & "</consulta_nota_detalhe_pdf>"
                        sErrosRetorno = String.Empty
                        Return True
                    Case 200
                        'Retorno de pedido NÂO autorizado ou outras tratativas
                        sErrosRetorno = sMensagemErro
                End Select
            Catch ex As Exception
                sErrosRetorno = NFE.Util.FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                Return False
            End Try
            Return False
        End Function
        ''' <summary>
        ''' Retorna a instância correta ao WebService de Download da NFe 
        ''' </summary>
        ''' <param name="cUF">Código da UF do Emitente do Documento Fiscal. Ex: 43 = RS</param>
        ''' <param name="sCidade">Cidade do Emitente do Documento</param>
        ''' <param name="bAmbienteHomologacao">Identifica se o ambiente de Homologação está ativo</param>
        ''' <param name="sErrosRetorno">Retorna mensagem de erro caso a função retorne Nulo</param>
        ''' <returns>Retorna um Nothing caso o Web Service não tenha sido invocado </returns>
        Private Function InstanciarObjetoWebService(ByVal cUF As Byte, ByVal sCidade As String, ByVal bAmbienteHomologacao As Boolean, ByRef sErrosRetorno As String) As System.Web.Services.Protocols.SoapHttpClientProtocol
            Try
                'Identifica por meio da Sigla da UF qual é o Web Service que deve ser instanciado.
                Dim sSiglaUF As String = UCase(Trim(NFE.Util.FuncoesNFe.RetornaUFPeloCodigoIBGE(cUF)))
                Select Case sSiglaUF
                    Case "RS"
                        ' The city is compared exactly as received. DownloadNF has already trimmed
                        ' and upper-cased it.
                        Select Case sCidade
                            Case "CAXIAS"
                                ' Homologation and production use different generated client
                                ' classes. A new city needs a case here for both environments.
                                If bAmbienteHomologacao = True Then 'Ambiente de Homologação
                                    Return New ws_nfse.rs.caxias.nfsehomol.ServicosPortService
                                Else 'Ambiente de Produção
                                    Return New ws_nfse.rs.caxias.nfseantigo.ServicosService
                                End If
                            Case Else
                                ' The message shows the numeric UF code, not the abbreviation.
                                sErrosRetorno = "O município " & sCidade & " da UF " & cUF & " não foi programado na função InstanciarObjetoWebService! Solicite o desenvolvimento ou faça a inclusão deste município no método InstanciarObjetoWebService do fonte do ws_DownloadXml.vb"
                                Return Nothing
                        End Select
                    Case Else
                        sErrosRetorno = "A UF " & cUF & " não foi programada na função InstanciarObjetoWebService! Solicite o desenvolvimento ou faça a inclusão desta UF no método InstanciarObjetoWebService do fonte do ws_DownloadXml.vb"
                        Return Nothing
                End Select
            Catch ex As Exception
                sErrosRetorno = NFE.Util.FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                Return Nothing
            End Try
        End Function
    End Class
End Namespace
