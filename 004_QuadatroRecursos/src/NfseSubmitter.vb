' Sends an access-key request to a city's SOAP web service and builds a result XML from the
' submitted document, the service response and an event submission. The three Submit overloads all
' end in the overload that takes documentXml. The first builds that XML from a
' FiscalTextWriter.Document and resolves the key, and the second checks a bare key and passes no
' XML. The core overload checks the key against the XML, picks a certificate, sends a prepared
' request through NfseRemoteClient and calls the service that CreateService chooses. It then maps
' the response status to protocol fields and calls NfseSender.TrySubmit.
Imports System.Web.Services.Protocols
Imports System.Xml

<System.Security.SecuritySafeCritical()>
Public NotInheritable Class NfseSubmitter

#Region "Consulta"

#Region "Sincrona"

    ''' <summary>
    ''' Overload that starts from a document object. Either the accessKey argument or the document's
    ''' own key must be present, and if both are present they must match after trimming. For
    ''' example, "" and "" fail, "A" and "" pass, and "A" and "B" fail. Because accessKey is ByRef,
    ''' a caller that passes an empty key gets the document's key back.
    ''' </summary>
    Public Function Submit( _
            ByVal stateCode As String, _
            ByVal cityName As String, _
            ByRef accessKey As String, _
            ByVal document As FiscalTextWriter.Document, _
            ByVal homologation As Boolean, _
            ByRef certificate As String, _
            ByRef errorMessage As String, _
            ByRef resultXml As String, _
            ByRef protocol As String, _
            ByRef extraInfo As String, _
            ByRef protocolStatus As FiscalTextWriter.ProtocolFlag _
        ) As Boolean

        If Trim(accessKey) = vbNullString And _
            Trim(NORRARA.Validacoes.NaoNulo(document.Header.Identification.AccessKey, String.Empty, False)) = vbNullString Then
            errorMessage = StringResources.GetCachedString(1276429553)
            Return False
        ElseIf Trim(accessKey) <> vbNullString And _
            Trim(NORRARA.Validacoes.NaoNulo(document.Header.Identification.AccessKey, String.Empty, False)) <> vbNullString And _
            Trim(accessKey) <> Trim(NORRARA.Validacoes.NaoNulo(document.Header.Identification.AccessKey, String.Empty, False)) Then
            errorMessage = StringResources.GetCachedString(1276429531)
            Return False
        End If

        ' The built text goes through the remote client, and an empty reply counts as failure,
        ' with errorMessage left as the callee set it.
        Dim documentXml As String = FiscalTextWriter.BuildCompactText(document, errorMessage)

        documentXml = Trim(New NfseRemoteClient().ExchangeViaTempFile( _
            StringResources.GetCachedString(1277135313), _
            String.Empty, _
            documentXml, _
            certificate, _
            errorMessage _
        ))
        If documentXml = String.Empty Then _
            Return False

        ' The key is filled in only after the exchange succeeds, so on failure the caller's empty
        ' key stays unchanged.
        If Trim(accessKey) = String.Empty Then _
            accessKey = Trim(NORRARA.Validacoes.NaoNulo(document.Header.Identification.AccessKey, String.Empty, False))

        If documentXml = String.Empty Then Return False

        Return Submit(stateCode, cityName, accessKey, documentXml, homologation, certificate, errorMessage, resultXml, protocol, extraInfo, protocolStatus)

    End Function

    ''' <summary>
    ''' Overload for a bare key. The key must be non-blank and pass BoletoBarcode.IsValidLine, and
    ''' it is then forwarded with an empty documentXml. The core overload therefore skips the XML
    ''' key cross-check and puts no document in front of the result.
    ''' </summary>
    Public Function Submit( _
            ByVal stateCode As String, _
            ByVal cityName As String, _
            ByVal accessKey As String, _
            ByVal homologation As Boolean, ByRef certificate As String, ByRef errorMessage As String, ByRef resultXml As String, ByRef protocol As String, ByRef extraInfo As String, _
            ByRef protocolStatus As FiscalTextWriter.ProtocolFlag _
        ) As Boolean

        If Trim(accessKey) = vbNullString Then
            errorMessage = StringResources.GetCachedString(1276429553)
            Return False
        ElseIf Not New BoletoBarcode().IsValidLine(accessKey) Then
            errorMessage = StringResources.GetCachedString(1276429335)
            Return False
        End If

        Return Submit(stateCode, cityName, accessKey, String.Empty, homologation, certificate, errorMessage, resultXml, protocol, extraInfo, protocolStatus)

    End Function

    ''' <summary>
    ''' Core overload. Any exception thrown inside the outer Try, including a missing node or a
    ''' CByte overflow, becomes a message through NfceUtilities.GetErrorMessage and a False result.
    ''' On success resultXml is filled, protocol and protocolStatus are set for situations 1 to 4
    ''' and 6, and certificate has been replaced by the selected certificate's subject.
    ''' </summary>
    Public Function Submit( _
            ByVal stateCode As String, _
            ByVal cityName As String, _
            ByVal accessKey As String, _
            ByVal documentXml As String, _
            ByVal homologation As Boolean, _
            ByRef certificate As String, _
            ByRef errorMessage As String, _
            ByRef resultXml As String, _
            ByRef protocol As String, _
            ByRef extraInfo As String, _
            ByRef protocolStatus As FiscalTextWriter.ProtocolFlag _
        ) As Boolean

        Try

            If Trim(accessKey) = vbNullString Then
                errorMessage = StringResources.GetCachedString(1276429553)
                Return False
            End If

            If Trim(documentXml) <> vbNullString Then
                ' The key is first read as a direct tag. Only if that gives nothing is the XML
                ' parsed and walked three levels down to a value node, whose Value, passed to
                ' NaoNulo with InnerText as the alternative, becomes the key.
                Dim keyFromXml As String = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276429379), documentXml, True, String.Empty, False)
                ' Parse or lookup errors are swallowed, which leaves keyFromXml empty and lets the
                ' mismatch check below pass.
                Try
                    If keyFromXml = String.Empty Then
                        Dim xmlDoc As New XmlDocument()
                        xmlDoc.LoadXml(documentXml)
                        Dim listNode As XmlNode = NfceUtilities.SelectDescendantNode(xmlDoc.DocumentElement, StringResources.GetCachedString(1276383866), String.Empty, True, False)
                        If listNode IsNot Nothing Then
                            Dim itemNode As XmlNode = NfceUtilities.SelectDescendantNode(listNode, StringResources.GetCachedString(1276685344), String.Empty, True, False)
                            If itemNode IsNot Nothing Then
                                Dim valueNode As XmlNode = NfceUtilities.SelectDescendantNode(itemNode, StringResources.GetCachedString(1276386754), String.Empty, False, False)
                                If valueNode IsNot Nothing Then
                                    keyFromXml = NORRARA.Validacoes.NaoNulo(valueNode.Value, valueNode.InnerText, False)
                                End If
                                valueNode = Nothing
                            End If
                            itemNode = Nothing
                        End If
                        listNode = Nothing
                    End If
                Catch ex As Exception
                End Try

                ' A mismatch is reported only when both keys are non-empty, so an XML with no
                ' readable key is accepted.
                If Trim(accessKey) <> String.Empty AndAlso keyFromXml <> String.Empty AndAlso Trim(accessKey) <> keyFromXml Then
                    errorMessage = StringResources.GetCachedString(1276429399)
                    Return False
                End If
            End If

            Dim selector As CertificateSelector = CertificateSelector.PickCertificate(certificate, String.Empty, True)
            ' Without a selector there is no certificate to use, so the call stops before any
            ' network work.
            If selector Is Nothing Then
                errorMessage = StringResources.GetCachedString(1276388171)
                Return False
            End If
            ' certificate is ByRef, so from here on both this method's later calls and the caller
            ' see the subject of the selected certificate.
            certificate = selector.Certificate().Subject

            ' A non-numeric code is converted to its numeric UF code because CreateService takes a
            ' Byte. A numeric value above 255 makes CByte throw, which ends in the outer Catch.
            If Not IsNumeric(stateCode) Then
                stateCode = CStr(NfceUtilities.ParseUfCode(stateCode))
            End If
            cityName = UCase(Trim(cityName))

            Dim soapXml As String = String.Empty
            ' Mid is 1-based, so characters 3 to 16 of the key become issuerId. For example, a key
            ' starting "35123456789012345" gives "12345678901234", and keys shorter than 16
            ' characters give fewer.
            Dim issuerId As String = Mid(accessKey, 3, 14)
            soapXml = StringResources.GetCachedString(1276429719) & issuerId & StringResources.GetCachedString(1276430045) & accessKey & StringResources.GetCachedString(1276429611)
            ' The request built from issuerId and the key passes through the remote client, and an
            ' empty reply stops the method.
            soapXml = Trim(New NfseRemoteClient().ExchangeViaTempFile(StringResources.GetCachedString(1276429590), String.Empty, soapXml, certificate, errorMessage))
            If soapXml = String.Empty Then
                Return False
            End If

            Dim service As Object = CreateService(CByte(Val(stateCode)), cityName, homologation, errorMessage)
            If service Is Nothing Then Return False

            ' The selected certificate is attached to the client, SOAP 1.2 with UTF-8 is used, and
            ' a new WebProxy gets the process's default credentials.
            With CType(service, SoapHttpClientProtocol)
                .ClientCertificates.Add(selector.Certificate())
                .SoapVersion = SoapProtocolVersion.Soap12
                .RequestEncoding = System.Text.Encoding.UTF8
                .Proxy = New System.Net.WebProxy()
                .Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
            End With

            ' The operation is called late-bound by name with the prepared request as its only
            ' argument, and its return value is taken as the response XML.
            Dim responseXml As String = CStr(CallByName(service, StringResources.GetCachedString(1276429673), CallType.Method, soapXml))
            service = Nothing
            selector = Nothing

            ' Val turns a missing or non-numeric status tag into 0. When there are also no message
            ' texts, the raw response becomes the error message.
            Dim statusCode As Integer = CInt(Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276391314), responseXml, True, String.Empty, False)))
            Dim messages As String = NfceUtilities.GetAllElementTexts(responseXml, StringResources.GetCachedString(1276404272))

            ' Only status 100 goes on. Situations 1, 2 and 6 give a normal protocol, 3 and 4 a
            ' cancelled one, and 5 fails. Any other situation continues with protocol and
            ' protocolStatus left as the caller passed them.
            If statusCode = 100 Then
                Dim situation As Integer = CInt(Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276391341), responseXml, True, String.Empty, False)))
                Select Case situation
                    Case 1, 2, 6
                        protocol = Trim(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276400595), responseXml, True, String.Empty, False))
                        protocolStatus = FiscalTextWriter.ProtocolFlag.Normal
                    Case 3, 4
                        protocol = Trim(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276400595), responseXml, True, String.Empty, False))
                        protocolStatus = FiscalTextWriter.ProtocolFlag.Cancelled
                    Case 5
                        errorMessage = StringResources.GetCachedString(1276427390) & CStr(situation) & StringResources.GetCachedString(1276429639)
                        selector = Nothing
                        Return False
                End Select
            Else
                If statusCode = 0 AndAlso String.IsNullOrWhiteSpace(messages) Then
                    errorMessage = responseXml
                Else
                    errorMessage = StringResources.GetCachedString(1276427390) & CStr(statusCode) & StringResources.GetCachedString(1276645201) & messages & StringResources.GetCachedString(1276641373)
                End If
                selector = Nothing
                Return False
            End If

            ' A supplied document is formatted and placed before the response. If it contains both
            ' markers, it is cut down to the outer XML of two selected nodes, and a missing node
            ' there throws into the outer Catch.
            If Trim(documentXml) <> String.Empty Then
                documentXml = NfceUtilities.FormatXmlString(documentXml)
                If Not String.IsNullOrWhiteSpace(documentXml) AndAlso documentXml.Contains(StringResources.GetCachedString(1277135313)) AndAlso documentXml.ToLower().Contains(StringResources.GetCachedString(1276390747)) Then
                    Dim fullDoc As New XmlDocument()
                    fullDoc.LoadXml(documentXml)
                    documentXml = fullDoc.SelectSingleNode(StringResources.GetCachedString(1276428984)).OuterXml & fullDoc.SelectSingleNode(StringResources.GetCachedString(1276428938)).OuterXml
                End If
                responseXml = NfceUtilities.FormatXmlString(responseXml)
                responseXml = documentXml & responseXml
            End If

            Dim eventXml As String = String.Empty
            Dim returnXml As String = String.Empty
            ' The fourth argument is True only when issuerId has 11 characters or fewer, which
            ' happens only for keys shorter than 14 characters. A failed TrySubmit only shows its
            ' error. The method still succeeds, with eventXml, returnXml and errorMessage as
            ' TrySubmit left them.
            If Not New NfseSender().TrySubmit(stateCode, cityName, issuerId, (Len(issuerId) <= 11), accessKey, homologation, certificate, errorMessage, eventXml, returnXml) Then
                NORRARA.Geral.ExibeErros(StringResources.GetCachedString(1276428956) & errorMessage)
            End If

            ' A response over 512000 characters is wrapped in a single root so that the joined
            ' documents parse as one. Every node matching each removable path is then deleted one
            ' at a time until none remain, and one tag's XML is extracted. Any error keeps the
            ' response as it was.
            If responseXml.Length > 512000 Then
                Try
                    Dim sizeDoc As New XmlDocument()
                    sizeDoc.LoadXml(StringResources.GetCachedString(1276429023) & responseXml & StringResources.GetCachedString(1276428829))
                    Dim removablePaths As String() = New String() {StringResources.GetCachedString(1276428921), StringResources.GetCachedString(1276428883)}
                    For Each nodePath As String In removablePaths
                        Do
                            Dim node As XmlNode = sizeDoc.SelectSingleNode(nodePath)
                            If node Is Nothing Then Exit Do
                            node.ParentNode.RemoveChild(node)
                        Loop
                    Next
                    responseXml = NORRARA.XHtml.LerTagXml(StringResources.GetCachedString(1276429222), sizeDoc.InnerXml, StringComparison.CurrentCultureIgnoreCase)
                    sizeDoc = Nothing
                Catch ex As Exception
                End Try
            End If

            ' The result wraps the response followed by the formatted event XML and return XML
            ' from TrySubmit, in that order.
            resultXml = StringResources.GetCachedString(1276429247) & responseXml & NfceUtilities.FormatXmlString(eventXml) & NfceUtilities.FormatXmlString(returnXml) & StringResources.GetCachedString(1276429249)
            Return True

        Catch ex As Exception
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try
    End Function

#End Region

#End Region

    ''' <summary>
    ''' Maps a UF code and an upper-cased city name to a generated SOAP client. Only one state and
    ''' one city in it are supported, and homologation selects the homologation client class. An
    ''' unknown city or state returns Nothing with a message naming it, and exceptions are turned
    ''' into a message.
    ''' </summary>
    Private Function CreateService( _
            ByVal ufCode As Byte, _
            ByVal cityName As String, _
            ByVal homologation As Boolean, _
            ByRef errorMessage As String _
        ) As SoapHttpClientProtocol

        Try
            Dim ufSigla As String = UCase(Trim(NfceUtilities.FormatUfSigla(ufCode)))
            If ufSigla = StringResources.GetCachedString(1276964519) Then
                Select Case cityName
                    Case StringResources.GetCachedString(1277145651)
                        If homologation Then
                            Return New QUAVOTRA.ws_nfse.rs.caxias.nfsehomol.ServicosService()
                        End If
                        Return New QUAVOTRA.ws_nfse.rs.caxias.nfse.ServicosService()
                End Select
                errorMessage = StringResources.GetCachedString(1276430080) & cityName & StringResources.GetCachedString(1276430101) & CStr(ufCode) & StringResources.GetCachedString(1276429271)
                Return Nothing
            End If
            errorMessage = StringResources.GetCachedString(1276427336) & CStr(ufCode) & StringResources.GetCachedString(1276429078)
            Return Nothing
        Catch ex As Exception
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            Return Nothing
        End Try
    End Function

End Class
