' Reads the referenced-documents group of an NF-e XML document held in the shared NodeXML field
' and turns each recognised child into an NFeReferCTe record. LeReferenciasCTe first walks a
' caller-supplied path down to the group, then reads a single document key from NodeXML, then maps
' each child by its element name into a record. Every record carries that key in Doc1 and has
' Limpar(True) applied before it is collected. NodeXML must already hold the loaded document when
' the function runs.
Namespace Quadatro.Recursos.Faturamento.NFE.Util
Partial Public NotInheritable Class CarregaXmlNFe


#Region "Leitura"

    ''' <summary>
    ''' Walks the path in e from NodeXML down to the referenced-documents group and returns one record
    ''' per recognised child. It returns an empty array, never Nothing, when the group is absent or
    ''' has no children.
    ''' </summary>
    Private Function LeReferenciasCTe(e() As String) As EstruturaNFe.NFeReferCTe()
        Dim RefCTE As EstruturaNFe.NFeReferCTe()
        Dim NodeReferencias As System.Xml.XmlNode = NodeXML
        Dim dep1 As String, TipoDoc As Integer, TipoRef As EstruturaNFe.NFeReferTipos
        Dim nDeps As New List(Of EstruturaNFe.NFeReferCTe)
        Dim ch As String, Serie As String, ii As Integer
        'Localizar nodes com o CTE's referenciados
        For ii = 0 To UBound(e)
            ' Each segment is searched under the node found by the previous one, so e must list
            ' the path in order from the root. An empty e leaves NodeXML itself as the group.
            NodeReferencias = FuncoesNFe.RetornaNodeXML(NodeReferencias, e(ii), String.Empty, False, False)
            If NodeReferencias Is Nothing Then
                RefCTE = New EstruturaNFe.NFeReferCTe(-1) {}
                Return RefCTE
            End If
        Next
        ' Second empty-array exit, taken before the document key is read, so no key lookup happens
        ' when there is nothing to map.
        If NodeReferencias.ChildNodes Is Nothing Then
            RefCTE = New EstruturaNFe.NFeReferCTe(-1) {}
            Return RefCTE
        End If
        'Ler grupos
        dep1 = FuncoesNFe.LeCampoXML_R(NodeXML, "infNFeSupl\formaAcompanhamento", {"nfeProc\protNFe\infProt\chNFe", "nfeProc\protNFe\chNFe", "NFe\infNFe@Id"})
        If dep1.Length = 0 Then
            dep1 = FuncoesNFe.LeCampoXML_R(NodeXML, "nfeProc\protNFe\chNFe", {"nfeProc\protNFe\infProt\chNFe", "nfeProc\protNFe\chNFe", "NFe\infNFe@Id"})
        End If
        For Each nodeDfs As System.Xml.XmlNode In NodeReferencias.ChildNodes
            ' Names are trimmed and lower-cased, so "NotaFiscal" and "notafiscal" both match.
            ' Children with any other name, including text or comment nodes, are skipped without
            ' adding a record.
            Select Case LCase(Trim(nodeDfs.Name))
                Case "cupom"
                    Dim dRefNF As New EstruturaNFe.NFeReferCTe
                    dRefNF.Modelo = NORRARA.Numeros.Val(NORRARA.XHtml.LerTagXml("ECF", nodeDfs))
                    ' Modelo already holds the numeric ECF value. A value of 4 gives TipoNFP, and
                    ' any other value, for example 2, gives TipoNF.
                    dRefNF.Tipo = If(NORRARA.Numeros.Val(dRefNF.Modelo) = 4, EstruturaNFe.NFeReferTipos.TipoNFP, EstruturaNFe.NFeReferTipos.TipoNF)
                    dRefNF.Serie = UCase(Trim(NORRARA.XHtml.LerTagXml("NumeroSerieFabrica", nodeDfs)))
                    dRefNF.Numero = NORRARA.Numeros.Val(NORRARA.Formatacao.So_Numeros(NORRARA.XHtml.LerTagXml("Numero", nodeDfs), False))
                    dRefNF.DataEmissao = FuncoesNFe.ProcessaDataXML(NORRARA.XHtml.LerTagXml("COO", nodeDfs))
                    dRefNF.ValorBaseICMS = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTagXml("BaseICMSNormal", nodeDfs), CType(0, NORRARA.Numeros.TiposNumerosValEx))
                    dRefNF.ValorICMS = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTagXml("ICMSNNormal", nodeDfs), CType(0, NORRARA.Numeros.TiposNumerosValEx))
                    dRefNF.ValorBaseICMS_ST = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTagXml("BaseICMSST", nodeDfs), CType(0, NORRARA.Numeros.TiposNumerosValEx))
                    dRefNF.ValorICMS_ST = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTagXml("ICMSNST", nodeDfs), CType(0, NORRARA.Numeros.TiposNumerosValEx))
                    dRefNF.ValorProdutos = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTagXml("VlprodutosServicos", nodeDfs), CType(0, NORRARA.Numeros.TiposNumerosValEx))
                    dRefNF.CFOP = NORRARA.Formatacao.So_Numeros(NORRARA.XHtml.LerTagXml("CFOP", nodeDfs), False)
                    dRefNF.Peso = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTagXml("PesoBrutoTotal", nodeDfs), CType(0, NORRARA.Numeros.TiposNumerosValEx))
                    dRefNF.Doc1 = dep1
                    ' Limpar(True) runs only after every field is set and before the record is
                    ' added. The other two branches keep the same order.
                    dRefNF.Limpar(True)
                    nDeps.Add(dRefNF)
                Case "notafiscal"
                    TipoDoc = NORRARA.Numeros.Val(NORRARA.XHtml.LerTagXml("Modelo", nodeDfs))
                    TipoRef = EstruturaNFe.NFeReferTipos.TipoNF
                    ' Model 59 maps to TipoECF and model 65 to TipoNFe. Any other value keeps the
                    ' TipoNF default set just above.
                    Select Case TipoDoc
                        Case 59
                            TipoRef = EstruturaNFe.NFeReferTipos.TipoECF
                        Case 65
                            TipoRef = EstruturaNFe.NFeReferTipos.TipoNFe
                    End Select
                    Dim dRefNFe As New EstruturaNFe.NFeReferCTe
                    dRefNFe.Modelo = TipoDoc
                    dRefNFe.Tipo = TipoRef
                    ' A key is stored only for TipoNFe, meaning model 65. Other models get an
                    ' empty Chave even when a Chave tag is present.
                    dRefNFe.Chave = If(TipoRef = EstruturaNFe.NFeReferTipos.TipoNFe, Trim(NORRARA.XHtml.LerTagXml("Chave", nodeDfs)), String.Empty)
                    dRefNFe.Numero = NORRARA.Numeros.Val(NORRARA.Formatacao.So_Numeros(NORRARA.XHtml.LerTagXml("Numero", nodeDfs), False))
                    dRefNFe.DataEmissao = FuncoesNFe.ProcessaDataXML(NORRARA.XHtml.LerTagXml("COO", nodeDfs))
                    dRefNFe.ValorNF = NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTagXml("ValorTotal", nodeDfs), CType(0, NORRARA.Numeros.TiposNumerosValEx))
                    dRefNFe.Doc1 = dep1
                    dRefNFe.Limpar(True)
                    nDeps.Add(dRefNFe)
                Case "chnfe"
                    ' Only the key is read from this node. Series and number are derived from it
                    ' by ChavesNFe, and Modelo is never set in this branch.
                    ch = Trim(NORRARA.XHtml.LerTagXml(NF_TAG_INFNOTA_PRINCIPAL, nodeDfs))
                    Dim chaveNFe As New ChavesNFe
                    Serie = chaveNFe.ExtrairSerieDaChaveNFe(ch)
                    Dim x As Integer = chaveNFe.ExtrairNumeroDaChaveNFe(ch)
                    Dim dRefChaveNFe As New EstruturaNFe.NFeReferCTe
                    dRefChaveNFe.Doc1 = dep1
                    dRefChaveNFe.Chave = ch
                    dRefChaveNFe.Serie = Serie
                    dRefChaveNFe.Numero = x
                    dRefChaveNFe.Tipo = EstruturaNFe.NFeReferTipos.TipoNFe
                    dRefChaveNFe.Limpar(True)
                    nDeps.Add(dRefChaveNFe)
            End Select
        Next
        ' Records appear in the same order as the children in the document, and each matching
        ' child adds exactly one record.
        RefCTE = nDeps.ToArray
        Return RefCTE
    End Function

#End Region

End Class
End Namespace
