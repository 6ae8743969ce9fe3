' Builds database criteria from the form's search controls and turns them into three printable
' reports: a summary, a detail report and a listing. Each report method joins criteria fragments
' taken from cached string resources with the typed filter values, adds the period, kind,
' association and position criteria, and passes the joined text once through MontaCriteriosSql.
' The summary and detail methods first run their query to total some amount columns, then append a
' second query segment that carries those totals. The listing method instead chains several
' segments over variants of the same criteria. Each finished query goes to the print preview form
' when _isLoaded is set, and to _reportSender otherwise. OpenRecordEditor opens the record editor
' on the grid's selected row, ResetFilters restores the search controls to their defaults, and
' BuildComboFilter supplies the association fragment that all three reports use.
Partial Public NotInheritable Class ReportForm3
    Inherits System.Windows.Forms.Form

#Region "Sub's e Fun‡äes"

    ''' <summary>
    ''' Produces the summary report: builds the criteria, sums two amount columns over the matching
    ''' rows, then sends a query that carries those sums, followed by a tooltip header, to the
    ''' preview form or to the report sender.
    ''' </summary>
    Private Sub PrintSummaryReport()
        Try
            Dim sSql As String
            Dim sSql2 As String
            Dim rs As NORRARA.Dados.Recordset = Nothing

            ' Each filter is added only when its control holds a usable value. Val returns 0 for
            ' empty or non-numeric text, so "" or "abc" in a value box adds nothing, while
            ' "150abc" adds the fragment with 150. A typed value of 0 can never be used as a
            ' filter. Reference text is trimmed before both the test and its use, but remarks text
            ' is not, so a remarks box holding only spaces still adds its LIKE fragment. Single
            ' quotes are doubled so the typed text stays inside a quoted literal.
            sSql = If(RemarksTextBox.Text <> String.Empty, StringResources.GetCachedString(1276560575) & AppSession.GetDatabase().CarLike & Replace(RemarksTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                   If(Val(MinValueTextBox.Text) <> 0, StringResources.GetCachedString(1276560619) & Val(MinValueTextBox.Text), String.Empty) & _
                   BuildCheckedItemsText() & _
                   If(Val(SupplierTextBox.Text) <> 0, StringResources.GetCachedString(1276560588) & Val(SupplierTextBox.Text), String.Empty) & _
                   If(Trim(ReferenceTextBox.Text) <> String.Empty, StringResources.GetCachedString(1276560434) & Replace(Trim(ReferenceTextBox.Text), "'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & _
                   If(Val(MaxValueTextBox.Text) <> 0, StringResources.GetCachedString(1276560404) & Val(MaxValueTextBox.Text), String.Empty) & _
                   BuildPeriodCriteria() & _
                   BuildComboFilter(StringResources.GetCachedString(1276708845)) & _
                   StringResources.GetCachedString(1276569104)

            ' With ActiveCheckBox ticked, a fragment is added that holds the literal 1 and both
            ' issue dates converted by CDataDB. The end date goes in before the start date, so the
            ' resource fragments around them must keep that order.
            sSql &= If(Not ActiveCheckBox.Checked, String.Empty, StringResources.GetCachedString(1276560505) & 1 & StringResources.GetCachedString(1276560647) & AppSession.GetDatabase().CDataDB(CStr(IssueEndDatePicker.Value), True) & StringResources.GetCachedString(1276560760) & AppSession.GetDatabase().CDataDB(CStr(IssueStartDatePicker.Value), True) & StringResources.GetCachedString(1276560045))

            sSql &= BuildKindCriteria()

            ' Position filtering is skipped when the combo shows the sentinel resource text.
            ' Values 3 and 5 each map to a fixed fragment. Any other value is appended as a
            ' number: text "7 - x" gives Val 7, and non-numeric text gives 0, which is still
            ' appended.
            If (PositionComboBox.Text <> StringResources.GetCachedString(1276644933)) Then
                If (Val(PositionComboBox.Text) = 3) Then
                    sSql &= StringResources.GetCachedString(1276560001)
                ElseIf (Val(PositionComboBox.Text) = 5) Then
                    sSql &= StringResources.GetCachedString(1276559923)
                Else
                    sSql = sSql & StringResources.GetCachedString(1276559977) & Val(PositionComboBox.Text)
                End If
            End If

            ' MontaCriteriosSql runs once, after every fragment is joined. The totals query and
            ' the report segment below both reuse this result, so both see exactly the same
            ' criteria.
            sSql = AppSession.GetDatabase().MontaCriteriosSql(sSql, True)

            Dim sToolTipHeader As String
            Dim g, gDeduc As Double

            ' The header lists the checked item names from ResultListView after a fixed title
            ' resource. The joining resource is inserted only when at least one name is checked,
            ' so an empty selection leaves just the title.
            sToolTipHeader = FormStateHelpers.JoinCheckedItemNames(ResultListView, False, String.Empty)
            sToolTipHeader = StringResources.GetCachedString(1276551532) & If(sToolTipHeader <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & sToolTipHeader

            '> Calcula os Totais
            '
            sSql2 = StringResources.GetCachedString(1276569152) & sSql

            ' sSql2 holds the totals query at this point: a summary prefix resource followed by
            ' the criteria. Both totals start at zero, so a query that returns no rows reports
            ' zero sums.
            g = 0
            gDeduc = 0
            ' The recordset is walked only when TBExecutaSql reports more than zero rows;
            ' otherwise rs is never read. ValorCalculo converts each field value before it is
            ' added to the Double totals.
            If AppSession.GetDatabase().TBExecutaSql(sSql2, rs, String.Empty, True, String.Empty, False) > 0 Then
                Do While Not rs.EOF
                    g = g + NORRARA.Numeros.ValorCalculo(rs.Value(StringResources.GetCachedString(1276568780)))
                    gDeduc = gDeduc + NORRARA.Numeros.ValorCalculo(rs.Value(StringResources.GetCachedString(1276287986)))
                    rs.MoveNext()
                Loop
            End If
            ' The recordset reference is dropped here so it is not held while the report query is
            ' assembled.
            rs = Nothing

            ' The executed totals query is kept as the first segment. After the separator resource
            ' comes a second segment with two CDataDB() values, then g and gDeduc, each converted
            ' by CStr and then ValExStr, in that order, and then the same criteria again. The
            ' report side must read the values in this order.
            sSql2 &= StringResources.GetCachedString(1276776033)
            sSql2 = sSql2 & StringResources.GetCachedString(1276568792) & AppSession.GetDatabase().CDataDB() & _
                    StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & _
                    StringResources.GetCachedString(1276568581) & NORRARA.Numeros.ValExStr(CStr(g), True) & _
                    StringResources.GetCachedString(1276644857) & NORRARA.Numeros.ValExStr(CStr(gDeduc), True) & _
                    StringResources.GetCachedString(1276569023) & sSql
            ' The header follows its own separator resource at the end of the query text, after
            ' every data segment.
            sSql2 = sSql2 & StringResources.GetCachedString(1276644595) & sToolTipHeader

            ' The title resource, the query and the format array are identical on both paths; only
            ' the destination and the trailing arguments differ. The array has ten entries, and
            ' one of them is 40 "@" characters followed by a resource string.
            If _isLoaded Then
                AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276568917), sSql2, _
                    New String() {StringResources.GetCachedString(1276644140), _
                                  StringResources.GetCachedString(1276844944), _
                                  StringResources.GetCachedString(1277038934), _
                                  StringResources.GetCachedString(1276833962), _
                                  StringResources.GetCachedString(1276833962), _
                                  StringResources.GetCachedString(1276829225), _
                                  New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, _
                    String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Else
                ' With no loaded preview, _reportSender receives the same title, query and format
                ' array, and ConfigureSource's extra arguments are replaced by True, True,
                ' Nothing.
                _reportSender.Fill(StringResources.GetCachedString(1276568917), sSql2, _
                    New String() {StringResources.GetCachedString(1276644140), _
                                  StringResources.GetCachedString(1276844944), _
                                  StringResources.GetCachedString(1277038934), _
                                  StringResources.GetCachedString(1276833962), _
                                  StringResources.GetCachedString(1276833962), _
                                  StringResources.GetCachedString(1276829225), _
                                  New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, _
                    True, True, Nothing)
            End If
            rs = Nothing
        Catch err As Exception
            ' Any failure in building, querying or sending is shown through ExibeErros and is not
            ' rethrown, so the caller carries on with no report produced.
            NORRARA.Geral.ExibeErros(err, String.Empty)
        End Try
    End Sub


    ''' <summary>
    ''' Produces the detail report. The criteria are built exactly as in PrintSummaryReport, but it
    ''' uses a different prefix, sums three amount columns and uses a twelve-entry format array.
    ''' </summary>
    Private Sub PrintDetailReport()
        Try
            ' These criteria must stay in step with the other two report methods. The same filters
            ' appear in each, so a new search control needs adding in all three.
            Dim sSql As String = If(RemarksTextBox.Text <> String.Empty, StringResources.GetCachedString(1276560575) & AppSession.GetDatabase().CarLike & Replace(RemarksTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                   If(Val(MinValueTextBox.Text) <> 0, StringResources.GetCachedString(1276560619) & Val(MinValueTextBox.Text), String.Empty) & _
                   BuildCheckedItemsText() & _
                   If(Val(SupplierTextBox.Text) <> 0, StringResources.GetCachedString(1276560588) & Val(SupplierTextBox.Text), String.Empty) & _
                   If(Trim(ReferenceTextBox.Text) <> String.Empty, StringResources.GetCachedString(1276560434) & Replace(Trim(ReferenceTextBox.Text), "'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & _
                   If(Val(MaxValueTextBox.Text) <> 0, StringResources.GetCachedString(1276560404) & Val(MaxValueTextBox.Text), String.Empty) & _
                   BuildPeriodCriteria() & _
                   BuildComboFilter(StringResources.GetCachedString(1276708845)) & _
                   StringResources.GetCachedString(1276569104)

            ' This is the same active-period fragment as in the summary report, again with the end
            ' date before the start date.
            sSql &= If(Not ActiveCheckBox.Checked, String.Empty, StringResources.GetCachedString(1276560505) & 1 & StringResources.GetCachedString(1276560647) & AppSession.GetDatabase().CDataDB(CStr(IssueEndDatePicker.Value), True) & StringResources.GetCachedString(1276560760) & AppSession.GetDatabase().CDataDB(CStr(IssueStartDatePicker.Value), True) & StringResources.GetCachedString(1276560045))

            sSql &= BuildKindCriteria()

            ' The position mapping matches the other reports: 3 and 5 give fixed fragments, and
            ' any other value is appended as the number Val reads from the text.
            If (PositionComboBox.Text <> StringResources.GetCachedString(1276644933)) Then
                If (Val(PositionComboBox.Text) = 3) Then
                    sSql &= StringResources.GetCachedString(1276560001)
                ElseIf (Val(PositionComboBox.Text) = 5) Then
                    sSql &= StringResources.GetCachedString(1276559923)
                Else
                    sSql = sSql & StringResources.GetCachedString(1276559977) & Val(PositionComboBox.Text)
                End If
            End If

            ' As in the summary report, this single MontaCriteriosSql result feeds both the totals
            ' query and the report segment.
            sSql = AppSession.GetDatabase().MontaCriteriosSql(sSql, True)

            Dim sSql2 As String
            Dim rs As NORRARA.Dados.Recordset
            Dim sToolTipHeader As String
            ' These totals are Decimal, while the summary report sums into Double. Each
            ' ValueDouble result is added to a Decimal running total.
            Dim g, gDeduc, gAcresc As Decimal

            sToolTipHeader = FormStateHelpers.JoinCheckedItemNames(ResultListView, False, String.Empty)
            sToolTipHeader = StringResources.GetCachedString(1276551532) & If(sToolTipHeader <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & sToolTipHeader

            '> Calcula os Totais
            '
            sSql2 = StringResources.GetCachedString(1276568098) & sSql

            ' All three totals start at zero, so an empty result produces zero sums in the second
            ' segment.
            g = 0
            gDeduc = 0
            gAcresc = 0
            rs = Nothing
            If AppSession.GetDatabase().TBExecutaSql(sSql2, rs, String.Empty, True, String.Empty, False) > 0 Then
                Do While Not rs.EOF
                    ' The same field name resources used in the summary report name the first two
                    ' columns, and a third name is read into gAcresc. Every read passes 9 as the
                    ' second argument.
                    g = g + rs.ValueDouble(StringResources.GetCachedString(1276568780), 9)
                    gDeduc = gDeduc + rs.ValueDouble(StringResources.GetCachedString(1276287986), 9)
                    gAcresc = gAcresc + rs.ValueDouble(StringResources.GetCachedString(1276567791), 9)
                    rs.MoveNext()
                Loop
            End If
            rs = Nothing

            sSql2 &= StringResources.GetCachedString(1276776033)
            ' There are three CDataDB() values, then g, gDeduc and gAcresc in that order, each
            ' joined by the separator resource. A consumer of the second segment depends on this
            ' count and order.
            sSql2 = sSql2 & StringResources.GetCachedString(1276568792) & AppSession.GetDatabase().CDataDB() & _
                    StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & _
                    StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & _
                    StringResources.GetCachedString(1276567744) & NORRARA.Numeros.ValExStr(CStr(g), True) & _
                    StringResources.GetCachedString(1276644857) & NORRARA.Numeros.ValExStr(CStr(gDeduc), True) & _
                    StringResources.GetCachedString(1276644857) & NORRARA.Numeros.ValExStr(CStr(gAcresc), True) & _
                    StringResources.GetCachedString(1276567669) & sSql
            sSql2 = sSql2 & StringResources.GetCachedString(1276644595) & sToolTipHeader

            If _isLoaded Then
                ' This format array has twelve entries and contains a run of 25 "@" characters,
                ' against ten entries and 40 characters in the summary report.
                AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276567815), sSql2, _
                    New String() {StringResources.GetCachedString(1276644140), _
                                  StringResources.GetCachedString(1276844944), _
                                  StringResources.GetCachedString(1277038934), _
                                  StringResources.GetCachedString(1276833962), _
                                  StringResources.GetCachedString(1276833962), _
                                  StringResources.GetCachedString(1276833962), _
                                  StringResources.GetCachedString(1276829225), _
                                  New String("@"c, 25) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, _
                    String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Else
                ' The Fill call mirrors the preview call above, using the same title resource,
                ' query and twelve-entry array.
                _reportSender.Fill(StringResources.GetCachedString(1276567815), sSql2, _
                    New String() {StringResources.GetCachedString(1276644140), _
                                  StringResources.GetCachedString(1276844944), _
                                  StringResources.GetCachedString(1277038934), _
                                  StringResources.GetCachedString(1276833962), _
                                  StringResources.GetCachedString(1276833962), _
                                  StringResources.GetCachedString(1276833962), _
                                  StringResources.GetCachedString(1276829225), _
                                  New String("@"c, 25) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, _
                    True, True, Nothing)
            End If
            rs = Nothing
        Catch err As Exception
            ' Errors are reported to the user and swallowed, the same as in the other report
            ' methods.
            NORRARA.Geral.ExibeErros(err, String.Empty)
        End Try
    End Sub


    ''' <summary>
    ''' Opens RecordEditForm3. When the key is non-negative and the category is one it knows, it
    ''' copies two codes from the grid's current row (ResultGrid.Row) into the editor and loads that
    ''' record.
    ''' </summary>
    Private Sub OpenRecordEditor(ByVal vKey As Integer, ByVal nLin As Integer)
        ' With On Error Resume Next, any failing statement is skipped and execution continues. If
        ' one code assignment fails, LoadRecord may still run with the other box unchanged.
        On Error Resume Next

        ' A negative key only shows or activates the editor, without filling either code box.
        If vKey < 0 Then

            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm3, _
                False, False, True, True, _
                StringResources.GetCachedString(1276643613), _
                DialogMode.Normal, _
                DialogResult.None)
        Else
            ' The category decides which grid columns hold the two codes. Val reads the leading
            ' number of the combo text, so "2 - x" selects Case 2.
            Select Case Val(CategoryComboBox.Text)

                ' For these categories, column 0 becomes the product code and column 1 the
                ' secondary code. Both are set only when ShowOrActivateForm returns True, and both
                ' are set before LoadRecord runs.
                Case 0, 1, 3, 4, 8, 13, 15
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm3, _
                    False, False, True, True, _
                    StringResources.GetCachedString(1276643613), _
                    DialogMode.Normal, _
                    DialogResult.None) Then
                        AppHost.AppSession.RecordEditForm3.ProductCodeBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                        AppHost.AppSession.RecordEditForm3.SecondaryCodeBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 1)
                        AppHost.AppSession.RecordEditForm3.LoadRecord()
                    End If
                ' Category 2 uses the opposite mapping: the product code comes from column 3 and
                ' the secondary code from column 2.
                Case 2
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm3, _
                    False, False, True, True, _
                    StringResources.GetCachedString(1276643613), _
                    DialogMode.Normal, _
                    DialogResult.None) Then
                        AppHost.AppSession.RecordEditForm3.ProductCodeBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 3)
                        AppHost.AppSession.RecordEditForm3.SecondaryCodeBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 2)
                        AppHost.AppSession.RecordEditForm3.LoadRecord()
                    End If
                ' Categories 9 to 12 use the same column 0 and column 1 mapping as the first case.
                Case 9, 10, 11, 12
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm3, _
                    False, False, True, True, _
                    StringResources.GetCachedString(1276643613), _
                    DialogMode.Normal, _
                    DialogResult.None) Then
                        AppHost.AppSession.RecordEditForm3.ProductCodeBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                        AppHost.AppSession.RecordEditForm3.SecondaryCodeBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 1)
                        AppHost.AppSession.RecordEditForm3.LoadRecord()
                    End If
                ' For any other category the editor is only shown, with its fields left as they
                ' were.
                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm3, _
                    False, False, True, True, _
                    StringResources.GetCachedString(1276643613), _
                    DialogMode.Normal, _
                    DialogResult.None)
            End Select
        End If

        ' This restores normal error handling before the method returns.
        On Error GoTo 0
    End Sub


    ''' <summary>
    ''' Restores the search controls to their defaults. bUseUltimo ends the range today; otherwise
    ''' the end date is one year after today. bInclui selects the status entry that
    ''' LocalizaItemCombo finds for a resource string; otherwise the first status entry is chosen.
    ''' </summary>
    Public Sub ResetFilters(ByVal bInclui As Boolean, ByVal bUseUltimo As Boolean)

        EndDatePicker.Value = If(bUseUltimo, Today, DateAdd(DateInterval.Year, 1, Today))
        ' The start date is set to a fixed early date literal, whatever the parameters.
        StartDatePicker.Value = #1/1/1753#
        ActiveCheckBox.Checked = False

        If bInclui Then
            ' The index LocalizaItemCombo returns is assigned directly, and -1 is passed as its
            ' last argument.
            StatusComboBox.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusComboBox, StringResources.GetCachedString(1276963728), True, True, -1)
        Else
            StatusComboBox.SelectedIndex = 0
        End If
        ' Index 0 of the position combo is the entry the report methods compare against the
        ' sentinel, so no position fragment is added unless that entry's text differs.
        PositionComboBox.SelectedIndex = 0

        '> Limpando controles de Pesquisa
        '
        DocumentTextBox.Text = String.Empty
        ' Emptying the value boxes makes Val return 0, so the report methods drop these filters on
        ' their next run.
        MinValueTextBox.Text = String.Empty
        ReferenceTextBox.Text = String.Empty
        SupplierTextBox.Text = String.Empty
        MaxValueTextBox.Text = String.Empty
        RemarksTextBox.Text = String.Empty
        ' Setting SelectedIndex to 0 on an empty combo would throw, so the association combo is
        ' reset only when it has items.
        If AssociationComboBox.Items.Count > 0 Then
            AssociationComboBox.SelectedIndex = 0
        End If

    End Sub


    ''' <summary>
    ''' Produces the listing report. It builds the criteria without the closing resource the other
    ''' reports append, adds a name filter, and chains five query segments over variants of that
    ''' criteria. No totals query is run.
    ''' </summary>
    Private Sub PrintListingReport()
        Try
            Dim sToolTipHeader, sSql2 As String
            ' The filter fragments match the other reports, except that this text does not end
            ' with the fragment the summary and detail reports append after BuildComboFilter.
            Dim sSql As String = If(RemarksTextBox.Text <> String.Empty, StringResources.GetCachedString(1276560575) & AppSession.GetDatabase().CarLike & Replace(RemarksTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                   If(Val(MinValueTextBox.Text) <> 0, StringResources.GetCachedString(1276560619) & Val(MinValueTextBox.Text), String.Empty) & _
                   BuildCheckedItemsText() & _
                   If(Val(SupplierTextBox.Text) <> 0, StringResources.GetCachedString(1276560588) & Val(SupplierTextBox.Text), String.Empty) & _
                   If(Trim(ReferenceTextBox.Text) <> String.Empty, StringResources.GetCachedString(1276560434) & Replace(Trim(ReferenceTextBox.Text), "'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & _
                   If(Val(MaxValueTextBox.Text) <> 0, StringResources.GetCachedString(1276560404) & Val(MaxValueTextBox.Text), String.Empty) & _
                   BuildPeriodCriteria() & _
                   BuildComboFilter(StringResources.GetCachedString(1276708845))

            sSql &= If(Not ActiveCheckBox.Checked, String.Empty, StringResources.GetCachedString(1276560505) & 1 & StringResources.GetCachedString(1276560647) & AppSession.GetDatabase().CDataDB(CStr(IssueEndDatePicker.Value), True) & StringResources.GetCachedString(1276560760) & AppSession.GetDatabase().CDataDB(CStr(IssueStartDatePicker.Value), True) & StringResources.GetCachedString(1276560045))

            ' BuildNameFilterSql(False) is applied only in the listing report, after the kind
            ' criteria.
            sSql = sSql & BuildKindCriteria() & BuildNameFilterSql(False)

            If (PositionComboBox.Text <> StringResources.GetCachedString(1276644933)) Then
                If (Val(PositionComboBox.Text) = 3) Then
                    sSql &= StringResources.GetCachedString(1276560001)
                ElseIf (Val(PositionComboBox.Text) = 5) Then
                    sSql &= StringResources.GetCachedString(1276559923)
                Else
                    sSql = sSql & StringResources.GetCachedString(1276559977) & Val(PositionComboBox.Text)
                End If
            End If

            ' From here sSql is already in final form. The later segments still pass altered
            ' copies of it through MontaCriteriosSql again.
            sSql = AppSession.GetDatabase().MontaCriteriosSql(sSql, True)

            sToolTipHeader = FormStateHelpers.JoinCheckedItemNames(ResultListView, False, String.Empty)
            ' The listing uses a different title resource for its header; the joining rule for the
            ' checked names is the same as in the other reports.
            sToolTipHeader = StringResources.GetCachedString(1276545818) & If(sToolTipHeader <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & sToolTipHeader

            ' The first segment embeds today's date through CDataDB and an address key built for
            ' the Cliente entity and the Cobranca record type. The same key call is repeated in
            ' every later segment.
            sSql2 = StringResources.GetCachedString(1276567877) & AppSession.GetDatabase().CDataDB(Today.ToString(), True) & _
                    StringResources.GetCachedString(1276571167) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) & _
                    StringResources.GetCachedString(1276645201) & sSql

            ' Segments are joined by the separator resource. Each later segment starts with its
            ' own prefix resource and two CDataDB() values.
            sSql2 &= StringResources.GetCachedString(1276776033)
            sSql2 = sSql2 & StringResources.GetCachedString(1276570797) & AppSession.GetDatabase().CDataDB() & _
                    StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & _
                    StringResources.GetCachedString(1276570649) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) & _
                    StringResources.GetCachedString(1276645201) & AppSession.GetDatabase().MontaCriteriosSql(sSql, True) & _
                    StringResources.GetCachedString(1276570904)

            sSql2 &= StringResources.GetCachedString(1276776033)
            ' The third segment replaces one resource substring of the criteria with another,
            ' appends a suffix resource, and then passes the result through MontaCriteriosSql.
            sSql2 = sSql2 & StringResources.GetCachedString(1276570271) & AppSession.GetDatabase().CDataDB() & _
                    StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & _
                    StringResources.GetCachedString(1276570209) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) & _
                    StringResources.GetCachedString(1276645201) & AppSession.GetDatabase().MontaCriteriosSql(Replace(sSql, StringResources.GetCachedString(1276563186), StringResources.GetCachedString(1276563160)) & StringResources.GetCachedString(1276562950), True) & _
                    StringResources.GetCachedString(1276570423)

            sSql2 &= StringResources.GetCachedString(1276776033)
            ' The fourth segment makes the opposite replacement from the third and appends a
            ' different suffix. Both segments are closed by the same resource.
            sSql2 = sSql2 & StringResources.GetCachedString(1276570397) & AppSession.GetDatabase().CDataDB() & _
                    StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & _
                    StringResources.GetCachedString(1276569829) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) & _
                    StringResources.GetCachedString(1276645201) & AppSession.GetDatabase().MontaCriteriosSql(Replace(sSql, StringResources.GetCachedString(1276563160), StringResources.GetCachedString(1276563186)) & StringResources.GetCachedString(1276562610), True) & _
                    StringResources.GetCachedString(1276570423)

            sSql2 &= StringResources.GetCachedString(1276776033)
            ' The fifth segment removes the third segment's suffix text from the criteria and
            ' appends another suffix. It shares its middle resource with the fourth segment.
            sSql2 = sSql2 & StringResources.GetCachedString(1276570044) & AppSession.GetDatabase().CDataDB() & _
                    StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & _
                    StringResources.GetCachedString(1276569829) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Cobranca) & _
                    StringResources.GetCachedString(1276645201) & AppSession.GetDatabase().MontaCriteriosSql(Replace(sSql, StringResources.GetCachedString(1276562950), String.Empty) & StringResources.GetCachedString(1276562438), True) & _
                    StringResources.GetCachedString(1276570423)

            ' As in the other reports, the tooltip header is appended last, after the separator
            ' resource.
            sSql2 = sSql2 & StringResources.GetCachedString(1276644595) & sToolTipHeader

            If _isLoaded Then
                ' The listing's format array has twelve entries and contains three "@" runs, of
                ' 21, 15 and 22 characters.
                AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276569866), sSql2, _
                    New String() {StringResources.GetCachedString(1276644140), _
                                  StringResources.GetCachedString(1276644140), _
                                  StringResources.GetCachedString(1276844944), _
                                  StringResources.GetCachedString(1276562931), _
                                  New String("@"c, 21) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1276833962), _
                                  StringResources.GetCachedString(1276833962), _
                                  StringResources.GetCachedString(1276149530), _
                                  New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1277051744), _
                                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                  New String("@"c, 22) & StringResources.GetCachedString(1276641638)}, _
                    String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Else
                _reportSender.Fill(StringResources.GetCachedString(1276569866), sSql2, _
                    New String() {StringResources.GetCachedString(1276644140), _
                                  StringResources.GetCachedString(1276644140), _
                                  StringResources.GetCachedString(1276844944), _
                                  StringResources.GetCachedString(1276562931), _
                                  New String("@"c, 21) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1276833962), _
                                  StringResources.GetCachedString(1276833962), _
                                  StringResources.GetCachedString(1276149530), _
                                  New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                                  StringResources.GetCachedString(1277051744), _
                                  StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                  New String("@"c, 22) & StringResources.GetCachedString(1276641638)}, _
                    True, True, Nothing)
            End If
        Catch err As Exception
            ' Failures are shown through ExibeErros and swallowed, as in the other report methods.
            NORRARA.Geral.ExibeErros(err, String.Empty)
        End Try
    End Sub


    ''' <summary>
    ''' Returns the association criterion for the given field name, wrapped in the separator
    ''' resource on both sides. With no usable association it returns the two separators with
    ''' nothing between them, and callers concatenate the result without checking it.
    ''' </summary>
    Private Function BuildComboFilter(ByVal sCampo As String) As String
        Dim sFiltro As String = String.Empty

        ' The sentinel resource text means no association is selected. Any other text is cut at
        ' its delimiter by TrimAtDelimiter before it is used.
        If AssociationComboBox.Text <> StringResources.GetCachedString(1276644933) Then
            sFiltro = FormStateHelpers.TrimAtDelimiter(AssociationComboBox.Text, True)
        End If

        ' Text that is blank after trimming adds no field condition, so only the wrapping
        ' separators remain.
        If Trim(sFiltro) <> String.Empty Then
            sFiltro = StringResources.GetCachedString(1276685770) & sCampo & StringResources.GetCachedString(1276207006) & sFiltro & StringResources.GetCachedString(1276885380)
        End If

        ' The separators are added even when sFiltro is empty, so every caller receives a fragment
        ' of the same shape.
        sFiltro = StringResources.GetCachedString(1276644595) & sFiltro & StringResources.GetCachedString(1276644595)
        Return sFiltro
    End Function

#End Region

End Class
