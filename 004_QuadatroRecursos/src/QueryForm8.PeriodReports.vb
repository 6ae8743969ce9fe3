' Builds SQL text for period-based reports on this query form and sends the result either to a
' print preview or to the embedded report viewer. BuildCriteriaSql and ComputePeriodEnd are shared
' and assemble date-window criteria only from the arguments they receive. The three Print routines
' read the form's text boxes, radio buttons, date pickers and checked result items, pass free text
' through EscapeSqlText and run the joined filter through MontaCriteriosSql, and the checked-item
' clause always goes last. Each Print routine picks its output target from _printRequested, and
' its column layout array has to line up with the columns its SQL returns.
Partial Public NotInheritable Class QueryForm8
    Inherits Form

    ''' <summary>
    ''' Returns a criteria fragment with up to three optional parts: a current-period window
    ''' (includeCurrent), an overdue part (includeOverdue) and a recent-years part (includeRecent).
    ''' With all three flags False the result is an empty string. A startDate on or before
    ''' minimumDate drops the lower bound from each range. openEnded, useSelectedDate, selectedDate
    ''' and noLimit matter only when endDate has to be derived.
    ''' </summary>
    Public Shared Function BuildCriteriaSql(ByVal startDate As Date, ByVal endDate As Date, ByVal useSelectedDate As Boolean, ByVal selectedDate As Date, ByVal leadingConnector As Boolean, ByVal includeCurrent As Boolean, ByVal includeOverdue As Boolean, ByVal openEnded As Boolean, ByVal useAlternateAlias As Boolean, ByVal noLimit As Boolean, ByVal includeRecent As Boolean, ByVal yearsBack As Integer) As String

        Dim criteria As String
        Dim tableAlias As String

        ' The alias chosen here is embedded in every expression below, so the whole fragment
        ' refers to a single alias.
        If useAlternateAlias Then
            tableAlias = StringResources.GetCachedString(1276770383)
        Else
            tableAlias = StringResources.GetCachedString(1276653497)
        End If

        Dim periodKey As String
        Dim yearClause As String
        Dim dueExpr As String
        Dim periodTemplate As String
        Dim referenceExpr As String
        Dim currentClause As String

        ' Start dates at or before this floor are treated as having no lower bound, in both the
        ' current and the overdue parts.
        Dim minimumDate As Date = New Date(1800, 1, 1)
        ' An end date on or before 1/1/1753 counts as unset and is replaced by the end-of-month
        ' date from ComputePeriodEnd. A real end date passed in is used as given.
        If endDate <= New Date(1753, 1, 1) Then endDate = ComputePeriodEnd(openEnded, useSelectedDate, selectedDate, noLimit)

        criteria = String.Empty

        ' periodKey embeds the alias twice and is itself repeated inside periodTemplate, alongside
        ' CarDataMes and CarDataAno.
        periodKey = StringResources.GetCachedString(1277035578) & tableAlias & StringResources.GetCachedString(1277043995) & tableAlias & StringResources.GetCachedString(1277044087)
        ' periodTemplate keeps placeholder strings that later Replace calls swap for a date
        ' literal, an empty string or dueExpr, so one template yields several different
        ' comparisons.
        periodTemplate = StringResources.GetCachedString(1277035578) & periodKey & StringResources.GetCachedString(1277044037) & AppSession.GetDatabase().CarDataMes & StringResources.GetCachedString(1277044059) & periodKey & StringResources.GetCachedString(1277043365) & periodKey & StringResources.GetCachedString(1277043382) & AppSession.GetDatabase().CarDataAno & StringResources.GetCachedString(1277044059) & periodKey & StringResources.GetCachedString(1277043365) & periodKey & StringResources.GetCachedString(1277043342)
        ' dueExpr and referenceExpr differ only in their fixed fragments; both wrap the alias
        ' around CDataDB().
        dueExpr = StringResources.GetCachedString(1277035578) & tableAlias & StringResources.GetCachedString(1277043358) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & tableAlias & StringResources.GetCachedString(1277043444)
        referenceExpr = StringResources.GetCachedString(1277035578) & tableAlias & StringResources.GetCachedString(1277043402) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & tableAlias & StringResources.GetCachedString(1277043238)
        ' Compares dueExpr with the template filled in for endDate. Only when startDate is after
        ' minimumDate does it add a second comparison for startDate, so a startDate of minimumDate
        ' itself leaves only the upper bound.
        currentClause = StringResources.GetCachedString(1276641359) & dueExpr & StringResources.GetCachedString(1276902984) & Replace(Replace(periodTemplate, StringResources.GetCachedString(1277043258), StringResources.GetCachedString(1276641573)), StringResources.GetCachedString(1277043200), AppSession.GetDatabase().CDataDB(CStr(endDate), True)) & StringResources.GetCachedString(1276644595) & If(startDate <= minimumDate, String.Empty, StringResources.GetCachedString(1277043214) & dueExpr & StringResources.GetCachedString(1276902979) & Replace(Replace(periodTemplate, StringResources.GetCachedString(1277043258), StringResources.GetCachedString(1276641573)), StringResources.GetCachedString(1277043200), AppSession.GetDatabase().CDataDB(CStr(startDate), True)) & StringResources.GetCachedString(1276644595)) & StringResources.GetCachedString(1276645201)

        If includeCurrent Then
            criteria = currentClause
        End If

        ' When both current and overdue parts are requested, the current clause is wrapped here in
        ' an opening fragment plus connector. The matching closing fragment is appended after the
        ' overdue part, so these two blocks must stay paired.
        If includeCurrent Then
            If includeOverdue Then
                criteria = StringResources.GetCachedString(1276645193) & criteria & StringResources.GetCachedString(1276944465)
            End If
        End If

        If includeOverdue Then
            ' yearClause fills the template with an empty leading placeholder and dueExpr in the
            ' date slot. The next line embeds it twice, each time next to the current year taken
            ' from Today.
            yearClause = StringResources.GetCachedString(1277043221) & Replace(Replace(periodTemplate, StringResources.GetCachedString(1277043258), String.Empty), StringResources.GetCachedString(1277043200), dueExpr) & StringResources.GetCachedString(1276645201)
            yearClause = StringResources.GetCachedString(1277035578) & yearClause & StringResources.GetCachedString(1276679189) & Year(Today) & StringResources.GetCachedString(1276644857) & yearClause & StringResources.GetCachedString(1276644857) & Year(Today) & StringResources.GetCachedString(1276644587)

            ' The overdue part bounds referenceExpr by endDate, and also by startDate when that is
            ' above minimumDate. It then repeats currentClause and ends with referenceExpr
            ' followed by yearClause. When includeCurrent is False it makes up the whole of
            ' criteria.
            criteria = criteria & StringResources.GetCachedString(1277043297) & If(startDate <= minimumDate, String.Empty, referenceExpr & StringResources.GetCachedString(1276902979) & AppSession.GetDatabase().CDataDB(CStr(startDate), True) & StringResources.GetCachedString(1276685770)) & referenceExpr & StringResources.GetCachedString(1276902984) & AppSession.GetDatabase().CDataDB(CStr(endDate), True) & StringResources.GetCachedString(1277043311) & currentClause & StringResources.GetCachedString(1277043326) & referenceExpr & StringResources.GetCachedString(1277043279) & yearClause & StringResources.GetCachedString(1277043284)
        End If

        If includeCurrent Then
            If includeOverdue Then
                criteria = criteria & StringResources.GetCachedString(1276644587)
            End If
        End If

        ' Any existing criteria are wrapped in an opening fragment plus connector. When nothing
        ' came before, the same opening fragment simply starts the string, so the recent part is
        ' always enclosed.
        If includeRecent Then
            If criteria <> String.Empty Then
                criteria = StringResources.GetCachedString(1277043616) & criteria & StringResources.GetCachedString(1276685770)
            Else
                criteria = criteria & StringResources.GetCachedString(1277043616)
            End If

            ' The cut-off text joins a fixed fragment with the month and year of Today moved back
            ' yearsBack years, then goes through CDataDB. With yearsBack 3, the month and year are
            ' those of three years before today.
            criteria = criteria & StringResources.GetCachedString(1276644595) & Replace(Replace(periodTemplate, StringResources.GetCachedString(1277043258), String.Empty), StringResources.GetCachedString(1277043630), dueExpr) & StringResources.GetCachedString(1277043642) & AppSession.GetDatabase().CDataDB(StringResources.GetCachedString(1276828391) & Month(DateAdd(DateInterval.Year, -yearsBack, Today)) & StringResources.GetCachedString(1276685616) & Year(DateAdd(DateInterval.Year, -yearsBack, Today)), True) & StringResources.GetCachedString(1276644587)
        End If

        ' The leading connector is prefixed only when the caller asks for it and both the current
        ' and overdue parts are present. Otherwise criteria is returned unchanged.
        Return If(leadingConnector = True AndAlso includeCurrent AndAlso includeOverdue, StringResources.GetCachedString(1276685770), String.Empty) & criteria

    End Function

    ''' <summary>
    ''' Supplies ComputePeriodEnd from the form. The show-details check decides whether the value of
    ''' the second start-date picker is used.
    ''' </summary>
    Private Function ResolveUiDate(ByVal openEnded As Boolean, ByVal noLimit As Boolean) As Date
        Return ComputePeriodEnd(openEnded, Me.GetShowDetailsCheck().Checked, Me.GetStartDatePicker2().Value, noLimit)
    End Function

    ''' <summary>
    ''' Picks a base date in this order of priority: noLimit, then a selected date, then openEnded,
    ''' otherwise Today. noLimit and openEnded both land fifty years ahead of today, but only
    ''' noLimit overrides a selected date.
    ''' </summary>
    Public Shared Function ComputePeriodEnd(ByVal openEnded As Boolean, ByVal useSelectedDate As Boolean, ByVal selectedDate As Date, ByVal noLimit As Boolean) As Date

        Dim periodDate As Date

        If noLimit Then
            periodDate = DateAdd(DateInterval.Year, 50, Today)
        ElseIf useSelectedDate Then
            periodDate = selectedDate
        ElseIf openEnded Then
            periodDate = DateAdd(DateInterval.Year, 50, Today)
        Else
            periodDate = Today
        End If

        ' The day from RetornaUltimoDiaMes, the month and the year are joined with one separator
        ' string. The text is converted to Date on return, so the result keeps the month and year
        ' of periodDate.
        Return NORRARA.DataHora.RetornaUltimoDiaMes(periodDate, Nothing) & StringResources.GetCachedString(1276685616) & Month(periodDate) & StringResources.GetCachedString(1276685616) & Year(periodDate)

    End Function

    ''' <summary>
    ''' Returns the report period label in upper case. When show-details is checked it is the picked
    ''' date formatted with format; otherwise it is defaultText.
    ''' </summary>
    Private Function FormatPeriodLabel(ByVal format As String, ByVal defaultText As String) As String

        Dim label As String

        If Me.GetShowDetailsCheck().Checked Then
            Dim selectedDate As Date = Me.GetStartDatePicker2().Value

            ' Builds the same day-month-year text as ComputePeriodEnd for the picked date before
            ' formatting it.
            label = NORRARA.Formatacao.Format(NORRARA.DataHora.RetornaUltimoDiaMes(selectedDate, Nothing) & StringResources.GetCachedString(1276685616) & Month(selectedDate) & StringResources.GetCachedString(1276685616) & Year(selectedDate), format, False)
        Else
            label = defaultText
        End If

        label = UCase(label)
        Return label

    End Function

    ''' <summary>
    ''' Builds and shows the main report. The radio buttons choose the status filter and an optional
    ''' extra column; field filters, the period summary and the amount clause are then joined into
    ''' one criteria string that the SQL uses twice.
    ''' </summary>
    Private Sub PrintReport()

        Dim statusFilter As String
        Dim selectedItems As String
        Dim sql As String
        Dim criteria As String
        Dim extraColumn As String

        ' The third radio is tested before the second, so the third wins if both read Checked.
        ' Only these two branches add an extra SQL column.
        If Me.GetThirdRadioButton().Checked Then
            statusFilter = StringResources.GetCachedString(1277043584)
            extraColumn = StringResources.GetCachedString(1277043477)

        ElseIf Me.GetSecondRadioButton().Checked Then
            statusFilter = StringResources.GetCachedString(1277042707)
            extraColumn = StringResources.GetCachedString(1277043112)

        Else
            statusFilter = StringResources.GetCachedString(1277043147)
            extraColumn = String.Empty

        End If

        ' Each field filter is added only when its box holds a nonzero number or non-blank text.
        ' Text values go through EscapeSqlText, and the name and city values are wrapped in
        ' CarLike on both sides. The statusFilter fragment and BuildAmountClause always close the
        ' list.
        criteria = If(Val(Me.GetEndCodeTextBox().Text) <> 0, StringResources.GetCachedString(1277036390) & Val(Me.GetEndCodeTextBox().Text), String.Empty) & If(Trim(Me.GetStartCodeTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277036358) & EscapeSqlText(Me.GetStartCodeTextBox().Text) & StringResources.GetCachedString(1276645316), String.Empty) & If(Val(Me.GetStateTextBox().Text) <> 0, StringResources.GetCachedString(1277035683) & Val(Me.GetStateTextBox().Text), String.Empty) & If(Trim(Me.GetNameTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277035708) & AppSession.GetDatabase().CarLike & EscapeSqlText(Me.GetNameTextBox().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & If(Trim(Me.GetCityTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277035749) & AppSession.GetDatabase().CarLike & EscapeSqlText(Me.GetCityTextBox().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & GetFilteredPeriodSummary(True, True, True, True, False, False, False, 3) & If(Trim(Me.GetNotesTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277043012) & EscapeSqlText(Me.GetNotesTextBox().Text) & StringResources.GetCachedString(1276645316), String.Empty) & If(Trim(Me.GetObservationTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277046442) & EscapeSqlText(Me.GetObservationTextBox().Text) & StringResources.GetCachedString(1276645316), String.Empty) & StringResources.GetCachedString(1277035723) & statusFilter & BuildAmountClause()

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        Dim resultsList As NORRARA.Visual.ListView = Me.GetResultsList()
        ' The list is read through its getter and written back with SetResultsList after the
        ' checked item names are collected.
        selectedItems = FormStateHelpers.JoinCheckedItemNames(resultsList, False, String.Empty)
        Me.SetResultsList(resultsList)

        ' The separator fragment is inserted only when at least one item is checked, so an empty
        ' selection leaves just the leading fragment.
        selectedItems = StringResources.GetCachedString(1277046412) & If(selectedItems = String.Empty, String.Empty, StringResources.GetCachedString(1276647805)) & selectedItems
        sql = StringResources.GetCachedString(1277046522) & extraColumn & StringResources.GetCachedString(1277046751) & criteria

        ' Both halves of the SQL reuse the same criteria, so a filter change affects both. The
        ' second half gets an extra fragment under the same radio condition that chose
        ' extraColumn.
        sql = sql & StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1277045999) & If(Me.GetThirdRadioButton().Checked OrElse Me.GetSecondRadioButton().Checked, StringResources.GetCachedString(1277046053), String.Empty) & StringResources.GetCachedString(1277046751) & criteria & StringResources.GetCachedString(1277046067)
        sql = sql & StringResources.GetCachedString(1276644595) & selectedItems

        ' statusFilter is reused here as header text: end code with filter text, then detail,
        ' notes and observation, each only when present. These values feed the report header, not
        ' the SQL.
        statusFilter = If(Val(Me.GetEndCodeTextBox().Text) = 0, String.Empty, StringResources.GetCachedString(1277034675) & Me.GetEndCodeTextBox().Text & StringResources.GetCachedString(1276645201) & Me.GetFilterTextBox().Text) & If(Trim(Me.GetDetailTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277046129) & Me.GetDetailTextBox().Text, String.Empty) & If(Trim(Me.GetNotesTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277046080) & Me.GetNotesTextBox().Text, String.Empty) & If(Trim(Me.GetObservationTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277046099) & Me.GetObservationTextBox().Text, String.Empty)

        ' Ten layout entries, one per output column. Two of them start with runs of 20 and 36 '@'
        ' characters.
        Dim columns() As String = { _
        StringResources.GetCachedString(1276644140), _
        StringResources.GetCachedString(1276644140), _
        StringResources.GetCachedString(1276858993), _
        StringResources.GetCachedString(1276848256), _
        StringResources.GetCachedString(1276848256), _
        StringResources.GetCachedString(1276856608) & ReportHelper.BuildPaddedUnitText(False, True), _
        New String("@"c, 20) & StringResources.GetCachedString(1276641638), _
        StringResources.GetCachedString(1276858993), _
        New String("@"c, 36) & StringResources.GetCachedString(1276641638), _
        StringResources.GetCachedString(1276848256)
        }

        ' Adds an eleventh entry under the same radio condition that put extraColumn into the
        ' SELECT, which keeps the layout and the query aligned.
        If Me.GetThirdRadioButton().Checked OrElse Me.GetSecondRadioButton().Checked Then
            Dim columnList As List(Of String) = columns.ToList()
            columnList.Add(New String("@"c, 50) & StringResources.GetCachedString(1276641638))
            columns = columnList.ToArray()
        End If

        ' On print, the preview title is built from each checked radio's fragment. The header
        ' falls back to a fixed text when no filters were entered, and the current user name is
        ' added after it. Otherwise the embedded viewer is filled with the same SQL and columns.
        If Me._printRequested Then
            Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
            preview.ConfigureSource(StringResources.GetCachedString(1277045414) & If(Me.GetThirdRadioButton().Checked, StringResources.GetCachedString(1277045399), String.Empty) & If(Me.GetFirstRadioButton().Checked, StringResources.GetCachedString(1277045500), String.Empty) & If(Me.GetSecondRadioButton().Checked, StringResources.GetCachedString(1277045464), String.Empty), sql, columns, If(statusFilter = String.Empty, StringResources.GetCachedString(1277045251), statusFilter) & InstallmentData.GetCurrentUserName(), -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me._reportViewer.Fill(StringResources.GetCachedString(1277045414), sql, columns, True, True, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Uses the same filter pipeline as PrintReport, with a fixed fragment in place of the
    ''' radio-driven status filter, one SQL shape and seven output columns.
    ''' </summary>
    Private Sub PrintCarSummary()

        Dim criteria As String
        Dim selectedItems As String
        Dim sql As String

        ' The field filters match PrintReport term for term, except for the fragment placed before
        ' BuildAmountClause.
        criteria = If(Val(Me.GetEndCodeTextBox().Text) <> 0, StringResources.GetCachedString(1277036390) & Val(Me.GetEndCodeTextBox().Text), String.Empty) & If(Trim(Me.GetStartCodeTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277036358) & EscapeSqlText(Me.GetStartCodeTextBox().Text) & StringResources.GetCachedString(1276645316), String.Empty) & If(Val(Me.GetStateTextBox().Text) <> 0, StringResources.GetCachedString(1277035683) & Val(Me.GetStateTextBox().Text), String.Empty) & If(Trim(Me.GetNameTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277035708) & AppSession.GetDatabase().CarLike & EscapeSqlText(Me.GetNameTextBox().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & If(Trim(Me.GetCityTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277035749) & AppSession.GetDatabase().CarLike & EscapeSqlText(Me.GetCityTextBox().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & GetFilteredPeriodSummary(True, True, True, True, False, False, False, 3) & If(Trim(Me.GetNotesTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277043012) & EscapeSqlText(Me.GetNotesTextBox().Text) & StringResources.GetCachedString(1276645316), String.Empty) & If(Trim(Me.GetObservationTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277046442) & EscapeSqlText(Me.GetObservationTextBox().Text) & StringResources.GetCachedString(1276645316), String.Empty) & StringResources.GetCachedString(1277045260) & BuildAmountClause()

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim resultsList As NORRARA.Visual.ListView = Me.GetResultsList()
        selectedItems = FormStateHelpers.JoinCheckedItemNames(resultsList, False, String.Empty)
        Me.SetResultsList(resultsList)

        selectedItems = StringResources.GetCachedString(1277045744) & If(selectedItems = String.Empty, String.Empty, StringResources.GetCachedString(1276647805)) & selectedItems
        ' criteria appears once in each of the two SQL halves, which are joined by the shared
        ' middle fragment.
        sql = StringResources.GetCachedString(1277045709) & criteria & StringResources.GetCachedString(1277045039)
        sql = sql & StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1277045066) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & selectedItems

        ' criteria is reused here as header text, built the same way as the header in PrintReport.
        criteria = If(Val(Me.GetEndCodeTextBox().Text) = 0, String.Empty, StringResources.GetCachedString(1277034675) & Me.GetEndCodeTextBox().Text & StringResources.GetCachedString(1276645201) & Me.GetFilterTextBox().Text) & If(Trim(Me.GetDetailTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277046129) & Me.GetDetailTextBox().Text, String.Empty) & If(Trim(Me.GetNotesTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277046080) & Me.GetNotesTextBox().Text, String.Empty) & If(Trim(Me.GetObservationTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277046099) & Me.GetObservationTextBox().Text, String.Empty)

        If Me._printRequested Then
            Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()

            ' The preview branch and the embedded-viewer branch each hold their own copy of the
            ' seven-entry layout. Both copies must match the columns of the SQL.
            Dim columns$() = {
            StringResources.GetCachedString(1276644140),
            StringResources.GetCachedString(1277048789),
            StringResources.GetCachedString(1277048789),
            StringResources.GetCachedString(1276856608) & ReportHelper.BuildPaddedUnitText(False, True),
            StringResources.GetCachedString(1276856608) & ReportHelper.BuildPaddedUnitText(False, True),
            New String("@"c, 20) & StringResources.GetCachedString(1276641638),
            New String("@"c, 10) & StringResources.GetCachedString(1276641638)
            }

            preview.ConfigureSource(StringResources.GetCachedString(1277048808), sql, columns, If(criteria = String.Empty, StringResources.GetCachedString(1277045251), criteria) & InstallmentData.GetCurrentUserName(), -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else
            Me._reportViewer.Fill(StringResources.GetCachedString(1277048808), sql,
{StringResources.GetCachedString(1276644140),
StringResources.GetCachedString(1277048789),
StringResources.GetCachedString(1277048789),
StringResources.GetCachedString(1276856608) & ReportHelper.BuildPaddedUnitText(False, True),
StringResources.GetCachedString(1276856608) & ReportHelper.BuildPaddedUnitText(False, True),
New String("@"c, 20) & StringResources.GetCachedString(1276641638),
New String("@"c, 10) & StringResources.GetCachedString(1276641638)
}, True, True, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Returns an expression fragment, not a full statement: the alias is repeated around
    ''' CarDataMes and again around CarDataAno. useAlternateAlias selects the same two aliases as in
    ''' BuildCriteriaSql.
    ''' </summary>
    Public Shared Function BuildHeaderHtml(ByVal useAlternateAlias As Boolean) As String

        Dim tableAlias As String

        If useAlternateAlias Then
            tableAlias = StringResources.GetCachedString(1276770383)
        Else
            tableAlias = StringResources.GetCachedString(1276653497)
        End If

        Return StringResources.GetCachedString(1277035578) & tableAlias & StringResources.GetCachedString(1277048625) & AppSession.GetDatabase().CarDataMes & StringResources.GetCachedString(1277048589) & tableAlias & StringResources.GetCachedString(1277048600) & tableAlias & StringResources.GetCachedString(1277048691) & tableAlias & StringResources.GetCachedString(1277048646) & AppSession.GetDatabase().CarDataAno & StringResources.GetCachedString(1277048589) & tableAlias & StringResources.GetCachedString(1277048600) & tableAlias & StringResources.GetCachedString(1277048691) & tableAlias & StringResources.GetCachedString(1277048669)

    End Function

    ''' <summary>
    ''' Builds the detail report between the two date pickers. Unlike the other two routines it uses
    ''' the active-only check and BuildFilterText and has no period summary.
    ''' </summary>
    Private Sub PrintDetailReport()

        Dim selectedItems As String
        Dim sql As String

        ' When the active-only box is checked, the fragment that PrintReport always includes is
        ' left out. The date range takes both pickers through CDataDB, followed by BuildFilterText
        ' and BuildAmountClause.
        Dim criteria As String = If(Val(Me.GetEndCodeTextBox().Text) <> 0, StringResources.GetCachedString(1277036390) & Val(Me.GetEndCodeTextBox().Text), String.Empty) & If(Trim(Me.GetStartCodeTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277036358) & EscapeSqlText(Me.GetStartCodeTextBox().Text) & StringResources.GetCachedString(1276645316), String.Empty) & If(Val(Me.GetStateTextBox().Text) <> 0, StringResources.GetCachedString(1277035683) & Val(Me.GetStateTextBox().Text), String.Empty) & If(Trim(Me.GetNameTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277035708) & AppSession.GetDatabase().CarLike & EscapeSqlText(Me.GetNameTextBox().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & If(Trim(Me.GetCityTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277035749) & AppSession.GetDatabase().CarLike & EscapeSqlText(Me.GetCityTextBox().Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & If(Me.GetActiveOnlyCheck().Checked = True, String.Empty, StringResources.GetCachedString(1277035723)) & StringResources.GetCachedString(1277047984) & AppSession.GetDatabase().CDataDB(CStr(Me.GetStartDatePicker().Value), True) & StringResources.GetCachedString(1277047955) & AppSession.GetDatabase().CDataDB(CStr(Me.GetEndDatePicker().Value), True) & BuildFilterText() & BuildAmountClause()

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim resultsList As NORRARA.Visual.ListView = Me.GetResultsList()
        ' Passes True here, where the other two routines pass False.
        selectedItems = FormStateHelpers.JoinCheckedItemNames(resultsList, True, String.Empty)
        Me.SetResultsList(resultsList)
        ' CDataBrasil of 1/1/1753 is inserted three times, the same date that BuildCriteriaSql
        ' treats as unset. Two fragments are added only when printing is requested in Lista mode.
        sql = StringResources.GetCachedString(1277048050) & NORRARA.Formatacao.CDataBrasil(#1/1/1753#, True, AppSession.GetDatabase().CarData) & StringResources.GetCachedString(1277048301) & BuildHeaderHtml(False) & StringResources.GetCachedString(1276644857) & NORRARA.Formatacao.CDataBrasil(#1/1/1753#, True, AppSession.GetDatabase().CarData) & StringResources.GetCachedString(1277048107) & NORRARA.Formatacao.CDataBrasil(#1/1/1753#, True, AppSession.GetDatabase().CarData) & StringResources.GetCachedString(1277048184) & If(Me._printRequested = True And Me._printMode = NORRARA.Visual.ModosImpressao.Lista, StringResources.GetCachedString(1277041388), String.Empty) & StringResources.GetCachedString(1277019765) & If(Me._printRequested = True And Me._printMode = NORRARA.Visual.ModosImpressao.Lista, StringResources.GetCachedString(1276679010), String.Empty) & StringResources.GetCachedString(1277047339) & criteria & StringResources.GetCachedString(1276644595) & selectedItems

        ' Thirteen layout entries. Several start with runs of 10, 15, 20 or 30 '@' characters.
        Dim columns() As String = { _
        StringResources.GetCachedString(1276858993), _
        StringResources.GetCachedString(1276833962), _
        StringResources.GetCachedString(1276848256), _
        New String("@"c, 10) & StringResources.GetCachedString(1276641638), _
        New String("@"c, 10) & StringResources.GetCachedString(1276641638), _
        New String("@"c, 30) & StringResources.GetCachedString(1276641638), _
        New String("@"c, 10) & StringResources.GetCachedString(1276641638), _
        StringResources.GetCachedString(1277041412), _
        StringResources.GetCachedString(1277034657), _
        StringResources.GetCachedString(1277034657), _
        StringResources.GetCachedString(1277034657), _
        New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
        New String("@"c, 20) & StringResources.GetCachedString(1276641638)
        }

        If Me._printRequested Then
            Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
            ' The header is empty in Nenhum mode. Otherwise it carries the end code and filter
            ' text, wrappers used only in Lista mode, the formatted start and end dates and any
            ' detail text. The user name is appended in every mode.
            preview.ConfigureSource(StringResources.GetCachedString(1277047801), sql, columns, If(Me._printMode = NORRARA.Visual.ModosImpressao.Nenhum, String.Empty, If(Me._printMode = NORRARA.Visual.ModosImpressao.Lista, StringResources.GetCachedString(1277041476), String.Empty) & StringResources.GetCachedString(1277034675) & Me.GetEndCodeTextBox().Text & StringResources.GetCachedString(1276645201) & Me.GetFilterTextBox().Text & If(Me._printMode = NORRARA.Visual.ModosImpressao.Lista, StringResources.GetCachedString(1276679010), String.Empty) & If(Me._printMode = NORRARA.Visual.ModosImpressao.Lista, StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1277047608) & NORRARA.Formatacao.CDataBrasil(Me.GetStartDatePicker().Value, False, StringResources.GetCachedString(1276649005)) & StringResources.GetCachedString(1277047564) & NORRARA.Formatacao.CDataBrasil(Me.GetEndDatePicker().Value, False, StringResources.GetCachedString(1276649005)) & If(Trim(Me.GetDetailTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277034720) & Me.GetDetailTextBox().Text, String.Empty)) & InstallmentData.GetCurrentUserName(), -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me._reportViewer.Fill(StringResources.GetCachedString(1277047801), sql, columns, True, True, Nothing)
        End If

    End Sub

End Class
