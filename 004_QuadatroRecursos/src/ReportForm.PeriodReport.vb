' Builds three reports from one shared set of filter controls: a month-by-month breakdown per
' item, a summary and a detail listing. Each method joins filter fragments from the text boxes,
' date pickers and helper builders, passes them through MontaCriteriosSql, and places the result
' inside SQL built from cached resource strings. GenerateMonthlyReport runs its own queries and
' writes both paged text for the preview form and an in-memory workbook, which it saves only when
' _printMode is 3. The summary and detail methods pass their SQL and column formats to
' PrintPreviewForm.ConfigureSource when _previewMode is set, and to _reportRunner.Fill otherwise.
Partial Public NotInheritable Class ReportForm
    Inherits Form

    ''' <summary>
    ''' Runs one grand-total query, one item query and one total query per month, then loads every
    ''' per-item monthly value into a dictionary. It then walks the items once, writing each item
    ''' row and its month rows to the workbook and to the current text page. This method has no
    ''' error handler, so a failing query or save goes to the caller.
    ''' </summary>
    Private Sub GenerateMonthlyReport()

        Dim queryRs As NORRARA.Dados.Recordset, itemsRs As NORRARA.Dados.Recordset
        Dim excelFile As NORRARA.ArquivosXls
        Dim excelRow, pageLines, linesPerItem, pageNumber, monthCount, itemCode As Integer
        Dim criteria As String, sql As String, pageText As String, periodText As String, selectedItems As String
        Dim valueText As String, percentText As String, monthKey As String, errorText As String
        Dim endDate As DateTime = dtp2.Value, startDate As DateTime = dtp1.Value
        Dim dateField As String = StringResources.GetCachedString(1276822729)
        Dim monthDate As DateTime, monthDates() As DateTime
        Dim totalValue, itemValue, monthBase, monthValue As Decimal, monthTotals() As Decimal
        Dim itemMonthValues As Dictionary(Of String, Decimal)
        Dim printer As NORRARA.Impressao.TextPrinterEsc

        ' Abs makes the count the same whichever picker holds the later date. Months are then
        ' counted forward from startDate, indexes 0 through monthCount.
        monthCount = Math.Abs(DateDiff(DateInterval.Month, endDate, startDate))

        ' Numeric filters are added only when Val of the field is nonzero, so blank or non-numeric
        ' input adds no filter. txtFirstValue and txtSecondValue are skipped only when they equal one fixed
        ' resource string; any other text goes through Val. Single quotes in txtSearchText are doubled
        ' so the text stays inside its quoted SQL literal.
        criteria = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text), String.Empty) &
                   If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text), String.Empty) &
                   If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text), String.Empty) &
                   If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) &
                   If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) &
                   StringResources.GetCachedString(1276206302) & AppSession.GetDatabase().CDataDB(dtp1.Value, True) &
                   StringResources.GetCachedString(1277163412) & AppSession.GetDatabase().CDataDB(dtp2.Value, True) &
                   BuildItemList(True, StringResources.GetCachedString(1276718919)) &
                   BuildTextFilter(StringResources.GetCachedString(1276718919)) &
                   If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276189890) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276189780))

        ' The date range here comes straight from dtp1 and dtp2 through CDataDB, not from
        ' BuildPeriodCriteria as in the other two reports.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria)

        selectedItems = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, True, String.Empty)

        sql = StringResources.GetCachedString(1276207206) & criteria

        queryRs = Nothing
        ' totalValue stays 0 when the query returns no rows, and every item percentage below is
        ' computed against it.
        If AppSession.GetDatabase().TBExecutaSql(sql, queryRs) > 0 Then totalValue = Math.Round(queryRs.ValueDouble(StringResources.GetCachedString(1276900229)), 2)

        queryRs = Nothing
        ' The item list reuses the same criteria, with the checked field names appended after a
        ' fixed resource fragment.
        sql = StringResources.GetCachedString(1276207548) & criteria & StringResources.GetCachedString(1276188768) & selectedItems
        itemsRs = Nothing
        If AppSession.GetDatabase().TBExecutaSql(sql, itemsRs) > 0 Then
            pageNumber = 1
            ' ReDim takes upper bounds, so both arrays hold monthCount + 1 entries, one per month
            ' index.
            ReDim monthTotals(monthCount), monthDates(monthCount)
            For monthIndex = 0 To monthCount
                monthDate = DateAdd(DateInterval.Month, monthIndex, startDate)
                ' Each month adds a year and month condition on dateField to the shared criteria
                ' and normalizes the whole string again, so each month costs one query.
                sql = StringResources.GetCachedString(1276207206) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276207777) & dateField & StringResources.GetCachedString(1277043279) & Year(monthDate) & StringResources.GetCachedString(1276207755) & dateField & StringResources.GetCachedString(1277043279) & Month(monthDate))
                Dim monthTotal As Decimal = 0
                ' A month with no rows keeps a total of 0. queryRs is cleared after each call so
                ' the next month starts with a fresh recordset.
                If AppSession.GetDatabase().TBExecutaSql(sql, queryRs) > 0 Then monthTotal = Math.Round(queryRs.ValueDouble(StringResources.GetCachedString(1276900229)), 2)
                queryRs = Nothing
                monthDates(monthIndex) = monthDate
                monthTotals(monthIndex) = monthTotal
            Next monthIndex

            periodText = StringResources.GetCachedString(1276174529) & NORRARA.Formatacao.Formata_Data(startDate, CType(3, NORRARA.Formatacao.FormatoDatas)) &
                         StringResources.GetCachedString(1276868679) & NORRARA.Formatacao.Formata_Data(endDate, CType(3, NORRARA.Formatacao.FormatoDatas)) &
                         StringResources.GetCachedString(1276837057)

            ' Text lines reserved per item: one for the item row plus one per group of three
            ' months. Example: 5 months gives Fix(5/3)+1 = 2, and 5 Mod 3 <> 0 adds 1, so 3 lines.
            ' 6 months gives 2+1 = 3, with nothing added.
            linesPerItem = CInt(Fix((monthCount + 1) / 3) + 1)
            If (monthCount + 1) Mod 3 <> 0 Then linesPerItem += 1

            ' Workbook layout: rows 1 to 4 hold the session field in upper case, the generation
            ' date and time, the title and the period. Row 5 is the gray column header, and item
            ' data starts at row 6.
            excelRow = 1
            excelFile = New NORRARA.ArquivosXls(String.Empty)
            excelFile.Text(StringResources.GetCachedString(1276679631), excelRow) = UCase(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276649654)))
            excelFile.CellFont(StringResources.GetCachedString(1276679631), excelRow, String.Empty, 14, False, False, False)
            excelRow += 1
            excelFile.Text(StringResources.GetCachedString(1276679631), excelRow) = StringResources.GetCachedString(1276678824) & Now.Date & StringResources.GetCachedString(1276678837) & NORRARA.Formatacao.Formata_Hora(Now.TimeOfDay.ToString(), False)
            excelRow += 1
            excelFile.Text(StringResources.GetCachedString(1276679631), excelRow) = StringResources.GetCachedString(1276210859)
            excelFile.CellFont(StringResources.GetCachedString(1276679631), excelRow, String.Empty, 14, True, False, False)
            excelRow += 1
            excelFile.Text(StringResources.GetCachedString(1276679631), excelRow) = periodText
            excelRow += 1
            excelFile.Text(StringResources.GetCachedString(1277018721), excelRow) = StringResources.GetCachedString(1276829666)
            excelFile.Text(StringResources.GetCachedString(1276679631), excelRow) = StringResources.GetCachedString(1276186288)
            excelFile.Text(StringResources.GetCachedString(1276871452), excelRow) = StringResources.GetCachedString(1276945082)
            excelFile.Text(StringResources.GetCachedString(1276679358), excelRow) = StringResources.GetCachedString(1276210847)
            excelFile.Text(StringResources.GetCachedString(1276210926), excelRow) = StringResources.GetCachedString(1276824982)
            excelFile.CellColor(StringResources.GetCachedString(1277018721), excelRow, Nothing, Color.LightGray)
            excelFile.CellColor(StringResources.GetCachedString(1276679631), excelRow, Nothing, Color.LightGray)
            excelFile.CellColor(StringResources.GetCachedString(1276871452), excelRow, Nothing, Color.LightGray)
            excelFile.CellColor(StringResources.GetCachedString(1276679358), excelRow, Nothing, Color.LightGray)
            excelFile.CellColor(StringResources.GetCachedString(1276210926), excelRow, Nothing, Color.LightGray)
            excelRow += 1

            ' Keyed by year, month and item code so each item/month cell can be looked up without
            ' another query.
            itemMonthValues = New Dictionary(Of String, Decimal)

            sql = StringResources.GetCachedString(1276210934) & dateField & StringResources.GetCachedString(1276210700) & dateField & StringResources.GetCachedString(1276210809) & AppSession.GetDatabase().MontaCriteriosSql(criteria) &
                  StringResources.GetCachedString(1276211123) & dateField &
                  StringResources.GetCachedString(1276211102) & dateField &
                  StringResources.GetCachedString(1276211138)

            ' The grouped query must return at most one row per year, month and item. A repeated
            ' key makes Dictionary.Add throw, and this method has no handler for that.
            If AppSession.GetDatabase().TBExecutaSql(sql, queryRs) > 0 Then
                Do While Not queryRs.EOF
                    ' Zero-padding to 4, 2 and 10 digits gives a fixed 16-character key. For
                    ' example, month 3 and item 42 give a key ending in 030000000042. The same
                    ' padding is rebuilt from monthDates when the key is looked up.
                    monthKey = NORRARA.Formatacao.ImpZeros(queryRs.ValueInteger(StringResources.GetCachedString(1276211155)), 4) &
                               NORRARA.Formatacao.ImpZeros(queryRs.ValueInteger(StringResources.GetCachedString(1276211161)), 2) &
                               NORRARA.Formatacao.ImpZeros(queryRs.ValueInteger(StringResources.GetCachedString(1276893498)), 10)
                    itemMonthValues.Add(monthKey, Math.Round(queryRs.ValueDouble(StringResources.GetCachedString(1276900229)), 2))
                    queryRs.MoveNext()
                Loop
            End If
            queryRs = Nothing

            ' The popup is sized to the item count and advanced once per item by Update(-1).
            AppSession.ProgressPopup.Show(itemsRs.RecordCount, String.Empty, String.Empty, True, True)

            pageText = String.Empty
            pageLines = 0

            Do

                ' A page is flushed before an item that would push it past 56 lines, and once more
                ' at EOF so the last partial page is emitted. With 3 lines per item, 18 items fill
                ' 54 lines, and 3+54 > 56 flushes before the 19th. The header is prepended to text
                ' already accumulated.
                If pageLines > 56 OrElse linesPerItem + pageLines > 56 OrElse itemsRs.EOF Then
                    pageText = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276210859), periodText, True, pageNumber, True, False, True, False, False, New ReportHelper.ReportHeader) & New String("-"c, 134) &
                               StringResources.GetCachedString(1276207630) & Space(94) & StringResources.GetCachedString(1276210983) &
                               New String("-"c, 134) & StringResources.GetCachedString(1276644135) &
                               pageText
                    ' Mode 0 builds a text printer for the default printer and also passes a copy
                    ' prefixed with its compressed-mode sequence. Mode 1 wraps the page in two
                    ' fixed strings. Any other mode adds no preview pages, so mode 3 only produces
                    ' the workbook.
                    If _printMode = 0 Then
                        printer = New NORRARA.Impressao.TextPrinterEsc(CType(CInt(ReportHelper.IsTextPrintEnabled(AppSession.DefaultPrinter.DeviceName)), NORRARA.Impressao.TextPrinterEsc.PadroesImpressaoModoTexto))
                        My.Forms.PrintPreviewForm.AddPage(pageText, printer.Compactado & pageText, True, False)
                    ElseIf _printMode = 1 Then
                        My.Forms.PrintPreviewForm.AddPage(StringResources.GetCachedString(1276207684) & pageText & StringResources.GetCachedString(1276207708), String.Empty, True, False)
                    End If
                    ' Resetting here keeps each page's line count and text independent. The exit
                    ' check comes after the flush so the last page is never lost.
                    pageText = String.Empty
                    pageLines = 0
                    pageNumber += 1
                    If itemsRs.EOF Then Exit Do
                End If

                itemCode = itemsRs.ValueInteger(StringResources.GetCachedString(1276210951))

                itemValue = itemsRs.ValueDouble(StringResources.GetCachedString(1276208059))

                valueText = NORRARA.Formatacao.FormatEx(itemValue, StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True))
                ' The item's share is computed against totalValue with the same numeric format as
                ' the value, followed by a fixed suffix.
                percentText = NORRARA.Formatacao.FormatEx(NORRARA.Numeros.CalculaBasePercentual(CDbl(totalValue), CDbl(itemValue)), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True)) & StringResources.GetCachedString(1277002101)

                ' The item row leaves the third column blank. That column is filled only on the
                ' month rows below, where it holds the month date.
                excelFile.Text(StringResources.GetCachedString(1277018721), excelRow) = itemCode
                excelFile.Text(StringResources.GetCachedString(1276679631), excelRow) = itemsRs.ValueStr(StringResources.GetCachedString(1276645214))
                excelFile.Text(StringResources.GetCachedString(1276871452), excelRow) = String.Empty
                excelFile.Value(StringResources.GetCachedString(1276679358), excelRow) = valueText
                excelFile.Value(StringResources.GetCachedString(1276210926), excelRow) = percentText
                excelRow += 1

                pageText &= NORRARA.Formatacao.FormatEx(itemCode, StringResources.GetCachedString(1276829225)) & StringResources.GetCachedString(1276679867) &
                            NORRARA.Formatacao.FormatEx(itemsRs.Value(StringResources.GetCachedString(1276645214)), New String("@"c, 40) & StringResources.GetCachedString(1276641638)) &
                            Space(59) &
                            valueText & StringResources.GetCachedString(1276679867) &
                            percentText & StringResources.GetCachedString(1276644135)

                pageText &= StringResources.GetCachedString(1276208107)

                ' Each month uses its precomputed date and total as the percentage base. A month
                ' with no dictionary entry shows a value of 0.
                For periodIndex = 0 To monthCount
                    monthDate = monthDates(periodIndex)
                    monthBase = monthTotals(periodIndex)
                    monthValue = 0
                    monthKey = NORRARA.Formatacao.ImpZeros(Year(monthDate), 4) & NORRARA.Formatacao.ImpZeros(Month(monthDate), 2) & NORRARA.Formatacao.ImpZeros(itemCode, 10)
                    If itemMonthValues.ContainsKey(monthKey) Then monthValue = itemMonthValues(monthKey)
                    ' Adds a fixed separator before month indexes 3, 6, 9 and so on, giving three
                    ' months per text segment. This matches how linesPerItem was counted.
                    If periodIndex Mod 3 = 0 And periodIndex <> 0 Then pageText &= StringResources.GetCachedString(1276207151)

                    ' Each month gets its own workbook row. The cell format is set before the
                    ' value so the date and amount display with their formats.
                    excelFile.Format(StringResources.GetCachedString(1276871452), excelRow) = StringResources.GetCachedString(1276207164)
                    excelFile.Value(StringResources.GetCachedString(1276871452), excelRow) = monthDate
                    excelFile.Format(StringResources.GetCachedString(1276679358), excelRow) = StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True)
                    excelFile.Value(StringResources.GetCachedString(1276679358), excelRow) = monthValue
                    ' The workbook percentage uses a different format string from the item-level
                    ' percentage, and the text line below uses the same one.
                    excelFile.Value(StringResources.GetCachedString(1276210926), excelRow) = NORRARA.Formatacao.FormatEx(NORRARA.Numeros.CalculaBasePercentual(CDbl(monthBase), CDbl(monthValue)), StringResources.GetCachedString(1276842724) & ReportHelper.BuildDelimiterText(True)) & StringResources.GetCachedString(1277002101)
                    excelRow += 1

                    pageText &= NORRARA.Formatacao.Format(monthDate, StringResources.GetCachedString(1276207164)) & StringResources.GetCachedString(1276683989) &
                                NORRARA.Formatacao.FormatEx(monthValue, StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True)) & StringResources.GetCachedString(1276207119) &
                                NORRARA.Formatacao.FormatEx(NORRARA.Numeros.CalculaBasePercentual(CDbl(monthBase), CDbl(monthValue)), StringResources.GetCachedString(1276842724) & ReportHelper.BuildDelimiterText(True)) & StringResources.GetCachedString(1276210961)

                Next periodIndex

                pageText &= StringResources.GetCachedString(1276644135)

                ' Adds the precomputed line count rather than counting the lines written, so the
                ' page-break test depends on the linesPerItem formula staying in step with the
                ' separator rule.
                pageLines += linesPerItem

                itemsRs.MoveNext()
                AppSession.ProgressPopup.Update(-1, String.Empty, False)
            Loop

            AppSession.ProgressPopup.Hide(True)

            ' Only mode 3 sizes the columns, saves to a new temp file and opens it with
            ' ExecutarCMD. If the save fails, the error text it returned is shown instead.
            If _printMode = 3 Then
                excelFile.AutoSizeCols()
                sql = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276679639), StringResources.GetCachedString(1276679458))
                errorText = String.Empty
                If excelFile.SalvarExcel(sql, errorText) Then
                    NORRARA.Geral.ExecutarCMD(sql, , , True)
                Else
                    NORRARA.Geral.ExibeErros(errorText)
                End If
            End If
            ' The workbook is disposed in every mode, including the modes where it was filled but
            ' never saved.
            excelFile.Dispose()
            excelFile = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Summary listing. Any runtime error jumps to L0, which shows the exception instead of passing
    ''' it to the caller.
    ''' </summary>
    Private Sub ShowSummaryReport()

        On Error GoTo L0

        Dim sql As String, criteria As String
        Dim selectedItems As String

        criteria = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text), String.Empty) &
                   If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text), String.Empty) &
                   If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text), String.Empty) &
                   If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) &
                   If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) &
                   BuildPeriodCriteria() &
                   BuildItemList(True, StringResources.GetCachedString(1276718919)) &
                   BuildTextFilter(StringResources.GetCachedString(1276718919)) &
                   If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276189890) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276189780))

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria)

        ' Called with False here, where the monthly report passes True for the same checked list.
        selectedItems = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)

        ' The fixed prefix is always present. The separator is added only when at least one field
        ' is checked, so an empty selection leaves the prefix alone.
        selectedItems = StringResources.GetCachedString(1277063655) & If(selectedItems = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & selectedItems

        ' When previewing in mode 1, two alternate fragments replace the defaults in the first
        ' segment.
        sql = StringResources.GetCachedString(1276210975) & If(_previewMode And _printMode = 1, StringResources.GetCachedString(1276210281), StringResources.GetCachedString(1276210200)) &
              StringResources.GetCachedString(1276210263) & If(_previewMode And _printMode = 1, StringResources.GetCachedString(1276210587), StringResources.GetCachedString(1276210571)) &
              StringResources.GetCachedString(1276210624) & criteria
        ' Five segments are joined by the same fixed separator string, and each repeats the full
        ' criteria.
        sql &= StringResources.GetCachedString(1276776033)
        sql &= StringResources.GetCachedString(1276209697) & criteria
        sql &= StringResources.GetCachedString(1276776033)
        sql &= StringResources.GetCachedString(1276209991) & criteria & StringResources.GetCachedString(1276209640)
        sql &= StringResources.GetCachedString(1276776033)
        sql &= StringResources.GetCachedString(1276209466) & criteria & StringResources.GetCachedString(1276213155)
        sql &= StringResources.GetCachedString(1276776033)
        sql &= StringResources.GetCachedString(1276213234) & criteria & StringResources.GetCachedString(1276212253)
        ' The checked-field clause from selectedItems is appended once, after the last segment.
        sql &= StringResources.GetCachedString(1276644595) & selectedItems

        If _previewMode Then
            ' Both branches pass the same SQL and the same eleven column formats. Only the report
            ' name string differs between preview and runner.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276212299), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035345), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277042342), StringResources.GetCachedString(1276848256)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _reportRunner.Fill(StringResources.GetCachedString(1276196782), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035345), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277042342), StringResources.GetCachedString(1276848256)}, True, True, Nothing)
        End If

        ' Exit Sub keeps normal completion from falling into the error handler.
        Exit Sub
L0:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Detail listing. It uses the same filters as the summary plus one fixed condition, and wraps
    ''' txtSearchText differently. Runtime errors go to L0.
    ''' </summary>
    Private Sub ShowDetailReport()

        On Error GoTo L0

        Dim sql As String, criteria As String
        Dim selectedItems As String

        criteria = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text), String.Empty) &
                   If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text), String.Empty) &
                   If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text), String.Empty) &
                   If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) &
                   If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) &
                   BuildPeriodCriteria() &
                   StringResources.GetCachedString(1276198358) &
                   BuildItemList(True, StringResources.GetCachedString(1276718919)) &
                   BuildTextFilter(StringResources.GetCachedString(1276718919)) &
                   If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1277163131) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276885380))

        ' Normalizes the joined fragments, including the fixed condition, once before the two SQL
        ' segments reuse them.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria)

        selectedItems = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)

        ' Same prefix-plus-optional-separator rule as the summary, but with a different fixed
        ' prefix.
        selectedItems = StringResources.GetCachedString(1277045744) & If(selectedItems = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & selectedItems

        ' Two segments joined by the shared separator, both filtered by the same criteria.
        sql = StringResources.GetCachedString(1276212664) & StringResources.GetCachedString(1276212631) & StringResources.GetCachedString(1276212506) & criteria & StringResources.GetCachedString(1276212222)
        sql &= StringResources.GetCachedString(1276776033)
        sql &= StringResources.GetCachedString(1276212090) & criteria
        sql &= StringResources.GetCachedString(1276644595) & selectedItems

        If _previewMode Then
            ' Preview and runner receive the same name, SQL and ten column formats.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276211628), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String("@"c, 35) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276211685), StringResources.GetCachedString(1276211685), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276680976), StringResources.GetCachedString(1276680204)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _reportRunner.Fill(StringResources.GetCachedString(1276211628), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String("@"c, 35) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276211685), StringResources.GetCachedString(1276211685), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276680976), StringResources.GetCachedString(1276680204)}, True, True, Nothing)
        End If

        ' Exit Sub keeps normal completion out of the handler at L0.
        Exit Sub
L0:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

End Class
