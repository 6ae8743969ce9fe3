''' <summary>
''' Sends one fiscal event to a SEFAZ RecepcaoEvento web service and reports the outcome through
''' ByRef outputs. SendEventRequest picks a certificate and builds the event XML by concatenation,
''' splicing in the instance's tokenValue. It then signs the XML through a temporary file and wraps
''' the signed result in a batch envelope. The shared InvokeRecepcaoEvento sends that envelope to
''' the homologation or production endpoint, and SendEventRequest reads the batch status and then
''' the inner event status. Failures and exceptions become a False result with errorMessage set
''' instead of being thrown.
''' </summary>
<System.Security.SecuritySafeCritical()>
Public NotInheritable Class NfeEventClient
    ''' <summary>
    ''' Starts as a cached resource string and is written into the event XML on every send, so any
    ''' other value must be set through SetTokenValue before SendEventRequest runs.
    ''' </summary>
    Private tokenValue As String = StringResources.GetCachedString(1276396330)

    Public Function GetTokenValue() As String
        Return Me.tokenValue
    End Function

    Public Sub SetTokenValue(ByVal value As String)
        Me.tokenValue = value
    End Sub

    ''' <summary>
    ''' Returns True only when the batch status is 128 and the inner event status is 136. Only that
    ''' path sets returnXml, protocol and the authorization outputs. certificateId is both input and
    ''' output: once a certificate is found, it is replaced with that certificate's Subject.
    ''' </summary>
    Public Function SendEventRequest(ByVal ufCode As String, ByVal document As FiscalTextWriter.Document, ByVal reserved As String, ByVal homologation As Boolean, ByRef certificateId As String, ByRef errorMessage As String, ByRef returnXml As String, ByRef protocol As String, ByRef authorizationDate As Date, ByRef authorizationTime As String) As Boolean
        Try
            'ufCode: UF do webservice
            'homologation: se for homologação ou produção
            'certificateId: identificação do certificado digital
            'errorMessage: Mensagens de erro de qualquer natureza, não apenas erros da SEFAZ (Ex.: falta de arquivo de configuração)
            'protocol: Protocolo de transmissão do evento
            'authorizationDate: Guarda a data que foi autorizada a transmissão
            'authorizationTime: Guarda a hora que foi autorizada a transmissão

            Dim certificateName As String = certificateId
            Dim certificateInfo As String = String.Empty
            ' When no certificate is found, the method returns before any XML or file work is
            ' done.
            Dim selector As CertificateSelector = CertificateSelector.PickCertificate(certificateName, certificateInfo, True)
            If selector Is Nothing Then
                errorMessage = StringResources.GetCachedString(1276388171)
                Return False
            Else
                'ELE PODE TER SIDO ALTERADO PARA A IDENTIFICAÇÃO DO CERTIFICADO EM SÍ. POR ISSO TEMOS QUE LER AQUI.
                certificateId = selector.Certificate().Subject
            End If

            '1. CRIAÇÃO E ABERTURA DO XML:
            If Not IsNumeric(ufCode) Then ufCode = CStr(NfceUtilities.ParseUfCode(ufCode))

            ' Only used at the end, to parse the signed and wrapped batch before it is sent.
            Dim xmlDocument As Xml.XmlDocument = New Xml.XmlDocument
            Dim requestXml As String = String.Empty

            'Identificador do lote, baseado na data e hora do sistema:
            Dim batchNow As Date = Now
            ' Built from the year, day of year, hour, minute and second, passed through ImpZeros
            ' with widths 4, 3, 2, 2 and 2. The batch id therefore changes each second, and two
            ' sends within the same second get the same id.
            Dim batchId As String = NORRARA.Formatacao.ImpZeros(CStr(batchNow.Year), 4, False, True, False) &
                NORRARA.Formatacao.ImpZeros(CStr(batchNow.DayOfYear), 3, False, True, False) &
                NORRARA.Formatacao.ImpZeros(CStr(batchNow.Hour), 2, False, True, False) &
                NORRARA.Formatacao.ImpZeros(CStr(batchNow.Minute), 2, False, True, False) &
                NORRARA.Formatacao.ImpZeros(CStr(batchNow.Second), 2, False, True, False)

            ' The same marker value goes into eventId and into its own element in the XML, so the
            ' two always agree.
            Dim eventMarker As String = StringResources.GetCachedString(1276426870)
            ' Taken from a second call to Now, so it can differ slightly from the time used for
            ' batchId.
            Dim eventDateTime As String = NORRARA.Formatacao.Formata_DataHoraUTC(Now)
            ' The event id joins a resource prefix, the marker, document.Header.jev.jnv and the
            ' sequence 1 formatted at width 2. The XML below also writes the sequence as
            ' CStr(CByte(1)), so both places must change together.
            Dim eventId As String = StringResources.GetCachedString(1276968987) & eventMarker & document.Header.jev.jnv & NORRARA.Formatacao.ImpZeros(CStr(CByte(1)), 2, False, True, False)

            ' The environment field is 2 for homologation and 1 otherwise, and Header.jeg True
            ' writes 0. When Receiver.jni.jdb matches a resource string, a fixed fragment is used.
            ' Otherwise Receiver.jng chooses which of two wrappers surrounds Receiver.jnf. The
            ' Receiver.jnj element is left out when it is empty or, after UCase, equals either of
            ' two resource strings. Totals are written with two decimals.
            requestXml = StringResources.GetCachedString(1276426819) & eventId &
                StringResources.GetCachedString(1276428017) &
                StringResources.GetCachedString(1276427162) &
                StringResources.GetCachedString(1276427974) & CStr(If(homologation, 2, 1)) &
                StringResources.GetCachedString(1276427993) & document.Sender.jnf &
                StringResources.GetCachedString(1276427235) & document.Header.jev.jnv &
                StringResources.GetCachedString(1276427252) & eventDateTime &
                StringResources.GetCachedString(1276427804) & eventMarker &
                StringResources.GetCachedString(1276427896) & CStr(CByte(1)) &
                StringResources.GetCachedString(1276427213) & ufCode &
                StringResources.GetCachedString(1276427075) & tokenValue &
                StringResources.GetCachedString(1276426422) & NORRARA.Formatacao.Formata_DataHoraUTC(document.Header.jec, document.Header.jed) &
                StringResources.GetCachedString(1276426383) & CStr(If(document.Header.jeg, 0, 1)) &
                StringResources.GetCachedString(1276426464) & NORRARA.Formatacao.So_Numeros(document.Sender.jnj, False) &
                StringResources.GetCachedString(1276426486) & UCase(document.Receiver.jni.jdb) &
                StringResources.GetCachedString(1276406723) &
                If(document.Receiver.jni.jdb = StringResources.GetCachedString(1277113877),
                    StringResources.GetCachedString(1276426440),
                    If(document.Receiver.jng,
                        StringResources.GetCachedString(1276407109) & document.Receiver.jnf & StringResources.GetCachedString(1276407121),
                        StringResources.GetCachedString(1276407150) & document.Receiver.jnf & StringResources.GetCachedString(1276407163))) &
                If(document.Receiver.jnj = String.Empty OrElse UCase(document.Receiver.jnj) = StringResources.GetCachedString(1276379371) OrElse UCase(document.Receiver.jnj) = StringResources.GetCachedString(1276379380),
                    String.Empty,
                    StringResources.GetCachedString(1276406434) & document.Receiver.jnj & StringResources.GetCachedString(1276406441)) &
                StringResources.GetCachedString(1276412952) & NfceUtilities.FormatNumberText(document.Totals.jdp, 2, False) &
                StringResources.GetCachedString(1276426290) & NfceUtilities.FormatNumberText(document.Totals.jdh.jmp, 2, False) &
                StringResources.GetCachedString(1276426246) & NfceUtilities.FormatNumberText(document.Totals.jdh.jmr, 2, False) &
                StringResources.GetCachedString(1276426266)

            'Gera o XML do evento e já salva no disco rígido.
            'Ele não é um envelope SOAP
            Dim tempFile As String = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276960288), StringResources.GetCachedString(1276651383), False, String.Empty)
            ' The signer works on a file path, so the XML is first written to a temporary file.
            Dim signer As New XmlFileSigner
            'Apaga o Arquivo que será salvo se existir
            If NORRARA.Arquivos.ArquivoExiste(tempFile, False) Then NORRARA.Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
            ' Any older file at that path was deleted just before, so this writes a new file.
            NORRARA.Arquivos.GravarArquivoTexto(tempFile, requestXml, False, False, Nothing, String.Empty)

            ' After this call the code reads the signed XML back from the same path, so signing
            ' must leave its output in that file.
            If Not signer.SignFileUsingCertificate(tempFile, String.Empty, certificateId, errorMessage, StringResources.GetCachedString(1276383636), StringResources.GetCachedString(1276383725), String.Empty) Then
                'Se não retornou erro e não deu certo, então mostrará erro geral
                If Trim(errorMessage) = String.Empty Then errorMessage = StringResources.GetCachedString(1276426322)
                ' On signing failure the temporary file is deleted before returning. errorMessage
                ' keeps the signer's message when there is one, and the generic message is used
                ' otherwise.
                NORRARA.Visual.Forms.DoEvents()
                If NORRARA.Arquivos.ArquivoExiste(tempFile, False) Then NORRARA.Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
                Return False
            End If

            ' If the file is missing after signing, the same generic error is reported.
            If NORRARA.Arquivos.ArquivoExiste(tempFile, False) Then
                ' The signed content replaces the unsigned string, and the file is deleted right
                ' after reading.
                requestXml = NORRARA.Arquivos.LerArquivoTexto(tempFile, True, Nothing, String.Empty, False)
                NORRARA.Visual.Forms.DoEvents()
                NORRARA.Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
            Else
                errorMessage = StringResources.GetCachedString(1276426322)
                Return False
            End If

            ' The batch envelope is added after signing, so the signed content is only the inner
            ' event.
            requestXml = StringResources.GetCachedString(1276426648) & batchId & StringResources.GetCachedString(1276426497) & requestXml & StringResources.GetCachedString(1276426513)

            ' Malformed XML throws here, and the outer Catch turns the exception into
            ' errorMessage.
            xmlDocument.LoadXml(requestXml)

            'LEITURA DO RETORNO:
            Dim rootNode As Xml.XmlNode = xmlDocument.DocumentElement
            ' Val then CByte converts the numeric UF code; a value above 255 throws
            ' OverflowException, which the outer Catch handles.
            Dim responseNode As Xml.XmlNode = InvokeRecepcaoEvento(selector, rootNode, CByte(Val(ufCode)), homologation, errorMessage)
            selector = Nothing
            ' When the call threw, InvokeRecepcaoEvento has already set errorMessage. When it
            ' returned Nothing without throwing, errorMessage keeps its earlier value.
            If responseNode Is Nothing Then Return False
            Dim responseXml As String = responseNode.OuterXml

            ' Val gives 0 for a missing or non-numeric tag, so that case falls through to the
            ' generic status error.
            Dim statusCode As Integer = CInt(Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276390605), responseXml, True, String.Empty, False)))
            Dim statusReason As String = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276390617), responseXml, True, String.Empty, False)

            ' Status 128 at batch level means the inner event node carries the status to check
            ' next.
            If statusCode = 128 Then
                ' If SelectDescendantNode finds no node, the InnerXml access throws, and the outer
                ' Catch reports it.
                responseXml = NfceUtilities.SelectDescendantNode(responseNode, StringResources.GetCachedString(1276402688), String.Empty, False, False).InnerXml
                statusCode = CInt(Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276390605), responseXml, True, String.Empty, False)))
                statusReason = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276390617), responseXml, True, String.Empty, False)

                If statusCode = 136 Then
                    ' The resource prefix is followed by the whole response node, not only the
                    ' inner event.
                    returnXml = StringResources.GetCachedString(1276426596) & responseNode.OuterXml
                    protocol = Trim(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276400595), responseXml, True, String.Empty, False))
                    'Deu certo, carrega os resultados
                    Try
                        Dim eventDate As Date = #1/1/1753#
                        ' The parse result is not checked, and the surrounding Try swallows
                        ' errors, so date or time problems never turn a success into a failure.
                        Date.TryParse(Trim(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276400431), responseXml, True, String.Empty, False)), eventDate)
                        authorizationDate = eventDate.Date
                        authorizationTime = NORRARA.Formatacao.Formata_Hora(eventDate, True)
                    Catch
                    End Try
                    responseNode = Nothing

                    'Deu certo
                    errorMessage = String.Empty
                    Return True
                End If

                Dim detail As String = String.Empty
                responseNode = Nothing
                ' The message uses the inner event's status and reason, not the batch-level ones.
                errorMessage = StringResources.GetCachedString(1276427390) & CStr(statusCode) & StringResources.GetCachedString(1276645201) & statusReason & StringResources.GetCachedString(1276641373) & If(detail = String.Empty, String.Empty, StringResources.GetCachedString(1276644990)) & detail
                Return False
            End If
            ' Any batch status other than 128 sets errorMessage with the status and reason and
            ' returns False.
            responseNode = Nothing
            ' Built the same way as the inner-status message, but from the batch-level code and
            ' reason.
            errorMessage = StringResources.GetCachedString(1276427390) & CStr(statusCode) & StringResources.GetCachedString(1276645201) & statusReason & StringResources.GetCachedString(1276641373)
            Return False
        Catch ex As Exception
            ' Any exception in the steps above ends here, so callers always get a Boolean and
            ' never an exception.
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Picks the endpoint class only from homologation, applies ConfigureSoapClient with the
    ''' certificate selector, and returns the service's response node. On any exception it sets
    ''' errorMessage and returns Nothing.
    ''' </summary>
    Public Shared Function InvokeRecepcaoEvento(ByRef selector As CertificateSelector, ByRef requestNode As Xml.XmlNode, ByVal ufCode As Byte, ByVal homologation As Boolean, ByRef errorMessage As String) As Xml.XmlNode
        'Conecta-se a SEFAZ (homologação se homologation = True, produção caso contrário)
        'e envia o evento contido em requestNode.
        'Se retornar Ok, então devolve o nó de retorno, caso contrário
        'retorna nulo
        Try
            Dim responseNode As Xml.XmlNode = Nothing
            Dim client As System.Web.Services.Protocols.SoapHttpClientProtocol
            ' The two branches differ only in the generated proxy type. The DirectCast must match
            ' the type created in the same branch.
            If homologation Then
                client = New QUAVOTRA.ws_nfe.an.hom.RecepcaoEvento.NFeRecepcaoEvento4
                ' Configuration is done before the call so the request uses the selected
                ' certificate's settings.
                NfceUtilities.ConfigureSoapClient(client, selector)
                responseNode = DirectCast(client, QUAVOTRA.ws_nfe.an.hom.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEventoNF(requestNode)
            Else
                client = New QUAVOTRA.ws_nfe.an.RecepcaoEvento.NFeRecepcaoEvento4
                NfceUtilities.ConfigureSoapClient(client, selector)
                responseNode = DirectCast(client, QUAVOTRA.ws_nfe.an.RecepcaoEvento.NFeRecepcaoEvento4).nfeRecepcaoEventoNF(requestNode)
            End If
            Return responseNode
        Catch ex As Exception
            ' A Nothing result always comes with errorMessage set, which SendEventRequest relies
            ' on when it returns False.
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            Return Nothing
        End Try
    End Function

End Class
