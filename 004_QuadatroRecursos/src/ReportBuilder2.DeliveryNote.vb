' Builds the plain-text delivery note for one direct sale as a single string of fixed-width lines,
' most of them 134 columns wide. BuildReport reads the sale header, then its pending items and its
' closed items. It writes a header block, a pending table, a closed table, a grand-totals table
' and free-text notes, in that order. After most emitted lines it calls InsertNumberedBlock with
' the running text, the value from ReportHelper.CalculateAvailableLines(0) and a counter that
' starts at 1, so these three values are shared state and lines must be appended in report order.
' Tables come from ReportHelper.BuildRowsText, using parallel arrays of headings, format masks and
' cell values, while caller flags hide columns, prices, detail rows and auxiliary codes.
Partial Public NotInheritable Class ReportBuilder2

    Public Function BuildReport(ByVal codigoVenda As Integer, ByVal compactado As Boolean, ByVal exibeCodAuxiliar As Boolean, ByVal exibeDetalhe As Boolean, ByVal semValores As Boolean, ByVal exibeRecepcao As Boolean, ByVal exibePreco As Boolean, ByVal exibeSimulacao As Boolean) As String
        '********************************************************************
        '* Emissão de NOTA de ENTREGA                                       *
        '* Pedidos
        '********************************************************************
        Dim qtd_itens As New Double
        Dim qtd_itens_fechados As New Double
        Dim Custo_Total As Double
        Dim Valor_total_unitario As New Double
        Dim pem_uso As New Boolean

        Dim cont As Short
        Dim linhas As String
        Dim pedido As Short
        Dim rst As NORRARA.Dados.Recordset
        Dim rst_item As NORRARA.Dados.Recordset
        Dim rst_itemf As NORRARA.Dados.Recordset
        Dim instrucoes_nf As String
        Dim tela As Integer
        Dim tam As Double
        Dim qtd As Double
        Dim qtd_emb As Double
        Dim qtd_cx As Double
        Dim unario As Double
        Dim qtdRequisitada As Double
        Dim col_nome_aux As String
        Dim col_nome() As String
        Dim pos_campo As Short
        Dim col_campos() As String

        Try

            ' This value and cont, which is set to 1 just below, go into every InsertNumberedBlock
            ' call, so that call sees one continuous state from the first line to the last.
            pedido = ReportHelper.CalculateAvailableLines(0)

            rst = Nothing
            rst_itemf = Nothing
            rst_item = Nothing

            linhas = String.Empty
            instrucoes_nf = String.Empty
            cont = 1

            ' The sale number is an Integer and is concatenated into the SQL text. If TBExecutaSql
            ' returns zero or less, the report stops with an empty string before any text is
            ' built. The header recordset opened here is read by most of the report, including the
            ' footer totals and the auxiliary-code lookups.
            If AppSession.GetDatabase().TBExecutaSql("select VDS_RepasseICMS,VDS_LiberacaoFinanceiro,VDS_CodLib,VDS_Previsao,VDS_Entrega,VDS_LoginExpedicao from VendaDireta Where CodigoVenda=" & codigoVenda, rst, String.Empty, True, String.Empty, False) <= 0 Then

                Return String.Empty

            End If

            ' This returns one row per pending item, and the pending section below loops over
            ' those rows.
            Call AppSession.GetDatabase().TBExecutaSql("select *,CodigoItem as [Itens],VDI_Qtd as [Qtd.] from VendaDiretaItem Where CodigoVenda=" & codigoVenda & "", rst_item, String.Empty, True, String.Empty, False)

            ' Same one-row-per-item shape as the pending query, feeding the closed section.
            Call AppSession.GetDatabase().TBExecutaSql("select *,VDI_Qtd as [Qtd.] from VendaDiretaItemFechado Where CodigoVenda=" & codigoVenda & "", rst_itemf, String.Empty, True, String.Empty, False)


            '**********************************
            '* Obtem as instrucoes da nota
            '**********************************
            instrucoes_nf = Trim(AppSession.GetDatabase().TBLerCampoTabela("@CTB", "@CTB", "CON_Obs", False))

            ' The general notes are wrapped at 130 columns and are added only when the trimmed
            ' text is non-empty, so a blank setting adds nothing at the top.
            If instrucoes_nf.Length > 0 Then

                linhas += NORRARA.Formatacao.QuebraTexto(instrucoes_nf, 130, "", False) & ""

            End If

            InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

            ' The simulation date is passed only when exibeSimulacao is True; otherwise
            ' BuildAddressBlock gets an empty value alongside the same label.
            linhas += ReportHelper.BuildAddressBlock("Data Simulação:", False, True, True, False, False, True, False, If(exibeSimulacao, rst.ValueStr("VDS_LiberacaoFinanceiro"), String.Empty))

            ' The sale number and the issue date go through the same FormatEx mask. The fixed runs
            ' of 9 and 10 spaces that follow them keep the next field at a stable column.
            linhas += "Pedido Direta No. " & NORRARA.Formatacao.FormatEx(codigoVenda, "@@.@@@@@@", False, True, False, False) & Space(9)
            linhas += "Data Emissão..: " & NORRARA.Formatacao.FormatEx(rst.Value("VDS_Previsao"), "@@.@@@@@@", False, True, False, False) & Space(10)

            linhas += ""

            InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

            ' The delivery and validity lines use the dd/mm/yyyy date format instead of the mask
            ' above. The validity date is read from the same VDS_Previsao column as the issue
            ' date.
            linhas += "Data Saída/Entrada..:" & NORRARA.Formatacao.Format(rst.Value("VDS_Entrega"), NORRARA.Formatacao.FormatoDatas.dd_mm_aaaa) & Space(10)
            linhas += "Data Validade:" & NORRARA.Formatacao.Format(rst.Value("VDS_Previsao"), NORRARA.Formatacao.FormatoDatas.dd_mm_aaaa) & Space(10)


            If NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(Trim(Trim(rst.Value(""))), False, False, True, String.Empty, False, False, True, False)) <> NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(Trim(Trim(rst.Value(""))), False, False, True, String.Empty, False, False, True, False)) Then

                linhas += "Pedido No. " & Val(rst.Value("")) & "" & NORRARA.Formatacao.FormatEx(rst.Value(""), New String("@", 40) & "", False, True, False, False)

            End If

            linhas += ""

            InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

            ' A non-zero numeric value selects the formatted block from BuildCustomerBlock with
            ' its # mask; zero or non-numeric text is printed as it stands after the label.
            If Val(rst.Value("")) Then

                linhas += ReportHelper.BuildCustomerBlock(Val(rst.Value("")), "Tipo da Venda:###########", False, True, False, False, False, False)

            Else

                linhas += "Tipo da Venda:" & rst.Value("") & "" & ""

            End If

            ' The delivery address line and its InsertNumberedBlock call appear only when the
            ' trimmed value is non-blank, so the counter gets one fewer call when there is no
            ' address.
            If Trim(rst.Value("")) <> "" Then

                linhas += "Endereço de Entrega: " & rst.Value("") & "" & ""

                InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

            End If

            '********************************
            '* Quando é uma nota Faturada
            '********************************
            If Val(rst.Value("")) > 0 Then

                ' For an invoiced note, the purchase-order line is preceded by its own
                ' InsertNumberedBlock call.
                InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

                ' When the purchase-order text is non-blank, it is printed alone. Otherwise the
                ' numeric form is printed, and the central-order, customer-order and note-number
                ' segments are each appended only when their own source is non-blank, so a missing
                ' value leaves no label behind.
                If Trim(rst.Value("")) <> "" Then

                    linhas += "Pedido de Compra No.:   " & Trim(rst.Value("")) & ""

                Else

                    linhas += "Pedido de Compra No.:   " & Val(rst.Value("")) & "" & rst.Value("") &
                        If(Trim(rst.Value("")) = String.Empty, String.Empty, "Pedido Central No.:   " & NORRARA.Formatacao.FormatEx(rst.Value(""), "", False, True, False, False)) &
                        If(Trim(rst.Value("")) = String.Empty, String.Empty, "Pedido Cliente No.:  " & NORRARA.Formatacao.FormatEx(rst.Value(""), "", False, True, False, False)) &
                        If(Trim(rst.Value("")) = String.Empty, String.Empty, "Nota No..:  " & NORRARA.Formatacao.FormatEx(rst.Value(""), "", False, True, False, False)) & ""

                End If

            End If

            ' The route line shows the label that AccountingRules.BuildCodeLabel builds from the
            ' numeric value; Val turns blank or non-numeric text into 0.
            linhas += "Route: " & AccountingRules.BuildCodeLabel(Val(rst.Value("")), False) & ""

            InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

            '*************************
            '* Itens dos Pedidos
            '*************************

            linhas += New String("=", 134) & ""

            InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

            '****************************
            '* Pedido em Aberto
            '****************************

            If Not rst_item Is Nothing Then

                ' An empty item set prints no pending section at all, not even its heading or
                ' separator lines.
                If rst_item.RecordCount > 0 Then

                    ' The pending totals are reset here, before the loop, because they feed both
                    ' this section's total row and the grand totals at the end.
                    qtdRequisitada = 0
                    qtd_itens = 0

                    unario = 0
                    Valor_total_unitario = 0

                    ' Headings and formats are parallel arrays of ten entries, and every row array
                    ' below must also hold ten entries in the same order. The flags blank the
                    ' heading text of a column but keep its slot, so positions never shift when
                    ' semValores, exibeRecepcao or exibePreco change.
                    col_campos = {"Itm",
                                 "Código.",
                                 "Produto",
                                 "Qtd.",
                                 "And",
                                  If(semValores, "", "Embs"),
                                  "Cum",
                                 If(exibeRecepcao, "Recepc", ""),
                                 If(exibeRecepcao, "Total", ""),
                                  If(exibePreco, "Preço", "")
                                        }
                    col_nome = {New String("@", 13) & "",
                                New String("@", 40) & "",
                                "",
                                "" & ReportHelper.BuildPaddedUnitText(True, True),
                                "" & ReportHelper.BuildPaddedQuantityText(True, True),
                                "" & ReportHelper.BuildFooterDelimiter(True),
                                "" & ReportHelper.BuildDelimiterText(True),
                                "" & ReportHelper.BuildFooterDelimiter(True),
                                "" & ReportHelper.BuildDelimiterText(True),
                                "@@.@@@@@@"}


                    ' Section titles are centred in a 67-character field, roughly half the width
                    ' of the 134-column separators.
                    linhas += NORRARA.Formatacao.CentralizaTexto(String.Empty, "P E N D E N T E", 67) & ""

                    InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

                    linhas += New String("-", 134) & ""

                    InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

                    ' Each table draws its heading row by passing Nothing instead of a value
                    ' array.
                    linhas += ReportHelper.BuildRowsText(col_campos, col_nome, Nothing, True, True, False, 8, Nothing, False, True)

                    linhas += New String("-", 134) & ""

                    InsertNumberedBlock(linhas, pedido, cont, codigoVenda)


                    ' Each pass prints one item plus its optional detail and auxiliary-code rows;
                    ' the MoveNext at the end of the loop is what moves toward EOF.
                    While Not rst_item.EOF

                        '***************************************************
                        '* Converte quantidade devido as divisoes possiveis
                        '***************************************************
                        If FiscalItemRules.IsFeatureEnabled() Then

                            ' When the feature is enabled, size and packaged quantity are zeroed.
                            ' The row then shows 0 and a blank in those cells and adds nothing to
                            ' Valor_total_unitario.
                            tam = 0
                            qtd_emb = 0

                        Else

                            ' GetPreviousBalance supplies the per-item size. pem_uso is passed
                            ' into it and is then tested to choose between the two conversions
                            ' below.
                            tam = FiscalItemRules.GetPreviousBalance(rst_item.Value(""), String.Empty, 0, True, pem_uso)

                            If pem_uso Then

                                ' Direct conversion multiplies quantity by size and rounds to 2
                                ' decimals; for example, 12 units with a size of 1.5 give 18.00.
                                qtd_emb = Math.Round(NORRARA.Numeros.ValorNumerico(rst_item.Value("Qtd.")) * tam, 2)

                            Else

                                ' Otherwise the box figure comes from ResolveDefaultValue, with
                                ' 100 as its second argument. It then goes through
                                ' CalculaPercentual twice, first with the item's value and then
                                ' with the size, to give the packaged quantity.
                                qtd_cx = FiscalItemRules.ResolveDefaultValue(rst_item.Value(""), 100)

                                '************************************
                                '* Percentual disponivel
                                '************************************
                                qtd_cx = NORRARA.Numeros.CalculaPercentual(NORRARA.Numeros.ValorNumerico(rst_item.Value("")), qtd_cx, False, False)

                                qtd_emb = NORRARA.Numeros.CalculaPercentual(qtd_cx, tam, False, False)

                            End If

                        End If

                        ' Requested quantity and item count build up across all pending rows;
                        ' qtd_itens appears in the section total row and again in the grand
                        ' totals.
                        qtdRequisitada += NORRARA.Numeros.ValorNumerico(rst_item.Value("Qtd."))
                        qtd_itens += NORRARA.Numeros.ValorNumerico(rst_item.Value(""))

                        If semValores Then

                            unario = 0

                        Else

                            ' With values shown, each row adds quantity × value × (rate / 100);
                            ' for example, 10 × 5.00 × (20 / 100) adds 10.00. With semValores set,
                            ' the running figure is set back to 0 on every row, so the total cell
                            ' reads 0.
                            unario += NORRARA.Numeros.ValorNumerico(rst_item.Value("Qtd.")) * NORRARA.Numeros.ValorNumerico(rst_item.Value("")) * (NORRARA.Numeros.ValorNumerico(rst_item.Value("")) / 100)

                        End If

                        ' The packaged quantities are summed here, including the zeros from the
                        ' skipped conversion, for the section total and the grand totals.
                        Valor_total_unitario += qtd_emb

                        ' There are ten cells in heading order. A size of zero or less prints 0, a
                        ' packaged quantity of zero or less prints blank, and with semValores the
                        ' Embs cell gets 0.
                        linhas += ReportHelper.BuildRowsText(col_campos, col_nome, {rst_item.Value(""), rst_item.Value(""), rst_item.Value(""), rst_item.Value("Qtd."), If(semValores, NORRARA.Numeros.ValorNumerico(rst_item.Value("")), NORRARA.Numeros.ValorNumerico(rst_item.Value(""))), If(semValores, 0, rst_item.Value("")), rst_item.Value(""), If(tam <= 0, 0, tam), If(qtd_emb <= 0, String.Empty, qtd_emb), rst_item.ValueStr("")}, False, True, False, 8, Nothing, False, True)

                        InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

                        ' Detail rows reuse the full column layout with only the second cell
                        ' filled, so the text lines up under Código.
                        If exibeDetalhe Then

                            If Trim(rst_item.Value("")) <> "" Then

                                linhas += ReportHelper.BuildRowsText(col_campos, col_nome, {String.Empty, "" & rst_item.Value(""), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, False, 8, Nothing, False, True)

                                InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

                            End If


                        End If


                        '****************************************************
                        '******************* cod auxiliar *******************
                        '****************************************************
                        If exibeCodAuxiliar Then

                            ' The auxiliary key is looked up in AuxProduto for each item, matching
                            ' the item field and the numeric value from the sale header; a blank
                            ' result prints nothing.
                            col_nome_aux = Trim(AppSession.GetDatabase().TBLerCampoTabela("ChaveExterna", "AuxProduto", "ClienInte=" & rst_item.Value("") & " and PRO_Codigo='" & Val(rst.Value("")) & "'", False))

                            If col_nome_aux <> String.Empty Then

                                linhas += ReportHelper.BuildRowsText(col_campos, col_nome, {String.Empty, "" & col_nome_aux, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, False, 8, Nothing, False, True)
                                InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

                            End If

                        End If

                        rst_item.MoveNext()

                    End While

                    ' In the total row, each sum sits under the column it adds up: unario in the
                    ' sixth cell, qtd_itens in the seventh and the packaged total in the ninth.
                    linhas += Replace(ReportHelper.BuildRowsText(col_campos, col_nome, {String.Empty, "Total", String.Empty, String.Empty, "", unario, qtd_itens, String.Empty, Valor_total_unitario, String.Empty}, False, True, False, 8, Nothing, False, True), "", "")

                    linhas += New String("=", 134) & ""

                    InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

                End If

            End If

            '*************************
            '* Itens Fechados
            '*************************
            If Not rst_itemf Is Nothing Then

                ' The closed section mirrors the pending one but has eight columns: it has no size
                ' or packaged-quantity cells, and its last heading is gated by exibePreco.
                If rst_itemf.RecordCount > 0 Then

                    ' The closed totals restart at zero; qtd_itens_fechados is later added to
                    ' qtd_itens in the grand totals.
                    qtd = 0
                    qtd_itens_fechados = 0

                    Custo_Total = 0

                    col_campos = {"Itm",
                                 "Código.",
                                 "Produto",
                                 "Qtd.",
                                 "And",
                                  If(semValores, "", "Embs"),
                                  "Cum",
                                  If(exibePreco, "Recepc", "")
                                        }


                    ' Eight formats match the eight headings, and every closed-row array below
                    ' also has eight cells.
                    col_nome = {New String("@", 13) & "",
                                New String("@", 40) & "",
                                "",
                                "" & ReportHelper.BuildPaddedUnitText(True, True),
                                "" & ReportHelper.BuildPaddedQuantityText(True, True),
                                "" & ReportHelper.BuildFooterDelimiter(True),
                                "" & ReportHelper.BuildDelimiterText(True),
                                "@@.@@@@@@"}

                    linhas += NORRARA.Formatacao.CentralizaTexto(String.Empty, "F E C H A D O", 67) & ""

                    InsertNumberedBlock(linhas, pedido, cont, codigoVenda)


                    linhas += New String("-", 134) & ""

                    InsertNumberedBlock(linhas, pedido, cont, codigoVenda)


                    linhas += ReportHelper.BuildRowsText(col_campos, col_nome, Nothing, True, True, False, 8, Nothing, False, True)

                    linhas += New String("-", 134) & ""

                    InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

                    ' This loop has the same shape as the pending one, with its own MoveNext at
                    ' the bottom.
                    While Not rst_itemf.EOF

                        qtd += NORRARA.Numeros.ValorNumerico(rst_itemf.Value("Qtd."))
                        qtd_itens_fechados += NORRARA.Numeros.ValorNumerico(rst_itemf.Value(""))


                        If semValores Then

                            Custo_Total = 0

                        Else

                            ' The cost formula is the same as in the pending section, quantity ×
                            ' value × (rate / 100), and it is zeroed on every row when semValores
                            ' is set.
                            Custo_Total += NORRARA.Numeros.ValorNumerico(rst_itemf.Value("Qtd.")) * NORRARA.Numeros.ValorNumerico(rst_itemf.Value("")) * (NORRARA.Numeros.ValorNumerico(rst_itemf.Value("")) / 100)

                        End If

                        ' Only the numeric cells go through ValorNumerico; the rest are passed as
                        ' read, and the last cell uses ValueStr.
                        linhas += ReportHelper.BuildRowsText(col_campos,
                                         col_nome,
                                         {rst_itemf.Value(""),
                                         rst_itemf.Value(""),
                                         rst_itemf.Value(""),
                                         rst_itemf.Value("Qtd."),
                                         If(semValores, NORRARA.Numeros.ValorNumerico(rst_itemf.Value("")), NORRARA.Numeros.ValorNumerico(rst_itemf.Value(""))),
                                         If(semValores, 0, rst_itemf.Value("")),
                                         rst_itemf.Value(""),
                                         rst_itemf.ValueStr("")},
                                         False,
                                         True,
                                         False,
                                         8,
                                         Nothing,
                                         False,
                                         True)

                        InsertNumberedBlock(linhas, pedido, cont, codigoVenda)


                        If exibeDetalhe Then

                            If Trim(rst_itemf.Value("")) <> "" Then

                                linhas += ReportHelper.BuildRowsText(col_campos, col_nome, {String.Empty, "" & rst_itemf.Value(""),
                                               String.Empty,
                                               String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, False, 8, Nothing, False, True)

                                InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

                            End If


                        End If

                        If exibeCodAuxiliar Then

                            ' This is the same auxiliary-key lookup as in the pending section,
                            ' keyed on the closed row.
                            col_nome_aux = Trim(AppSession.GetDatabase().TBLerCampoTabela("ChaveExterna", "AuxProduto", "ClienInte=" & rst_itemf.Value("") & " and PRO_Codigo='" & Val(rst.Value("")) & "'", False))

                            If col_nome_aux <> String.Empty Then

                                linhas += ReportHelper.BuildRowsText(col_campos, col_nome, {String.Empty, "" & col_nome_aux, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, False, 8, Nothing, False, True)
                                InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

                            End If

                        End If

                        rst_itemf.MoveNext()

                    End While

                    ' Custo_Total goes in the sixth cell and qtd_itens_fechados in the seventh,
                    ' matching the closed headings.
                    linhas += Replace(ReportHelper.BuildRowsText(col_campos, col_nome, {String.Empty, "Total", String.Empty, String.Empty, "", Custo_Total, qtd_itens_fechados, String.Empty}, False, True, False, 8, Nothing, False, True), "", "")

                    linhas += New String("=", 134) & ""

                    InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

                End If

            End If

            'Rodape


            col_campos = {String.Empty,
                                "Total de Itens",
                           "Caixas (Valor Unitário)",
                                "Embalag (C.C.I)",
                                 "Caixas (Total)", "Produção", "Recepção", "Total", "Valor Unitário", "Valor Devolução", "Total de Itens"}

            ' There are eleven footer columns. Entry 0 starts empty so that the combined width of
            ' the others can be measured first.
            col_nome = {String.Empty,
                        "",
                        "" & ReportHelper.BuildDelimiterText(True),
                        "" & ReportHelper.BuildDelimiterText(True),
                        "" & ReportHelper.BuildDelimiterText(True),
                        "" & ReportHelper.BuildDelimiterText(True),
                        "" & ReportHelper.BuildDelimiterText(True),
                        "" & ReportHelper.BuildDelimiterText(True),
                        "" & ReportHelper.BuildDelimiterText(True),
                        "" & ReportHelper.BuildDelimiterText(True),
                        ""}


            ' This width is measured before entry 0 is padded; the underline drawn later is this
            ' width minus 2 characters.
            pos_campo = Len(Join(col_nome, "")) - 2

            ' Entry 0 becomes a run of @ that centres the table within 134 columns; if the other
            ' formats joined are 100 characters long, (134 - 100) / 2 gives 17. An odd difference
            ' yields a fraction, which VB rounds to the even whole number when converting, so 16.5
            ' becomes 16.
            col_nome(0) = New String("@", (134 - Len(Join(col_nome, "") & "")) / 2) & ""

            linhas += NORRARA.Formatacao.CentralizaTexto(String.Empty, "Totais Gerais", 67) & ""

            InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

            linhas += New String("-", 134) & ""
            InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

            linhas += ReportHelper.BuildRowsText(col_campos, col_nome, Nothing, True, True, False, 8, Nothing, False, True)

            ' The dashed underline is pos_campo characters long and is left-padded by half the
            ' remaining width; for example, a pos_campo of 98 gives 98 dashes after 18 spaces.
            linhas += Space((134 - pos_campo) / 2) & New String("-", pos_campo) & ""
            InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

            ' The grand-totals row holds the pending and closed counts, their sum and the packaged
            ' total. Its final figure adds those counts, the packaged total and the three header
            ' values shown in the earlier cells.
            linhas += ReportHelper.BuildRowsText(col_campos, col_nome, {String.Empty, "Total de Itens",
                                   NORRARA.Numeros.ValorNumerico(rst.Value("")),
                                    NORRARA.Numeros.ValorNumerico(rst.Value("")),
                                  NORRARA.Numeros.ValorNumerico(rst.Value("")), qtd_itens, qtd_itens_fechados, qtd_itens + qtd_itens_fechados, Valor_total_unitario, qtd_itens + qtd_itens_fechados + Valor_total_unitario + NORRARA.Numeros.ValorNumerico(rst.Value("")) + NORRARA.Numeros.ValorNumerico(rst.Value("")) + NORRARA.Numeros.ValorNumerico(rst.Value("")), "Total de Itens"}, False, True, False, 8, Nothing, False, True)

            linhas += New String("=", 134) & ""

            InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

            linhas += NORRARA.Formatacao.CentralizaTexto(String.Empty, "Informações Complementares", 67) & ""

            InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

            linhas += New String("-", 134) & ""

            InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

            '*************************************
            '* Instruções de Campo da Nota Fiscal
            '*************************************

            instrucoes_nf = Trim(rst.Value("@CTB"))
            ' The sale's notes are wrapped at 134 columns so that each line fits the width of the
            ' separators.
            instrucoes_nf = NORRARA.Formatacao.QuebraTexto(instrucoes_nf, 134, String.Empty, False)

            While InStr(1, instrucoes_nf, "") <> 0

                instrucoes_nf = Replace(instrucoes_nf, "", "")

            End While

            ' A non-empty observation from the header is printed as one "Obs:" line before the
            ' wrapped notes.
            If rst.ValueStr("").Length > 0 Then

                linhas += "Obs: " & rst.ValueStr("") & ""

            End If


            ' Each element of the split text becomes its own report line, each followed by an
            ' InsertNumberedBlock call.
            col_campos = Split(instrucoes_nf, "")

            If Not col_campos Is Nothing Then

                If col_campos.Count > 0 Then

                    ' UBound keeps the loop inside the array, and the Count check above means an
                    ' empty array prints nothing.
                    For tela = 0 To UBound(col_campos)

                        linhas += col_campos(tela) & ""

                        InsertNumberedBlock(linhas, pedido, cont, codigoVenda)

                    Next

                End If

            End If

            ' A dotted line closes the note.
            linhas += New String(".", 134) & ""

            InsertNumberedBlock(linhas, pedido, cont, codigoVenda)


            ' The compact-mode codes are prepended rather than appended, so the printer switches
            ' mode before the first line is printed.
            If compactado Then

                linhas = _printer.LinhaNormal & _printer.Compactado & linhas

            End If


            ' The recordset references are dropped before the finished text is returned.
            rst = Nothing
            rst_item = Nothing
            rst_itemf = Nothing


            Return linhas

        Catch ex As Exception

            ' Errors are shown through ExibeErros, and the caller gets an empty string, the same
            ' result as a sale with no header row.
            NORRARA.Geral.ExibeErros(ex, String.Empty)
            Return String.Empty

        End Try

    End Function


End Class
