' Lets the user pick one of several numbered reports, set filters and dates, and then either fill
' an on-screen grid or send the output to a print preview. The report's leading number drives
' everything. OnPeriodChanged fills the checklist of values the report can filter on. RunReport
' routes to one query routine per report, or to BuildChart for chart selections. Every routine
' builds the same kind of criteria string from the filter controls, runs it through
' MontaCriteriosSql and adds the checked items. The grid routines then either give the SQL to
' PrintPreviewForm or fill the grid through resultBinder. Reports 3 and 4 instead build
' fixed-width text pages row by row. RunReport sets printRequested and printMode before it calls a
' routine, and the routines read them.
Option Explicit On

Imports NORRARA
Imports NORRARA.Geral
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA.Impressao
Imports NORRARA.Formatacao
Imports NORRARA.Impressao.TextPrinterEsc
Imports Microsoft.VisualBasic.CompilerServices

Public NotInheritable Class ReportFilterForm4

    ''' <summary>
    ''' Set on a print request, and to Nenhum for a screen run of report 3 or 4. PrintMonthlyConsumption
    ''' and PrintMonthlyShare read it to choose text or graphic pages, and add no page for any other mode.
    ''' </summary>
    Private printMode As ModosImpressao
    ''' <summary>
    ''' Set at the start of every RunReport call. Each grid routine reads it to decide between
    ''' configuring the preview form and filling the grid, so a routine called outside RunReport
    ''' would use the previous request's value.
    ''' </summary>
    Private printRequested As Boolean
    ''' <summary>
    ''' Created in Initialize, which the Load handler runs. The grid routines call Fill on it
    ''' without a null check, so they depend on the form having loaded first.
    ''' </summary>
    Private resultBinder As GridBinder
    ''' <summary>
    ''' This class only reads this field. RunReport compares it after a screen run to decide whether
    ''' to switch the status style to Realizada.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas

#Region " Initialize "
    ''' <summary>
    ''' The icon and window-list registration happen on every load, but Initialize(False) does its
    ''' setup only once for the form instance.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        My.Forms.MainForm.UpdateWindowList(Text, Name, False)
        Initialize(False)
    End Sub

    ''' <summary>
    ''' Removes this form from the main form's window list, then disposes it, so the instance cannot
    ''' be shown again after it closes.
    ''' </summary>
    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.UpdateWindowList(Text, Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' The Static flag belongs to this form instance, so the body runs on the first call and again
    ''' only when force is True. The flag is set only at the end, so if an exception is thrown
    ''' partway the next call repeats the whole setup.
    ''' </summary>
    Public Sub Initialize(Optional ByVal force As Boolean = False)
        Static initialized As Boolean
        If force OrElse Not initialized Then

            ' By default the main range covers the last 365 days up to today, and the comparison
            ' range runs from today to one month ahead. Every report's criteria includes both
            ' ranges.
            StartDatePicker.Value = DateAdd(DateInterval.Day, -365, Today)
            EndDatePicker.Value = Today
            CompareStartDatePicker.Value = Today
            CompareEndDatePicker.Value = DateAdd(DateInterval.Month, 1, Today)

            ' The items are cleared first so that a forced re-initialize does not add them twice.
            ' Setting SelectedIndex to 0 afterwards raises SelectedIndexChanged, and
            ' OnPeriodChanged then fills ResultList for the first report.
            PeriodCombo.Items.Clear()
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276825726))
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276258560))
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276258627))
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276262028))
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276262133))
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276261923))
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276261911))
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276261976))
            PeriodCombo.SelectedIndex = 0

            ' BuildTypeFilter compares the combo text with this first item's string to mean "no
            ' type filter", so this item must stay first and keep the same resource.
            FilterTypeCombo.Items.Clear()
            FilterTypeCombo.Items.Add(StringResources.GetCachedString(1276644933))
            FilterTypeCombo.Items.Add(StringResources.GetCachedString(1276256797))
            FilterTypeCombo.Items.Add(StringResources.GetCachedString(1276262286))
            FilterTypeCombo.Items.Add(StringResources.GetCachedString(1276256854))
            FilterTypeCombo.SelectedIndex = 0

            ' The code box is numeric and tied to its lookup button and link label. The product
            ' box takes text. Quantity and value are numeric boxes with no lookup.
            CodeBox.Configura(TiposDados.tdNumero, CodeLookupButton, CodeLink, 0, False)
            ProductCodeBox.Configura(TiposDados.tdTexto, ProductLookupButton, DocumentLink, 0, False)
            QuantityBox.Configura(TiposDados.tdNumero, Nothing, Nothing, 0, False)
            ValueBox.Configura(TiposDados.tdNumero, Nothing, Nothing, 0, False)

            ' With the feature off, the value box is hidden and emptied. BuildValueFilter also
            ' checks the same flag, so no value clause reaches any query even if the box somehow
            ' holds text.
            If Not AppSession.Session.FeatureFlags.ValueFilterEnabled() Then
                ValueLabel.Text = StringResources.GetCachedString(1276262370)
                ValueBox.Visible = False
                ValueBox.Text = String.Empty
            End If

            ' The binder is bound to DataGrid once here. Every later Fill replaces the grid
            ' contents through it.
            resultBinder = New GridBinder
            resultBinder.Initialize(DataGrid, False)

            ' Registers the shared closing hook for this form. It runs after the controls have
            ' their defaults.
            FormStateHelpers.HookFormClosingSave(Me)

            initialized = True

        End If

    End Sub
#End Region

    ''' <summary>
    ''' Runs on every report change. It clears the checklist and resets the status style before
    ''' anything is added, so items from the previous report never carry over. The Select uses Val,
    ''' which reads only the leading number of the item text; text with no leading digits gives 0,
    ''' the first report.
    ''' </summary>
    Private Sub OnPeriodChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PeriodCombo.SelectedIndexChanged
        ResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.NaoRealizada)
        Select Case Val(PeriodCombo.Text)
            ' Each row is added as a name, a caption and an empty third column.
            ' JoinCheckedItemNames later joins the checked names into the status part of the SQL.
            Case 0
                ResultList.Items.Add(StringResources.GetCachedString(1276185704), StringResources.GetCachedString(1276823479), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276185638), StringResources.GetCachedString(1276259216), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276259303), StringResources.GetCachedString(1276846175), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276183549), StringResources.GetCachedString(1276259326), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276259111), StringResources.GetCachedString(1276259135), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276259092), StringResources.GetCachedString(1276259181), String.Empty)
            ' Reports 1, 2 and 7 share most of their pairs. Report 2 is report 1 without its third
            ' pair, and report 7 is report 1 with one extra pair in front. Keep all three in step
            ' when a shared pair changes.
            Case 1
                ResultList.Items.Add(StringResources.GetCachedString(1276259143), StringResources.GetCachedString(1276259167), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276183176), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276183294), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276183252), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276183102), StringResources.GetCachedString(1276953661), String.Empty)
            Case 2
                ResultList.Items.Add(StringResources.GetCachedString(1276259143), StringResources.GetCachedString(1276259167), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276183176), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276183252), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276183102), StringResources.GetCachedString(1276953661), String.Empty)
            ' Reports 3 and 4 are built as paged text by PrintMonthlyConsumption and
            ' PrintMonthlyShare, not in the grid. They are marked NaoDisponivel here after their
            ' items are listed.
            Case 3
                ResultList.Items.Add(StringResources.GetCachedString(1276258483), StringResources.GetCachedString(1276182773), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276258535), StringResources.GetCachedString(1276182554), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276258522), StringResources.GetCachedString(1276182957), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276258304), StringResources.GetCachedString(1276183033), String.Empty)
                FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.NaoDisponivel)
            Case 4
                ResultList.Items.Add(StringResources.GetCachedString(1276258412), StringResources.GetCachedString(1276182794), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276258394), StringResources.GetCachedString(1276825645), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276182875), StringResources.GetCachedString(1276183330), String.Empty)
                FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.NaoDisponivel)
            Case 5
                ResultList.Items.Add(StringResources.GetCachedString(1276258744), StringResources.GetCachedString(1276258707), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276258788), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1277052288), String.Empty)
            ' Report 6 has no checklist items and is marked NaoDisponivel. RunReport sends it to
            ' BuildChart when its text contains the chart string.
            Case 6
                FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.NaoDisponivel)
            Case 7
                ResultList.Items.Add(StringResources.GetCachedString(1276258815), StringResources.GetCachedString(1276258774), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276259143), StringResources.GetCachedString(1276259167), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276183176), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276183294), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276183252), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276183102), StringResources.GetCachedString(1276953661), String.Empty)
        End Select
        ' Every listed item starts checked, so a run with no changes includes all values the
        ' report offers.
        ResultList.CheckAll(True)
    End Sub

    ''' <summary>
    ''' Screen run: printRequested becomes False, so the grid routines fill DataGrid.
    ''' </summary>
    Private Sub OnQueryClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        RunReport(False)
    End Sub

    ''' <summary>
    ''' Preview run: printRequested becomes True, and RunReport asks for a print mode before it
    ''' calls the report routine.
    ''' </summary>
    Private Sub OnPreviewClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewButton.Click
        RunReport(True)
    End Sub

    ''' <summary>
    ''' Uses PeriodCombo.Text as its input, both to detect the chart path and to read the leading
    ''' report number with Val.
    ''' </summary>
    Private Sub RunReport(ByVal toPrinter As Boolean)
        printRequested = toPrinter
        Dim showChart As Boolean
        ' InStr with CompareMethod.Text matches regardless of case. Any item whose text contains
        ' this string takes the chart path and never reaches the Select below, even if its number
        ' is not 6.
        If InStr(1, PeriodCombo.Text, StringResources.GetCachedString(1276258614), CompareMethod.Text) <> 0 Then
            ' Only report 6 builds a chart. If it succeeds, the chart dialog is shown modally and
            ' the method returns. Otherwise the ChartBuilder default instance is set to Nothing,
            ' so the next access creates a fresh form. The chart path returns before the form is
            ' disabled.
            My.Forms.ChartBuilder.Initialize(True)
            showChart = False
            If Val(PeriodCombo.Text) = 6 Then
                showChart = BuildChart()
            End If
            If showChart Then
                My.Forms.ChartBuilder.ShowDialog(Me)
                Exit Sub
            End If
            My.Forms.ChartBuilder = Nothing
            Exit Sub
        End If
        ' The form stays disabled while a query runs so it cannot be started twice. Every early
        ' exit below enables it again before returning.
        Me.Enabled = False
        Select Case Val(PeriodCombo.Text)
            Case 0
                ' SelectPrintMode returning -1 means no mode was chosen. The method enables the
                ' form again and stops without querying, so no preview is configured.
                If toPrinter Then
                    printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                QueryByStatus()
            Case 1
                If toPrinter Then
                    printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                QueryByValue()
            Case 2
                If toPrinter Then
                    printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                QueryByItem()
            ' Reports 3 and 4 produce one column block per month, so the span is capped. DateDiff
            ' counts month boundaries crossed, and Abs makes the order of the two pickers
            ' irrelevant. For example, a start in January and an end in February of the next year
            ' gives 13 and is rejected. A start in January and an end in December of the same year
            ' gives 11 and passes.
            Case 3
                If Math.Abs(DateDiff(DateInterval.Month, StartDatePicker.Value, EndDatePicker.Value)) > 12 Then
                    Geral.MsgBox(StringResources.GetCachedString(1276184793), MsgBoxStyle.Exclamation, String.Empty)
                    Me.Enabled = True
                    NORRARA.Visual.Forms.Foco(StartDatePicker, True, True)
                    Exit Sub
                End If
                ' For reports 3 and 4 printMode is always set, either from the dialog or to
                ' Nenhum. The other reports keep printMode from an earlier print run on screen
                ' runs, but they never read it there.
                If toPrinter Then
                    printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                Else
                    printMode = ModosImpressao.Nenhum
                End If
                PrintMonthlyConsumption()
            Case 4
                If Math.Abs(DateDiff(DateInterval.Month, StartDatePicker.Value, EndDatePicker.Value)) > 12 Then
                    Geral.MsgBox(StringResources.GetCachedString(1276184793), MsgBoxStyle.Exclamation, String.Empty)
                    Me.Enabled = True
                    NORRARA.Visual.Forms.Foco(StartDatePicker, True, True)
                    Exit Sub
                End If
                If toPrinter Then
                    printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                Else
                    printMode = ModosImpressao.Nenhum
                End If
                PrintMonthlyShare()
            Case 5
                If toPrinter Then
                    printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                QueryByCategory()
            Case 7
                If toPrinter Then
                    printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                QueryByDueDate()
        End Select
        ' Reached after every routine returns, including ones whose error handler has shown a
        ' message. The handlers return normally and leave enabling the form to this line.
        Me.Enabled = True
        ' After a screen run, the status style changes to Realizada only if vConsultaOk still says
        ' NaoRealizada.
        If Not toPrinter And vConsultaOk = SituacaoConsultas.NaoRealizada Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Realizada)
        End If
        ' Preview runs finish the output here, after the routine has either configured
        ' PrintPreviewForm's source or queued its pages.
        If toPrinter Then
            ReportHelper.FinishPrintOutput(printMode, True, False, False, String.Empty, False)
        End If
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    ''' <summary>
    ''' Opens the shared lookup dialog, which writes the chosen value into CodeBox. That raises
    ''' OnCodeChanged and refreshes CodeNameBox.
    ''' </summary>
    Private Sub OnCodeLookupClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Builds one SQL statement for report 0 and sends it to the preview or the grid.
    ''' </summary>
    Private Sub QueryByStatus()
        On Error GoTo ErrorHandler
        Dim sql As String
        ' The code clause is added only when Val of the code box is nonzero, so blank or
        ' non-numeric text drops it. The four date bounds always appear and are formatted by
        ' CDataDB. Quantity is added only when it is above zero, with CarLike on both sides of the
        ' number. Product code quotes are doubled. This routine and PrintMonthlyShare use the
        ' summary value filter and a different quantity and product fragment pair from the other
        ' reports.
        Dim criteria As String = If(Val(CodeBox.Text) <> 0, StringResources.GetCachedString(1276262389) & CStr(Val(CodeBox.Text)), String.Empty) & _
            StringResources.GetCachedString(1276262361) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262205) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262241) & AppSession.GetDatabase().CDataDB(CStr(CompareStartDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262222) & AppSession.GetDatabase().CDataDB(CStr(CompareEndDatePicker.Value), True) & _
            BuildValueFilter(True) & _
            If(Val(QuantityBox.Text) <= 0, String.Empty, StringResources.GetCachedString(1276261559) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & CStr(Val(QuantityBox.Text)) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276189780)) & _
            BuildTypeFilter() & _
            If(ProductCodeBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276261385) & Replace(ProductCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276189780))
        ' MontaCriteriosSql turns the concatenated fragments into the final criteria text. Every
        ' query in this class depends on this call.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        Dim statusFilter, subQuery As String
        ' Joins the names of the checked ResultList items. The connector string is added only when
        ' at least one item is checked, so with nothing checked only the report's fixed prefix
        ' remains.
        statusFilter = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        statusFilter = StringResources.GetCachedString(1277045744) & If(statusFilter <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & statusFilter
        subQuery = StringResources.GetCachedString(1276261790)
        ' Three parts are joined by the same separator resource. The criteria appears in the first
        ' part, inside the subquery and in the last part, so all three parts filter on the same
        ' rows. The status filter is appended last.
        sql = StringResources.GetCachedString(1276261034) & subQuery & StringResources.GetCachedString(1276260878) & criteria
        subQuery = StringResources.GetCachedString(1276261164) & criteria & StringResources.GetCachedString(1276644587)
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276260549) & subQuery & StringResources.GetCachedString(1276260378) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & statusFilter
        ' On a preview run the SQL and the column format list go to PrintPreviewForm, and the
        ' method returns without touching the grid. The grid call below uses an identical format
        ' array, so change both together or the preview and the screen will format columns
        ' differently.
        If printRequested Then
            ' New String("@"c, 40) builds a 40-character text mask that the resource suffix
            ' completes for the name column.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276260815), sql, New String() {CStr(-1), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276260659)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        resultBinder.Fill(StringResources.GetCachedString(1276260815), sql, New String() {CStr(-1), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276260659)}, True, True, Nothing)
        Exit Sub
' Errors raised anywhere above, including from database or format calls, are shown here. The
' method then returns normally to RunReport.
ErrorHandler:
        ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' The code is copied into RecordEditorForm5 only when ShowOrActivateForm reports that the form
    ''' is available. If it returns False, nothing is copied.
    ''' </summary>
    Public Sub OnCodeLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditorForm5.CodeBox.Text = CodeBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Runs on every keystroke and fetches a single field for the numeric code. Val turns text with
    ''' no leading digits into 0, so the lookup then runs for code 0.
    ''' </summary>
    Private Sub OnCodeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged
        CodeNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(CodeBox.Text)), False)
    End Sub

    ''' <summary>
    ''' On Error Resume Next means a failure in opening the form or loading the record is ignored
    ''' silently. The error mode is reset when the handler ends.
    ''' </summary>
    Private Sub OnGridDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles DataGrid.DblClick
        On Error Resume Next
        ' A negative row opens the maintenance form with no record loaded.
        If row < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm3, False, False, True, True, StringResources.GetCachedString(1276646625), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(PeriodCombo.Text)
                ' Only reports 0 and 7 load a record. The value comes from column 0 of
                ' DataGrid.Row, the grid's current row, not from the row argument. A zero or
                ' non-numeric value opens the form without loading anything.
                Case 0, 7
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm3, False, False, True, True, StringResources.GetCachedString(1276646625), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        If Val(DataGrid.TextMatrix(DataGrid.Row, 0)) <> 0 Then
                            My.Forms.RecordMaintenanceForm3.BranchBox.Text = CStr(Val(DataGrid.TextMatrix(DataGrid.Row, 0)))
                            My.Forms.RecordMaintenanceForm3.LoadRecord()
                        End If
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm3, False, False, True, True, StringResources.GetCachedString(1276646625), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Builds the report 1 query. It uses the same criteria as reports 2, 3, 5 and 7 and the chart:
    ''' the type filter comes before the value filter, and the non-summary quantity and product
    ''' fragments are used.
    ''' </summary>
    Private Sub QueryByValue()
        On Error GoTo ErrorHandler
        Dim sql, statusFilter As String
        Dim criteria As String = If(Val(CodeBox.Text) <> 0, StringResources.GetCachedString(1276262389) & CStr(Val(CodeBox.Text)), String.Empty) & _
            StringResources.GetCachedString(1276262361) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262205) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262241) & AppSession.GetDatabase().CDataDB(CStr(CompareStartDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262222) & AppSession.GetDatabase().CDataDB(CStr(CompareEndDatePicker.Value), True) & _
            BuildTypeFilter() & BuildValueFilter(False) & _
            If(Val(QuantityBox.Text) <= 0, String.Empty, StringResources.GetCachedString(1276260621) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & CStr(Val(QuantityBox.Text)) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
            If(ProductCodeBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276260675) & Replace(ProductCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276885380))
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        statusFilter = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        statusFilter = StringResources.GetCachedString(1277063655) & If(statusFilter <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & statusFilter
        ' Two parts joined by the shared separator, each filtered by the same criteria, followed
        ' by the status filter.
        sql = StringResources.GetCachedString(1276264108) & criteria & StringResources.GetCachedString(1276264409)
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276264301) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & statusFilter
        ' The preview call and the grid call share the same eight-entry format array. Keep the two
        ' in step.
        If printRequested Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276263857), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        resultBinder.Fill(StringResources.GetCachedString(1276263857), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}, True, True, Nothing)
        Exit Sub
ErrorHandler:
        ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Builds the report 2 query. The criteria and status prefix match QueryByValue. Only the SQL
    ''' parts and the shorter six-entry format array differ.
    ''' </summary>
    Private Sub QueryByItem()
        On Error GoTo ErrorHandler
        Dim sql, statusFilter As String
        Dim criteria As String = If(Val(CodeBox.Text) <> 0, StringResources.GetCachedString(1276262389) & CStr(Val(CodeBox.Text)), String.Empty) & _
            StringResources.GetCachedString(1276262361) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262205) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262241) & AppSession.GetDatabase().CDataDB(CStr(CompareStartDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262222) & AppSession.GetDatabase().CDataDB(CStr(CompareEndDatePicker.Value), True) & _
            BuildTypeFilter() & BuildValueFilter(False) & _
            If(Val(QuantityBox.Text) <= 0, String.Empty, StringResources.GetCachedString(1276260621) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & CStr(Val(QuantityBox.Text)) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
            If(ProductCodeBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276260675) & Replace(ProductCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276885380))
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        statusFilter = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        statusFilter = StringResources.GetCachedString(1277063655) & If(statusFilter <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & statusFilter
        sql = StringResources.GetCachedString(1276263917) & criteria & StringResources.GetCachedString(1276264409)
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276262951) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & statusFilter
        If printRequested Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276263173), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        resultBinder.Fill(StringResources.GetCachedString(1276263173), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True)}, True, True, Nothing)
        Exit Sub
ErrorHandler:
        ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Returns an empty string when the first item, meaning no type filter, is selected. Otherwise
    ''' Val of the text chooses the fragment: 1 and 2 have their own fragment, and any other number
    ''' uses the third. For example, an item whose text starts with 3 gets the third fragment.
    ''' </summary>
    Private Function BuildTypeFilter() As String
        Dim filter As String = String.Empty
        If FilterTypeCombo.Text <> StringResources.GetCachedString(1276644933) Then
            Select Case Val(FilterTypeCombo.Text)
                Case 1
                    filter = StringResources.GetCachedString(1276263251)
                Case 2
                    filter = StringResources.GetCachedString(1276262599)
                Case Else
                    filter = StringResources.GetCachedString(1276262465)
            End Select
        End If
        Return filter
    End Function

    ''' <summary>
    ''' Runs for case 3 from both the query and the preview button. It only queues preview pages, on a
    ''' print request (a screen run sets printMode to Nenhum), and never fills the grid.
    ''' </summary>
    Private Sub PrintMonthlyConsumption()
        ' lineCount starts at 0. It counts the text lines already placed on the current page and
        ' drives the page break at 56 lines.
        Dim lineCount As Integer
        On Error GoTo ErrorHandler
        Dim pageText As String
        Dim monthIndex As Integer
        Dim rsMain As Recordset = Nothing
        Dim sql As String
        Dim monthDate As Date
        Dim criteria As String
        Dim monthCount As Integer
        Dim monthValue As Double
        Dim blockLines As Integer
        Dim rsAux As Recordset = Nothing
        Dim dateField As String
        Dim pageNumber As Integer
        Dim startDate As Date
        Dim itemCode As String
        Dim monthShare As Double
        Dim months As Date()
        Dim grandTotal As Double
        ' monthCount is the absolute month difference. The per-month loops run from 0 to
        ' monthCount, so they cover monthCount + 1 months stepped forward from startDate. For
        ' example, March to the following February gives 11, which means 12 months.
        Dim endDate As Date = EndDatePicker.Value
        startDate = StartDatePicker.Value
        dateField = StringResources.GetCachedString(1276822729)
        monthCount = CInt(Math.Abs(DateDiff(DateInterval.Month, endDate, startDate)))
        ' Same criteria as QueryByValue, so the monthly figures match the grid reports run with
        ' the same filters.
        criteria = If(Val(CodeBox.Text) <> 0, StringResources.GetCachedString(1276262389) & CStr(Val(CodeBox.Text)), String.Empty) & _
            StringResources.GetCachedString(1276262361) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262205) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262241) & AppSession.GetDatabase().CDataDB(CStr(CompareStartDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262222) & AppSession.GetDatabase().CDataDB(CStr(CompareEndDatePicker.Value), True) & _
            BuildTypeFilter() & BuildValueFilter(False) & _
            If(Val(QuantityBox.Text) <= 0, String.Empty, StringResources.GetCachedString(1276260621) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & CStr(Val(QuantityBox.Text)) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
            If(ProductCodeBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276260675) & Replace(ProductCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276885380))
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        Dim reportTitle, statusFilter As String
        Dim itemValue, itemTotal As Double
        Dim monthTotals As Double()
        ' Unlike the grid routines, this passes True to JoinCheckedItemNames and appends the
        ' result directly, with no prefix or connector.
        statusFilter = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)
        ' Reads the overall total through the late-bound Numeros member and FormatUnitCell. If the
        ' query returns no rows, grandTotal stays 0.
        sql = StringResources.GetCachedString(1276262797) & criteria
        If AppSession.GetDatabase().TBExecutaSql(sql, rsAux, String.Empty, True, String.Empty, False) > 0 Then
            grandTotal = CDbl(ReportHelper.FormatUnitCell(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsAux.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing)), String.Empty, False))
        End If
        ' The main recordset holds one row per item to print. With no rows the method returns
        ' before the progress popup or wait cursor appear, so no cleanup is needed.
        sql = StringResources.GetCachedString(1276262737) & criteria & StringResources.GetCachedString(1276266418) & statusFilter
        If AppSession.GetDatabase().TBExecutaSql(sql, rsMain, String.Empty, True, String.Empty, False) <= 0 Then
            Exit Sub
        End If
        pageNumber = 1
        pageText = String.Empty
        ' Both arrays have an upper bound of monthCount, one slot per month in the range. They are
        ' filled once here and reused for every item below.
        ReDim monthTotals(monthCount)
        ReDim months(monthCount)
        ' Each month's total filters the date field on both its year and its month, added to the
        ' shared criteria. A month with no rows records 0.
        For monthIndex = 0 To monthCount
            monthDate = DateAdd(DateInterval.Month, monthIndex, startDate)
            sql = StringResources.GetCachedString(1276266433) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276265611) & dateField & StringResources.GetCachedString(1277043279) & CStr(Year(monthDate)) & StringResources.GetCachedString(1276265707) & dateField & StringResources.GetCachedString(1277043279) & CStr(Month(monthDate)), True)
            If AppSession.GetDatabase().TBExecutaSql(sql, rsAux, String.Empty, True, String.Empty, False) > 0 Then
                monthValue = CDbl(ReportHelper.FormatUnitCell(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsAux.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing)), String.Empty, False))
            Else
                monthValue = 0
            End If
            months(monthIndex) = monthDate
            monthTotals(monthIndex) = monthValue
        Next
        reportTitle = StringResources.GetCachedString(1276174529) & Formatacao.Formata_Data(startDate, Formatacao.FormatoDatas.MesAno) & StringResources.GetCachedString(1276868679) & Formatacao.Formata_Data(endDate, Formatacao.FormatoDatas.MesAno) & StringResources.GetCachedString(1276837057)
        ' Each item block is one item line plus its months printed three per line. With n =
        ' monthCount + 1, the count is Fix(n / 3) + 1, plus 1 more when n is not a multiple of 3.
        ' For example, 12 months gives 4 + 1 = 5 lines, 13 months gives 4 + 1 + 1 = 6, and 1 month
        ' gives 0 + 1 + 1 = 2.
        blockLines = CInt(Fix((monthCount + 1) / 3) + 1)
        If (monthCount + 1) Mod 3 <> 0 Then
            blockLines = blockLines + 1
        End If
        ' The popup advances once per item row, so its length is the main recordset's row count.
        ' The form is disabled and the wait cursor shown until the normal end or the error handler
        ' undoes both.
        AppSession.ProgressPopup.Show(rsMain.RecordCount, StringResources.GetCachedString(1276207858), String.Empty, True, True)
        Me.Enabled = False
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        Dim printer As TextPrinterEsc
        Do
            ' A page is flushed before a block that would pass 56 lines, and once more at end of
            ' data. The block that did not fit then starts the next page. With at most 13 months a
            ' block is at most 6 lines, so it always fits on an empty page. If the main recordset
            ' were empty, the first pass would flush a header-only page, but that case has already
            ' returned above.
            If lineCount > 56 Or blockLines + lineCount > 56 Or rsMain.EOF Then
                ' The header and the dashed column rulers are put in front of the accumulated body
                ' text. This happens only at flush time, because the page number is known then.
                pageText = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276265672), reportTitle, True, pageNumber, True, False, True, False, False, Nothing) & _
                    New String("-"c, 134) & StringResources.GetCachedString(1276207630) & Space(82) & StringResources.GetCachedString(1276207716) & _
                    New String("-"c, 134) & StringResources.GetCachedString(1276644135) & pageText
                ' In text mode the escape-code printer is built from the default printer's text
                ' capability. The page is added as plain text for display and with the compressed
                ' prefix for printing. Graphic mode wraps the text in the resource prefix and
                ' suffix and gives no raw text. Any other mode, including Nenhum, adds nothing.
                If printMode = ModosImpressao.Texto Then
                    printer = New TextPrinterEsc(CType(CInt(ReportHelper.IsTextPrintEnabled(AppSession.DefaultPrinter.DeviceName)), TextPrinterEsc.PadroesImpressaoModoTexto))
                    My.Forms.PrintPreviewForm.AddPage(pageText, printer.Compactado & pageText, True, False)
                ElseIf printMode = ModosImpressao.Grafico Then
                    My.Forms.PrintPreviewForm.AddPage(StringResources.GetCachedString(1276207684) & pageText & StringResources.GetCachedString(1276207708), String.Empty, True, False)
                End If
                pageText = String.Empty
                lineCount = 0
                pageNumber = pageNumber + 1
                ' The end-of-data check comes after the flush, so the last partial page is always
                ' output before the loop ends.
                If rsMain.EOF Then
                    Exit Do
                End If
            End If
            ' The item code is kept as text and later inserted between quote fragments in each
            ' monthly query. The value and total go through the same late-bound Numeros conversion
            ' as the totals.
            itemCode = CStr(rsMain.Value(StringResources.GetCachedString(1276644844)))
            itemValue = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsMain.Value(StringResources.GetCachedString(1276208059))}, Nothing, Nothing, Nothing))
            itemTotal = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsMain.Value(StringResources.GetCachedString(1276208014))}, Nothing, Nothing, Nothing))
            ' The item line is built from fixed-width masks and padding, so its columns line up
            ' under the 134-character rulers in the header.
            pageText = pageText & Formatacao.FormatEx(itemCode, StringResources.GetCachedString(1276834912), False, True, False, False) & StringResources.GetCachedString(1276679867) & _
                Formatacao.FormatEx(CStr(rsMain.Value(StringResources.GetCachedString(1276650351))), New String("@"c, 33) & StringResources.GetCachedString(1276641638), False, True, False, False) & Space(47) & _
                Formatacao.FormatEx(CStr(itemValue), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), False, True, False, False) & StringResources.GetCachedString(1276644595) & _
                Formatacao.FormatEx(CStr(itemTotal), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276208029)
            pageText &= StringResources.GetCachedString(1276208107)
            ' One query runs per item per month. For example, 40 items over 13 months means 520
            ' queries, plus the 13 month totals run earlier.
            For monthIndex = 0 To monthCount
                monthDate = months(monthIndex)
                ' The same year and month filter as the total loop, plus a clause for this item's
                ' code. Each month cell then reflects only this item.
                sql = StringResources.GetCachedString(1276265526) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276265611) & dateField & StringResources.GetCachedString(1277043279) & CStr(Year(monthDate)) & StringResources.GetCachedString(1276265707) & dateField & StringResources.GetCachedString(1277043279) & CStr(Month(monthDate)) & StringResources.GetCachedString(1276857679) & itemCode & StringResources.GetCachedString(1276645316), True)
                If AppSession.GetDatabase().TBExecutaSql(sql, rsAux, String.Empty, True, String.Empty, False) > 0 Then
                    monthValue = CDbl(ReportHelper.FormatUnitCell(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsAux.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing)), String.Empty, False))
                    monthShare = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsAux.Value(StringResources.GetCachedString(1276651479))}, Nothing, Nothing, Nothing)), String.Empty))
                Else
                    monthValue = 0
                    monthShare = 0
                End If
                ' A new line starts before every third month after the first, at indices 3, 6, 9
                ' and 12. This matches the three-per-line count used for blockLines.
                If monthIndex Mod 3 = 0 And monthIndex <> 0 Then
                    pageText &= StringResources.GetCachedString(1276207151)
                End If
                pageText = pageText & Formatacao.Format(CStr(monthDate), StringResources.GetCachedString(1276207164), False) & StringResources.GetCachedString(1276683989) & _
                    Formatacao.FormatEx(CStr(monthValue), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), False, True, False, False) & StringResources.GetCachedString(1276207119) & _
                    Formatacao.FormatEx(CStr(monthShare), StringResources.GetCachedString(1276207130) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276679545)
            Next
            pageText &= StringResources.GetCachedString(1276644135)
            AppSession.ProgressPopup.Update(-1, String.Empty, False)
            ' The full block height is added even when the last month line is short, because
            ' blockLines already includes that partial line.
            lineCount = lineCount + blockLines
            rsMain.MoveNext()
        Loop
        ' Normal end: the popup is hidden, the form enabled again and the cursor restored. The
        ' error handler repeats the same three steps, so neither exit leaves the form locked.
        AppSession.ProgressPopup.Hide(True)
        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Exit Sub
ErrorHandler:
        ExibeErros(Err.GetException(), String.Empty)
        AppSession.ProgressPopup.Hide(True)
        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Builds report 4: per-item month blocks like PrintMonthlyConsumption, but each cell also
    ''' shows the item's share of that month's total. It uses the summary criteria variant, the same
    ''' one QueryByStatus uses.
    ''' </summary>
    Private Sub PrintMonthlyShare()
        Dim lineCount As Integer
        On Error GoTo ErrorHandler
        Dim pageText As String
        Dim monthIndex As Integer
        Dim sql As String
        Dim monthDate As Date
        Dim criteria As String
        Dim monthValue As Double
        Dim monthCount As Integer
        Dim rsMain As Recordset = Nothing
        Dim blockLines As Integer
        Dim dateField As String
        Dim pageNumber As Integer
        Dim rsAux As Recordset = Nothing
        Dim startDate As Date
        Dim itemValue, grandTotal As Double
        ' The item code here is an Integer parsed with Val, so a non-numeric code becomes 0. The
        ' monthly query then filters on that 0.
        Dim itemCode As Integer
        Dim monthTotals As Double()
        Dim months As Date()
        Dim endDate As Date = EndDatePicker.Value
        startDate = StartDatePicker.Value
        dateField = StringResources.GetCachedString(1276822729)
        monthCount = CInt(Math.Abs(DateDiff(DateInterval.Month, endDate, startDate)))
        criteria = If(Val(CodeBox.Text) <> 0, StringResources.GetCachedString(1276262389) & CStr(Val(CodeBox.Text)), String.Empty) & _
            StringResources.GetCachedString(1276262361) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262205) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262241) & AppSession.GetDatabase().CDataDB(CStr(CompareStartDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262222) & AppSession.GetDatabase().CDataDB(CStr(CompareEndDatePicker.Value), True) & _
            BuildValueFilter(True) & _
            If(Val(QuantityBox.Text) <= 0, String.Empty, StringResources.GetCachedString(1276261559) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & CStr(Val(QuantityBox.Text)) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276189780)) & _
            BuildTypeFilter() & _
            If(ProductCodeBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276261385) & Replace(ProductCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276189780))
        ' Both the grand total and the per-month totals use this same criteria, so the shares
        ' below compare figures drawn under the same filters.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        Dim statusFilter, reportTitle As String
        Dim itemShare, monthBase As Double
        statusFilter = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)
        sql = StringResources.GetCachedString(1276265939) & criteria
        ' grandTotal is explicitly reset to 0 when the total query returns nothing. It is the base
        ' for every item's overall share.
        If AppSession.GetDatabase().TBExecutaSql(sql, rsAux, String.Empty, True, String.Empty, False) > 0 Then
            grandTotal = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsAux.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing)), String.Empty))
        Else
            grandTotal = 0
        End If
        sql = StringResources.GetCachedString(1276265757) & criteria & StringResources.GetCachedString(1276265056) & statusFilter
        If AppSession.GetDatabase().TBExecutaSql(sql, rsMain, String.Empty, True, String.Empty, False) <= 0 Then
            Exit Sub
        End If
        pageNumber = 1
        pageText = String.Empty
        ReDim monthTotals(monthCount)
        ReDim months(monthCount)
        ' Unlike the consumption report, the monthTotals array is used later: each entry is the
        ' base for the monthly share cells of every item.
        For monthIndex = 0 To monthCount
            monthDate = DateAdd(DateInterval.Month, monthIndex, startDate)
            sql = StringResources.GetCachedString(1276265939) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276265611) & dateField & StringResources.GetCachedString(1277043279) & CStr(Year(monthDate)) & StringResources.GetCachedString(1276265707) & dateField & StringResources.GetCachedString(1277043279) & CStr(Month(monthDate)), True)
            If AppSession.GetDatabase().TBExecutaSql(sql, rsAux, String.Empty, True, String.Empty, False) > 0 Then
                monthValue = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsAux.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing)), String.Empty))
            Else
                monthValue = 0
            End If
            months(monthIndex) = monthDate
            monthTotals(monthIndex) = monthValue
        Next
        reportTitle = StringResources.GetCachedString(1276174529) & Formatacao.Formata_Data(startDate, Formatacao.FormatoDatas.MesAno) & StringResources.GetCachedString(1276868679) & Formatacao.Formata_Data(endDate, Formatacao.FormatoDatas.MesAno) & StringResources.GetCachedString(1276837057)
        ' Same block-height rule as the consumption report: Fix(n / 3) + 1, plus 1 when n months
        ' do not divide evenly by 3.
        blockLines = CInt(Fix((monthCount + 1) / 3) + 1)
        If (monthCount + 1) Mod 3 <> 0 Then
            blockLines = blockLines + 1
        End If
        Dim printer As TextPrinterEsc
        Do
            ' Same 56-line paging rule as the consumption report. Here, though, end of data leaves
            ' the method directly through Exit Sub after the last page is added.
            If lineCount > 56 Or blockLines + lineCount > 56 Or rsMain.EOF Then
                pageText = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276265048), reportTitle, True, pageNumber, True, False, True, False, False, Nothing) & _
                    New String("-"c, 134) & StringResources.GetCachedString(1276207630) & Space(94) & StringResources.GetCachedString(1276210983) & _
                    New String("-"c, 134) & StringResources.GetCachedString(1276644135) & pageText
                If printMode = ModosImpressao.Texto Then
                    printer = New TextPrinterEsc(CType(CInt(ReportHelper.IsTextPrintEnabled(AppSession.DefaultPrinter.DeviceName)), TextPrinterEsc.PadroesImpressaoModoTexto))
                    My.Forms.PrintPreviewForm.AddPage(pageText, printer.Compactado & pageText, True, False)
                ElseIf printMode = ModosImpressao.Grafico Then
                    My.Forms.PrintPreviewForm.AddPage(StringResources.GetCachedString(1276207684) & pageText & StringResources.GetCachedString(1276207708), String.Empty, True, False)
                End If
                pageText = String.Empty
                lineCount = 0
                pageNumber = pageNumber + 1
                If rsMain.EOF Then
                    Exit Sub
                End If
            End If
            itemCode = CInt(Val(rsMain.Value(StringResources.GetCachedString(1276210951))))
            itemValue = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsMain.Value(StringResources.GetCachedString(1276208059))}, Nothing, Nothing, Nothing))
            ' Numeros.CalculaBasePercentual receives the overall total and the item's value, and
            ' the result is printed as the item's overall share.
            itemShare = Numeros.CalculaBasePercentual(grandTotal, itemValue)
            pageText = pageText & Formatacao.FormatEx(CStr(itemCode), StringResources.GetCachedString(1276829225), False, True, False, False) & StringResources.GetCachedString(1276679867) & _
                Formatacao.FormatEx(CStr(rsMain.Value(StringResources.GetCachedString(1276645214))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & Space(59) & _
                Formatacao.FormatEx(CStr(itemValue), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276679867) & _
                Formatacao.FormatEx(CStr(itemShare), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276247009)
            pageText &= StringResources.GetCachedString(1276208107)
            For monthIndex = 0 To monthCount
                monthDate = months(monthIndex)
                ' The month's overall total from the first loop is paired with this item's month
                ' value in CalculaBasePercentual, giving the share cell for that month.
                monthBase = monthTotals(monthIndex)
                ' The per-month query ends with a numeric code clause, with no quotes around the
                ' code, unlike the text-coded consumption report.
                sql = StringResources.GetCachedString(1276265939) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276265611) & dateField & StringResources.GetCachedString(1277043279) & CStr(Year(monthDate)) & StringResources.GetCachedString(1276265707) & dateField & StringResources.GetCachedString(1277043279) & CStr(Month(monthDate)) & StringResources.GetCachedString(1277052218) & CStr(itemCode), True)
                If AppSession.GetDatabase().TBExecutaSql(sql, rsAux, String.Empty, True, String.Empty, False) > 0 Then
                    monthValue = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsAux.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing)), String.Empty))
                Else
                    monthValue = 0
                End If
                If monthIndex Mod 3 = 0 And monthIndex <> 0 Then
                    pageText &= StringResources.GetCachedString(1276207151)
                End If
                pageText = pageText & Formatacao.Format(CStr(monthDate), StringResources.GetCachedString(1276207164), False) & StringResources.GetCachedString(1276683989) & _
                    Formatacao.FormatEx(CStr(monthValue), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276207119) & _
                    Formatacao.FormatEx(CStr(Numeros.CalculaBasePercentual(monthBase, monthValue)), StringResources.GetCachedString(1276842724) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276210961)
            Next
            pageText &= StringResources.GetCachedString(1276644135)
            lineCount = lineCount + blockLines
            rsMain.MoveNext()
        Loop
' The loop leaves only through Exit Sub on the last page, so this label is reached only when an
' error is raised.
ErrorHandler:
        ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Builds the report 5 query: three SQL parts joined by the shared separator, each using the
    ''' same criteria, followed by the report's status prefix and the checked items.
    ''' </summary>
    Private Sub QueryByCategory()
        On Error GoTo ErrorHandler
        Dim sql, statusFilter As String
        Dim criteria As String = If(Val(CodeBox.Text) <> 0, StringResources.GetCachedString(1276262389) & CStr(Val(CodeBox.Text)), String.Empty) & _
            StringResources.GetCachedString(1276262361) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262205) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262241) & AppSession.GetDatabase().CDataDB(CStr(CompareStartDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262222) & AppSession.GetDatabase().CDataDB(CStr(CompareEndDatePicker.Value), True) & _
            BuildTypeFilter() & BuildValueFilter(False) & _
            If(Val(QuantityBox.Text) <= 0, String.Empty, StringResources.GetCachedString(1276260621) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & CStr(Val(QuantityBox.Text)) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
            If(ProductCodeBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276260675) & Replace(ProductCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276885380))
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        statusFilter = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        statusFilter = StringResources.GetCachedString(1276265351) & If(statusFilter <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & statusFilter
        sql = StringResources.GetCachedString(1276265453) & criteria
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276264490) & criteria & StringResources.GetCachedString(1276264724)
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276268163) & criteria & StringResources.GetCachedString(1276265056)
        sql = sql & StringResources.GetCachedString(1276644595) & statusFilter
        If printRequested Then
            ' The format array starts with three entries from the same resource, followed by code,
            ' date, text and value masks. The preview call and the grid call must keep it
            ' identical.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276268521), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        resultBinder.Fill(StringResources.GetCachedString(1276268521), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True)}, True, True, Nothing)
        Exit Sub
ErrorHandler:
        ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Builds the line chart for report 6 in ChartBuilder. It returns True only when at least one
    ''' item series was added. RunReport uses that result to show the dialog or discard the form.
    ''' </summary>
    Private Function BuildChart() As Boolean
        Dim byValue As Boolean
        Dim rsItems As Recordset
        Dim palette As NORRARA.Visual.ColorPalette
        Dim criteria As String
        Dim rsMonth As Recordset
        Dim totalValue As Double
        Dim monthIndex As Integer
        Dim monthValue As Double
        Try
            rsItems = Nothing
            rsMonth = Nothing
            Dim sql, chartText As String
            Dim monthDate As Date
            Dim totalQuantity As Double
            Dim itemCode As String
            ' Yes plots values and No plots quantities. The same choice picks the chart title
            ' suffix and the column used for each legend share.
            Select Case Geral.MsgBox(StringResources.GetCachedString(1276268321), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, String.Empty)
                Case MsgBoxResult.Yes
                    byValue = True
                Case MsgBoxResult.No
                    byValue = False
            End Select
            criteria = If(Val(CodeBox.Text) <> 0, StringResources.GetCachedString(1276262389) & CStr(Val(CodeBox.Text)), String.Empty) & _
                StringResources.GetCachedString(1276262361) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
                StringResources.GetCachedString(1276262205) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & _
                StringResources.GetCachedString(1276262241) & AppSession.GetDatabase().CDataDB(CStr(CompareStartDatePicker.Value), True) & _
                StringResources.GetCachedString(1276262222) & AppSession.GetDatabase().CDataDB(CStr(CompareEndDatePicker.Value), True) & _
                BuildTypeFilter() & BuildValueFilter(False) & _
                If(Val(QuantityBox.Text) <= 0, String.Empty, StringResources.GetCachedString(1276260621) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & CStr(Val(QuantityBox.Text)) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
                If(ProductCodeBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276260675) & Replace(ProductCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276885380))
            ' The criteria is finalized here and passed through MontaCriteriosSql a second time
            ' when it is placed in the item query.
            criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
            Dim series As List(Of KeyValuePair(Of String, Double))
            ' The answer to this second question is converted to Boolean. When True, an extra
            ' fragment is placed in the item query.
            Dim onlyOpen As Boolean = MsgBox_Pergunta(StringResources.GetCachedString(1276268374), MsgBoxStyle.OkOnly, String.Empty)
            sql = StringResources.GetCachedString(1276903352) & If(onlyOpen, StringResources.GetCachedString(1276267679), String.Empty) & StringResources.GetCachedString(1276267758) & AppSession.GetDatabase().MontaCriteriosSql(criteria, True) & StringResources.GetCachedString(1276268024)
            ' If no items match, a message is shown, the popup is hidden in case it is open, and
            ' False is returned so RunReport discards ChartBuilder.
            If AppSession.GetDatabase().TBExecutaSql(sql, rsItems, String.Empty, False, String.Empty, False) <= 0 Then
                Geral.MsgBox(StringResources.GetCachedString(1276267852), MsgBoxStyle.Exclamation, String.Empty)
                AppSession.ProgressPopup.Hide(True)
                Return False
            End If
            totalValue = 0
            totalQuantity = 0
            ' Sums value and quantity over all items. These totals are the bases for the legend
            ' shares, so they must be complete before any series is built.
            Do While Not rsItems.EOF
                totalValue = CDbl(totalValue + NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsItems.Value(StringResources.GetCachedString(1276893796))}, Nothing, Nothing, Nothing))
                totalQuantity = CDbl(totalQuantity + NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsItems.Value(StringResources.GetCachedString(1276267185))}, Nothing, Nothing, Nothing))
                rsItems.MoveNext()
            Loop
            chartText = StringResources.GetCachedString(1276267197) & CStr(StartDatePicker.Value) & StringResources.GetCachedString(1277059770) & CStr(EndDatePicker.Value) & StringResources.GetCachedString(1276644135)
            chartText = chartText & StringResources.GetCachedString(1276267160) & ReportHelper.FormatTwoDecimals(CStr(totalValue), String.Empty) & StringResources.GetCachedString(1276267244)
            My.Forms.ChartBuilder.SetupChart(NORRARA.Visual.Chart.enChartType.Linha, StringResources.GetCachedString(1276267222) & If(byValue, StringResources.GetCachedString(1276267027), StringResources.GetCachedString(1276267068)), True, chartText)
            AppSession.ProgressPopup.Show(rsItems.RecordCount, String.Empty, String.Empty, True, True)
            ' The totals loop left the recordset at end of data, so it is rewound before the
            ' series loop reads it again.
            rsItems.MoveFirst()
            ' Colors start from Blue. The loop further down skips low-contrast colors before each
            ' series.
            palette = New NORRARA.Visual.ColorPalette(System.Drawing.KnownColor.Blue)
            Do While Not rsItems.EOF
                itemCode = CStr(rsItems.Value(StringResources.GetCachedString(1276684478)))
                series = New List(Of KeyValuePair(Of String, Double))
                ' One point per month from the start month to the end month inclusive, using the
                ' absolute month difference. For example, January to June gives 6 points per item.
                For monthIndex = 0 To CInt(Math.Abs(DateDiff(DateInterval.Month, StartDatePicker.Value, EndDatePicker.Value)))
                    ' For any date after the OLE Automation base date, ToOADate is already
                    ' positive, so monthDate is simply the start date moved forward by monthIndex
                    ' months.
                    monthDate = Date.FromOADate(Math.Abs(DateAdd(DateInterval.Month, monthIndex, StartDatePicker.Value).ToOADate()))
                    ' Each point filters on month, year and the item's code, so every series holds
                    ' only that item's monthly figures. A month with no rows plots 0.
                    sql = StringResources.GetCachedString(1276267037) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276267360) & CStr(Month(monthDate)) & StringResources.GetCachedString(1276267342) & CStr(Year(monthDate)) & StringResources.GetCachedString(1276260675) & itemCode & StringResources.GetCachedString(1276645316), True)
                    monthValue = 0
                    If AppSession.GetDatabase().TBExecutaSql(sql, rsMonth, String.Empty, True, String.Empty, False) > 0 Then
                        If byValue Then
                            monthValue = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsMonth.Value(StringResources.GetCachedString(1276893796))}, Nothing, Nothing, Nothing))
                        Else
                            monthValue = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsMonth.Value(StringResources.GetCachedString(1276267185))}, Nothing, Nothing, Nothing))
                        End If
                    Else
                        monthValue = 0
                    End If
                    rsMonth = Nothing
                    ' Point labels are the abbreviated month name, a separator and the year, so
                    ' the same month in different years stays distinct.
                    series.Add(New KeyValuePair(Of String, Double)(MonthName(Month(monthDate), True) & StringResources.GetCachedString(1276685616) & CStr(monthDate.Year), monthValue))
                Next
                ' The legend shows the code, a 15-character trimmed description, the share of the
                ' chosen total, then the item's quantity and value.
                Dim legend As String = StringResources.GetCachedString(1276645193) & itemCode & StringResources.GetCachedString(1276645201) & _
                    Trim(Formatacao.FormatEx(CStr(rsItems.Value(StringResources.GetCachedString(1276857142))), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False)) & _
                    StringResources.GetCachedString(1276641789) & _
                    ReportHelper.FormatTwoDecimals(CStr(If(byValue, Numeros.CalculaBasePercentual(totalValue, CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsItems.Value(StringResources.GetCachedString(1276893796))}, Nothing, Nothing, Nothing))), Numeros.CalculaBasePercentual(totalQuantity, CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsItems.Value(StringResources.GetCachedString(1276267185))}, Nothing, Nothing, Nothing))))), String.Empty) & _
                    StringResources.GetCachedString(1276266679) & ReportHelper.FormatUnitCell(CStr(rsItems.Value(StringResources.GetCachedString(1276267185))), String.Empty, True) & _
                    StringResources.GetCachedString(1276266625) & ReportHelper.FormatTwoDecimals(CStr(rsItems.Value(StringResources.GetCachedString(1276893796))), String.Empty)
                ' Skips colors whose contrast measure is below 0.3. IsLast stops the skip at the
                ' final palette color, so the loop ends even if no remaining color qualifies.
                Do While Not palette.IsLast() AndAlso NORRARA.Visual.ColorPalette.ContrastColorRange(System.Drawing.Color.FromKnownColor(palette.Color())) < 0.3
                    palette.NextColor(False)
                Loop
                With My.Forms.ChartBuilder
                    ' After each series the palette moves on one color, so the next item starts
                    ' its contrast check from a new color.
                    .AddSeries(series, palette.Color(), legend, 2)
                    palette.NextColor(False)
                    series = Nothing
                    rsItems.MoveNext()
                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
                End With
            Loop
            AppSession.ProgressPopup.Hide(True)
            rsItems = Nothing
            rsMonth = Nothing
            palette = Nothing
            Return True
        Catch ex As Exception
            ExibeErros(ex, String.Empty)
            AppSession.ProgressPopup.Hide(True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs on every keystroke. The product code has its quotes doubled before it goes between
    ''' quote fragments in the lookup condition.
    ''' </summary>
    Private Sub OnProductCodeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductCodeBox.TextChanged
        ProductNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(ProductCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub

    ''' <summary>
    ''' Opens the shared lookup dialog, which fills ProductCodeBox. That raises OnProductCodeChanged
    ''' and refreshes the name.
    ''' </summary>
    Private Sub OnProductLookupClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), ProductCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Copies the product code into ProductForm's PhoneBox only when ShowOrActivateForm reports the
    ''' form is available.
    ''' </summary>
    Public Sub OnDocumentLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles DocumentLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            My.Forms.ProductForm.PhoneBox.Text = ProductCodeBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Builds the report 7 query: three SQL parts joined by the shared separator, with the criteria
    ''' in each one, and the status filter added last.
    ''' </summary>
    Private Sub QueryByDueDate()
        On Error GoTo ErrorHandler
        Dim sql, statusFilter As String
        Dim criteria As String = If(Val(CodeBox.Text) <> 0, StringResources.GetCachedString(1276262389) & CStr(Val(CodeBox.Text)), String.Empty) & _
            StringResources.GetCachedString(1276262361) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262205) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262241) & AppSession.GetDatabase().CDataDB(CStr(CompareStartDatePicker.Value), True) & _
            StringResources.GetCachedString(1276262222) & AppSession.GetDatabase().CDataDB(CStr(CompareEndDatePicker.Value), True) & _
            BuildTypeFilter() & BuildValueFilter(False) & _
            If(Val(QuantityBox.Text) <= 0, String.Empty, StringResources.GetCachedString(1276260621) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & CStr(Val(QuantityBox.Text)) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
            If(ProductCodeBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276260675) & Replace(ProductCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276885380))
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        statusFilter = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        statusFilter = StringResources.GetCachedString(1276266643) & If(statusFilter <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & statusFilter
        sql = StringResources.GetCachedString(1276266745) & criteria
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276266879) & criteria & StringResources.GetCachedString(1276270575)
        sql &= StringResources.GetCachedString(1276776033)
        ' The third part includes a date 50 years after today, formatted by CDataDB, alongside the
        ' normal criteria.
        sql = sql & StringResources.GetCachedString(1276270552) & AppSession.GetDatabase().CDataDB(CStr(DateAdd(DateInterval.Year, 50, Today)), True) & StringResources.GetCachedString(1276270388) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & statusFilter
        If printRequested Then
            ' An eleven-entry format array with a 29-character text mask. The preview call and the
            ' grid call must use the same array.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276269676), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276834912), New String("@"c, 29) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        resultBinder.Fill(StringResources.GetCachedString(1276269676), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276834912), New String("@"c, 29) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}, True, True, Nothing)
        Exit Sub
ErrorHandler:
        ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Returns an empty string unless the feature flag is on and Val of the value box is nonzero.
    ''' Unlike quantity, which must be above zero, a negative value is kept. Val stops at the first
    ''' character that is not part of a number, so "12,5" gives 12.
    ''' </summary>
    Private Function BuildValueFilter(ByVal forSummary As Boolean) As String
        Dim filter As String = String.Empty
        If AppSession.Session.FeatureFlags.ValueFilterEnabled() AndAlso Val(ValueBox.Text) <> 0 Then
            ' forSummary True is used by QueryByStatus and PrintMonthlyShare, and False by every
            ' other query. Each variant wraps the number in CarLike and closes with the fragment
            ' that matches its own criteria form.
            If forSummary Then
                filter = StringResources.GetCachedString(1276269662) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & CStr(Val(ValueBox.Text)) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276189780)
            Else
                filter = StringResources.GetCachedString(1276269861) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & CStr(Val(ValueBox.Text)) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)
            End If
        End If
        Return filter
    End Function

End Class
