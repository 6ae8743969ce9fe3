' Submits a request to invalidate a numbered range (series, start, end) for a CNPJ and UF code,
' then reports the outcome through ByRef strings rather than by throwing. SubmitInvalidation
' cleans and validates the input, picks a certificate, and pads the identifiers. It then assembles
' the request XML from cached string fragments and signs it by writing it to a temporary file and
' reading it back. It hands the signed root element to SendInvalidationRequest, which picks a SOAP
' client by UF abbreviation, environment and NFC-e flag and returns the first response node or
' Nothing. SubmitInvalidation then reads the status fields out of the response XML to decide
' between success and an error message.
Imports System.Web.Services.Protocols
Imports System.Xml
Imports NORRARA
Imports NORRARA.XHtml

''' <summary>
''' The class is sealed and holds no fields, so the two methods share no state beyond what is passed
''' between them as arguments.
''' </summary>
<System.Security.SecuritySafeCritical()>
Public NotInheritable Class NfeInvalidator

#Region "NFe Inutilizacao"

    ''' <summary>
    ''' Returns True only when the service answers with status 102, filling resultXml. Every other
    ''' path returns False with errorMessage set, including exceptions, which the Catch turns into a
    ''' message. certificateName is both input and output: it selects the certificate and comes back
    ''' as that certificate's Subject.
    ''' </summary>
    Public Function SubmitInvalidation(ufCode As String, cnpj As String, series As String, startNumber As Integer, endNumber As Integer, justification As String, homologation As Boolean, ByRef certificateName As String, ByRef errorMessage As String, ByRef resultXml As String) As Boolean

        Dim tempFile As String

        Try
            ' Accents and symbols are stripped before the length check, so the 15-character
            ' minimum applies to the cleaned text. Characters that would later be inserted raw
            ' into the XML string are also removed by this cleaning.
            justification = Trim(Formatacao.Tira_Simbolos(Formatacao.Tira_Acentos(justification), False, False, True, String.Empty, False, False, True, False))
            ' Len on the trimmed result, so a justification of "Erro no sistema" passes at exactly
            ' 15 characters, while one that shrinks below 15 after symbol removal is rejected
            ' before any certificate or network work.
            If Len(justification) < 15 Then
                errorMessage = StringResources.GetCachedString(1276424494)
                Return False
            End If

            Dim responseXml As String
            ' A Nothing result means no usable certificate was found. The method stops before
            ' building anything.
            Dim selector As CertificateSelector = CertificateSelector.PickCertificate(certificateName, String.Empty, True)
            If selector Is Nothing Then
                errorMessage = StringResources.GetCachedString(1276388171)
                Return False
            End If
            ' Overwriting the ByRef name with the Subject means the signer call below and the
            ' caller both see the exact certificate that was chosen, not the possibly partial name
            ' passed in.
            certificateName = selector.Certificate().Subject

            ' A non-numeric UF is converted to its numeric code, because the request ID, the XML
            ' and the later CByte conversion all expect digits.
            If Not IsNumeric(ufCode) Then
                ufCode = CStr(NfceUtilities.ParseUfCode(ufCode))
            End If
            ' Non-digits are removed and the value is brought to a fixed width of 3 (series) and
            ' 14 (CNPJ). These fixed-width forms are what get concatenated into invalidationId.
            series = Formatacao.ImpZeros(Formatacao.So_Numeros(series, False), 3, False, True, False)
            cnpj = Formatacao.ImpZeros(Formatacao.So_Numeros(cnpj, False), 14, False, True, False)

            Dim document As New XmlDocument
            Dim signedXml As String = String.Empty
            Dim model As String
            Dim responseNode As XmlNode
            Dim yearText As String
            Dim barcode As BoletoBarcode
            Dim statusCode As Integer
            Dim statusDetail As String
            ' Start and end numbers get the same treatment at width 9. The padded text is used
            ' only in the ID; the XML body below uses CStr(startNumber) and CStr(endNumber)
            ' unpadded.
            Dim startText As String = Formatacao.ImpZeros(Formatacao.So_Numeros(CStr(startNumber), False), 9, False, True, False)
            Dim endText As String = Formatacao.ImpZeros(Formatacao.So_Numeros(CStr(endNumber), False), 9, False, True, False)
            model = StringResources.GetCachedString(1276393592)
            Dim invalidationId As String
            Dim contingency As Boolean
            Dim statusReason As String

            ' Truncating to the date drops the time of day. Only the formatted year text from the
            ' cached format string is used afterwards.
            Dim today As DateTime = Now
            today = today.Date
            yearText = today.ToString(StringResources.GetCachedString(1276435882))

            ' The ID is a plain concatenation of a cached prefix, UF, year text, CNPJ, model,
            ' series, start and end, in that order. Changing any padding width above changes the
            ' ID length.
            invalidationId = StringResources.GetCachedString(1276968987) & ufCode & yearText & cnpj & model & series & startText & endText
            ' The XML is built by string concatenation, so field order here is the order in the
            ' document. Series is written as CStr(Val(series)), so a padded "001" appears as "1".
            ' The environment value is 2 when homologation is True and 1 otherwise. The
            ' justification is cut to its first 255 characters with Left.
            signedXml = StringResources.GetCachedString(1276435891) & invalidationId & _
                StringResources.GetCachedString(1276435932) & CStr(If(homologation, 2, 1)) & _
                StringResources.GetCachedString(1276435756) & ufCode & _
                StringResources.GetCachedString(1276435737) & yearText & _
                StringResources.GetCachedString(1276435823) & cnpj & _
                StringResources.GetCachedString(1276435778) & model & _
                StringResources.GetCachedString(1276435793) & CStr(Val(series)) & _
                StringResources.GetCachedString(1276435109) & CStr(startNumber) & _
                StringResources.GetCachedString(1276435132) & CStr(endNumber) & _
                StringResources.GetCachedString(1276435092) & Left(justification, 255) & _
                StringResources.GetCachedString(1276435183)

            ' The signer works on files, so the XML makes a round trip through a temporary file.
            tempFile = Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276960288), StringResources.GetCachedString(1276651383), False, String.Empty)
            Dim signer As New XmlFileSigner
            ' A leftover file with the same name is removed first, so the write below cannot mix
            ' with old content.
            If Arquivos.ArquivoExiste(tempFile, False) Then
                Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
            End If
            Arquivos.GravarArquivoTexto(tempFile, signedXml, False, False, Nothing, String.Empty)

            ' Signing uses certificateName, which now holds the selected certificate's Subject.
            ' The two cached strings tell the signer which element to sign within the file.
            If Not signer.SignFileUsingCertificate(tempFile, String.Empty, certificateName, errorMessage, StringResources.GetCachedString(1276435154), StringResources.GetCachedString(1276435164), String.Empty) Then
                ' If the signer failed without explaining why, a generic cached message is used so
                ' the caller never gets False with a blank error.
                If Trim(errorMessage) = "" Then
                    errorMessage = StringResources.GetCachedString(1276431409)
                End If
                NORRARA.Visual.Forms.DoEvents()
                ' On a signing failure the temporary file is still removed before returning.
                If Arquivos.ArquivoExiste(tempFile, False) Then
                    Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
                End If
                Return False
            End If

            ' The signed text replaces the unsigned XML in signedXml, and the file is deleted
            ' right after reading. A missing file after a reported successful signing is treated
            ' as a failure.
            If Arquivos.ArquivoExiste(tempFile, False) Then
                signedXml = Arquivos.LerArquivoTexto(tempFile, True, Nothing, String.Empty, False)
                NORRARA.Visual.Forms.DoEvents()
                Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
            Else
                errorMessage = StringResources.GetCachedString(1276431409)
                Return False
            End If

            ' Parsing the signed text is the first point where malformed XML would throw. The
            ' Catch below converts that to errorMessage.
            document.LoadXml(signedXml)
            ' Val reads the leading number of the padded series, so "900" and "950" set
            ' contingency and "899" does not. SendInvalidationRequest refuses to send when this
            ' flag is set.
            contingency = Val(series) >= 900
            barcode = New BoletoBarcode

            ' CByte(Val(ufCode)) throws on values above 255, which lands in the Catch. The isNfce
            ' argument is the result of BoletoBarcode.IsPaymentSlip for the model string.
            responseNode = SendInvalidationRequest(selector, document.DocumentElement, CByte(Val(ufCode)), homologation, barcode.IsPaymentSlip(model), contingency, errorMessage)
            barcode = Nothing
            selector = Nothing
            ' A Nothing response means SendInvalidationRequest failed or the service returned
            ' nothing. Any message it set is left in errorMessage.
            If responseNode Is Nothing Then
                Return False
            End If
            ' The response is turned into text once, and the three status tags are then read from
            ' that string with LerTag.
            responseXml = responseNode.OuterXml
            responseNode = Nothing

            ' Pega o status da Inutilização
            statusCode = CInt(Val(LerTag(StringResources.GetCachedString(1276390605), responseXml, True, String.Empty, False)))
            ' statusCode above comes from Val on the tag text, so a missing or non-numeric tag
            ' yields 0 and falls into the failure branch.
            statusReason = LerTag(StringResources.GetCachedString(1276390617), responseXml, True, String.Empty, False)
            statusDetail = LerTag(StringResources.GetCachedString(1276405351), responseXml, True, String.Empty, False)

            ' Trata o retorno
            If statusCode = 102 Then
                ' On success, resultXml wraps the signed request element followed by the service
                ' response between two cached fragments, and errorMessage is cleared.
                resultXml = StringResources.GetCachedString(1276434990) & document.DocumentElement.OuterXml & responseXml & StringResources.GetCachedString(1276435026)
                errorMessage = String.Empty
                Return True
            End If
            ' The failure message embeds the numeric status and its reason. The detail part, with
            ' its separator, is appended only when the detail tag is non-blank.
            errorMessage = StringResources.GetCachedString(1276427390) & CStr(statusCode) & StringResources.GetCachedString(1276645201) & statusReason & If(Trim(statusDetail) = "", String.Empty, StringResources.GetCachedString(1276644990) & statusDetail) & StringResources.GetCachedString(1276641373)
            Return False

        Catch ex As Exception
            ' Any exception in the whole sequence, including XML parsing, file access or the
            ' network call, is reported here instead of propagating.
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the first response node from the selected service, or Nothing with errorMessage set.
    ''' certificate is passed to ConfigureSoapClient for every client built. requestNode is sent
    ''' unchanged except where the client expects it wrapped in a message object.
    ''' </summary>
    Private Function SendInvalidationRequest(ByRef certificate As CertificateSelector, ByRef requestNode As XmlNode, ufCode As Byte, homologation As Boolean, isNfce As Boolean, contingency As Boolean, ByRef errorMessage As String) As XmlNode

        Try

            Dim client As SoapHttpClientProtocol
            Dim responseNode As XmlNode = Nothing
            Dim ufSigla As String

            ' Contingency requests are rejected before any client is created, so no network call
            ' happens for those series.
            If contingency Then
                errorMessage = StringResources.GetCachedString(1276433268)
                Return Nothing
            End If

            ' The numeric UF code is turned into an upper-case trimmed abbreviation, which is what
            ' the Case labels are compared against.
            ufSigla = UCase(Trim(NfceUtilities.FormatUfSigla(ufCode)))

            ' Case labels are evaluated in order and the first match wins. Each branch builds its
            ' own client, configures it with the certificate, then calls it. Homologation chooses
            ' between the hom and production namespaces.
            Select Case ufSigla

                Case StringResources.GetCachedString(1276965281)
                    If homologation Then
                        client = New QUAVOTRA.ws_nfe.am.hom.NfeInutilizacao.NfeInutilizacao4Soap()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.am.hom.NfeInutilizacao.NfeInutilizacao4Soap).nfeInutilizacaoNF(requestNode)
                    Else
                        client = New QUAVOTRA.ws_nfe.am.NfeInutilizacao.NfeInutilizacao4Soap()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.am.NfeInutilizacao.NfeInutilizacao4Soap).nfeInutilizacaoNF(requestNode)
                    End If

                Case StringResources.GetCachedString(1276968469)
                    If homologation Then
                        client = New QUAVOTRA.ws_nfe.ba.hom.NfeInutilizacao.NFeInutilizacao4()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.ba.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                    Else
                        client = New QUAVOTRA.ws_nfe.ba.NfeInutilizacao.NFeInutilizacao4()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.ba.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                    End If

                Case StringResources.GetCachedString(1276417237)
                    If homologation Then
                        client = New QUAVOTRA.ws_nfe.ce.hom.NfeInutilizacao.NFeInutilizacao4()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.ce.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                    Else
                        client = New QUAVOTRA.ws_nfe.ce.NfeInutilizacao.NFeInutilizacao4()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.ce.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                    End If

                Case StringResources.GetCachedString(1276417067)
                    If homologation Then
                        client = New QUAVOTRA.ws_nfe.go.hom.NfeInutilizacao.NFeInutilizacao4()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.go.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                    Else
                        client = New QUAVOTRA.ws_nfe.go.NfeInutilizacao.NFeInutilizacao4()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.go.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                    End If

                ' This UF's client takes a message object wrapping the request and returns an
                ' array of nodes rather than a single node.
                Case StringResources.GetCachedString(1276971586)
                    If homologation Then
                        Dim service As New QUAVOTRA.ws_nfe.mg.hom.NfeInutilizacao.NFeInutilizacao4
                        client = service
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        service = CType(client, QUAVOTRA.ws_nfe.mg.hom.NfeInutilizacao.NFeInutilizacao4)
                        Dim message As New QUAVOTRA.ws_nfe.mg.hom.NfeInutilizacao.nfeDadosMsg
                        ' The signed request goes in as the only element of Any.
                        message.Any = New XmlNode() {requestNode}
                        ' Only the first returned node is kept. A Nothing or empty array leaves
                        ' responseNode as Nothing, which the caller treats as failure.
                        Dim results As XmlNode() = CType(service.nfeInutilizacao4(message), XmlNode())
                        If results Is Nothing Then
                        Else
                            If results.Length > 0 Then
                                responseNode = results(0)
                            End If
                        End If
                        results = Nothing
                        message = Nothing
                        service = Nothing
                    Else
                        Dim service As New QUAVOTRA.ws_nfe.mg.NfeInutilizacao.NFeInutilizacao4
                        client = service
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        service = CType(client, QUAVOTRA.ws_nfe.mg.NfeInutilizacao.NFeInutilizacao4)
                        Dim message As New QUAVOTRA.ws_nfe.mg.NfeInutilizacao.nfeDadosMsg
                        message.Any = New XmlNode() {requestNode}
                        Dim results As XmlNode() = CType(service.nfeInutilizacao4(message), XmlNode())
                        If results Is Nothing Then
                        Else
                            If results.Length > 0 Then
                                responseNode = results(0)
                            End If
                        End If
                        results = Nothing
                        message = Nothing
                        service = Nothing
                    End If

                ' This UF wraps the request in an nfeResultMsg and returns an object whose Any
                ' array holds the response nodes.
                Case StringResources.GetCachedString(1276971046)
                    If homologation Then
                        Dim service As New QUAVOTRA.ws_nfe.ms.hom.NfeInutilizacao.NFeInutilizacao4
                        client = service
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        service = CType(client, QUAVOTRA.ws_nfe.ms.hom.NfeInutilizacao.NFeInutilizacao4)
                        Dim message As New QUAVOTRA.ws_nfe.ms.hom.NfeInutilizacao.nfeResultMsg
                        message.Any = New XmlNode() {requestNode}
                        ' Two levels are checked: the result object itself, then its Any array.
                        ' Either being Nothing or empty leaves responseNode as Nothing.
                        Dim result As QUAVOTRA.ws_nfe.ms.hom.NfeInutilizacao.nfeResultMsg1 = service.nfeInutilizacaoNF(message)
                        If result Is Nothing Then
                        Else
                            Dim results() As XmlNode = result.Any
                            If results Is Nothing Then
                            Else
                                If results.Length > 0 Then
                                    responseNode = results(0)
                                End If
                            End If
                            results = Nothing
                        End If
                        result = Nothing
                        message = Nothing
                        service = Nothing
                    Else
                        Dim service As New QUAVOTRA.ws_nfe.ms.NfeInutilizacao.NFeInutilizacao4
                        client = service
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        service = CType(client, QUAVOTRA.ws_nfe.ms.NfeInutilizacao.NFeInutilizacao4)
                        Dim message As New QUAVOTRA.ws_nfe.ms.NfeInutilizacao.nfeResultMsg
                        message.Any = New XmlNode() {requestNode}
                        Dim result As QUAVOTRA.ws_nfe.ms.NfeInutilizacao.nfeResultMsg1 = service.nfeInutilizacaoNF(message)
                        If result Is Nothing Then
                        Else
                            Dim results() As XmlNode = result.Any
                            If results Is Nothing Then
                            Else
                                If results.Length > 0 Then
                                    responseNode = results(0)
                                End If
                            End If
                            results = Nothing
                        End If
                        result = Nothing
                        message = Nothing
                        service = Nothing
                    End If

                Case StringResources.GetCachedString(1276971026)
                    If homologation Then
                        client = New QUAVOTRA.ws_nfe.mt.hom.NfeInutilizacao.NfeInutilizacao4()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.mt.hom.NfeInutilizacao.NfeInutilizacao4).nfeInutilizacaoNF(requestNode)
                    Else
                        client = New QUAVOTRA.ws_nfe.mt.NfeInutilizacao.NfeInutilizacao4()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.mt.NfeInutilizacao.NfeInutilizacao4).nfeInutilizacaoNF(requestNode)
                    End If

                Case StringResources.GetCachedString(1276974264)
                    If homologation Then
                        client = New QUAVOTRA.ws_nfe.pe.hom.NfeInutilizacao.NFeInutilizacao4()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.pe.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                    Else
                        client = New QUAVOTRA.ws_nfe.pe.NfeInutilizacao.NFeInutilizacao4()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.pe.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                    End If

                Case StringResources.GetCachedString(1276974383)
                    If homologation Then
                        client = New QUAVOTRA.ws_nfe.pr.hom.NfeInutilizacao.NFeInutilizacao4()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.pr.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                    Else
                        client = New QUAVOTRA.ws_nfe.pr.NfeInutilizacao.NFeInutilizacao4()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.pr.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                    End If

                ' This UF has separate NFC-e and NF-e services, so isNfce is consulted here.
                ' Branches without this check ignore isNfce.
                Case StringResources.GetCachedString(1276964519)
                    If isNfce Then
                        If homologation Then
                            client = New QUAVOTRA.ws_nfce.rs.hom.NfeInutilizacao.NFeInutilizacao4()
                            NfceUtilities.ConfigureSoapClient(client, certificate)
                            responseNode = CType(client, QUAVOTRA.ws_nfce.rs.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                        Else
                            client = New QUAVOTRA.ws_nfce.rs.NfeInutilizacao.NFeInutilizacao4()
                            NfceUtilities.ConfigureSoapClient(client, certificate)
                            responseNode = CType(client, QUAVOTRA.ws_nfce.rs.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                        End If
                    Else
                        If homologation Then
                            client = New QUAVOTRA.ws_nfe.rs.hom.NfeInutilizacao.NFeInutilizacao4()
                            NfceUtilities.ConfigureSoapClient(client, certificate)
                            responseNode = CType(client, QUAVOTRA.ws_nfe.rs.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                        Else
                            client = New QUAVOTRA.ws_nfe.rs.NfeInutilizacao.NFeInutilizacao4()
                            NfceUtilities.ConfigureSoapClient(client, certificate)
                            responseNode = CType(client, QUAVOTRA.ws_nfe.rs.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                        End If
                    End If

                Case StringResources.GetCachedString(1276375821)
                    If homologation Then
                        client = New QUAVOTRA.ws_nfe.sp.hom.NfeInutilizacao.NFeInutilizacao4()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.sp.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                    Else
                        client = New QUAVOTRA.ws_nfe.sp.NfeInutilizacao.NFeInutilizacao4()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.sp.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                    End If

                ' These fourteen abbreviations share one pair of services. As above, they split on
                ' isNfce and then on homologation.
                Case StringResources.GetCachedString(1276417228), StringResources.GetCachedString(1276964984), _
                     StringResources.GetCachedString(1277028822), StringResources.GetCachedString(1276417058), _
                     StringResources.GetCachedString(1276970516), StringResources.GetCachedString(1276417072), _
                     StringResources.GetCachedString(1276417081), StringResources.GetCachedString(1276375834), _
                     StringResources.GetCachedString(1276417030), StringResources.GetCachedString(1276973821), _
                     StringResources.GetCachedString(1276417039), StringResources.GetCachedString(1276974050), _
                     StringResources.GetCachedString(1276973883), StringResources.GetCachedString(1276976973)
                    If isNfce Then
                        If homologation Then
                            client = New QUAVOTRA.ws_nfce.svrs.hom.NfeInutilizacao.NFeInutilizacao4()
                            NfceUtilities.ConfigureSoapClient(client, certificate)
                            responseNode = CType(client, QUAVOTRA.ws_nfce.svrs.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                        Else
                            client = New QUAVOTRA.ws_nfce.svrs.NfeInutilizacao.NFeInutilizacao4()
                            NfceUtilities.ConfigureSoapClient(client, certificate)
                            responseNode = CType(client, QUAVOTRA.ws_nfce.svrs.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                        End If
                    Else
                        If homologation Then
                            client = New QUAVOTRA.ws_nfe.svrs.hom.NfeInutilizacao.NFeInutilizacao4()
                            NfceUtilities.ConfigureSoapClient(client, certificate)
                            responseNode = CType(client, QUAVOTRA.ws_nfe.svrs.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                        Else
                            client = New QUAVOTRA.ws_nfe.svrs.NfeInutilizacao.NFeInutilizacao4()
                            NfceUtilities.ConfigureSoapClient(client, certificate)
                            responseNode = CType(client, QUAVOTRA.ws_nfe.svrs.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                        End If
                    End If

                ' These two abbreviations share another common service and do not look at isNfce.
                Case StringResources.GetCachedString(1276971719), StringResources.GetCachedString(1276974928)
                    If homologation Then
                        client = New QUAVOTRA.ws_nfe.svan.hom.NfeInutilizacao.NFeInutilizacao4()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.svan.hom.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                    Else
                        client = New QUAVOTRA.ws_nfe.svan.NfeInutilizacao.NFeInutilizacao4()
                        NfceUtilities.ConfigureSoapClient(client, certificate)
                        responseNode = CType(client, QUAVOTRA.ws_nfe.svan.NfeInutilizacao.NFeInutilizacao4).nfeInutilizacaoNF(requestNode)
                    End If

                ' An abbreviation matching no Case ends with a message that embeds the numeric UF
                ' code, not the abbreviation.
                Case Else
                    errorMessage = StringResources.GetCachedString(1276427336) & CStr(ufCode) & StringResources.GetCachedString(1276431014)
                    Return Nothing
            End Select

            ' responseNode may still be Nothing here if the service returned nothing. In that case
            ' errorMessage has not been changed by this method.
            Return responseNode

        Catch ex As Exception
            ' Exceptions from client construction, configuration or the SOAP call are converted to
            ' errorMessage, and the caller sees Nothing.
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            Return Nothing
        End Try

    End Function

#End Region

End Class
