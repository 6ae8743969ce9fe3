' Builds an event request for an electronic document identified by a 44-digit access key, signs it
' with a chosen certificate, sends it through the event service and reads back the returned
' status. TrySendRequest first checks and normalizes its inputs. It then loops: it writes the
' event XML to a temporary file, signs and re-reads that file, wraps the result in a batch
' envelope and calls NfeEventService. The loop runs a second time only once, on status 578, using
' a date taken from the first response.
Imports System.Xml
Imports NORRARA.Arquivos
Imports NORRARA.Formatacao
Imports NORRARA.Visual.Forms
Imports NORRARA.XHtml

<System.Security.SecuritySafeCritical()>
Public NotInheritable Class SignedRequestSender
    ''' <summary>
    ''' Returns True only when the inner status is 135, with resultXml then holding the signed event
    ''' plus the response. On every failure errorMessage carries the reason, and certificateName is
    ''' overwritten with the subject of the certificate actually picked.
    ''' </summary>
    Public Function TrySendRequest(ByVal stateCode As String, ByVal documentNumber As String, ByVal isCpf As Boolean, ByVal accessKey As String, ByVal protocolNumber As String, ByVal justification As String, ByVal isTestEnvironment As Boolean, ByRef certificateName As String, ByRef errorMessage As String, ByRef resultXml As String, ByVal firstServiceOption As Boolean, ByVal secondServiceOption As Boolean) As Boolean
        Try
            ' The 15-character minimum is checked on the cleaned text, so characters stripped by
            ' Tira_Acentos, Tira_Simbolos and Trim do not count toward it.
            justification = Trim(Tira_Simbolos(Tira_Acentos(justification), False, False, True, String.Empty, False, False, True, False))
            If Len(justification) < 15 Then
                errorMessage = StringResources.GetCachedString(1276430790)
                Return False
            End If
            Dim requestedCertificate As String = certificateName
            Dim certificate As CertificateSelector = CertificateSelector.PickCertificate(requestedCertificate, String.Empty, True)
            If certificate Is Nothing Then
                errorMessage = StringResources.GetCachedString(1276388171)
                Return False
            End If
            ' The written-back subject is also the name the signer uses below, so signing uses the
            ' same certificate that is passed to the service call.
            certificateName = certificate.Certificate.Subject
            ' A non-numeric state code is converted here because the service call later takes
            ' CByte(Val(stateCode)).
            If Not IsNumeric(stateCode) Then stateCode = NfceUtilities.ParseUfCode(stateCode)
            documentNumber = So_Numeros(documentNumber, False)
            ' ImpZeros is given a width of 11 for a CPF and 14 otherwise.
            If isCpf Then
                documentNumber = ImpZeros(documentNumber, 11, False, True, False)
            Else
                documentNumber = ImpZeros(documentNumber, 14, False, True, False)
            End If
            protocolNumber = ImpZeros(So_Numeros(protocolNumber, False), 15, False, True, False)
            accessKey = So_Numeros(accessKey, False)
            ' The protocol is rejected both when it equals fifteen repetitions of one cached
            ' character and when its length after ImpZeros is not 15.
            If Trim(protocolNumber) = StrDup(15, StringResources.GetCachedString(1276648305)) Then
                errorMessage = StringResources.GetCachedString(1276430607)
                Return False
            End If
            If Len(protocolNumber) <> 15 Then
                errorMessage = StringResources.GetCachedString(1276430662)
                Return False
            End If
            If Trim(accessKey) = String.Empty Then
                errorMessage = StringResources.GetCachedString(1276434069)
                Return False
            End If
            ' The length is checked after So_Numeros, so the key must be exactly 44 characters
            ' once So_Numeros has processed it.
            If Len(accessKey) <> 44 Then
                errorMessage = StringResources.GetCachedString(1276434116)
                Return False
            End If
            ' retried and retryDate survive across loop passes. A second 578 takes the error
            ' branch instead of continuing, so at most two requests are sent.
            Dim retried As Boolean = False
            Dim retryDate As String = String.Empty
            Dim document As XmlDocument
            Dim barcode As BoletoBarcode
            Dim statusMessage As String
            Dim xmlText As String
            Dim response As XmlNode
            Do
                document = New XmlDocument
                xmlText = String.Empty
                ' The batch id concatenates year (4), day of year (3), hour, minute and second (2
                ' each) into 13 characters, so sends within the same second share an id.
                Dim batchId As String = ImpZeros(Now.Year, 4, False, True, False) & ImpZeros(Now.DayOfYear, 3, False, True, False) & ImpZeros(Now.Hour, 2, False, True, False) & ImpZeros(Now.Minute, 2, False, True, False) & ImpZeros(Now.Second, 2, False, True, False)
                Dim eventCode As String = StringResources.GetCachedString(1276401101)
                ' The event time is set five minutes before now. On a retry it is replaced by the
                ' date read from the previous response, if that date is not blank.
                Dim eventDateTime As String = Format(DateAdd(Microsoft.VisualBasic.DateInterval.Minute, -5, Now), StringResources.GetCachedString(1276433925))
                If retried AndAlso Trim(retryDate) <> String.Empty Then eventDateTime = retryDate
                ' The id ends with sequence 1 padded to width 2, matching the literal sequence
                ' value 1 placed in the XML body.
                Dim eventId As String = StringResources.GetCachedString(1276968987) & eventCode & accessKey & ImpZeros(1, 2, False, True, False)
                ' The environment value is 2 for test and 1 otherwise, and the justification is
                ' cut to 255 characters.
                xmlText = StringResources.GetCachedString(1276426819) & eventId & StringResources.GetCachedString(1276428017) & stateCode & StringResources.GetCachedString(1276427974) & (If(isTestEnvironment, 2, 1)) & StringResources.GetCachedString(1276427993) & documentNumber & StringResources.GetCachedString(1276427235) & accessKey & StringResources.GetCachedString(1276427252) & eventDateTime & StringResources.GetCachedString(1276427804) & eventCode & StringResources.GetCachedString(1276427896) & 1 & StringResources.GetCachedString(1276434022) & protocolNumber & StringResources.GetCachedString(1276434330) & Left(justification, 255) & StringResources.GetCachedString(1276434412)
                Dim tempFile As String = RetornaNovoArquivoTemp(StringResources.GetCachedString(1276960288), StringResources.GetCachedString(1276651383), False, String.Empty)
                Dim signer As New XmlFileSigner
                ' Any existing file at the temporary path is removed first, so stale content is
                ' never signed.
                If ArquivoExiste(tempFile, False) Then ApagarArquivo(tempFile, False, False, String.Empty)
                GravarArquivoTexto(tempFile, xmlText, False, False, Nothing, String.Empty)
                ' On a signing failure the signer's own message is kept unless blank, and the
                ' temporary file is deleted before returning.
                If Not signer.SignFileUsingCertificate(tempFile, String.Empty, certificateName, errorMessage, StringResources.GetCachedString(1276383636), StringResources.GetCachedString(1276383725), String.Empty) Then
                    If Trim(errorMessage) = String.Empty Then errorMessage = StringResources.GetCachedString(1276434396)
                    DoEvents()
                    If ArquivoExiste(tempFile, False) Then ApagarArquivo(tempFile, False, False, String.Empty)
                    Return False
                End If
                If ArquivoExiste(tempFile, False) Then
                    ' The signed content is read back from the same file, which is then deleted. A
                    ' missing file counts as a signing failure.
                    xmlText = LerArquivoTexto(tempFile, True, Nothing, String.Empty, False)
                    DoEvents()
                    ApagarArquivo(tempFile, False, False, String.Empty)
                Else
                    errorMessage = StringResources.GetCachedString(1276434396)
                    Return False
                End If
                xmlText = StringResources.GetCachedString(1276426648) & batchId & StringResources.GetCachedString(1276426497) & xmlText & StringResources.GetCachedString(1276426513)
                ' LoadXml throws on malformed text, and the outer Catch turns that into
                ' errorMessage.
                document.LoadXml(xmlText)
                barcode = New BoletoBarcode
                ' A wallet code of 900 or more sets highSeries: "901" gives True, "890" gives
                ' False.
                Dim highSeries As Boolean = Val(barcode.GetWalletCode(accessKey)) >= 900
                response = NfeEventService.InvokeEventService(certificate, document.DocumentElement, CByte(Val(stateCode)), isTestEnvironment, barcode.IsPaymentSlip(accessKey), highSeries, firstServiceOption, secondServiceOption, errorMessage)
                barcode = Nothing
                ' When the service returns Nothing, errorMessage is left as InvokeEventService set
                ' it.
                If response Is Nothing Then Return False
                Dim responseXml As String = response.OuterXml
                ' Val of a missing or non-numeric tag gives 0, which matches no case and ends the
                ' loop.
                Dim statusCode As Integer = CInt(Val(LerTag(StringResources.GetCachedString(1276390605), responseXml, True, String.Empty, False)))
                statusMessage = LerTag(StringResources.GetCachedString(1276390617), responseXml, True, String.Empty, False)

                ' Only 128 leads to the inner status. For 215 the status message becomes the
                ' error. Any other code exits the loop and returns False with errorMessage as last
                ' set.
                Select Case statusCode
                    Case 128
                        ' The decision moves to the status inside the selected descendant node. If
                        ' that node is not found, the resulting exception is caught below.
                        responseXml = NfceUtilities.SelectDescendantNode(response, StringResources.GetCachedString(1276402688), String.Empty, False, False).InnerXml
                        statusCode = CInt(Val(LerTag(StringResources.GetCachedString(1276390605), responseXml, True, String.Empty, False)))
                        statusMessage = LerTag(StringResources.GetCachedString(1276390617), responseXml, True, String.Empty, False)
                        If statusCode = 135 Then
                            resultXml = StringResources.GetCachedString(1276434298) & document.DocumentElement.OuterXml & responseXml & StringResources.GetCachedString(1276433566)
                            errorMessage = String.Empty
                            response = Nothing
                            Return True
                        End If
                        Dim detail As String = String.Empty
                        Select Case statusCode
                            Case 579
                                detail = StringResources.GetCachedString(1276433712)
                            Case 573
                                detail = StringResources.GetCachedString(1276433651) & 1 & StringResources.GetCachedString(1276433440)
                            Case 578
                                ' The first 578 stores the date tag from the response and repeats
                                ' the whole build, sign and send cycle.
                                If retried Then
                                    detail = StringResources.GetCachedString(1276433428)
                                Else
                                    retried = True
                                    retryDate = LerTag(StringResources.GetCachedString(1276400431), responseXml, True, String.Empty, False)
                                    Continue Do
                                End If
                        End Select
                        ' The error text joins the status code and message, and adds a separator
                        ' only when a detail for 579, 573 or a repeated 578 exists.
                        errorMessage = StringResources.GetCachedString(1276427390) & statusCode & StringResources.GetCachedString(1276645201) & statusMessage & StringResources.GetCachedString(1276641373) & If(detail = String.Empty, String.Empty, StringResources.GetCachedString(1276644990)) & detail
                        response = Nothing
                        Return False

                    Case 215
                        errorMessage = statusMessage

                End Select
                ' Exit Do makes the 578 Continue the only way to run the loop again.
                Exit Do
            Loop

            certificate = Nothing
            response = Nothing
            Return False
        Catch ex As Exception
            ' Any exception, including I/O, parsing or conversion errors, ends with False and a
            ' message from GetErrorMessage.
            errorMessage = NfceUtilities.GetErrorMessage(ex)
            Return False
        End Try
    End Function

End Class
