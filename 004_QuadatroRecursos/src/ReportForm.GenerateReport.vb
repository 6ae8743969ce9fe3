' Drives a report form: it fills the filter controls and the report list, then turns the chosen
' list entry into a call to one of many report routines. Load runs Initialize once and is guarded
' by _initialized, so the lists, default dates, grid binder and closing hook are set up a single
' time unless force is passed. GenerateReport reads the leading number of cboReport's text and
' optionally asks ReportHelper for a print mode. It then runs the matching routine and, in
' preview, finishes the output with that same mode. The form stays disabled while a report runs,
' and every exit path turns it back on.
Imports System.ComponentModel
Imports NORRARA

'''<summary>
'''Formulário de Consultas de Leitores
'''</summary>
Partial Public NotInheritable Class ReportForm
    Inherits System.Windows.Forms.Form


#Region "Métodos"

    ''' <summary>
    ''' Entry point for both preview and direct output. The form is disabled for the whole run, so
    ''' every early Exit Sub below first sets Me.Enabled back to True; any new exit path must do the
    ''' same or the form stays locked. Preview runs ask for a print mode before calling the routine
    ''' and close that output at the end. Non-preview runs skip the dialog and may advance the query
    ''' status style instead.
    ''' </summary>
    Private Sub GenerateReport(ByVal preview As Boolean)

        ' Set only by case 99, so that run skips the status update and output finishing after the
        ' Select.
        Dim reprint As Boolean = False

        ' Kept in a form field because the report routines called below take no preview argument
        ' of their own.
        _previewMode = preview

        'Exime o usuário de executar a sql antes de poder imprimir (sem esta funcao, apenas deveria ser executada a consulta previamente)
        Me.Enabled = False

        ' Val reads only the leading numeric part of the selected item's text. Text starting with
        ' "12" goes to Case 12, and text with no leading digits gives 0 and falls into Case 0. A
        ' number with no matching case calls no routine, and the code still carries on to the
        ' status and finishing steps.
        Select Case CDbl(Val(cboReport.Text))
            Case 0
                If preview Then
                    ' A result of -1 means no print mode was chosen. The run is abandoned before
                    ' any report routine is called, and the form is re-enabled.
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' Called even when preview is False, in which case _printMode keeps whatever value
                ' an earlier preview left in it.
                PrintDetailedReport()
            Case 1
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                SendSummaryReport()
            Case 2
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                SendCountReport()
            Case 3
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                SendListReport()
            Case 4
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                SendSimpleReport()
            Case 5
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PrintPeriodReport()
            Case 6
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' Shares its routine with case 17, which passes True instead of False.
                SendFilteredReport(False)
            Case 7
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PrintTotalsReport()
            Case 8
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                RunReport()
            Case 9
                ' DateDiff by month counts month boundaries crossed, and Abs makes the order of
                ' the two pickers irrelevant. A range from January of one year to February of the
                ' next gives 13, which is refused. The default range set in Initialize, 365 days
                ' back from today, gives at most 12 and passes.
                If Math.Abs(DateDiff(DateInterval.Month, dtp1.Value, dtp2.Value)) > 12 Then
                    Geral.MsgBox(StringResources.GetCachedString(1276184793), MsgBoxStyle.Exclamation, String.Empty)
                    Me.Enabled = True
                    ' Moves focus to the start-date picker so the user can correct the range
                    ' straight away.
                    Call Visual.Forms.Foco(dtp1, True, True)
                    Exit Sub
                Else
                    If preview Then
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                        If _printMode = -1 Then
                            Me.Enabled = True
                            Exit Sub
                        End If
                    End If
                    PrintMonthlyReport()
                End If
            Case 10
                If Math.Abs(DateDiff(DateInterval.Month, dtp1.Value, dtp2.Value)) > 12 Then
                    Geral.MsgBox(StringResources.GetCachedString(1276184793), MsgBoxStyle.Exclamation, String.Empty)
                    Me.Enabled = True
                    Call Visual.Forms.Foco(dtp1, True, True)
                    Exit Sub
                Else
                    If preview Then
                        ' The only call that passes True as the fifth argument; every other case
                        ' passes False there.
                        _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, True, False)
                        If _printMode = -1 Then
                            Me.Enabled = True
                            Exit Sub
                        End If
                    End If
                    GenerateMonthlyReport()
                End If
            Case 11
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PrintDataReport()
            Case 12
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ShowSummaryReport()
            Case 13
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PrintCriteriaReport()
            Case 14
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ShowDetailReport()
            Case 15
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ExportDetailReport()
            Case 16
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PrintSummaryReport()
            Case 17
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' Same routine as case 6, called with True.
                SendFilteredReport(True)
            Case 18
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PrintFilteredList()
            Case 19
                If preview Then
                    ' This and several later cases (21–23, 25, 28–31, 33, 34, 36) pass False as
                    ' the first argument of SelectPrintMode, while the rest pass True.
                    _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ExportFullGrid()
            Case 20
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ShowDetailedReport()
            Case 21
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ShowSummaryReport2()
            Case 22
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ShowReportByCategory()
            Case 23
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ShowReportByPeriod()
            Case 24
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ShowReportByGroup()
            Case 25
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PrintRegistrations()
            Case 26
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PrintBasicList()
            Case 27
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PrintFullRegistrations()
            Case 28
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' Cases 28 and 29 differ only in the Boolean passed here. Case 36 calls the
                ' overload with no argument.
                PrintGroupedReport(False)
            Case 29
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PrintGroupedReport(True)
            Case 30
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ' Cases 30 and 31 share this routine and differ only in the flag.
                PrintSortedReport(False)
            Case 31
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PrintSortedReport(True)
            Case 32
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                SendCriteriaReport()
            Case 33
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PrintDetailedReport2()
            Case 34
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PrintSummaryReport2()
            Case 35
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PrintTotalsReport2()
            Case 36
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PrintGroupedReport()
            Case 37
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ExportSummaryReport()
            Case 38
                If preview Then
                    _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If _printMode = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                PrintDateRangeReport()

            ' Opens the results window without a print-mode prompt and marks the run as a reprint,
            ' so nothing after the Select touches the status style or the print output.
            Case 99
                reprint = True
                OpenResultsWindow()

        End Select
        ' Reached by every path that did not exit early, including a report number with no
        ' matching case.
        Me.Enabled = True

        If reprint Then
            Exit Sub
        End If

        ' The status style advances only from the "select executed" state and only for direct
        ' output; previews leave the query status unchanged.
        If Not preview And vConsultaOk = Visual.SituacaoConsultas.Executou_Select Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, Visual.SituacaoConsultas.Executou_Imprimiu)
        End If

        If preview Then
            ' Closes the preview output using the mode chosen at the start of this run.
            ReportHelper.FinishPrintOutput(_printMode, True, False, False, String.Empty, False)
        End If

        ' Returns the form to the front and to focus after any report window or output dialog it
        ' may have opened.
        Me.BringToFront()
        Call Visual.Forms.Foco(Me, True, True)

    End Sub
    Private Sub BrowseSelectionClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The lookup result is written into txtCompanyCode.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), txtCompanyCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    ''' <summary>
    ''' Runs on form Load. It sets the icon and refreshes this window's entry in the main window.
    ''' Initialize(False) only does work the first time, because it checks _initialized.
    ''' </summary>
    Private Sub ReloadFormClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)

        ' Uses the form's current Text and Name, so those must already hold their final values
        ' when Load fires.
        AppHost.AppSession.MainWindow().RefreshWindowEntry(Text, Name, False)

        Me.Initialize(False)

    End Sub
    ''' <summary>
    ''' Refreshes the main window's entry for this form again on close and then disposes the form.
    ''' Nothing on this instance should be used after this handler returns.
    ''' </summary>
    Private Sub HandleFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        AppHost.AppSession.MainWindow().RefreshWindowEntry(Text, Name, False)

        MyBase.Dispose()

    End Sub

#Region "Initialize"

    '''<summary>
    '''Prepara o formulário para execução, e só pode ser chamado uma vez, a não ser que force o parâmetro force como true
    '''</summary>
    '''<remarks>Chamado quando da sobreposição de janela, se quiser deve enviar True para reiniciar o processo</remarks>
    Public Sub Initialize(Optional ByVal force As Boolean = False)

        'Verifica se o contexto está inicializado
        If force OrElse Me._initialized = False Then

            'Recordset auxiliar para dar conta do retorno dos dados
            Dim nRs As Dados.Recordset = Nothing

            ' Fills the collection combo from a name list built by AccountingRules, with a first
            ' entry taken from the same cached string used as the leading item of several combos
            ' below.
            Visual.Forms.MontaListaColecao(cboCollections, AccountingRules.BuildNameListFromRecords(False, True, True, False, False), True, StringResources.GetCachedString(1276644933))

            'Montando a lista a partir do banco
            lstCategories.Items.Clear()
            ' A fixed first entry is added ahead of the database rows and left unchecked. Later
            ' code sets SelectedIndex to 0, which points at this entry.
            lstCategories.Items.Add(StringResources.GetCachedString(1276177773))
            lstCategories.SetItemChecked(lstCategories.Items.Count - 1, False)
            Dim database As Dados.BaseDadosX = AppSession.GetDatabase()
            Dim sql As String = StringResources.GetCachedString(1276177733)
            Dim errorText As String = String.Empty
            ' Rows are read only when the call reports a positive count. With zero rows or a
            ' failed query, the list keeps just the fixed first entry, and errorText is not
            ' inspected.
            If database.TBExecutaSql(sql, nRs, errorText, True, String.Empty, False) > 0 Then
                While Not nRs.EOF 'Enquanto não chega ao final dos registros
                    ' Each row becomes "<number><separator><name>". Val drops leading zeros and
                    ' anything after the digits, so a stored code "007" shows as "7".
                    lstCategories.Items.Add(CStr(Val(nRs.Value(StringResources.GetCachedString(1276644844)))) & StringResources.GetCachedString(1276641789) & nRs.Value(StringResources.GetCachedString(1276650351)))
                    lstCategories.SetItemChecked(lstCategories.Items.Count - 1, False)
                    nRs.MoveNext() 'Avança para o próximo registros
                End While
            End If
            ' Drops the reference to the recordset once all rows have been read.
            nRs = Nothing 'Destrói o Recordset

            'Lista de Tipos
            lstCategories.SelectedIndex = 0

            'Datas
            dtp1.Value = DateAdd(DateInterval.Day, -365, Today)
            ' The start date was set to 365 days before today. That span can cross at most 12
            ' month boundaries, so the default range passes the month limit checked for reports 9
            ' and 10.
            dtp2.Value = Today

            ' This combo and the ones below are cleared before filling, so a forced
            ' re-initialisation does not duplicate items. Each gets the same leading entry and
            ' ends at index 0.
            cboDateType.Items.Clear()
            cboDateType.Items.Add(StringResources.GetCachedString(1276644933))
            cboDateType.Items.Add(StringResources.GetCachedString(1276824889))
            cboDateType.Items.Add(StringResources.GetCachedString(1276184606))
            cboDateType.SelectedIndex = 0

            'Número de Dias
            cboDays.Items.Clear()
            cboDays.Items.Add(StringResources.GetCachedString(1276644933))
            ' The day options carry numeric prefixes 0, 1 and 2 in front of their labels, after
            ' the leading entry.
            cboDays.Items.Add(CStr(0) & StringResources.GetCachedString(1276184685))
            cboDays.Items.Add(CStr(1) & StringResources.GetCachedString(1276184641))
            cboDays.Items.Add(CStr(2) & StringResources.GetCachedString(1276184663))
            cboDays.SelectedIndex = 0

            ' Called directly as an event handler with Nothing for sender and arguments, so it
            ' must not rely on either.
            UpdateFilterPanelVisibility(Nothing, Nothing)

            'Área
            cboArea.Items.Clear()
            cboArea.Items.Add(StringResources.GetCachedString(1276644933))
            cboArea.Items.Add(StringResources.GetCachedString(1276184997))
            cboArea.Items.Add(StringResources.GetCachedString(1276185018))
            cboArea.Items.Add(StringResources.GetCachedString(1276184979))
            cboArea.SelectedIndex = 0

            'Carência
            cboGrace.Items.Clear()
            cboGrace.Items.Add(StringResources.GetCachedString(1276644933))
            cboGrace.Items.Add(StringResources.GetCachedString(1276185060))
            cboGrace.Items.Add(StringResources.GetCachedString(1276185084))
            cboGrace.SelectedIndex = 0

            'Precedência
            cboPrecedence.Items.Clear()
            cboPrecedence.Items.Add(StringResources.GetCachedString(1276644933))
            cboPrecedence.Items.Add(StringResources.GetCachedString(1276185040))
            cboPrecedence.Items.Add(StringResources.GetCachedString(1276184870))
            cboPrecedence.Items.Add(StringResources.GetCachedString(1276184891))
            cboPrecedence.SelectedIndex = 0

            cboStatus.Items.Clear()
            cboStatus.Items.Add(StringResources.GetCachedString(1276644933))
            cboStatus.Items.Add(StringResources.GetCachedString(1276926034))
            cboStatus.Items.Add(StringResources.GetCachedString(1276184847))
            cboStatus.SelectedIndex = 0

            'Carrega posição do combo de situacoes
            cboReport.Enabled = False
            ' The report list is disabled while its items are added and enabled again only after
            ' the first item is selected.
            cboReport.Items.Clear()
            cboReport.Items.Add(StringResources.GetCachedString(1276184955))
            cboReport.Items.Add(StringResources.GetCachedString(1276188329))
            cboReport.Items.Add(StringResources.GetCachedString(1276188391))
            cboReport.Items.Add(StringResources.GetCachedString(1276188204))
            cboReport.Items.Add(StringResources.GetCachedString(1276188185))
            cboReport.Items.Add(StringResources.GetCachedString(1276188252))
            cboReport.Items.Add(StringResources.GetCachedString(1276188553))
            cboReport.Items.Add(StringResources.GetCachedString(1276188616))
            cboReport.Items.Add(StringResources.GetCachedString(1276188429))
            cboReport.Items.Add(StringResources.GetCachedString(1276188501))
            cboReport.Items.Add(StringResources.GetCachedString(1276187837))
            cboReport.Items.Add(StringResources.GetCachedString(1276187883))
            cboReport.Items.Add(StringResources.GetCachedString(1276187705))
            cboReport.Items.Add(StringResources.GetCachedString(1276187766))
            cboReport.Items.Add(StringResources.GetCachedString(1276188078))
            cboReport.Items.Add(StringResources.GetCachedString(1276188140))
            cboReport.Items.Add(StringResources.GetCachedString(1276187961))
            cboReport.Items.Add(StringResources.GetCachedString(1276187931))
            cboReport.Items.Add(StringResources.GetCachedString(1276187997))
            cboReport.Items.Add(StringResources.GetCachedString(1276187283))
            cboReport.Items.Add(StringResources.GetCachedString(1276187373))
            cboReport.Items.Add(StringResources.GetCachedString(1276187190))
            cboReport.Items.Add(StringResources.GetCachedString(1276187249))
            cboReport.Items.Add(StringResources.GetCachedString(1276187215))
            cboReport.Items.Add(StringResources.GetCachedString(1276187566))
            cboReport.Items.Add(StringResources.GetCachedString(1276187551))
            cboReport.Items.Add(StringResources.GetCachedString(1276187609))
            cboReport.Items.Add(StringResources.GetCachedString(1276187509))
            ' Four extra entries are inserted in the middle of the list only when the feature flag
            ' is on. GenerateReport picks the report by the number at the start of each item's
            ' text, not by SelectedIndex, so the case that runs depends on the item text rather
            ' than its position.
            If AppSession.Session.FeatureFlags.IsEnabled() Then
                cboReport.Items.Add(StringResources.GetCachedString(1276186794))
                cboReport.Items.Add(StringResources.GetCachedString(1276186863))
                cboReport.Items.Add(StringResources.GetCachedString(1276186686))
                cboReport.Items.Add(StringResources.GetCachedString(1276186698))
            End If
            cboReport.Items.Add(StringResources.GetCachedString(1276187036))
            cboReport.Items.Add(StringResources.GetCachedString(1276187081))
            cboReport.Items.Add(StringResources.GetCachedString(1276186942))
            cboReport.Items.Add(StringResources.GetCachedString(1276186962))
            cboReport.Items.Add(StringResources.GetCachedString(1276190390))
            cboReport.Items.Add(StringResources.GetCachedString(1276190441))
            cboReport.Items.Add(StringResources.GetCachedString(1276190209))
            cboReport.Items.Add(StringResources.GetCachedString(1276190323))
            cboReport.SelectedIndex = 0
            cboReport.Enabled = True

            ' Invoked explicitly with the report combo as sender, so the form is set up for the
            ' first report without waiting for a user change.
            ReportSelectionChanged(cboReport, New System.EventArgs)

            'Configurações de Campos
            txtCompanyCode.Configura(Visual.TiposDados.Texto, btnFilter1, lnkFilter1, 0, False)
            ' Each filter box is linked to its own button and link control. txtValue at the next
            ' step gets neither.
            txtFilter2.Configura(Visual.TiposDados.Texto, btnFilter2, lnkFilter2, 0, False)
            txtFilter3.Configura(Visual.TiposDados.Texto, btnFilter3, lnkFilter3, 0, False)
            txtValue.Configura(Visual.TiposDados.[Variant], Nothing, Nothing, 0, False)
            txtNumber.Configura(Visual.TiposDados.Inteiro, btnNumber, lnkNumber, 0, False)

            ' With full access, the second filter is locked to the name returned by the session
            ' logger. The box becomes read-only and its button is disabled, so this value cannot
            ' be changed from the form.
            If AccessControl.HasFullAccess() Then
                txtFilter2.ReadOnly = True
                btnFilter2.Enabled = False
                txtFilter2.Text = CStr(AppSession.Session.Logger.GetCurrentName())
            End If

            ' A new binder is created and attached to the results grid on each run of this block,
            ' including forced re-initialisation.
            _reportRunner = New GridBinder
            _reportRunner.Initialize(grdResults, False)

            'Inicializado com sucesso
            Call FormStateHelpers.HookFormClosingSave(Me)
            ' Set last, so if any earlier step throws, the flag stays False and the next call
            ' without force runs the whole setup again.
            _initialized = True

        End If

    End Sub

#End Region

#End Region

End Class
