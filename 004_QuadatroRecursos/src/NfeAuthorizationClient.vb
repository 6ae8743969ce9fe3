' Submits an electronic fiscal document for authorization and turns the reply into a stored
' protocol or an error message. SendAuthorizationRequest is the entry point. It picks a
' certificate and calls BuildSignedNfeXml, which numbers, serializes and signs the document
' through a temporary file and, for NFC-e output, inserts a QR fragment. It then wraps the signed
' XML in a batch envelope and passes it to SendAuthorizationBatch. SendAuthorizationBatch and
' QueryBatchResult are parallel routers that choose a generated SOAP proxy by contingency mode,
' state, document kind and homologation flag. ProcessBatchResponse either reads the protocol from
' the send reply or polls QueryBatchResult with a receipt, and writes status, protocol and flag
' back into the document.
Imports NORRARA

''' <summary>
''' The class has no fields, so separate calls share nothing. Results come back only through ByRef
''' arguments: document, certificateName, errorMessage, accessKey and processedXml. errorMessage is
''' the text explaining a False or empty return. On some paths it is left as a called routine set
''' it, or as it already was.
''' </summary>
<System.Security.SecuritySafeCritical()> _
Public NotInheritable Class NfeAuthorizationClient

    ''' <summary>
    ''' Returns the signed document XML, or an empty string on failure. The writes into document
    ''' stay on the caller's object even when signing fails later: model default, Pending flag,
    ''' numeric code, check digit and key. The same holds for accessKey and certificateName. The
    ''' order matters: the key and check digit are stored in document before BuildDocumentText reads
    ''' it, and the QR fragment can only go into the XML read back after signing.
    ''' </summary>
    Public Function BuildSignedNfeXml(ByVal ufCode As String, ByRef document As FiscalTextWriter.Document, ByRef settings As NfeGateway.GatewaySettings, ByVal isHomologation As Boolean, ByRef certificateName As String, ByRef errorMessage As String, ByRef accessKey As String) As String

        ' certificateId keeps the caller's original value, because certificateName is overwritten
        ' below with the picked certificate's subject.
        Dim certificateId As String = certificateName
        Dim result As String
        Dim xmlText As String, tempFile As String

        Dim certificateError As String = String.Empty
        ' PickCertificate signals failure by returning Nothing. Its own text in certificateError
        ' is not passed on; the caller gets the fixed cached message set below instead.
        Dim selector As CertificateSelector = CertificateSelector.PickCertificate(certificateId, certificateError, True)

        If selector Is Nothing Then
            errorMessage = StringResources.GetCachedString(1276388171)
            Return String.Empty
        End If

        ' From here certificateName holds the subject of the picked certificate. That subject is
        ' the name handed to SignFileUsingCertificate below, and the caller also sees it through
        ' the ByRef argument.
        certificateName = selector.Certificate().Subject

        ' ufCode is ByVal, so the converted value is used only inside this method. BuildBarcode
        ' below always receives the code in its numeric form.
        If IsNumeric(ufCode) = False Then  'Converter na codificação UF Ibge
            ufCode = NfceUtilities.ParseUfCode(ufCode)
        End If

        ' A zero model defaults to 55 before anything reads it. The value is passed as text into
        ' the key builder, so a document arriving with 0 gets a key built from 55.
        If document.Header.Model = 0 Then document.Header.Model = 55
        ' The flag is reset to Pending on every build, so a document carrying a flag from an
        ' earlier attempt starts over. ProcessBatchResponse later sets it again and moves it to
        ' Authorized or Denied.
        document.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Pending
        Dim barcode As New BoletoBarcode
        ' Both values are zeroed before the key is built. Numbers left from a previous attempt
        ' therefore never feed into BuildBarcode, which receives NumericCode as 0.
        document.Header.NumericCode = 0 : document.Header.CheckDigit = 0
        ' The key is built from state code, issue date, sender tax id, model, series, number,
        ' emission type and numeric code, and stored in Identity.Issuer. ProcessBatchResponse
        ' reads Issuer again to choose the endpoint family for its queries.
        document.Header.Identity.Issuer = barcode.BuildBarcode(ufCode, document.Header.IssueDate, document.Sender.TaxId, CStr(document.Header.Model), document.Header.Series, document.Header.Number, document.Header.EmissionType, document.Header.NumericCode)
        barcode = Nothing

        accessKey = document.Header.Identity.Issuer
        ' The check digit is the key's last character read through Val. A key ending in "7" gives
        ' 7; a key ending in a non-digit, or an empty key, gives 0.
        document.Header.CheckDigit = Val(Right(accessKey, 1))

        ' Serializes the document as it now stands, with its new key and check digit. errorMessage
        ' is handed along. A blank result returns an empty string without this method setting any
        ' message of its own.
        xmlText = FiscalTextWriter.BuildDocumentText(document, errorMessage, StringResources.GetCachedString(1276396330))
        If Trim(xmlText) = String.Empty Then
            Return String.Empty
        End If

        '*** Criar arquivo .xml no \Temp para ser assinado ***
        tempFile = Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276960288), StringResources.GetCachedString(1276651383), False, String.Empty)
        ' The signer works on a file path, so the XML makes a round trip through a temp file. Any
        ' file already at that path is deleted, then the text is written and signed. The signed
        ' text is read back from the same path and the file is deleted again.
        Dim signer As New XmlFileSigner
        '*** Apagar arquivo no \Temp, se existir ***
        If Arquivos.ArquivoExiste(tempFile, False) Then Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
        '*** Gravar arquivo no \Temp ***
        Arquivos.GravarArquivoTexto(tempFile, xmlText, False, False, Nothing, String.Empty)
        '*** Assinar arquivo com o certificado digital ***
        If signer.SignFileUsingCertificate(tempFile, String.Empty, certificateName, errorMessage, StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), String.Empty) = False Then
            ' When the signer returns False without a message, a fixed cached message is used. On
            ' this path an empty return therefore always comes with a non-empty errorMessage.
            If Trim(errorMessage) = String.Empty Then errorMessage = StringResources.GetCachedString(1276437937)
            ' DoEvents lets pending window messages run before the temp file is removed. The same
            ' call follows the read-back below.
            NORRARA.Visual.Forms.DoEvents()
            '*** Apagar arquivo no \Temp se existir ***
            If Arquivos.ArquivoExiste(tempFile, False) Then
                Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
            End If
            ' Returning here skips the read-back and the QR step. The temp file has already been
            ' removed above if it existed.
            Return String.Empty
        End If

        '---------------------------------------------------------------------------------------------------
        ' Ler arquivo assinado...
        '---------------------------------------------------------------------------------------------------
        If Arquivos.ArquivoExiste(tempFile, False) Then
            '*** importar o arquivo xml assinado para uma string ***
            xmlText = Arquivos.LerArquivoTexto(tempFile, True, Nothing, String.Empty, False)
            ' The temp file is deleted right after the read, so from here the signed XML exists
            ' only in xmlText.
            NORRARA.Visual.Forms.DoEvents()
            '*** Apagar arquivo no \Temp ***
            Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)

            '---------------------------------------------------------------------------------------------------
            ' NFC-e: incluir QR-Code ...
            '---------------------------------------------------------------------------------------------------
            If document.Header.OutputType = OutputKind.Nfce Then
                ' The QR step runs only when OutputType is Nfce. TryReadTagAndHash passes its
                ' outcome on only through tagValue, hashValue and qrError. The result of
                ' TryBuildQrCode alone decides between inserting the fragment and failing.
                Dim qrError As String = String.Empty

                Dim qrCode, tagValue, hashValue, lookupUrl As String
                Dim qrText As String = String.Empty
                qrCode = String.Empty : tagValue = String.Empty : hashValue = String.Empty
                NfceUtilities.TryReadTagAndHash(xmlText, tagValue, hashValue, qrError)

                lookupUrl = String.Empty
                ' settings supplies the certificate path and password for the QR build. qrCode and
                ' lookupUrl come back ByRef and are the two values placed into the inserted
                ' fragment between fixed pieces.
                If NfceUtilities.TryBuildQrCode(document, settings.CertificatePath, settings.Password, tagValue, hashValue, qrText, qrCode, qrError, True, lookupUrl) = True Then
                    Dim position As Integer
                    ' The fragment is inserted just before the first occurrence of a fixed marker,
                    ' after the signature was computed. If the marker is missing, IndexOf gives
                    ' -1, the XML is returned without any QR fragment and no error is set.
                    position = xmlText.IndexOf(StringResources.GetCachedString(1276437956))
                    If position >= 0 Then
                        xmlText = xmlText.Insert(position, StringResources.GetCachedString(1276437973) & qrCode & StringResources.GetCachedString(1276437817) & lookupUrl & StringResources.GetCachedString(1276437786))
                    End If
                Else
                    ' A QR failure sets errorMessage and returns an empty string, so
                    ' SendAuthorizationRequest does not send the XML.
                    errorMessage = qrError
                    Return String.Empty
                End If
            End If
            ' result is the signed text, including the QR fragment when one was inserted.
            ' SendAuthorizationRequest trims it and treats an empty value as failure.
            result = xmlText
        Else
            ' Reached when the signer reported success but no file exists at the temp path. It
            ' uses the same fixed message as a signing failure that came without text.
            errorMessage = StringResources.GetCachedString(1276437937)
            result = String.Empty
        End If

        Return result

    End Function

    ''' <summary>
    ''' Runs the whole submission: sign, wrap, validate, send, classify the first reply, then hand
    ''' over to ProcessBatchResponse for the protocol. It returns True only when
    ''' ProcessBatchResponse does, and processedXml is filled only there. Exceptions raised in these
    ''' steps are caught below and become errorMessage with False. Examples are malformed XML in
    ''' LoadXml, or a ufCode whose value does not fit CByte.
    ''' </summary>
    Public Function SendAuthorizationRequest(ByVal ufCode As String, ByRef document As FiscalTextWriter.Document, ByRef settings As NfeGateway.GatewaySettings, ByVal isHomologation As Boolean, ByRef certificateName As String, ByRef errorMessage As String, ByRef processedXml As String, ByRef accessKey As String) As Boolean
        Dim result As Boolean

        Try
            Dim certificateId As String = certificateName
            Dim signedXml As String
            Dim envelope As System.Xml.XmlDocument
            Dim response As System.Xml.XmlNode
            Dim statusCode As Integer
            Dim selector As CertificateSelector
            Dim batchXml As String
            Dim synchronous As Boolean
            Dim responseText As String, receiptNumber As String
            Dim certificateError As String = String.Empty

            ' This selector, not the one picked inside BuildSignedNfeXml, is the one passed to the
            ' SOAP routers and on to ProcessBatchResponse.
            selector = CertificateSelector.PickCertificate(certificateId, certificateError, True)
            If selector Is Nothing Then
                errorMessage = StringResources.GetCachedString(1276388171)
                Return False
            End If
            certificateName = selector.Certificate().Subject

            ' BuildSignedNfeXml takes ufCode ByVal, so its conversion there does not reach this
            ' variable. Converting here is what lets CByte(Val(ufCode)) below read a number.
            If IsNumeric(ufCode) = False Then  'Converter na codificação UF Ibge
                ufCode = NfceUtilities.ParseUfCode(ufCode)
            End If

            '*** gerar e assinar o arquivo .xml da nota ***
            signedXml = Trim(Me.BuildSignedNfeXml(ufCode, document, settings, isHomologation, certificateName, errorMessage, accessKey))
            ' An empty signed text stops before anything is sent. errorMessage holds whatever
            ' BuildSignedNfeXml or the routines it called left there.
            If signedXml = String.Empty Then Return False

            '*** carregar .xml de string para XmlDocument ***
            envelope = New System.Xml.XmlDocument
            ' LoadXml also throws on malformed signed text, and the Catch at the end turns that
            ' into errorMessage.
            envelope.LoadXml(signedXml)
            '*** remover cabeçalho do XML, pois não pode seguir junto no xml do lote ***
            signedXml = envelope.DocumentElement.OuterXml
            envelope = Nothing

            '*** Montar envelope para envio ***
            envelope = New System.Xml.XmlDocument

            batchXml = String.Empty
            ' The lot id is built from the current time in this order: year, day of year, hour,
            ' minute and second. Each part goes through ImpZeros with widths 4, 3, 2, 2 and 2, for
            ' 13 characters when every part is filled to its width.
            Dim lotId As String = Formatacao.ImpZeros(CStr(Now.Year), 4, False, True, False) & Formatacao.ImpZeros(CStr(Now.DayOfYear), 3, False, True, False) & Formatacao.ImpZeros(CStr(Now.Hour), 2, False, True, False) & Formatacao.ImpZeros(CStr(Now.Minute), 2, False, True, False) & Formatacao.ImpZeros(CStr(Now.Second), 2, False, True, False)
            synchronous = True
            ' synchronous picks which of two cached strings goes into the envelope. It also
            ' decides whether the raw reply is kept for ProcessBatchResponse and whether a wait
            ' precedes that call. The signed XML, now without its declaration, sits between the
            ' opening and closing envelope pieces.
            batchXml = StringResources.GetCachedString(1276437877) & lotId & StringResources.GetCachedString(1276437149) & If(synchronous, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276648305)) & StringResources.GetCachedString(1276437242) & signedXml & StringResources.GetCachedString(1276437195)

            ' errorMessage is cleared so the check below reacts only to the validator's text. A
            ' failed validation that comes with a message shows a warning box with the document
            ' number, and the batch is still sent. A failure with no message shows nothing.
            errorMessage = String.Empty
            If Not XmlValidator.ValidateXmlSchema(batchXml, errorMessage, False, XmlValidator.ValidationMode.Submission) AndAlso errorMessage <> String.Empty Then
                Geral.MsgBox(StringResources.GetCachedString(1276437208) & CStr(document.Header.Number) & StringResources.GetCachedString(1276437018) & errorMessage, MsgBoxStyle.Exclamation, String.Empty)
            End If

            ' Loading the batch string checks that it is well-formed, with an exception going to
            ' the Catch. It also provides the DocumentElement that the router sends.
            envelope.LoadXml(batchXml)
            '*** envelopar o lote .xml para envio ***
            Dim isScan As Boolean = document.Header.EmissionType = FiscalTextWriter.Situation.Scan
            Dim isSvcAn As Boolean = document.Header.EmissionType = FiscalTextWriter.Situation.SvcAn
            Dim isSvcRs As Boolean = document.Header.EmissionType = FiscalTextWriter.Situation.SvcRs

            Dim barcode As BoletoBarcode = New BoletoBarcode
            ' The router's isNfce argument receives BoletoBarcode.IsPaymentSlip of the access key,
            ' so that result picks the NFC-e or NF-e endpoints wherever the router distinguishes
            ' them. ufCode passes through Val and CByte: text Val cannot read becomes 0, and a
            ' value above 255 throws into the Catch.
            response = Me.SendAuthorizationBatch(selector, envelope.DocumentElement, CByte(Val(ufCode)), isHomologation, barcode.IsPaymentSlip(accessKey), isScan, isSvcAn, isSvcRs, errorMessage)
            barcode = Nothing

            ' A Nothing reply means the router caught an error, refused Scan, met an unknown
            ' state, or got no node from the proxy. errorMessage then holds the router's text, or
            ' the validation text from above if the router set none.
            If response Is Nothing Then
                selector = Nothing
                Return False
            End If

            Dim syncResponse As String = String.Empty
            ' syncResponse keeps the whole send reply. For a 104 answer, ProcessBatchResponse
            ' searches it for the protocol node without a second call.
            If synchronous AndAlso response Is Nothing = False Then syncResponse = response.OuterXml

            responseText = response.OuterXml

            ' Status and reason are read as text from the serialized reply. Text that Val cannot
            ' read as a number becomes 0, which falls to Case Else and is logged like any other
            ' rejection.
            statusCode = CInt(Val(XHtml.LerTag(StringResources.GetCachedString(1276390605), responseText, True, String.Empty, False)))
            Dim reason As String = XHtml.LerTag(StringResources.GetCachedString(1276390617), responseText, True, String.Empty, False)
            receiptNumber = String.Empty

            Select Case statusCode

                ' With 103 the trimmed receipt number is read from the reply and errorMessage is
                ' cleared, so ProcessBatchResponse polls with that receipt. If the receipt tag is
                ' absent, the receipt stays empty. ProcessBatchResponse then parses this 103 reply
                ' directly, which ends in its error branch because there it accepts only 104.
                Case 103

                    '*******************************************************************************
                    '* {Lote Recebido com Sucesso}
                    '*******************************************************************************
                    receiptNumber = Trim(XHtml.LerTag(StringResources.GetCachedString(1276437094), responseText, True, String.Empty, False))  'Número do Recibo para consulta do resultado do processamento do Lote
                    errorMessage = String.Empty

                ' With 104 the receipt stays empty, which sends ProcessBatchResponse down the path
                ' that reads the protocol out of syncResponse.
                Case 104
                    receiptNumber = String.Empty
                    errorMessage = String.Empty

                Case Else
                    ' Any other status is logged with document number, series, status, reason and
                    ' the signed XML. logText, as left by WriteLogEntry, is embedded in the error
                    ' message. ProcessBatchResponse builds its rejection message the same way, so
                    ' a change to the shared cached pieces affects both.
                    Dim logText As String = String.Empty
                    NfceUtilities.WriteLogEntry(StringResources.GetCachedString(1276430550) & CStr(document.Header.Number) & StringResources.GetCachedString(1276644595) & document.Header.Series & StringResources.GetCachedString(1276641359) & CStr(statusCode) & StringResources.GetCachedString(1276645201) & reason & StringResources.GetCachedString(1276430378) & signedXml, statusCode, True, logText)
                    errorMessage = StringResources.GetCachedString(1276427390) & CStr(statusCode) & StringResources.GetCachedString(1276645201) & reason & StringResources.GetCachedString(1276437101) & logText & StringResources.GetCachedString(1276641373)

                    selector = Nothing
                    response = Nothing
                    Return False
            End Select

            '*** Consultar o recibo de envio para obter o protocolo de autorização ***
            response = Nothing

            If Not synchronous Then System.Threading.Thread.Sleep(10000)  'Aguarda 10 segundos antes da consulta ao retorno do lote

            ' ProcessBatchResponse receives the selector ByRef and clears it on the polling path.
            ' Its Boolean, errorMessage and processedXml become this method's outcome.
            result = Me.ProcessBatchResponse(ufCode, receiptNumber, signedXml, document, selector, isHomologation, errorMessage, processedXml, syncResponse)

        Catch ex As Exception
            ' Any exception from the steps above ends here, and the caller sees only False and the
            ' text GetErrorMessage builds.
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            result = False
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Turns a send outcome into a final answer. With a blank receiptNumber it parses responseXml,
    ''' the send reply; otherwise it polls QueryBatchResult. A batch status of 104 leads to the
    ''' protocol node, whose status sets the document flag; any other batch status becomes an error.
    ''' True means a final protocol was stored for both Authorized and Denied, so callers must check
    ''' Identity.Flag to tell them apart.
    ''' </summary>
    Public Function ProcessBatchResponse(ByVal ufCode As String, ByVal receiptNumber As String, ByVal signedXml As String, ByRef document As FiscalTextWriter.Document, ByRef selector As CertificateSelector, ByVal isHomologation As Boolean, ByRef errorMessage As String, ByRef processedXml As String, ByVal responseXml As String) As Boolean

        Dim responseText As String, reasonDetail As String, normalizedDetail As String
        Dim responseNode As System.Xml.XmlNode
        Dim reason As String
        Dim protocolStatus As Integer, batchStatus As Integer
        Dim result As Boolean

        Try
            ' batchStatus starts at 0, so a reply without a readable status reaches the error
            ' branch. responseNode starts as Nothing, so the first poll round has no earlier node
            ' to drop.
            batchStatus = 0
            responseText = String.Empty
            reason = String.Empty
            responseNode = Nothing
            Dim protocolReason As String, hint As String
            Dim envelope As System.Xml.XmlDocument
            Dim query As String
            Dim slip As BoletoBarcode
            Dim isScan As Boolean, isSvcAn As Boolean, isSvcRs As Boolean
            Dim logText As String

            ' IsNullOrWhiteSpace also treats a receipt of only spaces as absent.
            ' SendAuthorizationRequest passes a trimmed receipt for 103 and an empty one for 104.
            If String.IsNullOrWhiteSpace(receiptNumber) Then
                '*** retorno síncrono: o protocolo já veio na resposta do envio ***
                responseText = responseXml
                batchStatus = CInt(Val(XHtml.LerTag(StringResources.GetCachedString(1276390605), responseText, True, String.Empty, False)))
                reason = XHtml.LerTag(StringResources.GetCachedString(1276390617), responseText, True, String.Empty, False)
                ' The send reply is reloaded into a new XmlDocument, so responseNode has the same
                ' form as on the polling path and the 104 branch searches both the same way. An
                ' empty or malformed responseXml makes LoadXml throw, and the Catch reports it.
                Dim syncDocument As New System.Xml.XmlDocument
                syncDocument.LoadXml(responseText)
                responseNode = syncDocument.DocumentElement
            Else
                '*** Montar envelope da consulta do recibo ***
                envelope = New System.Xml.XmlDocument
                query = String.Empty
                ' The query is built from fixed pieces around an environment digit and the
                ' receipt. Homologation puts 2 and otherwise 1 is used, so receipt "123" in
                ' homologation yields the pieces with 2 and then 123 in place.
                query = StringResources.GetCachedString(1276437439) & If(isHomologation, 2, 1) & StringResources.GetCachedString(1276437290) & receiptNumber & StringResources.GetCachedString(1276437311)
                envelope.LoadXml(query)

                ' The contingency flags are recomputed from the document with the same comparisons
                ' SendAuthorizationRequest used, so the query goes to the same mode as the send.
                isScan = document.Header.EmissionType = FiscalTextWriter.Situation.Scan
                isSvcAn = document.Header.EmissionType = FiscalTextWriter.Situation.SvcAn
                isSvcRs = document.Header.EmissionType = FiscalTextWriter.Situation.SvcRs
                slip = New BoletoBarcode
                ' Polls until the batch status is anything other than 105. Each round runs
                ' DoEvents and then queries again at once. Only a non-105 status, a Nothing reply
                ' or an exception ends the loop.
                Do
                    ' The previous reply is dropped before each new query, so only the latest one
                    ' is examined after the loop.
                    If responseNode IsNot Nothing Then
                        responseNode = Nothing
                    End If
                    ' isNfce comes from IsPaymentSlip on Identity.Issuer, which BuildSignedNfeXml
                    ' set to the access key, so send and query choose the same endpoint family. A
                    ' Nothing reply ends the method with False and whatever errorMessage the
                    ' router left.
                    responseNode = Me.QueryBatchResult(selector, envelope.DocumentElement, CByte(Val(ufCode)), isHomologation, slip.IsPaymentSlip(document.Header.Identity.Issuer), isScan, isSvcAn, isSvcRs, errorMessage)
                    If responseNode Is Nothing Then Return False
                    responseText = responseNode.OuterXml
                    batchStatus = CInt(Val(XHtml.LerTag(StringResources.GetCachedString(1276390605), responseText, True, String.Empty, False)))
                    reason = XHtml.LerTag(StringResources.GetCachedString(1276390617), responseText, True, String.Empty, False)
                    NORRARA.Visual.Forms.DoEvents()
                Loop While batchStatus = 105
                slip = Nothing
                ' selector is ByRef, so clearing it also clears the caller's variable. On the path
                ' without a receipt it is left as it was passed.
                selector = Nothing
            End If

            If batchStatus = 104 Then
                '*** Lote processado: ler o protocolo da nota ***
                responseText = NfceUtilities.SelectDescendantNode(responseNode, StringResources.GetCachedString(1276403618), String.Empty, False, False).OuterXml
                protocolStatus = CInt(Val(XHtml.LerTag(StringResources.GetCachedString(1276390605), responseText, True, String.Empty, False)))
                protocolReason = XHtml.LerTag(StringResources.GetCachedString(1276390617), responseText, True, String.Empty, False)
                ' Signature and protocol values are copied into the document before the status is
                ' checked, so they are stored even for rejected protocols. The flag is set to
                ' Pending first, and only the cases below move it.
                document.Header.Identity.Signature = XHtml.LerTag(StringResources.GetCachedString(1276403628), responseText, True, String.Empty, False)
                document.Header.Identity.Protocolo = XHtml.LerTag(StringResources.GetCachedString(1276400595), responseText, True, String.Empty, False)
                document.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Pending
                errorMessage = String.Empty

                Select Case protocolStatus
                    ' With 100 the flag becomes Authorized and errorMessage stays empty.
                    ' processedXml joins the signed XML and the protocol XML between two fixed
                    ' strings.
                    Case 100
                        document.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Authorized
                        processedXml = StringResources.GetCachedString(1276433351) & signedXml & responseText & StringResources.GetCachedString(1276433255)
                        responseNode = Nothing
                        result = True
                    ' 110, 301 and 302 are final too. The flag becomes Denied, processedXml is
                    ' built the same way and the result is True, but errorMessage carries the
                    ' status and reason. The Boolean alone does not separate these from 100;
                    ' Identity.Flag does.
                    Case 110, 301, 302
                        document.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Denied
                        errorMessage = StringResources.GetCachedString(1276427390) & CStr(protocolStatus) & StringResources.GetCachedString(1276645201) & protocolReason & StringResources.GetCachedString(1276641373)
                        processedXml = StringResources.GetCachedString(1276433351) & signedXml & responseText & StringResources.GetCachedString(1276433255)
                        responseNode = Nothing
                        result = True
                    ' Any other protocol status leaves the flag Pending, is logged like the send
                    ' path and returns False. processedXml keeps whatever value it had on entry.
                    Case Else
                        logText = String.Empty
                        NfceUtilities.WriteLogEntry(StringResources.GetCachedString(1276430550) & CStr(document.Header.Number) & StringResources.GetCachedString(1276644595) & document.Header.Series & StringResources.GetCachedString(1276641359) & CStr(protocolStatus) & StringResources.GetCachedString(1276645201) & protocolReason & StringResources.GetCachedString(1276430378) & signedXml, protocolStatus, True, logText)
                        errorMessage = StringResources.GetCachedString(1276427390) & CStr(protocolStatus) & StringResources.GetCachedString(1276645201) & protocolReason & StringResources.GetCachedString(1276437101) & logText & StringResources.GetCachedString(1276641373)
                        responseNode = Nothing
                        result = False
                End Select
            Else
                reasonDetail = String.Empty
                ' Only batch status 225 gets an extra detail. Its reason is searched without
                ' regard to case (CompareMethod.Text) for a fixed phrase first, and then for the
                ' hint.
                If batchStatus = 225 Then
                    If InStr(1, reason, StringResources.GetCachedString(1276437275), CompareMethod.Text) > 0 Then
                        reasonDetail = StringResources.GetCachedString(1276437375)
                    Else
                        hint = StringResources.GetCachedString(1276436645)
                        If InStr(1, reason, hint, CompareMethod.Text) > 0 Then
                            Try
                                ' Takes the text after the hint. With reason length 30, hint at
                                ' position 11 and hint length 5, Right gets 30 - (11 + 5) + 1 = 15
                                ' characters, exactly positions 16 to 30. After Trim, Left drops
                                ' the final character. If nothing follows the hint, Len is 0 and
                                ' Left with -1 throws; the inner Catch turns that into an empty
                                ' detail.
                                reasonDetail = Trim(Right(reason, Len(reason) - (InStr(1, reason, hint, CompareMethod.Text) + Len(hint)) + 1))
                                reasonDetail = Left(reasonDetail, Len(reasonDetail) - 1)
                            Catch parseError As Exception
                                reasonDetail = String.Empty
                            End Try
                            If reasonDetail <> String.Empty Then
                                normalizedDetail = LCase(Trim(reasonDetail))
                                ' The lowered, trimmed detail is compared exactly with three fixed
                                ' texts, all of which map to one replacement. Otherwise a Binary
                                ' substring search maps it to a second text, and that search can
                                ' only match if the searched text is itself lowercase. If neither
                                ' matches, the raw extracted text stays as the detail.
                                If normalizedDetail = StringResources.GetCachedString(1276436621) OrElse normalizedDetail = StringResources.GetCachedString(1276436709) OrElse normalizedDetail = StringResources.GetCachedString(1276436679) Then
                                    reasonDetail = StringResources.GetCachedString(1276436514)
                                ElseIf InStr(1, LCase(Trim(reasonDetail)), StringResources.GetCachedString(1276436871), CompareMethod.Binary) > 0 Then
                                    reasonDetail = StringResources.GetCachedString(1276436886)
                                End If
                            End If
                        End If
                    End If
                End If
                ' The message is the prefix, status, separator, reason and closing piece. A
                ' further separator and the detail follow only when a detail was found.
                errorMessage = StringResources.GetCachedString(1276427390) & CStr(batchStatus) & StringResources.GetCachedString(1276645201) & reason & StringResources.GetCachedString(1276641373) & If(reasonDetail = String.Empty, String.Empty, StringResources.GetCachedString(1276431113)) & reasonDetail
                responseNode = Nothing
                result = False
            End If

        Catch ex As Exception
            ' Exceptions from parsing, node lookup or the query loop all end here as False with
            ' the text GetErrorMessage builds.
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            result = False
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Chooses one generated SOAP proxy and sends the batch node through it, returning the first
    ''' reply node or Nothing. Scan mode is refused at once, and SvcRs or SvcAn contingency
    ''' overrides the state. Otherwise the state abbreviation picks the branch, and inside it isNfce
    ''' and isHomologation select the concrete class, with the hom namespace for homologation. Each
    ''' proxy passes through ConfigureSoapClient with the selector before its call, so a new branch
    ''' needs that step too.
    ''' </summary>
    Private Function SendAuthorizationBatch(ByRef selector As CertificateSelector, ByRef request As System.Xml.XmlNode, ByVal ufCode As Byte, ByVal isHomologation As Boolean, ByVal isNfce As Boolean, ByVal isScan As Boolean, ByVal isSvcAn As Boolean, ByVal isSvcRs As Boolean, ByRef errorMessage As String) As System.Xml.XmlNode

        ' client is typed as the common SoapHttpClientProtocol base so ConfigureSoapClient can
        ' take any proxy. Each branch casts back to the concrete class to reach its operation.
        Dim client As System.Web.Services.Protocols.SoapHttpClientProtocol

        Dim response As System.Xml.XmlNode

        Try
            ' response starts as Nothing, so a branch whose proxy yields no node returns Nothing
            ' without setting errorMessage. Scan mode is refused before any proxy is built, with a
            ' fixed message and no SOAP call.
            response = Nothing

            '---------------------------------------------------------------------------------------------------
            ' Emissão em contingência SCAN?
            '---------------------------------------------------------------------------------------------------
            If isScan = True Then errorMessage = StringResources.GetCachedString(1276433268) : Return Nothing

            '--------------------------------------------------------
            ' Montar Envelope SOAP - Body - Dados
            '--------------------------------------------------------
            If isSvcRs = True Then                                                                                  'SVC-RS
                ' Under SvcRs, isNfce picks between the NFC-e and NF-e proxy families, the same
                ' families the grouped states use further down.
                If isNfce Then
                    If isHomologation Then
                        client = New QUAVOTRA.ws_nfce.svrs.hom.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                        response = CType(client, QUAVOTRA.ws_nfce.svrs.hom.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                    Else
                        client = New QUAVOTRA.ws_nfce.svrs.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                        response = CType(client, QUAVOTRA.ws_nfce.svrs.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                    End If
                ElseIf isHomologation Then
                    client = New QUAVOTRA.ws_nfe.svrs.hom.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                    response = CType(client, QUAVOTRA.ws_nfe.svrs.hom.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                Else
                    client = New QUAVOTRA.ws_nfe.svrs.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                    response = CType(client, QUAVOTRA.ws_nfe.svrs.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                End If
            ElseIf isSvcAn = True Then                                                                              'SVC-AN
                ' SvcAn has only NF-e proxies here, so isNfce has no effect on this branch.
                If isHomologation Then
                    client = New QUAVOTRA.ws_nfe.svcan.hom.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                    response = CType(client, QUAVOTRA.ws_nfe.svcan.hom.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                Else
                    client = New QUAVOTRA.ws_nfe.svcan.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                    response = CType(client, QUAVOTRA.ws_nfe.svcan.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                End If
            Else
                ' The numeric code is turned back into an abbreviation, then upper-cased and
                ' trimmed, and each Case compares it with a cached text. Any value matching no
                ' Case falls to Case Else.
                Dim uf As String = UCase(Trim(NfceUtilities.FormatUfSigla(ufCode)))
                Select Case uf
                    ' Branches of this shape pass the node straight to nfeAutorizacaoLote and take
                    ' the returned node as the reply. Class names differ per state, some ending in
                    ' Soap, so each branch casts to its own type.
                    Case StringResources.GetCachedString(1276965281)
                        If isHomologation Then
                            client = New QUAVOTRA.ws_nfe.am.hom.NFeAutorizacao.NfeAutorizacao4Soap : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.am.hom.NFeAutorizacao.NfeAutorizacao4Soap).nfeAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.am.NFeAutorizacao.NfeAutorizacao4Soap : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.am.NFeAutorizacao.NfeAutorizacao4Soap).nfeAutorizacaoLote(request)
                        End If
                    Case StringResources.GetCachedString(1276968469)
                        If isHomologation Then
                            client = New QUAVOTRA.ws_nfe.ba.hom.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.ba.hom.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.ba.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.ba.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                        End If
                    Case StringResources.GetCachedString(1276417237)
                        If isHomologation Then
                            client = New QUAVOTRA.ws_nfe.ce.hom.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.ce.hom.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.ce.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.ce.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                        End If
                    Case StringResources.GetCachedString(1276417067)
                        If isHomologation Then
                            client = New QUAVOTRA.ws_nfe.go.hom.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.go.hom.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.go.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.go.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                        End If
                    Case StringResources.GetCachedString(1276971586)
                        If isHomologation Then
                            ' The typed variable and client refer to the same object. The cast
                            ' after ConfigureSoapClient reads it back through client to call the
                            ' typed operation.
                            Dim mgHomClient As QUAVOTRA.ws_nfe.mg.hom.NFeAutorizacao.NFeAutorizacao4 = New QUAVOTRA.ws_nfe.mg.hom.NFeAutorizacao.NFeAutorizacao4 : client = mgHomClient : NfceUtilities.ConfigureSoapClient(client, selector)
                            mgHomClient = CType(client, QUAVOTRA.ws_nfe.mg.hom.NFeAutorizacao.NFeAutorizacao4)
                            Dim mgHomMessage As QUAVOTRA.ws_nfe.mg.hom.NFeAutorizacao.nfeDadosMsg
                            mgHomMessage = New QUAVOTRA.ws_nfe.mg.hom.NFeAutorizacao.nfeDadosMsg
                            mgHomMessage.Any = New System.Xml.XmlNode() {request}
                            Dim mgHomResult As System.Xml.XmlNode()
                            ' This state uses a different call shape. The node is wrapped in the
                            ' Any array of an nfeDadosMsg, NFeAutorizacao4Lote returns a node
                            ' array, and only its first element is kept. A Nothing or empty array
                            ' leaves response as Nothing.
                            mgHomResult = mgHomClient.NFeAutorizacao4Lote(mgHomMessage)
                            If mgHomResult Is Nothing = False Then
                                If mgHomResult.Length > 0 Then
                                    response = mgHomResult(0)
                                End If
                            End If
                            mgHomResult = Nothing : mgHomMessage = Nothing : mgHomClient = Nothing
                        Else
                            Dim mgClient As QUAVOTRA.ws_nfe.mg.NFeAutorizacao.NFeAutorizacao4 = New QUAVOTRA.ws_nfe.mg.NFeAutorizacao.NFeAutorizacao4 : client = mgClient : NfceUtilities.ConfigureSoapClient(client, selector)
                            mgClient = CType(client, QUAVOTRA.ws_nfe.mg.NFeAutorizacao.NFeAutorizacao4)
                            Dim mgMessage As QUAVOTRA.ws_nfe.mg.NFeAutorizacao.nfeDadosMsg
                            mgMessage = New QUAVOTRA.ws_nfe.mg.NFeAutorizacao.nfeDadosMsg
                            mgMessage.Any = New System.Xml.XmlNode() {request}
                            Dim mgResult As System.Xml.XmlNode()
                            mgResult = mgClient.NFeAutorizacao4Lote(mgMessage)
                            If mgResult Is Nothing = False Then
                                If mgResult.Length > 0 Then
                                    response = mgResult(0)
                                End If
                            End If
                            mgResult = Nothing : mgMessage = Nothing : mgClient = Nothing
                        End If
                    Case StringResources.GetCachedString(1276971046)
                        If isHomologation Then
                            Dim msHomClient As QUAVOTRA.ws_nfe.ms.hom.NFeAutorizacao.NFeAutorizacao4 = New QUAVOTRA.ws_nfe.ms.hom.NFeAutorizacao.NFeAutorizacao4 : client = msHomClient : NfceUtilities.ConfigureSoapClient(client, selector)
                            msHomClient = CType(client, QUAVOTRA.ws_nfe.ms.hom.NFeAutorizacao.NFeAutorizacao4)
                            ' Here the request wrapper is nfeResultMsg and the reply is an
                            ' nfeResultMsg1 whose Any array is read. Only the first node is kept;
                            ' a Nothing wrapper or empty array leaves response as Nothing.
                            Dim msHomMessage As QUAVOTRA.ws_nfe.ms.hom.NFeAutorizacao.nfeResultMsg = New QUAVOTRA.ws_nfe.ms.hom.NFeAutorizacao.nfeResultMsg
                            msHomMessage.Any = New System.Xml.XmlNode() {request}
                            Dim msHomResponse As QUAVOTRA.ws_nfe.ms.hom.NFeAutorizacao.nfeResultMsg1 = msHomClient.nfeAutorizacaoLote(msHomMessage)
                            If msHomResponse Is Nothing = False Then
                                Dim msHomNodes As System.Xml.XmlNode()
                                msHomNodes = msHomResponse.Any
                                If msHomNodes Is Nothing = False Then
                                    If msHomNodes.Length > 0 Then response = msHomNodes(0)
                                End If
                                msHomNodes = Nothing
                            End If
                            msHomResponse = Nothing : msHomMessage = Nothing : msHomClient = Nothing
                        Else
                            Dim msClient As QUAVOTRA.ws_nfe.ms.NFeAutorizacao.NFeAutorizacao4 = New QUAVOTRA.ws_nfe.ms.NFeAutorizacao.NFeAutorizacao4 : client = msClient : NfceUtilities.ConfigureSoapClient(client, selector)
                            msClient = CType(client, QUAVOTRA.ws_nfe.ms.NFeAutorizacao.NFeAutorizacao4)
                            Dim msMessage As QUAVOTRA.ws_nfe.ms.NFeAutorizacao.nfeResultMsg = New QUAVOTRA.ws_nfe.ms.NFeAutorizacao.nfeResultMsg
                            msMessage.Any = New System.Xml.XmlNode() {request}
                            Dim msResponse As QUAVOTRA.ws_nfe.ms.NFeAutorizacao.nfeResultMsg1 = msClient.nfeAutorizacaoLote(msMessage)
                            If msResponse Is Nothing = False Then
                                Dim msNodes As System.Xml.XmlNode()
                                msNodes = msResponse.Any
                                If msNodes Is Nothing = False Then
                                    If msNodes.Length > 0 Then response = msNodes(0)
                                End If
                                msNodes = Nothing
                            End If
                            msResponse = Nothing : msMessage = Nothing : msClient = Nothing
                        End If
                    Case StringResources.GetCachedString(1276971026)
                        If isHomologation Then
                            client = New QUAVOTRA.ws_nfe.mt.hom.NFeAutorizacao.NfeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.mt.hom.NFeAutorizacao.NfeAutorizacao4).nfeAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.mt.NFeAutorizacao.NfeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.mt.NFeAutorizacao.NfeAutorizacao4).nfeAutorizacaoLote(request)
                        End If
                    Case StringResources.GetCachedString(1276974264)
                        If isHomologation Then
                            client = New QUAVOTRA.ws_nfe.pe.hom.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.pe.hom.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.pe.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.pe.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                        End If
                    Case StringResources.GetCachedString(1276974383)
                        If isHomologation Then
                            client = New QUAVOTRA.ws_nfe.pr.hom.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.pr.hom.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.pr.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.pr.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                        End If
                    ' This state has separate NFC-e and NF-e proxies chosen by isNfce, like the
                    ' SvcRs branch, with homologation deciding the namespace inside each.
                    Case StringResources.GetCachedString(1276964519)
                        If isNfce Then
                            If isHomologation Then
                                client = New QUAVOTRA.ws_nfce.rs.hom.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                                response = CType(client, QUAVOTRA.ws_nfce.rs.hom.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                            Else
                                client = New QUAVOTRA.ws_nfce.rs.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                                response = CType(client, QUAVOTRA.ws_nfce.rs.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                            End If
                        ElseIf isHomologation Then
                            client = New QUAVOTRA.ws_nfe.rs.hom.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.rs.hom.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.rs.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.rs.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                        End If
                    Case StringResources.GetCachedString(1276375821)
                        If isHomologation Then
                            client = New QUAVOTRA.ws_nfe.sp.hom.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.sp.hom.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.sp.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.sp.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                        End If
                    ' These state lists match the ones in QueryBatchResult. An edit to one list
                    ' has to be checked against the other.
                    Case StringResources.GetCachedString(1276417228), StringResources.GetCachedString(1276964984),
                         StringResources.GetCachedString(1277028822), StringResources.GetCachedString(1276417058),
                         StringResources.GetCachedString(1276970516), StringResources.GetCachedString(1276417072),
                         StringResources.GetCachedString(1276417081), StringResources.GetCachedString(1276375834),
                         StringResources.GetCachedString(1276417030), StringResources.GetCachedString(1276973821),
                         StringResources.GetCachedString(1276417039), StringResources.GetCachedString(1276974050),
                         StringResources.GetCachedString(1276973883), StringResources.GetCachedString(1276976973)
                        ' All fourteen grouped codes reach one shared pair of proxy families,
                        ' split by isNfce and then by isHomologation.
                        If isNfce Then 'SVRS
                            If isHomologation = True Then
                                client = New QUAVOTRA.ws_nfce.svrs.hom.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                                response = CType(client, QUAVOTRA.ws_nfce.svrs.hom.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                            Else
                                client = New QUAVOTRA.ws_nfce.svrs.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                                response = CType(client, QUAVOTRA.ws_nfce.svrs.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                            End If
                        Else 'NFe
                            If isHomologation = True Then
                                client = New QUAVOTRA.ws_nfe.svrs.hom.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                                response = CType(client, QUAVOTRA.ws_nfe.svrs.hom.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                            Else
                                client = New QUAVOTRA.ws_nfe.svrs.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                                response = CType(client, QUAVOTRA.ws_nfe.svrs.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                            End If
                        End If
                    ' These two codes share one proxy family with no NFC-e variant here, so isNfce
                    ' does not change the choice.
                    Case StringResources.GetCachedString(1276971719), StringResources.GetCachedString(1276974928)
                        If isHomologation = True Then
                            client = New QUAVOTRA.ws_nfe.svan.hom.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.svan.hom.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.svan.NFeAutorizacao.NFeAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.svan.NFeAutorizacao.NFeAutorizacao4).nfeAutorizacaoLote(request)
                        End If
                    ' An abbreviation with no branch produces an error naming the numeric code and
                    ' returns Nothing without any SOAP call.
                    Case Else
                        '*** Falha na interpretação dos parâmetros de acesso ***
                        errorMessage = StringResources.GetCachedString(1276427336) & CStr(ufCode) & StringResources.GetCachedString(1276436945)
                        Return Nothing
                End Select
            End If
        Catch ex As Exception
            ' Exceptions from building, configuring or calling a proxy end here. The caller sees
            ' only Nothing and the text GetErrorMessage builds.
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            Return Nothing
        End Try

        ' Nothing is also returned when a proxy produced no node, and in that case this method
        ' leaves errorMessage unchanged.
        Return response

    End Function

    ''' <summary>
    ''' Mirrors SendAuthorizationBatch for the result query, with the same selection order and the
    ''' same state groups. Each branch builds an NFeRetAutorizacao proxy and calls its query
    ''' operation with the receipt query node. Because both routers receive the same flags from the
    ''' same document, keeping their branches aligned keeps a batch and its query on the same
    ''' endpoint family.
    ''' </summary>
    Private Function QueryBatchResult(ByRef selector As CertificateSelector, ByRef request As System.Xml.XmlNode, ByVal ufCode As Byte, ByVal isHomologation As Boolean, ByVal isNfce As Boolean, ByVal isScan As Boolean, ByVal isSvcAn As Boolean, ByVal isSvcRs As Boolean, ByRef errorMessage As String) As System.Xml.XmlNode

        Dim client As System.Web.Services.Protocols.SoapHttpClientProtocol

        Dim response As System.Xml.XmlNode

        Try
            ' Scan is refused here too. A Scan document never reaches the polling loop anyway,
            ' because SendAuthorizationBatch already returned Nothing for it.
            response = Nothing

            '---------------------------------------------------------------------------------------------------
            ' Emissão em contingência SCAN?
            '---------------------------------------------------------------------------------------------------
            If isScan = True Then errorMessage = StringResources.GetCachedString(1276433268) : Return Nothing
            '--------------------------------------------------------
            ' Montar Envelope SOAP - Body - Dados
            '--------------------------------------------------------
            If isSvcRs = True Then                                                                                  'SVC-RS
                ' Under SvcRs the query uses the NFC-e or NF-e result proxies chosen by isNfce,
                ' matching the send router's SvcRs branch.
                If isNfce Then
                    If isHomologation Then
                        client = New QUAVOTRA.ws_nfce.svrs.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                        response = CType(client, QUAVOTRA.ws_nfce.svrs.hom.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                    Else
                        client = New QUAVOTRA.ws_nfce.svrs.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                        response = CType(client, QUAVOTRA.ws_nfce.svrs.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                    End If
                ElseIf isHomologation Then
                    client = New QUAVOTRA.ws_nfe.svrs.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                    response = CType(client, QUAVOTRA.ws_nfe.svrs.hom.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                Else
                    client = New QUAVOTRA.ws_nfe.svrs.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                    response = CType(client, QUAVOTRA.ws_nfe.svrs.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                End If
            ElseIf isSvcAn = True Then                                                                              'SVC-AN
                ' SvcAn again has only NF-e proxies, so isNfce does not affect the query here.
                If isHomologation Then
                    client = New QUAVOTRA.ws_nfe.svcan.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                    response = CType(client, QUAVOTRA.ws_nfe.svcan.hom.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                Else
                    client = New QUAVOTRA.ws_nfe.svcan.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                    response = CType(client, QUAVOTRA.ws_nfe.svcan.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                End If
            Else
                ' The same abbreviation mapping as the send router. A code unknown here was
                ' already rejected there, so this Case Else is reached only through a direct call.
                Dim uf As String = UCase(Trim(NfceUtilities.FormatUfSigla(ufCode)))
                Select Case uf
                    ' As in the send router, this state's class names end in Soap, so the cast
                    ' must name that exact type.
                    Case StringResources.GetCachedString(1276965281)
                        If isHomologation Then
                            client = New QUAVOTRA.ws_nfe.am.hom.NFeRetAutorizacao.NfeRetAutorizacao4Soap : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.am.hom.NFeRetAutorizacao.NfeRetAutorizacao4Soap).nfeRetAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.am.NFeRetAutorizacao.NfeRetAutorizacao4Soap : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.am.NFeRetAutorizacao.NfeRetAutorizacao4Soap).nfeRetAutorizacaoLote(request)
                        End If
                    Case StringResources.GetCachedString(1276968469)
                        If isHomologation Then
                            client = New QUAVOTRA.ws_nfe.ba.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.ba.hom.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.ba.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.ba.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        End If
                    Case StringResources.GetCachedString(1276417237)
                        If isHomologation Then
                            client = New QUAVOTRA.ws_nfe.ce.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.ce.hom.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.ce.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.ce.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        End If
                    Case StringResources.GetCachedString(1276417067)
                        If isHomologation Then
                            client = New QUAVOTRA.ws_nfe.go.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.go.hom.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.go.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.go.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        End If
                    Case StringResources.GetCachedString(1276971586)
                        If isHomologation Then
                            Dim mgHomClient As QUAVOTRA.ws_nfe.mg.hom.NFeRetAutorizacao.NFeRetAutorizacao4
                            mgHomClient = New QUAVOTRA.ws_nfe.mg.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : client = mgHomClient : NfceUtilities.ConfigureSoapClient(client, selector)
                            mgHomClient = CType(client, QUAVOTRA.ws_nfe.mg.hom.NFeRetAutorizacao.NFeRetAutorizacao4)
                            Dim mgHomMessage As QUAVOTRA.ws_nfe.mg.hom.NFeRetAutorizacao.nfeDadosMsg
                            mgHomMessage = New QUAVOTRA.ws_nfe.mg.hom.NFeRetAutorizacao.nfeDadosMsg
                            mgHomMessage.Any = New System.Xml.XmlNode() {request}
                            Dim mgHomResult As System.Xml.XmlNode()
                            ' The query operation here is nfeRetAutorizacao4, without the Lote
                            ' suffix. It takes an nfeDadosMsg and returns a node array whose first
                            ' element is kept; an empty or Nothing array leaves response as
                            ' Nothing.
                            mgHomResult = mgHomClient.nfeRetAutorizacao4(mgHomMessage)
                            If mgHomResult Is Nothing = False Then
                                If mgHomResult.Length > 0 Then
                                    response = mgHomResult(0)
                                End If
                            End If
                            mgHomResult = Nothing : mgHomMessage = Nothing : mgHomClient = Nothing
                        Else
                            Dim mgClient As QUAVOTRA.ws_nfe.mg.NFeRetAutorizacao.NFeRetAutorizacao4 : mgClient = New QUAVOTRA.ws_nfe.mg.NFeRetAutorizacao.NFeRetAutorizacao4 : client = mgClient : NfceUtilities.ConfigureSoapClient(client, selector)
                            mgClient = CType(client, QUAVOTRA.ws_nfe.mg.NFeRetAutorizacao.NFeRetAutorizacao4)
                            Dim mgMessage As QUAVOTRA.ws_nfe.mg.NFeRetAutorizacao.nfeDadosMsg
                            mgMessage = New QUAVOTRA.ws_nfe.mg.NFeRetAutorizacao.nfeDadosMsg
                            mgMessage.Any = New System.Xml.XmlNode() {request}
                            Dim mgResult As System.Xml.XmlNode()
                            mgResult = mgClient.nfeRetAutorizacao4(mgMessage)
                            If mgResult Is Nothing = False Then
                                If mgResult.Length > 0 Then
                                    response = mgResult(0)
                                End If
                            End If
                            mgResult = Nothing : mgMessage = Nothing : mgClient = Nothing
                        End If
                    Case StringResources.GetCachedString(1276971046)
                        If isHomologation Then
                            Dim msHomClient As QUAVOTRA.ws_nfe.ms.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : msHomClient = New QUAVOTRA.ws_nfe.ms.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : client = msHomClient : NfceUtilities.ConfigureSoapClient(client, selector)
                            msHomClient = CType(client, QUAVOTRA.ws_nfe.ms.hom.NFeRetAutorizacao.NFeRetAutorizacao4)
                            ' Unlike the send router, this state's query wraps the node in
                            ' nfeDadosMsg and receives an nfeResultMsg. The wrapper type names
                            ' swap roles between the two routers, so code copied across must use
                            ' each namespace's own types.
                            Dim msHomMessage As QUAVOTRA.ws_nfe.ms.hom.NFeRetAutorizacao.nfeDadosMsg : msHomMessage = New QUAVOTRA.ws_nfe.ms.hom.NFeRetAutorizacao.nfeDadosMsg
                            msHomMessage.Any = New System.Xml.XmlNode() {request}
                            Dim msHomResponse As QUAVOTRA.ws_nfe.ms.hom.NFeRetAutorizacao.nfeResultMsg
                            msHomResponse = msHomClient.nfeRetAutorizacaoLote(msHomMessage)
                            If msHomResponse Is Nothing = False Then
                                Dim msHomNodes As System.Xml.XmlNode()
                                msHomNodes = msHomResponse.Any
                                If msHomNodes Is Nothing = False Then
                                    If msHomNodes.Length > 0 Then response = msHomNodes(0)
                                End If
                                msHomNodes = Nothing
                            End If
                            msHomResponse = Nothing : msHomMessage = Nothing : msHomClient = Nothing
                        Else
                            Dim msClient As QUAVOTRA.ws_nfe.ms.NFeRetAutorizacao.NFeRetAutorizacao4 : msClient = New QUAVOTRA.ws_nfe.ms.NFeRetAutorizacao.NFeRetAutorizacao4 : client = msClient : NfceUtilities.ConfigureSoapClient(client, selector)
                            msClient = CType(client, QUAVOTRA.ws_nfe.ms.NFeRetAutorizacao.NFeRetAutorizacao4)
                            Dim msMessage As QUAVOTRA.ws_nfe.ms.NFeRetAutorizacao.nfeDadosMsg : msMessage = New QUAVOTRA.ws_nfe.ms.NFeRetAutorizacao.nfeDadosMsg
                            msMessage.Any = New System.Xml.XmlNode() {request}
                            Dim msResponse As QUAVOTRA.ws_nfe.ms.NFeRetAutorizacao.nfeResultMsg
                            msResponse = msClient.nfeRetAutorizacaoLote(msMessage)
                            If msResponse Is Nothing = False Then
                                Dim msNodes As System.Xml.XmlNode()
                                msNodes = msResponse.Any
                                If msNodes Is Nothing = False Then
                                    If msNodes.Length > 0 Then response = msNodes(0)
                                End If
                                msNodes = Nothing
                            End If
                            msResponse = Nothing : msMessage = Nothing : msClient = Nothing
                        End If
                    Case StringResources.GetCachedString(1276971026)
                        If isHomologation Then
                            client = New QUAVOTRA.ws_nfe.mt.hom.NFeRetAutorizacao.NfeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.mt.hom.NFeRetAutorizacao.NfeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.mt.NFeRetAutorizacao.NfeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.mt.NFeRetAutorizacao.NfeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        End If
                    Case StringResources.GetCachedString(1276974264)
                        If isHomologation Then
                            client = New QUAVOTRA.ws_nfe.pe.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.pe.hom.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.pe.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.pe.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        End If
                    Case StringResources.GetCachedString(1276974383)
                        If isHomologation Then
                            client = New QUAVOTRA.ws_nfe.pr.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.pr.hom.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.pr.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.pr.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        End If
                    ' As in the send router, this state splits into NFC-e and NF-e result proxies
                    ' by isNfce before the homologation choice.
                    Case StringResources.GetCachedString(1276964519)
                        If isNfce Then
                            If isHomologation Then
                                client = New QUAVOTRA.ws_nfce.rs.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                                response = CType(client, QUAVOTRA.ws_nfce.rs.hom.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                            Else
                                client = New QUAVOTRA.ws_nfce.rs.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                                response = CType(client, QUAVOTRA.ws_nfce.rs.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                            End If
                        ElseIf isHomologation Then
                            client = New QUAVOTRA.ws_nfe.rs.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.rs.hom.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.rs.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.rs.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        End If
                    Case StringResources.GetCachedString(1276375821)
                        If isHomologation Then
                            client = New QUAVOTRA.ws_nfe.sp.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.sp.hom.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.sp.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.sp.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        End If
                    ' Same fourteen codes as the send router's group, listed in another order.
                    ' Order inside a Case list does not change which input matches.
                    Case StringResources.GetCachedString(1276417228), StringResources.GetCachedString(1276964984),
                         StringResources.GetCachedString(1277028822), StringResources.GetCachedString(1276417058),
                         StringResources.GetCachedString(1276417072), StringResources.GetCachedString(1276375834),
                         StringResources.GetCachedString(1276973821), StringResources.GetCachedString(1276417039),
                         StringResources.GetCachedString(1276974050), StringResources.GetCachedString(1276973883),
                         StringResources.GetCachedString(1276976973), StringResources.GetCachedString(1276970516),
                         StringResources.GetCachedString(1276417081), StringResources.GetCachedString(1276417030)
                        If isNfce Then 'SVRS
                            If isHomologation = True Then
                                client = New QUAVOTRA.ws_nfce.svrs.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                                response = CType(client, QUAVOTRA.ws_nfce.svrs.hom.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                            Else
                                client = New QUAVOTRA.ws_nfce.svrs.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                                response = CType(client, QUAVOTRA.ws_nfce.svrs.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                            End If
                        Else 'NFe
                            If isHomologation = True Then
                                client = New QUAVOTRA.ws_nfe.svrs.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                                response = CType(client, QUAVOTRA.ws_nfe.svrs.hom.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                            Else
                                client = New QUAVOTRA.ws_nfe.svrs.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                                response = CType(client, QUAVOTRA.ws_nfe.svrs.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                            End If
                        End If
                    ' The same two codes as in the send router share one result proxy family, with
                    ' isNfce not consulted.
                    Case StringResources.GetCachedString(1276971719), StringResources.GetCachedString(1276974928)
                        If isHomologation = True Then
                            client = New QUAVOTRA.ws_nfe.svan.hom.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.svan.hom.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        Else
                            client = New QUAVOTRA.ws_nfe.svan.NFeRetAutorizacao.NFeRetAutorizacao4 : NfceUtilities.ConfigureSoapClient(client, selector)
                            response = CType(client, QUAVOTRA.ws_nfe.svan.NFeRetAutorizacao.NFeRetAutorizacao4).nfeRetAutorizacaoLote(request)
                        End If
                    ' An unknown abbreviation produces an error naming the numeric code and
                    ' returns Nothing. ProcessBatchResponse then ends with False.
                    Case Else
                        '*** Falha na interpretação dos parâmetros de acesso ***
                        errorMessage = StringResources.GetCachedString(1276427336) & CStr(ufCode) & StringResources.GetCachedString(1276436763)
                        Return Nothing
                End Select
            End If
        Catch ex As Exception
            ' Exceptions from the query proxies end here as Nothing plus message.
            ' ProcessBatchResponse treats that like any failed query and stops polling.
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            Return Nothing
        End Try

        ' A proxy that returned no node also yields Nothing, and ProcessBatchResponse then returns
        ' False with errorMessage as it was.
        Return response

    End Function

End Class
