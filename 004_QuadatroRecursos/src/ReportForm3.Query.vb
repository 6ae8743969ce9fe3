' Runs a filtered report query for this form. RunQuery first checks the supplier and reference
' pair and disables the form. It then picks one of eighteen report routines from the numeric value
' of the category text. For printed output it asks for a print mode before the routine runs and
' finishes the output afterwards. Initialize fills the combo boxes, date pickers and text-box
' bindings once, and creates the grid binder that the on-screen path of ExecuteSearch fills.
' ExecuteSearch builds a criteria string from the filter controls, including the user fragment
' from BuildCheckedItemsText, whose source control is chosen by ApplyFilterMode. It sends the
' resulting query to the print preview or to the grid, depending on the flag RunQuery stored.
Partial NotInheritable Class ReportForm3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When am is True, the chosen routine produces printed output; when it is False, the routine
    ''' lists on screen.
    ''' </summary>
    Private Sub RunQuery(ByVal am As Boolean)
        ' A reference without a positive supplier number is rejected. With the supplier box empty,
        ' Val gives 0, so typing only a reference shows the warning and moves focus to the
        ' supplier box without running anything.
        If Val(Me.GetSupplierTextBox.Text) <= 0 And Trim(Me.GetReferenceTextBox.Text) <> String.Empty Then
            Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276558253), MsgBoxStyle.Exclamation, String.Empty)
            Call NORRARA.Visual.Forms.Foco(Me.GetSupplierTextBox, True, True)
        Else
            ' The flag is stored in _isLoaded before dispatch, because ExecuteSearch reads it to
            ' choose between print preview and grid fill.
            _isLoaded = am
            ' The form stays disabled, with a wait cursor, for the whole run. Every early exit
            ' below and the common end both re-enable it and reset the cursor.
            Me.Enabled = False
            Call NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
            ' Dispatch uses Val of the displayed text, not SelectedIndex, so an entry runs the
            ' case for the number its text starts with. Text with no leading digits gives 0 and
            ' runs ExecuteSearch, and a value above 17 matches no case, so only the clean-up runs.
            Select Case Val(Me.GetCategoryComboBox.Text)
                Case 0
                    If am Then
                        ' For printed output a print mode is chosen before any query runs, and
                        ' choosing NaoImprimir cancels the run. Every case repeats this block and
                        ' differs only in the flags passed: cases 9, 12 and 14 pass False as the
                        ' first flag, and cases 16 and 17 pass False as the second and fifth.
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            ' This state is restored here because Exit Sub skips the common
                            ' clean-up after the Select.
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    ' Case 0 runs ExecuteSearch, which serves both the printed and the on-screen
                    ' path through _isLoaded.
                    Me.ExecuteSearch()
                Case 1
                    If am Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.SendSummaryReport()
                Case 2
                    If am Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.SendScheduleReport()
                Case 3
                    If am Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.PrintSummaryReport()
                Case 4
                    If am Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.SendSearchReport()
                Case 5
                    If am Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.PrintListingReport()
                Case 6
                    If am Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.RunStandardReport()
                Case 7
                    If am Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.RunSummaryReport()
                Case 8
                    If am Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.RunDetailedReport()
                Case 9
                    If am Then
                        ' The first flag is False here, unlike the neighbouring cases 8 and 10.
                        _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, True, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.PrintSummaryReport2()
                Case 10
                    If am Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.PrintDailyReport()
                Case 11
                    If am Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.BuildAndSendReport()
                Case 12
                    If am Then
                        _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, True, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.PrintReport()
                Case 13
                    If am Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.BuildAndSendSummary()
                Case 14
                    If am Then
                        _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, True, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.BuildAndSendDetailedReport()
                Case 15
                    If am Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.PrintDetailReport()
                Case 16
                    If am Then
                        ' Both label cases, 16 and 17, pass False for the second and fifth flags.
                        _printMode = ReportHelper.SelectPrintMode(True, False, Nothing, String.Empty, False, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.PrintLabelsFiltered()
                Case 17
                    If am Then
                        _printMode = ReportHelper.SelectPrintMode(True, False, Nothing, String.Empty, False, False)
                        If _printMode = NORRARA.Visual.ModosImpressao.NaoImprimir Then
                            Me.Enabled = True
                            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                    Me.PrintLabels()
            End Select
            ' This is the common clean-up for every case that reaches the end of the Select.
            Me.Enabled = True
            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
            ' After an on-screen run, a form already marked JaListado is restyled as
            ' ListandoAgora; printed runs leave the status style unchanged.
            If Not am And vConsultaOk = NORRARA.Visual.SituacaoConsultas.JaListado Then Call FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.ListandoAgora)
            ' Printed runs are completed with the same _printMode that was chosen before dispatch.
            If am Then ReportHelper.FinishPrintOutput(_printMode, True, False, False, String.Empty, False)
            ' The form is brought to the front and focused after either kind of run.
            Call Me.BringToFront()
            Call NORRARA.Visual.Forms.Foco(Me, True, True)
        End If
    End Sub
    ''' <summary>
    ''' Opens a lookup dialog that writes into GetMinValueTextBox. The method has no Handles clause,
    ''' so it runs only where it is attached as a handler.
    ''' </summary>
    Private Sub LookupFromFirstBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Me.GetMinValueTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    ''' <summary>
    ''' Opens a lookup dialog that writes into GetSupplierTextBox, the same box RunQuery checks
    ''' before running a reference search.
    ''' </summary>
    Private Sub LookupFromSecondBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643818), Me.GetSupplierTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    ''' <summary>
    ''' On load, this sets the icon and updates the main window's entry for this form by its text
    ''' and name. It then calls Initialize(False), which does nothing if the form is already
    ''' initialised.
    ''' </summary>
    Private Sub HandleLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        Call AppHost.AppSession.MainWindow().UpdateWindowEntry(Me.Text, Me.Name, False)
        Call Me.Initialize(False)
    End Sub
    ''' <summary>
    ''' Updates the same main-window entry as on load, then disposes the form, so this instance
    ''' cannot be shown again after closing.
    ''' </summary>
    Private Sub HandleFormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call AppHost.AppSession.MainWindow().UpdateWindowEntry(Me.Text, Me.Name, False)
        Call MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Builds the filter controls. When am is True the build is forced; otherwise it runs only on
    ''' the first call. Every list is cleared before it is refilled, so repeated calls do not
    ''' duplicate entries.
    ''' </summary>
    Public Overloads Sub Initialize(Optional ByVal am As Boolean = False)
        If am OrElse Not _isInitialized Then
            With Me
                .GetValueCombo.Items.Clear()
                .GetValueCombo.Items.Add(StringResources.GetCachedString(1276916953))
                .GetValueCombo.Items.Add(StringResources.GetCachedString(1276183949))
                .GetValueCombo.Items.Add(StringResources.GetCachedString(1276558285))
                .GetValueCombo.SelectedIndex = 0
                ' The change handler is called directly after the first item is selected, so the
                ' state it derives from the selection is in place before the rest of the set-up.
                Call Me.OnValueComboChanged(.GetValueCombo, New System.EventArgs)
                .GetOperatorCombo.Items.Clear()
                .GetOperatorCombo.Items.Add(StringResources.GetCachedString(1276916953))
                .GetOperatorCombo.Items.Add(StringResources.GetCachedString(1276183949))
                .GetOperatorCombo.Items.Add(StringResources.GetCachedString(1276558285))
                .GetOperatorCombo.SelectedIndex = 0
                ' This follows the same pattern as the value combo: the same three entries, the
                ' first one selected, and the handler called directly.
                Call Me.OnOperatorComboChanged(.GetOperatorCombo, New System.EventArgs)
                Dim cam As String
                ' Fills the name list from records, passing resource 1276644933, which is also the
                ' first entry of the status, type and situation lists.
                Call NORRARA.Visual.Forms.MontaListaColecao(.GetNameListComboBox, AccountingRules.BuildNameListFromRecords(False, True, True, False, False), True, StringResources.GetCachedString(1276644933))
                ' There are eighteen entries, the same number as the cases 0 to 17 in RunQuery.
                ' RunQuery picks a case from Val of the selected text, not from its position in
                ' the list.
                .GetCategoryComboBox.Items.Clear()
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276825726))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276558112))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276558088))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276558203))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276557482))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276557539))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276557519))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276557359))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276557409))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276557384))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276557749))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276557806))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276557603))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276557672))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276557659))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276561123))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276561113))
                .GetCategoryComboBox.Items.Add(StringResources.GetCachedString(1276561003))
                .GetCategoryComboBox.SelectedIndex = 0
                ' The default range runs from 1/1/1753 to one month after today. DateAdd clamps to
                ' the end of the month, so on 31 January the end date becomes the last day of
                ' February.
                .GetStartDatePicker.Value = #1/1/1753#
                .GetEndDatePicker.Value = DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, Today)
                ' The issue dates come from values saved under this form's name and each picker's
                ' name. A missing or unparsable value fails IsDate and falls back to the same
                ' defaults as the range above.
                cam = AppSession.Session.Logger.ReadSavedValue(Me.Name, Me.GetIssueStartDatePicker.Name, False)
                If IsDate(cam) Then
                    .GetIssueStartDatePicker.Value = CDate(cam)
                Else
                    .GetIssueStartDatePicker.Value = #1/1/1753#
                End If
                cam = AppSession.Session.Logger.ReadSavedValue(Me.Name, Me.GetIssueEndDatePicker.Name, False)
                If IsDate(cam) Then
                    .GetIssueEndDatePicker.Value = CDate(cam)
                Else
                    .GetIssueEndDatePicker.Value = DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, Today)
                End If
                ' The status list is disabled while it is refilled and enabled again before its
                ' first item is selected.
                .GetStatusComboBox.Enabled = False
                .GetStatusComboBox.Items.Clear()
                .GetStatusComboBox.Items.Add(StringResources.GetCachedString(1276644933))
                .GetStatusComboBox.Items.Add(StringResources.GetCachedString(1276916828))
                .GetStatusComboBox.Items.Add(StringResources.GetCachedString(1276917168))
                .GetStatusComboBox.Items.Add(StringResources.GetCachedString(1276917120))
                .GetStatusComboBox.Items.Add(StringResources.GetCachedString(1276561312))
                .GetStatusComboBox.Items.Add(StringResources.GetCachedString(1276561283))
                .GetStatusComboBox.Items.Add(StringResources.GetCachedString(1276561301))
                .GetStatusComboBox.Items.Add(StringResources.GetCachedString(1276561385))
                .GetStatusComboBox.Items.Add(StringResources.GetCachedString(1276561406))
                .GetStatusComboBox.Enabled = True
                .GetStatusComboBox.SelectedIndex = 0
                .GetTypeComboBox.Items.Clear()
                ' ExecuteSearch skips the type filter while the first entry is shown and gives
                ' values 3 and 5 their own fragments.
                .GetTypeComboBox.Items.Add(StringResources.GetCachedString(1276644933))
                .GetTypeComboBox.Items.Add(StringResources.GetCachedString(1276916828))
                .GetTypeComboBox.Items.Add(StringResources.GetCachedString(1276917168))
                .GetTypeComboBox.Items.Add(StringResources.GetCachedString(1276917120))
                .GetTypeComboBox.Items.Add(StringResources.GetCachedString(1276561312))
                .GetTypeComboBox.Items.Add(StringResources.GetCachedString(1276561184))
                .GetTypeComboBox.SelectedIndex = 0
                .GetSituationComboBox.Items.Clear()
                .GetSituationComboBox.Items.Add(StringResources.GetCachedString(1276644933))
                .GetSituationComboBox.Items.Add(StringResources.GetCachedString(1276561204))
                .GetSituationComboBox.Items.Add(StringResources.GetCachedString(1276824889))
                .GetSituationComboBox.Items.Add(StringResources.GetCachedString(1276184606))
                .GetSituationComboBox.SelectedIndex = 0
                .GetExtraFilterControl.Visible = False
                ' Binds each filter box to its search button and link label. Every box is bound as
                ' Valor except the reference box, which is bound as ListaValida.
                Call .GetMinValueTextBox.Configura(NORRARA.Visual.TiposDados.Valor, .GetClientSearchButton, .GetMinValueLinkLabel, 0, False)
                Call .GetMaxValueTextBox.Configura(NORRARA.Visual.TiposDados.Valor, .GetProductSearchButton, .GetExportLinkLabel, 0, False)
                Call .GetSupplierTextBox.Configura(NORRARA.Visual.TiposDados.Valor, .GetSupplierSearchButton, .GetResetLinkLabel, 0, False)
                Call .GetReferenceTextBox.Configura(NORRARA.Visual.TiposDados.ListaValida, .GetDescriptionSearchButton, .GetSelectAllLinkLabel, 0, False)
                Call .GetUserTextBox.Configura(NORRARA.Visual.TiposDados.Valor, .GetCodeSearchButton, .GetClearLinkLabel, 0, False)
                ' Creates a new GridBinder bound to the result grid. The on-screen path of
                ' ExecuteSearch calls Fill on it, so Initialize must run before any on-screen
                ' query.
                Me._reportSender = New GridBinder()
                Call Me._reportSender.Initialize(.GetResultGrid, False)
                Call FormStateHelpers.HookFormClosingSave(Me)
                ' This flag is set last, so an exception earlier in the set-up leaves the form to
                ' be built again on the next call.
                _isInitialized = True
            End With
        End If
    End Sub
    ''' <summary>
    ''' Chooses how the user filter is entered. With full access, the user box is shown read-only,
    ''' preset to the code from GetUserCode, with its search button disabled. Otherwise, am True
    ''' shows the checked option list and am False shows the user box. BuildCheckedItemsText reads
    ''' whichever control is visible.
    ''' </summary>
    Private Sub ApplyFilterMode(ByVal am As System.Boolean)
        Dim an As NORRARA.Dados.Recordset = Nothing
        If AccessControl.HasFullAccess() Then
            With Me
                .GetOptionsCheckedListBox.Visible = False
                .GetUserTextBox.Visible = True
                .GetCodeSearchButton.Visible = True
                .GetUserLabel.Visible = True
                .GetUserTextBox.ReadOnly = True
                .GetCodeSearchButton.Enabled = False
                .GetUserTextBox.Text = CStr(AppSession.Session.Logger.GetUserCode())
            End With
        ElseIf am Then
            With Me
                .GetOptionsCheckedListBox.Visible = True
                .GetUserTextBox.Visible = False
                .GetCodeSearchButton.Visible = False
                .GetUserLabel.Visible = False
                ' The option list is loaded only while it is empty, so switching modes repeatedly
                ' neither re-queries nor duplicates items. The first item is a fixed resource
                ' string; each record then adds its numeric field, a separator and a second field,
                ' and BuildCheckedItemsText later recovers the number with Val.
                If .GetOptionsCheckedListBox.Items.Count <= 0 Then
                    .GetOptionsCheckedListBox.Items.Clear()
                    .GetOptionsCheckedListBox.Items.Add(StringResources.GetCachedString(1276561157))
                    ' Records are read only when the query returns a count above zero. The
                    ' recordset reference is cleared afterwards whatever the count.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276561251), an, String.Empty, True, String.Empty, False) > 0 Then
                        While Not an.EOF
                            .GetOptionsCheckedListBox.Items.Add(Val(an.Value(StringResources.GetCachedString(1276644844))) & StringResources.GetCachedString(1276641789) & an.Value(StringResources.GetCachedString(1276645214)))
                            an.MoveNext()
                        End While
                    End If
                    an = Nothing
                End If
            End With
        Else
            ' Only visibility changes here; the ReadOnly and disabled state set by the full-access
            ' branch is not reset.
            With Me
                .GetOptionsCheckedListBox.Visible = False
                .GetUserTextBox.Visible = True
                .GetCodeSearchButton.Visible = True
                .GetUserLabel.Visible = True
            End With
        End If
    End Sub
    ''' <summary>
    ''' Returns the user filter fragment. For the checked list, nothing checked and everything
    ''' checked both give an empty string, meaning no restriction. Otherwise the Val of each checked
    ''' item is joined with a separator and wrapped in a fixed prefix and suffix. For example, of
    ''' four items, checking the ones whose text starts with 12 and 15 gives prefix, 12, separator,
    ''' 15, suffix.
    ''' </summary>
    Private Function BuildCheckedItemsText() As String
        If GetOptionsCheckedListBox.Visible Then
            BuildCheckedItemsText = String.Empty
            If GetOptionsCheckedListBox.CheckedIndices.Count > 0 And GetOptionsCheckedListBox.CheckedIndices.Count <> GetOptionsCheckedListBox.Items.Count Then
                For i As Int16 = 0 To GetOptionsCheckedListBox.Items.Count - 1
                    If GetOptionsCheckedListBox.GetItemChecked(i) Then
                        ' The separator is placed only between numbers, because it is skipped
                        ' while the result is still empty.
                        BuildCheckedItemsText = BuildCheckedItemsText & If(BuildCheckedItemsText = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & Val(GetOptionsCheckedListBox.Items.Item(i))
                    End If
                Next
                If BuildCheckedItemsText <> String.Empty Then BuildCheckedItemsText = StringResources.GetCachedString(1276561236) & BuildCheckedItemsText & StringResources.GetCachedString(1276645201)
            End If
        Else
            ' With the user box, a blank or zero code gives no filter. A code of 7 gives the fixed
            ' prefix followed by 7.
            BuildCheckedItemsText = If(Val(GetUserTextBox.Text) = 0, String.Empty, StringResources.GetCachedString(1276527244) & Val(GetUserTextBox.Text))
        End If
    End Function
    ''' <summary>
    ''' Builds the query from the filters and routes it by _isLoaded: True configures the print
    ''' preview, and False fills the result grid through _reportSender. Errors are shown through
    ''' ExibeErros and not rethrown, so RunQuery still reaches its clean-up.
    ''' </summary>
    Private Sub ExecuteSearch()
        Try
            Dim am As String
            Dim an As String
            Dim cam As String
            ' Each fragment is empty when its control is blank or zero, so only filled filters add
            ' criteria. Text values have single quotes doubled before they are embedded, and the
            ' remarks text is also wrapped in the database's CarLike characters.
            cam = If(GetRemarksTextBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276560575) & AppSession.GetDatabase().CarLike & Replace(GetRemarksTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                  If(Val(GetMinValueTextBox.Text) = 0, String.Empty, StringResources.GetCachedString(1276560619) & Val(GetMinValueTextBox.Text)) & _
                  BuildCheckedItemsText() & _
                  If(Val(GetSupplierTextBox.Text) = 0, String.Empty, StringResources.GetCachedString(1276560588) & Val(GetSupplierTextBox.Text)) & _
                  If(Trim(GetReferenceTextBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276560434) & Replace(Trim(GetReferenceTextBox.Text), "'", "''") & StringResources.GetCachedString(1276645316)) & _
                  If(Val(GetMaxValueTextBox.Text) = 0, String.Empty, StringResources.GetCachedString(1276560404) & Val(GetMaxValueTextBox.Text)) & _
                  BuildPeriodCriteria() & Me.BuildComboFilter(StringResources.GetCachedString(1276708845))
            ' When the active box is checked, a fixed 1 and the issue end and start dates,
            ' formatted by CDataDB, are added in that order.
            cam = cam & If(Not GetActiveCheckBox.Checked, String.Empty, StringResources.GetCachedString(1276560505) & 1 & StringResources.GetCachedString(1276560647) & AppSession.GetDatabase().CDataDB(GetIssueEndDatePicker.Value, True) & StringResources.GetCachedString(1276560760) & AppSession.GetDatabase().CDataDB(GetIssueStartDatePicker.Value, True) & StringResources.GetCachedString(1276560045))
            cam = cam & BuildKindCriteria()
            ' The type filter is skipped while the first entry, resource 1276644933, is shown. Val
            ' 3 and Val 5 each add a fixed fragment, and any other value is appended as a number:
            ' for example, 2 appends the base fragment followed by 2.
            If GetTypeComboBox.Text <> StringResources.GetCachedString(1276644933) Then
                If Val(GetTypeComboBox.Text) = 3 Then
                    cam = cam & StringResources.GetCachedString(1276560001)
                ElseIf Val(GetTypeComboBox.Text) = 5 Then
                    cam = cam & StringResources.GetCachedString(1276559923)
                Else
                    cam = cam & StringResources.GetCachedString(1276559977) & Val(GetTypeComboBox.Text)
                End If
            End If
            ' The criteria pass through MontaCriteriosSql once here, and the later segments rework
            ' this processed string.
            cam = AppSession.GetDatabase().MontaCriteriosSql(cam, True)
            ' Extra columns come from the checked items of the columns list view; the separator is
            ' added only when at least one item is checked.
            am = FormStateHelpers.JoinCheckedItemNames(Me.GetColumnsListView, False, String.Empty)
            am = StringResources.GetCachedString(1276551532) & If(am = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & am
            ' The first segment places today's date, formatted by CDataDB, ahead of the criteria.
            an = StringResources.GetCachedString(1276560289) & AppSession.GetDatabase().CDataDB(Today.ToString, True) & StringResources.GetCachedString(1276560239) & cam
            ' Segments are joined by the same resource string each time, giving four segments in
            ' all.
            an = an & StringResources.GetCachedString(1276776033)
            ' The second segment replaces one resource string in the criteria with another, adds a
            ' suffix and runs MontaCriteriosSql again. Replace returns a new string, so every
            ' segment starts from the same cam.
            an = an & StringResources.GetCachedString(1276559800) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276559833) & _
                 AppSession.GetDatabase().MontaCriteriosSql(Replace(cam, StringResources.GetCachedString(1276563186), StringResources.GetCachedString(1276563160), 1, -1, CompareMethod.Binary) & StringResources.GetCachedString(1276562950), True)
            an = an & StringResources.GetCachedString(1276776033)
            ' The third segment swaps the same two resource strings the other way and adds a
            ' different suffix.
            an = an & StringResources.GetCachedString(1276563057) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276563348) & _
                 AppSession.GetDatabase().MontaCriteriosSql(Replace(cam, StringResources.GetCachedString(1276563160), StringResources.GetCachedString(1276563186), 1, -1, CompareMethod.Binary) & StringResources.GetCachedString(1276562610), True)
            an = an & StringResources.GetCachedString(1276776033)
            ' The fourth segment removes every occurrence in the criteria of the suffix added by
            ' the second segment, then adds its own suffix.
            an = an & StringResources.GetCachedString(1276562589) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276563348) & _
                 AppSession.GetDatabase().MontaCriteriosSql(Replace(cam, StringResources.GetCachedString(1276562950), String.Empty, 1, -1, CompareMethod.Binary) & StringResources.GetCachedString(1276562438), True)
            ' The column list built above is appended after the last segment.
            an = an & StringResources.GetCachedString(1276644595) & am
            ' Both branches pass the same title resource, query and eleven-entry format array, so
            ' they must be changed together to keep the preview and the grid aligned. Three
            ' entries are a run of "@" characters followed by a resource string.
            If _isLoaded Then
                AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276562872), an, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276562931), New String("@"c, 21) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276149530), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277051744), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), New String("@"c, 22) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Else
                Call Me._reportSender.Fill(StringResources.GetCachedString(1276562872), an, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276562931), New String("@"c, 21) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276149530), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277051744), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), New String("@"c, 22) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
            End If
        Catch ex As System.Exception
            Call NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub
End Class
