' Provides a log report window where a combo box picks one of six report kinds, and each kind has
' its own filter controls, item checklist, query builder and double-click behaviour. Load runs
' Initialize once, which fills the combo and sets up the code boxes and the grid binder. Changing
' the combo then reshapes the filters. RunReport, reached from the search and preview buttons,
' checks the input, may ask for a print mode, and hands off to one query method. The shared
' printing flag decides whether each query method sends its result to the print preview form or to
' ResultGrid through resultBinder.
Option Explicit On

Imports Microsoft.VisualBasic.CompilerServices
Imports NORRARA.Formatacao
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA


Public NotInheritable Class ReportForm7
    ''' <summary>
    ''' Print mode returned by ReportHelper.SelectPrintMode in RunReport. It is kept until
    ''' FinishPrintOutput at the end of the same run, and a value of Cancelar stops the run before
    ''' any query.
    ''' </summary>
    Private printMode As ModosImpressao
    ''' <summary>
    ''' Copy of RunReport's Imprimir argument. Every query method reads this field instead of taking
    ''' a parameter, so it must be set before any of them is called.
    ''' </summary>
    Private printing As Boolean
    ''' <summary>
    ''' Created in Initialize and bound to ResultGrid. Every grid-mode query fills through it, so it
    ''' is Nothing until Initialize has run.
    ''' </summary>
    Private resultBinder As GridBinder

    'Variaveis de Campo
    Public vConsultaOk As SituacaoConsultas


    ''' <summary>
    ''' Resets every filter control to a default layout, then lets the selected report kind show,
    ''' hide or relabel controls and fill ItemsList. Starting from the defaults each time means
    ''' nothing set for a previous kind carries over. A new kind therefore never inherits a hidden
    ''' box or a changed label.
    ''' </summary>
    Private Sub ReportTypeCombo_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ReportTypeCombo.SelectedIndexChanged
        ' Cleared first because only kinds 0, 3 and 4 add items; the other kinds leave the list
        ' empty.
        Me.ItemsList.Items.Clear()

        ' Default status for any new selection; kinds 1 and 2 replace it with NaoAplicavel below.
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.NaoExecutado)

        Me.DateRangeLabel.Text = StringResources.GetCachedString(1277057703)
        Me.DateRangeLabel.Visible = True
        Me.EndDatePicker.Visible = True
        Me.StartDatePicker.Visible = True
        Me.ShowDetailsCheck.Visible = False
        Me.CodeRangeLabel.Visible = True
        Me.FromCodeBox.Visible = True
        Me.ToCodeBox.Visible = False

        ' The branches key on SelectedIndex. RunReport and the double-click handler use the same
        ' test, so all three must stay in step.
        Select Case Me.ReportTypeCombo.SelectedIndex
            Case 0
                ' Four fixed entries for the system log kind. QuerySystemLogs turns the checked
                ' ones into the item part of its query argument.
                Me.ItemsList.Items.Add("General.Sessao.IniciarSessao()", "Iniciar Uma Nova Sessão", String.Empty)
                Me.ItemsList.Items.Add("General.Sessao.FinalizarSessao()", "Finalizar Uma Nova Sessão", String.Empty)
                Me.ItemsList.Items.Add("Geral.Proc.Iniciar(())", "Iniciar Um Processo", String.Empty)
                Me.ItemsList.Items.Add("General.Proc.Finalizar(())", "Finalizar Um Processo", String.Empty)

            Case 1
                ' The link sequence kind needs both ends of the code range, and RunReport refuses
                ' to run it if either box is blank.
                Me.ToCodeBox.Visible = True
                FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.NaoAplicavel)

            Case 2
                ' The session summary kind also shows ShowDetailsCheck, which makes
                ' QuerySessionSummary gather column titles through AppendColumnTitles.
                Me.DateRangeLabel.Text = "Sessão"
                Me.ToCodeBox.Visible = True
                Me.ShowDetailsCheck.Visible = True
                FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.NaoAplicavel)

            ' Kinds 3 and 4 share the same list and layout. They differ only in the Opc flag that
            ' RunReport passes to QueryHistory.
            Case 3, 4
                Me.ItemsList.Items.Add("Visao.Modulo.AbrirModulo(())", "Abrir", String.Empty)
                Me.ItemsList.Items.Add("Visao.Modulo.FecharModulo(())", "Fechar", String.Empty)
                Me.ItemsList.Items.Add("Visao.Modulo.SalvarModulo(())", "Salvar", String.Empty)
                Me.ItemsList.Items.Add("Visao.Modulo.ExcluirModulo(())", "Salvar Como", String.Empty)

                Me.DateRangeLabel.Text = "Sessão"
                Me.ToCodeBox.Visible = True

            Case 5
                ' Kind 5 hides every filter, since ShowConfiguredMonths reads none of these
                ' controls.
                Me.DateRangeLabel.Visible = False
                Me.EndDatePicker.Visible = False
                Me.StartDatePicker.Visible = False
                Me.ShowDetailsCheck.Visible = False
                Me.CodeRangeLabel.Visible = False
                Me.FromCodeBox.Visible = False
                Me.ToCodeBox.Visible = False
        End Select

        ' Checks every entry just added, so a fresh selection starts with all items included in
        ' the filter. Kinds with an empty list have nothing to check.
        Me.ItemsList.CheckAll(True)
    End Sub

    Private Sub SearchButton_Click(sender As Object, e As System.EventArgs) Handles SearchButton.Click
        Me.RunReport(False)
    End Sub

    ''' <summary>
    ''' Print run: RunReport asks for a print mode first and sends the result to the print preview
    ''' form instead of the grid.
    ''' </summary>
    Private Sub PreviewButton_Click(sender As Object, e As System.EventArgs) Handles PreviewButton.Click
        Me.RunReport(True)
    End Sub

    ''' <summary>
    ''' Runs the report chosen in the combo, into the grid or into the print preview when Imprimir
    ''' is True. The form is disabled for the whole run, and every early exit re-enables it before
    ''' returning. Any new exit path must do the same, or the window stays locked.
    ''' </summary>
    Public Sub RunReport(Imprimir As Boolean)
        ' Puts back the default label text that kinds 2 to 4 replace when they are selected.
        Me.DateRangeLabel.Text = StringResources.GetCachedString(1277057703)

        ' Stored before dispatch because the query methods read the printing field rather than an
        ' argument.
        Me.printing = Imprimir
        Me.Enabled = False

        Select Case Me.ReportTypeCombo.SelectedIndex
            Case 0
                If Imprimir Then
                    ' The first SelectPrintMode argument is True only for kinds 0 and 5; the other
                    ' arguments are the same in every branch.
                    Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    ' Cancelling the print mode choice ends the run with nothing queried and no
                    ' FinishPrintOutput call.
                    If Me.printMode = ModosImpressao.Cancelar Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If

                Me.QuerySystemLogs()

            Case 1
                ' Either blank box rejects the run, shows a warning and returns focus to the first
                ' code box.
                If Trim(Me.FromCodeBox.Text) = String.Empty Or Trim(Me.ToCodeBox.Text) = String.Empty Then
                    Geral.MsgBox("Linha Não Informada...", MsgBoxStyle.Exclamation, String.Empty)

                    Me.Enabled = True
                    NORRARA.Visual.Forms.Foco(Me.FromCodeBox, True, True)

                    Exit Sub

                ElseIf Math.Abs(Val(Me.ToCodeBox.Text) - Val(Me.FromCodeBox.Text)) > 999999 Then
                    ' The span check uses Math.Abs, so a reversed range also passes. For example,
                    ' 5 to 1000006 differs by 1000001 and is refused, while 5 to 1000004 differs
                    ' by exactly 999999 and is accepted.
                    Geral.MsgBox("Quantidade de Logs Muito Extensa", MsgBoxStyle.Exclamation, String.Empty)

                    Me.Enabled = True
                    NORRARA.Visual.Forms.Foco(Me.FromCodeBox, True, True)

                    Exit Sub

                Else
                    If Imprimir Then
                        ' The print mode is asked only after both checks pass, so a rejected range
                        ' never opens the choice.
                        Me.printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                        If Me.printMode = ModosImpressao.Cancelar Then
                            Me.Enabled = True
                            Exit Sub
                        End If
                    End If

                    Me.QueryLinkSequence()
                End If

            Case 2
                If Imprimir Then
                    Me.printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If Me.printMode = ModosImpressao.Cancelar Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If

                Me.QuerySessionSummary()

            Case 3, 4
                If Imprimir Then
                    Me.printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If Me.printMode = ModosImpressao.Cancelar Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If

                ' Kind 4 sets Opc to True, which adds extra query fragments and one extra format
                ' column in QueryHistory.
                Me.QueryHistory(Me.ReportTypeCombo.SelectedIndex = 4)

            Case 5
                If Imprimir Then
                    Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If Me.printMode = ModosImpressao.Cancelar Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If

                Me.ShowConfiguredMonths()
        End Select

        Me.Enabled = True

        ' Only a grid run whose status is still NaoExecutado is restyled as Executado. A print run
        ' leaves the status as it is.
        If Not Imprimir And Me.vConsultaOk = SituacaoConsultas.NaoExecutado Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Executado)
        End If

        ' Completes the print output using the mode chosen earlier in this same run.
        If Imprimir Then ReportHelper.FinishPrintOutput(Me.printMode, True, False, False, String.Empty, False)

        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    ''' <summary>
    ''' Sets the icon, refreshes the main window's entry for this form, and runs the setup.
    ''' Initialize(False) does nothing if setup has already happened.
    ''' </summary>
    Private Sub ReportForm7_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)

        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        Me.Initialize(False)
    End Sub

    ''' <summary>
    ''' Refreshes the main window's entry for this form and then disposes it, so this instance
    ''' cannot be shown again after closing.
    ''' </summary>
    Private Sub ReportForm7_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub


#Region "Initialize"
    ''' <summary>
    ''' Set at the end of Initialize. It stops the setup from running twice unless Forçar is passed.
    ''' </summary>
    Dim initialized As Boolean

    ''' <summary>
    ''' Fills the combo, configures both code boxes for integer input, creates the grid binder and
    ''' hooks the closing save. It runs once per form unless Forçar is True. With Forçar, everything
    ''' is rebuilt, including a new GridBinder.
    ''' </summary>
    Public Overloads Sub Initialize(Optional Forçar As Boolean = False)
        If Forçar Or Not initialized Then
            ' The order of these items defines the index that every Select Case in this form
            ' tests. Inserting or reordering an item shifts the meaning of every branch.
            Me.ReportTypeCombo.Items.Clear()
            Me.ReportTypeCombo.Items.Add("Logs do Sistema")
            Me.ReportTypeCombo.Items.Add("Por Data Pré-definido")
            Me.ReportTypeCombo.Items.Add("Por Despesa Pré-definido")
            Me.ReportTypeCombo.Items.Add("Por Ata Pré-definido")
            Me.ReportTypeCombo.Items.Add("Por Modulo Pré-definido")
            Me.ReportTypeCombo.Items.Add("Por Sessão Pré-definido")
            ' After Clear the index is -1, so setting it to 0 raises SelectedIndexChanged and
            ' builds the kind 0 layout and item list.
            Me.ReportTypeCombo.SelectedIndex = 0

            Me.FromCodeBox.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)
            Me.ToCodeBox.Configura(TiposDados.Inteiro, Nothing, Nothing, 0, False)

            ' The binder must exist before any grid run. RunReport relies on Initialize having
            ' been called from Load.
            Me.resultBinder = New GridBinder()
            Me.resultBinder.Initialize(Me.ResultGrid, False)

            FormStateHelpers.HookFormClosingSave(Me)

            initialized = True
        End If
    End Sub

#End Region


#Region "Zona Sobre Escrever"
    ''' <summary>
    ''' Opens a related form for the double-clicked grid row. Under On Error Resume Next, a failure
    ''' in any statement is skipped and the next statement runs, so the handler never reports an
    ''' error.
    ''' </summary>
    Private Sub ResultGrid_DblClick(TabelaLinhasNumeroBase As Integer, totalLinhasNovas As Integer) Handles ResultGrid.DblClick
        On Error Resume Next

        ' A negative first argument opens the RecordEditForm9 form with no record loaded.
        If TabelaLinhasNumeroBase < 0 Then
            With AppHost.AppSession
                FormStateHelpers.ShowOrActivateForm(.RecordEditForm9, False, False, True, True, "blocoLancamento", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End With
        Else
            Select Case Me.ReportTypeCombo.SelectedIndex
                ' System log kind: the opened form's code box gets column 0 of the current row,
                ' but only when ShowOrActivateForm returns True.
                Case 0
                    With AppHost.AppSession
                        If FormStateHelpers.ShowOrActivateForm(.RecordEditForm9, False, False, True, True, "blocoLancamento", DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then AppHost.AppSession.RecordEditForm9.CodeBox.Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 0)
                    End With

                Case 3
                    ' A positive value in column 1 opens SelectionForm with that reference and loads its
                    ' data. Otherwise GetRecordEditForm2 opens with column 3 as its quick-search text.
                    If Val(Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 1)) > 0 Then
                        With AppHost.AppSession
                            If FormStateHelpers.ShowOrActivateForm(.SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                                AppHost.AppSession.SelectionForm.ReferenceTextBox.Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 1)
                                AppHost.AppSession.SelectionForm.LoadCustomerData()
                            End If
                        End With

                    Else
                        With AppHost.AppSession
                            If FormStateHelpers.ShowOrActivateForm(.GetRecordEditForm2, False, False, True, True, StringResources.GetCachedString(1276646869), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                                AppHost.AppSession.GetRecordEditForm2.GetQuickSearchTextBox().Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 3)
                            End If
                        End With
                    End If


                ' Kinds 1, 2, 4 and 5 open the form without passing any value from the row.
                Case Else
                    With AppHost.AppSession
                        FormStateHelpers.ShowOrActivateForm(.RecordEditForm9, False, False, True, True, "blocoLancamento", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
                    End With
            End Select
        End If
        ' Turns off the resume-next handling before leaving the handler.
        On Error GoTo 0
    End Sub
#End Region

#Region "Consultas"
    ''' <summary>
    ''' Builds the criteria and checked-item filter for the system log kind. It sends them with four
    ''' column formats either to the print preview source or to the grid. Any error jumps to Erro
    ''' and is shown through Geral.ExibeErros.
    ''' </summary>
    Private Sub QuerySystemLogs()
        On Error GoTo Erro

        Dim Variavel, Criterio As String

        ' The code part is added only when FromCodeBox is not blank, and the box text is inserted
        ' twice in it. Single quotes are doubled, so a ' typed in the box becomes '' and the text
        ' stays inside its SQL literal. The date part is always added, with the end date placed
        ' before the start date.
        Criterio = If(Trim(Me.FromCodeBox.Text) = String.Empty, String.Empty,
            StringResources.GetCachedString(1277057114) & Replace(Me.FromCodeBox.Text, "'", "''") & StringResources.GetCachedString(1277057461) & Replace(Me.FromCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316)) &
            StringResources.GetCachedString(1277057429) &
            AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) &
            StringResources.GetCachedString(1277057517) &
            AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True)

        ' MontaCriteriosSql receives the whole criterion string, including the dates, before it is
        ' joined with the item names.
        Criterio = AppSession.GetDatabase().MontaCriteriosSql(Criterio, True)

        Dim vHistorico As String
        ' Names of the checked ItemsList entries, joined with the True flag; QueryHistory passes
        ' False for the same call.
        vHistorico = FormStateHelpers.JoinCheckedItemNames(Me.ItemsList, True, String.Empty)

        ' Final argument string: a fixed prefix, the criteria, a separator and then the
        ' checked-item names.
        Variavel = StringResources.GetCachedString(1277057477) & Criterio & StringResources.GetCachedString(1276644595) & vHistorico

        ' Print and grid paths use the same source name, argument string and format list; only the
        ' destination differs.
        If Me.printing Then
            With AppHost.AppSession.PrintPreviewForm()
                ' The format list has four entries: two built from 20 '@' characters plus a
                ' suffix, and two dd/mm/yyyy dates.
                .ConfigureSource("Geral.qeOpcoes.Guia.Logs", Variavel,
                     New String() {New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 20) & StringResources.GetCachedString(1276641638), "dd/mm/yyyy", "dd/mm/yyyy"},
                     String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            End With
        Else
            Me.resultBinder.Fill("Geral.qeOpcoes.Guia.Logs", Variavel, New String() {New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 20) & StringResources.GetCachedString(1276641638), "dd/mm/yyyy", "dd/mm/yyyy"}, True, True, Nothing)
        End If

        ' Normal exit, so the Erro block runs only after a jump.
        Exit Sub
Erro:
        Dim vErro As System.Exception = Err.GetException()

        Geral.ExibeErros(vErro, String.Empty)
    End Sub

    ''' <summary>
    ''' Walks every code from the start to the end of the range and classifies each one as found in
    ''' the log rows, found by a second lookup, or missing. It writes one line per code and
    ''' collapses each run of missing codes into a single range line. It ends with a totals line,
    ''' and in print mode it adds the text as a page to the print preview.
    ''' </summary>
    Private Sub QueryLinkSequence()
        Dim vVinculoInicio, vVinculoFim As Double

        On Error GoTo Erro

        Dim vVinculo As Double
        Dim vTextoTot As Text.StringBuilder
        Dim vFaixaInicio As String
        Dim vLogsRs As Recordset = Nothing
        Dim vFaixaFim As String
        Dim vLogRs As Recordset = Nothing
        Dim vFaixaAberta As Boolean
        Dim vEncontrados, vInexistentes, vOutros As Integer

        vTextoTot = New Text.StringBuilder

        ' Only positive typed values are taken. Zero or negative text leaves the bound at 0 so the
        ' database can fill it below.
        If Val(Me.FromCodeBox.Text) > 0 Then vVinculoInicio = Val(Me.FromCodeBox.Text)
        If Val(Me.ToCodeBox.Text) > 0 Then vVinculoFim = Val(Me.ToCodeBox.Text)

        ' The first query filters by the date range and any typed code bounds. When it returns a
        ' row, its two bound columns fill whichever bound is still 0 or below.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277060748) & AppSession.GetDatabase().MontaCriteriosSql(StringResources.GetCachedString(1277060666) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) & StringResources.GetCachedString(1277047955) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) &
                If(Trim(Me.FromCodeBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1277060724) & Val(Me.FromCodeBox.Text)) &
                If(Trim(Me.ToCodeBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1277060698) & Val(Me.ToCodeBox.Text)), True),
                vLogsRs, String.Empty, True, String.Empty, False) > 0 Then
            If vVinculoInicio <= 0 Then vVinculoInicio = Val(Formatacao.Format(CStr(vLogsRs.Value(StringResources.GetCachedString(1277061048))), StringResources.GetCachedString(1277060996), False))
            If vVinculoFim <= 0 Then vVinculoFim = Val(Formatacao.Format(CStr(vLogsRs.Value(StringResources.GetCachedString(1277061091))), StringResources.GetCachedString(1277060996), False))
        End If
        vLogsRs = Nothing

        ' The second query uses the same filter with a different prefix and a trailing part, and
        ' its rows drive the walk below. The loop only compares the current row with the current
        ' code. It therefore depends on these rows coming in ascending code order with no code
        ' repeated.
        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277061103) & AppSession.GetDatabase().MontaCriteriosSql(StringResources.GetCachedString(1277060666) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) & StringResources.GetCachedString(1277047955) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) &
                If(Trim(Me.FromCodeBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1277060724) & Val(Me.FromCodeBox.Text)) &
                If(Trim(Me.ToCodeBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1277060698) & Val(Me.ToCodeBox.Text)), True) & StringResources.GetCachedString(1277061087),
                vLogsRs, String.Empty, True, String.Empty, False)

        ' Checked again because bounds taken from the database never went through RunReport's span
        ' check.
        If Math.Abs(vVinculoFim - vVinculoInicio) > 999999 Then
            Geral.MsgBox(StringResources.GetCachedString(1277060889), MsgBoxStyle.Critical, String.Empty)

            vTextoTot = Nothing
            vLogsRs = Nothing

            Exit Sub
        End If

        ' The progress maximum is one step per ten codes, matching the update made on every code
        ' divisible by 10. For codes 1 to 1000 the maximum is CInt(99.9) = 100.
        AppSession.ProgressPopup.Show(CInt((vVinculoFim - vVinculoInicio) / 10), String.Empty, String.Empty, True, True)

        ' Gap state: vFaixaAberta marks an open run of missing codes, vFaixaInicio holds its first
        ' code, and vFaixaFim holds its latest code with a separator in front.
        vFaixaAberta = False
        vFaixaInicio = String.Empty
        vFaixaFim = String.Empty
        vEncontrados = 0
        vInexistentes = 0
        vOutros = 0

        Dim vUsuario, vData, vDescricao As String

        ' Example: codes 5 to 9, with log rows for 5 and 9 and no second-lookup hit for 6 to 8.
        ' Code 5 is written as found, and 6 opens a gap with vFaixaInicio set to 6. Codes 7 and 8
        ' each overwrite vFaixaFim. At 9 the gap is written as one line from 6 to 8, before 9's
        ' own line. Totals are 2 found, 3 missing and 0 other.
        vVinculo = vVinculoInicio
        Do While vVinculo <= vVinculoFim
            Dim vEntrou As Boolean = False

            ' Once the log rows are exhausted, every remaining code goes to the second lookup.
            If Not vLogsRs.EOF Then
                ' Both sides pass through the same format string, so the row value and the loop
                ' code compare as equal strings.
                If Formatacao.Format(CStr(Val(vLogsRs.Value(StringResources.GetCachedString(1277004238)))), StringResources.GetCachedString(1277060996), False) = Formatacao.Format(CStr(vVinculo), StringResources.GetCachedString(1277060996), False) Then vEntrou = True
            End If

            If vEntrou Then
                ' A found code first closes any open gap, so the gap line is written before this
                ' code's line.
                If vFaixaAberta Then
                    vTextoTot.Append(StringResources.GetCachedString(1277060230) & vFaixaInicio & vFaixaFim & StringResources.GetCachedString(1277060241))

                    vFaixaInicio = String.Empty
                    vFaixaFim = String.Empty
                End If

                vFaixaAberta = False

                vEncontrados += 1

                ' Per-code detail lookup. With no row, the user and description parts are blank,
                ' but the code is still counted as found and written.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277060319) & Formatacao.Format(CStr(vVinculo), StringResources.GetCachedString(1277060996), False) & StringResources.GetCachedString(1277060496), vLogRs, String.Empty, True, String.Empty, False) > 0 Then
                    vUsuario = CStr(vLogRs.Value(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276641359) & Val(vLogRs.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276644587))
                    vDescricao = CStr(vLogRs.Value(StringResources.GetCachedString(1277004799)))
                Else
                    vUsuario = String.Empty
                    vDescricao = String.Empty
                End If
                vLogRs = Nothing

                vTextoTot.Append(StringResources.GetCachedString(1277060230) & Formatacao.Format(CStr(vVinculo), StringResources.GetCachedString(1277060996), False) & StringResources.GetCachedString(1276884544) & vUsuario & StringResources.GetCachedString(1276884544) & vDescricao & StringResources.GetCachedString(1276885665))

                ' The cursor advances only on a match, which keeps the current row aligned with
                ' the next expected code.
                vLogsRs.MoveNext()

            Else
                ' A code absent from the log rows: a hit in this lookup counts as other and closes
                ' any open gap, while no hit extends the gap.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277060568) & Formatacao.Format(CStr(vVinculo), StringResources.GetCachedString(1277060996), False), vLogRs, String.Empty, True, String.Empty, False) > 0 Then
                    If vFaixaAberta Then
                        vTextoTot.Append(StringResources.GetCachedString(1277060230) & vFaixaInicio & vFaixaFim & StringResources.GetCachedString(1277060241))

                        vFaixaInicio = String.Empty
                        vFaixaFim = String.Empty
                    End If

                    vFaixaAberta = False

                    vOutros += 1

                    ' Date text is added only when the column holds a valid date; otherwise the
                    ' line has no date part.
                    If IsDate(vLogRs.Value(StringResources.GetCachedString(1277030069))) Then
                        vData = StringResources.GetCachedString(1276949010) & Formatacao.Format(CStr(CDate(vLogRs.Value(StringResources.GetCachedString(1277030069)))), "dd/mm/yyyy", False)
                    Else
                        vData = String.Empty
                    End If

                    vTextoTot.Append(StringResources.GetCachedString(1277060230) & Formatacao.Format(CStr(vVinculo), StringResources.GetCachedString(1277060996), False) & StringResources.GetCachedString(1277060458) & vData & StringResources.GetCachedString(1277060431))

                Else
                    ' The first missing code starts the run and each later one replaces the end. A
                    ' run of a single code is written with an empty end part.
                    If vFaixaInicio = String.Empty Then
                        vFaixaInicio = Formatacao.Format(CStr(vVinculo), StringResources.GetCachedString(1277060996), False)
                    Else
                        vFaixaFim = StringResources.GetCachedString(1277059770) & Formatacao.Format(CStr(vVinculo), StringResources.GetCachedString(1277060996), False)
                    End If

                    vFaixaAberta = True

                    vInexistentes += 1
                End If
            End If

            ' Released on every pass, so each lookup starts with a fresh recordset variable.
            vLogRs = Nothing

            ' Every tenth code advances the progress bar and lets the window process pending
            ' events, so long ranges do not freeze the interface.
            If vVinculo Mod 10 = 0 Then
                AppSession.ProgressPopup.Update(-1, String.Empty, False)

                Application.DoEvents()
            End If

            ' The next code is the formatted current code parsed back and plus one. The loop
            ' therefore advances from the same formatted value used in the comparisons.
            vVinculo = CDbl(Formatacao.Format(CStr(vVinculo), StringResources.GetCachedString(1277060996), False)) + 1
        Loop

        ' A gap still open after the last code is written here; without this step it would be
        ' missing from the text.
        If vFaixaAberta Then
            vTextoTot.Append(StringResources.GetCachedString(1277060230) & vFaixaInicio & vFaixaFim & StringResources.GetCachedString(1277060241))

            vFaixaInicio = String.Empty
            vFaixaFim = String.Empty
        End If

        ' Each code walked increments exactly one of the three counters, so their sum in the
        ' totals line equals the number of codes in the range.
        vTextoTot.Append(StringResources.GetCachedString(1277059712) & (vOutros + vEncontrados + vInexistentes) & StringResources.GetCachedString(1277059739) & vEncontrados & StringResources.GetCachedString(1277059835) & vInexistentes & StringResources.GetCachedString(1277059798) & vOutros & StringResources.GetCachedString(1277059624))

        vFaixaAberta = False
        vLogsRs = Nothing

        AppSession.ProgressPopup.Hide(True)

        Dim vMsg As String

        If Me.printing Then
            ' The subtitle shows the typed bounds through Val, so bounds filled from the database
            ' do not appear in it.
            vMsg = StringResources.GetCachedString(1277059593) & Val(Me.FromCodeBox.Text) & StringResources.GetCachedString(1277059611) & Val(Me.ToCodeBox.Text) & StringResources.GetCachedString(1277059687) &
                Formatacao.Formata_Data(Me.StartDatePicker.Value, FormatoDatas.Data) &
                StringResources.GetCachedString(1277059611) & Formatacao.Formata_Data(Me.EndDatePicker.Value, FormatoDatas.Data) & StringResources.GetCachedString(1276644207)

            With AppHost.AppSession.PrintPreviewForm()
                Dim vCabecalho As ReportHelper.ReportHeader = Nothing

                .AddPage(XHtml.GeraHtmlPaginadoTabela(StringResources.GetCachedString(1277059660), vMsg, StringResources.GetCachedString(1277060019), vTextoTot.ToString(),
                    ReportHelper.BuildReportHeader(StringResources.GetCachedString(1277059660), vMsg, True, -1, True, True, True, False, False, vCabecalho),
                    3, True, False, String.Empty, 8, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), String.Empty),
                    String.Empty, True, False)
            End With
        End If

        vTextoTot = Nothing

        Exit Sub
Erro:
        Dim vErro As System.Exception = Err.GetException()

        ' Hides the progress popup on error as well, because the jump can come from inside the
        ' loop after the popup was shown.
        AppSession.ProgressPopup.Hide(True)
        Geral.ExibeErros(vErro, String.Empty)

        vTextoTot = Nothing
    End Sub

    ''' <summary>
    ''' Builds a summary report in three steps. First comes a header block from one query. Next
    ''' comes one section per row of a second query, with per-item quantities and values. Last come
    ''' the grand totals and, if ShowDetailsCheck is checked, the gathered column titles. The text
    ''' becomes a paginated page that is added to the print preview only in print mode.
    ''' </summary>
    Private Sub QuerySessionSummary()
        On Error GoTo Erro

        Dim vTexto As Text.StringBuilder
        Dim vItensRs As Recordset
        Dim vLinhas As Text.StringBuilder
        Dim vTabelasRs As Recordset = Nothing

        vItensRs = Nothing
        vTexto = New Text.StringBuilder

        Dim vSql As String
        ' Shared filter appended to the queries below: optional code bounds when the boxes are not
        ' blank, then the date range and a fixed tail.
        Dim vCriterios As String = If(Trim(Me.FromCodeBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1277060724) & Val(Me.FromCodeBox.Text)) &
            If(Trim(Me.ToCodeBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1277060698) & Val(Me.ToCodeBox.Text)) &
            StringResources.GetCachedString(1277047984) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) &
            StringResources.GetCachedString(1277047955) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) &
            StringResources.GetCachedString(1277060089)

        ' These counters are Integer, so running quantities and totals may exceed the Short range.
        Dim vQtd1, vTotal, vQtd2 As Integer
        Dim vValor1, vValor2 As Double
        Dim vNum1, vNum2 As Integer
        Dim vTexto1, vTexto2 As String
        Dim vTitulos As New Text.StringBuilder

        ' Header values come from the first returned row. With no row, both texts and both numbers
        ' fall back to defaults.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277059842) & vCriterios, vTabelasRs, String.Empty, True, String.Empty, False) > 0 Then
            vTexto1 = Trim(CStr(vTabelasRs.Value(StringResources.GetCachedString(1277059143))))
            vTexto2 = Trim(CStr(vTabelasRs.Value(StringResources.GetCachedString(1277059153))))
            vNum1 = CInt(Val(vTabelasRs.Value(StringResources.GetCachedString(1277059491))))
            vNum2 = CInt(Val(vTabelasRs.Value(StringResources.GetCachedString(1277059503))))
        Else
            vTexto1 = StringResources.GetCachedString(1276864486)
            vTexto2 = StringResources.GetCachedString(1276864486)
            vNum1 = 0
            vNum2 = 0
        End If

        vTexto.Append(StringResources.GetCachedString(1277059515))
        vTexto.Append(StringResources.GetCachedString(1276680178))
        vTexto.Append(StringResources.GetCachedString(1277059365))
        vTexto.Append(StringResources.GetCachedString(1277059349) & Formatacao.Formata_Data(Me.StartDatePicker.Value, FormatoDatas.Data) & StringResources.GetCachedString(1277059770) & Formatacao.Formata_Data(Me.EndDatePicker.Value, FormatoDatas.Data) & StringResources.GetCachedString(1276679197))
        vTexto.Append(StringResources.GetCachedString(1276680144))
        vTexto.Append(StringResources.GetCachedString(1276680178))
        vTexto.Append(StringResources.GetCachedString(1277059397))
        vTexto.Append(StringResources.GetCachedString(1277062846) & vTexto1 & StringResources.GetCachedString(1276679197))
        vTexto.Append(StringResources.GetCachedString(1277062882))
        vTexto.Append(StringResources.GetCachedString(1277062846) & vTexto2 & StringResources.GetCachedString(1276679197))
        vTexto.Append(StringResources.GetCachedString(1276680144))
        vTexto.Append(StringResources.GetCachedString(1276680178))
        vTexto.Append(StringResources.GetCachedString(1277062865))
        ' A count of zero or less is shown with the same placeholder string used for a missing
        ' header text.
        vTexto.Append(StringResources.GetCachedString(1277062846) & If(vNum1 <= 0, StringResources.GetCachedString(1276864486), vNum1) & StringResources.GetCachedString(1276679197))
        vTexto.Append(StringResources.GetCachedString(1277062666))
        vTexto.Append(StringResources.GetCachedString(1277062846) & If(vNum2 <= 0, StringResources.GetCachedString(1276864486), vNum2) & StringResources.GetCachedString(1276679197))
        vTexto.Append(StringResources.GetCachedString(1276680144))
        vTexto.Append(StringResources.GetCachedString(1276680178))
        vTexto.Append(StringResources.GetCachedString(1277062777))
        vTexto.Append(StringResources.GetCachedString(1277063136))

        vTabelasRs = Nothing
        vTotal = 0

        ' Outer loop: each row here can produce one section, and vTotal accumulates over all
        ' sections.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277063166), vTabelasRs, String.Empty, True, String.Empty, False) > 0 Then
            Do Until vTabelasRs.EOF
                vTexto.Append(StringResources.GetCachedString(1277063030))

                If InStr(1, CStr(vTabelasRs.Value(StringResources.GetCachedString(1276644508))), StringResources.GetCachedString(1277028853), CompareMethod.Text) > 0 Or InStr(1, CStr(vTabelasRs.Value(StringResources.GetCachedString(1276644508))), StringResources.GetCachedString(1277028802), CompareMethod.Text) > 0 And False Then
                    ' This branch builds its query from four parts, each carrying the shared
                    ' criteria. The fragment between each prefix and the criteria is added only
                    ' when the database type is not Access.
                    vSql = StringResources.GetCachedString(1277062282) & If(AppSession.GetDatabase().Info.Tipo <> TiposDB.Access, StringResources.GetCachedString(1277062366), String.Empty) & StringResources.GetCachedString(1277062190) & vCriterios & StringResources.GetCachedString(1277062418)
                    vSql = vSql & StringResources.GetCachedString(1277062494) & If(AppSession.GetDatabase().Info.Tipo <> TiposDB.Access, StringResources.GetCachedString(1277062366), String.Empty) & StringResources.GetCachedString(1277062190) & vCriterios & StringResources.GetCachedString(1277061772)
                    vSql = vSql & StringResources.GetCachedString(1277061848) & If(AppSession.GetDatabase().Info.Tipo <> TiposDB.Access, StringResources.GetCachedString(1277062366), String.Empty) & StringResources.GetCachedString(1277062190) & vCriterios & StringResources.GetCachedString(1277061684)
                    vSql = vSql & StringResources.GetCachedString(1277062494) & If(AppSession.GetDatabase().Info.Tipo <> TiposDB.Access, StringResources.GetCachedString(1277062366), String.Empty) & StringResources.GetCachedString(1277062190) & vCriterios & StringResources.GetCachedString(1277061696)

                    ' Column titles are gathered only when the details box is checked. The same
                    ' builder collects them for every outer row.
                    If Me.ShowDetailsCheck.Checked Then
                        Me.AppendColumnTitles(CStr(vCriterios & StringResources.GetCachedString(1277062031) & vTabelasRs.Value(StringResources.GetCachedString(1276644508)) & StringResources.GetCachedString(1276645316)), vTitulos)
                    End If

                    vSql = CStr(vSql & StringResources.GetCachedString(1277062125) & vTabelasRs.Value(StringResources.GetCachedString(1276644508)) & StringResources.GetCachedString(1276645316) & StringResources.GetCachedString(1277061928) & StringResources.GetCachedString(1277061993))

                    ' Section counters are reset for each outer row, unlike vTotal, which spans
                    ' the whole report.
                    vQtd1 = 0
                    vQtd2 = 0
                    vValor1 = 0
                    vValor2 = 0
                    vLinhas = New Text.StringBuilder

                    If AppSession.GetDatabase().TBExecutaSql(vSql, vItensRs, String.Empty, True, String.Empty, False) > 0 Then
                        Do Until vItensRs.EOF
                            vQtd1 = CInt(vQtd1 + Val(vItensRs.Value(StringResources.GetCachedString(1277061302))))
                            vQtd2 = CInt(vQtd2 + Val(vItensRs.Value(StringResources.GetCachedString(1277061259))))
                            ' Each value goes through a Numeros member called by late binding with
                            ' the column value as its single argument, and the result is added as
                            ' a Double.
                            vValor1 = CDbl(vValor1 + NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {vItensRs.Value(StringResources.GetCachedString(1277061276))}, Nothing, Nothing, Nothing))
                            vValor2 = CDbl(vValor2 + NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {vItensRs.Value(StringResources.GetCachedString(1277061361))}, Nothing, Nothing, Nothing))
                            ' The grand total counts both quantities. For example, an item row
                            ' with 2 and 3 adds 5 here, and 2 and 3 to the section counters.
                            vTotal = CInt(vTotal + (Val(vItensRs.Value(StringResources.GetCachedString(1277061302))) + Val(vItensRs.Value(StringResources.GetCachedString(1277061259)))))

                            ' An item row whose two quantities sum to zero gets no line. Its
                            ' values are still added to vValor1 and vValor2 above.
                            If Val(vItensRs.Value(StringResources.GetCachedString(1277061302))) + Val(vItensRs.Value(StringResources.GetCachedString(1277061259))) > 0 Then
                                vLinhas.Append(StringResources.GetCachedString(1276680178))
                                vLinhas.Append(StringResources.GetCachedString(1276885811) & NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276840543), New Object() {vTabelasRs.Value(StringResources.GetCachedString(1276644508))}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276679197))
                                vLinhas.Append(StringResources.GetCachedString(1277061322) & vItensRs.Value(StringResources.GetCachedString(1276911482)) & StringResources.GetCachedString(1276679197))
                                vLinhas.Append(StringResources.GetCachedString(1277061322) & (Val(vItensRs.Value(StringResources.GetCachedString(1277061302))) + Val(vItensRs.Value(StringResources.GetCachedString(1277061259)))) & StringResources.GetCachedString(1276679197))
                                vLinhas.Append(StringResources.GetCachedString(1277061322) & Val(vItensRs.Value(StringResources.GetCachedString(1277061302))) & StringResources.GetCachedString(1276679197))
                                vLinhas.Append(StringResources.GetCachedString(1277061322) & Formatacao.FormatEx(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {vItensRs.Value(StringResources.GetCachedString(1277061276))}, Nothing, Nothing, Nothing)), StringResources.GetCachedString(1276676894), False, True, False, False) & StringResources.GetCachedString(1276679197))
                                vLinhas.Append(StringResources.GetCachedString(1277061322) & Val(vItensRs.Value(StringResources.GetCachedString(1277061259))) & StringResources.GetCachedString(1276679197))
                                vLinhas.Append(StringResources.GetCachedString(1277061322) & Formatacao.FormatEx(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {vItensRs.Value(StringResources.GetCachedString(1277061361))}, Nothing, Nothing, Nothing)), StringResources.GetCachedString(1276676894), False, True, False, False) & StringResources.GetCachedString(1276679197))
                                vLinhas.Append(StringResources.GetCachedString(1276680144))
                            End If

                            vItensRs.MoveNext()
                        Loop

                        ' A section with no written lines adds neither its column headings nor its
                        ' totals row.
                        If Len(vLinhas.ToString()) > 0 Then
                            vTexto.Append(StringResources.GetCachedString(1276680178))
                            vTexto.Append(StringResources.GetCachedString(1277061155))
                            vTexto.Append(StringResources.GetCachedString(1277061228))
                            vTexto.Append(StringResources.GetCachedString(1277061511))
                            vTexto.Append(StringResources.GetCachedString(1277061420))
                            vTexto.Append(StringResources.GetCachedString(1277061451))
                            vTexto.Append(StringResources.GetCachedString(1276680144))
                            vTexto.Append(StringResources.GetCachedString(1276680178))
                            vTexto.Append(StringResources.GetCachedString(1277064939))
                            vTexto.Append(StringResources.GetCachedString(1277064749))
                            vTexto.Append(StringResources.GetCachedString(1277064939))
                            vTexto.Append(StringResources.GetCachedString(1277064749))
                            vTexto.Append(StringResources.GetCachedString(1276680144))
                            vTexto.Append(vLinhas.ToString())
                            vTexto.Append(StringResources.GetCachedString(1276680178))
                            vTexto.Append(StringResources.GetCachedString(1277064821))
                            vTexto.Append(StringResources.GetCachedString(1277061322) & (vQtd1 + vQtd2) & StringResources.GetCachedString(1276679197))
                            vTexto.Append(StringResources.GetCachedString(1277061322) & vQtd1 & StringResources.GetCachedString(1276679197))
                            vTexto.Append(StringResources.GetCachedString(1277061322) & Formatacao.FormatEx(CStr(vValor1), StringResources.GetCachedString(1276676894), False, True, False, False) & StringResources.GetCachedString(1276679197))
                            vTexto.Append(StringResources.GetCachedString(1277061322) & vQtd2 & StringResources.GetCachedString(1276679197))
                            vTexto.Append(StringResources.GetCachedString(1277061322) & Formatacao.FormatEx(CStr(vValor2), StringResources.GetCachedString(1276676894), False, True, False, False) & StringResources.GetCachedString(1276679197))
                            vTexto.Append(StringResources.GetCachedString(1276680144))
                        End If

                        vLinhas = Nothing
                    End If

                    vItensRs = Nothing

                Else
                    ' Single-quantity query for this outer row, filtered by the row's value
                    ' together with the shared criteria; the same Access test decides one
                    ' fragment.
                    vSql = CStr(StringResources.GetCachedString(1277064795) & If(AppSession.GetDatabase().Info.Tipo <> TiposDB.Access, StringResources.GetCachedString(1277062366), String.Empty) & StringResources.GetCachedString(1277065190) & vTabelasRs.Value(StringResources.GetCachedString(1276644508)) & StringResources.GetCachedString(1276885380) & vCriterios & StringResources.GetCachedString(1277061928) & StringResources.GetCachedString(1277064419))

                    If Me.ShowDetailsCheck.Checked Then
                        Me.AppendColumnTitles(CStr(vCriterios & StringResources.GetCachedString(1277062031) & vTabelasRs.Value(StringResources.GetCachedString(1276644508)) & StringResources.GetCachedString(1276645316)), vTitulos)
                    End If

                    vQtd1 = 0

                    If AppSession.GetDatabase().TBExecutaSql(vSql, vItensRs, String.Empty, True, String.Empty, False) > 0 Then
                        vLinhas = New Text.StringBuilder

                        Do Until vItensRs.EOF
                            vQtd1 = CInt(vQtd1 + Val(vItensRs.Value(StringResources.GetCachedString(1277064235))))
                            vTotal = CInt(vTotal + Val(vItensRs.Value(StringResources.GetCachedString(1277064235))))

                            If Val(vItensRs.Value(StringResources.GetCachedString(1277064235))) > 0 Then
                                vLinhas.Append(StringResources.GetCachedString(1276680178))
                                ' A blank row value is shown with a fixed label instead of the
                                ' result of the late-bound Strings call.
                                vLinhas.Append(StringResources.GetCachedString(1276885811) & If(Trim(CStr(vTabelasRs.Value(StringResources.GetCachedString(1276644508)))) = String.Empty, StringResources.GetCachedString(1277064252), NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276840543), New Object() {vTabelasRs.Value(StringResources.GetCachedString(1276644508))}, Nothing, Nothing, Nothing)) & StringResources.GetCachedString(1276679197))
                                vLinhas.Append(StringResources.GetCachedString(1277061322) & vItensRs.Value(StringResources.GetCachedString(1276911482)) & StringResources.GetCachedString(1276679197))
                                vLinhas.Append(StringResources.GetCachedString(1277061322) & Val(vItensRs.Value(StringResources.GetCachedString(1277064235))) & StringResources.GetCachedString(1276679197))
                                vLinhas.Append(StringResources.GetCachedString(1276680144))
                            End If

                            vItensRs.MoveNext()
                        Loop

                        If Len(vLinhas.ToString()) > 0 Then
                            vTexto.Append(StringResources.GetCachedString(1276680178))
                            vTexto.Append(StringResources.GetCachedString(1277064201))
                            vTexto.Append(StringResources.GetCachedString(1277064270))
                            vTexto.Append(StringResources.GetCachedString(1277064593))
                            vTexto.Append(StringResources.GetCachedString(1276680144))
                            vTexto.Append(vLinhas.ToString())
                            vTexto.Append(StringResources.GetCachedString(1276680178))
                            vTexto.Append(StringResources.GetCachedString(1276885372))
                            vTexto.Append(StringResources.GetCachedString(1277064664))
                            vTexto.Append(StringResources.GetCachedString(1277061322) & vQtd1 & StringResources.GetCachedString(1276679197))
                            vTexto.Append(StringResources.GetCachedString(1276680144))
                        End If

                        vLinhas = Nothing
                    End If

                    vItensRs = Nothing
                End If

                ' This closing part is appended for every outer row, even when its section had no
                ' lines.
                vTexto.Append(StringResources.GetCachedString(1276883162))

                vTabelasRs.MoveNext()
            Loop
        End If

        vTabelasRs = Nothing

        ' The grand total is written twice, each time with its own label.
        vTexto.Append(StringResources.GetCachedString(1277064504))
        vTexto.Append(StringResources.GetCachedString(1276680178))
        vTexto.Append(StringResources.GetCachedString(1277063840))
        vTexto.Append(StringResources.GetCachedString(1277063912) & vTotal & StringResources.GetCachedString(1276679197))
        vTexto.Append(StringResources.GetCachedString(1276680144))
        vTexto.Append(StringResources.GetCachedString(1276680178))
        vTexto.Append(StringResources.GetCachedString(1277063902))
        vTexto.Append(StringResources.GetCachedString(1277063912) & vTotal & StringResources.GetCachedString(1276679197))
        vTexto.Append(StringResources.GetCachedString(1276680144))

        If Me.ShowDetailsCheck.Checked Then
            vTexto.Append(StringResources.GetCachedString(1277063708) & vTitulos.ToString() & StringResources.GetCachedString(1276681040))
        End If

        vTitulos = Nothing

        vTexto.Append(StringResources.GetCachedString(1276681624))

        ' The page is built from the full text, with a block from ReportHelper.BuildAddressBlock
        ' as its heading.
        Dim vHtml As String = XHtml.GeraHtmlPaginadoTabela(String.Empty, String.Empty, String.Empty, vTexto.ToString(),
            ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1277064100), True, True, True, True, False, True, False, String.Empty),
            1, True, False, String.Empty, 8, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), String.Empty)

        vTexto = Nothing

        ' Grid runs stop here, so only print mode adds the page to the preview.
        If Not Me.printing Then Exit Sub

        AppHost.AppSession.PrintPreviewForm().AddPage(vHtml, String.Empty, True, False)

        Exit Sub
Erro:
        Dim vErro As System.Exception = Err.GetException()

        Geral.ExibeErros(vErro, String.Empty)

        vTexto = Nothing
    End Sub

    ''' <summary>
    ''' Runs a query built from the given criteria and appends each row's trimmed value, followed by
    ''' a separator, to vTitulo. The builder belongs to the caller, so titles from successive calls
    ''' accumulate in order.
    ''' </summary>
    Private Sub AppendColumnTitles(ByVal vTituloBase As String, ByRef vTitulo As Text.StringBuilder)
        Dim vSessaoRs As Recordset

        vSessaoRs = Nothing

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277064148) & vTituloBase & StringResources.GetCachedString(1277063376), vSessaoRs, String.Empty, True, String.Empty, False) > 0 Then
            Do Until vSessaoRs.EOF
                vTitulo.Append(Trim(CStr(vSessaoRs.Value(StringResources.GetCachedString(1277004238)))) & StringResources.GetCachedString(1276644595))

                vSessaoRs.MoveNext()
            Loop
        End If

        vSessaoRs = Nothing
    End Sub

    ''' <summary>
    ''' Builds the history query for kinds 3 and 4 and sends it with a format list to the print
    ''' preview or the grid. Opc True adds three extra fragments to the argument string and one more
    ''' column format.
    ''' </summary>
    Private Sub QueryHistory(Opc As Boolean)
        On Error GoTo Erro

        Dim Variavel, vHistorico As String

        ' Code bounds are added only when Val gives a positive number, so blank, zero or
        ' non-numeric text drops that bound. The date bounds are always added.
        Dim Criterio As String = If(Val(Me.FromCodeBox.Text) <= 0, String.Empty, StringResources.GetCachedString(1277060724) & Val(Me.FromCodeBox.Text)) &
            If(Val(Me.ToCodeBox.Text) <= 0, String.Empty, StringResources.GetCachedString(1277060698) & Val(Me.ToCodeBox.Text)) &
            StringResources.GetCachedString(1277047955) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) &
            StringResources.GetCachedString(1277047984) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) &
            StringResources.GetCachedString(1277063270)

        Criterio = AppSession.GetDatabase().MontaCriteriosSql(Criterio, True)

        Dim vFormatos() As String

        vHistorico = FormStateHelpers.JoinCheckedItemNames(Me.ItemsList, False, String.Empty)
        ' The separator between the fixed prefix and the item names is added only when at least
        ' one name was collected.
        vHistorico = StringResources.GetCachedString(1277063655) & If(vHistorico = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & vHistorico

        ' The criteria appear twice in the argument string, once in each of its two parts.
        Variavel = StringResources.GetCachedString(1277063679) & If(Opc, StringResources.GetCachedString(1277063492), String.Empty) & StringResources.GetCachedString(1277066927) & Criterio & StringResources.GetCachedString(1277066495) & If(Opc, StringResources.GetCachedString(1277066444), String.Empty) & StringResources.GetCachedString(1277066277)
        Variavel = Variavel & StringResources.GetCachedString(1277066305) & If(Opc, StringResources.GetCachedString(1277066678), String.Empty) & StringResources.GetCachedString(1277066626) & Criterio
        Variavel &= vHistorico

        ' With Opc the list has 16 entries, with an extra ten-character mask in the sixth
        ' position. Without Opc it has 15.
        If Opc Then
            vFormatos = New String() {CStr(-1), "dd/mm/yyyy", New String("@"c, 10) & StringResources.GetCachedString(1276641638), "dd/mm/yyyy",
                New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638),
                StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276844944),
                StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276844944),
                StringResources.GetCachedString(1276858993), New String("@"c, 20) & StringResources.GetCachedString(1276641638),
                New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993)}
        Else
            vFormatos = New String() {CStr(-1), "dd/mm/yyyy", New String("@"c, 10) & StringResources.GetCachedString(1276641638), "dd/mm/yyyy",
                New String("@"c, 10) & StringResources.GetCachedString(1276641638),
                StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276844944),
                StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276844944),
                StringResources.GetCachedString(1276858993), New String("@"c, 20) & StringResources.GetCachedString(1276641638),
                New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993)}
        End If

        If Me.printing Then
            With AppHost.AppSession.PrintPreviewForm()
                .ConfigureSource("Geral.qeOpcoes.ListaManual.Logs", Variavel, vFormatos,
                    String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            End With
        Else
            Me.resultBinder.Fill("Geral.qeOpcoes.ListaManual.Logs", Variavel, vFormatos, True, True, Nothing)
        End If

        Exit Sub
Erro:
        Dim vErro As System.Exception = Err.GetException()

        Geral.ExibeErros(vErro, String.Empty)
    End Sub

    ''' <summary>
    ''' Shows the configured month count, passed through Numeros.ValExStr, as one line of text with
    ''' a two-entry format list. Print mode also passes a search tag carrying the current date and
    ''' time.
    ''' </summary>
    Private Sub ShowConfiguredMonths()
        Dim vObs = "Impresso em: " & Numeros.ValExStr(CStr(InstallmentData.GetConfiguredMonths()), True)

        Dim vCabeçalho1() As String = New String() {New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993)}
        If Me.printing Then
            With AppHost.AppSession.PrintPreviewForm()
                .ConfigureSource("Geral.qeOpcoes.Frase.Despedida", vObs, vCabeçalho1, "vPesquisa:Data;" & Now.ToString,
                    -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            End With
        Else
            Me.resultBinder.Fill("Geral.qeOpcoes.Frase.Despedida", vObs, vCabeçalho1, True, True, Nothing)
        End If
    End Sub
#End Region

End Class
