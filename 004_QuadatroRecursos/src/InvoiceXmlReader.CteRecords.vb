' Finds one XML node by following a chain of tag names down from the root, then turns its
' recognised child elements into FiscalTextWriter.ReferenceDocument records. Children named item,
' nota_fiscal or cupom_fiscal are each mapped to a record, and any other child is skipped. One
' access key is read from the root before the loop and stamped on every record. Each record is
' normalised before it is added, and the result is returned as an array in document order.
Imports System.Xml

Partial Public NotInheritable Class InvoiceXmlReader

    ''' <summary>
    ''' Each nodePath entry is searched from the node found by the previous step. An empty path
    ''' leaves the search at _rootNode.
    ''' </summary>
    Private Function ReadRecords(ByVal nodePath() As String) As FiscalTextWriter.ReferenceDocument()
        Dim node As XmlNode, child As XmlNode, item As FiscalTextWriter.ReferenceDocument, documents As List(Of FiscalTextWriter.ReferenceDocument), index As Integer, reference As FiscalTextWriter.ReferenceDocument, kind As FiscalTextWriter.DocumentType
        Dim model As Integer, accessKey As String, barcode As BoletoBarcode, walletCode As String, sequence As Integer
        Dim tagName As String, couponNumber As String

        node = _rootNode
        For index = 0 To UBound(nodePath)
            node = NfceUtilities.SelectDescendantNode(node, nodePath(index), String.Empty, False, False)
            ' If any step of the path is missing, the method returns an empty array rather than
            ' Nothing, so callers can still loop over the result.
            If node Is Nothing Then Return {}
        Next
        If node.ChildNodes Is Nothing Then Return {}
        ' The key is taken from NOTA_FISCAL under I/NFR/NFRC. If that is empty, the same path
        ' under cupom_fiscal is tried instead.
        accessKey = NfceUtilities.GetNodeTextByPath(_rootNode, "NOTA_FISCAL", {"I", "NFR", "NFRC"})
        If accessKey.Length = 0 Then
            accessKey = NfceUtilities.GetNodeTextByPath(_rootNode, "cupom_fiscal", {"I", "NFR", "NFRC"})
        End If

        documents = New List(Of FiscalTextWriter.ReferenceDocument)

        For Each child In node.ChildNodes
            ' The name is trimmed and lowercased, so "Item" and " ITEM " both match the "item"
            ' case.
            tagName = LCase(Trim(child.Name))
            Select Case tagName
                Case "item"
                    item = New FiscalTextWriter.ReferenceDocument
                    item.State = CStr(NORRARA.Numeros.Val(NORRARA.XHtml.LerTagXml("ID_MODELO_NOTA_FISCAL", child, False, False)))
                    ' State holds the model number as text, and a value of 4 selects TipoECF. For
                    ' example, "04" gives Val 4, which is stored as "4" and produces TipoECF. Any
                    ' other value gives TipoNF.
                    item.Kind = If(NORRARA.Numeros.Val(item.State) = 4, FiscalTextWriter.DocumentType.TipoECF, FiscalTextWriter.DocumentType.TipoNF)
                    item.Protocol = UCase(Trim(NORRARA.XHtml.LerTagXml("COD_PRODUTO", child, False, False)))
                    ' The digits from So_Numeros are parsed by Val and then truncated to an
                    ' Integer by CInt.
                    item.Sequence = CInt(NORRARA.Numeros.Val(NORRARA.Formatacao.So_Numeros(NORRARA.XHtml.LerTagXml("NUMERO_DOCUMENTO", child, False, False), False)))
                    item.IssueDate = NfceUtilities.ParseFlexibleDate(NORRARA.XHtml.LerTagXml("SERIE_DOCUMENTO", child, False, False))
                    item.Gross = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTagXml("QTD_ITEM_NOTA", child, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
                    item.Discount = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTagXml("VALOR_TOTAL_ITEM", child, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
                    item.IcmsValue = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTagXml("VALOR_UNITARIO_ITEM", child, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
                    item.IpiValue = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTagXml("VALOR_DESCONTO_ITEM", child, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
                    item.PisValue = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTagXml("VALOR_ACRESCIMO_ITEM", child, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
                    item.CFOP = NORRARA.Formatacao.So_Numeros(NORRARA.XHtml.LerTagXml("CODIGO_CFOP", child, False, False), False)
                    item.Total = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTagXml("VALOR_ENCARGO_ITEM", child, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
                    item.AccessKey = accessKey
                    ' Normalize(True) runs before the record is added, so the list only ever holds
                    ' normalised entries.
                    item.Normalize(True)
                    documents.Add(item)

                Case "nota_fiscal"
                    model = CInt(NORRARA.Numeros.Val(NORRARA.XHtml.LerTagXml("ID_MODELO", child, False, False)))
                    kind = FiscalTextWriter.DocumentType.TipoNF
                    ' Model 59 becomes TipoECF and 65 becomes TipoNFe. Every other value,
                    ' including 0 and 10, keeps the TipoNF default set above.
                    Select Case model
                        Case 59 : kind = FiscalTextWriter.DocumentType.TipoECF
                        Case 65 : kind = FiscalTextWriter.DocumentType.TipoNFe
                        Case 0, 10
                    End Select

                    reference = New FiscalTextWriter.ReferenceDocument
                    reference.State = CStr(model)
                    reference.Kind = kind
                    ' CHAVE_ACESSO is read only when the model was 65 (TipoNFe). For all other
                    ' models, Model is left empty.
                    reference.Model = If(kind = FiscalTextWriter.DocumentType.TipoNFe, Trim(NORRARA.XHtml.LerTagXml("CHAVE_ACESSO", child, False, False)), String.Empty)

                    reference.Sequence = CInt(NORRARA.Numeros.Val(NORRARA.Formatacao.So_Numeros(NORRARA.XHtml.LerTagXml("NUMERO_DOCUMENTO", child, False, False), False)))
                    reference.IssueDate = NfceUtilities.ParseFlexibleDate(NORRARA.XHtml.LerTagXml("SERIE_DOCUMENTO", child, False, False))
                    ' From this element, only the document total is stored as an amount, and it
                    ' goes into CofinsValue.
                    reference.CofinsValue = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTagXml("VALOR_TOTAL_DOCUMENTO", child, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
                    reference.AccessKey = accessKey
                    reference.Normalize(True)
                    documents.Add(reference)

                Case "cupom_fiscal"
                    couponNumber = Trim(NORRARA.XHtml.LerTagXml("Num_Cupom", child, False, False))

                    ' A new BoletoBarcode is created for each coupon, and both calls receive the
                    ' same trimmed coupon number. The raw number is stored in Model, while the two
                    ' derived values go into Protocol and Sequence.
                    barcode = New BoletoBarcode
                    walletCode = barcode.GetWalletCode(couponNumber)
                    sequence = barcode.ExtractAmount(couponNumber)

                    reference = New FiscalTextWriter.ReferenceDocument
                    reference.AccessKey = accessKey
                    reference.Model = couponNumber
                    reference.Protocol = walletCode
                    reference.Sequence = sequence
                    ' Coupon records are always given TipoNFe, whatever their content.
                    reference.Kind = FiscalTextWriter.DocumentType.TipoNFe
                    reference.Normalize(True)
                    documents.Add(reference)

            End Select
        Next
        ' The array follows the order of the child nodes.
        Return documents.ToArray
    End Function

End Class
