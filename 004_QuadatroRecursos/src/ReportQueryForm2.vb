' Form that filters records by a person code, a numeric code, an item code and a date range, then
' shows the results either in the on-form grid or in a print preview. Load runs Initialize once,
' which fills the period list; each period choice refills a checkable list whose checked entries
' become part of the query. The Query and View buttons both go through ExecuteQuery, which sets
' the shared flags viewDirectly and queryFailed, asks for a print mode in view mode, and
' dispatches on the period to one of three Run methods. Each Run method builds criteria text from
' the filters and sends the SQL to the grid or the preview form. On error it sets queryFailed so
' ExecuteQuery skips finishing the print output.
Imports NORRARA
Imports QUAVOTRA
Imports NORRARA.Visual

Partial Public NotInheritable Class ReportQueryForm2
    ''' <summary>
    ''' Chosen only when viewing directly; ExecuteQuery hands it to FinishPrintOutput after the Run
    ''' method has configured the preview, and it is not read in grid mode.
    ''' </summary>
    Private printMode As ModosImpressao
    ''' <summary>
    ''' Copied from ExecuteQuery's argument so the Run methods, which take no parameters, know
    ''' whether to send their SQL to PrintPreviewForm or to the on-form grid.
    ''' </summary>
    Private viewDirectly As Boolean
    ''' <summary>
    ''' Set by a Run method when its query could not be built or run.
    ''' </summary>
    Private queryFailed As Boolean
    ''' <summary>
    ''' Created in Initialize; every Run method in grid mode calls Fill on it, so Initialize must
    ''' have run first, which Load ensures.
    ''' </summary>
    Private queryGrid As GridBinder

    ''' <summary>
    ''' Public status that ExecuteQuery compares with SituacaoConsultas.OK; this class only reads
    ''' it.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas

    ''' <summary>
    ''' Sets the icon, records history with the form's title and name, then runs first-time setup.
    ''' </summary>
    Private Sub ReportQueryForm2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        My.Forms.MainForm.GravaHistorico(Me.Text, Me.Name, False)
        Initialize()
    End Sub

    ''' <summary>
    ''' Records history a second time on close, then disposes the form.
    ''' </summary>
    Private Sub ReportQueryForm2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.GravaHistorico(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' The Static flag lives per form instance, so setup runs once per instance unless vForcaRedef
    ''' is True. A forced rerun resets the dates, the period list and the filter boxes, and creates
    ''' a new GridBinder.
    ''' </summary>
    Public Sub Initialize(Optional ByVal vForcaRedef As Boolean = False)
        Static initialized As Boolean
        If vForcaRedef OrElse Not initialized Then
            EndDatePicker.Value = Today
            ' Default window is the 30 days ending today, e.g. if today is day 40 of the year the
            ' start is day 10.
            StartDatePicker.Value = DateAdd(DateInterval.Day, -30, Today)
            PeriodComboBox.Items.Clear()
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276172603))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276172561))
            PeriodComboBox.Items.Add(StringResources.GetCachedString(1276172661))
            ' Items.Clear leaves SelectedIndex at -1, so setting 0 here raises
            ' SelectedIndexChanged, which fills ResultListView for the first period.
            PeriodComboBox.SelectedIndex = 0

            ' Ties each filter box to its search button and link label; the person code is text,
            ' the other two are numeric.
            PersonCodeTextBox.Configura(TiposDados.Texto, PersonSearchButton, PersonLinkLabel, 0, False)
            CodeTextBox.Configura(TiposDados.Numerico, CodeSearchButton, CodeLinkLabel, 0, False)
            ItemCodeTextBox.Configura(TiposDados.Numerico, ItemSearchButton, ItemLinkLabel, 0, False)

            'Instancia objeto para manipulação de consulta
            queryGrid = New GridBinder
            ' Binds the helper to ResultGrid; the Run methods later fill it in grid mode.
            queryGrid.Initialize(ResultGrid, False)

            FormStateHelpers.HookFormClosingSave(Me)

            initialized = True
        End If
    End Sub

    Private Sub ItemSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemSearchButton.Click
        ' The lookup dialog targets the paired text box; if it changes that box, its TextChanged
        ' handler refreshes the name shown beside it.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), ItemCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub CodeSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub PersonSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PersonSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), PersonCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub PeriodComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PeriodComboBox.SelectedIndexChanged
        ' A new period resets the list, re-enables the person filter and restores the OK status
        ' style before the period-specific entries are added.
        ResultListView.Items.Clear()
        PersonCodeTextBox.Enabled = True
        PersonLinkLabel.Enabled = True
        PersonSearchButton.Enabled = True
        PersonNameTextBox.Enabled = True
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.OK)

        ' Val reads only a leading number from the selected item's text, so the branch follows
        ' that text rather than SelectedIndex. Text with no leading number yields 0 and takes the
        ' first branch. The same conversion picks the Run method in ExecuteQuery and the column in
        ' ResultGrid_DblClick, so all three must agree.
        Select Case CDbl(Val(PeriodComboBox.Text))
            ' Five entries for period 0 and two each for periods 1 and 2; any other value leaves
            ' the list empty.
            Case 0
                ResultListView.Items.Add(StringResources.GetCachedString(1276924333), StringResources.GetCachedString(1276907837), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1276923971), StringResources.GetCachedString(1277095581), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1276924366), StringResources.GetCachedString(1276172389), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1276924301), StringResources.GetCachedString(1276846175), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1276172735), StringResources.GetCachedString(1276847112), String.Empty)
            Case 1
                ResultListView.Items.Add(StringResources.GetCachedString(1276172702), StringResources.GetCachedString(1276847112), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1276172743), StringResources.GetCachedString(1276172389), String.Empty)
            Case 2
                ResultListView.Items.Add(StringResources.GetCachedString(1276172583), StringResources.GetCachedString(1276907837), String.Empty)
                ResultListView.Items.Add(StringResources.GetCachedString(1277100940), StringResources.GetCachedString(1276847112), String.Empty)
        End Select

        ' Starts with every entry checked, so a query run without touching the list includes all
        ' of them.
        ResultListView.CheckAll(True)
    End Sub

    Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        ' Query button: results go into the on-form grid.
        ExecuteQuery(False)
    End Sub

    Private Sub ViewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        ' View button: asks for a print mode and sends the results to the preview form.
        ExecuteQuery(True)
    End Sub

    Private Sub ExecuteQuery(ByVal vVisualizaDireto As Boolean)
        ' Both flags are set before any Run method, so they describe this run only; clearing
        ' queryFailed keeps an earlier failure from blocking this run's print.
        viewDirectly = vVisualizaDireto
        queryFailed = False
        ' Disabled while the query runs; both the cancel exit and the normal path below re-enable
        ' it.
        Me.Enabled = False

        'IMPRESSÃO PARA PREVIEW, MAS PREPARA PARA IMPRIMIR POSTERIORMENTE
        Select Case CDbl(Val(PeriodComboBox.Text))
            ' Each branch asks for a print mode only in view mode, and choosing Cancelado stops
            ' before any SQL is built. A period value with no matching case runs nothing and just
            ' re-enables the form.
            Case 0
                If vVisualizaDireto Then
                    printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If printMode = ModosImpressao.Cancelado Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                RunDetailedQuery()
            Case 1
                If vVisualizaDireto Then
                    printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If printMode = ModosImpressao.Cancelado Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                RunPeriodQuery()
            Case 2
                If vVisualizaDireto Then
                    printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If printMode = ModosImpressao.Cancelado Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                RunGroupedQuery()
        End Select

        Me.Enabled = True
        'Retira a mensagem de cálculo, caso tenha sido atribuída pela consulta (somente se não estiver sendo impresso agora; caso contrário mostra a mensagem durante todo o tempo de impressão)
        If Not vVisualizaDireto And Me.vConsultaOk = SituacaoConsultas.OK Then FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Pronta)
        ' Uses the print mode chosen at the start of this same run.
        If vVisualizaDireto AndAlso Not queryFailed Then ReportHelper.FinishPrintOutput(printMode, True, False, False, String.Empty, False)

        ' Brings this form back to the front and restores focus after the preview or grid work.
        Me.BringToFront()
        Forms.Foco(CType(Me, Control), True, True)
    End Sub

    ''' <summary>
    ''' Grouped query: SQL made of three segments joined by the same separator resource, each
    ''' repeating the same criteria. The database's CarData value is inserted twice in each of the
    ''' last two segments, and the checked statuses end the last one.
    ''' </summary>
    Private Sub RunGroupedQuery()
        On Error GoTo ErrorHandler
        Dim sql As String
        Dim criteria As String
        ' Filters join in a fixed order: the person code with single quotes doubled, then the code
        ' and item code only when Val is nonzero, then the end and start dates formatted by
        ' CDataDB. Val drops trailing text, so "12ab" gives 12, while empty or non-numeric text
        ' gives 0 and omits that filter.
        criteria = If(PersonCodeTextBox.Text <> String.Empty, StringResources.GetCachedString(1276176042) & PersonCodeTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & If(Val(CodeTextBox.Text) <> 0, StringResources.GetCachedString(1276176009) & CType(Val(CodeTextBox.Text), String), String.Empty) & If(Val(ItemCodeTextBox.Text) <> 0, StringResources.GetCachedString(1276176108) & CType(Val(ItemCodeTextBox.Text), String), String.Empty) & StringResources.GetCachedString(1276176086) & AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True) & StringResources.GetCachedString(1276175929) & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True)
        ' The raw criteria text goes through MontaCriteriosSql before use; all three Run methods
        ' build and convert it the same way.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        'Definição do critério IN estático da consulta, de acordo com as opções marcadas
        Dim statuses As String
        ' Unlike the other two Run methods, this one passes False to JoinCheckedItemNames.
        statuses = FormStateHelpers.JoinCheckedItemNames(ResultListView, False, String.Empty)
        ' The separator resource is inserted only when at least one entry is checked, so with none
        ' checked only the prefix remains.
        statuses = StringResources.GetCachedString(1276175968) & If(statuses <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & statuses

        'Montagem da consulta SQL com base nos critérios recebidos
        sql = StringResources.GetCachedString(1276175939) & criteria
        sql &= StringResources.GetCachedString(1276776033)
        sql &= StringResources.GetCachedString(1276176156) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276176251) & criteria & StringResources.GetCachedString(1276175402)
        sql &= StringResources.GetCachedString(1276776033)
        sql &= StringResources.GetCachedString(1276175363) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276642705) & AppSession.GetDatabase().CarData & StringResources.GetCachedString(1276175390) & criteria & StringResources.GetCachedString(1276644595) & statuses

        If viewDirectly Then
            ' The same format array is passed to the preview here and to the grid below, so change
            ' both together. Entries starting with a run of '@' characters, 40 here, are built at
            ' runtime with New String.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276175870), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276175665) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1277035345)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            queryGrid.Fill(StringResources.GetCachedString(1276175870), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276175665) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1277035345)}, True, True, Nothing)
        End If

        Exit Sub

' Errors are shown and the method returns normally, so ExecuteQuery still re-enables the form;
' queryFailed keeps it from finishing a print output this run never configured.
ErrorHandler:
        Dim Erro As Exception
        Dim ErroNumero As Integer
        ErroNumero = Err.Number
        Erro = Err.GetException
        queryFailed = True
        Call Geral.ExibeErros(Erro, String.Empty)
    End Sub

    ''' <summary>
    ''' Detailed query: a single SQL string made of a prefix, the shared criteria, a joining
    ''' resource and the checked statuses.
    ''' </summary>
    Private Sub RunDetailedQuery()
        On Error GoTo ErrorHandler
        Dim criteria As String
        criteria = If(PersonCodeTextBox.Text <> String.Empty, StringResources.GetCachedString(1276176042) & PersonCodeTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & If(Val(CodeTextBox.Text) <> 0, StringResources.GetCachedString(1276176009) & CType(Val(CodeTextBox.Text), String), String.Empty) & If(Val(ItemCodeTextBox.Text) <> 0, StringResources.GetCachedString(1276176108) & CType(Val(ItemCodeTextBox.Text), String), String.Empty) & StringResources.GetCachedString(1276176086) & AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True) & StringResources.GetCachedString(1276175929) & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True)
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        'Montagem da consulta SQL com base nos critérios recebidos
        Dim statuses, sql As String
        statuses = FormStateHelpers.JoinCheckedItemNames(ResultListView, True, String.Empty)
        sql = StringResources.GetCachedString(1276175619) & criteria & StringResources.GetCachedString(1276644595) & statuses

        If viewDirectly Then
            ' Ten-column layout; as in the grouped query, this array must stay in step with the
            ' grid call below.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276175270), sql, New String() {StringResources.GetCachedString(1277035345), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276834912), New String("@"c, 25) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276842724) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1277035345), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035345), New String("@"c, 15) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            queryGrid.Fill(StringResources.GetCachedString(1276175270), sql, New String() {StringResources.GetCachedString(1277035345), StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276834912), New String("@"c, 25) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276842724) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1277035345), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035345), New String("@"c, 15) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If

        Exit Sub

' Same recovery as the grouped query: flag the failure, show the error and return normally.
ErrorHandler:
        Dim Erro As Exception
        Dim ErroNumero As Integer
        ErroNumero = Err.Number
        Erro = Err.GetException
        queryFailed = True
        Call Geral.ExibeErros(Erro, String.Empty)
    End Sub

    ''' <summary>
    ''' Handles PersonLinkLabel by opening or activating ProductForm; only when that call returns
    ''' True does it copy the person code into PhoneBox there.
    ''' </summary>
    Public Sub OpenCodeLookupLink(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles PersonLinkLabel.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.None, DialogResult.None) Then
            My.Forms.ProductForm.PhoneBox.Text = PersonCodeTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Handles ItemLinkLabel and copies the item code into CustomerForm2's IdTextBox under the same
    ''' condition.
    ''' </summary>
    Public Sub OpenItemLookupLink(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ItemLinkLabel.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.None, DialogResult.None) Then
            My.Forms.CustomerForm2.IdTextBox.Text = ItemCodeTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Handles CodeLinkLabel, opening RecordEditorForm5 and passing it the code text.
    ''' </summary>
    Public Sub OpenPersonLookupLink(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeLinkLabel.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, DialogResult.None) Then
            My.Forms.RecordEditorForm5.IdTextBox.Text = CodeTextBox.Text
        End If
    End Sub

    Private Sub PersonCodeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PersonCodeTextBox.TextChanged
        ' Runs a lookup on every text change, so each keystroke reads from the database; single
        ' quotes are doubled here as in the Run methods.
        PersonNameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & PersonCodeTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub

    ''' <summary>
    ''' Period query: also passes the preview a title built from the start and end dates with CStr,
    ''' so that text follows the current culture's date format.
    ''' </summary>
    Private Sub RunPeriodQuery()
        On Error GoTo ErrorHandler
        Dim criteria As String
        criteria = If(PersonCodeTextBox.Text <> String.Empty, StringResources.GetCachedString(1276176042) & PersonCodeTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & If(Val(CodeTextBox.Text) <> 0, StringResources.GetCachedString(1276176009) & CType(Val(CodeTextBox.Text), String), String.Empty) & If(Val(ItemCodeTextBox.Text) <> 0, StringResources.GetCachedString(1276176108) & CType(Val(ItemCodeTextBox.Text), String), String.Empty) & StringResources.GetCachedString(1276176086) & AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True) & StringResources.GetCachedString(1276175929) & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True)
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        'Montagem da consulta SQL com base nos critérios recebidos
        Dim statuses, sql As String
        statuses = FormStateHelpers.JoinCheckedItemNames(ResultListView, True, String.Empty)
        ' Puts a different joining resource before the statuses than the other two Run methods
        ' use.
        sql = StringResources.GetCachedString(1276175237) & criteria & StringResources.GetCachedString(1276175198) & statuses

        If viewDirectly Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276174484), sql, New String() {StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True)}, StringResources.GetCachedString(1276174529) & CStr(StartDatePicker.Value) & StringResources.GetCachedString(1276174550) & CStr(EndDatePicker.Value) & StringResources.GetCachedString(1276644207), -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            queryGrid.Fill(StringResources.GetCachedString(1276174484), sql, New String() {StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True)}, True, True, Nothing)
        End If

        Exit Sub

' Same recovery pattern as the other Run methods.
ErrorHandler:
        Dim Erro As Exception
        Dim ErroNumero As Integer
        ErroNumero = Err.Number
        Erro = Err.GetException
        queryFailed = True
        Call Geral.ExibeErros(Erro, String.Empty)
    End Sub

    ''' <summary>
    ''' A lin below zero opens RecordForm2 with no record set. Otherwise the column read depends on
    ''' the period: 0 uses column 0, 2 uses column 4, and any other value opens the form without a
    ''' number.
    ''' </summary>
    Private Sub ResultGrid_DblClick(ByVal lin As Integer, ByVal col As Integer) Handles ResultGrid.DblClick
        ' Any error in this handler is skipped silently; On Error GoTo 0 at the end restores
        ' normal handling.
        On Error Resume Next
        If lin < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm2, False, False, True, True, StringResources.GetCachedString(1276647242), DialogMode.None, DialogResult.None)
        Else
            Select Case CDbl(Val(PeriodComboBox.Text))
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm2, False, False, True, True, StringResources.GetCachedString(1276647242), DialogMode.None, DialogResult.None) Then
                        ' Reads the grid's current Row, not the lin argument.
                        My.Forms.RecordForm2.RecordNumber.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                    End If
                Case 2
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm2, False, False, True, True, StringResources.GetCachedString(1276647242), DialogMode.None, DialogResult.None) Then
                        My.Forms.RecordForm2.RecordNumber.Text = ResultGrid.TextMatrix(ResultGrid.Row, 4)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm2, False, False, True, True, StringResources.GetCachedString(1276647242), DialogMode.None, DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

    Private Sub CodeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeTextBox.TextChanged
        ' Val turns empty or non-numeric text into 0, so the lookup still runs, keyed by code 0;
        ' the name box shows whatever TBLerCampoTabela returns.
        CodeNameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CType(Val(CodeTextBox.Text), String), False)
    End Sub

    Private Sub ItemCodeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemCodeTextBox.TextChanged
        ' Uses the same table resource as the code lookup with another column resource, keyed by
        ' the item code.
        ItemNameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & CType(Val(ItemCodeTextBox.Text), String), False)
    End Sub

End Class
