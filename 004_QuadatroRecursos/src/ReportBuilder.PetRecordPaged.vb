' Builds a paged HTML report for one record, identified by codigo, and returns it as a string. All
' four recordsets are queried first: a main one and three lists. A header block is then read from
' rsPrincipal, up to three tabular sections come from the lists, and a notes block closes the
' body. The finished body goes to NORRARA.XHtml.GeraHtmlPaginadoDoc. SQL fragments, markup and
' labels all come from StringResources.GetCachedString by numeric id, and most boolean flags only
' decide whether optional rows or whole sections appear. Any runtime error jumps to the bug label,
' which reports it and returns an empty string.
Imports System.Data.OleDb
Imports NORRARA
Imports NORRARA.Dados

Partial Public NotInheritable Class ReportBuilder
#Region " Declarações "



#End Region

#Region " Html "

    ''' <summary>
    ''' Returns the paged document, or String.Empty when the main query yields nothing or an error
    ''' occurs. codigo is appended to each of the four queries and also shown in the header.
    ''' modoAlternado is passed to BuildAddressBlock twice, once as itself and once negated, so
    ''' exactly one of those two arguments is always True. The mostrar flags gate extra rows within
    ''' each item, and mostrarLista3 gates the whole third section.
    ''' </summary>
    Public Function BuildPagedHtmlReport(
    ByVal codigo As Integer,
    ByVal reservado1 As Boolean,
    ByVal mostrarTextosAdicionais As Boolean,
    ByVal mostrarReferencia As Boolean,
    ByVal reservado2 As Boolean,
    ByVal mostrarObservacoes As Boolean,
    ByVal reservado3 As Boolean,
    ByVal reservado4 As Boolean,
    ByVal modoAlternado As Boolean,
    ByVal mostrarComplemento1 As Boolean,
    ByVal mostrarComplemento2 As Boolean,
    ByVal reservado5 As Boolean,
    ByVal mostrarLista3 As Boolean,
    ByVal mostrarSufixo As Boolean,
    ByVal mostrarModoPagamento As Boolean
    ) As String
        ' Any failure in the body transfers control to bug, including a failed query, a missing
        ' field or a failed address lookup. The caller therefore gets String.Empty rather than an
        ' exception.
        On Error GoTo bug
        '----------------------------------------------------------------------------------

        Dim html As String
        ' The names, formats and widths arrays are rebuilt for each section. The third section has
        ' four columns, and it swaps in a different last width for its totals rows.
        Dim nLarguraCol As String()
        Dim rsPrincipal, rsLista1 As NORRARA.Dados.Recordset
        Dim nColunas As String()
        Dim rsLista2 As NORRARA.Dados.Recordset = Nothing
        rsPrincipal = Nothing
        rsLista1 = Nothing
        Dim tamanho As Integer
        Dim texto As String
        Dim rsLista3 As NORRARA.Dados.Recordset = Nothing
        html = String.Empty
        texto = String.Empty
        ' The same value is passed to every BuildRowsText call below, so all tables share it.
        tamanho = 12

        Dim nFormatos As String()

        ' Only the main query's result is checked. A value of zero or less stops the method before
        ' any markup is built, which guarantees that rsPrincipal is usable for the header reads
        ' below.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276320971) & codigo,
                                                 rsPrincipal, String.Empty, True, String.Empty, False) <= 0 Then
            Return String.Empty
        End If
        ' The three list queries are not checked here. Each section later tests its recordset for
        ' Nothing and RecordCount > 0, so a list that is empty or failed simply leaves its section
        ' out.
        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276319956) & codigo & StringResources.GetCachedString(1276319052),
                                              rsLista1, String.Empty, True, String.Empty, False)
        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276315762) & codigo & StringResources.GetCachedString(1276316157),
                                              rsLista2, String.Empty, True, String.Empty, False)
        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276316617) & codigo & StringResources.GetCachedString(1276315789),
                                              rsLista3, String.Empty, True, String.Empty, False)

        '----------------------------------------------------------------------------------

        html &= ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276316025), False, True, True, True,
                                               modoAlternado, Not modoAlternado, False, String.Empty)
        ' The header is assembled as label/value pairs, each wrapped in opening and closing
        ' strings taken from the resource cache.
        html &= StringResources.GetCachedString(1276321086)

        ' codigo itself is formatted for display with a cached format string, not read back from
        ' the recordset.
        html &= StringResources.GetCachedString(1276321104) &
                NORRARA.Formatacao.FormatEx(codigo, StringResources.GetCachedString(1276848256), False, True, False, False) &
                StringResources.GetCachedString(1276320389)

        ' Both date fields use the same FormatoDatas value 3, so the two dates are shown in one
        ' style.
        html &= StringResources.GetCachedString(1276320184) &
                NORRARA.Formatacao.FormatData(rsPrincipal.Value(StringResources.GetCachedString(1276822729)), CType(3, NORRARA.Formatacao.FormatoDatas)) &
                StringResources.GetCachedString(1276679197)

        html &= StringResources.GetCachedString(1276320235) &
                NORRARA.Formatacao.FormatData(rsPrincipal.Value(StringResources.GetCachedString(1276848150)), CType(3, NORRARA.Formatacao.FormatoDatas)) &
                StringResources.GetCachedString(1276681040)

        ' Val then CStr normalises the numeric field: for example "00123" becomes "123", and a
        ' blank or non-numeric value becomes "0". The suffix part is appended only when
        ' mostrarSufixo is set and the field is non-empty, so an empty field adds no wrapper
        ' strings.
        html &= StringResources.GetCachedString(1276320218) &
               CStr(Val(rsPrincipal.Value(StringResources.GetCachedString(1276685264)))) & StringResources.GetCachedString(1276681075) &
               rsPrincipal.Value(StringResources.GetCachedString(1276869894)) &
               If(mostrarSufixo AndAlso rsPrincipal.ValueStr(StringResources.GetCachedString(1276320652)) <> "",
                  StringResources.GetCachedString(1276641359) & rsPrincipal.ValueStr(StringResources.GetCachedString(1276320652)) & StringResources.GetCachedString(1276644587),
                  "") &
               StringResources.GetCachedString(1276681040)

        ' The same numeric field, converted with CInt(Val(...)), is the client key for the
        ' principal address; only its Cidade is written. A non-numeric field gives key 0.
        html &= StringResources.GetCachedString(1276320099) &
               AppSession.Session.FieldValues.GetEnderecoService().LoadEndereco(EnderecoService.TipoEntidade.Cliente,
                                                                                 CInt(Val(rsPrincipal.Value(StringResources.GetCachedString(1276685264)))),
                                                                                 EnderecoService.TipoRegistro.Principal).Cidade

        html &= StringResources.GetCachedString(1276323493) & rsPrincipal.Value(StringResources.GetCachedString(1276848371)) & StringResources.GetCachedString(1276681040)

        '----------------------------------------------------------------------------------
        Dim modo As InstallmentData.PaymentMode
        ' This line needs both the caller's flag and the session feature flag. When the mode is
        ' None nothing is written. Primary picks one label, and any other non-None mode picks the
        ' other.
        If mostrarModoPagamento AndAlso AppSession.Session.FeatureFlags.IsRestrictedUseEnabled() Then
            modo = InstallmentData.GetPaymentModeFor(rsPrincipal.ValueInteger(StringResources.GetCachedString(1276893498)))
            If modo <> InstallmentData.PaymentMode.None Then
                html &= StringResources.GetCachedString(1276323559) &
                       If(modo = InstallmentData.PaymentMode.Primary, StringResources.GetCachedString(1276306340), StringResources.GetCachedString(1276306007)) &
                       StringResources.GetCachedString(1276317739)
            End If
        End If
        '---
        html &= StringResources.GetCachedString(1276323377) &
               AccountingRules.BuildCodeLabel(CInt(Val(rsPrincipal.Value(StringResources.GetCachedString(1276848566)))), False) &
               StringResources.GetCachedString(1276679197)
        ' The amount is read as a Double and rendered with Formata_Moeda, like every other money
        ' value in the header.
        html &= StringResources.GetCachedString(1276323441) &
            NORRARA.Formatacao.Formata_Moeda(rsPrincipal.ValueDouble(StringResources.GetCachedString(1276323759), 9)) &
            StringResources.GetCachedString(1276679197)

        ' The generation date and time come from the clock, so two runs for the same record differ
        ' in this line.
        html &= StringResources.GetCachedString(1276323772) & Now.ToShortDateString() &
                StringResources.GetCachedString(1276644595) & Now.ToShortTimeString() &
                StringResources.GetCachedString(1276855007)
        html &= StringResources.GetCachedString(1276323793)

        ' The displayed value is the sum of two fields before formatting; for example 10.5 and 4.5
        ' are shown as the formatted value of 15.
        html &= StringResources.GetCachedString(1276323590) &
                NORRARA.Formatacao.Formata_Moeda(rsPrincipal.ValueDouble(StringResources.GetCachedString(1276323649), 9) +
                                              rsPrincipal.ValueDouble(StringResources.GetCachedString(1276323669), 9))
        ' This total comes from AccountingRules.GetTotalAmount(codigo) rather than from
        ' rsPrincipal, so it is computed separately from the fields above.
        html &= StringResources.GetCachedString(1276322985) &
               NORRARA.Formatacao.Formata_Moeda(AccountingRules.GetTotalAmount(codigo))
        html &= StringResources.GetCachedString(1276681040)

        ' Closes the header block before any list section starts.
        html &= StringResources.GetCachedString(1276853170)

        '----------------------------------------------------------------------------------

        Dim linha As String()
        ' The first section is written only when the list has rows.
        If Not rsLista1 Is Nothing AndAlso rsLista1.RecordCount > 0 Then

            ' The five column names, formats and widths line up by position, and each data row
            ' below supplies five values in the same order.
            nColunas = New String() {StringResources.GetCachedString(1276778758),
                                     StringResources.GetCachedString(1276819533),
                                     StringResources.GetCachedString(1276848519),
                                     StringResources.GetCachedString(1276847112),
                                     StringResources.GetCachedString(1276323062)}

            nFormatos = New String() {StringResources.GetCachedString(1276849760),
                                      StringResources.GetCachedString(1276895723),
                                      StringResources.GetCachedString(1276849780),
                                      StringResources.GetCachedString(1276849789),
                                      StringResources.GetCachedString(1276849789)}

            ' The first two widths are runs of 13 and 40 '@' characters followed by a cached
            ' suffix. The last two widths are identical, each built from a cached string plus
            ' BuildPaddedUnitText.
            nLarguraCol = New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638),
                                        New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                        StringResources.GetCachedString(1276844944),
                                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True)}

            html &= StringResources.GetCachedString(1276317981)
            ' The column count is computed as UBound + 1, giving 5 here and 4 in the third
            ' section. It therefore stays in step if an array is lengthened.
            html &= StringResources.GetCachedString(1276853226) & (UBound(nLarguraCol) + 1) & StringResources.GetCachedString(1276853030)
            html &= StringResources.GetCachedString(1276853049)
            ' This is the header row: it passes Nothing for the data and the formats array, and
            ' True in the fourth argument. Data rows pass their values, False and Nothing instead.
            html &= ReportHelper.BuildRowsText(nColunas, nLarguraCol, Nothing, True, True, True, tamanho, nFormatos, False, True)

            Do While Not rsLista1.EOF

                ' These fields map in order to the five columns declared above.
                linha = New String() {rsLista1.Value(StringResources.GetCachedString(1276684478)),
                                      rsLista1.Value(StringResources.GetCachedString(1276650351)),
                                      rsLista1.Value(StringResources.GetCachedString(1276843879)),
                                      rsLista1.Value(StringResources.GetCachedString(1276847112)),
                                      rsLista1.Value(StringResources.GetCachedString(1277119643))}

                ' The extra rows that follow each put their text in the second position and leave
                ' the others blank, so it sits under the wide 40-character column.
                html &= ReportHelper.BuildRowsText(nColunas, nLarguraCol, linha, False, True, True, tamanho, Nothing, False, True)

                ' A reference row appears only if the flag is set and the field is non-blank after
                ' Trim.
                If mostrarReferencia AndAlso Trim(rsLista1.Value(StringResources.GetCachedString(1276648922))) <> "" Then
                    html &= ReportHelper.BuildRowsText(nColunas, nLarguraCol, New String() _
                        {"", StringResources.GetCachedString(1276848468) & rsLista1.Value(StringResources.GetCachedString(1276648922)), "", ""},
                          False, True, True, tamanho, Nothing, False, True)
                End If

                ' The observation text has one cached string replaced by another before output.
                ' The notes block at the end uses the same replacement.
                If mostrarObservacoes AndAlso Trim(rsLista1.Value(StringResources.GetCachedString(1276644303))) <> "" Then
                    html &= ReportHelper.BuildRowsText(nColunas, nLarguraCol, New String() _
                        {"", Replace(rsLista1.Value(StringResources.GetCachedString(1276644303)), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)), "", ""},
                          False, True, True, tamanho, Nothing, False, False)
                End If

                If mostrarTextosAdicionais Then
                    ' This looks up an extra text for the item by its code and the main record's
                    ' numeric field. Single quotes in the code are doubled, for example O'Neil
                    ' becomes O''Neil, so the value stays inside its SQL literal. The & "" turns a
                    ' null field into a string before Replace.
                    texto = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010),
                                                                          StringResources.GetCachedString(1276645091),
                                                                          StringResources.GetCachedString(1276645115) &
                                                                          Replace(rsLista1.Value(StringResources.GetCachedString(1276684478)) & "", "'", "''") &
                                                                          StringResources.GetCachedString(1276645067) &
                                                                          Val(rsPrincipal.Value(StringResources.GetCachedString(1276685264))),
                                                                          False))
                    ' An empty lookup result adds no row.
                    If texto <> "" Then
                        html &= ReportHelper.BuildRowsText(nColunas, nLarguraCol, New String() _
                            {"", StringResources.GetCachedString(1276851847) & texto, "", ""},
                            False, True, True, tamanho, Nothing, False, True)
                    End If

                End If

                ' texto is reset here because it may still hold the lookup text. It then
                ' accumulates zero, one or both complements, each with its own prefix, so both
                ' complements end up on a single row.
                texto = String.Empty

                If mostrarComplemento1 AndAlso Trim(rsLista1.Value(StringResources.GetCachedString(1276842962))) <> "" Then
                    texto = texto & StringResources.GetCachedString(1276319313) & rsLista1.Value(StringResources.GetCachedString(1276842962))
                End If

                If mostrarComplemento2 AndAlso Trim(rsLista1.Value(StringResources.GetCachedString(1276842785))) <> "" Then
                    texto = texto & StringResources.GetCachedString(1276319660) & rsLista1.Value(StringResources.GetCachedString(1276842785))
                End If

                If texto <> String.Empty Then
                    html &= ReportHelper.BuildRowsText(nColunas, nLarguraCol, New String() _
                        {"", texto, "", ""},
                          False, True, True, tamanho, Nothing, False, True)
                End If

                ' Without this advance the loop would never reach EOF.
                rsLista1.MoveNext()

            Loop
            ' Closes the first section's table.
            html &= StringResources.GetCachedString(1276853170)

        End If

        '----------------------------------------------------------------------------------

        If Not rsLista2 Is Nothing AndAlso rsLista2.RecordCount > 0 Then

            ' The second list uses the same columns, formats and widths as the first. It opens
            ' with different cached strings and has no complement rows.
            nColunas = New String() {StringResources.GetCachedString(1276778758),
                                     StringResources.GetCachedString(1276819533),
                                     StringResources.GetCachedString(1276848519),
                                     StringResources.GetCachedString(1276847112),
                                     StringResources.GetCachedString(1276323062)}

            nFormatos = New String() {StringResources.GetCachedString(1276849760),
                                      StringResources.GetCachedString(1276895723),
                                      StringResources.GetCachedString(1276849780),
                                      StringResources.GetCachedString(1276849789),
                                      StringResources.GetCachedString(1276849789)}

            nLarguraCol = New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638),
                                        New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                        StringResources.GetCachedString(1276844944),
                                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True),
                                        StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True)}

            html &= StringResources.GetCachedString(1276317981)
            ' The closing string after the column count differs from the first section's.
            html &= StringResources.GetCachedString(1276853226) & (UBound(nLarguraCol) + 1) & StringResources.GetCachedString(1276679189)
            html &= StringResources.GetCachedString(1276855429)
            html &= ReportHelper.BuildRowsText(nColunas, nLarguraCol, Nothing, True, True, True, tamanho, nFormatos, False, True)

            Do While Not rsLista2.EOF

                ' The data row is built inline instead of through linha, with the same five fields
                ' in the same order.
                html &= ReportHelper.BuildRowsText(nColunas, nLarguraCol, New String() _
                    {rsLista2.Value(StringResources.GetCachedString(1276684478)),
                     rsLista2.Value(StringResources.GetCachedString(1276650351)),
                     rsLista2.Value(StringResources.GetCachedString(1276843879)),
                     rsLista2.Value(StringResources.GetCachedString(1276847112)),
                     rsLista2.Value(StringResources.GetCachedString(1277119643))},
                    False, True, True, tamanho, Nothing, False, True)

                ' The reference, observation and extra-text rows follow the same rules as in the
                ' first section.
                If mostrarReferencia AndAlso Trim(rsLista2.Value(StringResources.GetCachedString(1276648922))) <> "" Then
                    html &= ReportHelper.BuildRowsText(nColunas, nLarguraCol, New String() _
                        {"", StringResources.GetCachedString(1276848468) & rsLista2.Value(StringResources.GetCachedString(1276648922)), "", ""},
                          False, True, True, tamanho, Nothing, False, True)
                End If

                If mostrarObservacoes AndAlso Trim(rsLista2.Value(StringResources.GetCachedString(1276644303))) <> "" Then
                    html &= ReportHelper.BuildRowsText(nColunas, nLarguraCol, New String() _
                        {"", Replace(rsLista2.Value(StringResources.GetCachedString(1276644303)), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)), "", ""},
                          False, True, True, tamanho, Nothing, False, True)
                End If

                If mostrarTextosAdicionais Then
                    ' This is the same lookup as in the first section, keyed by this list's item
                    ' code and the main record's field.
                    texto = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010),
                                                                          StringResources.GetCachedString(1276645091),
                                                                          StringResources.GetCachedString(1276645115) &
                                                                          Replace(rsLista2.Value(StringResources.GetCachedString(1276684478)) & "", "'", "''") &
                                                                          StringResources.GetCachedString(1276645067) &
                                                                          Val(rsPrincipal.Value(StringResources.GetCachedString(1276685264))),
                                                                          False))
                    If texto <> "" Then
                        html &= ReportHelper.BuildRowsText(nColunas, nLarguraCol, New String() _
                                {"", StringResources.GetCachedString(1276851847) & texto, "", ""},
                                False, True, True, tamanho, Nothing, False, True)
                    End If
                End If

                ' Advancing here keeps the loop finite.
                rsLista2.MoveNext()

            Loop
            ' Closes the second section's table.
            html &= StringResources.GetCachedString(1276853170)

        End If

        '----------------------------------------------------------------------------------

        If mostrarLista3 AndAlso (Not rsLista3 Is Nothing AndAlso rsLista3.RecordCount > 0) Then

            ' Only four columns are used here. The first column name is also the field read for
            ' the first value of each row.
            nColunas = New String() {StringResources.GetCachedString(1276145889),
                                     StringResources.GetCachedString(1276819533),
                                     StringResources.GetCachedString(1276848519),
                                     StringResources.GetCachedString(1276847112)}

            nFormatos = New String() {StringResources.GetCachedString(1276849789),
                                      StringResources.GetCachedString(1276861483),
                                      StringResources.GetCachedString(1276849780),
                                      StringResources.GetCachedString(1276849789)}

            nLarguraCol = New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638),
                                        New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                        StringResources.GetCachedString(1276844944),
                                        StringResources.GetCachedString(1276149530)}

            html &= StringResources.GetCachedString(1276317981)
            html &= StringResources.GetCachedString(1276853226) & (UBound(nLarguraCol) + 1) & StringResources.GetCachedString(1276679189)
            html &= StringResources.GetCachedString(1276321469)
            html &= ReportHelper.BuildRowsText(nColunas, nLarguraCol, Nothing, True, True, True, tamanho, nFormatos, False, True)

            Do While Not rsLista3.EOF

                ' The fourth value goes through Val and CStr, so a blank field shows "0" and
                ' "7.50" shows "7.5".
                html &= ReportHelper.BuildRowsText(nColunas, nLarguraCol, New String() _
                    {rsLista3.Value(StringResources.GetCachedString(1276145889)),
                     rsLista3.Value(StringResources.GetCachedString(1276650351)),
                     rsLista3.Value(StringResources.GetCachedString(1276843879)),
                     CStr(Val(rsLista3.Value(StringResources.GetCachedString(1276847112))))},
                    False, True, True, tamanho, Nothing, False, True)

                ' Moves to the next row so the loop reaches EOF.
                rsLista3.MoveNext()

            Loop

            ' The last width is replaced before the totals rows, so those rows use a different
            ' fourth column from the data rows.
            nLarguraCol = New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638),
                                        New String("@"c, 40) & StringResources.GetCachedString(1276641638),
                                        StringResources.GetCachedString(1276844944),
                                        StringResources.GetCachedString(1276319640)}

            ' Three totals rows follow. Each takes a label, a second label and a main-record field
            ' converted with Numeros.Reais, then formatted with Formata_Moeda using argument 3.
            html &= ReportHelper.BuildRowsText(nColunas, nLarguraCol, New String() _
                   {"", StringResources.GetCachedString(1276319688), StringResources.GetCachedString(1276964131),
                    NORRARA.Formatacao.Formata_Moeda(NORRARA.Numeros.Reais(rsPrincipal.Value(StringResources.GetCachedString(1277124291))), 3)},
                   False, True, True, tamanho, Nothing, False, True)

            html &= ReportHelper.BuildRowsText(nColunas, nLarguraCol, New String() _
                   {"", StringResources.GetCachedString(1276319539), StringResources.GetCachedString(1276964131),
                    NORRARA.Formatacao.Formata_Moeda(NORRARA.Numeros.Reais(rsPrincipal.Value(StringResources.GetCachedString(1277124307))), 3)},
                   False, True, True, tamanho, Nothing, False, True)

            html &= ReportHelper.BuildRowsText(nColunas, nLarguraCol, New String() _
                   {"", StringResources.GetCachedString(1276319501), StringResources.GetCachedString(1276963539),
                    NORRARA.Formatacao.Formata_Moeda(NORRARA.Numeros.Reais(rsPrincipal.Value(StringResources.GetCachedString(1276146449))), 3)},
                   False, True, True, tamanho, Nothing, False, True)

            ' Closes the third section's table.
            html &= StringResources.GetCachedString(1276853170)
        End If

        '----------------------------------------------------------------------------------

        html &= StringResources.GetCachedString(1276317981)

        ' The closing block carries the main record's notes.
        html &= StringResources.GetCachedString(1276855864)

        html &= StringResources.GetCachedString(1276320903)

        html &= StringResources.GetCachedString(1276856232)

        ' The notes are trimmed, then passed through the same replacement as the observations,
        ' with one extra replacement string appended after them.
        texto = Trim(rsPrincipal.Value(StringResources.GetCachedString(1276644303)))

        html &= Replace(texto, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)) & StringResources.GetCachedString(1276679749)

        html &= StringResources.GetCachedString(1276679197)

        ' Ends the body before it is handed to the pager.
        html &= StringResources.GetCachedString(1276678343)

        '---

        rsPrincipal = Nothing
        ' The recordset references are cleared on the normal path as well as in bug.
        rsLista1 = Nothing
        rsLista2 = Nothing

        ' The finished body is wrapped by GeraHtmlPaginadoDoc, which also receives 12 and 0 and a
        ' title and two other strings from the cache. Its result is returned directly.
        Return NORRARA.XHtml.GeraHtmlPaginadoDoc(StringResources.GetCachedString(1276935757), html, 12, 0, String.Empty, String.Empty, String.Empty,
                                              StringResources.GetCachedString(1276679601),
                                              StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)

' This label is reached only through On Error, because the normal path has already returned.
bug:
        ' The exception is shown through ExibeErros before the method returns. Callers cannot tell
        ' an error from a missing record by the return value alone.
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
        rsPrincipal = Nothing
        rsLista1 = Nothing
        rsLista2 = Nothing

        ' Both failure paths return the same empty string.
        Return String.Empty
    End Function


#End Region


End Class
