' Builds three period reports and two navigation links from one set of filter controls. Each
' report builds a criteria string from the two numeric text boxes, the combo box,
' BuildFilterClause, the date pickers, the search box and BuildColumnList, and passes it through
' MontaCriteriosSql. It then adds ordering from the checked entries of InvoicesListView. The
' summary and monthly reports hand their finished SQL to PrintPreviewForm.ConfigureSource or to
' _listLoader.Fill, depending on _isEmbedded. The comparison report reads the recordsets itself
' and adds text pages to PrintPreviewForm according to _printMode. Errors in all three go to
' Geral.ExibeErros.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Formatacao
Imports NORRARA.Impressao
Imports NORRARA.Visual

Partial Public NotInheritable Class CarReportForm
    Inherits Form

    ''' <summary>
    ''' Opens or activates RecordMaintenanceForm4 with a cached caption. The Boolean returned by
    ''' ShowOrActivateForm is ignored here, unlike in the handler below.
    ''' </summary>
    Public Sub OnSelectFormLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm4, False, False, True, True, StringResources.GetCachedString(1276646599), 0, DialogResult.None)
    End Sub
    ''' <summary>
    ''' Opens PageEntryForm and, only when ShowOrActivateForm returns True, fills its CodeBox from
    ''' the current list text.
    ''' </summary>
    Public Sub OnEditValueLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.PageEntryForm, False, False, True, True, StringResources.GetCachedString(1276645968), 0, DialogResult.None) Then
            ' Val reads only the leading number, so text like "12 - name" gives "12" and text with
            ' no leading digits gives "0".
            My.Forms.PageEntryForm.CodeBox.Text = CStr(Val(ItemsCheckedList.Text))
        End If
    End Sub
#Region " Pedidos "
    ''' <summary>
    ''' Returns a filter fragment for the checked entries of ItemsCheckedList, or an empty string
    ''' when none are checked. Each checked entry adds a cached prefix, its leading number and a
    ''' cached suffix. Entries are joined by a cached separator, and the whole list is wrapped in an
    ''' opening and closing piece. For example, checked entries "5 A" and "9 B" give wrapper, part
    ''' for 5, separator, part for 9, wrapper.
    ''' </summary>
    Private Function BuildCheckedItemsFilter() As String
        Dim filter As String
        Dim index As Integer

        ' Without this check the wrapper would be returned around an empty list, so callers depend
        ' on getting String.Empty when nothing is checked.
        If ItemsCheckedList.CheckedIndices.Count > 0 Then
            filter = String.Empty
            For index = 0 To ItemsCheckedList.Items.Count - 1
                ' The separator is left out while filter is still empty, which only happens for
                ' the first checked entry. Val keeps just the leading number of the entry text.
                If ItemsCheckedList.GetItemChecked(index) Then filter = filter & If(filter = String.Empty, String.Empty, StringResources.GetCachedString(1276944465)) & StringResources.GetCachedString(1276178530) & CStr(Val(ItemsCheckedList.Items(index))) & StringResources.GetCachedString(1276644595)
            Next
            filter = StringResources.GetCachedString(1276835723) & filter & StringResources.GetCachedString(1276644587)
            BuildCheckedItemsFilter = filter
        Else
            BuildCheckedItemsFilter = String.Empty
        End If
    End Function
#End Region
    ''' <summary>
    ''' Builds the summary report SQL from the filter controls, the checked items and the date
    ''' range, then shows or loads it with a six-column format list.
    ''' </summary>
    Private Sub PrintSummaryReport()
        On Error GoTo Erro
        Dim sql As String
        ' The numeric boxes add a condition only when Val is not zero, so blank, non-numeric or
        ' "0" text adds nothing. The combo adds one unless its text equals one cached value. Dates
        ' go through CDataDB. Single quotes in the search text are doubled so they stay inside the
        ' SQL string literal.
        Dim criteria As String = If(Val(NameTextBox.Text) <> 0, StringResources.GetCachedString(1276239388) & Val(NameTextBox.Text), String.Empty) &
            If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1276239438) & Val(FilterTextBox.Text), String.Empty) &
            If(FilterComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276239803) & Val(FilterComboBox.Text)) &
            BuildFilterClause(True) & BuildCheckedItemsFilter() &
            StringResources.GetCachedString(1276239844) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) &
            StringResources.GetCachedString(1276239830) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) &
            If(SearchTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276241693) & SearchTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276885380))

        'Montando a cláusula WHERE
        criteria &= BuildColumnList()
        ' Only the result of MontaCriteriosSql is put into the SQL below. The raw fragment built
        ' above is not used directly.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim orderColumns As String = FormStateHelpers.JoinCheckedItemNames(InvoicesListView, False, String.Empty)
        ' A fixed leading sort column always comes first. The cached joiner is added only when
        ' some InvoicesListView entries are checked, so no separator is left dangling.
        orderColumns = StringResources.GetCachedString(1276182296) & If(orderColumns <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & orderColumns

        'Montando o SELECT
        sql = StringResources.GetCachedString(1276243719) & criteria & StringResources.GetCachedString(1276243367)
        sql &= StringResources.GetCachedString(1276776033)
        ' The same criteria string is placed in a second part of the statement, so both parts are
        ' filtered by the same conditions.
        sql &= StringResources.GetCachedString(1276243202) & criteria & StringResources.GetCachedString(1276242522)
        ' Ordering is appended last, after a cached joiner.
        sql &= StringResources.GetCachedString(1276644595) & orderColumns
        'Executa o select
        If _isEmbedded Then
            ' Both branches pass the same column format array, so a change to one must be made in
            ' the other. The 40 "@" characters set the width of the text column.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276242841), sql,
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(False, True)},
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _listLoader.Fill(StringResources.GetCachedString(1276242841), sql,
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(False, True)},
                True, True, Nothing)
        End If

        ' Exit Sub keeps the normal path from running into the error handler below.
        Exit Sub
Erro:
        Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub
    ''' <summary>
    ''' Builds the monthly breakdown SQL with 36 numbered month columns and shows or loads it with a
    ''' twelve-column format list.
    ''' </summary>
    Private Sub PrintMonthlyReport()
        On Error GoTo Erro
        Dim sql As String
        Dim index As Integer
        Dim monthColumns As String
        Dim criteria As String

        ' This is the same filter as the summary report, but without the checked items filter. It
        ' is kept separately for the part of the statement that must ignore the item selection.
        Dim baseCriteria As String = If(Val(NameTextBox.Text) <> 0, StringResources.GetCachedString(1276239388) & Val(NameTextBox.Text), String.Empty) &
            If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1276239438) & Val(FilterTextBox.Text), String.Empty) &
            If(FilterComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276239803) & Val(FilterComboBox.Text)) &
            BuildFilterClause(True) &
            StringResources.GetCachedString(1276239844) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) &
            StringResources.GetCachedString(1276239830) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) &
            If(SearchTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276241693) & SearchTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276885380))

        'Montando cláusula WHERE
        criteria = baseCriteria & StringResources.GetCachedString(1276644595) & BuildCheckedItemsFilter()
        criteria &= BuildColumnList()
        ' After this there are two criteria. The first, criteria, includes the checked items and
        ' BuildColumnList. The second, baseCriteria, converted just below, includes neither and is
        ' used only in the second part of the SELECT.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        'Montando uma nova cláusula WHERE
        baseCriteria = AppSession.GetDatabase().MontaCriteriosSql(baseCriteria, True)

        Dim orderColumns As String = FormStateHelpers.JoinCheckedItemNames(InvoicesListView, False, String.Empty)
        orderColumns = StringResources.GetCachedString(1276182296) & If(orderColumns <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & orderColumns
        'Montando a coluna de totalização de datas
        monthColumns = String.Empty
        ' Produces 36 column expressions numbered 1 to 36. The first has no leading joiner and
        ' uses the index once. Each later one starts with a joiner and puts the index into three
        ' places. CDataDB is called here with no arguments.
        For index = 1 To 36
            If index = 1 Then
                monthColumns = StringResources.GetCachedString(1276242895) & index & StringResources.GetCachedString(1276902984) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276242750)
            Else
                monthColumns = monthColumns & StringResources.GetCachedString(1276242096) & index & StringResources.GetCachedString(1276902984) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276242154) & index & StringResources.GetCachedString(1276241958) & index & StringResources.GetCachedString(1276241998)
            End If
        Next
        ' The whole column list is inserted twice between cached pieces, so any change to the loop
        ' affects both copies.
        monthColumns = StringResources.GetCachedString(1276242363) & monthColumns & StringResources.GetCachedString(1276242315) & monthColumns & StringResources.GetCachedString(1276242335)
        'Montando o SELECT
        sql = StringResources.GetCachedString(1276242412) & monthColumns & StringResources.GetCachedString(1276245712) & criteria
        ' The second part uses baseCriteria, while the parts on either side use criteria.
        sql &= StringResources.GetCachedString(1276245811) & baseCriteria & StringResources.GetCachedString(1276245322)
        sql &= StringResources.GetCachedString(1276776033)
        sql &= StringResources.GetCachedString(1276244673) & criteria & StringResources.GetCachedString(1276242522)
        sql &= StringResources.GetCachedString(1276644595) & orderColumns

        'Executando o select
        If _isEmbedded Then
            ' The widths here (28 and 20 "@" characters) and the twelve format entries must stay
            ' aligned with the columns produced by the SQL above. The same array is repeated in
            ' the _listLoader branch.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276244853), sql,
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String("@"c, 28) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276827914), StringResources.GetCachedString(1276827914), StringResources.GetCachedString(1276244132), New String("@"c, 20) & StringResources.GetCachedString(1276641638)},
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _listLoader.Fill(StringResources.GetCachedString(1276244853), sql,
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String("@"c, 28) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276827914), StringResources.GetCachedString(1276827914), StringResources.GetCachedString(1276244132), New String("@"c, 20) & StringResources.GetCachedString(1276641638)},
                True, True, Nothing)
        End If

        ' Exit Sub keeps the normal path from running into the error handler below.
        Exit Sub
Erro:
        Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub
    ''' <summary>
    ''' Writes a paged text report where each item line is followed by its quantity and value for
    ''' each month in the range. It needs one query per item per month, and the pages are laid out
    ''' by hand.
    ''' </summary>
    Private Sub PrintPeriodComparison()
        On Error GoTo Erro
        Dim pageText As String
        Dim i As Integer
        Dim criteria As String
        Dim mainRs As Recordset = Nothing
        Dim sql As String
        Dim monthDate As DateTime
        Dim monthCount As Integer
        Dim monthQty As Double
        Dim linesPerRecord As Integer
        Dim totalRs As Recordset = Nothing
        Dim dateField As String
        Dim pageNumber As Integer
        Dim endDate As DateTime
        Dim itemCode As String
        Dim monthValue As Double
        Dim months() As DateTime
        Dim lineCount As Integer
        Dim title As String
        Dim orderColumns As String
        Dim grandTotal As Double
        Dim totalQty, totalValue As Double
        Dim monthTotals() As Double
        Dim printer As TextPrinterEsc

        Dim startDate As DateTime = StartDatePicker.Value
        endDate = EndDatePicker.Value
        dateField = StringResources.GetCachedString(1276822729)
        ' Abs makes the count independent of the picker order. A range of January to April gives
        ' 3, and the arrays below then hold 4 months, indexes 0 to 3.
        monthCount = CInt(Math.Abs(DateDiff(DateInterval.Month, startDate, endDate)))

        ' This criteria uses a different cached fragment before the end date than the summary and
        ' monthly reports do.
        criteria = If(Val(NameTextBox.Text) <> 0, StringResources.GetCachedString(1276239388) & Val(NameTextBox.Text), String.Empty) &
            If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1276239438) & Val(FilterTextBox.Text), String.Empty) &
            If(FilterComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276239803) & Val(FilterComboBox.Text)) &
            BuildFilterClause(True) &
            StringResources.GetCachedString(1276244154) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) &
            StringResources.GetCachedString(1276239830) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) &
            If(SearchTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276241693) & SearchTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276885380))
        criteria &= BuildColumnList()
        'Montando cláusula WHERE
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        ' Passing True here, with no fixed leading column added, gives different ordering text
        ' from the other two reports.
        orderColumns = FormStateHelpers.JoinCheckedItemNames(InvoicesListView, True, String.Empty)
        sql = StringResources.GetCachedString(1276244186) & criteria

        ' grandTotal is set only when the total query returns rows, and otherwise stays 0.
        If AppSession.GetDatabase().TBExecutaSql(sql, totalRs, String.Empty, True, String.Empty, False) > 0 Then
            grandTotal = CDbl(ReportHelper.FormatUnitCell(CStr(Numeros.Valor(totalRs.Value(StringResources.GetCachedString(1276900229)))), String.Empty, True))
        End If

        sql = StringResources.GetCachedString(1276244475) & criteria & StringResources.GetCachedString(1276247569) & orderColumns

        ' With no rows the routine returns before the progress popup, the disabled form and the
        ' wait cursor are set, so nothing needs restoring.
        If AppSession.GetDatabase().TBExecutaSql(sql, mainRs, String.Empty, True, String.Empty, False) <= 0 Then Exit Sub

        pageNumber = 1
        pageText = String.Empty

        ' ReDim with monthCount creates monthCount + 1 slots, matching the loop from 0 to
        ' monthCount.
        ReDim monthTotals(monthCount)
        ReDim months(monthCount)
        For i = 0 To monthCount
            ' Each month is i months after EndDatePicker's value, so index 0 is the end date's own
            ' month.
            monthDate = DateAdd(DateInterval.Month, i, endDate)

            ' The year and month of monthDate are added as conditions on dateField, and the
            ' combined text is passed through MontaCriteriosSql again.
            sql = StringResources.GetCachedString(1276247998) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276247900) & dateField & StringResources.GetCachedString(1277043279) & Year(monthDate) & StringResources.GetCachedString(1276247178) & dateField & StringResources.GetCachedString(1277043279) & Month(monthDate), True)

            If AppSession.GetDatabase().TBExecutaSql(sql, totalRs, String.Empty, True, String.Empty, False) > 0 Then
                monthQty = CDbl(ReportHelper.FormatUnitCell(CStr(Numeros.Valor(totalRs.Value(StringResources.GetCachedString(1276900229)))), String.Empty, True))
            Else
                monthQty = 0
            End If
            months(i) = monthDate
            ' The monthTotals array is filled here. The page loop below runs its own per-item
            ' query for each month and reads only the months array.
            monthTotals(i) = monthQty
        Next

        title = StringResources.GetCachedString(1276174529) & Formatacao.Formata_Data(endDate, CType(3, Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276868679) & Formatacao.Formata_Data(startDate, CType(3, Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276837057)
        ' Months are printed three per row. For 4 months, Fix(4/3) + 1 = 2, and 4 Mod 3 = 1 adds
        ' 1, giving 3. For 6 months, Fix(2) + 1 = 3 with no extra line.
        linesPerRecord = CInt(Fix((monthCount + 1) / 3) + 1)
        If (monthCount + 1) Mod 3 <> 0 Then linesPerRecord += 1
        ' The popup is sized to RecordCount and advanced once per record further down.
        AppSession.ProgressPopup.Show(mainRs.RecordCount, StringResources.GetCachedString(1276207858), String.Empty, True, True)
        ' The form stays disabled with the wait cursor until the end, and both are restored on the
        ' normal path and in the error handler.
        Me.Enabled = False
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        Do
            ' A page is flushed when the lines used pass 56, when the next record would not fit,
            ' or at end of data. If one record needs more than 56 lines, this holds on every pass,
            ' so each record lands on its own page.
            If lineCount > 56 Or linesPerRecord + lineCount > 56 Or mainRs.EOF Then
                ' The header and the dashed rules are placed in front of the body gathered so far,
                ' so each page is its header followed by its records.
                pageText = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276247281), title, True, pageNumber, True, False, True, False, False, Nothing) &
                    New String("-"c, 134) & StringResources.GetCachedString(1276207630) & Space(76) & StringResources.GetCachedString(1276207716) &
                    New String("-"c, 134) & StringResources.GetCachedString(1276644135) & pageText

                ' Mode 0 adds the plain text plus a copy prefixed with the printer's compressed
                ' sequence. Mode 1 wraps the text in cached pieces and gives no second text. Any
                ' other mode adds no page, but the counters are still reset.
                If _printMode = 0 Then
                    printer = New TextPrinterEsc(CType(CInt(ReportHelper.IsTextPrintEnabled(AppSession.DefaultPrinter.DeviceName)), TextPrinterEsc.PadroesImpressaoModoTexto))
                    My.Forms.PrintPreviewForm.AddPage(pageText, printer.Compactado & pageText, True, False)
                ElseIf _printMode = 1 Then
                    My.Forms.PrintPreviewForm.AddPage(StringResources.GetCachedString(1276207684) & pageText & StringResources.GetCachedString(1276207708), String.Empty, True, False)
                End If
                ' Resetting the body, the line count and the page number after each flush starts
                ' the next page empty.
                pageText = String.Empty
                lineCount = 0
                pageNumber += 1
                ' The exit comes after the flush, so the last partial page is still added.
                If mainRs.EOF Then Exit Do
            End If

            ' These reads give the item's code, its overall quantity and its overall value. The
            ' code is reused below to limit each month query to this item.
            itemCode = CStr(mainRs.Value(StringResources.GetCachedString(1276644844)))
            totalQty = CDbl(Numeros.Valor(mainRs.Value(StringResources.GetCachedString(1276208059))))
            totalValue = CDbl(Numeros.Valor(mainRs.Value(StringResources.GetCachedString(1276208014))))
            pageText = pageText & Formatacao.FormatEx(itemCode, StringResources.GetCachedString(1276834912), False, True, False, False) &
                StringResources.GetCachedString(1276679867) &
                Formatacao.FormatEx(CStr(mainRs.Value(StringResources.GetCachedString(1276650351))), New String("@"c, 29) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                Space(47) &
                Formatacao.FormatEx(CStr(totalQty), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), False, True, False, False) &
                StringResources.GetCachedString(1276644595) &
                Formatacao.FormatEx(CStr(totalValue), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), False, True, False, False) &
                StringResources.GetCachedString(1276208029)
            pageText &= StringResources.GetCachedString(1276208107)

            For i = 0 To monthCount
                monthDate = months(i)
                ' This is the month query from the earlier loop with an item-code condition added.
                ' A report with R records and M months therefore runs R × M of these queries.
                sql = StringResources.GetCachedString(1276247081) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276247900) & dateField & StringResources.GetCachedString(1277043279) & Year(monthDate) & StringResources.GetCachedString(1276247178) & dateField & StringResources.GetCachedString(1277043279) & Month(monthDate) & StringResources.GetCachedString(1276857679) & itemCode & StringResources.GetCachedString(1276645316), True)

                ' When the query returns no rows, both the quantity and the value for that month
                ' print as 0.
                If AppSession.GetDatabase().TBExecutaSql(sql, totalRs, String.Empty, True, String.Empty, False) > 0 Then
                    monthQty = CDbl(ReportHelper.FormatUnitCell(CStr(Numeros.Valor(totalRs.Value(StringResources.GetCachedString(1276900229)))), String.Empty, True))
                    monthValue = CDbl(ReportHelper.FormatTwoDecimals(CStr(Numeros.Valor(totalRs.Value(StringResources.GetCachedString(1276651479)))), String.Empty))
                Else
                    monthQty = 0
                    monthValue = 0
                End If
                ' A line break is placed before months 3, 6, 9 and so on, which gives the
                ' three-per-row layout that linesPerRecord assumes.
                If i Mod 3 = 0 And i <> 0 Then
                    pageText &= StringResources.GetCachedString(1276207151)
                End If
                pageText = pageText & Formatacao.Format(CStr(monthDate), StringResources.GetCachedString(1276207164), False) &
                    StringResources.GetCachedString(1276683989) &
                    Formatacao.FormatEx(CStr(monthQty), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), False, True, False, False) &
                    StringResources.GetCachedString(1276207119) &
                    Formatacao.FormatEx(CStr(monthValue), StringResources.GetCachedString(1276207130) & ReportHelper.BuildDelimiterText(True), False, True, False, False) &
                    StringResources.GetCachedString(1276679545)
            Next
            pageText &= StringResources.GetCachedString(1276644135)
            AppSession.ProgressPopup.Update(-1, String.Empty, False)
            ' The line count grows by the estimated linesPerRecord, not by the lines actually
            ' written, so the two must stay in step.
            lineCount += linesPerRecord
            mainRs.MoveNext()
        Loop
        AppSession.ProgressPopup.Hide(True)
        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Exit Sub
' The handler shows the error and then restores the popup, the form state and the cursor, because
' the error can occur after they were changed.
Erro:
        Geral.ExibeErros(Err.GetException, String.Empty)
        AppSession.ProgressPopup.Hide(True)
        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    End Sub
End Class
