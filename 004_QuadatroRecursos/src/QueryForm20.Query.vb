' Implements the query form's event logic. Initialize fills the selection combos and configures
' the input fields once per form. OnRefreshOptions rebuilds a checklist of paired entries for the
' chosen report type, and ExecuteQuery sends Generate and Preview clicks to one print routine per
' report type. Both methods take the report type as the leading number of the period combo's text,
' so they must agree on the values 0 to 9 and 99. The fields _previewMode, _printMode and
' _queryFailed are set before a report routine runs, and _printMode and _queryFailed decide the
' follow-up steps after it returns.
Imports NORRARA.Visual

Partial Public NotInheritable Class QueryForm20
    Inherits System.Windows.Forms.Form

#Region "Métodos"
    ''' <summary>
    ''' Keeps the status combo and name label in step with the type combo. The compared string is
    ''' the same one Initialize adds as the first entry of the type, status and order combos, so
    ''' this branch runs when that leading entry is chosen.
    ''' </summary>
    Private Sub OnMonthChanged(ByVal LG_Sender As Object, ByVal LG_EventArgs As System.EventArgs)
        If GetTypeCombo().Text = StringResources.GetCachedString(1276644933) Then
            'Tratamento para quando o banco de dados estiver "Todos os Bancos de Dados"
            If GetStatusCombo().Items.Count > 0 Then GetStatusCombo().SelectedIndex = 0
            GetStatusCombo().Enabled = False
            GetNameLabel().Enabled = False
        Else
            ' Any other type re-enables both controls, but leaves the status selection as it was.
            GetStatusCombo().Enabled = True
            GetNameLabel().Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Each browse handler opens the shared lookup dialog with a cached caption and the text box to
    ''' fill. GetCodeText is invoked, so the dialog receives the control rather than a delegate. The
    ''' remaining arguments are empty and FieldSlot.None.
    ''' </summary>
    Private Sub OnBrowseDefault(ByVal LG_Sender As Object, ByVal LG_EventArgs As System.EventArgs)

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646251), GetCodeText, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub OnBrowseTarget(ByVal LG_Sender As Object, ByVal LG_EventArgs As System.EventArgs)

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645988), GetCityText, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub OnBrowseCheckFile(ByVal LG_Sender As Object, ByVal LG_EventArgs As System.EventArgs)

        ' Uses the same caption ID as OnBrowseOutput, but fills the name text box instead of the
        ' document text box.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), GetNameText, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub OnBrowseOutput(ByVal LG_Sender As Object, ByVal LG_EventArgs As System.EventArgs)

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), GetDocumentText, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    ''' <summary>
    ''' Rebuilds the checklist from scratch for the report type. Every optional control is first
    ''' hidden and the status style is reset to Nenhuma, so only the selected branch decides what is
    ''' shown again.
    ''' </summary>
    Private Sub OnRefreshOptions(ByVal LG_Sender As Object, ByVal LG_EventArgs As System.EventArgs)
        GetResultList().Items.Clear()
        GetCityLabel().Visible = False
        GetOrderCombo().Visible = False
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Nenhuma)
        GetFilterCheck().Visible = False

        Dim reportType As Double
        ' Val reads only the leading digits of the combo text. For example, text "3 - ..." gives
        ' 3, and text without a leading number gives 0, which falls into the first branch. Any
        ' value not listed below leaves the list empty.
        reportType = Val(GetPeriodCombo.Text)

        If reportType = 0 Then 'Alfabética
            ' Each Add call takes two cached strings and an empty third value, giving one
            ' checklist entry. Types 0 and 1 share these same seven pairs in the same order.
            GetResultList().Items.Add(StringResources.GetCachedString(1276858089), StringResources.GetCachedString(1276778758), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1277052311), StringResources.GetCachedString(1276645214), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919726), StringResources.GetCachedString(1276919376), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305296), StringResources.GetCachedString(1276647885), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305380), StringResources.GetCachedString(1276647899), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919684), StringResources.GetCachedString(1276647716), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305407), StringResources.GetCachedString(1276647729), String.Empty)

            ' Only type 0 gains two extra entries in advanced mode, so the list has 7 entries
            ' normally and 9 in advanced mode. Type 1 always stays at 7.
            If AppSession.Session.FeatureFlags.IsAdvancedMode(False, False) Then
                GetResultList().Items.Add(StringResources.GetCachedString(1276909516), StringResources.GetCachedString(1276555783), String.Empty)
                GetResultList().Items.Add(StringResources.GetCachedString(1276909344), StringResources.GetCachedString(1276271545), String.Empty)
            End If
        ElseIf reportType = 1 Then 'Cadastro
            GetResultList().Items.Add(StringResources.GetCachedString(1276858089), StringResources.GetCachedString(1276778758), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1277052311), StringResources.GetCachedString(1276645214), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919726), StringResources.GetCachedString(1276919376), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305296), StringResources.GetCachedString(1276647885), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305380), StringResources.GetCachedString(1276647899), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919684), StringResources.GetCachedString(1276647716), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305407), StringResources.GetCachedString(1276647729), String.Empty)
        ElseIf reportType = 2 Then 'Financeiro
            ' Type 2 has twelve entries. Compared with types 4 to 6, it adds the 1275666530 pair
            ' and pairs 1276305296 with 1276939663 instead of 1276647885.
            GetResultList().Items.Add(StringResources.GetCachedString(1277052311), StringResources.GetCachedString(1276186288), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919684), StringResources.GetCachedString(1276647716), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276858089), StringResources.GetCachedString(1276778758), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919322), StringResources.GetCachedString(1276903984), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1275666440), StringResources.GetCachedString(1276945922), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1275666530), StringResources.GetCachedString(1276682164), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919423), StringResources.GetCachedString(1275666550), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1275666500), StringResources.GetCachedString(1275666521), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919726), StringResources.GetCachedString(1276919376), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305296), StringResources.GetCachedString(1276939663), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305380), StringResources.GetCachedString(1276647899), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305407), StringResources.GetCachedString(1276647729), String.Empty)
        ElseIf reportType = 3 Then 'Agenda
            ' Type 3 adds one entry of its own, followed by type 0's seven pairs in reverse order,
            ' for 8 entries.
            GetResultList().Items.Add(StringResources.GetCachedString(1275666872), StringResources.GetCachedString(1275624391), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305407), StringResources.GetCachedString(1276647729), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919684), StringResources.GetCachedString(1276647716), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305380), StringResources.GetCachedString(1276647899), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305296), StringResources.GetCachedString(1276647885), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919726), StringResources.GetCachedString(1276919376), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1277052311), StringResources.GetCachedString(1276645214), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276858089), StringResources.GetCachedString(1276778758), String.Empty)

            ' Only type 3 shows the city label and the order combo. Initialize fills that combo
            ' with a leading entry plus the twelve months.
            GetCityLabel().Visible = True
            GetOrderCombo().Visible = True
        ElseIf reportType = 4 Then 'Ameça Médico
            ' Types 4, 5 and 6 add the identical eleven pairs. They differ only afterwards: type 6
            ' applies the OutrasConsultas style, and ExecuteQuery sends each type to its own print
            ' routine.
            GetResultList().Items.Add(StringResources.GetCachedString(1276858089), StringResources.GetCachedString(1276778758), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1277052311), StringResources.GetCachedString(1276186288), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919322), StringResources.GetCachedString(1276903984), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1275666440), StringResources.GetCachedString(1276945922), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919423), StringResources.GetCachedString(1275666550), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1275666500), StringResources.GetCachedString(1275666521), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919726), StringResources.GetCachedString(1276919376), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305296), StringResources.GetCachedString(1276647885), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305380), StringResources.GetCachedString(1276647899), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919684), StringResources.GetCachedString(1276647716), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305407), StringResources.GetCachedString(1276647729), String.Empty)
        ElseIf reportType = 5 Then
            GetResultList().Items.Add(StringResources.GetCachedString(1276858089), StringResources.GetCachedString(1276778758), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1277052311), StringResources.GetCachedString(1276186288), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919322), StringResources.GetCachedString(1276903984), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1275666440), StringResources.GetCachedString(1276945922), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919423), StringResources.GetCachedString(1275666550), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1275666500), StringResources.GetCachedString(1275666521), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919726), StringResources.GetCachedString(1276919376), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305296), StringResources.GetCachedString(1276647885), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305380), StringResources.GetCachedString(1276647899), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919684), StringResources.GetCachedString(1276647716), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305407), StringResources.GetCachedString(1276647729), String.Empty)
        ElseIf reportType = 6 Then
            GetResultList().Items.Add(StringResources.GetCachedString(1276858089), StringResources.GetCachedString(1276778758), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1277052311), StringResources.GetCachedString(1276186288), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919322), StringResources.GetCachedString(1276903984), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1275666440), StringResources.GetCachedString(1276945922), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919423), StringResources.GetCachedString(1275666550), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1275666500), StringResources.GetCachedString(1275666521), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919726), StringResources.GetCachedString(1276919376), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305296), StringResources.GetCachedString(1276647885), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305380), StringResources.GetCachedString(1276647899), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276919684), StringResources.GetCachedString(1276647716), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276305407), StringResources.GetCachedString(1276647729), String.Empty)

            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.OutrasConsultas)
        ElseIf reportType = 7 Then 'Oportunidades para o Analista de Vendas
            ' Types 7, 8 and 9 use their own first strings with second strings shared with the
            ' other types. They produce 6, 6 and 2 entries.
            GetResultList().Items.Add(StringResources.GetCachedString(1276177892), StringResources.GetCachedString(1276778758), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1275666932), StringResources.GetCachedString(1276186288), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276955592), StringResources.GetCachedString(1276903984), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276955630), StringResources.GetCachedString(1276945922), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1275666881), StringResources.GetCachedString(1275666550), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1275666902), StringResources.GetCachedString(1275666521), String.Empty)
        ElseIf reportType = 8 Then 'Oportunidades para o Analista Financeiro
            GetResultList().Items.Add(StringResources.GetCachedString(1276177892), StringResources.GetCachedString(1276778758), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276184735), StringResources.GetCachedString(1276186288), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1275666731), StringResources.GetCachedString(1276821798), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276955592), StringResources.GetCachedString(1276903984), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276955630), StringResources.GetCachedString(1276945922), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1275666881), StringResources.GetCachedString(1275666550), String.Empty)
        ElseIf reportType = 9 Then 'Oportunidades Financeiras para o Analista (Somente com Valor Aprovado)
            GetResultList().Items.Add(StringResources.GetCachedString(1276177892), StringResources.GetCachedString(1276778758), String.Empty)
            GetResultList().Items.Add(StringResources.GetCachedString(1276184735), StringResources.GetCachedString(1276186288), String.Empty)
        ElseIf reportType = 99 Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.OutrasConsultas)
            GetFilterCheck().Visible = True
        End If

        ' Every entry starts checked, so a freshly chosen report type includes all of its entries
        ' until the user unchecks some.
        GetResultList().CheckAll(True)
    End Sub
    Private Sub OnGenerateClicked(ByVal LG_Sender As Object, ByVal LG_EventArgs As System.EventArgs)
        ExecuteQuery(False)
    End Sub
    Private Sub OnPreviewClicked(ByVal LG_Sender As Object, ByVal LG_EventArgs As System.EventArgs)
        ExecuteQuery(True)
    End Sub
    ''' <summary>
    ''' Runs the selected report. The form is disabled for the whole run so the user cannot start a
    ''' second run while one is in progress. _queryFailed is cleared first, so only a failure raised
    ''' during this run affects the follow-up steps.
    ''' </summary>
    Private Sub ExecuteQuery(ByVal preview As Boolean)
        Dim handled As Boolean = False
        _previewMode = preview
        _queryFailed = False
        Me.Enabled = False

        Dim reportType As Double
        reportType = Val(GetPeriodCombo.Text)

        If reportType = 0 Then 'Ordem Alfabética
            If preview Then
                ' In preview mode the user first picks a print mode. A result of -1 means
                ' cancellation, so the form is re-enabled and the method exits before any report
                ' routine runs. Without preview, _printMode is not touched here.
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then Me.Enabled = True : Exit Sub
            End If
            PrintFullReport()
        ElseIf reportType = 1 Then 'Cadastro de Clientes/Fornecedores
            If preview Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then Me.Enabled = True : Exit Sub
            End If
            PrintSummaryReport()
        ElseIf reportType = 2 Then 'Relacionamento Financeiro
            If preview Then
                ' Types 2 and 5 pass False as the first SelectPrintMode argument, where every
                ' other type passes True.
                _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then Me.Enabled = True : Exit Sub
            End If
            PrintRecordCountReport()
        ElseIf reportType = 3 Then 'Entrada Para a Agenda de Retornos
            If preview Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then Me.Enabled = True : Exit Sub
            End If
            PrintCompactReport()
        ElseIf reportType = 4 Then 'Ameça Médico
            If preview Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then Me.Enabled = True : Exit Sub
            End If
            PrintListing()
        ElseIf reportType = 5 Then
            If preview Then
                _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then Me.Enabled = True : Exit Sub
            End If
            PrintDetailedList()
        ElseIf reportType = 6 Then
            If preview Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then Me.Enabled = True : Exit Sub
            End If
            PrintReport()
        ElseIf reportType = 7 Then
            If preview Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then Me.Enabled = True : Exit Sub
            End If
            RunQuery()
        ElseIf reportType = 8 Then
            If preview Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then Me.Enabled = True : Exit Sub
            End If
            PrintDirect()
        ElseIf reportType = 9 Then
            If preview Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = -1 Then Me.Enabled = True : Exit Sub
            End If
            PrintSummary()
        ElseIf reportType = 99 Then
            ' Type 99 marks the run as handled, so the status-style, print-output and focus steps
            ' below are skipped for its dialog.
            handled = True
            ShowPrintDialog()
        End If

        ' Re-enabling happens on every path that reaches here, including report types that matched
        ' no branch.
        Me.Enabled = True

        If Not handled Then
            ' After a successful direct generation, the ClienteExistente style is applied only
            ' when vConsultaOk is still Nenhuma, so a style set during the run is not overwritten.
            If Not preview And Not _queryFailed And vConsultaOk = SituacaoConsultas.Nenhuma Then FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.ClienteExistente)
            ' Print output is finished only for previews, using the _printMode chosen above, and
            ' is skipped when the run flagged a failure.
            If preview And Not _queryFailed Then ReportHelper.FinishPrintOutput(_printMode, True, False, False, String.Empty, False)
            ' Brings the form back to the front and focuses it, since report output can leave
            ' another window active.
            Me.BringToFront()
            NORRARA.Visual.Forms.Foco(Me, True, True)
        End If
    End Sub
    Private Sub OnBrowseExtra(ByVal LG_Sender As Object, ByVal LG_EventArgs As System.EventArgs)

        ' Fills the email text box from the lookup dialog, with its own caption ID.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646269), GetEmailText, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    ''' <summary>
    ''' Sets the icon, registers the form with the main window using its title and name, then runs
    ''' the one-time setup in Initialize.
    ''' </summary>
    Private Sub OnFormLoad(ByVal LG_Sender As Object, ByVal LG_EventArgs As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        AppHost.AppSession.MainWindow().Track(Me.Text, Me.Name, False)
        Initialize()
    End Sub
    Private Sub OnFormClosed(ByVal LG_Sender As Object, ByVal LG_EventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Repeats the main-window Track call with the same arguments as on load, then disposes the
        ' form.
        AppHost.AppSession.MainWindow().Track(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Performs the control setup once per form instance. The Static flag keeps its value between
    ''' calls, so later calls do nothing unless Forcar is True. The flag is set only after every
    ''' step succeeds, so an exception midway leaves it False and the next call repeats the whole
    ''' setup.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Forcar As Boolean = False)
        Static _isBusy As Boolean
        'Esta rotina é como um Initializecomponent, selecionado no momento da construção do formulário
        '----------------------------------------------------
        '             NÃO REMOVA ESTAS 2 LINHAS!!!!!!!!!!!!!!!
        '----------------------------------------------------
        If Forcar OrElse Not _isBusy Then
            '--- Ordenações
            GetSortCombo().Items.Clear()
            GetSortCombo().Items.Add(StringResources.GetCachedString(1275666744))
            ' These two sort entries are added after clearing, so a forced rerun does not
            ' append them again. The combos below are cleared before they are filled.
            GetSortCombo().Items.Add(StringResources.GetCachedString(1275666699))

            ' Outside advanced mode, the city, phone, cancelled-items and end-date controls are
            ' hidden and the city text is cleared. The access block further down runs later and
            ' can still fill the city text.
            If Not AppSession.Session.FeatureFlags.IsAdvancedMode(False, False) Then
                GetNameLink().Visible = False
                GetCityText().Visible = False
                GetCityText().Text = ""
                GetCitySearchButton().Visible = False
                GetPhoneText().Visible = False
                includeCancelledCheck.Visible = False
                GetEndDatePicker().Visible = False
                GetPeriodLabel().Visible = False
            End If

            GetOrderCombo().Items.Clear()
            GetOrderCombo().Items.Add(StringResources.GetCachedString(1276644933))
            For I As Integer = 1 To 12
                GetOrderCombo().Items.Add(CStr(I) & StringResources.GetCachedString(1276641789) & MonthName(I))
            Next
            ' Month(Today) doubles as the index, so in March the value 3 selects the entry for
            ' month 3, never the leading entry.
            GetOrderCombo().SelectedIndex = Month(Today)
            includeCancelledCheck.Checked = False
            ' Calls the toggle handler directly with no sender or event data, so whatever it
            ' derives from the now-unchecked box is applied immediately rather than on the first
            ' user click.
            OnDateFilterToggled(Nothing, Nothing)

            GetTypeCombo().Items.Clear()
            GetTypeCombo().Items.Add(StringResources.GetCachedString(1276644933))
            GetTypeCombo().Items.Add(StringResources.GetCachedString(1275666719))
            GetTypeCombo().Items.Add(StringResources.GetCachedString(1275666802))
            GetTypeCombo().Items.Add(StringResources.GetCachedString(1275666757))
            ' The type combo starts on its leading entry, the same string OnMonthChanged tests
            ' for.
            GetTypeCombo().SelectedIndex = 0

            GetPeriodCombo().Items.Clear()
            ' Eleven period entries are added. ExecuteQuery and OnRefreshOptions read the leading
            ' number of whichever entry is selected, so entry text and dispatch numbers must stay
            ' in step.
            GetPeriodCombo().Items.Add(StringResources.GetCachedString(1276825726))
            GetPeriodCombo().Items.Add(StringResources.GetCachedString(1276305190))
            GetPeriodCombo().Items.Add(StringResources.GetCachedString(1275666776))
            GetPeriodCombo().Items.Add(StringResources.GetCachedString(1275670154))
            GetPeriodCombo().Items.Add(StringResources.GetCachedString(1275670254))
            GetPeriodCombo().Items.Add(StringResources.GetCachedString(1275670222))
            GetPeriodCombo().Items.Add(StringResources.GetCachedString(1275670072))
            GetPeriodCombo().Items.Add(StringResources.GetCachedString(1275670119))
            GetPeriodCombo().Items.Add(StringResources.GetCachedString(1275670093))
            GetPeriodCombo().Items.Add(StringResources.GetCachedString(1275670403))
            GetPeriodCombo().Items.Add(StringResources.GetCachedString(1276190323))
            ' Starting at index 0 makes the initial report type whatever number the first entry's
            ' text begins with, or 0 if it has none.
            GetPeriodCombo().SelectedIndex = 0

            GetStatusCombo().Items.Clear()
            GetStatusCombo().Items.Add(StringResources.GetCachedString(1276644933))
            GetStatusCombo().Items.Add(StringResources.GetCachedString(1276185040))
            GetStatusCombo().Items.Add(StringResources.GetCachedString(1276926219))
            GetStatusCombo().SelectedIndex = 0

            '--- Configuracao dos campos especificos para o sistema
            GetEmailText().Configura(TiposDados.Texto, GetEmailSearchButton(), GetEmailLink(), 0, False)
            ' Configura pairs each text box with its data type and optional search button and
            ' link. The amount box gets neither a button nor a link, and referenceText is the only
            ' field typed as Valor.
            GetAmountText().Configura(TiposDados.Texto, Nothing, Nothing, 0, False)
            GetCityText().Configura(TiposDados.Texto, GetCitySearchButton(), GetNameLink(), 0, False)
            GetDocumentText().Configura(TiposDados.Texto, GetDocumentSearchButton(), Nothing, 0, False)
            GetNameText().Configura(TiposDados.Texto, GetNameSearchButton(), Nothing, 0, False)
            GetCodeText().Configura(TiposDados.Texto, GetCodeSearchButton(), GetClearLink(), 0, False)
            referenceText.Configura(TiposDados.Valor, Nothing, Nothing, 0, False)
            '--- Ajuste de Usuários Restritos
            If AccessControl.HasFullAccess() = True Then
                ' When HasFullAccess returns True, the city field is locked to the session's
                ' default city and its search button is disabled.
                GetCityText().ReadOnly = True
                GetCitySearchButton().Enabled = False
                GetCityText().Text = CStr(AppSession.Session.Logger.GetDefaultCity())
            End If
            ' A new GridBinder is created on every run that passes the guard, so a forced run
            ' replaces the previous binder for the result grid.
            _reportViewer = New GridBinder
            _reportViewer.Initialize(GetResultGrid(), False)
            ' Registers the form's closing handling through the shared helper once setup has
            ' finished. A forced rerun registers it again.
            FormStateHelpers.HookFormClosingSave(Me)
            '----------------------------------------------------
            '             NÃO REMOVA ESTAS 2 LINHAS!!!!!!!!!!!!!!
            '----------------------------------------------------
            _isBusy = True
        End If
    End Sub
#End Region
End Class
