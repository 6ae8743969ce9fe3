' Runs one of three database queries on this form and shows the result in a grid or sends it to
' print preview. The query type comes from the number Val reads from the type combo's text.
' Initialize must run first: it fills the combo, sets a 30-day date window, configures the input
' boxes and creates the grid binder that the grid path uses. Changing the type refills the
' ordering list. Search and View both go through RunConsulta, which records whether printing was
' asked for in printRequested and then dispatches to the matching RunConsultaType routine. That
' routine reads printRequested, builds SQL text from cached fragments plus the filters, and picks
' the output. Text and link handlers look up descriptions and open related forms.
Option Explicit On
Imports NORRARA.Visual
Imports NORRARA.Geral

Partial Public NotInheritable Class ConsultaForm6
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the print mode chosen in the dialog. It is only assigned when printing was requested,
    ''' and it is passed on to FinishPrintOutput once the query has run.
    ''' </summary>
    Private printMode As ModosImpressao
    ''' <summary>
    ''' Set by RunConsulta before the query routines run. Each RunConsultaType routine reads it to
    ''' choose between ConfigureSource for print preview and gridBinder.Fill for the grid.
    ''' </summary>
    Private printRequested As Boolean
    ''' <summary>
    ''' Created only in Initialize. The grid path of every query routine calls Fill on it, so a
    ''' query run before Initialize has no binder to fill.
    ''' </summary>
    Private gridBinder As GridBinder
    Public vConsultaOk As SituacaoConsultas
    ''' <summary>
    ''' Makes Initialize run its setup once, unless a caller forces a rerun with reload = True.
    ''' </summary>
    Private initialized As Boolean

    ''' <summary>
    ''' Opens the lookup dialog bound to CodeTextBoxB. The chosen value lands in that box, which in
    ''' turn fires OnCodeBTextChanged.
    ''' </summary>
    Private Sub OnQuickLookupBClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickLookupButtonB.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), Me.CodeTextBoxB, String.Empty, String.Empty, AddressSearchForm.FieldSlot.User, String.Empty)
    End Sub

    ''' <summary>
    ''' Same lookup pattern as for B, but bound to CodeTextBoxA under a different dialog title.
    ''' </summary>
    Private Sub OnQuickLookupAClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickLookupButtonA.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Me.CodeTextBoxA, String.Empty, String.Empty, AddressSearchForm.FieldSlot.User, String.Empty)
    End Sub

    ''' <summary>
    ''' Rebuilds the ordering list for the newly selected query type. The list is cleared first, so
    ''' entries from the previous type never remain.
    ''' </summary>
    Private Sub OnConsultaTypeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultaTypeCombo.SelectedIndexChanged

        'Limpando Lista
        Me.ResultsList.Items.Clear()

        ' All document-filter controls are re-enabled on every type change. No branch below
        ' disables them.
        Me.DocumentTextBox.Enabled = True
        Me.lookupLinkLabelC.Enabled = True
        Me.QuickLookupButtonC.Enabled = True
        Me.ReadOnlyFieldC.Enabled = True

        ' Every type change resets the status styling to Aberta. This matters because RunConsulta
        ' only switches the styling to Exibida while the status is still Aberta.
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Aberta)

        ' The case depends on the leading number that Val finds in the combo text, not on
        ' SelectedIndex. Text that has no leading digits gives 0, so it falls into Case 0. Any
        ' other number adds no items at all.
        Select Case Val(Me.ConsultaTypeCombo.Text)
            Case 0
                ' Each item holds a name and a caption, both cached strings, plus an empty third
                ' value. The query routines later join the names of the checked items into the
                ' ORDER BY text.
                Me.ResultsList.Items.Add(StringResources.GetCachedString(1276927973), StringResources.GetCachedString(1276170339), String.Empty)
                Me.ResultsList.Items.Add(StringResources.GetCachedString(1276927929), StringResources.GetCachedString(1276170359), String.Empty)
                Me.ResultsList.Items.Add(StringResources.GetCachedString(1276927746), StringResources.GetCachedString(1276172389), String.Empty)
                Me.ResultsList.Items.Add(StringResources.GetCachedString(1276927943), StringResources.GetCachedString(1276829666), String.Empty)
                Me.ResultsList.Items.Add(StringResources.GetCachedString(1276304269), StringResources.GetCachedString(1276847112), String.Empty)
            Case 1
                Me.ResultsList.Items.Add(StringResources.GetCachedString(1276304367), StringResources.GetCachedString(1276847112), String.Empty)
                Me.ResultsList.Items.Add(StringResources.GetCachedString(1276304343), StringResources.GetCachedString(1276172389), String.Empty)
            Case 2
                Me.ResultsList.Items.Add(StringResources.GetCachedString(1276304182), StringResources.GetCachedString(1276170339), String.Empty)
                Me.ResultsList.Items.Add(StringResources.GetCachedString(1277100940), StringResources.GetCachedString(1276847112), String.Empty)
        End Select
        ' Starts with every ordering item checked, so a query run with no changes orders by all
        ' listed columns.
        Me.ResultsList.CheckAll(True)

    End Sub

    ''' <summary>
    ''' Runs the query in grid mode (toPrinter = False).
    ''' </summary>
    Private Sub OnSearchClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        RunConsulta(False)
    End Sub

    ''' <summary>
    ''' Runs the query in print mode (toPrinter = True), so the print-mode dialog is shown first.
    ''' </summary>
    Private Sub OnViewClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        RunConsulta(True)
    End Sub

    ''' <summary>
    ''' Drives one query run. It records the mode, disables the form while the query runs, asks for
    ''' a print mode when printing, dispatches by query type, then restores the form and finishes
    ''' the output.
    ''' </summary>
    Private Sub RunConsulta(ByVal toPrinter As Boolean)

        Me.printRequested = toPrinter
        ' The form stays disabled until the end of this routine. Each query routine traps its own
        ' errors and shows them, so control still comes back here to re-enable the form.
        Me.Enabled = False
        Select Case Val(Me.ConsultaTypeCombo.Text)
            Case 0
                If toPrinter = True Then
                    Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    ' Choosing Nenhum cancels the run. The form has to be re-enabled before Exit
                    ' Sub, otherwise it would stay disabled.
                    If Me.printMode = ModosImpressao.Nenhum Then Me.Enabled = True : Exit Sub
                End If
                Me.RunConsultaType0()
            Case 1
                If toPrinter = True Then
                    Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If Me.printMode = ModosImpressao.Nenhum Then Me.Enabled = True : Exit Sub
                End If
                Me.RunConsultaType1()
            Case 2
                If toPrinter = True Then
                    Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If Me.printMode = ModosImpressao.Nenhum Then Me.Enabled = True : Exit Sub
                End If
                Me.RunConsultaType2()
        End Select
        Me.Enabled = True
        ' Only a grid run switches the status styling to Exibida, and only while vConsultaOk is
        ' still Aberta. A print run leaves the styling unchanged.
        If toPrinter = False And Me.vConsultaOk = SituacaoConsultas.Aberta Then FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Exibida)
        ' Completes the print output with the mode chosen earlier. It is reached only when the
        ' query routine has already configured the preview source.
        If toPrinter = True Then ReportHelper.FinishPrintOutput(Me.printMode, True, False, False, String.Empty, False)
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    ''' <summary>
    ''' Opens the lookup dialog bound to DocumentTextBox. The value it sets triggers
    ''' OnDocumentTextChanged.
    ''' </summary>
    Private Sub OnQuickLookupCClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickLookupButtonC.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), Me.DocumentTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.User, String.Empty)
    End Sub

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Loads the form icon from a resource named by a cached string, using index 0.
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)

        ' Registers the form with the main window using its text and name. OnFormClosed makes the
        ' same call when the form closes.
        Call AppHost.AppSession.MainWindow.Track(Me.Text, Me.Name, False)
        ' Passes reload = False, so the setup runs only if this instance has not been initialized
        ' yet.
        Me.Initialize(False)
    End Sub

    ''' <summary>
    ''' Makes the same Track call as on load, then disposes the form. The form cannot be shown again
    ''' after this.
    ''' </summary>
    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Call AppHost.AppSession.MainWindow.Track(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Sets up the form's controls. Callers pass reload = True to rebuild the controls even after
    ''' an earlier run.
    ''' </summary>
    Public Sub Initialize(Optional ByVal reload As Boolean = False)

        If reload = True OrElse Me.initialized = False Then

            'Configurando os seletores de intervalo de datas
            Me.EndDatePicker.Value = Today()
            ' The default window runs from 30 days before today up to today. This range is always
            ' added to the query criteria.
            Me.StartDatePicker.Value = DateAdd(DateInterval.Day, -30, Today())

            ' The combo is cleared before the three items are added, so a reload does not
            ' duplicate them.
            Me.ConsultaTypeCombo.Items.Clear()
            Me.ConsultaTypeCombo.Items.Add(StringResources.GetCachedString(1276172603))
            Me.ConsultaTypeCombo.Items.Add(StringResources.GetCachedString(1276304133))
            Me.ConsultaTypeCombo.Items.Add(StringResources.GetCachedString(1276304232))

            ' Clearing the combo resets its index, so setting it to 0 raises SelectedIndexChanged.
            ' That runs OnConsultaTypeChanged and fills the ordering list for type 0.
            Me.ConsultaTypeCombo.SelectedIndex = 0
            ' DocumentTextBox is set up for numeric text, while the two code boxes are set up as
            ' integers. Each box is paired with its own quick-lookup button and link label.
            Me.DocumentTextBox.Configura(TiposDados.Numeros, Me.QuickLookupButtonC, Me.lookupLinkLabelC, 0, False)
            Me.CodeTextBoxA.Configura(TiposDados.Inteiro, Me.QuickLookupButtonA, Me.lookupLinkLabelA, 0, False)
            Me.CodeTextBoxB.Configura(TiposDados.Inteiro, Me.QuickLookupButtonB, Me.lookupLinkLabelB, 0, False)
            Me.gridBinder = New GridBinder
            ' The binder is attached to DetailGrid here. Later Fill calls render into that grid.
            Me.gridBinder.Initialize(Me.DetailGrid, False)

            Call FormStateHelpers.HookFormClosingSave(Me)
            Me.initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Builds the query for type 2. Its SQL has three parts that repeat the same criteria, and the
    ''' ordering is appended once at the end.
    ''' </summary>
    Private Sub RunConsultaType2()

        Dim errorNumber As Integer
        ' Any runtime error jumps to ErrorHandler, which shows the exception. The routine then
        ' returns normally to RunConsulta.
        On Error GoTo ErrorHandler

        Dim sSQL As String
        Dim criteria As String
        ' Filters are added only when they have a value. Document text is added only when
        ' non-empty, with single quotes doubled so the text fits inside a quoted SQL literal. Each
        ' code is added only when Val gives a nonzero number, so "12abc" adds 12 while "" or "abc"
        ' adds nothing. The end and start dates are always added, formatted by CDataDB.
        criteria = If(Me.DocumentTextBox.Text <> String.Empty, StringResources.GetCachedString(1276304216) & Me.DocumentTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(Val(Me.CodeTextBoxA.Text) <> 0, StringResources.GetCachedString(1276303550) & Val(Me.CodeTextBoxA.Text), String.Empty) & _
              If(Val(Me.CodeTextBoxB.Text) <> 0, StringResources.GetCachedString(1276303516) & Val(Me.CodeTextBoxB.Text), String.Empty) & _
              StringResources.GetCachedString(1276303553) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) & _
              StringResources.GetCachedString(1276303402) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True)

        ' The combined filter text goes through MontaCriteriosSql before it is spliced into the
        ' SQL in three places.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim orderBy As String
        ' Unlike types 0 and 1, this call passes False as the second argument.
        orderBy = FormStateHelpers.JoinCheckedItemNames(Me.ResultsList, False, String.Empty)
        ' A fixed prefix always starts the ordering text. The separator fragment goes in only when
        ' at least one item is checked, so an empty list gives just the prefix.
        orderBy = StringResources.GetCachedString(1276175968) & If(orderBy <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & orderBy

        sSQL = StringResources.GetCachedString(1276303375) & criteria
        ' The same joining fragment separates each of the three SQL parts.
        sSQL &= StringResources.GetCachedString(1276776033)
        ' The second and third parts each insert the database's CarData value twice around fixed
        ' fragments before the shared criteria.
        sSQL = sSQL & StringResources.GetCachedString(1276176156) & AppSession.GetDatabase().CarData & _
               StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & _
               StringResources.GetCachedString(1276303650) & criteria & StringResources.GetCachedString(1276175402)
        sSQL &= StringResources.GetCachedString(1276776033)
        sSQL = sSQL & StringResources.GetCachedString(1276175363) & AppSession.GetDatabase().CarData & _
               StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & _
               StringResources.GetCachedString(1276307080) & criteria & StringResources.GetCachedString(1276644595) & orderBy

        ' The print and grid branches pass the same report name and the same column array. Keep
        ' the two arrays identical so the preview and the grid show the same columns.
        If Me.printRequested = True Then
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276307044), sSQL, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829242), _
                              StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276175665) & ReportHelper.BuildPaddedUnitText(True, True)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.gridBinder.Fill(StringResources.GetCachedString(1276307044), sSQL, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829242), _
                              StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276175665) & ReportHelper.BuildPaddedUnitText(True, True)}, _
                True, True, Nothing)
        End If
        Exit Sub

' errorNumber captures the error number before ExibeErros shows the exception.
ErrorHandler:
        errorNumber = Err.Number
        Call ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Builds the query for type 0 from the same criteria pattern as the other types. It uses a
    ''' single SQL part followed by the ordering text.
    ''' </summary>
    Private Sub RunConsultaType0()

        Dim errorNumber As Integer
        On Error GoTo ErrorHandler

        Dim criteria As String
        criteria = If(Me.DocumentTextBox.Text <> String.Empty, StringResources.GetCachedString(1276304216) & Me.DocumentTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(Val(Me.CodeTextBoxA.Text) <> 0, StringResources.GetCachedString(1276303550) & Val(Me.CodeTextBoxA.Text), String.Empty) & _
              If(Val(Me.CodeTextBoxB.Text) <> 0, StringResources.GetCachedString(1276303516) & Val(Me.CodeTextBoxB.Text), String.Empty) & _
              StringResources.GetCachedString(1276303553) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) & _
              StringResources.GetCachedString(1276303402) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True)

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim orderBy As String
        ' Passing True here, unlike in type 2, is the only difference in how the checked item
        ' names are joined.
        orderBy = FormStateHelpers.JoinCheckedItemNames(Me.ResultsList, True, String.Empty)

        Dim sSQL As String
        ' The ordering fragment always follows the criteria, even when orderBy is empty.
        sSQL = StringResources.GetCachedString(1276307038) & criteria & StringResources.GetCachedString(1276644595) & orderBy

        ' The column array has ten entries, and the grid branch repeats it exactly. Change both
        ' together.
        If Me.printRequested = True Then
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276306649), sSQL, _
                New String() {StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276833962), _
                              StringResources.GetCachedString(1276834912), New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276842724) & ReportHelper.BuildPaddedUnitText(True, True), _
                              StringResources.GetCachedString(1276842724) & ReportHelper.BuildPaddedQuantityText(True, True), _
                              StringResources.GetCachedString(1276842724) & ReportHelper.BuildDelimiterText(True), _
                              StringResources.GetCachedString(1276858993), New String("@"c, 10) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276858993), New String("@"c, 14) & StringResources.GetCachedString(1276641638)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.gridBinder.Fill(StringResources.GetCachedString(1276306649), sSQL, _
                New String() {StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276833962), _
                              StringResources.GetCachedString(1276834912), New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276842724) & ReportHelper.BuildPaddedUnitText(True, True), _
                              StringResources.GetCachedString(1276842724) & ReportHelper.BuildPaddedQuantityText(True, True), _
                              StringResources.GetCachedString(1276842724) & ReportHelper.BuildDelimiterText(True), _
                              StringResources.GetCachedString(1276858993), New String("@"c, 10) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276858993), New String("@"c, 14) & StringResources.GetCachedString(1276641638)}, _
                True, True, Nothing)

        End If
        ' Exit Sub keeps a successful run from falling through into ErrorHandler.
        Exit Sub

ErrorHandler:
        errorNumber = Err.Number
        Call ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Opens the form tied to DocumentTextBox and copies the current document text into its
    ''' PhoneBox. The copy happens only when ShowOrActivateForm returns True.
    ''' </summary>
    Public Sub OnDocumentLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lookupLinkLabelC.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None) = True Then
            AppHost.AppSession.ProductForm.PhoneBox.Text = Me.DocumentTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Opens CustomerForm2 and copies the text of CodeTextBoxB into its CodeTextBox, only when the
    ''' form call returns True.
    ''' </summary>
    Public Sub OnCodeBLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lookupLinkLabelB.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, System.Windows.Forms.DialogResult.None) = True Then
            AppHost.AppSession.CustomerForm2.CodeTextBox.Text = Me.CodeTextBoxB.Text
        End If
    End Sub

    ''' <summary>
    ''' Opens RecordEditorForm5 and copies the text of CodeTextBoxA into its CodeTextBox, only when
    ''' the form call returns True.
    ''' </summary>
    Public Sub OnCodeALinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lookupLinkLabelA.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, System.Windows.Forms.DialogResult.None) = True Then
            AppHost.AppSession.RecordEditorForm5.CodeTextBox.Text = Me.CodeTextBoxA.Text
        End If
    End Sub

    ''' <summary>
    ''' Runs a table lookup on every text change and shows the result in ReadOnlyFieldC. The
    ''' document text has its quotes doubled before it is placed inside the quoted condition.
    ''' </summary>
    Private Sub OnDocumentTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocumentTextBox.TextChanged

        Me.ReadOnlyFieldC.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), _
                                              StringResources.GetCachedString(1276648071) & Me.DocumentTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub

    ''' <summary>
    ''' Builds the query for type 1. Unlike the other types, its print path also passes a header
    ''' text built from the start and end dates.
    ''' </summary>
    Private Sub RunConsultaType1()

        Dim errorNumber As Integer
        On Error GoTo ErrorHandler

        Dim criteria As String
        criteria = If(Me.DocumentTextBox.Text <> String.Empty, StringResources.GetCachedString(1276304216) & Me.DocumentTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & _
              If(Val(Me.CodeTextBoxA.Text) <> 0, StringResources.GetCachedString(1276303550) & Val(Me.CodeTextBoxA.Text), String.Empty) & _
              If(Val(Me.CodeTextBoxB.Text) <> 0, StringResources.GetCachedString(1276303516) & Val(Me.CodeTextBoxB.Text), String.Empty) & _
              StringResources.GetCachedString(1276303553) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) & _
              StringResources.GetCachedString(1276303402) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True)

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim orderBy As String
        orderBy = FormStateHelpers.JoinCheckedItemNames(Me.ResultsList, True, String.Empty)

        Dim sSQL As String
        ' This type uses its own fragment between the criteria and the ordering, not the one types
        ' 0 and 2 use.
        sSQL = StringResources.GetCachedString(1276306495) & criteria & StringResources.GetCachedString(1276306895) & orderBy

        If Me.printRequested = True Then
            ' Only the print call gets the date-range text as an argument; the grid call has no
            ' such parameter. The column array has four entries and matches the grid branch.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276306692), sSQL, _
                New String() {StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(True, True), _
                              StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}, _
                StringResources.GetCachedString(1276174529) & CStr(Me.StartDatePicker.Value) & _
                StringResources.GetCachedString(1276174550) & CStr(Me.EndDatePicker.Value) & StringResources.GetCachedString(1276644207), _
                -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.gridBinder.Fill(StringResources.GetCachedString(1276306692), sSQL, _
                New String() {StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(True, True), _
                              StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}, _
                True, True, Nothing)

        End If
        Exit Sub

ErrorHandler:
        errorNumber = Err.Number
        Call ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Handles a double-click on the grid. With On Error Resume Next, a failure here is skipped
    ''' silently.
    ''' </summary>
    Private Sub OnDetailGridDblClick(ByVal row As Integer, ByVal col As Integer) Handles DetailGrid.DblClick

        On Error Resume Next

        ' A negative row opens RecordForm7 without passing it any value.
        If row < 0 Then
            Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm7, False, False, True, True, StringResources.GetCachedString(1276647262), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else

            Select Case Val(Me.ConsultaTypeCombo.Text)
                Case 0
                    ' For type 0, column 0 of the grid's current Row is copied into RecordForm7's
                    ' Code box. It uses the grid's Row property, not the row argument.
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm7, False, False, True, True, StringResources.GetCachedString(1276647262), DialogMode.Normal, System.Windows.Forms.DialogResult.None) = True Then
                        AppHost.AppSession.RecordForm7.Code.Text = Me.DetailGrid.TextMatrix(Me.DetailGrid.Row, 0)
                    End If
                ' Other types only open or activate RecordForm7.
                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm7, False, False, True, True, StringResources.GetCachedString(1276647262), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Looks up a description for the integer code and shows it in ReadOnlyFieldA. Val turns empty
    ''' or non-numeric text into 0, and that 0 is still used in the lookup.
    ''' </summary>
    Private Sub OnCodeATextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeTextBoxA.TextChanged
        Me.ReadOnlyFieldA.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), _
                                              StringResources.GetCachedString(1276644309) & Val(Me.CodeTextBoxA.Text), False)
    End Sub

    ''' <summary>
    ''' Uses the same first lookup argument as OnCodeATextChanged but a different second argument.
    ''' The result goes to ReadOnlyFieldB.
    ''' </summary>
    Private Sub OnCodeBTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeTextBoxB.TextChanged
        Me.ReadOnlyFieldB.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), _
                                              StringResources.GetCachedString(1276644309) & Val(Me.CodeTextBoxB.Text), False)
    End Sub

End Class
