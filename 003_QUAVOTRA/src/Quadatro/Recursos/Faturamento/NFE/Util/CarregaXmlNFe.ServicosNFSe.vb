' Reads the service lines of a service invoice XML into an array of NFeProdutosNF structures, as
' part of the partial CarregaXmlNFe class. LeServicosNFSe starts at the class's NodeXML node and
' follows a caller-given path of element names through RetornaNodeXML. It then maps the "prod" and
' "valoresIssST" elements of each "produto" child into the Produto, Imposto and Servico parts of
' one array element. Each field is read with LeCampoXML_R and converted with Numeros helpers.
' NodeXML must already hold the loaded document. The two delegate types declare callbacks that
' hand back a third-party or carrier code through a ByRef argument.
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.EstruturaNFe
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Interop
Imports System.Xml
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.AcoesNFe
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.FuncoesNFe
Imports System.Security.Cryptography.X509Certificates
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.CertificadoDigital
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.FuncoesXMLEntradaNFe
Imports NORRARA

Namespace Quadatro.Recursos.Faturamento.NFE.Util
    Partial Public NotInheritable Class CarregaXmlNFe

        ''' <summary>
        ''' Handlers get the document text in Doc1 and write the matching third-party code back into
        ''' CodigoTerceiro, because the argument is ByRef.
        ''' </summary>
        Public Delegate Sub ProcurarTerceiroEventHandler(ByVal Doc1 As String, ByRef CodigoTerceiro As Integer)
        ''' <summary>
        ''' Same pattern as above, but the handler also gets a name and writes the carrier code back
        ''' into CodigoTransp.
        ''' </summary>
        Public Delegate Sub ProcurarTranspEventHandler(ByVal Doc1 As String, ByVal Nome As String, ByRef CodigoTransp As Integer)

#Region " LeNFe - Leitura do XML (Retorna lista de produtos) "
        ''' <summary>
        ''' Walks NodeXML along caminhoNodes, then turns every "produto" child of the node reached into
        ''' one service line. Returns Nothing when a path step is missing or no "produto" node
        ''' exists; quantidadeItens gets the item count.
        ''' </summary>
        Private Function LeServicosNFSe(ByRef caminhoNodes() As String, ByRef quantidadeItens As Integer) As EstruturaNFe.NFeProdutosNF()
            Dim produtos As EstruturaNFe.NFeProdutosNF() = Nothing
            quantidadeItens = 0

            Dim noAtual As XmlNode = NodeXML
            Dim i As Integer
            ' The flag comes from the first path entry only and is passed to every RetornaNodeXML
            ' step below; the Try leaves it False if that test throws.
            Dim isNFe As Boolean = False
            Try
                isNFe = caminhoNodes.Length > 0 AndAlso caminhoNodes(0).Equals("NFe")
            Catch
                isNFe = False
            End Try
            For i = 0 To UBound(caminhoNodes)
                ' "NFe" entries are not descended into; the walk starts at NodeXML itself.
                If caminhoNodes(i) Is Nothing Then Return Nothing
                If Not caminhoNodes(i).Equals("NFe") Then
                    ' Each step searches below the node reached so far, so entry order must follow
                    ' the XML nesting. Any step that finds nothing ends the whole read with
                    ' Nothing.
                    noAtual = RetornaNodeXML(noAtual, caminhoNodes(i), String.Empty, isNFe, False)
                    If noAtual Is Nothing Then
                        Return Nothing
                    End If
                End If
            Next
            If noAtual.ChildNodes Is Nothing Then Return Nothing


            Dim contador As Integer = 0
            Dim nomeNodeProduto As String = "produto"
            ' The count and the array only grow for children accepted below, so other child
            ' elements leave no gaps.
            For Each node As XmlNode In noAtual.ChildNodes
                ' The name is trimmed and lowercased before the test, so "Produto" or " PRODUTO "
                ' also count as an item.
                If LCase(Trim(node.Name)) = nomeNodeProduto Then
                    ' A "produto" without a "prod" child is skipped without a slot or a count. For
                    ' example, three "produto" nodes where one lacks "prod" give a two-element
                    ' array and quantidadeItens = 2.
                    Dim nodeProduto As XmlNode = RetornaNodeXML(node, "prod", String.Empty, False, False)
                    If nodeProduto Is Nothing Then Continue For
                    If Not nodeProduto Is Nothing Then
                        ' The array grows by one per accepted item, so contador is both the index
                        ' being filled and the running item count.
                        ReDim Preserve produtos(contador)
                        With produtos(contador).Produto
                            .TipoServico = True
                            .Codigo = LeCampoXML_R(nodeProduto, "cProd")
                            .Descricao = LeCampoXML_R(nodeProduto, "xProd")
                            .Unidade = LeCampoXML_R(nodeProduto, "uCom")
                            .Quantidade = Numeros.ValEx(LeCampoXML_R(nodeProduto, "qCom"))
                            .ValorUnitario = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vUnCom"))
                            .ValorTotal = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vProd"))
                            .ValorDesconto = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vDesc"))

                            ' Goods-only fields are set explicitly to empty or zero, and each
                            ' service line is marked to add into the product total.
                            .EAN = String.Empty
                            .CFOP = String.Empty
                            .ValorFrete = 0
                            .ValorSeguro = 0
                            .ValorOutrasDesp = 0
                            .CF = String.Empty
                            .SomaTotalProdutos = True


                            .PedidoCliente = String.Empty
                            .PedidoClienteNItem = 0
                            .NumeroFCI = String.Empty

                            .CodigoANP = String.Empty
                        End With

                        With produtos(contador)
                            With .Imposto
                                ' The ISSQN base, rate and value are read from the same "prod"
                                ' element as the item data.
                                .BaseISSQN = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vBC"))
                                .PISSQN = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vAliq"))
                                .ValorISSQN = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vISSQN"))

                            End With
                            With .Servico
                                ' CInt rounds a fractional value to the nearest integer and throws
                                ' OverflowException if it does not fit in an Integer.
                                .CodigoServico = CInt(Numeros.Val(LeCampoXML_R(nodeProduto, "cServ")))
                                .ValorBaseINSS = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vBaseINSS"))
                                .PercRetINSS = Numeros.ValEx(LeCampoXML_R(nodeProduto, "pINSS"))
                                .ValorRetINSS = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vRetINSS"))
                                .ValorReducaoBaseISSQN = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vReducaoBaseISSQN"))
                                .ValorBaseRetIR = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vBaseRetIR"))
                                .PercRetIR = Numeros.ValEx(LeCampoXML_R(nodeProduto, "pIR"))
                                .ValorRetIR = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vRetIR"))
                                .ValorBaseCOFINS = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vBaseCOFINS"))
                                .PercRetCOFINS = Numeros.ValEx(LeCampoXML_R(nodeProduto, "pCOFINS"))
                                .ValorRetCOFINS = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vRetCOFINS"))
                                .ValorBaseCSLL = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vBaseCSLL"))
                                .PercRetCSLL = Numeros.ValEx(LeCampoXML_R(nodeProduto, "pCSLL"))
                                .ValorRetCSLL = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vRetCSLL"))
                                .ValorBasePIS = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vBasePIS"))
                                .PercRetPIS = Numeros.ValEx(LeCampoXML_R(nodeProduto, "pPIS"))
                                .ValorRetPIS = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vRetPIS"))

                            End With

                        End With

                        nodeProduto = Nothing
                    End If

                    ' "valoresIssST" is looked up under the "produto" element, not under "prod".
                    ' It runs after the slot for contador was created, so it adds ISSQN ST values
                    ' to that same item and leaves them unset when absent.
                    nodeProduto = RetornaNodeXML(node, "valoresIssST", String.Empty, False, False)
                    If Not nodeProduto Is Nothing Then
                        With produtos(contador)
                            With .Servico
                                .ValorReducaoBaseISSQN_ST = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vRedBaseISSQN"))
                                .ValorBaseISSQN_ST = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vbcISSQN"))
                                .PercISSQN_ST = Numeros.ValEx(LeCampoXML_R(nodeProduto, "pISSQN"))
                                .ValorISSQN_ST = Numeros.ValEx(LeCampoXML_R(nodeProduto, "vValorISSQN"))
                            End With
                        End With
                    End If

                    contador += 1
                End If
            Next

            quantidadeItens = contador

            ' Stays Nothing when no "produto" child had a "prod" element, with quantidadeItens
            ' left at 0.
            Return produtos
        End Function
#End Region

    End Class ' CarregaXmlNFe
End Namespace ' QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util
