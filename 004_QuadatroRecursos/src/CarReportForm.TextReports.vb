' Builds SQL text and column-format arrays for five car reports. Each report goes either to the
' print preview form or to the list loader, depending on _isEmbedded. Each Run method builds a
' criteria string from the name, filter, combo, date and search controls and appends
' BuildColumnList output. That string goes through MontaCriteriosSql before being wrapped in
' report-specific cached query text. Detail and Summary join two query parts, the second using a
' text-replaced copy of the criteria. Grouped and Totals use one part, and Label embeds
' EnderecoService key strings. Run methods other than RunTotalsReport send runtime errors to
' NORRARA.Geral.ExibeErros.
Partial NotInheritable Class CarReportForm
    Inherits System.Windows.Forms.Form

''' <summary>
''' Returns an extra criteria fragment chosen by the status combo. It is empty when the combo shows
''' the sentinel cached string, or when Val of the text is neither 0 nor 1. Otherwise it is one of
''' two wrappers around the same 36-entry list.
''' </summary>
Private Function BuildColumnList() As String

  Dim columns As String = String.Empty
  Dim columnList As String = String.Empty

  ' Val of non-numeric text is 0, so "abc" takes the first branch, while "2" matches neither
  ' branch and leaves columns empty.
  If Not StatusComboBox.Text = StringResources.GetCachedString(1276644933) Then

    If Val(StatusComboBox.Text) = 0 Then

      ' Produces prefix&1&sep&prefix&2&...&prefix&36; the If drops the separator after 36, giving
      ' 36 entries and 35 separators.
      For index As Int16 = 1 To 36

        columnList &= StringResources.GetCachedString(1276239089) & index & If(index = 36, String.Empty, StringResources.GetCachedString(1276919283))

      Next index

      ' Only the opening and closing cached strings differ between the 0 and 1 branches; the loops
      ' are identical, so changing the entry count means editing both.
      columns = StringResources.GetCachedString(1276250952) & columnList & StringResources.GetCachedString(1276250130)

    ElseIf Val(StatusComboBox.Text) = 1 Then

      For index As Int16 = 1 To 36

        columnList &= StringResources.GetCachedString(1276239089) & index & If(index = 36, String.Empty, StringResources.GetCachedString(1276919283))

      Next index

      columns = StringResources.GetCachedString(1276250143) & columnList & StringResources.GetCachedString(1276250402)

    End If

  End If

  Return columns

End Function

''' <summary>
''' Detail report: builds the criteria once and uses it in two query parts joined by a cached
''' string, the second with a text replacement applied. A trailing clause built from the checked
''' ItemsListView names is then appended.
''' </summary>
Private Sub RunDetailReport(ByVal extraFilter As Boolean)

  ' Any runtime error below jumps to goexp; the Exit Sub above the label keeps a successful run
  ' from falling into the handler.
  On Error GoTo goexp

  Dim sql As String
  Dim whereClause As String = String.Empty
  Dim itemsClause As String = String.Empty
  Dim extraCriteria As String = String.Empty

  ' Each optional fragment is added only when its control holds a value. A name or filter whose
  ' Val is 0, including non-numeric text, is skipped, while "12abc" contributes 12. The combo is
  ' skipped on the sentinel text, both dates are always included, and the search text has
  ' apostrophes doubled, e.g. it's becomes it''s.
  whereClause = If(Val(NameTextBox.Text) <> 0, StringResources.GetCachedString(1276239388) & Val(NameTextBox.Text), String.Empty) & If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1276239438) & Val(FilterTextBox.Text), String.Empty) & If(FilterComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276239803) & Val(FilterComboBox.Text)) & BuildFilterClause(True) & BuildCheckedItemsFilter() & StringResources.GetCachedString(1276239844) & AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True) & StringResources.GetCachedString(1276239830) & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) & If(SearchTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276225996) & Replace(SearchTextBox.Text, "'", "''") & StringResources.GetCachedString(1276885380))

  ' Appended after the date and search fragments, so the status-combo list, when present, comes
  ' last in the criteria.
  whereClause &= BuildColumnList()

  If extraFilter Then

    ' Kept apart from whereClause so it reaches both query parts only after MontaCriteriosSql has
    ' already processed whereClause once.
    extraCriteria &= StringResources.GetCachedString(1276225846)

  End If

  ' whereClause is replaced by this result, which then passes through MontaCriteriosSql again when
  ' each query part is built below.
  whereClause = AppSession.GetDatabase().MontaCriteriosSql(whereClause, True)

  ' False is passed here, as in Summary and Label; Grouped and Totals pass True and use the joined
  ' names without a leading cached string.
  Dim checkedNames = FormStateHelpers.JoinCheckedItemNames(ItemsListView, False, String.Empty)

  itemsClause = checkedNames

  ' The cached separator is inserted only when the joined text is non-empty, so an empty selection
  ' leaves just the leading cached string.
  itemsClause = StringResources.GetCachedString(1276225819) & If(itemsClause <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & itemsClause

  sql = StringResources.GetCachedString(1276250415) & AppSession.GetDatabase().MontaCriteriosSql(whereClause & StringResources.GetCachedString(1276644595) & extraCriteria, True)
  ' The same cached string joins the two query parts in the Summary and Label reports too.
  sql &= StringResources.GetCachedString(1276776033)
  ' Replace with start 1 and count -1 substitutes every occurrence, case-insensitively through
  ' CompareMethod.Text. The second part therefore sees a variant of the criteria while the first
  ' uses it unchanged.
  sql &= StringResources.GetCachedString(1276254160) & AppSession.GetDatabase().MontaCriteriosSql(Replace(whereClause, StringResources.GetCachedString(1276228342), StringResources.GetCachedString(1276253551), 1, -1, CompareMethod.Text) & StringResources.GetCachedString(1276253528) & extraCriteria, True)
  ' The same cached string that joins whereClause to extraCriteria above separates the query from
  ' the items clause.
  sql &= StringResources.GetCachedString(1276644595) & itemsClause

  ' _isEmbedded picks the destination; both branches pass the same title, SQL and format array, so
  ' a change to one call must be mirrored in the other.
  If _isEmbedded Then

    ' The title gains a cached suffix when extraFilter is True. The 16-entry array mixes cached
    ' strings, runs of 15 or 40 '@' characters, ReportHelper padded text and -1 entries.
    AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276252924) & If(extraFilter, StringResources.GetCachedString(1276228587), String.Empty), sql, {StringResources.GetCachedString(1276644140), New String("@"c, 15), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), New String("@"c, 15), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(True, True), New String("@"c, 15), -1, -1}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

  Else

    _listLoader.Fill(StringResources.GetCachedString(1276252924) & If(extraFilter, StringResources.GetCachedString(1276228587), String.Empty), sql, {StringResources.GetCachedString(1276644140), New String("@"c, 15), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), New String("@"c, 15), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(True, True), New String("@"c, 15), -1, -1}, True, True, Nothing)

  End If

  Exit Sub

goexp:

  ' Err.GetException() hands the pending error to NORRARA.Geral.ExibeErros, and the method then
  ' ends without rethrowing.
  NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

End Sub

''' <summary>
''' Summary report: same criteria and two-part structure as RunDetailReport, with its own cached
''' query text, title and items prefix. Its 16-entry format array holds -1 where the detail array
''' has its third, fourth and eleventh entries.
''' </summary>
Private Sub RunSummaryReport(ByVal extraFilter As Boolean)

  On Error GoTo goexp

  Dim sql As String
  Dim whereClause As String = String.Empty
  Dim itemsClause As String = String.Empty
  Dim extraCriteria As String = String.Empty

  whereClause = If(Val(NameTextBox.Text) <> 0, StringResources.GetCachedString(1276239388) & Val(NameTextBox.Text), String.Empty) & If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1276239438) & Val(FilterTextBox.Text), String.Empty) & If(FilterComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276239803) & Val(FilterComboBox.Text)) & BuildFilterClause(True) & BuildCheckedItemsFilter() & StringResources.GetCachedString(1276239844) & AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True) & StringResources.GetCachedString(1276239830) & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) & If(SearchTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276225996) & Replace(SearchTextBox.Text, "'", "''") & StringResources.GetCachedString(1276885380))

  whereClause &= BuildColumnList()

  If extraFilter Then

    extraCriteria &= StringResources.GetCachedString(1276225846)

  End If

  whereClause = AppSession.GetDatabase().MontaCriteriosSql(whereClause, True)

  Dim checkedNames = FormStateHelpers.JoinCheckedItemNames(ItemsListView, False, String.Empty)

  itemsClause = checkedNames

  ' Same separator rule as the detail report, but with a different leading cached string.
  itemsClause = StringResources.GetCachedString(1276252734) & If(itemsClause <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & itemsClause

  ' As in the detail report, extraCriteria is appended to the already processed criteria and the
  ' combination goes through MontaCriteriosSql a second time.
  sql = StringResources.GetCachedString(1276252763) & AppSession.GetDatabase().MontaCriteriosSql(whereClause & StringResources.GetCachedString(1276644595) & extraCriteria, True)
  sql &= StringResources.GetCachedString(1276776033)
  ' Same all-occurrence, case-insensitive replacement as the detail report, preceded by a
  ' different cached query string.
  sql &= StringResources.GetCachedString(1276252274) & AppSession.GetDatabase().MontaCriteriosSql(Replace(whereClause, StringResources.GetCachedString(1276228342), StringResources.GetCachedString(1276253551), 1, -1, CompareMethod.Text) & StringResources.GetCachedString(1276253528) & extraCriteria, True)
  sql &= StringResources.GetCachedString(1276644595) & itemsClause

  If _isEmbedded Then

    AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276256189) & If(extraFilter, StringResources.GetCachedString(1276228587), String.Empty), sql, {StringResources.GetCachedString(1276644140), New String("@"c, 15), -1, -1, StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), -1, StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(True, True), New String("@"c, 15), -1, -1}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

  Else

    _listLoader.Fill(StringResources.GetCachedString(1276256189) & If(extraFilter, StringResources.GetCachedString(1276228587), String.Empty), sql, {StringResources.GetCachedString(1276644140), New String("@"c, 15), -1, -1, StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), -1, StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(True, True), New String("@"c, 15), -1, -1}, True, True, Nothing)

  End If

  Exit Sub

goexp:

  NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

End Sub

''' <summary>
''' Grouped report: a single query part with the checked names joined using True and appended
''' without a prefix.
''' </summary>
Private Sub RunGroupedReport(ByVal extraFilter As Boolean)

  On Error GoTo goexp

  Dim whereClause As String = If(Val(NameTextBox.Text) <> 0, StringResources.GetCachedString(1276239388) & Val(NameTextBox.Text), String.Empty) & If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1276239438) & Val(FilterTextBox.Text), String.Empty) & If(FilterComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276239803) & Val(FilterComboBox.Text)) & BuildFilterClause(True) & BuildCheckedItemsFilter() & StringResources.GetCachedString(1276239844) & AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True) & StringResources.GetCachedString(1276239830) & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) & If(SearchTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276225996) & Replace(SearchTextBox.Text, "'", "''") & StringResources.GetCachedString(1276885380))

  whereClause &= BuildColumnList()

  If extraFilter Then

    ' Appended to whereClause itself, before MontaCriteriosSql runs, whereas the two-part reports
    ' keep it out of the first pass.
    whereClause &= StringResources.GetCachedString(1276225846)

  End If

  whereClause = AppSession.GetDatabase().MontaCriteriosSql(whereClause, True)

  Dim sql As String

  Dim checkedNames = FormStateHelpers.JoinCheckedItemNames(ItemsListView, True, String.Empty)

  Dim itemsClause As String = checkedNames

  ' The cached query text is joined straight to the processed criteria with no second
  ' MontaCriteriosSql pass.
  sql = StringResources.GetCachedString(1276256200) & whereClause
  ' With no checked names, the query ends with the cached joining string followed by nothing.
  sql &= StringResources.GetCachedString(1276644595) & itemsClause

  If _isEmbedded Then

    ' This 13-entry array has no -1 markers; the title takes the same extraFilter suffix as the
    ' detail and summary reports.
    AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276255636) & If(extraFilter, StringResources.GetCachedString(1276228587), String.Empty), sql, {New String("@"c, 15), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), New String("@"c, 15), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(True, True), New String("@"c, 15)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

  Else

    _listLoader.Fill(StringResources.GetCachedString(1276255636) & If(extraFilter, StringResources.GetCachedString(1276228587), String.Empty), sql, {New String("@"c, 15), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), New String("@"c, 15), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(True, True), New String("@"c, 15)}, True, True, Nothing)

  End If

  Exit Sub

goexp:

  NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

End Sub

''' <summary>
''' Label report: takes no extraFilter parameter, and both query parts embed an EnderecoService key
''' string built from the same arguments.
''' </summary>
Private Sub RunLabelReport()

  On Error GoTo goexp

  ' Same fragment order as the other reports except that BuildCheckedItemsFilter is absent and the
  ' search text is wrapped by a different pair of cached strings; apostrophes are still doubled.
  Dim whereClause As String = If(Val(NameTextBox.Text) <> 0, StringResources.GetCachedString(1276239388) & Val(NameTextBox.Text), String.Empty) & If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1276239438) & Val(FilterTextBox.Text), String.Empty) & If(FilterComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276239803) & Val(FilterComboBox.Text)) & BuildFilterClause(True) & StringResources.GetCachedString(1276239844) & AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True) & StringResources.GetCachedString(1276239830) & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) & If(SearchTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276239616) & Replace(SearchTextBox.Text, "'", "''") & StringResources.GetCachedString(1276189780))

  whereClause &= BuildColumnList()

  whereClause = AppSession.GetDatabase().MontaCriteriosSql(whereClause, True)

  Dim itemsClause As String

  Dim checkedNames = FormStateHelpers.JoinCheckedItemNames(ItemsListView, False, String.Empty)

  itemsClause = checkedNames

  ' The test is written the other way round from the other reports but gives the same result: the
  ' separator appears only for non-empty names.
  itemsClause = StringResources.GetCachedString(1277045744) & If(itemsClause = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & itemsClause

  Dim sql As String

  ' This first part ends with an extra cached string after whereClause, which the second part
  ' lacks.
  sql = StringResources.GetCachedString(1276255705) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276937775), EnderecoService.TipoEntidade.SemDataInicioFim, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & whereClause & StringResources.GetCachedString(1276238168)
  sql &= StringResources.GetCachedString(1276776033)
  ' BuildKeyString is called again with identical arguments rather than reusing the first result.
  sql &= StringResources.GetCachedString(1276254406) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276937775), EnderecoService.TipoEntidade.SemDataInicioFim, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & whereClause
  sql &= StringResources.GetCachedString(1276644595) & itemsClause

  If _isEmbedded Then

    ' The title has no extraFilter suffix, and the five-entry array is shared with the Fill call
    ' below.
    AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276258229), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277054351), StringResources.GetCachedString(1276832721)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

  Else

    _listLoader.Fill(StringResources.GetCachedString(1276258229), sql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277054351), StringResources.GetCachedString(1276832721)}, True, True, Nothing)

  End If

  Exit Sub

goexp:

  NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

End Sub

''' <summary>
''' This method has no On Error handler, so any exception reaches the caller rather than being shown
''' through NORRARA.Geral.ExibeErros.
''' </summary>
Private Sub RunTotalsReport()

  ' Same fragments as RunLabelReport but with a third pair of cached strings around the search
  ' text; BuildCheckedItemsFilter is again absent.
  Dim whereClause As String = If(Val(NameTextBox.Text) <> 0, StringResources.GetCachedString(1276239388) & Val(NameTextBox.Text), String.Empty) & If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1276239438) & Val(FilterTextBox.Text), String.Empty) & If(FilterComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276239803) & Val(FilterComboBox.Text)) & BuildFilterClause(True) & StringResources.GetCachedString(1276239844) & AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True) & StringResources.GetCachedString(1276239830) & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) & If(SearchTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276241693) & Replace(SearchTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316))

  whereClause &= BuildColumnList()

  whereClause = AppSession.GetDatabase().MontaCriteriosSql(whereClause, True)

  Dim itemsClause As String

  ' True here, and the joined names follow the cached joiner with no prefix, as in
  ' RunGroupedReport.
  Dim checkedNames = FormStateHelpers.JoinCheckedItemNames(ItemsListView, True, String.Empty)

  itemsClause = checkedNames

  ' One query part: the processed criteria and item names are concatenated with no second
  ' MontaCriteriosSql pass.
  Dim sql As String = StringResources.GetCachedString(1276258243) & whereClause & StringResources.GetCachedString(1276644595) & itemsClause

  If _isEmbedded Then

    ' This call passes a cached string as the third argument where the other reports pass
    ' String.Empty, and the Fill call below has no matching argument. The 12-entry array ends with
    ' ReportHelper quantity, footer and delimiter texts instead of '@' runs.
    AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276257742), sql, {StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True)}, StringResources.GetCachedString(1276257560), -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

  Else

    _listLoader.Fill(StringResources.GetCachedString(1276257742), sql, {StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True)}, True, True, Nothing)

  End If

End Sub

End Class
