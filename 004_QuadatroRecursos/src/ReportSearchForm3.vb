' Runs a report window offering five report kinds picked from a combo box, shown either in a grid
' or sent to a print preview. Changing the report kind rebuilds the ordering list, toggles the
' date and checkbox controls, and resets the query status. The search and view buttons both go
' through ExecuteReport, which picks a print mode when viewing and then calls the loader for the
' chosen kind. The loaders build SQL from the filter code, the date pickers, the checked ordering
' items and BuildDateCriteria. A double-click on the result grid then opens a related editor form
' for the clicked row.
Imports NORRARA
Imports NORRARA.Visual
Imports QUAVOTRA

Public Class ReportSearchForm3

    ''' <summary>
    ''' Print mode chosen in ExecuteReport's view path. A grid search leaves the last chosen value
    ''' in place, so the loaders only trust it together with PermitePesquisaAnalitica.
    ''' </summary>
    Dim mModoImpressao As ModosImpressao

    ''' <summary>
    ''' Set by ExecuteReport to its print argument before any loader runs. True sends the loaders'
    ''' output to the print preview form, and False sends it to the grid through RelBlRel.
    ''' </summary>
    Dim PermitePesquisaAnalitica As Boolean
    ''' <summary>
    ''' Grid binder created in Initialize and bound to ResultGrid. LoadReportType0, LoadReportType1
    ''' and LoadReportType2Or3 fill it when not previewing.
    ''' </summary>
    Dim RelBlRel As GridBinder
    ''' <summary>
    ''' Query status compared in ExecuteReport. Nothing in this class assigns it directly.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

    ''' <summary>
    ''' Updates the main window's window list for this form and then disposes the form, so a closed
    ''' instance is not reused.
    ''' </summary>
    Private Sub ReportSearchForm3_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Text, Name, False)
        Me.Dispose()
    End Sub

#Region "     INICIALIZAÇÃO      "
    ''' <summary>
    ''' Sets the icon, registers the window with the main window, and runs the one-time setup
    ''' without forcing it.
    ''' </summary>
    Private Sub ReportSearchForm3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        Call AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Text, Name, False)
        Call Me.Initialize(False)
    End Sub

    ''' <summary>
    ''' Fills the controls once per form instance. Passing force = True repeats every step, which
    ''' creates a new GridBinder and calls HookFormClosingSave again.
    ''' </summary>
    Public Sub Initialize(Optional ByVal force As Boolean = False)
        ' A Static local in an instance method keeps its value per form instance, so a second Load
        ' on the same form skips the setup.
        Static initialized As Boolean
        If force OrElse Not initialized Then
            ' ToDatePicker gets the date 365 days before today and FromDatePicker gets today. The
            ' loaders use ToDatePicker as the first date bound and FromDatePicker as the second.
            ToDatePicker.Value = DateAdd(DateInterval.Day, -365, Today)
            FromDatePicker.Value = Today
            ReportTypeComboBox.Items.Clear()
            ReportTypeComboBox.Items.Add(StringResources.GetCachedString(1276825726))
            ReportTypeComboBox.Items.Add(StringResources.GetCachedString(1277054521))
            ReportTypeComboBox.Items.Add(StringResources.GetCachedString(1277054565))
            ReportTypeComboBox.Items.Add(StringResources.GetCachedString(1277054550))
            ReportTypeComboBox.Items.Add(StringResources.GetCachedString(1277054874))
            ' The list was just cleared, so the selected index moves from -1 to 0. That raises
            ' SelectedIndexChanged, which builds the first ordering list and sets the control
            ' visibility.
            ReportTypeComboBox.SelectedIndex = 0
            ' Makes the filter box numeric and links it to the quick-search button and the help
            ' link, so both open lookups keyed by this code.
            FilterTextBox.Configura(NORRARA.Visual.TiposDados.Numerico, QuickSearchButton, HelpLinkLabel, 0, False)
            RelBlRel = New GridBinder()
            RelBlRel.Initialize(ResultGrid, False)
            ' Registered after the grid binder exists, so form-closing state is hooked once setup
            ' is complete.
            FormStateHelpers.HookFormClosingSave(Me)
            initialized = True
        End If
    End Sub
#End Region

#Region "     EVENTOS      "
    ''' <summary>
    ''' Rebuilds the ordering choices and the visible controls for the newly chosen report kind, and
    ''' marks the query as pending so a later search can update it.
    ''' </summary>
    Private Sub ReportTypeComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ReportTypeComboBox.SelectedIndexChanged
        ResultListView.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Pendente)
        TypeLabel.Visible = True
        ToDatePicker.Visible = True
        FromDatePicker.Visible = True
        ExactDateCheckBox.Visible = False
        ' Called directly so the reference date picker is reset to the end of the current month
        ' even when the checkbox state did not change.
        ExactDateCheckBox_CheckedChanged(ExactDateCheckBox, New EventArgs())
        ExactDateCheckBox.Text = StringResources.GetCachedString(1277031088)
        HintCheckBox.Visible = False
        ' Val reads only the leading number of the item text. Each combo item must therefore start
        ' with its digit, because text with no leading number gives 0 and selects the first case.
        Select Case Val(ReportTypeComboBox.Text)
            Case 0
                ResultListView.Items.Add(StringResources.GetCachedString(1277050993), StringResources.GetCachedString(1277050953), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1276911863), StringResources.GetCachedString(1277051299), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1276911750), StringResources.GetCachedString(1276829666), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1277052311), StringResources.GetCachedString(1277052392), String.Empty)
            Case 1
                ResultListView.Items.Add(StringResources.GetCachedString(1277050993), StringResources.GetCachedString(1277050953), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1276911863), StringResources.GetCachedString(1277051299), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1276911750), StringResources.GetCachedString(1276829666), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1277052311), StringResources.GetCachedString(1277052392), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1276910658), StringResources.GetCachedString(1277051266), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1277051288), StringResources.GetCachedString(1277052382), String.Empty)
            ' Kinds 2 and 3 offer their own ordering fields. They swap the date range pickers for
            ' the exact-date checkbox and the extra hint checkbox used by LoadReportType2Or3.
            Case 2, 3
                ResultListView.Items.Add(StringResources.GetCachedString(1277051382), StringResources.GetCachedString(1277051356), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1277051189), StringResources.GetCachedString(1277051164), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1277034327), StringResources.GetCachedString(1277051258), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1277034489), StringResources.GetCachedString(1277054645), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1277033716), StringResources.GetCachedString(1277033686), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1277033519), StringResources.GetCachedString(1276825645), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1277033487), StringResources.GetCachedString(1277054709), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1277033579), StringResources.GetCachedString(1277054669), String.Empty)
                ExactDateCheckBox.Visible = True
                TypeLabel.Visible = False
                ToDatePicker.Visible = False
                FromDatePicker.Visible = False
                HintCheckBox.Visible = True
            ' Kind 4 adds no ordering items, since LoadReportType4 uses a fixed order. It sets the
            ' status to Nenhuma, so ExecuteReport's pending-to-done update never fires for it.
            Case 4
                FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Nenhuma)
                ExactDateCheckBox.Visible = True
                TypeLabel.Visible = False
                ToDatePicker.Visible = False
                FromDatePicker.Visible = False
                HintCheckBox.Visible = True
        End Select
        ' Every ordering item starts checked, so JoinCheckedItemNames in the loaders joins all of
        ' them unless the user unchecks some.
        ResultListView.CheckAll(True)
    End Sub

    ''' <summary>
    ''' In both branches the reference is today. The checkbox only changes whether the picker is
    ''' visible, and the picker is always reset to the last day of the current month.
    ''' </summary>
    Private Sub ExactDateCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ExactDateCheckBox.CheckedChanged
        Dim reference As Date
        If ExactDateCheckBox.Checked Then
            reference = Today
            ReferenceDatePicker.Visible = True
        Else
            reference = Today
            ReferenceDatePicker.Visible = False
        End If
        ' Builds day, month and year text from RetornaUltimoDiaMes, formats it as DDMMAAAA, and
        ' parses it back with CDate. For a 30-day month, the day part is 30 plus the current month
        ' and year.
        ReferenceDatePicker.Value = CDate(NORRARA.Formatacao.Formata_Data(CStr(NORRARA.DataHora.RetornaUltimoDiaMes(reference, Date.MinValue)) &
            StringResources.GetCachedString(1276685616) & CStr(Month(reference)) &
            StringResources.GetCachedString(1276685616) & CStr(Year(reference)), NORRARA.Formatacao.FormatoDatas.DDMMAAAA, False))
    End Sub

    ''' <summary>
    ''' A search fills the grid. ExecuteReport(False) skips print mode selection.
    ''' </summary>
    Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SearchButton.Click
        ExecuteReport(False)
    End Sub

    ''' <summary>
    ''' A view goes to the preview form. ExecuteReport(True) asks for a print mode first and can be
    ''' cancelled there.
    ''' </summary>
    Private Sub ViewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewButton.Click
        ExecuteReport(True)
    End Sub

    Private Sub QuickSearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QuickSearchButton.Click
        ' Opens the lookup dialog whose result is written into FilterTextBox, which then fires
        ' FilterTextBox_TextChanged and refreshes the description.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), FilterTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Opens or activates the record editor form. Only when ShowOrActivateForm reports it opened is
    ''' the current filter code copied into that form's key box.
    ''' </summary>
    Public Sub OnHelpLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles HelpLinkLabel.LinkClicked
        Dim host As AppHost.FormHost = AppHost.AppSession
        Dim editor As Form = host.RecordEditorForm5()
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(editor, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None)
        host.klo(CType(editor, RecordEditorForm5))
        If opened Then
            ' The editor is fetched again from AppSession rather than through the local variable,
            ' so the code goes to the instance the session holds.
            AppHost.AppSession.RecordEditorForm5().RecordKeyBox.Text = FilterTextBox.Text
        End If
    End Sub

    Private Sub FilterTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FilterTextBox.TextChanged
        ' Runs a single-field table read on every text change. Val turns empty or non-numeric text
        ' into 0, so clearing the box looks up code 0.
        DescriptionTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(FilterTextBox.Text)), False)
    End Sub

    ''' <summary>
    ''' Opens an editor for the double-clicked grid row, choosing the form by report kind. A
    ''' negative row opens the item form with no key.
    ''' </summary>
    Private Sub ResultGrid_DblClick(ByVal row As Integer, ByVal col As Integer) Handles ResultGrid.DblClick
        ' Any error in the form lookups or grid reads is skipped silently, so a failed open leaves
        ' no message.
        On Error Resume Next
        Dim editor As Form
        Dim host As AppHost.FormHost
        If row < 0 Then
            host = AppHost.AppSession
            editor = host.ItemRegistrationForm2()
            FormStateHelpers.ShowOrActivateForm(editor, False, False, True, True, StringResources.GetCachedString(1276646811), DialogMode.Normal, DialogResult.None)
            host.klo(CType(editor, ItemRegistrationForm2))
        Else
            ' Uses the same Val on the combo text as the other handlers, so kinds 0 to 3 are told
            ' apart here in the same way.
            Select Case Val(ReportTypeComboBox.Text)
                Case 3
                    host = AppHost.AppSession
                    editor = host.GetRecordEditForm2()
                    Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(editor, False, False, True, True, StringResources.GetCachedString(1276646869), DialogMode.Normal, DialogResult.None)
                    host.klo(CType(editor, RecordEditForm2))
                    If opened Then
                        ' Kind 3 reads the last grid column of ResultGrid.Row, the grid's current
                        ' row, rather than the row argument passed to the handler.
                        AppHost.AppSession.GetRecordEditForm2().GetQuickSearchTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, ResultGrid.Cols - 1)
                    End If
                Case 2
                    host = AppHost.AppSession
                    editor = host.GetRecordEditForm2()
                    Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(editor, False, False, True, True, StringResources.GetCachedString(1276646869), DialogMode.Normal, DialogResult.None)
                    host.klo(CType(editor, RecordEditForm2))
                    If opened Then
                        ' The key is column 0, followed by a separator and column 1 when column 1
                        ' is not blank. For example, "12" and an empty column 1 give "12".
                        Dim key As String = ResultGrid.TextMatrix(row, 0) & If(Trim(ResultGrid.TextMatrix(row, 1)) = String.Empty, String.Empty, StringResources.GetCachedString(1276679318) & ResultGrid.TextMatrix(row, 1))
                        ' A blank key, or a key that is only the separator, opens a new record.
                        ' Otherwise SelectRecordId resolves the key together with the filter code
                        ' into an id for the quick-search box.
                        If Trim(key) = String.Empty OrElse key = StringResources.GetCachedString(1276679318) Then
                            AppHost.AppSession.GetRecordEditForm2().NewRecord(Nothing, Nothing)
                        Else
                            AppHost.AppSession.GetRecordEditForm2().GetQuickSearchTextBox.Text = CStr(InstallmentData.SelectRecordId(String.Empty, True, key, CInt(Val(FilterTextBox.Text))))
                        End If
                    End If
                ' Kinds 0 and 1 pass column 0 of the grid's current row into the item form's code
                ' box.
                Case 0, 1
                    host = AppHost.AppSession
                    editor = host.ItemRegistrationForm2()
                    Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(editor, False, False, True, True, StringResources.GetCachedString(1276646811), DialogMode.Normal, DialogResult.None)
                    host.klo(CType(editor, ItemRegistrationForm2))
                    If opened Then
                        AppHost.AppSession.ItemRegistrationForm2().CodeTextBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                    End If
                ' Any other kind, including 4, opens the item form without a key.
                Case Else
                    host = AppHost.AppSession
                    editor = host.ItemRegistrationForm2()
                    FormStateHelpers.ShowOrActivateForm(editor, False, False, True, True, StringResources.GetCachedString(1276646811), DialogMode.Normal, DialogResult.None)
                    host.klo(CType(editor, ItemRegistrationForm2))
            End Select
        End If
        ' Restores normal error handling before leaving, so later code in the call chain is not
        ' affected by Resume Next.
        On Error GoTo 0
    End Sub
#End Region

#Region "     SUPORTE       "
    ''' <summary>
    ''' Disables the form while a loader runs and re-enables it on every exit path. Each early Exit
    ''' Sub sets Enabled back to True first.
    ''' </summary>
    Private Sub ExecuteReport(ByVal print As Boolean)
        ' Must be set before the loader runs, since every loader reads it to choose between the
        ' preview and the grid.
        PermitePesquisaAnalitica = print
        Me.Enabled = False
        Select Case Val(ReportTypeComboBox.Text)
            Case 0
                If print Then
                    mModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                    If mModoImpressao = ModosImpressao.Cancelado Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                LoadReportType0()
            Case 1
                If print Then
                    mModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                    If mModoImpressao = ModosImpressao.Cancelado Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                LoadReportType1()
            Case 2, 3
                ' Kinds 2, 3 and 4 need a filter code. An empty box shows a warning, focuses the
                ' box, and stops before any print mode prompt.
                If FilterTextBox.Text = String.Empty Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277033342), MsgBoxStyle.Exclamation, String.Empty)
                    Me.Enabled = True
                    NORRARA.Visual.Forms.Foco(FilterTextBox, True, True)
                    Exit Sub
                End If
                If print Then
                    ' Kinds 2 and 3 pass False as the first SelectPrintMode argument. Kind 4 also
                    ' passes False as the fifth, so the offered print options differ from kinds 0
                    ' and 1.
                    mModoImpressao = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, True, False)
                    If mModoImpressao = ModosImpressao.Cancelado Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' The same Val test passes True for kind 3, which only changes the last column
                ' format in LoadReportType2Or3.
                LoadReportType2Or3(Val(ReportTypeComboBox.Text) = 3)
            Case 4
                If FilterTextBox.Text = String.Empty Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277033342), MsgBoxStyle.Exclamation, String.Empty)
                    Me.Enabled = True
                    NORRARA.Visual.Forms.Foco(FilterTextBox, True, True)
                    Exit Sub
                End If
                If print Then
                    mModoImpressao = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If mModoImpressao = ModosImpressao.Cancelado Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                LoadReportType4()
        End Select
        Me.Enabled = True
        ' Only a grid search moves a pending query to done. Kind 4 sets Nenhuma on selection, so
        ' it never reaches this update.
        If Not print And vConsultaOk = NORRARA.Visual.SituacaoConsultas.Pendente Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Realizada)
        End If
        ' The loaders show their own errors and return normally, so this also runs after a failed
        ' load.
        If print Then
            ReportHelper.FinishPrintOutput(mModoImpressao, True, False, False, String.Empty, False)
        End If
        ' Brings the window back in front after the preview or dialogs, and gives it focus.
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    ''' <summary>
    ''' Builds the kind 0 query and either configures the preview form or fills the grid. Errors
    ''' jump to L0, are shown, and the method returns normally.
    ''' </summary>
    Private Sub LoadReportType0()
        On Error GoTo L0
        ' The filter clause is added only for a nonzero code, so an empty or zero filter matches
        ' all codes. The two date bounds always follow, converted by CDataDB.
        Dim criteria As String = If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1277054929) & CStr(Val(FilterTextBox.Text)), String.Empty) &
            StringResources.GetCachedString(1277054769) & AppSession.GetDatabase().CDataDB(CStr(ToDatePicker.Value), True) &
            StringResources.GetCachedString(1277054737) & AppSession.GetDatabase().CDataDB(CStr(FromDatePicker.Value), True)
        ' MontaCriteriosSql turns the joined fragments into the final criteria text before it is
        ' placed between the select text and the ordering.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        Dim orderBy, sql As String
        ' The ordering is the checked items of ResultListView, so it follows the list built in
        ' ReportTypeComboBox_SelectedIndexChanged.
        orderBy = FormStateHelpers.JoinCheckedItemNames(ResultListView, True, String.Empty)
        sql = StringResources.GetCachedString(1277054833) & criteria & StringResources.GetCachedString(1276644595) & orderBy
        ' In view mode the preview form receives the same SQL and five column formats as the grid.
        ' Exit Sub keeps the grid unchanged.
        If PermitePesquisaAnalitica Then
            Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
            preview.ConfigureSource(StringResources.GetCachedString(1277054031), sql,
                New String() {StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277054351)},
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        ' The column format array must match the grid columns the query returns. Kind 0 passes
        ' five formats.
        RelBlRel.Fill(StringResources.GetCachedString(1277054031), sql,
            New String() {StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277054351)},
            True, True, Nothing)
        Exit Sub
L0:
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Same flow as LoadReportType0, with a different select text and title and seven column
    ''' formats for the wider kind 1 result.
    ''' </summary>
    Private Sub LoadReportType1()
        On Error GoTo L0
        Dim criteria As String = If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1277054929) & CStr(Val(FilterTextBox.Text)), String.Empty) &
            StringResources.GetCachedString(1277054769) & AppSession.GetDatabase().CDataDB(CStr(ToDatePicker.Value), True) &
            StringResources.GetCachedString(1277054737) & AppSession.GetDatabase().CDataDB(CStr(FromDatePicker.Value), True)
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        Dim orderBy, sql As String
        orderBy = FormStateHelpers.JoinCheckedItemNames(ResultListView, True, String.Empty)
        sql = StringResources.GetCachedString(1277054363) & criteria & StringResources.GetCachedString(1276644595) & orderBy
        If PermitePesquisaAnalitica Then
            Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
            preview.ConfigureSource(StringResources.GetCachedString(1277053646), sql,
                New String() {StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638)},
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        RelBlRel.Fill(StringResources.GetCachedString(1277053646), sql,
            New String() {StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276858993), New String("@"c, 40) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638)},
            True, True, Nothing)
        Exit Sub
L0:
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Builds the SQL for kinds 2 and 3 from many fragments. In HTML view mode, line and group
    ''' breaks become HTML markup.
    ''' </summary>
    Private Sub LoadReportType2Or3(ByVal detailed As Boolean)
        On Error GoTo L0
        Dim lineBreak As String
        ' The filter clause is added for a nonzero code. An unchecked hint box adds one more
        ' clause. The date part comes from BuildDateCriteria with dueDateOnly and ignoreReference
        ' set, so it limits the due date to the month-end about 50 years ahead.
        Dim criteria As String = If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1277034737) & CStr(Val(FilterTextBox.Text)), String.Empty) &
            StringResources.GetCachedString(1277053453) &
            If(HintCheckBox.Checked, String.Empty, StringResources.GetCachedString(1277034577)) &
            BuildDateCriteria(True, False, True, True, True, True, False, True)
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        Dim orderBy, sql As String
        Dim columns() As String
        Dim groupBreak As String
        orderBy = FormStateHelpers.JoinCheckedItemNames(ResultListView, True, String.Empty)
        ' Both AndAlso tests fail on a grid search, because PermitePesquisaAnalitica is False, so
        ' a stale mModoImpressao from an earlier view cannot switch the grid query to HTML breaks.
        lineBreak = If(mModoImpressao = ModosImpressao.Html AndAlso PermitePesquisaAnalitica, StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644595))
        groupBreak = If(mModoImpressao = ModosImpressao.Html AndAlso PermitePesquisaAnalitica, StringResources.GetCachedString(1277053567), StringResources.GetCachedString(1276644595))
        ' The second BuildDateCriteria call also uses dueDateOnly, without ignoreReference or a
        ' prefix. Its bound is the exact-date picker's month-end when that box is checked,
        ' otherwise the current month-end.
        sql = StringResources.GetCachedString(1277053887) & lineBreak &
            StringResources.GetCachedString(1277053935) & AppSession.GetDatabase().CarLike &
            StringResources.GetCachedString(1277053114) & AppSession.GetDatabase().CarLike &
            StringResources.GetCachedString(1277053064) & lineBreak &
            StringResources.GetCachedString(1277053087) & AppSession.GetDatabase().CarLike &
            StringResources.GetCachedString(1277053013) & AppSession.GetDatabase().CarLike &
            StringResources.GetCachedString(1277053348) & AppSession.GetDatabase().CarLike &
            StringResources.GetCachedString(1277053338) & AppSession.GetDatabase().CarLike &
            StringResources.GetCachedString(1277053412) & lineBreak &
            StringResources.GetCachedString(1277053438) & AppSession.GetDatabase().CarLike &
            StringResources.GetCachedString(1277056698) & AppSession.GetDatabase().CarLike &
            StringResources.GetCachedString(1277053412) & lineBreak &
            StringResources.GetCachedString(1277056654) & NORRARA.Formatacao.CDataBrasil(#1/1/1753#, True, AppSession.GetDatabase().CarData) &
            StringResources.GetCachedString(1277056522) & lineBreak &
            StringResources.GetCachedString(1277056595) & lineBreak &
            StringResources.GetCachedString(1277056914) & groupBreak &
            StringResources.GetCachedString(1277056968) & BuildDateCriteria(False, False, True, False, True, False, False, True) &
            StringResources.GetCachedString(1277056128) & If(PermitePesquisaAnalitica And mModoImpressao = ModosImpressao.Html, StringResources.GetCachedString(1277041388), String.Empty) &
            StringResources.GetCachedString(1277019765) & If(PermitePesquisaAnalitica And mModoImpressao = ModosImpressao.Html, StringResources.GetCachedString(1276679010), String.Empty) &
            StringResources.GetCachedString(1277056224) & criteria &
            StringResources.GetCachedString(1276644595) & orderBy
        ' Twelve column formats. Only the last one depends on detailed, which is True for kind 3.
        columns = New String() {
            New String("@"c, 10) & StringResources.GetCachedString(1276641638),
            New String("@"c, 10) & StringResources.GetCachedString(1276641638),
            New String("@"c, 10) & StringResources.GetCachedString(1276641638),
            New String("@"c, 10) & StringResources.GetCachedString(1276641638),
            New String("@"c, 10) & StringResources.GetCachedString(1276641638),
            StringResources.GetCachedString(1277034657),
            StringResources.GetCachedString(1277034657),
            New String("@"c, 10) & StringResources.GetCachedString(1276641638),
            New String("@"c, 10) & StringResources.GetCachedString(1276641638),
            New String("@"c, 15) & StringResources.GetCachedString(1276641638),
            New String("@"c, 20) & StringResources.GetCachedString(1276641638),
            If(detailed, StringResources.GetCachedString(1277056400), StringResources.GetCachedString(1276641573))}
        Dim title, header As String
        If PermitePesquisaAnalitica Then
            Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
            title = StringResources.GetCachedString(1277056481)
            ' Text mode gets no header. HTML mode wraps the code and description in HTML fragments
            ' and uses HTML line breaks, while other modes use the plain separator.
            header = If(mModoImpressao = ModosImpressao.Texto, String.Empty,
                If(mModoImpressao = ModosImpressao.Html, StringResources.GetCachedString(1277041476), String.Empty) &
                StringResources.GetCachedString(1277034675) & FilterTextBox.Text &
                StringResources.GetCachedString(1276645201) & DescriptionTextBox.Text &
                If(mModoImpressao = ModosImpressao.Html, StringResources.GetCachedString(1276679010), String.Empty) &
                If(mModoImpressao = ModosImpressao.Html, StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135)) &
                GetAddressText(-1) &
                If(mModoImpressao = ModosImpressao.Html, StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135)) &
                StringResources.GetCachedString(1276680402) &
                AppSession.Session.FieldValues.GetAddressLoader().GetAddressMemo(CInt(Val(FilterTextBox.Text)), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal, False, True) &
                If(mModoImpressao = ModosImpressao.Html, StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135)) &
                StringResources.GetCachedString(1277034630) &
                FormatReferenceDate(StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1277040814)))
            ' Hands the title, SQL, column formats and header to the preview form, then exits so
            ' the grid is not filled as well.
            preview.ConfigureSource(title, sql, columns, header, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        ' A grid search uses the same title, SQL and column formats, without the header text.
        RelBlRel.Fill(StringResources.GetCachedString(1277056481), sql, columns, True, True, Nothing)
        Exit Sub
L0:
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Builds the type 4 statement as HTML rows by hand and hands one paged page to the preview.
    ''' Like the other loaders, errors are shown by ExibeErros and the method returns normally.
    ''' </summary>
    Private Sub LoadReportType4()
        ' This loader always ends by adding a page to the preview form, whether ExecuteReport was
        ' called from search or view.
        On Error GoTo L0
        Dim cellValue, line As String
        Dim rs As NORRARA.Dados.Recordset
        Dim cellClass As String
        Dim firstRow As Boolean
        Dim previousValues As Hashtable
        Dim index As Integer
        Dim criteria As String = If(Val(FilterTextBox.Text) <> 0, StringResources.GetCachedString(1277034737) & CStr(Val(FilterTextBox.Text)), String.Empty) &
            StringResources.GetCachedString(1277053453) &
            If(HintCheckBox.Checked, String.Empty, StringResources.GetCachedString(1277034577)) &
            BuildDateCriteria(True, False, True, True, True, True, False, True)
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        Dim rows As System.Text.StringBuilder
        Dim fieldIndex As Short
        Dim columnCount As Integer
        Dim columnHeaders, title As String
        Dim skipDates As Boolean
        Dim values() As Object
        Dim orderBy As String = StringResources.GetCachedString(1277056475)
        ' The order is a fixed resource text rather than the checked list items, which stay empty
        ' for kind 4.
        Dim sql As String = StringResources.GetCachedString(1277055663) & NORRARA.Formatacao.CDataBrasil(#1/1/1753#, True, AppSession.GetDatabase().CarData) &
            StringResources.GetCachedString(1277055581) & If(PermitePesquisaAnalitica AndAlso mModoImpressao = ModosImpressao.Html, StringResources.GetCachedString(1277041388), String.Empty) &
            StringResources.GetCachedString(1277055754) & If(PermitePesquisaAnalitica AndAlso mModoImpressao = ModosImpressao.Html, StringResources.GetCachedString(1276679010), String.Empty) &
            StringResources.GetCachedString(1277055766) & BuildDateCriteria(False, False, True, False, True, False, False, True) &
            StringResources.GetCachedString(1277056128) & If(PermitePesquisaAnalitica AndAlso mModoImpressao = ModosImpressao.Html, StringResources.GetCachedString(1277041388), String.Empty) &
            StringResources.GetCachedString(1277055229) & If(PermitePesquisaAnalitica AndAlso mModoImpressao = ModosImpressao.Html, StringResources.GetCachedString(1276679010), String.Empty) &
            StringResources.GetCachedString(1277055181) & criteria &
            StringResources.GetCachedString(1276644595) & orderBy
        columnCount = 0
        columnHeaders = String.Empty
        ' Twelve matches the cells built per record below: eleven value cells plus the id cell
        ' added at the end of each line.
        columnCount = 12
        columnHeaders = StringResources.GetCachedString(1277055262)
        rows = New System.Text.StringBuilder()
        rs = Nothing
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim subtitle, tableStyle As String
        Dim message As String = String.Empty
        Dim idCell As String
        Dim fieldValue As Object
        Dim firstDate, secondDate As Date
        ' Rows are built only when the query returns a positive count. With no rows the preview
        ' still gets a page with an empty table body.
        If database.TBExecutaSql(sql, rs, message, True, String.Empty, False) > 0 Then
            previousValues = New Hashtable()
            Do While Not rs.EOF
                ' A record starts a group when it is the first record, because previousValues is
                ' still empty, or when the group field differs from the previous record's value.
                firstRow = previousValues.Count = 0 OrElse previousValues(StringResources.GetCachedString(1277059040)) <> rs.ValueStr(StringResources.GetCachedString(1277059040))
                line = StringResources.GetCachedString(1276680178)
                cellClass = String.Empty
                ' A separator is written before each new group except one at the first position,
                ' so no separator leads the table.
                If firstRow AndAlso rs.AbsolutePosition > 0 Then
                    rows.Append(StringResources.GetCachedString(1277058642))
                End If

                cellValue = String.Empty
                ' On rows that continue a group the group field equals the stored value, so this
                ' first cell is left blank. A blank value on a new group is replaced by a fixed
                ' text.
                If firstRow OrElse previousValues(StringResources.GetCachedString(1277059040)) <> rs.ValueStr(StringResources.GetCachedString(1277059040)) Then
                    cellValue = rs.ValueStr(StringResources.GetCachedString(1277059040))
                    If cellValue.Length = 0 Then
                        cellValue = StringResources.GetCachedString(1276641573)
                    End If
                ElseIf rs.ValueStr(StringResources.GetCachedString(1277059040)).Length > 0 Then
                    cellValue = String.Empty
                End If
                line = line & StringResources.GetCachedString(1277059059) & cellClass & StringResources.GetCachedString(1276684218) & cellValue & StringResources.GetCachedString(1276679197)

                cellValue = String.Empty
                ' The second cell is printed whenever its own field changes, even inside a group,
                ' and is blank while it repeats.
                If firstRow OrElse previousValues(StringResources.GetCachedString(1277059028)) <> rs.ValueStr(StringResources.GetCachedString(1277059028)) Then
                    cellValue = rs.ValueStr(StringResources.GetCachedString(1277059028))
                    If cellValue.Length = 0 Then
                        cellValue = StringResources.GetCachedString(1276641573)
                    End If
                ElseIf rs.ValueStr(StringResources.GetCachedString(1277059028)).Length > 0 Then
                    cellValue = String.Empty
                End If
                line = line & StringResources.GetCachedString(1277059059) & cellClass & StringResources.GetCachedString(1276684218) & cellValue & StringResources.GetCachedString(1276679197)

                cellValue = String.Empty
                ' The third field is compared trimmed and lowercased, so a change only in case or
                ' spacing counts as a repeat and leaves the cell blank.
                If firstRow OrElse previousValues(StringResources.GetCachedString(1277058852)).ToString().Trim().ToLower() <> rs.ValueStr(StringResources.GetCachedString(1277058852)).Trim().ToLower() Then
                    cellValue = rs.ValueStr(StringResources.GetCachedString(1277058852))
                ElseIf rs.ValueStr(StringResources.GetCachedString(1277058852)).Length > 0 Then
                    cellValue = String.Empty
                End If
                ' When the value equals one specific text, the cell uses the same opening tag as
                ' the first cells. Otherwise it uses the alternative opening tag.
                If cellValue.Equals(StringResources.GetCachedString(1277037562)) Then
                    line = line & StringResources.GetCachedString(1277059059) & cellClass & StringResources.GetCachedString(1276684218) & cellValue & StringResources.GetCachedString(1276679197)
                Else
                    line = line & StringResources.GetCachedString(1277058864) & cellClass & StringResources.GetCachedString(1276684218) & cellValue & StringResources.GetCachedString(1276679197)
                End If

                cellValue = String.Empty
                ' The next three cells are filled only on the first row of a group. A blank value,
                ' or one equal to a given text, is shown as a fixed text instead.
                If firstRow Then
                    cellValue = rs.ValueStr(StringResources.GetCachedString(1277004749)).Trim().ToUpper()
                    If cellValue.Length = 0 OrElse cellValue.Equals(StringResources.GetCachedString(1276648305)) Then
                        cellValue = StringResources.GetCachedString(1276641573)
                    End If
                End If
                line = line & StringResources.GetCachedString(1277059059) & cellClass & StringResources.GetCachedString(1276684218) & cellValue & StringResources.GetCachedString(1276679197)

                cellValue = String.Empty
                If firstRow Then
                    cellValue = rs.ValueStr(StringResources.GetCachedString(1277004578)).Trim().ToUpper()
                    If cellValue.Length = 0 OrElse cellValue.Equals(StringResources.GetCachedString(1276648305)) Then
                        cellValue = StringResources.GetCachedString(1276641573)
                    End If
                End If
                line = line & StringResources.GetCachedString(1277059059) & cellClass & StringResources.GetCachedString(1276684218) & cellValue & StringResources.GetCachedString(1276679197)

                cellValue = String.Empty
                If firstRow Then
                    cellValue = rs.ValueStr(StringResources.GetCachedString(1277004596)).Trim().ToUpper()
                    If cellValue.Length = 0 OrElse cellValue.Equals(StringResources.GetCachedString(1276648305)) Then
                        cellValue = StringResources.GetCachedString(1276641573)
                    End If
                End If
                line = line & StringResources.GetCachedString(1277059059) & cellClass & StringResources.GetCachedString(1276684218) & cellValue & StringResources.GetCachedString(1276679197)

                ' When the lowercased field contains either of two texts, both date cells stay
                ' blank for this record.
                skipDates = rs.ValueStr(StringResources.GetCachedString(1276824784)).ToLower().Contains(StringResources.GetCachedString(1277058822)) OrElse rs.ValueStr(StringResources.GetCachedString(1276824784)).ToLower().Contains(StringResources.GetCachedString(1277058833))

                cellValue = String.Empty
                If Not skipDates Then
                    firstDate = #1/1/1753#
                    ' On a failed parse, TryParse sets the date to Date.MinValue, which is earlier
                    ' than the literal lower limit. An unparsable or missing date therefore leaves
                    ' the cell empty.
                    Date.TryParse(rs.ValueStr(StringResources.GetCachedString(1277058845)), firstDate)
                    If firstDate > #1/1/1753# Then
                        cellValue = firstDate.ToString(StringResources.GetCachedString(1277007637))
                    End If
                ElseIf rs.ValueStr(StringResources.GetCachedString(1277058845)).Length > 0 Then
                    cellValue = String.Empty
                End If
                line = line & StringResources.GetCachedString(1277059059) & cellClass & StringResources.GetCachedString(1276684218) & cellValue & StringResources.GetCachedString(1276679197)

                cellValue = String.Empty
                If Not skipDates Then
                    secondDate = #1/1/1753#
                    Date.TryParse(rs.ValueStr(StringResources.GetCachedString(1277058925)), secondDate)
                    If secondDate > #1/1/1753# Then
                        cellValue = secondDate.ToString(StringResources.GetCachedString(1277007637))
                    End If
                ElseIf rs.ValueStr(StringResources.GetCachedString(1277058925)).Length > 0 Then
                    cellValue = String.Empty
                End If
                line = line & StringResources.GetCachedString(1277059059) & cellClass & StringResources.GetCachedString(1276684218) & cellValue & StringResources.GetCachedString(1276679197)

                cellValue = String.Empty
                ' Numeric values are shown through ConvertePolegadasEmFracao, except values that
                ' round to 2.48 at two decimals. For example, 2.4801 becomes 2.48 and gets a fixed
                ' text instead. Non-numeric values pass through as they are.
                If IsNumeric(rs.ValueStr(StringResources.GetCachedString(1277058941))) Then
                    If Math.Round(rs.ValueDouble(StringResources.GetCachedString(1277058941), 9), 2) = 2.48 Then
                        cellValue = StringResources.GetCachedString(1277058899)
                    Else
                        cellValue = NORRARA.Conversoes.ConvertePolegadasEmFracao(rs.ValueDouble(StringResources.GetCachedString(1277058941), 9))
                    End If
                Else
                    cellValue = rs.ValueStr(StringResources.GetCachedString(1277058941))
                End If
                ' A given substring is removed from this cell's text before it is added.
                line = line & StringResources.GetCachedString(1277059059) & cellClass & StringResources.GetCachedString(1276684218) & cellValue.Replace(StringResources.GetCachedString(1276679220), String.Empty) & StringResources.GetCachedString(1276679197)

                cellValue = String.Empty
                cellValue = rs.ValueStr(StringResources.GetCachedString(1277019325))
                line = line & StringResources.GetCachedString(1277059059) & cellClass & StringResources.GetCachedString(1276684218) & cellValue & StringResources.GetCachedString(1276679197)

                cellValue = String.Empty
                cellValue = rs.ValueStr(StringResources.GetCachedString(1276824784))
                line = line & StringResources.GetCachedString(1277058864) & cellClass & StringResources.GetCachedString(1276684218) & cellValue & StringResources.GetCachedString(1276679197)

                ' A marker is appended and then replaced by the id cell. Replace acts on every
                ' occurrence of the marker in the line, not only the one just appended.
                line &= StringResources.GetCachedString(1277058911)
                idCell = StringResources.GetCachedString(1277058864) & cellClass & StringResources.GetCachedString(1276684218) & rs.Value(StringResources.GetCachedString(1276644303)) & StringResources.GetCachedString(1276679197)
                line = line.Replace(StringResources.GetCachedString(1277058911), idCell)

                fieldIndex = 0
                ' previousValues is rebuilt from the current record, so the comparisons on the
                ' next loop pass see this record's values.
                previousValues.Clear()
                values = rs.GetValues(Nothing, False)
                For index = 0 To values.Length - 1
                    fieldValue = values(index)
                    ' Each value is stored under the field name at the same position. This relies
                    ' on GetValues returning values in field index order.
                    previousValues(rs.FieldName(fieldIndex)) = fieldValue
                    fieldIndex += 1S
                Next
                line &= StringResources.GetCachedString(1276680144)
                rows.Append(line)
                line = Nothing
                rs.MoveNext()
            Loop
        End If
        ' The recordset reference is released before the page header is built. GetAddressText and
        ' GetAddressMemo run their own reads.
        rs = Nothing
        title = StringResources.GetCachedString(1277056481)
        subtitle = StringResources.GetCachedString(1277058219) & FilterTextBox.Text &
            StringResources.GetCachedString(1276645201) & DescriptionTextBox.Text &
            StringResources.GetCachedString(1277049639) & GetAddressText(-1) &
            StringResources.GetCachedString(1277049659) & AppSession.Session.FieldValues.GetAddressLoader().GetAddressMemo(CInt(Val(FilterTextBox.Text)), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal, False, True) &
            StringResources.GetCachedString(1277058201) & FormatReferenceDate(StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1277040814))
        tableStyle = StringResources.GetCachedString(1277058292)
        Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
        ' GeraHtmlPaginadoTabela wraps the header row, the collected rows and the report header
        ' into paged HTML for the twelve columns.
        Dim html As String = NORRARA.XHtml.GeraHtmlPaginadoTabela(title, String.Empty, columnHeaders, rows.ToString(),
            ReportHelper.BuildReportHeader(title, subtitle, True, -1, True, True, True, False, False, Nothing),
            columnCount, True, False, tableStyle, 8, String.Empty, String.Empty,
            StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), String.Empty)
        ' The page is added to the preview form taken from AppSession just above.
        preview.AddPage(html, String.Empty, True, False)
        Exit Sub
L0:
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub
#End Region

#Region "     DEMAIS     "
    ''' <summary>
    ''' Picks a reference date and moves it to the last day of its month. ignoreReference wins
    ''' first, then a checked exact-date box, then futureDate, and otherwise today.
    ''' </summary>
    Private Function GetReferenceDate(ByVal futureDate As Boolean, ByVal ignoreReference As Boolean) As Date
        Dim reference As Date
        If ignoreReference Then
            ' Fifty years ahead works as an open upper bound. For example, a due date five years
            ' out still passes a less-or-equal test against it.
            reference = DateAdd(DateInterval.Year, 50, Today)
        ElseIf ExactDateCheckBox.Checked Then
            reference = ReferenceDatePicker.Value
        ElseIf futureDate Then
            reference = DateAdd(DateInterval.Year, 50, Today)
        Else
            reference = Today
        End If
        ' The day from RetornaUltimoDiaMes is joined with the month and year and parsed by CDate.
        ' The joined text must parse under the current culture.
        reference = CDate(CStr(NORRARA.DataHora.RetornaUltimoDiaMes(reference, Date.MinValue)) &
            StringResources.GetCachedString(1276685616) & CStr(Month(reference)) &
            StringResources.GetCachedString(1276685616) & CStr(Year(reference)))
        Return reference
    End Function

    ''' <summary>
    ''' Builds an SQL date clause on one of two fields. dueDateOnly gives a single upper bound on
    ''' the due expression and ignores the period and year flags. includeHistory adds a clause
    ''' bounded three years back, and addPrefix adds a leading connector.
    ''' </summary>
    Private Function BuildDateCriteria(ByVal addPrefix As Boolean, ByVal usePeriodFilter As Boolean, ByVal useYearFilter As Boolean, ByVal futureDate As Boolean, ByVal useAlternateField As Boolean, ByVal ignoreReference As Boolean, ByVal includeHistory As Boolean, ByVal dueDateOnly As Boolean) As String
        Dim criteria, fieldName As String
        If useAlternateField Then
            fieldName = StringResources.GetCachedString(1276770383)
        Else
            fieldName = StringResources.GetCachedString(1276653497)
        End If
        Dim baseExpression, yearExpression, dueExpression, dateExpression, monthYearExpression, periodFilter As String
        Dim startDate, endDate As Date
        ' startDate is fixed at the earliest literal, which lies before limitDate. Every startDate
        ' <= limitDate test below therefore picks String.Empty, and no lower bound is ever
        ' emitted.
        Dim limitDate As Date = #1/1/1800#
        startDate = #1/1/1753#
        endDate = GetReferenceDate(futureDate, ignoreReference)
        criteria = String.Empty
        ' These expressions are templates on the chosen field. monthYearExpression contains
        ' placeholder texts that Replace swaps for a value before each use.
        dateExpression = StringResources.GetCachedString(1277035578) & fieldName & StringResources.GetCachedString(1277043358) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & fieldName & StringResources.GetCachedString(1277043444)
        dueExpression = StringResources.GetCachedString(1277035578) & fieldName & StringResources.GetCachedString(1277043402) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & fieldName & StringResources.GetCachedString(1277043238)
        baseExpression = StringResources.GetCachedString(1277035578) & fieldName & StringResources.GetCachedString(1277043995) & fieldName & StringResources.GetCachedString(1277044087)
        monthYearExpression = StringResources.GetCachedString(1277035578) & baseExpression & StringResources.GetCachedString(1277044037) & AppSession.GetDatabase().CarDataMes &
            StringResources.GetCachedString(1277044059) & baseExpression & StringResources.GetCachedString(1277043365) & baseExpression &
            StringResources.GetCachedString(1277043382) & AppSession.GetDatabase().CarDataAno &
            StringResources.GetCachedString(1277044059) & baseExpression & StringResources.GetCachedString(1277043365) & baseExpression &
            StringResources.GetCachedString(1277043342)
        ' Both loaders call this with dueDateOnly True, so for them the result is just the due
        ' expression compared to the month-end from GetReferenceDate.
        If dueDateOnly Then
            criteria = dueExpression & StringResources.GetCachedString(1276902984) & AppSession.GetDatabase().CDataDB(CStr(endDate), True)
        Else
            ' periodFilter is always built in this branch, so the later periodFilter =
            ' String.Empty test is never true. It is used as the whole clause only when
            ' usePeriodFilter is set.
            periodFilter = StringResources.GetCachedString(1276641359) & dateExpression & StringResources.GetCachedString(1276902984) &
                Replace(Replace(monthYearExpression, StringResources.GetCachedString(1277043258), StringResources.GetCachedString(1276641573)), StringResources.GetCachedString(1277043200), AppSession.GetDatabase().CDataDB(CStr(endDate), True)) &
                StringResources.GetCachedString(1276644595) &
                If(startDate <= limitDate, String.Empty,
                    StringResources.GetCachedString(1277043214) & dateExpression & StringResources.GetCachedString(1276902979) &
                    Replace(Replace(monthYearExpression, StringResources.GetCachedString(1277043258), StringResources.GetCachedString(1276641573)), StringResources.GetCachedString(1277043200), AppSession.GetDatabase().CDataDB(CStr(startDate), True)) &
                    StringResources.GetCachedString(1276644595)) &
                StringResources.GetCachedString(1276645201)
            If usePeriodFilter Then
                criteria = periodFilter
            End If
            ' With both filters set, the clause is opened here and closed after the year part, so
            ' the two join as one group.
            If usePeriodFilter And useYearFilter Then
                criteria = StringResources.GetCachedString(1276645193) & criteria & StringResources.GetCachedString(1276944465)
            End If
            If useYearFilter Then
                ' yearExpression swaps a placeholder in the month-year template for the date
                ' expression and compares the result against the current year.
                yearExpression = StringResources.GetCachedString(1277043221) & Replace(Replace(monthYearExpression, StringResources.GetCachedString(1277043258), String.Empty), StringResources.GetCachedString(1277043200), dateExpression) & StringResources.GetCachedString(1276645201)
                yearExpression = StringResources.GetCachedString(1277035578) & yearExpression & StringResources.GetCachedString(1276679189) & CStr(Year(Today)) &
                    StringResources.GetCachedString(1276644857) & yearExpression & StringResources.GetCachedString(1276644857) & CStr(Year(Today)) &
                    StringResources.GetCachedString(1276644587)
                criteria = criteria & StringResources.GetCachedString(1277043297) &
                    If(startDate <= limitDate, String.Empty, dueExpression & StringResources.GetCachedString(1276902979) & AppSession.GetDatabase().CDataDB(CStr(startDate), True) & StringResources.GetCachedString(1276685770)) &
                    dueExpression & StringResources.GetCachedString(1276902984) & AppSession.GetDatabase().CDataDB(CStr(endDate), True) &
                    StringResources.GetCachedString(1277043311) &
                    If(periodFilter = String.Empty, String.Empty, periodFilter & StringResources.GetCachedString(1276898440)) &
                    StringResources.GetCachedString(1277056462) & dueExpression & StringResources.GetCachedString(1277043279) & yearExpression &
                    StringResources.GetCachedString(1277043284)
            End If
            If usePeriodFilter And useYearFilter Then
                criteria &= StringResources.GetCachedString(1276644587)
            End If
        End If
        ' An existing clause is wrapped before the history condition is joined. An empty clause
        ' gets only the opening text.
        If includeHistory Then
            If criteria <> String.Empty Then
                criteria = StringResources.GetCachedString(1277043616) & criteria & StringResources.GetCachedString(1276685770)
            Else
                criteria &= StringResources.GetCachedString(1277043616)
            End If
            criteria = criteria & StringResources.GetCachedString(1276644595) &
                Replace(Replace(monthYearExpression, StringResources.GetCachedString(1277043258), String.Empty), StringResources.GetCachedString(1277043630), dateExpression) &
                StringResources.GetCachedString(1277043642) &
                AppSession.GetDatabase().CDataDB(StringResources.GetCachedString(1276828391) & CStr(Month(DateAdd(DateInterval.Year, -3, Today))) & StringResources.GetCachedString(1276685616) & CStr(Year(DateAdd(DateInterval.Year, -3, Today))), True) &
                StringResources.GetCachedString(1276644587)
        End If
        ' The connector is prepended only when the clause is not blank, so an empty result stays
        ' empty and adds nothing to the caller's criteria.
        criteria = If(addPrefix AndAlso Trim(criteria).Length > 0, StringResources.GetCachedString(1276685770), String.Empty) & criteria
        Return criteria
    End Function

    ''' <summary>
    ''' Joins the nonblank contact fields of one record, each after its label. A negative code means
    ''' the current filter code, and no returned row gives an empty string.
    ''' </summary>
    Private Function GetAddressText(ByVal code As Integer) As String
        Dim text As String
        Dim rs As NORRARA.Dados.Recordset = Nothing
        text = String.Empty
        If code < 0 Then
            code = CInt(Val(FilterTextBox.Text))
        End If
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1277044215) & CStr(code)
        Dim message As String = String.Empty
        ' Only the current record is read, so when the query returns several rows only the first
        ' position is used.
        If database.TBExecutaSql(sql, rs, message, True, String.Empty, False) <> 0 Then
            If Trim(CStr(rs.Value(StringResources.GetCachedString(1276680353)))) <> String.Empty Then
                text = text & StringResources.GetCachedString(1276680373) & rs.Value(StringResources.GetCachedString(1276680353))
            End If
            If Trim(CStr(rs.Value(StringResources.GetCachedString(1276684804)))) <> String.Empty Then
                text = text & StringResources.GetCachedString(1277043975) & rs.Value(StringResources.GetCachedString(1276684804))
            End If
            If Trim(CStr(rs.Value(StringResources.GetCachedString(1276679521)))) <> String.Empty Then
                text = text & StringResources.GetCachedString(1276854513) & rs.Value(StringResources.GetCachedString(1276679521))
            End If
            If Trim(CStr(rs.Value(StringResources.GetCachedString(1276679533)))) <> String.Empty Then
                text = text & StringResources.GetCachedString(1276854470) & rs.Value(StringResources.GetCachedString(1276679533))
            End If
            If Trim(CStr(rs.Value(StringResources.GetCachedString(1276682164)))) <> String.Empty Then
                text = text & StringResources.GetCachedString(1276854485) & rs.Value(StringResources.GetCachedString(1276682164))
            End If
        End If
        rs = Nothing
        Return text
    End Function

    ''' <summary>
    ''' With the exact-date box checked, formats the month-end of the picker's month with the given
    ''' format. Otherwise it returns defaultText. Both results are uppercased.
    ''' </summary>
    Private Function FormatReferenceDate(ByVal format As String, ByVal defaultText As String) As String
        Dim result As String
        If ExactDateCheckBox.Checked Then
            Dim reference As Date = ReferenceDatePicker.Value
            result = NORRARA.Formatacao.Format(CStr(NORRARA.DataHora.RetornaUltimoDiaMes(reference, Date.MinValue)) &
                StringResources.GetCachedString(1276685616) & CStr(Month(reference)) &
                StringResources.GetCachedString(1276685616) & CStr(Year(reference)), format, False)
        Else
            result = defaultText
        End If
        result = UCase(result)
        Return result
    End Function
#End Region

End Class
