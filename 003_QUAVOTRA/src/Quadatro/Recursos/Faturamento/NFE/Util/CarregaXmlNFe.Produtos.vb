Imports System.Xml
Imports NORRARA

Namespace Quadatro.Recursos.Faturamento.NFE.Util
    Partial Public NotInheritable Class CarregaXmlNFe


        ''' <summary>
        ''' Reads every product item under the node reached by the EstruturaRelacaoNF path and
        ''' returns one record per matched item. It returns Nothing with QTDItens = 0 when any step
        ''' of the path is missing, so callers must test for Nothing before indexing.
        ''' </summary>
        Private Function LerProdutosNF(ByRef EstruturaRelacaoNF() As String, ByRef QTDItens As Integer) As QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.EstruturaNFe.NFeProdutosNF()
            Dim SUB_DET As XmlNode
            Dim NodeAUX, NodeAUX2, NodeAux_imposto As XmlNode
            Dim i As Integer
            Dim Sequencial As Integer
            Dim item As XmlNode
            Dim TSQL As String
            Dim produtosNF() As QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.EstruturaNFe.NFeProdutosNF

            ' Set before any early exit, so every Exit Function below returns Nothing and leaves
            ' the count at zero.
            LerProdutosNF = Nothing : produtosNF = Nothing
            QTDItens = 0
            ' The walk starts at the class-level document and goes down one path element at a
            ' time. An empty EstruturaRelacaoNF (UBound = -1) skips the loop and leaves SUB_DET at
            ' the document itself. EstruturaRelacaoNF itself must not be Nothing, because UBound
            ' is called on it.
            SUB_DET = NodeXML
            For i = 0 To UBound(EstruturaRelacaoNF)
                ' Each step searches below the node found by the previous step, so the order of
                ' the path elements must match the nesting in the XML.
                SUB_DET = RetornaNodeXML(SUB_DET, EstruturaRelacaoNF(i), "", False, False)
                If SUB_DET Is Nothing Then
                    Exit Function
                End If
            Next

            ' Guards the For Each below; a node with no child list yields no items.
            If SUB_DET.ChildNodes Is Nothing Then
                Exit Function
            End If

            Sequencial = 0
            ' TSQL is computed once for the whole loop. Only the node name is lowered and trimmed
            ' before the compare, so the match ignores case only while this text is lower case.
            TSQL = Ctextoc(511, "Clícós")
            For Each item In SUB_DET.ChildNodes
                ' Children with any other name are skipped entirely and do not advance Sequencial.
                If LCase(Trim(item.Name)) = TSQL Then
                    NodeAUX = RetornaNodeXML(item, Ctextoc(477, "Cêüós"), "", False, False)
                    If Not (NodeAUX Is Nothing) Then

                        ' The array grows by one slot per item, and Preserve copies the existing
                        ' records each time. Index Sequencial is the last slot, so the With below
                        ' writes into the record just created.
                        ReDim Preserve produtosNF(Sequencial)

                        With produtosNF(Sequencial).Produto

                            .Codigo = LeCampoXML_R(NodeAUX, Ctextoc(482, "Cíóçgö"))
                            ' Only digits are kept from the field before it is stored.
                            .EAN = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(534, "Céç6ö")))

                            'SE VIER NULL OU SÓ AO DO DO SVVVVV SEM GTIN OU SEM ENTAO É NULO
                            If (.EAN Is Nothing OrElse .EAN.ToUpper.Equals(Ctextoc(507, "AllñJí"))) Then
                                ' Nothing, or a value equal to the constant after upper-casing, is
                                ' stored as an empty string, so later code never sees Nothing in
                                ' EAN.
                                .EAN = String.Empty
                            End If

                            .Descricao = LeCampoXML_R(NodeAUX, Ctextoc(531, "Cééóçlgöö"))
                            ' Trimmed and upper-cased here because the ISSQN section converts this
                            ' text to a number with Numeros.Val to test it against service codes.
                            .CFOP = UCase(Trim(LeCampoXML_R(NodeAUX, Ctextoc(543, "Céibiö"))))
                            .Unidade = RemoveAcentos(LeCampoXML_R(NodeAUX, Ctextoc(546, "Céééö"))) 'NUNCA PODE SER OMITIDO.

                            'QUANTIDADE TEM QUE SER tipo de campo 2 DECIMAIS. (4 DECIMAIS NÃO PODE - RECLAMAÇÃO DO FISCO)
                            .Quantidade = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(387, "Cêüiö"))) 'NUMERO 2 DECIMAIS

                            .ValorUnitario = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(391, "Cêúüêö"))) 'NUMERO 2 DECIMAIS

                            .UnidadeTrib = RemoveAcentos(LeCampoXML_R(NodeAUX, Ctextoc(389, "Cêúêö"))) 'Obrigatório a partir da versão 2.7


                            .QuantidadeTrib = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(393, "Cêúúöö"))) 'Obrigatório a partir da versão 2.7 'NUMERO 2 DECIMAIS

                            'A TAG ABAIXO É OPCIONAL
                            .ValorUnitarioTrib = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(403, "Cêúüíö"))) 'Obrigatório a partir da versão 2.7 'NUMERO 2 DECIMAIS

                            .ValorFrete = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(631, "Clíóçlì"))) 'NUMERO 2 DECIMAIS
                            .ValorSeguro = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(638, "Clíóçsì"))) 'NUMERO 2 DECIMAIS
                            .ValorDesconto = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(635, "Clíóçéì"))) 'NUMERO 2 DECIMAIS
                            .ValorOutrasDesp = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(656, "Clíóçsü"))) 'NUMERO 2 DECIMAIS

                            .CEST = LeCampoXML_R(NodeAUX, Ctextoc(461, "Cûlgç0ìö"))
                            .IndEscala = LeCampoXML_R(NodeAUX, Ctextoc(448, "Céçxlöö"))
                            .CNPJFab = LeCampoXML_R(NodeAUX, Ctextoc(482, "Caççö"))
                            .cBenef = LeCampoXML_R(NodeAUX, Ctextoc(535, "Clçñüìö"))

                            'Valor Total do produto
                            .ValorTotal = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(628, "Clíóçtlîrlöö")))  'NUMERO 2 DECIMAIS

                            .CF = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(514, "Cêüòö")))
                            ' This is a Boolean compare, not an assignment of the number. Only a
                            ' value of exactly 1 gives True; 0 or any other number gives False.
                            .SomaTotalProdutos = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(544, "Clëûü"))) = 1

                            .PedidoCliente = Trim(LeCampoXML_R(NodeAUX, Ctextoc(587, "Clçícöçlçöî")))
                            .PedidoClienteNItem = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(588, "Clçícöçlçöîñtç")))
                            .NumeroFCI = Trim(LeCampoXML_R(NodeAUX, Ctextoc(672, "C«Nçöör«Nç«")))

                            .CodigoANP = Trim(LeCampoXML_R(NodeAUX, Ctextoc(630, "C«Nçö«Nç«"), New String() {Ctextoc(520, "Cx®¨ ñ÷ìþÁ1#8=ÿº¢½Óö")}))

                        End With
                        NodeAUX = Nothing

                        'OBSERVAÇÕES DE ITENS DE NOTA FISCAL.
                        NodeAUX2 = RetornaNodeXML(item, Ctextoc(585, "Cîsöuçlçðö"), "", False, False)
                        If Not (NodeAUX2 Is Nothing) Then
                            ' The text is trimmed before storing. The field is left untouched when
                            ' the node is absent.
                            produtosNF(Sequencial).Produto.Complemento = Trim(NodeAUX2.InnerText)
                        End If

                        'Valor aproximado dos impostos
                        NodeAUX2 = RetornaNodeXML(item, Ctextoc(587, "Clîö"), "", False, False)
                        ' When this node is absent, the whole tax section is skipped and every
                        ' Imposto field of the item keeps its default value.
                        If Not (NodeAUX2 Is Nothing) Then


                            'NÚMERO SEMPRE COM 2 DECIMAIS
                            produtosNF(Sequencial).Imposto.ImpostosAprox.ValorImpostosAprox = Numeros.ValEx(LeCampoXML_R(NodeAUX2, Ctextoc(633, "Clîüêöïöö")))
                            ' ValorIPI read in this block is only provisional. The IPI block
                            ' further down assigns ValorIPI again when its group is present, and
                            ' because it runs later, its value wins.
                            NodeAux_imposto = RetornaNodeXML(NodeAUX2, Ctextoc(647, "Céíçöiöö"), "", False, False)
                            If Not (NodeAux_imposto Is Nothing) Then
                                'NÚMERO SEMPRE COM 2 DECIMAIS
                                produtosNF(Sequencial).Imposto.PercDevolvido = Numeros.ValEx(LeCampoXML_R(NodeAux_imposto, Ctextoc(641, "Cíúçööçšööö")))

                                NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(626, "Cíöðö"))
                                If Not (NodeAUX Is Nothing) Then
                                    produtosNF(Sequencial).Imposto.ValorIPI = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(633, "Clíóîüöö")))
                                End If
                            End If

                            NodeAux_imposto = Nothing
                            ' The ICMS groups below are probed one after another with no exit
                            ' after a match. If the XML holds more than one, each later group
                            ' overwrites the fields it shares with an earlier one, such as
                            ' ORIGEM_ICMS, CST_ICMS, BaseICMS and PFCP. Fields a group does not
                            ' read keep whatever an earlier group or the default left.
                            NodeAux_imposto = RetornaNodeXML(NodeAUX2, Ctextoc(468, "C®ïçíçöíçÿö"), "", False, False)
                            If Not (NodeAux_imposto Is Nothing) Then
                                With produtosNF(Sequencial).Imposto
                                    ' Each group reads only its own subset of fields. Reordering
                                    ' these blocks changes which values survive when several
                                    ' groups are present.
                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(476, "Céíçö"))
                                    If Not (NodeAUX Is Nothing) Then

                                        'NÚMERO SEMPRE SEM DECIMAL
                                        .ORIGEM_ICMS = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(463, "Cóçüööö")))

                                        'NÃO UTILIZAR STRING ABAIXO. SE USAR ALGO DE COMPARAÇÃO O RESTO FICA PROPENSO A NÃO FUNCIONAR SE POR ACASO TIVER ZEROS A ESQUERDA.
                                        .CST_ICMS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö"))) 'NÚMERO SEMPRE SEM DECIMAIS

                                        'O campo não é mandador para NT 2015
                                        'O fisco solicitou não enviar caso não haja lei. - EXEMPLO substituir retido 
                                        'mas com redução de 100% da alíquota 18 da base para a st 
                                        .BaseICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(633, "Cêàôüêö"))) 'NÚMERO 2 DECIMAIS
                                        .ValorICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(681, "Cêàôöêö"))) 'NÚMERO 2 DECIMAIS

                                        .PICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1353, "ÁëÞ7ÃÚÙ»½Ÿü8ÞÌ6"))) 'NÚMERO 2 DECIMAIS EX. 18% SE 100% vai dar 1800

                                        .PFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(431, "Clúçc6ö")))
                                        .ValorFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(707, "Cêîúüêö"))) 'NÚMERO 2 DECIMAIS

                                    End If

                                    ' This group also carries ST, MVA and FCP_ST fields. If the
                                    ' previous group was present too, its BaseICMS, ValorICMS,
                                    ' PICMS, PFCP and ValorFCP are replaced here.
                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(456, "Céíçöçö"))
                                    If Not (NodeAUX Is Nothing) Then

                                        'NÚMERO SEMPRE SEM DECIMAL
                                        .ORIGEM_ICMS = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(463, "Cóçüööö"))) 'OBRIGATÓRIO NA NT 2015

                                        'NÃO UTILIZAR STRING ABAIXO. SE USAR ALGO DE COMPARAÇÃO O RESTO FICA PROPENSO A NÃO FUNCIONAR SE POR ACASO TIVER ZEROS A ESQUERDA.
                                        .CST_ICMS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö"))) 'NÚMERO SEMPRE SEM DECIMAIS
                                        .BaseICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(633, "Cêàôüêö"))) 'NÚMERO 2 DECIMAIS
                                        .ValorICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(681, "Cêàôöêö"))) 'NÚMERO 2 DECIMAIS
                                        .PICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1353, "ÁëÞ7ÃÚÙ»½Ÿü8ÞÌ6"))) 'NÚMERO 2 DECIMAIS

                                        .PMVA_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(512, "Clöþöò÷®ÿì×1ŒÌÖö"))) 'NÚMERO 2 DECIMAIS
                                        .BaseICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(630, "Cêàôüô«Nç«"))) 'NÚMERO 2 DECIMAIS
                                        .PICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1745, "Á×ù½13÷Ÿ³74"))) 'NÚMERO 2 DECIMAIS

                                        .ValorICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(425, "Cêàôô«Nç«"))) 'NÚMERO 2 DECIMAIS

                                        .PReducaoBaseICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, "")) 'NÚMERO 2 DECIMAIS

                                        .ValorBaseFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, ""))
                                        .PFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(431, "Clúçc6ö")))
                                        .ValorFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(707, "Cêîúüêö"))) 'NÚMERO 2 DECIMAIS

                                        .ValorBaseFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(601, "Cêàôòçc6ö")))
                                        .PFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1173, "Á×úçákì1Õà®¼"))) 'Número com duas casas decimais, ex: 1,50% = 150
                                        .ValorFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(715, "Cêîòùòôöö"))) 'Número com duas casas decimais

                                    End If

                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(628, "C÷íç×Wâćü"))
                                    If Not (NodeAUX Is Nothing) Then

                                        'NÚMERO SEMPRE SEM DECIMAL
                                        .ORIGEM_ICMS = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(463, "Cóçüööö"))) 'OBRIGATÓRIO NA NT 2015

                                        'NÃO UTILIZAR STRING ABAIXO. SE USAR ALGO DE COMPARAÇÃO O RESTO FICA PROPENSO A NÃO FUNCIONAR SE POR ACASO TIVER ZEROS A ESQUERDA.
                                        .CST_ICMS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö"))) 'NÚMERO SEMPRE SEM DECIMAIS
                                        'OBS: ESTE GRUPO TEM ICMS
                                        .BaseICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(633, "Cêàôüêö"))) 'NÚMERO 2 DECIMAIS
                                        .ValorICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(681, "Cêàôöêö"))) 'NÚMERO 2 DECIMAIS
                                        .PICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1353, "ÁëÞ7ÃÚÙ»½Ÿü8ÞÌ6"))) 'NÚMERO 2 DECIMAIS
                                        .PReducaoBaseICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(707, "Cíñëç×ý÷ãâü»íùþöö"))) 'NÚMERO 2 DECIMAIS

                                        .ValorBaseFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, ""))
                                        .PFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(431, "Clúçc6ö")))
                                        .ValorFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(707, "Cêîúüêö"))) 'NÚMERO 2 DECIMAIS

                                    End If

                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(483, "Céîíöçö"))
                                    If Not (NodeAUX Is Nothing) Then

                                        'NÚMERO SEMPRE SEM DECIMAL
                                        .ORIGEM_ICMS = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(463, "Cóçüööö"))) 'OBRIGATÓRIO NA NT 2015

                                        'NÃO UTILIZAR STRING ABAIXO. SE USAR ALGO DE COMPARAÇÃO O RESTO FICA PROPENSO A NÃO FUNCIONAR SE POR ACASO TIVER ZEROS A ESQUERDA.
                                        .CST_ICMS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö"))) 'NÚMERO SEMPRE SEM DECIMAIS
                                        .BaseICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(633, "Cêàôüêö"))) 'NÚMERO 2 DECIMAIS
                                        .ValorICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(681, "Cêàôöêö"))) 'NÚMERO 2 DECIMAIS
                                        .PICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1353, "ÁëÞ7ÃÚÙ»½Ÿü8ÞÌ6"))) 'NÚMERO 2 DECIMAIS

                                        .PMVA_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(512, "Clöþöò÷®ÿì×1ŒÌÖö"))) 'NÚMERO 2 DECIMAIS
                                        .BaseICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(630, "Cêàôüô«Nç«"))) 'NÚMERO 2 DECIMAIS
                                        .PICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1745, "Á×ù½13÷Ÿ³74"))) 'NÚMERO 2 DECIMAIS
                                        .ValorICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(425, "Cêàôô«Nç«"))) 'NÚMERO 2 DECIMAIS
                                        .PReducaoBaseICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, "")) 'NÚMERO 2 DECIMAIS

                                        .ValorBaseFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(601, "Cêàôòçc6ö")))
                                        .PFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1173, "Á×úçákì1Õà®¼"))) 'Número com duas casas decimais, ex: 1,50% = 150
                                        .ValorFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(715, "Cêîòùòôöö"))) 'Número com duas casas decimais

                                    End If

                                    ' Only origin and CST are read in this group. Base, rate and
                                    ' value fields stay at defaults unless another group in this
                                    ' chain fills them.
                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(726, "Céðç»ÿêö"))
                                    If Not (NodeAUX Is Nothing) Then

                                        'NÚMERO SEMPRE SEM DECIMAL
                                        .ORIGEM_ICMS = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(463, "Cóçüööö"))) 'OBRIGATÓRIO NA NT 2015

                                        'NÃO UTILIZAR STRING ABAIXO. SE USAR ALGO DE COMPARAÇÃO O RESTO FICA PROPENSO A NÃO FUNCIONAR SE POR ACASO TIVER ZEROS A ESQUERDA.
                                        .CST_ICMS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö")))
                                    End If

                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, "")
                                    If Not (NodeAUX Is Nothing) Then

                                        'NÚMERO SEMPRE SEM DECIMAL
                                        .ORIGEM_ICMS = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(463, "Cóçüööö"))) 'OBRIGATÓRIO NA NT 2015

                                        'NÃO UTILIZAR STRING ABAIXO. SE USAR ALGO DE COMPARAÇÃO O RESTO FICA PROPENSO A NÃO FUNCIONAR SE POR ACASO TIVER ZEROS A ESQUERDA.
                                        .CST_ICMS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö"))) 'NÚMERO SEMPRE SEM DECIMAIS
                                        .BaseICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(633, "Cêàôüêö"))) 'NÚMERO 2 DECIMAIS
                                        .ValorICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(681, "Cêàôöêö"))) 'NÚMERO 2 DECIMAIS
                                        .PICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1353, "ÁëÞ7ÃÚÙ»½Ÿü8ÞÌ6"))) 'NÚMERO 2 DECIMAIS
                                        .PReducaoBaseICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(707, "Cíñëç×ý÷ãâü»íùþöö"))) 'NÚMERO 2 DECIMAIS

                                        .ValorBaseFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, ""))
                                        .PFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(431, "Clúçc6ö")))
                                        .ValorFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(707, "Cêîúüêö"))) 'NÚMERO 2 DECIMAIS

                                    End If

                                    ' Reads the retained-ST values and the effective ICMS fields.
                                    ' This group never touches BaseICMS or ValorICMS.
                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(595, "Céîíöè÷®ÿðö"))
                                    If Not (NodeAUX Is Nothing) Then

                                        'NÚMERO SEMPRE SEM DECIMAL
                                        .ORIGEM_ICMS = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(463, "Cóçüööö"))) 'OBRIGATÓRIO NA NT 2015

                                        'NÃO UTILIZAR STRING ABAIXO. SE USAR ALGO DE COMPARAÇÃO O RESTO FICA PROPENSO A NÃO FUNCIONAR SE POR ACASO TIVER ZEROS A ESQUERDA.
                                        .CST_ICMS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö"))) 'NÚMERO SEMPRE SEM DECIMAIS

                                        .BaseICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(630, "Cêàôüô«Nç«"))) 'NÚMERO 2 DECIMAIS
                                        .ValorICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(425, "Cêàôô«Nç«"))) 'NÚMERO 2 DECIMAIS

                                        .ValorBaseFCP_RetAntST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(777, "Cêàôòçc6öR«Ntçì"))) 'Número com duas casas decimais
                                        .PFCP_RetAntST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1344, "Á×úçákì1ÕÜóR«Ntçì"))) 'Número com duas casas decimais
                                        .ValorFCP_RetAntST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(758, "Cêîúçc6öR«Ntçì"))) 'Número com duas casas decimais

                                        ' Stored as the complement of the value read, not the
                                        ' value itself. For example, 20.00 read from the XML gives
                                        ' 80.00 here, and a missing field gives 100.00 if ValEx
                                        ' returns zero for it.
                                        .PercBaseICMSEfetivo = 100.0 - Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1180, "Á×ù½ÚÚõlÜû®lÒ"))) 'Número com duas casas decimais
                                        .ValorBaseICMSEfetivo = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1215, "Č×ù½ÚÚ¼lÜû®lÒ")))
                                        .PICMSEfetivo = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1292, "Á×ù½ÚÚÏë½½ù61"))) 'Número com duas casas decimais
                                        .ValorICMSEfetivo = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1219, "Cêàôô½ÚÚÏë½½ù61"))) 'Número com duas casas decimais
                                    End If

                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(624, "C¬÷½áíç×ãâùù»"))
                                    If Not (NodeAUX Is Nothing) Then

                                        'NÚMERO SEMPRE SEM DECIMAL
                                        .ORIGEM_ICMS = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(463, "Cóçüööö"))) 'OBRIGATÓRIO NA NT 2015

                                        'NÃO UTILIZAR STRING ABAIXO. SE USAR ALGO DE COMPARAÇÃO O RESTO FICA PROPENSO A NÃO FUNCIONAR SE POR ACASO TIVER ZEROS A ESQUERDA.
                                        .CST_ICMS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö"))) 'NÚMERO SEMPRE SEM DECIMAIS
                                        .BaseICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(633, "Cêàôüêö"))) 'NÚMERO 2 DECIMAIS
                                        .ValorICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(681, "Cêàôöêö"))) 'NÚMERO 2 DECIMAIS

                                        .PICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1353, "ÁëÞ7ÃÚÙ»½Ÿü8ÞÌ6"))) 'NÚMERO 2 DECIMAIS
                                        .PMVA_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(512, "Clöþöò÷®ÿì×1ŒÌÖö"))) 'NÚMERO 2 DECIMAIS

                                        .BaseICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(630, "Cêàôüô«Nç«"))) 'NÚMERO 2 DECIMAIS
                                        .PReducaoBaseICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(707, "Cíñëç×ý÷ãâü»íùþöö"))) 'NÚMERO 2 DECIMAIS

                                        .PICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1745, "Á×ù½13÷Ÿ³74"))) 'NÚMERO 2 DECIMAIS

                                        .ValorICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(425, "Cêàôô«Nç«"))) 'NÚMERO 2 DECIMAIS
                                        .PReducaoBaseICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, "")) 'NÚMERO 2 DECIMAIS
                                        .ValorBaseFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, ""))
                                        .PFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(431, "Clúçc6ö")))
                                        .ValorFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(707, "Cêîúüêö"))) 'NÚMERO 2 DECIMAIS


                                        'NOVO COM FCP

                                        .ValorBaseFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(601, "Cêàôòçc6ö")))
                                        .PFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1173, "Á×úçákì1Õà®¼"))) 'Número com duas casas decimais, ex: 1,50% = 150
                                        .ValorFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(715, "Cêîòùòôöö"))) 'Número com duas casas decimais

                                    End If

                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(1141, "Céîűéñîÿîîö"))
                                    If Not (NodeAUX Is Nothing) Then


                                        'NÚMERO SEMPRE SEM DECIMAL
                                        .ORIGEM_ICMS = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(463, "Cóçüööö"))) 'OBRIGATÓRIO NA NT 2015

                                        'NÃO UTILIZAR STRING ABAIXO. SE USAR ALGO DE COMPARAÇÃO O RESTO FICA PROPENSO A NÃO FUNCIONAR SE POR ACASO TIVER ZEROS A ESQUERDA.
                                        .CST_ICMS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö"))) 'NÚMERO SEMPRE SEM DECIMAIS

                                        'OBS: ESTE GRUPO TEM ICMS
                                        .BaseICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(633, "Cêàôüêö"))) 'NÚMERO 2 DECIMAIS
                                        .ValorICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(681, "Cêàôöêö"))) 'NÚMERO 2 DECIMAIS
                                        .PICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1353, "ÁëÞ7ÃÚÙ»½Ÿü8ÞÌ6"))) 'NÚMERO 2 DECIMAIS

                                        .PMVA_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(512, "Clöþöò÷®ÿì×1ŒÌÖö"))) 'NÚMERO 2 DECIMAIS
                                        .BaseICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(630, "Cêàôüô«Nç«"))) 'NÚMERO 2 DECIMAIS
                                        .PReducaoBaseICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(707, "Cíñëç×ý÷ãâü»íùþöö"))) 'NÚMERO 2 DECIMAIS
                                        .PICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1745, "Á×ù½13÷Ÿ³74"))) 'NÚMERO 2 DECIMAIS
                                        .ValorICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(425, "Cêàôô«Nç«"))) 'NÚMERO 2 DECIMAIS
                                        .PReducaoBaseICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, "")) 'NÚMERO 2 DECIMAIS

                                        .ValorBaseFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, ""))  'Número com duas casas decimais
                                        .PFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(431, "Clúçc6ö"))) 'Número com duas casas decimais
                                        .ValorFCP = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(707, "Cêîúüêö"))) 'Número com duas casas decimais

                                        .ValorBaseFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(601, "Cêàôòçc6ö")))  'Número com duas casas decimais
                                        .PFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1173, "Á×úçákì1Õà®¼"))) 'Número com duas casas decimais
                                        .ValorFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(715, "Cêîòùòôöö"))) 'Número com duas casas decimais
                                    End If

                                    ' Fills the Simples credit fields. Origin and CST are replaced
                                    ' here if an earlier group in this chain already set them.
                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(876, "CéîíöçëëÙûéîîö"))
                                    If Not (NodeAUX Is Nothing) Then

                                        'NÚMERO SEMPRE SEM DECIMAL
                                        .ORIGEM_ICMS = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(463, "Cóçüööö"))) 'OBRIGATÓRIO NA NT 2015

                                        'QUANTO AO SIMPLES NACIONAL A TAG CSOSN É EXCLUSIVO PARA O SIMPLES NACIONAL.
                                        .CST_ICMS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, ""))

                                        .SimplesPercCreditoICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(707, "Clðç»Ÿ½ÚûâÚì®ü÷ĜììüïÊì1ÿ7ô"))) 'NÚMERO 2 DECIMAIS
                                        .SimplesValorCreditoICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(684, "Clðç»Ÿ½ÚûâÚì®ü÷Ĝïìêü1ÿ7ô"))) 'NÚMERO 2 DECIMAIS

                                    End If

                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, "")
                                    If Not (NodeAUX Is Nothing) Then

                                        'NÚMERO SEMPRE SEM DECIMAL
                                        .ORIGEM_ICMS = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(463, "Cóçüööö"))) 'OBRIGATÓRIO NA NT 2015

                                        .CST_ICMS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, ""))
                                    End If

                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, "")
                                    If Not (NodeAUX Is Nothing) Then

                                        'NÚMERO SEMPRE SEM DECIMAL
                                        .ORIGEM_ICMS = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(463, "Cóçüööö"))) 'OBRIGATÓRIO NA NT 2015

                                        .CST_ICMS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, ""))

                                        .PMVA_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(512, "Clöþöò÷®ÿì×1ŒÌÖö"))) 'NÚMERO 2 DECIMAIS
                                        .BaseICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(630, "Cêàôüô«Nç«"))) 'NÚMERO 2 DECIMAIS
                                        .PICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1745, "Á×ù½13÷Ÿ³74"))) 'NÚMERO 2 DECIMAIS
                                        .ValorICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(425, "Cêàôô«Nç«"))) 'NÚMERO 2 DECIMAIS

                                        .SimplesPercCreditoICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(707, "Clðç»Ÿ½ÚûâÚì®ü÷ĜììüïÊì1ÿ7ô"))) 'NÚMERO 2 DECIMAIS
                                        .SimplesValorCreditoICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(684, "Clðç»Ÿ½ÚûâÚì®ü÷Ĝïìêü1ÿ7ô"))) 'NÚMERO 2 DECIMAIS

                                        .ValorBaseFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(601, "Cêàôòçc6ö")))
                                        .PFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1173, "Á×úçákì1Õà®¼")))
                                        .ValorFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(715, "Cêîòùòôöö"))) 'Número com duas casas decimais
                                    End If

                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(515, "Céð÷ðù»ÿêö"))
                                    If Not (NodeAUX Is Nothing) Then

                                        'NÚMERO SEMPRE SEM DECIMAL
                                        .ORIGEM_ICMS = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(463, "Cóçüööö"))) 'OBRIGATÓRIO NA NT 2015

                                        .CST_ICMS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, ""))

                                        .PMVA_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(512, "Clöþöò÷®ÿì×1ŒÌÖö"))) 'NÚMERO 2 DECIMAIS
                                        .BaseICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(630, "Cêàôüô«Nç«"))) 'NÚMERO 2 DECIMAIS
                                        .PICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1745, "Á×ù½13÷Ÿ³74"))) 'NÚMERO 2 DECIMAIS
                                        .ValorICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(425, "Cêàôô«Nç«"))) 'NÚMERO 2 DECIMAIS

                                        .ValorBaseFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(601, "Cêàôòçc6ö")))
                                        .PFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1173, "Á×úçákì1Õà®¼")))
                                        .ValorFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(715, "Cêîòùòôöö"))) 'Número com duas casas decimais
                                    End If

                                    ' Both ST fields are forced to zero before the retained-ST
                                    ' fields are read. Any ST base or value taken from an earlier
                                    ' group in this chain is discarded.
                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(695, "Céîűéñîöêö"))
                                    If Not (NodeAUX Is Nothing) Then


                                        'NÚMERO SEMPRE SEM DECIMAL
                                        .ORIGEM_ICMS = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(463, "Cóçüööö"))) 'OBRIGATÓRIO NA NT 2015

                                        .CST_ICMS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, ""))
                                        .BaseICMS_ST = 0
                                        .ValorICMS_ST = 0

                                        .BaseICMS_ST_RetAnt = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(761, "Cêàôüô«Nç«R«Ntçì"))) 'NÚMERO 2 DECIMAIS
                                        .ValorICMS_ST_RetAnt = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(542, "Cêàôô«Nç«R«Ntçì"))) 'NÚMERO 2 DECIMAIS


                                        'NOVO COM FCP
                                        .ValorBaseFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(601, "Cêàôòçc6ö")))
                                        .PFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1173, "Á×úçákì1Õà®¼")))
                                        .ValorFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(715, "Cêîòùòôöö"))) 'Número com duas casas decimais.

                                        .ValorBaseFCP_RetAntST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(777, "Cêàôòçc6öR«Ntçì"))) 'Número com duas casas decimais
                                        .PFCP_RetAntST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1344, "Á×úçákì1ÕÜóR«Ntçì"))) 'Número com duas casas decimais
                                        .ValorFCP_RetAntST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(758, "Cêîúçc6öR«Ntçì"))) 'Número com duas casas decimais

                                        ' Same complement rule as the other group: 100 minus the
                                        ' value read, for example 12.50 becomes 87.50.
                                        .PercBaseICMSEfetivo = 100.0 - Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1180, "Á×ù½ÚÚõlÜû®lÒ"))) 'Número com duas casas decimais
                                        .ValorBaseICMSEfetivo = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1215, "Č×ù½ÚÚ¼lÜû®lÒ")))
                                        .PICMSEfetivo = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1292, "Á×ù½ÚÚÏë½½ù61"))) 'Número com duas casas decimais
                                        .ValorICMSEfetivo = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1219, "Cêàôô½ÚÚÏë½½ù61"))) 'Número com duas casas decimais

                                    End If

                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, "")
                                    If Not (NodeAUX Is Nothing) Then


                                        'NÚMERO SEMPRE SEM DECIMAL
                                        .ORIGEM_ICMS = Numeros.Val(LeCampoXML_R(NodeAUX, Ctextoc(463, "Cóçüööö"))) 'OBRIGATÓRIO NA NT 2015

                                        .CST_ICMS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, ""))

                                        'OBS: ESTE GRUPO TEM ICMS
                                        .BaseICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(633, "Cêàôüêö"))) 'NÚMERO 2 DECIMAIS
                                        .PICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1353, "ÁëÞ7ÃÚÙ»½Ÿü8ÞÌ6"))) 'NÚMERO 2 DECIMAIS
                                        .ValorICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(681, "Cêàôöêö"))) 'NÚMERO 2 DECIMAIS

                                        .PMVA_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(512, "Clöþöò÷®ÿì×1ŒÌÖö"))) 'NÚMERO 2 DECIMAIS
                                        .BaseICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(630, "Cêàôüô«Nç«"))) 'NÚMERO 2 DECIMAIS
                                        .PICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1745, "Á×ù½13÷Ÿ³74"))) 'NÚMERO 2 DECIMAIS
                                        .ValorICMS_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(425, "Cêàôô«Nç«"))) 'NÚMERO 2 DECIMAIS

                                        .SimplesPercCreditoICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(707, "Clðç»Ÿ½ÚûâÚì®ü÷ĜììüïÊì1ÿ7ô"))) 'NÚMERO 2 DECIMAIS
                                        .SimplesValorCreditoICMS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(684, "Clðç»Ÿ½ÚûâÚì®ü÷Ĝïìêü1ÿ7ô"))) 'NÚMERO 2 DECIMAIS

                                        .ValorBaseFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(601, "Cêàôòçc6ö")))  'Número com duas casas decimais
                                        .PFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(1173, "Á×úçákì1Õà®¼"))) 'Número com duas casas decimais
                                        .ValorFCP_ST = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(715, "Cêîòùòôöö"))) 'Número com duas casas decimais
                                    End If

                                End With

                            End If

                            'SE NÃO PODE PREENCHER INFORMAÇÕES ABAIXO A BASE DE CÁLCULO E VALOR.
                            'PARÂMETROS BLOQUEADOS
                            '/////////////////////////////////////////////////////////////////////////
                            NodeAux_imposto = Nothing
                            ' The IPI group is read after the ICMS chain, so its ValorIPI replaces
                            ' the value taken from the block above when both are present.
                            NodeAux_imposto = RetornaNodeXML(NodeAUX2, Ctextoc(626, "Cíöðö"), "", False, False)
                            If Not (NodeAux_imposto Is Nothing) Then
                                With produtosNF(Sequencial).Imposto

                                    ' Read with Numeros.Val, so any fractional part is not kept.
                                    .EnquadramentoIPI = Numeros.Val(LeCampoXML_R(NodeAux_imposto, ""))
                                    ' Zero, negative or missing values are all stored as 999, so
                                    ' later code never sees a value of 0 or below here. For
                                    ' example, 0 becomes 999, while 301 stays 301.
                                    If .EnquadramentoIPI <= 0 Then
                                        .EnquadramentoIPI = 999
                                    End If

                                    ' Both IPI subgroups below set CST_IPI. When both are present,
                                    ' the second one wins.
                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(527, "Cîí÷û»ÿ"))
                                    If Not (NodeAUX Is Nothing) Then

                                        .CST_IPI = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö")))
                                        .BaseIPI = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(633, "Cêàôüêö")))
                                        .PIPI = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(524, "Céíçöü"))) 'NÚMERO 2 DECIMAIS
                                        ' True only when the rate is zero or less and the second
                                        ' amount is positive. For example, a rate of 0 with 1.50
                                        ' gives True, and a rate of 5.00 gives False. And
                                        ' evaluates both sides, so the field is always read.
                                        .PautaIPI = (.PIPI <= 0) And (Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(778, "Cíçuç«Nç«Iö"))) > 0)

                                        'Retorna valor total de IPI
                                        .ValorIPI = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(618, "Clíóîüöö")))
                                    End If


                                    ' Only CST_IPI is read here. Base, rate and value stay as set
                                    ' by the subgroup above, or at their defaults.
                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(490, "C÷íçóëö"))
                                    If Not (NodeAUX Is Nothing) Then

                                        .CST_IPI = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö")))

                                    End If

                                End With
                            End If

                            NodeAux_imposto = Nothing
                            NodeAux_imposto = RetornaNodeXML(NodeAUX2, Ctextoc(513, "Céðñòñîüðö"), "", False, False)
                            If Not (NodeAux_imposto Is Nothing) Then

                                With produtosNF(Sequencial).Imposto

                                    ' PIS subgroups are probed in sequence with no exit after a
                                    ' match. A later present subgroup overwrites CST_PIS and the
                                    ' amounts of an earlier one.
                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(517, "Céïýu÷öé"))
                                    If Not (NodeAUX Is Nothing) Then

                                        .CST_PIS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö")))
                                        .BasePIS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(633, "Cêàôüêö")))
                                        .ValorPIS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(475, "Cêàôðö")))
                                        .PPIS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(525, "Céïücçö")))
                                    End If

                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(856, "Cïòíçí÷öâéîö"))
                                    If Not (NodeAUX Is Nothing) Then

                                        .CST_PIS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö")))
                                        ' Reads a different base field from the other PIS
                                        ' subgroups, so BasePIS may come from a differently named
                                        ' element depending on which subgroup is present.
                                        .BasePIS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(633, "Cêàôîûö")))
                                        .ValorPIS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(475, "Cêàôðö")))
                                        .PPIS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(522, "Céïüöéîö")))
                                    End If

                                    ' Only CST_PIS is set here, so the amounts from an earlier
                                    ' subgroup or the defaults remain.
                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(569, "Cïîýóëö"))
                                    If Not (NodeAUX Is Nothing) Then

                                        .CST_PIS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö")))

                                    End If


                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(838, "Labelê½ÛÙÚÛü»ãðö"))
                                    If Not (NodeAUX Is Nothing) Then

                                        .CST_PIS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö")))

                                        .BasePIS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(633, "Cêàôüêö")))
                                        .ValorPIS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(475, "Cêàôðö")))
                                        .PPIS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(525, "Céïücçö")))

                                    End If

                                End With
                            End If

                            NodeAux_imposto = RetornaNodeXML(NodeAUX2, Ctextoc(482, "C÷íçöðéîö"), "", False, False)
                            If Not (NodeAux_imposto Is Nothing) Then

                                With produtosNF(Sequencial).Imposto

                                    ' COFINS follows the same rule as PIS: every present subgroup
                                    ' is read in order, and the later one wins for the fields it
                                    ' reads.
                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(538, "Céïö÷üöÏ÷íçöðéîö"))
                                    If Not (NodeAUX Is Nothing) Then

                                        'COFINS
                                        .CST_COFINS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö")))
                                        .BaseCOFINS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(633, "Cêàôüêö")))
                                        .ValorCOFINS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(485, "Cêàôàôöö")))
                                        .PCOFINS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(528, "Céàîýøöëö"))) 'NÚMERO 2 DECIMAIS

                                    End If

                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(541, "Céàîýöðèîö"))
                                    If Not (NodeAUX Is Nothing) Then

                                        'COFINS
                                        .CST_COFINS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö")))
                                        ' Like the matching PIS subgroup, the base comes from a
                                        ' differently named element than in the other COFINS
                                        ' subgroups.
                                        .BaseCOFINS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(633, "Cêàôîûö")))
                                        .ValorCOFINS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(485, "Cêàôàôöö")))
                                        .PCOFINS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(522, "Céïüöéîö")))

                                    End If

                                    'INCLUSÃO DAS TAGS "PISOUTR" E COFINSQT
                                    'DATA DA INCLUSÃO: 24/08/2012

                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(836, "C®úý÷è÷½ãÚäÚèùö"))
                                    ' Only the CST is taken. The amounts keep the values from an
                                    ' earlier subgroup or the defaults.
                                    If Not (NodeAUX Is Nothing) Then

                                        .CST_COFINS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö")))

                                    End If

                                    NodeAUX = RetornaPrimeiroNodeXML(NodeAux_imposto, Ctextoc(845, "C®×ãâÚäÚèùö"))
                                    If Not (NodeAUX Is Nothing) Then

                                        'COFINS
                                        .CST_COFINS = Formatacao.So_Numeros(LeCampoXML_R(NodeAUX, Ctextoc(400, "Céòö")))
                                        .BaseCOFINS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(633, "Cêàôüêö")))
                                        .ValorCOFINS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(485, "Cêàôàôöö")))
                                        .PCOFINS = Numeros.ValEx(LeCampoXML_R(NodeAUX, Ctextoc(528, "Céàîýøöëö")))

                                    End If

                                End With

                            End If

                            'ICMS PARTILHA
                            'OBS: A TAGS UTILIZADAS NÃO CONROLAM NADA, POIS A PORTARIA 
                            'INTERMINISTERIAL 275/09 E SEUS ADENDOS FORAM CANCELADAS.
                            NodeAux_imposto = RetornaNodeXML(NodeAUX2, Ctextoc(604, "Céïùýïðñüèçìö"), "", False, False)
                            If Not (NodeAux_imposto Is Nothing) Then

                                ' These values go into the separate ICMSUFDest record and do not
                                ' overwrite the ICMS fields read above.
                                With produtosNF(Sequencial).Imposto.ICMSUFDest

                                    .BaseICMS = Numeros.ValEx(LeCampoXML_R(NodeAux_imposto, Ctextoc(548, "Céçs÷÷ö"))) 'Número dois decimais
                                    .PICMS_FCP = Numeros.ValEx(LeCampoXML_R(NodeAux_imposto, Ctextoc(677, "Céçs÷÷öúçìö"))) 'Número dois decimais
                                    .PICMS_DentroUF = Numeros.ValEx(LeCampoXML_R(NodeAux_imposto, Ctextoc(570, "Clëæ÷÷öùÞö"))) 'Número dois decimais
                                    .PICMS_InterUF = Numeros.ValEx(LeCampoXML_R(NodeAux_imposto, Ctextoc(631, "Clëæ÷÷öøó÷ùö"))) 'Número dois decimais
                                    .PICMS_Partilha = Numeros.ValEx(LeCampoXML_R(NodeAux_imposto, Ctextoc(711, "Clëæ÷÷öǻǟÉöÎÍ"))) 'Número dois decimais
                                    .ValorICMS_FCP = Numeros.ValEx(LeCampoXML_R(NodeAux_imposto, Ctextoc(683, "Cêàôúçìö"))) 'Número dois decimais
                                    .ValorICMS_Destino = Numeros.ValEx(LeCampoXML_R(NodeAux_imposto, Ctextoc(682, "Cêàôùöéïþöö"))) 'Número dois decimais
                                    .ValorICMS_Remetente = Numeros.ValEx(LeCampoXML_R(NodeAux_imposto, Ctextoc(728, "Cêàô»÷öéïþöö"))) 'Número dois decimais

                                End With

                            End If
                            'TAG para ISSQN (Prestações de Serviço) - op
                            NodeAux_imposto = RetornaNodeXML(NodeAUX2, Ctextoc(680, "Céïöò÷öïêì÷ûôäö"), "", False, False)
                            ' TipoServico is assigned only inside this block. Items without this
                            ' group keep the default value of TipoServico.
                            If Not (NodeAux_imposto Is Nothing) Then

                                With produtosNF(Sequencial).Imposto
                                    .BaseISSQN = Numeros.ValEx(LeCampoXML_R(NodeAux_imposto, Ctextoc(633, "Cêàôüêö"))) 'Número com dois decimais
                                    .PISSQN = Numeros.ValEx(LeCampoXML_R(NodeAux_imposto, Ctextoc(522, "Céïþö")))  'Número com dois decimais
                                    .ValorISSQN = Numeros.ValEx(LeCampoXML_R(NodeAux_imposto, Ctextoc(682, "Cêàôðö"))) 'Número com dois decimais

                                    'TRECHO IMPLEMENTADO PAR CONTROLE DE CAMPO 
                                    'TIPO SERVIÇO ATUAL PADRÃO SIM NA ANTIGA APLICAÇÃO
                                    'Se o CFOP for serviço habilitava o ISSQN ao contrário do Windows
                                    'Que só habilita pela informação no XML ou no procedimento de leitura NFe.VB

                                    Dim BooIsSqnCFOP As Boolean

                                    'O que poderia ser refinado mais com a consulta nas tabelas de CFOP
                                    'Mas esta diferença é tão pequena que está OK.

                                    BooIsSqnCFOP = False
                                    ' CFOP is compared as a number, so it must hold only digits to
                                    ' match. Text that Val cannot read fully will not equal any of
                                    ' the listed codes.
                                    Select Case Numeros.Val(produtosNF(Sequencial).Produto.CFOP)

                                        ' Any of these four codes marks the item as a service even
                                        ' when every ISSQN amount is zero.
                                        Case 5124, 6124, 5933, 6933
                                            BooIsSqnCFOP = True
                                    End Select

                                    ' Or evaluates every operand. A single positive ISSQN amount
                                    ' or a listed CFOP is enough to set True; otherwise the result
                                    ' is False.
                                    produtosNF(Sequencial).Produto.TipoServico = ((.PISSQN > 0) Or (.BaseISSQN > 0) Or (.ValorISSQN > 0) Or BooIsSqnCFOP)
                                End With
                            End If

                        End If
                        NodeAUX = Nothing
                        Sequencial += 1

                    End If
                End If

            Next
            ' The count equals the number of items read, which is the same as Sequencial after the
            ' loop.
            QTDItens = Sequencial
            LerProdutosNF = produtosNF

        End Function

    End Class
End Namespace
