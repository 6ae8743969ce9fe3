' Builds the HTML for one entries statement selected by codigo and returns it as a paginated
' document, or an empty string. BuildReportHtml runs three queries keyed by codigo: rsCabecalho,
' which must return at least one row, then rsItens and rsItensExtra. It appends fragments to the
' single string FDP in a fixed order: address and header blocks, a ten-column table for rsItens,
' an eight-column table for rsItensExtra, then a signature and summary block. Totals gathered in
' the two item loops feed the grand total in the summary. The Boolean flags only change which
' columns, labels and extra rows are written.
Imports NORRARA, NORRARA.Dados, Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class ReportBuilder2

#Region "Relatorio - Extrato de Lançamentos"
    ''' <summary>
    ''' Returns String.Empty in two cases: when the rsCabecalho query finds no rows, and when any
    ''' exception is raised. Callers cannot tell these two cases apart. The seven flags are read
    ''' only while the HTML is being assembled. None of them changes which rows are queried.
    ''' </summary>
    Public Function BuildReportHtml(codigo As Integer, detalhar_grupos As Boolean, incluir_tags As Boolean, ocultar_rendimentos As Boolean, _
                        ocultar_saldo_anterior As Boolean, totaliza_por_dia As Boolean, reduzido_final As Boolean) As String
        Dim rsCabecalho As Recordset = Nothing
        Dim rsItens As Recordset = Nothing
        Dim rsItensExtra As Recordset = Nothing

        Dim FDP As String = String.Empty
        Dim Coluns As String(), Tamnhos As String()
        Dim Grupos As String()
        ' These are Double locals, so they start at 0. If a table section is skipped because its
        ' recordset is empty, its totals still enter the summary sum as 0.
        Dim TotSai As Double, TotEnt As Double, TotRen As Double
        Dim TotEnt2 As Double, TotRen2 As Double
        Dim Valor As Double
        Dim Nota As Boolean
        Dim VlrOri As Double
        Dim X As Double, Qtd As Double, Conta As Double

        Try

            ' codigo is an Integer, so only its digits are concatenated into the SQL text. The
            ' same code is reused for all three queries and for the address block.
            Dim SQL As String = StringResources.GetCachedString(1276884007) & codigo

            ' Existe holds the count returned by TBExecutaSql. Only this first result is checked.
            ' The later two are overwritten unchecked, and the item sections guard on their
            ' recordsets instead.
            Dim Existe As Integer = AppSession.GetDatabase().TBExecutaSql(SQL, rsCabecalho, String.Empty, True, String.Empty, False)
            If Existe <= 0 Then Return String.Empty

            SQL = StringResources.GetCachedString(1276850966) & codigo & StringResources.GetCachedString(1276850229)

            Existe = AppSession.GetDatabase().TBExecutaSql(SQL, rsItens, String.Empty, True, String.Empty, False)

            SQL = StringResources.GetCachedString(1276850584) & codigo & StringResources.GetCachedString(1276850540)

            Existe = AppSession.GetDatabase().TBExecutaSql(SQL, rsItensExtra, String.Empty, True, String.Empty, False)

            ' The last argument carries a rsCabecalho value only when reduzido_final is True.
            ' Otherwise an empty string is passed.
            FDP &= ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276884335) & codigo, False, True, True, True, False, True, False,
                                                  If(reduzido_final, rsCabecalho.ValueStr(StringResources.GetCachedString(1276853768)), String.Empty))

            FDP &= StringResources.GetCachedString(1276846428)
            ' Nome_Resp is reused later as a scratch variable for per-row lookups and for the
            ' signature text. Its value here only matters for the next line.
            Dim Nome_Resp As String = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276853970), False))
            ' The surrounding fragment is emitted only when the trimmed lookup result is
            ' non-empty.
            If Nome_Resp.Length > 0 Then FDP &= StringResources.GetCachedString(1276855638) & Nome_Resp & StringResources.GetCachedString(1276855007)

            ' Two rsCabecalho values are formatted with the DataHora format, one per line.
            FDP &= StringResources.GetCachedString(1276884307) & Formatacao.FormatData(rsCabecalho.Value(StringResources.GetCachedString(1276822729)), Formatacao.FormatoDatas.DataHora)
            FDP &= StringResources.GetCachedString(1276883691) & Formatacao.FormatData(rsCabecalho.Value(StringResources.GetCachedString(1276824631)), Formatacao.FormatoDatas.DataHora)

            ' Both rsCabecalho fields pass through the same late-bound Strings member, then Trim,
            ' Tira_Simbolos and Tira_Acentos before they are compared. When the normalized texts
            ' match, nothing is added. When they differ, a block is added holding a numeric field
            ' and the first field, formatted with a mask of 40 '@' characters plus a cached
            ' suffix. The closing fragment is appended either way.
            FDP &= StringResources.GetCachedString(1276883463) & _
                                  If(Formatacao.Tira_Acentos(Formatacao.Tira_Simbolos(Trim(CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276853883), New Object() {rsCabecalho.Value(StringResources.GetCachedString(1276847271))}, Nothing, Nothing, Nothing))), False, False, True, String.Empty, False, False, True, False)) = _
                                     Formatacao.Tira_Acentos(Formatacao.Tira_Simbolos(Trim(CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276853883), New Object() {rsCabecalho.Value(StringResources.GetCachedString(1276838833))}, Nothing, Nothing, Nothing))), False, False, True, String.Empty, False, False, True, False)), _
                                     String.Empty, StringResources.GetCachedString(1276855283) & Val(rsCabecalho.Value(StringResources.GetCachedString(1276682548))) _
                                        & StringResources.GetCachedString(1276681075) & Formatacao.FormatEx(rsCabecalho.Value(StringResources.GetCachedString(1276847271)), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False)) & _
                                  StringResources.GetCachedString(1276883532)

            FDP &= StringResources.GetCachedString(1276855237)
            ' Val returns a Double, which is converted to Boolean here. Any nonzero number,
            ' including a negative one, selects BuildCustomerBlock. Zero or non-numeric text falls
            ' through to the plain text field.
            If Val(rsCabecalho.Value(StringResources.GetCachedString(1276685264))) Then
                FDP &= ReportHelper.BuildCustomerBlock(CInt(Val(rsCabecalho.Value(StringResources.GetCachedString(1276685264)))) _
                   , StringResources.GetCachedString(1276829666), False, False, True, False, False, False)
            Else
                FDP &= StringResources.GetCachedString(1276855139) & rsCabecalho.Value(StringResources.GetCachedString(1276853852)) & StringResources.GetCachedString(1276644207)
            End If
            FDP &= StringResources.GetCachedString(1276681040)


            ' This optional line, with its own closing fragment, appears only when the trimmed
            ' field is non-blank.
            If Trim(rsCabecalho.Value(StringResources.GetCachedString(1276684804))) <> String.Empty Then
                FDP &= StringResources.GetCachedString(1276855153) & rsCabecalho.Value(StringResources.GetCachedString(1276684804)) & StringResources.GetCachedString(1276681075)
                FDP &= StringResources.GetCachedString(1276681040)
            End If


            ' The block is written only when the numeric field is above zero. Inside it, a
            ' non-blank text field is preferred as it stands. Otherwise the text is composed from
            ' the number, another field and up to three optional parts, each added with its own
            ' prefix only when non-blank.
            If Val(rsCabecalho.Value(StringResources.GetCachedString(1276682506))) > 0 Then
                FDP &= StringResources.GetCachedString(1276854459)
                If Trim(rsCabecalho.Value(StringResources.GetCachedString(1276854153))) <> String.Empty Then
                    FDP &= StringResources.GetCachedString(1276854240) & Trim(rsCabecalho.Value(StringResources.GetCachedString(1276854153))) & StringResources.GetCachedString(1276644207)
                Else

                    FDP &= StringResources.GetCachedString(1276854240) & Val(rsCabecalho.Value(StringResources.GetCachedString(1276682506))) & StringResources.GetCachedString(1276681075) & rsCabecalho.Value _
                    (StringResources.GetCachedString(1276838833)) & _
                     If(Trim(rsCabecalho.Value(StringResources.GetCachedString(1276854265))) = String.Empty, String.Empty, StringResources.GetCachedString(1276854513) & rsCabecalho.Value(StringResources.GetCachedString(1276854265))) & _
                     If(Trim(rsCabecalho.Value(StringResources.GetCachedString(1276854050))) = String.Empty, String.Empty, StringResources.GetCachedString(1276854470) & rsCabecalho.Value(StringResources.GetCachedString(1276854050))) & _
                     If(Trim(rsCabecalho.Value(StringResources.GetCachedString(1276854021))) = String.Empty, String.Empty, StringResources.GetCachedString(1276854485) & rsCabecalho.Value(StringResources.GetCachedString(1276854021)))
                End If
                FDP &= StringResources.GetCachedString(1276681040)
            End If

            ' The numeric rsCabecalho field is turned into a label by
            ' AccountingRules.BuildCodeLabel. The label is wrapped in the same closing fragment
            ' used by the other header lines.
            FDP &= StringResources.GetCachedString(1276852836) & AccountingRules.BuildCodeLabel(CInt(Val(rsCabecalho.Value(StringResources.GetCachedString(1276848566)))), False) & StringResources.GetCachedString(1276681040)

            FDP &= StringResources.GetCachedString(1276853170)

            ' This section is skipped entirely when rsItens is Nothing or empty. TotEnt, TotRen
            ' and TotSai then keep their initial 0.
            If Not rsItens Is Nothing AndAlso rsItens.RecordCount > 0 Then
                Qtd = 0 : TotEnt = 0 : TotRen = 0 : TotSai = 0
                ' The ten header texts line up by position with Tamnhos, Grupos and each row array
                ' below. Hidden columns keep their slot but take the cached string 1276644140.
                ' totaliza_por_dia only swaps the tenth header text here; the rows themselves are
                ' not regrouped.
                Coluns = {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276848524), _
                          If(ocultar_rendimentos, StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276848611)), StringResources.GetCachedString(1276849884), If(ocultar_saldo_anterior, StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276848620)), _
                          If(ocultar_saldo_anterior, StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276848577)), If(totaliza_por_dia, StringResources.GetCachedString(1276854135), StringResources.GetCachedString(1276644140))}
                Tamnhos = {StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276853148), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276854309), StringResources.GetCachedString(1276854309), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276854309), StringResources.GetCachedString(1276854309), StringResources.GetCachedString(1276854309), StringResources.GetCachedString(1276849789)}
                ' These are the per-column format masks for BuildRowsText. The first two are made
                ' of 13 and 40 '@' characters plus a suffix. The others come from ReportHelper
                ' builders.
                Grupos = {New String("@"c, 13) + StringResources.GetCachedString(1276641638), New String("@"c, 40) + StringResources.GetCachedString(1276641638), _
                          StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), _
                          StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), _
                          StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), _
                          StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276848256)}

                FDP &= StringResources.GetCachedString(1276846428)

                ' The column count is derived from the mask array, so UBound(Grupos) + 1 = 10
                ' here. Adding a column means extending Coluns, Tamnhos, Grupos and every row
                ' array together.
                FDP &= StringResources.GetCachedString(1276853226) & (UBound(Grupos) + 1) & StringResources.GetCachedString(1276853030)


                FDP &= StringResources.GetCachedString(1276853049)

                ' This is the header row. It passes Nothing for values and supplies Tamnhos for
                ' the widths. Data rows pass Nothing for the widths instead.
                FDP &= ReportHelper.BuildRowsText(Coluns, Grupos, Nothing, True, True, True, 8, Tamnhos, False, True)

                Do While Not rsItens.EOF
                    ' When the feature is enabled, VlrOri and Valor are 0. The two balance cells
                    ' are then written blank, because the checks below treat <= 0 as empty, and
                    ' TotSai gains nothing.
                    If FiscalItemRules.IsFeatureEnabled() Then
                        VlrOri = 0 : Valor = 0
                    Else
                        ' Nota is read right after this call and is assigned nowhere else in this
                        ' method.
                        VlrOri = FiscalItemRules.GetPreviousBalance(rsItens.Value(StringResources.GetCachedString(1276842564)), String.Empty, 0, True, Nota)
                        If Nota Then
                            ' This is a late-bound call to a Math member named by a cached string.
                            ' It receives the product and the number 2. For example, a quantity
                            ' field of 3 and VlrOri of 12.5 pass 37.5 and 2.
                            Valor = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484),
                                                                New Object() {Numeros.Vl(rsItens.Value(StringResources.GetCachedString(1276847112))) * VlrOri, 2},
                                                                Nothing, Nothing, Nothing))
                        Else
                            ' X starts from ResolveDefaultValue for the item code, with 100 passed
                            ' as the second argument. It is then replaced by CalculaPercentual of
                            ' the entry amount against that X. Valor is CalculaPercentual of X
                            ' against VlrOri.
                            X = FiscalItemRules.ResolveDefaultValue(rsItens.Value(StringResources.GetCachedString(1276684478)), 100)
                            X = Numeros.CalculaPercentual(Numeros.Vl(rsItens.Value(StringResources.GetCachedString(1276849739))), X, False, False)
                            Valor = Numeros.CalculaPercentual(X, VlrOri, False, False)
                        End If
                    End If
                    Qtd += Numeros.Vl(rsItens.Value(StringResources.GetCachedString(1276847112)))
                    TotEnt += Numeros.Vl(rsItens.Value(StringResources.GetCachedString(1276849739)))
                    ' When rendimentos are hidden, TotRen is forced back to 0 on every row, so the
                    ' footer shows 0 in that column.
                    If ocultar_rendimentos Then
                        TotRen = 0
                    Else
                        ' Each row adds quantity × price × rate / 100. For example, a row with
                        ' quantity 2, price 50 and rate 10 adds 10.
                        TotRen += Numeros.Vl(rsItens.Value(StringResources.GetCachedString(1276847112))) * Numeros.Vl(rsItens.Value(StringResources.GetCachedString(1276848496))) *
                             (Numeros.Vl(rsItens.Value(StringResources.GetCachedString(1276848453))) / 100)
                    End If
                    TotSai += Valor
                    ' The ten values follow the Coluns order. Column five switches to another
                    ' field when rendimentos are hidden, and column six becomes 0. Tags are
                    ' appended to column two only when incluir_tags is set and the tag field is
                    ' non-blank. Balance values that are zero or negative print as empty cells.
                    FDP &= ReportHelper.BuildRowsText(Coluns, Grupos, {rsItens.Value(StringResources.GetCachedString(1276684478)), rsItens.Value(StringResources.GetCachedString(1276650351)) & If(incluir_tags And Trim(rsItens.Value(StringResources.GetCachedString(1276648922))) <> String.Empty, StringResources.GetCachedString(1276641789) & rsItens.Value(StringResources.GetCachedString(1276648922)), String.Empty), rsItens.Value(StringResources.GetCachedString(1276843879)), rsItens.Value(StringResources.GetCachedString(1276847112)), _
                            If(ocultar_rendimentos, Numeros.Vl(rsItens.Value(StringResources.GetCachedString(1276854141))), Numeros.Vl(rsItens.Value(StringResources.GetCachedString(1276848496)))), If(ocultar_rendimentos, 0, rsItens.Value(StringResources.GetCachedString(1276848453))), rsItens.Value(StringResources.GetCachedString(1276849739)), If(VlrOri <= 0, String.Empty, VlrOri), If(Valor <= 0, String.Empty, Valor), rsItens.ValueStr(StringResources.GetCachedString(1276842564))}, False, True, True, 8, Nothing, False, True)


                    If detalhar_grupos Then
                        ' detalhar_grupos costs one extra table read per row. The read is keyed by
                        ' this row's item code and by the same rsCabecalho number used to choose
                        ' the customer block.
                        Nome_Resp = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & rsItens.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & Val(rsCabecalho.Value(StringResources.GetCachedString(1276685264))), False))
                        If Nome_Resp <> String.Empty Then
                            ' This detail row fills only the second column, with a prefix and the
                            ' lookup text. All ten slots are kept so it aligns with the table.
                            FDP &= ReportHelper.BuildRowsText(Coluns, Grupos, {String.Empty, StringResources.GetCachedString(1276851847) & Nome_Resp, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, True, 8, Nothing, False, True)
                        End If

                    End If

                    ' The loop stops only on EOF, so this MoveNext must run on every path through
                    ' the body.
                    rsItens.MoveNext()

                Loop

                ' The footer puts TotRen, TotEnt and TotSai in columns six, seven and nine,
                ' beneath the matching data columns.
                FDP &= ReportHelper.BuildRowsText(Coluns, Grupos, _
                      {String.Empty, StringResources.GetCachedString(1276851864), String.Empty, String.Empty, StringResources.GetCachedString(1276851941), TotRen, TotEnt, _
                       String.Empty, TotSai, String.Empty}, False, True, True, 8, Nothing, False, True)

                FDP &= StringResources.GetCachedString(1276853170)

            End If

            ' This second table has the same structure as the first but omits the two balance
            ' columns and Valor. Nothing here adds to TotSai.
            If Not rsItensExtra Is Nothing AndAlso rsItensExtra.RecordCount > 0 Then
                Conta = 0
                TotEnt2 = 0
                TotRen2 = 0
                ' There are eight headers. The last one depends on totaliza_por_dia and uses a
                ' different cached string from the first table. Grupos has eight masks to match,
                ' so the count line below yields 8.
                Coluns = {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276848524), If(ocultar_rendimentos, StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276848611)), StringResources.GetCachedString(1276849884), If(totaliza_por_dia, StringResources.GetCachedString(1276854102), StringResources.GetCachedString(1276644140))}
                Tamnhos = {StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276853148), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276854309), StringResources.GetCachedString(1276854309), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276854309), StringResources.GetCachedString(1276854309), StringResources.GetCachedString(1276854309), StringResources.GetCachedString(1276849789)}

                Grupos = {New String("@"c, 13) + StringResources.GetCachedString(1276641638), New String("@"c, 40) + StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276848256)}


                FDP &= StringResources.GetCachedString(1276846428)

                ' This suffix differs from the one used for the first table's header.
                FDP &= StringResources.GetCachedString(1276853226) & (UBound(Grupos) + 1) & StringResources.GetCachedString(1276679189)


                FDP &= StringResources.GetCachedString(1276855429)

                ' The ten Tamnhos widths are passed with eight columns; whatever BuildRowsText
                ' does with the extra entries is not visible here.
                FDP &= ReportHelper.BuildRowsText(Coluns, Grupos, Nothing, True, True, True, 8, Tamnhos, False, True)

                Do While Not rsItensExtra.EOF

                    ' Conta is summed for each row of rsItensExtra.
                    Conta += Numeros.Vl(rsItensExtra.Value(StringResources.GetCachedString(1276847112)))
                    TotEnt2 += Numeros.Vl(rsItensExtra.Value(StringResources.GetCachedString(1276849739)))
                    If ocultar_rendimentos Then
                        TotRen2 = 0
                    Else
                        ' This uses the same quantity × price × rate / 100 formula as TotRen.
                        ' TotRen2 is likewise forced to 0 on every row when rendimentos are
                        ' hidden.
                        TotRen2 += Numeros.Vl(rsItensExtra.Value(StringResources.GetCachedString(1276847112))) * Numeros.Vl(rsItensExtra.Value(StringResources.GetCachedString(1276848496))) *
                             (Numeros.Vl(rsItensExtra.Value(StringResources.GetCachedString(1276848453))) / 100)
                    End If

                    ' The eight values follow this table's Coluns order. The same
                    ' ocultar_rendimentos substitutions apply as in the first table. The last slot
                    ' takes the field that was in the tenth position of the first table.
                    FDP &= ReportHelper.BuildRowsText(Coluns, Grupos, {rsItensExtra.Value(StringResources.GetCachedString(1276684478)), rsItensExtra.Value(StringResources.GetCachedString(1276650351)) & If(incluir_tags And Trim(rsItensExtra.Value(StringResources.GetCachedString(1276648922))) <> String.Empty, StringResources.GetCachedString(1276641789) & rsItensExtra.Value(StringResources.GetCachedString(1276648922)), String.Empty), rsItensExtra.Value(StringResources.GetCachedString(1276843879)), rsItensExtra.Value(StringResources.GetCachedString(1276847112)), _
                              If(ocultar_rendimentos, rsItensExtra.Value(StringResources.GetCachedString(1276854141)), rsItensExtra.Value(StringResources.GetCachedString(1276848496))), If(ocultar_rendimentos, 0, rsItensExtra.Value(StringResources.GetCachedString(1276848453))), _
                          rsItensExtra.Value(StringResources.GetCachedString(1276849739)), rsItensExtra.ValueStr(StringResources.GetCachedString(1276842564))}, False, True, True, 8, Nothing, False, True)

                    If detalhar_grupos Then
                        Nome_Resp = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & rsItensExtra.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & Val(rsCabecalho.Value(StringResources.GetCachedString(1276685264))), False))
                        If Nome_Resp <> String.Empty Then
                            ' This detail row keeps eight slots to match the second table's column
                            ' count.
                            FDP &= ReportHelper.BuildRowsText(Coluns, Grupos, {String.Empty, StringResources.GetCachedString(1276851847) & Nome_Resp, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, True, 8, Nothing, False, True)
                        End If
                    End If

                    rsItensExtra.MoveNext()
                Loop

                ' The footer for the second table has eight cells, with TotRen2 and TotEnt2 in
                ' columns six and seven.
                FDP &= ReportHelper.BuildRowsText(Coluns, Grupos, _
                         {String.Empty, StringResources.GetCachedString(1276851864), String.Empty, String.Empty, StringResources.GetCachedString(1276851941), TotRen2, TotEnt2, String.Empty}, False, True, True, 8, Nothing, False, True)

                FDP &= StringResources.GetCachedString(1276853170)
            End If

            FDP &= StringResources.GetCachedString(1276846428)

            FDP &= StringResources.GetCachedString(1276855864)

            FDP &= StringResources.GetCachedString(1276855935)

            FDP &= StringResources.GetCachedString(1276856232)

            ' The signature text is taken from rsCabecalho, overwriting the earlier lookup result
            ' held in Nome_Resp.
            Nome_Resp = Trim(rsCabecalho.Value(StringResources.GetCachedString(1276644303)))
            ' Replace runs again while InStr still finds the searched text. This covers
            ' occurrences that a previous pass creates anew.
            While InStr(1, Nome_Resp, StringResources.GetCachedString(1276644990), CompareMethod.Binary)
                Nome_Resp = Replace(Nome_Resp, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135))
            End While
            ' A blank value becomes the replacement string. The next Replace then turns that
            ' string into a third cached text. So blank input, the searched text and the
            ' replacement all end up as that third text.
            If Trim(Nome_Resp) = String.Empty Then Nome_Resp = StringResources.GetCachedString(1276644135)
            FDP &= Replace(Nome_Resp, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)) & _
                StringResources.GetCachedString(1276856000) & _
                StringResources.GetCachedString(1276852670)

            FDP &= StringResources.GetCachedString(1276680178)
            ' The two rsCabecalho amounts printed here are the same two that are added into the
            ' grand total two lines below.
            FDP &= StringResources.GetCachedString(1276883548) & ReportHelper.FormatTwoDecimals(Numeros.Vl(rsCabecalho.Value(StringResources.GetCachedString(1276852153))), String.Empty) & StringResources.GetCachedString(1276679197)
            FDP &= StringResources.GetCachedString(1276883962) & ReportHelper.FormatTwoDecimals(Numeros.Vl(rsCabecalho.Value(StringResources.GetCachedString(1276852110))), String.Empty) & StringResources.GetCachedString(1276679197)
            ' The grand total adds TotEnt, TotEnt2 and TotSai to three rsCabecalho amounts. TotRen
            ' and TotRen2 are not part of it. For example, 100 + 40 + 0 plus header values 10, 5
            ' and 0 prints 155 after FormatTwoDecimals.
            FDP &= StringResources.GetCachedString(1276883739) & ReportHelper.FormatTwoDecimals((TotEnt + TotEnt2 + TotSai) + Numeros.Vl(rsCabecalho.Value(StringResources.GetCachedString(1276852153))) + Numeros.Vl(rsCabecalho.Value(StringResources.GetCachedString(1276852110))) + Numeros.Vl(rsCabecalho.Value(StringResources.GetCachedString(1276852194))), String.Empty) & StringResources.GetCachedString(1276679197)
            ' This line looks up a text value in another table. The key is built from Val of a
            ' rsCabecalho field, so a non-numeric value becomes 0.
            FDP &= StringResources.GetCachedString(1276883125) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(rsCabecalho.Value(StringResources.GetCachedString(1276698553))), False) & StringResources.GetCachedString(1276679197)

            FDP &= StringResources.GetCachedString(1276680144)

            FDP &= StringResources.GetCachedString(1276883162)
            FDP &= StringResources.GetCachedString(1276845554)

            ' All three recordset references are dropped before the return. The catch path does
            ' not reach these lines.
            rsCabecalho = Nothing
            rsItens = Nothing
            rsItensExtra = Nothing

            ' The fully assembled FDP is wrapped by XHtml.GeraHtmlPaginadoDoc together with a
            ' cached title, the numeric arguments 10 and 10, and two cached strings. The result of
            ' that call is what gets returned.
            Return XHtml.GeraHtmlPaginadoDoc(StringResources.GetCachedString(1276854352), FDP, 10, 10, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)

        Catch ex As Exception
            ' Any exception from the queries, field reads or formatting is passed to
            ' Geral.ExibeErros, and the function then returns an empty string instead of partial
            ' HTML.
            Geral.ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try
    End Function

#End Region

End Class
