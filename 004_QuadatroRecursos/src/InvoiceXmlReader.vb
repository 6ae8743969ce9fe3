' Parses a fiscal XML response into a FiscalTextWriter.Document. It first checks whether the
' response carries a denial status. If there is none, it checks an optional protocol XML for signs
' of cancellation and sets the header's protocol flag to match. It then classifies the response,
' sets document.Header.Kind, points the shared _rootNode at the element to be read and hands off
' to FillRecord, FillInvoice or ReadInvoice. FindNode and those readers work from _rootNode, so
' ParseResponse sets it just before each hand-off and resets it to Nothing on every exit. Two
' handler lists, for messages and progress, are changed through lock-free add and remove methods.
Imports System.Security
Imports System.Xml
Imports NORRARA.Conversoes
Imports NORRARA.XHtml

<SecuritySafeCritical>
Partial Public NotInheritable Class InvoiceXmlReader
    ''' <summary>
    ''' Multicast list of message handlers; it is changed only through AddMessageReceived and
    ''' RemoveMessageReceived, so concurrent subscribers cannot lose each other's updates.
    ''' </summary>
    Private _messageReceived As IndexedCallback
    ''' <summary>
    ''' Multicast list of progress handlers, kept under the same lock-free add and remove rule as
    ''' _messageReceived.
    ''' </summary>
    Private _progressChanged As FieldCallback
    ''' <summary>
    ''' Node that FindNode reads from. ParseResponse reassigns it several times while classifying a
    ''' response and leaves it as Nothing whenever it returns.
    ''' </summary>
    Private _rootNode As XmlNode
    Private _documentKey As String = String.Empty

#Region "Construtor"
    ''' <summary>
    ''' Keeps the caller's key in _documentKey exactly as given, with no check for an empty value or
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal documentKey As String)
        MyBase.New()
        _documentKey = documentKey
    End Sub
#End Region

    ''' <summary>
    ''' Adds a handler without a lock. It builds the combined delegate from a snapshot and publishes
    ''' it with CompareExchange, retrying whenever another thread changed the field in between.
    ''' Adding Nothing leaves the list unchanged.
    ''' </summary>
    Public Sub AddMessageReceived(ByVal handler As IndexedCallback)
        Dim current As IndexedCallback = _messageReceived
        Dim previous As IndexedCallback
        Do
            previous = current
            Dim combined As IndexedCallback = CType([Delegate].Combine(previous, handler), IndexedCallback)
            ' CompareExchange returns the value it actually found; if that is not the snapshot,
            ' another thread won the race and the loop rebuilds from the newer list.
            current = Threading.Interlocked.CompareExchange(_messageReceived, combined, previous)
        Loop While current IsNot previous
    End Sub

    ''' <summary>
    ''' Removes the last occurrence of handler using the same retry loop. Removing a handler that
    ''' was never added leaves the list unchanged, and removing the only handler leaves Nothing.
    ''' </summary>
    Public Sub RemoveMessageReceived(ByVal handler As IndexedCallback)
        Dim current As IndexedCallback = _messageReceived
        Dim previous As IndexedCallback
        Do
            previous = current
            Dim remaining As IndexedCallback = CType([Delegate].Remove(previous, handler), IndexedCallback)
            current = Threading.Interlocked.CompareExchange(_messageReceived, remaining, previous)
        Loop While current IsNot previous
    End Sub

    ''' <summary>
    ''' Same lock-free combine-and-publish loop as AddMessageReceived, applied to the progress list.
    ''' </summary>
    Public Sub AddProgressChanged(ByVal handler As FieldCallback)
        Dim current As FieldCallback = _progressChanged
        Dim previous As FieldCallback
        Do
            previous = current
            Dim combined As FieldCallback = CType([Delegate].Combine(previous, handler), FieldCallback)
            current = Threading.Interlocked.CompareExchange(_progressChanged, combined, previous)
        Loop While current IsNot previous
    End Sub

    ''' <summary>
    ''' Same lock-free retry loop as RemoveMessageReceived, applied to the progress list.
    ''' </summary>
    Public Sub RemoveProgressChanged(ByVal handler As FieldCallback)
        Dim current As FieldCallback = _progressChanged
        Dim previous As FieldCallback
        Do
            previous = current
            Dim remaining As FieldCallback = CType([Delegate].Remove(previous, handler), FieldCallback)
            current = Threading.Interlocked.CompareExchange(_progressChanged, remaining, previous)
        Loop While current IsNot previous
    End Sub

    ''' <summary>
    ''' Reports whether _rootNode is set; ParseResponse resets it to Nothing before returning.
    ''' </summary>
    Public Function HasCurrentNode() As Boolean
        Return (_rootNode IsNot Nothing)
    End Function

    ''' <summary>
    ''' Reads through NfceUtilities.ReadNodeValues against the current _rootNode, so a node must
    ''' already be positioned by ParseResponse; values is ByRef so the helper can fill it.
    ''' </summary>
    Private Function FindNode(ByVal path As String, ByRef values As String(), ByVal defaultValue As String, ByVal searchAll As Boolean, ByVal ignoreCase As Boolean) As String
        Return NfceUtilities.ReadNodeValues(_rootNode, path, values, defaultValue, searchAll, ignoreCase)
    End Function

    ''' <summary>
    ''' Returns True only when the reader it hands off to returns True. On failure, errorMessage
    ''' holds the parser's exception text or a resource message. document is ByRef so the Header
    ''' flag and Kind set here reach the caller. acceptEvents lets a response that matches only the
    ''' last recognised group go on to ReadInvoice instead of failing.
    ''' </summary>
    Public Function ParseResponse(ByVal xmlText As String, ByRef document As FiscalTextWriter.Document, ByRef errorMessage As String, ByVal acceptEvents As Boolean, ByVal protocolXml As String, ByVal extraData As String) As Boolean
        Dim result As Boolean
        Dim xmlDoc As XmlDocument
        Dim protocolDoc As XmlDocument
        Dim statusMessage As String
        Dim denied As Boolean
        Dim cancelled As Boolean
        Dim child As XmlNode
        Dim statusNode As XmlNode
        Dim statusCode As Double
        Dim nodeName As String
        Dim groupNode As XmlNode
        Dim infoNode As XmlNode
        Dim typeNode As XmlNode
        Dim protocolNode As XmlNode
        Dim eventNode As XmlNode
        Dim valueNode As XmlNode

        result = False
        xmlDoc = New XmlDocument
        ' Markers are replaced before loading, and this replaced text, not the caller's original,
        ' is what the readers receive later.
        xmlText = NfceUtilities.ReplaceMarkers(xmlText)

        ' A response that is not well-formed XML fails at once, with the parser's message as
        ' errorMessage.
        Try
            xmlDoc.LoadXml(xmlText)
        Catch eLoad As Exception
            errorMessage = eLoad.Message
            xmlDoc = Nothing
            _rootNode = Nothing
            result = False
            Return result
        End Try

        statusMessage = String.Empty
        denied = False
        cancelled = False
        ' First pass: find the element in the response whose status decides whether the document
        ' is denied.
        _rootNode = NfceUtilities.SelectDescendantNode(xmlDoc.DocumentElement, StringResources.GetCachedString(1276383932), String.Empty, False, False)
        If (_rootNode IsNot Nothing) Then
            For Each child In _rootNode.ChildNodes
                ' Child names are trimmed and lower-cased before they are compared with the
                ' resource strings.
                nodeName = LCase(Trim(child.Name))
                Select Case nodeName
                    Case StringResources.GetCachedString(1276390641)
                        ' A missing node anywhere along this path ends the scan and leaves denied
                        ' False.
                        child = NfceUtilities.SelectDescendantNode(child, StringResources.GetCachedString(1276390595), String.Empty, False, False)
                        If (child Is Nothing) Then
                            Exit For
                        End If
                        statusNode = NfceUtilities.SelectDescendantNode(child, StringResources.GetCachedString(1276390605), String.Empty, False, False)
                        If (statusNode Is Nothing) Then
                            Exit For
                        End If
                        ' Only codes 301, 302 or 110 count as a denial; any other code ends the
                        ' scan without flagging.
                        statusCode = NORRARA.Numeros.Val(statusNode.InnerText)

                        If (statusCode <> 301) AndAlso (statusCode <> 302) AndAlso (statusCode <> 110) Then
                            Exit For
                        End If
                        ' denied is set before the message node is looked up, so a denial with no
                        ' message text still flags the document.
                        denied = True
                        statusNode = NfceUtilities.SelectDescendantNode(child, StringResources.GetCachedString(1276390617), String.Empty, False, False)
                        If (statusNode Is Nothing) Then
                            Exit For
                        End If
                        statusMessage = Trim(statusNode.InnerText)
                        Exit For
                End Select
            Next
        End If

        ' The response node is dropped so the protocol pass starts without a leftover root.
        _rootNode = Nothing

        ' A denial takes priority: in that case the protocol XML is never loaded or inspected.
        If (denied) Then
            document.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Denied
        Else
            protocolDoc = Nothing
            ' The protocol XML is optional. Blank text, or text that fails to load, skips every
            ' cancellation check without raising an error.
            If (Trim(protocolXml) <> String.Empty) Then
                protocolDoc = New XmlDocument
                Try
                    protocolDoc.Load(New IO.MemoryStream(ConverteStringParaBytes(protocolXml, Nothing, Nothing)))
                Catch eLoad As Exception
                    protocolDoc = Nothing
                End Try
            End If

            If (protocolDoc IsNot Nothing) Then

                ' Second pass: three protocol layouts are tried in turn, each only when the one
                ' before left _rootNode as Nothing.
                _rootNode = NfceUtilities.SelectDescendantNode(protocolDoc.DocumentElement, StringResources.GetCachedString(1276383886), String.Empty, False, False)
                If (_rootNode IsNot Nothing) Then
                    For Each child In _rootNode.ChildNodes
                        nodeName = LCase(Trim(child.Name))
                        Select Case nodeName
                            ' An event whose type, passed through Val and back to text, equals the
                            ' resource string marks cancellation. Continue For skips non-matching
                            ' events and keeps scanning the remaining children.
                            Case StringResources.GetCachedString(1276383620)
                                groupNode = NfceUtilities.SelectDescendantNode(child, StringResources.GetCachedString(1276383636), String.Empty, False, False)
                                infoNode = NfceUtilities.SelectDescendantNode(groupNode, StringResources.GetCachedString(1276383725), String.Empty, False, False)
                                If (infoNode Is Nothing) Then
                                    Continue For
                                End If
                                typeNode = NfceUtilities.SelectDescendantNode(infoNode, StringResources.GetCachedString(1276383741), String.Empty, False, False)
                                If (typeNode Is Nothing) OrElse (CStr(NORRARA.Numeros.Val(typeNode.InnerText)) <> StringResources.GetCachedString(1276401101)) Then
                                    Continue For
                                End If
                                cancelled = True
                                statusMessage = LerTag(StringResources.GetCachedString(1276390164), infoNode.InnerXml, True, String.Empty, False)
                            ' A protocol status of exactly 101 marks cancellation. Every branch of
                            ' this case leaves the loop, so later children are not visited.
                            Case StringResources.GetCachedString(1276401138)
                                protocolNode = NfceUtilities.SelectDescendantNode(child, StringResources.GetCachedString(1276401118), String.Empty, False, False)
                                If (protocolNode Is Nothing) Then
                                    Exit For
                                End If
                                statusNode = NfceUtilities.SelectDescendantNode(protocolNode, StringResources.GetCachedString(1276390605), String.Empty, False, False)
                                If (statusNode Is Nothing) OrElse (NORRARA.Numeros.Val(statusNode.InnerText) <> 101) Then
                                    Exit For
                                End If
                                cancelled = True
                                ' A message already taken from an earlier event is kept rather
                                ' than replaced by the protocol's own text.
                                If (statusMessage <> String.Empty) Then
                                    Exit For
                                End If
                                statusNode = NfceUtilities.SelectDescendantNode(protocolNode, StringResources.GetCachedString(1276390617), String.Empty, False, False)
                                If (statusNode Is Nothing) Then
                                    Exit For
                                End If
                                statusMessage = Trim(statusNode.InnerText)
                                Exit For
                            ' This child kind marks cancellation as soon as its inner node exists,
                            ' even with no message. A later match of the same kind overwrites an
                            ' earlier message.
                            Case StringResources.GetCachedString(1276401091)
                                eventNode = NfceUtilities.SelectDescendantNode(child, StringResources.GetCachedString(1276401118), String.Empty, False, False)
                                If (eventNode IsNot Nothing) Then
                                    cancelled = True
                                    valueNode = NfceUtilities.SelectDescendantNode(eventNode, StringResources.GetCachedString(1276390164), String.Empty, False, False)
                                    If (valueNode IsNot Nothing) Then
                                        statusMessage = Trim(valueNode.InnerText)
                                    End If
                                End If
                        End Select
                    Next
                End If

                ' Fallback layout, used only when the first root element was not found. Matching
                ' follows the same type test as above.
                If (_rootNode Is Nothing) Then
                    _rootNode = NfceUtilities.SelectDescendantNode(protocolDoc.DocumentElement, StringResources.GetCachedString(1276383900), String.Empty, False, False)
                    If (_rootNode IsNot Nothing) Then
                        For Each child In _rootNode.ChildNodes
                            nodeName = LCase(Trim(child.Name))
                            If (nodeName = StringResources.GetCachedString(1276383636)) Then
                                groupNode = NfceUtilities.SelectDescendantNode(child, StringResources.GetCachedString(1276383636), String.Empty, False, False)
                                infoNode = NfceUtilities.SelectDescendantNode(groupNode, StringResources.GetCachedString(1276383725), String.Empty, False, False)
                                If (infoNode IsNot Nothing) Then
                                    typeNode = NfceUtilities.SelectDescendantNode(infoNode, StringResources.GetCachedString(1276383741), String.Empty, False, False)
                                    If (typeNode IsNot Nothing) AndAlso (CStr(NORRARA.Numeros.Val(typeNode.InnerText)) = StringResources.GetCachedString(1276401101)) Then
                                        cancelled = True
                                        statusMessage = LerTag(StringResources.GetCachedString(1276390164), infoNode.InnerXml, True, String.Empty, False)
                                    End If
                                End If
                            End If
                        Next

                        ' Without a cancellation the node is cleared, so the last layout below
                        ' still gets its turn.
                        If (Not cancelled) Then _rootNode = Nothing
                    End If
                End If

                ' Last layout: a status value that converts to exactly 100 is enough to flag
                ' cancellation.
                If (_rootNode Is Nothing) Then
                    _rootNode = NfceUtilities.SelectDescendantNode(protocolDoc.DocumentElement, StringResources.GetCachedString(1276383797), String.Empty, False, False)
                    If (_rootNode IsNot Nothing) Then
                        If CInt(NORRARA.Numeros.Val(LCase(Trim(LerTag(StringResources.GetCachedString(1276391314), _rootNode.InnerXml, True, String.Empty, False))))) = 100 Then
                            cancelled = True
                        End If
                    End If
                End If
                ' Cleared again so the classification below starts from the response document
                ' alone.
                _rootNode = Nothing

                ' The flag is only raised here, never reset, so a flag already on the document
                ' stays when nothing is found.
                If (cancelled) Then
                    document.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Cancelled
                End If

                protocolDoc = Nothing
            End If
        End If

        If (denied) Then
            statusMessage = String.Empty
        End If

        ' Classification: if the main element exists, the response goes straight to ReadInvoice
        ' with that element as its root. Otherwise it is tested against three groups of markers in
        ' order.
        _rootNode = NfceUtilities.SelectDescendantNode(xmlDoc.DocumentElement, StringResources.GetCachedString(1276383932), String.Empty, False, False)
        If (_rootNode Is Nothing) Then
            ' The groups are tested only when this further marker is absent; when it is present,
            ' the document element becomes the root and ReadInvoice is used.
            If (NfceUtilities.SelectNodeFromDocument(xmlDoc, StringResources.GetCachedString(1276989813), String.Empty, False, False) Is Nothing) Then

                ' First group: any of three markers makes this a record of kind Other, read by
                ' FillRecord. The first of two preferred nodes becomes the root, or the document
                ' element when only the third marker is present.
                If (NfceUtilities.SelectNodeFromDocument(xmlDoc, StringResources.GetCachedString(1276383954), String.Empty, False, False) IsNot Nothing) OrElse (NfceUtilities.SelectNodeFromDocument(xmlDoc, StringResources.GetCachedString(1276383936), String.Empty, False, False) IsNot Nothing) OrElse (NfceUtilities.SelectNodeFromDocument(xmlDoc, StringResources.GetCachedString(1276383964), String.Empty, False, False) IsNot Nothing) Then
                    document.Header.Kind = OutputKind.Other
                    _rootNode = NfceUtilities.SelectDescendantNode(xmlDoc.DocumentElement, StringResources.GetCachedString(1276383936), String.Empty, False, False)
                    If (_rootNode Is Nothing) Then _rootNode = NfceUtilities.SelectDescendantNode(xmlDoc.DocumentElement, StringResources.GetCachedString(1276383954), String.Empty, False, False)

                    ' Neither preferred node was found as a descendant, so without the third
                    ' marker nothing is readable and a resource message is returned.
                    If (_rootNode Is Nothing) Then
                        If (NfceUtilities.SelectNodeFromDocument(xmlDoc, StringResources.GetCachedString(1276383964), String.Empty, False, False) Is Nothing) Then
                            errorMessage = StringResources.GetCachedString(1276400936)
                            xmlDoc = Nothing
                            _rootNode = Nothing
                            result = False
                            Return result
                        End If
                        _rootNode = xmlDoc.DocumentElement
                    End If

                    ' FillRecord's result is returned unchanged; ReadInvoice is not reached on
                    ' this route.
                    result = FillRecord(xmlText, document, errorMessage)
                    xmlDoc = Nothing
                    _rootNode = Nothing
                    Return result
                End If

                ' Second group: any of five markers makes this an Event, read by FillInvoice
                ' together with the protocol XML. The preferred root is a descendant searched with
                ' searchAll set; if none is found, the document element is used, provided one of
                ' the other markers exists.
                If (NfceUtilities.SelectNodeFromDocument(xmlDoc, StringResources.GetCachedString(1276383866), String.Empty, False, False) IsNot Nothing) OrElse (NfceUtilities.SelectNodeFromDocument(xmlDoc, StringResources.GetCachedString(1277135313), String.Empty, True, False) IsNot Nothing) OrElse (NfceUtilities.SelectDescendantNode(xmlDoc.DocumentElement, StringResources.GetCachedString(1276390987), String.Empty, False, False) IsNot Nothing) OrElse (NfceUtilities.SelectNodeFromDocument(xmlDoc, StringResources.GetCachedString(1276383758), String.Empty, False, False) IsNot Nothing) OrElse (NfceUtilities.SelectNodeFromDocument(xmlDoc, StringResources.GetCachedString(1276383846), String.Empty, False, False) IsNot Nothing) Then
                    document.Header.Kind = OutputKind.Event
                    _rootNode = NfceUtilities.SelectDescendantNode(xmlDoc.DocumentElement, StringResources.GetCachedString(1276390987), String.Empty, True, False)
                    If (_rootNode Is Nothing) Then
                        If (NfceUtilities.SelectNodeFromDocument(xmlDoc, StringResources.GetCachedString(1277135313), String.Empty, True, False) Is Nothing) Then
                            If (NfceUtilities.SelectNodeFromDocument(xmlDoc, StringResources.GetCachedString(1276383758), String.Empty, False, False) Is Nothing) AndAlso (NfceUtilities.SelectNodeFromDocument(xmlDoc, StringResources.GetCachedString(1276383846), String.Empty, False, False) Is Nothing) Then
                                ' No marker that allows the document element as root was found, so
                                ' the event is rejected with a resource message.
                                errorMessage = StringResources.GetCachedString(1276400926)
                                xmlDoc = Nothing
                                _rootNode = Nothing
                                result = False
                                Return result
                            End If
                            _rootNode = xmlDoc.DocumentElement
                        Else
                            _rootNode = xmlDoc.DocumentElement
                        End If
                    End If

                    result = FillInvoice(xmlText, document, errorMessage, protocolXml)
                    xmlDoc = Nothing
                    _rootNode = Nothing
                    Return result
                End If

                ' Third group: either marker types the response as Other and puts a resource
                ' message in errorMessage. Only when acceptEvents is True does it continue to
                ' ReadInvoice, with errorMessage already set.
                If (NfceUtilities.SelectNodeFromDocument(xmlDoc, StringResources.GetCachedString(1276383900), String.Empty, False, False) IsNot Nothing) OrElse (NfceUtilities.SelectNodeFromDocument(xmlDoc, StringResources.GetCachedString(1276383984), String.Empty, False, False) IsNot Nothing) Then
                    errorMessage = StringResources.GetCachedString(1276400973)
                    document.Header.Kind = OutputKind.Other
                    If (Not acceptEvents) Then
                        xmlDoc = Nothing
                        _rootNode = Nothing
                        result = False
                        Return result
                    End If
                Else
                    ' The document is not recognised, so the message is returned in errorMessage.
                    errorMessage = StringResources.GetCachedString(1276400269)
                    xmlDoc = Nothing
                    _rootNode = Nothing
                    result = False
                    Return result
                End If
            End If

            ' Both routes that fall through the classification read from the whole document
            ' element.
            _rootNode = xmlDoc.DocumentElement
        End If

        ' Kind is set to Invoice on every route that reaches this line, including the acceptEvents
        ' route, replacing the Other set above.
        document.Header.Kind = OutputKind.Invoice
        result = ReadInvoice(xmlText, document, errorMessage, acceptEvents, protocolXml, extraData)
        ' Cleared after reading so FindNode and HasCurrentNode see no node from this response once
        ' the call ends.
        xmlDoc = Nothing
        _rootNode = Nothing
        Return result

    End Function
End Class
