' Builds one paginated XHTML report from a header record and two optional item recordsets, all
' selected by the integer am, and returns the finished document text or an empty string.
' BuildPaginatedReport queries rstop first and stops early when that query yields no row. rssub
' and rstoe feed two item tables, and their running sums tot, per and csot then flow into a
' closing summary table. Markup is concatenated in a fixed order into strhtml from StringResources
' and ReportHelper fragments, and the whole body goes to GeraHtmlPaginadoDoc at the end. The
' Boolean parameters only switch optional columns, rows and blocks on or off.
Partial Public NotInheritable Class ReportBuilder2

#Region "XHTML"

    ''' <summary>
    ''' Each Boolean flag gates part of the output. go picks the value sent to the address block and
    ''' ba is passed to the customer block. by switches the fifth and sixth columns and whether the
    ''' percentage sums build up. ce sets the headers of the vlr and cso columns in the first table,
    ''' and [do] the last column header in both item tables. [as] and an add extra detail rows under
    ''' each item. An empty string is returned both when the header query yields no row and when an
    ''' exception is caught, so callers cannot tell those cases apart.
    ''' </summary>
    Public Function BuildPaginatedReport(ByVal am As Integer, ByVal an As Boolean, ByVal [as] As Boolean, ByVal ba As Boolean, ByVal by As Boolean, ByVal ce As Boolean, ByVal [do] As Boolean, ByVal go As Boolean) As String

        ' Any exception from the queries, field reads or formatting below ends in the Catch, which
        ' reports it and returns an empty string.
        Try

            ' rstop holds the single header row that is read throughout the method; rssub and
            ' rstoe hold the rows of the first and second item tables.
            Dim rssub As NORRARA.Dados.Recordset = Nothing,
                rstop As NORRARA.Dados.Recordset = Nothing,
                rstoe As NORRARA.Dados.Recordset = Nothing

            Dim strhtml As String = String.Empty,
                strcpf As String = String.Empty

            ' tot, csot and per are declared outside the table sections because the summary table
            ' reads them after both sections. As VB Double locals they start at 0, so a skipped
            ' section contributes 0 to the summary.
            Dim tot As Double, csot As Double, per As Double
            ' w, ww and wa are reused by all three tables: w holds column headers, ww holds
            ' per-column values passed only with the header row, and wa holds per-column format
            ' strings. Within one table, all three must have the same length as the value arrays
            ' given to BuildRowsText.
            Dim w() As String, ww() As String, wa() As String

            ' The header query's row count decides whether there is anything to print. A count of
            ' zero or less returns an empty string before any markup is built, so every later read
            ' of rstop can rely on a row being present.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276855301) & am, rstop, String.Empty, True, String.Empty, False) <= 0 Then
                Return String.Empty
            End If

            ' The return values of the two item queries are ignored; a missing or empty rssub or
            ' rstoe is handled later by skipping that table.
            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276850966) & am & StringResources.GetCachedString(1276850229), rssub, String.Empty, True, String.Empty, False)


            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276850584) & am & StringResources.GetCachedString(1276850540), rstoe, String.Empty, True, String.Empty, False)

            Dim ct As String

            ' When go is False, the address block receives an empty string instead of the header
            ' field.
            strhtml += ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276853811), False, True, True, True, False, True, False, If(go, rstop.ValueStr(StringResources.GetCachedString(1276853768)), String.Empty))
            strhtml += StringResources.GetCachedString(1276846428)

            ' A single table field is read and trimmed; its wrapping markup is written only when
            ' something remains after trimming.
            ct = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276853970), False))
            If ct.Length > 0 Then
                strhtml += StringResources.GetCachedString(1276855638) & ct & StringResources.GetCachedString(1276855007)
            End If

            ' am is printed with the same format string that the header field on the next line
            ' uses.
            strhtml += StringResources.GetCachedString(1276854837) & NORRARA.Formatacao.FormatEx(am, StringResources.GetCachedString(1276848256), False, True, False, False)
            strhtml += StringResources.GetCachedString(1276854900) & NORRARA.Formatacao.FormatEx(rstop.Value(StringResources.GetCachedString(1276848371)), StringResources.GetCachedString(1276848256), False, True, False, False)

            strhtml += StringResources.GetCachedString(1276853680)

            ' Both dates use the day-month-year option of FormatEx.
            strhtml &= StringResources.GetCachedString(1276853731) & NORRARA.Formatacao.FormatEx(rstop.Value(StringResources.GetCachedString(1276822729)), NORRARA.Formatacao.FormatoDatas.ddmmyyyy)
            strhtml &= StringResources.GetCachedString(1276856136) & NORRARA.Formatacao.FormatEx(rstop.Value(StringResources.GetCachedString(1276824631)), NORRARA.Formatacao.FormatoDatas.ddmmyyyy)

            ' Two header fields are normalised the same way (upper-cased, trimmed, symbols and
            ' accents stripped) before comparing, so differences only in case, spacing, symbols or
            ' accents count as equal. Only when the fields still differ are the numeric field and
            ' a 40-character padded form of the first field written. The closing fragment after
            ' the If is appended in both cases.
            strhtml += StringResources.GetCachedString(1276855168) &
                If(NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(Trim(UCase(rstop.Value(StringResources.GetCachedString(1276847271)))), False, False, True, String.Empty, False, False, True, False)) = NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(Trim(UCase(rstop.Value(StringResources.GetCachedString(1276838833)))), False, False, True, String.Empty, False, False, True, False)),
                   String.Empty,
                   StringResources.GetCachedString(1276855283) & Val(rstop.Value(StringResources.GetCachedString(1276682548))) & StringResources.GetCachedString(1276681075) & NORRARA.Formatacao.FormatEx(rstop.Value(StringResources.GetCachedString(1276847271)), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False)) & StringResources.GetCachedString(1276681040)

            strhtml += StringResources.GetCachedString(1276855237)
            ' Val of the field is used as a Boolean. Any non-zero number builds the customer block
            ' from its integer value, while zero or non-numeric text falls back to writing a plain
            ' field between two fragments.
            If Val(rstop.Value(StringResources.GetCachedString(1276685264))) Then
                strhtml += ReportHelper.BuildCustomerBlock(CInt(Val(rstop.Value(StringResources.GetCachedString(1276685264)))), StringResources.GetCachedString(1276829666), False, False, True, ba, False, False)
            Else
                strhtml &= StringResources.GetCachedString(1276855139) & rstop.Value(StringResources.GetCachedString(1276853852)) & StringResources.GetCachedString(1276644207)
            End If

            strhtml += StringResources.GetCachedString(1276681040)
            ' This optional line and its closing fragment are emitted only when the field is
            ' non-blank after trimming.
            If Trim(rstop.Value(StringResources.GetCachedString(1276684804))) <> String.Empty Then
                strhtml &= StringResources.GetCachedString(1276855153) & rstop.Value(StringResources.GetCachedString(1276684804)) & StringResources.GetCachedString(1276681075)
                strhtml += StringResources.GetCachedString(1276681040)
            End If

            ' The block appears only when the numeric field is positive. A non-blank text field is
            ' used as is. Otherwise the line is composed from the number and another field, and
            ' each of three further fields is added with its own prefix only when it is non-blank.
            If Val(rstop.Value(StringResources.GetCachedString(1276682506))) > 0 Then

                strhtml += StringResources.GetCachedString(1276854459)
                If Trim(rstop.Value(StringResources.GetCachedString(1276854153))) <> String.Empty Then
                    strhtml += StringResources.GetCachedString(1276854240) & Trim(rstop.Value(StringResources.GetCachedString(1276854153))) & StringResources.GetCachedString(1276644207)
                Else
                    strhtml &= StringResources.GetCachedString(1276854240) & Val(rstop.Value(StringResources.GetCachedString(1276682506))) & StringResources.GetCachedString(1276681075) &
                        rstop.Value(StringResources.GetCachedString(1276838833)) &
                        If(Trim(rstop.Value(StringResources.GetCachedString(1276854265))) = String.Empty, String.Empty, StringResources.GetCachedString(1276854513) & rstop.Value(StringResources.GetCachedString(1276854265))) &
                        If(Trim(rstop.Value(StringResources.GetCachedString(1276854050))) = String.Empty, String.Empty, StringResources.GetCachedString(1276854470) & rstop.Value(StringResources.GetCachedString(1276854050))) &
                        If(Trim(rstop.Value(StringResources.GetCachedString(1276854021))) = String.Empty, String.Empty, StringResources.GetCachedString(1276854485) & rstop.Value(StringResources.GetCachedString(1276854021)))
                End If
                strhtml += StringResources.GetCachedString(1276681040)
            End If

            ' The field goes through Val and then CInt before BuildCodeLabel, so non-numeric text
            ' yields the label for 0.
            strhtml += StringResources.GetCachedString(1276852836) & AccountingRules.BuildCodeLabel(CInt(Val(rstop.Value(StringResources.GetCachedString(1276848566)))), False) & StringResources.GetCachedString(1276681040)

            strhtml += StringResources.GetCachedString(1276853170)
            ' The first item table is written only when the query produced a recordset with at
            ' least one row. tot and per are reset here so they reflect only these rows.
            If Not rssub Is Nothing AndAlso rssub.RecordCount > 0 Then

                ' found is passed to GetPreviousBalance and then tested to choose how cso is
                ' derived for each row.
                Dim qtd As Double = 0.0, vlr As Double, fat As Double = 0, cso As Double, found As Boolean
                tot = 0
                per = 0

                ' Ten column headers. When by, ce or [do] is off, the affected column receives the
                ' same alternative resource in place of its header, so the column count stays at
                ' ten either way.
                w = {StringResources.GetCachedString(1276778758),
                     StringResources.GetCachedString(1276819533),
                     StringResources.GetCachedString(1276848519),
                     StringResources.GetCachedString(1276847112),
                     StringResources.GetCachedString(1276848524),
                     If(by, StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276848611)),
                     StringResources.GetCachedString(1276849884),
                     If(ce, StringResources.GetCachedString(1276848620), StringResources.GetCachedString(1276644140)),
                     If(ce, StringResources.GetCachedString(1276848577), StringResources.GetCachedString(1276644140)),
                     If([do], StringResources.GetCachedString(1276854135), StringResources.GetCachedString(1276644140))}

                ' Per-column values handed to BuildRowsText only with the header row; there must
                ' be exactly one per header.
                ww = {StringResources.GetCachedString(1276849789),
                      StringResources.GetCachedString(1276853148),
                      StringResources.GetCachedString(1276849780),
                      StringResources.GetCachedString(1276854309),
                      StringResources.GetCachedString(1276854309),
                      StringResources.GetCachedString(1276849780),
                      StringResources.GetCachedString(1276854309),
                      StringResources.GetCachedString(1276854309),
                      StringResources.GetCachedString(1276854309),
                      StringResources.GetCachedString(1276849789)}
                ' Per-column format strings, one per column. The first two pad with 13 and 40 '@'
                ' placeholders, and the numeric columns append delimiter text built by
                ' ReportHelper.
                wa = {New String("@"c, 13) & StringResources.GetCachedString(1276641638),
                      New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                      StringResources.GetCachedString(1276844944),
                      StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                      StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(True, True),
                      StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True),
                      StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                      StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True),
                      StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                      StringResources.GetCachedString(1276848256)}

                strhtml += StringResources.GetCachedString(1276846428)
                ' The column count written into the table markup is derived from wa, so adding or
                ' removing a column only requires keeping w, ww, wa and the value arrays in step.
                strhtml += StringResources.GetCachedString(1276853226) & (UBound(wa) + 1) & StringResources.GetCachedString(1276853030)
                strhtml += StringResources.GetCachedString(1276853049)

                ' Unlike the data rows, this call passes Nothing as the values and supplies ww,
                ' writing the row built from the w labels.
                strhtml += ReportHelper.BuildRowsText(w, wa, Nothing, True, True, True, 8, ww, False, True)

                Do While Not rssub.EOF

                    ' When IsFeatureEnabled returns True, vlr and cso stay 0, and both print as
                    ' blanks in the row below.
                    If FiscalItemRules.IsFeatureEnabled() Then
                        vlr = 0
                        cso = 0
                    Else
                        ' Otherwise, a previous value is looked up by the row's key field, and
                        ' found decides which derivation of cso applies.
                        vlr = FiscalItemRules.GetPreviousBalance(rssub.Value(StringResources.GetCachedString(1276842564)), String.Empty, 0, True, found)
                        If found Then
                            ' With a found value, cso is the row field also summed into qtd times
                            ' vlr, rounded to two decimals; for example, 3 and 12.5 give 37.5.
                            cso = Math.Round(NORRARA.Numeros.ValorDouble(rssub.Value(StringResources.GetCachedString(1276847112))) * vlr, 2)
                        Else
                            ' Without one, a value is resolved from the row's code with 100 as the
                            ' default. It is passed through CalculaPercentual with the field that
                            ' tot sums, and that result goes through CalculaPercentual again with
                            ' vlr to give cso.
                            Dim q As Double = FiscalItemRules.ResolveDefaultValue(rssub.Value(StringResources.GetCachedString(1276684478)), 100)

                            q = NORRARA.Numeros.CalculaPercentual(NORRARA.Numeros.ValorDouble(rssub.Value(StringResources.GetCachedString(1276849739))), q, False, False)

                            cso = NORRARA.Numeros.CalculaPercentual(q, vlr, False, False)
                        End If
                    End If

                    ' tot sums the field printed in the seventh column; its total feeds both this
                    ' table's totals row and the summary table.
                    qtd += NORRARA.Numeros.ValorDouble(rssub.Value(StringResources.GetCachedString(1276847112)))
                    tot += NORRARA.Numeros.ValorDouble(rssub.Value(StringResources.GetCachedString(1276849739)))

                    ' With by set, fat is reset on every row and ends at 0. Otherwise, each row
                    ' adds the product of three fields with the third divided by 100; for example,
                    ' 2 × 50 × 10 / 100 = 10.
                    If by Then
                        fat = 0
                    Else
                        fat += NORRARA.Numeros.ValorDouble(rssub.Value(StringResources.GetCachedString(1276847112))) * NORRARA.Numeros.ValorDouble(rssub.Value(StringResources.GetCachedString(1276848496))) * (NORRARA.Numeros.ValorDouble(rssub.Value(StringResources.GetCachedString(1276848453))) / 100)
                    End If

                    ' per accumulates cso for the totals row and for the summary table.
                    per += cso

                    ' Ten values match the ten columns. With by set, the fifth column shows a
                    ' different field and the sixth shows 0. vlr and cso print blank whenever they
                    ' are not positive.
                    strhtml += ReportHelper.BuildRowsText(w, wa, {rssub.Value(StringResources.GetCachedString(1276684478)),
                                                                  rssub.Value(StringResources.GetCachedString(1276650351)),
                                                                  rssub.Value(StringResources.GetCachedString(1276843879)),
                                                                  rssub.Value(StringResources.GetCachedString(1276847112)),
                                                                  If(by, NORRARA.Numeros.ValorDouble(rssub.Value(StringResources.GetCachedString(1276854141))), NORRARA.Numeros.ValorDouble(rssub.Value(StringResources.GetCachedString(1276848496)))),
                                                                  If(by, 0, rssub.Value(StringResources.GetCachedString(1276848453))),
                                                                  rssub.Value(StringResources.GetCachedString(1276849739)),
                                                                  If(vlr <= 0.0, String.Empty, vlr), If(cso <= 0.0, String.Empty, cso),
                                                                  rssub.ValueStr(StringResources.GetCachedString(1276842564))}, False, True, True, 8, Nothing, False, True)

                    ' With [as] set and this row's field non-blank, an extra row carries the
                    ' field, after a prefix, in the second column, with the other nine columns
                    ' empty.
                    If [as] Then
                        If Trim(rssub.Value(StringResources.GetCachedString(1276648922))) <> String.Empty Then
                            strhtml += ReportHelper.BuildRowsText(w, wa, {String.Empty,
                                                                          StringResources.GetCachedString(1276848468) & rssub.Value(StringResources.GetCachedString(1276648922)),
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty}, False, True, True, 8, Nothing, False, True)

                        End If
                    End If

                    ' With an set, a value is looked up for each row from a table, using criteria
                    ' built from the row's code and the header's numeric field. A non-blank result
                    ' adds an extra prefixed row, at the cost of one database read per item.
                    If an Then
                        strcpf = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & rssub.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & Val(rstop.Value(StringResources.GetCachedString(1276685264))), False))

                        If strcpf <> String.Empty Then
                            strhtml += ReportHelper.BuildRowsText(w, wa, {String.Empty,
                                                                          StringResources.GetCachedString(1276851847) & strcpf,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty}, False, True, True, 8, Nothing, False, True)
                        End If
                    End If

                    rssub.MoveNext()

                Loop
                ' In the totals row, fat, tot and per line up under columns six, seven and nine.
                strhtml += ReportHelper.BuildRowsText(w, wa, {String.Empty, StringResources.GetCachedString(1276851864), String.Empty, String.Empty, StringResources.GetCachedString(1276851941), fat, tot, String.Empty, per, String.Empty}, False, True, True, 8, Nothing, False, True)

                strhtml += StringResources.GetCachedString(1276853170)

            End If

            ' The second item table has the same guard but eight columns, without the vlr and cso
            ' columns. Here csot sums the same field that tot sums in the first table.
            If Not rstoe Is Nothing AndAlso rstoe.RecordCount > 0 Then

                Dim qtdt As Double = 0, fatt As Double = 0
                csot = 0

                ' With [do] set, the last header uses a different resource from the one used in
                ' the first table.
                w = {StringResources.GetCachedString(1276778758),
                     StringResources.GetCachedString(1276819533),
                     StringResources.GetCachedString(1276848519),
                     StringResources.GetCachedString(1276847112),
                     StringResources.GetCachedString(1276848524),
                     If(by, StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276848611)),
                     StringResources.GetCachedString(1276849884),
                     If([do], StringResources.GetCachedString(1276854102), StringResources.GetCachedString(1276644140))}

                ww = {StringResources.GetCachedString(1276849789),
                      StringResources.GetCachedString(1276853148),
                      StringResources.GetCachedString(1276849780),
                      StringResources.GetCachedString(1276849789),
                      StringResources.GetCachedString(1276849789),
                      StringResources.GetCachedString(1276849780),
                      StringResources.GetCachedString(1276849789),
                      StringResources.GetCachedString(1276849789)}

                wa = {New String("@"c, 13) & StringResources.GetCachedString(1276641638),
                      New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                      StringResources.GetCachedString(1276844944),
                      StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                      StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(True, True),
                      StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True),
                      StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                      StringResources.GetCachedString(1276848256)}

                strhtml += StringResources.GetCachedString(1276846428)
                strhtml += StringResources.GetCachedString(1276853226) & (UBound(wa) + 1) & StringResources.GetCachedString(1276679189)

                strhtml += StringResources.GetCachedString(1276855429)
                strhtml += ReportHelper.BuildRowsText(w, wa, Nothing, True, True, True, 8, ww, False, True)

                ' No previous-value lookup happens here; only csot and fatt accumulate, and fatt
                ' follows the same by rule as fat.
                Do While Not rstoe.EOF

                    qtdt += NORRARA.Numeros.ValorDouble(rstoe.Value(StringResources.GetCachedString(1276847112)))
                    csot += NORRARA.Numeros.ValorDouble(rstoe.Value(StringResources.GetCachedString(1276849739)))
                    If by Then
                        fatt = 0
                    Else
                        fatt += NORRARA.Numeros.ValorDouble(rstoe.Value(StringResources.GetCachedString(1276847112))) * NORRARA.Numeros.ValorDouble(rstoe.Value(StringResources.GetCachedString(1276848496))) * (NORRARA.Numeros.ValorDouble(rstoe.Value(StringResources.GetCachedString(1276848453))) / 100)
                    End If

                    strhtml += ReportHelper.BuildRowsText(w, wa, {rstoe.Value(StringResources.GetCachedString(1276684478)),
                                                                  rstoe.Value(StringResources.GetCachedString(1276650351)),
                                                                  rstoe.Value(StringResources.GetCachedString(1276843879)),
                                                                  rstoe.Value(StringResources.GetCachedString(1276847112)),
                                                                  If(by, NORRARA.Numeros.ValorDouble(rstoe.Value(StringResources.GetCachedString(1276854141))), NORRARA.Numeros.ValorDouble(rstoe.Value(StringResources.GetCachedString(1276848496)))),
                                                                  If(by, 0, rstoe.Value(StringResources.GetCachedString(1276848453))),
                                                                  rstoe.Value(StringResources.GetCachedString(1276849739)),
                                                                  rstoe.ValueStr(StringResources.GetCachedString(1276842564))}, False, True, True, 8, Nothing, False, True)

                    If [as] Then
                        If Trim(rstoe.Value(StringResources.GetCachedString(1276648922))) <> String.Empty Then
                            strhtml += ReportHelper.BuildRowsText(w, wa, {String.Empty,
                                                                          StringResources.GetCachedString(1276848468) & rstoe.Value(StringResources.GetCachedString(1276648922)),
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty}, False, True, True, 8, Nothing, False, True)

                        End If
                    End If

                    If an Then
                        ' The lookup criteria combine this row's code with the header field from
                        ' rstop, as in the first table.
                        strcpf = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & rstoe.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & Val(rstop.Value(StringResources.GetCachedString(1276685264))), False))

                        If strcpf <> String.Empty Then
                            strhtml += ReportHelper.BuildRowsText(w, wa, {String.Empty,
                                                                          StringResources.GetCachedString(1276851847) & strcpf,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty,
                                                                          String.Empty}, False, True, True, 8, Nothing, False, True)
                        End If
                    End If

                    rstoe.MoveNext()

                Loop
                ' In the totals row, fatt and csot line up under columns six and seven.
                strhtml += ReportHelper.BuildRowsText(w, wa, {String.Empty, StringResources.GetCachedString(1276851864), String.Empty, String.Empty, StringResources.GetCachedString(1276851941), fatt, csot, String.Empty}, False, True, True, 8, Nothing, False, True)
                strhtml += StringResources.GetCachedString(1276853170)

            End If

            ' The summary table appears even when both item tables were skipped, with eight
            ' headers and one format shared by every column.
            w = {StringResources.GetCachedString(1276852435),
                 StringResources.GetCachedString(1276852261),
                 StringResources.GetCachedString(1276852280),
                 StringResources.GetCachedString(1276852233),
                 StringResources.GetCachedString(1276852320),
                 StringResources.GetCachedString(1276852347),
                 StringResources.GetCachedString(1276852301),
                 StringResources.GetCachedString(1276855534)}

            wa = {StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True),
                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}

            strhtml += StringResources.GetCachedString(1276852670)
            strhtml += StringResources.GetCachedString(1276852516)

            ' The column count again comes from wa, which here gives 8.
            strhtml += StringResources.GetCachedString(1276852606) & (UBound(wa) + 1) & StringResources.GetCachedString(1276679189)

            strhtml += StringResources.GetCachedString(1276854322)

            ' Every column of the summary's header row receives the same ww value.
            strhtml += ReportHelper.BuildRowsText(w, wa, Nothing, True, True, True, 8, {StringResources.GetCachedString(1276849789),
                                                                                        StringResources.GetCachedString(1276849789),
                                                                                        StringResources.GetCachedString(1276849789),
                                                                                        StringResources.GetCachedString(1276849789),
                                                                                        StringResources.GetCachedString(1276849789),
                                                                                        StringResources.GetCachedString(1276849789),
                                                                                        StringResources.GetCachedString(1276849789),
                                                                                        StringResources.GetCachedString(1276849789)}, False, True)

            ' The summary values are three header fields, tot, csot, their sum, per, and a grand
            ' total of tot + csot + per plus the three header fields. For example, header fields
            ' 10, 20 and 30 with tot 100, csot 50 and per 5 give 150 in the sixth column and 215
            ' in the last.
            strhtml += ReportHelper.BuildRowsText(w, wa, {NORRARA.Numeros.ValorDouble(rstop.Value(StringResources.GetCachedString(1276852153))),
                                                          NORRARA.Numeros.ValorDouble(rstop.Value(StringResources.GetCachedString(1276852110))),
                                                          NORRARA.Numeros.ValorDouble(rstop.Value(StringResources.GetCachedString(1276852194))),
                                                          tot, csot,
                                                          tot + csot,
                                                          per,
                                                          tot + csot + per + NORRARA.Numeros.ValorDouble(rstop.Value(StringResources.GetCachedString(1276852153))) +
                                                           NORRARA.Numeros.ValorDouble(rstop.Value(StringResources.GetCachedString(1276852110))) + NORRARA.Numeros.ValorDouble(rstop.Value(StringResources.GetCachedString(1276852194)))}, False, True, True, 8, Nothing, False, True)


            ' Fixed fragments are appended in this order before the header's text field.
            strhtml += StringResources.GetCachedString(1276681624)
            strhtml += StringResources.GetCachedString(1276856000)
            strhtml += StringResources.GetCachedString(1276846428)
            strhtml += StringResources.GetCachedString(1276855864)
            strhtml += StringResources.GetCachedString(1276855935)
            strhtml += StringResources.GetCachedString(1276856232)

            ' strcpf now holds a trimmed header field, unrelated to its per-row use above.
            strcpf = Trim(rstop.Value(StringResources.GetCachedString(1276644303)))
            ' A single Replace pass can leave occurrences of the search string, for example where
            ' the replacement joins with neighbouring text, so the loop repeats until InStr finds
            ' none.
            Do While InStr(1, strcpf, StringResources.GetCachedString(1276644990)) <> 0 : strcpf = Replace(strcpf, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135)) : Loop

            ' After that normalisation, every remaining occurrence of the replacement string
            ' becomes a third fragment, and one more copy of that fragment ends the text.
            strhtml += Replace(strcpf, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)) & StringResources.GetCachedString(1276679749)

            ' This optional header field gets its own prefixed line only when it is non-empty.
            If rstop.ValueStr(StringResources.GetCachedString(1276853379)).Length > 0 Then
                strhtml += StringResources.GetCachedString(1276854380) & rstop.ValueStr(StringResources.GetCachedString(1276853379)) & StringResources.GetCachedString(1276679749)
            End If

            strhtml += StringResources.GetCachedString(1276845554)

            ' References to the three recordsets are dropped once all their values have been read.
            rstop = Nothing
            rssub = Nothing
            rstoe = Nothing

            ' GeraHtmlPaginadoDoc wraps the assembled body into the paginated document, and its
            ' returned string is the method's result.
            Return NORRARA.XHtml.GeraHtmlPaginadoDoc(StringResources.GetCachedString(1276854352), strhtml, 8, 0, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)

        Catch ex As Exception
            ' Errors are reported through ExibeErros rather than rethrown, so the caller only ever
            ' sees an empty string.
            Call NORRARA.Geral.ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try


    End Function


#End Region

End Class
