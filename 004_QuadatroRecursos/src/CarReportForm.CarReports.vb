' Builds report queries from the form's filter controls and hands them either to the shared print
' preview form or to this form's own list loader. It also sends link clicks and result-grid clicks
' on to other editor and search forms. Each of the three print methods builds a criteria string
' from the text boxes, combo box, date pickers and BuildFilterClause. It passes that string
' through the database's MontaCriteriosSql and splices the result into every segment of a
' multi-part query, followed by a caption made from the checked list items. _isEmbedded picks the
' destination, and both destinations get the same name, query text and string array.
Partial Public NotInheritable Class CarReportForm
    Inherits Form

    Private Sub PrintCarReport()

        ' Any runtime error while building or sending the query jumps to trata_erro, which shows
        ' the exception through ExibeErros and ends the method.
        On Error GoTo trata_erro

        Dim criteria As String
        Dim columns As String
        Dim sql As String

        ' Val turns each text into a number, and empty or non-numeric text gives 0, so that
        ' condition is left out: "42" adds the resource prefix plus 42, "abc" adds nothing. The
        ' combo box is skipped only when its text equals one resource string. End date comes
        ' before start date. Search text has single quotes doubled so it can sit inside a quoted
        ' literal: O'Neil becomes O''Neil.
        criteria = If(Val(NameTextBox.Text) <> 0, StringResources.GetCachedString(1276239388) & Val(NameTextBox.Text), String.Empty) & _
                   If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1276239438) & Val(FilterTextBox.Text), String.Empty) & _
                   If(FilterComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276239803) & Val(FilterComboBox.Text)) & _
                   BuildFilterClause(True) & _
                   StringResources.GetCachedString(1276239844) & AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True) & _
                   StringResources.GetCachedString(1276239830) & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) & _
                   If(SearchTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276239616) & Replace(SearchTextBox.Text, "'", "''") & StringResources.GetCachedString(1276189780))

        ' The column list is appended after the fixed conditions, so MontaCriteriosSql receives
        ' both together.
        criteria = criteria & BuildColumnList()

        ' The value MontaCriteriosSql returns replaces the raw text and is reused unchanged in
        ' both query segments below, so changing it here changes both.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim filterCaption As String
        filterCaption = FormStateHelpers.JoinCheckedItemNames(ItemsListView, False, String.Empty)

        ' The separator is inserted only when at least one item is checked; with nothing checked
        ' the caption is just the prefix string.
        filterCaption = StringResources.GetCachedString(1277063655) & If(filterCaption <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & filterCaption

        columns = String.Empty
        ' Builds 36 entries, each a resource prefix followed by its index, with the separator
        ' placed only between entries: the first has no separator and entries 2 through 36 each
        ' get one.
        For f As Integer = 1 To 36
            columns = columns & If(columns = String.Empty, String.Empty, StringResources.GetCachedString(1276919283)) & StringResources.GetCachedString(1276239089) & f
        Next
        columns = StringResources.GetCachedString(1276645193) & columns & StringResources.GetCachedString(1276644587)

        ' The two query segments share the same column list and criteria and are joined by
        ' resource 1276776033. After them, resource 1276644595, which BuildFilterClause also uses
        ' as its split delimiter, comes before the caption.
        sql = StringResources.GetCachedString(1276239065) & columns & StringResources.GetCachedString(1276239238) & criteria
        sql = sql & StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276238475) & columns & StringResources.GetCachedString(1276238546) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & filterCaption

        ' When embedded, the query goes to the application's print preview form and this form's
        ' list is not filled.
        If _isEmbedded = True Then
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276238830), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), New String(CChar("@"), 60) & StringResources.GetCachedString(1276641638), New String(CChar("@"), 60) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        ' Same report name, query and eight-entry string array as the embedded call, so a change
        ' to either call has to be copied to the other.
        _listLoader.Fill(StringResources.GetCachedString(1276238830), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), New String(CChar("@"), 60) & StringResources.GetCachedString(1276641638), New String(CChar("@"), 60) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        Exit Sub
trata_erro:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    Private Sub PrintCarListing()

        On Error GoTo trata_erro

        Dim criteria As String
        Dim sql As String

        ' Same criteria and column list as PrintCarReport; only the caption prefix and the query
        ' segments below differ.
        criteria = If(Val(NameTextBox.Text) <> 0, StringResources.GetCachedString(1276239388) & Val(NameTextBox.Text), String.Empty) & _
                   If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1276239438) & Val(FilterTextBox.Text), String.Empty) & _
                   If(FilterComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276239803) & Val(FilterComboBox.Text)) & _
                   BuildFilterClause(True) & _
                   StringResources.GetCachedString(1276239844) & AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True) & _
                   StringResources.GetCachedString(1276239830) & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) & _
                   If(SearchTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276239616) & Replace(SearchTextBox.Text, "'", "''") & StringResources.GetCachedString(1276189780))

        criteria = criteria & BuildColumnList()

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim filterCaption As String
        filterCaption = FormStateHelpers.JoinCheckedItemNames(ItemsListView, False, String.Empty)

        filterCaption = StringResources.GetCachedString(1276182296) & If(filterCaption <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & filterCaption

        sql = StringResources.GetCachedString(1276238808) & criteria
        sql = sql & StringResources.GetCachedString(1276776033)
        ' The middle segment puts the database's CarData value into the query twice around a
        ' resource string, then adds the criteria and a closing string.
        sql = sql & StringResources.GetCachedString(1276237841) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276238262) & criteria & StringResources.GetCachedString(1276238168)

        ' Three segments in total, joined by the same separator as in PrintCarReport, each
        ' carrying the same criteria.
        sql = sql & StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276241566) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276241616) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & filterCaption

        If _isEmbedded = True Then
            ' This report's string array has seven entries, and its first entry is repeated; the
            ' non-embedded call below passes the same array.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276241899), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), New String(CChar("@"), 60) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        _listLoader.Fill(StringResources.GetCachedString(1276241899), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), New String(CChar("@"), 60) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        Exit Sub
trata_erro:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    Private Sub PrintCheckedReport()

        On Error GoTo trata_erro

        Dim criteria As String
        Dim sql As String

        Dim detailed As Boolean

        ' Read once, so one value drives the choice of first segment, the extra segment and the
        ' report name suffix.
        detailed = DetailCheckBox.Checked

        ' Differs from the other two reports: BuildCheckedItemsFilter follows BuildFilterClause, a
        ' fixed resource string follows the two dates, and the search text is wrapped in different
        ' resource strings.
        criteria = If(Val(NameTextBox.Text) <> 0, StringResources.GetCachedString(1276239388) & Val(NameTextBox.Text), String.Empty) & _
                   If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1276239438) & Val(FilterTextBox.Text), String.Empty) & _
                   If(FilterComboBox.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276239803) & Val(FilterComboBox.Text)) & _
                   BuildFilterClause(True) & BuildCheckedItemsFilter() & _
                   StringResources.GetCachedString(1276239844) & AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True) & _
                   StringResources.GetCachedString(1276239830) & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) & _
                   StringResources.GetCachedString(1276241700) & _
                   If(SearchTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276241693) & Replace(SearchTextBox.Text, "'", "''") & StringResources.GetCachedString(1276885380))

        criteria = criteria & BuildColumnList()

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim filterCaption As String
        filterCaption = FormStateHelpers.JoinCheckedItemNames(ItemsListView, False, String.Empty)

        filterCaption = StringResources.GetCachedString(1276241748) & If(filterCaption <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & filterCaption

        ' The first segment picks one of two resource strings from detailed, calls CDataDB with no
        ' arguments, and ends with a closing string after the criteria.
        sql = StringResources.GetCachedString(1276903352) & If(detailed = True, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276648305)) & StringResources.GetCachedString(1276241049) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276240934) & criteria & StringResources.GetCachedString(1276240531)
        ' A detailed report gets three segments and a plain one gets two; every segment uses the
        ' same criteria.
        If detailed = True Then
            sql = sql & StringResources.GetCachedString(1276776033)
            sql = sql & StringResources.GetCachedString(1276240434) & criteria
        End If
        sql = sql & StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276240122) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & filterCaption

        If _isEmbedded = True Then
            ' A detailed report gets a suffix on its name; the eleven-entry array starts with the
            ' same resource string four times.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276240210) & If(detailed = True, StringResources.GetCachedString(1276202814), String.Empty), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String(CChar("@"), 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276243611)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        _listLoader.Fill(StringResources.GetCachedString(1276240210) & If(detailed = True, StringResources.GetCachedString(1276202814), String.Empty), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String(CChar("@"), 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276243611)}, True, True, Nothing)
        Exit Sub
trata_erro:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    Public Sub OnCodeLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)

        ' The code is copied only when ShowOrActivateForm returns True; otherwise the other form's
        ' text box is left as it was.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Nenhum, DialogResult.None) = True Then
            AppHost.AppSession.RecordEditorForm5.CodeTextBox.Text = NameTextBox.Text
        End If

    End Sub

    Private Sub UpdateDescriptionFromCode(sender As Object, e As EventArgs)
        ' The key is Val of NameTextBox, so empty or non-numeric text looks up key 0.
        Me.NumberTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(Me.NameTextBox.Text), False)
    End Sub

    Private Sub EditTextField(sender As Object, e As EventArgs)
        ' Opens the lookup dialog with FilterTextBox as its target control and no extra filter
        ' text.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646083), Me.FilterTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)
    End Sub

    Private Sub UpdateNameFromCode(sender As Object, e As EventArgs)
        ' Works like UpdateDescriptionFromCode but takes its key from FilterTextBox and writes to
        ' ValueTextBox, using a different table and field.
        Me.ValueTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644309) & Val(Me.FilterTextBox.Text), False)
    End Sub

    Public Sub OnLookupLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)

        ' FilterTextBox is copied into the editor's PrimaryCodeBox only when the form was shown or
        ' activated.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditor, False, False, True, True, StringResources.GetCachedString(1276646083), DialogMode.Nenhum, DialogResult.None) = True Then
            AppHost.AppSession.RecordEditor.PrimaryCodeBox.Text = FilterTextBox.Text
        End If

    End Sub

    Private Sub RunGridCommand(ByVal row As Integer, ByVal col As Integer)

        ' With Resume Next, a statement that fails is skipped and the next one runs, so a single
        ' bad cell read still lets the remaining copies and LoadRecord go ahead.
        On Error Resume Next

        ' A negative row opens the selection form without copying any cell.
        If row < 0 Then
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ItemSelectionForm, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Nenhum, DialogResult.None)
            Exit Sub
        End If

        ' The cells are read from ResultsGrid.Row, the grid's current row, not from the row
        ' argument; which columns are copied depends on Val of PeriodComboBox.
        Select Case Val(PeriodComboBox.Text)
            Case 17
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ItemSelectionForm, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Nenhum, DialogResult.None) = True Then
                    ' For period 17, column 1 goes to box 04, column 0 to box 01 and column 2 to
                    ' box 05, and then LoadRecord runs.
                    AppHost.AppSession.ItemSelectionForm.GetVisualTextBox04.Text = Me.ResultsGrid.TextMatrix(Me.ResultsGrid.Row, 1)
                    AppHost.AppSession.ItemSelectionForm.GetVisualTextBox01.Text = Me.ResultsGrid.TextMatrix(Me.ResultsGrid.Row, 0)
                    AppHost.AppSession.ItemSelectionForm.GetVisualTextBox05.Text = Me.ResultsGrid.TextMatrix(Me.ResultsGrid.Row, 2)
                    AppHost.AppSession.ItemSelectionForm.LoadRecord()
                End If
            Case 0
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ItemSelectionForm, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Nenhum, DialogResult.None) = True Then
                    AppHost.AppSession.ItemSelectionForm.GetVisualTextBox04.Text = Me.ResultsGrid.TextMatrix(Me.ResultsGrid.Row, 0)
                    ' Characters matching one resource string are removed from column 5 before
                    ' Val, so only the leading number is kept.
                    AppHost.AppSession.ItemSelectionForm.GetVisualTextBox01.Text = Val(Replace(Me.ResultsGrid.TextMatrix(Me.ResultsGrid.Row, 5), StringResources.GetCachedString(1276645193), ""))
                    AppHost.AppSession.ItemSelectionForm.GetVisualTextBox05.Text = Me.ResultsGrid.TextMatrix(Me.ResultsGrid.Row, 1)
                    AppHost.AppSession.ItemSelectionForm.LoadRecord()
                End If
            Case 2
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ItemSelectionForm, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Nenhum, DialogResult.None) = True Then
                    Dim quantity As Integer
                    quantity = 0
                    ' Walks up from the current row to row 1 and stops at the first positive
                    ' column 4 value. If rows 7 and 6 are blank and row 5 holds 123, quantity is
                    ' 123. If no row is positive, the value left is row 1's. At row 0 the loop
                    ' does not run and quantity stays 0.
                    For f As Integer = Me.ResultsGrid.Row To 1 Step -1
                        quantity = Val(Replace(Me.ResultsGrid.TextMatrix(f, 4), StringResources.GetCachedString(1276645193), ""))
                        If quantity > 0 Then Exit For
                    Next
                    AppHost.AppSession.ItemSelectionForm.GetVisualTextBox04.Text = Me.ResultsGrid.TextMatrix(Me.ResultsGrid.Row, 0)
                    AppHost.AppSession.ItemSelectionForm.GetVisualTextBox01.Text = quantity
                    AppHost.AppSession.ItemSelectionForm.GetVisualTextBox05.Text = Me.ResultsGrid.TextMatrix(Me.ResultsGrid.Row, 1)
                    AppHost.AppSession.ItemSelectionForm.LoadRecord()
                End If
            Case 10
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ItemSelectionForm, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Nenhum, DialogResult.None) = True Then
                    Dim quantity As Integer
                    quantity = 0
                    ' Same upward search as period 2, but reading column 5.
                    For f As Integer = Me.ResultsGrid.Row To 1 Step -1
                        quantity = Val(Replace(Me.ResultsGrid.TextMatrix(f, 5), StringResources.GetCachedString(1276645193), ""))
                        If quantity > 0 Then Exit For
                    Next
                    AppHost.AppSession.ItemSelectionForm.GetVisualTextBox04.Text = Me.ResultsGrid.TextMatrix(Me.ResultsGrid.Row, 0)
                    AppHost.AppSession.ItemSelectionForm.GetVisualTextBox01.Text = quantity
                    AppHost.AppSession.ItemSelectionForm.GetVisualTextBox05.Text = Me.ResultsGrid.TextMatrix(Me.ResultsGrid.Row, 1)
                    AppHost.AppSession.ItemSelectionForm.LoadRecord()
                End If
            Case 11, 12, 13, 14
                ' Periods 11 to 14 compare the first three characters of column 0, in upper case,
                ' with a resource string to choose between the search form and the selection form.
                If UCase(Microsoft.VisualBasic.Left(Me.ResultsGrid.TextMatrix(Me.ResultsGrid.Row, 0), 3)) = StringResources.GetCachedString(1276206992) Then
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.SearchForm4, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.Nenhum, DialogResult.None) = True Then
                        AppHost.AppSession.SearchForm4.SearchKeyTextBox.Text = Me.ResultsGrid.TextMatrix(Me.ResultsGrid.Row, 4)
                        AppHost.AppSession.SearchForm4.ValueTextBox.Text = Me.ResultsGrid.TextMatrix(Me.ResultsGrid.Row, 5)
                        AppHost.AppSession.SearchForm4.LoadRecord()
                    End If
                Else
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ItemSelectionForm, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Nenhum, DialogResult.None) = True Then
                        ' In the selection-form branch, column 4 goes to box 04, Val of column 1
                        ' goes to box 01 and column 5 goes to box 05.
                        AppHost.AppSession.ItemSelectionForm.GetVisualTextBox04.Text = Me.ResultsGrid.TextMatrix(Me.ResultsGrid.Row, 4)
                        AppHost.AppSession.ItemSelectionForm.GetVisualTextBox01.Text = Val(Me.ResultsGrid.TextMatrix(Me.ResultsGrid.Row, 1))
                        AppHost.AppSession.ItemSelectionForm.GetVisualTextBox05.Text = Me.ResultsGrid.TextMatrix(Me.ResultsGrid.Row, 5)
                        AppHost.AppSession.ItemSelectionForm.LoadRecord()
                    End If

                End If
            ' Any other period value only opens the selection form and copies nothing.
            Case Else
                FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ItemSelectionForm, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Nenhum, DialogResult.None)
                Exit Sub

        End Select

        ' Turns off the Resume Next handling before the method returns.
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Turns DescriptionTextBox into a clause. Called with True, it also calls itself once with
    ''' False and wraps the two results together. The False call never recurses, so the depth is at
    ''' most one.
    ''' </summary>
    Private Function BuildFilterClause(ByVal primary As Boolean) As String

        ' Blank description gives an empty clause, and the recursive call is skipped too.
        If Trim(DescriptionTextBox.Text) = String.Empty Then Return String.Empty

        Dim clause As String
        Dim parts As Object
        Dim secondary As String

        clause = String.Empty
        ' Wrapping the text in the delimiter at both ends makes the first and last parts empty;
        ' the Trim check below drops them.
        parts = Split(StringResources.GetCachedString(1276644595) & Trim(DescriptionTextBox.Text) & StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276644595))

        If parts Is Nothing = False Then
            For f As Integer = 0 To UBound(parts)
                ' Only parts whose Val is non-zero are used. Given parts 5, abc, 0 and 7, only 5
                ' and 7 become conditions, and a part like 12x is kept with its full trimmed text.
                ' Both tests run because And does not short-circuit.
                If Trim(parts(f)) <> String.Empty And Val(parts(f)) <> 0 Then

                    ' AllOptionRadio picks which of two joiner strings goes between conditions.
                    ' The primary pass uses a different condition prefix for each radio state,
                    ' while the secondary pass uses the same prefix for both.
                    If primary = True Then
                        If AllOptionRadio.Checked = True Then
                            clause = clause & If(clause = String.Empty, String.Empty, StringResources.GetCachedString(1276944465)) & StringResources.GetCachedString(1276243681) & Replace(Trim(parts(f)), "'", "''") & StringResources.GetCachedString(1276645316)
                        Else
                            clause = clause & If(clause = String.Empty, String.Empty, StringResources.GetCachedString(1276685770)) & StringResources.GetCachedString(1276243656) & Replace(Trim(parts(f)), "'", "''") & StringResources.GetCachedString(1276645316)
                        End If
                    Else
                        If AllOptionRadio.Checked = True Then
                            ' Secondary conditions add the literal 1 and a closing string after
                            ' the quoted part.
                            clause = clause & If(clause = String.Empty, String.Empty, StringResources.GetCachedString(1276944465)) & StringResources.GetCachedString(1276243504) & Replace(Trim(parts(f)), "'", "''") & StringResources.GetCachedString(1276243905) & 1 & StringResources.GetCachedString(1276644587)
                        Else
                            clause = clause & If(clause = String.Empty, String.Empty, StringResources.GetCachedString(1276685770)) & StringResources.GetCachedString(1276243504) & Replace(Trim(parts(f)), "'", "''") & StringResources.GetCachedString(1276243905) & 1 & StringResources.GetCachedString(1276644587)
                        End If

                    End If
                End If
            Next
        End If

        parts = Nothing

        If primary = True Then
            ' The secondary clause comes from the same description parts, so both passes see the
            ' same numbers.
            secondary = BuildFilterClause(False)
            If Trim(clause) <> String.Empty Then
                If Trim(secondary) = String.Empty Then
                    ' Only primary conditions exist, so they get one pair of wrapper strings.
                    clause = StringResources.GetCachedString(1276835723) & clause & StringResources.GetCachedString(1276644587)
                Else
                    ' Both clauses exist, so the primary and secondary clauses are joined inside a
                    ' different set of wrapper strings.
                    clause = StringResources.GetCachedString(1276206275) & clause & StringResources.GetCachedString(1276206285) & secondary & StringResources.GetCachedString(1276647832)
                End If
            Else
                If Trim(secondary) <> String.Empty Then
                    ' Only the secondary clause exists, so it gets the same wrapper as a lone
                    ' primary clause.
                    clause = StringResources.GetCachedString(1276835723) & secondary & StringResources.GetCachedString(1276644587)
                End If
            End If
        End If

        Return clause
    End Function

End Class
