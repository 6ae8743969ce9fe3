' Partial form code that fills the report form's filter and choice controls and turns the chosen
' report type into a query. ApplySelection reads the leading number of SortOrderCombo's text and
' dispatches to one report routine. When printing, it first asks ReportHelper for a print mode and
' finishes the output afterwards. RunReport and RunSummaryReport build an SQL criteria string from
' the filter controls and send it either to a print preview or to the GridBinder on ResultsGrid,
' depending on _hasSearched. Initialize has to run before any non-print query, because it creates
' that GridBinder; the Load handler calls it.
Imports NORRARA.Dados
Imports NORRARA.Visual

Partial Public NotInheritable Class ReportForm2
    Inherits System.Windows.Forms.Form

#Region "Variaveis Globais"

    ''' <summary>
    ''' Guard for Initialize: it is set only after every control is filled, so a later
    ''' Initialize(False) is skipped, and a run that throws part way is retried on the next call.
    ''' </summary>
    Private _initialized As Boolean

#End Region

#Region "Buscas"

    ''' <summary>
    ''' Entry point for running or printing the report chosen in SortOrderCombo. The form stays
    ''' disabled while the report runs, and every exit path turns it back on. When _Imprimir is
    ''' True, a print mode is chosen before the report runs. If the user cancels that choice,
    ''' nothing runs.
    ''' </summary>
    Private Sub ApplySelection(ByVal _Imprimir As Boolean)

        Dim vOkImp As Boolean = False
        ' The report routines read this flag. True sends their query to a print preview, and False
        ' fills ResultsGrid instead.
        _hasSearched = _Imprimir

        ' Blocks input until the report routine returns. Each early Exit Sub below sets Enabled
        ' back to True first, so the form is never left locked.
        Me.Enabled = False
        ' The case comes from the number at the start of the text, not from SelectedIndex. Items
        ' that Initialize adds only under feature flags therefore don't shift the codes of later
        ' items. Text whose number matches no case runs no report but still reaches the focus
        ' handling at the end.
        Select Case Val(SortOrderCombo.Text)
            Case 0
                If _Imprimir Then
                    ' -1 from SelectPrintMode means no print mode was chosen. The method then
                    ' re-enables the form and returns before any query runs. The same pattern
                    ' repeats in every case except 99.
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                RunReport(False)
            Case 10
                If _Imprimir Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                RunReport(True)
            Case 11
                If _Imprimir Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                LoadDetails()
            Case 1
                If _Imprimir Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                RunSummaryReport()
            Case 2
                ' Status check shared by several report types. Unless StatusCombo shows its first
                ' entry (the same string Initialize adds at index 0), a status whose text starts
                ' with 0 or 2 is refused. Val returns 0 for text with no leading digits, so such
                ' an entry is also refused. Focus then moves back to StatusCombo.
                If StatusCombo.Text <> StringResources.GetCachedString(1276644933) Then
                    If Val(StatusCombo.Text) = 0 OrElse Val(StatusCombo.Text) = 2 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275655836), MsgBoxStyle.Exclamation, String.Empty)
                        Me.Enabled = True
                        NORRARA.Visual.Forms.Foco(StatusCombo, True, True) : Exit Sub
                    End If
                End If
                If _Imprimir Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                RunReport()
            Case 3
                If _Imprimir Then
                    ' Cases 3, 4 and 13 pass False as the first argument to SelectPrintMode, where
                    ' the other cases pass True. This changes the print choices offered for these
                    ' reports.
                    _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PreviewPaginatedReport()
            Case 4
                If StatusCombo.Text <> StringResources.GetCachedString(1276644933) Then
                    If Val(StatusCombo.Text) = 0 OrElse Val(StatusCombo.Text) = 2 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275655836), MsgBoxStyle.Exclamation, String.Empty)
                        Me.Enabled = True
                        NORRARA.Visual.Forms.Foco(StatusCombo, True, True) : Exit Sub
                    End If
                End If
                If _Imprimir Then
                    _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                LoadReport()
            Case 5
                If StatusCombo.Text <> StringResources.GetCachedString(1276644933) Then
                    If Val(StatusCombo.Text) = 0 OrElse Val(StatusCombo.Text) = 2 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275655836), MsgBoxStyle.Exclamation, String.Empty)
                        Me.Enabled = True
                        NORRARA.Visual.Forms.Foco(StatusCombo, True, True) : Exit Sub
                    End If
                End If
                If _Imprimir Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                RunTotalsReport()
            Case 6
                If _Imprimir Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                BuildReport(True)
            Case 7
                If _Imprimir Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                BuildReport(False)
            Case 8, 9
                If StatusCombo.Text <> StringResources.GetCachedString(1276644933) Then
                    If Val(StatusCombo.Text) = 0 OrElse Val(StatusCombo.Text) = 2 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275655836), MsgBoxStyle.Exclamation, String.Empty)
                        Me.Enabled = True
                        NORRARA.Visual.Forms.Foco(StatusCombo, True, True) : Exit Sub
                    End If
                End If
                If _Imprimir Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' Codes 8 and 9 share one routine. The Boolean is True only for code 9.
                RunDetailReport(Val(SortOrderCombo.Text) = 9)
            Case 12
                If _Imprimir Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                LoadRecord()
            Case 13
                If StatusCombo.Text <> StringResources.GetCachedString(1276644933) Then
                    If Val(StatusCombo.Text) = 0 OrElse Val(StatusCombo.Text) = 2 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275655836), MsgBoxStyle.Exclamation, String.Empty)
                        Me.Enabled = True
                        NORRARA.Visual.Forms.Foco(StatusCombo, True, True) : Exit Sub
                    End If
                End If
                If _Imprimir Then
                    _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                LoadByStatus()
            Case 14
                If StatusCombo.Text <> StringResources.GetCachedString(1276644933) Then
                    If Val(StatusCombo.Text) = 0 OrElse Val(StatusCombo.Text) = 2 Then
                        ' Cases 14 and 15 run the same status check but show a different message
                        ' from the other guarded cases.
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275655712), MsgBoxStyle.Exclamation, String.Empty)
                        Me.Enabled = True
                        NORRARA.Visual.Forms.Foco(StatusCombo, True, True) : Exit Sub
                    End If
                End If
                If _Imprimir Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                LoadMonthlyGrid()
            Case 15
                If StatusCombo.Text <> StringResources.GetCachedString(1276644933) Then
                    If Val(StatusCombo.Text) = 0 OrElse Val(StatusCombo.Text) = 2 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275655712), MsgBoxStyle.Exclamation, String.Empty)
                        Me.Enabled = True
                        NORRARA.Visual.Forms.Foco(StatusCombo, True, True) : Exit Sub
                    End If
                End If
                If _Imprimir Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                RunWithProgress()
            Case 16, 17
                If StatusCombo.Text <> StringResources.GetCachedString(1276644933) Then
                    If Val(StatusCombo.Text) = 0 OrElse Val(StatusCombo.Text) = 2 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275655836), MsgBoxStyle.Exclamation, String.Empty)
                        Me.Enabled = True
                        NORRARA.Visual.Forms.Foco(StatusCombo, True, True) : Exit Sub
                    End If
                End If
                If _Imprimir Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' Codes 16 and 17 call RunSummaryReport with a flag that is True only for 17.
                RunSummaryReport(Val(SortOrderCombo.Text) = 17)
            Case 99
                ' Code 99 opens a dialog instead of a query. Setting vOkImp skips the style
                ' update, FinishPrintOutput and the refocus below.
                vOkImp = True
                ShowReportDialog()
        End Select
        ' Re-enabled after the report routine returns, whether it worked or its own error handler
        ' caught a failure.
        Me.Enabled = True

        'Acerta o Foco
        If vOkImp = False Then
            ' After an on-screen query only, the query-status style moves from state 1 to state 2.
            ' Print runs keep the current style.
            If _Imprimir = False And vConsultaOk = CType(1, SituacaoConsultas) Then
                FormStateHelpers.ApplyQueryStatusStyle(Me, CType(2, SituacaoConsultas))
            End If
            ' Completes the print job with the mode that SelectPrintMode stored in _printMode
            ' earlier in this call.
            If _Imprimir Then ReportHelper.FinishPrintOutput(_printMode, True, False, False, String.Empty, False)
            ' Brings the form back in front, since a preview or dialog shown by the report may
            ' have covered it.
            Me.BringToFront()
            NORRARA.Visual.Forms.Foco(Me, True, True)
        End If

    End Sub

    ''' <summary>
    ''' Builds the detail query and sends it to a preview or to the grid. _Filtrar adds an extra
    ''' criteria fragment and a suffix on the report title. Any runtime error jumps to TratarErro
    ''' and is shown to the user, not raised to ApplySelection.
    ''' </summary>
    Private Sub RunReport(ByVal _Filtrar As Boolean)
        On Error GoTo TratarErro

        ' Each optional fragment is added only when its combo isn't on the first entry or its
        ' checkbox is checked. Combo values pass through Val then CStr, so only the numeric prefix
        ' reaches the SQL. For example, a ValidityClassCombo text starting with "3" adds just "3".
        ' The date range uses both pickers, formatted for the database by CDataDB.
        Dim vCriterios As String = BuildFilterClause() & BuildTextFilter() & BuildCodeFilter() &
            If(ValidityClassCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654722) & CStr(Val(ValidityClassCombo.Text)), String.Empty) &
            If(SortCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654750) & CStr(Val(SortCombo.Text)), String.Empty) &
            If(Not ExactMatchCheckBox.Checked, String.Empty, StringResources.GetCachedString(1275655097) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & StringResources.GetCachedString(1275655060) & AppSession.GetDatabase().CDataDB(CStr(FinalDatePicker.Value), True)) &
            If(_Filtrar, StringResources.GetCachedString(1275655155), String.Empty) &
            BuildNumericFilter() & GetCheckedItemsCriteria()
        ' Fragment added only when DocumentCheckBox is checked. It is appended after the main
        ' concatenation but before MontaCriteriosSql runs.
        vCriterios &= If(DocumentCheckBox.Checked, StringResources.GetCachedString(1275655134), String.Empty)
        ' The whole fragment string goes through MontaCriteriosSql in one call. Pieces appended
        ' after this line would skip that step.
        vCriterios = AppSession.GetDatabase().MontaCriteriosSql(vCriterios, True)

        Dim vSelecionados As String, vSql As String
        ' Names of the checked ResultsList items, joined into one string that is placed after the
        ' criteria in vSql.
        vSelecionados = FormStateHelpers.JoinCheckedItemNames(ResultsList, True, String.Empty)
        ' The query text is a fixed prefix, then a path key from the attachment store for the
        ' product-image category, then the criteria, then the selected names.
        vSql = StringResources.GetCachedString(1275655028) &
            AppSession.Session.FieldValues.GetAttachmentStore().BuildPathKey(StringResources.GetCachedString(1276928682), AttachmentStore.AttachmentCategory.ImagensProdutos) &
            StringResources.GetCachedString(1275654646) & vCriterios & StringResources.GetCachedString(1276644595) & vSelecionados

        ' True only when ApplySelection was called for printing. The query then goes to a print
        ' preview and the grid is left unchanged.
        If _hasSearched Then
            ' The title and column-spec array here must match the ones passed to _criteria.Fill
            ' below. Both paths show the same twelve columns, so editing one array without the
            ' other makes preview and grid disagree.
            AppHost.AppSession.CreatePrintPreview().ConfigureSource(
                StringResources.GetCachedString(1275654417) & If(_Filtrar, StringResources.GetCachedString(1275654520), String.Empty),
                vSql,
                New String() {StringResources.GetCachedString(1276834912),
                              New String("@"c, 16) & StringResources.GetCachedString(1276641638),
                              StringResources.GetCachedString(1276844944),
                              StringResources.GetCachedString(1276834912),
                              StringResources.GetCachedString(1276845376),
                              StringResources.GetCachedString(1276173388),
                              StringResources.GetCachedString(1276884187),
                              New String("@"c, 5) & StringResources.GetCachedString(1276641638),
                              StringResources.GetCachedString(1276175665) & ReportHelper.BuildPaddedQuantityText(True, True),
                              StringResources.GetCachedString(1276175665) & ReportHelper.BuildPaddedQuantityText(False, True),
                              StringResources.GetCachedString(1276829242),
                              StringResources.GetCachedString(1277035333)},
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            ' Returns before the grid fill, so a print run never touches ResultsGrid.
            Exit Sub
        End If

        ' On-screen path: the GridBinder created in Initialize runs vSql and binds the rows to
        ' ResultsGrid using the same title and columns.
        _criteria.Fill(StringResources.GetCachedString(1275654417) & If(_Filtrar, StringResources.GetCachedString(1275654520), String.Empty),
            vSql,
            New String() {StringResources.GetCachedString(1276834912),
                          New String("@"c, 16) & StringResources.GetCachedString(1276641638),
                          StringResources.GetCachedString(1276844944),
                          StringResources.GetCachedString(1276834912),
                          StringResources.GetCachedString(1276845376),
                          StringResources.GetCachedString(1276173388),
                          StringResources.GetCachedString(1276884187),
                          New String("@"c, 5) & StringResources.GetCachedString(1276641638),
                          StringResources.GetCachedString(1276175665) & ReportHelper.BuildPaddedQuantityText(True, True),
                          StringResources.GetCachedString(1276175665) & ReportHelper.BuildPaddedQuantityText(False, True),
                          StringResources.GetCachedString(1276829242),
                          StringResources.GetCachedString(1277035333)},
            True, True, Nothing)

        ' Needed so a successful run doesn't fall through into the error handler.
        Exit Sub

' Shows any error raised above in a message and ends the method, so ApplySelection always goes on
' to re-enable the form.
TratarErro:
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

    End Sub

    ''' <summary>
    ''' Summary version of RunReport. It uses the same filter fragments, but with a fixed extra
    ''' fragment in place of the _Filtrar one, another query prefix with no attachment path, and
    ''' seven columns.
    ''' </summary>
    Private Sub RunSummaryReport()
        On Error GoTo TratarErro

        ' A fixed criteria fragment always sits where RunReport puts its optional _Filtrar
        ' fragment, so this query is always filtered by it.
        Dim vCriterios As String = BuildFilterClause() & BuildTextFilter() & BuildCodeFilter() &
            If(ValidityClassCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654722) & CStr(Val(ValidityClassCombo.Text)), String.Empty) &
            If(SortCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654750) & CStr(Val(SortCombo.Text)), String.Empty) &
            If(Not ExactMatchCheckBox.Checked, String.Empty, StringResources.GetCachedString(1275655097) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & StringResources.GetCachedString(1275655060) & AppSession.GetDatabase().CDataDB(CStr(FinalDatePicker.Value), True)) &
            StringResources.GetCachedString(1275657892) &
            BuildNumericFilter() & GetCheckedItemsCriteria()
        vCriterios &= If(DocumentCheckBox.Checked, StringResources.GetCachedString(1275655134), String.Empty)
        vCriterios = AppSession.GetDatabase().MontaCriteriosSql(vCriterios, True)

        Dim vSelecionados As String, vSql As String
        vSelecionados = FormStateHelpers.JoinCheckedItemNames(ResultsList, True, String.Empty)
        ' Criteria and selected names follow a fixed prefix. Unlike RunReport, no attachment-store
        ' path is inserted.
        vSql = StringResources.GetCachedString(1275657956) & vCriterios & StringResources.GetCachedString(1276644595) & vSelecionados

        ' Same routing as RunReport: a print call goes to a preview and returns, otherwise the
        ' grid is filled.
        If _hasSearched Then
            AppHost.AppSession.CreatePrintPreview().ConfigureSource(
                StringResources.GetCachedString(1275658079),
                vSql,
                New String() {StringResources.GetCachedString(1276834912),
                              New String("@"c, 35) & StringResources.GetCachedString(1276641638),
                              StringResources.GetCachedString(1276844944),
                              StringResources.GetCachedString(1276173388),
                              New String("@"c, 11) & StringResources.GetCachedString(1276641638),
                              New String("@"c, 39) & StringResources.GetCachedString(1276641638),
                              StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True)},
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        ' Grid path. Its seven column specs must stay in step with the preview array above.
        _criteria.Fill(StringResources.GetCachedString(1275658079),
            vSql,
            New String() {StringResources.GetCachedString(1276834912),
                          New String("@"c, 35) & StringResources.GetCachedString(1276641638),
                          StringResources.GetCachedString(1276844944),
                          StringResources.GetCachedString(1276173388),
                          New String("@"c, 11) & StringResources.GetCachedString(1276641638),
                          New String("@"c, 39) & StringResources.GetCachedString(1276641638),
                          StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True)},
            True, True, Nothing)

        Exit Sub

TratarErro:
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

    End Sub

    ''' <summary>
    ''' Click handler that opens a lookup dialog with a fixed key, giving DateFilterTextBox as the
    ''' target control.
    ''' </summary>
    Private Sub OpenFilterDialog(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim vTemp As String = StringResources.GetCachedString(1276646001)
        FormStateHelpers.ShowLookupDialog(vTemp, DateFilterTextBox, String.Empty, String.Empty, Nothing, String.Empty)
    End Sub

    ''' <summary>
    ''' Load handler. It sets the icon, logs the window with the main window, then calls
    ''' Initialize(False), which fills the controls on the first load only.
    ''' </summary>
    Private Sub ResetForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        AppHost.AppSession.MainWindow().LogWindow(Text, Me.Name, False)
        Initialize(False)
    End Sub

    ''' <summary>
    ''' The window is logged with the main window here as on load, then the form releases its
    ''' resources through the base Dispose.
    ''' </summary>
    Private Sub OnFormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().LogWindow(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

#End Region


#Region "Funções - modProdutos"

    ''' <summary>
    ''' Fills every combo, list and picker with defaults and creates the grid binder. Forcar = True
    ''' rebuilds everything even after a first run, and this also replaces _criteria with a new
    ''' GridBinder.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Forcar As Boolean = False)

        ' Recordset for the rows that fill OptionsList. It is used only inside this method and
        ' dropped once the loop ends.
        Dim rOrigens As Recordset = Nothing

        If Forcar OrElse Not _initialized Then

            'ComboBoxes
            TypeCombo.Items.Clear()
            TypeCombo.Items.Add(StringResources.GetCachedString(1277130644))
            TypeCombo.Items.Add(StringResources.GetCachedString(1275655707))
            TypeCombo.Items.Add(StringResources.GetCachedString(1275655784))
            TypeCombo.SelectedIndex = 0

            JoinCombo.Items.Clear()
            JoinCombo.Items.Add(StringResources.GetCachedString(1276819533))
            JoinCombo.Items.Add(StringResources.GetCachedString(1276648922))
            JoinCombo.SelectedIndex = 0

            OperatorCombo.Items.Clear()
            OperatorCombo.Items.Add(StringResources.GetCachedString(1276929594))
            OperatorCombo.Items.Add(StringResources.GetCachedString(1276832010))

            OperatorCombo.SelectedIndex = 0

            FieldCombo.Items.Clear()
            FieldCombo.Items.Add(StringResources.GetCachedString(1276832220))
            FieldCombo.Items.Add(StringResources.GetCachedString(1276778758))
            FieldCombo.Items.Add(StringResources.GetCachedString(1275655801))

            FieldCombo.SelectedIndex = 0

            OptionsList.Items.Clear()
            OptionsList.Items.Add(StringResources.GetCachedString(1276177773))

            ' The fixed first OptionsList entry starts unchecked, like every row added from the
            ' query.
            OptionsList.SetItemChecked((OptionsList.Items.Count - 1), False)

            ' A return above 0 from TBExecutaSql is taken to mean rows exist. Otherwise the loop
            ' is skipped and OptionsList keeps only its fixed first entry.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275655758), rOrigens, String.Empty, True, String.Empty, False) > 0 Then

                Do While Not rOrigens.EOF

                    ' Each item is the record's code, then a separator string, then a second
                    ' field. Val then CStr normalises the code, so a stored "007" is shown as "7".
                    OptionsList.Items.Add(CStr(Val(rOrigens.Value(StringResources.GetCachedString(1276644844)))) & StringResources.GetCachedString(1276641789) & rOrigens.Value(StringResources.GetCachedString(1276650351)))
                    OptionsList.SetItemChecked((OptionsList.Items.Count - 1), False)
                    rOrigens.MoveNext()

                Loop

            End If

            ' The recordset reference is cleared once all rows are loaded.
            rOrigens = Nothing

            ' Index 0 is valid here because the fixed entry was added before the query, even when
            ' the query returns no rows.
            OptionsList.SelectedIndex = 0

            SortCombo.Items.Clear()
            SortCombo.Items.Add(StringResources.GetCachedString(1276644933))
            SortCombo.Items.Add(StringResources.GetCachedString(1276903956))
            SortCombo.Items.Add(StringResources.GetCachedString(1276926219))
            SortCombo.SelectedIndex = 0

            SortOrderCombo.Items.Clear()
            ' ApplySelection picks the report by the number at the start of each item's text. The
            ' items added under feature flags below therefore don't renumber the ones after them.
            SortOrderCombo.Items.Add(StringResources.GetCachedString(1276825726))
            SortOrderCombo.Items.Add(StringResources.GetCachedString(1275656075))
            SortOrderCombo.Items.Add(StringResources.GetCachedString(1275656168))
            If AppSession.Session.FeatureFlags.IsOptionEnabled(True, True) Then
                SortOrderCombo.Items.Add(StringResources.GetCachedString(1275656139))
            End If
            SortOrderCombo.Items.Add(StringResources.GetCachedString(1275655988))
            SortOrderCombo.Items.Add(StringResources.GetCachedString(1275655343))
            SortOrderCombo.Items.Add(StringResources.GetCachedString(1275655418))
            SortOrderCombo.Items.Add(StringResources.GetCachedString(1275655376))
            SortOrderCombo.Items.Add(StringResources.GetCachedString(1275655226))
            SortOrderCombo.Items.Add(StringResources.GetCachedString(1275655264))
            SortOrderCombo.Items.Add(StringResources.GetCachedString(1275655594))
            SortOrderCombo.Items.Add(StringResources.GetCachedString(1275655649))
            SortOrderCombo.Items.Add(StringResources.GetCachedString(1275655638))
            SortOrderCombo.Items.Add(StringResources.GetCachedString(1275655451))
            If CBool(AccountingRules.IsFeatureEnabled2()) Then
                SortOrderCombo.Items.Add(StringResources.GetCachedString(1275655494))
            End If
            If AppSession.Session.FeatureFlags.IsExtraOptionEnabled() Then
                SortOrderCombo.Items.Add(StringResources.GetCachedString(1275654839))
            End If
            SortOrderCombo.Items.Add(StringResources.GetCachedString(1275654887))
            SortOrderCombo.Items.Add(StringResources.GetCachedString(1275654867))
            SortOrderCombo.Items.Add(StringResources.GetCachedString(1276190323))
            SortOrderCombo.SelectedIndex = 0

            EndDateLabel.Visible = False
            ReportCombo.Visible = False

            StatusCombo.Items.Clear()
            ' The first entry is the same string that ApplySelection compares StatusCombo.Text
            ' against to skip its status check. Keeping it at index 0 keeps that check off by
            ' default.
            StatusCombo.Items.Add(StringResources.GetCachedString(1276644933))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276513537))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276955682))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276926388))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276926359))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276955696))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276926407))
            StatusCombo.Items.Add(StringResources.GetCachedString(1275654683))
            StatusCombo.SelectedIndex = 0

            ValidityClassCombo.Items.Clear()
            ValidityClassCombo.Items.Add(StringResources.GetCachedString(1276644933))
            ValidityClassCombo.Items.Add(StringResources.GetCachedString(1276162438))
            ValidityClassCombo.Items.Add(StringResources.GetCachedString(1276162453))
            ValidityClassCombo.Items.Add(StringResources.GetCachedString(1276162537))
            ValidityClassCombo.Items.Add(StringResources.GetCachedString(1276162521))
            ValidityClassCombo.Items.Add(StringResources.GetCachedString(1276162318))
            ValidityClassCombo.Items.Add(StringResources.GetCachedString(1276162419))
            ValidityClassCombo.Items.Add(StringResources.GetCachedString(1276162392))
            ValidityClassCombo.Items.Add(StringResources.GetCachedString(1276165820))
            ValidityClassCombo.Items.Add(StringResources.GetCachedString(1276165876))
            ValidityClassCombo.SelectedIndex = 0

            ' Along with FinalDatePicker set to today, this makes the default date range as wide
            ' as the picker allows, since 1/1/1753 is the DateTimePicker's minimum date.
            StartDatePicker.Value = #1/1/1753#
            FinalDatePicker.Value = Today

            ' Each input box is set up with a data-type code and, where given, the button and link
            ' label it works with.
            AccountTextBox.Configura(CType(1, TiposDados), QuickSearchButton, QuickSearchLinkLabel, 0, False)
            DateFilterTextBox.Configura(CType(8, TiposDados), ClearSearchButton, Nothing, 0, False)
            DocumentTextBox.Configura(CType(3, TiposDados), Nothing, Nothing, 0, False)
            ProductNameTextBox.Configura(CType(1, TiposDados), SelectProductButton, PeriodLinkLabel, 0, False)
            CustomerCodeTextBox.Configura(CType(1, TiposDados), SelectCustomerButton, ClearLinkLabel, 0, False)

            ' A new binder bound to ResultsGrid. RunReport and RunSummaryReport fill it on their
            ' grid path, so it must exist before ApplySelection runs a non-print report.
            _criteria = New GridBinder()
            _criteria.Initialize(ResultsGrid, False)

            ' Runs the handler as if ExactMatchCheckBox had raised an event, so controls tied to
            ' its state match its starting value.
            SyncControlsEnabled(ExactMatchCheckBox, New EventArgs())

            ' The movement date starts as today's date with no time part.
            MovementDatePicker.Value = Now.Date

            ' Hooks the form's closing event for saving through FormStateHelpers.
            FormStateHelpers.HookFormClosingSave(Me)

            ' Set only after all setup steps complete, so an exception before this point leaves
            ' the form open to a later Initialize attempt.
            _initialized = True

        End If

    End Sub

#End Region

End Class
