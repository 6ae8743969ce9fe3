' Maps one loaded electronic invoice XML, already held in NodeXML, onto an NFeNotaFiscal object.
' It reads the XML section by section. For each section it points caminho at a chain of element
' names and calls LeCampoXML once per field, and it hands repeating groups to helpers: references,
' products, installments, payment forms, additional-info parsing and correction letters. Emitter,
' recipient and carrier records are matched through the ProcurarTerceiro and ProcurarTransp
' events. The order of sections matters. The header dates must be filled before the installments
' are read, products before the totals, and the recipient lookup before LeTiposPagamento, which
' overwrites Terceiro.Codigo.
Imports System.Text, System.Xml, System.Text.RegularExpressions
Imports NORRARA
Imports NORRARA.Formatacao, NORRARA.Arquivos, NORRARA.Numeros, QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.FuncoesNFe, QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.EstruturaNFe
Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.FuncoesNFE_Impressao, QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.FuncoesNFe_Devolucao

Namespace Quadatro.Recursos.Faturamento.NFE.Util

    Partial Public NotInheritable Class CarregaXmlNFe

        ''' <summary>
        ''' Fills nota from the loaded invoice XML (NodeXML), group by group, and returns True
        ''' whenever it reaches the end. A date that CDate cannot parse throws out of this method
        ''' rather than returning False.
        ''' </summary>
        Private Function CarregarNotaFiscal(ByVal arquivo As String, ByRef nota As NFeNotaFiscal, ByRef mensagem As String, ByVal validar As Boolean, ByVal xmlOriginal As String, ByVal xmlDPEC As String) As Boolean
            ' Element path handed to every LeCampoXML call. It is reassigned before each section,
            ' so a field is read relative to the most recent assignment above it.
            Dim caminho() As String
            ' Holds the recipient's indIEDest value, parsed with Val, so a missing tag gives 0.
            Dim indIE As Double
            Dim valor As String = String.Empty
            caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_ide}
            With nota.Cabecalho
                ' Val turns an empty or non-numeric model into 0. Only models 55 and 65 set
                ' TipoXmlNFe; any other value leaves whatever the object already held.
                .ModeloNF = Val(LeCampoXML(NFe.nci_Modelo, caminho, String.Empty, False, False))
                If .ModeloNF = 55 Then
                    .TipoXmlNFe = TiposNFe.NFe
                ElseIf .ModeloNF = 65 Then
                    .TipoXmlNFe = TiposNFe.NFCe
                End If
                .CodigoUF = Val(LeCampoXML(NFe.nci_cUF, caminho, String.Empty, False, False))
                .CodigoNF = Val(LeCampoXML(NFe.nci_cNF, caminho, String.Empty, False, False))
                .DescricaoCFOP = Trim(LeCampoXML(NFe.nci_natOp, caminho, String.Empty, False, False))
                .SerieNF = Trim(LeCampoXML(NFe.nci_serie, caminho, String.Empty, False, False))
                .NumeroNF = Val(LeCampoXML(NFe.nci_nNF, caminho, String.Empty, False, False))
                ' The date-only field of the older layout is tried first. Only when it is empty does
                ' the combined date-and-time field get used, and only that branch fills HoraEmissao.
                valor = LeCampoXML(NFe.nci_dEmi, caminho, String.Empty, False, False)
                If valor.Equals(String.Empty) Then
                    valor = LeCampoXML(NFe.nci_dhEmi, caminho, String.Empty, True, False)
                    ' Starts from the same minimum sentinel date that this method uses elsewhere
                    ' to mean "no date".
                    Dim dataEmissao As DateTime = New DateTime(1753, 1, 1)
                    ' A full timestamp with a UTC offset is tried as is first. If that fails, the
                    ' first 19 characters are tried, which is the yyyy-MM-ddTHH:mm:ss part with
                    ' the offset cut off.
                    If DateTime.TryParse(valor, dataEmissao) Then
                        .DataEmissao = dataEmissao.Date
                    ElseIf DateTime.TryParse(Left(valor, 19), dataEmissao) Then
                        .DataEmissao = dataEmissao.Date
                    Else
                        ' Last attempt, reached only when both TryParse calls failed.
                        dataEmissao = CDate(valor)
                        .DataEmissao = dataEmissao.Date
                    End If
                    ' The time is taken from the same parsed value, so the emission date and hour
                    ' always come from one parse.
                    .HoraEmissao = Formata_Hora(dataEmissao, True)
                Else
                    .DataEmissao = FuncoesNFe.ProcessaDataXML(valor)
                    .HoraEmissao = String.Empty
                End If
                ' The exit/entry date follows the same rule as emission: the date-only field
                ' first, then the combined field.
                valor = LeCampoXML(NFe.nci_dSaiEnt, caminho, String.Empty, False, False)
                If valor.Equals(String.Empty) Then
                    valor = LeCampoXML(NFe.nci_dhSaiEnt, caminho, String.Empty, True, False)
                    If valor.Equals(String.Empty) Then
                        ' With neither field present, the sentinel date and an empty hour mean the
                        ' invoice carries no exit date.
                        .EmbarqueData = New DateTime(1753, 1, 1)
                        .EmbarqueHora = String.Empty
                    Else
                        .EmbarqueData = CDate(valor).Date
                        ' TimeOfDay.ToString gives an hh:mm:ss text; for example, a combined value
                        ' ending in T14:30:00 yields "14:30:00".
                        .EmbarqueHora = CDate(valor).TimeOfDay.ToString
                    End If
                Else
                    .EmbarqueData = FuncoesNFe.ProcessaDataXML(valor)
                    ' ProcessaDataXML results at or before the sentinel are treated as no date, so
                    ' no separate hour field is read for them.
                    If .EmbarqueData <= New DateTime(1753, 1, 1) Then
                        .EmbarqueHora = String.Empty
                    Else
                        .EmbarqueHora = Trim(LeCampoXML(NFe.nci_hSaiEnt, caminho, String.Empty, False, False))
                    End If
                    ' An hour equal to the Texto314 placeholder is stored as empty, the same as a
                    ' missing hour.
                    If .EmbarqueHora = NFe.Texto314 Then .EmbarqueHora = String.Empty
                End If
                .TipoNF = Val(LeCampoXML(NFe.nci_tpNF, caminho, String.Empty, False, False))
                .ModeloNF = Val(LeCampoXML(NFe.nci_Modelo, caminho, String.Empty, False, False))
                If .ModeloNF = 55 Then
                    .TipoXmlNFe = TiposNFe.NFe
                ElseIf .ModeloNF = 65 Then
                    .TipoXmlNFe = TiposNFe.NFCe
                End If
                .CodigoCidade = Val(LeCampoXML(NFe.nci_cMunFG, caminho, String.Empty, False, False))
                .TipoImpressao = Val(LeCampoXML(NFe.nci_tpImp, caminho, String.Empty, False, False))
                .TipoEmissao = Val(LeCampoXML(NFe.nci_tpEmis, caminho, String.Empty, False, False))
                .DV = Val(LeCampoXML(NFe.nci_cDV, caminho, String.Empty, False, False))
                .TipoAmbiente = Val(LeCampoXML(NFe.nci_tpAmb, caminho, String.Empty, False, False))
                .FinalidadeNF = Val(LeCampoXML(NFe.nci_FinalidadeNF, caminho, String.Empty, False, False))
                .IndicaConsumidor = Val(LeCampoXML(NFe.nci_IndicaConsumidor, caminho, String.Empty, False, False))
                .IndicaPresenca = Val(LeCampoXML(NFe.nci_indPres, caminho, String.Empty, False, False))
                .Processo = Val(LeCampoXML(NFe.nci_ProcessoEmissao, caminho, String.Empty, False, False))
                ' Contingency data is read only when the emission type is not normal; for normal
                ' emission these fields keep their prior values.
                If .TipoEmissao <> NFeTiposEmissao.NFeTipoEmissaoNormal Then
                    Try
                        ' Left(…, 19) drops any UTC offset before parsing. An empty or unparsable
                        ' value throws and lands in the Catch, which stores the sentinel date and
                        ' the Texto314 placeholder.
                        Dim dataContingencia As DateTime = DateTime.Parse(Left(LeCampoXML(NFe.nci_Contingencia_Data, caminho, String.Empty, True, False), 19))
                        .Contingencia.Data = dataContingencia.Date
                        .Contingencia.Hora = Formata_Hora(dataContingencia, True)
                    Catch
                        .Contingencia.Data = New DateTime(1753, 1, 1)
                        .Contingencia.Hora = NFe.Texto314
                    End Try
                    .Contingencia.Motivo = LeCampoXML("motivo", caminho, String.Empty, False, False)
                    ' DPEC details are taken from the separate xmlDPEC text, and only when that
                    ' text is non-blank and the emission type is the DPEC contingency.
                    If Trim(xmlDPEC) <> String.Empty Then
                        If .TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoContingenciaDPEC Then
                            nota.DPEC.Numero = Trim(XHtml.LerTag("nDPEC", xmlDPEC, True, "", False))
                            ' Falls back to the protocol tag when the registration number tag is
                            ' absent or empty.
                            If nota.DPEC.Numero = String.Empty Then nota.DPEC.Numero = Trim(XHtml.LerTag(NFe.nci_Protocolo, xmlDPEC, True, "", False))
                            Try
                                Dim textoData As String = Trim(XHtml.LerTag("dhRegDPEC", xmlDPEC, True, "", False))
                                ' The registration timestamp tag is preferred. The event timestamp
                                ' is used only when it is empty.
                                If textoData = String.Empty Then textoData = Trim(XHtml.LerTag("dhEvento", xmlDPEC, True, "", False))
                                ' A failed conversion is swallowed by the empty Catch, leaving
                                ' DPEC.Data and DPEC.Hora as they were.
                                Dim dataDPEC As DateTime = CDate(textoData)
                                nota.DPEC.Data = dataDPEC.Date
                                nota.DPEC.Hora = Formata_Hora(dataDPEC, True)
                            Catch
                            End Try
                        End If
                    End If
                End If
                ' Operation type 0 is the one this code treats as an entry invoice; any other
                ' value, including a missing tag read as 0 by Val, follows the same comparison.
                .TipoEntrada = (.TipoNF = 0)
            End With
            caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_ide, NFe.nci_NFeReferenciadas}
            nota.Cabecalho.NFsReferenciadas = CarregaReferencias(caminho)
            ' CarregaReferencias can return Nothing. ReDim to -1 replaces it with a zero-length
            ' array, so callers can read Length without a null check.
            If nota.Cabecalho.NFsReferenciadas Is Nothing Then ReDim nota.Cabecalho.NFsReferenciadas(-1)
            caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_emit}
            With nota.Emitente
                ' The CRT code is kept on the invoice and two flags are derived from it: Simples
                ' or Simples-exceeded sets EmitenteNoSimples, and only Simples-exceeded sets the
                ' second flag.
                nota.EmpresaNoSimples = Val(LeCampoXML(NFe.nci_Emit_CRT, caminho, String.Empty, False, False))
                .EmitenteNoSimples = (nota.EmpresaNoSimples = NFeSituacaoTributEmit.NFeSibTribEmitSimples OrElse nota.EmpresaNoSimples = NFeSituacaoTributEmit.NFeSibTribEmitSimplesExcedido)
                .EmitenteNoSimplesFaturamentoExcedido = (nota.EmpresaNoSimples = NFeSituacaoTributEmit.NFeSibTribEmitSimplesExcedido)
                .DOC1 = So_Numeros(LeCampoXML(NFe.nci_CNPJ, caminho, String.Empty, False, False), False)
                .TipoPF = False
                ' CNPJ is tried first. If it gives no digits, CPF is read and TipoPF becomes True,
                ' even when CPF is also empty.
                If .DOC1 = String.Empty Then .DOC1 = So_Numeros(LeCampoXML(NFe.nci_CPF, caminho, String.Empty, False, False), False) : .TipoPF = True
                ' Raised as soon as the document number is known, before the name is read, so
                ' handlers see only DOC1 and the current Codigo.
                RaiseEvent ProcurarTerceiro(.DOC1, .Codigo)
                .Nome = Trim(LeCampoXML(NFe.nci_Emit_Razao, caminho, String.Empty, False, False))
                .IE = Trim(LeCampoXML(NFe.nci_Emit_IE, caminho, String.Empty, False, False))
                ' The emitter's IE indicator is always Auto here; only the recipient reads
                ' indIEDest.
                .TipoIE = TiposIndIEDest.Auto
                .IE_ST = Trim(LeCampoXML(NFe.nci_Emit_ISUF, caminho, String.Empty, False, False))
                .IM = So_Numeros(LeCampoXML(NFe.nci_Emit_IM, caminho, String.Empty, False, False), False)
                .CNAE = So_Numeros(LeCampoXML(NFe.nci_Emit_CNAE, caminho, String.Empty, False, False), False)
            End With
            caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_emit, NFe.nci_Emit_Endereco}
            With nota.Emitente.Endereco
                .Rua = Trim(LeCampoXML(NFe.nci_Emit_Rua, caminho, String.Empty, False, False))
                .Numero = Trim(LeCampoXML(NFe.nci_Emit_Numero, caminho, String.Empty, False, False))
                .Complemento = Trim(LeCampoXML(NFe.nci_Emit_Complemento, caminho, String.Empty, False, False))
                .Bairro = Trim(LeCampoXML(NFe.nci_Emit_Bairro, caminho, String.Empty, False, False))
                .CidadeIBGE = Val(So_Numeros(LeCampoXML(NFe.nci_Emit_cMun, caminho, String.Empty, False, False), False))
                .Cidade = Trim(LeCampoXML(NFe.nci_Emit_xMun, caminho, String.Empty, False, False))
                .UF = UCase(Trim(LeCampoXML("uf", caminho, String.Empty, False, False)))
                .Pais = Trim(LeCampoXML(NFe.nci_Emit_Pais, caminho, String.Empty, False, False))
                .PaisBACEN = Val(So_Numeros(LeCampoXML(NFe.nci_Emit_cPais, caminho, String.Empty, False, False), False))
                .CEP = So_Numeros(LeCampoXML("cep", caminho, String.Empty, False, False), False)
                .Fone = Trim(LeCampoXML(NFe.nci_Emit_Fone, caminho, String.Empty, False, False))
            End With
            caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_dest}
            With nota.Terceiro
                .DOC1 = So_Numeros(LeCampoXML(NFe.nci_CNPJ, caminho, String.Empty, False, False), False)
                ' The foreign ID is stored untrimmed and without digit filtering, unlike CNPJ and
                ' CPF.
                .IdEstrangeiro = LeCampoXML(NFe.nci_idEstrangeiro, caminho, String.Empty, False, False)
                .TipoPF = False
                If .DOC1 = String.Empty Then .DOC1 = So_Numeros(LeCampoXML(NFe.nci_CPF, caminho, String.Empty, False, False), False) : .TipoPF = True
                RaiseEvent ProcurarTerceiro(.DOC1, .Codigo)
                .Nome = Trim(LeCampoXML(NFe.nci_Emit_Razao, caminho, String.Empty, False, False))
                ' The IE is kept raw until the check below, so the literal ISENTO survives.
                .IE = LeCampoXML(NFe.nci_Emit_IE, caminho, String.Empty, False, False)
                indIE = Val(LeCampoXML(NFe.nci_indIEDest, caminho, String.Empty, False, False))
                ' Maps indIEDest: 9 gives non-contributor, 2 gives exempt, 1 gives contributor,
                ' and anything else, including a missing tag (0), gives Auto.
                If indIE = 9 Then
                    .TipoIE = TiposIndIEDest.NaoContribuinte
                ElseIf indIE = 2 Then
                    .TipoIE = TiposIndIEDest.Isento
                ElseIf indIE = 1 Then
                    .TipoIE = TiposIndIEDest.Contribuinte
                Else
                    .TipoIE = TiposIndIEDest.Auto
                End If
                ' The comparison is exact. "ISENTO" is kept, and any other text is reduced to
                ' digits, so "123.456.789" becomes "123456789".
                If .IE <> "ISENTO" Then .IE = So_Numeros(.IE, False)
            End With
            caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_dest, NFe.nci_Dest_Endereco}
            With nota.Terceiro.Endereco
                .Rua = Trim(LeCampoXML(NFe.nci_Emit_Rua, caminho, String.Empty, False, False))
                .Numero = Trim(LeCampoXML(NFe.nci_Emit_Numero, caminho, String.Empty, False, False))
                .Complemento = Trim(LeCampoXML(NFe.nci_Emit_Complemento, caminho, String.Empty, False, False))
                .Bairro = Trim(LeCampoXML(NFe.nci_Emit_Bairro, caminho, String.Empty, False, False))
                .CidadeIBGE = Val(So_Numeros(LeCampoXML(NFe.nci_Emit_cMun, caminho, String.Empty, False, False), False))
                .Cidade = Trim(LeCampoXML(NFe.nci_Emit_xMun, caminho, String.Empty, False, False))
                .UF = UCase(Trim(LeCampoXML("uf", caminho, String.Empty, False, False)))
                .Pais = Trim(LeCampoXML(NFe.nci_Emit_Pais, caminho, String.Empty, False, False))
                .PaisBACEN = Val(So_Numeros(LeCampoXML(NFe.nci_Emit_cPais, caminho, String.Empty, False, False), False))
                .CEP = So_Numeros(LeCampoXML("cep", caminho, String.Empty, False, False), False)
                .Fone = Trim(LeCampoXML(NFe.nci_Emit_Fone, caminho, String.Empty, False, False))
            End With
            caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE}
            ' Products are loaded before the totals because the retained-ST totals below are
            ' summed from this list. The same call also supplies nota.TotalProdutos.
            nota.ListaProdutos = LerProdutosNF(caminho, nota.TotalProdutos)
            ' The header CFOP is not read from the XML in this method. When it is still empty and
            ' there is at least one product, the first item's CFOP is used.
            If nota.Cabecalho.CFOP = String.Empty AndAlso nota.TotalProdutos > 0 Then nota.Cabecalho.CFOP = nota.ListaProdutos(0).Produto.CFOP

            With nota.Totais
                caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_total, NFe.nci_Totais_BCICMS}
                ' ValEx with default 0 makes every missing total read as zero rather than failing.
                .ICMS.ValorBase = ValEx(LeCampoXML(NFe.nci_Totais_VBC, caminho, String.Empty, False, False), 0)
                .ICMS.ValorICMS = ValEx(LeCampoXML(NFe.nci_Totais_ICMS, caminho, String.Empty, False, False), 0)
                .ICMS.ValorBaseST = ValEx(LeCampoXML(NFe.nci_Banco_ValorBaseST, caminho, String.Empty, False, False), 0)
                .ICMS.ValorICMSST = ValEx(LeCampoXML(NFe.nci_Totais_ICMSST, caminho, String.Empty, False, False), 0)
                .ICMS.ValorICMS_FCP = ValEx(LeCampoXML(NFe.nci_Totais_vFCP, caminho, String.Empty, False, False), 0)
                .ICMS.ValorICMS_Destino = ValEx(LeCampoXML(NFe.nci_Totais_VICMSUFDEST, caminho, String.Empty, False, False), 0)
                .ICMS.ValorICMS_Remetente = ValEx(LeCampoXML(NFe.nci_Totais_vICMSUFRemet, caminho, String.Empty, False, False), 0)
                ' When the FCP total is zero, the FCP for the destination state is used in its
                ' place.
                If .ICMS.ValorICMS_FCP = 0 Then .ICMS.ValorICMS_FCP = ValEx(LeCampoXML(NFe.nci_Totais_vFCPUFDest, caminho, String.Empty, False, False), 0)
                .ICMS.ValorICMS_FCP_ST = ValEx(LeCampoXML(NFe.nci_Totais_vFCPST, caminho, String.Empty, False, False), 0)
                .ICMS.ValorICMS_FCP_RetAntST = ValEx(LeCampoXML(NFe.nci_Totais_vFCPSTRet, caminho, String.Empty, False, False), 0)
                ' These two values are not read from the totals group. They are summed from the
                ' products whose ICMS CST equals M00(0).CST060 and rounded to 2 places, so items
                ' of 10.126 and 5.2 give 15.33. ListaProdutos must not be Nothing here.
                .ICMS.ValorBaseST_RetAnt = Math.Round(nota.ListaProdutos.Where(Function(b) b.Imposto.CST_ICMS = M00(0).CST060).Select(Function(c) c.Imposto.BaseICMS_ST_RetAnt).Sum, 2)
                .ICMS.ValorICMSST_RetAnt = Math.Round(nota.ListaProdutos.Where(Function(b) b.Imposto.CST_ICMS = M00(0).CST060).Select(Function(c) c.Imposto.ValorICMS_ST_RetAnt).Sum, 2)
                .ICMS.ValorProdutos = ValEx(LeCampoXML(NFe.nci_ValorProdutos, caminho, String.Empty, False, False), 0)
                ' A positive returned-IPI total takes precedence over the regular IPI total.
                If ValEx(LeCampoXML(NFe.nci_Totais_IPIDevol, caminho, String.Empty, False, False), 0) > 0 Then
                    .IPI.ValorIPI = ValEx(LeCampoXML(NFe.nci_Totais_IPIDevol, caminho, String.Empty, False, False), 0)
                Else
                    .IPI.ValorIPI = ValEx(LeCampoXML(NFe.nci_Totais_IPI, caminho, String.Empty, False, False), 0)
                End If
                .ValorPIS = ValEx(LeCampoXML(NFe.nci_Totais_PIS, caminho, String.Empty, False, False), 0)
                .ValorCOFINS = ValEx(LeCampoXML(NFe.nci_Totais_COFINS, caminho, String.Empty, False, False), 0)
                .Frete = ValEx(LeCampoXML(NFe.nci_Totais_Frete, caminho, String.Empty, False, False), 0)
                .Seguro = ValEx(LeCampoXML(NFe.nci_Totais_Seguro, caminho, String.Empty, False, False), 0)
                .Desconto = ValEx(LeCampoXML(NFe.nci_Totais_Desconto, caminho, String.Empty, False, False), 0)
                .OutrasDespesas = ValEx(LeCampoXML(NFe.nci_Totais_OutrasDespesas, caminho, String.Empty, False, False), 0)
                .ValorTotalNF = ValEx(LeCampoXML(NFe.nci_Totais_ValorTotalNF, caminho, String.Empty, False, False), 0)
                .ImpostosAprox.ValorImpostosAprox = ValEx(LeCampoXML(NFe.nci_Totais_vTotTrib, caminho, String.Empty, False, False), 0)
                ' Reads the same products tag as ICMS.ValorProdutos above, so both fields hold the
                ' same amount.
                .ValorTotalProdutos = ValEx(LeCampoXML(NFe.nci_ValorProdutos, caminho, String.Empty, False, False), 0)
                caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_total, NFe.nci_Totais_ISSQN}
                .ISSQN.ValorServicos = ValEx(LeCampoXML(NFe.nci_Totais_ISSQN_VServico, caminho, String.Empty, False, False), 0)
                ' Uses the same base-value tag constant as the ICMS base; only the ISSQN path
                ' makes it read the service base instead.
                .ISSQN.ValorBaseISSQN = ValEx(LeCampoXML(NFe.nci_Totais_VBC, caminho, String.Empty, False, False), 0)
                .ISSQN.ValorISSQN = ValEx(LeCampoXML(NFe.nci_Totais_ISSQN_VISS, caminho, String.Empty, False, False), 0)
                caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_total, NFe.nci_Totais_Retidos}
                .Retidos.ValorRetPIS = ValEx(LeCampoXML(NFe.nci_Totais_Retidos_VRetPIS, caminho, String.Empty, False, False), 0)
                .Retidos.ValorRetCOFINS = ValEx(LeCampoXML(NFe.nci_Totais_Retidos_VRetCOFINS, caminho, String.Empty, False, False), 0)
            End With
            With nota.Transp
                caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_transp}
                .TipoFrete = Val(LeCampoXML(NFe.nci_Transp_ModFrete, caminho, String.Empty, False, False))
                caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_transp, NFe.nci_Transp_VeicTransp}
                .Placa = UCase(Trim(LeCampoXML(NFe.nci_Transp_Placa, caminho, String.Empty, False, False)))
                ' Under the vehicle path, "uf" is the plate's state, not the carrier's.
                .PlacaUF = UCase(Trim(LeCampoXML("uf", caminho, String.Empty, False, False)))
                .CodigoANTT = UCase(Trim(LeCampoXML(NFe.nci_Transp_RNTC, caminho, String.Empty, False, False)))
                caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_transp, NFe.nci_Transp_TRANSPORTA}
                .DOC1 = So_Numeros(LeCampoXML(NFe.nci_CNPJ, caminho, String.Empty, False, False), False)
                .TipoPF = False
                If .DOC1 = String.Empty Then .DOC1 = So_Numeros(LeCampoXML(NFe.nci_CPF, caminho, String.Empty, False, False), False) : .TipoPF = True
                .Nome = Trim(LeCampoXML(NFe.nci_Emit_Razao, caminho, String.Empty, False, False))
                ' Unlike ProcurarTerceiro, this event is raised after the name is read, so
                ' handlers get both the document number and the name.
                RaiseEvent ProcurarTransp(.DOC1, .Nome, .Codigo)
                .IE = Trim(LeCampoXML(NFe.nci_Emit_IE, caminho, String.Empty, False, False))
                .Endereco = Trim(LeCampoXML(NFe.nci_end_Rua, caminho, String.Empty, False, False))
                .Cidade = Trim(LeCampoXML(NFe.nci_Emit_xMun, caminho, String.Empty, False, False))
                .UF = Trim(LeCampoXML("uf", caminho, String.Empty, False, False))
                caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_transp, NFe.nci_Transp_Vol}
                ' Volume fields come from the first matching volume element under this path.
                .VolQuantidade = Val(LeCampoXML(NFe.nci_Transp_VolQtd, caminho, String.Empty, False, False))
                .VolEspecie = LeCampoXML(NFe.nci_Transp_VolEsp, caminho, String.Empty, False, False)
                .VolSerie = LeCampoXML(NFe.nci_Transp_VolSerie, caminho, String.Empty, False, False)
                .VolMarca = LeCampoXML(NFe.nci_Transp_VolMarca, caminho, String.Empty, False, False)
                .VolPesoBruto = ValEx(LeCampoXML(NFe.nci_Transp_VolPesoB, caminho, String.Empty, False, False), 0)
                .VolPesoLiquido = ValEx(LeCampoXML(NFe.nci_Transp_VolPesoL, caminho, String.Empty, False, False), 0)
            End With
            With nota.Cobranca
                caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_cobr, NFe.nci_Cobr_Fatura}
                .Fatura.Fatura = Trim(LeCampoXML(NFe.nci_Cobr_Num, caminho, String.Empty, False, False))
                .Fatura.ValorTotal = ValEx(LeCampoXML(NFe.nci_Cobr_Valor, caminho, String.Empty, False, False), 0)
                caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_cobr}
                ' The installment loader receives the emission date, so the header must be loaded
                ' first. It also receives the additional-info node, reached through three nested
                ' RetornaNodeXML calls, and the ValorEntrada field of the billing section.
                .Duplicatas = CarregaDuplicatas(caminho, .TotalDuplicatas, nota.Cabecalho.DataEmissao, FuncoesNFe.RetornaNodeXML(FuncoesNFe.RetornaNodeXML(FuncoesNFe.RetornaNodeXML(NodeXML, NFe.nci_NFE, String.Empty, False, False), NFe.nci_infNFE, String.Empty, False, False), NFe.nci_infAdic, String.Empty, False, False), nota.Cobranca.ValorEntrada)
                Dim qtdFormasPgto As Integer = 0
                caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_cobr_Pagto}
                ' The payment-form count comes back in a local and is not stored on the invoice.
                nota.Cabecalho.FormasPgto = CarregaFormasPgto(caminho, qtdFormasPgto)
            End With
            ' These locals collect the outputs of LeTiposPagamento before they are copied onto the
            ' invoice.
            Dim codigoTerceiro As Integer = 0, email As String = String.Empty, fonteImpostos As String = String.Empty, infoImpostos As String = String.Empty
            ' Parses the same additional-info node that CarregaDuplicatas received.
            LeTiposPagamento(FuncoesNFe.RetornaNodeXML(FuncoesNFe.RetornaNodeXML(FuncoesNFe.RetornaNodeXML(NodeXML, NFe.nci_NFE, String.Empty, False, False), NFe.nci_infNFE, String.Empty, False, False), NFe.nci_infAdic, String.Empty, False, False), codigoTerceiro, email, fonteImpostos, infoImpostos)
            nota.Totais.ImpostosAprox.FonteImpostosAprox = fonteImpostos
            nota.Totais.ImpostosAprox.InfoImpostosAprox = infoImpostos
            nota.Emitente.Email = email
            ' Overwrites the recipient code unconditionally, even with 0, replacing any code set
            ' by the ProcurarTerceiro handler.
            nota.Terceiro.Codigo = codigoTerceiro
            With nota.Cabecalho.Info
                caminho = New String() {NFe.nci_NFE, NFe.nci_infNFE, NFe.nci_infAdic}
                .Obs = Trim(LeCampoXML(NFe.nci_Obs, caminho, String.Empty, True, False))
                .ObsFisco = Trim(LeCampoXML(NFe.nci_ObsFisco, caminho, String.Empty, True, False))
                ' The protocol path starts at protNFe, outside the NFe element, so these fields
                ' are found only when the XML includes the authorization protocol.
                caminho = New String() {NFe.nci_protNFe, NFe.nci_infProt}
                .ChaveNFe = So_Numeros(LeCampoXML(NFe.nci_chNFe, caminho, String.Empty, False, False), False)
                .Protocolo = So_Numeros(LeCampoXML(NFe.nci_Protocolo, caminho, String.Empty, False, False), False)
                ' The protocol timestamp is split on a space into date and time parts.
                Dim partesData() As String = Split(Trim(LeCampoXML(NFe.nci_DataProt, caminho, String.Empty, True, False)), " ", -1, CompareMethod.Text)
                ' ReDim Preserve to index 1 guarantees two entries. Text without a space leaves
                ' the second one Nothing instead of throwing on partesData(1).
                ReDim Preserve partesData(1)
                ' The date part goes through ProcessaDataXML and Formata_Data, slashes are swapped
                ' for hyphens, and the time part is appended after a space.
                .DataProtocolo = Formata_Data(FuncoesNFe.ProcessaDataXML(partesData(0)), 3, False).Replace("/"c, "-"c) & " " & partesData(1)
                ' Without a protocol, the access key is taken from infNFe's Id attribute.
                ' Filtering to digits drops its leading "NFe" prefix.
                If Trim(.ChaveNFe) = String.Empty Then caminho = New String() {NFe.nci_NFE} : .ChaveNFe = So_Numeros(LeCampoXML(NFe.nci_infNFE, caminho, NFe.nci_infNFE_ID, False, False), False)
            End With
            caminho = New String() {NFe.nci_retEventos}
            ' Correction-letter events are read from the retEventos element.
            Dim eventos() As NFeCCe = CarregaCartasCorrecao(caminho)
            ' Starts from an empty NFeCCe, so the invoice keeps a non-null object when no events
            ' exist.
            nota.CCe = New NFeCCe
            If eventos IsNot Nothing AndAlso eventos.Count > 0 Then
                ' The loop begins at the last event and exits after one assignment, so only the
                ' final event in the array is kept.
                For indice As Integer = eventos.Count - 1 To 0 Step -1
                    nota.CCe = eventos(indice)
                    Exit For
                Next
            End If
            ' Reached whenever no exception escaped above. No branch returns False, and mensagem
            ' is not written here.
            Return True
        End Function

    End Class

End Namespace
