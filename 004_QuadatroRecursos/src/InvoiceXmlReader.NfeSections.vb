' Reads sections of the XML document held in _rootNode into arrays of FiscalTextWriter structures:
' installments, payments, identification values, referenced documents and events. Each array
' parser first walks aCaminho from _rootNode, one descendant lookup per step, and returns Nothing
' as soon as a step is missing. It then scans only the direct children of the node it reached,
' matching their names after trimming and lowercasing. Accepted children are appended one at a
' time, and ByRef counts report how many were filled. Two methods also read a separate fields
' node, whose children are selected by name and by the value of one attribute.
Imports System.Xml

Partial Public NotInheritable Class InvoiceXmlReader

#Region " *** Dados de Resposta *** "
    '
    Private Function ParseInstallments(ByRef aCaminho() As String, ByRef nQtd As Integer, ByVal dDataRef As DateTime, ByRef oCampos As XmlNode, ByRef nValor As Double) As FiscalTextWriter.Installment()
        ' Only children that carry a non-blank number become entries, so the result is Nothing
        ' both for a missing path and for a node with no accepted children. nPrincipal stays -1,
        ' meaning no primary entry, unless the fields node supplies an index.
        Dim nCont As Integer
        Dim _Filho As XmlNode, _Campo As XmlNode
        Dim _Res() As FiscalTextWriter.Installment = Nothing
        Dim _Xml As XmlNode
        Dim I1 As Integer
        Dim nPrincipal As Integer = -1
        ' Reset first so every early return leaves the caller with a count of zero.
        nQtd = 0
        _Xml = _rootNode
        Dim _Item As XmlNode
        Dim sTag As String
        '
        For I1 = 0 To UBound(aCaminho)
            ' Each step searches below the node found by the previous step, so the order of
            ' aCaminho matters. An empty array skips the loop and leaves the search at the root.
            _Xml = NfceUtilities.SelectDescendantNode(_Xml, aCaminho(I1), String.Empty, False, False)
            If _Xml Is Nothing Then
                Return Nothing
            End If
        Next
        '
        If _Xml.ChildNodes Is Nothing Then
            Return Nothing
        End If
        '
        If oCampos IsNot Nothing Then
            For Each _Campo In oCampos.ChildNodes
                ' Only field elements that have the keying attribute are examined. The attribute's
                ' value decides whether the text sets the primary index or nValor.
                If _Campo.Name = StringResources.GetCachedString(1276403647) AndAlso _Campo.Attributes.GetNamedItem(StringResources.GetCachedString(1276403593)) IsNot Nothing Then
                    If _Campo.Attributes.GetNamedItem(StringResources.GetCachedString(1276403593)).InnerText = StringResources.GetCachedString(1276403610) Then
                        If _Campo.ChildNodes.Count > 0 AndAlso _Campo.ChildNodes(0) IsNot Nothing Then
                            ' A later matching field overwrites an earlier one. The index counts
                            ' accepted installments, not all children: with nPrincipal = 1, the
                            ' second installment that has a number is marked primary.
                            nPrincipal = CInt(NORRARA.Numeros.Val(_Campo.ChildNodes(0).InnerText))
                        End If
                    ElseIf _Campo.Attributes.GetNamedItem(StringResources.GetCachedString(1276403593)).InnerText = StringResources.GetCachedString(1276403688) AndAlso _Campo.ChildNodes.Count > 0 AndAlso _Campo.ChildNodes(0) IsNot Nothing Then
                        ' nValor is assigned only when this field exists, so otherwise the
                        ' caller's value is left unchanged.
                        nValor = NORRARA.Numeros.ValEx(_Campo.ChildNodes(0).InnerText, Nothing)
                    End If
                End If
            Next
        End If
        ' oCampos is ByRef, so this clears the caller's variable too; callers cannot reuse the
        ' node after the call.
        oCampos = Nothing
        _Campo = Nothing
        nCont = 0
        sTag = StringResources.GetCachedString(1276403711)
        '
        For Each _Item In _Xml.ChildNodes
            ' The child name is lowercased before the comparison, so a match is possible only if
            ' sTag itself is lowercase.
            If LCase(Trim(_Item.Name)) = sTag Then
                _Filho = NfceUtilities.SelectDescendantNode(_Item, StringResources.GetCachedString(1276403653), String.Empty, False, False)
                ' Children with a missing or blank number are skipped and do not consume an index,
                ' which keeps nCont aligned with nPrincipal.
                If _Filho IsNot Nothing AndAlso Trim(_Filho.InnerText) <> String.Empty Then
                    ' Grows the array by one slot and keeps the entries already filled.
                    ReDim Preserve _Res(nCont)
                    _Res(nCont).Number = Trim(_Filho.InnerText)
                    _Filho = Nothing
                    _Filho = NfceUtilities.SelectDescendantNode(_Item, StringResources.GetCachedString(1276403664), String.Empty, False, False)
                    If _Filho IsNot Nothing Then
                        ' Without this element DueDate keeps the DateTime default value.
                        _Res(nCont).DueDate = NfceUtilities.ParseFlexibleDate(Trim(_Filho.InnerText))
                        _Filho = Nothing
                    End If
                    _Res(nCont).IsPaid = False
                    _Res(nCont).IsPrimary = False
                    ' The primary test is checked first, so a primary installment is never flagged
                    ' as paid even when its due date matches. IsPaid requires exact DateTime
                    ' equality with dDataRef, so any time-of-day difference prevents it.
                    If nCont = nPrincipal Then
                        _Res(nCont).IsPrimary = True
                    ElseIf _Res(nCont).DueDate = dDataRef Then
                        _Res(nCont).IsPaid = True
                    End If
                    _Filho = NfceUtilities.SelectDescendantNode(_Item, StringResources.GetCachedString(1276403676), String.Empty, False, False)
                    If _Filho IsNot Nothing Then
                        ' Amount stays zero when the element is absent.
                        _Res(nCont).Amount = NORRARA.Numeros.ValEx(Trim(_Filho.InnerText), Nothing)
                        _Filho = Nothing
                    End If
                    nCont = nCont + 1
                End If
            End If
        Next
        ' nQtd equals the array length whenever entries exist, and is zero when _Res is Nothing.
        nQtd = nCont
        Return _Res
    End Function
    '
    Private Function ParsePayments(ByRef aCaminho() As String, ByRef nQtd As Integer) As FiscalTextWriter.PaymentEntry()
        ' Unlike ParseInstallments, the result starts as a zero-length array. A reached node with
        ' no qualifying children therefore returns an empty array, not Nothing, with nQtd = 0.
        Dim _Filho As XmlNode
        Dim nCont As Integer
        Dim _Res() As FiscalTextWriter.PaymentEntry = New FiscalTextWriter.PaymentEntry(-1) {}
        Dim _Xml As XmlNode = _rootNode
        Dim I1 As Integer
        Dim sTag As String
        '
        For I1 = 0 To UBound(aCaminho)
            _Xml = NfceUtilities.SelectDescendantNode(_Xml, aCaminho(I1), String.Empty, False, False)
            If _Xml Is Nothing Then
                Return Nothing
            End If
        Next
        '
        If _Xml.ChildNodes Is Nothing Then
            Return Nothing
        End If
        '
        sTag = StringResources.GetCachedString(1276403499)
        nCont = 0
        For Each _Item As XmlNode In _Xml.ChildNodes
            ' Same lowercase name match as the installments; children without a non-blank method
            ' element are skipped.
            If LCase(Trim(_Item.Name)) = sTag Then
                _Filho = NfceUtilities.SelectDescendantNode(_Item, StringResources.GetCachedString(1276403508), String.Empty, False, False)
                If _Filho IsNot Nothing AndAlso Trim(_Filho.InnerText) <> String.Empty Then
                    ReDim Preserve _Res(nCont)
                    ' The numeric text is cast straight to the enum. A number with no named
                    ' PaymentMethod member is still stored as that number.
                    _Res(nCont).Method = CType(CInt(NORRARA.Numeros.Val(_Filho.InnerText)), FiscalTextWriter.PaymentMethod)
                    _Filho = Nothing
                    _Filho = NfceUtilities.SelectDescendantNode(_Item, StringResources.GetCachedString(1276403459), String.Empty, False, False)
                    If _Filho IsNot Nothing Then
                        ' Amount stays zero when its element is missing.
                        _Res(nCont).Amount = NORRARA.Numeros.ValEx(_Filho.InnerText, Nothing)
                        _Filho = Nothing
                    End If
                    nCont = nCont + 1
                End If
            End If
        Next
        nQtd = nCont
        Return _Res
    End Function
    '
    Private Sub ParseIdentification(ByRef oXmlNo As XmlNode, ByRef nNumero As Integer, ByRef sCampo1 As String, ByRef sCampo2 As String, ByRef sCampo3 As String)
        ' Each matching field fills one of four ByRef outputs, chosen by its attribute value. An
        ' output whose field is absent keeps whatever the caller passed in, and a repeated field
        ' overwrites the earlier value.
        Dim _Campo As XmlNode
        '
        If oXmlNo IsNot Nothing Then
            For Each _Campo In oXmlNo.ChildNodes
                If _Campo.Name = StringResources.GetCachedString(1276403647) AndAlso _Campo.Attributes.GetNamedItem(StringResources.GetCachedString(1276403593)) IsNot Nothing Then
                    Select Case _Campo.Attributes.GetNamedItem(StringResources.GetCachedString(1276403593)).InnerText
                        Case StringResources.GetCachedString(1276403470)
                            If _Campo.ChildNodes.Count > 0 AndAlso _Campo.ChildNodes(0) IsNot Nothing Then
                                nNumero = CInt(NORRARA.Numeros.Val(_Campo.ChildNodes(0).InnerText))
                            End If
                        Case StringResources.GetCachedString(1276403487)
                            If _Campo.ChildNodes.Count > 0 AndAlso _Campo.ChildNodes(0) IsNot Nothing Then
                                sCampo1 = Trim(_Campo.ChildNodes(0).InnerText)
                            End If
                        Case StringResources.GetCachedString(1276403567)
                            If _Campo.ChildNodes.Count > 0 AndAlso _Campo.ChildNodes(0) IsNot Nothing Then
                                sCampo2 = Trim(_Campo.ChildNodes(0).InnerText)
                            End If
                        Case StringResources.GetCachedString(1276403523)
                            If _Campo.ChildNodes.Count > 0 AndAlso _Campo.ChildNodes(0) IsNot Nothing Then
                                sCampo3 = Trim(_Campo.ChildNodes(0).InnerText)
                            End If
                    End Select
                End If
            Next
        End If
        ' oXmlNo is ByRef, so the caller's node reference is cleared after parsing.
        oXmlNo = Nothing
        _Campo = Nothing
    End Sub
    '
    Private Function ParseReferences(ByRef aCaminho() As String) As FiscalTextWriter.Product()
        ' Returns Nothing only for a missing path. Otherwise it returns an array, possibly empty,
        ' that grows by one entry per recognised child; children with other names are ignored.
        Dim _Res() As FiscalTextWriter.Product = Nothing
        Dim _Item As XmlNode
        Dim sNome As String
        Dim _Xml As XmlNode = _rootNode
        Dim I1 As Integer
        '
        For I1 = 0 To UBound(aCaminho)
            _Xml = NfceUtilities.SelectDescendantNode(_Xml, aCaminho(I1), String.Empty, False, False)
            If _Xml Is Nothing Then
                Return Nothing
            End If
        Next
        '
        If _Xml.ChildNodes Is Nothing Then
            Return Nothing
        End If
        '
        _Res = New FiscalTextWriter.Product(-1) {}
        For Each _Item In _Xml.ChildNodes
            sNome = LCase(Trim(_Item.Name))
            Select Case sNome
                Case StringResources.GetCachedString(1276403542)
                    ' The element filled below is the last one after Grow, found through UBound.
                    FiscalTextWriter.Product.Grow(_Res)
                    With _Res(UBound(_Res))
                        .Code = Trim(_Item.InnerText)
                        ' For this kind, and for TipoCTe below, the code is the trimmed text of
                        ' the whole child.
                        .Kind = FiscalTextWriter.DocumentType.TipoNFe
                    End With
                Case StringResources.GetCachedString(1276402851)
                    FiscalTextWriter.Product.Grow(_Res)
                    With _Res(UBound(_Res))
                        .Code = String.Empty
                        .Kind = FiscalTextWriter.DocumentType.TipoNF
                        ' For these kinds Code is left empty, and unit, quantity and description
                        ' are read as tags out of the child's inner XML.
                        .Unit = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276981206), _Item.InnerXml, True, String.Empty, False)
                        .Quantity = CInt(NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276386276), _Item.InnerXml, True, String.Empty, False)))
                        .Description = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276400325), _Item.InnerXml, True, String.Empty, False)
                    End With
                Case StringResources.GetCachedString(1276402863)
                    FiscalTextWriter.Product.Grow(_Res)
                    With _Res(UBound(_Res))
                        .Code = String.Empty
                        .Kind = FiscalTextWriter.DocumentType.TipoNFP
                        .Unit = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276981206), _Item.InnerXml, True, String.Empty, False)
                        .Quantity = CInt(NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276386276), _Item.InnerXml, True, String.Empty, False)))
                        .Description = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276400325), _Item.InnerXml, True, String.Empty, False)
                    End With
                ' This case also yields TipoNFP, but it reads the quantity from a different tag
                ' and sets no description.
                Case StringResources.GetCachedString(1276402872)
                    FiscalTextWriter.Product.Grow(_Res)
                    With _Res(UBound(_Res))
                        .Code = String.Empty
                        .Kind = FiscalTextWriter.DocumentType.TipoNFP
                        .Unit = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276981206), _Item.InnerXml, True, String.Empty, False)
                        .Quantity = CInt(NORRARA.Numeros.Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276402838), _Item.InnerXml, True, String.Empty, False)))
                    End With
                Case StringResources.GetCachedString(1276402821)
                    FiscalTextWriter.Product.Grow(_Res)
                    With _Res(UBound(_Res))
                        .Code = Trim(_Item.InnerText)
                        .Kind = FiscalTextWriter.DocumentType.TipoCTe
                    End With
            End Select
        Next
        Return _Res
    End Function
    '
    Private Function ParseEvents(ByRef aCaminho() As String) As FiscalTextWriter.EventRecord()
        ' An event child is accepted only if its name matches and its inner XML contains a marker
        ' string. InStr uses binary comparison here, so the marker match is case-sensitive. The
        ' result is Nothing for a missing path or when no child qualifies.
        Dim sValor As String
        Dim _Res() As FiscalTextWriter.EventRecord = Nothing
        Dim nCont As Integer
        Dim _Xml As XmlNode = _rootNode
        Dim I1 As Integer
        Dim aPartes() As String
        Dim _Info As XmlNode, _Item As XmlNode
        Dim sTag As String
        '
        For I1 = 0 To UBound(aCaminho)
            _Xml = NfceUtilities.SelectDescendantNode(_Xml, aCaminho(I1), String.Empty, False, False)
            If _Xml Is Nothing Then
                Return Nothing
            End If
        Next
        '
        If _Xml.ChildNodes Is Nothing Then
            Return Nothing
        End If
        '
        nCont = 0
        sTag = StringResources.GetCachedString(1276383900)
        For Each _Item In _Xml.ChildNodes
            If LCase(Trim(_Item.Name)) = LCase(Trim(sTag)) AndAlso InStr(1, _Item.InnerXml, StringResources.GetCachedString(1276402845)) > 0 Then
                ' The entry is added before its sub-node is looked up. When the info node is
                ' missing, the entry stays in the array with default fields.
                ReDim Preserve _Res(nCont)
                _Info = NfceUtilities.SelectDescendantNode(_Item, StringResources.GetCachedString(1276383636), String.Empty, False, False)
                If _Info IsNot Nothing Then
                    sValor = NfceUtilities.GetNodeTextByPath(_Info, StringResources.GetCachedString(1276402883), {StringResources.GetCachedString(1276383725)})
                    aPartes = Split(sValor, StringResources.GetCachedString(1276871444), -1, CompareMethod.Text)
                    ' Forces the split result to two elements. If the text has no separator, the
                    ' whole value stays in aPartes(0), aPartes(1) is Nothing, and Hora becomes an
                    ' empty string. CDate throws when the first part is not a valid date.
                    ReDim Preserve aPartes(1)
                    _Res(nCont).Data = CDate(aPartes(0))
                    ' Keeps at most the first eight characters of the time part.
                    _Res(nCont).Hora = Left(Trim(aPartes(1)), 8)
                    sValor = NfceUtilities.GetNodeTextByPath(_Info, StringResources.GetCachedString(1276402898), {StringResources.GetCachedString(1276383725)})
                    ' CByte throws for values outside 0 to 255.
                    _Res(nCont).Sequencial = CByte(NORRARA.Numeros.Val(sValor))
                    sValor = NfceUtilities.GetNodeTextByPath(_Info, StringResources.GetCachedString(1276402723), {StringResources.GetCachedString(1276383725), StringResources.GetCachedString(1276390240)})
                    _Res(nCont).Correcao = sValor
                    sValor = NfceUtilities.GetNodeTextByPath(_Info, StringResources.GetCachedString(1276402739), {StringResources.GetCachedString(1276383725), StringResources.GetCachedString(1276390240)})
                    _Res(nCont).DescricaoEvento = sValor
                End If
                _Info = NfceUtilities.SelectDescendantNode(_Item, StringResources.GetCachedString(1276402688), String.Empty, False, False)
                If _Info IsNot Nothing Then
                    sValor = NfceUtilities.GetNodeTextByPath(_Info, StringResources.GetCachedString(1276400595), {StringResources.GetCachedString(1276383725)})
                    ' The protocol goes through a numeric conversion before CStr, so leading zeros
                    ' in the text are not kept.
                    _Res(nCont).Protocolo = CStr(NORRARA.Numeros.Val(sValor))
                End If
                nCont = nCont + 1
            End If
        Next
        ' No count is returned; callers must use the array bounds and check for Nothing.
        Return _Res
    End Function
    '
#End Region
End Class
