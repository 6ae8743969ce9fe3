' Builds a filtered query window with supplier, client and item code filters, a date-type choice
' and a date range. It shows the result either in the form's grid or through the shared print
' preview form. Initialize fills the combos and creates the GridBinder, and choosing a report type
' refills ResultList with checkable entries that become the ordering text. The query and view
' buttons both go through pvVisualizarRelatorio, which sets VisualizarTela and picks one of three
' fill routines by ReportTypeCombo.SelectedIndex. Each routine builds its criteria text and then
' either configures the preview source or fills the grid. Link and button handlers open related
' editor forms and lookup dialogs, and code box changes refresh the matching name box.
Imports NORRARA
Imports NORRARA.Visual

Partial Public NotInheritable Class ConsultaForm7

#Region "Variáveis internas"

#Region "Controle de visualização de tela"
    ''' <summary>
    ''' Set only on the view path. Cancelar makes pvVisualizarRelatorio return early, and any other
    ''' value is later handed to ReportHelper.FinishPrintOutput.
    ''' </summary>
    Private rsVisulizouReport As ModosImpressao                 ' Guarda o resultado do ultimo modo de exibição solicitado
    ''' <summary>
    ''' Copied from the AtualizaDados argument at the start of pvVisualizarRelatorio. The three fill
    ''' routines read it to choose between PrintPreviewForm.ConfigureSource (True) and
    ''' ctrlLista.Fill (False), so it must be set before they run.
    ''' </summary>
    Private VisualizarTela As Boolean
#End Region

    ''' <summary>
    ''' Guard for Initialize, set only after every control is configured, so a second call without
    ''' force leaves the combos, selections and grid binder as they are.
    ''' </summary>
    Private bInitialized As Boolean
    ''' <summary>
    ''' Created in Initialize and bound to ResultGrid. Each fill routine calls Fill on it when not
    ''' previewing, so Initialize has to run first, which the Load handler ensures.
    ''' </summary>
    Private ctrlLista As GridBinder
    ''' <summary>
    ''' Read in pvVisualizarRelatorio: after a grid query, the Sucesso status style is applied only
    ''' while this still equals NaoSolicitada.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas

#End Region

#Region "Procedimentos do formulros"

    Private Sub ConsultaForm7_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon("RelPacientes.ico", 0)
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        ' Called without force, so the defaults are set up only the first time the form loads.
        Me.Initialize()
    End Sub
    Private Sub ConsultaForm7_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Sets the default filters and the report options. Passing force redoes all of it, which also
    ''' replaces ctrlLista with a new GridBinder and calls HookFormClosingSave again.
    ''' </summary>
    Public Sub Initialize(Optional ByVal force As Boolean = False)
        If force OrElse Not bInitialized Then
            ' DateSerial builds the first of the current month whatever the current culture.
            StartDatePicker.Value = DateSerial(Year(Today), Month(Today), 1)
            ' The default range runs from day 1 of the current month to today; on the 15th it
            ' covers days 1 to 15. The fill routines always add both ends to the criteria.
            EndDatePicker.Value = Today

            ' The position of each entry matters. The fill routines append
            ' StatusCombo.SelectedIndex itself to the criteria, so Data de Nascimento sends 1 and
            ' Data de Falecimento sends 2, while index 0 is detected by comparing its exact text.
            StatusCombo.Items.Clear()
            ' This text is compared literally in all three fill routines; changing it here without
            ' changing them would add 0 as a date criterion.
            StatusCombo.Items.Add("Não incluir data na seleção")
            StatusCombo.Items.Add("Data de Nascimento")
            StatusCombo.Items.Add("Data de Falecimento")
            StatusCombo.SelectedIndex = 0
            'Comboboxes da situação de consulta
            ReportTypeCombo.Items.Clear()
            ' Index order matters. pvVisualizarRelatorio sends 0 to pvAtualizaListView, 1 to
            ' pvAtualizaGrid and 2 to pvAtualizaAmbos, and ResultGrid_DblClick also branches on
            ' these indexes.
            ReportTypeCombo.Items.Add("Exibir somente dados")
            ReportTypeCombo.Items.Add("Criar gráfico")
            ReportTypeCombo.Items.Add("Ambas as visualizações")
            ' After Clear the index is -1, so setting it to 0 raises SelectedIndexChanged, which
            ' fills ResultList before the form is shown.
            ReportTypeCombo.SelectedIndex = 0
            ' Each code box is set to accept integers and is tied to its lookup button and link
            ' label. The TextChanged handlers below turn its text into a name lookup.
            SupplierCodeBox.Configura(TiposDados.Inteiro, SupplierLookupButton, SupplierLink, 0, False)
            ClientCodeBox.Configura(TiposDados.Inteiro, ClientLookupButton, ClientLink, 0, False)
            ItemCodeBox.Configura(TiposDados.Inteiro, ItemLookupButton, ItemLink, 0, False)
            ctrlLista = New GridBinder
            ctrlLista.Initialize(ResultGrid, False)
            FormStateHelpers.HookFormClosingSave(Me)
            bInitialized = True
        End If
    End Sub

    Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        pvVisualizarRelatorio(False)
    End Sub

    Private Sub ViewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        pvVisualizarRelatorio(True)
    End Sub

    Private Sub ReportTypeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportTypeCombo.SelectedIndexChanged
        ' Any change of report type discards the previous entries and marks the query as not
        ' requested, because each report type has its own ordering entries.
        ResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.NaoSolicitada)
        ' Each report type gets its own set of entries, each added with two cached strings and an
        ' empty third value. An index outside 0 to 2 leaves the list empty.
        Select Case ReportTypeCombo.SelectedIndex
            Case 0
                ResultList.Items.Add(StringResources.GetCachedString(1276931915), StringResources.GetCachedString(1275761452), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276931179), StringResources.GetCachedString(1276823479), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276931247), StringResources.GetCachedString(1276825204), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276931222), StringResources.GetCachedString(1275761408), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275761438), StringResources.GetCachedString(1275761474), String.Empty)
            Case 1
                ResultList.Items.Add(StringResources.GetCachedString(1275761492), StringResources.GetCachedString(1275760805), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275760828), StringResources.GetCachedString(1275761452), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275760780), StringResources.GetCachedString(1275760797), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275760886), StringResources.GetCachedString(1275761474), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275760843), StringResources.GetCachedString(1275744737), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276186255), StringResources.GetCachedString(1276821868), String.Empty)
            Case 2
                ResultList.Items.Add(StringResources.GetCachedString(1275760857), StringResources.GetCachedString(1275760655), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275760750), StringResources.GetCachedString(1276183330), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275760711), StringResources.GetCachedString(1276825645), String.Empty)
        End Select
        ' Every entry starts checked, so by default all of them take part in the ordering text
        ' that JoinCheckedItemNames builds from ResultList.
        ResultList.CheckAll(True)
    End Sub

#End Region

#Region "Procedimentos privados"

    ''' <summary>
    ''' AtualizaDados is False for QueryButton, which fills the grid, and True for ViewButton, which
    ''' goes through a print mode choice. The form is disabled while the work runs and re-enabled on
    ''' each exit path, including a cancelled print mode. Errors inside the fill routines are
    ''' handled there, so control comes back here.
    ''' </summary>
    Private Sub pvVisualizarRelatorio(ByVal AtualizaDados As Boolean)
        VisualizarTela = AtualizaDados
        Me.Enabled = False
        ' Atualiza as grades
        Select Case ReportTypeCombo.SelectedIndex
            Case 0
                If AtualizaDados Then
                    ' Report types 0 and 2 pass True as the first argument to SelectPrintMode,
                    ' while type 1 passes False. Any result except Cancelar goes on to the fill
                    ' routine.
                    rsVisulizouReport = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If rsVisulizouReport = ModosImpressao.Cancelar Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                pvAtualizaListView()
            Case 1
                If AtualizaDados Then
                    rsVisulizouReport = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)
                    If rsVisulizouReport = ModosImpressao.Cancelar Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                pvAtualizaGrid()
            Case 2
                If AtualizaDados Then
                    rsVisulizouReport = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If rsVisulizouReport = ModosImpressao.Cancelar Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                pvAtualizaAmbos()
        End Select

        Me.Enabled = True
        ' Uses And, so both sides are evaluated. The success style is applied only on the grid
        ' path and only while vConsultaOk is still NaoSolicitada.
        If Not AtualizaDados And vConsultaOk = SituacaoConsultas.NaoSolicitada Then FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Sucesso)
        If AtualizaDados Then
            ' Completes the print output with the mode chosen earlier, after the fill routine has
            ' configured the preview source.
            ReportHelper.FinishPrintOutput(rsVisulizouReport, True, False, False, String.Empty, False)
        End If
        ' Runs on both paths, bringing this form back to the front and giving it focus.
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    ''' <summary>
    ''' Builds the criteria and ordering for report type 0 and sends the query to the preview form
    ''' or to ctrlLista, depending on VisualizarTela.
    ''' </summary>
    Private Sub pvAtualizaListView()
        On Error GoTo L0
        ' Each code filter is added only when Val of its box is non-zero. An empty box or text
        ' such as "abc" adds nothing, while "12a" adds 12. The client code sits between two
        ' fragments, the date-type fragment is followed by StatusCombo.SelectedIndex, and both
        ' date limits are always appended after conversion through CDataDB.
        Dim sWHERE As String = If(Val(SupplierCodeBox.Text) <> 0, StringResources.GetCachedString(1275761107) & Val(SupplierCodeBox.Text), String.Empty) & _
            If(Val(ClientCodeBox.Text) <> 0, StringResources.GetCachedString(1275760939) & Val(ClientCodeBox.Text) & StringResources.GetCachedString(1276644587), String.Empty) & _
            If(Val(ItemCodeBox.Text) <> 0, StringResources.GetCachedString(1275764373) & Val(ItemCodeBox.Text), String.Empty) & _
            If(StatusCombo.Text = "Não incluir data na seleção", String.Empty, StringResources.GetCachedString(1275764418) & StatusCombo.SelectedIndex) & _
            StringResources.GetCachedString(1275764264) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
            StringResources.GetCachedString(1275764247) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)
        ' The joined fragments pass through MontaCriteriosSql, and its result is what goes into
        ' the query.
        sWHERE = AppSession.GetDatabase().MontaCriteriosSql(sWHERE, True)
        Dim sOrderBy As String
        Dim sSql As String

        ' The ordering text is the checked ResultList entries joined by JoinCheckedItemNames. True
        ' is passed here, whereas pvAtualizaGrid passes False.
        sOrderBy = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)
        sSql = StringResources.GetCachedString(1275764290) & sWHERE & StringResources.GetCachedString(1276644595) & sOrderBy
        ' Both branches pass the same source name, query and nine-entry column array. The padded
        ' "@" entries are built with the same lengths (10, 30, 20 and 26) in each.
        If VisualizarTela Then
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1275763773), sSql, _
                New String() {StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1275763783), _
                              StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1275763783), _
                              New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 30) & StringResources.GetCachedString(1276641638), _
                              New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 26) & StringResources.GetCachedString(1276641638)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            ' Returning here replaces only the preview source; the grid keeps its previous
            ' contents.
            Exit Sub
        End If
        ctrlLista.Fill(StringResources.GetCachedString(1275763773), sSql, _
            New String() {StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1275763783), _
                          StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1275763783), _
                          New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 30) & StringResources.GetCachedString(1276641638), _
                          New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 26) & StringResources.GetCachedString(1276641638)}, _
            True, True, Nothing)
        ' Leaves before the handler label on success.
        Exit Sub
L0:
        ' An error from building or running the query is shown and the routine ends;
        ' pvVisualizarRelatorio then re-enables the form.
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Report type 1 uses the same criteria as pvAtualizaListView. They are inserted into three
    ''' query parts joined by the same separator fragment, followed by one ordering clause.
    ''' </summary>
    Private Sub pvAtualizaGrid()
        On Error GoTo L0
        Dim sSql As String
        Dim sWHERE As String = If(Val(SupplierCodeBox.Text) <> 0, StringResources.GetCachedString(1275761107) & Val(SupplierCodeBox.Text), String.Empty) & _
            If(Val(ClientCodeBox.Text) <> 0, StringResources.GetCachedString(1275760939) & Val(ClientCodeBox.Text) & StringResources.GetCachedString(1276644587), String.Empty) & _
            If(Val(ItemCodeBox.Text) <> 0, StringResources.GetCachedString(1275764373) & Val(ItemCodeBox.Text), String.Empty) & _
            If(StatusCombo.Text = "Não incluir data na seleção", String.Empty, StringResources.GetCachedString(1275764418) & StatusCombo.SelectedIndex) & _
            StringResources.GetCachedString(1275764264) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
            StringResources.GetCachedString(1275764247) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)
        sWHERE = AppSession.GetDatabase().MontaCriteriosSql(sWHERE, True)
        Dim sOrderBy As String

        sOrderBy = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        ' The ordering always starts with a fixed fragment, and the separator is added only when
        ' some entries are checked. With none checked the result is just the fixed fragment; with
        ' two checked it is the fragment, the separator, then the joined names.
        sOrderBy = StringResources.GetCachedString(1276182296) & If(sOrderBy = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & sOrderBy
        ' sWHERE is inserted into each of the three parts, so every filter applies to all parts of
        ' the combined query.
        sSql = StringResources.GetCachedString(1275763795) & sWHERE
        sSql &= StringResources.GetCachedString(1276776033)
        sSql = sSql & StringResources.GetCachedString(1275763238) & sWHERE & StringResources.GetCachedString(1275763570)
        sSql &= StringResources.GetCachedString(1276776033)
        sSql = sSql & StringResources.GetCachedString(1275762866) & sWHERE & StringResources.GetCachedString(1275763159)
        sSql = sSql & StringResources.GetCachedString(1276644595) & sOrderBy
        If VisualizarTela Then
            ' The column array starts with two CStr(-1) entries and has 12 entries in all, against
            ' the 9 used by pvAtualizaListView.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1275762944), sSql, _
                New String() {CStr(-1), CStr(-1), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), _
                              StringResources.GetCachedString(1275763783), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1275763783), _
                              New String("@"c, 10) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1275763019), _
                              StringResources.GetCachedString(1275763019), StringResources.GetCachedString(1275763019), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            ' As in the list view routine, previewing leaves the grid untouched.
            Exit Sub
        End If
        ctrlLista.Fill(StringResources.GetCachedString(1275762944), sSql, _
            New String() {CStr(-1), CStr(-1), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), _
                          StringResources.GetCachedString(1275763783), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276992392), _
                          New String("@"c, 10) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1275763019), _
                          StringResources.GetCachedString(1275763019), StringResources.GetCachedString(1275763019), _
                          New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, _
            True, True, Nothing)
        Exit Sub
L0:
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Report type 2 uses the same filters except the client code. The query is one select with the
    ''' criteria, a fragment, and then the checked entries for ordering.
    ''' </summary>
    Private Sub pvAtualizaAmbos()
        On Error GoTo L0
        ' The client code is inserted twice between three fragments; code 7, for example, yields
        ' fragment, 7, fragment, 7, fragment.
        Dim sWHERE As String = If(Val(SupplierCodeBox.Text) <> 0, StringResources.GetCachedString(1275761107) & Val(SupplierCodeBox.Text), String.Empty) & _
            If(Val(ClientCodeBox.Text) <> 0, StringResources.GetCachedString(1275763039) & Val(ClientCodeBox.Text) & StringResources.GetCachedString(1275766449) & Val(ClientCodeBox.Text) & StringResources.GetCachedString(1276647832), String.Empty) & _
            If(Val(ItemCodeBox.Text) <> 0, StringResources.GetCachedString(1275764373) & Val(ItemCodeBox.Text), String.Empty) & _
            If(StatusCombo.Text = "Não incluir data na seleção", String.Empty, StringResources.GetCachedString(1275764418) & StatusCombo.SelectedIndex) & _
            StringResources.GetCachedString(1275764264) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
            StringResources.GetCachedString(1275764247) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)
        sWHERE = AppSession.GetDatabase().MontaCriteriosSql(sWHERE, True)
        Dim sOrderBy As String
        Dim sSql As String

        sOrderBy = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)
        sSql = StringResources.GetCachedString(1275766300) & sWHERE & StringResources.GetCachedString(1275766553) & sOrderBy
        If VisualizarTela Then
            ' Preview and grid share one three-entry column array here, with a single "@"-padded
            ' entry of length 40.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1275766620), sSql, _
                New String() {StringResources.GetCachedString(1275765889), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276479501)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If
        ctrlLista.Fill(StringResources.GetCachedString(1275766620), sSql, _
            New String() {StringResources.GetCachedString(1275765889), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276479501)}, _
            True, True, Nothing)
        Exit Sub
L0:
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub


#Region "Procedimentos dos componentes de filtros"

    ''' <summary>
    ''' Opens the RecordEditorForm5 instance supplied by the host and passes it to oHost.klo. When
    ''' ShowOrActivateForm reports success, the current client code is copied into its RecordKeyBox.
    ''' </summary>
    Public Sub OpenClientLookup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles ClientLink.LinkClicked
        Dim oHost As AppHost.FormHost = AppHost.AppSession
        Dim frmTela As System.Windows.Forms.Form = oHost.RecordEditorForm5()
        Dim bOk As Boolean = FormStateHelpers.ShowOrActivateForm(frmTela, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        oHost.klo(CType(frmTela, RecordEditorForm5))
        If bOk Then
            AppHost.AppSession.RecordEditorForm5().RecordKeyBox.Text = ClientCodeBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the client link, using the form from oHost.vlx cast to CustomerForm2. On
    ''' success the supplier code is copied into its CodeTextBox.
    ''' </summary>
    Public Sub OpenSupplierLookup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles SupplierLink.LinkClicked
        Dim oHost As AppHost.FormHost = AppHost.AppSession
        Dim frmTela As System.Windows.Forms.Form = oHost.vlx()
        Dim bOk As Boolean = FormStateHelpers.ShowOrActivateForm(frmTela, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        oHost.klo(CType(frmTela, CustomerForm2))
        If bOk Then
            AppHost.AppSession.vlx().CodeTextBox.Text = SupplierCodeBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for items, using RecordEditorForm3. On success the item code is copied into its
    ''' txtDescTipo box.
    ''' </summary>
    Public Sub OpenItemLookup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles ItemLink.LinkClicked
        Dim oHost As AppHost.FormHost = AppHost.AppSession
        Dim frmTela As System.Windows.Forms.Form = oHost.RecordEditorForm3()
        Dim bOk As Boolean = FormStateHelpers.ShowOrActivateForm(frmTela, False, False, True, True, StringResources.GetCachedString(1276646052), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        oHost.klo(CType(frmTela, RecordEditorForm3))
        If bOk Then
            AppHost.AppSession.RecordEditorForm3().txtDescTipo.Text = ItemCodeBox.Text
        End If
    End Sub

    ''' <summary>
    ''' The code box is passed as the lookup dialog's target. If the dialog changes the box's text,
    ''' the TextChanged handler below refreshes the name box.
    ''' </summary>
    Private Sub ItemLookupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646052), ItemCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub ClientLookupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), ClientCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub SupplierLookupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), SupplierCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Runs on every text change, with one database read each time, looking up the name by Val of
    ''' the box. Both "" and "abc" query code 0, and "15x" queries 15. The supplier and client
    ''' handlers read different fields through the same table string.
    ''' </summary>
    Private Sub SupplierCodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierCodeBox.TextChanged
        SupplierNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(SupplierCodeBox.Text), False)
    End Sub
    Private Sub ClientCodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientCodeBox.TextChanged
        ClientNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(ClientCodeBox.Text), False)
    End Sub
    ''' <summary>
    ''' Same lookup for items, using its own table and field strings.
    ''' </summary>
    Private Sub ItemCodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemCodeBox.TextChanged
        ItemNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276759792), StringResources.GetCachedString(1276644309) & Val(ItemCodeBox.Text), False)
    End Sub

#End Region

    ''' <summary>
    ''' A negative Qtde opens the entry editor without a record. Otherwise, for report types 0 and
    ''' 1, the first column of ResultGrid's current row is copied into the editor's Id box once it
    ''' is shown, and type 2 only opens the editor. Under On Error Resume Next a failing step is
    ''' skipped and the following lines still run, and On Error GoTo 0 at the end clears that mode.
    ''' </summary>
    Private Sub ResultGrid_DblClick(ByVal Qtde As Integer, ByVal Item As Integer) Handles ResultGrid.DblClick
        On Error Resume Next
        Dim frmTela As System.Windows.Forms.Form
        Dim oHost As AppHost.FormHost
        If Qtde < 0 Then
            oHost = AppHost.AppSession
            frmTela = oHost.EntryEditForm()
            FormStateHelpers.ShowOrActivateForm(frmTela, False, False, True, True, "Rua", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            oHost.klo(CType(frmTela, EntryEditForm))
        Else
            Select Case ReportTypeCombo.SelectedIndex
                Case 0, 1
                    oHost = AppHost.AppSession
                    frmTela = oHost.EntryEditForm()
                    Dim bOk As Boolean = FormStateHelpers.ShowOrActivateForm(frmTela, False, False, True, True, "Rua", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
                    oHost.klo(CType(frmTela, EntryEditForm))
                    If bOk Then
                        AppHost.AppSession.EntryEditForm().Id.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                    End If
                Case Else
                    oHost = AppHost.AppSession
                    frmTela = oHost.EntryEditForm()
                    FormStateHelpers.ShowOrActivateForm(frmTela, False, False, True, True, "Rua", DialogMode.Normal, System.Windows.Forms.DialogResult.None)
                    oHost.klo(CType(frmTela, EntryEditForm))
            End Select
        End If
        On Error GoTo 0
    End Sub

#End Region

End Class
