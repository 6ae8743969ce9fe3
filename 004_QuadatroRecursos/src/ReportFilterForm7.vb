' Drives a filter form for a family of numbered reports: the user picks a report type and narrows
' it by code, second code, name, period, movement radios, date range and checked items. The output
' is the on-form grid, a print-preview query or, for type 2, a chart. Load calls Initialize, which
' fills the item, report-type and period lists and creates the grid binder; picking a type then
' shows or hides filter controls and rebuilds the checked entries of ResultList. Query and View
' both run ocx_Pesquisar, which stores the output target in vMostrarTela, asks for a print mode on
' the View path and dispatches on the numeric prefix of the chosen type. Each builder assembles
' SQL from cached resource fragments plus the shared criterion helpers, and reads vMostrarTela to
' choose the grid or the preview; the text and HTML builders add preview pages directly.
' Initialize must run before any report, because fEditor exists only after it.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports Microsoft.VisualBasic.CompilerServices

Public NotInheritable Partial Class ReportFilterForm7

    ''' <summary>
    ''' Print mode returned by ReportHelper.SelectPrintMode on the View path of ocx_Pesquisar. A
    ''' value of -1 ends the run before any query is built; any other value is passed to
    ''' FinishPrintOutput once the report has been produced.
    ''' </summary>
    Private vModoImpressao As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' Output target for the current run, copied from the button that started ocx_Pesquisar: True
    ''' for View, False for Query. The builders that offer both outputs read this field instead of
    ''' taking a parameter, so it must be set before any of them is called.
    ''' </summary>
    Private vMostrarTela As Boolean
    ''' <summary>
    ''' Grid binder that loads query results into ResultGrid when vMostrarTela is False. It is
    ''' created in Initialize, so a Query-path builder called before Initialize has run would call
    ''' Fill on Nothing.
    ''' </summary>
    Private fEditor As GridBinder
    ''' <summary>
    ''' Query status checked after a Query run: when it equals status value 1, ocx_Pesquisar
    ''' restyles the form with status value 2. It is Public so other code can set it; inside this
    ''' class it is only read.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    ''' <summary>
    ''' Set at the end of Initialize, so later calls without Reiniciar skip the whole setup, while
    ''' Initialize(True) rebuilds everything.
    ''' </summary>
    Private vIniciou As Boolean

#Region "Métodos de eventos da tela:"

#Region "Load e Closed:"

    ''' <summary>
    ''' Sets the window icon and refreshes the main form's window entry, then runs Initialize and
    ''' shows or hides the four second-code controls according to AccountingRules.IsFeatureEnabled2.
    ''' Initialize selects report index 0, which raises the type-change handler, so the filter
    ''' layout for that type is already in place when this toggle runs.
    ''' </summary>
    Private Sub ocx__Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        My.Forms.MainForm.RefreshAndSelectWindow(Me.Text, Me.Name, False)
        Me.Initialize(False)

        If AccountingRules.IsFeatureEnabled2() Then
            Me.NameLookupLink.Visible = True
            Me.SecondCodeTextBox.Visible = True
            Me.SecondCodeSearchButton.Visible = True
            Me.SecondDescriptionBox.Visible = True
        Else
            Me.NameLookupLink.Visible = False
            Me.SecondCodeTextBox.Visible = False
            ' Clearing the hidden box raises its TextChanged, which reruns the description lookup
            ' with Val of the empty text, that is 0. ocx_ObterCriterioPessoa checks the same
            ' feature flag, so the second-code condition is left out while the feature is off.
            Me.SecondCodeTextBox.Text = String.Empty
            Me.SecondCodeSearchButton.Visible = False
            Me.SecondDescriptionBox.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the main form's window entry again and then disposes the form through
    ''' MyBase.Dispose. The My.Forms default instance is therefore rebuilt the next time it is
    ''' referenced.
    ''' </summary>
    Private Sub ocx__Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.RefreshAndSelectWindow(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

#End Region

#Region "Tipo de relatório:"

    ''' <summary>
    ''' Puts every filter control back to visible, restores the start-date caption and re-enables
    ''' the start picker, then applies the changes for the chosen type. The case comes from Val of
    ''' the combo text, so the number at the start of the item text decides the layout, not the
    ''' item's list position. ResultList is emptied first and refilled with the entries for that
    ''' type. Each entry is built from two cached strings, and all of them are checked at the end.
    ''' </summary>
    Private Sub ReportTypeCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ReportTypeCombo.SelectedIndexChanged
        Me.ResultList.Items.Clear()
        Me.MovementTypeLabel.Visible = True
        Me.IncludeCreditRadio.Visible = True
        Me.IncludeDebitRadio.Visible = True
        Me.OptionAllRadio.Visible = True
        Me.PeriodLabel.Visible = True
        Me.PeriodCombo.Visible = True
        Me.NameFilterLabel.Visible = True
        Me.NameFilterBox.Visible = True
        Me.StartDatePicker.Visible = True
        Me.EndDatePicker.Visible = True
        Me.StartDateLabel.Visible = True
        Me.StartDatePicker.Enabled = True
        Me.StartDateLabel.Text = StringResources.GetCachedString(1276831870)
        Me.OptionalCheckBox.Visible = True
        Me.ItemsList.Visible = True
        Me.CheckedItemsLink.Visible = True
        ' Applies query-status style value 1 by default. Types 2, 3 and 8 replace it with style
        ' value 0 inside their cases.
        FormStateHelpers.ApplyQueryStatusStyle(Me, CType(1, SituacaoConsultas))

        Select Case Val(Me.ReportTypeCombo.Text)
            Case 0
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276547043), StringResources.GetCachedString(1276919962), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276177892), StringResources.GetCachedString(1276778758), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276271132), StringResources.GetCachedString(1276819533), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276629035), StringResources.GetCachedString(1276684478), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275601916), StringResources.GetCachedString(1276515813), String.Empty)
            ' Same entries as type 0, with one extra entry inserted in second place.
            Case 1
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276547043), StringResources.GetCachedString(1276919962), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275632981), StringResources.GetCachedString(1275632297), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276177892), StringResources.GetCachedString(1276778758), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276271132), StringResources.GetCachedString(1276819533), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276629035), StringResources.GetCachedString(1276684478), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275601916), StringResources.GetCachedString(1276515813), String.Empty)
            ' Type 2 is the chart and adds no ResultList entries. It resets the range to the last
            ' six months; DateAdd clamps to a month's last day, so today 31 August gives a start
            ' of 28 or 29 February. The item list, its link and the optional check box are hidden,
            ' but hiding does not uncheck them, so ocx_MontarGrafico still applies any items or
            ' optional flag checked earlier.
            Case 2
                Me.EndDatePicker.Value = Today
                Me.StartDatePicker.Value = DateAdd(DateInterval.Month, -6, Today)
                FormStateHelpers.ApplyQueryStatusStyle(Me, CType(0, SituacaoConsultas))
                Me.ItemsList.Visible = False
                Me.CheckedItemsLink.Visible = False
                Me.OptionalCheckBox.Visible = False
            ' Type 3 cannot use OptionAllRadio: if it was checked, IncludeCreditRadio is checked
            ' instead before OptionAllRadio is hidden. When chosen from this screen,
            ' ocx_GastosPorSinopseClassificacao therefore runs with one of the two side radios
            ' checked.
            Case 3
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275632258), StringResources.GetCachedString(1276182554), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275632356), StringResources.GetCachedString(1276182957), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276177641), StringResources.GetCachedString(1276183033), String.Empty)
                If Me.OptionAllRadio.Checked Then
                    Me.IncludeCreditRadio.Checked = True
                End If
                Me.OptionAllRadio.Visible = False
                FormStateHelpers.ApplyQueryStatusStyle(Me, CType(0, SituacaoConsultas))
            ' Type 4 forces OptionAllRadio on and PeriodCombo to index 0, then hides both groups.
            ' Index 0 holds the same cached string that the builders compare PeriodCombo.Text
            ' against, so ocx_ListarAgrupado gets neither a period clause nor a movement clause.
            Case 4
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275632321), StringResources.GetCachedString(1275632345), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276629035), StringResources.GetCachedString(1276684478), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276271132), StringResources.GetCachedString(1276183033), String.Empty)
                Me.OptionAllRadio.Checked = True
                Me.IncludeCreditRadio.Visible = False
                Me.IncludeDebitRadio.Visible = False
                Me.OptionAllRadio.Visible = False
                Me.MovementTypeLabel.Visible = False
                Me.PeriodLabel.Visible = False
                Me.PeriodCombo.SelectedIndex = 0
                Me.PeriodCombo.Visible = False
            ' Type 5 keeps every filter visible and only sets its four ResultList entries.
            Case 5
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275632182), StringResources.GetCachedString(1275632143), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1277100940), StringResources.GetCachedString(1275632230), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276629035), StringResources.GetCachedString(1276182957), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276271132), StringResources.GetCachedString(1276183033), String.Empty)
            ' Types 6, 7 and 9 share this layout. Movement and period are fixed and hidden as for
            ' type 4, EndDatePicker is hidden and the start caption is replaced. This matches
            ' their builders (ocx_TotaisPorCodigo, ocx_GastosPorAssinatura, ocx_ReservasAtivas),
            ' whose date condition uses only StartDatePicker.
            Case 6
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275632356), StringResources.GetCachedString(1276684478), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276177641), StringResources.GetCachedString(1276183033), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275632249), StringResources.GetCachedString(1275632532), String.Empty)
                Me.OptionAllRadio.Checked = True
                Me.IncludeCreditRadio.Visible = False
                Me.IncludeDebitRadio.Visible = False
                Me.OptionAllRadio.Visible = False
                Me.MovementTypeLabel.Visible = False
                Me.PeriodLabel.Visible = False
                Me.PeriodCombo.SelectedIndex = 0
                Me.PeriodCombo.Visible = False
                Me.EndDatePicker.Visible = False
                Me.StartDateLabel.Text = StringResources.GetCachedString(1275632622)
            Case 7
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276183102), StringResources.GetCachedString(1276684478), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276183033), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275632637), StringResources.GetCachedString(1275632532), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275632603), StringResources.GetCachedString(1277092175), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275632433), StringResources.GetCachedString(1275632396), String.Empty)
                Me.OptionAllRadio.Checked = True
                Me.IncludeCreditRadio.Visible = False
                Me.IncludeDebitRadio.Visible = False
                Me.OptionAllRadio.Visible = False
                Me.MovementTypeLabel.Visible = False
                Me.PeriodLabel.Visible = False
                Me.PeriodCombo.SelectedIndex = 0
                Me.PeriodCombo.Visible = False
                Me.EndDatePicker.Visible = False
                Me.StartDateLabel.Text = StringResources.GetCachedString(1275632622)
            ' Type 8 keeps every filter visible, adds two entries and applies style value 0.
            Case 8
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275632487), StringResources.GetCachedString(1276919962), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275632455), StringResources.GetCachedString(1276684478), String.Empty)
                FormStateHelpers.ApplyQueryStatusStyle(Me, CType(0, SituacaoConsultas))
            Case 9
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275632476), StringResources.GetCachedString(1276684478), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276177641), StringResources.GetCachedString(1276183033), String.Empty)
                Me.OptionAllRadio.Checked = True
                Me.IncludeCreditRadio.Visible = False
                Me.IncludeDebitRadio.Visible = False
                Me.OptionAllRadio.Visible = False
                Me.MovementTypeLabel.Visible = False
                Me.PeriodLabel.Visible = False
                Me.PeriodCombo.SelectedIndex = 0
                Me.PeriodCombo.Visible = False
                Me.EndDatePicker.Visible = False
                Me.StartDateLabel.Text = StringResources.GetCachedString(1275632622)
        End Select

        ' Checks every entry just added. The builders pass ResultList to JoinCheckedItemNames when
        ' they assemble their query, so each type change starts with all of its entries selected.
        Me.ResultList.CheckAll(True)
    End Sub

#End Region

#Region "Pesquisar:"

    ''' <summary>
    ''' Query runs ocx_Pesquisar with fMostrarTela False and View runs it with True. The flag
    ''' decides whether a print mode is asked for and which output the builders use.
    ''' </summary>
    Private Sub QueryButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        Call ocx_Pesquisar(False)
    End Sub

    Private Sub ViewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        Call ocx_Pesquisar(True)
    End Sub

    ''' <summary>
    ''' Disables the whole form while a report runs and re-enables it on every exit: an empty code
    ''' for the chart, a cancelled print mode, the end of the chart branch and the common ending.
    ''' The report number again comes from Val of the combo text. A value matching no case falls
    ''' straight through to the common ending without running any builder.
    ''' </summary>
    Private Sub ocx_Pesquisar(ByVal fMostrarTela As Boolean)
        Me.vMostrarTela = fMostrarTela
        Me.Enabled = False

        Select Case Val(Me.ReportTypeCombo.Text)
            ' The chart needs a code, because its balance series is read for CodeTextBox.Text. An
            ' empty box shows a message, re-enables and refocuses the form and disposes the
            ' ChartBuilder default instance; assigning Nothing to a My.Forms property does that.
            ' Otherwise the chart form is initialised and filled by ocx_MontarGrafico, and it is
            ' shown modally only when that call returns True. A failed build also disposes the
            ' instance, so the next run gets a new one. This branch never reaches the common
            ' ending.
            Case 2
                If Me.CodeTextBox.Text = String.Empty Then
                    Geral.MsgBox(StringResources.GetCachedString(1275631802), MsgBoxStyle.Exclamation, String.Empty)
                    Me.Enabled = True
                    Visual.Forms.Foco(Me.CodeTextBox, True, True)
                    My.Forms.ChartBuilder = Nothing
                    Exit Sub
                End If
                My.Forms.ChartBuilder.Initialize(True)
                If ocx_MontarGrafico() Then
                    My.Forms.ChartBuilder.ShowDialog()
                Else
                    My.Forms.ChartBuilder = Nothing
                End If
                Me.Enabled = True
                Exit Sub

            ' Every other type follows the same pattern. On the View path the user picks a print
            ' mode first, and -1 from SelectPrintMode cancels before any query is built; the Query
            ' path skips the dialog. Type 3 passes True, False and type 8 passes False, True as
            ' the first two flags, while the rest pass True, True.
            Case 0
                If fMostrarTela Then
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If Me.vModoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Call ocx_ConvertParaAntigo()

            Case 1
                If fMostrarTela Then
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If Me.vModoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Call ocx_ConverterImpresso()

            Case 3
                If fMostrarTela Then
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(True, False, Nothing, String.Empty, False, False)
                    If Me.vModoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Call ocx_GastosPorSinopseClassificacao()

            Case 4
                If fMostrarTela Then
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If Me.vModoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Call ocx_ListarAgrupado()

            Case 5
                If fMostrarTela Then
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If Me.vModoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Call ocx_ValAquisicaoSituacaoEconomica()

            Case 6
                If fMostrarTela Then
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If Me.vModoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Call ocx_TotaisPorCodigo()

            Case 7
                If fMostrarTela Then
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If Me.vModoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Call ocx_GastosPorAssinatura()

            Case 8
                If fMostrarTela Then
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If Me.vModoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Call ocx_ReservarPorTitulo()

            Case 9
                If fMostrarTela Then
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If Me.vModoImpressao = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Call ocx_ReservasAtivas()

        End Select

        ' After a Query run whose vConsultaOk equals status value 1, the form is restyled with
        ' value 2. A View run leaves the style alone and instead passes the stored print mode to
        ' FinishPrintOutput. The form is then brought to the front and refocused.
        Me.Enabled = True
        If Not fMostrarTela And Me.vConsultaOk = CType(1, SituacaoConsultas) Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, CType(2, SituacaoConsultas))
        End If

        If fMostrarTela Then ReportHelper.FinishPrintOutput(Me.vModoImpressao, True, False, False, String.Empty, False)
        Me.BringToFront()

        Visual.Forms.Foco(Me, True, True)
    End Sub

#End Region

#Region "Botões Lookup:"

    ''' <summary>
    ''' Passes CodeTextBox to FormStateHelpers.ShowLookupDialog with a cached title; the second
    ''' button does the same for SecondCodeTextBox. Any change to either box's text raises its
    ''' TextChanged handler, which refreshes the matching description.
    ''' </summary>
    Private Sub CodeSearchButton_Click(sender As Object, e As EventArgs) Handles CodeSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), Me.CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub SecondCodeSearchButton_Click(sender As Object, e As EventArgs) Handles SecondCodeSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646155), Me.SecondCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Opens or activates ProductForm and copies the current code into its PhoneBox only when
    ''' ShowOrActivateForm returns True. The next two link handlers follow the same pattern with
    ''' RecordEditForm7 and PageEntryForm.
    ''' </summary>
    Public Sub OpenCodeLookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeLookupLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            My.Forms.ProductForm.PhoneBox.Text = Me.CodeTextBox.Text
        End If
    End Sub

    Public Sub OpenNameLookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles NameLookupLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm7, False, False, True, True, StringResources.GetCachedString(1276646155), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditForm7.CodeBox.Text = Me.SecondCodeTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Copies Val of the ItemsList text into PageEntryForm.CodeBox, which is the number Initialize
    ''' placed at the start of each item. An entry with no leading digits gives "0".
    ''' </summary>
    Public Sub OpenResponsibleLookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CheckedItemsLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.PageEntryForm, False, False, True, True, StringResources.GetCachedString(1276645968), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            My.Forms.PageEntryForm.CodeBox.Text = CStr(Val(Me.ItemsList.Text))
        End If
    End Sub

#End Region

#Region "Lookup de Descrição:"

    ''' <summary>
    ''' Refreshes DescriptionBox on every change by reading one field through TBLerCampoTabela. The
    ''' condition wraps the code between two cached fragments after QuoteSql, so a quote typed in
    ''' the box is doubled inside the literal.
    ''' </summary>
    Private Sub CodeTextBox_TextChanged(sender As Object, e As EventArgs) Handles CodeTextBox.TextChanged
        Me.DescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & QuoteSql(Me.CodeTextBox.Text) & StringResources.GetCachedString(1276645316), False)
    End Sub

    ''' <summary>
    ''' The second code goes through Val, so the condition always receives a number: "12a" reads as
    ''' 12 and non-numeric text as 0.
    ''' </summary>
    Private Sub SecondCodeTextBox_TextChanged(sender As Object, e As EventArgs) Handles SecondCodeTextBox.TextChanged
        Me.SecondDescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & Val(Me.SecondCodeTextBox.Text), False)
    End Sub

#End Region

    ''' <summary>
    ''' A negative Linha just opens RecordEditorForm. For other rows the target form depends on the
    ''' report type: types 0 and 1 open RecordEditorForm and types 5, 6, 7 and 9 open ProductForm.
    ''' Each of these receives column 0 of the grid's current Row, not of Linha, and other types
    ''' open RecordEditorForm without a value. On Error Resume Next skips any statement that raises
    ''' an error, and On Error GoTo 0 switches that off before the method returns.
    ''' </summary>
    Private Sub ResultGrid_DblClick(ByVal Linha As Integer, ByVal coluna As Integer) Handles ResultGrid.DblClick
        On Error Resume Next

        If Linha < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm, False, False, True, True, StringResources.GetCachedString(1276646202), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(Me.ReportTypeCombo.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm, False, False, True, True, StringResources.GetCachedString(1276646202), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        My.Forms.RecordEditorForm.GetCodigoTipoBox.Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 0)
                    End If
                Case 5
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        My.Forms.ProductForm.PhoneBox.Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 0)
                    End If
                Case 1
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm, False, False, True, True, StringResources.GetCachedString(1276646202), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        My.Forms.RecordEditorForm.GetCodigoTipoBox.Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 0)
                    End If
                Case 6, 7, 9
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        My.Forms.ProductForm.PhoneBox.Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 0)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm, False, False, True, True, StringResources.GetCachedString(1276646202), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If

        On Error GoTo 0
    End Sub

#End Region

#Region "Métodos Públicos:"

#Region "Inicialização:"

    ''' <summary>
    ''' Builds the form's lists the first time, or again when Reiniciar is True. It fills ItemsList
    ''' from a query and the report-type and period combos from cached strings, wires each code box
    ''' to its button and link, and creates the grid binder. Load calls it with False, and the
    ''' vIniciou guard turns any later call without Reiniciar into a no-op.
    ''' </summary>
    Public Sub Initialize(Optional Reiniciar As Boolean = False)
        If Reiniciar OrElse Not vIniciou Then
            Dim vrsDados As Recordset = Nothing

            ' ItemsList starts with one fixed entry from a cached string, followed by one entry
            ' per query row. Every entry starts unchecked, so ocx_ObterCriterioImpressos adds no
            ' clause until the user checks something.
            Me.ItemsList.Items.Clear()
            Me.ItemsList.Items.Add(StringResources.GetCachedString(1276177773))
            Me.ItemsList.SetItemChecked(Me.ItemsList.Items.Count - 1, False)
            ' TBExecutaSql returns a row count, and the recordset is walked only when it is
            ' positive. Each item is Val of the code field, a cached separator and the name field,
            ' so Val of the item text later recovers the code: a code field of "0042" gives an
            ' item starting with 42.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276177733), vrsDados, String.Empty, True, String.Empty, False) > 0 Then
                While Not vrsDados.EOF
                    Me.ItemsList.Items.Add(Val(vrsDados.Value(StringResources.GetCachedString(1276644844))) & StringResources.GetCachedString(1276641789) & vrsDados.Value(StringResources.GetCachedString(1276650351)))
                    Me.ItemsList.SetItemChecked(Me.ItemsList.Items.Count - 1, False)
                    vrsDados.MoveNext()
                End While
            End If
            vrsDados = Nothing
            ' Selects the fixed first entry, so ItemsList.Text holds that entry until the user
            ' picks another one for the link handler.
            Me.ItemsList.SelectedIndex = 0

            ' Nine fixed report types, plus a tenth when FeatureFlags.myq() is on. Reports are
            ' picked by Val of the item text, so the number each item's text starts with, not the
            ' order of these adds, decides which layout and builder run.
            Me.ReportTypeCombo.Items.Clear()
            Me.ReportTypeCombo.Items.Add(StringResources.GetCachedString(1276825726))
            Me.ReportTypeCombo.Items.Add(StringResources.GetCachedString(1275631848))
            Me.ReportTypeCombo.Items.Add(StringResources.GetCachedString(1275631824))
            Me.ReportTypeCombo.Items.Add(StringResources.GetCachedString(1275631678))
            Me.ReportTypeCombo.Items.Add(StringResources.GetCachedString(1275631680))
            Me.ReportTypeCombo.Items.Add(StringResources.GetCachedString(1275632103))
            Me.ReportTypeCombo.Items.Add(StringResources.GetCachedString(1275631929))
            Me.ReportTypeCombo.Items.Add(StringResources.GetCachedString(1275631968))
            Me.ReportTypeCombo.Items.Add(StringResources.GetCachedString(1275631965))
            If AppSession.Session.FeatureFlags.myq() Then
                Me.ReportTypeCombo.Items.Add(StringResources.GetCachedString(1275635444))
            End If
            ' Setting index 0 raises SelectedIndexChanged, which lays out the filters for that
            ' type. The dates and the period list are set after this, so the twelve-month default
            ' below replaces any range that handler chose.
            Me.ReportTypeCombo.SelectedIndex = 0

            ' Default range is the last twelve months, e.g. today 15 March gives 15 March of the
            ' previous year.
            Me.StartDatePicker.Value = DateAdd(DateInterval.Month, -12, Today)
            Me.EndDatePicker.Value = Today

            ' The first period entry is the cached string that every builder compares
            ' PeriodCombo.Text against to leave out the period clause. Each other entry starts
            ' with a number, and the builders append Val of the text, so choosing the entry that
            ' begins with 10 puts 10 into the criterion.
            Me.PeriodCombo.Items.Clear()
            Me.PeriodCombo.Items.Add(StringResources.GetCachedString(1276644933))
            Me.PeriodCombo.Items.Add(0 & StringResources.GetCachedString(1275598745))
            Me.PeriodCombo.Items.Add(1 & StringResources.GetCachedString(1275598832))
            Me.PeriodCombo.Items.Add(2 & StringResources.GetCachedString(1275598793))
            Me.PeriodCombo.Items.Add(3 & StringResources.GetCachedString(1275598630))
            Me.PeriodCombo.Items.Add(4 & StringResources.GetCachedString(1275598595))
            Me.PeriodCombo.Items.Add(6 & StringResources.GetCachedString(1275598689))
            Me.PeriodCombo.Items.Add(7 & StringResources.GetCachedString(1275598716))
            Me.PeriodCombo.Items.Add(10 & StringResources.GetCachedString(1275598684))
            Me.PeriodCombo.Items.Add(11 & StringResources.GetCachedString(1275598012))
            Me.PeriodCombo.Items.Add(13 & StringResources.GetCachedString(1275597975))
            Me.PeriodCombo.Items.Add(16 & StringResources.GetCachedString(1275598057))
            Me.PeriodCombo.SelectedIndex = 0

            ' Each code box is configured with a data-type value, its search button and its lookup
            ' link: value 3 for the first box and value 1 for the second.
            Me.CodeTextBox.Configura(CType(3, TiposDados), Me.CodeSearchButton, Me.CodeLookupLink, 0, False)
            Me.SecondCodeTextBox.Configura(CType(1, TiposDados), Me.SecondCodeSearchButton, Me.NameLookupLink, 0, False)

            ' Creates the single grid binder on ResultGrid; every Query-path builder that fills
            ' the grid goes through this instance.
            Me.fEditor = New GridBinder()
            Me.fEditor.Initialize(Me.ResultGrid, False)

            FormStateHelpers.HookFormClosingSave(Me)

            Me.vIniciou = True
        End If
    End Sub

#End Region

#End Region

#Region "Critérios:"

    ''' <summary>
    ''' Doubles each single quote so user text can sit inside a quoted SQL literal: d'agua becomes
    ''' d''agua. Free-text boxes go through this helper, while numeric inputs such as the second
    ''' code and the item numbers go through Val instead.
    ''' </summary>
    Private Shared Function QuoteSql(ByVal vsValor As String) As String
        Return Replace(vsValor, "'", "''")
    End Function

    ''' <summary>
    ''' Returns a person condition only when IsFeatureEnabled2 is on and Val(SecondCodeTextBox.Text)
    ''' is above 0, so a blank, zero or non-numeric second code adds nothing. A non-empty table name
    ''' is placed, followed by a cached string, between the leading cached fragment and the field
    ''' fragment. An empty name, as passed by ocx_GastosPorSinopseClassificacao, leaves the field
    ''' without it. Example: with the feature on and "7" typed, the condition ends in 7.
    ''' </summary>
    Private Function ocx_ObterCriterioPessoa(ByVal ocx_NometabelaPrincipal As String) As String
        Return If(AccountingRules.IsFeatureEnabled2() AndAlso Val(Me.SecondCodeTextBox.Text) > 0,
                  StringResources.GetCachedString(1276898440) & If(ocx_NometabelaPrincipal.Length = 0, String.Empty, ocx_NometabelaPrincipal & StringResources.GetCachedString(1276641373)) &
                  StringResources.GetCachedString(1275635261) & Val(Me.SecondCodeTextBox.Text),
                  String.Empty)
    End Function

    ''' <summary>
    ''' Adds one fixed cached condition while OptionalCheckBox is checked and nothing otherwise.
    ''' Hiding the box for type 2 does not clear it.
    ''' </summary>
    Private Function ocx_ObterCriterioMediaAcesso() As String
        If Not Me.OptionalCheckBox.Checked Then
            Return String.Empty
        End If
        Return StringResources.GetCachedString(1275636877)
    End Function

    ''' <summary>
    ''' Builds one grouped condition from the checked ItemsList entries. Each checked entry
    ''' contributes Val of its text between two cached fragments, entries after the first are
    ''' preceded by a cached joiner, and the whole run is wrapped in a cached opening and closing
    ''' pair. Example: checked entries starting with 3 and 8 give opening, part for 3, joiner, part
    ''' for 8, closing. With nothing checked it returns empty, and an entry whose text has no
    ''' leading digits contributes 0.
    ''' </summary>
    Private Function ocx_ObterCriterioImpressos() As String
        If Me.ItemsList.CheckedIndices.Count > 0 Then
            Dim vsCriterio As String = String.Empty
            For i As Integer = 0 To Me.ItemsList.Items.Count - 1
                If Me.ItemsList.GetItemChecked(i) Then
                    vsCriterio = vsCriterio & If(vsCriterio = String.Empty, String.Empty, StringResources.GetCachedString(1276944465)) & StringResources.GetCachedString(1276178530) & Val(Me.ItemsList.Items(i)) & StringResources.GetCachedString(1276644595)
                End If
            Next
            vsCriterio = StringResources.GetCachedString(1276835723) & vsCriterio & StringResources.GetCachedString(1276644587)
            Return vsCriterio
        Else
            Return String.Empty
        End If
    End Function

#End Region

#Region "Relatórios:"

    ''' <summary>
    ''' Type 0 builder. The criterion combines name (between two CarLike values, after QuoteSql),
    ''' code, person, period, movement side, checked items and the optional flag, and then goes
    ''' through MontaCriteriosSql. Two date fragments are prepared: ocx_strGroup2 bounds both ends
    ''' with the pickers and ocx_strGroup1 uses only the start date. With no code the query is a
    ''' base part plus one more part. With a code, up to four parts are chained according to the
    ''' movement radios, and the joined ResultList names always come last.
    ''' </summary>
    Private Sub ocx_ConvertParaAntigo()
        On Error GoTo trata_erro

        Dim CarSelect As String,
            CarWhere As String,
            SGrupo As String,
            OCX_STabelaOriginalAux As String,
            ocx_strGroup1 As String,
            ocx_strGroup2 As String

        ' A code of spaces only counts as empty for this test, so it selects the branch without a
        ' code.
        Dim ocx_blnBuscaPessoa As Boolean = (Trim(Me.CodeTextBox.Text) <> String.Empty)

        ocx_strGroup2 = StringResources.GetCachedString(1275635212) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) & StringResources.GetCachedString(1275635322) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True)
        ocx_strGroup1 = StringResources.GetCachedString(1275635616) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True)

        ' Each piece is added only when it applies. The name and code clauses appear only when
        ' their boxes have text, and the period clause is left out while the first PeriodCombo
        ' entry is chosen. The movement clause is empty under OptionAllRadio; otherwise it takes
        ' one of two cached fragments, the first one when IncludeDebitRadio is checked.
        CarWhere = If(Me.NameFilterBox.Text <> String.Empty, StringResources.GetCachedString(1275635593) & AppSession.GetDatabase().CarLike & QuoteSql(Me.NameFilterBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                   If(Me.CodeTextBox.Text <> String.Empty, StringResources.GetCachedString(1275635703) & QuoteSql(Me.CodeTextBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) &
                   ocx_ObterCriterioPessoa(StringResources.GetCachedString(1275635674)) &
                   If(Me.PeriodCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275635502) & Val(Me.PeriodCombo.Text), String.Empty) &
                   If(Me.OptionAllRadio.Checked, String.Empty, If(Me.IncludeDebitRadio.Checked, StringResources.GetCachedString(1275635576), StringResources.GetCachedString(1275635472))) &
                   Me.ocx_ObterCriterioImpressos() &
                   Me.ocx_ObterCriterioMediaAcesso()

        CarWhere = AppSession.GetDatabase().MontaCriteriosSql(CarWhere, True)

        ' Names of the checked ResultList entries, preceded by a cached string and, only when
        ' something is checked, a cached separator. It is appended at the very end of the query.
        Dim vsEspecificacoes As String = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, False, String.Empty)

        vsEspecificacoes = StringResources.GetCachedString(1276551532) & If(vsEspecificacoes <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & vsEspecificacoes

        ' The base part always covers the full range through ocx_strGroup2.
        CarSelect = StringResources.GetCachedString(1275634848) & AppSession.GetDatabase().MontaCriteriosSql(CarWhere & StringResources.GetCachedString(1276644595) & ocx_strGroup2, True)

        ' Which parts follow depends on the radios. With OptionAllRadio all four are added,
        ' because both "Not" tests pass. With IncludeCreditRadio only the block under "Not
        ' IncludeDebitRadio" runs, and with IncludeDebitRadio only the block under "Not
        ' IncludeCreditRadio". Each part starts with the same cached joiner and embeds the
        ' database's CarData twice.
        If ocx_blnBuscaPessoa Then
            If Me.OptionAllRadio.Checked Then
                CarSelect = CarSelect & StringResources.GetCachedString(1276776033)
                CarSelect = CarSelect & StringResources.GetCachedString(1275635076) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1275634977)
                SGrupo = String.Empty
                ' SGrupo is CarWhere with one cached fragment replaced by another when CarWhere
                ' contains a given cached token (checked case-insensitively). It is then bounded
                ' by the start date alone through ocx_strGroup1.
                If InStr(1, CarWhere, StringResources.GetCachedString(1276963359), CompareMethod.Text) > 0 Then
                    SGrupo = Replace(CarWhere, StringResources.GetCachedString(1275634327), StringResources.GetCachedString(1275634426))
                Else
                    SGrupo = CarWhere
                End If
                SGrupo = AppSession.GetDatabase().MontaCriteriosSql(SGrupo & StringResources.GetCachedString(1276644595) & ocx_strGroup1, True)
                CarSelect = CarSelect & StringResources.GetCachedString(1276644595) & SGrupo
                ' OCX_STabelaOriginalAux comes from SGrupo after two more case-insensitive
                ' replacements and a cached tail, wrapped in a cached opening and closing pair. It
                ' is filled only under OptionAllRadio, and the last part embeds it only when it is
                ' not blank.
                OCX_STabelaOriginalAux = StringResources.GetCachedString(1275634397) & AppSession.GetDatabase().MontaCriteriosSql(Replace(Replace(SGrupo, StringResources.GetCachedString(1275634586), StringResources.GetCachedString(1275634671), 1, -1, CompareMethod.Text), StringResources.GetCachedString(1276180287), StringResources.GetCachedString(1275634683), 1, -1, CompareMethod.Text) & StringResources.GetCachedString(1275634629), True)
                OCX_STabelaOriginalAux = StringResources.GetCachedString(1276645193) & OCX_STabelaOriginalAux & StringResources.GetCachedString(1276644587)
            Else
                OCX_STabelaOriginalAux = String.Empty
            End If

            If Not Me.IncludeCreditRadio.Checked Then
                CarSelect = CarSelect & StringResources.GetCachedString(1276776033)
                CarSelect = CarSelect & StringResources.GetCachedString(1275634484) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1275634512)
                ' Without the cached token in CarWhere, a fragment is appended, and a different
                ' one when CarWhere is blank. With the token present, CarWhere is rewritten by
                ' Replace instead. For a non-empty CarWhere the appended fragment is the same
                ' cached string the movement clause uses when IncludeDebitRadio is checked.
                If InStr(1, CarWhere, StringResources.GetCachedString(1276963359), CompareMethod.Text) <= 0 Then
                    If Trim(CarWhere) <> String.Empty Then
                        CarSelect = CarSelect & CarWhere & StringResources.GetCachedString(1275635576)
                    Else
                        CarSelect = CarSelect & CarWhere & StringResources.GetCachedString(1275633703)
                    End If
                Else
                    CarSelect = CarSelect & Replace(CarWhere, StringResources.GetCachedString(1275634327), StringResources.GetCachedString(1275633677))
                End If
                CarSelect = CarSelect & StringResources.GetCachedString(1276644595) & ocx_strGroup2
            End If
            If Not Me.IncludeDebitRadio.Checked Then
                CarSelect = CarSelect & StringResources.GetCachedString(1276776033)
                CarSelect = CarSelect & StringResources.GetCachedString(1275633776) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1275634066)
                ' Mirrors the block above with the other movement fragment, the one the movement
                ' clause uses when IncludeDebitRadio is not checked, and with the Replace pair
                ' given in the opposite order.
                If InStr(1, CarWhere, StringResources.GetCachedString(1276963359), CompareMethod.Text) <= 0 Then
                    If Trim(CarWhere) <> String.Empty Then
                        CarSelect = CarSelect & CarWhere & StringResources.GetCachedString(1275635472)
                    Else
                        CarSelect = CarSelect & CarWhere & StringResources.GetCachedString(1275634016)
                    End If
                Else
                    CarSelect = CarSelect & Replace(CarWhere, StringResources.GetCachedString(1275633677), StringResources.GetCachedString(1275634327))
                End If
                CarSelect = CarSelect & StringResources.GetCachedString(1276644595) & ocx_strGroup2
            End If

            If Me.OptionAllRadio.Checked Then
                CarSelect = CarSelect & StringResources.GetCachedString(1276776033)
                CarSelect =
                    CarSelect & StringResources.GetCachedString(1275633998) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1275637483) &
                    If(Trim(OCX_STabelaOriginalAux) = String.Empty, String.Empty, StringResources.GetCachedString(1276919283) & OCX_STabelaOriginalAux) &
                    StringResources.GetCachedString(1275637270) & CarWhere & StringResources.GetCachedString(1276644595) & ocx_strGroup2 & StringResources.GetCachedString(1275637694)
            End If
        Else
            ' Without a code only one more part follows: CarWhere and the full range joined by a
            ' cached connector, passed through MontaCriteriosSql, and closed with the same cached
            ' tail as the code branch.
            CarSelect = CarSelect & StringResources.GetCachedString(1276776033)
            CarSelect = CarSelect & StringResources.GetCachedString(1275633998) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1275637729) &
                        AppSession.GetDatabase().MontaCriteriosSql(CarWhere & StringResources.GetCachedString(1275637617) & ocx_strGroup2, True) &
                        StringResources.GetCachedString(1275637694)
        End If
        CarSelect = CarSelect & StringResources.GetCachedString(1276644595) & vsEspecificacoes

        ' Preview and grid receive the same title string, query and seven column masks. Two masks
        ' are a run of 40 "@" characters followed by a cached suffix, and the last one uses
        ' BuildPaddedUnitText.
        If Me.vMostrarTela Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275637592), CarSelect, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276173388), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.fEditor.Fill(StringResources.GetCachedString(1275637592), CarSelect, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276173388), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True)}, True, True, Nothing)
        End If
        Exit Sub

' Any runtime error in the method jumps here and is shown through Geral.ExibeErros.
trata_erro:
        Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Type 1 builder. It uses the same filters as type 0 but puts both dates inside CarWhere
    ''' itself and uses its own cached field fragments. With a code it always chains two more parts,
    ''' one per movement side, whatever the radios, because the radios already shaped CarWhere;
    ''' without a code one part follows. Output mirrors type 0 with ten column masks, whose "@" runs
    ''' are 20 and 36 long.
    ''' </summary>
    Private Sub ocx_ConverterImpresso()
        On Error GoTo trata_erro

        Dim SCriterio, CarWhere As String,
            vsEspecificacoes As String

        Dim ocx_blnBuscaPessoa As Boolean = (Trim(Me.CodeTextBox.Text) <> String.Empty)

        CarWhere = If(Me.NameFilterBox.Text <> String.Empty, StringResources.GetCachedString(1275636977) & AppSession.GetDatabase().CarLike & QuoteSql(Me.NameFilterBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                   If(Me.CodeTextBox.Text <> String.Empty, StringResources.GetCachedString(1275636952) & QuoteSql(Me.CodeTextBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) &
                   Me.ocx_ObterCriterioPessoa(StringResources.GetCachedString(1276689951)) &
                   If(Me.PeriodCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275636792) & Val(Me.PeriodCombo.Text), String.Empty) &
                   If(Me.OptionAllRadio.Checked, String.Empty, If(Me.IncludeDebitRadio.Checked, StringResources.GetCachedString(1275636800), StringResources.GetCachedString(1275636767))) &
                   StringResources.GetCachedString(1275637157) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) & StringResources.GetCachedString(1275637132) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) &
                   Me.ocx_ObterCriterioImpressos() &
                   Me.ocx_ObterCriterioMediaAcesso()

        CarWhere = AppSession.GetDatabase().MontaCriteriosSql(CarWhere, True)

        vsEspecificacoes = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, False, String.Empty)

        vsEspecificacoes = StringResources.GetCachedString(1276551532) & If(vsEspecificacoes <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & vsEspecificacoes

        SCriterio = StringResources.GetCachedString(1275637239) & CarWhere

        If ocx_blnBuscaPessoa Then
            SCriterio = SCriterio & StringResources.GetCachedString(1276776033)
            SCriterio = SCriterio & StringResources.GetCachedString(1275634484) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1275636705)
            ' Same token test as in type 0: without the token a side fragment is appended, and
            ' with it CarWhere is rewritten. The two sides swap the same pair of cached strings in
            ' opposite directions.
            If InStr(1, CarWhere, StringResources.GetCachedString(1276963359), CompareMethod.Text) <= 0 Then
                If Trim(CarWhere) <> String.Empty Then
                    SCriterio = SCriterio & CarWhere & StringResources.GetCachedString(1275636800)
                Else
                    SCriterio = SCriterio & CarWhere & StringResources.GetCachedString(1275636587)
                End If
            Else
                SCriterio = SCriterio & Replace(CarWhere, StringResources.GetCachedString(1275636562), StringResources.GetCachedString(1275635890))
            End If
            SCriterio = SCriterio & StringResources.GetCachedString(1276776033)
            SCriterio = SCriterio & StringResources.GetCachedString(1275633776) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1275635858)
            If InStr(1, CarWhere, StringResources.GetCachedString(1276963359), CompareMethod.Text) <= 0 Then
                If Trim(CarWhere) <> String.Empty Then
                    SCriterio = SCriterio & CarWhere & StringResources.GetCachedString(1275636767)
                Else
                    SCriterio = SCriterio & CarWhere & StringResources.GetCachedString(1275635734)
                End If
            Else
                SCriterio = SCriterio & Replace(CarWhere, StringResources.GetCachedString(1275635890), StringResources.GetCachedString(1275636562))
            End If
        Else
            SCriterio = SCriterio & StringResources.GetCachedString(1276776033)
            SCriterio = SCriterio & StringResources.GetCachedString(1275633998) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData &
                        StringResources.GetCachedString(1275635833) &
                        AppSession.GetDatabase().MontaCriteriosSql(CarWhere & StringResources.GetCachedString(1275636220), True) &
                        StringResources.GetCachedString(1275636003)
        End If
        SCriterio = SCriterio & StringResources.GetCachedString(1276644595) & vsEspecificacoes

        If Me.vMostrarTela Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275635975), SCriterio, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), New String("@"c, 36) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276173388), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276590293), StringResources.GetCachedString(1276680204), StringResources.GetCachedString(1277051744)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.fEditor.Fill(StringResources.GetCachedString(1275635975), SCriterio, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), New String("@"c, 36) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276173388), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276590293), StringResources.GetCachedString(1276680204), StringResources.GetCachedString(1277051744)}, True, True, Nothing)
        End If
        Exit Sub

trata_erro:
        Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Fills the chart series with one point per month from StartDatePicker to EndDatePicker and
    ''' returns True so ocx_Pesquisar shows the chart. Any error shows a message and returns False,
    ''' which makes the caller dispose the ChartBuilder instance. Every point's label is its month's
    ''' date formatted with the same cached pattern.
    ''' </summary>
    Private Function ocx_MontarGrafico() As Boolean
        On Error GoTo trata_erro

        Dim vdataAuxiliar As Date
        Dim VRsTitulosMes As Recordset = Nothing,
            VRsTitulosMesBaixados As Recordset = Nothing
        Dim AchouAtivo, AchouBaixado As Boolean
        Dim VdblNroTitulos As Double,
            vsFiltro As String,
            I As Integer,
            vsSql As String,
            vlstSerieAtivos As New List(Of KeyValuePair(Of String, Double)),
            vlstSerieBaixas As New List(Of KeyValuePair(Of String, Double)),
            vdblMedia As Double,
            VAchouBaixado, VAchouAtivo As Boolean,
            vdataInicial As Date,
            vlstSerieAteleAcessada As New List(Of KeyValuePair(Of String, Double)),
            vlstSerieDiferenca As New List(Of KeyValuePair(Of String, Double)),
            VUltimoDia As Boolean

        vdataInicial = Me.EndDatePicker.Value
        ' Same criterion as type 1, including both dates, the checked items and the optional flag.
        vsFiltro = If(Me.NameFilterBox.Text <> String.Empty, StringResources.GetCachedString(1275636977) & AppSession.GetDatabase().CarLike & QuoteSql(Me.NameFilterBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                   If(Me.CodeTextBox.Text <> String.Empty, StringResources.GetCachedString(1275636952) & QuoteSql(Me.CodeTextBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) &
                   Me.ocx_ObterCriterioPessoa(StringResources.GetCachedString(1276689951)) &
                   If(Me.PeriodCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275636792) & Val(Me.PeriodCombo.Text), String.Empty) &
                   If(Me.OptionAllRadio.Checked, String.Empty, If(Me.IncludeDebitRadio.Checked, StringResources.GetCachedString(1275636800), StringResources.GetCachedString(1275636767))) &
                   StringResources.GetCachedString(1275637157) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) & StringResources.GetCachedString(1275637132) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) &
                   Me.ocx_ObterCriterioImpressos() &
                   Me.ocx_ObterCriterioMediaAcesso()

        vsFiltro = AppSession.GetDatabase().MontaCriteriosSql(vsFiltro, True)

        ' Plain CStr of both dates between cached strings, passed as the last argument of
        ' BeginChart.
        Dim SFiltroDtAq As String = StringResources.GetCachedString(1276267197) & CStr(Me.StartDatePicker.Value) & StringResources.GetCachedString(1277059770) & CStr(Me.EndDatePicker.Value)

        ' Number of months between the pickers. DateDiff counts month boundaries, so 15 January to
        ' 10 July gives 6, and the loop runs for I = 0 to 6, giving seven points. The argument
        ' order yields a negative number, hence Math.Abs.
        Dim qtMeses As Integer = CInt(Math.Abs(DateDiff(DateInterval.Month, Me.EndDatePicker.Value, Me.StartDatePicker.Value)))

        ' AchouAtivo enables the query and series for the IncludeDebitRadio side and AchouBaixado
        ' those for the IncludeCreditRadio side. OptionAllRadio turns on both, and only then is
        ' the difference series built.
        AchouAtivo = Me.IncludeDebitRadio.Checked Or Me.OptionAllRadio.Checked
        AchouBaixado = Me.IncludeCreditRadio.Checked Or Me.OptionAllRadio.Checked

        If AchouAtivo Then
            ' Both queries share the same prefix and tail and differ only in the side fragment
            ' added to the filter. The loop below expects each to return at most one row per
            ' month, in the order the months advance.
            vsSql = StringResources.GetCachedString(1275636051) & AppSession.GetDatabase().MontaCriteriosSql(vsFiltro & StringResources.GetCachedString(1275636800), True) & StringResources.GetCachedString(1275639296)
            Call AppSession.GetDatabase().TBExecutaSql(vsSql, VRsTitulosMes, String.Empty, True, String.Empty, False)
        End If
        If AchouBaixado Then
            vsSql = StringResources.GetCachedString(1275636051) & AppSession.GetDatabase().MontaCriteriosSql(vsFiltro & StringResources.GetCachedString(1275636767), True) & StringResources.GetCachedString(1275639296)
            Call AppSession.GetDatabase().TBExecutaSql(vsSql, VRsTitulosMesBaixados, String.Empty, True, String.Empty, False)
        End If

        ' Walks the months and merges each recordset into its series. A row is consumed only when
        ' its year and month fields equal the current month; otherwise that series gets 0 and the
        ' row waits for a later month. Example: a range starting in January with rows for February
        ' and April gives 0, value, 0, value.
        For I = 0 To qtMeses
            vdataAuxiliar = DateAdd(DateInterval.Month, I, Me.StartDatePicker.Value)

            VdblNroTitulos = 0

            VAchouAtivo = False

            If AchouAtivo Then
                If Not VRsTitulosMes.EOF Then
                    If Val(VRsTitulosMes.Value(StringResources.GetCachedString(1276846205))) = Year(vdataAuxiliar) And Val(VRsTitulosMes.Value(StringResources.GetCachedString(1276943974))) = Month(vdataAuxiliar) Then
                        ' VdblNroTitulos keeps this month's value so the other side's value can be
                        ' subtracted below. The series itself stores the absolute value after
                        ' FormatTwoDecimals and FormatUnitCell.
                        VdblNroTitulos = CDbl(ReportHelper.FormatUnitCell(CStr(VRsTitulosMes.Value(StringResources.GetCachedString(1276267185))), String.Empty, False))
                        vlstSerieAtivos.Add(New KeyValuePair(Of String, Double)(vdataAuxiliar.ToString(StringResources.GetCachedString(1276547840)), CDbl(ReportHelper.FormatUnitCell(CStr(Math.Abs(Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(VRsTitulosMes.Value(StringResources.GetCachedString(1276267185))), String.Empty)))), String.Empty, True))))
                        VRsTitulosMes.MoveNext()
                        VAchouAtivo = True
                    End If
                End If
            End If
            If Not VAchouAtivo Then vlstSerieAtivos.Add(New KeyValuePair(Of String, Double)(vdataAuxiliar.ToString(StringResources.GetCachedString(1276547840)), 0))

            VAchouBaixado = False

            If AchouBaixado Then
                If Not VRsTitulosMesBaixados.EOF Then
                    If Val(VRsTitulosMesBaixados.Value(StringResources.GetCachedString(1276846205))) = Year(vdataAuxiliar) And Val(VRsTitulosMesBaixados.Value(StringResources.GetCachedString(1276943974))) = Month(vdataAuxiliar) Then
                        ' Subtracts the other side's value: 500 and 200 in a month give a
                        ' difference point of 300, and with no row on the first side the
                        ' difference is -200.
                        VdblNroTitulos = VdblNroTitulos - Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(VRsTitulosMesBaixados.Value(StringResources.GetCachedString(1276267185))), String.Empty))
                        vlstSerieBaixas.Add(New KeyValuePair(Of String, Double)(vdataAuxiliar.ToString(StringResources.GetCachedString(1276547840)), CDbl(ReportHelper.FormatUnitCell(CStr(Math.Abs(Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(VRsTitulosMesBaixados.Value(StringResources.GetCachedString(1276267185))), String.Empty)))), String.Empty, True))))
                        VRsTitulosMesBaixados.MoveNext()
                        VAchouBaixado = True
                    End If
                End If
            End If
            If Not VAchouBaixado Then vlstSerieBaixas.Add(New KeyValuePair(Of String, Double)(vdataAuxiliar.ToString(StringResources.GetCachedString(1276547840)), 0))

            ' The difference is stored and reset only when both sides run.
            If AchouAtivo And AchouBaixado Then
                vlstSerieDiferenca.Add(New KeyValuePair(Of String, Double)(vdataAuxiliar.ToString(StringResources.GetCachedString(1276547840)), CDbl(ReportHelper.FormatUnitCell(CStr(VdblNroTitulos), String.Empty, True))))
                VdblNroTitulos = 0
            End If

            vdblMedia = 0
            ' VUltimoDia marks the month that contains the end date. If the end date is not that
            ' month's last day, the balance is read on the end date's day; every other month, and
            ' an end date on a last day, uses the month's last day. Example: ending 15 July reads
            ' July at the 15th and June at the 30th. The date is built from day, month and year
            ' joined by a cached separator and converted with CDate.
            VUltimoDia = (Month(vdataAuxiliar) = Month(vdataInicial) And Year(vdataAuxiliar) = Year(vdataInicial))

            If VUltimoDia And Not (vdataInicial.Day = DataHora.RetornaUltimoDiaMes(vdataAuxiliar)) Then
                vdblMedia = CDbl(ReportHelper.FormatUnitCell(CStr(Numeros.ValEx(ReportHelper.FormatUnitCell(CStr(AccountingRules.GetBalance(Me.CodeTextBox.Text, False, False, CDate(vdataInicial.Day & StringResources.GetCachedString(1276685616) & vdataAuxiliar.Month & StringResources.GetCachedString(1276685616) & vdataAuxiliar.Year), False, 0)), String.Empty, False))), String.Empty, True))
            Else
                vdblMedia = CDbl(ReportHelper.FormatUnitCell(CStr(Numeros.ValEx(ReportHelper.FormatUnitCell(CStr(AccountingRules.GetBalance(Me.CodeTextBox.Text, False, False, CDate(DataHora.RetornaUltimoDiaMes(vdataAuxiliar) & StringResources.GetCachedString(1276685616) & Month(vdataAuxiliar) & StringResources.GetCachedString(1276685616) & Year(vdataAuxiliar)), False, 0)), String.Empty, False))), String.Empty, True))
            End If

            ' One point per month from AccountingRules.GetBalance for CodeTextBox.Text, added
            ' whatever the radios, which is why type 2 refuses an empty code.
            vlstSerieAteleAcessada.Add(New KeyValuePair(Of String, Double)(vdataAuxiliar.ToString(StringResources.GetCachedString(1276547840)), vdblMedia))
        Next

        ' Chart title joins cached text, the code and DescriptionBox.Text.
        Call My.Forms.ChartBuilder.BeginChart(CType(1, Visual.Chart.enChartType), StringResources.GetCachedString(1275639740) & Me.CodeTextBox.Text & StringResources.GetCachedString(1276645201) & Me.DescriptionBox.Text, True, SFiltroDtAq)

        ' Side series are added only for the sides that ran, and the balance series is always
        ' added.
        If AchouBaixado Then Call My.Forms.ChartBuilder.AddSeries(vlstSerieBaixas, System.Drawing.KnownColor.Red, StringResources.GetCachedString(1276547967), 2)
        If AchouAtivo Then Call My.Forms.ChartBuilder.AddSeries(vlstSerieAtivos, System.Drawing.KnownColor.Blue, StringResources.GetCachedString(1276547912), 2)
        If AchouAtivo And AchouBaixado Then Call My.Forms.ChartBuilder.AddSeries(vlstSerieDiferenca, System.Drawing.KnownColor.Lime, StringResources.GetCachedString(1275639705), 2)
        Call My.Forms.ChartBuilder.AddSeries(vlstSerieAteleAcessada, System.Drawing.KnownColor.Magenta, StringResources.GetCachedString(1275639792), 2)

        vlstSerieAtivos = Nothing
        vlstSerieBaixas = Nothing
        vlstSerieAteleAcessada = Nothing
        vlstSerieDiferenca = Nothing

        VRsTitulosMes = Nothing
        VRsTitulosMesBaixados = Nothing

        Return True

trata_erro:
        Geral.ExibeErros(Err.GetException, String.Empty)
        Return False
    End Function

    ''' <summary>
    ''' Type 3 text report, written straight into the preview as pages on both the Query and the
    ''' View path. It lists one block per record: a line with the code, name field, VQtdFisica and
    ''' VQtdFisica times a looked-up value, then one cell per month with that record's month total
    ''' and the total times the same value. Pages are cut by a line budget of 56 counted in qtreg,
    ''' which starts at 0.
    ''' </summary>
    Private Sub ocx_GastosPorSinopseClassificacao()
        Dim qtreg As Integer
        On Error GoTo trata_erro

        Dim CabMes As String,
            I As Integer,
            vsSql As String,
            VRsTitulosMes As Recordset = Nothing,
            DataAuxiliar As Date,
            CarWhere As String,
            vnTotalCtoSecao As Double,
            VNumMesesParaFim As Integer,
            VTitulo As String,
            NumeroCopias2 As Integer,
            vsLegenda As String,
            NumPagina As Integer,
            VRsDadosCtoSecao As Recordset = Nothing

        ' Same month count as the chart: 15 January to 10 July gives 6, so there are seven month
        ' cells per record.
        VNumMesesParaFim = CInt(Math.Abs(DateDiff(DateInterval.Month, Me.EndDatePicker.Value, Me.StartDatePicker.Value)))

        CarWhere = If(Me.NameFilterBox.Text <> String.Empty, StringResources.GetCachedString(1275639752) & AppSession.GetDatabase().CarLike & QuoteSql(Me.NameFilterBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                   If(Me.CodeTextBox.Text <> String.Empty, StringResources.GetCachedString(1276857679) & QuoteSql(Me.CodeTextBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) &
                   Me.ocx_ObterCriterioPessoa(String.Empty) &
                   If(Me.PeriodCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276536291) & Val(Me.PeriodCombo.Text), String.Empty) &
                   If(Me.OptionAllRadio.Checked, String.Empty, If(Me.IncludeDebitRadio.Checked, StringResources.GetCachedString(1276547661), StringResources.GetCachedString(1276551776))) &
                   StringResources.GetCachedString(1275639597) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) & StringResources.GetCachedString(1276351530) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) &
                   Me.ocx_ObterCriterioImpressos() &
                   Me.ocx_ObterCriterioMediaAcesso()

        CarWhere = AppSession.GetDatabase().MontaCriteriosSql(CarWhere, True)

        Dim VQtdFisica As Double,
            vsCabecalho As String,
            vsEspec As String,
            vAcumulador As Double,
            VRsCtoSecao As Double,
            vnTotalGeral As Double,
            vImpressora As Impressao.TextPrinterEsc

        vsEspec = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, True, String.Empty)

        vsSql = StringResources.GetCachedString(1275639561) & CarWhere

        If AppSession.GetDatabase().TBExecutaSql(vsSql, VRsDadosCtoSecao, String.Empty, True, String.Empty, False) > 0 Then
            vnTotalGeral = CDbl(ReportHelper.FormatUnitCell(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {VRsDadosCtoSecao.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing)), String.Empty, False))
        End If

        ' The record query appends a cached tail and the joined ResultList names. Zero rows ends
        ' the method before any page, progress popup or cursor change.
        vsSql = StringResources.GetCachedString(1275638920) & CarWhere & StringResources.GetCachedString(1275639205) & vsEspec

        If AppSession.GetDatabase().TBExecutaSql(vsSql, VRsTitulosMes, String.Empty, True, String.Empty, False) <= 0 Then
            Exit Sub
        End If

        NumPagina = 1
        CabMes = String.Empty

        ' Month dates are computed once into vdtSecao and reused by every record's inner loop.
        ' vtTotSecao stores each month's total over the whole filter from this loop's query.
        Dim vtTotSecao(VNumMesesParaFim) As Double,
            vdtSecao(VNumMesesParaFim) As Date

        For I = 0 To VNumMesesParaFim
            DataAuxiliar = DateAdd(DateInterval.Month, I, Me.StartDatePicker.Value)

            vsSql = StringResources.GetCachedString(1275639561) & AppSession.GetDatabase().MontaCriteriosSql(CarWhere & StringResources.GetCachedString(1275639196) & Year(DataAuxiliar) & StringResources.GetCachedString(1275639240) & Month(DataAuxiliar), True)

            If AppSession.GetDatabase().TBExecutaSql(vsSql, VRsDadosCtoSecao, String.Empty, True, String.Empty, False) > 0 Then
                vnTotalCtoSecao = CDbl(ReportHelper.FormatUnitCell(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {VRsDadosCtoSecao.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing)), String.Empty, False))
            Else
                vnTotalCtoSecao = 0
            End If

            vdtSecao(I) = DataAuxiliar
            vtTotSecao(I) = vnTotalCtoSecao
        Next

        vsLegenda = String.Empty
        ' Legend follows the radios. Because type 3 hides OptionAllRadio and moves its check to
        ' IncludeCreditRadio, the third cached legend is reached only when neither side radio is
        ' checked.
        If Me.IncludeDebitRadio.Checked Then
            vsLegenda = StringResources.GetCachedString(1276547912)
        ElseIf Me.IncludeCreditRadio.Checked Then
            vsLegenda = StringResources.GetCachedString(1276547967)
        Else
            vsLegenda = StringResources.GetCachedString(1277034644)
        End If

        vsCabecalho = StringResources.GetCachedString(1276174529) & Formatacao.FormatEx(CStr(Me.StartDatePicker.Value), StringResources.GetCachedString(1276833962), False, True, False, False) &
                      StringResources.GetCachedString(1276868679) & Formatacao.FormatEx(CStr(Me.EndDatePicker.Value), StringResources.GetCachedString(1276833962), False, True, False, False) &
                      StringResources.GetCachedString(1275639093) & vsLegenda & StringResources.GetCachedString(1275639059) & Me.PeriodCombo.Text & StringResources.GetCachedString(1276837057)

        ' NumeroCopias2 is the line charge each record adds to qtreg: Fix of months/3 plus 1, plus
        ' 1 more when the month count is not a multiple of 3. For 7 months, Fix(7/3) = 2, plus 1
        ' is 3, and 7 Mod 3 = 1 makes it 4. For 6 months it is 2 + 1 = 3 with no remainder.
        NumeroCopias2 = CInt(Fix((VNumMesesParaFim + 1) / 3) + 1)
        If (VNumMesesParaFim + 1) Mod 3 <> 0 Then NumeroCopias2 = NumeroCopias2 + 1

        ' The progress popup is sized by RecordCount and advanced once per record. It is hidden on
        ' both the normal exit and the error exit.
        AppSession.ProgressPopup.Show(VRsTitulosMes.RecordCount, StringResources.GetCachedString(1276207858), String.Empty, True, True)

        Call Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)

        Me.Enabled = False

        ' A page is flushed when qtreg already exceeds 56, when the next record would take it past
        ' 56, or at end of data. The body gets the report header with the page number and two
        ' 134-dash rules prepended, is added to PrintPreviewForm, and the counters reset. The
        ' end-of-data test sits inside this block, so the last page is always flushed before the
        ' loop ends. Example with a charge of 4: after 13 records qtreg is 52, and 52 + 4 = 56 is
        ' not above 56, so a 14th fits; then 56 + 4 = 60 forces a page.
        Do
            If qtreg > 56 Or NumeroCopias2 + qtreg > 56 Or VRsTitulosMes.EOF Then
                CabMes = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1275639159), vsCabecalho, True, NumPagina, True, False, True, False, False, Nothing) &
                         New String("-"c, 134) & StringResources.GetCachedString(1276207630) & Space(82) & StringResources.GetCachedString(1276207716) &
                         New String("-"c, 134) & StringResources.GetCachedString(1276644135) & CabMes

                ' A TextPrinterEsc is created per page from the default printer's text-mode
                ' setting. The preview gets the plain body and, as second argument, the body
                ' prefixed with that printer's Compactado sequence.
                vImpressora = New Impressao.TextPrinterEsc(CType(ReportHelper.IsTextPrintEnabled(AppSession.DefaultPrinter.DeviceName), Impressao.TextPrinterEsc.PadroesImpressaoModoTexto))
                My.Forms.PrintPreviewForm.AddPage(CabMes, vImpressora.Compactado & CabMes, True, False)

                CabMes = String.Empty
                qtreg = 0
                NumPagina = NumPagina + 1

                If VRsTitulosMes.EOF Then Exit Do
            End If

            ' VTitulo is Val of the code field, so the lookups and month queries for this record
            ' use the numeric code.
            VTitulo = CStr(Val(VRsTitulosMes.Value(StringResources.GetCachedString(1276644844))))
            VQtdFisica = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {VRsTitulosMes.Value(StringResources.GetCachedString(1276208059))}, Nothing, Nothing, Nothing))

            ' vAcumulador is the looked-up field for this code, converted by Numeros.ValEx, times
            ' VQtdFisica.
            vAcumulador = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843849), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & VTitulo & StringResources.GetCachedString(1276645316), False)) * VQtdFisica

            CabMes = CabMes & Formatacao.FormatEx(VTitulo, StringResources.GetCachedString(1276829225), False, True, False, False) & StringResources.GetCachedString(1276679867) &
                     Formatacao.FormatEx(CStr(VRsTitulosMes.Value(StringResources.GetCachedString(1276650351))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & Space(47) &
                     Formatacao.FormatEx(CStr(VQtdFisica), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), False, True, False, False) &
                     StringResources.GetCachedString(1276644595) & Formatacao.FormatEx(CStr(vAcumulador), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), False, True, False, False) & StringResources.GetCachedString(1276208029)

            CabMes = CabMes & StringResources.GetCachedString(1276208107)

            ' Each month cell needs its own query for this record, so 20 records over 7 months
            ' issue 140 month queries plus one TBLerCampoTabela lookup per month per record. Each
            ' cell prints the month, the total and the total times VRsCtoSecao. A cached break
            ' string is inserted before the month cells with index 3, 6, 9 and so on.
            For I = 0 To VNumMesesParaFim
                DataAuxiliar = vdtSecao(I)

                VRsCtoSecao = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843849), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & VTitulo & StringResources.GetCachedString(1276645316), False))

                vsSql = StringResources.GetCachedString(1275639561) & AppSession.GetDatabase().MontaCriteriosSql(CarWhere & StringResources.GetCachedString(1275639196) & Year(DataAuxiliar) & StringResources.GetCachedString(1275639240) & Month(DataAuxiliar) & StringResources.GetCachedString(1275636952) & VTitulo & StringResources.GetCachedString(1276645316), True)

                If AppSession.GetDatabase().TBExecutaSql(vsSql, VRsDadosCtoSecao, String.Empty, True, String.Empty, False) > 0 Then
                    vnTotalCtoSecao = CDbl(ReportHelper.FormatUnitCell(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {VRsDadosCtoSecao.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing)), String.Empty, False))
                Else
                    vnTotalCtoSecao = 0
                End If
                If I Mod 3 = 0 And I <> 0 Then CabMes = CabMes & StringResources.GetCachedString(1276207151)
                CabMes = CabMes & Formatacao.Format(CStr(DataAuxiliar), StringResources.GetCachedString(1276207164), False) & StringResources.GetCachedString(1276683989) &
                         Formatacao.FormatEx(CStr(vnTotalCtoSecao), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), False, True, False, False) &
                         StringResources.GetCachedString(1276207119) & Formatacao.FormatEx(CStr(VRsCtoSecao * vnTotalCtoSecao), StringResources.GetCachedString(1276207130) & ReportHelper.BuildDelimiterText(False), False, True, False, False) & StringResources.GetCachedString(1276679545)
            Next

            CabMes = CabMes & StringResources.GetCachedString(1276644135)

            AppSession.ProgressPopup.Update(-1, String.Empty, False)
            ' qtreg grows by the record's line charge, not by 1, which is what ties the page cut
            ' to the number of months.
            qtreg = qtreg + NumeroCopias2

            VRsTitulosMes.MoveNext()
        Loop

        AppSession.ProgressPopup.Hide(True)

        Me.Enabled = True

        Call Visual.Forms.Cursor(Nothing, Nothing)
        Exit Sub

' Restores the same state as the normal exit: popup hidden, form enabled and cursor reset. Pages
' added before the error stay in the preview.
trata_erro:
        Geral.ExibeErros(Err.GetException, String.Empty)
        AppSession.ProgressPopup.Hide(True)
        Me.Enabled = True
        Call Visual.Forms.Cursor(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Type 4 builder: two parts built from the same criterion plus the same cached fragment,
    ''' chained with the joiner and followed by the prefixed ResultList names. The result goes to
    ''' the grid or the preview with nine column masks. From this screen type 4 runs with
    ''' OptionAllRadio on and the first period entry, so CarWhere carries no movement or period
    ''' clause.
    ''' </summary>
    Private Sub ocx_ListarAgrupado()
        On Error GoTo trata_erro

        Dim CarSelect, vsEspec As String

        Dim CarWhere As String = If(Me.NameFilterBox.Text <> String.Empty, StringResources.GetCachedString(1275636977) & AppSession.GetDatabase().CarLike & QuoteSql(Me.NameFilterBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                   If(Me.CodeTextBox.Text <> String.Empty, StringResources.GetCachedString(1275636952) & QuoteSql(Me.CodeTextBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) &
                   Me.ocx_ObterCriterioPessoa(StringResources.GetCachedString(1276689951)) &
                   If(Me.PeriodCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275636792) & Val(Me.PeriodCombo.Text), String.Empty) &
                   If(Me.OptionAllRadio.Checked, String.Empty, If(Me.IncludeDebitRadio.Checked, StringResources.GetCachedString(1275636800), StringResources.GetCachedString(1275636767))) &
                   StringResources.GetCachedString(1275637157) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) & StringResources.GetCachedString(1275637132) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) &
                   Me.ocx_ObterCriterioImpressos() &
                   Me.ocx_ObterCriterioMediaAcesso()

        CarWhere = AppSession.GetDatabase().MontaCriteriosSql(CarWhere, True)

        vsEspec = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, False, String.Empty)

        vsEspec = StringResources.GetCachedString(1275638453) & If(vsEspec <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & vsEspec

        CarSelect = StringResources.GetCachedString(1275638429) & AppSession.GetDatabase().MontaCriteriosSql(CarWhere & StringResources.GetCachedString(1275638610), True) & StringResources.GetCachedString(1275637950)
        CarSelect = CarSelect & StringResources.GetCachedString(1276776033)
        CarSelect = CarSelect & StringResources.GetCachedString(1275637980) & AppSession.GetDatabase().MontaCriteriosSql(CarWhere & StringResources.GetCachedString(1275638610), True) & StringResources.GetCachedString(1275638253)
        CarSelect = CarSelect & StringResources.GetCachedString(1276644595) & vsEspec

        If Me.vMostrarTela Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275638232), CarSelect, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.fEditor.Fill(StringResources.GetCachedString(1275638232), CarSelect, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True)}, True, True, Nothing)
        End If
        Exit Sub

trata_erro:
        Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Type 5 builder. It gets two totals for the start date from ocx_LerTotaisAquisicao and writes
    ''' them into the query text through Numeros.ValExStr, next to several parts that each reuse
    ''' CarWhere. The helper has no error handler of its own, so an error raised inside it lands in
    ''' this method's handler.
    ''' </summary>
    Private Sub ocx_ValAquisicaoSituacaoEconomica()
        Dim vnTotal1, vnTotal2 As Double
        On Error GoTo trata_erro

        Dim CarSelect As String

        Dim CarWhere As String = If(Me.NameFilterBox.Text <> String.Empty, StringResources.GetCachedString(1275636977) & AppSession.GetDatabase().CarLike & QuoteSql(Me.NameFilterBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                   If(Me.CodeTextBox.Text <> String.Empty, StringResources.GetCachedString(1275636952) & QuoteSql(Me.CodeTextBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) &
                   Me.ocx_ObterCriterioPessoa(StringResources.GetCachedString(1276689951)) &
                   If(Me.PeriodCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275636792) & Val(Me.PeriodCombo.Text), String.Empty) &
                   If(Me.OptionAllRadio.Checked, String.Empty, If(Me.IncludeDebitRadio.Checked, StringResources.GetCachedString(1275636800), StringResources.GetCachedString(1275636767))) &
                   StringResources.GetCachedString(1275637157) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) & StringResources.GetCachedString(1275637132) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) &
                   Me.ocx_ObterCriterioImpressos() &
                   Me.ocx_ObterCriterioMediaAcesso()

        CarWhere = AppSession.GetDatabase().MontaCriteriosSql(CarWhere, True)

        Dim vsEspec As String

        vsEspec = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, False, String.Empty)

        vsEspec = StringResources.GetCachedString(1275638030) & If(vsEspec <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & vsEspec

        ocx_LerTotaisAquisicao(Me.StartDatePicker.Value, vnTotal1, vnTotal2)

        CarSelect = StringResources.GetCachedString(1275638081) & CarWhere & StringResources.GetCachedString(1275641658)
        CarSelect = CarSelect & StringResources.GetCachedString(1275641004) & CarWhere & StringResources.GetCachedString(1275641202)
        CarSelect = CarSelect & StringResources.GetCachedString(1275640493) & Numeros.ValExStr(CStr(vnTotal1), True) & StringResources.GetCachedString(1275640360) & Numeros.ValExStr(CStr(vnTotal2), True) & StringResources.GetCachedString(1275640320)
        CarSelect = CarSelect & StringResources.GetCachedString(1275640429) & CarWhere & StringResources.GetCachedString(1275640653)
        CarSelect = CarSelect & StringResources.GetCachedString(1275639994) & CarWhere
        CarSelect = CarSelect & StringResources.GetCachedString(1275640223) & Numeros.ValExStr(CStr(vnTotal1), True) & StringResources.GetCachedString(1275643557) & Numeros.ValExStr(CStr(vnTotal2), True) & StringResources.GetCachedString(1275643435) & CarWhere
        CarSelect = CarSelect & StringResources.GetCachedString(1276644595) & vsEspec

        If Me.vMostrarTela Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275643478), CarSelect, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276680308), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276173388), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276244132)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.fEditor.Fill(StringResources.GetCachedString(1275643478), CarSelect, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276680308), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276173388), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276244132)}, True, True, Nothing)
        End If
        Exit Sub

trata_erro:
        Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Returns two totals through ByRef for the name, code, person, period and movement conditions
    ''' plus one cached date condition on vdData. It leaves out the checked-item and optional-flag
    ''' conditions. Both totals are reset to 0 first, so a query with no rows yields 0 and 0. The
    ''' values are read through a late-bound call on Numeros whose member name is a cached string.
    ''' </summary>
    Private Sub ocx_LerTotaisAquisicao(ByVal vdData As Date, ByRef vnTotal1 As Double, ByRef vnTotal2 As Double)
        Dim vrsDados As Recordset = Nothing
        Dim vsSql As String

        Dim CarWhere As String = If(Me.NameFilterBox.Text <> String.Empty, StringResources.GetCachedString(1275636977) & AppSession.GetDatabase().CarLike & QuoteSql(Me.NameFilterBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                   If(Me.CodeTextBox.Text <> String.Empty, StringResources.GetCachedString(1275636952) & QuoteSql(Me.CodeTextBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) &
                   Me.ocx_ObterCriterioPessoa(StringResources.GetCachedString(1276689951)) &
                   If(Me.PeriodCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275636792) & Val(Me.PeriodCombo.Text), String.Empty) &
                   If(Me.OptionAllRadio.Checked, String.Empty, If(Me.IncludeDebitRadio.Checked, StringResources.GetCachedString(1275636800), StringResources.GetCachedString(1275636767))) &
                   StringResources.GetCachedString(1275643887) & AppSession.GetDatabase().CDataDB(CStr(vdData), True)

        CarWhere = AppSession.GetDatabase().MontaCriteriosSql(CarWhere, True)

        vnTotal1 = 0
        vnTotal2 = 0

        vsSql = StringResources.GetCachedString(1275643857) & CarWhere

        If AppSession.GetDatabase().TBExecutaSql(vsSql, vrsDados, String.Empty, True, String.Empty, False) > 0 Then
            vnTotal1 = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {vrsDados.Value(StringResources.GetCachedString(1275643110))}, Nothing, Nothing, Nothing))
            vnTotal2 = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {vrsDados.Value(StringResources.GetCachedString(1275643128))}, Nothing, Nothing, Nothing))
        End If

        vrsDados = Nothing
    End Sub

    ''' <summary>
    ''' Type 6 builder: one query bounded only by StartDatePicker, consistent with the hidden
    ''' EndDatePicker for this type. It is followed by the ResultList names, joined with the True
    ''' flag and no prefix, and uses four column masks.
    ''' </summary>
    Private Sub ocx_TotaisPorCodigo()
        On Error GoTo trata_erro

        Dim CarSelect As String

        Dim CarWhere As String = If(Me.NameFilterBox.Text <> String.Empty, StringResources.GetCachedString(1275636977) & AppSession.GetDatabase().CarLike & QuoteSql(Me.NameFilterBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                   If(Me.CodeTextBox.Text <> String.Empty, StringResources.GetCachedString(1275636952) & QuoteSql(Me.CodeTextBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) &
                   Me.ocx_ObterCriterioPessoa(StringResources.GetCachedString(1276689951)) &
                   If(Me.PeriodCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275636792) & Val(Me.PeriodCombo.Text), String.Empty) &
                   If(Me.OptionAllRadio.Checked, String.Empty, If(Me.IncludeDebitRadio.Checked, StringResources.GetCachedString(1275636800), StringResources.GetCachedString(1275636767))) &
                   StringResources.GetCachedString(1275637132) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) &
                   Me.ocx_ObterCriterioImpressos() &
                   Me.ocx_ObterCriterioMediaAcesso()

        CarWhere = AppSession.GetDatabase().MontaCriteriosSql(CarWhere, True)

        Dim vsEspec As String

        vsEspec = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, True, String.Empty)

        CarSelect = StringResources.GetCachedString(1275643080) & CarWhere & StringResources.GetCachedString(1275643375)
        CarSelect = CarSelect & StringResources.GetCachedString(1276644595) & vsEspec

        If Me.vMostrarTela Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275643191), CarSelect, New String() {StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.fEditor.Fill(StringResources.GetCachedString(1275643191), CarSelect, New String() {StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True)}, True, True, Nothing)
        End If
        Exit Sub

trata_erro:
        Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Type 7 builder: two parts over the same start-date-only criterion, followed by the
    ''' ResultList names with a cached prefix. The first column mask is the text "-1".
    ''' </summary>
    Private Sub ocx_GastosPorAssinatura()
        On Error GoTo trata_erro

        Dim CarSelect, vsEspec As String

        Dim CarWhere As String = If(Me.NameFilterBox.Text <> String.Empty, StringResources.GetCachedString(1275636977) & AppSession.GetDatabase().CarLike & QuoteSql(Me.NameFilterBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                   If(Me.CodeTextBox.Text <> String.Empty, StringResources.GetCachedString(1275636952) & QuoteSql(Me.CodeTextBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) &
                   Me.ocx_ObterCriterioPessoa(StringResources.GetCachedString(1276689951)) &
                   If(Me.PeriodCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275636792) & Val(Me.PeriodCombo.Text), String.Empty) &
                   If(Me.OptionAllRadio.Checked, String.Empty, If(Me.IncludeDebitRadio.Checked, StringResources.GetCachedString(1275636800), StringResources.GetCachedString(1275636767))) &
                   StringResources.GetCachedString(1275637132) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) &
                   Me.ocx_ObterCriterioImpressos() &
                   Me.ocx_ObterCriterioMediaAcesso()

        CarWhere = AppSession.GetDatabase().MontaCriteriosSql(CarWhere, True)

        vsEspec = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, False, String.Empty)

        vsEspec = StringResources.GetCachedString(1277045744) & If(vsEspec = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & vsEspec

        CarSelect = StringResources.GetCachedString(1275643162) & CarWhere & StringResources.GetCachedString(1275642456)
        CarSelect = CarSelect & StringResources.GetCachedString(1275642677) & CarWhere
        CarSelect = CarSelect & StringResources.GetCachedString(1276644595) & vsEspec

        If Me.vMostrarTela Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275641973), CarSelect, New String() {CStr(-1), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(False, True)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.fEditor.Fill(StringResources.GetCachedString(1275641973), CarSelect, New String() {CStr(-1), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(False, True)}, True, True, Nothing)
        End If
        Exit Sub

trata_erro:
        Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Type 8 HTML report, added to the preview on both the Query and the View path. One query
    ''' lists rows under the filter; for each row two more queries, which differ only in one cached
    ''' fragment and use EndDatePicker, add three cells each, or three placeholder cells when they
    ''' return nothing. A final computed cell closes the row, and the table is paged through
    ''' XHtml.GeraHtmlPaginadoTabela under the report header.
    ''' </summary>
    Private Sub ocx_ReservarPorTitulo()
        On Error GoTo trata_erro

        Dim vsDados As System.Text.StringBuilder
        Dim VRsTitulosMes As Recordset
        Dim VRsEstados As Recordset = Nothing
        VRsTitulosMes = Nothing
        Dim nSomaDiaria As Double
        Dim vsSql As String

        Dim vsCriterio As String = If(Me.NameFilterBox.Text <> String.Empty, StringResources.GetCachedString(1275636977) & AppSession.GetDatabase().CarLike & QuoteSql(Me.NameFilterBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                   If(Me.CodeTextBox.Text <> String.Empty, StringResources.GetCachedString(1275636952) & QuoteSql(Me.CodeTextBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) &
                   Me.ocx_ObterCriterioPessoa(StringResources.GetCachedString(1276689951)) &
                   If(Me.PeriodCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275636792) & Val(Me.PeriodCombo.Text), String.Empty) &
                   If(Me.OptionAllRadio.Checked, String.Empty, If(Me.IncludeDebitRadio.Checked, StringResources.GetCachedString(1275636800), StringResources.GetCachedString(1275636767))) &
                   StringResources.GetCachedString(1275637157) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) & StringResources.GetCachedString(1275637132) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) &
                   Me.ocx_ObterCriterioImpressos() &
                   Me.ocx_ObterCriterioMediaAcesso()

        vsCriterio = AppSession.GetDatabase().MontaCriteriosSql(vsCriterio, True)

        Dim vsEspecificacoes As String

        vsEspecificacoes = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, True, String.Empty)

        vsSql = StringResources.GetCachedString(1275642290) & vsCriterio & StringResources.GetCachedString(1276644595) & vsEspecificacoes

        ' Header row assembled from cached cell strings, some of them repeated, before any data
        ' rows.
        vsDados = New System.Text.StringBuilder(StringResources.GetCachedString(1275642115))
        vsDados.Append(StringResources.GetCachedString(1275642124))
        vsDados.Append(StringResources.GetCachedString(1275642212))
        vsDados.Append(StringResources.GetCachedString(1275642190))
        vsDados.Append(StringResources.GetCachedString(1275642212))
        vsDados.Append(StringResources.GetCachedString(1275642212))
        vsDados.Append(StringResources.GetCachedString(1275642190))
        vsDados.Append(StringResources.GetCachedString(1275642212))
        vsDados.Append(StringResources.GetCachedString(1275642212))
        vsDados.Append(StringResources.GetCachedString(1275645617))

        If AppSession.GetDatabase().TBExecutaSql(vsSql, VRsEstados, String.Empty, True, String.Empty, False) > 0 Then
            Do While VRsEstados.EOF = False

                ' Each row opens with one cell that joins two fields of the outer recordset.
                vsDados.Append(StringResources.GetCachedString(1275645571) & VRsEstados.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1275645594) & VRsEstados.Value(StringResources.GetCachedString(1276857142)) & StringResources.GetCachedString(1276679197))
                ' nSomaDiaria starts at 0 for every row. The first query stores minus its value;
                ' the second, only if the first left a non-zero value, replaces it with the second
                ' value minus the absolute first. The last cell shows a cached string when the
                ' result is 0 or less, otherwise two decimals. Example: 30 then 50 gives -30, then
                ' 20; 30 with no second row leaves -30 and the cached string; no first row leaves
                ' 0 and the cached string.
                nSomaDiaria = 0

                vsSql = CStr(StringResources.GetCachedString(1275645673) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) & StringResources.GetCachedString(1275645879) & VRsEstados.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645316) &
                        StringResources.GetCachedString(1275645931) & StringResources.GetCachedString(1275645911) & StringResources.GetCachedString(1275645703))

                If AppSession.GetDatabase().TBExecutaSql(vsSql, VRsTitulosMes, String.Empty, True, String.Empty, False) > 0 Then
                    ' A found row adds three cells: two fields joined by a cached separator, a
                    ' date field formatted by a late-bound Formatacao call with date-format value
                    ' 3, and an amount with two decimals.
                    vsDados.Append(StringResources.GetCachedString(1276885811) & VRsTitulosMes.Value(StringResources.GetCachedString(1276647699)) & StringResources.GetCachedString(1276685616) & VRsTitulosMes.Value(StringResources.GetCachedString(1276846295)) & StringResources.GetCachedString(1276679197))
                    vsDados.Append(StringResources.GetCachedString(1276885811) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220), New Object() {VRsTitulosMes.Value(StringResources.GetCachedString(1276822729)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276679197))
                    vsDados.Append(StringResources.GetCachedString(1276885811) & ReportHelper.FormatTwoDecimals(CStr(VRsTitulosMes.Value(StringResources.GetCachedString(1276893796))), StringResources.GetCachedString(1276834650)) & StringResources.GetCachedString(1276679197))
                    nSomaDiaria = CDbl(-NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {VRsTitulosMes.Value(StringResources.GetCachedString(1276893796))}, Nothing, Nothing, Nothing))
                Else
                    vsDados.Append(StringResources.GetCachedString(1275645818))
                    vsDados.Append(StringResources.GetCachedString(1275645818))
                    vsDados.Append(StringResources.GetCachedString(1275645818))
                End If
                VRsTitulosMes = Nothing

                vsSql = CStr(StringResources.GetCachedString(1275645673) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDatePicker.Value), True) & StringResources.GetCachedString(1275645879) & VRsEstados.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645316) &
                        StringResources.GetCachedString(1275645931) & StringResources.GetCachedString(1275645769) & StringResources.GetCachedString(1275645703))

                If AppSession.GetDatabase().TBExecutaSql(vsSql, VRsTitulosMes, String.Empty, True, String.Empty, False) > 0 Then
                    vsDados.Append(StringResources.GetCachedString(1276885811) & VRsTitulosMes.Value(StringResources.GetCachedString(1276647699)) & StringResources.GetCachedString(1276685616) & VRsTitulosMes.Value(StringResources.GetCachedString(1276846295)) & StringResources.GetCachedString(1276679197))
                    vsDados.Append(StringResources.GetCachedString(1276885811) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220), New Object() {VRsTitulosMes.Value(StringResources.GetCachedString(1276822729)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276679197))
                    vsDados.Append(StringResources.GetCachedString(1276885811) & ReportHelper.FormatTwoDecimals(CStr(VRsTitulosMes.Value(StringResources.GetCachedString(1276893796))), StringResources.GetCachedString(1276834650)) & StringResources.GetCachedString(1276679197))
                    If nSomaDiaria <> 0 Then
                        nSomaDiaria = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {VRsTitulosMes.Value(StringResources.GetCachedString(1276893796))}, Nothing, Nothing, Nothing) - Math.Abs(nSomaDiaria))
                    End If
                Else
                    vsDados.Append(StringResources.GetCachedString(1275645818))
                    vsDados.Append(StringResources.GetCachedString(1275645818))
                    vsDados.Append(StringResources.GetCachedString(1275645818))
                End If
                VRsTitulosMes = Nothing

                vsDados.Append(StringResources.GetCachedString(1276885811) & If(nSomaDiaria <= 0, StringResources.GetCachedString(1276864486), ReportHelper.FormatTwoDecimals(CStr(nSomaDiaria), StringResources.GetCachedString(1276834650))) & StringResources.GetCachedString(1276681040))

                VRsEstados.MoveNext()
            Loop
        End If

        VRsEstados = Nothing

        Call My.Forms.PrintPreviewForm.AddPage(XHtml.GeraHtmlPaginadoTabela(StringResources.GetCachedString(1275645118), String.Empty, StringResources.GetCachedString(1275645153), vsDados.ToString,
                                                                            ReportHelper.BuildReportHeader(StringResources.GetCachedString(1275645118), String.Empty, True, -1, True, True, True, False, False, Nothing),
                                                                            8, True, False, String.Empty, 8, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), String.Empty),
                                               String.Empty, True, False)

        vsDados = Nothing

        Exit Sub

trata_erro:
        Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Type 9 builder. The code, checked items and optional flag go into vsFiltroCodigo, while
    ''' name, person, period, movement and the start date go into vsCriterio. vsCriterio is then
    ''' wrapped in cached strings as vsSubCriterio and reused several times. vsBase holds the start
    ''' date between cached strings. Each field variant replaces two cached tokens in it: the first
    ''' with one of three cached names, the second with a cached tail for vsCampo1 to vsCampo3 or
    ''' with nothing for the vsCampoAnterior variants.
    ''' </summary>
    Private Sub ocx_ReservasAtivas()
        On Error GoTo trata_erro

        Dim vsSubCriterio, vsSql As String

        Dim vsFiltroCodigo As String = If(Me.CodeTextBox.Text <> String.Empty, StringResources.GetCachedString(1276180112) & QuoteSql(Me.CodeTextBox.Text) & StringResources.GetCachedString(1276645316), String.Empty) &
                                       Me.ocx_ObterCriterioImpressos() &
                                       Me.ocx_ObterCriterioMediaAcesso()

        Dim vsCampoAnterior1, vsEspec As String

        Dim vsCriterio As String = If(Me.NameFilterBox.Text <> String.Empty, StringResources.GetCachedString(1275636977) & AppSession.GetDatabase().CarLike & QuoteSql(Me.NameFilterBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) &
                   Me.ocx_ObterCriterioPessoa(StringResources.GetCachedString(1276689951)) &
                   If(Me.PeriodCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275636792) & Val(Me.PeriodCombo.Text), String.Empty) &
                   If(Me.OptionAllRadio.Checked, String.Empty, If(Me.IncludeDebitRadio.Checked, StringResources.GetCachedString(1275636800), StringResources.GetCachedString(1275636767))) &
                   StringResources.GetCachedString(1275637132) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True)

        Dim vsCampo1, vsSubSelect, vsCampo2, vsCampoAnterior2, vsCampo3, vsCampoAnterior3 As String

        vsEspec = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, True, String.Empty)

        Dim vsBase As String = StringResources.GetCachedString(1275645044) & AppSession.GetDatabase().CDataDB(CStr(Me.StartDatePicker.Value), True) & StringResources.GetCachedString(1275645286)

        vsCampo1 = Replace(Replace(vsBase, StringResources.GetCachedString(1275644664), StringResources.GetCachedString(1276340401)), StringResources.GetCachedString(1275644618), StringResources.GetCachedString(1275644629))
        vsCampoAnterior1 = Replace(Replace(vsBase, StringResources.GetCachedString(1275644664), StringResources.GetCachedString(1276340401)), StringResources.GetCachedString(1275644618), String.Empty)
        vsSubCriterio = StringResources.GetCachedString(1275644467) & vsCriterio & StringResources.GetCachedString(1276644587)
        vsSubSelect = vsSubCriterio & StringResources.GetCachedString(1275644811)
        vsCampo2 = Replace(Replace(vsBase, StringResources.GetCachedString(1275644664), StringResources.GetCachedString(1276842649)), StringResources.GetCachedString(1275644618), StringResources.GetCachedString(1275644896))
        vsCampoAnterior2 = Replace(Replace(vsBase, StringResources.GetCachedString(1275644664), StringResources.GetCachedString(1276842649)), StringResources.GetCachedString(1275644618), String.Empty)
        vsCampo3 = Replace(Replace(vsBase, StringResources.GetCachedString(1275644664), StringResources.GetCachedString(1276842891)), StringResources.GetCachedString(1275644618), StringResources.GetCachedString(1275644916))
        vsCampoAnterior3 = Replace(Replace(vsBase, StringResources.GetCachedString(1275644664), StringResources.GetCachedString(1276842891)), StringResources.GetCachedString(1275644618), String.Empty)

        ' The code filter gets a condition built on vsSubCriterio and goes through
        ' MontaCriteriosSql; it ends the assembled query just before the joined ResultList names.
        vsFiltroCodigo = AppSession.GetDatabase().MontaCriteriosSql(vsFiltroCodigo & StringResources.GetCachedString(1276898440) & vsSubCriterio & StringResources.GetCachedString(1275644875), True)

        vsSql = StringResources.GetCachedString(1275644881) & vsSubSelect & StringResources.GetCachedString(1276644857) & vsCampo1 & StringResources.GetCachedString(1276644857) & vsCampo2 &
                StringResources.GetCachedString(1275644790) & vsSubCriterio & StringResources.GetCachedString(1276682617) & vsCampoAnterior1 & StringResources.GetCachedString(1275644799) & vsCampoAnterior2 &
                StringResources.GetCachedString(1275644741) & vsCampo3 &
                StringResources.GetCachedString(1275644790) & vsSubCriterio & StringResources.GetCachedString(1276682617) & vsCampoAnterior1 & StringResources.GetCachedString(1275644799) & vsCampoAnterior3 &
                StringResources.GetCachedString(1275644070) & vsFiltroCodigo
        vsSql = vsSql & StringResources.GetCachedString(1276644595) & vsEspec

        If Me.vMostrarTela Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275644045), vsSql, New String() {StringResources.GetCachedString(1276834912), New String("@"c, 36) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Me.fEditor.Fill(StringResources.GetCachedString(1275644045), vsSql, New String() {StringResources.GetCachedString(1276834912), New String("@"c, 36) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, True, True, Nothing)
        End If
        Exit Sub

trata_erro:
        Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

#End Region

End Class
