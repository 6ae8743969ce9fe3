' Turns one part of the class's XML document into a single fiscal product line that callers can
' use like an NF-e item. Control walks a caller-given path of element names down from the shared
' NodeXML node to a "Produto" node. Amounts from its "Prod" children are added up, and the walk
' then steps back to the containing node to read tax data from an "Imposto" sibling. Node lookup
' and field reading go through FuncoesNFe, and Numeros and Formatacao turn the read text into
' numbers and codes. The caller's path array is changed in place, and quantidade tells the caller
' whether the array is usable.
Imports NORRARA

Namespace Quadatro.Recursos.Faturamento.NFE.Util
Partial Public NotInheritable Class CarregaXmlNFe

    ''' <summary>
    ''' Builds a one-element product array from the XML under NodeXML. The item gets fixed defaults, unit
    ''' values summed from matching children, and ICMS fields from the first Imposto sibling. It
    ''' returns Nothing with quantidade = 0 when the path cannot be walked, and otherwise returns the array
    ''' with quantidade = 1.
    ''' </summary>
    Private Function LeProdutosCTe(ByRef e As String(), ByRef quantidade As Integer, ByVal cfop As String) As EstruturaNFe.NFeProdutosNF()
        Dim d As Integer
        Dim NfeProds() As EstruturaNFe.NFeProdutosNF
        Dim sXPath, sXPathProd As String
        Dim XmlNode, XMLImposto, XmlPROD, XMLNODEAUX As System.Xml.XmlNode

        ' Early exits return through LeProdutosCTe, so they yield Nothing. Assigning NfeProds before those
        ' exits does not change the result.
        LeProdutosCTe = Nothing

        ' quantidade stays 0 on every early exit and becomes 1 only on the final return, so callers can
        ' test it instead of the array.
        quantidade = 0

        ' The walk starts from the class-level NodeXML node, so that node must already point at
        ' the document part the path in e is relative to.
        XmlNode = NodeXML

        ' e is ByRef, so appending "Produto" also grows the caller's array. Example: e = {"A",
        ' "B"} becomes {"A", "B", "Produto"} and the loop below takes three steps. A caller that
        ' reuses the same array gets "Produto" appended a second time. An empty array (UBound -1)
        ' becomes {"Produto"}, so only that one step is walked.
        ReDim Preserve e(UBound(e) + 1)
        e(UBound(e)) = "Produto"

        ' Each name in e is resolved below the node found by the previous one, starting at NodeXML. One
        ' missing step stops the walk.
        For d = 0 To UBound(e)
            ' Each step replaces XmlNode with the node that matches e(d), searched from the node
            ' found in the previous step. After the loop, XmlNode is the "Produto" node.
            XmlNode = FuncoesNFe.RetornaNodeXML(XmlNode, e(d), String.Empty, False, False)
            If XmlNode Is Nothing Then
                NfeProds = Nothing
                Exit Function
            End If
        Next
        ' This guard runs before the For Each below enumerates the children of the "Produto" node.
        If XmlNode.ChildNodes Is Nothing Then
            NfeProds = Nothing
            Exit Function
        End If

        ' The array holds exactly one element, index 0. Every value read below, whether from Prod
        ' or from Imposto, is written into that one item.
        ReDim NfeProds(0)

        ' These defaults keep the item usable when the XML lacks detail: code "1", quantity 1,
        ' unit "UN", and the fiscal operation code passed in as cfop.
        With NfeProds(0).Produto
            .Codigo = "1"
            .Descricao = "*ITEM SEM DESCRIÇÃO*"
            .CFOP = cfop
            .Unidade = "UN"
            .Quantidade = 1
            .SomaTotalProdutos = True
            .TipoServico = True

            ' Both money fields start at 0 because the loop below adds into them rather than
            ' assigning. Without this reset they would add onto whatever the element held.
            .CF = String.Empty
            .Complemento = String.Empty
            .EAN = String.Empty
            .ValorUnitario = 0
            .ValorTotal = 0
            ' The child name is compared after LCase and Trim on both sides, so "PROD" or "prod"
            ' also matches.
            sXPathProd = "Prod"


            ' Every direct child of "Produto" whose name matches "Prod" adds to the totals, not
            ' just the first one. Example: two Prod children, each with indTot 1 and vUnCom values
            ' 10.50 and 4.50, give ValorUnitario = 15 and ValorTotal = 15, while Quantidade stays
            ' 1.
            For Each XmlPROD In XmlNode.ChildNodes
                If LCase(Trim(XmlPROD.Name)) = LCase(Trim(sXPathProd)) Then
                    Dim bSomaValor As Boolean = True
                    Try
                        ' indTot counts as "sum" when its text contains the character "1"
                        ' anywhere. So "1" gives True and "0" gives False. If the lookup returns
                        ' Nothing or the node has no child, reading FirstChild throws, and the
                        ' Catch below treats the value as summed.
                        bSomaValor = FuncoesNFe.RetornaNodeXML(XmlPROD, "indTot", String.Empty, False, False).FirstChild.InnerText.ToUpper.Contains("1")
                    Catch
                        bSomaValor = True
                    End Try
                    If bSomaValor Then
                        ' ValorUnitario and ValorTotal both add vUnCom, so with Quantidade fixed
                        ' at 1 the total always equals the summed unit value. vUnCom is read and
                        ' converted once for each field.
                        .ValorUnitario += Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XmlPROD, "vUnCom"))
                        .ValorTotal += Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XmlPROD, "vUnCom"))
                    End If
                End If
            Next
        End With

        ' The code steps up to the node that contains "Produto", because Imposto is looked for
        ' next to Produto rather than inside it.
        XmlNode = XmlNode.ParentNode

        sXPath = "Imposto"

        ' Child names are matched against "Imposto" in the same trimmed, case-insensitive way used
        ' for "Prod". If no child matches, the tax fields keep their default values and the
        ' function still returns the item.
        For Each XmlPROD In XmlNode.ChildNodes
            If LCase(Trim(XmlPROD.Name)) = LCase(Trim(sXPath)) Then
                With NfeProds(0).Imposto
                    ' ICMS is looked up inside the matched Imposto node, not inside Produto. Its
                    ' sub-groups are what the blocks below read.
                    XMLImposto = FuncoesNFe.RetornaNodeXML(XmlPROD, "ICMS", String.Empty, False, False)

                    ' Without an ICMS group the tax fields keep their defaults, but the item is
                    ' still returned with quantidade = 1.
                    If XMLImposto Is Nothing Then
                        Exit For
                    End If

                    ' Each group is tried first by its full name and then by its short name, and
                    ' fields are read from whichever node is found. All blocks run
                    ' in order, so a later matching group overwrites the fields it sets, while
                    ' fields it does not set keep earlier values.
                    XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "ICMS00")
                    If XMLNODEAUX Is Nothing Then
                        XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "00")
                    End If
                    ' The 00 group fills only the plain ICMS base, value and rate. The ST fields
                    ' are left as they were.
                    If Not XMLNODEAUX Is Nothing Then
                            .ORIGEM_ICMS = Numeros.Val(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "orig"))
                            .CST_ICMS = Formatacao.So_Numeros(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "CST"), False)
                            .BaseICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBC"))
                            .ValorICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMS"))
                            .PICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pICMS"))
                    End If

                    ' The 10 group reads the plain ICMS fields and also the four ST fields:
                    ' margin, base, rate and value.
                    XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "ICMS10")
                    If XMLNODEAUX Is Nothing Then
                        XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "10")
                    End If
                    If Not XMLNODEAUX Is Nothing Then
                            .ORIGEM_ICMS = Numeros.Val(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "orig"))
                            .CST_ICMS = Formatacao.So_Numeros(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "CST"), False)
                            .BaseICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBC"))
                            .ValorICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMS"))
                            .PICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pICMS"))
                            .PMVA_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pMVAST"))
                            .BaseICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBCST"))
                            .PICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pICMSST"))
                            .ValorICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMSST"))
                    End If

                    ' The 20 group reads the same five fields as the 00 group.
                    XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "ICMS20")
                    If XMLNODEAUX Is Nothing Then
                        XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "20")
                    End If
                    If Not XMLNODEAUX Is Nothing Then
                            .ORIGEM_ICMS = Numeros.Val(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "orig"))
                            .CST_ICMS = Formatacao.So_Numeros(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "CST"), False)
                            .BaseICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBC"))
                            .ValorICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMS"))
                            .PICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pICMS"))
                    End If

                    ' The 30 group reads the same nine fields as the 10 group.
                    XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "ICMS30")
                    If XMLNODEAUX Is Nothing Then
                        XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "30")
                    End If
                    If Not XMLNODEAUX Is Nothing Then
                            .ORIGEM_ICMS = Numeros.Val(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "orig"))
                            .CST_ICMS = Formatacao.So_Numeros(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "CST"), False)
                            .BaseICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBC"))
                            .ValorICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMS"))
                            .PICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pICMS"))
                            .PMVA_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pMVAST"))
                            .BaseICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBCST"))
                            .PICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pICMSST"))
                            .ValorICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMSST"))
                    End If

                    ' The 40 group sets only origin and CST, so BaseICMS, ValorICMS and the ST
                    ' fields keep whatever an earlier group set, or their defaults.
                    XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "ICMS40")
                    If XMLNODEAUX Is Nothing Then
                        XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "40")
                    End If
                    If Not XMLNODEAUX Is Nothing Then
                            .ORIGEM_ICMS = Numeros.Val(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "orig"))
                            .CST_ICMS = Formatacao.So_Numeros(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "CST"), False)
                    End If

                    ' The 51 group reads the same five plain ICMS fields as the 00 group.
                    XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "ICMS51")
                    If XMLNODEAUX Is Nothing Then
                        XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "51")
                    End If
                    If Not XMLNODEAUX Is Nothing Then
                            .ORIGEM_ICMS = Numeros.Val(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "orig"))
                            .CST_ICMS = Formatacao.So_Numeros(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "CST"), False)
                            .BaseICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBC"))
                            .ValorICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMS"))
                            .PICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pICMS"))
                    End If

                    ' The 60 group sets the ST base and ST value but not the ST rate or margin.
                    ' Example: if both 00 and 60 groups are present, BaseICMS keeps the 00 value,
                    ' while ORIGEM_ICMS and CST_ICMS end with the 60 values.
                    XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "ICMS60")
                    If XMLNODEAUX Is Nothing Then
                        XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "60")
                    End If
                    If Not XMLNODEAUX Is Nothing Then
                            .ORIGEM_ICMS = Numeros.Val(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "orig"))
                            .CST_ICMS = Formatacao.So_Numeros(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "CST"), False)
                            .BaseICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBCST"))
                            .ValorICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMSST"))
                    End If

                    ' The 70 group reads all nine plain and ST fields, like the 10 group.
                    XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "ICMS70")
                    If XMLNODEAUX Is Nothing Then
                        XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "70")
                    End If
                    If Not XMLNODEAUX Is Nothing Then
                            .ORIGEM_ICMS = Numeros.Val(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "orig"))
                            .CST_ICMS = Formatacao.So_Numeros(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "CST"), False)
                            .BaseICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBC"))
                            .ValorICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMS"))
                            .PICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pICMS"))
                            .PMVA_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pMVAST"))
                            .BaseICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBCST"))
                            .PICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pICMSST"))
                            .ValorICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMSST"))
                    End If

                    ' The Part group is tried by "ICMSPart" and then by "Part", and reads the same
                    ' nine fields as the 10 and 70 groups.
                    XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "ICMSPart")
                    If XMLNODEAUX Is Nothing Then
                        XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "Part")
                    End If
                    If Not XMLNODEAUX Is Nothing Then
                            .ORIGEM_ICMS = Numeros.Val(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "orig"))
                            .CST_ICMS = Formatacao.So_Numeros(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "CST"), False)
                            .BaseICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBC"))
                            .ValorICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMS"))
                            .PICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pICMS"))
                            .PMVA_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pMVAST"))
                            .BaseICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBCST"))
                            .PICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pICMSST"))
                            .ValorICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMSST"))
                    End If

                    XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "ICMS90")
                    If XMLNODEAUX Is Nothing Then
                        XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "90")
                    End If
                    ' This group reads no field from the XML. It only writes a fixed number into
                    ' ORIGEM_ICMS, so CST_ICMS and all amounts keep the values from earlier
                    ' groups.
                    If Not XMLNODEAUX Is Nothing Then
                            'outro..
                            .ORIGEM_ICMS = 102
                    End If


                    ' The Simples groups from here on store the CSOSN field in CST_ICMS instead of
                    ' a CST field. This means a later Simples group replaces a CST read by an
                    ' earlier regular group.
                    XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "ICMSSN102")
                    If XMLNODEAUX Is Nothing Then
                        XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "SN102")
                    End If
                    If Not XMLNODEAUX Is Nothing Then
                            .ORIGEM_ICMS = Numeros.Val(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "orig"))
                            .CST_ICMS = Formatacao.So_Numeros(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "CSOSN"), False)
                            ' Only SN102, SN101 and SN900 fill the two Simples credit fields, the
                            ' percentage and the credit amount.
                            .SimplesPercCreditoICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pCredSN"))
                            .SimplesValorCreditoICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vCredICMSSN"))
                    End If

                    XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "ICMSSN201")
                    If XMLNODEAUX Is Nothing Then
                        XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "SN201")
                    End If
                    ' The SN201 group sets only origin and CSOSN. Its other fields are not read
                    ' here.
                    If Not XMLNODEAUX Is Nothing Then
                            .ORIGEM_ICMS = Numeros.Val(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "orig"))
                            .CST_ICMS = Formatacao.So_Numeros(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "CSOSN"), False)
                    End If

                    XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "ICMSSN101")
                    If XMLNODEAUX Is Nothing Then
                        XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "SN101")
                    End If
                    ' The SN101 group reads the ST fields and the Simples credit, but not the
                    ' plain ICMS base, value or rate.
                    If Not XMLNODEAUX Is Nothing Then
                            .ORIGEM_ICMS = Numeros.Val(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "orig"))
                            .CST_ICMS = Formatacao.So_Numeros(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "CSOSN"), False)
                            .PMVA_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pMVAST"))
                            .BaseICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBCST"))
                            .PICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pICMSST"))
                            .ValorICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMSST"))
                            .SimplesPercCreditoICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pCredSN"))
                            .SimplesValorCreditoICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vCredICMSSN"))
                    End If

                    XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "ICMSSN202")
                    If XMLNODEAUX Is Nothing Then
                        XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "SN202")
                    End If
                    ' The SN202 group reads the four ST fields but no credit fields.
                    If Not XMLNODEAUX Is Nothing Then
                            .ORIGEM_ICMS = Numeros.Val(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "orig"))
                            .CST_ICMS = Formatacao.So_Numeros(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "CSOSN"), False)
                            .PMVA_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pMVAST"))
                            .BaseICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBCST"))
                            .PICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pICMSST"))
                            .ValorICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMSST"))
                    End If

                    XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "ICMSSN500")
                    If XMLNODEAUX Is Nothing Then
                        XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "SN500")
                    End If
                    If Not XMLNODEAUX Is Nothing Then
                            .ORIGEM_ICMS = Numeros.Val(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "orig"))
                            .CST_ICMS = Formatacao.So_Numeros(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "CSOSN"), False)
                            ' Unlike the other groups, SN500 forces the ST base and value to 0.
                            ' This clears values an earlier group such as 60 may have set, and the
                            ' amounts it reads go into the separate RetAnt fields.
                            .BaseICMS_ST = 0
                            .ValorICMS_ST = 0
                            .BaseICMS_ST_RetAnt = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBCSTRet"))
                            .ValorICMS_ST_RetAnt = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMSSTRet"))
                    End If

                    XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "ICMSSN900")
                    If XMLNODEAUX Is Nothing Then
                        XMLNODEAUX = FuncoesNFe.RetornaPrimeiroNodeXML(XMLImposto, "SN900")
                    End If
                    ' The SN900 group is the last block, so when present it decides every field it
                    ' reads. Earlier groups keep only the fields SN900 does not set.
                    If Not XMLNODEAUX Is Nothing Then
                            .ORIGEM_ICMS = Numeros.Val(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "orig"))
                            .CST_ICMS = Formatacao.So_Numeros(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "CSOSN"), False)
                            .BaseICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBC"))
                            .PICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pICMS"))
                            .ValorICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMS"))
                            .PMVA_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pMVAST"))
                            .BaseICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vBCST"))
                            .PICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pICMSST"))
                            .ValorICMS_ST = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vICMSST"))
                            .SimplesPercCreditoICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "pCredSN"))
                            .SimplesValorCreditoICMS = Numeros.ValEx(FuncoesNFe.LeCampoXML_R(XMLNODEAUX, "vCredICMSSN"))
                    End If
                End With
                ' Only the first Imposto child is processed. This Exit For, like the one taken
                ' when ICMS is missing, ends the child loop, so later Imposto siblings are
                ' ignored.
                Exit For

            End If

        Next

        ' Getting here means the path walk succeeded, whether or not any Prod or Imposto child was
        ' found. quantidade = 1 therefore confirms that the single item is filled, with defaults
        ' where the XML lacked data.
        quantidade = 1
        Return NfeProds
    End Function


End Class
End Namespace
