' Builds a fixed-width text report for the record identified by codigo. The report has a header
' read from one query, an items table, a table of additional items, a summary of totals and a
' closing notes area. Three recordsets are loaded up front and read in that order, and running
' totals from the two item loops (peso, pesoAdic, total) feed the summary row, so the sections
' must keep this order. After most appended lines, FormatEveryNthMarker receives the text, codigo,
' the line counter and the available-line figure. When both item queries return no rows, a blank
' form with placeholder rows replaces the tables, the summary and the notes. Any exception is
' reported through ExibeErros and produces an empty string.
Imports NORRARA
Imports System.Math

Partial Public NotInheritable Class ReportBuilder2

    ''' <returns> Caracteres formatados para impressão. </returns>
    Public Function BuildReport(ByVal codigo As Integer, ByVal incluirCodigosImpressora As Boolean, ByVal exibirValor As Boolean, ByVal exibirDescricao As Boolean, ByVal exibirObservacao As Boolean) As String

        ' Accumulates the whole report: each section is appended in print order, and the text is
        ' returned unchanged apart from the optional printer prefix added at the end.
        Dim texto As String = String.Empty

        ' Starts at 1 and is passed to every FormatEveryNthMarker call together with
        ' linhasDisponiveis. Apart from the reset before the queries, this method never assigns
        ' it, so any change to it happens inside that call.
        Dim linha As Short = 1

        ' rs holds the header row, rsItens the main items and rsAdicionais the additional items.
        ' The two item recordsets are tested for Nothing before they are read.
        Dim _
        rsItens As NORRARA.Dados.Recordset = Nothing, rsAdicionais As NORRARA.Dados.Recordset = Nothing, rs As NORRARA.Dados.Recordset = Nothing

        Dim mascaras() As String, titulos() As String, linhas() As String
        Dim nome As String
        Dim i As Integer
        ' taxa and the per-row valor are recomputed for each rsItens row and printed in the last
        ' two columns of that row.
        Dim quantidade As Double, taxa As Double

        nome = String.Empty
        Dim semRegistros As Boolean
        ' Is passed to GetPreviousBalance and then tested to choose how valor is derived. It is
        ' declared once for the method and is not reset between rows.
        Dim saldoPorQuantidade As Boolean = False
        ' Accumulate over rsItens rows only. As locals they start at 0, so they remain 0 in the
        ' summary row when the items query returns no rows.
        Dim custo As Double, peso As Double, total As Double
        ' Counterparts for rsAdicionais, reset at the start of that section. pesoAdic and
        ' custoAdic are printed in its totals row, and pesoAdic is printed again in the summary.
        Dim quantidadeAdic As Double, pesoAdic As Double, custoAdic As Double

        ' Width of the summary masks joined without the first column. It is used to centre the
        ' dashed rule under the summary heading.
        Dim largura As Short
        Dim valor As Double

        semRegistros = False

        Try

            ' CShort throws OverflowException for a value outside the Short range; the Catch below
            ' turns that into an empty report.
            Dim linhasDisponiveis As Short = CShort(ReportHelper.CalculateAvailableLines(0))
            rsItens = Nothing : rs = Nothing : rsAdicionais = Nothing

            texto = String.Empty : nome = String.Empty
            linha = 1

            ' When the header query's result is zero or negative, nothing is built and an empty
            ' string is returned. Every later read of rs therefore happens only after this check
            ' has passed.
            If AppSession.GetDatabase().TBExecutaSql(String.Concat(StringResources.GetCachedString(1276849636), CStr(codigo)), rs, String.Empty, True, String.Empty, False) <= 0 Then Return String.Empty

            ' The result of the items query is not tested here. An empty or missing recordset is
            ' handled later by the semRegistros test and the Is Nothing and RecordCount checks.
            AppSession.GetDatabase().TBExecutaSql(String.Concat(StringResources.GetCachedString(1276848830), CStr(codigo), StringResources.GetCachedString(1276848658)), rsItens, String.Empty, True, String.Empty, False)

            ' As with the items query, emptiness of the additional-items result is decided later
            ' rather than here.
            AppSession.GetDatabase().TBExecutaSql(String.Concat(StringResources.GetCachedString(1276849064), CStr(codigo), StringResources.GetCachedString(1276848953)), rsAdicionais, String.Empty, True, String.Empty, False)

            ' The address block opens the report, ahead of the first header line.
            texto = texto & ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276848982), False, True, True, False, False, True, False, String.Empty)
            ' codigo is formatted through a cached mask and followed by a fixed run of spaces. The
            ' header fields on one printed line are aligned by these Space counts, so changing one
            ' shifts every field after it.
            texto = texto & StringResources.GetCachedString(1276848296) & NORRARA.Formatacao.FormatEx(CStr(codigo), StringResources.GetCachedString(1276848256), False, True, False, False) & Space(9)
            texto = texto & StringResources.GetCachedString(1276848278) & NORRARA.Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276848371))), StringResources.GetCachedString(1276848256), False, True, False, False) & Space(10)
            texto = texto & StringResources.GetCachedString(1276644135)

            ' First marker call, made once the first header line has been closed with the line
            ' terminator string.
            FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

            texto = texto & _
                StringResources.GetCachedString(1276848325) & _
                NORRARA.Formatacao.FormatEx(rs.Value(StringResources.GetCachedString(1276822729)), NORRARA.Formatacao.FormatoDatas.DataHora) & _
                Space(10)

            ' Val turns the header field into a number, so a blank or non-numeric value prints as
            ' 0 instead of raising. The descriptive text after it is fitted to a mask of 40 '@'
            ' characters plus a cached suffix.
            texto = texto & _
                StringResources.GetCachedString(1276848349) & _
                Val(rs.Value(StringResources.GetCachedString(1276682548))) & _
                StringResources.GetCachedString(1276681075) & _
                NORRARA.Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276847271))), String.Concat(New String("@"c, 40), StringResources.GetCachedString(1276641638)), False, True, False, False) & _
                StringResources.GetCachedString(1276644135)

            FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

            texto = texto & _
                StringResources.GetCachedString(1276848190) & NORRARA.Formatacao.FormatEx(rs.Value(StringResources.GetCachedString(1276848150)), NORRARA.Formatacao.FormatoDatas.DataHora) & Space(10)

            ' The existence check guards the TBLerCampoTabela lookup. Without a match, only the
            ' label is printed, so the line structure is the same either way. The header value
            ' goes through Val each time, so a blank field becomes 0 in the filter.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698553), String.Concat(StringResources.GetCachedString(1276644309), CStr(Val(rs.Value(StringResources.GetCachedString(1276698553))))), True, StringResources.GetCachedString(1276682617)) Then
                texto = texto & StringResources.GetCachedString(1276848229) & _
                    AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698553), String.Concat(StringResources.GetCachedString(1276644309), CStr(Val(rs.Value(StringResources.GetCachedString(1276698553))))), False) & _
                    StringResources.GetCachedString(1276641359) & _
                    CStr(Val(rs.Value(StringResources.GetCachedString(1276698553)))) & StringResources.GetCachedString(1276644587)
            Else
                texto = texto & StringResources.GetCachedString(1276848229)
            End If
            texto = texto & StringResources.GetCachedString(1276644135)

            FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

            ' The customer block is keyed by a header field converted through Val and CInt. The
            ' same field is used later for IsFlagSetForItem and for the per-item description
            ' lookup.
            texto = texto & _
                ReportHelper.BuildCustomerBlock(CInt(Val(rs.Value(StringResources.GetCachedString(1276685264)))), StringResources.GetCachedString(1276846175), False, False, False, False, False, False)

            ' Prints the numeric code and, after it, the text read from another table for that
            ' code. Both come from the same header field passed through Val.
            texto = texto & _
                StringResources.GetCachedString(1276848193) & _
                Val(rs.Value(StringResources.GetCachedString(1276685597))) & _
                StringResources.GetCachedString(1276681075) & _
                AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276685597), String.Concat(StringResources.GetCachedString(1276644309), CStr(Val(rs.Value(StringResources.GetCachedString(1276685597))))), False) & _
                StringResources.GetCachedString(1276644135)

            ' The label comes from AccountingRules.BuildCodeLabel for a header field converted to
            ' Integer, and the line ends the header.
            texto = texto & StringResources.GetCachedString(1276848222) & AccountingRules.BuildCodeLabel(CInt(Val(rs.Value(StringResources.GetCachedString(1276848566)))), False) & StringResources.GetCachedString(1276644135)

            FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

            ' A 134-character '=' rule separates the header from whatever section follows.
            texto = texto & New String("="c, 134) & StringResources.GetCachedString(1276644135)

            FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

            semRegistros = False
            ' Uses And, so both sides are evaluated, but each side guards against Nothing with
            ' OrElse. Example: rsItens Nothing and rsAdicionais with 0 records gives True. rsItens
            ' with 0 records and rsAdicionais with 2 gives False, and only the additional section
            ' prints.
            If (rsItens Is Nothing OrElse rsItens.RecordCount <= 0) And (rsAdicionais Is Nothing OrElse rsAdicionais.RecordCount <= 0) Then

                semRegistros = True

                ' Nine titles matched by position to nine masks. Every row passed to BuildRowsText
                ' with these arrays supplies nine values.
                titulos = {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276848524), StringResources.GetCachedString(1276848611), StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1276848620), StringResources.GetCachedString(1276848577)}
                mascaras = { _
                    String.Concat(New String("@"c, 13), StringResources.GetCachedString(1276641638)), _
                   String.Concat(New String("@"c, 40), StringResources.GetCachedString(1276641638)), _
                   StringResources.GetCachedString(1276844944), _
                   String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(False, True)), _
                   String.Concat(StringResources.GetCachedString(1276830526), ReportHelper.BuildPaddedQuantityText(False, True)), _
                   String.Concat(StringResources.GetCachedString(1276842724), ReportHelper.BuildFooterDelimiter(True)), _
                   String.Concat(StringResources.GetCachedString(1276830526), ReportHelper.BuildDelimiterText(True)), _
                   String.Concat(StringResources.GetCachedString(1276842724), ReportHelper.BuildFooterDelimiter(True)), _
                   String.Concat(StringResources.GetCachedString(1276830526), ReportHelper.BuildDelimiterText(True))}

                ' The blank form uses the same heading and column layout as the real items table,
                ' so the printed form looks the same with or without data.
                texto = texto & _
                    NORRARA.Formatacao.CentralizaTexto(String.Empty, StringResources.GetCachedString(1276848593), 67) & StringResources.GetCachedString(1276644135)

                FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                texto = texto & New String("-"c, 134) & StringResources.GetCachedString(1276644135)

                FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                ' Passing Nothing for the values with the first flag set to True makes
                ' BuildRowsText render the column-title row from titulos.
                texto = texto & ReportHelper.BuildRowsText(titulos, mascaras, Nothing, True, True, False, 8, Nothing, False, True)

                texto = texto & New String("-"c, 134) & StringResources.GetCachedString(1276644135)

                FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                ' Thirty placeholder rows, all with the same cached text in every column except
                ' the second, which uses a different cached string.
                For i = 1 To 30

                    texto = texto & _
                        ReportHelper.BuildRowsText(titulos, mascaras, New String() { _
                        StringResources.GetCachedString(1276848428), StringResources.GetCachedString(1276848395), StringResources.GetCachedString(1276848428), StringResources.GetCachedString(1276848428), StringResources.GetCachedString(1276848428), _
                        StringResources.GetCachedString(1276848428), StringResources.GetCachedString(1276848428), StringResources.GetCachedString(1276848428), StringResources.GetCachedString(1276848428) _
                                     }, False, True, False, 8, Nothing, False, True)

                    FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                Next

                ' The '=' rule closes the blank form. The summary and notes sections later check
                ' semRegistros and print their blank variants.
                texto = texto & New String("="c, 134) & StringResources.GetCachedString(1276644135)

                FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

            End If

            If Not rsItens Is Nothing Then

                ' Totals are reset only once rows are known to exist, so they stay 0 for the
                ' summary whenever this block is skipped.
                If rsItens.RecordCount > 0 Then
                    quantidade = 0
                    peso = 0

                    custo = 0
                    total = 0

                    ' Same nine-column titles and masks as the blank form. A layout change has to
                    ' be made in both places to keep the two renderings aligned.
                    titulos = {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276848524), StringResources.GetCachedString(1276848611), StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1276848620), StringResources.GetCachedString(1276848577)}
                    mascaras = { _
                        String.Concat(New String("@"c, 13), StringResources.GetCachedString(1276641638)), _
                       String.Concat(New String("@"c, 40), StringResources.GetCachedString(1276641638)), _
                       StringResources.GetCachedString(1276844944), _
                       String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(False, True)), _
                       String.Concat(StringResources.GetCachedString(1276830526), ReportHelper.BuildPaddedQuantityText(False, True)), _
                       String.Concat(StringResources.GetCachedString(1276842724), ReportHelper.BuildFooterDelimiter(True)), _
                       String.Concat(StringResources.GetCachedString(1276830526), ReportHelper.BuildDelimiterText(True)), _
                       String.Concat(StringResources.GetCachedString(1276842724), ReportHelper.BuildFooterDelimiter(True)), _
                       String.Concat(StringResources.GetCachedString(1276830526), ReportHelper.BuildDelimiterText(True))}

                    texto = texto & _
                        NORRARA.Formatacao.CentralizaTexto(String.Empty, StringResources.GetCachedString(1276848593), 67) & StringResources.GetCachedString(1276644135)

                    FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                    texto = texto & New String("-"c, 134) & StringResources.GetCachedString(1276644135)

                    FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                    texto = texto & ReportHelper.BuildRowsText(titulos, mascaras, Nothing, True, True, False, 8, Nothing, False, True)

                    texto = texto & New String("-"c, 134) & StringResources.GetCachedString(1276644135)

                    FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                    ' The loop stops at EOF. The MoveNext at the end of each pass is its only
                    ' advance, so any early exit added inside must still reach it or leave the
                    ' loop.
                    Do Until rsItens.EOF

                        ' Tests a field of the header rs rather than of the current item, so the
                        ' outcome is the same for every row. When set, taxa and valor are 0, both
                        ' last columns print blank and nothing is added to total.
                        If FiscalItemRules.IsFlagSetForItem(CInt(Val(rs.Value(StringResources.GetCachedString(1276685264))))) Then
                            taxa = 0
                            valor = 0
                        Else
                            ' The rate comes from GetPreviousBalance for the item code field, with
                            ' an empty string, 0 and False as the other inputs.
                            taxa = FiscalItemRules.GetPreviousBalance(CStr(rsItens.Value(StringResources.GetCachedString(1276842564))), String.Empty, 0, False, saldoPorQuantidade)
                            If saldoPorQuantidade Then
                                ' Example: a quantity field of 4 and taxa 2.5 give
                                ' Math.Round(10.0, 2) = 10. The result is rounded to 2 decimal
                                ' places before it is stored as a Double.
                                valor = CDbl(Math.Round(NORRARA.Numeros.AsDecimal(rsItens.Value(StringResources.GetCachedString(1276847112))) * taxa, 2))
                            Else
                                Dim baseCalculo As Double
                                ' ResolveDefaultValue receives the item code and 100. Its result
                                ' and the field summed into peso go through CalculaPercentual, and
                                ' that result goes through CalculaPercentual again with taxa to
                                ' give valor.
                                baseCalculo = FiscalItemRules.ResolveDefaultValue(CStr(rsItens.Value(StringResources.GetCachedString(1276684478))), 100)
                                baseCalculo = NORRARA.Numeros.CalculaPercentual(CDbl(NORRARA.Numeros.AsDecimal(rsItens.Value(StringResources.GetCachedString(1276849739)))), baseCalculo, False, False)
                                valor = NORRARA.Numeros.CalculaPercentual(baseCalculo, taxa, False, False)

                            End If
                        End If


                        ' Both running sums read the same fields that the row prints in its fourth
                        ' and seventh columns.
                        quantidade = quantidade + NORRARA.Numeros.AsDecimal(rsItens.Value(StringResources.GetCachedString(1276847112))) : peso = peso + NORRARA.Numeros.AsDecimal(rsItens.Value(StringResources.GetCachedString(1276849739)))

                        ' Cost is quantity times the fifth-column field times the sixth-column
                        ' field divided by 100. Example: 10 × 5.00 × (20 / 100) = 10 added to
                        ' custo.
                        custo = custo + _
                            NORRARA.Numeros.AsDecimal(rsItens.Value(StringResources.GetCachedString(1276847112))) * NORRARA.Numeros.AsDecimal(rsItens.Value(StringResources.GetCachedString(1276848496))) * _
                            (NORRARA.Numeros.AsDecimal(rsItens.Value(StringResources.GetCachedString(1276848453))) / 100)

                        ' valor is 0 for flagged rows, so those rows leave total unchanged.
                        total = total + valor

                        ' Nine values, in the same order as titulos. The last two become empty
                        ' strings when zero or negative: for example, taxa 0 prints a blank cell,
                        ' not "0".
                        texto = texto & ReportHelper.BuildRowsText(titulos, mascaras, New String() { _
                        CStr(rsItens.Value(StringResources.GetCachedString(1276684478))), _
                        CStr(rsItens.Value(StringResources.GetCachedString(1276650351))), _
                        CStr(rsItens.Value(StringResources.GetCachedString(1276843879))), _
                        CStr(rsItens.Value(StringResources.GetCachedString(1276847112))), _
                        CStr(rsItens.Value(StringResources.GetCachedString(1276848496))), _
                        CStr(rsItens.Value(StringResources.GetCachedString(1276848453))), _
                        CStr(rsItens.Value(StringResources.GetCachedString(1276849739))), _
                        CStr(If(taxa <= 0, String.Empty, taxa)), _
                        CStr(If(valor <= 0, String.Empty, valor)) _
                                     }, False, True, False, 8, Nothing, False, True)

                        FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                        ' The observation goes in the second column, behind a cached label, on its
                        ' own row. It is printed only when the flag is on and the field is not
                        ' blank after Trim.
                        If exibirObservacao Then
                            If Trim(CStr(rsItens.Value(StringResources.GetCachedString(1276648922)))) <> String.Empty Then

                                texto = texto & ReportHelper.BuildRowsText(titulos, mascaras, New String() { _
                            String.Empty, StringResources.GetCachedString(1276848468) & rsItens.Value(StringResources.GetCachedString(1276648922)), _
                            String.Empty, String.Empty, String.Empty, String.Empty, _
                            String.Empty, String.Empty, String.Empty _
                                             }, False, True, False, 8, Nothing, False, True)

                                FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                            End If
                        End If

                        If exibirValor Then
                            ' Val(...) <> 0 skips blank and non-numeric fields but still prints
                            ' negative values.
                            If Val(rsItens.Value(StringResources.GetCachedString(1276848477))) <> 0 Then

                                texto = texto & ReportHelper.BuildRowsText(titulos, mascaras, New String() { _
                            String.Empty, StringResources.GetCachedString(1276851885) & rsItens.Value(StringResources.GetCachedString(1276848477)), _
                            String.Empty, String.Empty, String.Empty, String.Empty, _
                            String.Empty, String.Empty, String.Empty _
                                             }, False, True, False, 8, Nothing, False, True)

                                FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)
                            End If
                        End If

                        If exibirDescricao Then

                            ' Looks up a description keyed by the item code and the header field
                            ' used for the customer block. The result is trimmed, and an empty
                            ' result adds no row.
                            nome = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & rsItens.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & Val(rs.Value(StringResources.GetCachedString(1276685264))), False))
                            If nome <> String.Empty Then
                                texto = texto & ReportHelper.BuildRowsText(titulos, mascaras, New String() { _
                            String.Empty, StringResources.GetCachedString(1276851847) & nome, String.Empty, String.Empty, String.Empty, _
                            String.Empty, String.Empty, String.Empty, String.Empty _
                                      }, False, True, False, 8, Nothing, False, True)

                                FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)
                            End If

                        End If

                        rsItens.MoveNext()

                    Loop

                    ' The totals row puts a cached label in columns two and five, and custo, peso
                    ' and total under columns six, seven and nine. Replace then swaps every
                    ' occurrence of one cached string for another across the whole rendered row.
                    texto = texto & _
                        Replace(ReportHelper.BuildRowsText(titulos, mascaras, New String() { _
                        String.Empty, StringResources.GetCachedString(1276851864), String.Empty, String.Empty, _
                        StringResources.GetCachedString(1276851941), CStr(custo), CStr(peso), String.Empty, CStr(total) _
                                     }, False, True, False, 8, Nothing, False, True), StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276641373))


                    ' An '=' rule closes the items table before the additional section.
                    texto = texto & New String("="c, 134) & StringResources.GetCachedString(1276644135)

                    FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                End If

            End If

            If Not rsAdicionais Is Nothing Then

                ' The additional section prints only when rows exist; its totals stay 0 otherwise.
                If rsAdicionais.RecordCount > 0 Then

                    quantidadeAdic = 0
                    pesoAdic = 0

                    custoAdic = 0

                    ' Seven columns: the first four are the same as the items table except for the
                    ' True argument in the fourth mask, and the rate and value columns are
                    ' dropped. Every row in this section must pass seven values.
                    titulos = {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276848524), StringResources.GetCachedString(1276848611), StringResources.GetCachedString(1276849884)}
                    mascaras = { _
                        String.Concat(New String("@"c, 13), StringResources.GetCachedString(1276641638)), _
                       String.Concat(New String("@"c, 40), StringResources.GetCachedString(1276641638)), _
                       StringResources.GetCachedString(1276844944), _
                       String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(True, True)), _
                       String.Concat(StringResources.GetCachedString(1276830526), ReportHelper.BuildDelimiterText(True)), _
                       StringResources.GetCachedString(1276827914), _
                       String.Concat(StringResources.GetCachedString(1276830526), ReportHelper.BuildDelimiterText(True))}

                    texto = texto & NORRARA.Formatacao.CentralizaTexto(String.Empty, StringResources.GetCachedString(1276851954), 67) & StringResources.GetCachedString(1276644135)

                    FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                    texto = texto & New String("-"c, 134) & StringResources.GetCachedString(1276644135)

                    FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                    texto = texto & ReportHelper.BuildRowsText(titulos, mascaras, Nothing, True, True, False, 8, Nothing, False, True)

                    texto = texto & New String("-"c, 134) & StringResources.GetCachedString(1276644135)

                    FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                    ' Same EOF and MoveNext pattern as the items loop, with no rate or value
                    ' calculation.
                    Do Until rsAdicionais.EOF

                        quantidadeAdic = quantidadeAdic + NORRARA.Numeros.AsDecimal(rsAdicionais.Value(StringResources.GetCachedString(1276847112)))

                        pesoAdic = pesoAdic + NORRARA.Numeros.AsDecimal(rsAdicionais.Value(StringResources.GetCachedString(1276849739)))

                        ' Same cost formula as custo. Example: 3 × 2.00 × (50 / 100) = 3.
                        custoAdic = custoAdic + _
                            NORRARA.Numeros.AsDecimal(rsAdicionais.Value(StringResources.GetCachedString(1276847112))) * NORRARA.Numeros.AsDecimal(rsAdicionais.Value(StringResources.GetCachedString(1276848496))) * _
                            (NORRARA.Numeros.AsDecimal(rsAdicionais.Value(StringResources.GetCachedString(1276848453))) / 100)

                        ' Seven values matching the seven titles and masks of this section.
                        texto = texto & ReportHelper.BuildRowsText(titulos, mascaras, New String() { _
                        CStr(rsAdicionais.Value(StringResources.GetCachedString(1276684478))), _
                        CStr(rsAdicionais.Value(StringResources.GetCachedString(1276650351))), _
                        CStr(rsAdicionais.Value(StringResources.GetCachedString(1276843879))), _
                        CStr(rsAdicionais.Value(StringResources.GetCachedString(1276847112))), _
                        CStr(rsAdicionais.Value(StringResources.GetCachedString(1276848496))), _
                        CStr(rsAdicionais.Value(StringResources.GetCachedString(1276848453))), _
                        CStr(rsAdicionais.Value(StringResources.GetCachedString(1276849739))) _
                                     }, False, True, False, 8, Nothing, False, True)

                        FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                        If exibirObservacao Then
                            If Trim(CStr(rsAdicionais.Value(StringResources.GetCachedString(1276648922)))) <> String.Empty Then

                                texto = texto & ReportHelper.BuildRowsText(titulos, mascaras, New String() { _
                            String.Empty, StringResources.GetCachedString(1276848468) & rsAdicionais.Value(StringResources.GetCachedString(1276648922)), _
                            String.Empty, String.Empty, String.Empty, _
                            String.Empty, String.Empty _
                                             }, False, True, False, 8, Nothing, False, True)

                                FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                            End If
                        End If

                        If exibirValor Then
                            If Val(rsAdicionais.Value(StringResources.GetCachedString(1276848477))) <> 0 Then

                                texto = texto & ReportHelper.BuildRowsText(titulos, mascaras, New String() { _
                            String.Empty, StringResources.GetCachedString(1276851885) & rsAdicionais.Value(StringResources.GetCachedString(1276848477)), _
                            String.Empty, String.Empty, String.Empty, _
                            String.Empty, String.Empty _
                                             }, False, True, False, 8, Nothing, False, True)

                                FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)
                            End If
                        End If

                        If exibirDescricao Then

                            nome = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & rsAdicionais.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & Val(rs.Value(StringResources.GetCachedString(1276685264))), False))
                            If nome <> String.Empty Then
                                texto = texto & ReportHelper.BuildRowsText(titulos, mascaras, New String() { _
                            String.Empty, StringResources.GetCachedString(1276851847) & nome, String.Empty, String.Empty, String.Empty, _
                            String.Empty, String.Empty _
                                      }, False, True, False, 8, Nothing, False, True)

                                FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)
                            End If

                        End If

                        rsAdicionais.MoveNext()

                    Loop

                    ' The totals row has seven values. custoAdic and pesoAdic fall under columns
                    ' six and seven, and the same Replace is applied to the rendered row as in the
                    ' items totals.
                    texto = texto & _
                        Replace(ReportHelper.BuildRowsText(titulos, mascaras, New String() { _
                        String.Empty, StringResources.GetCachedString(1276851864), String.Empty, String.Empty, _
                        StringResources.GetCachedString(1276851941), CStr(custoAdic), CStr(pesoAdic) _
                                     }, False, True, False, 8, Nothing, False, True), StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276641373))

                    texto = texto & New String("="c, 134) & StringResources.GetCachedString(1276644135)

                    FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)
                End If

            End If

            ' The summary appears only when at least one item recordset has rows. Totals from an
            ' empty section remain 0 here.
            If Not semRegistros Then

                ' Eleven titles and eleven masks. Index 0 is an empty placeholder column whose
                ' mask is filled in below to act as a left margin.
                titulos = { _
                    String.Empty, _
                    StringResources.GetCachedString(1276851965), _
                    StringResources.GetCachedString(1276851909), _
                    StringResources.GetCachedString(1276851928), _
                    StringResources.GetCachedString(1276851758), _
                    StringResources.GetCachedString(1276851774), _
                    StringResources.GetCachedString(1276851725), _
                    StringResources.GetCachedString(1276851808), _
                    StringResources.GetCachedString(1276851831), _
                    StringResources.GetCachedString(1276851786), _
                    StringResources.GetCachedString(1276851965) _
                    }
                mascaras = { _
                    String.Empty, _
                    StringResources.GetCachedString(1276676439), _
                    String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildDelimiterText(True)), _
                    String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildDelimiterText(True)), _
                    String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildDelimiterText(True)), _
                    String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildDelimiterText(True)), _
                    String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildDelimiterText(True)), _
                    String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildDelimiterText(True)), _
                    String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildDelimiterText(True)), _
                    String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildDelimiterText(True)), _
                    StringResources.GetCachedString(1276676439) _
                    }
                ' Computed while mascaras(0) is still empty, so largura covers columns 1 to 10
                ' only. This line must stay ahead of the next one, which overwrites mascaras(0).
                largura = CShort(Len(Join(mascaras, StringResources.GetCachedString(1276679867))) - 2)
                ' Example: if the joined masks plus one trailing separator are 100 characters
                ' long, (134 − 100) / 2 = 17 '@' characters are used. For 101, the result is 16.5,
                ' and CInt rounds half to even, giving 16.
                mascaras(0) = String.Concat(New String("@"c, CInt((134 - Len(Join(mascaras, StringResources.GetCachedString(1276679867)) & StringResources.GetCachedString(1276679867))) / 2)), StringResources.GetCachedString(1276641638))

                texto = texto & _
                    NORRARA.Formatacao.CentralizaTexto(String.Empty, StringResources.GetCachedString(1276851801), 67) & StringResources.GetCachedString(1276644135)

                FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                texto = texto & New String("-"c, 134) & StringResources.GetCachedString(1276644135)

                FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                texto = texto & ReportHelper.BuildRowsText(titulos, mascaras, Nothing, True, True, False, 8, Nothing, False, True)

                ' The dashed rule is indented by the same kind of calculation. Example: largura 98
                ' gives CInt(36 / 2) = 18 spaces followed by 98 dashes.
                texto = texto & _
                Space(CInt((134 - largura) / 2)) & New String("-"c, largura) & StringResources.GetCachedString(1276644135)

                FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                ' Three header amounts, then peso, pesoAdic and their sum, then total, then a
                ' grand total of all six. Example: 10 + 5 + 20 + 1 + 2 + 3 = 41.
                texto = texto & _
                    ReportHelper.BuildRowsText(titulos, mascaras, New String() { _
                        String.Empty, _
                        StringResources.GetCachedString(1276851965), _
                        CStr(NORRARA.Numeros.AsDecimal(rs.Value(StringResources.GetCachedString(1276852153)))), _
                        CStr(NORRARA.Numeros.AsDecimal(rs.Value(StringResources.GetCachedString(1276852110)))), _
                        CStr(NORRARA.Numeros.AsDecimal(rs.Value(StringResources.GetCachedString(1276852194)))), _
                        CStr(peso), _
                        CStr(pesoAdic), _
                        CStr(peso + pesoAdic), _
                        CStr(total), _
                        CStr(peso + pesoAdic + total + NORRARA.Numeros.AsDecimal(rs.Value(StringResources.GetCachedString(1276852153))) + NORRARA.Numeros.AsDecimal(rs.Value(StringResources.GetCachedString(1276852110))) + NORRARA.Numeros.AsDecimal(rs.Value(StringResources.GetCachedString(1276852194)))), _
                        StringResources.GetCachedString(1276851965) _
                        }, False, True, False, 8, Nothing, False, True)

                ' The rule line here is counted by the FormatEveryNthMarker call that follows it.
                texto = texto & New String("="c, 134) & StringResources.GetCachedString(1276644135)

                FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)
            End If

            ' The heading of the closing area is printed whether or not any rows existed.
            texto = texto & NORRARA.Formatacao.CentralizaTexto(String.Empty, StringResources.GetCachedString(1276672639), 67) & StringResources.GetCachedString(1276644135)

            FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

            texto = texto & New String("-"c, 134) & StringResources.GetCachedString(1276644135)

            FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

            ' For the blank form, seven 134-character underscore lines are printed in place of the
            ' header's notes text.
            If semRegistros Then
                For i = 1 To 7
                    texto = texto & New String("_"c, 134) & StringResources.GetCachedString(1276644135)

                    FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)
                Next
            Else
                ' The header text field is trimmed and wrapped by QuebraTexto to a width of 134.
                nome = Trim(CStr(rs.Value(StringResources.GetCachedString(1276644303))))
                nome = NORRARA.Formatacao.QuebraTexto(nome, 134, String.Empty, False)

                ' Replacement repeats until InStr finds no further occurrence of the cached
                ' string, so every piece ends with the same line terminator used elsewhere.
                Do While InStr(1, nome, StringResources.GetCachedString(1276644990)) <> 0
                    nome = Replace(nome, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135))
                Loop

                ' Split on that terminator yields one printed line per piece. An empty notes field
                ' gives one empty element, so one blank line is still emitted.
                linhas = Split(nome, StringResources.GetCachedString(1276644135))

                If Not linhas Is Nothing Then

                    For i = 0 To UBound(linhas)

                        texto = texto & linhas(i) & StringResources.GetCachedString(1276644135)

                        FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

                    Next

                End If

                ' A dotted 134-character rule closes the notes area.
                texto = texto & New String("."c, 134) & StringResources.GetCachedString(1276644135)

                FormatEveryNthMarker(texto, codigo, linha, linhasDisponiveis)

            End If

            ' The printer codes are prepended only after the body is complete, so none of the
            ' FormatEveryNthMarker calls receive them.
            If incluirCodigosImpressora Then texto = _printer.LinhaNormal & _printer.Compactado & texto

            ' Releases the three recordset references before returning the finished text.
            rs = Nothing : rsItens = Nothing : rsAdicionais = Nothing

            Return texto

        Catch ex As Exception

            ' The error is shown through ExibeErros, and the caller receives the same empty string
            ' as when the header query finds nothing.
            NORRARA.Geral.ExibeErros(ex, String.Empty)

            Return String.Empty

        End Try

    End Function

End Class
