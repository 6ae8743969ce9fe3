' Sends an EPEC event for an NF-e to the national event-reception web service and reports the
' outcome through ByRef parameters. EnviarEPEC selects a certificate, builds the infEvento XML by
' string concatenation from the NFeNotaFiscal, signs it through a temporary file, wraps it in an
' envEvento batch, and hands the document to CriaWS_NFeEventos. CriaWS_NFeEventos picks the
' homologation or production proxy from the same boolean that sets tpAmb. The reply is checked on
' two levels, the batch status first and then the event status, and only when both pass are the
' protocol number, registration date and time and distribution XML filled. Both methods catch
' exceptions and return the error as text in sErrosRetorno.
#Region "Imports"

Imports System.Xml
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.EstruturaNFe
Imports NORRARA.Config
Imports NORRARA.XHtml
Imports NORRARA.Visual.WinForms
Imports NORRARA.Tipos
Imports NORRARA.Arquivos
Imports NORRARA.Formatacao

#End Region

Namespace Quadatro.Recursos.Faturamento.NFE.WebServices

    <Security.SecuritySafeCritical()> Public NotInheritable Class NFeRemessaEPEC

#Region "Declarations"

        ''' <summary>
        ''' Default text written into verAplic of the event. The VersaoAplicativo property can
        ''' replace it, but only before EnviarEPEC builds the XML.
        ''' </summary>
        Private sVersaoAplicativo As String = "2.01"
        ''' <summary>
        ''' A single double-quote character, used to wrap attribute values in the hand-built XML
        ''' strings.
        ''' </summary>
        Private Const sQt As String = """"
        ''' <summary>
        ''' Version attribute written on both the envEvento and the evento wrappers around the
        ''' signed content.
        ''' </summary>
        Private Const sVersaoWebserviceNFe As String = "1.00"

#End Region

#Region "Propriedades Gerais do Servico"

        ''' <summary>
        ''' Read when the event XML is built, so a new value affects only later EnviarEPEC calls.
        ''' </summary>
        Public Property VersaoAplicativo() As String
            Get
                Return Me.sVersaoAplicativo
            End Get
            Set(ByVal value As String)
                Me.sVersaoAplicativo = value
            End Set
        End Property


#End Region

#Region "Funcoes de Classe"

        ''' <summary>
        ''' Returns True only when the batch status is 128 and the event status is 136.
        ''' sIDSubjectCertificado selects the certificate on the way in and holds the chosen
        ''' certificate's subject on the way out. The other ByRef outputs are written only on
        ''' success, apart from sErrosRetorno.
        ''' </summary>
        Public Function EnviarEPEC(ByVal cUF As String,
                               ByVal vNFe As NFeNotaFiscal,
                               ByVal sMotivo As String,
                               ByVal bAmbienteHomologacao As Boolean,
                               Optional ByRef sIDSubjectCertificado As String = "",
                               Optional ByRef sErrosRetorno As String = "",
                               Optional ByRef sXMLDistribuicaoOk As String = "",
                               Optional ByRef sNumeroDPEC As String = "",
                               Optional ByRef vDataRegistro As Date = #1/1/1753#,
                               Optional ByRef sHoraRegistro As String = "") As Boolean

            Try

                'Definir o Certificado a ser usado no Webservice
                Dim sAux As String = sIDSubjectCertificado
                Dim sErro As String = String.Empty
                Dim oCertificado As QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.CertificadoDigital
                oCertificado = QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.CertificadoDigital.SelecionarCertificado(sAux, sErro)
                ' With no certificate the method returns at once, before any XML is built or any
                ' file is written.
                If oCertificado Is Nothing Then
                    sErrosRetorno = Constantes.NFE.CERTIFICADO_DIGITAL_NAO_ENCONTRADO
                    Return False
                End If
                ' The subject written back here is the value later passed to NFeAssinarXml, so
                ' signing uses the certificate that was selected.
                sIDSubjectCertificado = oCertificado.oCertificado.Subject

                ' A non-numeric UF is turned into its IBGE code. The result feeds cOrgaoAutor, and
                ' Val(cUF) is what selects the service call's UF.
                If Not IsNumeric(cUF) Then cUF = QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.FuncoesNFe.RetornaCodigoIBGEUF(cUF)

                Dim oDadosPedSon As New XmlDocument
                Dim sDadosPedSonAss As String = String.Empty

                Dim dAgora As Date = Now
                Dim sIDLote As String() = {
                            NORRARA.Formatacao.ImpZeros(dAgora.Year, 4, False, True, False),
                            NORRARA.Formatacao.ImpZeros(dAgora.DayOfYear, 3, False, True, False),
                            NORRARA.Formatacao.ImpZeros(dAgora.Hour, 2, False, True, False),
                            NORRARA.Formatacao.ImpZeros(dAgora.Minute, 2, False, True, False),
                            NORRARA.Formatacao.ImpZeros(dAgora.Second, 2, False, True, False)
                }
                Dim sIDLoteCanc As String = String.Join(String.Empty, sIDLote)

                ' tpAmb "2" means homologation and "1" means production. The same flag picks the
                ' endpoint in CriaWS_NFeEventos, so both always agree.
                Dim sTipoAmbiente As String = If(bAmbienteHomologacao, "2", "1")
                Dim sVerAplic As String = "64"
                Dim sOrgao As String = "32"
                Dim sTipoEvento As String = "610"
                Dim sDescricaoEvento As String = "EPEC"
                Dim sIndCarta As String = "1"
                ' Id is "ID" + event type 610 + the NF-e access key + the sequence number
                ' formatted to width 2. The sequence is fixed at 1 and the same value is sent in
                ' nSeqEvento.
                Dim sIDEncerrar As String = "ID" & sTipoEvento & vNFe.Cabecalho.Info.ChaveNFe & NORRARA.Formatacao.ImpZeros(sIndCarta, 2, False, True, False)

                'Montar o XML do pedido de EPEC
                Dim sDataHoraEncerrar As String = NORRARA.Formatacao.Formata_DataHoraUTC(Now())

                ' In dest, UF "EX" gets an empty idEstrangeiro. Otherwise it gets CPF when TipoPF
                ' and CNPJ when not. The recipient IE is left out when it is empty, ISENTO or
                ' ISENTA. tpNF is "0" for entries and "1" otherwise, and the amounts use two
                ' decimals.
                sDadosPedSonAss = "<infEvento Id=" & sQt & sIDEncerrar & sQt & ">" &
                    "<cOrgao>" & sOrgao & "</cOrgao>" &
                    "<tpAmb>" & sTipoAmbiente & "</tpAmb>" &
                    "<CNPJ>" & vNFe.Emitente.DOC1 & "</CNPJ>" &
                    "<chNFe>" & vNFe.Cabecalho.Info.ChaveNFe & "</chNFe>" &
                    "<dhEvento>" & sDataHoraEncerrar & "</dhEvento>" &
                    "<tpEvento>" & sTipoEvento & "</tpEvento>" &
                    "<nSeqEvento>" & sIndCarta & "</nSeqEvento>" &
                    "<verEvento>" & sVerAplic & "</verEvento>" &
                    "<detEvento versao=" & sQt & sVerAplic & sQt & ">" &
                        "<descEvento>" & sDescricaoEvento & "</descEvento>" &
                        "<cOrgaoAutor>" & cUF & "</cOrgaoAutor>" &
                        "<tpAutor>1</tpAutor>" &
                        "<verAplic>" & sVersaoAplicativo & "</verAplic>" &
                        "<dhEmi>" & NORRARA.Formatacao.Formata_DataHoraUTC(vNFe.Cabecalho.DataEmissao, vNFe.Cabecalho.HoraEmissao) & "</dhEmi>" &
                        "<tpNF>" & If(vNFe.Cabecalho.TipoEntrada, "0", "1") & "</tpNF>" &
                        "<IE>" & NORRARA.Formatacao.So_Numeros(vNFe.Emitente.IE, False) & "</IE>" &
                        "<dest>" &
                            "<UF>" & UCase(vNFe.Terceiro.Endereco.UF) & "</UF>" &
                            If(vNFe.Terceiro.Endereco.UF = "EX", "<idEstrangeiro></idEstrangeiro>", If(vNFe.Terceiro.TipoPF, "<CPF>" & vNFe.Terceiro.DOC1 & "</CPF>", "<CNPJ>" & vNFe.Terceiro.DOC1 & "</CNPJ>")) &
                            If(vNFe.Terceiro.IE = String.Empty OrElse UCase(vNFe.Terceiro.IE) = "ISENTO" OrElse UCase(vNFe.Terceiro.IE) = "ISENTA", String.Empty, ("<IE>" & vNFe.Terceiro.IE & "</IE>")) &
                        "</dest>" &
                        "<vNF>" & QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.FuncoesNFe.FormataDecXml(vNFe.Totais.ValorTotalNF, 2, False) & "</vNF>" &
                        "<vICMS>" & QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.FuncoesNFe.FormataDecXml(vNFe.Totais.ICMS.ValorICMS, 2, False) & "</vICMS>" &
                        "<vST>" & QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.FuncoesNFe.FormataDecXml(vNFe.Totais.ICMS.ValorICMSST, 2, False) & "</vST>" &
                    "</detEvento>" &
                    "</infEvento>"

                'Assinar o XML do pedido de EPEC
                Dim sDadosAssinar As String = sDadosPedSonAss
                ' The signer works on a file, so the XML goes to a new file in the application
                ' temp area. That file is deleted on every exit path.
                Dim sArquivoTempAssinar As String = NORRARA.Arquivos.RetornaNovoArquivoTemp(NORRARA.Config.ParametrosAplicacao.AreaTemporariaAplicacao, ".xml", False, String.Empty)
                Dim oAssinatura As New QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.AssinaturaDigital

                'Gravar o XML "Temp" de Envio
                If ArquivoExiste(sArquivoTempAssinar, False) Then ApagarArquivo(sArquivoTempAssinar)
                Try
                GravarArquivoTexto(sArquivoTempAssinar, sDadosAssinar)

                'Assinar o Envio
                If Not oAssinatura.NFeAssinarXml(sArquivoTempAssinar, String.Empty, sIDSubjectCertificado, sErrosRetorno, "infEvento", "Id", String.Empty) Then

                    ' Fallback text for when the signer fails without reporting a reason.
                    If Trim(sErrosRetorno) = String.Empty Then sErrosRetorno = "Não foi possível assinar digitalmente o pedido de EPEC."
                    NORRARA.Visual.WinForms.Base.DoEvents()
                    If ArquivoExiste(sArquivoTempAssinar, False) Then ApagarArquivo(sArquivoTempAssinar)
                    Return False
                Else
                    If ArquivoExiste(sArquivoTempAssinar, False) Then
                        ' The signer was told to sign infEvento by its Id attribute. The signed
                        ' text read back here replaces the unsigned string and is what gets sent.
                        sDadosAssinar = LerArquivoTexto(sArquivoTempAssinar, True).ToString
                        NORRARA.Visual.WinForms.Base.DoEvents()
                        ApagarArquivo(sArquivoTempAssinar)
                    Else
                        ' A missing file after a reported success is treated as a signing failure.
                        sErrosRetorno = "Não foi possível assinar digitalmente o pedido de EPEC."
                        Return False
                    End If
                End If
                Finally
                    If ArquivoExiste(sArquivoTempAssinar, False) Then ApagarArquivo(sArquivoTempAssinar)
                End Try

                'Acertar o XML de envio (com nodo de cabecalho)
                sDadosAssinar = "<envEvento versao=" & sQt & sVersaoWebserviceNFe & sQt & "><idLote>" & sIDLoteCanc & "</idLote>" & "<evento versao=" & sQt & sVersaoWebserviceNFe & sQt & ">" & sDadosAssinar & "</evento></envEvento>"
                ' Parsing the wrapped batch here means malformed content throws into the outer
                ' Catch before anything is sent.
                oDadosPedSon.LoadXml(sDadosAssinar)

                'Enviar o Evento
                Dim oRetEnvXML As XmlNode
                oRetEnvXML = CriaWS_NFeEventos(oCertificado, oDadosPedSon.DocumentElement,
                                                     Val(cUF), bAmbienteHomologacao, sErrosRetorno)
                oCertificado = Nothing

                'Tratar o Retorno
                If oRetEnvXML Is Nothing Then
                    Return False
                Else
                    Dim NovaChave As String = oRetEnvXML.OuterXml

                    ' LerTag paths use "|" between levels. A missing cStat becomes 0 through Val
                    ' and falls into the rejection branch.
                    Dim CStatus As Integer = Val(NORRARA.XHtml.LerTag("retEnvEvento|cStat", NovaChave, True))
                    Dim XMotivo As String = NORRARA.XHtml.LerTag("retEnvEvento|xMotivo", NovaChave, True)

                    ' 128 means the batch was processed. The event's own result sits in the
                    ' retEvento node, so that node is isolated and read next.
                    If CStatus = 128 Then

                        NovaChave = FuncoesNFe.RetornaNodeXML(oRetEnvXML, "retEvento", String.Empty, False, False).OuterXml

                        'Validar Valor do Evento
                        CStatus = Val(NORRARA.XHtml.LerTag("retEvento|infEvento|cStat", NovaChave, True))
                        XMotivo = NORRARA.XHtml.LerTag("retEvento|infEvento|xMotivo", NovaChave, True)

                        If CStatus = 136 Then 'Retorno com Estrutura Certa e Evento Autorizado

                            ' The whole batch reply is stored inside an EPEC element whose v
                            ' attribute is the literal "2.01", not sVersaoAplicativo.
                            sXMLDistribuicaoOk = "<EPEC v=" & sQt & "2.01" & sQt & ">" & oRetEnvXML.OuterXml & "</EPEC>"
                            sNumeroDPEC = Trim(NORRARA.XHtml.LerTag("retEvento|infEvento|nProt", NovaChave, True))
                            Try
                                Dim vData As Date = #1/1/1753#
                                ' If dhRegEvento does not parse, vData keeps its initial value,
                                ' and that value flows into both outputs. The empty Catch keeps a
                                ' formatting error from turning an accepted event into a failure.
                                Date.TryParse(Trim(NORRARA.XHtml.LerTag("retEvento|infEvento|dhRegEvento", NovaChave, True)), vData)
                                vDataRegistro = vData.Date
                                sHoraRegistro = NORRARA.Formatacao.Formata_Hora(vData, True)
                            Catch
                            End Try

                            oRetEnvXML = Nothing

                            ' Clears any text left by earlier steps, so a True result always comes
                            ' with an empty error.
                            sErrosRetorno = String.Empty
                            Return True
                        Else
                            Dim XReceita As String = String.Empty
                            oRetEnvXML = Nothing

                            ' XReceita is always empty here, so the message is just "RECUSADO
                            ' (cStat) [xMotivo]" for the event-level result.
                            sErrosRetorno = "RECUSADO (" & CStatus & ") [" & XMotivo & "]" & If(XReceita = String.Empty, String.Empty, vbNewLine & vbNewLine) & XReceita
                            Return False
                        End If

                    Else
                        ' Any other lot status returns False with the status and reason.
                        sErrosRetorno = "RECUSADO (" & CStatus & ") [" & XMotivo & "]"
                        oRetEnvXML = Nothing
                        Return False
                    End If
                End If

            Catch ex As Exception
                ' Any exception from building, signing, parsing or reading the reply is turned
                ' into user text, and the method returns False.
                sErrosRetorno = QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                Return False
            End Try
        End Function

#End Region

#Region "Funcoes Auxiliares para Acesso aos Component de WebService"

        ''' <summary>
        ''' Creates the generated SOAP proxy for the chosen environment, prepares it with the
        ''' certificate and posts the envEvento node. Its result is the raw reply node, or Nothing
        ''' when anything throws.
        ''' </summary>
        Public Shared Function CriaWS_NFeEventos(ByRef vCertificado As CertificadoDigital,
                                                     ByRef vXmlEnviar As XmlNode,
                                                     ByVal cUF As Byte,
                                                     ByVal bAmbienteHomologacao As Boolean,
                                                     Optional ByRef sErrosRetorno As String = "") As XmlNode

            'Enviar o Evento
            Try
                Dim oRetorno As XmlNode = Nothing
                Dim ws As Web.Services.Protocols.SoapHttpClientProtocol
                ' The two branches differ only in the generated proxy type.
                ' InicializarWebServiceNFe must run before the call so the proxy carries the
                ' certificate.
                If (bAmbienteHomologacao) Then 'HOMOLOGACAO

                    ws = New QUAVOTRA.ws_nfe.an.hom.RecepcaoEvento.NFeRecepcaoEvento4
                    FuncoesNFe.InicializarWebServiceNFe(ws, vCertificado)
                    oRetorno = CType(ws, QUAVOTRA.ws_nfe.an.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEventoNF(vXmlEnviar)
                Else 'PRODUCAO:

                    ws = New QUAVOTRA.ws_nfe.an.RecepcaoEvento.NFeRecepcaoEvento4
                    FuncoesNFe.InicializarWebServiceNFe(ws, vCertificado)
                    oRetorno = CType(ws, QUAVOTRA.ws_nfe.an.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEventoNF(vXmlEnviar)


                End If
                Return oRetorno
            Catch ex As Exception
                sErrosRetorno = FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                Return Nothing
            End Try

        End Function

#End Region

    End Class

End Namespace
