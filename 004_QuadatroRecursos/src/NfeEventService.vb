' Builds, signs and sends a correction-text event for an electronic fiscal document identified by
' its access key, then interprets the web service's reply. SendEvent validates and normalises its
' inputs, picks a certificate, assembles the event XML from cached string fragments, and signs it
' through a temporary file. It wraps the signed event in a lot envelope and hands it to
' InvokeEventService, which chooses a SOAP proxy from the override flags or the state code. The
' loop inside SendEvent allows at most one resend, and only when the event status is 578, reusing
' the event timestamp returned by the service. All outcomes reach the caller through a Boolean
' result and the ByRef message and XML parameters, not through exceptions.
Imports System.Xml
Imports System.Web.Services.Protocols

<System.Security.SecuritySafeCritical>
Public NotInheritable Class NfeEventService

    ''' <summary>
    ''' Returns True only when the lot status is 128 and the inner event status is 135; XML_Retorno
    ''' is set only in that case. Every other path returns False with MsgErroExcecao set.
    ''' Certificado is ByRef and is replaced by the selected certificate's subject, so later signing
    ''' and the caller both see that subject.
    ''' </summary>
    Public Function SendEvent(cUF As String, CNPJ_CPF As String, Eh_CPF As Boolean, Chave_Acesso As String,
                              Texto_Correcao As String, Seq_Evento As Short, Homologacao As Boolean,
                              ByRef Certificado As String, ByRef MsgErroExcecao As String, ByRef XML_Retorno As String,
                              Contingencia_SVCAN As Boolean, Forcar_SVRS As Boolean) As Boolean
        Try
            ' Strips accents and then symbols, trims, and cuts the correction text to at most 1000
            ' characters, so the later length check measures the cleaned text and not the raw
            ' input.
            Texto_Correcao = Left(Trim(NORRARA.Formatacao.Tira_Simbolos(NORRARA.Formatacao.Tira_Acentos(Texto_Correcao), False, False, True, String.Empty, False, False, True, False)), 1000)
            ' Text that is still shorter than 15 characters after cleaning is rejected before any
            ' certificate or network work. For example, "Erro no valor" has 13 characters and
            ' fails here.
            If Len(Texto_Correcao) < 15 Then
                MsgErroExcecao = StringResources.GetCachedString(1276432521)
                Return False
            End If

            ' A blank access key is rejected because the key goes into both the event Id and the
            ' event body, and it is also used to choose the proxy family.
            If Trim(Chave_Acesso) = String.Empty Then
                MsgErroExcecao = StringResources.GetCachedString(1276432605)
                Return False
            End If

            ' A zero or negative sequence falls back to 1. Seq_Evento is ByVal, so the caller's
            ' value is unchanged.
            If Seq_Evento <= 0 Then
                Seq_Evento = 1
            End If

            Dim Arquivo_Temp As String
            Dim cStat As Integer
            Dim Texto_Evento As String
            Dim Texto_Resposta As String
            Dim Motivo_Extra As String
            Dim Resposta As XmlNode

            '###################################################################################################
            'Carrega o certificado para a comunicação com o Webservice
            Dim Selecionador As CertificateSelector = CertificateSelector.PickCertificate(Certificado, String.Empty, True)
            ' PickCertificate returning Nothing ends the call before any XML is built; the
            ' selector is needed both for signing and for configuring the SOAP client.
            If Selecionador Is Nothing Then
                MsgErroExcecao = StringResources.GetCachedString(1276388171)
                Return False
            End If
            ' The subject overwrites the caller's Certificado, and the signer later looks up the
            ' certificate by that same subject string.
            Certificado = Selecionador.Certificate.Subject

            ' A state given as letters is turned into its numeric code here, because the event
            ' body needs the number and InvokeEventService takes it as a Byte through
            ' CByte(Val(cUF)).
            If Not IsNumeric(cUF) Then
                cUF = CStr(NfceUtilities.ParseUfCode(cUF))
            End If

            ' Keeps only the digits and sets the width by Eh_CPF: 11 digits for a CPF and 14 for a
            ' CNPJ, through ImpZeros.
            CNPJ_CPF = NORRARA.Formatacao.So_Numeros(CNPJ_CPF, False)
            If Eh_CPF Then
                CNPJ_CPF = NORRARA.Formatacao.ImpZeros(CNPJ_CPF, 11, False, True, False)
            Else
                CNPJ_CPF = NORRARA.Formatacao.ImpZeros(CNPJ_CPF, 14, False, True, False)
            End If

            ' Reenvio and dhEvento_Anterior carry state between loop passes. They start empty, so
            ' the first pass always uses a freshly computed timestamp.
            Dim Reenvio As Boolean = False
            Dim dhEvento_Anterior As String = String.Empty
            Dim Documento As XmlDocument
            Dim Tipo_Evento As String
            Dim dhEvento As String
            Dim Leitor_Chave As BoletoBarcode
            Dim xMotivo As String

            ' Each pass rebuilds the document, the lot Id and the signature from scratch. A pass
            ' ends by returning, by Exit Do, or by falling through to a second pass only from the
            ' 578 case.
            Do
                Documento = New XmlDocument
                Texto_Evento = String.Empty

                Dim Agora As Date = Now
                ' The lot Id joins fixed-width fields of the current time through ImpZeros: year
                ' with 4 digits, day of year with 3, then hour, minute and second with 2 each. For
                ' example, day 33 at 14:05:09 gives the year's four digits followed by 033140509,
                ' 13 digits in all.
                Dim Id_Lote As String = NORRARA.Formatacao.ImpZeros(CStr(Agora.Year), 4, False, True, False) &
                    NORRARA.Formatacao.ImpZeros(CStr(Agora.DayOfYear), 3, False, True, False) &
                    NORRARA.Formatacao.ImpZeros(CStr(Agora.Hour), 2, False, True, False) &
                    NORRARA.Formatacao.ImpZeros(CStr(Agora.Minute), 2, False, True, False) &
                    NORRARA.Formatacao.ImpZeros(CStr(Agora.Second), 2, False, True, False)
                Dim Condicao_Uso As String = StringResources.GetCachedString(1276432410)
                Tipo_Evento = StringResources.GetCachedString(1276383692)
                ' The event timestamp is taken five minutes before now and formatted as UTC. On a
                ' resend, the timestamp read from the service's reply replaces it.
                dhEvento = NORRARA.Formatacao.Formata_DataHoraUTC(DateAdd(DateInterval.Minute, -5, Now))
                If Reenvio AndAlso Trim(dhEvento_Anterior) <> String.Empty Then
                    dhEvento = dhEvento_Anterior
                End If

                '###################################################################################################
                'Monta o XML do evento
                Dim Id_Evento As String = StringResources.GetCachedString(1276968987) & Tipo_Evento & Chave_Acesso & NORRARA.Formatacao.ImpZeros(CStr(Seq_Evento), 2, False, True, False)
                ' The event body is built by plain string concatenation, alternating cached
                ' fragments with values. The order of the fragments fixes the element order of the
                ' resulting XML, so inserting or moving a value means moving its fragment with it.
                Texto_Evento = StringResources.GetCachedString(1276426819) & Id_Evento &
                    StringResources.GetCachedString(1276428017) & cUF &
                    StringResources.GetCachedString(1276427974) & CStr(If(Homologacao, 2, 1)) &
                    StringResources.GetCachedString(1276427993) & CNPJ_CPF &
                    StringResources.GetCachedString(1276427235) & Chave_Acesso &
                    StringResources.GetCachedString(1276427252) & dhEvento &
                    StringResources.GetCachedString(1276427804) & Tipo_Evento &
                    StringResources.GetCachedString(1276427896) & CStr(Seq_Evento) &
                    StringResources.GetCachedString(1276436078) & Texto_Correcao &
                    StringResources.GetCachedString(1276436459) & Condicao_Uso &
                    StringResources.GetCachedString(1276436420)

                '###################################################################################################
                'Assina o XML do evento através de um arquivo temporário
                Arquivo_Temp = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276960288), StringResources.GetCachedString(1276651383), False, String.Empty)
                Dim Assinador As New XmlFileSigner()
                ' Deletes any leftover file at that path so the write below starts from an empty
                ' file.
                If NORRARA.Arquivos.ArquivoExiste(Arquivo_Temp, False) Then
                    NORRARA.Arquivos.ApagarArquivo(Arquivo_Temp, False, False, String.Empty)
                End If
                NORRARA.Arquivos.GravarArquivoTexto(Arquivo_Temp, Texto_Evento, False, False, Nothing, String.Empty)

                ' On a signing failure, a default message is used only when the signer left none.
                ' The temporary file is removed before returning False.
                If Not Assinador.SignFileUsingCertificate(Arquivo_Temp, String.Empty, Certificado, MsgErroExcecao, StringResources.GetCachedString(1276383636), StringResources.GetCachedString(1276383725), String.Empty) Then
                    If Trim(MsgErroExcecao) = String.Empty Then
                        MsgErroExcecao = StringResources.GetCachedString(1276436283)
                    End If
                    NORRARA.Visual.Forms.DoEvents()
                    If NORRARA.Arquivos.ArquivoExiste(Arquivo_Temp, False) Then
                        NORRARA.Arquivos.ApagarArquivo(Arquivo_Temp, False, False, String.Empty)
                    End If
                    Return False
                End If

                ' A missing file after a reported successful signature is also treated as a
                ' signing failure. When the file is present, the signed text is read and the file
                ' deleted.
                If NORRARA.Arquivos.ArquivoExiste(Arquivo_Temp, False) Then
                    Texto_Evento = NORRARA.Arquivos.LerArquivoTexto(Arquivo_Temp, True, Nothing, String.Empty, False)
                    NORRARA.Visual.Forms.DoEvents()
                    NORRARA.Arquivos.ApagarArquivo(Arquivo_Temp, False, False, String.Empty)
                Else
                    MsgErroExcecao = StringResources.GetCachedString(1276436283)
                    Return False
                End If

                ' The signed event is wrapped in the lot envelope that carries Id_Lote. LoadXml
                ' throws on malformed text, and the outer Catch turns that into a message.
                Texto_Evento = StringResources.GetCachedString(1276426648) & Id_Lote & StringResources.GetCachedString(1276426497) & Texto_Evento & StringResources.GetCachedString(1276426513)
                Documento.LoadXml(Texto_Evento)

                '###################################################################################################
                'Envia o evento para o Webservice
                Val(New BoletoBarcode().GetWalletCode(Chave_Acesso))
                Leitor_Chave = New BoletoBarcode()
                ' IsPaymentSlip on the access key supplies the Eh_NFCe argument, and
                ' Servico_Indisponivel is always False from here. Selecionador is passed ByRef, so
                ' the callee receives the same reference.
                Resposta = InvokeEventService(Selecionador, Documento.DocumentElement, CByte(Val(cUF)), Homologacao, Leitor_Chave.IsPaymentSlip(Chave_Acesso), False, Contingencia_SVCAN, Forcar_SVRS, MsgErroExcecao)
                Leitor_Chave = Nothing
                ' Clears the selector after the call on the resend pass. Only the 578 case can
                ' start another pass, and on a resend pass that case exits, so no later pass reads
                ' Selecionador.
                If Reenvio Then Selecionador = Nothing
                ' A Nothing reply means InvokeEventService has already written MsgErroExcecao, or
                ' received an empty reply, so the method returns False without touching the
                ' message.
                If Resposta Is Nothing Then
                    Return False
                End If

                '###################################################################################################
                'Analisa o retorno do lote
                Texto_Resposta = Resposta.OuterXml
                ' Val returns 0 for a missing or non-numeric tag, so a reply without a readable
                ' status is treated as any status other than 128.
                cStat = CInt(Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276390605), Texto_Resposta, True, String.Empty, False)))
                xMotivo = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276390617), Texto_Resposta, True, String.Empty, False)
                ' Any lot status other than 128 skips the event-level checks and goes straight to
                ' the error message built after the loop, which reports this lot cStat and
                ' xMotivo.
                If cStat <> 128 Then
                    Resposta = Nothing
                    Exit Do
                End If

                '###################################################################################################
                'Analisa o retorno do evento
                Texto_Resposta = NfceUtilities.SelectDescendantNode(Resposta, StringResources.GetCachedString(1276402688), String.Empty, False, False).InnerXml
                cStat = CInt(Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276390605), Texto_Resposta, True, String.Empty, False)))
                xMotivo = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276390617), Texto_Resposta, True, String.Empty, False)
                ' Status 135 is the only success path. XML_Retorno receives a cached prefix
                ' followed by the full reply XML, and the message is cleared.
                If cStat = 135 Then
                    XML_Retorno = StringResources.GetCachedString(1276426596) & Resposta.OuterXml
                    MsgErroExcecao = String.Empty
                    Return True
                End If

                ' Motivo_Extra is reset on every pass so that a resend cannot carry an earlier
                ' pass's extra text into the final message.
                Motivo_Extra = String.Empty
                Select Case cStat
                    Case 579
                        Motivo_Extra = StringResources.GetCachedString(1276435698)
                        Exit Do
                    Case 573
                        ' The extra text for 573 includes the sequence number that was sent.
                        Motivo_Extra = StringResources.GetCachedString(1276436306) & CStr(Seq_Evento) & StringResources.GetCachedString(1276435646)
                        Exit Do
                    Case 578
                        ' Status 578 allows exactly one resend. The second 578 ends the loop with
                        ' its own extra text instead of retrying again.
                        If Reenvio Then
                            Motivo_Extra = StringResources.GetCachedString(1276433428)
                            Exit Do
                        End If
                        Reenvio = True
                        ' The timestamp for the next pass comes from a tag in the event result. If
                        ' that tag is blank, the check on the timestamp makes the next pass use a
                        ' fresh time.
                        dhEvento_Anterior = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276400431), Texto_Resposta, True, String.Empty, False)
                    ' Every other status ends the loop with no extra text.
                    Case Else
                        Exit Do
                End Select
            Loop

            ' The message joins a prefix, cStat, a separator and xMotivo. Another separator
            ' appears only when Motivo_Extra is non-empty, so plain rejections have no trailing
            ' separator.
            MsgErroExcecao = StringResources.GetCachedString(1276427390) & CStr(cStat) & StringResources.GetCachedString(1276645201) & xMotivo & StringResources.GetCachedString(1276641373) & If(Motivo_Extra = String.Empty, String.Empty, StringResources.GetCachedString(1276644990)) & Motivo_Extra
            Return False

        Catch ex As Exception
            ' Any exception, including XML parsing and file errors, becomes a text message, so
            ' callers only need to check the Boolean result.
            MsgErroExcecao = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Has the same signature as SendEvent but ignores every argument and always returns False
    ''' without setting any ByRef parameter.
    ''' </summary>
    Public Function SendEventStub(cUF As String, CNPJ_CPF As String, Eh_CPF As Boolean, Chave_Acesso As String,
                                  Texto_Correcao As String, Seq_Evento As Short, Homologacao As Boolean,
                                  ByRef Certificado As String, ByRef MsgErroExcecao As String, ByRef XML_Retorno As String,
                                  Contingencia_SVCAN As Boolean, Forcar_SVRS As Boolean) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Selects and calls one SOAP proxy, returning the reply node or Nothing. The checks run in
    ''' order: Servico_Indisponivel first, then Forcar_SVRS, then Contingencia_SVCAN, and finally
    ''' the state abbreviation. Each branch creates the proxy, configures it with the certificate
    ''' selector through ConfigureSoapClient, and only then invokes it.
    ''' </summary>
    Friend Shared Function InvokeEventService(ByRef Selecionador As CertificateSelector, ByRef No_Evento As XmlNode, cUF As Byte,
                                              Homologacao As Boolean, Eh_NFCe As Boolean, Servico_Indisponivel As Boolean,
                                              Contingencia_SVCAN As Boolean, Forcar_SVRS As Boolean, ByRef MsgErroExcecao As String) As XmlNode
        ' Cliente is typed as the common SoapHttpClientProtocol base so that a single
        ' ConfigureSoapClient call fits every proxy. Each branch then casts it back to its
        ' concrete type to reach the operation.
        Dim Cliente As SoapHttpClientProtocol
        Dim Resposta As XmlNode
        Dim Sigla_UF As String
        Try
            ' Resposta starts as Nothing, so a branch that gets an empty reply also returns
            ' Nothing.
            Resposta = Nothing
            ' When this flag is set, the method returns with a message before creating any proxy.
            If Servico_Indisponivel Then
                MsgErroExcecao = StringResources.GetCachedString(1276433268)
                Return Nothing
            End If

            ' Forcing the svrs endpoints overrides both the contingency flag and the state, and
            ' here the document type still selects between the ws_nfce and ws_nfe proxies.
            If Forcar_SVRS Then
                If Eh_NFCe Then
                    If Homologacao Then
                        Cliente = New QUAVOTRA.ws_nfce.svrs.hom.RecepcaoEvento.NFeRecepcaoEvento4()
                        NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                        Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfce.svrs.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                    Else
                        Cliente = New QUAVOTRA.ws_nfce.svrs.RecepcaoEvento.NFeRecepcaoEvento4()
                        NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                        Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfce.svrs.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                    End If
                ElseIf Homologacao Then
                    Cliente = New QUAVOTRA.ws_nfe.svrs.hom.RecepcaoEvento.NFeRecepcaoEvento4()
                    NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                    Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.svrs.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                Else
                    Cliente = New QUAVOTRA.ws_nfe.svrs.RecepcaoEvento.NFeRecepcaoEvento4()
                    NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                    Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.svrs.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                End If
            ElseIf Contingencia_SVCAN Then
                ' The svcan contingency branch has no document-type split; it picks only between
                ' the homologation and production proxies.
                If Homologacao Then
                    Cliente = New QUAVOTRA.ws_nfe.svcan.hom.RecepcaoEvento.NFeRecepcaoEvento4()
                    NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                    Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.svcan.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                Else
                    Cliente = New QUAVOTRA.ws_nfe.svcan.RecepcaoEvento.NFeRecepcaoEvento4()
                    NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                    Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.svcan.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                End If
            Else
                ' The numeric code is turned into an abbreviation, trimmed and upper-cased, so
                ' that it matches the cached case labels below.
                Sigla_UF = UCase(Trim(NfceUtilities.FormatUfSigla(cUF)))
                Select Case Sigla_UF
                    Case StringResources.GetCachedString(1276965281)
                        If Homologacao Then
                            Cliente = New QUAVOTRA.ws_nfe.am.hom.RecepcaoEvento.RecepcaoEvento4Soap()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.am.hom.RecepcaoEvento.RecepcaoEvento4Soap).nfeRecepcaoEvento(No_Evento)
                        Else
                            Cliente = New QUAVOTRA.ws_nfe.am.RecepcaoEvento.RecepcaoEvento4Soap()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.am.RecepcaoEvento.RecepcaoEvento4Soap).nfeRecepcaoEvento(No_Evento)
                        End If

                    Case StringResources.GetCachedString(1276968469)
                        If Homologacao Then
                            Cliente = New QUAVOTRA.ws_nfe.ba.hom.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            ' The ba proxies expose the operation as nfeRecepcaoEventoNF rather
                            ' than nfeRecepcaoEvento.
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.ba.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEventoNF(No_Evento)
                        Else
                            Cliente = New QUAVOTRA.ws_nfe.ba.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.ba.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEventoNF(No_Evento)
                        End If

                    Case StringResources.GetCachedString(1276417237)
                        If Homologacao Then
                            Cliente = New QUAVOTRA.ws_nfe.ce.hom.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.ce.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                        Else
                            Cliente = New QUAVOTRA.ws_nfe.ce.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.ce.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                        End If

                    Case StringResources.GetCachedString(1276417067)
                        If Homologacao Then
                            Cliente = New QUAVOTRA.ws_nfe.go.hom.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.go.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                        Else
                            Cliente = New QUAVOTRA.ws_nfe.go.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.go.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                        End If

                    Case StringResources.GetCachedString(1276971586)
                        If Homologacao Then
                            ' The mg proxy does not accept the bare node. The node is placed as
                            ' the only item of the Any array of an nfeDadosMsg, and the first node
                            ' of the returned array becomes the reply.
                            Dim Servico_MG_Hom As New QUAVOTRA.ws_nfe.mg.hom.RecepcaoEvento.NFeRecepcaoEvento4()
                            Cliente = Servico_MG_Hom
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Servico_MG_Hom = DirectCast(Cliente, QUAVOTRA.ws_nfe.mg.hom.RecepcaoEvento.NFeRecepcaoEvento4)
                            Dim Dados_MG_Hom As New QUAVOTRA.ws_nfe.mg.hom.RecepcaoEvento.nfeDadosMsg()
                            Dados_MG_Hom.Any = New XmlNode() {No_Evento}
                            Dim Retorno_MG_Hom As XmlNode() = CType(Servico_MG_Hom.nfeRecepcaoEvento(Dados_MG_Hom), XmlNode())
                            ' A Nothing or empty returned array leaves Resposta as Nothing, and
                            ' the caller treats that as a failure.
                            If Retorno_MG_Hom IsNot Nothing AndAlso Retorno_MG_Hom.Length > 0 Then
                                Resposta = Retorno_MG_Hom(0)
                            End If
                            Retorno_MG_Hom = Nothing
                            Dados_MG_Hom = Nothing
                            Servico_MG_Hom = Nothing
                        Else
                            Dim Servico_MG As New QUAVOTRA.ws_nfe.mg.RecepcaoEvento.NFeRecepcaoEvento4()
                            Cliente = Servico_MG
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Servico_MG = DirectCast(Cliente, QUAVOTRA.ws_nfe.mg.RecepcaoEvento.NFeRecepcaoEvento4)
                            Dim Dados_MG As New QUAVOTRA.ws_nfe.mg.RecepcaoEvento.nfeDadosMsg()
                            Dados_MG.Any = New XmlNode() {No_Evento}
                            Dim Retorno_MG As XmlNode() = CType(Servico_MG.nfeRecepcaoEvento(Dados_MG), XmlNode())
                            If Retorno_MG IsNot Nothing AndAlso Retorno_MG.Length > 0 Then
                                Resposta = Retorno_MG(0)
                            End If
                            Retorno_MG = Nothing
                            Dados_MG = Nothing
                            Servico_MG = Nothing
                        End If

                    Case StringResources.GetCachedString(1276971046)
                        If Homologacao Then
                            Dim Servico_MS_Hom As New QUAVOTRA.ws_nfe.ms.hom.RecepcaoEvento.NFeRecepcaoEvento4()
                            Cliente = Servico_MS_Hom
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Servico_MS_Hom = DirectCast(Cliente, QUAVOTRA.ws_nfe.ms.hom.RecepcaoEvento.NFeRecepcaoEvento4)
                            ' The ms proxy takes an nfeResultMsg as its request and returns an
                            ' nfeResultMsg1. The reply is the first node of that result's Any
                            ' array.
                            Dim Dados_MS_Hom As New QUAVOTRA.ws_nfe.ms.hom.RecepcaoEvento.nfeResultMsg()
                            Dados_MS_Hom.Any = New XmlNode() {No_Evento}
                            Dim Retorno_MS_Hom As QUAVOTRA.ws_nfe.ms.hom.RecepcaoEvento.nfeResultMsg1 = Servico_MS_Hom.nfeRecepcaoEvento(Dados_MS_Hom)
                            ' The result object and its Any array are both checked, so a missing
                            ' part at either level leaves Resposta as Nothing.
                            If Retorno_MS_Hom IsNot Nothing Then
                                Dim Nos_MS_Hom As XmlNode() = Retorno_MS_Hom.Any
                                If Nos_MS_Hom IsNot Nothing AndAlso Nos_MS_Hom.Length > 0 Then
                                    Resposta = Nos_MS_Hom(0)
                                End If
                                Nos_MS_Hom = Nothing
                            End If
                            Retorno_MS_Hom = Nothing
                            Dados_MS_Hom = Nothing
                            Servico_MS_Hom = Nothing
                        Else
                            Dim Servico_MS As New QUAVOTRA.ws_nfe.ms.RecepcaoEvento.NFeRecepcaoEvento4()
                            Cliente = Servico_MS
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Servico_MS = DirectCast(Cliente, QUAVOTRA.ws_nfe.ms.RecepcaoEvento.NFeRecepcaoEvento4)
                            Dim Dados_MS As New QUAVOTRA.ws_nfe.ms.RecepcaoEvento.nfeResultMsg()
                            Dados_MS.Any = New XmlNode() {No_Evento}
                            Dim Retorno_MS As QUAVOTRA.ws_nfe.ms.RecepcaoEvento.nfeResultMsg1 = Servico_MS.nfeRecepcaoEvento(Dados_MS)
                            If Retorno_MS IsNot Nothing Then
                                Dim Nos_MS As XmlNode() = Retorno_MS.Any
                                If Nos_MS IsNot Nothing AndAlso Nos_MS.Length > 0 Then
                                    Resposta = Nos_MS(0)
                                End If
                                Nos_MS = Nothing
                            End If
                            Retorno_MS = Nothing
                            Dados_MS = Nothing
                            Servico_MS = Nothing
                        End If

                    Case StringResources.GetCachedString(1276971026)
                        If Homologacao Then
                            Cliente = New QUAVOTRA.ws_nfe.mt.hom.RecepcaoEvento.RecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.mt.hom.RecepcaoEvento.RecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                        Else
                            Cliente = New QUAVOTRA.ws_nfe.mt.RecepcaoEvento.RecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.mt.RecepcaoEvento.RecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                        End If

                    Case StringResources.GetCachedString(1276974264)
                        If Homologacao Then
                            Cliente = New QUAVOTRA.ws_nfe.pe.hom.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.pe.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                        Else
                            Cliente = New QUAVOTRA.ws_nfe.pe.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.pe.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                        End If

                    Case StringResources.GetCachedString(1276974383)
                        If Homologacao Then
                            Cliente = New QUAVOTRA.ws_nfe.pr.hom.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            ' Like ba, the pr proxies use the nfeRecepcaoEventoNF operation name.
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.pr.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEventoNF(No_Evento)
                        Else
                            Cliente = New QUAVOTRA.ws_nfe.pr.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.pr.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEventoNF(No_Evento)
                        End If

                    Case StringResources.GetCachedString(1276964519)
                        ' This state is the only per-state case that splits on Eh_NFCe, using the
                        ' ws_nfce.rs proxies for that document type.
                        If Eh_NFCe Then
                            If Homologacao Then
                                Cliente = New QUAVOTRA.ws_nfce.rs.hom.RecepcaoEvento.NFeRecepcaoEvento4()
                                NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                                Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfce.rs.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                            Else
                                Cliente = New QUAVOTRA.ws_nfce.rs.RecepcaoEvento.NFeRecepcaoEvento4()
                                NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                                Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfce.rs.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                            End If
                        ElseIf Homologacao Then
                            Cliente = New QUAVOTRA.ws_nfe.rs.hom.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.rs.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                        Else
                            Cliente = New QUAVOTRA.ws_nfe.rs.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.rs.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                        End If

                    Case StringResources.GetCachedString(1276375821)
                        If Homologacao Then
                            Cliente = New QUAVOTRA.ws_nfe.sp.hom.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.sp.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                        Else
                            Cliente = New QUAVOTRA.ws_nfe.sp.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.sp.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                        End If

                    ' The fourteen abbreviations listed here share the svrs endpoints and choose
                    ' the proxy by document type and environment.
                    Case StringResources.GetCachedString(1276417228), StringResources.GetCachedString(1276964984),
                         StringResources.GetCachedString(1277028822), StringResources.GetCachedString(1276417058),
                         StringResources.GetCachedString(1276970516), StringResources.GetCachedString(1276417072),
                         StringResources.GetCachedString(1276417081), StringResources.GetCachedString(1276375834),
                         StringResources.GetCachedString(1276417030), StringResources.GetCachedString(1276973821),
                         StringResources.GetCachedString(1276417039), StringResources.GetCachedString(1276974050),
                         StringResources.GetCachedString(1276973883), StringResources.GetCachedString(1276976973)
                        If Eh_NFCe Then
                            If Homologacao Then
                                Cliente = New QUAVOTRA.ws_nfce.svrs.hom.RecepcaoEvento.NFeRecepcaoEvento4()
                                NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                                Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfce.svrs.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                            Else
                                Cliente = New QUAVOTRA.ws_nfce.svrs.RecepcaoEvento.NFeRecepcaoEvento4()
                                NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                                Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfce.svrs.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                            End If
                        ElseIf Homologacao Then
                            Cliente = New QUAVOTRA.ws_nfe.svrs.hom.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.svrs.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                        Else
                            Cliente = New QUAVOTRA.ws_nfe.svrs.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.svrs.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                        End If

                    ' These two abbreviations share the svan endpoints, with no document-type
                    ' split.
                    Case StringResources.GetCachedString(1276971719), StringResources.GetCachedString(1276974928)
                        If Homologacao Then
                            Cliente = New QUAVOTRA.ws_nfe.svan.hom.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.svan.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                        Else
                            Cliente = New QUAVOTRA.ws_nfe.svan.RecepcaoEvento.NFeRecepcaoEvento4()
                            NfceUtilities.ConfigureSoapClient(Cliente, Selecionador)
                            Resposta = DirectCast(Cliente, QUAVOTRA.ws_nfe.svan.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEvento(No_Evento)
                        End If

                    ' An abbreviation that matches no case gets a message containing the numeric
                    ' code, and no proxy is created.
                    Case Else
                        MsgErroExcecao = StringResources.GetCachedString(1276427336) & CStr(cUF) & StringResources.GetCachedString(1276435486)
                        Return Nothing
                End Select
            End If

            ' Returns the node exactly as the proxy produced it. SendEvent then reads the lot and
            ' event status tags from its OuterXml.
            Return Resposta

        Catch ex As Exception
            ' Network, SOAP and configuration exceptions all become a message and a Nothing
            ' result, which SendEvent reports as False.
            MsgErroExcecao = NfceUtilities.GetErrorMessage(ex)
            Return Nothing
        End Try
    End Function

End Class
