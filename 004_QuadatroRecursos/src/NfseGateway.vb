' Sends a signed request to a municipal NFS-e SOAP service and reports the outcome through ByRef
' parameters. TryTransmitInvoice picks a certificate, normalizes the UF code, city and document
' number, and validates a 39-character access key. It then builds the request XML and signs it
' through a temporary file. CreateServiceClient chooses the endpoint class for the UF, city and
' environment. The response status decides the result, and exceptions in either method become
' errorMessage plus a failure value instead of propagating.
Imports System.Xml
Imports System.Web.Services.Protocols


<System.Security.SecuritySafeCritical>
Partial Public NotInheritable Class NfseGateway

    ''' <summary>
    ''' certificateSubject is read as the name to search for and written back as the chosen
    ''' certificate's full subject; True is returned only for status 100.
    ''' </summary>
    Public Function TryTransmitInvoice(ByVal ufCode As String, ByVal cityName As String, ByVal document As String, ByVal isCpf As Boolean, ByVal accessKey As String, ByVal requestKind As RequestKind, ByVal homologation As Boolean, ByRef certificateSubject As String, ByRef errorMessage As String, ByRef resultXml As String) As Boolean

        Try

            Dim certificateName As String = certificateSubject
            Dim tempFile As String, xmlText As String

            Dim selectionMessage As String = String.Empty
            ' The selection message is discarded; a Nothing selector is the only failure signal
            ' checked.
            Dim selector As CertificateSelector = CertificateSelector.PickCertificate(certificateName, selectionMessage, True)
            If selector Is Nothing Then
                errorMessage = StringResources.Lookup(1276388171)
                Return False
            Else
                ' Overwritten before signing so the signer uses the exact subject of the
                ' certificate later attached to the SOAP client.
                certificateSubject = selector.Certificate.Subject
            End If

            ' Non-numeric codes are converted first so that Val(ufCode) further down yields a
            ' number.
            If Not IsNumeric(ufCode) Then
                ufCode = NfceUtilities.ParseUfCode(ufCode)
            End If

            ' Upper-cased and trimmed because CreateServiceClient matches it with exact Select
            ' Case comparison.
            cityName = UCase(Trim(cityName))
            Dim service As Object
            document = NORRARA.Formatacao.So_Numeros(document, False)

            ' After stripping to digits, the width is fixed at 11 for a CPF and 14 otherwise.
            If isCpf Then
                document = NORRARA.Formatacao.ImpZeros(document, 11, False, True, False)
            Else
                document = NORRARA.Formatacao.ImpZeros(document, 14, False, True, False)
            End If

            accessKey = UCase(Trim(accessKey))

            ' The blank check runs before the length check so an empty key gets its own message;
            ' any other key must be exactly 39 characters after trimming.
            If Trim(accessKey) = String.Empty Then
                errorMessage = StringResources.Lookup(1276426561)
                Return False
            End If

            If Len(accessKey) <> 39 Then
                errorMessage = StringResources.Lookup(1276430001)
                Return False
            End If

            Dim xmlDocument As New XmlDocument
            xmlText = String.Empty

            xmlText = StringResources.Lookup(1276430071) & document & StringResources.Lookup(1276430045) & accessKey & StringResources.Lookup(1276429887) & CInt(requestKind) & StringResources.Lookup(1276429855)
            tempFile = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.Lookup(1276960288), StringResources.Lookup(1276651383), False, String.Empty)
            Dim signer As New XmlFileSigner
            ' A leftover file at the same path is deleted so the signer reads only this request.
            If NORRARA.Arquivos.ArquivoExiste(tempFile, False) Then NORRARA.Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
            NORRARA.Arquivos.GravarArquivoTexto(tempFile, xmlText, False, False, Nothing, String.Empty)

            ' Signing works in place on the temporary file. On failure a generic message is
            ' supplied if the signer left none, and the file is removed.
            If Not signer.SignFileUsingCertificate(tempFile, String.Empty, certificateSubject, errorMessage, StringResources.Lookup(1276390355), String.Empty, String.Empty) Then
                If Trim(errorMessage) = String.Empty Then errorMessage = StringResources.Lookup(1276429948)
                NORRARA.Visual.Forms.DoEvents()
                If NORRARA.Arquivos.ArquivoExiste(tempFile, False) Then NORRARA.Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
                Return False
            End If

            ' The signed content is read back and the file deleted; a missing file after a
            ' reported success is treated as a signing failure.
            If NORRARA.Arquivos.ArquivoExiste(tempFile, False) Then
                xmlText = NORRARA.Arquivos.LerArquivoTexto(tempFile, True, Nothing, String.Empty, False)
                NORRARA.Visual.Forms.DoEvents()
                NORRARA.Arquivos.ApagarArquivo(tempFile, False, False, String.Empty)
            Else
                errorMessage = StringResources.Lookup(1276429948)
                Return False
            End If

            ' The resource prefix is prepended only for parsing. Only DocumentElement.OuterXml is
            ' sent and stored, so the prefix never reaches the service.
            xmlText = StringResources.Lookup(1276404032) & xmlText

            xmlDocument.LoadXml(xmlText)

            ' Val returns a Double that narrows to Byte, so a code above 255 throws and is
            ' reported by the Catch.
            service = CreateServiceClient(Val(ufCode), cityName, homologation, errorMessage)

            If service Is Nothing Then Return False

            ' Attaches the selected certificate as the client certificate and sets SOAP 1.2, UTF-8
            ' and a proxy using the current user's default credentials.
            Dim soap As SoapHttpClientProtocol = service
            soap.ClientCertificates.Add(selector.Certificate)
            soap.SoapVersion = SoapProtocolVersion.Soap12
            soap.RequestEncoding = System.Text.Encoding.UTF8
            soap.Proxy = New System.Net.WebProxy
            soap.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials

            ' The operation is invoked by name at run time, so any returned client exposing that
            ' method with one string argument works.
            Dim response As String = CallByName(service, StringResources.Lookup(1276430235), CallType.Method, xmlDocument.DocumentElement.OuterXml)
            service = Nothing

            ' A missing or non-numeric status tag gives 0, which matches neither case.
            Dim statusCode As Integer = Val(NORRARA.XHtml.LerTag(StringResources.Lookup(1276391314), response, True, String.Empty, False))
            Dim messages As String = NfceUtilities.GetAllElementTexts(response, StringResources.Lookup(1276404272))

            ' Every status other than 100 reaches End Function and returns the default False. For
            ' 200 the collected messages explain why; for other codes errorMessage keeps its
            ' previous value.
            Select Case statusCode
                Case 100
                    ' The sent request and the formatted response are wrapped between resource
                    ' fragments.
                    resultXml = StringResources.Lookup(1276430320) & xmlDocument.DocumentElement.OuterXml & NfceUtilities.FormatXmlString(response) & StringResources.Lookup(1276430127)
                    errorMessage = String.Empty
                    selector = Nothing

                    Return True
                Case 200
                    errorMessage = messages
            End Select

            selector = Nothing

        Catch ex As Exception
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Maps a UF code, an upper-cased city and the environment flag to a concrete generated client.
    ''' An unknown state or city returns Nothing with a message that includes the city or code.
    ''' </summary>
    Private Function CreateServiceClient(ByVal ufCode As Byte, ByVal cityName As String, ByVal homologation As Boolean, ByRef errorMessage As String) As SoapHttpClientProtocol
        Try

            Dim ufSigla As String = UCase(Trim(NfceUtilities.FormatUfSigla(ufCode)))

            Select Case ufSigla
                Case StringResources.Lookup(1276964519)

                    ' Only one UF and one city within it are recognized; homologation selects the
                    ' test endpoint class.
                    Select Case cityName
                        Case StringResources.Lookup(1277145651)
                            If homologation Then
                                Return New QUAVOTRA.ws_nfse.rs.caxias.nfsehomol.ServicosService
                            Else
                                Return New QUAVOTRA.ws_nfse.rs.caxias.nfse.ServicosService
                            End If
                        Case Else
                            errorMessage = StringResources.Lookup(1276430080) & cityName & StringResources.Lookup(1276430101) & ufCode & StringResources.Lookup(1276430197)
                            Return Nothing
                    End Select

                Case Else
                    errorMessage = StringResources.Lookup(1276427336) & ufCode & StringResources.Lookup(1276429487)
                    Return Nothing
            End Select

        Catch ex As Exception
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            Return Nothing
        End Try
    End Function

End Class
