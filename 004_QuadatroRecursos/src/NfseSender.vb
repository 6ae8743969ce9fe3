' Submits a tax identifier and access key to a municipal NFS-e SOAP web service as three signed
' queries and returns the combined XML results. TrySubmit normalizes the inputs, picks a client
' certificate, and then calls the three query methods in a fixed order. Each query method builds
' its request XML from resource fragments, signs it through a temporary file, sends it with the
' certificate attached, and reads a numeric status from the response. CreateServiceClient maps the
' state and city codes to a generated proxy class for production or homologation. No state is
' shared between calls except the certificate that TrySubmit passes down.
Imports QUAVOTRA.ws_nfse
Imports NORRARA

<Security.SecuritySafeCritical()> Public NotInheritable Class NfseSender

#Region "Métodos Publicos"

    ''' <summary>
    ''' Returns True only when the first and second queries both report status 100. queryResult
    ''' receives the first query's XML and batchResult the second's, unless the third query replaces
    ''' it. On any False return, errorMessage holds the reason.
    ''' </summary>
    Public Function TrySubmit(ByVal ufCode As String, ByVal cityCode As String, ByVal taxId As String, ByVal isCpf As Boolean, ByVal accessKey As String, ByVal homologation As Boolean, ByRef certificateSerial As String, ByRef errorMessage As String, ByRef queryResult As String, ByRef batchResult As String) As Boolean
        ' A non-numeric state code is converted by ParseUfCode, so later Val(ufCode) calls receive
        ' digits; a numeric code is passed through unchanged.
        If IsNumeric(ufCode) = False Then ufCode = NfceUtilities.ParseUfCode(ufCode)
        cityCode = UCase(Trim(cityCode))

        ' The identifier is reduced to digits and then given a fixed width, 11 for CPF and 14
        ' otherwise, before it is embedded in every request.
        taxId = Formatacao.So_Numeros(taxId, False)
        If isCpf = True Then
            taxId = Formatacao.ImpZeros(taxId, 11, False, True, False)
        Else
            taxId = Formatacao.ImpZeros(taxId, 14, False, True, False)
        End If

        ' The key is trimmed and upper-cased before the checks, so surrounding spaces neither fail
        ' the emptiness test nor count toward the required length of exactly 39 characters.
        accessKey = UCase(Trim(accessKey))
        If Trim(accessKey) = String.Empty Then
            errorMessage = StringResources.GetCachedString(1276426561)
            Return False
        Else
            If Len(accessKey) <> 39 Then
                errorMessage = StringResources.GetCachedString(1276430001)
                Return False
            End If
        End If
        Dim as_Cert_Serial As String = certificateSerial
        ' The caller's serial selects the certificate; when none is found the method stops before
        ' any file or network work is done.
        Dim selector As CertificateSelector = CertificateSelector.PickCertificate(as_Cert_Serial, String.Empty, True)
        If selector Is Nothing Then
            errorMessage = StringResources.GetCachedString(1276388171)
            Return False
        End If

        ' certificateSerial is ByRef, so the caller gets back the subject of the chosen
        ' certificate, not the serial it passed in.
        certificateSerial = selector.Certificate.Subject

        ' The first query must succeed before the second is attempted; a failure returns False
        ' with errorMessage already set by the query method.
        If ExecuteFirstQuery(ufCode, cityCode, taxId, isCpf, accessKey, homologation, selector, errorMessage, queryResult) = False Then
            selector = Nothing
            Return False
        End If
        If ExecuteSecondQuery(ufCode, cityCode, taxId, isCpf, accessKey, homologation, selector, errorMessage, batchResult) = False Then
            selector = Nothing
            Return False
        End If

        ' The third query is optional. If it fails, the return value is unchanged and batchResult
        ' keeps the second query's result, but whatever the query wrote to errorMessage is left as
        ' is.
        Dim rangeResult As String = String.Empty
        If ExecuteThirdQuery(ufCode, cityCode, taxId, isCpf, accessKey, homologation, selector, errorMessage, rangeResult) = True Then
            ' An empty or blank range result is ignored, so only a non-empty response overwrites
            ' batchResult.
            If String.IsNullOrWhiteSpace(rangeResult) = False Then
                batchResult = NfceUtilities.FormatXmlString(rangeResult)
            End If
        End If

        selector = Nothing
        Return True

    End Function


#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Builds, signs and sends the first request. It returns True and fills result only on status
    ''' 100; every other status or any exception returns False.
    ''' </summary>
    Private Function ExecuteFirstQuery(ByVal ufCode As String, ByVal cityCode As String, ByVal taxId As String, ByVal isCpf As Boolean, ByVal accessKey As String, ByVal homologation As Boolean, ByRef certificate As CertificateSelector, ByRef errorMessage As String, ByRef result As String) As Boolean
        Try

            Dim tempFile As String
            Dim xmlText As String
            Dim service As Object

            Dim requestDoc As New Xml.XmlDocument
            xmlText = String.Empty

            ' The request body is plain text built from resource fragments around taxId and
            ' accessKey; the same middle fragment is used by all three queries.
            xmlText = StringResources.GetCachedString(1276428449) & taxId & StringResources.GetCachedString(1276430045) & accessKey & StringResources.GetCachedString(1276428427)

            ' Any file already at the temp path is deleted so that the write starts from an empty
            ' file.
            tempFile = Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276960288), StringResources.GetCachedString(1276651383), False, String.Empty)

            Dim signer As New XmlFileSigner
            If Arquivos.ArquivoExiste(tempFile, False) = True Then
                Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
            End If

            Arquivos.GravarArquivoTexto(tempFile, xmlText, False, False, Nothing, String.Empty)
            ' Signing works on the file in place, using the certificate subject to locate the key;
            ' the signed XML is read back from the same path.
            If signer.SignFileUsingCertificate(tempFile, String.Empty, certificate.Certificate.Subject, errorMessage, StringResources.GetCachedString(1276428524), String.Empty, String.Empty) = False Then

                ' The signer may fail without writing a message, so a fallback message keeps
                ' errorMessage from being empty; the temp file is then removed.
                If Trim(errorMessage) = String.Empty Then errorMessage = StringResources.GetCachedString(1276428541)

                Visual.Forms.DoEvents()
                If Arquivos.ArquivoExiste(tempFile, False) = True Then
                    Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
                End If

                Return False

            End If

            ' A temp file that is missing after signing is treated as a signing failure. The file
            ' is deleted right after its signed text is read.
            If Arquivos.ArquivoExiste(tempFile, False) = True Then
                xmlText = Arquivos.LerArquivoTexto(tempFile, True, Nothing, String.Empty, False)
                Visual.Forms.DoEvents()
                Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
            Else
                errorMessage = StringResources.GetCachedString(1276428541)
                Return False
            End If

            ' A resource fragment is prepended to the signed text before it is parsed; LoadXml
            ' throws on malformed text, and the outer Catch turns that into errorMessage.
            xmlText = StringResources.GetCachedString(1276404032) & xmlText

            requestDoc.LoadXml(xmlText)

            ' Val returns a Double that is narrowed to Byte for the parameter, so a code above 255
            ' throws here and is caught below.
            service = CreateServiceClient(Val(ufCode), cityCode, homologation, errorMessage)
            If service Is Nothing Then
                Return False
            End If


            ' The proxy is configured for SOAP 1.2 over UTF-8 with the selected certificate as the
            ' TLS client certificate, and a new WebProxy that uses the process's default
            ' credentials.
            With DirectCast(service, Web.Services.Protocols.SoapHttpClientProtocol)
                .ClientCertificates.Add(certificate.Certificate)
                .SoapVersion = Web.Services.Protocols.SoapProtocolVersion.Soap12
                .RequestEncoding = System.Text.Encoding.UTF8
                .Proxy = New Net.WebProxy
                .Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
            End With

            ' The service method is called late-bound by a name taken from a resource string, and
            ' only the root element's outer XML is sent, without any prepended fragment.
            Dim response As String = CallByName(service, StringResources.GetCachedString(1276428297), CallType.Get, requestDoc.DocumentElement.OuterXml)
            service = Nothing

            ' Val yields 0 for a missing or non-numeric tag, so such a response falls through to
            ' Case Else.
            Dim statusCode As Int32 = Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276391314), response, True, String.Empty, False))

            Dim errorText As String = NfceUtilities.GetAllElementTexts(response, StringResources.GetCachedString(1276404272))

            Select statusCode

                ' result wraps the signed request and the formatted response between two resource
                ' fragments, and errorMessage is cleared so that earlier signer text does not leak
                ' out.
                Case 100
                    result = StringResources.GetCachedString(1276428387) & requestDoc.DocumentElement.OuterXml & NfceUtilities.FormatXmlString(response) & StringResources.GetCachedString(1276428383)

                    errorMessage = String.Empty
                    Return True

                ' Status 200 copies every matching element text from the response into
                ' errorMessage; leaving the Select ends the function with the Boolean default,
                ' False.
                Case 200
                    errorMessage = errorText
                    Exit Select
                ' Any other status also returns False, leaving errorMessage as it was.
                Case Else

                    Exit Select
            End Select

        Catch ex As Exception
            ' Every exception, including parse and service faults, becomes a False return with a
            ' formatted message.
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same flow as the first query, with different request fragments, signing argument, service
    ''' method name, fallback message and result wrapper. It feeds batchResult in TrySubmit.
    ''' </summary>
    Private Function ExecuteSecondQuery(ByVal ufCode As String, ByVal cityCode As String, ByVal taxId As String, ByVal isCpf As Boolean, ByVal accessKey As String, ByVal homologation As Boolean, ByRef certificate As CertificateSelector, ByRef errorMessage As String, ByRef result As String) As Boolean
        Try

            Dim tempFile As String
            Dim xmlText As String
            Dim service As Object

            Dim requestDoc As New Xml.XmlDocument
            xmlText = String.Empty

            ' The opening and closing fragments differ from the first query, while taxId and
            ' accessKey sit in the same positions.
            xmlText = StringResources.GetCachedString(1276428721) & taxId & StringResources.GetCachedString(1276430045) & accessKey & StringResources.GetCachedString(1276428702)

            tempFile = Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276960288), StringResources.GetCachedString(1276651383), False, String.Empty)

            Dim signer As New XmlFileSigner
            If Arquivos.ArquivoExiste(tempFile, False) = True Then
                Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
            End If

            Arquivos.GravarArquivoTexto(tempFile, xmlText, False, False, Nothing, String.Empty)
            If signer.SignFileUsingCertificate(tempFile, String.Empty, certificate.Certificate.Subject, errorMessage, StringResources.GetCachedString(1276428742), String.Empty, String.Empty) = False Then

                ' The fallback message here is also used by the third query on failure.
                If Trim(errorMessage) = String.Empty Then errorMessage = StringResources.GetCachedString(1276428762)
                Visual.Forms.DoEvents()
                If Arquivos.ArquivoExiste(tempFile, False) = True Then
                    Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
                End If

                Return False

            End If

            If Arquivos.ArquivoExiste(tempFile, False) = True Then
                xmlText = Arquivos.LerArquivoTexto(tempFile, True, Nothing, String.Empty, False)
                Visual.Forms.DoEvents()
                Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
            Else
                errorMessage = StringResources.GetCachedString(1276428762)
                Return False
            End If

            xmlText = StringResources.GetCachedString(1276404032) & xmlText

            requestDoc.LoadXml(xmlText)

            service = CreateServiceClient(Val(ufCode), cityCode, homologation, errorMessage)
            If service Is Nothing Then
                Return False
            End If


            With DirectCast(service, Web.Services.Protocols.SoapHttpClientProtocol)
                .ClientCertificates.Add(certificate.Certificate)
                .SoapVersion = Web.Services.Protocols.SoapProtocolVersion.Soap12
                .RequestEncoding = System.Text.Encoding.UTF8
                .Proxy = New Net.WebProxy
                .Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
            End With

            ' A different resource name selects the service method; the status tag and
            ' error-element names match those of the first query.
            Dim response As String = CallByName(service, StringResources.GetCachedString(1276428655), CallType.Get, requestDoc.DocumentElement.OuterXml)
            service = Nothing

            Dim statusCode As Int32 = Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276391314), response, True, String.Empty, False))

            Dim errorText As String = NfceUtilities.GetAllElementTexts(response, StringResources.GetCachedString(1276404272))

            Select statusCode

                Case 100
                    ' Status 100 wraps request and response with this query's own pair of
                    ' fragments.
                    result = StringResources.GetCachedString(1276428609) & requestDoc.DocumentElement.OuterXml & NfceUtilities.FormatXmlString(response) & StringResources.GetCachedString(1276432062)

                    errorMessage = String.Empty
                    Return True

                Case 200
                    errorMessage = errorText
                    Exit Select
                Case Else

                    Exit Select
            End Select

        Catch ex As Exception
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Third request in the same pattern. TrySubmit uses its result only on success and when it is
    ''' non-blank.
    ''' </summary>
    Private Function ExecuteThirdQuery(ByVal ufCode As String, ByVal cityCode As String, ByVal taxId As String, ByVal isCpf As Boolean, ByVal accessKey As String, ByVal homologation As Boolean, ByRef certificate As CertificateSelector, ByRef errorMessage As String, ByRef result As String) As Boolean
        Try

            Dim tempFile As String
            Dim xmlText As String
            Dim service As Object

            Dim requestDoc As New Xml.XmlDocument
            xmlText = String.Empty

            ' The request uses its own opening and closing fragments around the shared middle
            ' fragment.
            xmlText = StringResources.GetCachedString(1276432013) & taxId & StringResources.GetCachedString(1276430045) & accessKey & StringResources.GetCachedString(1276432122)

            tempFile = Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276960288), StringResources.GetCachedString(1276651383), False, String.Empty)

            Dim signer As New XmlFileSigner
            If Arquivos.ArquivoExiste(tempFile, False) = True Then
                Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
            End If

            Arquivos.GravarArquivoTexto(tempFile, xmlText, False, False, Nothing, String.Empty)
            ' Signing passes its own resource argument, but on failure it reuses the second
            ' query's fallback message.
            If signer.SignFileUsingCertificate(tempFile, String.Empty, certificate.Certificate.Subject, errorMessage, StringResources.GetCachedString(1276431906), String.Empty, String.Empty) = False Then

                If Trim(errorMessage) = String.Empty Then errorMessage = StringResources.GetCachedString(1276428762)
                Visual.Forms.DoEvents()
                If Arquivos.ArquivoExiste(tempFile, False) = True Then
                    Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
                End If

                Return False

            End If

            If Arquivos.ArquivoExiste(tempFile, False) = True Then
                xmlText = Arquivos.LerArquivoTexto(tempFile, True, Nothing, String.Empty, False)
                Visual.Forms.DoEvents()
                Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
            Else
                errorMessage = StringResources.GetCachedString(1276428762)
                Return False
            End If

            xmlText = StringResources.GetCachedString(1276404032) & xmlText

            requestDoc.LoadXml(xmlText)

            service = CreateServiceClient(Val(ufCode), cityCode, homologation, errorMessage)
            If service Is Nothing Then
                Return False
            End If


            With DirectCast(service, Web.Services.Protocols.SoapHttpClientProtocol)
                .ClientCertificates.Add(certificate.Certificate)
                .SoapVersion = Web.Services.Protocols.SoapProtocolVersion.Soap12
                .RequestEncoding = System.Text.Encoding.UTF8
                .Proxy = New Net.WebProxy
                .Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
            End With

            ' The response status is parsed and handled exactly as in the other two queries.
            Dim response As String = CallByName(service, StringResources.GetCachedString(1276431926), CallType.Get, requestDoc.DocumentElement.OuterXml)
            service = Nothing

            Dim statusCode As Int32 = Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276391314), response, True, String.Empty, False))

            Dim errorText As String = NfceUtilities.GetAllElementTexts(response, StringResources.GetCachedString(1276404272))

            Select statusCode

                Case 100
                    ' On success the result gets its own wrapper fragments; TrySubmit then formats
                    ' the whole string again before storing it.
                    result = StringResources.GetCachedString(1276431880) & requestDoc.DocumentElement.OuterXml & NfceUtilities.FormatXmlString(response) & StringResources.GetCachedString(1276431940)

                    errorMessage = String.Empty
                    Return True

                Case 200
                    errorMessage = errorText
                    Exit Select
                Case Else

                    Exit Select
            End Select

        Catch ex As Exception
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Maps a numeric state code and city code to a generated SOAP proxy. It returns Nothing with
    ''' errorMessage set for any pair it does not know.
    ''' </summary>
    Private Function CreateServiceClient(ByVal ufCode As Byte, ByVal cityCode As String, ByVal homologation As Boolean, ByRef errorMessage As String) As Web.Services.Protocols.SoapHttpClientProtocol
        Try

            ' The numeric code is turned into a state abbreviation and upper-cased so that it can
            ' be matched against the resource string.
            Dim ufSigla As String = UCase(Trim(NfceUtilities.FormatUfSigla(ufCode)))

            Select Case ufSigla

                Case StringResources.GetCachedString(1276964519)
                    ' The city is compared exactly, so it relies on TrySubmit having trimmed and
                    ' upper-cased it.
                    Select Case cityCode
                        Case StringResources.GetCachedString(1277145651)
                            ' The homologation flag chooses between the nfsehomol and nfse proxy
                            ' classes of the same service.
                            If homologation = True Then
                                Return New QUAVOTRA.ws_nfse.rs.caxias.nfsehomol.ServicosService
                            Else
                                Return New QUAVOTRA.ws_nfse.rs.caxias.nfse.ServicosService
                            End If

                        ' A known state with an unlisted city gets a message that includes both
                        ' codes.
                        Case Else
                            errorMessage = StringResources.GetCachedString(1276430080) & cityCode & StringResources.GetCachedString(1276430101) & ufCode & StringResources.GetCachedString(1276430197)
                            Return Nothing
                    End Select


                ' Any state other than the single listed one is rejected here, so the callers
                ' return False before sending anything.
                Case Else
                    errorMessage = StringResources.GetCachedString(1276427336) & ufCode & StringResources.GetCachedString(1276429487)
                    Return Nothing

            End Select

        Catch ex As Exception
            ' Failures while formatting or creating the proxy are reported through errorMessage
            ' instead of being thrown.
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            Return Nothing
        End Try

    End Function


#End Region

End Class
