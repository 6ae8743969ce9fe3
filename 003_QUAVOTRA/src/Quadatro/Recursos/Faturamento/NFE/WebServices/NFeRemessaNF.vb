' Submits an electronic invoice (NF-e or NFC-e) for authorization and collects the result.
' PreparaXMLAssinadoNFe generates the access key and XML, signs the XML through a temporary file
' and, for NFC-e, adds the QR code fragment. EnviarNF wraps that signed note in a batch envelope,
' validates it and sends it through SolicitarAutorizacaoNFe. When the service returns a receipt,
' EnviarNF waits and passes control to SolicitarReciboLoteNFe, which polls RetornoAutorizacaoNFe
' until the status stops being 105 and then writes the protocol data and situation back into
' vDadosNF. The two private methods use the same routing by contingency mode, state and
' environment. Results and error texts travel back through ByRef parameters rather than fields.
Namespace Quadatro.Recursos.Faturamento.NFE.WebServices
    ''' <summary>
    ''' The class declares no fields, so every call works only on its parameters. vDadosNF, the
    ''' certificate and sErrosRetorno are passed ByRef along the whole chain, which lets each step
    ''' write its results straight back to the original caller.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> Public NotInheritable Class NFeRemessaNF

#Region "Autorizacao NFe"
        ''' <summary>
        ''' Returns the signed note XML, or vbNullString with a message in sErrosRetorno. It also
        ''' fills vDadosNF (model default, situation, key, DV), sChaveNFe and sIDSubjectCertificado
        ''' as side effects. There is no Try here, so file or XML exceptions reach the caller; when
        ''' the call comes from EnviarNF, that method's Catch handles them.
        ''' </summary>
        Public Function PreparaXMLAssinadoNFe(ByVal cUF As String, ByRef vDadosNF As Util.EstruturaNFe.NFeNotaFiscal,
                    ByRef vDadosEmissor As NFeUtil.ConfigEmissorNFe, ByVal bAmbienteHomologacao As Boolean,
                    Optional ByRef sIDSubjectCertificado As String = "", Optional ByRef sErrosRetorno As String = "",
                    Optional ByRef sChaveNFe As String = "") As String
            ' Selection works on a local copy. The caller's sIDSubjectCertificado is overwritten
            ' only after a certificate is found, and then with that certificate's full Subject, so
            ' later calls select the same certificate.
            Dim sSubjectCertificado As String = sIDSubjectCertificado
            Dim vCertificado As Util.CertificadoDigital = Util.CertificadoDigital.SelecionarCertificado(sSubjectCertificado, "")
            If vCertificado Is Nothing Then
                ' Returns before vDadosNF is touched, so a missing certificate leaves the note
                ' data exactly as the caller passed it.
                sErrosRetorno = canUO.canUO.can(2872)
                PreparaXMLAssinadoNFe = vbNullString
            Else
                sIDSubjectCertificado = vCertificado.oCertificado.Subject
                ' The state may arrive as an abbreviation or as the numeric code. Non-numeric
                ' input such as "SP" is converted through RetornaCodigoIBGEUF, while a numeric
                ' string passes unchanged, so the key below always receives a numeric code.
                If Not IsNumeric(cUF) Then cUF = Util.FuncoesNFe.RetornaCodigoIBGEUF(cUF)
                ' The model has to be set before the key is built, because CInt of the enum
                ' becomes the model part of the key. An unset model (na) is therefore defaulted to
                ' NFE here.
                If vDadosNF.Cabecalho.ModeloNF = Util.EstruturaNFe.NFeModeloNF.na Then vDadosNF.Cabecalho.ModeloNF = Util.EstruturaNFe.NFeModeloNF.NFE
                ' The situation is reset so that a note prepared again does not keep a result from
                ' an earlier attempt. Only SolicitarReciboLoteNFe sets it to authorized or denied
                ' afterwards.
                vDadosNF.Cabecalho.Info.SituacaoNF = Util.EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma
                Dim cChavesNFe As New Util.ChavesNFe
                ' CodigoNF and DV are cleared before the key is generated, so values from a
                ' previous preparation of the same structure are not reused. DV is refilled from
                ' the new key a few steps later.
                vDadosNF.Cabecalho.CodigoNF = Nothing
                vDadosNF.Cabecalho.DV = Nothing
                ' The key is built from the numeric state code, emission date, emitter DOC1,
                ' numeric model, series, number, emission type and CodigoNF. It is stored in
                ' Info.ChaveNFe, which SolicitarReciboLoteNFe later reads to decide between NFC-e
                ' and NF-e endpoints.
                vDadosNF.Cabecalho.Info.ChaveNFe = cChavesNFe.GeraChaveNFe(cUF, vDadosNF.Cabecalho.DataEmissao, vDadosNF.Emitente.DOC1, CStr(CInt(vDadosNF.Cabecalho.ModeloNF)), vDadosNF.Cabecalho.SerieNF, vDadosNF.Cabecalho.NumeroNF,
                                                                            vDadosNF.Cabecalho.TipoEmissao, vDadosNF.Cabecalho.CodigoNF)
                cChavesNFe = Nothing
                ' The key also goes back through sChaveNFe. EnviarNF passes it to ChaveEhDeNFCe to
                ' pick the authorization endpoint.
                sChaveNFe = vDadosNF.Cabecalho.Info.ChaveNFe
                ' DV is the numeric value of the key's last character. A key ending in "7" gives
                ' Val("7") = 7 and DV 7. An empty key gives Val("") = 0, so DV becomes 0 rather
                ' than raising.
                vDadosNF.Cabecalho.DV = CShort(Val(Microsoft.VisualBasic.Right(sChaveNFe, 1)))
                ' XML generation runs after the key and DV are stored, so it works from the
                ' updated header. Generation errors come back through sErrosRetorno.
                Dim cStringXMLNFe As String = Util.EstruturaNFe.GerarXmlNFe(vDadosNF, sErrosRetorno, canUO.canUO.can(2888))
                ' Blank or whitespace-only output counts as failure. The empty result is returned
                ' with whatever message GerarXmlNFe left in sErrosRetorno.
                If Trim(cStringXMLNFe) = vbNullString Then
                    PreparaXMLAssinadoNFe = vbNullString
                Else
                    ' The signer takes a file path, so the XML goes to a temporary file, is signed
                    ' there and is then read back.
                    Dim cNomeArquivoXML As String = NORRARA.Arquivos.RetornaNovoArquivoTemp(canUO.canUO.can(4870), canUO.canUO.can(3072), False, "")
                    Dim cAssinadorDigital As New Util.AssinaturaDigital
                    ' Any file already at that name is deleted first, so the signer only sees the
                    ' XML written on the next line.
                    If NORRARA.Arquivos.ArquivoExiste(cNomeArquivoXML, False) Then NORRARA.Arquivos.ApagarArquivo(cNomeArquivoXML, False, False, "")
                    NORRARA.Arquivos.GravarArquivoTexto(cNomeArquivoXML, cStringXMLNFe, False, False, Nothing, "")
                    ' On success the code reads the signed XML back from this same path, so the
                    ' signer's output is expected to replace the file's content. The certificate
                    ' is chosen by the full Subject written back earlier.
                    If Not cAssinadorDigital.NFeAssinarXml(cNomeArquivoXML, vbNullString, sIDSubjectCertificado, sErrosRetorno, canUO.canUO.can(3005), canUO.canUO.can(3284), "") Then
                        ' A failed signing always ends with a message: when the signer reports
                        ' nothing, a generic one is supplied.
                        If Trim(sErrosRetorno) = vbNullString Then sErrosRetorno = canUO.canUO.can(2887)
                        NORRARA.Visual.WinForms.Base.DoEvents()
                        ' On the failure path the temporary file is removed as well, so no
                        ' unsigned XML is left on disk.
                        If NORRARA.Arquivos.ArquivoExiste(cNomeArquivoXML, False) Then NORRARA.Arquivos.ApagarArquivo(cNomeArquivoXML, False, False, "")
                        PreparaXMLAssinadoNFe = vbNullString
                        Exit Function
                    Else
                        If NORRARA.Arquivos.ArquivoExiste(cNomeArquivoXML, False) Then
                            ' The signed content replaces the unsigned string, and from here on
                            ' only the signed XML is used.
                            cStringXMLNFe = NORRARA.Arquivos.LerArquivoTexto(cNomeArquivoXML, True, Nothing, "", False)
                            NORRARA.Visual.WinForms.Base.DoEvents()
                            ' The temporary file is deleted right after it is read, so the signed
                            ' XML lives only in memory.
                            NORRARA.Arquivos.ApagarArquivo(cNomeArquivoXML, False, False, "")
                            ' Whether a QR code is added depends on TipoXmlNFe, not on ModeloNF or
                            ' on the key. This is a separate check from the key-based NFC-e
                            ' routing in EnviarNF.
                            If vDadosNF.Cabecalho.TipoXmlNFe = Util.TiposNFe.NFCe Then
                                Dim cMsgErroQrCode As String = vbNullString
                                Dim cImagemQrCodeBase64 As String = vbNullString
                                Dim cUrlQrCode As String = vbNullString
                                Dim cChaveIdNfCe As String = vbNullString
                                Dim cChaveSegurancaNfCe As String = vbNullString
                                ' The id and security values come from the signed XML, so this
                                ' must run after signing. Its return value is ignored; any message
                                ' goes into cMsgErroQrCode, which the next call also receives and
                                ' may overwrite.
                                Call Util.FuncoesNFe.QrCodeGeraChavesXml(cStringXMLNFe, cChaveIdNfCe, cChaveSegurancaNfCe, cMsgErroQrCode)
                                Dim cNodeQrCode As String = vbNullString
                                ' Builds the QR code from the note, the emitter's token id and
                                ' CSC, and the values extracted above. It returns the URL and the
                                ' XML node text used in the insertion below.
                                If Util.FuncoesNFe.QrCodeMontaImagemBase64(vDadosNF, vDadosEmissor.NFCe_cIdToken, vDadosEmissor.NFCe_CSC, cChaveIdNfCe, cChaveSegurancaNfCe, cImagemQrCodeBase64, cUrlQrCode, cMsgErroQrCode, True, cNodeQrCode) Then
                                    ' Finds the first occurrence of the marker text. The fragment
                                    ' goes right before it. If the marker is absent (IndexOf gives
                                    ' -1), the XML is returned without the QR fragment and no
                                    ' error is set.
                                    Dim cAux As Integer = cStringXMLNFe.IndexOf(canUO.canUO.can(1421))
                                    ' The inserted text is prefix, URL, middle fragment, node and
                                    ' suffix. It is added after signing, so the signature was
                                    ' computed without it.
                                    If cAux >= 0 Then cStringXMLNFe = cStringXMLNFe.Insert(cAux, canUO.canUO.can(2883) & cUrlQrCode & canUO.canUO.can(8220) & cNodeQrCode & canUO.canUO.can(4128))
                                Else
                                    ' A QR code failure is reported in sErrosRetorno and the
                                    ' method returns an empty string, so nothing is sent.
                                    sErrosRetorno = cMsgErroQrCode
                                    PreparaXMLAssinadoNFe = vbNullString
                                    Exit Function
                                End If
                            End If
                            ' The result is the signed XML, plus the QR fragment for NFC-e. For
                            ' NFC-e this is returned only when the QR code was built.
                            PreparaXMLAssinadoNFe = cStringXMLNFe
                        Else
                            ' If the signer reports success but the file is gone, the case is
                            ' treated as a signing failure with the same generic message.
                            sErrosRetorno = canUO.canUO.can(2887)
                            PreparaXMLAssinadoNFe = vbNullString
                        End If
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' Returns the result of SolicitarReciboLoteNFe, which is True for denied notes as well as
        ''' authorized ones. Callers must read vDadosNF.Cabecalho.Info.SituacaoNF to tell them
        ''' apart. sXMLDistribuicaoOk is filled only in those two cases.
        ''' </summary>
        Public Function EnviarNF(ByVal cUF As String, ByRef vDadosNF As Util.EstruturaNFe.NFeNotaFiscal, ByRef vDadosEmissor As NFeUtil.ConfigEmissorNFe,
                                 ByVal bAmbienteHomologacao As Boolean, Optional ByRef sIDSubjectCertificado As String = "", Optional ByRef sErrosRetorno As String = "",
                                 Optional ByRef sXMLDistribuicaoOk As String = "", Optional ByRef sChaveNFe As String = "") As Boolean
            Try
                Dim sSubjectCertificado As String = sIDSubjectCertificado
                ' The certificate object selected here is used for the web service calls.
                ' PreparaXMLAssinadoNFe selects again by the Subject written back a few steps
                ' later, for the signing.
                Dim vCertificado As Util.CertificadoDigital = Util.CertificadoDigital.SelecionarCertificado(sSubjectCertificado, "")
                If vCertificado Is Nothing Then
                    sErrosRetorno = canUO.canUO.can(2872)
                    EnviarNF = False
                Else
                    ' The full Subject is written back before preparation, so
                    ' PreparaXMLAssinadoNFe and the caller both receive the selected certificate's
                    ' Subject.
                    sIDSubjectCertificado = vCertificado.oCertificado.Subject
                    If Not IsNumeric(cUF) Then cUF = Util.FuncoesNFe.RetornaCodigoIBGEUF(cUF)
                    ' cUF is already numeric at this point, so it passes through unchanged. Trim
                    ' turns a vbNullString result into "", which the next comparison treats as
                    ' empty.
                    Dim cStringXML As String = Trim(PreparaXMLAssinadoNFe(cUF, vDadosNF, vDadosEmissor, bAmbienteHomologacao, sIDSubjectCertificado, sErrosRetorno, sChaveNFe))
                    If cStringXML = vbNullString Then
                        EnviarNF = False
                    Else
                        Dim cNodeXML As Xml.XmlNode
                        Dim cXmlNfeAux As New Xml.XmlDocument
                        ' Parsing and taking DocumentElement.OuterXml removes the XML declaration
                        ' and anything outside the root element. This lets the note be placed as
                        ' text inside the batch envelope. Malformed XML raises here and is handled
                        ' by the Catch.
                        cXmlNfeAux.LoadXml(cStringXML)
                        cNodeXML = cXmlNfeAux.DocumentElement
                        cStringXML = cNodeXML.OuterXml
                        cXmlNfeAux = Nothing
                        Dim cXmlNFeEnvio As New Xml.XmlDocument
                        Dim cXMLEnvioNFE As String = vbNullString
                        Dim dAgora As Date = Now
                        ' The batch id comes from the current time: year, day of year, hour,
                        ' minute and second, formatted with widths 4, 3, 2, 2 and 2. Two sends
                        ' within the same second produce the same id.
                        Dim nIdDataHora As String = NORRARA.Formatacao.ImpZeros(dAgora.Year, 4, False, True, False) & NORRARA.Formatacao.ImpZeros(dAgora.DayOfYear, 3, False, True, False) & _
                                       NORRARA.Formatacao.ImpZeros(dAgora.Hour, 2, False, True, False) & NORRARA.Formatacao.ImpZeros(dAgora.Minute, 2, False, True, False) & NORRARA.Formatacao.ImpZeros(dAgora.Second, 2, False, True, False)
                        ' The envelope is built by concatenation: fixed fragments around the batch
                        ' id and the note. The note text must therefore be a bare element with no
                        ' declaration.
                        cXMLEnvioNFE = canUO.canUO.can(4024) & nIdDataHora & canUO.canUO.can(4046) & cStringXML & canUO.canUO.can(3468)

                        ' Clearing here drops any message left by PreparaXMLAssinadoNFe.
                        sErrosRetorno = vbNullString
                        ' The envelope is validated as a batch submission. A failure only shows a
                        ' message box with the note number and the errors; the send continues
                        ' either way, and the text stays in sErrosRetorno until a later step
                        ' replaces it.
                        If Not Util.ValidaNFe.ValidarXML_NFe(cXMLEnvioNFE, sErrosRetorno, False, Util.ValidaNFe.TiposXmlNFeValidar.RemessaNF) Then
                            If sErrosRetorno <> vbNullString Then
                                NORRARA.Geral.MsgBox(canUO.canUO.can(2385) & CStr(vDadosNF.Cabecalho.NumeroNF) & canUO.canUO.can(2929) & sErrosRetorno, MsgBoxStyle.Exclamation, "")
                            End If
                        End If

                        ' The envelope is parsed into a document so that its root node can be
                        ' passed to the web service proxies, which take XmlNode arguments.
                        cXmlNFeEnvio.LoadXml(cXMLEnvioNFE)
                        ' These flags come from TipoEmissao, which can equal only one of the three
                        ' values. Both request methods reject SCAN before any call and route the
                        ' SVC modes to their own services.
                        Dim bEhContingenciaSCAN As Boolean = (vDadosNF.Cabecalho.TipoEmissao = Util.EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoContingenciaSCAN)
                        Dim bEhContingenciaSVC_AN As Boolean = (vDadosNF.Cabecalho.TipoEmissao = Util.EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoContingenciaSVC_AN)
                        Dim bEhContingenciaSVC_RS As Boolean = (vDadosNF.Cabecalho.TipoEmissao = Util.EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoContingenciaSVC_RS)

                        Dim nCodRetReciboLote As Integer
                        Dim sIDReciboLote As String
                        Dim cChavesNFe As New Util.ChavesNFe

                        ' Val(cUF) is narrowed to the Byte parameter; a value outside 0 to 255
                        ' raises and is caught below. The NFC-e decision comes from the key
                        ' produced in preparation.
                        Dim nodeRetornoAutorizacao As Xml.XmlNode = SolicitarAutorizacaoNFe(vCertificado, cXmlNFeEnvio.DocumentElement,
                                      Val(cUF), bAmbienteHomologacao, cChavesNFe.ChaveEhDeNFCe(sChaveNFe), bEhContingenciaSCAN,
                                      bEhContingenciaSVC_AN, bEhContingenciaSVC_RS, sErrosRetorno)
                        cChavesNFe = Nothing
                        ' Nothing means the request failed. The message was usually set by
                        ' SolicitarAutorizacaoNFe, but an empty MG or MS response leaves
                        ' sErrosRetorno as it was.
                        If nodeRetornoAutorizacao Is Nothing Then
                            vCertificado = Nothing
                            EnviarNF = False
                        Else
                            cXMLEnvioNFE = nodeRetornoAutorizacao.OuterXml
                            ' The status code is read from the response text with Val. A missing
                            ' tag gives 0, which falls into the error branch below.
                            nCodRetReciboLote = Val(NORRARA.XHtml.LerTag(canUO.canUO.can(3022), cXMLEnvioNFE, True, "", False))
                            Dim sErrosMsgRecibo As String = NORRARA.XHtml.LerTag(canUO.canUO.can(3028), cXMLEnvioNFE, True, "", False)
                            sIDReciboLote = vbNullString
                            ' Only status 103 leads on to the receipt query. Any other code,
                            ' including 0, is logged and returned as a failure.
                            If nCodRetReciboLote = 103 Then
                                ' The receipt id identifies the batch in the later query. Errors
                                ' are cleared, which also drops any validation text from earlier
                                ' in this call.
                                sIDReciboLote = Trim(NORRARA.XHtml.LerTag(canUO.canUO.can(2882), cXMLEnvioNFE, True, "", False))
                                sErrosRetorno = vbNullString
                            Else
                                Dim cLogErros As String = vbNullString
                                ' The log entry holds the note number, series, status code,
                                ' service message and the signed note XML. cLogErros receives text
                                ' from the logger, which is included in the returned message.
                                Call Util.FuncoesNFe.GravarLogErroNF(canUO.canUO.can(3032) & CStr(vDadosNF.Cabecalho.NumeroNF) & canUO.canUO.can(2356) & vDadosNF.Cabecalho.SerieNF & canUO.canUO.can(3590) & CStr(nCodRetReciboLote) & canUO.canUO.can(3352) & sErrosMsgRecibo & canUO.canUO.can(3030) & cStringXML, nCodRetReciboLote, True, cLogErros)
                                ' The error text combines fixed fragments with the status code,
                                ' the service message and the log text, so the caller can show the
                                ' service's own reason.
                                sErrosRetorno = canUO.canUO.can(3038) & CStr(nCodRetReciboLote) & canUO.canUO.can(3352) & sErrosMsgRecibo & canUO.canUO.can(3592) & cLogErros & canUO.canUO.can(4142)
                                vCertificado = Nothing
                                nodeRetornoAutorizacao = Nothing
                                EnviarNF = False
                                Exit Function
                            End If
                            nodeRetornoAutorizacao = Nothing
                            ' Blocks the calling thread for 10 seconds (10000 ms) before the first
                            ' receipt query. The polling loop in SolicitarReciboLoteNFe has no
                            ' delay of its own.
                            Threading.Thread.Sleep(10000)
                            ' cStringXML, the signed note without declaration, is passed on and
                            ' becomes part of the distribution XML. The certificate goes ByRef and
                            ' is cleared by the callee.
                            EnviarNF = SolicitarReciboLoteNFe(cUF, sIDReciboLote, cStringXML, vDadosNF, vCertificado, bAmbienteHomologacao, sErrosRetorno, sXMLDistribuicaoOk)
                        End If
                    End If
                End If
            Catch ex As System.Exception
                ' Any exception in the chain is turned into a message and False: certificate
                ' selection, preparation, parsing, Byte narrowing or the web calls.
                sErrosRetorno = Util.FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                EnviarNF = False
            End Try
        End Function

        ''' <summary>
        ''' Also callable on its own to re-query a known receipt. The receipt id must be non-empty.
        ''' vDadosNF must already hold Info.ChaveNFe and TipoEmissao, because they drive the
        ''' routing. Returns True for status 100 and for 110, 301 and 302. The caller's vCertificado
        ''' is set to Nothing on every path that gets past the polling loop.
        ''' </summary>
        Public Function SolicitarReciboLoteNFe(ByVal cUF As String, ByVal sIDReciboLote As String, ByVal sXmlNFe As String, ByRef vDadosNF As Util.EstruturaNFe.NFeNotaFiscal,
                        ByRef vCertificado As Util.CertificadoDigital, ByVal bAmbienteHomologacao As Boolean, Optional ByRef sErrosRetorno As String = "",
                        Optional ByRef sXMLDistribuicaoOk As String = "") As Boolean
            Try
                Dim xmlEnvioNFeCosultaRecibo As New Xml.XmlDocument
                Dim xmlConsultaReciboLote As String = vbNullString
                ' The query is built from fixed fragments around an environment digit and the
                ' receipt id. The digit is 2 when bAmbienteHomologacao is True and 1 otherwise, so
                ' a test-environment query carries 2.
                xmlConsultaReciboLote = canUO.canUO.can(3936) & If(bAmbienteHomologacao, 2, 1) & canUO.canUO.can(2884) & sIDReciboLote & canUO.canUO.can(4032)
                xmlEnvioNFeCosultaRecibo.LoadXml(xmlConsultaReciboLote)

                ' Assigning Nothing to an Integer gives 0. If the loop never reads a code, the
                ' value stays 0.
                Dim nCodRetWebService As Integer = Nothing
                Dim sMsgStatusConsulta As String = vbNullString
                Dim xmlNodeRet As Xml.XmlNode = Nothing
                Dim cChavesNFe As New Util.ChavesNFe
                Dim bEhContingenciaSCAN As Boolean = (vDadosNF.Cabecalho.TipoEmissao = Util.EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoContingenciaSCAN)
                Dim bEhContingenciaSVC_AN As Boolean = (vDadosNF.Cabecalho.TipoEmissao = Util.EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoContingenciaSVC_AN)
                Dim bEhContingenciaSVC_RS As Boolean = (vDadosNF.Cabecalho.TipoEmissao = Util.EstruturaNFe.NFeTiposEmissao.NFeTipoEmissaoContingenciaSVC_RS)
                Do
                    If Not xmlNodeRet Is Nothing Then xmlNodeRet = Nothing
                    ' Uses the same routing inputs as the submission, so the query goes to the
                    ' same service family that received the batch.
                    xmlNodeRet = RetornoAutorizacaoNFe(vCertificado, xmlEnvioNFeCosultaRecibo.DocumentElement,
                                Val(cUF), bAmbienteHomologacao, cChavesNFe.ChaveEhDeNFCe(vDadosNF.Cabecalho.Info.ChaveNFe), bEhContingenciaSCAN,
                                bEhContingenciaSVC_AN, bEhContingenciaSVC_RS, sErrosRetorno)
                    ' A missing response ends the method with False from inside the loop. The
                    ' message was set by RetornoAutorizacaoNFe, except for empty MG or MS
                    ' responses.
                    If xmlNodeRet Is Nothing Then
                        SolicitarReciboLoteNFe = False
                        Exit Function
                    End If
                    xmlConsultaReciboLote = xmlNodeRet.OuterXml
                    nCodRetWebService = Val(NORRARA.XHtml.LerTag(canUO.canUO.can(3022), xmlConsultaReciboLote, True, "", False))
                    sMsgStatusConsulta = NORRARA.XHtml.LerTag(canUO.canUO.can(3028), xmlConsultaReciboLote, True, "", False)
                    ' DoEvents keeps the UI responsive between polls. No wait is added, so while
                    ' the code is 105 queries repeat as fast as the service answers.
                    NORRARA.Visual.WinForms.Base.DoEvents()
                Loop While nCodRetWebService = 105
                cChavesNFe = Nothing
                ' vCertificado is ByRef, so this clears the reference held by EnviarNF or any
                ' other caller too.
                vCertificado = Nothing

                ' With 104, the per-note result is read from the inner node. Any other batch
                ' status skips to the error branch, with optional detail for 225.
                If nCodRetWebService = 104 Then
                    ' If RetornaNodeXML finds no node, reading OuterXml raises. The Catch then
                    ' turns that into the return message and False.
                    xmlConsultaReciboLote = Util.FuncoesNFe.RetornaNodeXML(xmlNodeRet, canUO.canUO.can(2882), "", False, False).OuterXml
                    Dim nCodRetProcNFeAutorizada As Integer = Val(NORRARA.XHtml.LerTag(canUO.canUO.can(3022), xmlConsultaReciboLote, True, "", False))
                    Dim sMsgStatusConsultaAutorizacao As String = NORRARA.XHtml.LerTag(canUO.canUO.can(3028), xmlConsultaReciboLote, True, "", False)
                    ' The protocol date and number are stored before the result is known. Denied
                    ' and rejected notes also get whatever values their response carries.
                    vDadosNF.Cabecalho.Info.DataProtocolo = NORRARA.XHtml.LerTag(canUO.canUO.can(3030), xmlConsultaReciboLote, True, "", False)
                    vDadosNF.Cabecalho.Info.Protocolo = NORRARA.XHtml.LerTag(canUO.canUO.can(3014), xmlConsultaReciboLote, True, "", False)
                    ' The situation is reset to none and errors are cleared. A code outside the
                    ' known cases therefore leaves the note with no situation.
                    vDadosNF.Cabecalho.Info.SituacaoNF = Util.EstruturaNFe.NFeSituacaoNF.NFeSituacaoNenhuma
                    sErrosRetorno = vbNullString
                    Select Case nCodRetProcNFeAutorizada
                        Case 100
                            vDadosNF.Cabecalho.Info.SituacaoNF = Util.EstruturaNFe.NFeSituacaoNF.NFeSituacaoAutorizada
                            ' The distribution XML is prefix, signed note, protocol node and
                            ' suffix. sXmlNFe must be the bare note element for this concatenation
                            ' to give a single well-formed document.
                            sXMLDistribuicaoOk = canUO.canUO.can(2947) & sXmlNFe & xmlConsultaReciboLote & canUO.canUO.can(4804)
                            xmlNodeRet = Nothing
                            SolicitarReciboLoteNFe = True
                            Exit Function

                        ' These three codes mark the note as denied and still return True, along
                        ' with an error message and a distribution XML. The situation field is
                        ' what separates this case from authorization.
                        Case 110, 301, 302
                            vDadosNF.Cabecalho.Info.SituacaoNF = Util.EstruturaNFe.NFeSituacaoNF.NFeSituacaoDenegada
                            sErrosRetorno = canUO.canUO.can(3038) & CStr(nCodRetProcNFeAutorizada) & canUO.canUO.can(3352) & sMsgStatusConsultaAutorizacao & canUO.canUO.can(4142)
                            sXMLDistribuicaoOk = canUO.canUO.can(2947) & sXmlNFe & xmlConsultaReciboLote & canUO.canUO.can(4804)
                            xmlNodeRet = Nothing
                            SolicitarReciboLoteNFe = True
                            Exit Function

                        ' Any other note status is logged with the note XML. The method returns
                        ' False, and SituacaoNF stays at none.
                        Case Else
                            Dim cLogErros As String = vbNullString
                            Call Util.FuncoesNFe.GravarLogErroNF(canUO.canUO.can(3032) & CStr(vDadosNF.Cabecalho.NumeroNF) & canUO.canUO.can(2356) & vDadosNF.Cabecalho.SerieNF & canUO.canUO.can(3590) & CStr(nCodRetProcNFeAutorizada) & canUO.canUO.can(3352) & sMsgStatusConsultaAutorizacao & canUO.canUO.can(3030) & sXmlNFe, nCodRetProcNFeAutorizada, True, cLogErros)
                            sErrosRetorno = canUO.canUO.can(3038) & CStr(nCodRetProcNFeAutorizada) & canUO.canUO.can(3352) & sMsgStatusConsultaAutorizacao & canUO.canUO.can(3592) & cLogErros & canUO.canUO.can(4142)
                            xmlNodeRet = Nothing
                            SolicitarReciboLoteNFe = False
                            Exit Function
                    End Select

                Else
                    Dim cMsgDetalhe As String = vbNullString

                    ' For batch status 225 two markers are checked in order. The first gives a
                    ' fixed detail message; the second extracts the text that follows it in the
                    ' service message.
                    If nCodRetWebService = 225 Then
                        Dim cVlr As String = canUO.canUO.can(4278)
                        If InStr(1, sMsgStatusConsulta, cVlr, CompareMethod.Text) > 0 Then
                            cMsgDetalhe = canUO.canUO.can(4492)
                        Else
                            cVlr = canUO.canUO.can(4286)
                            If InStr(1, sMsgStatusConsulta, cVlr, CompareMethod.Text) > 0 Then
                                Try
                                    ' For a 40-character message with a 6-character marker found
                                    ' at position 10, the text after the marker starts at 16.
                                    ' Right takes 40 - 16 + 1 = 25 characters, which are trimmed,
                                    ' and Left then drops the last one. An empty remainder makes
                                    ' Left's length -1, which raises and is caught, leaving no
                                    ' detail.
                                    cMsgDetalhe = Trim(Right(sMsgStatusConsulta, Len(sMsgStatusConsulta) - (InStr(1, sMsgStatusConsulta, cVlr, CompareMethod.Text) + Len(cVlr)) + 1))
                                    cMsgDetalhe = Left(cMsgDetalhe, Len(cMsgDetalhe) - 1)
                                Catch ex As Exception
                                    cMsgDetalhe = vbNullString
                                End Try
                                If cMsgDetalhe <> vbNullString Then
                                    Dim sMsgAux As String = LCase(Trim(cMsgDetalhe))
                                    ' Detail that is just one of these bare words is replaced by a
                                    ' fixed message. The comparison is on lower-cased, trimmed
                                    ' text.
                                    If sMsgAux = "atributo" OrElse sMsgAux = "attribute" OrElse sMsgAux = "'versao'" Then
                                        cMsgDetalhe = canUO.canUO.can(4376)
                                    Else
                                        ' The search uses a binary compare on lower-cased text, so
                                        ' the looked-up substring only matches if its own text is
                                        ' lower case.
                                        If InStr(1, LCase(Trim(cMsgDetalhe)), canUO.canUO.can(4459), CompareMethod.Binary) > 0 Then
                                            cMsgDetalhe = canUO.canUO.can(4500)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' The message carries the batch status code and the service's text. The
                    ' separator and detail are appended only when a detail was found, so with no
                    ' detail the text ends right after the fixed closing fragment.
                    sErrosRetorno = canUO.canUO.can(3038) & CStr(nCodRetWebService) & canUO.canUO.can(3352) & sMsgStatusConsulta & canUO.canUO.can(4142) & If(cMsgDetalhe = vbNullString, vbNullString, canUO.canUO.can(2897)) & cMsgDetalhe
                    xmlNodeRet = Nothing
                    SolicitarReciboLoteNFe = False
                End If

            Catch ex As System.Exception
                ' Exceptions, including the missing-node case and failed parsing of the query XML,
                ' become a translated message and False.
                sErrosRetorno = Util.FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                SolicitarReciboLoteNFe = False
            End Try
        End Function


        ''' <summary>
        ''' Sends the batch node to the authorization service chosen by contingency mode, state,
        ''' environment and NFC-e flag. It returns the response node, or Nothing with an explanation
        ''' in sErrosRetorno. nodeNFE_UF is the numeric state code.
        ''' </summary>
        Private Function SolicitarAutorizacaoNFe(ByRef vCertificado As Util.CertificadoDigital, ByRef nodeNFE As Xml.XmlNode, ByVal nodeNFE_UF As Byte,
                                              ByVal bAmbienteHomologacao As Boolean, ByVal bEhNFCe As Boolean,
                                              ByVal bEhContingenciaSCAN As Boolean, ByVal bEhContingenciaSVC_AN As Boolean, ByVal bEhContingenciaSVC_RS As Boolean,
                                              ByRef sErrosRetorno As String) As Xml.XmlNode
            Try
                Dim nodeTemp As Xml.XmlNode = Nothing

                ' SCAN contingency is refused before any proxy is created, so no network call is
                ' made in that mode.
                If bEhContingenciaSCAN Then
                    sErrosRetorno = canUO.canUO.can(2908)
                    SolicitarAutorizacaoNFe = Nothing
                    Exit Function
                End If

                ' SVC-RS is checked before SVC-AN and before the state routing. In this mode the
                ' note's own state plays no part in choosing the endpoint.
                If bEhContingenciaSVC_RS Then
                    ' SVC-RS: Sefaz virtual de contingencia do Rio Grande do Sul
                    If bEhNFCe Then
                        If bAmbienteHomologacao Then
                            ' Servicos: Autorizacao NFCe - Homologacao - SVC-RS
                            Dim WSNfeAutorizacao_RS_Homolog_Auto_NFCe As New ws_nfce.svrs.hom.NFeAutorizacao.NFeAutorizacao4
                            ' Every branch follows the same order: create the proxy, let
                            ' InicializarWebServiceNFe prepare it with the certificate, then call
                            ' it. Skipping the initialization would send the request without the
                            ' certificate set up.
                            Util.FuncoesNFe.InicializarWebServiceNFe(WSNfeAutorizacao_RS_Homolog_Auto_NFCe, vCertificado)
                            nodeTemp = WSNfeAutorizacao_RS_Homolog_Auto_NFCe.nfeAutorizacaoLote(nodeNFE)
                        Else
                            ' Servicos: Autorizacao NFCe - Producao - SVC-RS
                            Dim WSNfeAutorizacao_RS_Producao_Auto_NFCe As New ws_nfce.svrs.NFeAutorizacao.NFeAutorizacao4
                            ' The production and test environments use separate proxy classes from
                            ' separate namespaces, so bAmbienteHomologacao alone decides which
                            ' endpoint is used.
                            Util.FuncoesNFe.InicializarWebServiceNFe(WSNfeAutorizacao_RS_Producao_Auto_NFCe, vCertificado)
                            nodeTemp = WSNfeAutorizacao_RS_Producao_Auto_NFCe.nfeAutorizacaoLote(nodeNFE)
                        End If
                    Else
                        If bAmbienteHomologacao Then
                            ' Servicos: Autorizacao NFe - Homologacao - SVC-RS
                            Dim ws_nfe_svrs_Homolog_Auto_NFe As New ws_nfe.svrs.hom.NFeAutorizacao.NFeAutorizacao4
                            ' Outside NFC-e, the SVC-RS mode uses the NF-e SVRS proxies, the same
                            ' classes the shared-state routing further down uses.
                            Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_svrs_Homolog_Auto_NFe, vCertificado)
                            nodeTemp = ws_nfe_svrs_Homolog_Auto_NFe.nfeAutorizacaoLote(nodeNFE)
                        Else
                            ' Servicos: Autorizacao NFe - Producao - SVC-RS
                            Dim ws_nfe_svrs_Producao_Auto_NFe As New ws_nfe.svrs.NFeAutorizacao.NFeAutorizacao4
                            Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_svrs_Producao_Auto_NFe, vCertificado)
                            nodeTemp = ws_nfe_svrs_Producao_Auto_NFe.nfeAutorizacaoLote(nodeNFE)
                        End If
                    End If

                ElseIf bEhContingenciaSVC_AN Then
                    ' SVC-AN: Sefaz virtual de contingencia do Ambiente Nacional
                    If bAmbienteHomologacao Then
                        ' Servicos: Autorizacao NFe - Homologacao - SVC-AN
                        Dim ws_nfe_svcan_Homolog_Auto_NFe As New ws_nfe.svcan.hom.NFeAutorizacao.NFeAutorizacao4
                        ' The SVC-AN branch does not look at bEhNFCe, so an NFC-e sent in this
                        ' mode goes to the NF-e service.
                        Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_svcan_Homolog_Auto_NFe, vCertificado)
                        nodeTemp = ws_nfe_svcan_Homolog_Auto_NFe.nfeAutorizacaoLote(nodeNFE)
                    Else
                        ' Servicos: Autorizacao NFe - Producao - SVC-AN
                        Dim ws_nfe_svcan_Producao_Auto_NFe As New ws_nfe.svcan.NFeAutorizacao.NFeAutorizacao4
                        Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_svcan_Producao_Auto_NFe, vCertificado)
                        nodeTemp = ws_nfe_svcan_Producao_Auto_NFe.nfeAutorizacaoLote(nodeNFE)
                    End If

                Else

                    ' The numeric code is turned back into an abbreviation and compared trimmed
                    ' and upper-cased. A code that maps to none of the listed abbreviations
                    ' reaches Case Else.
                    Select Case UCase(Trim(Util.FuncoesNFe.RetornaUFPeloCodigoIBGE(nodeNFE_UF)))
                        ' For AM, BA, CE, GO, MG, MS, MT, PE, PR and SP the branches ignore
                        ' bEhNFCe, so NFC-e and NF-e use the same proxy class in these states.
                        Case "AM"
                            ' Servicos: Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Autorizacao NFe - Homologacao
                                Dim ws_nfe_am_Homolog_Auto_NFe As New ws_nfe.am.hom.NFeAutorizacao.NfeAutorizacao4Soap
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_am_Homolog_Auto_NFe, vCertificado)
                                nodeTemp = ws_nfe_am_Homolog_Auto_NFe.nfeAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Autorizacao NFe - Producao
                                Dim ws_nfe_am_Producao_Auto_NFe As New ws_nfe.am.NFeAutorizacao.NfeAutorizacao4Soap
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_am_Producao_Auto_NFe, vCertificado)
                                nodeTemp = ws_nfe_am_Producao_Auto_NFe.nfeAutorizacaoLote(nodeNFE)
                            End If
                        Case "BA"
                            ' Servicos: Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Autorizacao NFe - Homologacao
                                Dim WSNfeAutorizacao_BA_Homolog_Autorizacao As New ws_nfe.ba.hom.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(WSNfeAutorizacao_BA_Homolog_Autorizacao, vCertificado)
                                nodeTemp = WSNfeAutorizacao_BA_Homolog_Autorizacao.nfeAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Autorizacao NFe - Producao
                                Dim WSNfeAutorizacao_BA_Producao_Autorizacao As New ws_nfe.ba.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(WSNfeAutorizacao_BA_Producao_Autorizacao, vCertificado)
                                nodeTemp = WSNfeAutorizacao_BA_Producao_Autorizacao.nfeAutorizacaoLote(nodeNFE)
                            End If
                        Case "CE"
                            ' Servicos: Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Autorizacao NFe - Homologacao
                                Dim ws_nfe_CE_Homolog_NFeAutorizacao As New ws_nfe.ce.hom.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_CE_Homolog_NFeAutorizacao, vCertificado)
                                nodeTemp = ws_nfe_CE_Homolog_NFeAutorizacao.nfeAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Autorizacao NFe - Producao
                                Dim ws_nfe_CE_Producao_NFeAutorizacao As New ws_nfe.ce.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_CE_Producao_NFeAutorizacao, vCertificado)
                                nodeTemp = ws_nfe_CE_Producao_NFeAutorizacao.nfeAutorizacaoLote(nodeNFE)
                            End If
                        Case "GO"
                            ' Servicos: Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Autorizacao NFe - Homologacao
                                Dim WSNFeAutorizacao_GO_Homolog_Aut As New ws_nfe.go.hom.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(WSNFeAutorizacao_GO_Homolog_Aut, vCertificado)
                                nodeTemp = WSNFeAutorizacao_GO_Homolog_Aut.nfeAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Autorizacao NFe - Producao
                                Dim WSNFeAutorizacao_GO_Producao_Aut As New ws_nfe.go.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(WSNFeAutorizacao_GO_Producao_Aut, vCertificado)
                                nodeTemp = WSNFeAutorizacao_GO_Producao_Aut.nfeAutorizacaoLote(nodeNFE)
                            End If
                        Case "MG"
                            ' Servicos: Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' MG proxies take the node wrapped in nfeDadosMsg.Any as a
                                ' one-element array and return an array of nodes. Only the first
                                ' returned node is used.
                                Dim WSNfeAutorizacao_MG_Homolog_Autoriza As New ws_nfe.mg.hom.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(WSNfeAutorizacao_MG_Homolog_Autoriza, vCertificado)
                                Dim nfeDadosMsg As New ws_nfe.mg.hom.NFeAutorizacao.nfeDadosMsg
                                nfeDadosMsg.Any = New Xml.XmlNode() {nodeNFE}
                                Dim ret_ws_nfe_MG_Homolog_Autoriza() As System.Xml.XmlNode
                                ret_ws_nfe_MG_Homolog_Autoriza = WSNfeAutorizacao_MG_Homolog_Autoriza.NFeAutorizacao4Lote(nfeDadosMsg)
                                ' An empty or missing array leaves nodeTemp as Nothing without
                                ' setting sErrosRetorno, so the caller sees a failure carrying
                                ' whatever text it already held.
                                If Not ret_ws_nfe_MG_Homolog_Autoriza Is Nothing AndAlso ret_ws_nfe_MG_Homolog_Autoriza.Length > 0 Then
                                    nodeTemp = ret_ws_nfe_MG_Homolog_Autoriza(0)
                                End If
                                ret_ws_nfe_MG_Homolog_Autoriza = Nothing
                                nfeDadosMsg = Nothing
                                WSNfeAutorizacao_MG_Homolog_Autoriza = Nothing
                            Else
                                Dim WSNfeAutorizacao_MG_Producao_Autoriza As New ws_nfe.mg.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(WSNfeAutorizacao_MG_Producao_Autoriza, vCertificado)
                                Dim nfeDadosMsg As New ws_nfe.mg.NFeAutorizacao.nfeDadosMsg
                                nfeDadosMsg.Any = New Xml.XmlNode() {nodeNFE}
                                Dim ret_ws_nfe_MG_Prod_Autoriza() As System.Xml.XmlNode
                                ret_ws_nfe_MG_Prod_Autoriza = WSNfeAutorizacao_MG_Producao_Autoriza.NFeAutorizacao4Lote(nfeDadosMsg)
                                If Not ret_ws_nfe_MG_Prod_Autoriza Is Nothing AndAlso ret_ws_nfe_MG_Prod_Autoriza.Length > 0 Then
                                    nodeTemp = ret_ws_nfe_MG_Prod_Autoriza(0)
                                End If
                                ret_ws_nfe_MG_Prod_Autoriza = Nothing
                                nfeDadosMsg = Nothing
                                WSNfeAutorizacao_MG_Producao_Autoriza = Nothing
                            End If
                        Case "MS"
                            ' Servicos: Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Autorizacao NFe - Homologacao
                                Dim WSNfeAutorizacao_MS_Homolog_Auto As New ws_nfe.ms.hom.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(WSNfeAutorizacao_MS_Homolog_Auto, vCertificado)
                                ' For MS the request wrapper here is the type named nfeResultMsg
                                ' and the reply is nfeResultMsg1, whose Any array holds the
                                ' response. Both the reply and its array are checked before the
                                ' first node is taken.
                                Dim nfeDadosMsg As New ws_nfe.ms.hom.NFeAutorizacao.nfeResultMsg
                                nfeDadosMsg.Any = New Xml.XmlNode() {nodeNFE}
                                Dim ret_ws_nfe_MS_Homolog_Auto As ws_nfe.ms.hom.NFeAutorizacao.nfeResultMsg1 = WSNfeAutorizacao_MS_Homolog_Auto.nfeAutorizacaoLote(nfeDadosMsg)
                                If Not ret_ws_nfe_MS_Homolog_Auto Is Nothing Then
                                    If Not ret_ws_nfe_MS_Homolog_Auto.Any Is Nothing AndAlso ret_ws_nfe_MS_Homolog_Auto.Any.Length > 0 Then
                                        nodeTemp = ret_ws_nfe_MS_Homolog_Auto.Any(0)
                                    End If
                                End If
                                ret_ws_nfe_MS_Homolog_Auto = Nothing
                                nfeDadosMsg = Nothing
                                WSNfeAutorizacao_MS_Homolog_Auto = Nothing
                            Else
                                ' Servicos: Autorizacao NFe - Producao
                                Dim WSNfeAutorizacao_MS_Producao_Auto As New ws_nfe.ms.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(WSNfeAutorizacao_MS_Producao_Auto, vCertificado)
                                Dim nfeDadosMsg As New ws_nfe.ms.NFeAutorizacao.nfeResultMsg
                                nfeDadosMsg.Any = New Xml.XmlNode() {nodeNFE}
                                Dim ret_ws_nfe_MS_Producao_Auto As ws_nfe.ms.NFeAutorizacao.nfeResultMsg1 = WSNfeAutorizacao_MS_Producao_Auto.nfeAutorizacaoLote(nfeDadosMsg)
                                If Not ret_ws_nfe_MS_Producao_Auto Is Nothing Then
                                    If Not ret_ws_nfe_MS_Producao_Auto.Any Is Nothing AndAlso ret_ws_nfe_MS_Producao_Auto.Any.Length > 0 Then
                                        nodeTemp = ret_ws_nfe_MS_Producao_Auto.Any(0)
                                    End If
                                End If
                                ret_ws_nfe_MS_Producao_Auto = Nothing
                                nfeDadosMsg = Nothing
                                WSNfeAutorizacao_MS_Producao_Auto = Nothing
                            End If
                        Case "MT"
                            ' Servicos: Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Autorizacao NFe - Homologacao
                                Dim webservice_Homologacao_Autorizacao As New ws_nfe.mt.hom.NFeAutorizacao.NfeAutorizacao4
                                ' MT proxy classes are named NfeAutorizacao4, with a lower-case
                                ' "fe", unlike most states. A rename must keep that spelling.
                                Util.FuncoesNFe.InicializarWebServiceNFe(webservice_Homologacao_Autorizacao, vCertificado)
                                nodeTemp = webservice_Homologacao_Autorizacao.nfeAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Autorizacao NFe - Producao
                                Dim webservice_Producao_Autorizacao As New ws_nfe.mt.NFeAutorizacao.NfeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(webservice_Producao_Autorizacao, vCertificado)
                                nodeTemp = webservice_Producao_Autorizacao.nfeAutorizacaoLote(nodeNFE)
                            End If
                        Case "PE"
                            ' Servicos: Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Autorizacao NFe - Homologacao
                                Dim ws_nfe_PE_Homolog_Auto_NFe As New ws_nfe.pe.hom.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_PE_Homolog_Auto_NFe, vCertificado)
                                nodeTemp = ws_nfe_PE_Homolog_Auto_NFe.nfeAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Autorizacao NFe - Producao
                                Dim ws_nfe_PE_Producao_Auto_NFe As New ws_nfe.pe.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_PE_Producao_Auto_NFe, vCertificado)
                                nodeTemp = ws_nfe_PE_Producao_Auto_NFe.nfeAutorizacaoLote(nodeNFE)
                            End If
                        Case "PR"
                            ' Servicos: Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Autorizacao NFe - Homologacao
                                Dim ws_nfe_PR_Homolog_Auto_NFe As New ws_nfe.pr.hom.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_PR_Homolog_Auto_NFe, vCertificado)
                                nodeTemp = ws_nfe_PR_Homolog_Auto_NFe.nfeAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Autorizacao NFe - Producao
                                Dim ws_nfe_PR_Producao_Auto_NFe As New ws_nfe.pr.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_PR_Producao_Auto_NFe, vCertificado)
                                nodeTemp = ws_nfe_PR_Producao_Auto_NFe.nfeAutorizacaoLote(nodeNFE)
                            End If
                        ' RS is the only own-endpoint state that splits NFC-e from NF-e, picking
                        ' from four proxy classes by bEhNFCe and environment.
                        Case "RS"
                            If bEhNFCe Then
                                ' Servicos: Autorizacao NFCe
                                If bAmbienteHomologacao Then
                                    ' Servicos: Autorizacao NFCe ......: Homologacao
                                    Dim ws_nfce_rs_Homolog_Autorizacao_NF As New ws_nfce.rs.hom.NFeAutorizacao.NFeAutorizacao4
                                    Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfce_rs_Homolog_Autorizacao_NF, vCertificado)
                                    nodeTemp = ws_nfce_rs_Homolog_Autorizacao_NF.nfeAutorizacaoLote(nodeNFE)
                                Else
                                    ' Servicos: Autorizacao NFCe ......: Producao
                                    Dim ws_nfce_rs_Producao_Autorizacao_NF As New ws_nfce.rs.NFeAutorizacao.NFeAutorizacao4
                                    Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfce_rs_Producao_Autorizacao_NF, vCertificado)
                                    nodeTemp = ws_nfce_rs_Producao_Autorizacao_NF.nfeAutorizacaoLote(nodeNFE)
                                End If
                            Else
                                ' Servicos: Autorizacao NFe
                                If bAmbienteHomologacao Then
                                    ' Servicos: Autorizacao NFe ........: Homologacao
                                    Dim ws_nfe_rs_Homolog_Autorizacao_NF As New ws_nfe.rs.hom.NFeAutorizacao.NFeAutorizacao4
                                    Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_rs_Homolog_Autorizacao_NF, vCertificado)
                                    nodeTemp = ws_nfe_rs_Homolog_Autorizacao_NF.nfeAutorizacaoLote(nodeNFE)
                                Else
                                    ' Servicos: Autorizacao NFe ........: Producao
                                    Dim ws_nfe_rs_Producao_Autorizacao_NF As New ws_nfe.rs.NFeAutorizacao.NFeAutorizacao4
                                    Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_rs_Producao_Autorizacao_NF, vCertificado)
                                    nodeTemp = ws_nfe_rs_Producao_Autorizacao_NF.nfeAutorizacaoLote(nodeNFE)
                                End If
                            End If
                        Case "SP"
                            ' Servicos: Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Autorizacao NFe - Homologacao
                                Dim ws_nfe_SP_Homolog_Auto_NFe As New ws_nfe.sp.hom.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_SP_Homolog_Auto_NFe, vCertificado)
                                nodeTemp = ws_nfe_SP_Homolog_Auto_NFe.nfeAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Autorizacao NFe - Producao
                                Dim ws_nfe_SP_Producao_Auto_NFe As New ws_nfe.sp.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_SP_Producao_Auto_NFe, vCertificado)
                                nodeTemp = ws_nfe_SP_Producao_Auto_NFe.nfeAutorizacaoLote(nodeNFE)
                            End If
                        ' These 14 states share the SVRS services, with NFC-e split by bEhNFCe.
                        ' Adding a state here also needs the same change in the matching list of
                        ' RetornoAutorizacaoNFe, or its receipt would be queried elsewhere.
                        Case "AC", "AL", "AP", "DF", "ES", "PB", "PI", "RJ",
                             "RN", "RO", "RR", "SC", "SE", "TO"
                            ' Servico Autorizador: SVRS: Sefaz virtual do Rio Grande do Sul
                            If bEhNFCe Then
                                ' Servicos: Autorizacao NFCe
                                If bAmbienteHomologacao Then
                                    ' Servicos: Autorizacao NFCe ......: Homologacao
                                    Dim ws_nfce_svrs_Homolog_Autorizacao_NF As New ws_nfce.svrs.hom.NFeAutorizacao.NFeAutorizacao4
                                    Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfce_svrs_Homolog_Autorizacao_NF, vCertificado)
                                    nodeTemp = ws_nfce_svrs_Homolog_Autorizacao_NF.nfeAutorizacaoLote(nodeNFE)
                                Else
                                    ' Servicos: Autorizacao NFCe ......: Producao
                                    Dim ws_nfce_svrs_Producao_Autorizacao_NF As New ws_nfce.svrs.NFeAutorizacao.NFeAutorizacao4
                                    Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfce_svrs_Producao_Autorizacao_NF, vCertificado)
                                    nodeTemp = ws_nfce_svrs_Producao_Autorizacao_NF.nfeAutorizacaoLote(nodeNFE)
                                End If
                            Else
                                ' Servicos: Autorizacao NFe
                                If bAmbienteHomologacao Then
                                    ' Servicos: Autorizacao NFe ........: Homologacao
                                    Dim ws_nfe_svrs_Homolog_Autorizacao_NF As New ws_nfe.svrs.hom.NFeAutorizacao.NFeAutorizacao4
                                    Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_svrs_Homolog_Autorizacao_NF, vCertificado)
                                    nodeTemp = ws_nfe_svrs_Homolog_Autorizacao_NF.nfeAutorizacaoLote(nodeNFE)
                                Else
                                    ' Servicos: Autorizacao NFe ........: Producao
                                    Dim ws_nfe_svrs_Producao_Autorizacao_NF As New ws_nfe.svrs.NFeAutorizacao.NFeAutorizacao4
                                    Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_svrs_Producao_Autorizacao_NF, vCertificado)
                                    nodeTemp = ws_nfe_svrs_Producao_Autorizacao_NF.nfeAutorizacaoLote(nodeNFE)
                                End If
                            End If
                        ' MA and PA use the SVAN services, which have NF-e proxies only, so
                        ' bEhNFCe is not consulted.
                        Case "MA", "PA"
                            ' Servico Autorizador: SVAN: Sefaz virtual do Ambiente Nacional
                            If bAmbienteHomologacao Then
                                ' Servicos: Autorizacao NFe - Homologacao
                                Dim cWebServiceAutorizacao_SVAN_hom As New ws_nfe.svan.hom.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(cWebServiceAutorizacao_SVAN_hom, vCertificado)
                                nodeTemp = cWebServiceAutorizacao_SVAN_hom.nfeAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Autorizacao NFe - Producao
                                Dim cWebServiceAutorizacao_SVAN_producao As New ws_nfe.svan.NFeAutorizacao.NFeAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(cWebServiceAutorizacao_SVAN_producao, vCertificado)
                                nodeTemp = cWebServiceAutorizacao_SVAN_producao.nfeAutorizacaoLote(nodeNFE)
                            End If
                        Case Else
                            ' An unlisted state gets a message built from its numeric code, and no
                            ' proxy is created.
                            sErrosRetorno = canUO.canUO.can(3024) & CStr(nodeNFE_UF) & canUO.canUO.can(2948)
                            SolicitarAutorizacaoNFe = Nothing
                            Exit Function
                    End Select

                End If
                ' The result may still be Nothing if a service answered with nothing. Callers
                ' treat that as failure.
                SolicitarAutorizacaoNFe = nodeTemp
            Catch ex As System.Exception
                ' Network, certificate or SOAP exceptions are translated into a message for the
                ' user, and Nothing signals the failure.
                sErrosRetorno = Util.FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                SolicitarAutorizacaoNFe = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Mirrors SolicitarAutorizacaoNFe branch for branch with the receipt-query proxies. Given
        ''' the same inputs, both methods reach the same service family, which the receipt query
        ''' needs. Changes to either routing table have to be repeated in the other.
        ''' </summary>
        Private Function RetornoAutorizacaoNFe(ByRef vCertificado As Util.CertificadoDigital, ByRef nodeNFE As Xml.XmlNode, ByVal nodeNFE_UF As Byte,
                                              ByVal bAmbienteHomologacao As Boolean, ByVal bEhNFCe As Boolean,
                                              ByVal bEhContingenciaSCAN As Boolean, ByVal bEhContingenciaSVC_AN As Boolean, ByVal bEhContingenciaSVC_RS As Boolean,
                                              ByRef sErrosRetorno As String) As Xml.XmlNode
            Try
                Dim nodeTemp As Xml.XmlNode = Nothing
                ' As in the submission, SCAN is refused before any call, with the same message.
                If bEhContingenciaSCAN Then
                    sErrosRetorno = canUO.canUO.can(2908)
                    RetornoAutorizacaoNFe = Nothing
                    Exit Function
                End If

                If bEhContingenciaSVC_RS Then
                    ' SVC-RS: Sefaz virtual de contingencia do Rio Grande do Sul
                    If bEhNFCe Then
                        If bAmbienteHomologacao Then
                            ' Servicos: Retorno Autorizacao NFCe - Homologacao - SVC-RS
                            Dim WSNfeRetAutorizacao_RS_Homolog_RetAuto_NFCe As New ws_nfce.svrs.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                            ' Each query branch initializes the proxy with the certificate before
                            ' calling nfeRetAutorizacaoLote, the same order used for submission.
                            Util.FuncoesNFe.InicializarWebServiceNFe(WSNfeRetAutorizacao_RS_Homolog_RetAuto_NFCe, vCertificado)
                            nodeTemp = WSNfeRetAutorizacao_RS_Homolog_RetAuto_NFCe.nfeRetAutorizacaoLote(nodeNFE)
                        Else
                            ' Servicos: Retorno Autorizacao NFCe - Producao - SVC-RS
                            Dim WSNfeRetAutorizacao_RS_Producao_RetAuto_NFCe As New ws_nfce.svrs.NFeRetAutorizacao.NFeRetAutorizacao4
                            Util.FuncoesNFe.InicializarWebServiceNFe(WSNfeRetAutorizacao_RS_Producao_RetAuto_NFCe, vCertificado)
                            nodeTemp = WSNfeRetAutorizacao_RS_Producao_RetAuto_NFCe.nfeRetAutorizacaoLote(nodeNFE)
                        End If
                    Else
                        If bAmbienteHomologacao Then
                            ' Servicos: Retorno Autorizacao NFe - Homologacao - SVC-RS
                            Dim ws_nfe_svrs_Homolog_RetAuto_NFe As New ws_nfe.svrs.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                            Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_svrs_Homolog_RetAuto_NFe, vCertificado)
                            nodeTemp = ws_nfe_svrs_Homolog_RetAuto_NFe.nfeRetAutorizacaoLote(nodeNFE)
                        Else
                            ' Servicos: Retorno Autorizacao NFe - Producao - SVC-RS
                            Dim ws_nfe_svrs_Producao_RetAuto_NFe As New ws_nfe.svrs.NFeRetAutorizacao.NFeRetAutorizacao4
                            Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_svrs_Producao_RetAuto_NFe, vCertificado)
                            nodeTemp = ws_nfe_svrs_Producao_RetAuto_NFe.nfeRetAutorizacaoLote(nodeNFE)
                        End If
                    End If

                ElseIf bEhContingenciaSVC_AN Then
                    ' SVC-AN: Sefaz virtual de contingencia do Ambiente Nacional
                    If bAmbienteHomologacao Then
                        ' Servicos: Retorno Autorizacao NFe - Homologacao - SVC-AN
                        Dim ws_nfe_svcan_Homolog_RetAuto_NFe As New ws_nfe.svcan.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                        ' As in the submission, SVC-AN routing ignores bEhNFCe and always uses the
                        ' NF-e proxies.
                        Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_svcan_Homolog_RetAuto_NFe, vCertificado)
                        nodeTemp = ws_nfe_svcan_Homolog_RetAuto_NFe.nfeRetAutorizacaoLote(nodeNFE)
                    Else
                        ' Servicos: Retorno Autorizacao NFe - Producao - SVC-AN
                        Dim ws_nfe_svcan_Producao_RetAuto_NFe As New ws_nfe.svcan.NFeRetAutorizacao.NFeRetAutorizacao4
                        Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_svcan_Producao_RetAuto_NFe, vCertificado)
                        nodeTemp = ws_nfe_svcan_Producao_RetAuto_NFe.nfeRetAutorizacaoLote(nodeNFE)
                    End If

                Else

                    ' The state lookup is the same as in the submission, so both methods treat an
                    ' unknown code the same way.
                    Select Case UCase(Trim(Util.FuncoesNFe.RetornaUFPeloCodigoIBGE(nodeNFE_UF)))
                        Case "AM"
                            ' Servicos: Retorno Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Retorno Autorizacao NFe - Homologacao
                                Dim ws_nfe_am_Homolog_RetAuto_NFe As New ws_nfe.am.hom.NFeRetAutorizacao.NfeRetAutorizacao4Soap
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_am_Homolog_RetAuto_NFe, vCertificado)
                                nodeTemp = ws_nfe_am_Homolog_RetAuto_NFe.nfeRetAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Retorno Autorizacao NFe - Producao
                                Dim ws_nfe_am_Producao_RetAuto_NFe As New ws_nfe.am.NFeRetAutorizacao.NfeRetAutorizacao4Soap
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_am_Producao_RetAuto_NFe, vCertificado)
                                nodeTemp = ws_nfe_am_Producao_RetAuto_NFe.nfeRetAutorizacaoLote(nodeNFE)
                            End If
                        Case "BA"
                            ' Servicos: Retorno Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Retorno Autorizacao NFe - Homologacao
                                Dim WSNfeRetAutorizacao_BA_Homolog_RetAutorizacao As New ws_nfe.ba.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(WSNfeRetAutorizacao_BA_Homolog_RetAutorizacao, vCertificado)
                                nodeTemp = WSNfeRetAutorizacao_BA_Homolog_RetAutorizacao.nfeRetAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Retorno Autorizacao NFe - Producao
                                Dim WSNfeRetAutorizacao_BA_Producao_RetAutorizacao As New ws_nfe.ba.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(WSNfeRetAutorizacao_BA_Producao_RetAutorizacao, vCertificado)
                                nodeTemp = WSNfeRetAutorizacao_BA_Producao_RetAutorizacao.nfeRetAutorizacaoLote(nodeNFE)
                            End If
                        Case "CE"
                            ' Servicos: Retorno Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Retorno Autorizacao NFe - Homologacao
                                Dim ws_nfe_CE_Homolog_RetAutorizacao As New ws_nfe.ce.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_CE_Homolog_RetAutorizacao, vCertificado)
                                nodeTemp = ws_nfe_CE_Homolog_RetAutorizacao.nfeRetAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Retorno Autorizacao NFe - Producao
                                Dim ws_nfe_CE_Producao_RetAutorizacao As New ws_nfe.ce.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_CE_Producao_RetAutorizacao, vCertificado)
                                nodeTemp = ws_nfe_CE_Producao_RetAutorizacao.nfeRetAutorizacaoLote(nodeNFE)
                            End If
                        Case "GO"
                            ' Servicos: Retorno Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Retorno Autorizacao NFe - Homologacao
                                Dim WSNFeRetAutorizacao_GO_Homolog_RetAuto As New ws_nfe.go.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(WSNFeRetAutorizacao_GO_Homolog_RetAuto, vCertificado)
                                nodeTemp = WSNFeRetAutorizacao_GO_Homolog_RetAuto.nfeRetAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Retorno Autorizacao NFe - Producao
                                Dim WSNFeRetAutorizacao_GO_Producao_RetAuto As New ws_nfe.go.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(WSNFeRetAutorizacao_GO_Producao_RetAuto, vCertificado)
                                nodeTemp = WSNFeRetAutorizacao_GO_Producao_RetAuto.nfeRetAutorizacaoLote(nodeNFE)
                            End If
                        Case "MG"
                            ' Servicos: Retorno Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' The MG query method is named nfeRetAutorizacao4, not ...Lote. It
                                ' uses the same one-element nfeDadosMsg wrapper and takes the
                                ' first node of the returned array.
                                Dim WSNfeRetAutorizacao_MG_Homolog_RetAuto As New ws_nfe.mg.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(WSNfeRetAutorizacao_MG_Homolog_RetAuto, vCertificado)
                                Dim nfeDadosMsg As New ws_nfe.mg.hom.NFeRetAutorizacao.nfeDadosMsg
                                nfeDadosMsg.Any = New Xml.XmlNode() {nodeNFE}
                                Dim ret_ws_nfe_MG_Homolog_RetAuto() As System.Xml.XmlNode
                                ret_ws_nfe_MG_Homolog_RetAuto = WSNfeRetAutorizacao_MG_Homolog_RetAuto.nfeRetAutorizacao4(nfeDadosMsg)
                                ' An empty reply leaves nodeTemp as Nothing without a message. In
                                ' SolicitarReciboLoteNFe that ends the polling with False.
                                If Not ret_ws_nfe_MG_Homolog_RetAuto Is Nothing AndAlso ret_ws_nfe_MG_Homolog_RetAuto.Length > 0 Then
                                    nodeTemp = ret_ws_nfe_MG_Homolog_RetAuto(0)
                                End If
                                ret_ws_nfe_MG_Homolog_RetAuto = Nothing
                                nfeDadosMsg = Nothing
                                WSNfeRetAutorizacao_MG_Homolog_RetAuto = Nothing
                            Else
                                ' Servicos: Retorno Autorizacao NFe - Producao
                                Dim WSNfeRetAutorizacao_MG_Producao_RetAuto As New ws_nfe.mg.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(WSNfeRetAutorizacao_MG_Producao_RetAuto, vCertificado)
                                Dim nfeDadosMsg As New ws_nfe.mg.NFeRetAutorizacao.nfeDadosMsg
                                nfeDadosMsg.Any = New Xml.XmlNode() {nodeNFE}
                                Dim ret_ws_nfe_MG_Prod_RetAuto() As System.Xml.XmlNode
                                ret_ws_nfe_MG_Prod_RetAuto = WSNfeRetAutorizacao_MG_Producao_RetAuto.nfeRetAutorizacao4(nfeDadosMsg)
                                If Not ret_ws_nfe_MG_Prod_RetAuto Is Nothing AndAlso ret_ws_nfe_MG_Prod_RetAuto.Length > 0 Then
                                    nodeTemp = ret_ws_nfe_MG_Prod_RetAuto(0)
                                End If
                                ret_ws_nfe_MG_Prod_RetAuto = Nothing
                                nfeDadosMsg = Nothing
                                WSNfeRetAutorizacao_MG_Producao_RetAuto = Nothing
                            End If
                        Case "MS"
                            ' Servicos: Retorno Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Retorno Autorizacao NFe - Homologacao
                                Dim WSNfeRetAutorizacao_MS_Homolog_RetAuto As New ws_nfe.ms.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(WSNfeRetAutorizacao_MS_Homolog_RetAuto, vCertificado)
                                ' For MS queries the request wrapper is nfeDadosMsg and the reply
                                ' type is nfeResultMsg, the reverse naming of the authorization
                                ' proxies.
                                Dim nfeDadosMsg As New ws_nfe.ms.hom.NFeRetAutorizacao.nfeDadosMsg
                                nfeDadosMsg.Any = New Xml.XmlNode() {nodeNFE}
                                Dim ret_ws_nfe_MS_Homolog_RetAuto As ws_nfe.ms.hom.NFeRetAutorizacao.nfeResultMsg = WSNfeRetAutorizacao_MS_Homolog_RetAuto.nfeRetAutorizacaoLote(nfeDadosMsg)
                                If Not ret_ws_nfe_MS_Homolog_RetAuto Is Nothing Then
                                    If Not ret_ws_nfe_MS_Homolog_RetAuto.Any Is Nothing AndAlso ret_ws_nfe_MS_Homolog_RetAuto.Any.Length > 0 Then
                                        nodeTemp = ret_ws_nfe_MS_Homolog_RetAuto.Any(0)
                                    End If
                                End If
                                ret_ws_nfe_MS_Homolog_RetAuto = Nothing
                                nfeDadosMsg = Nothing
                                WSNfeRetAutorizacao_MS_Homolog_RetAuto = Nothing
                            Else
                                ' Servicos: Retorno Autorizacao NFe - Producao
                                Dim WSNfeRetAutorizacao_MS_Producao_RetAuto As New ws_nfe.ms.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(WSNfeRetAutorizacao_MS_Producao_RetAuto, vCertificado)
                                Dim nfeDadosMsg As New ws_nfe.ms.NFeRetAutorizacao.nfeDadosMsg
                                nfeDadosMsg.Any = New Xml.XmlNode() {nodeNFE}
                                Dim ret_ws_nfe_MS_Prod_RetAuto As ws_nfe.ms.NFeRetAutorizacao.nfeResultMsg = WSNfeRetAutorizacao_MS_Producao_RetAuto.nfeRetAutorizacaoLote(nfeDadosMsg)
                                If Not ret_ws_nfe_MS_Prod_RetAuto Is Nothing Then
                                    If Not ret_ws_nfe_MS_Prod_RetAuto.Any Is Nothing AndAlso ret_ws_nfe_MS_Prod_RetAuto.Any.Length > 0 Then
                                        nodeTemp = ret_ws_nfe_MS_Prod_RetAuto.Any(0)
                                    End If
                                End If
                                ret_ws_nfe_MS_Prod_RetAuto = Nothing
                                nfeDadosMsg = Nothing
                                WSNfeRetAutorizacao_MS_Producao_RetAuto = Nothing
                            End If
                        Case "MT"
                            ' Servicos: Retorno Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Retorno Autorizacao NFe - Homologacao
                                Dim ws_nfe_MT_Homolog_RetAutorizacao As New ws_nfe.mt.hom.NFeRetAutorizacao.NfeRetAutorizacao4
                                ' MT query proxies also use the lower-case "fe" spelling,
                                ' NfeRetAutorizacao4.
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_MT_Homolog_RetAutorizacao, vCertificado)
                                nodeTemp = ws_nfe_MT_Homolog_RetAutorizacao.nfeRetAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Retorno Autorizacao NFe - Producao
                                Dim ws_nfe_MT_Producao_RetAutorizacao As New ws_nfe.mt.NFeRetAutorizacao.NfeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_MT_Producao_RetAutorizacao, vCertificado)
                                nodeTemp = ws_nfe_MT_Producao_RetAutorizacao.nfeRetAutorizacaoLote(nodeNFE)
                            End If
                        Case "PE"
                            ' Servicos: Retorno Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Retorno Autorizacao NFe - Homologacao
                                Dim ws_nfe_PE_Homolog_RetAuto_NFe As New ws_nfe.pe.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_PE_Homolog_RetAuto_NFe, vCertificado)
                                nodeTemp = ws_nfe_PE_Homolog_RetAuto_NFe.nfeRetAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Retorno Autorizacao NFe - Producao
                                Dim ws_nfe_PE_Producao_RetAuto_NFe As New ws_nfe.pe.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_PE_Producao_RetAuto_NFe, vCertificado)
                                nodeTemp = ws_nfe_PE_Producao_RetAuto_NFe.nfeRetAutorizacaoLote(nodeNFE)
                            End If
                        Case "PR"
                            ' Servicos: Retorno Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Retorno Autorizacao NFe - Homologacao
                                Dim ws_nfe_PR_Homolog_RetAuto_NFe As New ws_nfe.pr.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_PR_Homolog_RetAuto_NFe, vCertificado)
                                nodeTemp = ws_nfe_PR_Homolog_RetAuto_NFe.nfeRetAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Retorno Autorizacao NFe - Producao
                                Dim ws_nfe_PR_Producao_RetAuto_NFe As New ws_nfe.pr.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_PR_Producao_RetAuto_NFe, vCertificado)
                                nodeTemp = ws_nfe_PR_Producao_RetAuto_NFe.nfeRetAutorizacaoLote(nodeNFE)
                            End If
                        ' RS splits by bEhNFCe here just as in the submission routing, so an RS
                        ' NFC-e batch is queried at the NFC-e service.
                        Case "RS"
                            ' Servicos: Retorno Autorizacao NFe
                            If bEhNFCe Then
                                ' Servicos: Retorno Autorizacao NFCe
                                If bAmbienteHomologacao Then
                                    ' Servicos: Retorno Autorizacao NFCe ......: Homologacao
                                    Dim ws_nfce_rs_Homolog_RetAutorizacao_NF As New ws_nfce.rs.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                                    Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfce_rs_Homolog_RetAutorizacao_NF, vCertificado)
                                    nodeTemp = ws_nfce_rs_Homolog_RetAutorizacao_NF.nfeRetAutorizacaoLote(nodeNFE)
                                Else
                                    ' Servicos: Retorno Autorizacao NFCe ......: Producao
                                    Dim ws_nfce_rs_Producao_RetAutorizacao_NF As New ws_nfce.rs.NFeRetAutorizacao.NFeRetAutorizacao4
                                    Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfce_rs_Producao_RetAutorizacao_NF, vCertificado)
                                    nodeTemp = ws_nfce_rs_Producao_RetAutorizacao_NF.nfeRetAutorizacaoLote(nodeNFE)
                                End If
                            Else
                                ' Servicos: Retorno Autorizacao NFe
                                If bAmbienteHomologacao Then
                                    ' Servicos: Retorno Autorizacao NFe ........: Homologacao
                                    Dim ws_nfe_rs_Homolog_RetAutorizacao_NF As New ws_nfe.rs.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                                    Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_rs_Homolog_RetAutorizacao_NF, vCertificado)
                                    nodeTemp = ws_nfe_rs_Homolog_RetAutorizacao_NF.nfeRetAutorizacaoLote(nodeNFE)
                                Else
                                    ' Servicos: Retorno Autorizacao NFe ........: Producao
                                    Dim ws_nfe_rs_Producao_RetAutorizacao_NF As New ws_nfe.rs.NFeRetAutorizacao.NFeRetAutorizacao4
                                    Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_rs_Producao_RetAutorizacao_NF, vCertificado)
                                    nodeTemp = ws_nfe_rs_Producao_RetAutorizacao_NF.nfeRetAutorizacaoLote(nodeNFE)
                                End If
                            End If
                        Case "SP"
                            ' Servicos: Retorno Autorizacao NFe
                            If bAmbienteHomologacao Then
                                ' Servicos: Retorno Autorizacao NFe - Homologacao
                                Dim ws_nfe_SP_Homolog_RetAuto_NFe As New ws_nfe.sp.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_SP_Homolog_RetAuto_NFe, vCertificado)
                                nodeTemp = ws_nfe_SP_Homolog_RetAuto_NFe.nfeRetAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Retorno Autorizacao NFe - Producao
                                Dim ws_nfe_SP_Producao_RetAuto_NFe As New ws_nfe.sp.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_SP_Producao_RetAuto_NFe, vCertificado)
                                nodeTemp = ws_nfe_SP_Producao_RetAuto_NFe.nfeRetAutorizacaoLote(nodeNFE)
                            End If
                        ' This list must stay equal to the shared-state list in
                        ' SolicitarAutorizacaoNFe.
                        Case "AC", "AL", "AP", "DF", "ES", "PB", "PI", "RJ",
                             "RN", "RO", "RR", "SC", "SE", "TO"
                            ' Servico Autorizador: SVRS: Sefaz virtual do Rio Grande do Sul
                            If bEhNFCe Then
                                ' Servicos: Retorno Autorizacao NFCe
                                If bAmbienteHomologacao Then
                                    ' Servicos: Retorno Autorizacao NFCe ......: Homologacao
                                    Dim ws_nfce_svrs_Homolog_RetAutorizacao_NF As New ws_nfce.svrs.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                                    Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfce_svrs_Homolog_RetAutorizacao_NF, vCertificado)
                                    nodeTemp = ws_nfce_svrs_Homolog_RetAutorizacao_NF.nfeRetAutorizacaoLote(nodeNFE)
                                Else
                                    ' Servicos: Retorno Autorizacao NFCe ......: Producao
                                    Dim ws_nfce_svrs_Producao_RetAutorizacao_NF As New ws_nfce.svrs.NFeRetAutorizacao.NFeRetAutorizacao4
                                    Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfce_svrs_Producao_RetAutorizacao_NF, vCertificado)
                                    nodeTemp = ws_nfce_svrs_Producao_RetAutorizacao_NF.nfeRetAutorizacaoLote(nodeNFE)
                                End If
                            Else
                                ' Servicos: Retorno Autorizacao NFe
                                If bAmbienteHomologacao Then
                                    ' Servicos: Retorno Autorizacao NFe ........: Homologacao
                                    Dim ws_nfe_svrs_Homolog_RetAutorizacao_NF As New ws_nfe.svrs.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                                    Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_svrs_Homolog_RetAutorizacao_NF, vCertificado)
                                    nodeTemp = ws_nfe_svrs_Homolog_RetAutorizacao_NF.nfeRetAutorizacaoLote(nodeNFE)
                                Else
                                    ' Servicos: Retorno Autorizacao NFe ........: Producao
                                    Dim ws_nfe_svrs_Producao_RetAutorizacao_NF As New ws_nfe.svrs.NFeRetAutorizacao.NFeRetAutorizacao4
                                    Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_svrs_Producao_RetAutorizacao_NF, vCertificado)
                                    nodeTemp = ws_nfe_svrs_Producao_RetAutorizacao_NF.nfeRetAutorizacaoLote(nodeNFE)
                                End If
                            End If
                        ' MA and PA are queried at the SVAN services, matching where their batches
                        ' were sent.
                        Case "MA", "PA"
                            ' Servico Autorizador: SVAN: Sefaz virtual do Ambiente Nacional
                            If bAmbienteHomologacao Then
                                ' Servicos: Retorno Autorizacao NFe - Homologacao
                                Dim ws_nfe_svan_Homolog_RetAuto_NFe As New ws_nfe.svan.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_svan_Homolog_RetAuto_NFe, vCertificado)
                                nodeTemp = ws_nfe_svan_Homolog_RetAuto_NFe.nfeRetAutorizacaoLote(nodeNFE)
                            Else
                                ' Servicos: Retorno Autorizacao NFe - Producao
                                Dim ws_nfe_svan_Producao_RetAuto_NFe As New ws_nfe.svan.NFeRetAutorizacao.NFeRetAutorizacao4
                                Util.FuncoesNFe.InicializarWebServiceNFe(ws_nfe_svan_Producao_RetAuto_NFe, vCertificado)
                                nodeTemp = ws_nfe_svan_Producao_RetAuto_NFe.nfeRetAutorizacaoLote(nodeNFE)
                            End If
                        Case Else
                            ' The message is built like the submission's Case Else, with the
                            ' numeric code. Only the closing fragment differs from the one that
                            ' method uses.
                            sErrosRetorno = canUO.canUO.can(3024) & CStr(nodeNFE_UF) & canUO.canUO.can(2940)
                            RetornoAutorizacaoNFe = Nothing
                            Exit Function
                    End Select

                End If
                ' Returns the reply node, or Nothing if the service returned nothing.
                ' SolicitarReciboLoteNFe reads the status code from this node on each pass of its
                ' loop.
                RetornoAutorizacaoNFe = nodeTemp
            Catch ex As System.Exception
                ' Exceptions become a translated message and Nothing. The polling loop then exits
                ' with False instead of repeating.
                sErrosRetorno = Util.FuncoesNFe.TraduzErrosRetornoWebServices(ex)
                RetornoAutorizacaoNFe = Nothing
            End Try
        End Function

#End Region

    End Class
End Namespace
