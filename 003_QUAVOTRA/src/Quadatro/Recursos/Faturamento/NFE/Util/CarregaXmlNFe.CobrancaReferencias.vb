' Reads the billing parts of a loaded NF-e XML (installments, payment forms, referenced documents
' and correction-letter events) into arrays of structures. Each Carrega function starts at the
' shared NodeXML, descends one child per element of caminho through RetornaNodeXML, and returns
' Nothing as soon as a step is missing. It then scans the children of the final node by tag name
' and grows its result array by one slot per accepted child. Payment nodes carrying a "tipo"
' attribute are read either inside CarregaDuplicatas or by LeTiposPagamento, and both set the
' caller's ByRef payments node to Nothing afterwards.
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.EstruturaNFe
Imports NORRARA.DadosEnumViradosExt
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.FuncoesNFe
Imports NORRARA.Enumeradores
Imports NORRARA
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util
Imports NORRARA.Bibliotecas
Imports System.Drawing.Printing
Imports System.Security

Namespace Quadatro.Recursos.Faturamento.NFE.Util
Partial Public NotInheritable Class CarregaXmlNFe

    ''' <summary>
    ''' NodeXML must already hold the parsed document. quantidade is reset to 0 up front, so it
    ''' stays 0 on every early return. valorTipo4 is only overwritten when a tipo "4" node with a
    ''' child exists; otherwise it keeps the caller's value.
    ''' </summary>
    Private Function CarregaDuplicatas(ByRef caminho() As String, ByRef quantidade As Integer, ByVal dataEmissao As Date, ByRef nodePagamentos As Xml.XmlNode, ByRef valorTipo4 As Double) As NFeDadosDuplicata()
        Dim nodeCampo As Xml.XmlNode
        Dim indice As Integer
        Dim nodePagto As Xml.XmlNode
        Dim duplicatas() As NFeDadosDuplicata = Nothing
        Dim nodeAtual As Xml.XmlNode
        Dim i As Integer
        Dim indiceContraApresentacao As Integer
        Dim nodeDuplicata As Xml.XmlNode
        Dim nomeTag As String

        ' -1 means no installment is marked as payable on presentation, because installment
        ' indices start at 0.
        indiceContraApresentacao = -1
        quantidade = 0

        ' A two-element caminho descends two levels below NodeXML; an empty array (UBound -1)
        ' skips the loop and scans NodeXML's own children.
        nodeAtual = NodeXML
        For i = 0 To UBound(caminho)
            nodeAtual = RetornaNodeXML(nodeAtual, caminho(i), String.Empty, False, False)
            If nodeAtual Is Nothing Then
                Return Nothing
            End If
        Next

        If nodeAtual.ChildNodes Is Nothing Then
            Return Nothing
        Else
            If Not nodePagamentos Is Nothing Then
                For Each nodePagto In nodePagamentos.ChildNodes
                    ' The name test here is case-sensitive ("tPag"), unlike the lowercased
                    ' comparison used for the installment tags below.
                    If nodePagto.Name = "tPag" AndAlso Not nodePagto.Attributes.GetNamedItem("tipo") Is Nothing Then
                        If nodePagto.Attributes.GetNamedItem("tipo").InnerText = "2" Then
                            If nodePagto.ChildNodes.Count > 0 AndAlso Not nodePagto.ChildNodes(0) Is Nothing Then
                                ' The child text is taken as a zero-based installment position, so
                                ' "1" flags the second accepted duplicata. Val turns non-numeric
                                ' text into 0, which flags the first one.
                                indiceContraApresentacao = Val(nodePagto.ChildNodes(0).InnerText)
                            End If
                        ElseIf nodePagto.Attributes.GetNamedItem("tipo").InnerText = "4" Then
                            If nodePagto.ChildNodes.Count > 0 AndAlso Not nodePagto.ChildNodes(0) Is Nothing Then
                                valorTipo4 = Numeros.ValEx(nodePagto.ChildNodes(0).InnerText)
                            End If
                        End If
                    End If

                Next
            End If

            ' Because the parameter is ByRef, this clears the caller's variable too, so the caller
            ' cannot reuse that node after the call.
            nodePagamentos = Nothing
            nodePagto = Nothing

            indice = 0
            nomeTag = "duplicata"

            ' Matching is case-insensitive and trimmed. Children without nDup, or with a blank
            ' nDup, are skipped without consuming an index, so indice always equals the number of
            ' filled slots.
            For Each nodeDuplicata In nodeAtual.ChildNodes
                If LCase(Trim(nodeDuplicata.Name)) = nomeTag Then
                    nodeCampo = RetornaNodeXML(nodeDuplicata, "nDup", String.Empty, False, False)
                    If Not nodeCampo Is Nothing Then
                        If Trim(nodeCampo.InnerText) <> String.Empty Then
                            ReDim Preserve duplicatas(indice)
                            duplicatas(indice).Duplicata = Trim(nodeCampo.InnerText)
                            nodeCampo = Nothing
                            nodeCampo = RetornaNodeXML(nodeDuplicata, "dVenc", String.Empty, False, False)
                            If Not nodeCampo Is Nothing Then
                                ' When dVenc is absent, Vcto keeps the structure's default value.
                                duplicatas(indice).Vcto = ProcessaDataXML(Trim(nodeCampo.InnerText))
                                nodeCampo = Nothing
                            End If
                            duplicatas(indice).AVista = False
                            duplicatas(indice).ContraApresentacao = False
                            ' Payable-on-presentation wins over cash. With
                            ' indiceContraApresentacao = 1, the second entry is flagged
                            ' ContraApresentacao even if its due date equals dataEmissao. Every
                            ' other entry becomes AVista only on an exact Date match with
                            ' dataEmissao.
                            If indice = indiceContraApresentacao Then
                                duplicatas(indice).ContraApresentacao = True
                            Else
                                If duplicatas(indice).Vcto = dataEmissao Then duplicatas(indice).AVista = True
                            End If

                            nodeCampo = RetornaNodeXML(nodeDuplicata, "vDup", String.Empty, False, False)
                            If Not nodeCampo Is Nothing Then
                                duplicatas(indice).Valor = Numeros.ValEx(Trim(nodeCampo.InnerText))
                                nodeCampo = Nothing
                            End If
                            indice += 1
                        End If
                    End If
                End If
            Next

            ' When no duplicata is accepted, the function returns Nothing with quantidade 0, not
            ' an empty array.
            quantidade = indice

            Return duplicatas
        End If
    End Function

    ''' <summary>
    ''' Unlike CarregaDuplicatas, quantidade is not reset first, so on the early Nothing returns it
    ''' keeps whatever the caller passed in.
    ''' </summary>
    Private Function CarregaFormasPgto(ByRef caminho() As String, ByRef quantidade As Integer) As NFCeFormasPgto()

        Dim nodeCampo As Xml.XmlNode
        Dim indice As Integer
        ' Declaring the array with bound -1 makes it zero-length, so a node with no accepted
        ' detPag children yields an empty array rather than Nothing.
        Dim formas(-1) As NFCeFormasPgto
        Dim nodeAtual As Xml.XmlNode
        Dim i As Integer
        Dim nodePagto As Xml.XmlNode
        Dim nomeTag As String

        nodeAtual = NodeXML
        For i = 0 To UBound(caminho)
            nodeAtual = RetornaNodeXML(nodeAtual, caminho(i), String.Empty, False, False)
            If nodeAtual Is Nothing Then
                Return Nothing
            End If
        Next

        If nodeAtual.ChildNodes Is Nothing Then
            Return Nothing
        Else
            nomeTag = "detpag"
            indice = 0
            For Each nodePagto In nodeAtual.ChildNodes
                ' The lowercase comparison lets "detPag" match the literal "detpag".
                If LCase(Trim(nodePagto.Name)) = nomeTag Then
                    nodeCampo = RetornaNodeXML(nodePagto, "tPag", String.Empty, False, False)
                    If Not nodeCampo Is Nothing Then
                        If Trim(nodeCampo.InnerText) <> String.Empty Then
                            ReDim Preserve formas(indice)
                            ' Val reads the leading numeric part of tPag, so "01" becomes 1.
                            ' Entries with an empty tPag are skipped entirely.
                            formas(indice).FormaPgto = Val(nodeCampo.InnerText)
                            nodeCampo = Nothing
                            nodeCampo = RetornaNodeXML(nodePagto, "vPag", String.Empty, False, False)
                            If Not nodeCampo Is Nothing Then
                                ' When vPag is missing, Valor keeps its default.
                                formas(indice).Valor = Numeros.ValEx(nodeCampo.InnerText)
                                nodeCampo = Nothing
                            End If
                            indice += 1
                        End If
                    End If
                End If
            Next

            quantidade = indice

            Return formas
        End If

    End Function

    ''' <summary>
    ''' Performs the same scan of "tPag" nodes with a "tipo" attribute as CarregaDuplicatas, but
    ''' returns the trimmed first-child text for tipos 4, 6 and 8 as strings, and tipo 2 as an
    ''' index. Each output is written only when its tipo is present with a child, so callers must
    ''' preinitialize it. Tipos are matched as exact strings, so "02" matches no case.
    ''' </summary>
    Private Sub LeTiposPagamento(ByRef nodePagamentos As Xml.XmlNode, ByRef indiceContraApresentacao As Integer, ByRef infoTipo4 As String, ByRef infoTipo6 As String, ByRef infoTipo8 As String)

        Dim nodePagto As Xml.XmlNode
        Dim tipo As String

        If Not nodePagamentos Is Nothing Then
            For Each nodePagto In nodePagamentos.ChildNodes
                If nodePagto.Name = "tPag" AndAlso Not nodePagto.Attributes.GetNamedItem("tipo") Is Nothing Then
                    tipo = nodePagto.Attributes.GetNamedItem("tipo").InnerText
                    Select Case tipo
                        Case "2"
                            If nodePagto.ChildNodes.Count > 0 AndAlso Not nodePagto.ChildNodes(0) Is Nothing Then
                                ' When several tipo "2" nodes exist, the last one read wins; the
                                ' same holds for the other tipos.
                                indiceContraApresentacao = Val(nodePagto.ChildNodes(0).InnerText)
                            End If
                        Case "4"
                            If nodePagto.ChildNodes.Count > 0 AndAlso Not nodePagto.ChildNodes(0) Is Nothing Then
                                infoTipo4 = Trim(nodePagto.ChildNodes(0).InnerText)
                            End If
                        Case "6"
                            If nodePagto.ChildNodes.Count > 0 AndAlso Not nodePagto.ChildNodes(0) Is Nothing Then
                                infoTipo6 = Trim(nodePagto.ChildNodes(0).InnerText)
                            End If
                        Case "8"
                            If nodePagto.ChildNodes.Count > 0 AndAlso Not nodePagto.ChildNodes(0) Is Nothing Then
                                infoTipo8 = Trim(nodePagto.ChildNodes(0).InnerText)
                            End If
                    End Select
                End If
            Next
        End If
        ' Runs even when the node was already Nothing, and always leaves the caller's reference
        ' cleared.
        nodePagamentos = Nothing
        nodePagto = Nothing
    End Sub

    ''' <summary>
    ''' The result is Nothing only when the path is missing. Otherwise it is an array that may be
    ''' empty, with one entry per recognised reference child in document order.
    ''' </summary>
    Private Function CarregaReferencias(ByRef caminho() As String) As NFeRefer()
        Dim referencias() As NFeRefer = Nothing
        Dim nodeRef As Xml.XmlNode
        Dim nomeTag As String
        Dim nodeAtual As Xml.XmlNode
        Dim i As Integer

        nodeAtual = NodeXML
        For i = 0 To UBound(caminho)
            nodeAtual = RetornaNodeXML(nodeAtual, caminho(i), String.Empty, False, False)
            If nodeAtual Is Nothing Then
                Return Nothing
            End If
        Next

        If nodeAtual.ChildNodes Is Nothing Then
            Return Nothing
        Else
            ' Starts from a zero-length array so that NFeRefer.IncrementaArray can grow it and
            ' UBound addresses the newly added slot each time.
            ReDim referencias(-1)

            For Each nodeRef In nodeAtual.ChildNodes
                nomeTag = LCase(Trim(nodeRef.Name))
                Select Case nomeTag
                    ' Key-based references (refNFe, refCTe) store the trimmed inner text as Chave
                    ' and set no series, number or model.
                    Case "refnfe"
                        NFeRefer.IncrementaArray(referencias)
                        With referencias(UBound(referencias))
                            .Chave = Trim(nodeRef.InnerText)
                            .Tipo = NFeReferTipos.TipoNFe
                        End With

                    ' Paper-document references have no key. Series, number and model are pulled
                    ' from the child markup with XHtml.LerTag, and Val turns a missing or
                    ' non-numeric number into 0.
                    Case "refnf"
                        NFeRefer.IncrementaArray(referencias)
                        With referencias(UBound(referencias))
                            .Chave = String.Empty
                            .Tipo = NFeReferTipos.TipoNF
                            .Serie = XHtml.LerTag("serie", nodeRef.InnerXml, True, String.Empty, False)
                            .Numero = Val(XHtml.LerTag("NF", nodeRef.InnerXml, True, String.Empty, False))
                            .Modelo = XHtml.LerTag("mod", nodeRef.InnerXml, True, String.Empty, False)
                        End With

                    Case "refnfp"
                        NFeRefer.IncrementaArray(referencias)
                        With referencias(UBound(referencias))
                            .Chave = String.Empty
                            .Tipo = NFeReferTipos.TipoNFP
                            .Serie = XHtml.LerTag("serie", nodeRef.InnerXml, True, String.Empty, False)
                            .Numero = Val(XHtml.LerTag("NF", nodeRef.InnerXml, True, String.Empty, False))
                            .Modelo = XHtml.LerTag("mod", nodeRef.InnerXml, True, String.Empty, False)
                        End With

                    ' ECF references take their number from the "ccf" tag and leave Modelo unset.
                    Case "refecf"
                        NFeRefer.IncrementaArray(referencias)
                        With referencias(UBound(referencias))
                            .Chave = String.Empty
                            .Tipo = NFeReferTipos.TipoECF
                            .Serie = XHtml.LerTag("serie", nodeRef.InnerXml, True, String.Empty, False)
                            .Numero = Val(XHtml.LerTag("ccf", nodeRef.InnerXml, True, String.Empty, False))
                        End With
                    Case "refcte"
                        NFeRefer.IncrementaArray(referencias)
                        With referencias(UBound(referencias))
                            .Chave = Trim(nodeRef.InnerText)
                            .Tipo = NFeReferTipos.TipoCTe
                        End With

                End Select
            Next

            Return referencias
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing both when the path is missing and when no correction-letter event is found;
    ''' otherwise one entry per matching infEvento child.
    ''' </summary>
    Private Function CarregaCartasCorrecao(ByRef caminho() As String) As NFeCCe()
        Dim valor As String
        Dim cartas As NFeCCe() = Nothing
        Dim indice As Integer
        Dim nodeAtual As Xml.XmlNode
        Dim i As Integer
        Dim partes() As String
        Dim campos() As String
        Dim nodeDetalhe As Xml.XmlNode
        Dim nodeEvento As Xml.XmlNode
        Dim nomeTag As String

        nodeAtual = NodeXML
        For i = 0 To UBound(caminho)
            nodeAtual = RetornaNodeXML(nodeAtual, caminho(i), String.Empty, False, False)
            If nodeAtual Is Nothing Then
                Return Nothing
            End If
        Next

        If nodeAtual.ChildNodes Is Nothing Then
            Return Nothing
        Else
            indice = 0

            nomeTag = "infEvento"
            For Each nodeEvento In nodeAtual.ChildNodes
                ' Both sides are lowercased, so the mixed-case literal still matches "infevento"
                ' in any casing.
                If LCase(Trim(nodeEvento.Name)) = LCase(Trim(nomeTag)) Then
                    ' An event qualifies when "CC-e" appears anywhere in its markup (a
                    ' case-sensitive InStr). The slot is allocated before detEvento is checked, so
                    ' an event without details still yields an entry with default fields.
                    If InStr(1, nodeEvento.InnerXml, "CC-e") > 0 Then
                        ReDim Preserve cartas(indice)

                        nodeDetalhe = RetornaNodeXML(nodeEvento, "detEvento", String.Empty, False, False)
                        If Not nodeDetalhe Is Nothing Then
                            campos = New String() {"versao"}
                            valor = LeCampoXML_R(nodeDetalhe, "descEvento", campos)
                            ' descEvento is split on spaces, and ReDim Preserve forces exactly two
                            ' parts: extra parts are dropped, and a missing second part becomes
                            ' Nothing, which Trim turns into "". A second part such as
                            ' "12:34:56-03:00" yields Hora "12:34:56".
                            partes = Split(valor, " ", -1, CompareMethod.Text)
                            ReDim Preserve partes(1)
                            cartas(indice).Data = partes(0)
                            cartas(indice).Hora = Left(Trim(partes(1)), 8)

                            campos = New String() {"versao"}
                            valor = LeCampoXML_R(nodeDetalhe, "nSeqEvento", campos)
                            cartas(indice).Sequencial = Val(valor)

                            campos = New String() {"versao", "xcondUso"}
                            valor = LeCampoXML_R(nodeDetalhe, "xCorrecao", campos)
                            cartas(indice).Correcao = valor

                            campos = New String() {"versao", "xcondUso"}
                            valor = LeCampoXML_R(nodeDetalhe, "xCondUso", campos)
                            cartas(indice).DescricaoEvento = valor
                        End If

                        ' The protocol number comes from a retEvento node nested in the same
                        ' infEvento. When it is absent, Protocolo keeps its default.
                        nodeDetalhe = RetornaNodeXML(nodeEvento, "retEvento", String.Empty, False, False)
                        If Not nodeDetalhe Is Nothing Then
                            campos = New String() {"versao"}
                            valor = LeCampoXML_R(nodeDetalhe, "nProt", campos)
                            cartas(indice).Protocolo = Val(valor)
                        End If

                        ' The index advances for every qualifying event, whether or not its detail
                        ' nodes were found.
                        indice += 1
                    End If
                End If
            Next

            Return cartas
        End If
    End Function

End Class
End Namespace
