' Lets the user pick one of nine reports, narrow it with a date range, four numeric code boxes, a
' search text, a status list and three radio buttons, and send the result to the on-form grid, to
' the shared print preview or to a chart. Initialize fills the controls once. OnReportTypeChanged
' adapts the result-column list and the filters to the chosen report. RunQuery validates input,
' records whether the run prints, and dispatches by the number at the start of the report text.
' Each builder assembles SQL from resource strings and the same filter criteria, then registers it
' with PrintPreviewForm or fills the grid through resultsBinder; the two monthly comparisons lay
' out text pages themselves, and BuildChart feeds ChartBuilder.
Imports NORRARA
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class ReportForm8
    ''' <summary>
    ''' Read by RunQuery after a screen run: when it equals status 1, ApplyQueryStatusStyle is
    ''' called with status 2. OnReportTypeChanged applies status 1 on every report change, and
    ''' status 0 for reports 1, 2 and 3.
    ''' </summary>
    Public vConsultaOk As Visual.SituacaoConsultas

    ''' <summary>
    ''' Created in Initialize and bound to DataGrid. The Show* builders call Fill on it for screen
    ''' runs, so Initialize must have run before any query.
    ''' </summary>
    Private resultsBinder As GridBinder
    ''' <summary>
    ''' Assigned only when RunQuery prints, from SelectPrintMode; -1 means the user cancelled and
    ''' RunQuery stops there. It keeps its last value between runs, so ShowAccountStatement tests it
    ''' together with printing rather than alone.
    ''' </summary>
    Private printMode As Visual.ModosImpressao
    ''' <summary>
    ''' True for a ViewButton run and False for a QueryButton run. Each Show* builder reads it to
    ''' choose between PrintPreviewForm and the grid.
    ''' </summary>
    Private printing As Boolean
    ''' <summary>
    ''' Guard for Initialize. It is set only after every list and control has been filled, so an
    ''' exception part-way leaves it False and the next call repeats the whole setup.
    ''' </summary>
    Private initialized As Boolean

    ''' <summary>
    ''' InitializeComponent creates the designer controls. Filling them is left to Initialize, which
    ''' the Load event calls.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' On load, sets the icon from a resource, registers the form's text and name with the main
    ''' window, and then runs a non-forced Initialize.
    ''' </summary>
    Private Sub ReportForm8_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)

        AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Me.Text, Me.Name, False)

        ' Not forced: if Initialize has already completed, it returns at once and keeps the user's
        ' current choices.
        Call Initialize(False)
    End Sub

    ''' <summary>
    ''' The same RefreshAndSelectWindow call is made when the form opens and when it closes, and the form is then
    ''' disposed.
    ''' </summary>
    Private Sub ReportForm8_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Me.Text, Me.Name, False)

        ' After Dispose the instance cannot be shown again, so any code that reopens this report
        ' has to construct a new ReportForm8.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the two combo boxes, the default date range, the four code boxes and the grid binder.
    ''' Pass force = True to rebuild after a first run. The lists are cleared first, so a forced
    ''' call does not duplicate entries, but it resets the dates and both combo selections to their
    ''' defaults.
    ''' </summary>
    Public Sub Initialize(Optional ByVal force As Boolean = False)
        If (force = False) AndAlso (initialized = True) Then Exit Sub

        ' Nine report entries. Every handler picks its branch with Val of the selected item's text
        ' rather than SelectedIndex, so each item's text has to start with its report number. Text
        ' without leading digits is read as 0.
        Me.ReportType.Items.Clear()
        Me.ReportType.Items.Add(StringResources.GetCachedString(1276825726))
        Me.ReportType.Items.Add(StringResources.GetCachedString(1276546058))
        Me.ReportType.Items.Add(StringResources.GetCachedString(1276546159))
        Me.ReportType.Items.Add(StringResources.GetCachedString(1276546472))
        Me.ReportType.Items.Add(StringResources.GetCachedString(1276546528))
        Me.ReportType.Items.Add(StringResources.GetCachedString(1276546514))
        Me.ReportType.Items.Add(StringResources.GetCachedString(1276546356))
        Me.ReportType.Items.Add(StringResources.GetCachedString(1276546403))
        Me.ReportType.Items.Add(StringResources.GetCachedString(1276546371))
        ' Items.Clear leaves no selection, so this assignment always changes the index and raises
        ' SelectedIndexChanged. OnReportTypeChanged therefore prepares ResultList and the radio
        ' buttons for the first report before the dates below are set.
        Me.ReportType.SelectedIndex = 0

        ' Default window of twelve calendar months: eleven months back plus the current one. With
        ' these dates DateDiff by month gives 11, so BuildChart would produce 12 points per
        ' series.
        Me.StartDate.Value = DateAdd(DateInterval.Month, -11, Today)
        Me.EndDate.Value = Today

        Me.StatusFilter.Items.Clear()
        ' The first status entry is the same resource every criteria builder compares
        ' StatusFilter.Text against; while it is selected, no status fragment is added. The other
        ' entries contribute Val of their text, so they must begin with a number.
        Me.StatusFilter.Items.Add(StringResources.GetCachedString(1276644933))
        Me.StatusFilter.Items.Add(StringResources.GetCachedString(1276515243))
        Me.StatusFilter.Items.Add(StringResources.GetCachedString(1276515203))
        Me.StatusFilter.Items.Add(StringResources.GetCachedString(1276515300))
        Me.StatusFilter.Items.Add(StringResources.GetCachedString(1276515276))
        Me.StatusFilter.Items.Add(StringResources.GetCachedString(1276515119))
        Me.StatusFilter.Items.Add(StringResources.GetCachedString(1276515076))
        Me.StatusFilter.Items.Add(StringResources.GetCachedString(1276515174))
        Me.StatusFilter.Items.Add(StringResources.GetCachedString(1276515199))
        Me.StatusFilter.Items.Add(StringResources.GetCachedString(1276515161))
        Me.StatusFilter.Items.Add(StringResources.GetCachedString(1276514487))
        Me.StatusFilter.Items.Add(StringResources.GetCachedString(1276545681))
        Me.StatusFilter.Items.Add(StringResources.GetCachedString(1276514554))
        Me.StatusFilter.Items.Add(StringResources.GetCachedString(1276514514))
        Me.StatusFilter.Items.Add(StringResources.GetCachedString(1276514352))
        Me.StatusFilter.SelectedIndex = 0

        ' Pairs each code box with its own lookup button and link label, using identical type and
        ' option arguments for all four.
        Me.ThirdCode.Configura(CType(1, Visual.TiposDados), Me.ThirdLookup, Me.ThirdLink, 0, False)
        Me.FourthCode.Configura(CType(1, Visual.TiposDados), Me.FourthLookup, Me.FourthLink, 0, False)
        Me.SecondCode.Configura(CType(1, Visual.TiposDados), Me.SecondLookup, Me.SecondLink, 0, False)
        Me.FirstCode.Configura(CType(1, Visual.TiposDados), Me.FirstLookup, Me.FirstLink, 0, False)

        ' A new binder is made on every full Initialize, so a forced re-initialization replaces
        ' the previous binder on the same grid.
        Me.resultsBinder = New GridBinder
        Me.resultsBinder.Initialize(Me.DataGrid, False)

        FormStateHelpers.HookFormClosingSave(Me)
        initialized = True
    End Sub

    ''' <summary>
    ''' Opens the shared lookup dialog with FirstCode as its target. Any change it makes to
    ''' FirstCode's text raises TextChanged, and OnFirstCodeChanged then refreshes FirstDescription.
    ''' </summary>
    Private Sub OnFirstLookupClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstLookup.Click
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643678), Me.FirstCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Resets report-specific UI on each report change. It clears the result-column list, restores
    ''' visibility and enabled state of the radios and the status filter, then lets each branch
    ''' adjust only what differs for its report. Finally it checks every listed item, which is what
    ''' JoinCheckedItemNames later reads in the builders.
    ''' </summary>
    Private Sub OnReportTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportType.SelectedIndexChanged
        Me.ResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, CType(1, Visual.SituacaoConsultas))
        Me.RadioDefault.Visible = True
        Me.RadioPrimary.Enabled = True
        Me.RadioSecondary.Enabled = True
        Me.StatusFilter.Visible = True
        ' Uses the same Val-of-text rule as RunQuery and OnDataGridDblClick; all three must agree
        ' so that the prepared UI matches the query that runs.
        Dim reportIndex As Double = Val(Me.ReportType.Text)

        If reportIndex = 0 Then
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276547043), StringResources.GetCachedString(1276515796), String.Empty)
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276504730), StringResources.GetCachedString(1276932505), String.Empty)
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276824269), StringResources.GetCachedString(1276685264), String.Empty)
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276271132), StringResources.GetCachedString(1276819533), String.Empty)

        ElseIf reportIndex = 1 Then
            ' The chart report resets the range to exactly one year ending today, one month wider
            ' than the Initialize default: DateDiff gives 12, so BuildChart makes 13 monthly
            ' points. It adds nothing to ResultList.
            Me.EndDate.Value = Today
            Me.StartDate.Value = DateAdd(DateInterval.Year, -1, Today)
            Call FormStateHelpers.ApplyQueryStatusStyle(Me, CType(0, Visual.SituacaoConsultas))

        ElseIf reportIndex = 2 Then
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276547056), StringResources.GetCachedString(1276547025), String.Empty)
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276546819), StringResources.GetCachedString(1276543732), String.Empty)
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276546845), StringResources.GetCachedString(1276543702), String.Empty)
            ' Reports 2 and 3 offer no combined mode: RadioSecondary is selected and RadioDefault
            ' is hidden. The check that follows keeps a hidden RadioDefault from staying selected.
            Me.RadioSecondary.Checked = True
            Call FormStateHelpers.ApplyQueryStatusStyle(Me, CType(0, Visual.SituacaoConsultas))

            Me.RadioDefault.Visible = False
            If Me.RadioDefault.Checked = True Then
                Me.RadioSecondary.Checked = True
            End If

        ElseIf reportIndex = 3 Then
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276547056), StringResources.GetCachedString(1276546943), String.Empty)
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276546226), StringResources.GetCachedString(1276825645), String.Empty)
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276182875), StringResources.GetCachedString(1276183330), String.Empty)
            Me.RadioSecondary.Checked = True
            Call FormStateHelpers.ApplyQueryStatusStyle(Me, CType(0, Visual.SituacaoConsultas))

            Me.RadioDefault.Visible = False
            If Me.RadioDefault.Checked = True Then
                Me.RadioSecondary.Checked = True
            End If

        ElseIf reportIndex = 4 Then

        ElseIf reportIndex = 5 Then

        ElseIf reportIndex = 6 Then

        ElseIf reportIndex = 7 Then
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276547043), StringResources.GetCachedString(1276515796), String.Empty)
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276824269), StringResources.GetCachedString(1276685264), String.Empty)

        ElseIf reportIndex = 8 Then
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276547043), StringResources.GetCachedString(1276515796), String.Empty)
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276824269), StringResources.GetCachedString(1276685264), String.Empty)
            ' ShowServiceReport builds its criteria without StatusFilter or the radios. For that
            ' reason the filter is hidden here and both radios are locked with RadioPrimary
            ' selected.
            Me.StatusFilter.Visible = False
            Me.RadioSecondary.Enabled = False
            Me.RadioDefault.Visible = False
            Me.RadioPrimary.Enabled = False
            Me.RadioPrimary.Checked = True
        End If

        ' Checks every item just added. Reports 4, 5 and 6 add none, so the checked-item text
        ' built in their builders is only its leading resource.
        Me.ResultList.CheckAll(True)
    End Sub

    ''' <summary>
    ''' QueryButton runs the chosen report to the grid; ViewButton runs it through print-mode
    ''' selection and PrintPreviewForm.
    ''' </summary>
    Private Sub OnQueryButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        Call RunQuery(False)
    End Sub

    Private Sub OnViewButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        Call Me.RunQuery(True)
    End Sub

    ''' <summary>
    ''' Central dispatcher for both buttons. It disables the form, validates per-report input, asks
    ''' for a print mode when printing, calls the matching builder, and then runs one shared tail
    ''' that re-enables the form, updates the query status style and finishes print output. Every
    ''' early exit re-enables the form itself, because it skips that tail.
    ''' </summary>
    Private Sub RunQuery(ByVal toPrinter As Boolean)
        ' The Show* methods read printing to choose between registering the query with PrintPreviewForm and
        ' filling the grid. It has to be set before any of them run.
        Me.printing = toPrinter
        Me.Enabled = False
        ' Report number from the leading digits of the selected text. A value outside 0 to 8
        ' matches no branch and goes straight to the shared tail.
        Dim reportIndex As Double = Val(Me.ReportType.Text)
        If reportIndex = 1 Then
            ' The chart path ends inside this branch and skips the shared tail, so
            ' FinishPrintOutput is never called for it, even from ViewButton. The chart dialog is
            ' shown modally while this form is still disabled.
            Call AppHost.AppSession.ChartBuilder.Initialize(True)
            If BuildChart() Then
                Call AppHost.AppSession.ChartBuilder.ShowDialog()
            Else
                ' BuildChart has already shown the error on failure; here the session's
                ' ChartBuilder reference is dropped instead of being shown.
                AppHost.AppSession.ChartBuilder = Nothing
            End If
            Me.Enabled = True
            Exit Sub

        ElseIf reportIndex = 0 Then
            If toPrinter Then
                ' A result of -1 is the cancel case. The chosen mode stays in printMode for the
                ' builder and for FinishPrintOutput in the tail.
                Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If Me.printMode = CType(-1, Visual.ModosImpressao) Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            ' ShowSummaryReport reads the printing and printMode values set above.
            Call ShowSummaryReport()

        ElseIf reportIndex = 2 Then
            ' Monthly comparisons accept DateDiff spans of 1 to 23 months, that is 2 to 24 month
            ' columns. DateDiff counts calendar-month boundaries and ignores days: the last day of
            ' one month to the first of the next gives 1 and passes, while two dates in the same
            ' month give 0 and are rejected. Abs makes this check indifferent to which date is
            ' earlier.
            If (Math.Abs(DateDiff(DateInterval.Month, Me.EndDate.Value, Me.StartDate.Value)) > 23) Or (Math.Abs(DateDiff(DateInterval.Month, Me.EndDate.Value, Me.StartDate.Value)) <= 0) Then
                ' Warns the user and moves focus to EndDate so the span can be corrected before
                ' anything is queried.
                Call Geral.MsgBox(StringResources.GetCachedString(1276546188), MsgBoxStyle.Exclamation, String.Empty)
                Call Visual.Forms.Foco(Me.EndDate, True, True)
                Me.Enabled = True
                Exit Sub
            End If

            ' The print mode is requested only after the span passes, and with a different second
            ' argument from the other reports.
            If toPrinter Then
                Me.printMode = ReportHelper.SelectPrintMode(True, False, Nothing, String.Empty, False, False)
                If Me.printMode = CType(-1, Visual.ModosImpressao) Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            ' This builder adds pages through PrintPreviewForm.AddPage whether or not printing is
            ' set. Only a ViewButton run reaches FinishPrintOutput afterwards.
            Call PrintMonthlyComparison()

        ElseIf reportIndex = 3 Then
            If (Math.Abs(DateDiff(DateInterval.Month, Me.EndDate.Value, Me.StartDate.Value)) > 23) Or (Math.Abs(DateDiff(DateInterval.Month, Me.EndDate.Value, Me.StartDate.Value)) <= 0) Then
                Call Geral.MsgBox(StringResources.GetCachedString(1276546188), MsgBoxStyle.Exclamation, String.Empty)
                Call Visual.Forms.Foco(Me.EndDate, True, True)
                Me.Enabled = True
                Exit Sub
            End If

            If toPrinter Then
                Me.printMode = ReportHelper.SelectPrintMode(True, False, Nothing, String.Empty, False, False)
                If Me.printMode = CType(-1, Visual.ModosImpressao) Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            ' Same validation and print flow as report 2, with PrintMonthlyComparisonByGroup's own
            ' group queries and columns.
            Call PrintMonthlyComparisonByGroup()

        ElseIf reportIndex = 4 Then
            If toPrinter Then
                Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If Me.printMode = CType(-1, Visual.ModosImpressao) Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call ShowDetailedReport()

        ElseIf reportIndex = 5 Then
            ' The statement needs an existing record for FourthCode. Val turns an empty or
            ' non-numeric code into 0, which is looked up like any other value. On failure the
            ' form is re-enabled and focus moves to FourthCode.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & Val(Me.FourthCode.Text), True, StringResources.GetCachedString(1276682617)) = False Then
                Call Geral.MsgBox(StringResources.GetCachedString(1276546259), MsgBoxStyle.Exclamation, String.Empty)
                Me.Enabled = True
                Call Visual.Forms.Foco(Me.FourthCode, True, True)
                Exit Sub
            End If

            If toPrinter Then
                Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If Me.printMode = CType(-1, Visual.ModosImpressao) Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call ShowAccountStatement()

        ElseIf reportIndex = 6 Then
            If toPrinter Then
                Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If Me.printMode = CType(-1, Visual.ModosImpressao) Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call ShowGroupedReport()

        ElseIf reportIndex = 7 Then
            If toPrinter Then
                Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If Me.printMode = CType(-1, Visual.ModosImpressao) Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call ShowTotalsReport()

        ElseIf reportIndex = 8 Then
            If toPrinter Then
                Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If Me.printMode = CType(-1, Visual.ModosImpressao) Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call ShowServiceReport()
        End If

        ' Shared tail reached by reports 0 and 2 to 8 and by numbers matching no branch. It also
        ' runs after a builder has shown its own error, because the builders catch their errors
        ' and return normally.
        Me.Enabled = True
        ' Only screen runs move status 1 to status 2; a printing run leaves the style as it is.
        If (toPrinter = False) And (Me.vConsultaOk = CType(1, Visual.SituacaoConsultas)) Then
            Call FormStateHelpers.ApplyQueryStatusStyle(Me, CType(2, Visual.SituacaoConsultas))
        End If

        ' Print output is finished once here, after the Show* method or page printer has
        ' configured PrintPreviewForm.
        If toPrinter Then Call ReportHelper.FinishPrintOutput(Me.printMode, True, False, False, String.Empty, False)

        ' Brings the report back in front after any preview or error dialog and returns focus to
        ' it.
        Me.BringToFront()
        Call Visual.Forms.Foco(Me, True, True)
    End Sub

    ''' <summary>
    ''' Same lookup flow as OnFirstLookupClick with ThirdCode as the target; its TextChanged then
    ''' refreshes ThirdDescription.
    ''' </summary>
    Private Sub OnThirdLookupClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ThirdLookup.Click
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Me.ThirdCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Same lookup flow with FourthCode as the target; its TextChanged then refreshes
    ''' FourthDescription.
    ''' </summary>
    Private Sub OnFourthLookupClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FourthLookup.Click
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643783), Me.FourthCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Report 0. Builds the shared criteria, a checked-item clause from ResultList and a
    ''' five-segment statement that reuses the criteria in each segment. It then hands the same
    ''' title, SQL and column formats either to PrintPreviewForm or to the grid binder.
    ''' </summary>
    Private Sub ShowSummaryReport()
        ' Any error jumps to Sair, which shows it and returns normally, so RunQuery's tail still
        ' runs afterwards.
        On Error GoTo Sair

        Dim sql As String
        ' Each filter adds its fragment only when set. Non-empty SearchText is wrapped in CarLike
        ' on both sides with single quotes doubled, so ab'c is embedded as ab''c. Each code box
        ' adds Val of its text when non-zero, so empty or non-numeric text drops the filter and
        ' 12x becomes 12. StatusFilter adds Val of its item unless the first entry is chosen.
        ' RadioDefault adds nothing; RadioPrimary and RadioSecondary each add their own fragment.
        ' The date range and GetBaseCriteria are always appended. The same expression is repeated
        ' in BuildChart and in every builder except ShowServiceReport.
        Dim criteria As String = If(Me.SearchText.Text <> String.Empty, StringResources.GetCachedString(1276545784) & AppSession.GetDatabase().CarLike & Me.SearchText.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                                 If(Val(Me.ThirdCode.Text) <> 0, StringResources.GetCachedString(1276545571) & Val(Me.ThirdCode.Text), String.Empty) & _
                                 If(Val(Me.FourthCode.Text) <> 0, StringResources.GetCachedString(1276545539) & Val(Me.FourthCode.Text), String.Empty) & _
                                 If(Val(Me.FirstCode.Text) <> 0, StringResources.GetCachedString(1276545564) & Val(Me.FirstCode.Text), String.Empty) & _
                                 If(Val(Me.SecondCode.Text) <> 0, StringResources.GetCachedString(1276545660) & Val(Me.SecondCode.Text), String.Empty) & _
                                 If(Me.StatusFilter.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276545631) & Val(Me.StatusFilter.Text), String.Empty) & _
                                 If(Me.RadioDefault.Checked, String.Empty, If(Me.RadioPrimary.Checked, StringResources.GetCachedString(1276546023), StringResources.GetCachedString(1276545922))) & _
                                 StringResources.GetCachedString(1276545992) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDate.Value), True) & _
                                 StringResources.GetCachedString(1276545843) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDate.Value), True) & GetBaseCriteria()
        ' The assembled fragments go through MontaCriteriosSql once; every later segment reuses
        ' this processed text.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim checkedItems As String
        ' False selects the joining variant used by the grid reports; both monthly comparisons
        ' pass True.
        checkedItems = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, False, String.Empty)
        ' When nothing is checked, the clause is only its leading resource, with no separator.
        ' With items checked, the separator sits between that resource and the joined names.
        checkedItems = StringResources.GetCachedString(1276545818) & If(checkedItems <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & checkedItems

        ' Five segments, each filtered by the same criteria and separated by one joiner resource.
        ' The second and third segments also close with the same trailing resource.
        sql = StringResources.GetCachedString(1276545914) & criteria
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276545481) & criteria & StringResources.GetCachedString(1276548608)
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276548727) & criteria & StringResources.GetCachedString(1276548608)
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276548267) & criteria
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276548488) & criteria
        ' The checked-item clause is appended once, after the last segment, and not to each
        ' segment.
        sql = sql & StringResources.GetCachedString(1276644595) & checkedItems

        ' A printing run registers title, SQL and formats with PrintPreviewForm; RunQuery finishes
        ' the output afterwards.
        If Me.printing Then
            Call AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276547809), sql, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 27) & StringResources.GetCachedString(1276641638), New String("@"c, 27) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276547784), StringResources.GetCachedString(1276547784), StringResources.GetCachedString(1276181513)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            ' When printing, the query is only registered with PrintPreviewForm, and the grid keeps its
            ' previous contents.
            Exit Sub
        End If

        ' This format array repeats the print array item for item, so a change to one must be made
        ' to both.
        Call Me.resultsBinder.Fill(StringResources.GetCachedString(1276547809), sql, _
            New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 27) & StringResources.GetCachedString(1276641638), New String("@"c, 27) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276547784), StringResources.GetCachedString(1276547784), StringResources.GetCachedString(1276181513)}, _
            True, True, Nothing)
        Exit Sub
Sair:
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Builds up to three monthly series for ChartBuilder: received amounts, paid amounts and their
    ''' difference, one point per month from StartDate through the DateDiff month count. It returns
    ''' True once the series are added. On any exception it shows the error and returns False, which
    ''' makes RunQuery drop ChartBuilder. RunQuery calls ChartBuilder.Initialize before this.
    ''' </summary>
    Private Function BuildChart() As Boolean
        Dim received As Dados.Recordset, paid As Dados.Recordset
        Dim hasReceived, hasPaid As Boolean
        Dim total As Double
        Dim monthDate As Date
        Dim i As Integer
        Dim criteria As String
        Dim paidList, receivedList As List(Of KeyValuePair(Of String, Double))
        Try
            ' Each recordset stays Nothing when its side is not requested; every later use is
            ' guarded by hasReceived or hasPaid.
            received = Nothing
            paid = Nothing
            paidList = New List(Of KeyValuePair(Of String, Double))
            receivedList = New List(Of KeyValuePair(Of String, Double))
            Dim sql As String
            Dim receivedFound, paidFound As Boolean
            Dim balanceList As New List(Of KeyValuePair(Of String, Double))

            criteria = If(Me.SearchText.Text <> String.Empty, StringResources.GetCachedString(1276545784) & AppSession.GetDatabase().CarLike & Me.SearchText.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                       If(Val(Me.ThirdCode.Text) <> 0, StringResources.GetCachedString(1276545571) & Val(Me.ThirdCode.Text), String.Empty) & _
                       If(Val(Me.FourthCode.Text) <> 0, StringResources.GetCachedString(1276545539) & Val(Me.FourthCode.Text), String.Empty) & _
                       If(Val(Me.FirstCode.Text) <> 0, StringResources.GetCachedString(1276545564) & Val(Me.FirstCode.Text), String.Empty) & _
                       If(Val(Me.SecondCode.Text) <> 0, StringResources.GetCachedString(1276545660) & Val(Me.SecondCode.Text), String.Empty) & _
                       If(Me.StatusFilter.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276545631) & Val(Me.StatusFilter.Text), String.Empty) & _
                       If(Me.RadioDefault.Checked, String.Empty, If(Me.RadioPrimary.Checked, StringResources.GetCachedString(1276546023), StringResources.GetCachedString(1276545922))) & _
                       StringResources.GetCachedString(1276545992) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDate.Value), True) & _
                       StringResources.GetCachedString(1276545843) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDate.Value), True) & GetBaseCriteria()
            criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

            ' CStr of each date follows the current culture's short date format, so the title
            ' changes with regional settings.
            Dim title As String = StringResources.GetCachedString(1276267197) & CStr(Me.StartDate.Value) & StringResources.GetCachedString(1277059770) & CStr(Me.EndDate.Value)
            ' This is a number of steps, not points: a span of 12 gives 13 points, from month 0 to
            ' month 12.
            Dim months As Integer = CInt(Math.Abs(DateDiff(DateInterval.Month, Me.EndDate.Value, Me.StartDate.Value)))

            ' One query whose criteria get an extra resource before MontaCriteriosSql; the
            ' received side runs it unchanged.
            sql = StringResources.GetCachedString(1276547804) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276547661), True) & StringResources.GetCachedString(1276548011)

            ' RadioDefault means both sides; RadioPrimary gives received only and RadioSecondary
            ' gives paid only.
            hasReceived = Me.RadioPrimary.Checked Or Me.RadioDefault.Checked
            hasPaid = Me.RadioSecondary.Checked Or Me.RadioDefault.Checked

            If hasReceived Then
                AppSession.GetDatabase().TBExecutaSql(sql, received, String.Empty, True, String.Empty, False)
            End If

            If hasPaid Then
                ' The paid query is the received query with every occurrence of one resource
                ' replaced by another, compared case-insensitively. ShowAccountStatement swaps the
                ' same pair of resources.
                AppSession.GetDatabase().TBExecutaSql(Replace(sql, StringResources.GetCachedString(1276548058), StringResources.GetCachedString(1276547887), 1, -1, CompareMethod.Text), paid, String.Empty, True, String.Empty, False)
            End If

            ' Merges each recordset into the month grid in step: a row is consumed only when its
            ' year and month equal the current bucket. This requires rows ordered by year then
            ' month, at most one per month. A row for a month before StartDate would never match,
            ' would hold the cursor, and every later month would get 0.
            For i = 0 To months
                monthDate = DateAdd(DateInterval.Month, i, Me.StartDate.Value)
                ' total carries received minus paid for the balance series and starts again at 0
                ' each month.
                total = 0
                receivedFound = False
                If hasReceived Then
                    If received.EOF = False Then
                        ' Compares Val of the year and month columns with the bucket's Year and
                        ' Month.
                        If Val(received.Value(StringResources.GetCachedString(1276846205))) = Year(monthDate) And _
                            Val(received.Value(StringResources.GetCachedString(1276943974))) = Month(monthDate) Then
                            ' total takes the late-bound Numeros conversion of the amount, while
                            ' the received list stores the amount passed through FormatTwoDecimals
                            ' and Numeros.ValEx.
                            total = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {received.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing))
                            receivedList.Add(New KeyValuePair(Of String, Double)(monthDate.ToString(StringResources.GetCachedString(1276547840)), CDbl(ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(received.Value(StringResources.GetCachedString(1276900229))), String.Empty), CType(0, Numeros.TiposNumerosValEx))), String.Empty))))
                            received.MoveNext()

                            receivedFound = True
                        End If
                    End If
                End If

                ' Months without a row still get a zero point, so every series has exactly months
                ' + 1 points with matching labels.
                If receivedFound = False Then
                    receivedList.Add(New KeyValuePair(Of String, Double)(monthDate.ToString(StringResources.GetCachedString(1276547840)), 0))
                End If

                paidFound = False
                If hasPaid Then
                    If paid.EOF = False Then
                        If Val(paid.Value(StringResources.GetCachedString(1276846205))) = Year(monthDate) And _
                            Val(paid.Value(StringResources.GetCachedString(1276943974))) = Month(monthDate) Then
                            ' Paid is subtracted from total as read, while the paid list stores
                            ' its absolute value. With received 150.00 and paid read as 40.00, the
                            ' three points are 150, 40 and a balance of 110.
                            total -= NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {paid.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing)
                            paidList.Add(New KeyValuePair(Of String, Double)(monthDate.ToString(StringResources.GetCachedString(1276547840)), CDbl(ReportHelper.FormatTwoDecimals(CStr(Math.Abs(Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(paid.Value(StringResources.GetCachedString(1276900229))), String.Empty), CType(0, Numeros.TiposNumerosValEx)))), String.Empty))))
                            paid.MoveNext()

                            paidFound = True
                        End If
                    End If
                End If

                If paidFound = False Then
                    paidList.Add(New KeyValuePair(Of String, Double)(monthDate.ToString(StringResources.GetCachedString(1276547840)), 0))
                End If

                ' The balance series exists only when both sides were queried; total is cleared
                ' again here.
                If hasReceived And hasPaid Then
                    balanceList.Add(New KeyValuePair(Of String, Double)(monthDate.ToString(StringResources.GetCachedString(1276547840)), CDbl(ReportHelper.FormatTwoDecimals(CStr(total), String.Empty))))
                    total = 0
                End If
            Next

            ' The chart is begun before any series is added. Series are added in the order paid,
            ' received, balance, each only if its side was queried.
            AppHost.AppSession.ChartBuilder.BeginChart(CType(0, Visual.Chart.enChartType), StringResources.GetCachedString(1276547853), True, title)

            If hasPaid Then AppHost.AppSession.ChartBuilder.AddSeries(paidList, System.Drawing.KnownColor.Red, StringResources.GetCachedString(1276547967), 2)
            If hasReceived Then AppHost.AppSession.ChartBuilder.AddSeries(receivedList, System.Drawing.KnownColor.Blue, StringResources.GetCachedString(1276547912), 2)
            If hasReceived And hasPaid Then AppHost.AppSession.ChartBuilder.AddSeries(balanceList, System.Drawing.KnownColor.Lime, StringResources.GetCachedString(1276547931), 2)

            receivedList = Nothing
            paidList = Nothing
            balanceList = Nothing

            ' True tells RunQuery to show the chart dialog.
            Return True
        Catch ex As Exception
            Geral.ExibeErros(ex, String.Empty)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the category lookup form through ShowOrActivateForm and, only when it reports the form
    ''' opened, copies FirstCode into that form's code box.
    ''' </summary>
    Public Sub OnFirstLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles FirstLink.LinkClicked
        Dim result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.GetCategoryLookupForm, False, False, True, True, StringResources.GetCachedString(1276643678), DialogMode.None, result)
        If opened Then AppHost.AppSession.GetCategoryLookupForm.CodeTextBox.Text = Me.FirstCode.Text
    End Sub

    ''' <summary>
    ''' Same pattern for ThirdCode, copied into RecordEditorForm5's key box.
    ''' </summary>
    Public Sub OnThirdLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ThirdLink.LinkClicked
        Dim result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, result)
        If opened Then AppHost.AppSession.RecordEditorForm5.RecordKeyBox.Text = Me.ThirdCode.Text
    End Sub

    ''' <summary>
    ''' Same pattern for FourthCode, with the form held in AppSession.vlf as the target.
    ''' </summary>
    Public Sub OnFourthLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles FourthLink.LinkClicked
        Dim result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vlf, False, False, True, True, StringResources.GetCachedString(1276643783), DialogMode.None, result)
        If opened Then AppHost.AppSession.vlf.__n91f120149c3d12f99ac1af91.Text = Me.FourthCode.Text
    End Sub

    ''' <summary>
    ''' Runs on every text change, including each keystroke and each lookup result. The description
    ''' is re-read from the database using Val of the code, so an empty or non-numeric box looks up
    ''' 0.
    ''' </summary>
    Private Sub OnFirstCodeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstCode.TextChanged
        Me.FirstDescription.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & Val(Me.FirstCode.Text), False)
    End Sub

    ''' <summary>
    ''' Same lookup as OnFirstCodeChanged, using ThirdCode and its own resources.
    ''' </summary>
    Private Sub OnThirdCodeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ThirdCode.TextChanged
        Me.ThirdDescription.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(Me.ThirdCode.Text), False)
    End Sub

    ''' <summary>
    ''' Same lookup as OnFirstCodeChanged, using FourthCode and its own table resource.
    ''' </summary>
    Private Sub OnFourthCodeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FourthCode.TextChanged
        Me.FourthDescription.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & Val(Me.FourthCode.Text), False)
    End Sub

    ''' <summary>
    ''' Same lookup flow as OnFirstLookupClick with SecondCode as the target.
    ''' </summary>
    Private Sub OnSecondLookupClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondLookup.Click
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646083), Me.SecondCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Same lookup as OnFirstCodeChanged, using SecondCode and its own table resource.
    ''' </summary>
    Private Sub OnSecondCodeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondCode.TextChanged
        Me.SecondDescription.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644309) & Val(Me.SecondCode.Text), False)
    End Sub

    ''' <summary>
    ''' Same pattern as the other link handlers: the code is copied into RecordEditor's primary code
    ''' box only when the form opened.
    ''' </summary>
    Public Sub OnSecondLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SecondLink.LinkClicked
        Dim result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditor, False, False, True, True, StringResources.GetCachedString(1276646083), DialogMode.None, result)
        If opened Then AppHost.AppSession.RecordEditor.PrimaryCodeBox.Text = Me.SecondCode.Text
    End Sub

    ''' <summary>
    ''' Report 2, produced as text pages rather than a grid. It totals the whole range once and each
    ''' month once into monthTotals. Then, for every group row, it writes a header line with the
    ''' group total and its share of the grand total, followed by each month's value and its share
    ''' of that month's total, three months per line. Pages go to PrintPreviewForm as they fill.
    ''' </summary>
    Private Sub PrintMonthlyComparison()
        Dim lineCount As Integer
        ' Errors jump to Sair; pages already added stay in PrintPreviewForm.
        On Error GoTo Sair

        Dim pageText As String
        Dim i As Integer
        Dim sql As String
        Dim monthDate As Date
        Dim criteria As String
        Dim monthValue As Double
        Dim months As Integer
        Dim groups As Dados.Recordset = Nothing
        Dim groupLines As Integer
        Dim typeText As String
        Dim pageNumber As Integer
        Dim rs As Dados.Recordset = Nothing

        ' Month steps, kept between 1 and 23 by RunQuery's check.
        months = CInt(Math.Abs(DateDiff(DateInterval.Month, Me.EndDate.Value, Me.StartDate.Value)))
        criteria = If(Me.SearchText.Text <> String.Empty, StringResources.GetCachedString(1276545784) & AppSession.GetDatabase().CarLike & Me.SearchText.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                   If(Val(Me.ThirdCode.Text) <> 0, StringResources.GetCachedString(1276545571) & Val(Me.ThirdCode.Text), String.Empty) & _
                   If(Val(Me.FourthCode.Text) <> 0, StringResources.GetCachedString(1276545539) & Val(Me.FourthCode.Text), String.Empty) & _
                   If(Val(Me.FirstCode.Text) <> 0, StringResources.GetCachedString(1276545564) & Val(Me.FirstCode.Text), String.Empty) & _
                   If(Val(Me.SecondCode.Text) <> 0, StringResources.GetCachedString(1276545660) & Val(Me.SecondCode.Text), String.Empty) & _
                   If(Me.StatusFilter.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276545631) & Val(Me.StatusFilter.Text), String.Empty) & _
                   If(Me.RadioDefault.Checked, String.Empty, If(Me.RadioPrimary.Checked, StringResources.GetCachedString(1276546023), StringResources.GetCachedString(1276545922))) & _
                   StringResources.GetCachedString(1276545992) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDate.Value), True) & _
                   StringResources.GetCachedString(1276545843) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDate.Value), True) & GetBaseCriteria()
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim groupTotal, grandTotal As Double
        Dim groupCode As Integer
        Dim monthTotals() As Double
        Dim monthDates() As Date
        Dim checkedItems, subtitle As String
        Dim groupPercent, monthTotal As Double

        ' True selects the joining variant both monthly comparisons use.
        checkedItems = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, True, String.Empty)

        sql = StringResources.GetCachedString(1276547244) & criteria
        ' Grand total for the whole range, used as the base for each group's percentage; it is 0
        ' when the query returns no rows.
        If AppSession.GetDatabase().TBExecutaSql(sql, rs, String.Empty, True, String.Empty, False) > 0 Then
            ' The amount is read through a late-bound Numeros method and then a late-bound Math
            ' method called with argument 2, both named by resources.
            grandTotal = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing))
        Else
            grandTotal = 0
        End If

        ' One row per group, filtered by the criteria and the checked items. With no rows the
        ' method returns before any page is added.
        sql = StringResources.GetCachedString(1276547311) & criteria & StringResources.GetCachedString(1276547479) & checkedItems
        If AppSession.GetDatabase().TBExecutaSql(sql, groups, String.Empty, True, String.Empty, False) <= 0 Then Exit Sub

        pageNumber = 1
        pageText = String.Empty
        ' ReDim n gives indices 0 to n, one slot per month point, so months = 11 gives 12 slots.
        ReDim monthTotals(months)
        ReDim monthDates(months)

        ' Per-month totals are fetched once here and reused for every group as the base of the
        ' month percentages.
        For i = 0 To months
            monthDate = DateAdd(DateInterval.Month, i, Me.StartDate.Value)
            sql = StringResources.GetCachedString(1276547244) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276547532) & Year(monthDate) & StringResources.GetCachedString(1276547373) & Month(monthDate), True)
            If AppSession.GetDatabase().TBExecutaSql(sql, rs, String.Empty, True, String.Empty, False) > 0 Then
                monthValue = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing))
            Else
                monthValue = 0
            End If

            monthDates(i) = monthDate
            monthTotals(i) = monthValue
        Next

        ' Subtitle label taken from the radio state; RadioDefault falls to the Else case.
        typeText = String.Empty
        If Me.RadioPrimary.Checked Then
            typeText = StringResources.GetCachedString(1276547912)
        ElseIf Me.RadioSecondary.Checked Then
            typeText = StringResources.GetCachedString(1276547967)
        Else
            typeText = StringResources.GetCachedString(1277034644)
        End If

        subtitle = StringResources.GetCachedString(1276174529) & Formatacao.Formata_Data(Me.StartDate.Value, CType(3, Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276868679) & Formatacao.Formata_Data(Me.EndDate.Value, CType(3, Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276547347) & typeText & StringResources.GetCachedString(1276547439) & Me.StatusFilter.Text & StringResources.GetCachedString(1276837057)

        ' Lines per group block: one header line plus one line for every three months, rounded up.
        ' With 12 points (months = 11), Fix(12 / 3) + 1 = 5 and 12 Mod 3 = 0, giving 5. With 13
        ' points, Fix gives 4, plus 1, plus 1 for the remainder, giving 6. At the 24-point maximum
        ' a block is 9 lines, so a page holds six blocks.
        groupLines = CInt(Fix((months + 1) / 3) + 1)
        If ((months + 1) Mod 3) <> 0 Then
            groupLines += 1
        End If

        Dim printer As Impressao.TextPrinterEsc
        Do
            ' A page is emitted when the next block would pass 56 lines or when no groups remain.
            ' The EOF case flushes the last, partly filled page and returns, so the loop ends only
            ' through that Exit Sub. The first pass never emits an empty page, because lineCount
            ' starts at 0 and a block is at most 9 lines.
            If lineCount > 56 Or groupLines + lineCount > 56 Or groups.EOF Then
                Dim header As ReportHelper.ReportHeader = Nothing
                ' The header comes from BuildReportHeader with the current pageNumber, then two
                ' 134-character rules around a caption line, then the body gathered so far.
                pageText = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276547404), subtitle, True, pageNumber, True, False, True, False, False, header) & _
                           New String("-"c, 134) & StringResources.GetCachedString(1276207630) & Space(94) & StringResources.GetCachedString(1276210983) & _
                           New String("-"c, 134) & StringResources.GetCachedString(1276644135) & pageText
                ' The printer object is recreated for each page from the default printer's
                ' text-mode setting. Its Compactado prefix goes only on the second text passed to
                ' AddPage.
                printer = New Impressao.TextPrinterEsc(CType(ReportHelper.IsTextPrintEnabled(AppSession.DefaultPrinter.DeviceName), Impressao.TextPrinterEsc.PadroesImpressaoModoTexto))
                Call AppHost.AppSession.PrintPreviewForm.AddPage(pageText, printer.Compactado & pageText, True, False)
                ' After each page the body and line count are cleared and the page number
                ' advances.
                pageText = String.Empty
                lineCount = 0
                pageNumber += 1
                If groups.EOF Then Exit Sub
            End If

            ' Group code and total come from the current group row; the percentage uses
            ' CalculaBasePercentual with the grand total as base.
            groupCode = CInt(Val(groups.Value(StringResources.GetCachedString(1276644844))))
            groupTotal = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {groups.Value(StringResources.GetCachedString(1276208059))}, Nothing, Nothing, Nothing))
            groupPercent = Numeros.CalculaBasePercentual(grandTotal, groupTotal)
            ' Group header line: code, a 40-wide description mask, fixed padding, then total and
            ' percentage, each formatted by FormatEx with resource masks.
            pageText = pageText & Formatacao.FormatEx(CStr(groupCode), StringResources.GetCachedString(1276829225), False, True, False, False) & StringResources.GetCachedString(1276679867) & _
                       Formatacao.FormatEx(CStr(groups.Value(StringResources.GetCachedString(1276650351))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & Space(59) & _
                       Formatacao.FormatEx(CStr(groupTotal), StringResources.GetCachedString(1276832721), False, True, False, False) & StringResources.GetCachedString(1276679545) & _
                       Formatacao.FormatEx(CStr(groupPercent), StringResources.GetCachedString(1276836773), False, True, False, False) & StringResources.GetCachedString(1276247009)
            pageText &= StringResources.GetCachedString(1276208107)

            For i = 0 To months
                monthDate = monthDates(i)
                monthTotal = monthTotals(i)
                ' Each group's month value needs its own query: the criteria plus year, month and
                ' this group's code.
                sql = StringResources.GetCachedString(1276547244) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276547532) & Year(monthDate) & StringResources.GetCachedString(1276547373) & Month(monthDate) & StringResources.GetCachedString(1276550789) & groupCode, True)
                If AppSession.GetDatabase().TBExecutaSql(sql, rs, String.Empty, True, String.Empty, False) > 0 Then
                    ' Unlike the totals above, this value passes through a late-bound Formatacao
                    ' method named by a resource, called with argument 2.
                    monthValue = CDbl(NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276825063), New Object() {NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing))
                Else
                    monthValue = 0
                End If

                ' A break is inserted before months 3, 6, 9 and so on, giving three months per
                ' line; groupLines counts exactly these lines.
                If i Mod 3 = 0 And i <> 0 Then
                    pageText &= StringResources.GetCachedString(1276207151)
                End If

                ' Each cell shows the month, the group's value and that value's percentage of the
                ' month's overall total from monthTotals.
                pageText = pageText & Formatacao.Format(CStr(monthDate), StringResources.GetCachedString(1276207164), False) & StringResources.GetCachedString(1276683989) & _
                           Formatacao.FormatEx(Formatacao.FormatEx(CStr(monthValue), StringResources.GetCachedString(1276832721), False, True, False, False), StringResources.GetCachedString(1276680976), False, True, False, False) & StringResources.GetCachedString(1276207119) & _
                           Formatacao.FormatEx(CStr(Numeros.CalculaBasePercentual(monthTotal, monthValue)), StringResources.GetCachedString(1276827914), False, True, False, False) & StringResources.GetCachedString(1276210961)
            Next

            pageText &= StringResources.GetCachedString(1276644135)
            ' lineCount grows by the precomputed block height, which the page test above relies
            ' on.
            lineCount += groupLines
            groups.MoveNext()
        Loop
        Exit Sub
Sair:
        ' Shows the error; RunQuery's tail still runs and finishes the print output.
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Report 3. It uses the same page layout and month logic as PrintMonthlyComparison, with its
    ''' own group query, group-code and description columns, group criterion resource and report
    ''' title. Totals here go through FormatTwoDecimals instead of the late-bound Math and
    ''' Formatacao calls, and the group line formats the percentage with the same mask as the total.
    ''' </summary>
    Private Sub PrintMonthlyComparisonByGroup()
        Dim lineCount As Integer
        On Error GoTo Sair

        Dim pageText As String
        Dim i As Integer
        Dim sql As String
        Dim monthDate As Date
        Dim criteria As String
        Dim monthValue As Double
        Dim months As Integer
        Dim groups As Dados.Recordset = Nothing
        Dim groupLines As Integer
        Dim typeText As String
        Dim pageNumber As Integer
        Dim rs As Dados.Recordset = Nothing

        months = CInt(Math.Abs(DateDiff(DateInterval.Month, Me.EndDate.Value, Me.StartDate.Value)))
        criteria = If(Me.SearchText.Text <> String.Empty, StringResources.GetCachedString(1276545784) & AppSession.GetDatabase().CarLike & Me.SearchText.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                   If(Val(Me.ThirdCode.Text) <> 0, StringResources.GetCachedString(1276545571) & Val(Me.ThirdCode.Text), String.Empty) & _
                   If(Val(Me.FourthCode.Text) <> 0, StringResources.GetCachedString(1276545539) & Val(Me.FourthCode.Text), String.Empty) & _
                   If(Val(Me.FirstCode.Text) <> 0, StringResources.GetCachedString(1276545564) & Val(Me.FirstCode.Text), String.Empty) & _
                   If(Val(Me.SecondCode.Text) <> 0, StringResources.GetCachedString(1276545660) & Val(Me.SecondCode.Text), String.Empty) & _
                   If(Me.StatusFilter.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276545631) & Val(Me.StatusFilter.Text), String.Empty) & _
                   If(Me.RadioDefault.Checked, String.Empty, If(Me.RadioPrimary.Checked, StringResources.GetCachedString(1276546023), StringResources.GetCachedString(1276545922))) & _
                   StringResources.GetCachedString(1276545992) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDate.Value), True) & _
                   StringResources.GetCachedString(1276545843) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDate.Value), True) & GetBaseCriteria()
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim groupTotal, grandTotal As Double
        Dim groupCode As Integer
        Dim monthTotals() As Double
        Dim monthDates() As Date
        Dim checkedItems, subtitle As String
        Dim groupPercent, monthTotal As Double

        ' Same joining variant as PrintMonthlyComparison.
        checkedItems = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, True, String.Empty)

        sql = StringResources.GetCachedString(1276547244) & criteria
        If AppSession.GetDatabase().TBExecutaSql(sql, rs, String.Empty, True, String.Empty, False) > 0 Then
            ' Grand total through FormatTwoDecimals and CDbl; it is 0 when the query returns no
            ' rows.
            grandTotal = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing)), String.Empty))
        Else
            grandTotal = 0
        End If

        ' Group query with its own prefix and checked-item joiner. When it returns no rows, no
        ' page is produced.
        sql = StringResources.GetCachedString(1276550814) & criteria & StringResources.GetCachedString(1276551097) & checkedItems
        If AppSession.GetDatabase().TBExecutaSql(sql, groups, String.Empty, True, String.Empty, False) <= 0 Then Exit Sub

        pageNumber = 1
        pageText = String.Empty
        ReDim monthTotals(months)
        ReDim monthDates(months)

        For i = 0 To months
            monthDate = DateAdd(DateInterval.Month, i, Me.StartDate.Value)
            sql = StringResources.GetCachedString(1276547244) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276547532) & Year(monthDate) & StringResources.GetCachedString(1276547373) & Month(monthDate), True)
            If AppSession.GetDatabase().TBExecutaSql(sql, rs, String.Empty, True, String.Empty, False) > 0 Then
                ' Each month total is converted the same way as the grand total, so group
                ' percentages and month percentages share one rounding path.
                monthValue = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing)), String.Empty))
            Else
                monthValue = 0
            End If

            monthDates(i) = monthDate
            monthTotals(i) = monthValue
        Next

        typeText = String.Empty
        If Me.RadioPrimary.Checked Then
            typeText = StringResources.GetCachedString(1276547912)
        ElseIf Me.RadioSecondary.Checked Then
            typeText = StringResources.GetCachedString(1276547967)
        Else
            typeText = StringResources.GetCachedString(1277034644)
        End If

        subtitle = StringResources.GetCachedString(1276174529) & Formatacao.Formata_Data(Me.StartDate.Value, CType(3, Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276868679) & Formatacao.Formata_Data(Me.EndDate.Value, CType(3, Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276547347) & typeText & StringResources.GetCachedString(1276547439) & Me.StatusFilter.Text & StringResources.GetCachedString(1276837057)

        ' Same block-height formula as PrintMonthlyComparison. It has to stay in step with the
        ' three-per-line break in the month loop below.
        groupLines = CInt(Fix((months + 1) / 3) + 1)
        If ((months + 1) Mod 3) <> 0 Then
            groupLines += 1
        End If

        Dim printer As Impressao.TextPrinterEsc
        Do
            ' Same 56-line page rule, with the final partial page flushed on EOF.
            If lineCount > 56 Or groupLines + lineCount > 56 Or groups.EOF Then
                Dim header As ReportHelper.ReportHeader = Nothing
                pageText = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276551149), subtitle, True, pageNumber, True, False, True, False, False, header) & _
                           New String("-"c, 134) & StringResources.GetCachedString(1276207630) & Space(94) & StringResources.GetCachedString(1276210983) & _
                           New String("-"c, 134) & StringResources.GetCachedString(1276644135) & pageText
                printer = New Impressao.TextPrinterEsc(CType(ReportHelper.IsTextPrintEnabled(AppSession.DefaultPrinter.DeviceName), Impressao.TextPrinterEsc.PadroesImpressaoModoTexto))
                Call AppHost.AppSession.PrintPreviewForm.AddPage(pageText, printer.Compactado & pageText, True, False)
                pageText = String.Empty
                lineCount = 0
                pageNumber += 1
                If groups.EOF Then Exit Sub
            End If

            ' The group code is read from a different column than in PrintMonthlyComparison.
            groupCode = CInt(Val(groups.Value(StringResources.GetCachedString(1276210951))))
            groupTotal = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {groups.Value(StringResources.GetCachedString(1276208059))}, Nothing, Nothing, Nothing))
            groupPercent = Numeros.CalculaBasePercentual(grandTotal, groupTotal)
            pageText = pageText & Formatacao.FormatEx(CStr(groupCode), StringResources.GetCachedString(1276829225), False, True, False, False) & StringResources.GetCachedString(1276679867) & _
                       Formatacao.FormatEx(CStr(groups.Value(StringResources.GetCachedString(1276645214))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & Space(59) & _
                       Formatacao.FormatEx(CStr(groupTotal), StringResources.GetCachedString(1276832721), False, True, False, False) & StringResources.GetCachedString(1276679867) & _
                       Formatacao.FormatEx(CStr(groupPercent), StringResources.GetCachedString(1276832721), False, True, False, False) & StringResources.GetCachedString(1276247009)
            pageText &= StringResources.GetCachedString(1276208107)

            For i = 0 To months
                monthDate = monthDates(i)
                monthTotal = monthTotals(i)
                ' Per-month value for this group, joined by this report's own group criterion
                ' resource.
                sql = StringResources.GetCachedString(1276547244) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276547532) & Year(monthDate) & StringResources.GetCachedString(1276547373) & Month(monthDate) & StringResources.GetCachedString(1277052218) & groupCode, True)
                If AppSession.GetDatabase().TBExecutaSql(sql, rs, String.Empty, True, String.Empty, False) > 0 Then
                    monthValue = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing)), String.Empty))
                Else
                    monthValue = 0
                End If

                If i Mod 3 = 0 And i <> 0 Then
                    pageText &= StringResources.GetCachedString(1276207151)
                End If

                pageText = pageText & Formatacao.Format(CStr(monthDate), StringResources.GetCachedString(1276207164), False) & StringResources.GetCachedString(1276683989) & _
                           Formatacao.FormatEx(Formatacao.FormatEx(CStr(monthValue), StringResources.GetCachedString(1276832721), False, True, False, False), StringResources.GetCachedString(1276680976), False, True, False, False) & StringResources.GetCachedString(1276207119) & _
                           Formatacao.FormatEx(CStr(Numeros.CalculaBasePercentual(monthTotal, monthValue)), StringResources.GetCachedString(1276827914), False, True, False, False) & StringResources.GetCachedString(1276210961)
            Next

            pageText &= StringResources.GetCachedString(1276644135)
            lineCount += groupLines
            groups.MoveNext()
        Loop
        Exit Sub
Sair:
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Report 4: a three-segment statement over the shared criteria with its own checked-item
    ''' prefix and eight column formats, sent to PrintPreviewForm or to the grid like
    ''' ShowSummaryReport.
    ''' </summary>
    Private Sub ShowDetailedReport()
        On Error GoTo Sair

        Dim sql As String
        Dim criteria As String = If(Me.SearchText.Text <> String.Empty, StringResources.GetCachedString(1276545784) & AppSession.GetDatabase().CarLike & Me.SearchText.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                                 If(Val(Me.ThirdCode.Text) <> 0, StringResources.GetCachedString(1276545571) & Val(Me.ThirdCode.Text), String.Empty) & _
                                 If(Val(Me.FourthCode.Text) <> 0, StringResources.GetCachedString(1276545539) & Val(Me.FourthCode.Text), String.Empty) & _
                                 If(Val(Me.FirstCode.Text) <> 0, StringResources.GetCachedString(1276545564) & Val(Me.FirstCode.Text), String.Empty) & _
                                 If(Val(Me.SecondCode.Text) <> 0, StringResources.GetCachedString(1276545660) & Val(Me.SecondCode.Text), String.Empty) & _
                                 If(Me.StatusFilter.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276545631) & Val(Me.StatusFilter.Text), String.Empty) & _
                                 If(Me.RadioDefault.Checked, String.Empty, If(Me.RadioPrimary.Checked, StringResources.GetCachedString(1276546023), StringResources.GetCachedString(1276545922))) & _
                                 StringResources.GetCachedString(1276545992) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDate.Value), True) & _
                                 StringResources.GetCachedString(1276545843) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDate.Value), True) & GetBaseCriteria()
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim checkedItems As String
        checkedItems = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, False, String.Empty)
        checkedItems = StringResources.GetCachedString(1276550945) & If(checkedItems <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & checkedItems

        ' The first segment closes with its own resource, the second with the one
        ' ShowSummaryReport uses, and the third is left open for the checked-item clause.
        sql = StringResources.GetCachedString(1276550925) & criteria & StringResources.GetCachedString(1276550541)
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276550400) & criteria & StringResources.GetCachedString(1276548608)
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276550059) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & checkedItems

        If Me.printing Then
            Call AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276549368), sql, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276216808), StringResources.GetCachedString(1276549169), StringResources.GetCachedString(1276549182), StringResources.GetCachedString(1276549182), StringResources.GetCachedString(1276549137)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        ' The grid call passes the same eight formats as the print call, so both must be changed
        ' together.
        Call Me.resultsBinder.Fill(StringResources.GetCachedString(1276549368), sql, _
            New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276216808), StringResources.GetCachedString(1276549169), StringResources.GetCachedString(1276549182), StringResources.GetCachedString(1276549182), StringResources.GetCachedString(1276549137)}, _
            True, True, Nothing)
        Exit Sub
Sair:
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Report 5. The statement includes balances from BillingCalculator.GetBalanceAsOfDate, as of
    ''' the day before StartDate and as of EndDate, for FourthCode or for -1 when no code is given.
    ''' Some segments use the criteria unchanged, some swap the resource pair BuildChart swaps, and
    ''' one uses a reduced criteria. Print mode 1 during printing changes the column expressions of
    ''' the first two segments.
    ''' </summary>
    Private Sub ShowAccountStatement()
        On Error GoTo Sair

        Dim sql As String
        Dim criteria As String = If(Me.SearchText.Text <> String.Empty, StringResources.GetCachedString(1276545784) & AppSession.GetDatabase().CarLike & Me.SearchText.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                                 If(Val(Me.ThirdCode.Text) <> 0, StringResources.GetCachedString(1276545571) & Val(Me.ThirdCode.Text), String.Empty) & _
                                 If(Val(Me.FourthCode.Text) <> 0, StringResources.GetCachedString(1276545539) & Val(Me.FourthCode.Text), String.Empty) & _
                                 If(Val(Me.FirstCode.Text) <> 0, StringResources.GetCachedString(1276545564) & Val(Me.FirstCode.Text), String.Empty) & _
                                 If(Val(Me.SecondCode.Text) <> 0, StringResources.GetCachedString(1276545660) & Val(Me.SecondCode.Text), String.Empty) & _
                                 If(Me.StatusFilter.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276545631) & Val(Me.StatusFilter.Text), String.Empty) & _
                                 If(Me.RadioDefault.Checked, String.Empty, If(Me.RadioPrimary.Checked, StringResources.GetCachedString(1276546023), StringResources.GetCachedString(1276545922))) & _
                                 StringResources.GetCachedString(1276545992) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDate.Value), True) & _
                                 StringResources.GetCachedString(1276545843) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDate.Value), True) & GetBaseCriteria()
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim reducedCriteria, checkedItems As String
        Dim previousDay As Date
        checkedItems = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, False, String.Empty)
        checkedItems = StringResources.GetCachedString(1276549230) & If(checkedItems <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & checkedItems
        ' Date for the first balance: one day before StartDate, so a start on the 1st uses the
        ' last day of the previous month.
        previousDay = DateAdd(DateInterval.Day, -1, Me.StartDate.Value)

        ' printMode = 1 counts only while printing, so a value left from an earlier print run has
        ' no effect on screen runs.
        sql = StringResources.GetCachedString(1276549543) & If(Me.printMode = CType(1, Visual.ModosImpressao) And Me.printing, StringResources.GetCachedString(1276552736), StringResources.GetCachedString(1276871452)) & _
              StringResources.GetCachedString(1277133840) & If(Me.printMode = CType(1, Visual.ModosImpressao) And Me.printing, StringResources.GetCachedString(1276552704), StringResources.GetCachedString(1276679358)) & _
              StringResources.GetCachedString(1276552803) & criteria
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276553090) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276553177) & _
              If(Me.printMode = CType(1, Visual.ModosImpressao) And Me.printing, StringResources.GetCachedString(1276839123), String.Empty) & StringResources.GetCachedString(1276466937) & _
              If(Me.printMode = CType(1, Visual.ModosImpressao) And Me.printing, StringResources.GetCachedString(1276829976), String.Empty) & StringResources.GetCachedString(1276552963) & _
              If(Val(Me.FourthCode.Text) <> 0, StringResources.GetCachedString(1276552423) & Val(Me.FourthCode.Text), String.Empty) & _
              StringResources.GetCachedString(1276552447) & criteria & StringResources.GetCachedString(1276552408)
        sql &= StringResources.GetCachedString(1276776033)
        ' The balance is formatted to two decimals and every comma becomes a dot before it is
        ' embedded in SQL, so a formatted 12,50 is sent as 12.50. A FourthCode of 0 is passed to
        ' GetBalanceAsOfDate as -1.
        sql = sql & StringResources.GetCachedString(1276552248) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDate.Value), True) & StringResources.GetCachedString(1276552298) & _
              AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276552269) & _
              Formatacao.CDataBrasil(Me.StartDate.Value, False, StringResources.GetCachedString(1276649005)) & StringResources.GetCachedString(1276552635) & _
              Formatacao.Formata_Numeros(Numeros.ValExStr(CStr(BillingCalculator.GetBalanceAsOfDate(CInt(If(Val(Me.FourthCode.Text) = 0, -1, Val(Me.FourthCode.Text))), False, True, previousDay)), True), 2, False, String.Empty).Replace(","c, "."c) & _
              StringResources.GetCachedString(1276552682)
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276552641) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDate.Value), True) & StringResources.GetCachedString(1276552499) & _
              AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276552474)
        ' If the criteria already contain this resource (case-insensitive), the segment takes the
        ' criteria with one resource of the BuildChart pair swapped for the other, without a
        ' second MontaCriteriosSql. Otherwise it appends its own resource and rebuilds through
        ' MontaCriteriosSql.
        If InStr(1, criteria, StringResources.GetCachedString(1276963359), CompareMethod.Text) <= 0 Then
            sql &= AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276547661), True)
        Else
            sql &= Replace(criteria, StringResources.GetCachedString(1276547887), StringResources.GetCachedString(1276548058))
        End If
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276551862) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDate.Value), True) & StringResources.GetCachedString(1276551907) & _
              AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276551882)
        ' Mirror of the previous choice: it swaps in the opposite direction and appends a
        ' different resource.
        If InStr(1, criteria, StringResources.GetCachedString(1276963359), CompareMethod.Text) <= 0 Then
            sql &= AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276551776), True)
        Else
            sql &= Replace(criteria, StringResources.GetCachedString(1276548058), StringResources.GetCachedString(1276547887))
        End If

        ' reducedCriteria is the criteria with four resources removed at every occurrence,
        ' case-insensitively. It is then combined in turn with RadioPrimary's fragment and with
        ' the other radio fragment.
        reducedCriteria = Replace(criteria, StringResources.GetCachedString(1276551806), String.Empty, 1, -1, CompareMethod.Text)
        reducedCriteria = Replace(reducedCriteria, StringResources.GetCachedString(1276552098), String.Empty, 1, -1, CompareMethod.Text)
        reducedCriteria = Replace(reducedCriteria, StringResources.GetCachedString(1276552070), String.Empty, 1, -1, CompareMethod.Text)
        reducedCriteria = Replace(reducedCriteria, StringResources.GetCachedString(1276552174), String.Empty, 1, -1, CompareMethod.Text)

        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276552150) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDate.Value), True) & StringResources.GetCachedString(1276551936) & _
              AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276552043) & _
              AppSession.GetDatabase().MontaCriteriosSql(reducedCriteria & StringResources.GetCachedString(1276546023), True) & StringResources.GetCachedString(1276551409) & _
              AppSession.GetDatabase().MontaCriteriosSql(reducedCriteria & StringResources.GetCachedString(1276545922), True) & StringResources.GetCachedString(1276552447) & criteria
        sql &= StringResources.GetCachedString(1276776033)
        ' Second balance, as of EndDate, converted to a dot-decimal literal the same way as the
        ' first.
        sql = sql & StringResources.GetCachedString(1276551226) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDate.Value), True) & StringResources.GetCachedString(1276551268) & _
              AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276551247) & _
              Formatacao.Formata_Numeros(Numeros.ValExStr(CStr(BillingCalculator.GetBalanceAsOfDate(CInt(If(Val(Me.FourthCode.Text) = 0, -1, Val(Me.FourthCode.Text))), False, True, Me.EndDate.Value)), True), 2, False, String.Empty).Replace(","c, "."c) & _
              StringResources.GetCachedString(1276552682) & criteria
        ' The checked-item clause goes after the last segment, as in the other builders.
        sql = sql & StringResources.GetCachedString(1276644595) & checkedItems

        If Me.printing Then
            ' The title adds the code and FourthDescription when a code is set, or a fixed
            ' resource when FourthCode is 0. Print and grid use different leading title resources.
            Call AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276551623) & If(Val(Me.FourthCode.Text) = 0, StringResources.GetCachedString(1276551470), StringResources.GetCachedString(1276645193) & Val(Me.FourthCode.Text) & StringResources.GetCachedString(1276645201) & Me.FourthDescription.Text), sql, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276551424), New String("@"c, 30) & StringResources.GetCachedString(1276641638), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276680204), New String("@"c, 12) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276676439)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        ' The grid call passes the same fourteen formats as the print call, including the
        ' BuildDelimiterText entry.
        Call Me.resultsBinder.Fill(StringResources.GetCachedString(1276551442) & If(Val(Me.FourthCode.Text) = 0, StringResources.GetCachedString(1276551470), StringResources.GetCachedString(1276645193) & Val(Me.FourthCode.Text) & StringResources.GetCachedString(1276645201) & Me.FourthDescription.Text), sql, _
            New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276551424), New String("@"c, 30) & StringResources.GetCachedString(1276641638), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276680204), New String("@"c, 12) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276676439)}, _
            True, True, Nothing)
        Exit Sub
Sair:
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' A double-click always opens RecordEditForm10 through ShowOrActivateForm. For reports 0 and 5
    ''' on a non-negative row, the first column of the grid's current row is copied into its client
    ''' code box once it opens. That copy reads DataGrid.Row, not the row argument.
    ''' </summary>
    Private Sub OnDataGridDblClick(ByVal row As Integer, ByVal col As Integer) Handles DataGrid.DblClick
        ' Any error in this handler is skipped and execution continues; error handling is switched
        ' off again at the end.
        On Error Resume Next
        Dim result As System.Windows.Forms.DialogResult
        If row < 0 Then
            result = System.Windows.Forms.DialogResult.None
            Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm10, False, False, True, True, StringResources.GetCachedString(1276643792), DialogMode.None, result)
        Else
            ' Picks the branch by report number from the combo text, as RunQuery does.
            Select Case Val(Me.ReportType.Text)
                Case 0
                    result = System.Windows.Forms.DialogResult.None
                    Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm10, False, False, True, True, StringResources.GetCachedString(1276643792), DialogMode.None, result)
                    If opened Then
                        AppHost.AppSession.RecordEditForm10.GetClientCodeBox.Text = Me.DataGrid.TextMatrix(Me.DataGrid.Row, 0)
                    End If
                Case 5
                    result = System.Windows.Forms.DialogResult.None
                    Dim shown As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm10, False, False, True, True, StringResources.GetCachedString(1276643792), DialogMode.None, result)
                    If shown Then
                        AppHost.AppSession.RecordEditForm10.GetClientCodeBox.Text = Me.DataGrid.TextMatrix(Me.DataGrid.Row, 0)
                    End If
                Case Else
                    result = System.Windows.Forms.DialogResult.None
                    Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm10, False, False, True, True, StringResources.GetCachedString(1276643792), DialogMode.None, result)
            End Select
        End If
        ' Restores normal error handling before the handler returns.
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Report 6: two segments over the shared criteria with six column formats, using the
    ''' checked-item prefix that ShowTotalsReport and ShowServiceReport also use.
    ''' </summary>
    Private Sub ShowGroupedReport()
        On Error GoTo Sair

        Dim sql, checkedItems As String
        Dim criteria As String = If(Me.SearchText.Text <> String.Empty, StringResources.GetCachedString(1276545784) & AppSession.GetDatabase().CarLike & Me.SearchText.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                                 If(Val(Me.ThirdCode.Text) <> 0, StringResources.GetCachedString(1276545571) & Val(Me.ThirdCode.Text), String.Empty) & _
                                 If(Val(Me.FourthCode.Text) <> 0, StringResources.GetCachedString(1276545539) & Val(Me.FourthCode.Text), String.Empty) & _
                                 If(Val(Me.FirstCode.Text) <> 0, StringResources.GetCachedString(1276545564) & Val(Me.FirstCode.Text), String.Empty) & _
                                 If(Val(Me.SecondCode.Text) <> 0, StringResources.GetCachedString(1276545660) & Val(Me.SecondCode.Text), String.Empty) & _
                                 If(Me.StatusFilter.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276545631) & Val(Me.StatusFilter.Text), String.Empty) & _
                                 If(Me.RadioDefault.Checked, String.Empty, If(Me.RadioPrimary.Checked, StringResources.GetCachedString(1276546023), StringResources.GetCachedString(1276545922))) & _
                                 StringResources.GetCachedString(1276545992) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDate.Value), True) & _
                                 StringResources.GetCachedString(1276545843) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDate.Value), True) & GetBaseCriteria()
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        checkedItems = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, False, String.Empty)
        checkedItems = StringResources.GetCachedString(1276551532) & If(checkedItems <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & checkedItems

        ' The first segment closes with the trailing resource ShowSummaryReport uses; the second
        ' is left open for the checked-item clause.
        sql = StringResources.GetCachedString(1276551495) & criteria & StringResources.GetCachedString(1276548608)
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276555141) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & checkedItems

        If Me.printing Then
            Call AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276554448), sql, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276551424), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276547784), StringResources.GetCachedString(1276547784), StringResources.GetCachedString(1276547784)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        Call Me.resultsBinder.Fill(StringResources.GetCachedString(1276554448), sql, _
            New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276551424), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276547784), StringResources.GetCachedString(1276547784), StringResources.GetCachedString(1276547784)}, _
            True, True, Nothing)
        Exit Sub
Sair:
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Constant tail appended to every criteria string in this form, including BuildChart's and
    ''' ShowServiceReport's, so changing it changes every report at once.
    ''' </summary>
    Private Function GetBaseCriteria() As String
        Return StringResources.GetCachedString(1276554299)
    End Function

    ''' <summary>
    ''' Report 7: the same two query segments as ShowServiceReport over the shared criteria. It
    ''' differs from that report in its filters, title and last column format.
    ''' </summary>
    Private Sub ShowTotalsReport()
        On Error GoTo Sair

        Dim criteria As String = If(Me.SearchText.Text <> String.Empty, StringResources.GetCachedString(1276545784) & AppSession.GetDatabase().CarLike & Me.SearchText.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                                 If(Val(Me.ThirdCode.Text) <> 0, StringResources.GetCachedString(1276545571) & Val(Me.ThirdCode.Text), String.Empty) & _
                                 If(Val(Me.FourthCode.Text) <> 0, StringResources.GetCachedString(1276545539) & Val(Me.FourthCode.Text), String.Empty) & _
                                 If(Val(Me.FirstCode.Text) <> 0, StringResources.GetCachedString(1276545564) & Val(Me.FirstCode.Text), String.Empty) & _
                                 If(Val(Me.SecondCode.Text) <> 0, StringResources.GetCachedString(1276545660) & Val(Me.SecondCode.Text), String.Empty) & _
                                 If(Me.StatusFilter.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276545631) & Val(Me.StatusFilter.Text), String.Empty) & _
                                 If(Me.RadioDefault.Checked, String.Empty, If(Me.RadioPrimary.Checked, StringResources.GetCachedString(1276546023), StringResources.GetCachedString(1276545922))) & _
                                 StringResources.GetCachedString(1276545992) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDate.Value), True) & _
                                 StringResources.GetCachedString(1276545843) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDate.Value), True) & GetBaseCriteria()
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim checkedItems, sql As String
        checkedItems = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, False, String.Empty)
        checkedItems = StringResources.GetCachedString(1276551532) & If(checkedItems <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & checkedItems

        sql = StringResources.GetCachedString(1276554339) & criteria
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276554589) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & checkedItems

        ' Print and grid receive identical six-entry format arrays; keep them matched.
        If Me.printing Then
            Call AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276553809), sql, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276547784)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        Call Me.resultsBinder.Fill(StringResources.GetCachedString(1276553809), sql, _
            New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276547784)}, _
            True, True, Nothing)
        Exit Sub
Sair:
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Report 8. Its criteria come from SearchText and the four codes only, plus a fixed fragment
    ''' built from the literal values 0 and 7 joined by the same separator used in checked-item
    ''' lists, and a different resource before the start date. StatusFilter and the radios are not
    ''' read, which matches OnReportTypeChanged hiding and locking them for this report.
    ''' </summary>
    Private Sub ShowServiceReport()
        On Error GoTo Sair

        Dim criteria As String = If(Me.SearchText.Text <> String.Empty, StringResources.GetCachedString(1276545784) & AppSession.GetDatabase().CarLike & Me.SearchText.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                                 If(Val(Me.ThirdCode.Text) <> 0, StringResources.GetCachedString(1276545571) & Val(Me.ThirdCode.Text), String.Empty) & _
                                 If(Val(Me.FourthCode.Text) <> 0, StringResources.GetCachedString(1276545539) & Val(Me.FourthCode.Text), String.Empty) & _
                                 If(Val(Me.FirstCode.Text) <> 0, StringResources.GetCachedString(1276545564) & Val(Me.FirstCode.Text), String.Empty) & _
                                 If(Val(Me.SecondCode.Text) <> 0, StringResources.GetCachedString(1276545660) & Val(Me.SecondCode.Text), String.Empty) & _
                                 StringResources.GetCachedString(1276554117) & CStr(0) & StringResources.GetCachedString(1276644857) & CStr(7) & _
                                 StringResources.GetCachedString(1276554224) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDate.Value), True) & _
                                 StringResources.GetCachedString(1276545843) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDate.Value), True) & GetBaseCriteria()
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim checkedItems, sql As String
        checkedItems = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, False, String.Empty)
        checkedItems = StringResources.GetCachedString(1276551532) & If(checkedItems <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & checkedItems

        ' Same two segment resources as ShowTotalsReport; only the criteria, title and last format
        ' differ.
        sql = StringResources.GetCachedString(1276554339) & criteria
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276554589) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & checkedItems

        If Me.printing Then
            Call AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276554043), sql, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276881001)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        ' The grid call repeats the print call's formats, including the last entry that sets this
        ' report apart from ShowTotalsReport.
        Call Me.resultsBinder.Fill(StringResources.GetCachedString(1276554043), sql, _
            New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276881001)}, _
            True, True, Nothing)
        Exit Sub
Sair:
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub
End Class
