' Builds and runs the car report screen's ready-made queries. A numeric report code read from
' PeriodComboBox decides both which rows PopulateQueryItems shows in ReportsListView and which
' print routine ExecuteQuery calls. OnLoadForm calls Initialize, which fills the combos, the
' checked item list (from a database query) and the date defaults once, or again when asked to
' reload. ExecuteQuery disables the form, may ask for a print mode, checks the date range for some
' codes, runs the chosen routine and then restores the form. _printMode and _isEmbedded keep the
' last run's choices as form fields.
Option Strict Off
Option Explicit On

Imports NORRARA

Partial Public NotInheritable Class CarReportForm
    Inherits Form

#Region "Menu Consultas Prontas"

    ''' <summary>
    ''' Shows a choice menu anchored on ConfirmButton and copies the returned string into
    ''' DescriptionTextBox.
    ''' </summary>
    Private Sub ApplyButtonText(ByVal sender As Object, ByVal e As EventArgs)
        Dim choice As String = AccountingRules.ShowChoiceMenu(ConfirmButton, True)
        ' One specific cached string is treated as "no choice", and in that case the text box
        ' keeps its current text. Any other result replaces the text, even if it is the same
        ' value.
        If choice <> StringResources.GetCachedString(1276644140) Then
            DescriptionTextBox.Text = choice
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the row list for the current report code. Nothing here depends on earlier calls,
    ''' because the method first clears the list and returns visibility and status style to a
    ''' baseline. Each branch then adds its rows and shows only the extra controls it needs.
    ''' </summary>
    Private Sub PopulateQueryItems(ByVal sender As Object, ByVal e As EventArgs)
        ' Clearing first stops rows from a previous code from mixing with the new ones.
        ReportsListView.Items.Clear()
        ' This is the baseline status style for every code. Codes 5 and 6 override it further down
        ' with protFinanceiro. Because the baseline is applied first, their override wins.
        FormStateHelpers.ApplyQueryStatusStyle(Me, Visual.SituacaoConsultas.protStropped)
        ' These five assignments are the default layout. A branch only needs to switch on what it
        ' uses. Without this reset, panels shown for code 1 would stay visible after switching to
        ' code 2.
        CType(ExtraOptionsPanel, Control).Visible = False
        TypeLabel.Visible = True
        StatusComboBox.Visible = True
        ItemsCheckedList.Visible = False
        CType(SelectAllLink, Control).Visible = False
        ' Val reads only the leading number of the combo's text, so the code comes from the item's
        ' text and not from SelectedIndex. Text with no leading number gives 0, which picks the
        ' first branch. Each row is added as a pair of cached strings plus an empty third value.
        Dim reportType As Double = Val(PeriodComboBox.Text)
        ' Codes 0, 2 and 10 start with the same four rows. Code 0 adds a fifth row, and code 10
        ' adds three different ones.
        If reportType = 0 Then
            ReportsListView.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1276823117), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276178900), StringResources.GetCachedString(1276178731), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276183899), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276168546), StringResources.GetCachedString(1276237568), String.Empty)
        ElseIf reportType = 1 Then
            ReportsListView.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276183176), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276183294), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276183252), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276183102), StringResources.GetCachedString(1276953661), String.Empty)
            CType(ExtraOptionsPanel, Control).Visible = True
            ItemsCheckedList.Visible = True
            CType(SelectAllLink, Control).Visible = True
        ElseIf reportType = 2 Then
            ReportsListView.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1276823117), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276178900), StringResources.GetCachedString(1276178731), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276183899), String.Empty)
        ElseIf reportType = 3 Then
            ReportsListView.Items.Add(StringResources.GetCachedString(1276237670), StringResources.GetCachedString(1276237690), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276237647), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276236967), StringResources.GetCachedString(1276236988), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276237027), StringResources.GetCachedString(1276237052), String.Empty)
            ItemsCheckedList.Visible = True
            CType(SelectAllLink, Control).Visible = True
        ElseIf reportType = 4 Then
            ReportsListView.Items.Add(StringResources.GetCachedString(1276236840), StringResources.GetCachedString(1276236861), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276237670), StringResources.GetCachedString(1276237690), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276237647), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276236967), StringResources.GetCachedString(1276236988), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276237027), StringResources.GetCachedString(1276237052), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276236825), String.Empty)
            ItemsCheckedList.Visible = True
            CType(SelectAllLink, Control).Visible = True
        ElseIf reportType = 5 Then
            ReportsListView.Items.Add(StringResources.GetCachedString(1276236865), StringResources.GetCachedString(1276182773), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276237094), StringResources.GetCachedString(1276182554), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276237155), StringResources.GetCachedString(1276182957), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276237143), StringResources.GetCachedString(1276183033), String.Empty)
            FormStateHelpers.ApplyQueryStatusStyle(Me, Visual.SituacaoConsultas.protFinanceiro)
        ElseIf reportType = 6 Then
            ReportsListView.Items.Add(StringResources.GetCachedString(1276236431), StringResources.GetCachedString(1276182794), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276236481), StringResources.GetCachedString(1276825645), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276182875), StringResources.GetCachedString(1276183330), String.Empty)
            FormStateHelpers.ApplyQueryStatusStyle(Me, Visual.SituacaoConsultas.protFinanceiro)
        ElseIf reportType = 7 Then
            ReportsListView.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276186268), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276186364), StringResources.GetCachedString(1276186327), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276183549), StringResources.GetCachedString(1276186164), String.Empty)
        ElseIf reportType = 8 Then
            ReportsListView.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276186268), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276186216), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276186364), StringResources.GetCachedString(1276186327), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276186187), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276186555), StringResources.GetCachedString(1276236333), String.Empty)
        ElseIf reportType = 9 Then
            ReportsListView.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276186268), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276186364), StringResources.GetCachedString(1276186327), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276186187), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276186555), StringResources.GetCachedString(1276236333), String.Empty)
        ElseIf reportType = 10 Then
            ReportsListView.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1276823117), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276178900), StringResources.GetCachedString(1276178731), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276183899), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276186472), StringResources.GetCachedString(1277129293), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276186495), StringResources.GetCachedString(1276117358), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276185780), StringResources.GetCachedString(1276185736), String.Empty)
            ' Code 10 also forces the filter combo to its second entry, index 1 of the four that
            ' Initialize adds.
            FilterComboBox.SelectedIndex = 1
        ElseIf reportType = 11 OrElse reportType = 12 Then
            ReportsListView.Items.Add(StringResources.GetCachedString(1276185237), StringResources.GetCachedString(1276185317), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276185338), StringResources.GetCachedString(1276185288), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1277100940), StringResources.GetCachedString(1276185311), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276185147), StringResources.GetCachedString(1276185093), String.Empty)
        ElseIf reportType = 13 OrElse reportType = 14 OrElse reportType = 15 Then
            ReportsListView.Items.Add(StringResources.GetCachedString(1276185116), StringResources.GetCachedString(1276685264), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276185212), StringResources.GetCachedString(1276172389), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276934414), StringResources.GetCachedString(1276185317), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276185183), StringResources.GetCachedString(1276185288), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276185535), StringResources.GetCachedString(1276185311), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276185501), StringResources.GetCachedString(1276185093), String.Empty)
        ElseIf reportType = 16 Then
            ReportsListView.Items.Add(StringResources.GetCachedString(1276185409), StringResources.GetCachedString(1276185429), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276184755), StringResources.GetCachedString(1276184714), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1277033065), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276184735), StringResources.GetCachedString(1276186288), String.Empty)
            TypeLabel.Visible = False
            StatusComboBox.Visible = False
            Dim statusCombo As ComboBox = StatusComboBox
            statusCombo.SelectedIndex = Visual.Forms.LocalizaItemCombo(StatusComboBox, StringResources.GetCachedString(1276651315), True, True, -1)
        ElseIf reportType = 17 Then
            ReportsListView.Items.Add(StringResources.GetCachedString(1276934414), StringResources.GetCachedString(1276907837), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276937775), StringResources.GetCachedString(1276825645), String.Empty)
            ReportsListView.Items.Add(StringResources.GetCachedString(1276236309), StringResources.GetCachedString(1276237690), String.Empty)
        End If
        ' Runs after any branch, including a code with no branch, and checks every row that was
        ' just added.
        ReportsListView.CheckAll(True)
    End Sub

    ''' <summary>
    ''' Runs the selected report directly, with no print-mode prompt.
    ''' </summary>
    Private Sub RunWithoutPrompt(ByVal sender As Object, ByVal e As EventArgs)
        ExecuteQuery(False)
    End Sub

    ''' <summary>
    ''' Runs the selected report after asking for a print mode; ExecuteQuery finishes the output at
    ''' the end.
    ''' </summary>
    Private Sub RunWithPrompt(ByVal sender As Object, ByVal e As EventArgs)
        ExecuteQuery(True)
    End Sub

    ''' <summary>
    ''' Runs the report routine for the current code. The form stays disabled while it works. Every
    ''' early exit (a cancelled prompt or a date range that is too wide) sets Enabled back to True
    ''' before leaving, so the form can't stay locked. When a prompt is used, the chosen mode is
    ''' kept in _printMode and handed to FinishPrintOutput after the routine runs.
    ''' </summary>
    Private Sub ExecuteQuery(ByVal withPrompt As Boolean)
        ' Keeps in a form field whether this run used the prompt, so the value remains after the
        ' method returns.
        _isEmbedded = withPrompt
        Enabled = False
        ' The code is read again from the combo text, so a run uses the current selection even if
        ' PopulateQueryItems has not been called since it changed.
        Dim reportType As Double = Val(PeriodComboBox.Text)
        If reportType = 0 Then
            If withPrompt Then
                ' The first argument is True for codes 0 to 9 and 16, and False for codes 10 to 15
                ' and 17. Keep it matched to the code when you add branches.
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' A result of -1 means the prompt was cancelled. The form is re-enabled and
                ' nothing is printed or finished.
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            PrintCarReport()
        ElseIf reportType = 1 Then
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            PrintCheckedReport()

        ElseIf reportType = 2 Then
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            PrintCarListing()

        ElseIf reportType = 3 Then
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            PrintSummaryReport()

        ElseIf reportType = 4 Then
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            PrintMonthlyReport()
        ElseIf reportType = 5 Then
            ' DateDiff counts calendar-month boundaries, and Math.Abs makes the check independent
            ' of which picker holds the later date. Example: dates 14 months apart give 14, which
            ' is refused. The defaults from Initialize, 365 days apart, give 12 (or 11) and pass.
            ' The date check runs before the prompt, so the user is never asked for a mode for a
            ' query that will be refused.
            If Math.Abs(DateDiff(DateInterval.Month, EndDatePicker.Value, StartDatePicker.Value)) > 12 Then
                Geral.MsgBox(StringResources.GetCachedString(1276184793), MsgBoxStyle.Exclamation, String.Empty)
                Enabled = True
                ' Moves focus to EndDatePicker so the user can correct the range straight away.
                Visual.Forms.Foco(EndDatePicker, True, True)
                Exit Sub
            End If
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            PrintPeriodComparison()
        ElseIf reportType = 6 Then
            ' This is the same 12-month check as for code 5. Change both together if you change
            ' the limit.
            If Math.Abs(DateDiff(DateInterval.Month, EndDatePicker.Value, StartDatePicker.Value)) > 12 Then
                Geral.MsgBox(StringResources.GetCachedString(1276184793), MsgBoxStyle.Exclamation, String.Empty)
                Enabled = True
                Visual.Forms.Foco(EndDatePicker, True, True)
                Exit Sub
            End If
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            PrintMonthlyComparison()
        ElseIf reportType = 7 Then
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            PrintSummaryReport2()
        ElseIf reportType = 8 Then
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            PrintDetailReport()
        ElseIf reportType = 9 Then
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            PrintTotalsReport()
        ElseIf reportType = 10 Then
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            ' Codes 11 to 15 go to three shared routines. The Boolean argument picks a variant,
            ' and code 15 is the only caller of RunSummaryReport.
            PrintMatrixReport()
        ElseIf reportType = 11 Then
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            RunDetailReport(False)
        ElseIf reportType = 12 Then
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            RunDetailReport(True)
        ElseIf reportType = 13 Then
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            RunGroupedReport(False)
        ElseIf reportType = 14 Then
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            RunGroupedReport(True)
        ElseIf reportType = 15 Then
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            RunSummaryReport(False)
        ElseIf reportType = 16 Then
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            RunLabelReport()
        ElseIf reportType = 17 Then
            If withPrompt Then
                _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then
                    Enabled = True
                    Exit Sub
                End If
            End If
            RunTotalsReport()

        End If
        ' Re-enabling here covers every code that ran, and also a code with no branch, for which
        ' nothing ran.
        Enabled = True
        ' Only a direct run (no prompt) changes the status style, and only when vConsultaOk still
        ' equals protStropped after the routine. In that case the style protostropped is applied.
        If Not withPrompt And vConsultaOk = Visual.SituacaoConsultas.protStropped Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, Visual.SituacaoConsultas.protostropped)
        End If
        If withPrompt Then
            ' Completes the output using the mode picked by the prompt at the start of this run.
            ReportHelper.FinishPrintOutput(_printMode, True, False, False, String.Empty, False)
        End If
        ' Brings the form back to the front and gives it focus, since the report work may have
        ' moved focus elsewhere.
        BringToFront()
        Visual.Forms.Foco(Me, True, True)
    End Sub

    ''' <summary>
    ''' Opens a lookup dialog that fills NameTextBox, keyed by one cached string.
    ''' </summary>
    Private Sub OpenLookup(ByVal sender As Object, ByVal e As EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), NameTextBox, String.Empty, String.Empty, Nothing, String.Empty)
    End Sub

#End Region

#Region "Load"
    ''' <summary>
    ''' The order here is: set the icon, record the access, then fill the controls.
    ''' Initialize(False) does real work only on the first load.
    ''' </summary>
    Private Sub OnLoadForm(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        AppHost.AppSession.MainWindow().LogFormAccess(Text, Me.Name, False)
        Initialize(False)
    End Sub

    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Records the closing with the same arguments used on load, then disposes the form.
        AppHost.AppSession.MainWindow().LogFormAccess(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub
#End Region

    ''' <summary>
    ''' Fills every list, combo and default on the first call. Later calls do nothing unless reload
    ''' is True. The _isInitialized flag is set only at the end, so if this method fails part-way,
    ''' the next call runs it again from the start.
    ''' </summary>
    Public Sub Initialize(Optional ByVal reload As Boolean = False)
        If reload OrElse Not _isInitialized Then
            Dim records As Dados.Recordset = Nothing
            FilterComboBox.Items.Clear()
            FilterComboBox.Items.Add(StringResources.GetCachedString(1276644933))
            FilterComboBox.Items.Add(StringResources.GetCachedString(1276185040))
            FilterComboBox.Items.Add(StringResources.GetCachedString(1276184870))
            FilterComboBox.Items.Add(StringResources.GetCachedString(1276184891))
            ' Four filter entries are added, with index 0 as the default. Code 10 in
            ' PopulateQueryItems moves the selection to index 1.
            FilterComboBox.SelectedIndex = 0
            ItemsCheckedList.Items.Clear()
            ' A fixed first entry is added ahead of the database rows, so index 0 always exists
            ' for the SelectedIndex = 0 below, even when the query returns nothing.
            ItemsCheckedList.Items.Add(StringResources.GetCachedString(1276177773))
            ItemsCheckedList.SetItemChecked(ItemsCheckedList.Items.Count - 1, False)
            ' The rows are read only when the query reports more than zero records. Otherwise the
            ' list keeps just the fixed entry.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276177733), records, String.Empty, True, String.Empty, False) > 0 Then
                While Not records.EOF
                    ' Each entry is a numeric field, then a cached separator, then a second field.
                    ' Passing the number through Val and CStr normalises it, for example "007"
                    ' becomes "7" and a non-numeric value becomes "0". Every entry starts
                    ' unchecked.
                    ItemsCheckedList.Items.Add(CStr(Val(records.Value(StringResources.GetCachedString(1276644844)))) & StringResources.GetCachedString(1276641789) & records.Value(StringResources.GetCachedString(1276650351)))
                    ItemsCheckedList.SetItemChecked(ItemsCheckedList.Items.Count - 1, False)
                    records.MoveNext()
                End While
            End If
            records = Nothing
            CType(ItemsCheckedList, ListBox).SelectedIndex = 0
            ' EndDatePicker defaults to 365 days ago and StartDatePicker to today. This range
            ' passes the 12-month check that ExecuteQuery applies to codes 5 and 6.
            EndDatePicker.Value = DateAdd(DateInterval.Day, -365, Today)
            StartDatePicker.Value = Today
            StatusComboBox.Items.Clear()
            ' Three status entries are added, with index 0 as the default. Code 16 overrides this
            ' selection in PopulateQueryItems.
            StatusComboBox.Items.Add(StringResources.GetCachedString(1276644933))
            StatusComboBox.Items.Add(StringResources.GetCachedString(1276185060))
            StatusComboBox.Items.Add(StringResources.GetCachedString(1276185084))
            StatusComboBox.SelectedIndex = 0
            ' Eighteen entries are added, the same number as codes 0 to 17 handled elsewhere. The
            ' code is taken from each entry's text by Val, so an entry's text, not its position,
            ' decides which branch runs.
            PeriodComboBox.Items.Clear()
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276825726))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276236357))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276236728))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276236778))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276236767))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276236561))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276236670))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276235940))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276235932))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276235810))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276235877))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276235847))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276236170))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276236247))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276236061))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276239537))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276239605))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276239577))
            PeriodComboBox.SelectedIndex = 0
            ' Three of these text boxes are paired with a quick-search button and a link.
            ' DescriptionTextBox is set up as numeric with no helpers.
            NameTextBox.Configura(Visual.TiposDados.tdSubPath, ThirdQuickSearchButton, ExportLink, 0, False)
            FilterTextBox.Configura(Visual.TiposDados.tdSubPath, SecondQuickSearchButton, InvertLink, 0, False)
            DescriptionTextBox.Configura(Visual.TiposDados.tdNumerico, Nothing, Nothing, 0, False)
            SearchTextBox.Configura(Visual.TiposDados.tdPath, QuickSearchButton, HelpLink, 0, False)
            ' A new binder is attached to ResultsGrid on each full initialise, including a reload.
            _listLoader = New GridBinder()
            _listLoader.Initialize(ResultsGrid, False)
            FormStateHelpers.HookFormClosingSave(Me)
            ' Set last, so that only a complete pass through the steps above counts as
            ' initialised.
            _isInitialized = True
        End If
    End Sub

End Class
