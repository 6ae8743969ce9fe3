' Builds a paginated markup report for one base year from three database queries. The first query
' must return at least one row, or the method returns an empty string. Its first row supplies the
' header block, the justification lookups and the final summary. The second and third queries each
' fill a table of rows with running totals. Those totals then feed one closing summary row. A
' free-text field from the first query is appended last, and the whole string is handed to
' NORRARA.XHtml.GeraHtmlPaginadoDoc for paging. With Option Strict Off, the Object results of the
' late-bound calls are converted to Double implicitly in the sums.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class ReportBuilder2

    ''' <summary>
    ''' Returns the paged document, or String.Empty in two cases: the first query reports zero or
    ''' fewer rows, or an exception is raised. ParamExibirDetalhes adds an optional extra row under
    ''' each data row. ParamExibirJustificativas adds a per-row text fetched from a separate table.
    ''' </summary>
    Public Function BuildPagedReport(ParamAnoBase As Integer, ParamExibirJustificativas As Boolean, ParamExibirDetalhes As Boolean) As String

        ' TotalValor, TotalValorAdicional and TotalSaldo are only assigned inside their table
        ' blocks. A skipped table leaves them at the Double default of 0, which is what the
        ' summary row then uses.
        Dim TotalValor, TotalValorAdicional, TotalSaldo As Double
        ' This flag is never assigned in this method. The balance branch relies on whatever value
        ' GetPreviousBalance leaves in it.
        Dim SaldoEmQuantidade As Boolean

        Dim Relatorio As String

        ' Only the current (first) row of rsProjetos is ever read, because it is never advanced.
        ' The other two recordsets are walked to EOF.
        Dim rsRecebimentos, rsProjetos, rsRecebimentosAnosPosteriores As NORRARA.Dados.Recordset

        ' These three arrays are rebuilt for each table. Within one table, the header, options,
        ' format and every data array passed to BuildRowsText must have the same length and column
        ' order.
        Dim aDadosFixosFormato(), aDadosCabecalho(), aDadosCabecalho_Opcoes() As String
        Dim Texto As String

        Dim ValorSaldo, SaldoAnterior As Double
        Dim TotalQuantidade, TotalValorCalculado, Percentual As Double
        Dim TotalQuantidadeAdicional, TotalValorCalculadoAdicional As Double

        Try

            rsRecebimentos = Nothing
            rsProjetos = Nothing
            rsRecebimentosAnosPosteriores = Nothing

            Relatorio = String.Empty

            Texto = String.Empty

            ' The return value of TBExecutaSql is treated as a row count. A result of zero or less
            ' ends the method before any markup is built.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276852174) & ParamAnoBase, rsProjetos) <= 0 Then

                BuildPagedReport = String.Empty

                Exit Function

            End If

            ' The return values of these two queries are ignored. Their recordsets are checked for
            ' Nothing and RecordCount before use instead.
            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276851347) & ParamAnoBase & StringResources.GetCachedString(1276851304), rsRecebimentos)

            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276851276) & ParamAnoBase & StringResources.GetCachedString(1276851494), rsRecebimentosAnosPosteriores)

            ' Header block: an address block, fixed fragments and the base year, each formatted
            ' with the same mask and flags.
            Relatorio = Relatorio & ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276851461), False, True, True, True, False, True, False, String.Empty)
            Relatorio = Relatorio & StringResources.GetCachedString(1276846428)
            Relatorio = Relatorio & StringResources.GetCachedString(1276856262) & NORRARA.Formatacao.FormatEx(CStr(ParamAnoBase), StringResources.GetCachedString(1276848256), False, True, False, False)
            Relatorio = Relatorio & StringResources.GetCachedString(1276856070) & NORRARA.Formatacao.FormatEx(CStr(rsProjetos.Value(StringResources.GetCachedString(1276848371))), StringResources.GetCachedString(1276848256), False, True, False, False)
            Relatorio = Relatorio & StringResources.GetCachedString(1276853680)
            ' This NORRARA.Formatacao member is resolved at runtime from a name string and called
            ' with a rsProjetos field and format style 3. The next line repeats the call for a
            ' second field.
            Relatorio = Relatorio & (StringResources.GetCachedString(1276853731) & NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {rsProjetos.Value(StringResources.GetCachedString(1276822729)), CType(3, NORRARA.Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing))
            Relatorio = Relatorio & (StringResources.GetCachedString(1276856136) & NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {rsProjetos.Value(StringResources.GetCachedString(1276824631)), CType(3, NORRARA.Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing))
            ' Val turns the field into a number, so non-numeric text becomes 0. The second field
            ' is formatted with a mask made of 40 "@" characters plus a suffix.
            Relatorio = Relatorio & StringResources.GetCachedString(1276853725) & Val(rsProjetos.Value(StringResources.GetCachedString(1276682548))) & StringResources.GetCachedString(1276681075) & NORRARA.Formatacao.FormatEx(CStr(rsProjetos.Value(StringResources.GetCachedString(1276847271))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276681040)
            ' CInt(Val(...)) on this project field yields the integer key passed to
            ' BuildCustomerBlock. The same field is reused later for the flag check and the
            ' justification lookup.
            Relatorio = Relatorio & StringResources.GetCachedString(1276852888) & ReportHelper.BuildCustomerBlock(CInt(Val(rsProjetos.Value(StringResources.GetCachedString(1276685264)))), StringResources.GetCachedString(1276846175), False, False, True, False, False, False) & StringResources.GetCachedString(1276681040)
            ' TBLerCampoTabela reads one column from another table, with the criterion built from
            ' the numeric Val of the project field. Empty or non-numeric input therefore queries
            ' with 0.
            Relatorio = Relatorio & StringResources.GetCachedString(1276852952) & Val(rsProjetos.Value(StringResources.GetCachedString(1276685597))) & StringResources.GetCachedString(1276681075) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & Val(rsProjetos.Value(StringResources.GetCachedString(1276685597))), False) & StringResources.GetCachedString(1276681040)
            Relatorio = Relatorio & StringResources.GetCachedString(1276852836) & AccountingRules.BuildCodeLabel(CInt(Val(rsProjetos.Value(StringResources.GetCachedString(1276848566)))), False) & StringResources.GetCachedString(1276681040)
            Relatorio = Relatorio & StringResources.GetCachedString(1276853170)

            ' The first table is emitted only when its recordset exists and has rows. Otherwise
            ' its totals stay 0 for the summary.
            If rsRecebimentos IsNot Nothing AndAlso rsRecebimentos.RecordCount > 0 Then

                TotalQuantidade = 0
                TotalValor = 0
                TotalValorCalculado = 0
                TotalSaldo = 0

                ' Nine columns. Columns four to seven come from receipt fields. Columns eight and
                ' nine hold the computed SaldoAnterior and ValorSaldo.
                aDadosCabecalho = New String() {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276848524), StringResources.GetCachedString(1276848611), StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1276848620), StringResources.GetCachedString(1276848577)}

                aDadosCabecalho_Opcoes = New String() {StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276853148), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789)}

                ' The format masks match the nine headers position by position. The first two are
                ' text masks of 13 and 40 "@" characters; the rest come from the ReportHelper
                ' padding and delimiter builders.
                aDadosFixosFormato = New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}

                Relatorio = Relatorio & StringResources.GetCachedString(1276846428)
                ' The column count is written into the markup as UBound + 1, so adding a column to
                ' the arrays updates it automatically. Here that gives 9.
                Relatorio = Relatorio & StringResources.GetCachedString(1276853226) & (UBound(aDadosFixosFormato) + 1) & StringResources.GetCachedString(1276853030)
                Relatorio = Relatorio & StringResources.GetCachedString(1276853049)
                ' A Nothing data array together with the options array makes this call emit the
                ' header row.
                Relatorio = Relatorio & ReportHelper.BuildRowsText(aDadosCabecalho, aDadosFixosFormato, Nothing, True, True, True, 8, aDadosCabecalho_Opcoes, False, True)

                Do While Not rsRecebimentos.EOF

                    ' The flag depends only on the project row, so it gives the same answer on
                    ' every iteration. When it is set, every row shows blank balances and
                    ' TotalSaldo stays 0.
                    If FiscalItemRules.IsFlagSetForItem(CInt(Val(rsProjetos.Value(StringResources.GetCachedString(1276685264))))) Then

                        SaldoAnterior = 0
                        ValorSaldo = 0

                    Else

                        ' The previous balance is looked up by a receipt field that is not one of
                        ' the displayed columns, with fixed empty, 0 and False arguments.
                        SaldoAnterior = FiscalItemRules.GetPreviousBalance(CStr(rsRecebimentos.Value(StringResources.GetCachedString(1276842564))), String.Empty, 0, False, SaldoEmQuantidade)

                        If SaldoEmQuantidade Then

                            ' In quantity mode, a Math method looked up by name is applied to the
                            ' fourth-column value times SaldoAnterior, with 2 as its second
                            ' argument.
                            ValorSaldo = NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsRecebimentos.Value(StringResources.GetCachedString(1276847112))}, Nothing, Nothing, Nothing) * SaldoAnterior, 2}, Nothing, Nothing, Nothing)

                        Else

                            ' Otherwise ResolveDefaultValue is given the first-column value and a
                            ' default of 100. CalculaPercentual then combines the result with the
                            ' seventh-column value, and that percentage is applied to
                            ' SaldoAnterior to give ValorSaldo.
                            Percentual = FiscalItemRules.ResolveDefaultValue(CStr(rsRecebimentos.Value(StringResources.GetCachedString(1276684478))), 100)
                            Percentual = NORRARA.Numeros.CalculaPercentual(CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsRecebimentos.Value(StringResources.GetCachedString(1276849739))}, Nothing, Nothing, Nothing)), Percentual, False, False)
                            ValorSaldo = NORRARA.Numeros.CalculaPercentual(Percentual, SaldoAnterior, False, False)

                        End If

                    End If

                    ' TotalQuantidade sums the fourth column and TotalValor sums the seventh, both
                    ' after conversion through the same late-bound NORRARA.Numeros member.
                    TotalQuantidade = TotalQuantidade + NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsRecebimentos.Value(StringResources.GetCachedString(1276847112))}, Nothing, Nothing, Nothing)
                    TotalValor = TotalValor + NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsRecebimentos.Value(StringResources.GetCachedString(1276849739))}, Nothing, Nothing, Nothing)
                    ' Adds column four × column five × (column six / 100) for the row. For
                    ' example, 10, 5 and 80 add 10 × 5 × 0.8 = 40.
                    TotalValorCalculado = TotalValorCalculado + NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsRecebimentos.Value(StringResources.GetCachedString(1276847112))}, Nothing, Nothing, Nothing) * NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsRecebimentos.Value(StringResources.GetCachedString(1276848496))}, Nothing, Nothing, Nothing) * (NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsRecebimentos.Value(StringResources.GetCachedString(1276848453))}, Nothing, Nothing, Nothing) / 100)
                    ' Negative balances are still added here, even though the row below shows them
                    ' blank.
                    TotalSaldo += ValorSaldo

                    ' The nine values follow the header order. A SaldoAnterior or ValorSaldo of
                    ' zero or less prints as an empty cell, while positive values print through
                    ' CStr.
                    Relatorio = Relatorio & ReportHelper.BuildRowsText(aDadosCabecalho, aDadosFixosFormato, New String() {
                        CStr(rsRecebimentos.Value(StringResources.GetCachedString(1276684478))),
                        CStr(rsRecebimentos.Value(StringResources.GetCachedString(1276650351))),
                        CStr(rsRecebimentos.Value(StringResources.GetCachedString(1276843879))),
                        CStr(rsRecebimentos.Value(StringResources.GetCachedString(1276847112))),
                        CStr(rsRecebimentos.Value(StringResources.GetCachedString(1276848496))),
                        CStr(rsRecebimentos.Value(StringResources.GetCachedString(1276848453))),
                        CStr(rsRecebimentos.Value(StringResources.GetCachedString(1276849739))),
                        CStr(If(SaldoAnterior <= 0, String.Empty, CObj(SaldoAnterior))),
                        CStr(If(ValorSaldo <= 0, String.Empty, CObj(ValorSaldo)))}, False, True, True, 8, Nothing, False, True)

                    ' The detail row appears only when requested and the field is non-blank after
                    ' Trim. Its text goes in the second column behind a fixed prefix, and all
                    ' other cells are empty.
                    If ParamExibirDetalhes AndAlso Trim(CStr(rsRecebimentos.Value(StringResources.GetCachedString(1276648922)))) <> String.Empty Then

                        Relatorio = Relatorio & ReportHelper.BuildRowsText(aDadosCabecalho, aDadosFixosFormato, New String() {String.Empty, CStr(StringResources.GetCachedString(1276848468) & rsRecebimentos.Value(StringResources.GetCachedString(1276648922))), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, True, 8, Nothing, False, True)

                    End If

                    If ParamExibirJustificativas Then

                        ' The justification is read per receipt from another table, keyed by the
                        ' receipt's first-column value and the numeric project key. Texto is
                        ' reused, so it is overwritten on each pass.
                        Texto = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), CStr(StringResources.GetCachedString(1276645115) & rsRecebimentos.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & Val(rsProjetos.Value(StringResources.GetCachedString(1276685264)))), False))

                        If Texto <> String.Empty Then

                            Relatorio = Relatorio & ReportHelper.BuildRowsText(aDadosCabecalho, aDadosFixosFormato, New String() {String.Empty, StringResources.GetCachedString(1276851847) & Texto, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, True, 8, Nothing, False, True)

                        End If

                    End If

                    ' Without MoveNext the loop never reaches EOF.
                    rsRecebimentos.MoveNext()

                Loop

                ' The totals row fills only the second, fifth, sixth, seventh and ninth cells.
                ' TotalValorCalculado goes under column six, TotalValor under column seven and
                ' TotalSaldo under column nine, keeping the column alignment.
                Relatorio = Relatorio & ReportHelper.BuildRowsText(aDadosCabecalho, aDadosFixosFormato, New String() {String.Empty, StringResources.GetCachedString(1276851864), String.Empty, String.Empty, StringResources.GetCachedString(1276851941), CStr(TotalValorCalculado), CStr(TotalValor), String.Empty, CStr(TotalSaldo)}, False, True, True, 8, Nothing, False, True)
                Relatorio = Relatorio & StringResources.GetCachedString(1276853170)

            End If

            ' The second table mirrors the first but drops the two balance columns, leaving seven.
            ' No balance is computed for these rows.
            If rsRecebimentosAnosPosteriores IsNot Nothing AndAlso rsRecebimentosAnosPosteriores.RecordCount > 0 Then

                TotalQuantidadeAdicional = 0
                TotalValorAdicional = 0
                TotalValorCalculadoAdicional = 0

                aDadosCabecalho = New String() {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276848524), StringResources.GetCachedString(1276848611), StringResources.GetCachedString(1276849884)}

                aDadosCabecalho_Opcoes = New String() {StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849774), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789)}

                ' Same masks as the first table minus the last two, so these arrays stay seven
                ' long.
                aDadosFixosFormato = New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}

                Relatorio = Relatorio & StringResources.GetCachedString(1276846428)
                Relatorio = Relatorio & StringResources.GetCachedString(1276853226) & (UBound(aDadosFixosFormato) + 1) & StringResources.GetCachedString(1276679189)
                Relatorio = Relatorio & StringResources.GetCachedString(1276855429)
                Relatorio = Relatorio & ReportHelper.BuildRowsText(aDadosCabecalho, aDadosFixosFormato, Nothing, True, True, True, 8, aDadosCabecalho_Opcoes, False, True)

                Do While Not rsRecebimentosAnosPosteriores.EOF

                    ' The same three sums as in the first table, kept in separate variables so the
                    ' summary can show both tables side by side.
                    TotalQuantidadeAdicional = TotalQuantidadeAdicional + NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsRecebimentosAnosPosteriores.Value(StringResources.GetCachedString(1276847112))}, Nothing, Nothing, Nothing)
                    TotalValorAdicional = TotalValorAdicional + NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsRecebimentosAnosPosteriores.Value(StringResources.GetCachedString(1276849739))}, Nothing, Nothing, Nothing)
                    TotalValorCalculadoAdicional = TotalValorCalculadoAdicional + NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsRecebimentosAnosPosteriores.Value(StringResources.GetCachedString(1276847112))}, Nothing, Nothing, Nothing) * NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsRecebimentosAnosPosteriores.Value(StringResources.GetCachedString(1276848496))}, Nothing, Nothing, Nothing) * (NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsRecebimentosAnosPosteriores.Value(StringResources.GetCachedString(1276848453))}, Nothing, Nothing, Nothing) / 100)

                    ' Seven data cells matching the seven headers of this table.
                    Relatorio = Relatorio & ReportHelper.BuildRowsText(aDadosCabecalho, aDadosFixosFormato, New String() {
                        CStr(rsRecebimentosAnosPosteriores.Value(StringResources.GetCachedString(1276684478))),
                        CStr(rsRecebimentosAnosPosteriores.Value(StringResources.GetCachedString(1276650351))),
                        CStr(rsRecebimentosAnosPosteriores.Value(StringResources.GetCachedString(1276843879))),
                        CStr(rsRecebimentosAnosPosteriores.Value(StringResources.GetCachedString(1276847112))),
                        CStr(rsRecebimentosAnosPosteriores.Value(StringResources.GetCachedString(1276848496))),
                        CStr(rsRecebimentosAnosPosteriores.Value(StringResources.GetCachedString(1276848453))),
                        CStr(rsRecebimentosAnosPosteriores.Value(StringResources.GetCachedString(1276849739)))}, False, True, True, 8, Nothing, False, True)

                    ' Same optional detail row as the first table, padded to seven cells.
                    If ParamExibirDetalhes AndAlso Trim(CStr(rsRecebimentosAnosPosteriores.Value(StringResources.GetCachedString(1276648922)))) <> String.Empty Then

                        Relatorio = Relatorio & ReportHelper.BuildRowsText(aDadosCabecalho, aDadosFixosFormato, New String() {String.Empty, CStr(StringResources.GetCachedString(1276848468) & rsRecebimentosAnosPosteriores.Value(StringResources.GetCachedString(1276648922))), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, True, 8, Nothing, False, True)

                    End If

                    If ParamExibirJustificativas Then

                        ' The justification still uses the project key from rsProjetos, combined
                        ' with this recordset's first-column value.
                        Texto = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), CStr(StringResources.GetCachedString(1276645115) & rsRecebimentosAnosPosteriores.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & Val(rsProjetos.Value(StringResources.GetCachedString(1276685264)))), False))

                        If Texto <> String.Empty Then

                            Relatorio = Relatorio & ReportHelper.BuildRowsText(aDadosCabecalho, aDadosFixosFormato, New String() {String.Empty, StringResources.GetCachedString(1276851847) & Texto, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, True, 8, Nothing, False, True)

                        End If

                    End If

                    rsRecebimentosAnosPosteriores.MoveNext()

                Loop

                ' The totals row has seven cells. TotalValorCalculadoAdicional sits under column
                ' six and TotalValorAdicional under column seven.
                Relatorio = Relatorio & ReportHelper.BuildRowsText(aDadosCabecalho, aDadosFixosFormato, New String() {String.Empty, StringResources.GetCachedString(1276851864), String.Empty, String.Empty, StringResources.GetCachedString(1276851941), CStr(TotalValorCalculadoAdicional), CStr(TotalValorAdicional)}, False, True, True, 8, Nothing, False, True)
                Relatorio = Relatorio & StringResources.GetCachedString(1276853170)

            End If

            ' The summary table is always emitted, even when both data tables were skipped. In
            ' that case its four total-based cells read 0 and the last cell is just the sum of the
            ' three project fields.
            aDadosCabecalho = New String() {StringResources.GetCachedString(1276852435), StringResources.GetCachedString(1276852261), StringResources.GetCachedString(1276852280), StringResources.GetCachedString(1276852233), StringResources.GetCachedString(1276852320), StringResources.GetCachedString(1276852347), StringResources.GetCachedString(1276852301), StringResources.GetCachedString(1276855534)}

            ' All eight columns share one numeric format.
            aDadosFixosFormato = New String() {StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}

            Relatorio = Relatorio & StringResources.GetCachedString(1276852670)
            Relatorio = Relatorio & StringResources.GetCachedString(1276852516)
            Relatorio = Relatorio & StringResources.GetCachedString(1276852606) & (UBound(aDadosFixosFormato) + 1) & StringResources.GetCachedString(1276679189)
            Relatorio = Relatorio & StringResources.GetCachedString(1276855498)
            Relatorio = Relatorio & ReportHelper.BuildRowsText(aDadosCabecalho, aDadosFixosFormato, Nothing, True, True, True, 8, New String() {StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789)}, False, True)

            ' Cells: three project fields, TotalValor, TotalValorAdicional, their sum, TotalSaldo,
            ' then a grand total of all six. For example, project values 100, 50 and 25 with
            ' totals 1000, 200 and 300 give 1200 in the sixth cell and 1675 in the eighth.
            Relatorio = Relatorio & ReportHelper.BuildRowsText(aDadosCabecalho, aDadosFixosFormato, New String() {
                CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsProjetos.Value(StringResources.GetCachedString(1276852153))}, Nothing, Nothing, Nothing)),
                CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsProjetos.Value(StringResources.GetCachedString(1276852110))}, Nothing, Nothing, Nothing)),
                CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsProjetos.Value(StringResources.GetCachedString(1276852194))}, Nothing, Nothing, Nothing)),
                CStr(TotalValor),
                CStr(TotalValorAdicional),
                CStr(TotalValor + TotalValorAdicional),
                CStr(TotalSaldo),
                CStr(TotalValor + TotalValorAdicional + TotalSaldo + NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsProjetos.Value(StringResources.GetCachedString(1276852153))}, Nothing, Nothing, Nothing) + NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsProjetos.Value(StringResources.GetCachedString(1276852110))}, Nothing, Nothing, Nothing) + NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsProjetos.Value(StringResources.GetCachedString(1276852194))}, Nothing, Nothing, Nothing))}, False, True, True, 8, Nothing, False, True)

            ' Fixed fragments that close the summary and open the free-text section.
            Relatorio = Relatorio & StringResources.GetCachedString(1276681624)
            Relatorio = Relatorio & StringResources.GetCachedString(1276856000)
            Relatorio = Relatorio & StringResources.GetCachedString(1276846428)
            Relatorio = Relatorio & StringResources.GetCachedString(1276855864)
            Relatorio = Relatorio & StringResources.GetCachedString(1276855935)
            Relatorio = Relatorio & StringResources.GetCachedString(1276856232)

            ' Free text from the project row, trimmed before any replacement.
            Texto = Trim(CStr(rsProjetos.Value(StringResources.GetCachedString(1276644303))))

            ' Replace is repeated until InStr finds no match, because one pass can leave new
            ' matches where replaced text meets its neighbours.
            While InStr(1, Texto, StringResources.GetCachedString(1276644990)) <> 0
                Texto = Replace(Texto, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135))
            End While

            ' After that, each remaining occurrence of the intermediate string becomes the output
            ' separator, and one more separator is appended at the end.
            Relatorio = Relatorio & Replace(Texto, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)) & StringResources.GetCachedString(1276679749)

            Relatorio = Relatorio & StringResources.GetCachedString(1276845554)

            ' The recordset references are released before the paging call. In the failure path
            ' they are left to go out of scope.
            rsProjetos = Nothing
            rsRecebimentos = Nothing
            rsRecebimentosAnosPosteriores = Nothing

            ' The accumulated markup becomes the body of the paged document, with page setting 8
            ' and two further fixed fragment strings as arguments.
            BuildPagedReport = NORRARA.XHtml.GeraHtmlPaginadoDoc(String.Empty, Relatorio, 8, 0, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)

        Catch objException As Exception

            ' Errors are reported through ExibeErros and not rethrown. Callers therefore get
            ' String.Empty for both a missing project and a failure.
            NORRARA.Geral.ExibeErros(objException, String.Empty)

            BuildPagedReport = String.Empty

        End Try

    End Function

End Class
