''' <summary>
''' Manipulador para a estrutura XML da nota fiscal
''' </summary>
<System.Security.SecuritySafeCritical()>
Public NotInheritable Class DocumentSubmitter
    ''' <summary>
    ''' Gerar Guia
    ''' </summary>
    Public Function SendDocument(versao As String, cnpjprestador As String, cpfPrestador As Boolean, codigoSimples As String, cpfcnpjtomador As String,
                                 ByVal tipoimp As Integer, aliq As Double, ByVal quantidade As Integer, retificando As Boolean,
                                 ByVal forcarcopiaxml As Boolean, ByRef guia As String, ByRef erros As String, ByRef xmlconsultado As String,
                                 usarTSE As Boolean, verificarWss As Boolean) As Boolean
        ' Returns True only when the nested reply status is 135. Every other outcome returns
        ' False, with erros filled by this method, the signer or the service. Any exception, such
        ' as a failed XML parse or a byte conversion overflow, lands in the Catch and is turned
        ' into erros.
        Try
            ' A zero or negative count becomes 1, so the request always carries at least 1. For
            ' example, 0 becomes 1, which goes into idt at width 2.
            If quantidade <= 0 Then quantidade = 1

            ' The caller's key is kept here because guia is overwritten with the certificate
            ' subject at the next steps, and PickCertificate must receive the original value.
            Dim novaGuia As String = guia

            Dim ms As String = String.Empty
            Dim xmlLeote As System.Xml.XmlNode
            Dim ret As CertificateSelector = CertificateSelector.PickCertificate(novaGuia, ms, True)
            ' If no certificate matches the key, the method fails before any other step runs, and
            ' guia keeps the caller's value.
            If ret Is Nothing Then
                erros = "Chave inválida"
                Return False
            End If

            ' From here on, guia holds the certificate Subject. That is the value handed to the
            ' signer, and the caller gets it back through ByRef.
            guia = ret.Certificate().Subject

            ' A non-numeric versao is replaced by the ParseUfCode result because it later goes
            ' through CByte(Val(versao)). Any value above 255 raises OverflowException there,
            ' which the Catch reports.
            If IsNumeric(versao) = False Then versao = CStr(NfceUtilities.ParseUfCode(versao))

            cnpjprestador = NORRARA.Formatacao.So_Numeros(cnpjprestador, False)

            ' After keeping only digits, the provider number is given width 11 when it is a CPF
            ' and width 14 otherwise.
            If cpfPrestador = True Then
                cnpjprestador = NORRARA.Formatacao.ImpZeros(cnpjprestador, 11, False, True, False)
            Else
                cnpjprestador = NORRARA.Formatacao.ImpZeros(cnpjprestador, 14, False, True, False)
            End If

            ' The taker number goes to width 15. The next two checks reject a value of all nines,
            ' and also any result that is not exactly 15 characters long, such as input with more
            ' than 15 digits.
            cpfcnpjtomador = NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(cpfcnpjtomador, False), 15, False, True, False)
            codigoSimples = NORRARA.Formatacao.So_Numeros(codigoSimples, False)

            If Trim(cpfcnpjtomador) = StrDup(15, "9") Then
                erros = "CPF/CNPJ do tomador não informado"
                Return False
            End If

            If Len(cpfcnpjtomador) <> 15 Then
                erros = "Tamanho da sequencia do CPF/CNPJ/Passaporte/País origem do tomador inválido"
                Return False
            End If

            ' Emptiness is tested before length, so a blank code gets its own message instead of
            ' the length message.
            If Trim(codigoSimples) = String.Empty Then
                erros = "Código do Simples não informado"
                Return False
            End If

            If Len(codigoSimples) <> 44 Then
                erros = "Tamanho da sequencia do código do Simples inválido"
                Return False
            End If

            ' This retry state is set at most once, on the first 578 reply. That limits the loop
            ' to no more than two service calls.
            Dim possuiCodigoIdentificador As Boolean = False
            Dim codigoIdentificador As String = String.Empty

            ' Holds the Codigo tag text of the latest reply, which is quoted in the error
            ' messages.
            Dim xx As String

            ' The loop normally runs once. The only way back to the top is the Continue Do in the
            ' 578 branch.
            Do

                Dim xmlGuia As New Xml.XmlDocument
                Dim novoXML As String = String.Empty

                ' Widths 4+3+2+2+2 give a 13-character identifier. It is rebuilt on each pass and
                ' becomes the id attribute of the NotaFiscal wrapper.
                Dim identificadorNota As String = NORRARA.Formatacao.ImpZeros(CStr(Now.Year), 4, False, True, False) & NORRARA.Formatacao.ImpZeros(CStr(Now.DayOfYear), 3, False, True, False) & NORRARA.Formatacao.ImpZeros(CStr(Now.Hour), 2, False, True, False) & NORRARA.Formatacao.ImpZeros(CStr(Now.Minute), 2, False, True, False) & NORRARA.Formatacao.ImpZeros(CStr(Now.Second), 2, False, True, False)
                ' The retificando flag picks one of two cached prefixes. The prefix appears both
                ' inside idt and as a separate value in the request.
                Dim prefixo As String = If(retificando, StringResources.GetCachedString(1276435376), StringResources.GetCachedString(1276435367))

                ' By default this is the local time five minutes back, as 14 digits
                ' (yyyyMMddHHmmss). On the retry pass it is replaced by the dataFato read from the
                ' server reply, unless that reply value was blank.
                Dim dataFato As String = Format(DateAdd(DateInterval.Minute, -5, Now), "yyyyMMddHHmmss")
                If possuiCodigoIdentificador = True AndAlso Trim(codigoIdentificador) <> String.Empty Then
                    dataFato = codigoIdentificador
                End If

                ' idt joins a cached constant, the prefix, the 44-digit code and the count at
                ' width 2.
                Dim idt As String = StringResources.GetCachedString(1276968987) & prefixo & codigoSimples & NORRARA.Formatacao.ImpZeros(CStr(quantidade), 2, False, True, False)

                ' The request is built by joining cached fragments around the normalized values.
                ' forcarcopiaxml is written as 2 when True and 1 otherwise, and aliq goes through
                ' FormatDecimalString with 4.
                novoXML = StringResources.GetCachedString(1276426819) & idt & StringResources.GetCachedString(1276428017) & versao & StringResources.GetCachedString(1276427974) & CStr(If(forcarcopiaxml, 2, 1)) & StringResources.GetCachedString(1276427993) & cnpjprestador & StringResources.GetCachedString(1276427235) & codigoSimples & StringResources.GetCachedString(1276427252) & dataFato & StringResources.GetCachedString(1276427804) & prefixo & StringResources.GetCachedString(1276427896) & CStr(quantidade) & StringResources.GetCachedString(1276435389) & cpfcnpjtomador & StringResources.GetCachedString(1276435262) & CStr(tipoimp) & StringResources.GetCachedString(1276435298) & NfceUtilities.FormatDecimalString(aliq, 4, False) & StringResources.GetCachedString(1276435321)

                Dim Pasta As String
                ' Each pass gets a new temporary path. Any leftover file there is deleted before
                ' the unsigned request is written, so the signer starts from this pass's content
                ' only.
                Pasta = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276960288), StringResources.GetCachedString(1276651383), False, String.Empty)

                Dim gl As New XmlFileSigner

                If NORRARA.Arquivos.ArquivoExiste(Pasta, False) Then NORRARA.Arquivos.ApagarArquivo(Pasta, False, False)
                NORRARA.Arquivos.GravarArquivoTexto(Pasta, novoXML, False, False)

                ' The signer works on the file at Pasta, selected by the subject now in guia. On
                ' failure, a blank erros gets a generic message and the temp file is removed
                ' before returning.
                If Not gl.SignFileUsingCertificate(Pasta, String.Empty, guia, erros, "ws_lote", "XML", String.Empty) Then
                    If Trim(erros) = String.Empty Then erros = "Erro indefinido na transmissão do lote"
                    NORRARA.Visual.Forms.DoEvents()
                    If NORRARA.Arquivos.ArquivoExiste(Pasta, False) Then NORRARA.Arquivos.ApagarArquivo(Pasta, False, False)
                    Return False
                End If

                ' The signed result is read back from the same path and the file is deleted. If
                ' the file is missing after signing, that counts as a failure.
                If NORRARA.Arquivos.ArquivoExiste(Pasta, False) Then
                    novoXML = NORRARA.Arquivos.LerArquivoTexto(Pasta, True, , , False)
                    NORRARA.Visual.Forms.DoEvents()
                    NORRARA.Arquivos.ApagarArquivo(Pasta, False, False)
                Else
                    erros = "Erro indefinido na leitura da resposta do envio do lote"
                    Return False
                End If

                ' The signed fragment is wrapped in a NotaFiscal root carrying the 13-character
                ' id. LoadXml throws if the result is not well-formed, and the Catch handles it.
                novoXML = "<NotaFiscal id=""" & identificadorNota & """>" & novoXML & "</NotaFiscal>"
                xmlGuia.LoadXml(novoXML)

                ' Val returns 0 for a non-numeric wallet code, so such a code yields False here.
                Dim aliquotaMaior900 As Boolean = (Val(New BoletoBarcode().GetWalletCode(codigoSimples)) >= 900)

                Dim ret2 As New BoletoBarcode

                ' The service receives the selected certificate, the wrapped root element, versao
                ' as a byte and the flags, and it may write erros. A Nothing reply returns False
                ' with whatever message it left.
                xmlLeote = NfeEventService.InvokeEventService(ret, xmlGuia.DocumentElement, CByte(Val(versao)), forcarcopiaxml, ret2.IsPaymentSlip(codigoSimples), aliquotaMaior900, usarTSE, verificarWss, erros)

                ret2 = Nothing

                ' ret is cleared only on the retry pass. After that pass the loop cannot repeat,
                ' so no later call needs it.
                If possuiCodigoIdentificador = True Then ret = Nothing

                If xmlLeote Is Nothing Then
                    Return False
                End If

                Dim respostaXml As String = xmlLeote.OuterXml
                Dim flag As Integer
                ' A missing lt tag reads as 0 through Val. Like any code other than 128 or 215, it
                ' just leaves the loop.
                flag = CInt(Val(NORRARA.XHtml.LerTag("lt", respostaXml, True, , False)))
                xx = NORRARA.XHtml.LerTag("Codigo", respostaXml, True, , False)
                ' Code 128 sends parsing into the ListaNfse content, and 215 copies Codigo into
                ' erros. All other codes keep the service's erros. Both of those paths exit the
                ' loop and end the function with the Boolean default False.
                Select Case flag
                    Case 128
                        ' The nested lt and Codigo values replace the outer ones, so the codes
                        ' below come from the ListaNfse content.
                        respostaXml = NfceUtilities.SelectDescendantNode(xmlLeote, "ListaNfse", String.Empty, False, False).InnerXml
                        flag = CInt(Val(NORRARA.XHtml.LerTag("lt", respostaXml, True, , False)))
                        xx = NORRARA.XHtml.LerTag("Codigo", respostaXml, True, , False)
                        If flag = 135 Then
                            ' The result is made of a cached opening, the signed request root, the
                            ' nested reply and a cached closing. erros is cleared because this is
                            ' the success path.
                            xmlconsultado = StringResources.GetCachedString(1276434496) & xmlGuia.DocumentElement.OuterXml & respostaXml & StringResources.GetCachedString(1276434923)
                            erros = String.Empty
                            xmlLeote = Nothing
                            Return True
                        End If
                        Dim msl As String = String.Empty
                        ' Codes 579 and 573 only add detail text, and for 573 that text includes
                        ' the count. The first 578 captures dataFato from the reply and restarts
                        ' the loop, while a second 578 fails with a message.
                        Select Case flag
                            Case 579
                                msl = StringResources.GetCachedString(1276434692)
                            Case 573
                                msl = "(Código identificador usado " & CStr(quantidade) & " vez(es))"
                            Case 578
                                If possuiCodigoIdentificador = True Then
                                    msl = "(Falha obtendo da mensagem um novo codigo identificador)"
                                Else
                                    possuiCodigoIdentificador = True
                                    codigoIdentificador = NORRARA.XHtml.LerTag("dataFato", respostaXml, True, , False)
                                    Continue Do
                                End If
                        End Select
                        ' The message carries the nested code and the Codigo text. The cached
                        ' separator is added only when detail text exists.
                        erros = "Falha EMITINDO Guia Nacional [" & CStr(flag) & "] [" & xx & StringResources.GetCachedString(1276641373) & If(msl = String.Empty, String.Empty, StringResources.GetCachedString(1276644990)) & msl
                        xmlLeote = Nothing
                        Return False
                    Case 215
                        erros = xx
                End Select
                Exit Do
            Loop

            xmlLeote = Nothing
        Catch ex As System.Exception
            erros = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' SubmitDocument runs the same pipeline and reply handling as SendDocument. The differences
    ''' are that the request carries codigoServico instead of a tax type and rate, and the prefix
    ''' depends on codigoServico rather than on a rectification flag. It uses the same single retry
    ''' on 578, and its only True path is the nested 135.
    ''' </summary>
    Public Function SubmitDocument(versao As String, cnpjprestador As String, cpfPrestador As Boolean, codigoSimples As String, cpfcnpjtomador As String,
                                   codigoServico As String, ByVal quantidade As Integer, ByVal forcarcopiaxml As Boolean,
                                   ByRef guia As String, ByRef erros As String, ByRef xmlconsultado As String,
                                   usarTSE As Boolean, verificarWss As Boolean) As Boolean
        Try
            ' A zero or negative count becomes 1 before it is used in idt and in the request.
            If quantidade <= 0 Then quantidade = 1

            Dim novaGuia As String = guia

            Dim ms As String = String.Empty
            Dim xmlLeote As System.Xml.XmlNode
            Dim ret As CertificateSelector = CertificateSelector.PickCertificate(novaGuia, ms, True)
            If ret Is Nothing Then
                erros = "Chave inválida"
                Return False
            End If

            ' After a certificate is found, guia returns its Subject to the caller and is what the
            ' signer receives.
            guia = ret.Certificate().Subject

            ' versao must end up numeric for the CByte conversion, and values above 255 overflow
            ' into the Catch.
            If IsNumeric(versao) = False Then versao = CStr(NfceUtilities.ParseUfCode(versao))

            cnpjprestador = NORRARA.Formatacao.So_Numeros(cnpjprestador, False)

            If cpfPrestador = True Then
                cnpjprestador = NORRARA.Formatacao.ImpZeros(cnpjprestador, 11, False, True, False)
            Else
                cnpjprestador = NORRARA.Formatacao.ImpZeros(cnpjprestador, 14, False, True, False)
            End If

            ' The taker number is padded to width 15, then rejected if it is all nines or not
            ' exactly 15 characters long.
            cpfcnpjtomador = NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(cpfcnpjtomador, False), 15, False, True, False)
            codigoSimples = NORRARA.Formatacao.So_Numeros(codigoSimples, False)

            If Trim(cpfcnpjtomador) = StrDup(15, "9") Then
                erros = "CPF/CNPJ do tomador não informado"
                Return False
            End If

            If Len(cpfcnpjtomador) <> 15 Then
                erros = "Tamanho da sequencia do CPF/CNPJ/Passaporte/País origem do tomador inválido"
                Return False
            End If

            If Trim(codigoSimples) = String.Empty Then
                erros = "Código do Simples não informado"
                Return False
            End If

            ' The code must be exactly 44 digits after non-digits are stripped.
            If Len(codigoSimples) <> 44 Then
                erros = "Tamanho da sequencia do código do Simples inválido"
                Return False
            End If

            ' This state allows one restart after a 578 reply, so there are at most two service
            ' calls.
            Dim possuiCodigoIdentificador As Boolean = False
            Dim codigoIdentificador As String = String.Empty

            Dim xx As String

            Do

                Dim xmlGuia As New Xml.XmlDocument
                Dim novoXML As String = String.Empty

                Dim identificadorNota As String = NORRARA.Formatacao.ImpZeros(CStr(Now.Year), 4, False, True, False) & NORRARA.Formatacao.ImpZeros(CStr(Now.DayOfYear), 3, False, True, False) & NORRARA.Formatacao.ImpZeros(CStr(Now.Hour), 2, False, True, False) & NORRARA.Formatacao.ImpZeros(CStr(Now.Minute), 2, False, True, False) & NORRARA.Formatacao.ImpZeros(CStr(Now.Second), 2, False, True, False)
                Dim possuiPrefixo As Boolean = False
                ' The comparison uses the uppercased service code. If codigoServico is Nothing,
                ' ToUpper throws and the Catch returns False.
                If codigoServico.ToUpper().StartsWith(StringResources.GetCachedString(1276438167)) Then
                    possuiPrefixo = True
                End If
                Dim prefixo As String = If(possuiPrefixo, StringResources.GetCachedString(1276438259), StringResources.GetCachedString(1276438246))

                ' This is the time five minutes back unless a non-blank dataFato was captured from
                ' a 578 reply.
                Dim dataFato As String = Format(DateAdd(DateInterval.Minute, -5, Now), "yyyyMMddHHmmss")
                If possuiCodigoIdentificador = True AndAlso Trim(codigoIdentificador) <> String.Empty Then
                    dataFato = codigoIdentificador
                End If

                Dim idt As String = StringResources.GetCachedString(1276968987) & prefixo & codigoSimples & NORRARA.Formatacao.ImpZeros(CStr(quantidade), 2, False, True, False)

                ' codigoServico is inserted as given, with no digit filtering, in place of the tax
                ' type and rate used by SendDocument.
                novoXML = StringResources.GetCachedString(1276426819) & idt & StringResources.GetCachedString(1276428017) & versao & StringResources.GetCachedString(1276427974) & CStr(If(forcarcopiaxml, 2, 1)) & StringResources.GetCachedString(1276427993) & cnpjprestador & StringResources.GetCachedString(1276427235) & codigoSimples & StringResources.GetCachedString(1276427252) & dataFato & StringResources.GetCachedString(1276427804) & prefixo & StringResources.GetCachedString(1276427896) & CStr(quantidade) & StringResources.GetCachedString(1276438268) & codigoServico & StringResources.GetCachedString(1276438101) & cpfcnpjtomador & StringResources.GetCachedString(1276438459)

                Dim Pasta As String
                Pasta = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276960288), StringResources.GetCachedString(1276651383), False, String.Empty)

                Dim gl As New XmlFileSigner

                If NORRARA.Arquivos.ArquivoExiste(Pasta, False) Then NORRARA.Arquivos.ApagarArquivo(Pasta, False, False)
                NORRARA.Arquivos.GravarArquivoTexto(Pasta, novoXML, False, False)

                ' If signing fails, a blank erros gets a cached message and the temp file is
                ' removed.
                If Not gl.SignFileUsingCertificate(Pasta, String.Empty, guia, erros, "ws_lote", "XML", String.Empty) Then
                    If Trim(erros) = String.Empty Then erros = StringResources.GetCachedString(1276438507)
                    NORRARA.Visual.Forms.DoEvents()
                    If NORRARA.Arquivos.ArquivoExiste(Pasta, False) Then NORRARA.Arquivos.ApagarArquivo(Pasta, False, False)
                    Return False
                End If

                ' The signed content is read back from the temp path and the file is deleted. A
                ' missing file counts as a failure.
                If NORRARA.Arquivos.ArquivoExiste(Pasta, False) Then
                    novoXML = NORRARA.Arquivos.LerArquivoTexto(Pasta, True, , , False)
                    NORRARA.Visual.Forms.DoEvents()
                    NORRARA.Arquivos.ApagarArquivo(Pasta, False, False)
                Else
                    erros = StringResources.GetCachedString(1276438303)
                    Return False
                End If

                ' The same 13-character timestamp id wraps the signed fragment, and the Catch
                ' reports any parse error.
                novoXML = "<NotaFiscal id=""" & identificadorNota & """>" & novoXML & "</NotaFiscal>"
                xmlGuia.LoadXml(novoXML)

                Dim aliquotaMaior900 As Boolean = (Val(New BoletoBarcode().GetWalletCode(codigoSimples)) >= 900)

                Dim ret2 As New BoletoBarcode

                xmlLeote = NfeEventService.InvokeEventService(ret, xmlGuia.DocumentElement, CByte(Val(versao)), forcarcopiaxml, ret2.IsPaymentSlip(codigoSimples), aliquotaMaior900, usarTSE, verificarWss, erros)

                ret2 = Nothing

                ' ret is cleared only on the retry pass, which is always the last pass.
                If possuiCodigoIdentificador = True Then ret = Nothing

                If xmlLeote Is Nothing Then
                    Return False
                End If

                Dim respostaXml As String = xmlLeote.OuterXml
                Dim flag As Integer
                flag = CInt(Val(NORRARA.XHtml.LerTag("lt", respostaXml, True, , False)))
                xx = NORRARA.XHtml.LerTag("Codigo", respostaXml, True, , False)
                ' Only code 128 leads to the nested check. Code 215 copies Codigo into erros, and
                ' other codes keep the service's message. Both of those end with the default
                ' False.
                Select Case flag
                    Case 128
                        respostaXml = NfceUtilities.SelectDescendantNode(xmlLeote, "ListaNfse", String.Empty, False, False).InnerXml
                        flag = CInt(Val(NORRARA.XHtml.LerTag("lt", respostaXml, True, , False)))
                        xx = NORRARA.XHtml.LerTag("Codigo", respostaXml, True, , False)
                        If flag = 135 Then
                            xmlconsultado = StringResources.GetCachedString(1276434496) & xmlGuia.DocumentElement.OuterXml & respostaXml & StringResources.GetCachedString(1276434923)
                            erros = String.Empty
                            xmlLeote = Nothing
                            Return True
                        End If
                        Dim msl As String = String.Empty
                        ' The first 578 with no earlier retry stores the reply's dataFato and
                        ' restarts. Codes 579 and 573 add detail text before the failure message.
                        Select Case flag
                            Case 579
                                msl = StringResources.GetCachedString(1276437543)
                            Case 573
                                msl = StringResources.GetCachedString(1276437650) & CStr(quantidade) & " vez(es))"
                            Case 578
                                If possuiCodigoIdentificador = True Then
                                    msl = "(Falha obtendo da mensagem um novo codigo identificador)"
                                Else
                                    possuiCodigoIdentificador = True
                                    codigoIdentificador = NORRARA.XHtml.LerTag("dataFato", respostaXml, True, , False)
                                    Continue Do
                                End If
                        End Select
                        ' The failure text embeds the nested code and Codigo, and adds the
                        ' separator only when detail text is present.
                        erros = "Falha EMITINDO Guia Nacional [" & CStr(flag) & "] [" & xx & StringResources.GetCachedString(1276641373) & If(msl = String.Empty, String.Empty, StringResources.GetCachedString(1276644990)) & msl
                        xmlLeote = Nothing
                        Return False
                    Case 215
                        erros = xx
                End Select
                Exit Do
            Loop

            xmlLeote = Nothing
        Catch ex As System.Exception
            erros = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try
    End Function

End Class
