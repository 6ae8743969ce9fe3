' Builds a plain-text report for the record selected by Codigo, with separator rules 134
' characters wide. A header query gates the whole report. Optional item and service sections
' follow, then a summary table and a wrapped observation block. Every appended block is followed
' by an InsertPageBreak call that receives the running text, the line budget, the code and the
' page counter, so these calls happen in the same order as the output. Totals gathered in the item
' and service loops feed the final summary row, and any exception is reported and produces an
' empty string.
Partial Public NotInheritable Class ReportBuilder2

    ''' <summary>
    ''' Compactar prepends printer control text once the report is complete. ExibirCodigoFornecedor
    ''' adds one extra lookup row under each line that has a match. ExibirObservacoes adds a row for
    ''' each line whose observation field is not blank. The return value is the whole report, or an
    ''' empty string when there is no header row or an error occurs.
    ''' </summary>
    Public Function BuildReport(Codigo As Integer, Compactar As Boolean, ExibirCodigoFornecedor As Boolean, ExibirObservacoes As Boolean) As String
        Dim TotalItens, TotalServicos, TotalFator As Double
        Dim Achou As Boolean
        Dim Texto As String
        Dim Pagina As Short
        Dim LinhasDisponiveis As Short
        Dim RsItens, RsDav, RsServicos As NORRARA.Dados.Recordset
        Dim Campos, Mascaras As String()
        Dim Auxiliar As String
        Dim Fator, Reducao As Double
        Dim Indice As Integer
        Dim ItensOBS() As String

        Try
            ' The line budget is computed once and passed unchanged to every InsertPageBreak call
            ' below, together with the page counter that starts at 1.
            LinhasDisponiveis = ReportHelper.CalculateAvailableLines(0)
            RsItens = Nothing
            RsDav = Nothing
            RsServicos = Nothing
            Texto = String.Empty
            Auxiliar = String.Empty
            Pagina = 1

            Dim TotalDesconto, TotalDescontoServicos, BaseCalculo As Double
            Dim TotalQuantidade, TotalQuantidadeServicos As Double
            Dim LarguraTotal As Short

            ' The header query is the only one whose result is checked. A count of zero or less
            ' ends the method at once with an empty string, before anything is written.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276852174) & CStr(Codigo), RsDav, String.Empty, True, String.Empty, False) <= 0 Then
                Return String.Empty
            End If
            ' The return values of the item and service queries are ignored. Each section below is
            ' skipped when its recordset is Nothing or has no rows.
            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276851347) & CStr(Codigo) & StringResources.GetCachedString(1276851304), RsItens, String.Empty, True, String.Empty, False)
            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276851276) & CStr(Codigo) & StringResources.GetCachedString(1276851494), RsServicos, String.Empty, True, String.Empty, False)

            Texto &= ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276851461), False, True, True, False, False, True, False, String.Empty)

            ' Codigo is formatted through the same mask as the header field on the next line, and
            ' Space padding separates the two values on one line.
            Texto = Texto & StringResources.GetCachedString(1276848296) & NORRARA.Formatacao.FormatEx(CStr(Codigo), StringResources.GetCachedString(1276848256), False, True, False, False) & Space(9)

            Texto = Texto & StringResources.GetCachedString(1276851555) & NORRARA.Formatacao.FormatEx(CStr(RsDav.Value(StringResources.GetCachedString(1276848371))), StringResources.GetCachedString(1276848256), False, True, False, False) & Space(10)
            Texto &= StringResources.GetCachedString(1276644135)

            InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

            Texto &= StringResources.GetCachedString(1276848325) & NORRARA.Formatacao.FormatEx(RsDav.Value(StringResources.GetCachedString(1276822729)), NORRARA.Formatacao.FormatoDatas.DDMMAA) & Space(10)

            Texto &= StringResources.GetCachedString(1276851580) & NORRARA.Formatacao.FormatEx(RsDav.Value(StringResources.GetCachedString(1276824631)), NORRARA.Formatacao.FormatoDatas.DDMMAA) & Space(10)

            ' Val turns the first header field into a number before CStr, so a non-numeric value
            ' prints as 0. The second field is cut or padded by a 40-character "@" mask.
            Texto = Texto & StringResources.GetCachedString(1276851544) & CStr(Val(RsDav.Value(StringResources.GetCachedString(1276682548)))) & StringResources.GetCachedString(1276681075) & NORRARA.Formatacao.FormatEx(CStr(RsDav.Value(StringResources.GetCachedString(1276847271))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644135)

            InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

            ' The same header field is later passed to FiscalItemRules.IsFlagSetForItem and used
            ' in the supplier lookups, so a single value controls the customer block, the fiscal
            ' branch and those lookups.
            Texto &= ReportHelper.BuildCustomerBlock(CInt(Val(RsDav.Value(StringResources.GetCachedString(1276685264)))), StringResources.GetCachedString(1276846175), False, True, False, False, False, False)
            InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

            ' The header value is printed, and it also filters a TBLerCampoTabela lookup in
            ' another table whose result is printed beside it on the same line.
            Texto = Texto & StringResources.GetCachedString(1276848193) & CStr(Val(RsDav.Value(StringResources.GetCachedString(1276685597)))) & StringResources.GetCachedString(1276681075) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & CStr(Val(RsDav.Value(StringResources.GetCachedString(1276685597)))), False) & StringResources.GetCachedString(1276644135)
            Texto = Texto & StringResources.GetCachedString(1276848222) & AccountingRules.BuildCodeLabel(CInt(Val(RsDav.Value(StringResources.GetCachedString(1276848566)))), False) & StringResources.GetCachedString(1276644135)
            InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

            ' Rules of 134 characters separate the report blocks. The 67 passed to CentralizaTexto
            ' for the section titles is half of that width.
            Texto = Texto & New String("="c, 134) & StringResources.GetCachedString(1276644135)
            InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

            ' Totals are reset only inside this branch. When there are no items, TotalItens and
            ' TotalFator keep their default of zero, and the summary row still uses them.
            If RsItens IsNot Nothing AndAlso RsItens.RecordCount > 0 Then
                TotalQuantidade = 0
                TotalItens = 0
                TotalDesconto = 0
                TotalFator = 0

                ' Campos and Mascaras are parallel arrays with nine entries each. Every row below,
                ' including the header, the item rows, the observation rows and the totals row,
                ' must supply nine values in this order.
                Campos = New String() {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276848524), StringResources.GetCachedString(1276848611), StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1276848620), StringResources.GetCachedString(1276848577)}

                Mascaras = New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}

                Texto = Texto & NORRARA.Formatacao.CentralizaTexto(String.Empty, StringResources.GetCachedString(1276848593), 67) & StringResources.GetCachedString(1276644135)
                InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

                Texto = Texto & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
                InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

                ' Passing Nothing for the values and True as the fourth argument distinguishes
                ' this call from the data rows, which pass values and False.
                Texto &= ReportHelper.BuildRowsText(Campos, Mascaras, Nothing, True, True, False, 8, Nothing, False, True)

                Texto = Texto & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
                InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

                Do While Not RsItens.EOF
                    ' The flag depends only on a header field, so it gives the same result for
                    ' every item. When it is set, both Reducao and Fator are zero and the item
                    ' adds nothing to TotalFator.
                    If FiscalItemRules.IsFlagSetForItem(CInt(Val(RsDav.Value(StringResources.GetCachedString(1276685264))))) Then
                        Reducao = 0
                        Fator = 0
                    Else
                        ' Achou is set by GetPreviousBalance and chooses how Fator is derived. For
                        ' example, a quantity of 3 with Reducao 1.25 gives Fator = Round(3 × 1.25,
                        ' 2) = 3.75.
                        Reducao = FiscalItemRules.GetPreviousBalance(CStr(RsItens.Value(StringResources.GetCachedString(1276842564))), String.Empty, 0, False, Achou)
                        If Achou Then
                            Fator = Math.Round(NORRARA.Numeros.VarToCurrency(RsItens.Value(StringResources.GetCachedString(1276847112))) * Reducao, 2)
                        Else
                            ' When no balance is found, a base taken from the item code, with 100
                            ' as the fallback, is applied to the item total by CalculaPercentual.
                            ' Reducao, as returned without a match, is then applied to that base
                            ' by a second CalculaPercentual call.
                            BaseCalculo = FiscalItemRules.ResolveDefaultValue(CStr(RsItens.Value(StringResources.GetCachedString(1276684478))), 100)
                            BaseCalculo = NORRARA.Numeros.CalculaPercentual(NORRARA.Numeros.VarToCurrency(RsItens.Value(StringResources.GetCachedString(1276849739))), BaseCalculo, False, False)
                            Fator = NORRARA.Numeros.CalculaPercentual(BaseCalculo, Reducao, False, False)
                        End If
                    End If

                    TotalQuantidade = TotalQuantidade + NORRARA.Numeros.VarToCurrency(RsItens.Value(StringResources.GetCachedString(1276847112)))

                    TotalItens = TotalItens + NORRARA.Numeros.VarToCurrency(RsItens.Value(StringResources.GetCachedString(1276849739)))

                    ' Each item adds quantity × unit field × (percentage field / 100). For
                    ' example, 2 × 10.00 × (5 / 100) adds 1.00 to TotalDesconto.
                    TotalDesconto = TotalDesconto + NORRARA.Numeros.VarToCurrency(RsItens.Value(StringResources.GetCachedString(1276847112))) * NORRARA.Numeros.VarToCurrency(RsItens.Value(StringResources.GetCachedString(1276848496))) * (NORRARA.Numeros.VarToCurrency(RsItens.Value(StringResources.GetCachedString(1276848453))) / 100)

                    TotalFator = TotalFator + Fator

                    ' Values follow the order of Campos. Reducao and Fator print as blank cells
                    ' when they are zero or negative, so flagged items show empty fiscal columns
                    ' instead of 0.
                    Texto &= ReportHelper.BuildRowsText(Campos, Mascaras, New String() {CStr(RsItens.Value(StringResources.GetCachedString(1276684478))),
                                                             CStr(RsItens.Value(StringResources.GetCachedString(1276650351))),
                                                             CStr(RsItens.Value(StringResources.GetCachedString(1276843879))),
                                                             CStr(RsItens.Value(StringResources.GetCachedString(1276847112))),
                                                             CStr(RsItens.Value(StringResources.GetCachedString(1276848496))),
                                                             CStr(RsItens.Value(StringResources.GetCachedString(1276848453))),
                                                             CStr(RsItens.Value(StringResources.GetCachedString(1276849739))),
                                                             CStr(If(Reducao <= 0, String.Empty, CObj(Reducao))),
                                                             CStr(If(Fator <= 0, String.Empty, CObj(Fator)))}, False, True, False, 8, Nothing, False, True)

                    InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

                    ' An observation row places its text only in the 40-character second column
                    ' and leaves the other eight cells empty, so the row keeps the same column
                    ' layout.
                    If ExibirObservacoes = True Then
                        If Trim(CStr(RsItens.Value(StringResources.GetCachedString(1276648922)))) <> String.Empty Then
                            Texto &= ReportHelper.BuildRowsText(Campos, Mascaras, New String() {String.Empty, CStr(StringResources.GetCachedString(1276848468) & RsItens.Value(StringResources.GetCachedString(1276648922))), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, False, 8, Nothing, False, True)

                            InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)
                        End If
                    End If

                    If ExibirCodigoFornecedor = True Then
                        ' The lookup is filtered by both the item code and the header field, and
                        ' it runs once for each item. A blank result after Trim adds no row.
                        Auxiliar = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), CStr(StringResources.GetCachedString(1276645115) & RsItens.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & Val(RsDav.Value(StringResources.GetCachedString(1276685264)))), False))
                        If Auxiliar <> String.Empty Then
                            Texto &= ReportHelper.BuildRowsText(Campos, Mascaras, New String() {String.Empty, StringResources.GetCachedString(1276851847) & Auxiliar, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, False, 8, Nothing, False, True)

                            InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)
                        End If
                    End If

                    ' MoveNext is the only thing that moves the loop toward EOF, so every path
                    ' through the body must reach it.
                    RsItens.MoveNext()
                Loop

                ' The totals row places TotalDesconto, TotalItens and TotalFator under their
                ' columns. Replace then swaps one resource string for another across the whole row
                ' produced by BuildRowsText.
                Texto &= Replace(ReportHelper.BuildRowsText(Campos, Mascaras, New String() {String.Empty, StringResources.GetCachedString(1276851864), String.Empty, String.Empty, StringResources.GetCachedString(1276851941), CStr(TotalDesconto), CStr(TotalItens), String.Empty, CStr(TotalFator)}, False, True, False, 8, Nothing, False, True), StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276641373))

                Texto = Texto & New String("="c, 134) & StringResources.GetCachedString(1276644135)
                InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)
            End If

            If RsServicos IsNot Nothing AndAlso RsServicos.RecordCount > 0 Then
                TotalQuantidadeServicos = 0
                TotalServicos = 0
                TotalDescontoServicos = 0

                ' The service section reuses the first seven columns and masks of the item layout
                ' and drops the two fiscal columns. Every row in this section must therefore
                ' supply seven values.
                Campos = New String() {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276848524), StringResources.GetCachedString(1276848611), StringResources.GetCachedString(1276849884)}

                Mascaras = New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}

                Texto = Texto & NORRARA.Formatacao.CentralizaTexto(String.Empty, StringResources.GetCachedString(1276851954), 67) & StringResources.GetCachedString(1276644135)
                InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

                Texto = Texto & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
                InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

                Texto &= ReportHelper.BuildRowsText(Campos, Mascaras, Nothing, True, True, False, 8, Nothing, False, True)

                Texto = Texto & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
                InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

                ' Services follow the same accumulation as items, with the same discount formula,
                ' but no fiscal factor is computed, so TotalFator comes only from items.
                Do While Not RsServicos.EOF
                    TotalQuantidadeServicos = TotalQuantidadeServicos + NORRARA.Numeros.VarToCurrency(RsServicos.Value(StringResources.GetCachedString(1276847112)))

                    TotalServicos = TotalServicos + NORRARA.Numeros.VarToCurrency(RsServicos.Value(StringResources.GetCachedString(1276849739)))

                    TotalDescontoServicos = TotalDescontoServicos + NORRARA.Numeros.VarToCurrency(RsServicos.Value(StringResources.GetCachedString(1276847112))) * NORRARA.Numeros.VarToCurrency(RsServicos.Value(StringResources.GetCachedString(1276848496))) * (NORRARA.Numeros.VarToCurrency(RsServicos.Value(StringResources.GetCachedString(1276848453))) / 100)

                    Texto &= ReportHelper.BuildRowsText(Campos, Mascaras, New String() {CStr(RsServicos.Value(StringResources.GetCachedString(1276684478))), CStr(RsServicos.Value(StringResources.GetCachedString(1276650351))), CStr(RsServicos.Value(StringResources.GetCachedString(1276843879))), CStr(RsServicos.Value(StringResources.GetCachedString(1276847112))), CStr(RsServicos.Value(StringResources.GetCachedString(1276848496))), CStr(RsServicos.Value(StringResources.GetCachedString(1276848453))), CStr(RsServicos.Value(StringResources.GetCachedString(1276849739)))}, False, True, False, 8, Nothing, False, True)

                    InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

                    If ExibirObservacoes = True Then
                        If Trim(CStr(RsServicos.Value(StringResources.GetCachedString(1276648922)))) <> String.Empty Then
                            Texto &= ReportHelper.BuildRowsText(Campos, Mascaras, New String() {String.Empty, CStr(StringResources.GetCachedString(1276848468) & RsServicos.Value(StringResources.GetCachedString(1276648922))), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, False, 8, Nothing, False, True)

                            InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)
                        End If
                    End If

                    If ExibirCodigoFornecedor = True Then
                        ' The supplier lookup uses the same table, filter shape and header field
                        ' as the item section, keyed here by the service code.
                        Auxiliar = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), CStr(StringResources.GetCachedString(1276645115) & RsServicos.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & Val(RsDav.Value(StringResources.GetCachedString(1276685264)))), False))
                        If Auxiliar <> String.Empty Then
                            Texto &= ReportHelper.BuildRowsText(Campos, Mascaras, New String() {String.Empty, StringResources.GetCachedString(1276851847) & Auxiliar, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, False, 8, Nothing, False, True)

                            InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)
                        End If
                    End If

                    RsServicos.MoveNext()
                Loop
                ' The service totals row is post-processed by the same Replace as the item totals
                ' row, so both totals rows render alike.
                Texto &= Replace(ReportHelper.BuildRowsText(Campos, Mascaras, New String() {String.Empty, StringResources.GetCachedString(1276851864), String.Empty, String.Empty, StringResources.GetCachedString(1276851941), CStr(TotalDescontoServicos), CStr(TotalServicos)}, False, True, False, 8, Nothing, False, True), StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276641373))

                Texto = Texto & New String("="c, 134) & StringResources.GetCachedString(1276644135)
                InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)
            End If

            ' The summary table has eleven columns. The first column has an empty caption and
            ' serves only as a left indent, and the last column reuses the caption resource of the
            ' second.
            Campos = New String() {String.Empty, StringResources.GetCachedString(1276851965), StringResources.GetCachedString(1276851909), StringResources.GetCachedString(1276851928), StringResources.GetCachedString(1276851758), StringResources.GetCachedString(1276851774), StringResources.GetCachedString(1276851725), StringResources.GetCachedString(1276851808), StringResources.GetCachedString(1276851831), StringResources.GetCachedString(1276850864), StringResources.GetCachedString(1276851965)}

            Mascaras = New String() {String.Empty, StringResources.GetCachedString(1276676439), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276676439)}

            ' The width is measured while Mascaras(0) is still empty, so it covers the ten real
            ' columns and their joining separators, less 2. For example, a joined length of 100
            ' gives LarguraTotal = 98.
            LarguraTotal = Len(Join(Mascaras, StringResources.GetCachedString(1276679867))) - 2

            ' The indent mask is sized from the same join, plus one more separator, so the table
            ' sits centred in 134 characters. CInt rounds halves to even, so (134 − 101) / 2 =
            ' 16.5 becomes 16.
            Mascaras(0) = New String("@"c, CInt((134 - Len(Join(Mascaras, StringResources.GetCachedString(1276679867)) & StringResources.GetCachedString(1276679867))) / 2)) & StringResources.GetCachedString(1276641638)
            Texto = Texto & NORRARA.Formatacao.CentralizaTexto(String.Empty, StringResources.GetCachedString(1276850823), 67) & StringResources.GetCachedString(1276644135)
            InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

            Texto = Texto & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
            InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

            Texto &= ReportHelper.BuildRowsText(Campos, Mascaras, Nothing, True, True, False, 8, Nothing, False, True)

            ' The underline spans only the table width and starts after a matching left margin.
            ' For example, LarguraTotal 98 gives 18 spaces followed by 98 dashes.
            Texto = Texto & Space(CInt((134 - LarguraTotal) / 2)) & New String("-"c, LarguraTotal) & StringResources.GetCachedString(1276644135)

            InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

            ' The grand total adds TotalItens, TotalServicos and TotalFator to the three header
            ' amounts printed at the start of the row. For example, 100 + 50 + 5 + 10 + 0 + 2 =
            ' 167.
            Texto &= ReportHelper.BuildRowsText(Campos, Mascaras, New String() {String.Empty, StringResources.GetCachedString(1276851965), CStr(NORRARA.Numeros.VarToCurrency(RsDav.Value(StringResources.GetCachedString(1276852153)))), CStr(NORRARA.Numeros.VarToCurrency(RsDav.Value(StringResources.GetCachedString(1276852110)))), CStr(NORRARA.Numeros.VarToCurrency(RsDav.Value(StringResources.GetCachedString(1276852194)))), CStr(TotalItens), CStr(TotalServicos), CStr(TotalItens + TotalServicos), CStr(TotalFator), CStr(TotalItens + TotalServicos + TotalFator + NORRARA.Numeros.VarToCurrency(RsDav.Value(StringResources.GetCachedString(1276852153))) + NORRARA.Numeros.VarToCurrency(RsDav.Value(StringResources.GetCachedString(1276852110))) + NORRARA.Numeros.VarToCurrency(RsDav.Value(StringResources.GetCachedString(1276852194)))), StringResources.GetCachedString(1276851965)}, False, True, False, 8, Nothing, False, True)

            Texto = Texto & New String("="c, 134) & StringResources.GetCachedString(1276644135)
            InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

            Texto = Texto & NORRARA.Formatacao.CentralizaTexto(String.Empty, StringResources.GetCachedString(1276672639), 67) & StringResources.GetCachedString(1276644135)
            InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

            Texto = Texto & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
            InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

            Auxiliar = Trim(CStr(RsDav.Value(StringResources.GetCachedString(1276644303))))

            ' The observation text is wrapped to 134 characters before splitting, so each
            ' resulting piece fits within the width of the rules.
            Auxiliar = NORRARA.Formatacao.QuebraTexto(Auxiliar, 134, String.Empty, False)

            ' The loop repeats until InStr finds no occurrence left, so the text contains only the
            ' string used to end report lines before Split runs.
            Do While InStr(1, Auxiliar, StringResources.GetCachedString(1276644990), CompareMethod.Binary) <> 0
                Auxiliar = Replace(Auxiliar, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135), 1, -1, CompareMethod.Binary)
            Loop
            ' When the observation is blank, Split returns one empty element, so the block still
            ' writes a single empty line.
            ItensOBS = Split(Auxiliar, StringResources.GetCachedString(1276644135), -1, CompareMethod.Binary)
            If ItensOBS IsNot Nothing Then
                If ItensOBS.Count > 0 Then
                    For Indice = 0 To UBound(ItensOBS)
                        ' Each wrapped piece is appended as its own line with a page check, so a
                        ' long observation can continue onto another page.
                        Texto = Texto & ItensOBS(Indice) & StringResources.GetCachedString(1276644135)
                        InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)
                    Next
                End If
            End If

            Texto = Texto & New String("."c, 134) & StringResources.GetCachedString(1276644135)
            InsertPageBreak(Texto, LinhasDisponiveis, Codigo, Pagina)

            If Compactar = True Then
                ' The control text is prepended after the whole report is built, so it appears
                ' once at the very start of the result.
                Texto = _printer.LinhaNormal & _printer.Compactado & Texto
            End If

            'Libera mem.
            RsDav = Nothing
            ' The recordset references are cleared only on the success path. The Catch path
            ' returns without reaching these lines.
            RsItens = Nothing
            RsServicos = Nothing

            ' Assigning to the function name sets the return value, which is the same effect as
            ' Return Texto at this point.
            BuildReport = Texto

        Catch erro As Exception
            ' Any exception, from the queries, the field conversions or the formatting, is shown
            ' through ExibeErros. The caller then receives the same empty string as for a missing
            ' header.
            NORRARA.Geral.ExibeErros(erro, String.Empty)
            Return String.Empty
        End Try
    End Function
End Class
