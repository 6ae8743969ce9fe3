' Builds the HTML of one service order, chosen by CodigoDaOS, as a paginated document, inside the
' ReportBuilder partial class. BuildPaginatedReport runs four queries keyed by that code. The
' first fills the record rs that feeds the header blocks and the summary; the other three fill
' rsS, rsP and rsPDev, whose rows become item tables. The Boolean parameters decide which blocks,
' columns and extra rows appear. Every table is drawn by ReportHelper.BuildRowsText from parallel
' title, alignment, width and cell arrays, and the loop totals feed the summary table and one
' final token replacement before XHtml.GeraHtmlPaginadoDoc wraps the whole string.
Option Strict Off
Option Explicit On

Imports NORRARA

Partial Public NotInheritable Class ReportBuilder

#Region "Relatorios"

    ''' <summary>
    ''' Returns the finished paginated HTML, or String.Empty when the first query yields no rows or
    ''' any runtime error occurs. Everything is appended in a fixed order to strConteudoFinal:
    ''' header, first item table, second item table, optional third table, summary block, then
    ''' footer. The cached strings appended between blocks must keep that order for the markup to
    ''' nest.
    ''' </summary>
    Public Function BuildPaginatedReport(CodigoDaOS As Integer, ExibeDevolucaoMaoDeObra As Boolean, ExibeComplementoServico As Boolean, ExibeProduto As Boolean, ExibeServico As Boolean, ExibePosicao As Boolean, OcultaCusto As Boolean, NaoImprimeImpostos As Boolean, NaoImprimeObservacao As Boolean, ExibeNumeroPedido As Boolean, ExibeNumeroOrcamento As Boolean, ColocaImagemFormula As Boolean, SomenteComandaAbertas As Boolean, ExibeColunaPorcentagem As Boolean, NaoImprimeVencimentoData As Boolean, OSMovimentacaoInterna As Boolean, ExibePedidoOrcamento As Boolean) As String

        'Função usada para gerar a saída HTML da Ordem de Servico
        On Error GoTo ErrorHandler

        ' rs must yield at least one row or nothing is built. rsS, rsP and rsPDev may come back
        ' empty or as Nothing, and each of their tables is then skipped by its IsNot Nothing and
        ' RecordCount guard.
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim rsS As NORRARA.Dados.Recordset = Nothing
        Dim rsP As NORRARA.Dados.Recordset = Nothing
        Dim rsPDev As NORRARA.Dados.Recordset = Nothing
        Dim strConteudoFinal As String = String.Empty
        Dim Temp As String = String.Empty

        ' These locals have no initializer, so they start at 0. When a table is skipped, its
        ' totals enter the summary arithmetic as 0 and not as stale values.
        Dim TotalQuantidade As Double
        Dim TotalQuantidadeProduto As Double
        Dim TotalCusto As Double
        ' Is passed to FiscalItemRules.GetPreviousBalance and then tested, so its value after that
        ' call picks which of two formulas gives each item's cost.
        Dim bValorConsistente As Boolean

        Dim vetTitulos() As String
        Dim vetAlinh() As String
        Dim vetLargu() As String
        Dim vetDados() As String

        strConteudoFinal = String.Empty

        Dim BaseDados As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' The integer order code is appended to a cached SQL prefix. The next three queries also
        ' add a cached suffix after the code.
        Dim SQL As String = StringResources.GetCachedString(1276318815) & CodigoDaOS
        Dim ErrMsg As String

        ErrMsg = String.Empty
        ' A return of 0 or less from the first query ends the method with an empty string before
        ' any HTML is built. The three later queries have their return values ignored, and only
        ' their recordsets are checked.
        If BaseDados.TBExecutaSql(SQL, rs, ErrMsg, True, String.Empty, False) <= 0 Then
            Return String.Empty
        End If

        BaseDados = AppSession.GetDatabase()
        SQL = StringResources.GetCachedString(1276316394) & CodigoDaOS & StringResources.GetCachedString(1276319052)
        ErrMsg = String.Empty
        BaseDados.TBExecutaSql(SQL, rsS, ErrMsg, True, String.Empty, False)

        BaseDados = AppSession.GetDatabase()
        SQL = StringResources.GetCachedString(1276315762) & CodigoDaOS & StringResources.GetCachedString(1276316157)
        ErrMsg = String.Empty
        BaseDados.TBExecutaSql(SQL, rsP, ErrMsg, True, String.Empty, False)

        BaseDados = AppSession.GetDatabase()
        SQL = StringResources.GetCachedString(1276316617) & CodigoDaOS & StringResources.GetCachedString(1276315789)
        ErrMsg = String.Empty
        BaseDados.TBExecutaSql(SQL, rsPDev, ErrMsg, True, String.Empty, False)

        'Monta cabeçalho
        strConteudoFinal = strConteudoFinal & ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276316025), False, True, True, True, NaoImprimeObservacao, True, False, String.Empty)

        strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276318414)
        ' The order code is formatted through FormatEx with a cached mask. The next line uses the
        ' same mask for a field of rs, so both values display alike.
        strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276854837) & Formatacao.FormatEx(CStr(CodigoDaOS), StringResources.GetCachedString(1276848256), False, True, False, False)
        strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276318310) & Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276848371))), StringResources.GetCachedString(1276848256), False, True, False, False)
        ' Val turns the rs field into a number before it is used as a lookup key; for example
        ' "12abc" becomes 12 and a non-numeric text becomes 0. If TBRegistroExiste finds the
        ' record, its looked-up description and the numeric code are appended; otherwise a fixed
        ' fallback string is used instead.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & CStr(Val(rs.Value(StringResources.GetCachedString(1276698553)))), True, StringResources.GetCachedString(1276682617)) Then
            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276318635) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & CStr(Val(rs.Value(StringResources.GetCachedString(1276698553)))), False) & StringResources.GetCachedString(1276641359) & CStr(Val(rs.Value(StringResources.GetCachedString(1276698553)))) & StringResources.GetCachedString(1276644587)
        Else
            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276853593)
        End If
        strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276681040)
        strConteudoFinal = strConteudoFinal & (StringResources.GetCachedString(1276853731) & Formatacao.FormatoData(rs.Value(StringResources.GetCachedString(1276822729)), Formatacao.FormatoDatas.fdDataCompleta))
        strConteudoFinal = strConteudoFinal & (StringResources.GetCachedString(1276853535) & Formatacao.FormatoData(rs.Value(StringResources.GetCachedString(1276848150)), Formatacao.FormatoDatas.fdDataCompleta))
        ' The code part goes through CStr(Val(...)) so it always renders as a plain number. The
        ' text part is padded or cut by a mask of 40 "@" characters plus a cached suffix.
        strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276853725) & CStr(Val(rs.Value(StringResources.GetCachedString(1276682548)))) & StringResources.GetCachedString(1276681075) & Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276847271))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False)
        strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276681040)
        ' BuildCustomerBlock receives the same rs field that later keys the complement lookups,
        ' with NaoImprimeImpostos and OSMovimentacaoInterna passed through. The trailing text is
        ' added only when its first field is non-empty, and the second field with its wrapper
        ' strings only when that one is non-empty too.
        strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276852888) & ReportHelper.BuildCustomerBlock(CInt(Val(rs.Value(StringResources.GetCachedString(1276685264)))), StringResources.GetCachedString(1276829666), False, False, True, NaoImprimeImpostos, False, OSMovimentacaoInterna) & If(rs.ValueStr(StringResources.GetCachedString(1276305963)) <> String.Empty, StringResources.GetCachedString(1276318706) & rs.ValueStr(StringResources.GetCachedString(1276305963)) & If(rs.ValueStr(StringResources.GetCachedString(1276305934)) = String.Empty, String.Empty, StringResources.GetCachedString(1276305948) & rs.ValueStr(StringResources.GetCachedString(1276305934)) & StringResources.GetCachedString(1276679588)), String.Empty) & StringResources.GetCachedString(1276681040)

        Dim TipoPedido As InstallmentData.PaymentMode
        ' This line appears only when the caller asks for it and the session feature flag is on. A
        ' PaymentMode of Nenhum prints nothing, Pedido selects the first label, and any other mode
        ' selects the second.
        If ExibePedidoOrcamento AndAlso AppSession.Session.FeatureFlags.IsEnabled() Then
            TipoPedido = InstallmentData.GetPaymentModeFor(rs.ValueInteger(StringResources.GetCachedString(1276893498)))
            If TipoPedido <> InstallmentData.PaymentMode.Nenhum Then
                strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276318660) & If(TipoPedido = InstallmentData.PaymentMode.Pedido, StringResources.GetCachedString(1276306340), StringResources.GetCachedString(1276306007)) & StringResources.GetCachedString(1276318491)
            End If
        End If

        ' The code/description pair is printed only when the numeric value of the field is
        ' non-zero, so a blank or non-numeric field (Val gives 0) hides it.
        If Val(rs.Value(StringResources.GetCachedString(1276682506))) <> 0 Then
            strConteudoFinal = strConteudoFinal & (StringResources.GetCachedString(1276318579) & CStr(Val(rs.Value(StringResources.GetCachedString(1276682506)))) & StringResources.GetCachedString(1276681075) & rs.Value(StringResources.GetCachedString(1276319487)) & StringResources.GetCachedString(1276317873))
        End If

        ' AccountingRules.GetTypeDescription receives two rs fields, each converted with
        ' CInt(Val(...)), so non-numeric values reach it as 0.
        If ColocaImagemFormula Then
            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276317926) & AccountingRules.GetTypeDescription(CInt(Val(rs.Value(StringResources.GetCachedString(1277120663)))), CInt(Val(rs.Value(StringResources.GetCachedString(1276684334))))) & StringResources.GetCachedString(1276317739)
        End If

        ' Only a positive code triggers the TBLerCampoTabela lookup, which keeps the database from
        ' being queried for empty codes.
        If Val(rs.Value(StringResources.GetCachedString(1276685597))) > 0 Then
            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276317753) & CStr(Val(rs.Value(StringResources.GetCachedString(1276685597)))) & StringResources.GetCachedString(1276681075) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & CStr(Val(rs.Value(StringResources.GetCachedString(1276685597)))), False) & StringResources.GetCachedString(1276681040)
        End If

        If Trim(CStr(rs.Value(StringResources.GetCachedString(1277100764)))) <> "" Then
            strConteudoFinal = strConteudoFinal & (StringResources.GetCachedString(1276317764) & rs.Value(StringResources.GetCachedString(1277100764)) & StringResources.GetCachedString(1276681040))
        End If

        ' One line combining a code label from AccountingRules.BuildCodeLabel with two raw rs
        ' fields. The same cached closing string follows each of those two fields.
        strConteudoFinal = strConteudoFinal & (StringResources.GetCachedString(1276318095) & AccountingRules.BuildCodeLabel(CInt(Val(rs.Value(StringResources.GetCachedString(1276848566)))), False) & StringResources.GetCachedString(1276318147) & rs.Value(StringResources.GetCachedString(1276146269)) & StringResources.GetCachedString(1276679197) & StringResources.GetCachedString(1276318004) & rs.Value(StringResources.GetCachedString(1276146252)) & StringResources.GetCachedString(1276679197) & StringResources.GetCachedString(1276680144))

        strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276853170)

        ' Declared outside both item blocks because the percentages of the first and second tables
        ' both add into it. Its total is only written into the document by the token replacement
        ' near the end.
        Dim TotalPorcentagem As Double = 0
        If rsS IsNot Nothing AndAlso rsS.RecordCount > 0 Then
            Dim TotalPreco As Double = 0
            TotalQuantidade = 0
            Dim TotalPreco_Cobranca As Double = 0
            TotalCusto = 0

            ' The title array always has ten slots. A column hidden by a flag keeps its slot but
            ' gets the same alternate title, so vetAlinh, vetLargu and every vetDados row can use
            ' fixed positions. Adding or removing a column means changing all four arrays
            ' together.
            vetTitulos = {
                StringResources.GetCachedString(1276778758),
                StringResources.GetCachedString(1276819533),
                StringResources.GetCachedString(1276848519),
                StringResources.GetCachedString(1276847112),
                If(ExibeServico, StringResources.GetCachedString(1276848524), StringResources.GetCachedString(1276644140)),
                If(ExibeServico AndAlso Not NaoImprimeVencimentoData, StringResources.GetCachedString(1276848611), StringResources.GetCachedString(1276644140)),
                If(ExibeServico, StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1276644140)),
                If((OcultaCusto Or Not ExibeServico), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276848620)),
                If((OcultaCusto Or Not ExibeServico), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276848577)),
                If(ExibeColunaPorcentagem, StringResources.GetCachedString(1277127001), StringResources.GetCachedString(1276644140))
            }
            vetAlinh = {
                StringResources.GetCachedString(1276849789),
                StringResources.GetCachedString(1276853148),
                StringResources.GetCachedString(1276849780),
                StringResources.GetCachedString(1276849789),
                StringResources.GetCachedString(1276849789),
                StringResources.GetCachedString(1276849780),
                StringResources.GetCachedString(1276858959),
                StringResources.GetCachedString(1276849780),
                StringResources.GetCachedString(1276849789),
                StringResources.GetCachedString(1276849789)
            }
            ' Widths are built from "@" masks or cached strings, some joined to ReportHelper
            ' padding or delimiter text. Position i here sizes title i and data cell i.
            vetLargu = {
                New String("@"c, 13) & StringResources.GetCachedString(1276641638),
                New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                StringResources.GetCachedString(1276844944),
                StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(True, True),
                StringResources.GetCachedString(1276830526) & ReportHelper.BuildRuleText(True),
                StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True),
                StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                New String("@"c, 30) & StringResources.GetCachedString(1276641638)
            }

            ' Adds two columns to titles, alignments and widths together with ReDim Preserve. With
            ' the usual ten slots, ubHFinal is 9 and the arrays grow to indexes 0 to 11, twelve
            ' columns. The data rows further down are grown the same way so their cells still line
            ' up.
            If SomenteComandaAbertas Then
                Dim ubHFinal As Integer
                ubHFinal = UBound(vetTitulos)

                ReDim Preserve vetTitulos(ubHFinal + 2)
                vetTitulos(ubHFinal + 1) = StringResources.GetCachedString(1276145889)
                vetTitulos(ubHFinal + 2) = StringResources.GetCachedString(1276319345)

                ReDim Preserve vetAlinh(ubHFinal + 2)
                vetAlinh(ubHFinal + 1) = StringResources.GetCachedString(1276849789)
                vetAlinh(ubHFinal + 2) = StringResources.GetCachedString(1276849780)

                ReDim Preserve vetLargu(ubHFinal + 2)
                vetLargu(ubHFinal + 1) = New String("@"c, 13) & StringResources.GetCachedString(1276641638)
                vetLargu(ubHFinal + 2) = StringResources.GetCachedString(1277054351)
            End If
            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276317981)
            ' The table's column count is written as UBound(vetLargu) + 1, so it follows the
            ' optional growth: 10 normally, 12 with SomenteComandaAbertas.
            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276853226) & CStr(UBound(vetLargu) + 1) & StringResources.GetCachedString(1276853030)
            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276853049)

            ' Called with Nothing as data, True as the fourth argument and vetAlinh, this call
            ' emits the title row. Data rows below pass their cells and Nothing for alignment.
            strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, Nothing, True, True, True, 8, vetAlinh, False, True)

            Do While Not rsS.EOF
                Dim Preco_Custo_Serv As Double
                Dim CustoItem As Double
                Dim ValorBase As Double

                ' When the fiscal feature is on, both cost values stay 0. The cost cells then
                ' print blank, because the row builder blanks them when they are 0 or less.
                If FiscalItemRules.IsFeatureEnabled() Then
                    Preco_Custo_Serv = 0
                    CustoItem = 0
                Else
                    ' Takes a price from FiscalItemRules.GetPreviousBalance for the item code. If
                    ' bValorConsistente comes back True, the cost is that price times the item's
                    ' own field, rounded to 2 places (3 × 1.237 = 3.711 becomes 3.71). Otherwise a
                    ' default value from ResolveDefaultValue (fallback 100) is passed through
                    ' Numeros.CalculaPercentual twice to derive it.
                    Preco_Custo_Serv = FiscalItemRules.GetPreviousBalance(CStr(rsS.Value(StringResources.GetCachedString(1276842564))), String.Empty, 0, True, bValorConsistente)

                    If bValorConsistente Then
                        CustoItem = Math.Round((Numeros.ValorNumerico(rsS.Value(StringResources.GetCachedString(1276847112))) * Preco_Custo_Serv), 2)
                    Else
                        ValorBase = FiscalItemRules.ResolveDefaultValue(CStr(rsS.Value(StringResources.GetCachedString(1276684478))), 100)
                        ValorBase = Numeros.CalculaPercentual(CDbl(Numeros.ValorNumerico(rsS.Value(StringResources.GetCachedString(1276849739)))), ValorBase, False, False)
                        CustoItem = Numeros.CalculaPercentual(ValorBase, Preco_Custo_Serv, False, False)
                    End If
                End If

                'Atualiza colunas soma
                TotalPreco = TotalPreco + Numeros.ValorNumerico(rsS.Value(StringResources.GetCachedString(1276847112)))

                TotalQuantidade = TotalQuantidade + Numeros.ValorNumerico(rsS.Value(StringResources.GetCachedString(1276849739)))

                If Not NaoImprimeVencimentoData Then
                    ' Each row adds the product of two fields times a third field divided by 100.
                    ' For example 2 × 50 × (10 / 100) adds 10. The sum is skipped, and stays 0,
                    ' when NaoImprimeVencimentoData is set.
                    TotalPreco_Cobranca = TotalPreco_Cobranca + (Numeros.ValorNumerico(rsS.Value(StringResources.GetCachedString(1276847112))) * Numeros.ValorNumerico(rsS.Value(StringResources.GetCachedString(1276848496))) * (Numeros.ValorNumerico(rsS.Value(StringResources.GetCachedString(1276848453))) / 100))
                End If

                TotalCusto = TotalCusto + CustoItem

                Dim strPorcentagem As String = String.Empty

                ' The percentage cell is filled only when the column is requested and the row's
                ' base field is positive. A row whose base field is 0 or negative leaves the cell
                ' empty and adds nothing to TotalPorcentagem.
                If ExibeColunaPorcentagem AndAlso rsS.ValueDouble(StringResources.GetCachedString(1277124808), 9) > 0 Then
                    Dim Porcentagem As Double
                    Porcentagem = Numeros.CalculaPercentual(rsS.ValueDouble(StringResources.GetCachedString(1276849739), 9), rsS.ValueDouble(StringResources.GetCachedString(1277124808), 9), False, False)
                    TotalPorcentagem = TotalPorcentagem + Porcentagem

                    ' The cell shows the base value through the masked two-decimal formatter, then
                    ' a cached separator, then the computed percentage through the plain
                    ' two-decimal formatter with a cached suffix.
                    strPorcentagem =
                        ReportHelper.FormatTwoDecimalsMasked(CStr(rsS.ValueDouble(StringResources.GetCachedString(1277124808), 9)), String.Empty) &
                        StringResources.GetCachedString(1276321460) &
                        ReportHelper.FormatTwoDecimals(CStr(Porcentagem), StringResources.GetCachedString(1276207130))
                End If

                Dim strPreco As String
                strPreco = String.Empty

                ' Without ExibeServico the price cell stays empty. NaoImprimeVencimentoData
                ' chooses which of two price fields is shown, and it also decides whether the
                ' charge sum above is accumulated.
                If ExibeServico Then
                    If NaoImprimeVencimentoData Then
                        strPreco = CStr(rsS.Value(StringResources.GetCachedString(1276854141)))
                    Else
                        strPreco = CStr(rsS.Value(StringResources.GetCachedString(1276848496)))
                    End If
                End If

                ' Ten cells in the same order as vetTitulos. The sixth shows a numeric field when
                ' a related text field is blank, or a cached prefix plus that text when it is not.
                ' The two cost cells are blanked when the value is 0 or less, when OcultaCusto is
                ' set or when ExibeServico is off.
                vetDados = {
                    CStr(rsS.Value(StringResources.GetCachedString(1276684478))),
                    CStr(rsS.Value(StringResources.GetCachedString(1276650351))),
                    CStr(rsS.Value(StringResources.GetCachedString(1276843879))),
                    CStr(rsS.Value(StringResources.GetCachedString(1276847112))),
                    strPreco,
                    CStr(If(ExibeServico, If(Trim(CStr(rsS.Value(StringResources.GetCachedString(1277121350)))) = "", rsS.ValueDouble(StringResources.GetCachedString(1276848453), 9), StringResources.GetCachedString(1276866439) & rsS.Value(StringResources.GetCachedString(1277121350))), "")),
                    CStr(If(ExibeServico, rsS.Value(StringResources.GetCachedString(1276849739)), "")),
                    CStr(If((Preco_Custo_Serv <= 0) Or (Not ExibeServico) Or OcultaCusto, "", Preco_Custo_Serv)),
                    CStr(If((CustoItem <= 0) Or (Not ExibeServico) Or OcultaCusto, "", CustoItem)),
                    strPorcentagem
                    }

                If SomenteComandaAbertas Then
                    Dim ubHFinal As Integer
                    ubHFinal = UBound(vetDados)

                    ReDim Preserve vetDados(ubHFinal + 2)
                    vetDados(ubHFinal + 1) = CStr(rsS.Value(StringResources.GetCachedString(1276145889)))
                    ' The second added cell prints blank instead of "0" when Val of the field is
                    ' 0.
                    vetDados(ubHFinal + 2) = CStr(If(Val(rsS.Value(StringResources.GetCachedString(1276145697))) = 0, "", Val(rsS.Value(StringResources.GetCachedString(1276145697)))))
                End If

                strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, vetDados, False, True, True, 8, Nothing, False, True)

                ' Each of the extra rows that follow fills only the second cell and leaves the
                ' rest empty, so the text appears under the description column.
                If ExibeProduto AndAlso Trim(CStr(rsS.Value(StringResources.GetCachedString(1276648922)))) <> "" Then
                    strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, {"", CStr(StringResources.GetCachedString(1276848468) & rsS.Value(StringResources.GetCachedString(1276648922))), "", "", "", "", "", "", "", "", "", ""}, False, True, True, 8, Nothing, False, True)
                End If

                If ExibePosicao AndAlso Trim(CStr(rsS.Value(StringResources.GetCachedString(1276644303)))) <> "" Then
                    ' One cached substring in the text is replaced by another before printing.
                    ' This row passes False as the last BuildRowsText argument, where the other
                    ' rows pass True.
                    strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, {"", Replace(CStr(rsS.Value(StringResources.GetCachedString(1276644303))), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)), "", "", "", "", "", "", "", "", "", ""}, False, True, True, 8, Nothing, False, False)
                End If

                ' Printed only for a non-zero value. A second field is added after a cached
                ' separator only when its Val is positive.
                If ExibeDevolucaoMaoDeObra AndAlso Val(rsS.Value(StringResources.GetCachedString(1276848477))) <> 0 Then
                    strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, {"", CStr(StringResources.GetCachedString(1276851885) & rsS.Value(StringResources.GetCachedString(1276848477)) & If(Val(rsS.Value(StringResources.GetCachedString(1276145829))) <= 0, "", StringResources.GetCachedString(1276319300) & CStr(Val(rsS.Value(StringResources.GetCachedString(1276145829)))))), "", "", "", "", "", "", "", "", "", ""}, False, True, True, 8, Nothing, False, True)
                End If

                If ExibeComplementoServico Then
                    ' Single quotes in the item code are doubled because the code is inserted into
                    ' the criterion text given to TBLerCampoTabela. The lookup is also keyed by
                    ' the same rs field passed to BuildCustomerBlock.
                    Temp = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), CStr(StringResources.GetCachedString(1276645115) & Replace(rsS.Value(StringResources.GetCachedString(1276684478)) & "", "'", "''") & StringResources.GetCachedString(1276645067) & Val(rs.Value(StringResources.GetCachedString(1276685264)))), False))
                    If Temp <> String.Empty Then
                        strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, {"", StringResources.GetCachedString(1276851847) & Temp, "", "", "", "", "", "", "", "", "", "", ""}, False, True, True, 8, Nothing, False, True)
                    End If
                End If

                ' Temp is cleared here so complement text from the block above is not printed
                ' again. The two numbers then build up into one row, and when both flags apply
                ' they appear side by side with their own cached prefixes.
                Temp = String.Empty
                If ExibeNumeroPedido AndAlso Trim(CStr(rsS.Value(StringResources.GetCachedString(1276842962)))) <> "" Then
                    Temp = CStr(Temp & StringResources.GetCachedString(1276319313) & rsS.Value(StringResources.GetCachedString(1276842962)))
                End If
                If ExibeNumeroOrcamento AndAlso Trim(CStr(rsS.Value(StringResources.GetCachedString(1276842785)))) <> "" Then
                    Temp = CStr(Temp & StringResources.GetCachedString(1276319660) & rsS.Value(StringResources.GetCachedString(1276842785)))
                End If

                If Temp <> "" Then
                    strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, {"", Temp, "", "", "", "", "", "", "", "", "", ""}, False, True, True, 8, Nothing, False, True)
                End If

                ' Advancing the cursor is what ends the loop at EOF. Every extra row above must
                ' come before it, or it would print under the next item.
                rsS.MoveNext()
            Loop

            If ExibeServico Then
                ' The total row puts TotalPreco_Cobranca and TotalQuantidade in their columns,
                ' blanks the charge total when NaoImprimeVencimentoData is set and blanks the cost
                ' total when OcultaCusto is set. It is printed only with ExibeServico.
                strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, {"", StringResources.GetCachedString(1276851864), StringResources.GetCachedString(1276851941), "", "", CStr(If(NaoImprimeVencimentoData, "", TotalPreco_Cobranca)), CStr(TotalQuantidade), "", CStr(If(OcultaCusto, "", TotalCusto)), "", "", ""}, False, True, True, 8, Nothing, False, True)
            End If

            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276853170)

        End If

        ' The second item table has eight columns and no cost columns, so no cost is computed for
        ' its rows. Its percentage column is always present, and a cell is filled only when
        ' ExibeColunaPorcentagem is set and the base field is positive.
        If rsP IsNot Nothing AndAlso rsP.RecordCount > 0 Then
            Dim TotalPreco As Double = 0
            TotalQuantidadeProduto = 0
            Dim TotalPreco_Cobranca As Double = 0

            ' With ExibeServico off, three middle titles switch to the alternate title, though the
            ' slots stay so the eight-cell rows keep their positions.
            If ExibeServico Then
                vetTitulos = {
                    StringResources.GetCachedString(1276778758),
                    StringResources.GetCachedString(1276819533),
                    StringResources.GetCachedString(1276848519),
                    StringResources.GetCachedString(1276847112),
                    StringResources.GetCachedString(1276848524),
                    If(NaoImprimeVencimentoData, StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276848611)),
                    StringResources.GetCachedString(1276849884),
                    StringResources.GetCachedString(1277127001)
                }
            Else
                vetTitulos = {
                    StringResources.GetCachedString(1276778758),
                    StringResources.GetCachedString(1276819533),
                    StringResources.GetCachedString(1276848519),
                    StringResources.GetCachedString(1276847112),
                    StringResources.GetCachedString(1276644140),
                    StringResources.GetCachedString(1276644140),
                    StringResources.GetCachedString(1276644140),
                    StringResources.GetCachedString(1277127001)
                }
            End If
            vetAlinh = {
                StringResources.GetCachedString(1276849789),
                StringResources.GetCachedString(1276849774),
                StringResources.GetCachedString(1276849780),
                StringResources.GetCachedString(1276849789),
                StringResources.GetCachedString(1276849789),
                StringResources.GetCachedString(1276849789),
                StringResources.GetCachedString(1276849789),
                StringResources.GetCachedString(1276849789)
            }
            vetLargu = {
                New String("@"c, 13) & StringResources.GetCachedString(1276641638),
                New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                StringResources.GetCachedString(1276844944),
                StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(True, True),
                StringResources.GetCachedString(1277038244),
                StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                New String("@"c, 30) & StringResources.GetCachedString(1276641638)
            }

            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276317981)
            ' Same column-count markup as the first table, but closed by a different cached string
            ' and followed by a different caption string.
            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276853226) & CStr(UBound(vetLargu) + 1) & StringResources.GetCachedString(1276679189)
            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276855429)
            strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, Nothing, True, True, True, 8, vetAlinh, False, True)

            Do While Not rsP.EOF
                ' Same accumulation as the first table, kept in TotalQuantidadeProduto so the
                ' summary can show the two tables' values apart and then together.
                TotalPreco = TotalPreco + Numeros.ValorNumerico(rsP.Value(StringResources.GetCachedString(1276847112)))
                TotalQuantidadeProduto = TotalQuantidadeProduto + Numeros.ValorNumerico(rsP.Value(StringResources.GetCachedString(1276849739)))

                If Not NaoImprimeVencimentoData Then
                    TotalPreco_Cobranca = TotalPreco_Cobranca + (Numeros.ValorNumerico(rsP.Value(StringResources.GetCachedString(1276847112))) * Numeros.ValorNumerico(rsP.Value(StringResources.GetCachedString(1276848496))) * (Numeros.ValorNumerico(rsP.Value(StringResources.GetCachedString(1276848453))) / 100))
                End If

                Dim strPorcentagem As String = String.Empty

                If ExibeColunaPorcentagem AndAlso rsP.ValueDouble(StringResources.GetCachedString(1277124808), 9) > 0 Then
                    Dim Porcentagem As Double
                    Porcentagem = Numeros.CalculaPercentual(rsP.ValueDouble(StringResources.GetCachedString(1276849739), 9), rsP.ValueDouble(StringResources.GetCachedString(1277124808), 9), False, False)
                    TotalPorcentagem = TotalPorcentagem + Porcentagem

                    strPorcentagem =
                        ReportHelper.FormatTwoDecimalsMasked(CStr(rsP.ValueDouble(StringResources.GetCachedString(1277124808), 9)), String.Empty) &
                        StringResources.GetCachedString(1276321460) &
                        ReportHelper.FormatTwoDecimals(CStr(Porcentagem), StringResources.GetCachedString(1276207130))
                End If

                Dim strPreco As String
                strPreco = String.Empty

                ' Price selection follows the same rule as the first table. The cell stays empty
                ' unless ExibeServico is set.
                If ExibeServico Then
                    If NaoImprimeVencimentoData Then
                        strPreco = CStr(If(ExibeServico, rsP.Value(StringResources.GetCachedString(1276854141)), ""))
                    Else
                        strPreco = CStr(If(ExibeServico, rsP.Value(StringResources.GetCachedString(1276848496)), ""))
                    End If
                End If

                ' Eight cells: the same first seven as the first table, then the percentage cell,
                ' with no cost cells.
                vetDados = {
                    CStr(rsP.Value(StringResources.GetCachedString(1276684478))),
                    CStr(rsP.Value(StringResources.GetCachedString(1276650351))),
                    CStr(rsP.Value(StringResources.GetCachedString(1276843879))),
                    CStr(rsP.Value(StringResources.GetCachedString(1276847112))),
                    strPreco,
                    CStr(If(ExibeServico, If(Trim(CStr(rsP.Value(StringResources.GetCachedString(1277121350)))) = "", rsP.ValueDouble(StringResources.GetCachedString(1276848453), 9), StringResources.GetCachedString(1276866439) & rsP.Value(StringResources.GetCachedString(1277121350))), "")),
                    CStr(If(ExibeServico, rsP.Value(StringResources.GetCachedString(1276849739)), "")),
                    strPorcentagem
                    }

                strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, vetDados, False, True, True, 8, Nothing, False, True)

                ' The extra rows mirror the first table's, padded to eight cells. This loop adds
                ' no order or budget number row.
                If ExibeProduto AndAlso Trim(CStr(rsP.Value(StringResources.GetCachedString(1276648922)))) <> "" Then
                    strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, {"", CStr(StringResources.GetCachedString(1276848468) & rsP.Value(StringResources.GetCachedString(1276648922))), "", "", "", "", "", ""}, False, True, True, 8, Nothing, False, True)
                End If

                If ExibePosicao AndAlso Trim(CStr(rsP.Value(StringResources.GetCachedString(1276644303)))) <> "" Then
                    strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, {"", Replace(CStr(rsP.Value(StringResources.GetCachedString(1276644303))), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)), "", "", "", "", "", ""}, False, True, True, 8, Nothing, False, True)
                End If

                If ExibeDevolucaoMaoDeObra AndAlso Val(rsP.Value(StringResources.GetCachedString(1276848477))) <> 0 Then
                    strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, {"", CStr(StringResources.GetCachedString(1276851885) & rsP.Value(StringResources.GetCachedString(1276848477)) & If(Val(rsP.Value(StringResources.GetCachedString(1276145829))) <= 0, "", StringResources.GetCachedString(1276319300) & CStr(Val(rsP.Value(StringResources.GetCachedString(1276145829)))))), "", "", "", "", "", ""}, False, True, True, 8, Nothing, False, True)
                End If

                If ExibeComplementoServico Then
                    Temp = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), CStr(StringResources.GetCachedString(1276645115) & Replace(rsP.Value(StringResources.GetCachedString(1276684478)) & "", "'", "''") & StringResources.GetCachedString(1276645067) & Val(rs.Value(StringResources.GetCachedString(1276685264)))), False))
                    If Temp <> String.Empty Then
                        strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, {"", StringResources.GetCachedString(1276851847) & Temp, "", "", "", "", "", ""}, False, True, True, 8, Nothing, False, True)
                    End If
                End If

                ' Without MoveNext the loop would never reach EOF.
                rsP.MoveNext()
            Loop

            If ExibeServico Then
                strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, {"", StringResources.GetCachedString(1276851864), StringResources.GetCachedString(1276851941), "", "", CStr(If(NaoImprimeVencimentoData, "", TotalPreco_Cobranca)), CStr(TotalQuantidadeProduto), ""}, False, True, True, 8, Nothing, False, True)
            End If

            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276853170)
        End If

        ' A third, four-column table built only when SomenteComandaAbertas is set and rsPDev has
        ' rows. Its first column uses the same title as the extra column added to the first table.
        If SomenteComandaAbertas AndAlso (rsPDev IsNot Nothing AndAlso rsPDev.RecordCount > 0) Then
            vetTitulos = {
                StringResources.GetCachedString(1276145889),
                StringResources.GetCachedString(1276819533),
                StringResources.GetCachedString(1276848519),
                StringResources.GetCachedString(1276847112)
            }
            vetAlinh = {
                StringResources.GetCachedString(1276849789),
                StringResources.GetCachedString(1276861483),
                StringResources.GetCachedString(1276849780),
                StringResources.GetCachedString(1276849789)
            }
            vetLargu = {
                New String("@"c, 13) & StringResources.GetCachedString(1276641638),
                New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                StringResources.GetCachedString(1276844944),
                StringResources.GetCachedString(1276149530)
            }
            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276317981)
            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276853226) & CStr(UBound(vetLargu) + 1) & StringResources.GetCachedString(1276679189)
            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276321469)
            strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, Nothing, True, True, True, 8, vetAlinh, False, True)

            Do While Not rsPDev.EOF
                ' Each row takes three fields as text and the fourth through Val, so a blank or
                ' non-numeric value prints as 0.
                strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, {CStr(rsPDev.Value(StringResources.GetCachedString(1276145889))), CStr(rsPDev.Value(StringResources.GetCachedString(1276650351))), CStr(rsPDev.Value(StringResources.GetCachedString(1276843879))), CStr(Val(rsPDev.Value(StringResources.GetCachedString(1276847112))))}, False, True, True, 8, Nothing, False, True)
                rsPDev.MoveNext()
            Loop

            ' Widths are rebuilt before the summary rows so the last column gets a different width
            ' string. Titles stay the same, so the summary rows keep the four-column layout.
            vetLargu = {
                New String("@"c, 13) & StringResources.GetCachedString(1276641638),
                New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                StringResources.GetCachedString(1276844944),
                StringResources.GetCachedString(1276319640)
            }
            ' Three summary rows of header amounts, each formatted by Formatacao.FormatoNumero with 3 as its
            ' second argument.
            strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, {"", StringResources.GetCachedString(1276319688), StringResources.GetCachedString(1276964131), CStr(Formatacao.FormatoNumero(Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1277124291))), 3))}, False, True, True, 8, Nothing, False, True)
            strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, {"", StringResources.GetCachedString(1276319539), StringResources.GetCachedString(1276964131), CStr(Formatacao.FormatoNumero(Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1277124307))), 3))}, False, True, True, 8, Nothing, False, True)
            strConteudoFinal = strConteudoFinal & ReportHelper.BuildRowsText(vetTitulos, vetLargu, {"", StringResources.GetCachedString(1276319501), StringResources.GetCachedString(1276963539), CStr(Formatacao.FormatoNumero(Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276146449))), 3))}, False, True, True, 8, Nothing, False, True)
            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276853170)
        End If

        ' These totals go through Numeros.CalculaPercentual with one rs field and True as the
        ' third argument. This runs after the item tables' total rows were printed, so those rows
        ' show the values before this step and the summary table below shows the adjusted ones.
        TotalQuantidade = Numeros.CalculaPercentual(TotalQuantidade, CDbl(Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1277121366)))), True, False)
        TotalQuantidadeProduto = Numeros.CalculaPercentual(TotalQuantidadeProduto, CDbl(Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1277121366)))), True, False)
        TotalCusto = Numeros.CalculaPercentual(TotalCusto, CDbl(Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1277121366)))), True, False)

        If ExibeServico Then
            ' Printed only when that rs field is positive. The value shown is 100 × (sum of two rs
            ' fields) / (100 − that field), rounded to 2 places; for example fields of 40 and 50
            ' with 10 give 100 × 90 / 90 = 100.
            If Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1277121366))) > 0 Then
                Dim TotalDescontoRecorrenciaMaisUnica As Double
                TotalDescontoRecorrenciaMaisUnica = Math.Round(100 * (Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276119412))) + Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1277124150)))) / (100 - Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1277121366)))), 2)
                ' When the related text field is blank, the numeric field is formatted with the
                ' cost-column mask. Otherwise the text is printed with one cached substring
                ' replaced by another, between a different pair of closing strings.
                If Trim(CStr(rs.Value(StringResources.GetCachedString(1277121350)))) = String.Empty Then
                    strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276321523) & Formatacao.FormatEx(CStr(TotalDescontoRecorrenciaMaisUnica), StringResources.GetCachedString(1276676894), False, True, False, False) & StringResources.GetCachedString(1276319575) & Formatacao.FormatEx(CStr(Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1277121366)))), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), False, True, False, False) & StringResources.GetCachedString(1276321280)
                Else
                    strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276321523) & Formatacao.FormatEx(CStr(TotalDescontoRecorrenciaMaisUnica), StringResources.GetCachedString(1276676894), False, True, False, False) & StringResources.GetCachedString(1276319575) & Replace(Trim(CStr(rs.Value(StringResources.GetCachedString(1277121350)))), StringResources.GetCachedString(1276919283), StringResources.GetCachedString(1276318870)) & StringResources.GetCachedString(1276321304)
                End If
            End If

            ' With OcultaCusto the summary has eight columns. Otherwise it has eleven, adding the
            ' cost and the two discount columns before the last column, and all columns share one
            ' delimiter-based width.
            If OcultaCusto Then
                vetTitulos = {
                    StringResources.GetCachedString(1276318959),
                    StringResources.GetCachedString(1276852435),
                    StringResources.GetCachedString(1276852261),
                    StringResources.GetCachedString(1276852280),
                    StringResources.GetCachedString(1276852233),
                    StringResources.GetCachedString(1276852320),
                    StringResources.GetCachedString(1276852347),
                    StringResources.GetCachedString(1276321395)
                }
                vetLargu = {
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)
                }
            Else
                vetTitulos = {
                    StringResources.GetCachedString(1276318959),
                    StringResources.GetCachedString(1276852435),
                    StringResources.GetCachedString(1276852261),
                    StringResources.GetCachedString(1276852280),
                    StringResources.GetCachedString(1276852233),
                    StringResources.GetCachedString(1276852320),
                    StringResources.GetCachedString(1276852347),
                    StringResources.GetCachedString(1276852301),
                    StringResources.GetCachedString(1276318941),
                    StringResources.GetCachedString(1276318769),
                    StringResources.GetCachedString(1276321395)
                }

                vetLargu = {
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)
                }
            End If

            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276321356)

            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276321780)
            ' As in the item tables, the column count written into the markup comes from
            ' UBound(vetLargu) + 1: 8 or 11 here.
            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276852606) & CStr(UBound(vetLargu) + 1) & StringResources.GetCachedString(1276679189)
            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276321544)

            If OcultaCusto Then
                ' The title row uses an alignment array with the same string in every slot, and
                ' its length must match the column count of the branch.
                strConteudoFinal =
                    strConteudoFinal &
                    ReportHelper.BuildRowsText(
                        vetTitulos,
                        vetLargu,
                        Nothing,
                        True,
                        True,
                        True,
                        8,
                        {
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309)
                    },
                False,
                True)
            Else
                strConteudoFinal =
                    strConteudoFinal &
                    ReportHelper.BuildRowsText(
                        vetTitulos,
                        vetLargu,
                        Nothing,
                        True,
                        True,
                        True,
                        8,
                        {
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309),
                        StringResources.GetCachedString(1276854309)
                    },
                False,
                True)
            End If

            If OcultaCusto Then
                ' Cells: four rs amounts, the two adjusted totals, their sum, then a grand total.
                ' The grand total still adds TotalCusto although no cost column is shown; for
                ' example 100 + 50 + 0 + 5 + 3 + 2 + 10 gives 170.
                strConteudoFinal =
                    strConteudoFinal &
                    ReportHelper.BuildRowsText(
                        vetTitulos,
                        vetLargu,
                        {
                            CStr(Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276146576)))),
                            CStr(Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276852153)))),
                            CStr(Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276852110)))),
                            CStr(Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276852194)))),
                            CStr(TotalQuantidade),
                            CStr(TotalQuantidadeProduto),
                            CStr(TotalQuantidade + TotalQuantidadeProduto),
                            CStr(TotalQuantidade + TotalQuantidadeProduto + TotalCusto + Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276852153))) + Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276852110))) + Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276852194))) + Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276146576))))
                        },
                False,
                True,
                True,
                8,
                Nothing,
                False,
                True)
            Else
                ' The two discount amounts are shown in their own columns. The grand total adds
                ' TotalDescontoServico but not TotalDescontoProduto.
                Dim TotalDescontoProduto As Double = Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276146464)))
                Dim TotalDescontoServico As Double = Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276146632)))

                strConteudoFinal =
                    strConteudoFinal &
                    ReportHelper.BuildRowsText(
                        vetTitulos,
                        vetLargu,
                        {
                            CStr(Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276146576)))),
                            CStr(Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276852153)))),
                            CStr(Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276852110)))),
                            CStr(Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276852194)))),
                            CStr(TotalQuantidade),
                            CStr(TotalQuantidadeProduto),
                            CStr(TotalQuantidade + TotalQuantidadeProduto),
                            CStr(TotalCusto),
                            CStr(TotalDescontoProduto),
                            CStr(TotalDescontoServico),
                            CStr(TotalQuantidade + TotalQuantidadeProduto + TotalCusto + TotalDescontoServico + Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276852153))) + Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276852110))) + Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276852194))) + Numeros.ValorNumerico(rs.Value(StringResources.GetCachedString(1276146576))))
                        },
                False,
                True,
                True,
                8,
                Nothing,
                False,
                True)
            End If

            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276681624)
            strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276856000)
        End If

        ' The footer opens with the same cached string that opens each table, then two fixed
        ' strings.
        strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276317981)
        strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276321658)
        strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276320903)


        strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276856232)
        ' The trimmed rs text goes through the same substring replacement as the item rows, and
        ' the replacement string is added once more after it.
        Temp = Trim(CStr(rs.Value(StringResources.GetCachedString(1276644303))))

        strConteudoFinal = strConteudoFinal & Replace(Temp, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)) & StringResources.GetCachedString(1276679749)

        strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276679197)
        strConteudoFinal = strConteudoFinal & StringResources.GetCachedString(1276678343)

        ' Runs only after both item loops, because only then is TotalPorcentagem final. Every
        ' occurrence of the cached token anywhere in the built content is replaced by the total in
        ' two-decimal format.
        strConteudoFinal = Texto.ReplaceStr(strConteudoFinal, StringResources.GetCachedString(1276321012), ReportHelper.FormatTwoDecimals(CStr(TotalPorcentagem), String.Empty), True)

        ' The references are cleared before the return on both the normal and the error path.
        rs = Nothing
        rsS = Nothing
        rsP = Nothing

        ' The finished content goes to XHtml.GeraHtmlPaginadoDoc with a cached title and two
        ' cached strings, and its result is returned. The return ends the normal path, so the
        ' handler below runs only after an error.
        Return (XHtml.GeraHtmlPaginadoDoc(StringResources.GetCachedString(1276935757), strConteudoFinal, 8, 0, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty))
' Any runtime error after the On Error statement jumps here. Geral.ExibeErros reports it, and the
' method returns an empty string instead of partial HTML.
ErrorHandler:
        Geral.ExibeErros(Err.GetException(), String.Empty)

        rs = Nothing
        rsS = Nothing
        rsP = Nothing

        Return (String.Empty)
    End Function


#End Region

End Class
